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
    Friend WithEvents _headingUnderline28 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label3 As RenlevoControls.LabelNC
    Friend WithEvents _label4 As RenlevoControls.LabelNC
    Friend WithEvents _comboBoxNc4 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboBoxNc5 As RenlevoControls.ComboBoxNC
    Friend WithEvents _label5 As RenlevoControls.LabelNC
    Friend WithEvents _panel33 As RenlevoControls.PanelNC
    Friend WithEvents _checkBox2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBox3 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboBoxNc6 As RenlevoControls.ComboBoxNC
    Friend WithEvents _button1 As RenlevoControls.ButtonNC
    Friend WithEvents _panel35 As RenlevoControls.PanelNC
    Friend WithEvents _checkBox4 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBox5 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboBoxNc7 As RenlevoControls.ComboBoxNC
    Friend WithEvents _button10 As RenlevoControls.ButtonNC
    Friend WithEvents _comboLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnLegendFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents _checkLegend As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboTitleTop2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkTitleBottom2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleBottom1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboTitleTop1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleBottom1Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnInteriorFill As RenlevoControls.SplitButton
    Friend WithEvents _btnBackgroundFill As RenlevoControls.SplitButton
    Friend WithEvents _checkMajorGridX As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine1Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine2Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine1Vert As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorGridY As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLine2Hort As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc7 As RenlevoControls.PanelNC
    Friend WithEvents _btnLeftAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _comboLeftLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTopAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _comboTopLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkBottomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkRightLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLeftLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _panel50 As RenlevoControls.PanelNC
    Friend WithEvents _checkRightLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLeftLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnTopMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnLeftMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnLeftMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnLeftRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnBottomRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _tabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents _tabButton11 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents _checkMajorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorTicksRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMinorTicksLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelsRight As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelsLeft As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBottomLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTopLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelsBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTickLabelsTop As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorTicksBottom As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkMajorTicksTop As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTopLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc19 As RenlevoControls.PanelNC
    Friend WithEvents _btnLeftAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _btnBottomAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _btnLine2Vert As RenlevoControls.SplitButton
    Friend WithEvents _btnLine1Vert As RenlevoControls.SplitButton
    Friend WithEvents _btnGridMinorV As RenlevoControls.SplitButton
    Friend WithEvents _btnGridMajorV As RenlevoControls.SplitButton
    Friend WithEvents _btnLine2Hort As RenlevoControls.SplitButton
    Friend WithEvents _btnLine1Hort As RenlevoControls.SplitButton
    Friend WithEvents _btnGridMajorH As RenlevoControls.SplitButton
    Friend WithEvents _panelNc27 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc17 As RenlevoControls.PanelNC
    Friend WithEvents _btnLayoutGrpLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents _btnLayoutNumLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleBottom2Shift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop1Shift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleBottom1Shift As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleTop2Shift As RenlevoControls.ButtonNC
    Friend WithEvents _btnLayoutNumTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents _btnLayoutGrpTickLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendShift As RenlevoControls.ButtonNC
    Friend WithEvents _panel1 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline11 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc9 As RenlevoControls.PanelNC
    Friend WithEvents _btnLayoutGrpLabelLower As RenlevoControls.ButtonNC
    Friend WithEvents _comboBottomLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnBottomAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc11 As RenlevoControls.PanelNC
    Friend WithEvents _btnLayoutNumLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents _comboRightLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnRightAxisLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _panel3 As RenlevoControls.PanelNC
    Friend WithEvents _btnRightAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _btnTopAxisLine As RenlevoControls.SplitButton
    Friend WithEvents _panelNc34 As RenlevoControls.PanelNC
    Friend WithEvents _btnLayoutNumTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc35 As RenlevoControls.PanelNC
    Friend WithEvents _btnLayoutGrpTickLabelUpper As RenlevoControls.ButtonNC
    Friend WithEvents _btnTopRefLabFont As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightMinorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnRightMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnBottomMajorTick As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleRight2Shift As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleRight2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleRight2Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleRight1Shift As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleRight1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleRight1Font As RenlevoControls.ButtonNC
    Friend WithEvents _checkTitleRight1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleRight2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnTitleLeft2Shift As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleLeft2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleLeft2Font As RenlevoControls.ButtonNC
    Friend WithEvents _btnTitleLeft1Shift As RenlevoControls.ButtonNC
    Friend WithEvents _comboTitleLeft1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnTitleLeft1Font As RenlevoControls.ButtonNC
    Friend WithEvents _checkTitleLeft1 As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkTitleLeft2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _panel12 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label146 As RenlevoControls.LabelNC
    Friend WithEvents _label151 As RenlevoControls.LabelNC
    Friend WithEvents _label160 As RenlevoControls.LabelNC
    Friend WithEvents _label161 As RenlevoControls.LabelNC
    Friend WithEvents _spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _tabButton12 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel12 As RenlevoControls.PanelLabelTop
    Friend WithEvents _panelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _panelNc40 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline17 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc29 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc31 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc34 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc10 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline12 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc6 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc37 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc32 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc31 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc28 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc15 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc8 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc39 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc38 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc36 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc26 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc25 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc14 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc44 As RenlevoControls.PanelNC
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
    Friend WithEvents _tabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel13 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents _panelNc2 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline5 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc3 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline15 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc23 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline19 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc48 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline22 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc69 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline26 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc74 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline29 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc5 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline36 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc77 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline37 As RenlevoControls.HeadingUnderline
    Friend WithEvents _tabButton16 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents _labelNc10 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc106 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline46 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc11 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc16 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline42 As RenlevoControls.HeadingUnderline
    Friend WithEvents _spinIntTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinBgTransparency As RenlevoControls.SpinBoxNC
    Friend WithEvents _label20 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline44 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label162 As RenlevoControls.LabelNC
    Friend WithEvents _label163 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline43 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkLegendFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents _label169 As RenlevoControls.LabelNC
    Friend WithEvents _panel8 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline51 As RenlevoControls.HeadingUnderline
    ''' <summary>
    ''' This is a second tab control, separate from _tabControl1. A page's index here has no
    ''' relation to a page of the same number in another tab control.
    ''' </summary>
    Friend WithEvents _tabControlNc1 As RenlevoControls.TabControlNC
    Friend WithEvents _tabPage4Alt As System.Windows.Forms.TabPage
    Friend WithEvents _tabPage8Alt As System.Windows.Forms.TabPage
    Friend WithEvents _panelNc1 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc111 As RenlevoControls.PanelNC
    Friend WithEvents _radio5 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio14 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio9 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio4 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio18 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio13 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio8 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio21 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio20 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio19 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio3 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio2 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio1 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio17 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio16 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio15 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio12 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio11 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio10 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio7 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio6 As RenlevoControls.RadioButtonNC
    ''' <summary>
    ''' PowerPacks shapes are not controls and appear in no Controls collection. This RectangleShape
    ''' is drawn only while it belongs to a ShapeContainer's Shapes collection.
    ''' </summary>
    Friend WithEvents _rectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents _panelNc115 As RenlevoControls.PanelNC
    Friend WithEvents _spinGLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents _btnGLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc120 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc127 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline25 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc128 As RenlevoControls.PanelNC
    Friend WithEvents _textBoxRefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents _labelNc38 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxRefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents _labelNc43 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents _labelNc44 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents _btnRefLine As RenlevoControls.SplitButton
    Friend WithEvents _btnAddLine As RenlevoControls.ButtonNC
    Friend WithEvents _labelNc2 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc3 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc14 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc47 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc48 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc49 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc46 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc82 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc86 As RenlevoControls.PanelNC
    Friend WithEvents _btnVLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline60 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel16 As RenlevoControls.PanelNC
    Friend WithEvents _label208 As RenlevoControls.LabelNC
    Friend WithEvents _comboSLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnSLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents _btnSLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline63 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc81 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc83 As RenlevoControls.PanelNC
    Friend WithEvents _spinVLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNc93 As RenlevoControls.PanelNC
    Friend WithEvents _spinVLabelWidthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNc94 As RenlevoControls.PanelNC
    Friend WithEvents _btnVLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc95 As RenlevoControls.PanelNC
    Friend WithEvents _btnVLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _label186 As RenlevoControls.LabelNC
    Friend WithEvents _checkVLabCustomLength As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomWidth As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkVLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline58 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel11 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc96 As RenlevoControls.PanelNC
    Friend WithEvents _spinVLabelWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents _label192 As RenlevoControls.LabelNC
    Friend WithEvents _spinVLabelLength As RenlevoControls.SpinBoxNC
    Friend WithEvents _label193 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc54 As RenlevoControls.LabelNC
    Friend WithEvents _comboVLabelWidthSource As RenlevoControls.ComboBoxNC
    Friend WithEvents _headingUnderline59 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc98 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc99 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc102 As RenlevoControls.PanelNC
    Friend WithEvents _btnSLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc119 As RenlevoControls.PanelNC
    Friend WithEvents _btnSLabelFontI As RenlevoControls.ButtonNC
    Friend WithEvents _label205 As RenlevoControls.LabelNC
    Friend WithEvents _checkSLabCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkSLabCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline62 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panel14 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline61 As RenlevoControls.HeadingUnderline
    Friend WithEvents _textBoxValueLineLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
    Friend WithEvents _radio25 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio24 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio23 As RenlevoControls.RadioButtonNC
    Friend WithEvents _radio22 As RenlevoControls.RadioButtonNC
    Friend WithEvents _checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
    Friend WithEvents _label216 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
    Friend WithEvents _label217 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc134 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline65 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc133 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline64 As RenlevoControls.HeadingUnderline
    Friend WithEvents _label218 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _label219 As RenlevoControls.LabelNC
    Friend WithEvents _label220 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNc136 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline67 As RenlevoControls.HeadingUnderline
    Friend WithEvents _spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _label229 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc64 As RenlevoControls.LabelNC
    Friend WithEvents _comboLegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc41 As RenlevoControls.LabelNC
    Friend WithEvents _comboLegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc65 As RenlevoControls.LabelNC
    Friend WithEvents _checkGLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc137 As RenlevoControls.PanelNC
    Friend WithEvents _checkLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendShowGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc135 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc140 As RenlevoControls.PanelNC
    Friend WithEvents _spinSLabelSymbolSizeI As RenlevoControls.SpinBoxNC
    Friend WithEvents _label222 As RenlevoControls.LabelNC
    Friend WithEvents _checkSLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _comboLegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc66 As RenlevoControls.LabelNC
    Friend WithEvents _comboLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc67 As RenlevoControls.LabelNC
    Friend WithEvents _label215 As RenlevoControls.LabelNC
    Friend WithEvents _label221 As RenlevoControls.LabelNC
    Friend WithEvents _spinSLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents _label203 As RenlevoControls.LabelNC
    Friend WithEvents _spinLegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents _comboNumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents _label230 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc58 As RenlevoControls.LabelNC
    Friend WithEvents _comboLegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkLegendNewColGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _label231 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc139 As RenlevoControls.PanelNC
    Friend WithEvents _checkLegendShowTitle2 As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc101 As RenlevoControls.PanelNC
    Friend WithEvents _btnLegend2Shift As RenlevoControls.ButtonNC
    Friend WithEvents _comboLegend2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnLegend2Font As RenlevoControls.ButtonNC
    Friend WithEvents _checkLegendShowTitle As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc141 As RenlevoControls.PanelNC
    Friend WithEvents _spinGLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc143 As RenlevoControls.PanelNC
    Friend WithEvents _spinVLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc144 As RenlevoControls.PanelNC
    Friend WithEvents _spinRLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _spinLegendMargBetweenRows As RenlevoControls.SpinBoxNC
    Friend WithEvents _label174 As RenlevoControls.LabelNC
    ''' <summary>
    ''' CheckedListBox raises ItemCheck before the check state changes. Inside that handler
    ''' GetItemChecked and CheckedItems still show the old state; read e.NewValue instead. The same
    ''' applies to every CheckedListBox field below.
    ''' </summary>
    Friend WithEvents _listBoxLegendExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxLegendExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxGroupLegend As System.Windows.Forms.CheckedListBox
    Friend WithEvents _label177 As RenlevoControls.LabelNC
    Friend WithEvents _listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxExtraSymbols As System.Windows.Forms.CheckedListBox
    Friend WithEvents _listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents _panelNc72 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc103 As RenlevoControls.PanelNC
    Friend WithEvents _textBoxLegendTitleGroup As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleGroup As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnLegendTitleLayoutGroup As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontGroup As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc118 As RenlevoControls.PanelNC
    Friend WithEvents _btnLegendTitleLayoutValue As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontValue As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleValue As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc130 As RenlevoControls.PanelNC
    Friend WithEvents _btnLegendTitleLayoutRefSym As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendTitleFontRefSym As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleRefSym As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleRefSym As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread through the message loop, so a Tick
    ''' handler may touch controls directly. A slow handler blocks the whole form, missed ticks are
    ''' not queued up, and the resolution is about 55 ms.
    ''' </summary>
    Friend WithEvents _timer1 As System.Windows.Forms.Timer
    Friend WithEvents _panelNc159 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline8 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc4 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc5 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc7 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc8 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc12 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc26 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc42 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc45 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc56 As RenlevoControls.LabelNC
    Friend WithEvents _tabControlNc2 As RenlevoControls.TabControlNC
    Friend WithEvents _tabPage1Alt As System.Windows.Forms.TabPage
    Friend WithEvents _panelNc45 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline21 As RenlevoControls.HeadingUnderline
    Friend WithEvents _tabPage2Alt As System.Windows.Forms.TabPage
    Friend WithEvents _label22 As RenlevoControls.LabelNC
    Friend WithEvents _label43 As RenlevoControls.LabelNC
    Friend WithEvents _label42 As RenlevoControls.LabelNC
    Friend WithEvents _label24 As RenlevoControls.LabelNC
    Friend WithEvents _label23 As RenlevoControls.LabelNC
    Friend WithEvents _tabPage7Alt As System.Windows.Forms.TabPage
    Friend WithEvents _btnNumberMajorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents _btnExtendYAxis As RenlevoControls.ButtonNC
    Friend WithEvents _btnExtendXAxis As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc4 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline2 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc13 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc15 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc1 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc9 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc20 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline18 As RenlevoControls.HeadingUnderline
    Friend WithEvents _labelNc17 As RenlevoControls.LabelNC
    Friend WithEvents _comboScaleY As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc29 As RenlevoControls.PanelNC
    Friend WithEvents _label47 As RenlevoControls.LabelNC
    Friend WithEvents _comboLogBaseY As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboLogFormatY As RenlevoControls.ComboBoxNC
    Friend WithEvents _label51 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc19 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc20 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc21 As RenlevoControls.LabelNC
    Friend WithEvents _panelNc43 As RenlevoControls.PanelNC
    Friend WithEvents _btnNumberMinorTicksY As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline20 As RenlevoControls.HeadingUnderline
    Friend WithEvents _btnLegendOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents _label107 As RenlevoControls.LabelNC
    Friend WithEvents _btnLegendEntryOrderDown As RenlevoControls.ButtonNC
    Friend WithEvents _btnLegendEntryOrderUp As RenlevoControls.ButtonNC
    Friend WithEvents _listBoxLegendEntryOrder As RenlevoControls.ListBoxNC
    Friend WithEvents _btnDeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents _btnDeleteSymbol As RenlevoControls.ButtonNC
    Friend WithEvents _btnDeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc66 As RenlevoControls.PanelNC
    Friend WithEvents _btnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents _btnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents _listBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents _label111 As RenlevoControls.LabelNC
    Friend WithEvents _headingLine4 As RenlevoControls.HeadingLine
    ''' <summary>
    ''' The ShapeContainer is the actual control that hosts PowerPacks shapes. Removing, hiding or
    ''' disposing it takes every shape it holds off the screen as well.
    ''' </summary>
    Friend WithEvents _shapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents _btnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents _btnPaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents _label108 As RenlevoControls.LabelNC
    Friend WithEvents _comboYAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYLineMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYLineMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYCrossesXLeft As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYCrossesXRight As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXCrossesYTop As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXCrossesYBottom As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYGrid2 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboYGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXGrid1 As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc23 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc22 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc24 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc27 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc25 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline6 As RenlevoControls.HeadingUnderline
    Friend WithEvents _comboDataMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc60 As RenlevoControls.LabelNC
    Friend WithEvents _comboDataMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc24 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents _btnExNewData As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc67 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkBackgroundFrame As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc68 As RenlevoControls.PanelNC
    Friend WithEvents _btnBackgroundFrame As RenlevoControls.SplitButton
    Friend WithEvents _panelNc70 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline30 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkBackgroundFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _labelNc33 As RenlevoControls.LabelNC
    Friend WithEvents _checkInteriorFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc71 As RenlevoControls.PanelNC
    Friend WithEvents _splitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents _panelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _panelNc104 As RenlevoControls.PanelNC
    Friend WithEvents _picBox As RenlevoControls.PictureBoxNC
    Friend WithEvents _panelPicBox As RenlevoControls.PanelNC
    Friend WithEvents _checkExActualSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelCurvedExHide As RenlevoControls.PanelCurvedNC
    Friend WithEvents _btnExHide As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc108 As RenlevoControls.PanelNC
    Friend WithEvents _panelBlueBorder6 As RenlevoControls.PanelBlueBorder
    Friend WithEvents _panelNc105 As RenlevoControls.PanelNC
    ''' <summary>
    ''' BackgroundWorker raises DoWork on a thread-pool thread, so code run from DoWork must not
    ''' read or write any control on this form. ProgressChanged and RunWorkerCompleted are raised on
    ''' the thread that called RunWorkerAsync when that thread has a UI synchronization context.
    ''' Calling RunWorkerAsync while IsBusy is True throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents _thread1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents _btnDetach As RenlevoControls.ButtonNC
    Friend WithEvents _labelNc61 As RenlevoControls.LabelNC
    Friend WithEvents _comboShowLegend As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc110 As RenlevoControls.PanelNC
    ''' <summary>
    ''' Setting the Text property of a RichTextBox discards all formatting. Setting its Rtf property
    ''' to text that is not valid RTF throws ArgumentException.
    ''' </summary>
    Friend WithEvents _richTextBoxNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents _panelNc112 As RenlevoControls.PanelNC
    Friend WithEvents _menuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents _menuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _menuFileLoad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuFileSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _mnuFile15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents _menuFileOk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _menuHelpPlot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _panelHelp As RenlevoControls.PanelNC
    Friend WithEvents _menuFileCancel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents _btnHelp As RenlevoControls.ButtonOrange
    Friend WithEvents _panelNc160 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline55 As RenlevoControls.HeadingUnderline
    Friend WithEvents _spinNumGrp2s As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNc76 As RenlevoControls.LabelNC
    Friend WithEvents _tabButton17 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPage17Alt As System.Windows.Forms.TabPage
    Friend WithEvents _tabButton18 As RenlevoControls.ButtonOrange
    Friend WithEvents _tabPanel17 As RenlevoControls.PanelLabelTop
    Friend WithEvents _tabPage18Alt As System.Windows.Forms.TabPage
    Friend WithEvents _tabPanel18 As RenlevoControls.PanelLabelTop
    Friend WithEvents _label150 As RenlevoControls.LabelNC
    Friend WithEvents _label149 As RenlevoControls.LabelNC
    Friend WithEvents _label14 As RenlevoControls.LabelNC
    Friend WithEvents _radioOrientHort As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioOrientVert As RenlevoControls.RadioButtonNC
    Friend WithEvents _panelNc152 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline24 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc145 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline23 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc187 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc189 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc199 As RenlevoControls.PanelNC
    Friend WithEvents _checkSymbolLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnErrorBarLine As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc204 As RenlevoControls.PanelNC
    Friend WithEvents _checkSymbol As RenlevoControls.CheckBoxNC
    Friend WithEvents _btnBarSymbol As RenlevoControls.ButtonNC
    Friend WithEvents _headingUnderline40 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc192 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline47 As RenlevoControls.HeadingUnderline
    Friend WithEvents _headingLine14 As RenlevoControls.HeadingLine
    Friend WithEvents _headingLine13 As RenlevoControls.HeadingLine
    Friend WithEvents _headingLine12 As RenlevoControls.HeadingLine
    Friend WithEvents _headingLine15 As RenlevoControls.HeadingLine
    Friend WithEvents _headingLine10 As RenlevoControls.HeadingLine
    Friend WithEvents _panelNc12 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline48 As RenlevoControls.HeadingUnderline
    Friend WithEvents _checkConnectWithinMeans As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Visual Basic identifiers are case-insensitive, so this field counts as the same name as
    ''' _panelNc123. A second field spelled that way would be a duplicate declaration.
    ''' </summary>
    Friend WithEvents _panelNC123 As RenlevoControls.PanelNC
    Friend WithEvents _btnConnectWithinMeans As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc122 As RenlevoControls.PanelNC
    Friend WithEvents _btnConnectMeans As RenlevoControls.SplitButton
    Friend WithEvents _btnConnectBetweenMeans As RenlevoControls.ButtonNC
    Friend WithEvents _checkConnectBetweenMeans As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc6 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc22 As RenlevoControls.PanelNC
    Friend WithEvents _btnExtendValueFormat As RenlevoControls.SplitButton
    Friend WithEvents _comboExtendFromValue As RenlevoControls.ComboBoxNC
    Friend WithEvents _panelNc52 As RenlevoControls.PanelNC
    Friend WithEvents _headingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelNc56 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc57 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc18 As RenlevoControls.LabelNC
    Friend WithEvents _comboDataLabelPosition As RenlevoControls.ComboBoxNC
    Friend WithEvents _btnDataLabelLayout As RenlevoControls.ButtonNC
    Friend WithEvents _btnDataLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents _checkDataLabels As RenlevoControls.CheckBoxNC
    Friend WithEvents _headingUnderline3 As RenlevoControls.HeadingUnderline
    Friend WithEvents _panelDotPlot As RenlevoControls.PanelNC
    Friend WithEvents _btnRightRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents _btnLeftRefLabFormat As RenlevoControls.ButtonNC
    Friend WithEvents _btnDataLabelFormat As RenlevoControls.ButtonNC
    Friend WithEvents _comboSampleSizeMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboSampleSizeMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc37 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc32 As RenlevoControls.LabelNC
    Friend WithEvents _comboVariationMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboVariationMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkAverageLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkAverageSymbol As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc208 As RenlevoControls.PanelNC
    Friend WithEvents _radioDotPlot As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioBarChart As RenlevoControls.RadioButtonNC
    Friend WithEvents _headingUnderline45 As RenlevoControls.HeadingUnderline
    Friend WithEvents _btnAverageSym As RenlevoControls.SplitButton
    Friend WithEvents _btnAverageLine As RenlevoControls.SplitButton
    Friend WithEvents _checkStack As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelBarChart As RenlevoControls.PanelNC
    Friend WithEvents _panelNc206 As RenlevoControls.PanelNC
    Friend WithEvents _btnErrorBarFill As RenlevoControls.ButtonNC
    Friend WithEvents _panelNc207 As RenlevoControls.PanelNC
    Friend WithEvents _btnErrorBarBorder As RenlevoControls.ButtonNC
    Friend WithEvents _checkErrorBarFill As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkBarBorder As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkOrdered As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc50 As RenlevoControls.PanelNC
    Friend WithEvents _checkOrderGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents _labelNc63 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc62 As RenlevoControls.LabelNC
    Friend WithEvents _comboSizePercentMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboSizePercentMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkSymbolsProportional As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc58 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc69 As RenlevoControls.LabelNC
    Friend WithEvents _comboAverageLabel As RenlevoControls.ComboBoxNC
    Friend WithEvents _labelNc71 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc70 As RenlevoControls.LabelNC
    Friend WithEvents _comboXAxisMax As RenlevoControls.ComboBoxNC
    Friend WithEvents _comboXAxisMin As RenlevoControls.ComboBoxNC
    Friend WithEvents _label104 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc30 As RenlevoControls.LabelNC
    Friend WithEvents _checkGridBetweenX As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc154 As RenlevoControls.PanelNC
    Friend WithEvents _btnGridBetweenX As RenlevoControls.SplitButton
    Friend WithEvents _panelNc33 As RenlevoControls.PanelNC
    Friend WithEvents _labelNc68 As RenlevoControls.LabelNC
    Friend WithEvents _spinGapSubgroup As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNc40 As RenlevoControls.LabelNC
    Friend WithEvents _labelNc78 As RenlevoControls.LabelNC
    Friend WithEvents _headingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents _spinGapGroup As RenlevoControls.SpinBoxNC
    Friend WithEvents _labelNc39 As RenlevoControls.LabelNC
    Friend WithEvents _checkReferenceLine As RenlevoControls.CheckBoxNC
    Friend WithEvents _radioExtendFromValue As RenlevoControls.RadioButtonNC
    Friend WithEvents _radioExtendFromAxis As RenlevoControls.RadioButtonNC
    Friend WithEvents _panelNc21 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc997 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc30 As RenlevoControls.PanelNC
    Friend WithEvents _comboTLabelShowSymbols As RenlevoControls.ComboBoxNC
    Friend WithEvents _label225 As RenlevoControls.LabelNC
    Friend WithEvents _textBoxTSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents _label223 As RenlevoControls.LabelNC
    Friend WithEvents _comboLegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents _label204 As RenlevoControls.LabelNC
    Friend WithEvents _checkShowByGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents _listBoxTrendLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents _panelNc991 As RenlevoControls.PanelNC
    Friend WithEvents _panelNc41 As RenlevoControls.PanelNC
    Friend WithEvents _btnTTitleLayout As RenlevoControls.ButtonNC
    Friend WithEvents _btnTTitleFont As RenlevoControls.ButtonNC
    Friend WithEvents _textBoxLegendTitleTrend As RenlevoControls.TextBoxNC
    Friend WithEvents _checkLegendTitleTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc142 As RenlevoControls.PanelNC
    Friend WithEvents _spinTLabVSpace As RenlevoControls.SpinBoxNC
    Friend WithEvents _checkLegendVSpaceTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColTrend As RenlevoControls.CheckBoxNC
    Friend WithEvents _panelNc90 As RenlevoControls.PanelNC
    Friend WithEvents _spinTLabelLengthI As RenlevoControls.SpinBoxNC
    Friend WithEvents _panelNc54 As RenlevoControls.PanelNC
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
    Friend WithEvents _headingUnderline52 As RenlevoControls.HeadingUnderline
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
    Private _activeItemCode As Integer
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
    Friend _pageIndex As Integer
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
