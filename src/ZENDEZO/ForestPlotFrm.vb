Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private _components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The DesignerGenerated attribute marks this part as maintained by the Windows Forms Designer,
    ''' and hand edits to designer-managed members can be overwritten when the form is saved in the
    ''' designer. Because these fields are WithEvents, assigning a new object to one detaches its
    ''' Handles-clause handlers from the old object and attaches them to the new one. Assigning
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents _panelFormBack1 As RenlevoControls.PanelFormBack
    ''' <summary>
    ''' A SplitContainer creates Panel1 and Panel2 itself, and these cannot be replaced. Child
    ''' controls must be added into those panels, not into the SplitContainer directly.
    ''' </summary>
    Friend WithEvents _splitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents _splitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents _panelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _tabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents _panelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _panelButtons As RenlevoControls.PanelNC
    Friend WithEvents _btnCancel As RenlevoControls.ButtonNC
    Friend WithEvents _btnOk As RenlevoControls.ButtonNC
    Friend WithEvents _tabButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton10 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton6 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton8 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton2 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' A tab page's position in TabPages is set by the order in which pages are added, not by the
    ''' number or the "Alt" suffix in its field name.
    ''' </summary>
    Friend WithEvents _tabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents _tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel10 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents _panel4 As RenlevoControls.PanelNC
    ''' <summary>
    ''' A single ToolTip component serves every control, with text attached per control through
    ''' SetToolTip. Removing it removes the tips from all of them. Like the Timer and the
    ''' BackgroundWorker, it is a component rather than a control, so it does not appear in any
    ''' Controls collection.
    ''' </summary>
    Friend WithEvents _toolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents _panelBlueTop1 As RenlevoControls.PanelBlueTop
    Friend WithEvents _label1 As RenlevoControls.LabelNC
    Friend WithEvents _label2 As RenlevoControls.LabelNC
    Friend WithEvents _headingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents _headingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label3 As RenlevoControls.LabelNC
    Friend WithEvents _label4 As RenlevoControls.LabelNC
    Friend WithEvents _comboBoxNc4 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboBoxNc5 As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc42 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc47 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc46 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc51 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc49 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc53 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc61 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc62 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc65 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc64 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc63 As RenlevoControls.PanelNC
    Friend WithEvents _tabButton15 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton14 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents _headingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents _headingUnderline15 As RenlevoControls.HeadingUnderline
    Friend WithEvents _headingUnderline19 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc48 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc69 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc74 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc77 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline37 As RenlevoControls.HeadingUnderline
    Friend WithEvents _tabButton16 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents _labelNc10 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc106 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline46 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc11 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc16 As RenlevoControls.LabelNC
    Friend WithEvents _spinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBgTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _label20 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline44 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label162 As RenlevoControls.LabelNC
    Friend WithEvents _label163 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline43 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkLegendFrame As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' This is a second tab control, separate from _tabControl1. A page's index here has no
    ''' relation to a page of the same number in another tab control.
    ''' </summary>
    ''' <summary>
    ''' PowerPacks shapes are not controls and appear in no Controls collection. This RectangleShape
    ''' is drawn only while it belongs to a ShapeContainer's Shapes collection.
    ''' </summary>
    Friend WithEvents _panelNc82 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc86 As RenlevoControls.PanelNC
    Friend WithEvents _checkLegendShowGroup As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' CheckedListBox raises ItemCheck before the check state changes. Inside that handler
    ''' GetItemChecked and CheckedItems still show the old state; read e.NewValue instead. The same
    ''' applies to every CheckedListBox field below.
    ''' </summary>
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop, so a Tick
    ''' handler may touch controls directly. A slow handler blocks the whole form, missed ticks are
    ''' not queued up, and the resolution is about 55 ms.
    ''' </summary>
    ''' <summary>
    ''' The ShapeContainer is the actual control that hosts PowerPacks shapes. Removing, hiding or
    ''' disposing it takes every shape it holds off the screen as well.
    ''' </summary>
    ''' <summary>
    ''' BackgroundWorker raises DoWork on a thread-pool thread, so code run from DoWork must not
    ''' read or write any control on this form. ProgressChanged and RunWorkerCompleted are raised on
    ''' the thread that called RunWorkerAsync when that thread has a UI synchronization context.
    ''' Calling RunWorkerAsync while IsBusy is True throws InvalidOperationException.
    ''' </summary>
    ''' <summary>
    ''' Setting the Text property of a RichTextBox discards all formatting. Setting its Rtf property
    ''' to text that is not valid RTF throws ArgumentException.
    ''' </summary>
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so this field counts as the same name as
    ''' _panelNc123. A second field spelled that way would be a duplicate declaration.
    ''' </summary>
    Friend WithEvents _spinTLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinTLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNc55 As RenlevoControls.PanelNC
    Friend WithEvents _btnTLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc155 As RenlevoControls.PanelNC
    Friend WithEvents _btnTLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _comboTrendLineLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _label185 As RenlevoControls.LabelNC
    Friend WithEvents _checkTLabelCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTLabelCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _panel9 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc156 As RenlevoControls.PanelNC
    Friend WithEvents _spinTLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _label187 As RenlevoControls.LabelNC
    Friend WithEvents _lengthSpin As RenlevoControls.SpinBoxNC
    Friend WithEvents _label178 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc87 As RenlevoControls.LabelNC
    Friend WithEvents _comboTLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _headingUnderline56 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel10 As RenlevoControls.PanelNC
    Friend WithEvents _label191 As RenlevoControls.LabelNC
    Friend WithEvents _comboTLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline57 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc16 As RenlevoControls.PanelNC
    Friend WithEvents _radioExampleCustom As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioExampleAuto As RenlevoControls.RadioButtonNC
    Friend WithEvents _buttonNc1 As RenlevoControls.ButtonNC
    Friend WithEvents _menuHelpCommonComponents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _checkCancelInteractive As RenlevoControls.CheckBoxNC

    Private _pendingIndex As Integer
    ''' <summary>
    ''' _panelLabelTexts and _buttonTexts are Nothing until assigned. A loop over Length or UBound
    ''' must not run before they are set, since UBound throws on Nothing.
    ''' </summary>
    Private _panelLabelTexts() As String
    Private _buttonTexts() As String
    Private _selectedIndex As Integer
    ''' <summary>
    ''' Friend fields can be read and changed by any code in the assembly while the dialog is open.
    ''' This String starts as Nothing, so calling .Length on it before assignment throws
    ''' NullReferenceException, whereas the VB Len function returns 0.
    ''' </summary>
    Friend _fileName As String
    Private _ghostAction As Integer
    Friend _plotIndex As Integer
    Friend _axisParmsX As Reporting.LegendStructures.AxisParmsType
    Friend _axisParmsY As Reporting.LegendStructures.AxisParmsType
    Friend _symbolSettings As Reporting.LegendStructures.SymbolStructure
    Friend _textLineSettings As Reporting.LegendStructures.TextLineStructure
    Friend _tickmarkSettings As Reporting.LegendStructures.TickmarkStructure
    Friend _fillSettings As Reporting.LegendStructures.FillStructure
    Friend _fillGroupSettings As Reporting.LegendStructures.FillGroupsStructure
    Friend _lineGroupSettings As Reporting.LegendStructures.LineGroupsStructure
    Friend _lineEnds As Reporting.LegendStructures.LineAddEndsType
    Friend _numberFormatSettings As Reporting.LegendStructures.NumberFormatStructure
    Friend _barType As Reporting.LegendStructures.BarType
    ''' <summary>
    ''' These Integer counts start at 0. Integer division (\) by one of them before it is assigned
    ''' throws DivideByZeroException, while / converts to Double and returns Infinity, or NaN for 0
    ''' / 0.
    ''' </summary>
    Friend _seriesCount As Integer
    Friend _groupCount As Integer
    Friend _rowCount As Integer
    Friend _columnCount As Integer
    ''' <summary>
    ''' This Double starts at 0.0. Multiplying a size by it before it is set gives 0 (for example
    ''' 120 * 0.0 = 0), and dividing by it gives Infinity rather than throwing an exception.
    ''' </summary>
    Friend _scaleFactor As Double
    Friend _ghostLinePart As Integer
    Friend _pageCount As Integer
    Friend _metaType As Reporting.LegendStructures.MetaType
    Friend _symbolGroupSettings As Reporting.LegendStructures.SymbolGroupsStructure
    Friend _isDirty As Boolean
    Friend PlotInput As Reporting.ForestPlotRenderer.ForestPlotInStructure
    ''' <summary>
    ''' Y2Values is a Friend array, so other code in the assembly can replace it outright. Any local
    ''' reference taken earlier keeps pointing at the old array.
    ''' </summary>
    Friend Y2Values() As Integer
    Friend ForestData As Reporting.ForestPlotRenderer.ForestDataStructure
    Private _startRow As Integer
    Private _endRow As Integer
    Private _majorTicksOn01 As Integer
    Private _endColumn As Integer
    Private _dataOffset As Integer
    Friend PlotStructure As Reporting.ForestPlotRenderer.ForestPlotStructure
    ''' <summary>
    ''' This starts as Nothing, like _pendingText. Member calls on either of them throw until a
    ''' value is assigned.
    ''' </summary>
    Private _sourceName As String
    ''' <summary>
    ''' An array declared without bounds is Nothing until it is assigned, so indexing it or reading
    ''' Length before then throws NullReferenceException. Putting a control into one of these arrays
    ''' attaches none of the Handles-clause handlers; those follow the WithEvents field only.
    ''' </summary>
    Private _checkBoxes() As RenlevoControls.CheckBoxNC
    Private _panels() As RenlevoControls.PanelNC
    Private _labels() As RenlevoControls.LabelNC
    Private _spinBoxes() As RenlevoControls.SpinBoxNC
    Private _comboBoxes() As RenlevoControls.ComboBoxNC
    Private _buttons() As RenlevoControls.ButtonNC
    Private _spinBoxesAlt() As RenlevoControls.SpinBoxNC
    Private _splitButtons() As RenlevoControls.SplitButton
    Private _groupIndex As Integer
    Private _sLabOrder() As Integer
    Private _vLabOrder() As Integer
    Private _minValue As Integer
    Private _maxValue As Integer
    Private _pendingText As String
    Private _tabPageCurrent As System.Windows.Forms.TabPage
End Class
End Namespace
