Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ValuesFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents panelFormBack1 As PanelFormBack
    Friend WithEvents panelBlueBorder1 As PanelBlueBorder
    Friend WithEvents timer1 As Timer
    Friend WithEvents headingUnderline1 As HeadingUnderline
    Friend WithEvents tabControlNC1 As TabControlNC
    Friend WithEvents tabPage1 As TabPage
    Friend WithEvents tabPage2 As TabPage
    Friend WithEvents panelNC2 As PanelNC
    Friend WithEvents panelNC3 As PanelNC
    Friend WithEvents tabPage3 As TabPage
    Friend WithEvents panelNC4 As PanelNC
    Friend WithEvents tabPage4 As TabPage
    Friend WithEvents panelNC5 As PanelNC
    Friend WithEvents tabPage5 As TabPage
    Friend WithEvents panelNC6 As PanelNC
    Friend WithEvents panelNC7 As PanelNC
    Friend WithEvents panelNC8 As PanelNC
    Friend WithEvents panelNC9 As PanelNC
    Friend WithEvents headingUnderline3 As HeadingUnderline
    Friend WithEvents panelNC10 As PanelNC
    Friend WithEvents btnChangeAll As DropDownButton
    Friend WithEvents splitContainer1 As SplitContainer
    Friend WithEvents panelBlueBorder3 As PanelBlueBorder
    Friend WithEvents panelNC17 As PanelNC
    Friend WithEvents richTextBoxNotes As RichTextBox
    Friend WithEvents panel001 As PanelNC
    Friend WithEvents label7 As Label
    Friend WithEvents panelNC15 As PanelNC
    Friend WithEvents label11 As Label
    Friend WithEvents panelNC13 As PanelNC
    Friend WithEvents label10 As Label
    Friend WithEvents panelNC11 As PanelNC
    Friend WithEvents label9 As Label
    Friend WithEvents panelNC20 As PanelNC
    Friend WithEvents label13 As Label
    Friend WithEvents panelNC22 As PanelNC
    Friend WithEvents label14 As Label
    Friend WithEvents panelNC24 As PanelNC
    Friend WithEvents label15 As Label
    Friend WithEvents panelNC26 As PanelNC
    Friend WithEvents label16 As Label
    Friend WithEvents panelNC28 As PanelNC
    Friend WithEvents label17 As Label
    Friend WithEvents panelNC18 As PanelNC
    Friend WithEvents label12 As Label
    Friend WithEvents panelNC30 As PanelNC
    Friend WithEvents label18 As Label
    Friend WithEvents panelNC32 As PanelNC
    Friend WithEvents label20 As Label
    Friend WithEvents panelNC34 As PanelNC
    Friend WithEvents label21 As Label
    Friend WithEvents panelNC36 As PanelNC
    Friend WithEvents label22 As Label

    Friend WithEvents RefreshTimer As System.Windows.Forms.Timer
    Friend WithEvents InnerPanel4 As RenlevoControls.PanelNC
    Friend WithEvents InnerPanel3 As RenlevoControls.PanelNC
    Friend WithEvents ExpandButton As RenlevoControls.DropDownButtonOrange
    Friend WithEvents MainSplitContainer As RenlevoControls.SplitContainerNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox182 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox16 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox192 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox152 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox20 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox17 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox142 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox122 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox402 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox382 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox362 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox342 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox332 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox302 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox28 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox26 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox252 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox37 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox392 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox352 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox31 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox292 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox272 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox242 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox212 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox202 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox19 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox18 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox162 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox112 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox09 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox07 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox04 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox03 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox06 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox21 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox172 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox132 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox102 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox08 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox05 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox02 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox40 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox38 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox36 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox34 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox322 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox282 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox27 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox232 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox25 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox372 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox39 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox35 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox312 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox41 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox29 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox262 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox222 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox52 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox51 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox50 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox49 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox48 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox47 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox46 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox45 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox44 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox54 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox53 As RenlevoControls.SpinBoxNC

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.headingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.tabControlNC1 = New RenlevoControls.TabControlNC()
        Me.headingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.SpinBoxNC98 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC95 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC92 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC94 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC97 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC96 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC93 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC0 = New RenlevoControls.SpinBoxNC()
        Me.Radio_MultiColors = New RenlevoControls.RadioButtonNC()
        Me.Radio_SingleColor = New RenlevoControls.RadioButtonNC()
        Me.RefreshTimer = New System.Windows.Forms.Timer()
        Me.InnerPanel4 = New RenlevoControls.PanelNC()
        Me.InnerPanel3 = New RenlevoControls.PanelNC()
        Me.ExpandButton = New RenlevoControls.DropDownButtonOrange()
        Me.MainSplitContainer = New RenlevoControls.SplitContainerNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox182 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox192 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox152 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox20 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox17 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox142 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox122 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox402 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox382 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox362 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox342 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox332 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox302 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox28 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox26 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox252 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox37 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox392 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox352 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox31 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox292 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox272 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox242 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox212 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox202 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox19 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox18 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox162 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox112 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox09 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox07 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox06 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox21 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox172 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox132 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox102 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox08 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox05 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox40 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox38 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox36 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox34 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox322 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox30 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox282 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox27 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox232 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox25 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox372 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox39 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox35 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox312 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox41 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox29 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox262 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox222 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox51 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox50 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox49 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox48 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox47 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox46 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox45 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox44 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox54 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox53 = New RenlevoControls.SpinBoxNC()
        Me.SuspendLayout()
        '
        'SpinBoxNC98
        '
        Me.SpinBoxNC98.Name = "SpinBoxNC98"
        Me.SpinBoxNC98.Location = New System.Drawing.Point(10, 10)
        Me.Controls.Add(Me.SpinBoxNC98)
        '
        'SpinBoxNC95
        '
        Me.SpinBoxNC95.Name = "SpinBoxNC95"
        Me.SpinBoxNC95.Location = New System.Drawing.Point(10, 40)
        Me.Controls.Add(Me.SpinBoxNC95)
        '
        'SpinBoxNC92
        '
        Me.SpinBoxNC92.Name = "SpinBoxNC92"
        Me.SpinBoxNC92.Location = New System.Drawing.Point(10, 70)
        Me.Controls.Add(Me.SpinBoxNC92)
        '
        'SpinBoxNC94
        '
        Me.SpinBoxNC94.Name = "SpinBoxNC94"
        Me.SpinBoxNC94.Location = New System.Drawing.Point(10, 100)
        Me.Controls.Add(Me.SpinBoxNC94)
        '
        'SpinBoxNC97
        '
        Me.SpinBoxNC97.Name = "SpinBoxNC97"
        Me.SpinBoxNC97.Location = New System.Drawing.Point(10, 130)
        Me.Controls.Add(Me.SpinBoxNC97)
        '
        'SpinBoxNC96
        '
        Me.SpinBoxNC96.Name = "SpinBoxNC96"
        Me.SpinBoxNC96.Location = New System.Drawing.Point(10, 160)
        Me.Controls.Add(Me.SpinBoxNC96)
        '
        'SpinBoxNC93
        '
        Me.SpinBoxNC93.Name = "SpinBoxNC93"
        Me.SpinBoxNC93.Location = New System.Drawing.Point(10, 190)
        Me.Controls.Add(Me.SpinBoxNC93)
        '
        'SpinBoxNC0
        '
        Me.SpinBoxNC0.Name = "SpinBoxNC0"
        Me.SpinBoxNC0.Location = New System.Drawing.Point(10, 220)
        Me.Controls.Add(Me.SpinBoxNC0)
        '
        'Radio_MultiColors
        '
        Me.Radio_MultiColors.Name = "Radio_MultiColors"
        Me.Radio_MultiColors.Location = New System.Drawing.Point(10, 250)
        Me.Controls.Add(Me.Radio_MultiColors)
        '
        'Radio_SingleColor
        '
        Me.Radio_SingleColor.Name = "Radio_SingleColor"
        Me.Radio_SingleColor.Location = New System.Drawing.Point(10, 280)
        Me.Controls.Add(Me.Radio_SingleColor)
        '
        '
        'RefreshTimer
        '
        'InnerPanel4
        '
        Me.InnerPanel4.Name = "InnerPanel4"
        Me.InnerPanel4.Location = New System.Drawing.Point(10, 310)
        Me.Controls.Add(Me.InnerPanel4)
        '
        'InnerPanel3
        '
        Me.InnerPanel3.Name = "InnerPanel3"
        Me.InnerPanel3.Location = New System.Drawing.Point(10, 340)
        Me.Controls.Add(Me.InnerPanel3)
        '
        'ExpandButton
        '
        Me.ExpandButton.Name = "ExpandButton"
        Me.ExpandButton.Location = New System.Drawing.Point(10, 370)
        Me.Controls.Add(Me.ExpandButton)
        '
        'MainSplitContainer
        '
        Me.MainSplitContainer.Name = "MainSplitContainer"
        Me.MainSplitContainer.Location = New System.Drawing.Point(10, 400)
        Me.Controls.Add(Me.MainSplitContainer)
        '
        'SpinBox3
        '
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox3.Location = New System.Drawing.Point(10, 430)
        Me.Controls.Add(Me.SpinBox3)
        '
        'SpinBox2
        '
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox2.Location = New System.Drawing.Point(10, 460)
        Me.Controls.Add(Me.SpinBox2)
        '
        'SpinBox5
        '
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox5.Location = New System.Drawing.Point(10, 490)
        Me.Controls.Add(Me.SpinBox5)
        '
        'SpinBox6
        '
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox6.Location = New System.Drawing.Point(10, 520)
        Me.Controls.Add(Me.SpinBox6)
        '
        'SpinBox182
        '
        Me.SpinBox182.Name = "SpinBox182"
        Me.SpinBox182.Location = New System.Drawing.Point(10, 550)
        Me.Controls.Add(Me.SpinBox182)
        '
        'SpinBox16
        '
        Me.SpinBox16.Name = "SpinBox16"
        Me.SpinBox16.Location = New System.Drawing.Point(10, 580)
        Me.Controls.Add(Me.SpinBox16)
        '
        'SpinBox13
        '
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox13.Location = New System.Drawing.Point(160, 10)
        Me.Controls.Add(Me.SpinBox13)
        '
        'SpinBox11
        '
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox11.Location = New System.Drawing.Point(160, 40)
        Me.Controls.Add(Me.SpinBox11)
        '
        'SpinBox10
        '
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox10.Location = New System.Drawing.Point(160, 70)
        Me.Controls.Add(Me.SpinBox10)
        '
        'SpinBox8
        '
        Me.SpinBox8.Name = "SpinBox8"
        Me.SpinBox8.Location = New System.Drawing.Point(160, 100)
        Me.Controls.Add(Me.SpinBox8)
        '
        'SpinBox4
        '
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox4.Location = New System.Drawing.Point(160, 130)
        Me.Controls.Add(Me.SpinBox4)
        '
        'SpinBox192
        '
        Me.SpinBox192.Name = "SpinBox192"
        Me.SpinBox192.Location = New System.Drawing.Point(160, 160)
        Me.Controls.Add(Me.SpinBox192)
        '
        'SpinBox152
        '
        Me.SpinBox152.Name = "SpinBox152"
        Me.SpinBox152.Location = New System.Drawing.Point(160, 190)
        Me.Controls.Add(Me.SpinBox152)
        '
        'SpinBox20
        '
        Me.SpinBox20.Name = "SpinBox20"
        Me.SpinBox20.Location = New System.Drawing.Point(160, 220)
        Me.Controls.Add(Me.SpinBox20)
        '
        'SpinBox17
        '
        Me.SpinBox17.Name = "SpinBox17"
        Me.SpinBox17.Location = New System.Drawing.Point(160, 250)
        Me.Controls.Add(Me.SpinBox17)
        '
        'SpinBox1
        '
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox1.Location = New System.Drawing.Point(160, 280)
        Me.Controls.Add(Me.SpinBox1)
        '
        'SpinBox9
        '
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBox9.Location = New System.Drawing.Point(160, 310)
        Me.Controls.Add(Me.SpinBox9)
        '
        'SpinBox142
        '
        Me.SpinBox142.Name = "SpinBox142"
        Me.SpinBox142.Location = New System.Drawing.Point(160, 340)
        Me.Controls.Add(Me.SpinBox142)
        '
        'SpinBox122
        '
        Me.SpinBox122.Name = "SpinBox122"
        Me.SpinBox122.Location = New System.Drawing.Point(160, 370)
        Me.Controls.Add(Me.SpinBox122)
        '
        'SpinBox7
        '
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox7.Location = New System.Drawing.Point(160, 400)
        Me.Controls.Add(Me.SpinBox7)
        '
        'SpinBox402
        '
        Me.SpinBox402.Name = "SpinBox402"
        Me.SpinBox402.Location = New System.Drawing.Point(160, 430)
        Me.Controls.Add(Me.SpinBox402)
        '
        'SpinBox382
        '
        Me.SpinBox382.Name = "SpinBox382"
        Me.SpinBox382.Location = New System.Drawing.Point(160, 460)
        Me.Controls.Add(Me.SpinBox382)
        '
        'SpinBox362
        '
        Me.SpinBox362.Name = "SpinBox362"
        Me.SpinBox362.Location = New System.Drawing.Point(160, 490)
        Me.Controls.Add(Me.SpinBox362)
        '
        'SpinBox342
        '
        Me.SpinBox342.Name = "SpinBox342"
        Me.SpinBox342.Location = New System.Drawing.Point(160, 520)
        Me.Controls.Add(Me.SpinBox342)
        '
        'SpinBox332
        '
        Me.SpinBox332.Name = "SpinBox332"
        Me.SpinBox332.Location = New System.Drawing.Point(160, 550)
        Me.Controls.Add(Me.SpinBox332)
        '
        'SpinBox302
        '
        Me.SpinBox302.Name = "SpinBox302"
        Me.SpinBox302.Location = New System.Drawing.Point(160, 580)
        Me.Controls.Add(Me.SpinBox302)
        '
        'SpinBox28
        '
        Me.SpinBox28.Name = "SpinBox28"
        Me.SpinBox28.Location = New System.Drawing.Point(310, 10)
        Me.Controls.Add(Me.SpinBox28)
        '
        'SpinBox26
        '
        Me.SpinBox26.Name = "SpinBox26"
        Me.SpinBox26.Location = New System.Drawing.Point(310, 40)
        Me.Controls.Add(Me.SpinBox26)
        '
        'SpinBox23
        '
        Me.SpinBox23.Name = "SpinBox23"
        Me.SpinBox23.Location = New System.Drawing.Point(310, 70)
        Me.Controls.Add(Me.SpinBox23)
        '
        'SpinBox22
        '
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox22.Location = New System.Drawing.Point(310, 100)
        Me.Controls.Add(Me.SpinBox22)
        '
        'SpinBox252
        '
        Me.SpinBox252.Name = "SpinBox252"
        Me.SpinBox252.Location = New System.Drawing.Point(310, 130)
        Me.Controls.Add(Me.SpinBox252)
        '
        'SpinBox37
        '
        Me.SpinBox37.Name = "SpinBox37"
        Me.SpinBox37.Location = New System.Drawing.Point(310, 160)
        Me.Controls.Add(Me.SpinBox37)
        '
        'SpinBox392
        '
        Me.SpinBox392.Name = "SpinBox392"
        Me.SpinBox392.Location = New System.Drawing.Point(310, 190)
        Me.Controls.Add(Me.SpinBox392)
        '
        'SpinBox352
        '
        Me.SpinBox352.Name = "SpinBox352"
        Me.SpinBox352.Location = New System.Drawing.Point(310, 220)
        Me.Controls.Add(Me.SpinBox352)
        '
        'SpinBox32
        '
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox32.Location = New System.Drawing.Point(310, 250)
        Me.Controls.Add(Me.SpinBox32)
        '
        'SpinBox31
        '
        Me.SpinBox31.Name = "SpinBox31"
        Me.SpinBox31.Location = New System.Drawing.Point(310, 280)
        Me.Controls.Add(Me.SpinBox31)
        '
        'SpinBox292
        '
        Me.SpinBox292.Name = "SpinBox292"
        Me.SpinBox292.Location = New System.Drawing.Point(310, 310)
        Me.Controls.Add(Me.SpinBox292)
        '
        'SpinBox272
        '
        Me.SpinBox272.Name = "SpinBox272"
        Me.SpinBox272.Location = New System.Drawing.Point(310, 340)
        Me.Controls.Add(Me.SpinBox272)
        '
        'SpinBox242
        '
        Me.SpinBox242.Name = "SpinBox242"
        Me.SpinBox242.Location = New System.Drawing.Point(310, 370)
        Me.Controls.Add(Me.SpinBox242)
        '
        'SpinBox212
        '
        Me.SpinBox212.Name = "SpinBox212"
        Me.SpinBox212.Location = New System.Drawing.Point(310, 400)
        Me.Controls.Add(Me.SpinBox212)
        '
        'SpinBox202
        '
        Me.SpinBox202.Name = "SpinBox202"
        Me.SpinBox202.Location = New System.Drawing.Point(310, 430)
        Me.Controls.Add(Me.SpinBox202)
        '
        'SpinBox19
        '
        Me.SpinBox19.Name = "SpinBox19"
        Me.SpinBox19.Location = New System.Drawing.Point(310, 460)
        Me.Controls.Add(Me.SpinBox19)
        '
        'SpinBox18
        '
        Me.SpinBox18.Name = "SpinBox18"
        Me.SpinBox18.Location = New System.Drawing.Point(310, 490)
        Me.Controls.Add(Me.SpinBox18)
        '
        'SpinBox162
        '
        Me.SpinBox162.Name = "SpinBox162"
        Me.SpinBox162.Location = New System.Drawing.Point(310, 520)
        Me.Controls.Add(Me.SpinBox162)
        '
        'SpinBox14
        '
        Me.SpinBox14.Name = "SpinBox14"
        Me.SpinBox14.Location = New System.Drawing.Point(310, 550)
        Me.Controls.Add(Me.SpinBox14)
        '
        'SpinBox112
        '
        Me.SpinBox112.Name = "SpinBox112"
        Me.SpinBox112.Location = New System.Drawing.Point(310, 580)
        Me.Controls.Add(Me.SpinBox112)
        '
        'SpinBox09
        '
        Me.SpinBox09.Name = "SpinBox09"
        Me.SpinBox09.Location = New System.Drawing.Point(460, 10)
        Me.Controls.Add(Me.SpinBox09)
        '
        'SpinBox07
        '
        Me.SpinBox07.Name = "SpinBox07"
        Me.SpinBox07.Location = New System.Drawing.Point(460, 40)
        Me.Controls.Add(Me.SpinBox07)
        '
        'SpinBox04
        '
        Me.SpinBox04.Name = "SpinBox04"
        Me.SpinBox04.Location = New System.Drawing.Point(460, 70)
        Me.Controls.Add(Me.SpinBox04)
        '
        'SpinBox03
        '
        Me.SpinBox03.Name = "SpinBox03"
        Me.SpinBox03.Location = New System.Drawing.Point(460, 100)
        Me.Controls.Add(Me.SpinBox03)
        '
        'SpinBox06
        '
        Me.SpinBox06.Name = "SpinBox06"
        Me.SpinBox06.Location = New System.Drawing.Point(460, 130)
        Me.Controls.Add(Me.SpinBox06)
        '
        'SpinBox15
        '
        Me.SpinBox15.Name = "SpinBox15"
        Me.SpinBox15.Location = New System.Drawing.Point(460, 160)
        Me.Controls.Add(Me.SpinBox15)
        '
        'SpinBox21
        '
        Me.SpinBox21.Name = "SpinBox21"
        Me.SpinBox21.Location = New System.Drawing.Point(460, 190)
        Me.Controls.Add(Me.SpinBox21)
        '
        'SpinBox172
        '
        Me.SpinBox172.Name = "SpinBox172"
        Me.SpinBox172.Location = New System.Drawing.Point(460, 220)
        Me.Controls.Add(Me.SpinBox172)
        '
        'SpinBox132
        '
        Me.SpinBox132.Name = "SpinBox132"
        Me.SpinBox132.Location = New System.Drawing.Point(460, 250)
        Me.Controls.Add(Me.SpinBox132)
        '
        'SpinBox12
        '
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox12.Location = New System.Drawing.Point(460, 280)
        Me.Controls.Add(Me.SpinBox12)
        '
        'SpinBox102
        '
        Me.SpinBox102.Name = "SpinBox102"
        Me.SpinBox102.Location = New System.Drawing.Point(460, 310)
        Me.Controls.Add(Me.SpinBox102)
        '
        'SpinBox08
        '
        Me.SpinBox08.Name = "SpinBox08"
        Me.SpinBox08.Location = New System.Drawing.Point(460, 340)
        Me.Controls.Add(Me.SpinBox08)
        '
        'SpinBox05
        '
        Me.SpinBox05.Name = "SpinBox05"
        Me.SpinBox05.Location = New System.Drawing.Point(460, 370)
        Me.Controls.Add(Me.SpinBox05)
        '
        'SpinBox02
        '
        Me.SpinBox02.Name = "SpinBox02"
        Me.SpinBox02.Location = New System.Drawing.Point(460, 400)
        Me.Controls.Add(Me.SpinBox02)
        '
        'SpinBox40
        '
        Me.SpinBox40.Name = "SpinBox40"
        Me.SpinBox40.Location = New System.Drawing.Point(460, 430)
        Me.Controls.Add(Me.SpinBox40)
        '
        'SpinBox38
        '
        Me.SpinBox38.Name = "SpinBox38"
        Me.SpinBox38.Location = New System.Drawing.Point(460, 460)
        Me.Controls.Add(Me.SpinBox38)
        '
        'SpinBox36
        '
        Me.SpinBox36.Name = "SpinBox36"
        Me.SpinBox36.Location = New System.Drawing.Point(460, 490)
        Me.Controls.Add(Me.SpinBox36)
        '
        'SpinBox34
        '
        Me.SpinBox34.Name = "SpinBox34"
        Me.SpinBox34.Location = New System.Drawing.Point(460, 520)
        Me.Controls.Add(Me.SpinBox34)
        '
        'SpinBox322
        '
        Me.SpinBox322.Name = "SpinBox322"
        Me.SpinBox322.Location = New System.Drawing.Point(460, 550)
        Me.Controls.Add(Me.SpinBox322)
        '
        'SpinBox30
        '
        Me.SpinBox30.Name = "SpinBox30"
        Me.SpinBox30.Location = New System.Drawing.Point(460, 580)
        Me.Controls.Add(Me.SpinBox30)
        '
        'SpinBox282
        '
        Me.SpinBox282.Name = "SpinBox282"
        Me.SpinBox282.Location = New System.Drawing.Point(610, 10)
        Me.Controls.Add(Me.SpinBox282)
        '
        'SpinBox27
        '
        Me.SpinBox27.Name = "SpinBox27"
        Me.SpinBox27.Location = New System.Drawing.Point(610, 40)
        Me.Controls.Add(Me.SpinBox27)
        '
        'SpinBox24
        '
        Me.SpinBox24.Name = "SpinBox24"
        Me.SpinBox24.Location = New System.Drawing.Point(610, 70)
        Me.Controls.Add(Me.SpinBox24)
        '
        'SpinBox232
        '
        Me.SpinBox232.Name = "SpinBox232"
        Me.SpinBox232.Location = New System.Drawing.Point(610, 100)
        Me.Controls.Add(Me.SpinBox232)
        '
        'SpinBox25
        '
        Me.SpinBox25.Name = "SpinBox25"
        Me.SpinBox25.Location = New System.Drawing.Point(610, 130)
        Me.Controls.Add(Me.SpinBox25)
        '
        'SpinBox372
        '
        Me.SpinBox372.Name = "SpinBox372"
        Me.SpinBox372.Location = New System.Drawing.Point(610, 160)
        Me.Controls.Add(Me.SpinBox372)
        '
        'SpinBox39
        '
        Me.SpinBox39.Name = "SpinBox39"
        Me.SpinBox39.Location = New System.Drawing.Point(610, 190)
        Me.Controls.Add(Me.SpinBox39)
        '
        'SpinBox35
        '
        Me.SpinBox35.Name = "SpinBox35"
        Me.SpinBox35.Location = New System.Drawing.Point(610, 220)
        Me.Controls.Add(Me.SpinBox35)
        '
        'SpinBox312
        '
        Me.SpinBox312.Name = "SpinBox312"
        Me.SpinBox312.Location = New System.Drawing.Point(610, 250)
        Me.Controls.Add(Me.SpinBox312)
        '
        'SpinBox41
        '
        Me.SpinBox41.Name = "SpinBox41"
        Me.SpinBox41.Location = New System.Drawing.Point(610, 280)
        Me.Controls.Add(Me.SpinBox41)
        '
        'SpinBox33
        '
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBox33.Location = New System.Drawing.Point(610, 310)
        Me.Controls.Add(Me.SpinBox33)
        '
        'SpinBox29
        '
        Me.SpinBox29.Name = "SpinBox29"
        Me.SpinBox29.Location = New System.Drawing.Point(610, 340)
        Me.Controls.Add(Me.SpinBox29)
        '
        'SpinBox262
        '
        Me.SpinBox262.Name = "SpinBox262"
        Me.SpinBox262.Location = New System.Drawing.Point(610, 370)
        Me.Controls.Add(Me.SpinBox262)
        '
        'SpinBox222
        '
        Me.SpinBox222.Name = "SpinBox222"
        Me.SpinBox222.Location = New System.Drawing.Point(610, 400)
        Me.Controls.Add(Me.SpinBox222)
        '
        'SpinBox52
        '
        Me.SpinBox52.Name = "SpinBox52"
        Me.SpinBox52.Location = New System.Drawing.Point(610, 430)
        Me.Controls.Add(Me.SpinBox52)
        '
        'SpinBox51
        '
        Me.SpinBox51.Name = "SpinBox51"
        Me.SpinBox51.Location = New System.Drawing.Point(610, 460)
        Me.Controls.Add(Me.SpinBox51)
        '
        'SpinBox50
        '
        Me.SpinBox50.Name = "SpinBox50"
        Me.SpinBox50.Location = New System.Drawing.Point(610, 490)
        Me.Controls.Add(Me.SpinBox50)
        '
        'SpinBox49
        '
        Me.SpinBox49.Name = "SpinBox49"
        Me.SpinBox49.Location = New System.Drawing.Point(610, 520)
        Me.Controls.Add(Me.SpinBox49)
        '
        'SpinBox48
        '
        Me.SpinBox48.Name = "SpinBox48"
        Me.SpinBox48.Location = New System.Drawing.Point(610, 550)
        Me.Controls.Add(Me.SpinBox48)
        '
        'SpinBox47
        '
        Me.SpinBox47.Name = "SpinBox47"
        Me.SpinBox47.Location = New System.Drawing.Point(610, 580)
        Me.Controls.Add(Me.SpinBox47)
        '
        'SpinBox46
        '
        Me.SpinBox46.Name = "SpinBox46"
        Me.SpinBox46.Location = New System.Drawing.Point(760, 10)
        Me.Controls.Add(Me.SpinBox46)
        '
        'SpinBox45
        '
        Me.SpinBox45.Name = "SpinBox45"
        Me.SpinBox45.Location = New System.Drawing.Point(760, 40)
        Me.Controls.Add(Me.SpinBox45)
        '
        'SpinBox43
        '
        Me.SpinBox43.Name = "SpinBox43"
        Me.SpinBox43.Location = New System.Drawing.Point(760, 70)
        Me.Controls.Add(Me.SpinBox43)
        '
        'SpinBox42
        '
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox42.Location = New System.Drawing.Point(760, 100)
        Me.Controls.Add(Me.SpinBox42)
        '
        'SpinBox44
        '
        Me.SpinBox44.Name = "SpinBox44"
        Me.SpinBox44.Location = New System.Drawing.Point(760, 130)
        Me.Controls.Add(Me.SpinBox44)
        '
        'SpinBox54
        '
        Me.SpinBox54.Name = "SpinBox54"
        Me.SpinBox54.Location = New System.Drawing.Point(760, 160)
        Me.Controls.Add(Me.SpinBox54)
        '
        'SpinBox53
        '
        Me.SpinBox53.Name = "SpinBox53"
        Me.SpinBox53.Location = New System.Drawing.Point(760, 190)
        Me.Controls.Add(Me.SpinBox53)
        '
        'Btn_OK
        '
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.Location = New System.Drawing.Point(730, 625)
        Me.Controls.Add(Me.Btn_OK)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(820, 625)
        Me.Controls.Add(Me.Btn_Cancel)
        '
        'ValuesFrm
        '
        Me.ClientSize = New System.Drawing.Size(920, 660)
        Me.Name = "ValuesFrm"
        '
        'headingUnderline1
        '
        Me.headingUnderline1.Name = "headingUnderline1"
        Me.Controls.Add(Me.headingUnderline1)
        '
        'tabControlNC1
        '
        Me.tabControlNC1.Name = "tabControlNC1"
        Me.Controls.Add(Me.tabControlNC1)
        '
        'headingUnderline3
        '
        Me.headingUnderline3.Name = "headingUnderline3"
        Me.Controls.Add(Me.headingUnderline3)
        Me.ResumeLayout(False)
    End Sub

    Friend Function GetMainHeadingUnderline() As RenlevoControls.HeadingUnderline
        Return headingUnderline1
    End Function
    Friend Function GetSubHeadingUnderline() As RenlevoControls.HeadingUnderline
        Return headingUnderline3
    End Function
End Class
End Namespace
