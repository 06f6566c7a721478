' Builds the 3D display form's control tree: a form-back panel holds a horizontal split whose
' upper pane frames a chart control and whose lower pane frames a titled panel. That panel has
' four tabs of scroll bars, spin boxes, check boxes, combo boxes and buttons, and sits above a
' bottom strip with a check box and a Close button. InitializeComponent creates every control,
' suspends layout on each container and calls BeginInit on each spin box. It then sets properties
' parent by parent, and resumes layout and calls EndInit in the same order. It wires no event
' handlers; the WithEvents fields let Handles clauses bind to these controls.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class MetaDisplay3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its 816 by 633 size equals ClientSize; padding of 5 on left, top and right but 0 at the
    ''' bottom leaves 806 by 628, from which NcPanelMain's 45-pixel strip leaves PanelNcTop 806 by
    ''' 583.
    ''' </summary>
    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    ''' <summary>
    ''' Fill docking takes only what the bottom strip leaves, because NcPanelMain, added after this
    ''' panel, is docked first.
    ''' </summary>
    Friend WithEvents PanelNcTop As RenlevoControls.PanelNC
    ''' <summary>
    ''' Panel2 (the tabs) is fixed, so resizing the form only grows or shrinks the chart pane above
    ''' it.
    ''' </summary>
    Friend WithEvents LayoutSplitter As RenlevoControls.SplitContainerNC
    ''' <summary>
    ''' Gray with 1-pixel padding, so the Gainsboro PanelNcLeft filling it shows a one-pixel gray
    ''' frame, shrinking 806 by 283 to 804 by 281.
    ''' </summary>
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNcLeft As RenlevoControls.PanelNC
    ''' <summary>
    ''' AutoRefresh is off, so changes to the chart do not show until it is refreshed explicitly.
    ''' Its State is read from the resource key "NChartControl1.State", which follows the Name
    ''' string and not this field name.
    ''' </summary>
    Friend WithEvents ChartView As Nevron.Chart.WinForm.NChartControl
    ''' <summary>
    ''' Its height of 295 is what the lower pane gets: 583 minus the 283 SplitterDistance minus the
    ''' 5-pixel splitter.
    ''' </summary>
    Friend WithEvents BorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' The FixedSingle border takes a pixel on each side, so its 794 by 283 leaves 792 by 281;
    ''' TopLabelPanel docks 45 at the top and PlotPanel fills the other 236.
    ''' </summary>
    Friend WithEvents LegendPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' MainTabs sits at 10,10 inside the 10-pixel padding with width 772 (792 minus 20), and sets
    ''' no Dock, so it keeps that size when this panel resizes.
    ''' </summary>
    Friend WithEvents PlotPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' Pages show in the order added: SettingsTab ("Plot"), ViewTab ("Axis X"), HelpTab ("Axis Y"),
    ''' AdvancedTab ("Legend"); SelectedIndex 0 opens on SettingsTab.
    ''' </summary>
    Friend WithEvents MainTabs As RenlevoControls.TabControlNC
    Friend WithEvents SettingsTab As System.Windows.Forms.TabPage
    Friend WithEvents OptionsPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterLabel As RenlevoControls.LabelNC
    ''' <summary>
    ''' This shares OptionsPanel with ContourRadio, so choosing "Z/Y" clears "X/Y".
    ''' </summary>
    Friend WithEvents SurfaceRadio As RenlevoControls.RadioButtonNC
    ''' <summary>
    ''' Its Tag is "4", while the other tagged option controls carry "5" and the Legend tab's
    ''' buttons "6".
    ''' </summary>
    Friend WithEvents CheckBoxShadow As RenlevoControls.CheckBoxNC
    Friend WithEvents LabelLegend As RenlevoControls.LabelNC
    Friend WithEvents CheckBoxLabels As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' Neither radio button sets Checked, so both start cleared.
    ''' </summary>
    Friend WithEvents ContourRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents CheckBoxGrid As RenlevoControls.CheckBoxNC
    Friend WithEvents AxisLabel As RenlevoControls.LabelNC
    Friend WithEvents ValueLabel As RenlevoControls.LabelNC
    Friend WithEvents HeadingLine As RenlevoControls.HeadingUnderline
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' The range is 0 to 400 and it starts at 100, but scrolling stops at 391. SpinBoxAngle allows
    ''' up to 1000.
    ''' </summary>
    Friend WithEvents ScrollBarDepth As System.Windows.Forms.HScrollBar
    Friend WithEvents LabelTitle As RenlevoControls.LabelNC
    Friend WithEvents SpinBoxAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents ToolbarPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' The range is 0 to 180 and it starts at 60, matching SpinBoxFov, but the default LargeChange
    ''' of 10 stops scrolling at 171.
    ''' </summary>
    Friend WithEvents ScrollBarTilt As System.Windows.Forms.HScrollBar
    Friend WithEvents SpinBoxFov As RenlevoControls.SpinBoxNC
    Friend WithEvents ViewTab As System.Windows.Forms.TabPage
    Friend WithEvents PanelLegend As RenlevoControls.PanelNC
    Friend WithEvents StatusLabel As RenlevoControls.LabelNC
    Friend WithEvents TitleLabel As RenlevoControls.LabelNC
    Friend WithEvents LabelCaption As RenlevoControls.LabelNC
    Friend WithEvents LabelHint As RenlevoControls.LabelNC
    Friend WithEvents LabelSubtitle As RenlevoControls.LabelNC
    Friend WithEvents UnderlineFooter As RenlevoControls.HeadingUnderline
    Friend WithEvents HintLabel As RenlevoControls.LabelNC
    Friend WithEvents PreviewPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' The range is -360 to 360, and scrolling stops at 351. The bar starts at 0, while SpinBoxZoom
    ''' starts at -40.
    ''' </summary>
    Friend WithEvents ScrollBarZoom As System.Windows.Forms.HScrollBar
    ''' <summary>
    ''' The Decimal flags word -2147483648 sets the sign bit, so the minimum is -360 and the initial
    ''' value is -40.
    ''' </summary>
    Friend WithEvents SpinBoxZoom As RenlevoControls.SpinBoxNC
    Friend WithEvents ComboBoxTheme As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBoxAxisZ As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' The range is 1 to 25, but with the default LargeChange of 10 a user can only scroll to 16
    ''' (25 - 10 + 1). RotateScrollBar and ZoomScrollBar behave the same way.
    ''' </summary>
    Friend WithEvents ScrollBarSpeed As System.Windows.Forms.HScrollBar
    Friend WithEvents ChartPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' It starts at -38 while SpinBoxElevation beside it starts at 30; like ScrollBarZoom it can
    ''' only be scrolled to 351.
    ''' </summary>
    Friend WithEvents ScrollBarPan As System.Windows.Forms.HScrollBar
    Friend WithEvents CheckBoxAxisY As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' DropDownList limits the choice to "Thin" or "Thick". Nothing is selected until code sets an
    ''' index.
    ''' </summary>
    Friend WithEvents ComboBoxType As RenlevoControls.ComboBoxNC
    Friend WithEvents SpinBoxElevation As RenlevoControls.SpinBoxNC
    Friend WithEvents RotateScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents GridPanel As RenlevoControls.PanelNC
    Friend WithEvents ScrollBarRoll As System.Windows.Forms.HScrollBar
    Friend WithEvents CheckBoxAxisX As RenlevoControls.CheckBoxNC
    Friend WithEvents ZoomScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents ComboBoxSeries As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Unlike the other spin boxes, no Value is set here.
    ''' </summary>
    Friend WithEvents SpinBoxDistance As RenlevoControls.SpinBoxNC
    Friend WithEvents HelpTab As System.Windows.Forms.TabPage
    Friend WithEvents PanelFooter As RenlevoControls.PanelNC
    Friend WithEvents CaptionLabel As RenlevoControls.LabelNC
    Friend WithEvents LabelValue As RenlevoControls.LabelNC
    Friend WithEvents LabelUnit As RenlevoControls.LabelNC
    Friend WithEvents UnderlineTitle As RenlevoControls.HeadingUnderline
    Friend WithEvents LabelNote As RenlevoControls.LabelNC
    Friend WithEvents ScrollPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' The range is 1 to 400 and it starts at 100, reachable up to 391, while SpinBoxScale beside
    ''' it accepts the full 1 to 400; DepthScrollBar and ScaleScrollBar match this.
    ''' </summary>
    Friend WithEvents LightScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents SpinBoxScale As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelFooter As RenlevoControls.LabelNC
    Friend WithEvents HeaderPanel As RenlevoControls.PanelNC
    Friend WithEvents DepthScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents SpinBoxOffset As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelAxisX As RenlevoControls.LabelNC
    Friend WithEvents StatusPanel As RenlevoControls.PanelNC
    Friend WithEvents ScaleScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents SpinBoxSpacing As RenlevoControls.SpinBoxNC
    Friend WithEvents LabelAxisY As RenlevoControls.LabelNC
    Friend WithEvents AdvancedTab As System.Windows.Forms.TabPage
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    ''' <summary>
    ''' The three buttons stack at y 28, 68 and 108 with TabIndex 1, 2, 3 from the top, so tabbing
    ''' visits "Right", "Left", then "Both (left to right)".
    ''' </summary>
    Friend WithEvents ButtonReset As RenlevoControls.ButtonNC
    Friend WithEvents ButtonClose As RenlevoControls.ButtonNC
    Friend WithEvents ButtonExport As RenlevoControls.ButtonNC
    Friend WithEvents SubHeadingLine As RenlevoControls.HeadingUnderline
    Friend WithEvents TopLabelPanel As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' Anchored top and right in the 792-wide title panel, and flat, borderless and transparent, so
    ''' only the Panel_Expand_Dark image shows.
    ''' </summary>
    Friend WithEvents ActionButton2 As RenlevoControls.ButtonOrange
    Friend WithEvents NcPanelMain As RenlevoControls.PanelNC
    ''' <summary>
    ''' When the form is shown with ShowDialog, this closes it with DialogResult.Cancel.
    ''' </summary>
    Friend WithEvents ActionButton As RenlevoControls.ButtonNC
    Friend WithEvents ModeCheckBox As RenlevoControls.CheckBoxNC
    ''' <summary>
    ''' No Interval or Enabled is set, so it stays stopped until started.
    ''' </summary>
    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me._components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MetaDisplay3DFrm))
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.PanelNcTop = New RenlevoControls.PanelNC()
        Me.LayoutSplitter = New RenlevoControls.SplitContainerNC()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.PanelNcLeft = New RenlevoControls.PanelNC()
        Me.ChartView = New Nevron.Chart.WinForm.NChartControl()
        Me.BorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.LegendPanel = New RenlevoControls.PanelNC()
        Me.PlotPanel = New RenlevoControls.PanelNC()
        Me.MainTabs = New RenlevoControls.TabControlNC()
        Me.SettingsTab = New System.Windows.Forms.TabPage()
        Me.OptionsPanel = New RenlevoControls.PanelNC()
        Me.FooterLabel = New RenlevoControls.LabelNC()
        Me.SurfaceRadio = New RenlevoControls.RadioButtonNC()
        Me.CheckBoxShadow = New RenlevoControls.CheckBoxNC()
        Me.LabelLegend = New RenlevoControls.LabelNC()
        Me.CheckBoxLabels = New RenlevoControls.CheckBoxNC()
        Me.ContourRadio = New RenlevoControls.RadioButtonNC()
        Me.CheckBoxGrid = New RenlevoControls.CheckBoxNC()
        Me.AxisLabel = New RenlevoControls.LabelNC()
        Me.ValueLabel = New RenlevoControls.LabelNC()
        Me.HeadingLine = New RenlevoControls.HeadingUnderline()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.ScrollBarDepth = New System.Windows.Forms.HScrollBar()
        Me.LabelTitle = New RenlevoControls.LabelNC()
        Me.SpinBoxAngle = New RenlevoControls.SpinBoxNC()
        Me.ToolbarPanel = New RenlevoControls.PanelNC()
        Me.ScrollBarTilt = New System.Windows.Forms.HScrollBar()
        Me.SpinBoxFov = New RenlevoControls.SpinBoxNC()
        Me.ViewTab = New System.Windows.Forms.TabPage()
        Me.PanelLegend = New RenlevoControls.PanelNC()
        Me.StatusLabel = New RenlevoControls.LabelNC()
        Me.TitleLabel = New RenlevoControls.LabelNC()
        Me.LabelCaption = New RenlevoControls.LabelNC()
        Me.LabelHint = New RenlevoControls.LabelNC()
        Me.LabelSubtitle = New RenlevoControls.LabelNC()
        Me.UnderlineFooter = New RenlevoControls.HeadingUnderline()
        Me.HintLabel = New RenlevoControls.LabelNC()
        Me.PreviewPanel = New RenlevoControls.PanelNC()
        Me.ScrollBarZoom = New System.Windows.Forms.HScrollBar()
        Me.SpinBoxZoom = New RenlevoControls.SpinBoxNC()
        Me.ComboBoxTheme = New RenlevoControls.ComboBoxNC()
        Me.CheckBoxAxisZ = New RenlevoControls.CheckBoxNC()
        Me.ScrollBarSpeed = New System.Windows.Forms.HScrollBar()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.ScrollBarPan = New System.Windows.Forms.HScrollBar()
        Me.CheckBoxAxisY = New RenlevoControls.CheckBoxNC()
        Me.ComboBoxType = New RenlevoControls.ComboBoxNC()
        Me.SpinBoxElevation = New RenlevoControls.SpinBoxNC()
        Me.RotateScrollBar = New System.Windows.Forms.HScrollBar()
        Me.GridPanel = New RenlevoControls.PanelNC()
        Me.ScrollBarRoll = New System.Windows.Forms.HScrollBar()
        Me.CheckBoxAxisX = New RenlevoControls.CheckBoxNC()
        Me.ZoomScrollBar = New System.Windows.Forms.HScrollBar()
        Me.ComboBoxSeries = New RenlevoControls.ComboBoxNC()
        Me.SpinBoxDistance = New RenlevoControls.SpinBoxNC()
        Me.HelpTab = New System.Windows.Forms.TabPage()
        Me.PanelFooter = New RenlevoControls.PanelNC()
        Me.CaptionLabel = New RenlevoControls.LabelNC()
        Me.LabelValue = New RenlevoControls.LabelNC()
        Me.LabelUnit = New RenlevoControls.LabelNC()
        Me.UnderlineTitle = New RenlevoControls.HeadingUnderline()
        Me.LabelNote = New RenlevoControls.LabelNC()
        Me.ScrollPanel = New RenlevoControls.PanelNC()
        Me.LightScrollBar = New System.Windows.Forms.HScrollBar()
        Me.SpinBoxScale = New RenlevoControls.SpinBoxNC()
        Me.LabelFooter = New RenlevoControls.LabelNC()
        Me.HeaderPanel = New RenlevoControls.PanelNC()
        Me.DepthScrollBar = New System.Windows.Forms.HScrollBar()
        Me.SpinBoxOffset = New RenlevoControls.SpinBoxNC()
        Me.LabelAxisX = New RenlevoControls.LabelNC()
        Me.StatusPanel = New RenlevoControls.PanelNC()
        Me.ScaleScrollBar = New System.Windows.Forms.HScrollBar()
        Me.SpinBoxSpacing = New RenlevoControls.SpinBoxNC()
        Me.LabelAxisY = New RenlevoControls.LabelNC()
        Me.AdvancedTab = New System.Windows.Forms.TabPage()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.ButtonReset = New RenlevoControls.ButtonNC()
        Me.ButtonClose = New RenlevoControls.ButtonNC()
        Me.ButtonExport = New RenlevoControls.ButtonNC()
        Me.SubHeadingLine = New RenlevoControls.HeadingUnderline()
        Me.TopLabelPanel = New RenlevoControls.PanelLabelTop()
        Me.ActionButton2 = New RenlevoControls.ButtonOrange()
        Me.NcPanelMain = New RenlevoControls.PanelNC()
        Me.ActionButton = New RenlevoControls.ButtonNC()
        Me.ModeCheckBox = New RenlevoControls.CheckBoxNC()
        Me.RefreshTimer = New System.Windows.Forms.Timer(Me._components)
        Me.FormBackPanel.SuspendLayout()
        Me.PanelNcTop.SuspendLayout()
        Me.LayoutSplitter.Panel1.SuspendLayout()
        Me.LayoutSplitter.Panel2.SuspendLayout()
        Me.LayoutSplitter.SuspendLayout()
        Me.BlueBorderPanel.SuspendLayout()
        Me.PanelNcLeft.SuspendLayout()
        Me.BorderPanel.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.LegendPanel.SuspendLayout()
        Me.PlotPanel.SuspendLayout()
        Me.MainTabs.SuspendLayout()
        Me.SettingsTab.SuspendLayout()
        Me.OptionsPanel.SuspendLayout()
        Me.SidePanel.SuspendLayout()
        CType(Me.SpinBoxAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolbarPanel.SuspendLayout()
        CType(Me.SpinBoxFov, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ViewTab.SuspendLayout()
        Me.PanelLegend.SuspendLayout()
        Me.PreviewPanel.SuspendLayout()
        CType(Me.SpinBoxZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ChartPanel.SuspendLayout()
        CType(Me.SpinBoxElevation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GridPanel.SuspendLayout()
        CType(Me.SpinBoxDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HelpTab.SuspendLayout()
        Me.PanelFooter.SuspendLayout()
        Me.ScrollPanel.SuspendLayout()
        CType(Me.SpinBoxScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HeaderPanel.SuspendLayout()
        CType(Me.SpinBoxOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusPanel.SuspendLayout()
        CType(Me.SpinBoxSpacing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdvancedTab.SuspendLayout()
        Me.FooterPanel.SuspendLayout()
        Me.TopLabelPanel.SuspendLayout()
        Me.NcPanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormBackPanel
        '
        Me.FormBackPanel.AutoScroll = True
        Me.FormBackPanel.Controls.Add(Me.PanelNcTop)
        Me.FormBackPanel.Controls.Add(Me.NcPanelMain)
        Me.FormBackPanel.Location = New System.Drawing.Point(0, 0)
        Me.FormBackPanel.Name = "PanelFormBack"
        Me.FormBackPanel.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.FormBackPanel.Size = New System.Drawing.Size(816, 633)
        Me.FormBackPanel.TabIndex = 0
        '
        'PanelNcTop
        '
        Me.PanelNcTop.AutoScroll = True
        Me.PanelNcTop.Controls.Add(Me.LayoutSplitter)
        Me.PanelNcTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNcTop.Location = New System.Drawing.Point(5, 5)
        Me.PanelNcTop.Name = "PanelNC2"
        Me.PanelNcTop.Size = New System.Drawing.Size(806, 583)
        Me.PanelNcTop.TabIndex = 2
        '
        'LayoutSplitter
        '
        Me.LayoutSplitter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LayoutSplitter.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.LayoutSplitter.Location = New System.Drawing.Point(0, 0)
        Me.LayoutSplitter.Name = "SplitContainerNC1"
        Me.LayoutSplitter.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'LayoutSplitter.Panel1
        '
        Me.LayoutSplitter.Panel1.Controls.Add(Me.BlueBorderPanel)
        '
        'LayoutSplitter.Panel2
        '
        Me.LayoutSplitter.Panel2.Controls.Add(Me.BorderPanel)
        Me.LayoutSplitter.Size = New System.Drawing.Size(806, 583)
        Me.LayoutSplitter.SplitterDistance = 283
        Me.LayoutSplitter.SplitterWidth = 5
        Me.LayoutSplitter.TabIndex = 1
        '
        'BlueBorderPanel
        '
        Me.BlueBorderPanel.BackColor = System.Drawing.Color.Gray
        Me.BlueBorderPanel.Controls.Add(Me.PanelNcLeft)
        Me.BlueBorderPanel.Location = New System.Drawing.Point(0, 0)
        Me.BlueBorderPanel.Name = "PanelBlueBorder1"
        Me.BlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanel.Size = New System.Drawing.Size(806, 283)
        Me.BlueBorderPanel.TabIndex = 2
        '
        'PanelNcLeft
        '
        Me.PanelNcLeft.AutoScroll = True
        Me.PanelNcLeft.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelNcLeft.Controls.Add(Me.ChartView)
        Me.PanelNcLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNcLeft.Location = New System.Drawing.Point(1, 1)
        Me.PanelNcLeft.Name = "PanelNC3"
        Me.PanelNcLeft.Padding = New System.Windows.Forms.Padding(5)
        Me.PanelNcLeft.Size = New System.Drawing.Size(804, 281)
        Me.PanelNcLeft.TabIndex = 2
        '
        'ChartView
        '
        Me.ChartView.AutoRefresh = False
        Me.ChartView.BackColor = System.Drawing.SystemColors.Control
        Me.ChartView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartView.ForeColor = System.Drawing.SystemColors.Control
        Me.ChartView.InputKeys = New System.Windows.Forms.Keys(-1) {}
        Me.ChartView.Location = New System.Drawing.Point(5, 5)
        Me.ChartView.Name = "NChartControl1"
        Me.ChartView.Size = New System.Drawing.Size(794, 271)
        Me.ChartView.State = CType(resources.GetObject("NChartControl1.State"), Nevron.Chart.WinForm.NState)
        Me.ChartView.TabIndex = 1
        Me.ChartView.Text = "NChartControl1"
        '
        'BorderPanel
        '
        Me.BorderPanel.BackColor = System.Drawing.Color.Gray
        Me.BorderPanel.Controls.Add(Me.ContentPanel)
        Me.BorderPanel.Location = New System.Drawing.Point(0, 0)
        Me.BorderPanel.Name = "PanelBlueBorder2"
        Me.BorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BorderPanel.Size = New System.Drawing.Size(806, 295)
        Me.BorderPanel.TabIndex = 1
        '
        'ContentPanel
        '
        Me.ContentPanel.AutoScroll = True
        Me.ContentPanel.BackColor = System.Drawing.Color.Gainsboro
        Me.ContentPanel.Controls.Add(Me.LegendPanel)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ContentPanel.Location = New System.Drawing.Point(1, 1)
        Me.ContentPanel.Name = "PanelNC1"
        Me.ContentPanel.Padding = New System.Windows.Forms.Padding(5)
        Me.ContentPanel.Size = New System.Drawing.Size(804, 293)
        Me.ContentPanel.TabIndex = 2
        '
        'LegendPanel
        '
        Me.LegendPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LegendPanel.Controls.Add(Me.PlotPanel)
        Me.LegendPanel.Controls.Add(Me.TopLabelPanel)
        Me.LegendPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LegendPanel.Location = New System.Drawing.Point(5, 5)
        Me.LegendPanel.Name = "PanelNC5"
        Me.LegendPanel.Size = New System.Drawing.Size(794, 283)
        Me.LegendPanel.TabIndex = 5
        '
        'PlotPanel
        '
        Me.PlotPanel.BackColor = System.Drawing.Color.White
        Me.PlotPanel.Controls.Add(Me.MainTabs)
        Me.PlotPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PlotPanel.Location = New System.Drawing.Point(0, 45)
        Me.PlotPanel.Name = "PanelNC24"
        Me.PlotPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.PlotPanel.Size = New System.Drawing.Size(792, 236)
        Me.PlotPanel.TabIndex = 1
        '
        'MainTabs
        '
        Me.MainTabs.Controls.Add(Me.SettingsTab)
        Me.MainTabs.Controls.Add(Me.ViewTab)
        Me.MainTabs.Controls.Add(Me.HelpTab)
        Me.MainTabs.Controls.Add(Me.AdvancedTab)
        Me.MainTabs.Location = New System.Drawing.Point(10, 10)
        Me.MainTabs.Margin = New System.Windows.Forms.Padding(3, 3, 3, 10)
        Me.MainTabs.Name = "TabControlNC1"
        Me.MainTabs.SelectedIndex = 0
        Me.MainTabs.Size = New System.Drawing.Size(772, 215)
        Me.MainTabs.TabIndex = 1259
        '
        'SettingsTab
        '
        Me.SettingsTab.Controls.Add(Me.OptionsPanel)
        Me.SettingsTab.Location = New System.Drawing.Point(4, 25)
        Me.SettingsTab.Name = "TabPage5"
        Me.SettingsTab.Padding = New System.Windows.Forms.Padding(5)
        Me.SettingsTab.Size = New System.Drawing.Size(764, 186)
        Me.SettingsTab.TabIndex = 0
        Me.SettingsTab.Text = "Plot"
        Me.SettingsTab.UseVisualStyleBackColor = True
        '
        'OptionsPanel
        '
        Me.OptionsPanel.Controls.Add(Me.FooterLabel)
        Me.OptionsPanel.Controls.Add(Me.SurfaceRadio)
        Me.OptionsPanel.Controls.Add(Me.CheckBoxShadow)
        Me.OptionsPanel.Controls.Add(Me.LabelLegend)
        Me.OptionsPanel.Controls.Add(Me.CheckBoxLabels)
        Me.OptionsPanel.Controls.Add(Me.ContourRadio)
        Me.OptionsPanel.Controls.Add(Me.CheckBoxGrid)
        Me.OptionsPanel.Controls.Add(Me.AxisLabel)
        Me.OptionsPanel.Controls.Add(Me.ValueLabel)
        Me.OptionsPanel.Controls.Add(Me.HeadingLine)
        Me.OptionsPanel.Controls.Add(Me.SidePanel)
        Me.OptionsPanel.Controls.Add(Me.ToolbarPanel)
        Me.OptionsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.OptionsPanel.Location = New System.Drawing.Point(5, 5)
        Me.OptionsPanel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.OptionsPanel.Name = "PanelNC21"
        Me.OptionsPanel.Size = New System.Drawing.Size(754, 176)
        Me.OptionsPanel.TabIndex = 1256
        '
        'FooterLabel
        '
        Me.FooterLabel.AutoSize = True
        Me.FooterLabel.Location = New System.Drawing.Point(124, 92)
        Me.FooterLabel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FooterLabel.Name = "LabelNC3"
        Me.FooterLabel.Size = New System.Drawing.Size(45, 16)
        Me.FooterLabel.TabIndex = 1259
        Me.FooterLabel.Text = "Draws"
        '
        'SurfaceRadio
        '
        Me.SurfaceRadio.AutoSize = True
        Me.SurfaceRadio.Location = New System.Drawing.Point(175, 31)
        Me.SurfaceRadio.Name = "ButtonZ"
        Me.SurfaceRadio.Size = New System.Drawing.Size(44, 20)
        Me.SurfaceRadio.TabIndex = 2
        Me.SurfaceRadio.TabStop = True
        Me.SurfaceRadio.Text = "Z/Y"
        Me.SurfaceRadio.UseVisualStyleBackColor = True
        '
        'CheckBoxShadow
        '
        Me.CheckBoxShadow.AutoSize = True
        Me.CheckBoxShadow.Location = New System.Drawing.Point(127, 58)
        Me.CheckBoxShadow.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxShadow.Name = "CheckBoxNC10"
        Me.CheckBoxShadow.Size = New System.Drawing.Size(151, 20)
        Me.CheckBoxShadow.TabIndex = 3
        Me.CheckBoxShadow.Tag = "4"
        Me.CheckBoxShadow.Text = "Over-write Draws"
        Me.CheckBoxShadow.UseVisualStyleBackColor = True
        '
        'LabelLegend
        '
        Me.LabelLegend.AutoSize = True
        Me.LabelLegend.Location = New System.Drawing.Point(5, 143)
        Me.LabelLegend.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelLegend.Name = "LabelNC4"
        Me.LabelLegend.Size = New System.Drawing.Size(114, 16)
        Me.LabelLegend.TabIndex = 1230
        Me.LabelLegend.Text = "Drag & Rotate Axis"
        '
        'CheckBoxLabels
        '
        Me.CheckBoxLabels.AutoSize = True
        Me.CheckBoxLabels.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxLabels.Location = New System.Drawing.Point(570, 113)
        Me.CheckBoxLabels.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxLabels.Name = "CheckBoxNC2"
        Me.CheckBoxLabels.Size = New System.Drawing.Size(162, 20)
        Me.CheckBoxLabels.TabIndex = 6
        Me.CheckBoxLabels.Tag = "5"
        Me.CheckBoxLabels.Text = "Hide Drag Box Labels"
        Me.CheckBoxLabels.UseVisualStyleBackColor = True
        '
        'ContourRadio
        '
        Me.ContourRadio.AutoSize = True
        Me.ContourRadio.Location = New System.Drawing.Point(125, 31)
        Me.ContourRadio.Name = "RadioButtonNC9"
        Me.ContourRadio.Size = New System.Drawing.Size(44, 20)
        Me.ContourRadio.TabIndex = 1
        Me.ContourRadio.TabStop = True
        Me.ContourRadio.Text = "X/Y"
        Me.ContourRadio.UseVisualStyleBackColor = True
        '
        'CheckBoxGrid
        '
        Me.CheckBoxGrid.AutoSize = True
        Me.CheckBoxGrid.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxGrid.Location = New System.Drawing.Point(570, 142)
        Me.CheckBoxGrid.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxGrid.Name = "CheckBoxNC9"
        Me.CheckBoxGrid.Size = New System.Drawing.Size(172, 20)
        Me.CheckBoxGrid.TabIndex = 7
        Me.CheckBoxGrid.Tag = "5"
        Me.CheckBoxGrid.Text = "Hide Drag Axis Labels"
        Me.CheckBoxGrid.UseVisualStyleBackColor = True
        '
        'AxisLabel
        '
        Me.AxisLabel.AutoSize = True
        Me.AxisLabel.Location = New System.Drawing.Point(5, 114)
        Me.AxisLabel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.AxisLabel.Name = "LabelNC9"
        Me.AxisLabel.Size = New System.Drawing.Size(45, 16)
        Me.AxisLabel.TabIndex = 1238
        Me.AxisLabel.Text = "Draws"
        '
        'ValueLabel
        '
        Me.ValueLabel.AutoSize = True
        Me.ValueLabel.Location = New System.Drawing.Point(5, 33)
        Me.ValueLabel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ValueLabel.Name = "LabelNC29"
        Me.ValueLabel.Size = New System.Drawing.Size(85, 16)
        Me.ValueLabel.TabIndex = 1228
        Me.ValueLabel.Text = "Drag & Rotate"
        '
        'HeadingLine
        '
        Me.HeadingLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.HeadingLine.LabelText = "Plot"
        Me.HeadingLine.Location = New System.Drawing.Point(0, 0)
        Me.HeadingLine.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.HeadingLine.Name = "HeadingUnderline3"
        Me.HeadingLine.Size = New System.Drawing.Size(754, 21)
        Me.HeadingLine.TabIndex = 140
        '
        'SidePanel
        '
        Me.SidePanel.Controls.Add(Me.ScrollBarDepth)
        Me.SidePanel.Controls.Add(Me.LabelTitle)
        Me.SidePanel.Controls.Add(Me.SpinBoxAngle)
        Me.SidePanel.Location = New System.Drawing.Point(124, 109)
        Me.SidePanel.Name = "PanelNC11"
        Me.SidePanel.Size = New System.Drawing.Size(364, 30)
        Me.SidePanel.TabIndex = 4
        '
        'ScrollBarDepth
        '
        Me.ScrollBarDepth.Location = New System.Drawing.Point(3, 2)
        Me.ScrollBarDepth.Maximum = 400
        Me.ScrollBarDepth.Name = "HScrollBar5"
        Me.ScrollBarDepth.Size = New System.Drawing.Size(272, 25)
        Me.ScrollBarDepth.SmallChange = 5
        Me.ScrollBarDepth.TabIndex = 1
        Me.ScrollBarDepth.TabStop = True
        Me.ScrollBarDepth.Value = 100
        '
        'LabelTitle
        '
        Me.LabelTitle.AutoSize = True
        Me.LabelTitle.Location = New System.Drawing.Point(333, 5)
        Me.LabelTitle.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelTitle.Name = "LabelNC26"
        Me.LabelTitle.Size = New System.Drawing.Size(20, 16)
        Me.LabelTitle.TabIndex = 1253
        Me.LabelTitle.Text = "%"
        '
        'SpinBoxAngle
        '
        Me.SpinBoxAngle.Location = New System.Drawing.Point(280, 3)
        Me.SpinBoxAngle.Margin = New System.Windows.Forms.Padding(5, 5, 5, 10)
        Me.SpinBoxAngle.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.SpinBoxAngle.Name = "SpinBoxNC5"
        Me.SpinBoxAngle.Size = New System.Drawing.Size(50, 24)
        Me.SpinBoxAngle.TabIndex = 2
        Me.SpinBoxAngle.Tag = "5"
        Me.SpinBoxAngle.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'ToolbarPanel
        '
        Me.ToolbarPanel.Controls.Add(Me.ScrollBarTilt)
        Me.ToolbarPanel.Controls.Add(Me.SpinBoxFov)
        Me.ToolbarPanel.Location = New System.Drawing.Point(124, 138)
        Me.ToolbarPanel.Name = "PanelNC16"
        Me.ToolbarPanel.Size = New System.Drawing.Size(364, 30)
        Me.ToolbarPanel.TabIndex = 5
        '
        'ScrollBarTilt
        '
        Me.ScrollBarTilt.Location = New System.Drawing.Point(3, 2)
        Me.ScrollBarTilt.Maximum = 180
        Me.ScrollBarTilt.Name = "HScrollBar4"
        Me.ScrollBarTilt.Size = New System.Drawing.Size(272, 25)
        Me.ScrollBarTilt.SmallChange = 5
        Me.ScrollBarTilt.TabIndex = 1
        Me.ScrollBarTilt.TabStop = True
        Me.ScrollBarTilt.Value = 60
        '
        'SpinBoxFov
        '
        Me.SpinBoxFov.Location = New System.Drawing.Point(280, 3)
        Me.SpinBoxFov.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBoxFov.Maximum = New Decimal(New Integer() {180, 0, 0, 0})
        Me.SpinBoxFov.Name = "SpinBoxNC4"
        Me.SpinBoxFov.Size = New System.Drawing.Size(50, 24)
        Me.SpinBoxFov.TabIndex = 2
        Me.SpinBoxFov.Tag = "5"
        Me.SpinBoxFov.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'ViewTab
        '
        Me.ViewTab.Controls.Add(Me.PanelLegend)
        Me.ViewTab.Location = New System.Drawing.Point(4, 25)
        Me.ViewTab.Name = "TabPage3"
        Me.ViewTab.Padding = New System.Windows.Forms.Padding(5)
        Me.ViewTab.Size = New System.Drawing.Size(764, 186)
        Me.ViewTab.TabIndex = 1
        Me.ViewTab.Text = "Axis X"
        Me.ViewTab.UseVisualStyleBackColor = True
        '
        'PanelLegend
        '
        Me.PanelLegend.Controls.Add(Me.StatusLabel)
        Me.PanelLegend.Controls.Add(Me.TitleLabel)
        Me.PanelLegend.Controls.Add(Me.LabelCaption)
        Me.PanelLegend.Controls.Add(Me.LabelHint)
        Me.PanelLegend.Controls.Add(Me.LabelSubtitle)
        Me.PanelLegend.Controls.Add(Me.UnderlineFooter)
        Me.PanelLegend.Controls.Add(Me.HintLabel)
        Me.PanelLegend.Controls.Add(Me.PreviewPanel)
        Me.PanelLegend.Controls.Add(Me.ChartPanel)
        Me.PanelLegend.Controls.Add(Me.GridPanel)
        Me.PanelLegend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLegend.Location = New System.Drawing.Point(5, 5)
        Me.PanelLegend.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PanelLegend.Name = "PanelNC8"
        Me.PanelLegend.Size = New System.Drawing.Size(754, 176)
        Me.PanelLegend.TabIndex = 1257
        '
        'StatusLabel
        '
        Me.StatusLabel.AutoSize = True
        Me.StatusLabel.Location = New System.Drawing.Point(641, 31)
        Me.StatusLabel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(49, 16)
        Me.StatusLabel.TabIndex = 1260
        Me.StatusLabel.Text = "StatusLabel"
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(550, 31)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(63, 16)
        Me.TitleLabel.TabIndex = 1259
        Me.TitleLabel.Text = "TitleLabel"
        '
        'LabelCaption
        '
        Me.LabelCaption.AutoSize = True
        Me.LabelCaption.Location = New System.Drawing.Point(5, 112)
        Me.LabelCaption.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelCaption.Name = "LabelNC14"
        Me.LabelCaption.Size = New System.Drawing.Size(104, 16)
        Me.LabelCaption.TabIndex = 1229
        Me.LabelCaption.Text = "Tick Marks"
        '
        'LabelHint
        '
        Me.LabelHint.AutoSize = True
        Me.LabelHint.Location = New System.Drawing.Point(5, 83)
        Me.LabelHint.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelHint.Name = "LabelNC12"
        Me.LabelHint.Size = New System.Drawing.Size(64, 16)
        Me.LabelHint.TabIndex = 1228
        Me.LabelHint.Text = "Show Axis"
        '
        'LabelSubtitle
        '
        Me.LabelSubtitle.AutoSize = True
        Me.LabelSubtitle.Location = New System.Drawing.Point(5, 54)
        Me.LabelSubtitle.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelSubtitle.Name = "LabelNC8"
        Me.LabelSubtitle.Size = New System.Drawing.Size(60, 16)
        Me.LabelSubtitle.TabIndex = 1227
        Me.LabelSubtitle.Text = "X Offset"
        '
        'UnderlineFooter
        '
        Me.UnderlineFooter.Dock = System.Windows.Forms.DockStyle.Top
        Me.UnderlineFooter.LabelText = "Axis X"
        Me.UnderlineFooter.Location = New System.Drawing.Point(0, 0)
        Me.UnderlineFooter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UnderlineFooter.Name = "HeadingUnderline2"
        Me.UnderlineFooter.Size = New System.Drawing.Size(754, 21)
        Me.UnderlineFooter.TabIndex = 140
        '
        'HintLabel
        '
        Me.HintLabel.AutoSize = True
        Me.HintLabel.Location = New System.Drawing.Point(112, 31)
        Me.HintLabel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.HintLabel.Name = "LabelNC11"
        Me.HintLabel.Size = New System.Drawing.Size(45, 16)
        Me.HintLabel.TabIndex = 1258
        Me.HintLabel.Text = "Draws"
        '
        'PreviewPanel
        '
        Me.PreviewPanel.Controls.Add(Me.ScrollBarZoom)
        Me.PreviewPanel.Controls.Add(Me.SpinBoxZoom)
        Me.PreviewPanel.Controls.Add(Me.ComboBoxTheme)
        Me.PreviewPanel.Controls.Add(Me.CheckBoxAxisZ)
        Me.PreviewPanel.Controls.Add(Me.ScrollBarSpeed)
        Me.PreviewPanel.Location = New System.Drawing.Point(112, 49)
        Me.PreviewPanel.Name = "PanelNC4"
        Me.PreviewPanel.Size = New System.Drawing.Size(630, 30)
        Me.PreviewPanel.TabIndex = 1
        '
        'ScrollBarZoom
        '
        Me.ScrollBarZoom.Location = New System.Drawing.Point(3, 2)
        Me.ScrollBarZoom.Maximum = 360
        Me.ScrollBarZoom.Minimum = -360
        Me.ScrollBarZoom.Name = "HScrollBar1"
        Me.ScrollBarZoom.Size = New System.Drawing.Size(272, 25)
        Me.ScrollBarZoom.SmallChange = 5
        Me.ScrollBarZoom.TabIndex = 1
        Me.ScrollBarZoom.TabStop = True
        '
        'SpinBoxZoom
        '
        Me.SpinBoxZoom.Location = New System.Drawing.Point(280, 3)
        Me.SpinBoxZoom.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBoxZoom.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.SpinBoxZoom.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.SpinBoxZoom.Name = "SpinBoxNC1"
        Me.SpinBoxZoom.Size = New System.Drawing.Size(50, 24)
        Me.SpinBoxZoom.TabIndex = 2
        Me.SpinBoxZoom.Tag = "5"
        Me.SpinBoxZoom.Value = New Decimal(New Integer() {40, 0, 0, -2147483648})
        '
        'ComboBoxTheme
        '
        Me.ComboBoxTheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTheme.FormattingEnabled = True
        Me.ComboBoxTheme.Items.AddRange(New Object() {"Thin", "Thick"})
        Me.ComboBoxTheme.Location = New System.Drawing.Point(441, 3)
        Me.ComboBoxTheme.Name = "ComboBoxNC8"
        Me.ComboBoxTheme.Size = New System.Drawing.Size(83, 24)
        Me.ComboBoxTheme.TabIndex = 4
        '
        'CheckBoxAxisZ
        '
        Me.CheckBoxAxisZ.AutoSize = True
        Me.CheckBoxAxisZ.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxAxisZ.Location = New System.Drawing.Point(353, 5)
        Me.CheckBoxAxisZ.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxAxisZ.Name = "CheckBoxNC4"
        Me.CheckBoxAxisZ.Size = New System.Drawing.Size(85, 20)
        Me.CheckBoxAxisZ.TabIndex = 3
        Me.CheckBoxAxisZ.Tag = "5"
        Me.CheckBoxAxisZ.Text = "Override"
        Me.CheckBoxAxisZ.UseVisualStyleBackColor = True
        '
        'ScrollBarSpeed
        '
        Me.ScrollBarSpeed.Location = New System.Drawing.Point(532, 2)
        Me.ScrollBarSpeed.Maximum = 25
        Me.ScrollBarSpeed.Minimum = 1
        Me.ScrollBarSpeed.Name = "HScrollBar2"
        Me.ScrollBarSpeed.Size = New System.Drawing.Size(91, 25)
        Me.ScrollBarSpeed.TabIndex = 5
        Me.ScrollBarSpeed.TabStop = True
        Me.ScrollBarSpeed.Value = 1
        '
        'ChartPanel
        '
        Me.ChartPanel.Controls.Add(Me.ScrollBarPan)
        Me.ChartPanel.Controls.Add(Me.CheckBoxAxisY)
        Me.ChartPanel.Controls.Add(Me.ComboBoxType)
        Me.ChartPanel.Controls.Add(Me.SpinBoxElevation)
        Me.ChartPanel.Controls.Add(Me.RotateScrollBar)
        Me.ChartPanel.Location = New System.Drawing.Point(112, 78)
        Me.ChartPanel.Name = "PanelNC7"
        Me.ChartPanel.Size = New System.Drawing.Size(630, 30)
        Me.ChartPanel.TabIndex = 2
        '
        'ScrollBarPan
        '
        Me.ScrollBarPan.Location = New System.Drawing.Point(3, 2)
        Me.ScrollBarPan.Maximum = 360
        Me.ScrollBarPan.Minimum = -360
        Me.ScrollBarPan.Name = "HScrollBar8"
        Me.ScrollBarPan.Size = New System.Drawing.Size(272, 25)
        Me.ScrollBarPan.SmallChange = 5
        Me.ScrollBarPan.TabIndex = 1
        Me.ScrollBarPan.TabStop = True
        Me.ScrollBarPan.Value = -38
        '
        'CheckBoxAxisY
        '
        Me.CheckBoxAxisY.AutoSize = True
        Me.CheckBoxAxisY.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxAxisY.Location = New System.Drawing.Point(353, 5)
        Me.CheckBoxAxisY.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxAxisY.Name = "CheckBoxNC8"
        Me.CheckBoxAxisY.Size = New System.Drawing.Size(85, 20)
        Me.CheckBoxAxisY.TabIndex = 3
        Me.CheckBoxAxisY.Tag = "5"
        Me.CheckBoxAxisY.Text = "Override"
        Me.CheckBoxAxisY.UseVisualStyleBackColor = True
        '
        'ComboBoxType
        '
        Me.ComboBoxType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxType.FormattingEnabled = True
        Me.ComboBoxType.Items.AddRange(New Object() {"Thin", "Thick"})
        Me.ComboBoxType.Location = New System.Drawing.Point(441, 3)
        Me.ComboBoxType.Name = "ComboBoxNC4"
        Me.ComboBoxType.Size = New System.Drawing.Size(83, 24)
        Me.ComboBoxType.TabIndex = 4
        '
        'SpinBoxElevation
        '
        Me.SpinBoxElevation.Location = New System.Drawing.Point(280, 3)
        Me.SpinBoxElevation.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBoxElevation.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.SpinBoxElevation.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.SpinBoxElevation.Name = "SpinBoxNC8"
        Me.SpinBoxElevation.Size = New System.Drawing.Size(50, 24)
        Me.SpinBoxElevation.TabIndex = 2
        Me.SpinBoxElevation.Tag = "5"
        Me.SpinBoxElevation.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'RotateScrollBar
        '
        Me.RotateScrollBar.Location = New System.Drawing.Point(532, 2)
        Me.RotateScrollBar.Maximum = 25
        Me.RotateScrollBar.Minimum = 1
        Me.RotateScrollBar.Name = "HScrollBar9"
        Me.RotateScrollBar.Size = New System.Drawing.Size(91, 25)
        Me.RotateScrollBar.TabIndex = 5
        Me.RotateScrollBar.TabStop = True
        Me.RotateScrollBar.Value = 1
        '
        'GridPanel
        '
        Me.GridPanel.Controls.Add(Me.ScrollBarRoll)
        Me.GridPanel.Controls.Add(Me.CheckBoxAxisX)
        Me.GridPanel.Controls.Add(Me.ZoomScrollBar)
        Me.GridPanel.Controls.Add(Me.ComboBoxSeries)
        Me.GridPanel.Controls.Add(Me.SpinBoxDistance)
        Me.GridPanel.Location = New System.Drawing.Point(112, 107)
        Me.GridPanel.Name = "PanelNC12"
        Me.GridPanel.Size = New System.Drawing.Size(630, 30)
        Me.GridPanel.TabIndex = 3
        '
        'ScrollBarRoll
        '
        Me.ScrollBarRoll.Location = New System.Drawing.Point(3, 2)
        Me.ScrollBarRoll.Maximum = 360
        Me.ScrollBarRoll.Minimum = -360
        Me.ScrollBarRoll.Name = "HScrollBar10"
        Me.ScrollBarRoll.Size = New System.Drawing.Size(272, 25)
        Me.ScrollBarRoll.SmallChange = 5
        Me.ScrollBarRoll.TabIndex = 1
        Me.ScrollBarRoll.TabStop = True
        '
        'CheckBoxAxisX
        '
        Me.CheckBoxAxisX.AutoSize = True
        Me.CheckBoxAxisX.ForeColor = System.Drawing.Color.Black
        Me.CheckBoxAxisX.Location = New System.Drawing.Point(353, 5)
        Me.CheckBoxAxisX.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxAxisX.Name = "CheckBoxNC11"
        Me.CheckBoxAxisX.Size = New System.Drawing.Size(85, 20)
        Me.CheckBoxAxisX.TabIndex = 3
        Me.CheckBoxAxisX.Tag = "5"
        Me.CheckBoxAxisX.Text = "Override"
        Me.CheckBoxAxisX.UseVisualStyleBackColor = True
        '
        'ZoomScrollBar
        '
        Me.ZoomScrollBar.Location = New System.Drawing.Point(532, 2)
        Me.ZoomScrollBar.Maximum = 25
        Me.ZoomScrollBar.Minimum = 1
        Me.ZoomScrollBar.Name = "HScrollBar11"
        Me.ZoomScrollBar.Size = New System.Drawing.Size(91, 25)
        Me.ZoomScrollBar.TabIndex = 5
        Me.ZoomScrollBar.TabStop = True
        Me.ZoomScrollBar.Value = 1
        '
        'ComboBoxSeries
        '
        Me.ComboBoxSeries.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSeries.FormattingEnabled = True
        Me.ComboBoxSeries.Items.AddRange(New Object() {"Thin", "Thick"})
        Me.ComboBoxSeries.Location = New System.Drawing.Point(441, 3)
        Me.ComboBoxSeries.Name = "ComboBoxNC9"
        Me.ComboBoxSeries.Size = New System.Drawing.Size(83, 24)
        Me.ComboBoxSeries.TabIndex = 4
        '
        'SpinBoxDistance
        '
        Me.SpinBoxDistance.Location = New System.Drawing.Point(280, 3)
        Me.SpinBoxDistance.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBoxDistance.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.SpinBoxDistance.Minimum = New Decimal(New Integer() {360, 0, 0, -2147483648})
        Me.SpinBoxDistance.Name = "SpinBoxNC9"
        Me.SpinBoxDistance.Size = New System.Drawing.Size(50, 24)
        Me.SpinBoxDistance.TabIndex = 2
        Me.SpinBoxDistance.Tag = "5"
        '
        'HelpTab
        '
        Me.HelpTab.Controls.Add(Me.PanelFooter)
        Me.HelpTab.Location = New System.Drawing.Point(4, 25)
        Me.HelpTab.Name = "TabPage4"
        Me.HelpTab.Padding = New System.Windows.Forms.Padding(5)
        Me.HelpTab.Size = New System.Drawing.Size(764, 186)
        Me.HelpTab.TabIndex = 2
        Me.HelpTab.Text = "Axis Y"
        Me.HelpTab.UseVisualStyleBackColor = True
        '
        'PanelFooter
        '
        Me.PanelFooter.AutoSize = True
        Me.PanelFooter.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelFooter.Controls.Add(Me.CaptionLabel)
        Me.PanelFooter.Controls.Add(Me.LabelValue)
        Me.PanelFooter.Controls.Add(Me.LabelUnit)
        Me.PanelFooter.Controls.Add(Me.UnderlineTitle)
        Me.PanelFooter.Controls.Add(Me.LabelNote)
        Me.PanelFooter.Controls.Add(Me.ScrollPanel)
        Me.PanelFooter.Controls.Add(Me.HeaderPanel)
        Me.PanelFooter.Controls.Add(Me.StatusPanel)
        Me.PanelFooter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFooter.Location = New System.Drawing.Point(5, 5)
        Me.PanelFooter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.PanelFooter.Name = "PanelNC9"
        Me.PanelFooter.Size = New System.Drawing.Size(754, 176)
        Me.PanelFooter.TabIndex = 1256
        '
        'CaptionLabel
        '
        Me.CaptionLabel.AutoSize = True
        Me.CaptionLabel.Location = New System.Drawing.Point(78, 31)
        Me.CaptionLabel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CaptionLabel.Name = "LabelNC19"
        Me.CaptionLabel.Size = New System.Drawing.Size(45, 16)
        Me.CaptionLabel.TabIndex = 1259
        Me.CaptionLabel.Text = "Draws"
        '
        'LabelValue
        '
        Me.LabelValue.AutoSize = True
        Me.LabelValue.Location = New System.Drawing.Point(5, 112)
        Me.LabelValue.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelValue.Name = "LabelNC18"
        Me.LabelValue.Size = New System.Drawing.Size(67, 16)
        Me.LabelValue.TabIndex = 1235
        Me.LabelValue.Text = "Axis Label"
        '
        'LabelUnit
        '
        Me.LabelUnit.AutoSize = True
        Me.LabelUnit.Location = New System.Drawing.Point(5, 83)
        Me.LabelUnit.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelUnit.Name = "LabelNC20"
        Me.LabelUnit.Size = New System.Drawing.Size(70, 16)
        Me.LabelUnit.TabIndex = 1233
        Me.LabelUnit.Text = "Show Axis"
        '
        'UnderlineTitle
        '
        Me.UnderlineTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.UnderlineTitle.LabelText = "Axis Y"
        Me.UnderlineTitle.Location = New System.Drawing.Point(0, 0)
        Me.UnderlineTitle.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.UnderlineTitle.Name = "HeadingUnderline7"
        Me.UnderlineTitle.Size = New System.Drawing.Size(754, 21)
        Me.UnderlineTitle.TabIndex = 140
        '
        'LabelNote
        '
        Me.LabelNote.AutoSize = True
        Me.LabelNote.Location = New System.Drawing.Point(5, 54)
        Me.LabelNote.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelNote.Name = "LabelNC21"
        Me.LabelNote.Size = New System.Drawing.Size(68, 16)
        Me.LabelNote.TabIndex = 1234
        Me.LabelNote.Text = "Y Offset"
        '
        'ScrollPanel
        '
        Me.ScrollPanel.Controls.Add(Me.LightScrollBar)
        Me.ScrollPanel.Controls.Add(Me.SpinBoxScale)
        Me.ScrollPanel.Controls.Add(Me.LabelFooter)
        Me.ScrollPanel.Location = New System.Drawing.Point(78, 49)
        Me.ScrollPanel.Name = "PanelNC13"
        Me.ScrollPanel.Size = New System.Drawing.Size(364, 30)
        Me.ScrollPanel.TabIndex = 1
        '
        'LightScrollBar
        '
        Me.LightScrollBar.Location = New System.Drawing.Point(3, 2)
        Me.LightScrollBar.Maximum = 400
        Me.LightScrollBar.Minimum = 1
        Me.LightScrollBar.Name = "HScrollBar12"
        Me.LightScrollBar.Size = New System.Drawing.Size(272, 25)
        Me.LightScrollBar.SmallChange = 5
        Me.LightScrollBar.TabIndex = 1
        Me.LightScrollBar.TabStop = True
        Me.LightScrollBar.Value = 100
        '
        'SpinBoxScale
        '
        Me.SpinBoxScale.Location = New System.Drawing.Point(280, 3)
        Me.SpinBoxScale.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBoxScale.Maximum = New Decimal(New Integer() {400, 0, 0, 0})
        Me.SpinBoxScale.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SpinBoxScale.Name = "SpinBoxNC10"
        Me.SpinBoxScale.Size = New System.Drawing.Size(50, 24)
        Me.SpinBoxScale.TabIndex = 2
        Me.SpinBoxScale.Tag = "5"
        Me.SpinBoxScale.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'LabelFooter
        '
        Me.LabelFooter.AutoSize = True
        Me.LabelFooter.Location = New System.Drawing.Point(333, 5)
        Me.LabelFooter.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelFooter.Name = "LabelNC22"
        Me.LabelFooter.Size = New System.Drawing.Size(20, 16)
        Me.LabelFooter.TabIndex = 1242
        Me.LabelFooter.Text = "%"
        '
        'HeaderPanel
        '
        Me.HeaderPanel.Controls.Add(Me.DepthScrollBar)
        Me.HeaderPanel.Controls.Add(Me.SpinBoxOffset)
        Me.HeaderPanel.Controls.Add(Me.LabelAxisX)
        Me.HeaderPanel.Location = New System.Drawing.Point(78, 78)
        Me.HeaderPanel.Name = "PanelNC14"
        Me.HeaderPanel.Size = New System.Drawing.Size(364, 30)
        Me.HeaderPanel.TabIndex = 2
        '
        'DepthScrollBar
        '
        Me.DepthScrollBar.Location = New System.Drawing.Point(3, 2)
        Me.DepthScrollBar.Maximum = 400
        Me.DepthScrollBar.Minimum = 1
        Me.DepthScrollBar.Name = "HScrollBar13"
        Me.DepthScrollBar.Size = New System.Drawing.Size(272, 25)
        Me.DepthScrollBar.SmallChange = 5
        Me.DepthScrollBar.TabIndex = 1
        Me.DepthScrollBar.TabStop = True
        Me.DepthScrollBar.Value = 100
        '
        'SpinBoxOffset
        '
        Me.SpinBoxOffset.Location = New System.Drawing.Point(280, 3)
        Me.SpinBoxOffset.Margin = New System.Windows.Forms.Padding(5)
        Me.SpinBoxOffset.Maximum = New Decimal(New Integer() {400, 0, 0, 0})
        Me.SpinBoxOffset.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SpinBoxOffset.Name = "SpinBoxNC11"
        Me.SpinBoxOffset.Size = New System.Drawing.Size(50, 24)
        Me.SpinBoxOffset.TabIndex = 2
        Me.SpinBoxOffset.Tag = "5"
        Me.SpinBoxOffset.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'LabelAxisX
        '
        Me.LabelAxisX.AutoSize = True
        Me.LabelAxisX.Location = New System.Drawing.Point(333, 5)
        Me.LabelAxisX.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelAxisX.Name = "LabelNC23"
        Me.LabelAxisX.Size = New System.Drawing.Size(20, 16)
        Me.LabelAxisX.TabIndex = 1241
        Me.LabelAxisX.Text = "%"
        '
        'StatusPanel
        '
        Me.StatusPanel.Controls.Add(Me.ScaleScrollBar)
        Me.StatusPanel.Controls.Add(Me.SpinBoxSpacing)
        Me.StatusPanel.Controls.Add(Me.LabelAxisY)
        Me.StatusPanel.Location = New System.Drawing.Point(78, 107)
        Me.StatusPanel.Name = "PanelNC15"
        Me.StatusPanel.Size = New System.Drawing.Size(364, 30)
        Me.StatusPanel.TabIndex = 3
        '
        'ScaleScrollBar
        '
        Me.ScaleScrollBar.Location = New System.Drawing.Point(3, 2)
        Me.ScaleScrollBar.Maximum = 400
        Me.ScaleScrollBar.Minimum = 1
        Me.ScaleScrollBar.Name = "HScrollBar14"
        Me.ScaleScrollBar.Size = New System.Drawing.Size(272, 25)
        Me.ScaleScrollBar.SmallChange = 5
        Me.ScaleScrollBar.TabIndex = 1
        Me.ScaleScrollBar.TabStop = True
        Me.ScaleScrollBar.Value = 100
        '
        'SpinBoxSpacing
        '
        Me.SpinBoxSpacing.Location = New System.Drawing.Point(280, 3)
        Me.SpinBoxSpacing.Margin = New System.Windows.Forms.Padding(5, 5, 5, 10)
        Me.SpinBoxSpacing.Maximum = New Decimal(New Integer() {400, 0, 0, 0})
        Me.SpinBoxSpacing.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SpinBoxSpacing.Name = "SpinBoxNC12"
        Me.SpinBoxSpacing.Size = New System.Drawing.Size(50, 24)
        Me.SpinBoxSpacing.TabIndex = 2
        Me.SpinBoxSpacing.Tag = "5"
        Me.SpinBoxSpacing.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'LabelAxisY
        '
        Me.LabelAxisY.AutoSize = True
        Me.LabelAxisY.Location = New System.Drawing.Point(333, 5)
        Me.LabelAxisY.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.LabelAxisY.Name = "LabelNC24"
        Me.LabelAxisY.Size = New System.Drawing.Size(20, 16)
        Me.LabelAxisY.TabIndex = 1240
        Me.LabelAxisY.Text = "%"
        '
        'AdvancedTab
        '
        Me.AdvancedTab.Controls.Add(Me.FooterPanel)
        Me.AdvancedTab.Location = New System.Drawing.Point(4, 25)
        Me.AdvancedTab.Name = "TabPage2"
        Me.AdvancedTab.Padding = New System.Windows.Forms.Padding(5)
        Me.AdvancedTab.Size = New System.Drawing.Size(764, 186)
        Me.AdvancedTab.TabIndex = 3
        Me.AdvancedTab.Text = "Legend"
        Me.AdvancedTab.UseVisualStyleBackColor = True
        '
        'FooterPanel
        '
        Me.FooterPanel.Controls.Add(Me.ButtonReset)
        Me.FooterPanel.Controls.Add(Me.ButtonClose)
        Me.FooterPanel.Controls.Add(Me.ButtonExport)
        Me.FooterPanel.Controls.Add(Me.SubHeadingLine)
        Me.FooterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FooterPanel.Location = New System.Drawing.Point(5, 5)
        Me.FooterPanel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.FooterPanel.Name = "PanelNC17"
        Me.FooterPanel.Size = New System.Drawing.Size(754, 176)
        Me.FooterPanel.TabIndex = 6
        '
        'ButtonReset
        '
        Me.ButtonReset.Location = New System.Drawing.Point(8, 108)
        Me.ButtonReset.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonReset.Name = "ButtonNC4"
        Me.ButtonReset.Size = New System.Drawing.Size(307, 35)
        Me.ButtonReset.TabIndex = 3
        Me.ButtonReset.Tag = "6"
        Me.ButtonReset.Text = "Both (left to right)"
        Me.ButtonReset.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(8, 68)
        Me.ButtonClose.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonClose.Name = "ButtonNC5"
        Me.ButtonClose.Size = New System.Drawing.Size(307, 35)
        Me.ButtonClose.TabIndex = 2
        Me.ButtonClose.Tag = "6"
        Me.ButtonClose.Text = "Left"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'ButtonExport
        '
        Me.ButtonExport.Location = New System.Drawing.Point(8, 28)
        Me.ButtonExport.Margin = New System.Windows.Forms.Padding(5, 5, 5, 10)
        Me.ButtonExport.Name = "ButtonLeft"
        Me.ButtonExport.Size = New System.Drawing.Size(307, 35)
        Me.ButtonExport.TabIndex = 1
        Me.ButtonExport.Tag = "6"
        Me.ButtonExport.Text = "Right"
        Me.ButtonExport.UseVisualStyleBackColor = True
        '
        'SubHeadingLine
        '
        Me.SubHeadingLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.SubHeadingLine.LabelText = "Legend"
        Me.SubHeadingLine.Location = New System.Drawing.Point(0, 0)
        Me.SubHeadingLine.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SubHeadingLine.Name = "HeadingUnderline8"
        Me.SubHeadingLine.Size = New System.Drawing.Size(754, 21)
        Me.SubHeadingLine.TabIndex = 140
        '
        'TopLabelPanel
        '
        Me.TopLabelPanel.AutoScroll = False
        Me.TopLabelPanel.Controls.Add(Me.ActionButton2)
        Me.TopLabelPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopLabelPanel.LabelText = "3D Display of Meta-Analysis"
        Me.TopLabelPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopLabelPanel.Name = "PanelLabelTop2"
        Me.TopLabelPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.TopLabelPanel.Size = New System.Drawing.Size(792, 45)
        Me.TopLabelPanel.TabIndex = 2
        '
        'ActionButton2
        '
        Me.ActionButton2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton2.BackColor = System.Drawing.Color.Transparent
        Me.ActionButton2.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ActionButton2.FlatAppearance.BorderSize = 0
        Me.ActionButton2.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ActionButton2.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ActionButton2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ActionButton2.Image = CType(Global.Reporting.ImageResources.Panel_Expand_Dark, System.Drawing.Image)
        Me.ActionButton2.Location = New System.Drawing.Point(758, 9)
        Me.ActionButton2.Name = "ButtonViewOld"
        Me.ActionButton2.Size = New System.Drawing.Size(26, 26)
        Me.ActionButton2.TabIndex = 3
        Me.ActionButton2.UseVisualStyleBackColor = True
        '
        'NcPanelMain
        '
        Me.NcPanelMain.Controls.Add(Me.ActionButton)
        Me.NcPanelMain.Controls.Add(Me.ModeCheckBox)
        Me.NcPanelMain.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.NcPanelMain.Location = New System.Drawing.Point(5, 588)
        Me.NcPanelMain.Name = "PanelNC6"
        Me.NcPanelMain.Size = New System.Drawing.Size(806, 45)
        Me.NcPanelMain.TabIndex = 2
        '
        'ActionButton
        '
        Me.ActionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActionButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ActionButton.Location = New System.Drawing.Point(706, 5)
        Me.ActionButton.Margin = New System.Windows.Forms.Padding(5)
        Me.ActionButton.Name = "ButtonNC6"
        Me.ActionButton.Size = New System.Drawing.Size(100, 35)
        Me.ActionButton.TabIndex = 2
        Me.ActionButton.Text = "Close"
        Me.ActionButton.UseVisualStyleBackColor = True
        '
        'ModeCheckBox
        '
        Me.ModeCheckBox.AutoSize = True
        Me.ModeCheckBox.Location = New System.Drawing.Point(0, 13)
        Me.ModeCheckBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ModeCheckBox.Name = "CheckBoxNC3"
        Me.ModeCheckBox.Size = New System.Drawing.Size(93, 20)
        Me.ModeCheckBox.TabIndex = 1
        Me.ModeCheckBox.Text = "Check Box"
        Me.ModeCheckBox.UseVisualStyleBackColor = True
        '
        'MetaDisplay3DFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(816, 633)
        Me.Controls.Add(Me.FormBackPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "MetaDisplay3DFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "3D Display of Meta-Analysis"
        Me.FormBackPanel.ResumeLayout(False)
        Me.PanelNcTop.ResumeLayout(False)
        Me.LayoutSplitter.Panel1.ResumeLayout(False)
        Me.LayoutSplitter.Panel2.ResumeLayout(False)
        Me.LayoutSplitter.ResumeLayout(False)
        Me.BlueBorderPanel.ResumeLayout(False)
        Me.PanelNcLeft.ResumeLayout(False)
        Me.BorderPanel.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        Me.LegendPanel.ResumeLayout(False)
        Me.PlotPanel.ResumeLayout(False)
        Me.MainTabs.ResumeLayout(False)
        Me.SettingsTab.ResumeLayout(False)
        Me.OptionsPanel.ResumeLayout(False)
        Me.OptionsPanel.PerformLayout()
        Me.SidePanel.ResumeLayout(False)
        Me.SidePanel.PerformLayout()
        CType(Me.SpinBoxAngle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolbarPanel.ResumeLayout(False)
        CType(Me.SpinBoxFov, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ViewTab.ResumeLayout(False)
        Me.PanelLegend.ResumeLayout(False)
        Me.PanelLegend.PerformLayout()
        Me.PreviewPanel.ResumeLayout(False)
        Me.PreviewPanel.PerformLayout()
        CType(Me.SpinBoxZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ChartPanel.ResumeLayout(False)
        Me.ChartPanel.PerformLayout()
        CType(Me.SpinBoxElevation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GridPanel.ResumeLayout(False)
        Me.GridPanel.PerformLayout()
        CType(Me.SpinBoxDistance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HelpTab.ResumeLayout(False)
        Me.HelpTab.PerformLayout()
        Me.PanelFooter.ResumeLayout(False)
        Me.PanelFooter.PerformLayout()
        Me.ScrollPanel.ResumeLayout(False)
        Me.ScrollPanel.PerformLayout()
        CType(Me.SpinBoxScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HeaderPanel.ResumeLayout(False)
        Me.HeaderPanel.PerformLayout()
        CType(Me.SpinBoxOffset, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusPanel.ResumeLayout(False)
        Me.StatusPanel.PerformLayout()
        CType(Me.SpinBoxSpacing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdvancedTab.ResumeLayout(False)
        Me.FooterPanel.ResumeLayout(False)
        Me.TopLabelPanel.ResumeLayout(False)
        Me.TopLabelPanel.PerformLayout()
        Me.NcPanelMain.ResumeLayout(False)
        Me.NcPanelMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region

End Class
End Namespace
