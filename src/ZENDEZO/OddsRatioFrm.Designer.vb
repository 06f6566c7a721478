Namespace ZENDEZO
Partial Class OddsRatioFrm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me._mainTabs = New RenlevoControls.TabControlNC()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OddsRatioFrm))
        Me.PanelFormBack01 = New RenlevoControls.PanelFormBack()
        Me.ChartPanel = New RenlevoControls.PanelNC()
        Me.ResultsPanel = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder04 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC05 = New RenlevoControls.PanelNC()
        Me.PanelNC06 = New RenlevoControls.PanelNC()
        Me.TabControlNC07 = New RenlevoControls.TabControlNC()
        Me.TabPage08 = New System.Windows.Forms.TabPage()
        Me.PanelBlueBorder29 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC30 = New RenlevoControls.PanelNC()
        Me.PanelHeadingUnderlineTop31 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.LabelNC23 = New RenlevoControls.LabelNC()
        Me.TextBoxNC19 = New RenlevoControls.TextBoxNC()
        Me.LabelNC12 = New RenlevoControls.LabelNC()
        Me.LabelNC11 = New RenlevoControls.LabelNC()
        Me.TextBoxNC20 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNC13 = New RenlevoControls.TextBoxNC()
        Me.PanelNC33 = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder26 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC27 = New RenlevoControls.PanelNC()
        Me.PanelHeadingUnderlineTop28 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.LabelNC21 = New RenlevoControls.LabelNC()
        Me.LabelNC22 = New RenlevoControls.LabelNC()
        Me.TextBoxNC15 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNC14 = New RenlevoControls.TextBoxNC()
        Me.CalculateButton = New RenlevoControls.ButtonNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder24 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC25 = New RenlevoControls.PanelNC()
        Me.PanelHeadingUnderlineTop10 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.RadioButtonNC18 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC16 = New RenlevoControls.RadioButtonNC()
        Me.RadioButtonNC17 = New RenlevoControls.RadioButtonNC()
        Me.TabPage09 = New System.Windows.Forms.TabPage()
        Me.PanelBlueBorder34 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC35 = New RenlevoControls.PanelNC()
        Me.PanelHeadingUnderlineTop36 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.ResultTextBox = New RenlevoControls.TextBoxNC()
        Me.ResultLabel = New RenlevoControls.LabelNC()
        Me.LabelNC37 = New RenlevoControls.LabelNC()
        Me.TextBoxNC38 = New RenlevoControls.TextBoxNC()
        Me.LabelNC39 = New RenlevoControls.LabelNC()
        Me.LabelNC40 = New RenlevoControls.LabelNC()
        Me.TextBoxNC41 = New RenlevoControls.TextBoxNC()
        Me.TextBoxNC42 = New RenlevoControls.TextBoxNC()
        Me.PanelNC43 = New RenlevoControls.PanelNC()
        Me.PanelBlueBorder44 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC45 = New RenlevoControls.PanelNC()
        Me.PanelHeadingUnderlineTop46 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.ResetButton = New RenlevoControls.ButtonNC()
        Me.LabelNC47 = New RenlevoControls.LabelNC()
        Me.LabelNC48 = New RenlevoControls.LabelNC()
        Me.FirstTextBox = New RenlevoControls.TextBoxNC()
        Me.SecondTextBox = New RenlevoControls.TextBoxNC()
        Me.MainPanel = New RenlevoControls.PanelNC()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.SidePanel = New RenlevoControls.PanelNC()
        Me.HeadingUnderlinePanel = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.FifthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FourthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SecondRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SixthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.EighthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.SeventhRadioButton = New RenlevoControls.RadioButtonNC()
        Me.ThirdRadioButton = New RenlevoControls.RadioButtonNC()
        Me.NinthRadioButton = New RenlevoControls.RadioButtonNC()
        Me.FirstRadioButton = New RenlevoControls.RadioButtonNC()
        Me.PanelNC02 = New RenlevoControls.PanelNC()
        Me.HelpButton = New RenlevoControls.ButtonOrange()
        Me.ButtonNC03 = New RenlevoControls.ButtonNC()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.CloseButton = New RenlevoControls.ButtonOrange()
        Me.InfoToolTip = New RenlevoControls.ToolTipNC()
        Me.PanelFormBack01.SuspendLayout()
        Me.ChartPanel.SuspendLayout()
        Me.ResultsPanel.SuspendLayout()
        Me.PanelBlueBorder04.SuspendLayout()
        Me.PanelNC05.SuspendLayout()
        Me.PanelNC06.SuspendLayout()
        Me.TabControlNC07.SuspendLayout()
        Me.TabPage08.SuspendLayout()
        Me.PanelBlueBorder29.SuspendLayout()
        Me.PanelNC30.SuspendLayout()
        Me.PanelHeadingUnderlineTop31.SuspendLayout()
        Me.PanelBlueBorder26.SuspendLayout()
        Me.PanelNC27.SuspendLayout()
        Me.PanelHeadingUnderlineTop28.SuspendLayout()
        Me.PanelBlueBorder24.SuspendLayout()
        Me.PanelNC25.SuspendLayout()
        Me.PanelHeadingUnderlineTop10.SuspendLayout()
        Me.TabPage09.SuspendLayout()
        Me.PanelBlueBorder34.SuspendLayout()
        Me.PanelNC35.SuspendLayout()
        Me.PanelHeadingUnderlineTop36.SuspendLayout()
        Me.PanelBlueBorder44.SuspendLayout()
        Me.PanelNC45.SuspendLayout()
        Me.PanelHeadingUnderlineTop46.SuspendLayout()
        Me.BlueBorderPanel.SuspendLayout()
        Me.SidePanel.SuspendLayout()
        Me.HeadingUnderlinePanel.SuspendLayout()
        Me.PanelNC02.SuspendLayout()
        Me.ContentPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelFormBack01
        '
        Me.PanelFormBack01.Controls.Add(Me.ChartPanel)
        Me.PanelFormBack01.Controls.Add(Me.PanelNC02)
        Me.PanelFormBack01.Controls.Add(Me.ContentPanel)
        Me.PanelFormBack01.Location = New System.Drawing.Point(0, 0)
        Me.PanelFormBack01.Name = "PanelFormBack1"
        Me.PanelFormBack01.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.PanelFormBack01.Size = New System.Drawing.Size(612, 696)
        Me.PanelFormBack01.TabIndex = 0
        '
        'ChartPanel
        '
        Me.ChartPanel.AutoScroll = True
        Me.ChartPanel.Controls.Add(Me.ResultsPanel)
        Me.ChartPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartPanel.Location = New System.Drawing.Point(5, 28)
        Me.ChartPanel.Name = "PanelTabControlFill1"
        Me.ChartPanel.Size = New System.Drawing.Size(602, 623)
        Me.ChartPanel.TabIndex = 0
        '
        'ResultsPanel
        '
        Me.ResultsPanel.Controls.Add(Me.PanelBlueBorder04)
        Me.ResultsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultsPanel.Location = New System.Drawing.Point(0, 0)
        Me.ResultsPanel.Name = "PanelFill1"
        Me.ResultsPanel.Size = New System.Drawing.Size(602, 623)
        Me.ResultsPanel.TabIndex = 0
        '
        'PanelBlueBorder04
        '
        Me.PanelBlueBorder04.Controls.Add(Me.PanelNC05)
        Me.PanelBlueBorder04.Location = New System.Drawing.Point(0, 0)
        Me.PanelBlueBorder04.Name = "BluePanel1"
        Me.PanelBlueBorder04.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder04.Size = New System.Drawing.Size(602, 623)
        Me.PanelBlueBorder04.TabIndex = 0
        '
        'PanelNC05
        '
        Me.PanelNC05.AutoScroll = True
        Me.PanelNC05.BackColor = System.Drawing.Color.White
        Me.PanelNC05.Controls.Add(Me.PanelNC06)
        Me.PanelNC05.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC05.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC05.Name = "PanelBackFormStyle1"
        Me.PanelNC05.Size = New System.Drawing.Size(600, 621)
        Me.PanelNC05.TabIndex = 1
        '
        'PanelNC06
        '
        Me.PanelNC06.AutoScroll = True
        Me.PanelNC06.Controls.Add(Me.TabControlNC07)
        Me.PanelNC06.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC06.Location = New System.Drawing.Point(0, 0)
        Me.PanelNC06.Name = "PanelNC06"
        Me.PanelNC06.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelNC06.Size = New System.Drawing.Size(600, 621)
        Me.PanelNC06.TabIndex = 0
        '
        'TabControlNC07
        '
        Me.TabControlNC07.Controls.Add(Me.TabPage08)
        Me.TabControlNC07.Controls.Add(Me.TabPage09)
        Me.TabControlNC07.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlNC07.Location = New System.Drawing.Point(10, 10)
        Me.TabControlNC07.Margin = New System.Windows.Forms.Padding(5)
        Me.TabControlNC07.Name = "TabControl"
        Me.TabControlNC07.SelectedIndex = 0
        Me.TabControlNC07.Size = New System.Drawing.Size(580, 601)
        Me.TabControlNC07.TabIndex = 0
        '
        'TabPage08
        '
        Me.TabPage08.Controls.Add(Me.PanelBlueBorder29)
        Me.TabPage08.Controls.Add(Me.PanelNC33)
        Me.TabPage08.Controls.Add(Me.PanelBlueBorder26)
        Me.TabPage08.Controls.Add(Me.PanelNC32)
        Me.TabPage08.Controls.Add(Me.PanelBlueBorder24)
        Me.TabPage08.Location = New System.Drawing.Point(4, 25)
        Me.TabPage08.Name = "TabPage1"
        Me.TabPage08.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage08.Size = New System.Drawing.Size(572, 572)
        Me.TabPage08.TabIndex = 0
        Me.TabPage08.Text = "Power"
        Me.TabPage08.UseVisualStyleBackColor = True
        '
        'PanelBlueBorder29
        '
        Me.PanelBlueBorder29.Controls.Add(Me.PanelNC30)
        Me.PanelBlueBorder29.Location = New System.Drawing.Point(289, 138)
        Me.PanelBlueBorder29.Name = "BluePanel2"
        Me.PanelBlueBorder29.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder29.Size = New System.Drawing.Size(278, 429)
        Me.PanelBlueBorder29.TabIndex = 3
        '
        'PanelNC30
        '
        Me.PanelNC30.BackColor = System.Drawing.Color.White
        Me.PanelNC30.Controls.Add(Me.PanelHeadingUnderlineTop31)
        Me.PanelNC30.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC30.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC30.Name = "PanelWhite1"
        Me.PanelNC30.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelNC30.Size = New System.Drawing.Size(276, 427)
        Me.PanelNC30.TabIndex = 0
        '
        'PanelHeadingUnderlineTop31
        '
        Me.PanelHeadingUnderlineTop31.Controls.Add(Me.LabelNC23)
        Me.PanelHeadingUnderlineTop31.Controls.Add(Me.TextBoxNC19)
        Me.PanelHeadingUnderlineTop31.Controls.Add(Me.LabelNC12)
        Me.PanelHeadingUnderlineTop31.Controls.Add(Me.LabelNC11)
        Me.PanelHeadingUnderlineTop31.Controls.Add(Me.TextBoxNC20)
        Me.PanelHeadingUnderlineTop31.Controls.Add(Me.TextBoxNC13)
        Me.PanelHeadingUnderlineTop31.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelHeadingUnderlineTop31.LabelText = "Event Probabilities"
        Me.PanelHeadingUnderlineTop31.Location = New System.Drawing.Point(10, 10)
        Me.PanelHeadingUnderlineTop31.Name = "PanelGroupBorderInset2"
        Me.PanelHeadingUnderlineTop31.Size = New System.Drawing.Size(256, 407)
        Me.PanelHeadingUnderlineTop31.TabIndex = 0
        '
        'LabelNC23
        '
        Me.LabelNC23.AutoSize = True
        Me.LabelNC23.Location = New System.Drawing.Point(1, 29)
        Me.LabelNC23.Name = "Label4"
        Me.LabelNC23.Size = New System.Drawing.Size(51, 16)
        Me.LabelNC23.TabIndex = 1
        Me.LabelNC23.Text = "Effect A"
        '
        'TextBoxNC19
        '
        Me.TextBoxNC19.Location = New System.Drawing.Point(4, 154)
        Me.TextBoxNC19.Name = "OddsRatioTxt"
        Me.TextBoxNC19.ReadOnly = True
        Me.TextBoxNC19.Size = New System.Drawing.Size(240, 24)
        Me.TextBoxNC19.TabIndex = 6
        '
        'LabelNC12
        '
        Me.LabelNC12.AutoSize = True
        Me.LabelNC12.Location = New System.Drawing.Point(1, 82)
        Me.LabelNC12.Name = "Label3"
        Me.LabelNC12.Size = New System.Drawing.Size(125, 16)
        Me.LabelNC12.TabIndex = 3
        Me.LabelNC12.Text = "Standard Error A"
        '
        'LabelNC11
        '
        Me.LabelNC11.AutoSize = True
        Me.LabelNC11.Location = New System.Drawing.Point(1, 135)
        Me.LabelNC11.Name = "LogTxt"
        Me.LabelNC11.Size = New System.Drawing.Size(125, 16)
        Me.LabelNC11.TabIndex = 5
        Me.LabelNC11.Text = "Log Risk Ratio"
        '
        'TextBoxNC20
        '
        Me.TextBoxNC20.Location = New System.Drawing.Point(4, 101)
        Me.TextBoxNC20.Name = "SEBTxt"
        Me.TextBoxNC20.ReadOnly = True
        Me.TextBoxNC20.Size = New System.Drawing.Size(240, 24)
        Me.TextBoxNC20.TabIndex = 4
        '
        'TextBoxNC13
        '
        Me.TextBoxNC13.Location = New System.Drawing.Point(4, 48)
        Me.TextBoxNC13.Name = "SEATxt"
        Me.TextBoxNC13.ReadOnly = True
        Me.TextBoxNC13.Size = New System.Drawing.Size(240, 24)
        Me.TextBoxNC13.TabIndex = 2
        '
        'PanelNC33
        '
        Me.PanelNC33.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelNC33.Location = New System.Drawing.Point(284, 138)
        Me.PanelNC33.Name = "SpacerVert11"
        Me.PanelNC33.Size = New System.Drawing.Size(5, 429)
        Me.PanelNC33.TabIndex = 10
        '
        'PanelBlueBorder26
        '
        Me.PanelBlueBorder26.Controls.Add(Me.PanelNC27)
        Me.PanelBlueBorder26.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelBlueBorder26.Location = New System.Drawing.Point(5, 138)
        Me.PanelBlueBorder26.Name = "BluePanel3"
        Me.PanelBlueBorder26.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder26.Size = New System.Drawing.Size(279, 429)
        Me.PanelBlueBorder26.TabIndex = 2
        '
        'PanelNC27
        '
        Me.PanelNC27.BackColor = System.Drawing.Color.White
        Me.PanelNC27.Controls.Add(Me.PanelHeadingUnderlineTop28)
        Me.PanelNC27.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC27.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC27.Name = "PanelWhite4"
        Me.PanelNC27.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelNC27.Size = New System.Drawing.Size(277, 427)
        Me.PanelNC27.TabIndex = 0
        '
        'PanelHeadingUnderlineTop28
        '
        Me.PanelHeadingUnderlineTop28.Controls.Add(Me.LabelNC21)
        Me.PanelHeadingUnderlineTop28.Controls.Add(Me.LabelNC22)
        Me.PanelHeadingUnderlineTop28.Controls.Add(Me.TextBoxNC15)
        Me.PanelHeadingUnderlineTop28.Controls.Add(Me.TextBoxNC14)
        Me.PanelHeadingUnderlineTop28.Controls.Add(Me.CalculateButton)
        Me.PanelHeadingUnderlineTop28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelHeadingUnderlineTop28.LabelText = "Event Probabilities"
        Me.PanelHeadingUnderlineTop28.Location = New System.Drawing.Point(10, 10)
        Me.PanelHeadingUnderlineTop28.Name = "PanelGroupBorderInset3"
        Me.PanelHeadingUnderlineTop28.Size = New System.Drawing.Size(257, 407)
        Me.PanelHeadingUnderlineTop28.TabIndex = 4
        '
        'LabelNC21
        '
        Me.LabelNC21.AutoSize = True
        Me.LabelNC21.Location = New System.Drawing.Point(1, 82)
        Me.LabelNC21.Name = "Label7"
        Me.LabelNC21.Size = New System.Drawing.Size(53, 16)
        Me.LabelNC21.TabIndex = 3
        Me.LabelNC21.Text = "Event B"
        '
        'LabelNC22
        '
        Me.LabelNC22.AutoSize = True
        Me.LabelNC22.Location = New System.Drawing.Point(1, 29)
        Me.LabelNC22.Name = "Label8"
        Me.LabelNC22.Size = New System.Drawing.Size(53, 16)
        Me.LabelNC22.TabIndex = 1
        Me.LabelNC22.Text = "Event A"
        '
        'TextBoxNC15
        '
        Me.TextBoxNC15.Location = New System.Drawing.Point(4, 48)
        Me.TextBoxNC15.Name = "EventATxt"
        Me.TextBoxNC15.Size = New System.Drawing.Size(240, 24)
        Me.TextBoxNC15.TabIndex = 2
        '
        'TextBoxNC14
        '
        Me.TextBoxNC14.Location = New System.Drawing.Point(4, 101)
        Me.TextBoxNC14.Name = "EventBTxt"
        Me.TextBoxNC14.Size = New System.Drawing.Size(240, 24)
        Me.TextBoxNC14.TabIndex = 4
        '
        'CalculateButton
        '
        Me.CalculateButton.Location = New System.Drawing.Point(3, 143)
        Me.CalculateButton.Name = "OneVsTwoBtn"
        Me.CalculateButton.Size = New System.Drawing.Size(100, 35)
        Me.CalculateButton.TabIndex = 5
        Me.CalculateButton.Tag = ""
        Me.CalculateButton.Text = "Reverse"
        Me.CalculateButton.UseVisualStyleBackColor = True
        '
        'PanelNC32
        '
        Me.PanelNC32.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelNC32.Location = New System.Drawing.Point(5, 133)
        Me.PanelNC32.Name = "RiskRatioPan"
        Me.PanelNC32.Size = New System.Drawing.Size(562, 5)
        Me.PanelNC32.TabIndex = 8
        '
        'PanelBlueBorder24
        '
        Me.PanelBlueBorder24.Controls.Add(Me.PanelNC25)
        Me.PanelBlueBorder24.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelBlueBorder24.Location = New System.Drawing.Point(5, 5)
        Me.PanelBlueBorder24.Name = "BluePanel10"
        Me.PanelBlueBorder24.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder24.Size = New System.Drawing.Size(562, 128)
        Me.PanelBlueBorder24.TabIndex = 1
        '
        'PanelNC25
        '
        Me.PanelNC25.BackColor = System.Drawing.Color.White
        Me.PanelNC25.Controls.Add(Me.PanelHeadingUnderlineTop10)
        Me.PanelNC25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC25.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC25.Name = "PanelWhite8"
        Me.PanelNC25.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelNC25.Size = New System.Drawing.Size(560, 126)
        Me.PanelNC25.TabIndex = 0
        '
        'PanelHeadingUnderlineTop10
        '
        Me.PanelHeadingUnderlineTop10.Controls.Add(Me.RadioButtonNC18)
        Me.PanelHeadingUnderlineTop10.Controls.Add(Me.RadioButtonNC16)
        Me.PanelHeadingUnderlineTop10.Controls.Add(Me.RadioButtonNC17)
        Me.PanelHeadingUnderlineTop10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelHeadingUnderlineTop10.LabelText = "Risk Method"
        Me.PanelHeadingUnderlineTop10.Location = New System.Drawing.Point(10, 10)
        Me.PanelHeadingUnderlineTop10.Name = "PanelGroupBorderInset6"
        Me.PanelHeadingUnderlineTop10.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.PanelHeadingUnderlineTop10.Size = New System.Drawing.Size(540, 106)
        Me.PanelHeadingUnderlineTop10.TabIndex = 1
        '
        'RadioButtonNC18
        '
        Me.RadioButtonNC18.AutoSize = True
        Me.RadioButtonNC18.Location = New System.Drawing.Point(9, 27)
        Me.RadioButtonNC18.Name = "LogRR"
        Me.RadioButtonNC18.Size = New System.Drawing.Size(183, 20)
        Me.RadioButtonNC18.TabIndex = 1
        Me.RadioButtonNC18.TabStop = True
        Me.RadioButtonNC18.Text = "Log Risk Ratio"
        Me.RadioButtonNC18.UseVisualStyleBackColor = True
        '
        'RadioButtonNC16
        '
        Me.RadioButtonNC16.AutoSize = True
        Me.RadioButtonNC16.Location = New System.Drawing.Point(9, 53)
        Me.RadioButtonNC16.Name = "OddsRatio"
        Me.RadioButtonNC16.Size = New System.Drawing.Size(183, 20)
        Me.RadioButtonNC16.TabIndex = 1
        Me.RadioButtonNC16.TabStop = True
        Me.RadioButtonNC16.Text = "Odds Ratio"
        Me.RadioButtonNC16.UseVisualStyleBackColor = True
        '
        'RadioButtonNC17
        '
        Me.RadioButtonNC17.AutoSize = True
        Me.RadioButtonNC17.Location = New System.Drawing.Point(9, 79)
        Me.RadioButtonNC17.Name = "OtherRR"
        Me.RadioButtonNC17.Size = New System.Drawing.Size(183, 20)
        Me.RadioButtonNC17.TabIndex = 1
        Me.RadioButtonNC17.TabStop = True
        Me.RadioButtonNC17.Text = "Risk Ratio"
        Me.RadioButtonNC17.UseVisualStyleBackColor = True
        '
        'TabPage09
        '
        Me.TabPage09.Controls.Add(Me.PanelBlueBorder34)
        Me.TabPage09.Controls.Add(Me.PanelNC43)
        Me.TabPage09.Controls.Add(Me.PanelBlueBorder44)
        Me.TabPage09.Controls.Add(Me.MainPanel)
        Me.TabPage09.Controls.Add(Me.BlueBorderPanel)
        Me.TabPage09.Location = New System.Drawing.Point(4, 25)
        Me.TabPage09.Name = "TabPage2"
        Me.TabPage09.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage09.Size = New System.Drawing.Size(572, 572)
        Me.TabPage09.TabIndex = 1
        Me.TabPage09.Text = "Sample Size"
        Me.TabPage09.UseVisualStyleBackColor = True
        '
        'PanelBlueBorder34
        '
        Me.PanelBlueBorder34.Controls.Add(Me.PanelNC35)
        Me.PanelBlueBorder34.Location = New System.Drawing.Point(289, 292)
        Me.PanelBlueBorder34.Name = "BluePanel30"
        Me.PanelBlueBorder34.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder34.Size = New System.Drawing.Size(278, 275)
        Me.PanelBlueBorder34.TabIndex = 13
        '
        'PanelNC35
        '
        Me.PanelNC35.BackColor = System.Drawing.Color.White
        Me.PanelNC35.Controls.Add(Me.PanelHeadingUnderlineTop36)
        Me.PanelNC35.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC35.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC35.Name = "PanelWhite17"
        Me.PanelNC35.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelNC35.Size = New System.Drawing.Size(276, 273)
        Me.PanelNC35.TabIndex = 0
        '
        'PanelHeadingUnderlineTop36
        '
        Me.PanelHeadingUnderlineTop36.Controls.Add(Me.ResultTextBox)
        Me.PanelHeadingUnderlineTop36.Controls.Add(Me.ResultLabel)
        Me.PanelHeadingUnderlineTop36.Controls.Add(Me.LabelNC37)
        Me.PanelHeadingUnderlineTop36.Controls.Add(Me.TextBoxNC38)
        Me.PanelHeadingUnderlineTop36.Controls.Add(Me.LabelNC39)
        Me.PanelHeadingUnderlineTop36.Controls.Add(Me.LabelNC40)
        Me.PanelHeadingUnderlineTop36.Controls.Add(Me.TextBoxNC41)
        Me.PanelHeadingUnderlineTop36.Controls.Add(Me.TextBoxNC42)
        Me.PanelHeadingUnderlineTop36.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelHeadingUnderlineTop36.LabelText = "Event Probabilities"
        Me.PanelHeadingUnderlineTop36.Location = New System.Drawing.Point(10, 10)
        Me.PanelHeadingUnderlineTop36.Name = "PanelGroupBorderInset10"
        Me.PanelHeadingUnderlineTop36.Size = New System.Drawing.Size(256, 253)
        Me.PanelHeadingUnderlineTop36.TabIndex = 0
        '
        'ResultTextBox
        '
        Me.ResultTextBox.Location = New System.Drawing.Point(4, 207)
        Me.ResultTextBox.Name = "SEBTxt2"
        Me.ResultTextBox.ReadOnly = True
        Me.ResultTextBox.Size = New System.Drawing.Size(240, 24)
        Me.ResultTextBox.TabIndex = 8
        '
        'ResultLabel
        '
        Me.ResultLabel.AutoSize = True
        Me.ResultLabel.Location = New System.Drawing.Point(1, 188)
        Me.ResultLabel.Name = "LogTxt2"
        Me.ResultLabel.Size = New System.Drawing.Size(62, 16)
        Me.ResultLabel.TabIndex = 7
        Me.ResultLabel.Text = "Odds B"
        '
        'LabelNC37
        '
        Me.LabelNC37.AutoSize = True
        Me.LabelNC37.Location = New System.Drawing.Point(1, 29)
        Me.LabelNC37.Name = "Label2"
        Me.LabelNC37.Size = New System.Drawing.Size(62, 16)
        Me.LabelNC37.TabIndex = 1
        Me.LabelNC37.Text = "Odds A"
        '
        'TextBoxNC38
        '
        Me.TextBoxNC38.Location = New System.Drawing.Point(4, 154)
        Me.TextBoxNC38.Name = "OddsRatioTxt2"
        Me.TextBoxNC38.ReadOnly = True
        Me.TextBoxNC38.Size = New System.Drawing.Size(240, 24)
        Me.TextBoxNC38.TabIndex = 6
        '
        'LabelNC39
        '
        Me.LabelNC39.AutoSize = True
        Me.LabelNC39.Location = New System.Drawing.Point(1, 82)
        Me.LabelNC39.Name = "Label1"
        Me.LabelNC39.Size = New System.Drawing.Size(62, 16)
        Me.LabelNC39.TabIndex = 3
        Me.LabelNC39.Text = "Effect A"
        '
        'LabelNC40
        '
        Me.LabelNC40.AutoSize = True
        Me.LabelNC40.Location = New System.Drawing.Point(1, 135)
        Me.LabelNC40.Name = "LabelNC40"
        Me.LabelNC40.Size = New System.Drawing.Size(62, 16)
        Me.LabelNC40.TabIndex = 5
        Me.LabelNC40.Text = "LabelNC40"
        '
        'TextBoxNC41
        '
        Me.TextBoxNC41.Location = New System.Drawing.Point(4, 101)
        Me.TextBoxNC41.Name = "SEATxt2"
        Me.TextBoxNC41.ReadOnly = True
        Me.TextBoxNC41.Size = New System.Drawing.Size(240, 24)
        Me.TextBoxNC41.TabIndex = 4
        '
        'TextBoxNC42
        '
        Me.TextBoxNC42.Location = New System.Drawing.Point(4, 48)
        Me.TextBoxNC42.Name = "TextBoxNC42"
        Me.TextBoxNC42.ReadOnly = True
        Me.TextBoxNC42.Size = New System.Drawing.Size(240, 24)
        Me.TextBoxNC42.TabIndex = 2
        '
        'PanelNC43
        '
        Me.PanelNC43.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelNC43.Location = New System.Drawing.Point(284, 292)
        Me.PanelNC43.Name = "SpacerVert4"
        Me.PanelNC43.Size = New System.Drawing.Size(5, 275)
        Me.PanelNC43.TabIndex = 15
        '
        'PanelBlueBorder44
        '
        Me.PanelBlueBorder44.Controls.Add(Me.PanelNC45)
        Me.PanelBlueBorder44.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelBlueBorder44.Location = New System.Drawing.Point(5, 292)
        Me.PanelBlueBorder44.Name = "BluePanel29"
        Me.PanelBlueBorder44.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelBlueBorder44.Size = New System.Drawing.Size(279, 275)
        Me.PanelBlueBorder44.TabIndex = 12
        '
        'PanelNC45
        '
        Me.PanelNC45.BackColor = System.Drawing.Color.White
        Me.PanelNC45.Controls.Add(Me.PanelHeadingUnderlineTop46)
        Me.PanelNC45.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNC45.Location = New System.Drawing.Point(1, 1)
        Me.PanelNC45.Name = "PanelWhite16"
        Me.PanelNC45.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelNC45.Size = New System.Drawing.Size(277, 273)
        Me.PanelNC45.TabIndex = 0
        '
        'PanelHeadingUnderlineTop46
        '
        Me.PanelHeadingUnderlineTop46.Controls.Add(Me.ResetButton)
        Me.PanelHeadingUnderlineTop46.Controls.Add(Me.LabelNC47)
        Me.PanelHeadingUnderlineTop46.Controls.Add(Me.LabelNC48)
        Me.PanelHeadingUnderlineTop46.Controls.Add(Me.FirstTextBox)
        Me.PanelHeadingUnderlineTop46.Controls.Add(Me.SecondTextBox)
        Me.PanelHeadingUnderlineTop46.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelHeadingUnderlineTop46.LabelText = "Event Probabilities"
        Me.PanelHeadingUnderlineTop46.Location = New System.Drawing.Point(10, 10)
        Me.PanelHeadingUnderlineTop46.Name = "PanelGroupBorderInset9"
        Me.PanelHeadingUnderlineTop46.Size = New System.Drawing.Size(257, 253)
        Me.PanelHeadingUnderlineTop46.TabIndex = 4
        '
        'ResetButton
        '
        Me.ResetButton.Location = New System.Drawing.Point(3, 143)
        Me.ResetButton.Name = "ClearTab2Btn"
        Me.ResetButton.Size = New System.Drawing.Size(100, 35)
        Me.ResetButton.TabIndex = 5
        Me.ResetButton.Tag = ""
        Me.ResetButton.Text = "Reverse"
        Me.ResetButton.UseVisualStyleBackColor = True
        '
        'LabelNC47
        '
        Me.LabelNC47.AutoSize = True
        Me.LabelNC47.Location = New System.Drawing.Point(1, 82)
        Me.LabelNC47.Name = "Label25"
        Me.LabelNC47.Size = New System.Drawing.Size(53, 16)
        Me.LabelNC47.TabIndex = 3
        Me.LabelNC47.Text = "Event B"
        '
        'LabelNC48
        '
        Me.LabelNC48.AutoSize = True
        Me.LabelNC48.Location = New System.Drawing.Point(1, 29)
        Me.LabelNC48.Name = "Label26"
        Me.LabelNC48.Size = New System.Drawing.Size(53, 16)
        Me.LabelNC48.TabIndex = 1
        Me.LabelNC48.Text = "Event A"
        '
        'FirstTextBox
        '
        Me.FirstTextBox.Location = New System.Drawing.Point(4, 48)
        Me.FirstTextBox.Name = "NtextBox"
        Me.FirstTextBox.Size = New System.Drawing.Size(240, 24)
        Me.FirstTextBox.TabIndex = 2
        '
        'SecondTextBox
        '
        Me.SecondTextBox.Location = New System.Drawing.Point(4, 101)
        Me.SecondTextBox.Name = "ProbTextBox"
        Me.SecondTextBox.Size = New System.Drawing.Size(240, 24)
        Me.SecondTextBox.TabIndex = 4
        '
        'MainPanel
        '
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.MainPanel.Location = New System.Drawing.Point(5, 287)
        Me.MainPanel.Name = "PanelSpacer6"
        Me.MainPanel.Size = New System.Drawing.Size(562, 5)
        Me.MainPanel.TabIndex = 14
        '
        'BlueBorderPanel
        '
        Me.BlueBorderPanel.Controls.Add(Me.SidePanel)
        Me.BlueBorderPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.BlueBorderPanel.Location = New System.Drawing.Point(5, 5)
        Me.BlueBorderPanel.Name = "PanelPowerPan2"
        Me.BlueBorderPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanel.Size = New System.Drawing.Size(562, 282)
        Me.BlueBorderPanel.TabIndex = 11
        '
        'SidePanel
        '
        Me.SidePanel.BackColor = System.Drawing.Color.White
        Me.SidePanel.Controls.Add(Me.HeadingUnderlinePanel)
        Me.SidePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SidePanel.Location = New System.Drawing.Point(1, 1)
        Me.SidePanel.Name = "PowerBluePan2"
        Me.SidePanel.Padding = New System.Windows.Forms.Padding(10)
        Me.SidePanel.Size = New System.Drawing.Size(560, 280)
        Me.SidePanel.TabIndex = 0
        '
        'HeadingUnderlinePanel
        '
        Me.HeadingUnderlinePanel.Controls.Add(Me.FifthRadioButton)
        Me.HeadingUnderlinePanel.Controls.Add(Me.FourthRadioButton)
        Me.HeadingUnderlinePanel.Controls.Add(Me.SecondRadioButton)
        Me.HeadingUnderlinePanel.Controls.Add(Me.SixthRadioButton)
        Me.HeadingUnderlinePanel.Controls.Add(Me.EighthRadioButton)
        Me.HeadingUnderlinePanel.Controls.Add(Me.SeventhRadioButton)
        Me.HeadingUnderlinePanel.Controls.Add(Me.ThirdRadioButton)
        Me.HeadingUnderlinePanel.Controls.Add(Me.NinthRadioButton)
        Me.HeadingUnderlinePanel.Controls.Add(Me.FirstRadioButton)
        Me.HeadingUnderlinePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeadingUnderlinePanel.LabelText = "Risk Method"
        Me.HeadingUnderlinePanel.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderlinePanel.Name = "PanelGroupBorderInset13"
        Me.HeadingUnderlinePanel.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.HeadingUnderlinePanel.Size = New System.Drawing.Size(540, 260)
        Me.HeadingUnderlinePanel.TabIndex = 1
        '
        'FifthRadioButton
        '
        Me.FifthRadioButton.AutoSize = True
        Me.FifthRadioButton.Location = New System.Drawing.Point(9, 131)
        Me.FifthRadioButton.Name = "Power2SampleRBtn"
        Me.FifthRadioButton.Size = New System.Drawing.Size(404, 20)
        Me.FifthRadioButton.TabIndex = 1
        Me.FifthRadioButton.TabStop = True
        Me.FifthRadioButton.Text = "Power Analysis for Independent-Samples Comparison in 2x2 Cross-Tabulation"
        Me.FifthRadioButton.UseVisualStyleBackColor = True
        '
        'FourthRadioButton
        '
        Me.FourthRadioButton.AutoSize = True
        Me.FourthRadioButton.Location = New System.Drawing.Point(9, 235)
        Me.FourthRadioButton.Name = "PowerOneProportionRBtn"
        Me.FourthRadioButton.Size = New System.Drawing.Size(404, 20)
        Me.FourthRadioButton.TabIndex = 1
        Me.FourthRadioButton.TabStop = True
        Me.FourthRadioButton.Text = "One-Proportion Power Analysis"
        Me.FourthRadioButton.UseVisualStyleBackColor = True
        '
        'SecondRadioButton
        '
        Me.SecondRadioButton.AutoSize = True
        Me.SecondRadioButton.Location = New System.Drawing.Point(9, 27)
        Me.SecondRadioButton.Name = "CompareConfRBtn"
        Me.SecondRadioButton.Size = New System.Drawing.Size(404, 20)
        Me.SecondRadioButton.TabIndex = 1
        Me.SecondRadioButton.TabStop = True
        Me.SecondRadioButton.Text = "Confidence Interval for Difference of Two Proportions"
        Me.SecondRadioButton.UseVisualStyleBackColor = True
        '
        'SixthRadioButton
        '
        Me.SixthRadioButton.AutoSize = True
        Me.SixthRadioButton.Location = New System.Drawing.Point(9, 209)
        Me.SixthRadioButton.Name = "CompareSafetyRBtn"
        Me.SixthRadioButton.Size = New System.Drawing.Size(404, 20)
        Me.SixthRadioButton.TabIndex = 1
        Me.SixthRadioButton.TabStop = True
        Me.SixthRadioButton.Text = "Confidence Inteval for Safety of Intervention"
        Me.SixthRadioButton.UseVisualStyleBackColor = True
        '
        'EighthRadioButton
        '
        Me.EighthRadioButton.AutoSize = True
        Me.EighthRadioButton.Location = New System.Drawing.Point(9, 183)
        Me.EighthRadioButton.Name = "CompareSensitivityRBtn"
        Me.EighthRadioButton.Size = New System.Drawing.Size(404, 20)
        Me.EighthRadioButton.TabIndex = 1
        Me.EighthRadioButton.TabStop = True
        Me.EighthRadioButton.Text = "Confidence Inteval for Sensitivity of Diagnostic Test"
        Me.EighthRadioButton.UseVisualStyleBackColor = True
        '
        'SeventhRadioButton
        '
        Me.SeventhRadioButton.AutoSize = True
        Me.SeventhRadioButton.Location = New System.Drawing.Point(9, 105)
        Me.SeventhRadioButton.Name = "CompareSpecificityRBtn"
        Me.SeventhRadioButton.Size = New System.Drawing.Size(404, 20)
        Me.SeventhRadioButton.TabIndex = 1
        Me.SeventhRadioButton.TabStop = True
        Me.SeventhRadioButton.Text = "Confidence Inteval for Specificity of Diagnostic Test"
        Me.SeventhRadioButton.UseVisualStyleBackColor = True
        '
        'ThirdRadioButton
        '
        Me.ThirdRadioButton.AutoSize = True
        Me.ThirdRadioButton.Location = New System.Drawing.Point(9, 157)
        Me.ThirdRadioButton.Name = "CompareAccuracyRBtn"
        Me.ThirdRadioButton.Size = New System.Drawing.Size(404, 20)
        Me.ThirdRadioButton.TabIndex = 1
        Me.ThirdRadioButton.TabStop = True
        Me.ThirdRadioButton.Text = "Confidence Inteval for Accuracy of Diagnostic Test"
        Me.ThirdRadioButton.UseVisualStyleBackColor = True
        '
        'NinthRadioButton
        '
        Me.NinthRadioButton.AutoSize = True
        Me.NinthRadioButton.Location = New System.Drawing.Point(9, 79)
        Me.NinthRadioButton.Name = "Compare2PropRBtn"
        Me.NinthRadioButton.Size = New System.Drawing.Size(404, 20)
        Me.NinthRadioButton.TabIndex = 1
        Me.NinthRadioButton.TabStop = True
        Me.NinthRadioButton.Text = "Equality Test for Risk Differnece of 2 Independent-Samples Binomial Rates"
        Me.NinthRadioButton.UseVisualStyleBackColor = True
        '
        'FirstRadioButton
        '
        Me.FirstRadioButton.AutoSize = True
        Me.FirstRadioButton.Location = New System.Drawing.Point(9, 53)
        Me.FirstRadioButton.Name = "CompareRRRBtn"
        Me.FirstRadioButton.Size = New System.Drawing.Size(404, 20)
        Me.FirstRadioButton.TabIndex = 1
        Me.FirstRadioButton.TabStop = True
        Me.FirstRadioButton.Text = "Confidence Interval for Ratio of Two Proportions"
        Me.FirstRadioButton.UseVisualStyleBackColor = True
        '
        'PanelNC02
        '
        Me.PanelNC02.Controls.Add(Me.HelpButton)
        Me.PanelNC02.Controls.Add(Me.ButtonNC03)
        Me.PanelNC02.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelNC02.Location = New System.Drawing.Point(5, 651)
        Me.PanelNC02.Name = "BottomPan"
        Me.PanelNC02.Size = New System.Drawing.Size(602, 45)
        Me.PanelNC02.TabIndex = 1
        '
        'HelpButton
        '
        Me.HelpButton.BackColor = System.Drawing.Color.Transparent
        Me.HelpButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.HelpButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.HelpButton.FlatAppearance.BorderSize = 0
        Me.HelpButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.HelpButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.HelpButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HelpButton.Image = Global.Reporting.ImageResources.Procs_Favorites_Add
        Me.HelpButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.HelpButton.Location = New System.Drawing.Point(0, 5)
        Me.HelpButton.Name = "HiddenBtn"
        Me.HelpButton.Size = New System.Drawing.Size(155, 35)
        Me.HelpButton.TabIndex = 1
        Me.HelpButton.Tag = ""
        Me.HelpButton.Text = "Publication Format"
        Me.HelpButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.InfoToolTip.SetToolTip(Me.HelpButton, "Paste a forest plot in a manuscript figure using the publication format.")
        Me.HelpButton.UseVisualStyleBackColor = True
        '
        'ButtonNC03
        '
        Me.ButtonNC03.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonNC03.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonNC03.Location = New System.Drawing.Point(502, 5)
        Me.ButtonNC03.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonNC03.Name = "CancelBtn"
        Me.ButtonNC03.Size = New System.Drawing.Size(100, 35)
        Me.ButtonNC03.TabIndex = 2
        Me.ButtonNC03.Tag = "3& Cancel & Exit"
        Me.ButtonNC03.Text = "Cancel"
        Me.ButtonNC03.UseVisualStyleBackColor = True
        '
        'ContentPanel
        '
        Me.ContentPanel.Controls.Add(Me.CloseButton)
        Me.ContentPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ContentPanel.Location = New System.Drawing.Point(5, 0)
        Me.ContentPanel.Name = "Panel2"
        Me.ContentPanel.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.ContentPanel.Size = New System.Drawing.Size(602, 28)
        Me.ContentPanel.TabIndex = 2
        '
        'CloseButton
        '
        Me.CloseButton.BackColor = System.Drawing.Color.Transparent
        Me.CloseButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.CloseButton.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CloseButton.FlatAppearance.BorderSize = 0
        Me.CloseButton.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.CloseButton.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.CloseButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CloseButton.Image = Global.Reporting.ImageResources.Help_Small
        Me.CloseButton.Location = New System.Drawing.Point(576, 1)
        Me.CloseButton.Name = "RunBtn"
        Me.CloseButton.Size = New System.Drawing.Size(26, 26)
        Me.CloseButton.TabIndex = 7
        Me.InfoToolTip.SetToolTip(Me.CloseButton, "Click to see a table of formulas.")
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'OddsRatioFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.ButtonNC03
        Me.ClientSize = New System.Drawing.Size(612, 696)
        Me.Controls.Add(Me.PanelFormBack01)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OddsRatioFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Classical Two-Proportion Analyses (Within Subject Design)"
        Me.PanelFormBack01.ResumeLayout(False)
        Me.ChartPanel.ResumeLayout(False)
        Me.ResultsPanel.ResumeLayout(False)
        Me.PanelBlueBorder04.ResumeLayout(False)
        Me.PanelNC05.ResumeLayout(False)
        Me.PanelNC06.ResumeLayout(False)
        Me.TabControlNC07.ResumeLayout(False)
        Me.TabPage08.ResumeLayout(False)
        Me.PanelBlueBorder29.ResumeLayout(False)
        Me.PanelNC30.ResumeLayout(False)
        Me.PanelHeadingUnderlineTop31.ResumeLayout(False)
        Me.PanelHeadingUnderlineTop31.PerformLayout()
        Me.PanelBlueBorder26.ResumeLayout(False)
        Me.PanelNC27.ResumeLayout(False)
        Me.PanelHeadingUnderlineTop28.ResumeLayout(False)
        Me.PanelHeadingUnderlineTop28.PerformLayout()
        Me.PanelBlueBorder24.ResumeLayout(False)
        Me.PanelNC25.ResumeLayout(False)
        Me.PanelHeadingUnderlineTop10.ResumeLayout(False)
        Me.PanelHeadingUnderlineTop10.PerformLayout()
        Me.TabPage09.ResumeLayout(False)
        Me.PanelBlueBorder34.ResumeLayout(False)
        Me.PanelNC35.ResumeLayout(False)
        Me.PanelHeadingUnderlineTop36.ResumeLayout(False)
        Me.PanelHeadingUnderlineTop36.PerformLayout()
        Me.PanelBlueBorder44.ResumeLayout(False)
        Me.PanelNC45.ResumeLayout(False)
        Me.PanelHeadingUnderlineTop46.ResumeLayout(False)
        Me.PanelHeadingUnderlineTop46.PerformLayout()
        Me.BlueBorderPanel.ResumeLayout(False)
        Me.SidePanel.ResumeLayout(False)
        Me.HeadingUnderlinePanel.ResumeLayout(False)
        Me.HeadingUnderlinePanel.PerformLayout()
        Me.PanelNC02.ResumeLayout(False)
        Me.ContentPanel.ResumeLayout(False)
        '
        '_mainTabs
        '
        Me._mainTabs.Name = "_mainTabs"
        Me.Controls.Add(Me._mainTabs)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelFormBack01 As RenlevoControls.PanelFormBack
    Friend WithEvents ChartPanel As RenlevoControls.PanelNC
    Friend WithEvents ResultsPanel As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder04 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC05 As RenlevoControls.PanelNC
    Friend WithEvents PanelNC06 As RenlevoControls.PanelNC
    Friend WithEvents TabControlNC07 As RenlevoControls.TabControlNC
    Friend WithEvents TabPage08 As System.Windows.Forms.TabPage
    Friend WithEvents PanelBlueBorder29 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC30 As RenlevoControls.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop31 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents LabelNC23 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxNC19 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC12 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC11 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxNC20 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNC13 As RenlevoControls.TextBoxNC
    Friend WithEvents PanelNC33 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder26 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC27 As RenlevoControls.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop28 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents LabelNC21 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC22 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxNC15 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNC14 As RenlevoControls.TextBoxNC
    Friend WithEvents CalculateButton As RenlevoControls.ButtonNC
    Friend WithEvents PanelNC32 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder24 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC25 As RenlevoControls.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop10 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents RadioButtonNC18 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC16 As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioButtonNC17 As RenlevoControls.RadioButtonNC
    Friend WithEvents TabPage09 As System.Windows.Forms.TabPage
    Friend WithEvents PanelBlueBorder34 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC35 As RenlevoControls.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop36 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents ResultTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents ResultLabel As RenlevoControls.LabelNC
    Friend WithEvents LabelNC37 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxNC38 As RenlevoControls.TextBoxNC
    Friend WithEvents LabelNC39 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC40 As RenlevoControls.LabelNC
    Friend WithEvents TextBoxNC41 As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxNC42 As RenlevoControls.TextBoxNC
    Friend WithEvents PanelNC43 As RenlevoControls.PanelNC
    Friend WithEvents PanelBlueBorder44 As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelNC45 As RenlevoControls.PanelNC
    Friend WithEvents PanelHeadingUnderlineTop46 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents ResetButton As RenlevoControls.ButtonNC
    Friend WithEvents LabelNC47 As RenlevoControls.LabelNC
    Friend WithEvents LabelNC48 As RenlevoControls.LabelNC
    Friend WithEvents FirstTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents SecondTextBox As RenlevoControls.TextBoxNC
    Friend WithEvents MainPanel As RenlevoControls.PanelNC
    Friend WithEvents BlueBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents SidePanel As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlinePanel As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents FifthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FourthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SecondRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SixthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents EighthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents SeventhRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents ThirdRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents NinthRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents FirstRadioButton As RenlevoControls.RadioButtonNC
    Friend WithEvents PanelNC02 As RenlevoControls.PanelNC
    Friend WithEvents HelpButton As RenlevoControls.ButtonOrange
    Friend WithEvents ButtonNC03 As RenlevoControls.ButtonNC
    Friend WithEvents ContentPanel As RenlevoControls.PanelNC
    Friend WithEvents CloseButton As RenlevoControls.ButtonOrange
    Friend WithEvents InfoToolTip As RenlevoControls.ToolTipNC


End Class
End Namespace
