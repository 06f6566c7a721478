Namespace ZENDEZO
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class SpinValueFrm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.Panel_SymbolChange = New RenlevoControls.PanelNC()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Spin_RowsInSmooth = New RenlevoControls.SpinBoxNC()
        Me.Spin_SymbolBorderWidth = New RenlevoControls.SpinBoxNC()
        Me.Spin_SymbolSize = New RenlevoControls.SpinBoxNC()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ConnectPanel = New RenlevoControls.PanelNC()
        Me.ComboBoxNC2 = New RenlevoControls.ComboBoxNC()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CIMeanPanel = New RenlevoControls.PanelNC()
        Me.Spin_AlphaCI = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalcCI = New RenlevoControls.SpinBoxNC()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.LOESSPanel = New RenlevoControls.PanelNC()
        Me.Spin_LoessRobIter = New RenlevoControls.SpinBoxNC()
        Me.Spin_CalcFracLoess = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalcLoess = New RenlevoControls.SpinBoxNC()
        Me.LOESSPolyOrderDDL = New RenlevoControls.ComboBoxNC()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SplinePanel = New RenlevoControls.PanelNC()
        Me.Spin_NumCalcSpline = New RenlevoControls.SpinBoxNC()
        Me.SplineTypeDDL = New RenlevoControls.ComboBoxNC()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PolyPanel = New RenlevoControls.PanelNC()
        Me.Spin_PolyOrder = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalcPoly = New RenlevoControls.SpinBoxNC()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.RegPanel = New RenlevoControls.PanelNC()
        Me.RegLineEstDDL = New RenlevoControls.ComboBoxNC()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CIIndPanel = New RenlevoControls.PanelNC()
        Me.Spin_AlphaPI = New RenlevoControls.SpinBoxNC()
        Me.Spin_NumCalcPI = New RenlevoControls.SpinBoxNC()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TransparencyPanel = New RenlevoControls.PanelNC()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Spin_Transparency = New RenlevoControls.SpinBoxNC()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.PanelFormBack1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.PanelBlueBorder1.SuspendLayout()
        Me.PanelNC1.SuspendLayout()
        Me.PanelNC2.SuspendLayout()
        Me.Panel_SymbolChange.SuspendLayout()
        CType(Me.Spin_RowsInSmooth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spin_SymbolBorderWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spin_SymbolSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ConnectPanel.SuspendLayout()
        Me.CIMeanPanel.SuspendLayout()
        CType(Me.Spin_AlphaCI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spin_NumCalcCI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LOESSPanel.SuspendLayout()
        CType(Me.Spin_LoessRobIter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spin_CalcFracLoess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spin_NumCalcLoess, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplinePanel.SuspendLayout()
        CType(Me.Spin_NumCalcSpline, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PolyPanel.SuspendLayout()
        CType(Me.Spin_PolyOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spin_NumCalcPoly, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RegPanel.SuspendLayout()
        Me.CIIndPanel.SuspendLayout()
        CType(Me.Spin_AlphaPI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Spin_NumCalcPI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TransparencyPanel.SuspendLayout()
        CType(Me.Spin_Transparency, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelBlueBorder3.SuspendLayout()
        Me.PanelNC17.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Controls.Add(Me.SplitContainer1)
        Me.PanelFormBack1.Controls.Add(Me.Panel1)
        Me.PanelFormBack1.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.PanelFormBack1.Padding = New System.Windows.Forms.Padding(5, 5, 5, 0)
        Me.PanelFormBack1.Size = New System.Drawing.Size(614, 856)
        Me.PanelFormBack1.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer1.Location = New System.Drawing.Point(5, 5)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.AutoScroll = True
        Me.SplitContainer1.Panel1.Controls.Add(Me.PanelBlueBorder1)
        Me.SplitContainer1.Panel1MinSize = 0
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.PanelBlueBorder3)
        Me.SplitContainer1.Panel2MinSize = 0
        Me.SplitContainer1.Size = New System.Drawing.Size(604, 806)
        Me.SplitContainer1.SplitterDistance = 393
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 0
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Controls.Add(Me.PanelNC1)
        Me.PanelBlueBorder1.Location = New System.Drawing.Point(0, 0)
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.PanelBlueBorder1.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder1.Size = New System.Drawing.Size(393, 806)
        Me.PanelBlueBorder1.TabIndex = 1
        '
        'PanelNC1
        '
        Me.PanelNC1.AutoScroll = True
        Me.PanelNC1.BackColor = System.Drawing.Color.White
        Me.PanelNC1.Controls.Add(Me.PanelNC2)
        Me.PanelNC1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC1.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC1.Name = "PanelNC1"
        Me.PanelNC1.Size = New System.Drawing.Size(391, 804)
        Me.PanelNC1.TabIndex = 1
        '
        'PanelNC2
        '
        Me.PanelNC2.Controls.Add(Me.Panel_SymbolChange)
        Me.PanelNC2.Controls.Add(Me.ConnectPanel)
        Me.PanelNC2.Controls.Add(Me.CIMeanPanel)
        Me.PanelNC2.Controls.Add(Me.LOESSPanel)
        Me.PanelNC2.Controls.Add(Me.SplinePanel)
        Me.PanelNC2.Controls.Add(Me.PolyPanel)
        Me.PanelNC2.Controls.Add(Me.RegPanel)
        Me.PanelNC2.Controls.Add(Me.CIIndPanel)
        Me.PanelNC2.Controls.Add(Me.TransparencyPanel)
        Me.PanelNC2.Location = New System.Drawing.Point(0, 0)
        Me.PanelNC2.Name = "PanelNC2"
        Me.PanelNC2.Size = New System.Drawing.Size(367, 778)
        Me.PanelNC2.TabIndex = 0
        '
        'Panel_SymbolChange
        '
        Me.Panel_SymbolChange.Controls.Add(Me.Label10)
        Me.Panel_SymbolChange.Controls.Add(Me.Spin_RowsInSmooth)
        Me.Panel_SymbolChange.Controls.Add(Me.Spin_SymbolBorderWidth)
        Me.Panel_SymbolChange.Controls.Add(Me.Spin_SymbolSize)
        Me.Panel_SymbolChange.Controls.Add(Me.Label9)
        Me.Panel_SymbolChange.Controls.Add(Me.Label14)
        Me.Panel_SymbolChange.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_SymbolChange.Location = New System.Drawing.Point(0, 649)
        Me.Panel_SymbolChange.Name = "Panel_SymbolChange"
        Me.Panel_SymbolChange.Size = New System.Drawing.Size(367, 117)
        Me.Panel_SymbolChange.TabIndex = 8
        Me.Panel_SymbolChange.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(190, 52)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(106, 16)
        Me.Label10.TabIndex = 1
        Me.Label10.Text = "Symbol Border Width"
        '
        'Spin_RowsInSmooth
        '
        Me.Spin_RowsInSmooth.Location = New System.Drawing.Point(193, 83)
        Me.Spin_RowsInSmooth.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_RowsInSmooth.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.Spin_RowsInSmooth.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.Spin_RowsInSmooth.Name = "Spin_RowsInSmooth"
        Me.Spin_RowsInSmooth.Size = New System.Drawing.Size(59, 24)
        Me.Spin_RowsInSmooth.TabIndex = 6
        Me.Spin_RowsInSmooth.Tag = "Each Symbol will be created 4 times with BorderWidth (default=5) times this valu" & _
    "e of anit-aliasing."
        Me.Spin_RowsInSmooth.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Spin_SymbolBorderWidth
        '
        Me.Spin_SymbolBorderWidth.Location = New System.Drawing.Point(108, 50)
        Me.Spin_SymbolBorderWidth.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_SymbolBorderWidth.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.Spin_SymbolBorderWidth.Name = "Spin_SymbolBorderWidth"
        Me.Spin_SymbolBorderWidth.Size = New System.Drawing.Size(59, 24)
        Me.Spin_SymbolBorderWidth.TabIndex = 4
        Me.Spin_SymbolBorderWidth.Tag = "Symbol Size (-1 is invisible)"
        Me.Spin_SymbolBorderWidth.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Spin_SymbolSize
        '
        Me.Spin_SymbolSize.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.Spin_SymbolSize.Location = New System.Drawing.Point(108, 17)
        Me.Spin_SymbolSize.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_SymbolSize.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.Spin_SymbolSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Spin_SymbolSize.Name = "Spin_SymbolSize"
        Me.Spin_SymbolSize.Size = New System.Drawing.Size(59, 24)
        Me.Spin_SymbolSize.TabIndex = 2
        Me.Spin_SymbolSize.Tag = "Slider bar allows values 1 to 100. higher values show line-label panel (if presen" & _
    "t) and symbols more transparently."
        Me.Spin_SymbolSize.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 16)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Value"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 52)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 16)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Symbol Border"
        '
        'ConnectPanel
        '
        Me.ConnectPanel.Controls.Add(Me.ComboBoxNC2)
        Me.ConnectPanel.Controls.Add(Me.Label12)
        Me.ConnectPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ConnectPanel.Location = New System.Drawing.Point(0, 597)
        Me.ConnectPanel.Name = "ConnectPanel"
        Me.ConnectPanel.Size = New System.Drawing.Size(367, 52)
        Me.ConnectPanel.TabIndex = 7
        Me.ConnectPanel.Visible = False
        '
        'ComboBoxNC2
        '
        Me.ComboBoxNC2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxNC2.FormattingEnabled = True
        Me.ComboBoxNC2.Items.AddRange(New Object() {"No", "Yes"})
        Me.ComboBoxNC2.Location = New System.Drawing.Point(129, 16)
        Me.ComboBoxNC2.Margin = New System.Windows.Forms.Padding(5)
        Me.ComboBoxNC2.Name = "ComboBoxNC2"
        Me.ComboBoxNC2.Size = New System.Drawing.Size(161, 24)
        Me.ComboBoxNC2.TabIndex = 2
        Me.ComboBoxNC2.Tag = "Add to Confidence Band a set of Individual Confidence Intervals at X values."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(113, 16)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "Draw Ind. Line(s)?"
        '
        'CIMeanPanel
        '
        Me.CIMeanPanel.Controls.Add(Me.Spin_AlphaCI)
        Me.CIMeanPanel.Controls.Add(Me.Spin_NumCalcCI)
        Me.CIMeanPanel.Controls.Add(Me.Label18)
        Me.CIMeanPanel.Controls.Add(Me.Label19)
        Me.CIMeanPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.CIMeanPanel.Location = New System.Drawing.Point(0, 511)
        Me.CIMeanPanel.Name = "CIMeanPanel"
        Me.CIMeanPanel.Size = New System.Drawing.Size(367, 86)
        Me.CIMeanPanel.TabIndex = 6
        Me.CIMeanPanel.Visible = False
        '
        'Spin_AlphaCI
        '
        Me.Spin_AlphaCI.DecimalPlaces = 3
        Me.Spin_AlphaCI.Increment = New Decimal(New Integer() {5, 0, 0, 196608})
        Me.Spin_AlphaCI.Location = New System.Drawing.Point(193, 17)
        Me.Spin_AlphaCI.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_AlphaCI.Maximum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Spin_AlphaCI.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.Spin_AlphaCI.Name = "Spin_AlphaCI"
        Me.Spin_AlphaCI.Size = New System.Drawing.Size(59, 24)
        Me.Spin_AlphaCI.TabIndex = 2
        Me.Spin_AlphaCI.Tag = "This is the spacing between calculated X values. Default is set in Preferences"
        Me.Spin_AlphaCI.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Spin_NumCalcCI
        '
        Me.Spin_NumCalcCI.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Spin_NumCalcCI.Location = New System.Drawing.Point(193, 50)
        Me.Spin_NumCalcCI.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_NumCalcCI.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.Spin_NumCalcCI.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.Spin_NumCalcCI.Name = "Spin_NumCalcCI"
        Me.Spin_NumCalcCI.Size = New System.Drawing.Size(59, 24)
        Me.Spin_NumCalcCI.TabIndex = 4
        Me.Spin_NumCalcCI.Tag = "Calculate at integer multiples of spacing. Typically 30 calculations in FitLine."
        Me.Spin_NumCalcCI.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 19)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(159, 16)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Calculating spacing in X"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 52)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(177, 16)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "Number Calculations in FitLine"
        '
        'LOESSPanel
        '
        Me.LOESSPanel.Controls.Add(Me.Spin_LoessRobIter)
        Me.LOESSPanel.Controls.Add(Me.Spin_CalcFracLoess)
        Me.LOESSPanel.Controls.Add(Me.Spin_NumCalcLoess)
        Me.LOESSPanel.Controls.Add(Me.LOESSPolyOrderDDL)
        Me.LOESSPanel.Controls.Add(Me.Label4)
        Me.LOESSPanel.Controls.Add(Me.Label5)
        Me.LOESSPanel.Controls.Add(Me.Label6)
        Me.LOESSPanel.Controls.Add(Me.Label7)
        Me.LOESSPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.LOESSPanel.Location = New System.Drawing.Point(0, 358)
        Me.LOESSPanel.Name = "LOESSPanel"
        Me.LOESSPanel.Size = New System.Drawing.Size(367, 153)
        Me.LOESSPanel.TabIndex = 5
        Me.LOESSPanel.Visible = False
        '
        'Spin_LoessRobIter
        '
        Me.Spin_LoessRobIter.Location = New System.Drawing.Point(193, 84)
        Me.Spin_LoessRobIter.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_LoessRobIter.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Spin_LoessRobIter.Name = "Spin_LoessRobIter"
        Me.Spin_LoessRobIter.Size = New System.Drawing.Size(59, 24)
        Me.Spin_LoessRobIter.TabIndex = 6
        Me.Spin_LoessRobIter.Tag = "2 gives quadratic"
        Me.Spin_LoessRobIter.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Spin_CalcFracLoess
        '
        Me.Spin_CalcFracLoess.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Spin_CalcFracLoess.Location = New System.Drawing.Point(193, 17)
        Me.Spin_CalcFracLoess.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_CalcFracLoess.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.Spin_CalcFracLoess.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Spin_CalcFracLoess.Name = "Spin_CalcFracLoess"
        Me.Spin_CalcFracLoess.Size = New System.Drawing.Size(59, 24)
        Me.Spin_CalcFracLoess.TabIndex = 2
        Me.Spin_CalcFracLoess.Tag = "This is the spacing between calculated X values. Default is set in Preferences. A" & _
    "lpha=0.05 gives a confidence of 0.95"
        Me.Spin_CalcFracLoess.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'Spin_NumCalcLoess
        '
        Me.Spin_NumCalcLoess.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Spin_NumCalcLoess.Location = New System.Drawing.Point(193, 117)
        Me.Spin_NumCalcLoess.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_NumCalcLoess.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.Spin_NumCalcLoess.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.Spin_NumCalcLoess.Name = "Spin_NumCalcLoess"
        Me.Spin_NumCalcLoess.Size = New System.Drawing.Size(59, 24)
        Me.Spin_NumCalcLoess.TabIndex = 8
        Me.Spin_NumCalcLoess.Tag = "Calculate at integer multiples of spacing. Typically 30 calculations in FitLine."
        Me.Spin_NumCalcLoess.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'LOESSPolyOrderDDL
        '
        Me.LOESSPolyOrderDDL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LOESSPolyOrderDDL.FormattingEnabled = True
        Me.LOESSPolyOrderDDL.Location = New System.Drawing.Point(193, 50)
        Me.LOESSPolyOrderDDL.Margin = New System.Windows.Forms.Padding(5)
        Me.LOESSPolyOrderDDL.Name = "LOESSPolyOrderDDL"
        Me.LOESSPolyOrderDDL.Size = New System.Drawing.Size(100, 24)
        Me.LOESSPolyOrderDDL.TabIndex = 4
        Me.LOESSPolyOrderDDL.Tag = "2 gives quadratic"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(125, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Tag = "This is the spacing between calculated X values. Default is set in Preferences. A" & _
    "lpha=0.05 gives a confidence of 0.95"
        Me.Label4.Text = "Smoothing Spacing"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 54)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Robustness Iterations"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 86)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(174, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Number Calcs in Poly/Prediction"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 119)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(177, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Number Calculations in FitLine"
        '
        'SplinePanel
        '
        Me.SplinePanel.Controls.Add(Me.Spin_NumCalcSpline)
        Me.SplinePanel.Controls.Add(Me.SplineTypeDDL)
        Me.SplinePanel.Controls.Add(Me.Label8)
        Me.SplinePanel.Controls.Add(Me.Label1)
        Me.SplinePanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.SplinePanel.Location = New System.Drawing.Point(0, 274)
        Me.SplinePanel.Name = "SplinePanel"
        Me.SplinePanel.Size = New System.Drawing.Size(367, 84)
        Me.SplinePanel.TabIndex = 4
        Me.SplinePanel.Visible = False
        '
        'Spin_NumCalcSpline
        '
        Me.Spin_NumCalcSpline.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Spin_NumCalcSpline.Location = New System.Drawing.Point(200, 51)
        Me.Spin_NumCalcSpline.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_NumCalcSpline.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.Spin_NumCalcSpline.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.Spin_NumCalcSpline.Name = "Spin_NumCalcSpline"
        Me.Spin_NumCalcSpline.Size = New System.Drawing.Size(59, 24)
        Me.Spin_NumCalcSpline.TabIndex = 4
        Me.Spin_NumCalcSpline.Tag = "Calculate at integer multiples of spacing. Typically 30 calculations in FitLine."
        Me.Spin_NumCalcSpline.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'SplineTypeDDL
        '
        Me.SplineTypeDDL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SplineTypeDDL.FormattingEnabled = True
        Me.SplineTypeDDL.Location = New System.Drawing.Point(107, 16)
        Me.SplineTypeDDL.Margin = New System.Windows.Forms.Padding(5)
        Me.SplineTypeDDL.Name = "SplineTypeDDL"
        Me.SplineTypeDDL.Size = New System.Drawing.Size(208, 24)
        Me.SplineTypeDDL.TabIndex = 2
        Me.SplineTypeDDL.Tag = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 19)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(91, 16)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Spline Grid Lines"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 53)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(177, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Number Calculations in FitLine"
        '
        'PolyPanel
        '
        Me.PolyPanel.Controls.Add(Me.Spin_PolyOrder)
        Me.PolyPanel.Controls.Add(Me.Spin_NumCalcPoly)
        Me.PolyPanel.Controls.Add(Me.Label2)
        Me.PolyPanel.Controls.Add(Me.Label17)
        Me.PolyPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.PolyPanel.Location = New System.Drawing.Point(0, 190)
        Me.PolyPanel.Name = "PolyPanel"
        Me.PolyPanel.Size = New System.Drawing.Size(367, 84)
        Me.PolyPanel.TabIndex = 3
        Me.PolyPanel.Visible = False
        '
        'Spin_PolyOrder
        '
        Me.Spin_PolyOrder.Location = New System.Drawing.Point(193, 17)
        Me.Spin_PolyOrder.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_PolyOrder.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.Spin_PolyOrder.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.Spin_PolyOrder.Name = "Spin_PolyOrder"
        Me.Spin_PolyOrder.Size = New System.Drawing.Size(59, 24)
        Me.Spin_PolyOrder.TabIndex = 2
        Me.Spin_PolyOrder.Tag = "High value (<10) resists outliers"
        Me.Spin_PolyOrder.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Spin_NumCalcPoly
        '
        Me.Spin_NumCalcPoly.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Spin_NumCalcPoly.Location = New System.Drawing.Point(193, 50)
        Me.Spin_NumCalcPoly.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_NumCalcPoly.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.Spin_NumCalcPoly.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.Spin_NumCalcPoly.Name = "Spin_NumCalcPoly"
        Me.Spin_NumCalcPoly.Size = New System.Drawing.Size(59, 24)
        Me.Spin_NumCalcPoly.TabIndex = 4
        Me.Spin_NumCalcPoly.Tag = "Calculate at integer multiples of spacing. Typically 30 calculations in FitLine."
        Me.Spin_NumCalcPoly.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Robustness Iterations"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 52)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(177, 16)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Number Calculations in FitLine"
        '
        'RegPanel
        '
        Me.RegPanel.Controls.Add(Me.RegLineEstDDL)
        Me.RegPanel.Controls.Add(Me.Label3)
        Me.RegPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.RegPanel.Location = New System.Drawing.Point(0, 137)
        Me.RegPanel.Name = "RegPanel"
        Me.RegPanel.Size = New System.Drawing.Size(367, 53)
        Me.RegPanel.TabIndex = 2
        Me.RegPanel.Visible = False
        '
        'RegLineEstDDL
        '
        Me.RegLineEstDDL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RegLineEstDDL.FormattingEnabled = True
        Me.RegLineEstDDL.Location = New System.Drawing.Point(88, 16)
        Me.RegLineEstDDL.Margin = New System.Windows.Forms.Padding(5)
        Me.RegLineEstDDL.Name = "RegLineEstDDL"
        Me.RegLineEstDDL.Size = New System.Drawing.Size(255, 24)
        Me.RegLineEstDDL.TabIndex = 2
        Me.RegLineEstDDL.Tag = "Slider bar allows values 1 to 100. higher values show line-label panel (if presen" & _
    "t) and symbols more transparently."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Regression"
        '
        'CIIndPanel
        '
        Me.CIIndPanel.Controls.Add(Me.Spin_AlphaPI)
        Me.CIIndPanel.Controls.Add(Me.Spin_NumCalcPI)
        Me.CIIndPanel.Controls.Add(Me.Label20)
        Me.CIIndPanel.Controls.Add(Me.Label22)
        Me.CIIndPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.CIIndPanel.Location = New System.Drawing.Point(0, 52)
        Me.CIIndPanel.Name = "CIIndPanel"
        Me.CIIndPanel.Size = New System.Drawing.Size(367, 85)
        Me.CIIndPanel.TabIndex = 1
        Me.CIIndPanel.Visible = False
        '
        'Spin_AlphaPI
        '
        Me.Spin_AlphaPI.DecimalPlaces = 3
        Me.Spin_AlphaPI.Increment = New Decimal(New Integer() {5, 0, 0, 196608})
        Me.Spin_AlphaPI.Location = New System.Drawing.Point(193, 17)
        Me.Spin_AlphaPI.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_AlphaPI.Maximum = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.Spin_AlphaPI.Minimum = New Decimal(New Integer() {1, 0, 0, 196608})
        Me.Spin_AlphaPI.Name = "Spin_AlphaPI"
        Me.Spin_AlphaPI.Size = New System.Drawing.Size(59, 24)
        Me.Spin_AlphaPI.TabIndex = 2
        Me.Spin_AlphaPI.Tag = "This is the spacing between calculated X values. Default is set in Preferences"
        Me.Spin_AlphaPI.Value = New Decimal(New Integer() {5, 0, 0, 131072})
        '
        'Spin_NumCalcPI
        '
        Me.Spin_NumCalcPI.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Spin_NumCalcPI.Location = New System.Drawing.Point(193, 50)
        Me.Spin_NumCalcPI.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_NumCalcPI.Maximum = New Decimal(New Integer() {2000, 0, 0, 0})
        Me.Spin_NumCalcPI.Minimum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.Spin_NumCalcPI.Name = "Spin_NumCalcPI"
        Me.Spin_NumCalcPI.Size = New System.Drawing.Size(59, 24)
        Me.Spin_NumCalcPI.TabIndex = 4
        Me.Spin_NumCalcPI.Tag = "Calculate at integer multiples of spacing. Typically 30 calculations in FitLine."
        Me.Spin_NumCalcPI.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(8, 19)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(159, 16)
        Me.Label20.TabIndex = 1
        Me.Label20.Text = "Calculating spacing in X"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 52)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(177, 16)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "Number Calculations in FitLine"
        '
        'TransparencyPanel
        '
        Me.TransparencyPanel.Controls.Add(Me.Label15)
        Me.TransparencyPanel.Controls.Add(Me.Spin_Transparency)
        Me.TransparencyPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TransparencyPanel.Location = New System.Drawing.Point(0, 0)
        Me.TransparencyPanel.Name = "TransparencyPanel"
        Me.TransparencyPanel.Size = New System.Drawing.Size(367, 52)
        Me.TransparencyPanel.TabIndex = 0
        Me.TransparencyPanel.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 19)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(91, 16)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = ""
        '
        'Spin_Transparency
        '
        Me.Spin_Transparency.Increment = New Decimal(New Integer() {5, 0, 0, 0})
        Me.Spin_Transparency.Location = New System.Drawing.Point(108, 17)
        Me.Spin_Transparency.Margin = New System.Windows.Forms.Padding(5)
        Me.Spin_Transparency.Name = "Spin_Transparency"
        Me.Spin_Transparency.Size = New System.Drawing.Size(48, 24)
        Me.Spin_Transparency.TabIndex = 6
        Me.Spin_Transparency.Tag = "Calculates moving average of each variable over the preceeding n values in given " & _
    "row, and uses average value as new value in that cell located in the given row."
        Me.Spin_Transparency.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'PanelBlueBorder3
        '
        Me.PanelBlueBorder3.Controls.Add(Me.PanelNC17)
        Me.PanelBlueBorder3.Location = New System.Drawing.Point(0, 0)
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.PanelBlueBorder3.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder3.Size = New System.Drawing.Size(206, 806)
        Me.PanelBlueBorder3.TabIndex = 4
        '
        'PanelNC17
        '
        Me.PanelNC17.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.PanelNC17.Controls.Add(Me.RichTextBox_Notes)
        Me.PanelNC17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC17.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC17.Name = "PanelNC17"
        Me.PanelNC17.Padding = New System.Windows.Forms.Padding(5)
        Me.PanelNC17.Size = New System.Drawing.Size(204, 804)
        Me.PanelNC17.TabIndex = 2
        '
        'RichTextBox_Notes
        '
        Me.RichTextBox_Notes.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.RichTextBox_Notes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBox_Notes.DetectUrls = False
        Me.RichTextBox_Notes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox_Notes.Location = New System.Drawing.Point(5, 5)
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.RichTextBox_Notes.ReadOnly = True
        Me.RichTextBox_Notes.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBox_Notes.Size = New System.Drawing.Size(194, 794)
        Me.RichTextBox_Notes.TabIndex = 0
        Me.RichTextBox_Notes.TabStop = False
        Me.RichTextBox_Notes.Text = ""
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(5, 811)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(604, 45)
        Me.Panel1.TabIndex = 1
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(504, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(100, 35)
        Me.Button1.TabIndex = 103
        Me.Button1.Text = "Accept"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(399, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(100, 35)
        Me.Button2.TabIndex = 102
        Me.Button2.Text = "Close"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'SpinValueFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(614, 856)
        Me.Controls.Add(Me.PanelFormBack1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SpinValueFrm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "StaticGraph1"
        Me.PanelFormBack1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.PanelBlueBorder1.ResumeLayout(False)
        Me.PanelNC1.ResumeLayout(False)
        Me.PanelNC2.ResumeLayout(False)
        Me.Panel_SymbolChange.ResumeLayout(False)
        Me.Panel_SymbolChange.PerformLayout()
        CType(Me.Spin_RowsInSmooth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spin_SymbolBorderWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spin_SymbolSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ConnectPanel.ResumeLayout(False)
        Me.ConnectPanel.PerformLayout()
        Me.CIMeanPanel.ResumeLayout(False)
        Me.CIMeanPanel.PerformLayout()
        CType(Me.Spin_AlphaCI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spin_NumCalcCI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LOESSPanel.ResumeLayout(False)
        Me.LOESSPanel.PerformLayout()
        CType(Me.Spin_LoessRobIter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spin_CalcFracLoess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spin_NumCalcLoess, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplinePanel.ResumeLayout(False)
        Me.SplinePanel.PerformLayout()
        CType(Me.Spin_NumCalcSpline, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PolyPanel.ResumeLayout(False)
        Me.PolyPanel.PerformLayout()
        CType(Me.Spin_PolyOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spin_NumCalcPoly, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RegPanel.ResumeLayout(False)
        Me.RegPanel.PerformLayout()
        Me.CIIndPanel.ResumeLayout(False)
        Me.CIIndPanel.PerformLayout()
        CType(Me.Spin_AlphaPI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Spin_NumCalcPI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TransparencyPanel.ResumeLayout(False)
        Me.TransparencyPanel.PerformLayout()
        CType(Me.Spin_Transparency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelBlueBorder3.ResumeLayout(False)
        Me.PanelNC17.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents PanelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents ConnectPanel As RenlevoControls.PanelNC
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TransparencyPanel As RenlevoControls.PanelNC
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CIIndPanel As RenlevoControls.PanelNC
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxNC4 As RenlevoControls.ComboBoxNC
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents CIMeanPanel As RenlevoControls.PanelNC
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PolyPanel As RenlevoControls.PanelNC
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents RegPanel As RenlevoControls.PanelNC
    Friend WithEvents RegLineEstDDL As RenlevoControls.ComboBoxNC
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents SplinePanel As RenlevoControls.PanelNC
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LOESSPanel As RenlevoControls.PanelNC
    Friend WithEvents LOESSPolyOrderDDL As RenlevoControls.ComboBoxNC
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ComboBoxNC2 As RenlevoControls.ComboBoxNC
    Friend WithEvents PanelNC1 As RenlevoControls.PanelNC
    Friend WithEvents SplineTypeDDL As RenlevoControls.ComboBoxNC
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Spin_NumCalcCI As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_NumCalcSpline As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_NumCalcPI As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_NumCalcPoly As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_NumCalcLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AlphaCI As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_AlphaPI As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_CalcFracLoess As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_LoessRobIter As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_PolyOrder As RenlevoControls.SpinBoxNC
    Friend WithEvents Panel_SymbolChange As RenlevoControls.PanelNC
    Friend WithEvents Spin_SymbolBorderWidth As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_SymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents Spin_Transparency As RenlevoControls.SpinBoxNC
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PanelBlueBorder3 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC2 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC17 As RenlevoControls.PanelNC
    Friend WithEvents RichTextBox_Notes As System.Windows.Forms.RichTextBox
    Friend WithEvents Spin_RowsInSmooth As RenlevoControls.SpinBoxNC

    Friend Function GetSpinTransparency() As RenlevoControls.SpinBoxNC
        Return Spin_Transparency
    End Function
    Friend Function GetTransparencyLabel() As System.Windows.Forms.Label
        Return Label15
    End Function
End Class
End Namespace
