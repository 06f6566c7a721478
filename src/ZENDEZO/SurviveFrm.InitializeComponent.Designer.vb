Namespace ZENDEZO
Partial Class SurviveFrm
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Btn_AddtoFav = New RenlevoControls.ButtonOrange()
        Me.Btn_Help = New RenlevoControls.ButtonOrange()
        Me.ToolTipNC1 = New RenlevoControls.ToolTipNC()
        Me.NcTextBoxSixteen = New RenlevoControls.TextBoxNC()
        Me.NcTextBoxSeventeen = New RenlevoControls.TextBoxNC()
        Me.NcTextBoxEighteen = New RenlevoControls.TextBoxNC()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SurviveFrm))
        Me.FormBackPanel = New RenlevoControls.PanelFormBack()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.BlueBorderPanelOne = New RenlevoControls.PanelBlueBorder()
        Me.NcPanelTwo = New RenlevoControls.PanelNC()
        Me.NcPanelThree = New RenlevoControls.PanelNC()
        Me.NcTabControl = New RenlevoControls.TabControlNC()
        Me.TabPageOne = New System.Windows.Forms.TabPage()
        Me.BlueBorderPanelThree = New RenlevoControls.PanelBlueBorder()
        Me.NcPanelFour = New RenlevoControls.PanelNC()
        Me.HeadingUnderlinePanelOne = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.ButtonStudyResetStartTime = New RenlevoControls.ButtonNC()
        Me.HeadingLine3 = New RenlevoControls.HeadingLine()
        Me.NcLabelTwo = New RenlevoControls.LabelNC()
        Me.HeadingLine2 = New RenlevoControls.HeadingLine()
        Me.HeadingLine1 = New RenlevoControls.HeadingLine()
        Me.NcLabelThirteen = New RenlevoControls.LabelNC()
        Me.NcLabelFourteen = New RenlevoControls.LabelNC()
        Me.NcTextBoxTwelve = New RenlevoControls.TextBoxNC()
        Me.NcTextBoxThirteen = New RenlevoControls.TextBoxNC()
        Me.NcLabelTwelve = New RenlevoControls.LabelNC()
        Me.NcLabelEleven = New RenlevoControls.LabelNC()
        Me.NcTextBoxTen = New RenlevoControls.TextBoxNC()
        Me.NcLabelTen = New RenlevoControls.LabelNC()
        Me.NcTextBoxEleven = New RenlevoControls.TextBoxNC()
        Me.NcLabelNine = New RenlevoControls.LabelNC()
        Me.NcTextBoxEight = New RenlevoControls.TextBoxNC()
        Me.NcLabelFour = New RenlevoControls.LabelNC()
        Me.NcTextBoxNine = New RenlevoControls.TextBoxNC()
        Me.NcTextBoxThree = New RenlevoControls.TextBoxNC()
        Me.NcLabelFive = New RenlevoControls.LabelNC()
        Me.NcTextBoxFour = New RenlevoControls.TextBoxNC()
        Me.NcLabelSix = New RenlevoControls.LabelNC()
        Me.NcTextBoxFive = New RenlevoControls.TextBoxNC()
        Me.NcLabelEight = New RenlevoControls.LabelNC()
        Me.NcLabelSeven = New RenlevoControls.LabelNC()
        Me.NcTextBoxSix = New RenlevoControls.TextBoxNC()
        Me.NcTextBoxOne = New RenlevoControls.TextBoxNC()
        Me.NcTextBoxSeven = New RenlevoControls.TextBoxNC()
        Me.NcLabelThree = New RenlevoControls.LabelNC()
        Me.NcTextBoxTwo = New RenlevoControls.TextBoxNC()
        Me.NcPanelFive = New RenlevoControls.PanelNC()
        Me.BlueBorderPanelFour = New RenlevoControls.PanelBlueBorder()
        Me.NcPanelSix = New RenlevoControls.PanelNC()
        Me.HeadingUnderlinePanelTwo = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.NcLabelOne = New RenlevoControls.LabelNC()
        Me.TabPageTwo = New System.Windows.Forms.TabPage()
        Me.BlueBorderPanelFive = New RenlevoControls.PanelBlueBorder()
        Me.NcPanelSeven = New RenlevoControls.PanelNC()
        Me.HeadingUnderlinePanelThree = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.LabelStartEvent = New RenlevoControls.LabelNC()
        Me.NcLabelFifteen = New RenlevoControls.LabelNC()
        Me.NcTextBoxFourteen = New RenlevoControls.TextBoxNC()
        Me.NcLabelSixteen = New RenlevoControls.LabelNC()
        Me.ButtonSurvive = New RenlevoControls.ButtonNC()
        Me.NcTextBoxFifteen = New RenlevoControls.TextBoxNC()
        Me.NcLabelSeventeen = New RenlevoControls.LabelNC()
        Me.TextBoxStartDate = New RenlevoControls.TextBoxNC()
        Me.LabelStartEventTime = New RenlevoControls.LabelNC()
        Me.TextBoxStartTime = New RenlevoControls.TextBoxNC()
        Me.TextBoxStartEvent1 = New RenlevoControls.TextBoxNC()
        Me.PanelAdvance = New RenlevoControls.PanelNC()
        Me.PanelAdvanceBack = New RenlevoControls.PanelBlueBorder()
        Me.PanelAdvance2 = New RenlevoControls.PanelNC()
        Me.PanelAdvance3 = New RenlevoControls.PanelHeadingUnderlineTop()
        Me.LabelStartTime = New RenlevoControls.LabelNC()
        Me.BlueBorderPanelTwo = New RenlevoControls.PanelBlueBorder()
        Me.PanelLastContactInfoBack = New RenlevoControls.PanelNC()
        Me.RichTextBoxLastContactNote = New System.Windows.Forms.RichTextBox()
        Me.NcPanelOne = New RenlevoControls.PanelNC()
        Me.ButtonSurviveLastContact = New RenlevoControls.ButtonOrange()
        Me.NcButton = New RenlevoControls.ButtonNC()
        Me.PanelStudyHelp = New RenlevoControls.PanelNC()
        Me.ButtonSurviveHelpSmall = New RenlevoControls.ButtonOrange()
        Me.ToolTipMain = New RenlevoControls.ToolTipNC()
        Me.FormBackPanel.SuspendLayout()
        Me.MainSplitContainer.Panel1.SuspendLayout()
        Me.MainSplitContainer.Panel2.SuspendLayout()
        Me.MainSplitContainer.SuspendLayout()
        Me.BlueBorderPanelOne.SuspendLayout()
        Me.NcPanelTwo.SuspendLayout()
        Me.NcPanelThree.SuspendLayout()
        Me.NcTabControl.SuspendLayout()
        Me.TabPageOne.SuspendLayout()
        Me.BlueBorderPanelThree.SuspendLayout()
        Me.NcPanelFour.SuspendLayout()
        Me.HeadingUnderlinePanelOne.SuspendLayout()
        Me.BlueBorderPanelFour.SuspendLayout()
        Me.NcPanelSix.SuspendLayout()
        Me.HeadingUnderlinePanelTwo.SuspendLayout()
        Me.TabPageTwo.SuspendLayout()
        Me.BlueBorderPanelFive.SuspendLayout()
        Me.NcPanelSeven.SuspendLayout()
        Me.HeadingUnderlinePanelThree.SuspendLayout()
        Me.PanelAdvanceBack.SuspendLayout()
        Me.PanelAdvance2.SuspendLayout()
        Me.PanelAdvance3.SuspendLayout()
        Me.BlueBorderPanelTwo.SuspendLayout()
        Me.PanelLastContactInfoBack.SuspendLayout()
        Me.NcPanelOne.SuspendLayout()
        Me.PanelStudyHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'FormBackPanel
        '
        Me.FormBackPanel.Controls.Add(Me.MainSplitContainer)
        Me.FormBackPanel.Controls.Add(Me.NcPanelOne)
        Me.FormBackPanel.Controls.Add(Me.PanelStudyHelp)
        Me.FormBackPanel.Location = New System.Drawing.Point(0, 0)
        Me.FormBackPanel.Name = "FormBackPanel"
        Me.FormBackPanel.Padding = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.FormBackPanel.Size = New System.Drawing.Size(754, 775)
        Me.FormBackPanel.TabIndex = 0
        '
        'MainSplitContainer
        '
        Me.MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.MainSplitContainer.Location = New System.Drawing.Point(5, 28)
        Me.MainSplitContainer.Name = "MainSplitContainer"
        '
        'MainSplitContainer.Panel1
        '
        Me.MainSplitContainer.Panel1.AutoScroll = True
        Me.MainSplitContainer.Panel1.Controls.Add(Me.BlueBorderPanelOne)
        Me.MainSplitContainer.Panel1MinSize = 0
        '
        'MainSplitContainer.Panel2
        '
        Me.MainSplitContainer.Panel2.Controls.Add(Me.BlueBorderPanelTwo)
        Me.MainSplitContainer.Panel2MinSize = 0
        Me.MainSplitContainer.Size = New System.Drawing.Size(744, 702)
        Me.MainSplitContainer.SplitterDistance = 520
        Me.MainSplitContainer.SplitterWidth = 5
        Me.MainSplitContainer.TabIndex = 0
        '
        'BlueBorderPanelOne
        '
        Me.BlueBorderPanelOne.Controls.Add(Me.NcPanelTwo)
        Me.BlueBorderPanelOne.Location = New System.Drawing.Point(0, 0)
        Me.BlueBorderPanelOne.Name = "BlueBorderPanelOne"
        Me.BlueBorderPanelOne.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanelOne.Size = New System.Drawing.Size(520, 702)
        Me.BlueBorderPanelOne.TabIndex = 1
        '
        'NcPanelTwo
        '
        Me.NcPanelTwo.AutoScroll = True
        Me.NcPanelTwo.BackColor = System.Drawing.Color.White
        Me.NcPanelTwo.Controls.Add(Me.NcPanelThree)
        Me.NcPanelTwo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NcPanelTwo.Location = New System.Drawing.Point(1, 1)
        Me.NcPanelTwo.Name = "NcPanelTwo"
        Me.NcPanelTwo.Size = New System.Drawing.Size(518, 700)
        Me.NcPanelTwo.TabIndex = 1
        '
        'NcPanelThree
        '
        Me.NcPanelThree.AutoScroll = True
        Me.NcPanelThree.Controls.Add(Me.NcTabControl)
        Me.NcPanelThree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NcPanelThree.Location = New System.Drawing.Point(0, 0)
        Me.NcPanelThree.Name = "NcPanelThree"
        Me.NcPanelThree.Padding = New System.Windows.Forms.Padding(10)
        Me.NcPanelThree.Size = New System.Drawing.Size(518, 700)
        Me.NcPanelThree.TabIndex = 0
        '
        'NcTabControl
        '
        Me.NcTabControl.Controls.Add(Me.TabPageOne)
        Me.NcTabControl.Controls.Add(Me.TabPageTwo)
        Me.NcTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NcTabControl.Location = New System.Drawing.Point(10, 10)
        Me.NcTabControl.Margin = New System.Windows.Forms.Padding(5)
        Me.NcTabControl.Multiline = True
        Me.NcTabControl.Name = "NcTabControl"
        Me.NcTabControl.SelectedIndex = 0
        Me.NcTabControl.Size = New System.Drawing.Size(498, 680)
        Me.NcTabControl.TabIndex = 0
        '
        'TabPageOne
        '
        Me.TabPageOne.Controls.Add(Me.BlueBorderPanelThree)
        Me.TabPageOne.Controls.Add(Me.NcPanelFive)
        Me.TabPageOne.Controls.Add(Me.BlueBorderPanelFour)
        Me.TabPageOne.Location = New System.Drawing.Point(4, 25)
        Me.TabPageOne.Name = "TabPageOne"
        Me.TabPageOne.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPageOne.Size = New System.Drawing.Size(490, 651)
        Me.TabPageOne.TabIndex = 3
        Me.TabPageOne.Text = "Study"
        Me.TabPageOne.UseVisualStyleBackColor = True
        '
        'BlueBorderPanelThree
        '
        Me.BlueBorderPanelThree.Controls.Add(Me.NcPanelFour)
        Me.BlueBorderPanelThree.Location = New System.Drawing.Point(5, 121)
        Me.BlueBorderPanelThree.Name = "BlueBorderPanelThree"
        Me.BlueBorderPanelThree.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanelThree.Size = New System.Drawing.Size(480, 525)
        Me.BlueBorderPanelThree.TabIndex = 2
        '
        'NcPanelFour
        '
        Me.NcPanelFour.BackColor = System.Drawing.Color.White
        Me.NcPanelFour.Controls.Add(Me.HeadingUnderlinePanelOne)
        Me.NcPanelFour.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NcPanelFour.Location = New System.Drawing.Point(1, 1)
        Me.NcPanelFour.Name = "NcPanelFour"
        Me.NcPanelFour.Padding = New System.Windows.Forms.Padding(10)
        Me.NcPanelFour.Size = New System.Drawing.Size(478, 523)
        Me.NcPanelFour.TabIndex = 0
        '
        'HeadingUnderlinePanelOne
        '
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.ButtonStudyResetStartTime)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.HeadingLine3)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelTwo)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.HeadingLine2)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.HeadingLine1)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelThirteen)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelFourteen)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxTwelve)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxThirteen)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelTwelve)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelEleven)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxTen)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelTen)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxEleven)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelNine)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxEight)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelFour)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxNine)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxThree)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelFive)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxFour)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelSix)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxFive)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelEight)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelSeven)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxSix)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxOne)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxSeven)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcLabelThree)
        Me.HeadingUnderlinePanelOne.Controls.Add(Me.NcTextBoxTwo)
        Me.HeadingUnderlinePanelOne.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeadingUnderlinePanelOne.LabelText = "Study"
        Me.HeadingUnderlinePanelOne.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderlinePanelOne.Name = "HeadingUnderlinePanelOne"
        Me.HeadingUnderlinePanelOne.Padding = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.HeadingUnderlinePanelOne.Size = New System.Drawing.Size(458, 503)
        Me.HeadingUnderlinePanelOne.TabIndex = 2
        '
        'ButtonStudyResetStartTime
        '
        Me.ButtonStudyResetStartTime.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonStudyResetStartTime.Location = New System.Drawing.Point(3, 462)
        Me.ButtonStudyResetStartTime.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonStudyResetStartTime.Name = "ButtonStudyResetStartTime"
        Me.ButtonStudyResetStartTime.Size = New System.Drawing.Size(91, 35)
        Me.ButtonStudyResetStartTime.TabIndex = 30
        Me.ButtonStudyResetStartTime.Tag = "FormBack"
        Me.ButtonStudyResetStartTime.Text = "stop watch"
        Me.ToolTipMain.SetToolTip(Me.ButtonStudyResetStartTime, "Command to stop the stopwatch. Also freeze the number of days survived by setting " &
                "it equal to how many days survived until now.")
        Me.ButtonStudyResetStartTime.UseVisualStyleBackColor = True
        '
        'HeadingLine3
        '
        Me.HeadingLine3.LabelText = "Current Date and Time"
        Me.HeadingLine3.Location = New System.Drawing.Point(4, 70)
        Me.HeadingLine3.Name = "HeadingLine3"
        Me.HeadingLine3.Size = New System.Drawing.Size(212, 16)
        Me.HeadingLine3.TabIndex = 28
        '
        'NcLabelTwo
        '
        Me.NcLabelTwo.AutoSize = True
        Me.NcLabelTwo.Location = New System.Drawing.Point(1, 29)
        Me.NcLabelTwo.Name = "NcLabelTwo"
        Me.NcLabelTwo.Size = New System.Drawing.Size(165, 16)
        Me.NcLabelTwo.TabIndex = 1
        Me.NcLabelTwo.Text = "Current Date and Time"
        '
        'HeadingLine2
        '
        Me.HeadingLine2.LabelText = "Start Date and Time"
        Me.HeadingLine2.Location = New System.Drawing.Point(242, 70)
        Me.HeadingLine2.Name = "HeadingLine2"
        Me.HeadingLine2.Size = New System.Drawing.Size(212, 16)
        Me.HeadingLine2.TabIndex = 29
        '
        'HeadingLine1
        '
        Me.HeadingLine1.LabelText = "Observed Times"
        Me.HeadingLine1.Location = New System.Drawing.Point(4, 318)
        Me.HeadingLine1.Name = "HeadingLine1"
        Me.HeadingLine1.Size = New System.Drawing.Size(450, 16)
        Me.HeadingLine1.TabIndex = 27
        '
        'NcLabelThirteen
        '
        Me.NcLabelThirteen.AutoSize = True
        Me.NcLabelThirteen.Location = New System.Drawing.Point(239, 255)
        Me.NcLabelThirteen.Name = "NcLabelThirteen"
        Me.NcLabelThirteen.Size = New System.Drawing.Size(176, 16)
        Me.NcLabelThirteen.TabIndex = 17
        Me.NcLabelThirteen.Text = "Time since Beginning of Study"
        '
        'NcLabelFourteen
        '
        Me.NcLabelFourteen.AutoSize = True
        Me.NcLabelFourteen.Location = New System.Drawing.Point(1, 255)
        Me.NcLabelFourteen.Name = "NcLabelFourteen"
        Me.NcLabelFourteen.Size = New System.Drawing.Size(176, 16)
        Me.NcLabelFourteen.TabIndex = 15
        Me.NcLabelFourteen.Text = "Days since beginning of study"
        '
        'NcTextBoxTwelve
        '
        Me.NcTextBoxTwelve.Location = New System.Drawing.Point(4, 274)
        Me.NcTextBoxTwelve.Name = "NcTextBoxTwelve"
        Me.NcTextBoxTwelve.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxTwelve.TabIndex = 16
        Me.NcTextBoxTwelve.Tag = "FormBack"
        '
        'NcTextBoxThirteen
        '
        Me.NcTextBoxThirteen.Location = New System.Drawing.Point(242, 274)
        Me.NcTextBoxThirteen.Name = "NcTextBoxThirteen"
        Me.NcTextBoxThirteen.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxThirteen.TabIndex = 18
        Me.NcTextBoxThirteen.Tag = "FormBack"
        '
        'NcLabelTwelve
        '
        Me.NcLabelTwelve.AutoSize = True
        Me.NcLabelTwelve.Location = New System.Drawing.Point(1, 202)
        Me.NcLabelTwelve.Name = "NcLabelTwelve"
        Me.NcLabelTwelve.Size = New System.Drawing.Size(152, 16)
        Me.NcLabelTwelve.TabIndex = 11
        Me.NcLabelTwelve.Text = "Date of Study Start"
        '
        'NcLabelEleven
        '
        Me.NcLabelEleven.AutoSize = True
        Me.NcLabelEleven.Location = New System.Drawing.Point(239, 202)
        Me.NcLabelEleven.Name = "NcLabelEleven"
        Me.NcLabelEleven.Size = New System.Drawing.Size(152, 16)
        Me.NcLabelEleven.TabIndex = 13
        Me.NcLabelEleven.Text = "Time of Study Start"
        '
        'NcTextBoxTen
        '
        Me.NcTextBoxTen.Location = New System.Drawing.Point(4, 221)
        Me.NcTextBoxTen.Name = "NcTextBoxTen"
        Me.NcTextBoxTen.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxTen.TabIndex = 12
        Me.NcTextBoxTen.Tag = "FormBack"
        '
        'NcLabelTen
        '
        Me.NcLabelTen.AutoSize = True
        Me.NcLabelTen.Location = New System.Drawing.Point(1, 96)
        Me.NcLabelTen.Name = "NcLabelTen"
        Me.NcLabelTen.Size = New System.Drawing.Size(122, 16)
        Me.NcLabelTen.TabIndex = 3
        Me.NcLabelTen.Text = "Days since last contact"
        '
        'NcTextBoxEleven
        '
        Me.NcTextBoxEleven.Location = New System.Drawing.Point(242, 221)
        Me.NcTextBoxEleven.Name = "NcTextBoxEleven"
        Me.NcTextBoxEleven.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxEleven.TabIndex = 14
        Me.NcTextBoxEleven.Tag = "FormBack"
        '
        'NcLabelNine
        '
        Me.NcLabelNine.AutoSize = True
        Me.NcLabelNine.Location = New System.Drawing.Point(239, 96)
        Me.NcLabelNine.Name = "NcLabelNine"
        Me.NcLabelNine.Size = New System.Drawing.Size(122, 16)
        Me.NcLabelNine.TabIndex = 5
        Me.NcLabelNine.Text = "Other days observed"
        '
        'NcTextBoxEight
        '
        Me.NcTextBoxEight.Location = New System.Drawing.Point(4, 115)
        Me.NcTextBoxEight.Name = "NcTextBoxEight"
        Me.NcTextBoxEight.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxEight.TabIndex = 4
        Me.NcTextBoxEight.Tag = "FormBack"
        '
        'NcLabelFour
        '
        Me.NcLabelFour.AutoSize = True
        Me.NcLabelFour.Location = New System.Drawing.Point(239, 397)
        Me.NcLabelFour.Name = "NcLabelFour"
        Me.NcLabelFour.Size = New System.Drawing.Size(209, 16)
        Me.NcLabelFour.TabIndex = 25
        Me.NcLabelFour.Text = "Days elapsed in individuals time line"
        '
        'NcTextBoxNine
        '
        Me.NcTextBoxNine.Location = New System.Drawing.Point(242, 115)
        Me.NcTextBoxNine.Name = "NcTextBoxNine"
        Me.NcTextBoxNine.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxNine.TabIndex = 6
        Me.NcTextBoxNine.Tag = "FormBack"
        '
        'NcTextBoxThree
        '
        Me.NcTextBoxThree.Location = New System.Drawing.Point(242, 416)
        Me.NcTextBoxThree.Name = "NcTextBoxThree"
        Me.NcTextBoxThree.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxThree.TabIndex = 26
        Me.NcTextBoxThree.Tag = "FormBack"
        '
        'NcLabelFive
        '
        Me.NcLabelFive.AutoSize = True
        Me.NcLabelFive.Location = New System.Drawing.Point(1, 397)
        Me.NcLabelFive.Name = "NcLabelFive"
        Me.NcLabelFive.Size = New System.Drawing.Size(209, 16)
        Me.NcLabelFive.TabIndex = 23
        Me.NcLabelFive.Text = "Days elapsed in individuals time line"
        '
        'NcTextBoxFour
        '
        Me.NcTextBoxFour.Location = New System.Drawing.Point(4, 416)
        Me.NcTextBoxFour.Name = "NcTextBoxFour"
        Me.NcTextBoxFour.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxFour.TabIndex = 24
        Me.NcTextBoxFour.Tag = "FormBack"
        '
        'NcLabelSix
        '
        Me.NcLabelSix.AutoSize = True
        Me.NcLabelSix.Location = New System.Drawing.Point(239, 344)
        Me.NcLabelSix.Name = "NcLabelSix"
        Me.NcLabelSix.Size = New System.Drawing.Size(192, 16)
        Me.NcLabelSix.TabIndex = 21
        Me.NcLabelSix.Text = "Time since Beginning of Study"
        '
        'NcTextBoxFive
        '
        Me.NcTextBoxFive.Location = New System.Drawing.Point(242, 363)
        Me.NcTextBoxFive.Name = "NcTextBoxFive"
        Me.NcTextBoxFive.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxFive.TabIndex = 22
        Me.NcTextBoxFive.Tag = "FormBack"
        '
        'NcLabelEight
        '
        Me.NcLabelEight.AutoSize = True
        Me.NcLabelEight.Location = New System.Drawing.Point(1, 149)
        Me.NcLabelEight.Name = "NcLabelEight"
        Me.NcLabelEight.Size = New System.Drawing.Size(215, 16)
        Me.NcLabelEight.TabIndex = 7
        Me.NcLabelEight.Text = "Maximum number of days observed"
        '
        'NcLabelSeven
        '
        Me.NcLabelSeven.AutoSize = True
        Me.NcLabelSeven.Location = New System.Drawing.Point(239, 149)
        Me.NcLabelSeven.Name = "NcLabelSeven"
        Me.NcLabelSeven.Size = New System.Drawing.Size(215, 16)
        Me.NcLabelSeven.TabIndex = 9
        Me.NcLabelSeven.Text = "Maximum number of days observed"
        '
        'NcTextBoxSix
        '
        Me.NcTextBoxSix.Location = New System.Drawing.Point(4, 168)
        Me.NcTextBoxSix.Name = "NcTextBoxSix"
        Me.NcTextBoxSix.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxSix.TabIndex = 8
        Me.NcTextBoxSix.Tag = "FormBack"
        '
        'NcTextBoxOne
        '
        Me.NcTextBoxOne.Location = New System.Drawing.Point(172, 26)
        Me.NcTextBoxOne.Name = "NcTextBoxOne"
        Me.NcTextBoxOne.Size = New System.Drawing.Size(137, 24)
        Me.NcTextBoxOne.TabIndex = 2
        Me.NcTextBoxOne.Tag = "FormBack"
        '
        'NcTextBoxSeven
        '
        Me.NcTextBoxSeven.Location = New System.Drawing.Point(242, 168)
        Me.NcTextBoxSeven.Name = "NcTextBoxSeven"
        Me.NcTextBoxSeven.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxSeven.TabIndex = 10
        Me.NcTextBoxSeven.Tag = "FormBack"
        '
        'NcLabelThree
        '
        Me.NcLabelThree.AutoSize = True
        Me.NcLabelThree.Location = New System.Drawing.Point(1, 344)
        Me.NcLabelThree.Name = "NcLabelThree"
        Me.NcLabelThree.Size = New System.Drawing.Size(192, 16)
        Me.NcLabelThree.TabIndex = 19
        Me.NcLabelThree.Text = "Reference study time (if different)"
        '
        'NcTextBoxTwo
        '
        Me.NcTextBoxTwo.Location = New System.Drawing.Point(4, 363)
        Me.NcTextBoxTwo.Name = "NcTextBoxTwo"
        Me.NcTextBoxTwo.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxTwo.TabIndex = 20
        Me.NcTextBoxTwo.Tag = "FormBack"
        '
        'NcPanelFive
        '
        Me.NcPanelFive.Dock = System.Windows.Forms.DockStyle.Top
        Me.NcPanelFive.Location = New System.Drawing.Point(5, 116)
        Me.NcPanelFive.Name = "NcPanelFive"
        Me.NcPanelFive.Size = New System.Drawing.Size(480, 5)
        Me.NcPanelFive.TabIndex = 14
        '
        'BlueBorderPanelFour
        '
        Me.BlueBorderPanelFour.Controls.Add(Me.NcPanelSix)
        Me.BlueBorderPanelFour.Dock = System.Windows.Forms.DockStyle.Top
        Me.BlueBorderPanelFour.Location = New System.Drawing.Point(5, 5)
        Me.BlueBorderPanelFour.Name = "BlueBorderPanelFour"
        Me.BlueBorderPanelFour.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanelFour.Size = New System.Drawing.Size(480, 111)
        Me.BlueBorderPanelFour.TabIndex = 1
        '
        'NcPanelSix
        '
        Me.NcPanelSix.BackColor = System.Drawing.Color.White
        Me.NcPanelSix.Controls.Add(Me.HeadingUnderlinePanelTwo)
        Me.NcPanelSix.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NcPanelSix.Location = New System.Drawing.Point(1, 1)
        Me.NcPanelSix.Name = "NcPanelSix"
        Me.NcPanelSix.Padding = New System.Windows.Forms.Padding(10)
        Me.NcPanelSix.Size = New System.Drawing.Size(478, 109)
        Me.NcPanelSix.TabIndex = 0
        '
        'HeadingUnderlinePanelTwo
        '
        Me.HeadingUnderlinePanelTwo.Controls.Add(Me.NcLabelOne)
        Me.HeadingUnderlinePanelTwo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeadingUnderlinePanelTwo.LabelText = "Study Labels"
        Me.HeadingUnderlinePanelTwo.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderlinePanelTwo.Name = "HeadingUnderlinePanelTwo"
        Me.HeadingUnderlinePanelTwo.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.HeadingUnderlinePanelTwo.Size = New System.Drawing.Size(458, 89)
        Me.HeadingUnderlinePanelTwo.TabIndex = 1
        '
        'NcLabelOne
        '
        Me.NcLabelOne.Location = New System.Drawing.Point(8, 29)
        Me.NcLabelOne.Name = "NcLabelOne"
        Me.NcLabelOne.Size = New System.Drawing.Size(446, 55)
        Me.NcLabelOne.TabIndex = 1
        Me.NcLabelOne.Text = resources.GetString("PanelIntroduction.Text")
        '
        'TabPageTwo
        '
        Me.TabPageTwo.Controls.Add(Me.BlueBorderPanelFive)
        Me.TabPageTwo.Controls.Add(Me.PanelAdvance)
        Me.TabPageTwo.Controls.Add(Me.PanelAdvanceBack)
        Me.TabPageTwo.Location = New System.Drawing.Point(4, 25)
        Me.TabPageTwo.Name = "TabPageTwo"
        Me.TabPageTwo.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPageTwo.Size = New System.Drawing.Size(490, 651)
        Me.TabPageTwo.TabIndex = 4
        Me.TabPageTwo.Text = "Starting Event"
        Me.TabPageTwo.UseVisualStyleBackColor = True
        '
        'BlueBorderPanelFive
        '
        Me.BlueBorderPanelFive.Controls.Add(Me.NcPanelSeven)
        Me.BlueBorderPanelFive.Location = New System.Drawing.Point(5, 121)
        Me.BlueBorderPanelFive.Name = "BlueBorderPanelFive"
        Me.BlueBorderPanelFive.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanelFive.Size = New System.Drawing.Size(480, 525)
        Me.BlueBorderPanelFive.TabIndex = 16
        '
        'NcPanelSeven
        '
        Me.NcPanelSeven.BackColor = System.Drawing.Color.White
        Me.NcPanelSeven.Controls.Add(Me.HeadingUnderlinePanelThree)
        Me.NcPanelSeven.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NcPanelSeven.Location = New System.Drawing.Point(1, 1)
        Me.NcPanelSeven.Name = "NcPanelSeven"
        Me.NcPanelSeven.Padding = New System.Windows.Forms.Padding(10)
        Me.NcPanelSeven.Size = New System.Drawing.Size(478, 523)
        Me.NcPanelSeven.TabIndex = 0
        '
        'HeadingUnderlinePanelThree
        '
        Me.HeadingUnderlinePanelThree.Controls.Add(Me.LabelStartEvent)
        Me.HeadingUnderlinePanelThree.Controls.Add(Me.NcLabelFifteen)
        Me.HeadingUnderlinePanelThree.Controls.Add(Me.NcTextBoxFourteen)
        Me.HeadingUnderlinePanelThree.Controls.Add(Me.NcLabelSixteen)
        Me.HeadingUnderlinePanelThree.Controls.Add(Me.ButtonSurvive)
        Me.HeadingUnderlinePanelThree.Controls.Add(Me.NcTextBoxFifteen)
        Me.HeadingUnderlinePanelThree.Controls.Add(Me.NcLabelSeventeen)
        Me.HeadingUnderlinePanelThree.Controls.Add(Me.TextBoxStartDate)
        Me.HeadingUnderlinePanelThree.Controls.Add(Me.LabelStartEventTime)
        Me.HeadingUnderlinePanelThree.Controls.Add(Me.TextBoxStartTime)
        Me.HeadingUnderlinePanelThree.Controls.Add(Me.TextBoxStartEvent1)
        Me.HeadingUnderlinePanelThree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HeadingUnderlinePanelThree.LabelText = "StartingEvent"
        Me.HeadingUnderlinePanelThree.Location = New System.Drawing.Point(10, 10)
        Me.HeadingUnderlinePanelThree.Name = "HeadingUnderlinePanelThree"
        Me.HeadingUnderlinePanelThree.Padding = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.HeadingUnderlinePanelThree.Size = New System.Drawing.Size(458, 503)
        Me.HeadingUnderlinePanelThree.TabIndex = 2
        '
        'LabelStartEvent
        '
        Me.LabelStartEvent.AutoSize = True
        Me.LabelStartEvent.Location = New System.Drawing.Point(1, 29)
        Me.LabelStartEvent.Name = "LabelStartEvent"
        Me.LabelStartEvent.Size = New System.Drawing.Size(299, 16)
        Me.LabelStartEvent.TabIndex = 1
        Me.LabelStartEvent.Text = "Beginning Event (at least one of these is required)"
        '
        'NcLabelFifteen
        '
        Me.NcLabelFifteen.AutoSize = True
        Me.NcLabelFifteen.Location = New System.Drawing.Point(239, 119)
        Me.NcLabelFifteen.Name = "NcLabelFifteen"
        Me.NcLabelFifteen.Size = New System.Drawing.Size(149, 16)
        Me.NcLabelFifteen.TabIndex = 9
        Me.NcLabelFifteen.Text = ""
        '
        'NcTextBoxFourteen
        '
        Me.NcTextBoxFourteen.Location = New System.Drawing.Point(242, 138)
        Me.NcTextBoxFourteen.Name = "NcTextBoxFourteen"
        Me.NcTextBoxFourteen.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxFourteen.TabIndex = 10
        Me.NcTextBoxFourteen.Tag = "FormBack"
        '
        'NcLabelSixteen
        '
        Me.NcLabelSixteen.AutoSize = True
        Me.NcLabelSixteen.Location = New System.Drawing.Point(1, 119)
        Me.NcLabelSixteen.Name = "NcLabelSixteen"
        Me.NcLabelSixteen.Size = New System.Drawing.Size(149, 16)
        Me.NcLabelSixteen.TabIndex = 7
        Me.NcLabelSixteen.Text = ""
        '
        'ButtonSurvive
        '
        Me.ButtonSurvive.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonSurvive.Location = New System.Drawing.Point(3, 187)
        Me.ButtonSurvive.Margin = New System.Windows.Forms.Padding(5)
        Me.ButtonSurvive.Name = "ButtonSurvive"
        Me.ButtonSurvive.Size = New System.Drawing.Size(91, 35)
        Me.ButtonSurvive.TabIndex = 40
        Me.ButtonSurvive.Tag = "FormBack"
        Me.ButtonSurvive.Text = "stop watch"
        Me.ToolTipMain.SetToolTip(Me.ButtonSurvive, "Command to stop the stopwatch. Also freeze the number of days survived by setting " &
                "it equal to how many days survived until now.")
        Me.ButtonSurvive.UseVisualStyleBackColor = True
        '
        'NcTextBoxFifteen
        '
        Me.NcTextBoxFifteen.Location = New System.Drawing.Point(4, 138)
        Me.NcTextBoxFifteen.Name = "NcTextBoxFifteen"
        Me.NcTextBoxFifteen.Size = New System.Drawing.Size(212, 24)
        Me.NcTextBoxFifteen.TabIndex = 8
        Me.NcTextBoxFifteen.Tag = "FormBack"
        '
        'NcLabelSeventeen
        '
        Me.NcLabelSeventeen.AutoSize = True
        Me.NcLabelSeventeen.Location = New System.Drawing.Point(239, 70)
        Me.NcLabelSeventeen.Name = "NcLabelSeventeen"
        Me.NcLabelSeventeen.Size = New System.Drawing.Size(182, 16)
        Me.NcLabelSeventeen.TabIndex = 5
        Me.NcLabelSeventeen.Text = "Date of Beginning of Study"
        '
        'TextBoxStartDate
        '
        Me.TextBoxStartDate.Location = New System.Drawing.Point(242, 89)
        Me.TextBoxStartDate.Name = "TextBoxStartDate"
        Me.TextBoxStartDate.Size = New System.Drawing.Size(212, 24)
        Me.TextBoxStartDate.TabIndex = 6
        Me.TextBoxStartDate.Tag = "FormBack"
        '
        'LabelStartEventTime
        '
        Me.LabelStartEventTime.AutoSize = True
        Me.LabelStartEventTime.Location = New System.Drawing.Point(1, 70)
        Me.LabelStartEventTime.Name = "LabelStartEventTime"
        Me.LabelStartEventTime.Size = New System.Drawing.Size(182, 16)
        Me.LabelStartEventTime.TabIndex = 3
        Me.LabelStartEventTime.Text = ""
        '
        'TextBoxStartTime
        '
        Me.TextBoxStartTime.Location = New System.Drawing.Point(4, 89)
        Me.TextBoxStartTime.Name = "TextBoxStartTime"
        Me.TextBoxStartTime.Size = New System.Drawing.Size(212, 24)
        Me.TextBoxStartTime.TabIndex = 4
        Me.TextBoxStartTime.Tag = "FormBack"
        '
        'TextBoxStartEvent1
        '
        Me.TextBoxStartEvent1.Location = New System.Drawing.Point(306, 26)
        Me.TextBoxStartEvent1.Name = "TextBoxStartEvent1"
        Me.TextBoxStartEvent1.Size = New System.Drawing.Size(50, 24)
        Me.TextBoxStartEvent1.TabIndex = 2
        Me.TextBoxStartEvent1.Tag = "FormBack"
        '
        'PanelAdvance
        '
        Me.PanelAdvance.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelAdvance.Location = New System.Drawing.Point(5, 116)
        Me.PanelAdvance.Name = "PanelAdvance"
        Me.PanelAdvance.Size = New System.Drawing.Size(480, 5)
        Me.PanelAdvance.TabIndex = 17
        '
        'PanelAdvanceBack
        '
        Me.PanelAdvanceBack.Controls.Add(Me.PanelAdvance2)
        Me.PanelAdvanceBack.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelAdvanceBack.Location = New System.Drawing.Point(5, 5)
        Me.PanelAdvanceBack.Name = "PanelAdvanceBack"
        Me.PanelAdvanceBack.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelAdvanceBack.Size = New System.Drawing.Size(480, 111)
        Me.PanelAdvanceBack.TabIndex = 15
        '
        'PanelAdvance2
        '
        Me.PanelAdvance2.BackColor = System.Drawing.Color.White
        Me.PanelAdvance2.Controls.Add(Me.PanelAdvance3)
        Me.PanelAdvance2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelAdvance2.Location = New System.Drawing.Point(1, 1)
        Me.PanelAdvance2.Name = "PanelAdvance2"
        Me.PanelAdvance2.Padding = New System.Windows.Forms.Padding(10)
        Me.PanelAdvance2.Size = New System.Drawing.Size(478, 109)
        Me.PanelAdvance2.TabIndex = 0
        '
        'PanelAdvance3
        '
        Me.PanelAdvance3.Controls.Add(Me.LabelStartTime)
        Me.PanelAdvance3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelAdvance3.LabelText = "Study Labels"
        Me.PanelAdvance3.Location = New System.Drawing.Point(10, 10)
        Me.PanelAdvance3.Name = "PanelAdvance3"
        Me.PanelAdvance3.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.PanelAdvance3.Size = New System.Drawing.Size(458, 89)
        Me.PanelAdvance3.TabIndex = 1
        '
        'LabelStartTime
        '
        Me.LabelStartTime.Location = New System.Drawing.Point(8, 29)
        Me.LabelStartTime.Name = "LabelStartTime"
        Me.LabelStartTime.Size = New System.Drawing.Size(446, 55)
        Me.LabelStartTime.TabIndex = 1
        Me.LabelStartTime.Text = resources.GetString("LabelStartTime.Text")
        '
        'BlueBorderPanelTwo
        '
        Me.BlueBorderPanelTwo.Controls.Add(Me.PanelLastContactInfoBack)
        Me.BlueBorderPanelTwo.Location = New System.Drawing.Point(0, 0)
        Me.BlueBorderPanelTwo.Name = "BlueBorderPanelTwo"
        Me.BlueBorderPanelTwo.Padding = New System.Windows.Forms.Padding(1)
        Me.BlueBorderPanelTwo.Size = New System.Drawing.Size(219, 702)
        Me.BlueBorderPanelTwo.TabIndex = 3
        '
        'PanelLastContactInfoBack
        '
        Me.PanelLastContactInfoBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.PanelLastContactInfoBack.Controls.Add(Me.RichTextBoxLastContactNote)
        Me.PanelLastContactInfoBack.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelLastContactInfoBack.Location = New System.Drawing.Point(1, 1)
        Me.PanelLastContactInfoBack.Name = "PanelLastContactInfoBack"
        Me.PanelLastContactInfoBack.Padding = New System.Windows.Forms.Padding(5)
        Me.PanelLastContactInfoBack.Size = New System.Drawing.Size(217, 700)
        Me.PanelLastContactInfoBack.TabIndex = 5
        '
        'RichTextBoxLastContactNote
        '
        Me.RichTextBoxLastContactNote.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.RichTextBoxLastContactNote.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RichTextBoxLastContactNote.DetectUrls = False
        Me.RichTextBoxLastContactNote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBoxLastContactNote.Location = New System.Drawing.Point(5, 5)
        Me.RichTextBoxLastContactNote.Name = "RichTextBoxLastContactNote"
        Me.RichTextBoxLastContactNote.ReadOnly = True
        Me.RichTextBoxLastContactNote.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.RichTextBoxLastContactNote.Size = New System.Drawing.Size(207, 690)
        Me.RichTextBoxLastContactNote.TabIndex = 0
        Me.RichTextBoxLastContactNote.TabStop = False
        Me.RichTextBoxLastContactNote.Text = ""
        '
        'NcPanelOne
        '
        Me.NcPanelOne.Controls.Add(Me.ButtonSurviveLastContact)
        Me.NcPanelOne.Controls.Add(Me.NcButton)
        Me.NcPanelOne.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.NcPanelOne.Location = New System.Drawing.Point(5, 730)
        Me.NcPanelOne.Name = "NcPanelOne"
        Me.NcPanelOne.Size = New System.Drawing.Size(744, 45)
        Me.NcPanelOne.TabIndex = 1
        '
        'ButtonSurviveLastContact
        '
        Me.ButtonSurviveLastContact.BackColor = System.Drawing.Color.Transparent
        Me.ButtonSurviveLastContact.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonSurviveLastContact.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonSurviveLastContact.FlatAppearance.BorderSize = 0
        Me.ButtonSurviveLastContact.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonSurviveLastContact.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonSurviveLastContact.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSurviveLastContact.Image = Global.Reporting.ImageResources.Procs_Favorites_Add
        Me.ButtonSurviveLastContact.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ButtonSurviveLastContact.Location = New System.Drawing.Point(0, 5)
        Me.ButtonSurviveLastContact.Name = "ButtonSurviveLastContact"
        Me.ButtonSurviveLastContact.Size = New System.Drawing.Size(155, 35)
        Me.ButtonSurviveLastContact.TabIndex = 0
        Me.ButtonSurviveLastContact.Tag = ""
        Me.ButtonSurviveLastContact.Text = "Last Contact"
        Me.ButtonSurviveLastContact.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTipMain.SetToolTip(Me.ButtonSurviveLastContact, "Save latest follow-up info to event change list (also see last button on bottom o" &
                "f side status bar).")
        Me.ButtonSurviveLastContact.UseVisualStyleBackColor = True
        '
        'NcButton
        '
        Me.NcButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NcButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.NcButton.Location = New System.Drawing.Point(644, 5)
        Me.NcButton.Margin = New System.Windows.Forms.Padding(5)
        Me.NcButton.Name = "NcButton"
        Me.NcButton.Size = New System.Drawing.Size(100, 35)
        Me.NcButton.TabIndex = 3
        Me.NcButton.Tag = "This help file could be updated"
        Me.NcButton.Text = "Next"
        Me.NcButton.UseVisualStyleBackColor = True
        '
        'PanelStudyHelp
        '
        Me.PanelStudyHelp.Controls.Add(Me.ButtonSurviveHelpSmall)
        Me.PanelStudyHelp.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelStudyHelp.Location = New System.Drawing.Point(5, 0)
        Me.PanelStudyHelp.Name = "PanelStudyHelp"
        Me.PanelStudyHelp.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.PanelStudyHelp.Size = New System.Drawing.Size(744, 28)
        Me.PanelStudyHelp.TabIndex = 503
        '
        'ButtonSurviveHelpSmall
        '
        Me.ButtonSurviveHelpSmall.BackColor = System.Drawing.Color.Transparent
        Me.ButtonSurviveHelpSmall.Dock = System.Windows.Forms.DockStyle.Right
        Me.ButtonSurviveHelpSmall.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ButtonSurviveHelpSmall.FlatAppearance.BorderSize = 0
        Me.ButtonSurviveHelpSmall.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.ButtonSurviveHelpSmall.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.ButtonSurviveHelpSmall.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ButtonSurviveHelpSmall.Image = Global.Reporting.ImageResources.Help_Small
        Me.ButtonSurviveHelpSmall.Location = New System.Drawing.Point(718, 1)
        Me.ButtonSurviveHelpSmall.Name = "ButtonSurviveHelpSmall"
        Me.ButtonSurviveHelpSmall.Size = New System.Drawing.Size(26, 26)
        Me.ButtonSurviveHelpSmall.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.ButtonSurviveHelpSmall, "Click to access the helpfile PDF for more information about " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the Survive.")
        Me.ButtonSurviveHelpSmall.UseVisualStyleBackColor = True
        '
        'SurviveFrm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.NcButton
        Me.ClientSize = New System.Drawing.Size(754, 775)
        Me.Controls.Add(Me.FormBackPanel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SurviveFrm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Survive"
        Me.FormBackPanel.ResumeLayout(False)
        Me.MainSplitContainer.Panel1.ResumeLayout(False)
        Me.MainSplitContainer.Panel2.ResumeLayout(False)
        Me.MainSplitContainer.ResumeLayout(False)
        Me.BlueBorderPanelOne.ResumeLayout(False)
        Me.NcPanelTwo.ResumeLayout(False)
        Me.NcPanelThree.ResumeLayout(False)
        Me.NcTabControl.ResumeLayout(False)
        Me.TabPageOne.ResumeLayout(False)
        Me.BlueBorderPanelThree.ResumeLayout(False)
        Me.NcPanelFour.ResumeLayout(False)
        Me.HeadingUnderlinePanelOne.ResumeLayout(False)
        Me.HeadingUnderlinePanelOne.PerformLayout()
        Me.BlueBorderPanelFour.ResumeLayout(False)
        Me.NcPanelSix.ResumeLayout(False)
        Me.HeadingUnderlinePanelTwo.ResumeLayout(False)
        Me.HeadingUnderlinePanelTwo.PerformLayout()
        Me.TabPageTwo.ResumeLayout(False)
        Me.BlueBorderPanelFive.ResumeLayout(False)
        Me.NcPanelSeven.ResumeLayout(False)
        Me.HeadingUnderlinePanelThree.ResumeLayout(False)
        Me.HeadingUnderlinePanelThree.PerformLayout()
        Me.PanelAdvanceBack.ResumeLayout(False)
        Me.PanelAdvance2.ResumeLayout(False)
        Me.PanelAdvance3.ResumeLayout(False)
        Me.PanelAdvance3.PerformLayout()
        Me.BlueBorderPanelTwo.ResumeLayout(False)
        Me.PanelLastContactInfoBack.ResumeLayout(False)
        Me.NcPanelOne.ResumeLayout(False)
        Me.PanelStudyHelp.ResumeLayout(False)
        '
        'Btn_AddtoFav
        '
        Me.Btn_AddtoFav.Name = "Btn_AddtoFav"
        Me.Controls.Add(Me.Btn_AddtoFav)
        '
        'Btn_Help
        '
        Me.Btn_Help.Name = "Btn_Help"
        Me.Controls.Add(Me.Btn_Help)
        '
        'NcTextBoxSixteen
        '
        Me.NcTextBoxSixteen.Name = "NcTextBoxSixteen"
        Me.Controls.Add(Me.NcTextBoxSixteen)
        '
        'NcTextBoxSeventeen
        '
        Me.NcTextBoxSeventeen.Name = "NcTextBoxSeventeen"
        Me.Controls.Add(Me.NcTextBoxSeventeen)
        '
        'NcTextBoxEighteen
        '
        Me.NcTextBoxEighteen.Name = "NcTextBoxEighteen"
        Me.Controls.Add(Me.NcTextBoxEighteen)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FormBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents MainSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents BlueBorderPanelOne As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanelTwo As RenlevoControls.PanelNC
    Friend WithEvents NcPanelThree As RenlevoControls.PanelNC
    Friend WithEvents NcTabControl As RenlevoControls.TabControlNC
    Friend WithEvents TabPageOne As System.Windows.Forms.TabPage
    Friend WithEvents BlueBorderPanelThree As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanelFour As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlinePanelOne As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents ButtonStudyResetStartTime As RenlevoControls.ButtonNC
    Friend WithEvents NcLabelTwo As RenlevoControls.LabelNC
    Friend WithEvents NcLabelThirteen As RenlevoControls.LabelNC
    Friend WithEvents NcLabelFourteen As RenlevoControls.LabelNC
    Friend WithEvents NcTextBoxTwelve As RenlevoControls.TextBoxNC
    Friend WithEvents NcTextBoxThirteen As RenlevoControls.TextBoxNC
    Friend WithEvents NcLabelTwelve As RenlevoControls.LabelNC
    Friend WithEvents NcLabelEleven As RenlevoControls.LabelNC
    Friend WithEvents NcTextBoxTen As RenlevoControls.TextBoxNC
    Friend WithEvents NcLabelTen As RenlevoControls.LabelNC
    Friend WithEvents NcTextBoxEleven As RenlevoControls.TextBoxNC
    Friend WithEvents NcLabelNine As RenlevoControls.LabelNC
    Friend WithEvents NcTextBoxEight As RenlevoControls.TextBoxNC
    Friend WithEvents NcLabelFour As RenlevoControls.LabelNC
    Friend WithEvents NcTextBoxNine As RenlevoControls.TextBoxNC
    Friend WithEvents NcTextBoxThree As RenlevoControls.TextBoxNC
    Friend WithEvents NcLabelFive As RenlevoControls.LabelNC
    Friend WithEvents NcTextBoxFour As RenlevoControls.TextBoxNC
    Friend WithEvents NcLabelSix As RenlevoControls.LabelNC
    Friend WithEvents NcTextBoxFive As RenlevoControls.TextBoxNC
    Friend WithEvents NcLabelEight As RenlevoControls.LabelNC
    Friend WithEvents NcLabelSeven As RenlevoControls.LabelNC
    Friend WithEvents NcTextBoxSix As RenlevoControls.TextBoxNC
    Friend WithEvents NcTextBoxOne As RenlevoControls.TextBoxNC
    Friend WithEvents NcTextBoxSeven As RenlevoControls.TextBoxNC
    Friend WithEvents NcLabelThree As RenlevoControls.LabelNC
    Friend WithEvents NcTextBoxTwo As RenlevoControls.TextBoxNC
    Friend WithEvents NcPanelFive As RenlevoControls.PanelNC
    Friend WithEvents BlueBorderPanelFour As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanelSix As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlinePanelTwo As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents NcLabelOne As RenlevoControls.LabelNC
    Friend WithEvents TabPageTwo As System.Windows.Forms.TabPage
    Friend WithEvents BlueBorderPanelFive As RenlevoControls.PanelBlueBorder
    Friend WithEvents NcPanelSeven As RenlevoControls.PanelNC
    Friend WithEvents HeadingUnderlinePanelThree As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents LabelStartEvent As RenlevoControls.LabelNC
    Friend WithEvents NcLabelFifteen As RenlevoControls.LabelNC
    Friend WithEvents NcTextBoxFourteen As RenlevoControls.TextBoxNC
    Friend WithEvents NcLabelSixteen As RenlevoControls.LabelNC
    Friend WithEvents ButtonSurvive As RenlevoControls.ButtonNC
    Friend WithEvents NcTextBoxFifteen As RenlevoControls.TextBoxNC
    Friend WithEvents NcLabelSeventeen As RenlevoControls.LabelNC
    Friend WithEvents TextBoxStartDate As RenlevoControls.TextBoxNC
    Friend WithEvents LabelStartEventTime As RenlevoControls.LabelNC
    Friend WithEvents TextBoxStartTime As RenlevoControls.TextBoxNC
    Friend WithEvents TextBoxStartEvent1 As RenlevoControls.TextBoxNC
    Friend WithEvents PanelAdvance As RenlevoControls.PanelNC
    Friend WithEvents PanelAdvanceBack As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelAdvance2 As RenlevoControls.PanelNC
    Friend WithEvents PanelAdvance3 As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents LabelStartTime As RenlevoControls.LabelNC
    Friend WithEvents BlueBorderPanelTwo As RenlevoControls.PanelBlueBorder
    Friend WithEvents PanelLastContactInfoBack As RenlevoControls.PanelNC
    Friend WithEvents RichTextBoxLastContactNote As System.Windows.Forms.RichTextBox
    Friend WithEvents NcPanelOne As RenlevoControls.PanelNC
    Friend WithEvents ButtonSurviveLastContact As RenlevoControls.ButtonOrange
    Friend WithEvents NcButton As RenlevoControls.ButtonNC
    Friend WithEvents PanelStudyHelp As RenlevoControls.PanelNC
    Friend WithEvents ButtonSurviveHelpSmall As RenlevoControls.ButtonOrange
    Friend WithEvents ToolTipMain As RenlevoControls.ToolTipNC

End Class
End Namespace
