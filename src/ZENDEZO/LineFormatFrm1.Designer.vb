Namespace ZENDEZO
Partial Class LineFormatFrm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelFormBack As RenlevoControls.PanelFormBack
    Friend WithEvents PanelBlueBorder As RenlevoControls.PanelBlueBorder
    Friend WithEvents ContentPanel As System.Windows.Forms.Panel
    Friend WithEvents PrimaryButton As System.Windows.Forms.Button
    Friend WithEvents SecondaryButton As System.Windows.Forms.Button
    Friend WithEvents SplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents Label01 As System.Windows.Forms.Label
    Friend WithEvents SplitButton04 As RenlevoControls.SplitButton
    Friend WithEvents Label02 As System.Windows.Forms.Label
    Friend WithEvents SplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents Label03 As System.Windows.Forms.Label
    Friend WithEvents Label04 As System.Windows.Forms.Label
    Friend WithEvents Label05 As System.Windows.Forms.Label
    Friend WithEvents Label06 As System.Windows.Forms.Label
    Friend WithEvents SplitButton06 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton07 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton08 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton09 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton11 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton13 As RenlevoControls.SplitButton
    Friend WithEvents Label07 As System.Windows.Forms.Label
    Friend WithEvents SplitButton14 As RenlevoControls.SplitButton
    Friend WithEvents Label08 As System.Windows.Forms.Label
    Friend WithEvents SplitButton15 As RenlevoControls.SplitButton
    Friend WithEvents Label09 As System.Windows.Forms.Label
    Friend WithEvents SplitButton16 As RenlevoControls.SplitButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents SplitButton17 As RenlevoControls.SplitButton
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents SplitButton18 As RenlevoControls.SplitButton
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents SplitButton19 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton20 As RenlevoControls.SplitButton
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents SplitButton21 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton23 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton24 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton25 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton26 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton27 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton28 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton29 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton30 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton31 As RenlevoControls.SplitButton

    Friend WithEvents PanelMultipleLineFormat As RenlevoControls.PanelNC
    Friend WithEvents PanelSingleStyleWGroupFills As RenlevoControls.PanelNC
    Friend WithEvents PanelSingleLineFormat As RenlevoControls.PanelNC
    Friend WithEvents RadioSingleStyleWGroupFills As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioMultipleLines As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioSingleLine As RenlevoControls.RadioButtonNC
    Friend WithEvents SpinAddStart As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinAddEnd As RenlevoControls.SpinBoxNC
    Friend WithEvents ButtonCopyToDefaults As RenlevoControls.ButtonNC
    Friend WithEvents MenuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuResetLinesDefaults As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLoadLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSaveLines As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLoadFills As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLoadFactory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSaveFills As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonLine101 As RenlevoControls.SplitButton

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PanelFormBack = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder = New RenlevoControls.PanelBlueBorder()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton03 = New RenlevoControls.SplitButton()
        Me.SplitButton04 = New RenlevoControls.SplitButton()
        Me.SplitButton05 = New RenlevoControls.SplitButton()
        Me.SplitButton06 = New RenlevoControls.SplitButton()
        Me.SplitButton07 = New RenlevoControls.SplitButton()
        Me.SplitButton08 = New RenlevoControls.SplitButton()
        Me.SplitButton09 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton11 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton13 = New RenlevoControls.SplitButton()
        Me.SplitButton14 = New RenlevoControls.SplitButton()
        Me.SplitButton15 = New RenlevoControls.SplitButton()
        Me.SplitButton16 = New RenlevoControls.SplitButton()
        Me.SplitButton17 = New RenlevoControls.SplitButton()
        Me.SplitButton18 = New RenlevoControls.SplitButton()
        Me.SplitButton19 = New RenlevoControls.SplitButton()
        Me.SplitButton20 = New RenlevoControls.SplitButton()
        Me.SplitButton21 = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SplitButton23 = New RenlevoControls.SplitButton()
        Me.SplitButton24 = New RenlevoControls.SplitButton()
        Me.SplitButton25 = New RenlevoControls.SplitButton()
        Me.SplitButton26 = New RenlevoControls.SplitButton()
        Me.SplitButton27 = New RenlevoControls.SplitButton()
        Me.SplitButton28 = New RenlevoControls.SplitButton()
        Me.SplitButton29 = New RenlevoControls.SplitButton()
        Me.SplitButton30 = New RenlevoControls.SplitButton()
        Me.SplitButton31 = New RenlevoControls.SplitButton()
        Me.FormButton01 = New RenlevoControls.SplitButton()
        Me.FormButton02 = New RenlevoControls.SplitButton()
        Me.FormButton03 = New RenlevoControls.SplitButton()
        Me.FormButton04 = New RenlevoControls.SplitButton()
        Me.FormButton05 = New RenlevoControls.SplitButton()
        Me.FormButton06 = New RenlevoControls.SplitButton()
        Me.FormButton07 = New RenlevoControls.SplitButton()
        Me.FormButton08 = New RenlevoControls.SplitButton()
        Me.FormButton09 = New RenlevoControls.SplitButton()
        Me.FormButton10 = New RenlevoControls.SplitButton()
        Me.FormButton11 = New RenlevoControls.SplitButton()
        Me.FormButton12 = New RenlevoControls.SplitButton()
        Me.FormButton13 = New RenlevoControls.SplitButton()
        Me.FormButton14 = New RenlevoControls.SplitButton()
        Me.FormButton15 = New RenlevoControls.SplitButton()
        Me.FormButton16 = New RenlevoControls.SplitButton()
        Me.FormButton17 = New RenlevoControls.SplitButton()
        Me.FormButton18 = New RenlevoControls.SplitButton()
        Me.FormButton19 = New RenlevoControls.SplitButton()
        Me.FormButton20 = New RenlevoControls.SplitButton()
        Me.FormButton21 = New RenlevoControls.SplitButton()
        Me.FormButton22 = New RenlevoControls.SplitButton()
        Me.FormButton23 = New RenlevoControls.SplitButton()
        Me.FormButton24 = New RenlevoControls.SplitButton()
        Me.FormButton25 = New RenlevoControls.SplitButton()
        Me.FormButton26 = New RenlevoControls.SplitButton()
        Me.FormButton27 = New RenlevoControls.SplitButton()
        Me.FormButton28 = New RenlevoControls.SplitButton()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FirstSplitButton = New RenlevoControls.SplitButton()
        Me.SecondSplitButton = New RenlevoControls.SplitButton()
        Me.ThirdSplitButton = New RenlevoControls.SplitButton()
        Me.FourthSplitButton = New RenlevoControls.SplitButton()
        Me.FifthSplitButton = New RenlevoControls.SplitButton()
        Me.SixthSplitButton = New RenlevoControls.SplitButton()
        Me.SeventhSplitButton = New RenlevoControls.SplitButton()
        Me.EighthSplitButton = New RenlevoControls.SplitButton()
        Me.NinthSplitButton = New RenlevoControls.SplitButton()
        Me.TenthSplitButton = New RenlevoControls.SplitButton()
        Me.EleventhSplitButton = New RenlevoControls.SplitButton()
        Me.TwelfthSplitButton = New RenlevoControls.SplitButton()
        Me.ThirteenthSplitButton = New RenlevoControls.SplitButton()
        Me.FourteenthSplitButton = New RenlevoControls.SplitButton()
        Me.FifteenthSplitButton = New RenlevoControls.SplitButton()
        Me.SixteenthSplitButton = New RenlevoControls.SplitButton()
        Me.SeventeenthSplitButton = New RenlevoControls.SplitButton()
        Me.EighteenthSplitButton = New RenlevoControls.SplitButton()
        Me.NineteenthSplitButton = New RenlevoControls.SplitButton()
        Me.TwentiethSplitButton = New RenlevoControls.SplitButton()
        Me.RefreshTimer = New System.Windows.Forms.Timer()
        Me.HeadingUnderlineControl = New RenlevoControls.HeadingUnderline()
        Me.PanelMultipleLineFormat = New RenlevoControls.PanelNC()
        Me.PanelSingleStyleWGroupFills = New RenlevoControls.PanelNC()
        Me.PanelSingleLineFormat = New RenlevoControls.PanelNC()
        Me.RadioSingleStyleWGroupFills = New RenlevoControls.RadioButtonNC()
        Me.RadioMultipleLines = New RenlevoControls.RadioButtonNC()
        Me.RadioSingleLine = New RenlevoControls.RadioButtonNC()
        Me.SpinAddStart = New RenlevoControls.SpinBoxNC()
        Me.SpinAddEnd = New RenlevoControls.SpinBoxNC()
        Me.ButtonCopyToDefaults = New RenlevoControls.ButtonNC()
        Me.Btn_ChangeAll = New RenlevoControls.ButtonNC()
        Me.MenuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuResetLinesDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLoadLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSaveLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLoadFills = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLoadFactory = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSaveFills = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonLine101 = New RenlevoControls.SplitButton()
        Me.SuspendLayout()
        '
        'PanelFormBack
        '
        Me.PanelFormBack.Name = "PanelFormBack"
        Me.PanelFormBack.Location = New System.Drawing.Point(10, 10)
        Me.Controls.Add(Me.PanelFormBack)
        '
        'PanelBlueBorder
        '
        Me.PanelBlueBorder.Name = "PanelBlueBorder"
        Me.PanelBlueBorder.Location = New System.Drawing.Point(10, 40)
        Me.Controls.Add(Me.PanelBlueBorder)
        '
        'SplitButton01
        '
        Me.SplitButton01.Name = "SplitButton01"
        Me.SplitButton01.Location = New System.Drawing.Point(10, 70)
        Me.Controls.Add(Me.SplitButton01)
        '
        'SplitButton02
        '
        Me.SplitButton02.Name = "SplitButton02"
        Me.SplitButton02.Location = New System.Drawing.Point(10, 100)
        Me.Controls.Add(Me.SplitButton02)
        '
        'SplitButton03
        '
        Me.SplitButton03.Name = "SplitButton03"
        Me.SplitButton03.Location = New System.Drawing.Point(10, 130)
        Me.Controls.Add(Me.SplitButton03)
        '
        'SplitButton04
        '
        Me.SplitButton04.Name = "SplitButton04"
        Me.SplitButton04.Location = New System.Drawing.Point(10, 160)
        Me.Controls.Add(Me.SplitButton04)
        '
        'SplitButton05
        '
        Me.SplitButton05.Name = "SplitButton05"
        Me.SplitButton05.Location = New System.Drawing.Point(10, 190)
        Me.Controls.Add(Me.SplitButton05)
        '
        'SplitButton06
        '
        Me.SplitButton06.Name = "SplitButton06"
        Me.SplitButton06.Location = New System.Drawing.Point(10, 220)
        Me.Controls.Add(Me.SplitButton06)
        '
        'SplitButton07
        '
        Me.SplitButton07.Name = "SplitButton07"
        Me.SplitButton07.Location = New System.Drawing.Point(10, 250)
        Me.Controls.Add(Me.SplitButton07)
        '
        'SplitButton08
        '
        Me.SplitButton08.Name = "SplitButton08"
        Me.SplitButton08.Location = New System.Drawing.Point(10, 280)
        Me.Controls.Add(Me.SplitButton08)
        '
        'SplitButton09
        '
        Me.SplitButton09.Name = "SplitButton09"
        Me.SplitButton09.Location = New System.Drawing.Point(10, 310)
        Me.Controls.Add(Me.SplitButton09)
        '
        'SplitButton10
        '
        Me.SplitButton10.Name = "SplitButton10"
        Me.SplitButton10.Location = New System.Drawing.Point(10, 340)
        Me.Controls.Add(Me.SplitButton10)
        '
        'SplitButton11
        '
        Me.SplitButton11.Name = "SplitButton11"
        Me.SplitButton11.Location = New System.Drawing.Point(10, 370)
        Me.Controls.Add(Me.SplitButton11)
        '
        'SplitButton12
        '
        Me.SplitButton12.Name = "SplitButton12"
        Me.SplitButton12.Location = New System.Drawing.Point(10, 400)
        Me.Controls.Add(Me.SplitButton12)
        '
        'SplitButton13
        '
        Me.SplitButton13.Name = "SplitButton13"
        Me.SplitButton13.Location = New System.Drawing.Point(10, 430)
        Me.Controls.Add(Me.SplitButton13)
        '
        'SplitButton14
        '
        Me.SplitButton14.Name = "SplitButton14"
        Me.SplitButton14.Location = New System.Drawing.Point(10, 460)
        Me.Controls.Add(Me.SplitButton14)
        '
        'SplitButton15
        '
        Me.SplitButton15.Name = "SplitButton15"
        Me.SplitButton15.Location = New System.Drawing.Point(10, 490)
        Me.Controls.Add(Me.SplitButton15)
        '
        'SplitButton16
        '
        Me.SplitButton16.Name = "SplitButton16"
        Me.SplitButton16.Location = New System.Drawing.Point(10, 520)
        Me.Controls.Add(Me.SplitButton16)
        '
        'SplitButton17
        '
        Me.SplitButton17.Name = "SplitButton17"
        Me.SplitButton17.Location = New System.Drawing.Point(10, 550)
        Me.Controls.Add(Me.SplitButton17)
        '
        'SplitButton18
        '
        Me.SplitButton18.Name = "SplitButton18"
        Me.SplitButton18.Location = New System.Drawing.Point(10, 580)
        Me.Controls.Add(Me.SplitButton18)
        '
        'SplitButton19
        '
        Me.SplitButton19.Name = "SplitButton19"
        Me.SplitButton19.Location = New System.Drawing.Point(160, 10)
        Me.Controls.Add(Me.SplitButton19)
        '
        'SplitButton20
        '
        Me.SplitButton20.Name = "SplitButton20"
        Me.SplitButton20.Location = New System.Drawing.Point(160, 40)
        Me.Controls.Add(Me.SplitButton20)
        '
        'SplitButton21
        '
        Me.SplitButton21.Name = "SplitButton21"
        Me.SplitButton21.Location = New System.Drawing.Point(160, 70)
        Me.Controls.Add(Me.SplitButton21)
        '
        'SplitButton22
        '
        Me.SplitButton22.Name = "SplitButton22"
        Me.SplitButton22.Location = New System.Drawing.Point(160, 100)
        Me.Controls.Add(Me.SplitButton22)
        '
        'SplitButton23
        '
        Me.SplitButton23.Name = "SplitButton23"
        Me.SplitButton23.Location = New System.Drawing.Point(160, 130)
        Me.Controls.Add(Me.SplitButton23)
        '
        'SplitButton24
        '
        Me.SplitButton24.Name = "SplitButton24"
        Me.SplitButton24.Location = New System.Drawing.Point(160, 160)
        Me.Controls.Add(Me.SplitButton24)
        '
        'SplitButton25
        '
        Me.SplitButton25.Name = "SplitButton25"
        Me.SplitButton25.Location = New System.Drawing.Point(160, 190)
        Me.Controls.Add(Me.SplitButton25)
        '
        'SplitButton26
        '
        Me.SplitButton26.Name = "SplitButton26"
        Me.SplitButton26.Location = New System.Drawing.Point(160, 220)
        Me.Controls.Add(Me.SplitButton26)
        '
        'SplitButton27
        '
        Me.SplitButton27.Name = "SplitButton27"
        Me.SplitButton27.Location = New System.Drawing.Point(160, 250)
        Me.Controls.Add(Me.SplitButton27)
        '
        'SplitButton28
        '
        Me.SplitButton28.Name = "SplitButton28"
        Me.SplitButton28.Location = New System.Drawing.Point(160, 280)
        Me.Controls.Add(Me.SplitButton28)
        '
        'SplitButton29
        '
        Me.SplitButton29.Name = "SplitButton29"
        Me.SplitButton29.Location = New System.Drawing.Point(160, 310)
        Me.Controls.Add(Me.SplitButton29)
        '
        'SplitButton30
        '
        Me.SplitButton30.Name = "SplitButton30"
        Me.SplitButton30.Location = New System.Drawing.Point(160, 340)
        Me.Controls.Add(Me.SplitButton30)
        '
        'SplitButton31
        '
        Me.SplitButton31.Name = "SplitButton31"
        Me.SplitButton31.Location = New System.Drawing.Point(160, 370)
        Me.Controls.Add(Me.SplitButton31)
        '
        'FormButton01
        '
        Me.FormButton01.Name = "FormButton01"
        Me.FormButton01.Location = New System.Drawing.Point(160, 400)
        Me.Controls.Add(Me.FormButton01)
        '
        'FormButton02
        '
        Me.FormButton02.Name = "FormButton02"
        Me.FormButton02.Location = New System.Drawing.Point(160, 430)
        Me.Controls.Add(Me.FormButton02)
        '
        'FormButton03
        '
        Me.FormButton03.Name = "FormButton03"
        Me.FormButton03.Location = New System.Drawing.Point(160, 460)
        Me.Controls.Add(Me.FormButton03)
        '
        'FormButton04
        '
        Me.FormButton04.Name = "FormButton04"
        Me.FormButton04.Location = New System.Drawing.Point(160, 490)
        Me.Controls.Add(Me.FormButton04)
        '
        'FormButton05
        '
        Me.FormButton05.Name = "FormButton05"
        Me.FormButton05.Location = New System.Drawing.Point(160, 520)
        Me.Controls.Add(Me.FormButton05)
        '
        'FormButton06
        '
        Me.FormButton06.Name = "FormButton06"
        Me.FormButton06.Location = New System.Drawing.Point(160, 550)
        Me.Controls.Add(Me.FormButton06)
        '
        'FormButton07
        '
        Me.FormButton07.Name = "FormButton07"
        Me.FormButton07.Location = New System.Drawing.Point(160, 580)
        Me.Controls.Add(Me.FormButton07)
        '
        'FormButton08
        '
        Me.FormButton08.Name = "FormButton08"
        Me.FormButton08.Location = New System.Drawing.Point(310, 10)
        Me.Controls.Add(Me.FormButton08)
        '
        'FormButton09
        '
        Me.FormButton09.Name = "FormButton09"
        Me.FormButton09.Location = New System.Drawing.Point(310, 40)
        Me.Controls.Add(Me.FormButton09)
        '
        'FormButton10
        '
        Me.FormButton10.Name = "FormButton10"
        Me.FormButton10.Location = New System.Drawing.Point(310, 70)
        Me.Controls.Add(Me.FormButton10)
        '
        'FormButton11
        '
        Me.FormButton11.Name = "FormButton11"
        Me.FormButton11.Location = New System.Drawing.Point(310, 100)
        Me.Controls.Add(Me.FormButton11)
        '
        'FormButton12
        '
        Me.FormButton12.Name = "FormButton12"
        Me.FormButton12.Location = New System.Drawing.Point(310, 130)
        Me.Controls.Add(Me.FormButton12)
        '
        'FormButton13
        '
        Me.FormButton13.Name = "FormButton13"
        Me.FormButton13.Location = New System.Drawing.Point(310, 160)
        Me.Controls.Add(Me.FormButton13)
        '
        'FormButton14
        '
        Me.FormButton14.Name = "FormButton14"
        Me.FormButton14.Location = New System.Drawing.Point(310, 190)
        Me.Controls.Add(Me.FormButton14)
        '
        'FormButton15
        '
        Me.FormButton15.Name = "FormButton15"
        Me.FormButton15.Location = New System.Drawing.Point(310, 220)
        Me.Controls.Add(Me.FormButton15)
        '
        'FormButton16
        '
        Me.FormButton16.Name = "FormButton16"
        Me.FormButton16.Location = New System.Drawing.Point(310, 250)
        Me.Controls.Add(Me.FormButton16)
        '
        'FormButton17
        '
        Me.FormButton17.Name = "FormButton17"
        Me.FormButton17.Location = New System.Drawing.Point(310, 280)
        Me.Controls.Add(Me.FormButton17)
        '
        'FormButton18
        '
        Me.FormButton18.Name = "FormButton18"
        Me.FormButton18.Location = New System.Drawing.Point(310, 310)
        Me.Controls.Add(Me.FormButton18)
        '
        'FormButton19
        '
        Me.FormButton19.Name = "FormButton19"
        Me.FormButton19.Location = New System.Drawing.Point(310, 340)
        Me.Controls.Add(Me.FormButton19)
        '
        'FormButton20
        '
        Me.FormButton20.Name = "FormButton20"
        Me.FormButton20.Location = New System.Drawing.Point(310, 370)
        Me.Controls.Add(Me.FormButton20)
        '
        'FormButton21
        '
        Me.FormButton21.Name = "FormButton21"
        Me.FormButton21.Location = New System.Drawing.Point(310, 400)
        Me.Controls.Add(Me.FormButton21)
        '
        'FormButton22
        '
        Me.FormButton22.Name = "FormButton22"
        Me.FormButton22.Location = New System.Drawing.Point(310, 430)
        Me.Controls.Add(Me.FormButton22)
        '
        'FormButton23
        '
        Me.FormButton23.Name = "FormButton23"
        Me.FormButton23.Location = New System.Drawing.Point(310, 460)
        Me.Controls.Add(Me.FormButton23)
        '
        'FormButton24
        '
        Me.FormButton24.Name = "FormButton24"
        Me.FormButton24.Location = New System.Drawing.Point(310, 490)
        Me.Controls.Add(Me.FormButton24)
        '
        'FormButton25
        '
        Me.FormButton25.Name = "FormButton25"
        Me.FormButton25.Location = New System.Drawing.Point(310, 520)
        Me.Controls.Add(Me.FormButton25)
        '
        'FormButton26
        '
        Me.FormButton26.Name = "FormButton26"
        Me.FormButton26.Location = New System.Drawing.Point(310, 550)
        Me.Controls.Add(Me.FormButton26)
        '
        'FormButton27
        '
        Me.FormButton27.Name = "FormButton27"
        Me.FormButton27.Location = New System.Drawing.Point(310, 580)
        Me.Controls.Add(Me.FormButton27)
        '
        'FormButton28
        '
        Me.FormButton28.Name = "FormButton28"
        Me.FormButton28.Location = New System.Drawing.Point(460, 10)
        Me.Controls.Add(Me.FormButton28)
        '
        '
        'PanelNC11
        '
        Me.PanelNC11.Name = "PanelNC11"
        Me.PanelNC11.Location = New System.Drawing.Point(460, 40)
        Me.Controls.Add(Me.PanelNC11)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Location = New System.Drawing.Point(460, 70)
        Me.Controls.Add(Me.SplitContainer1)
        '
        'PanelNC12
        '
        Me.PanelNC12.Name = "PanelNC12"
        Me.PanelNC12.Location = New System.Drawing.Point(460, 100)
        Me.Controls.Add(Me.PanelNC12)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Location = New System.Drawing.Point(460, 130)
        Me.Controls.Add(Me.MenuStrip1)
        '
        'FirstSplitButton
        '
        Me.FirstSplitButton.Name = "FirstSplitButton"
        Me.FirstSplitButton.Location = New System.Drawing.Point(460, 160)
        Me.Controls.Add(Me.FirstSplitButton)
        '
        'SecondSplitButton
        '
        Me.SecondSplitButton.Name = "SecondSplitButton"
        Me.SecondSplitButton.Location = New System.Drawing.Point(460, 190)
        Me.Controls.Add(Me.SecondSplitButton)
        '
        'ThirdSplitButton
        '
        Me.ThirdSplitButton.Name = "ThirdSplitButton"
        Me.ThirdSplitButton.Location = New System.Drawing.Point(460, 220)
        Me.Controls.Add(Me.ThirdSplitButton)
        '
        'FourthSplitButton
        '
        Me.FourthSplitButton.Name = "FourthSplitButton"
        Me.FourthSplitButton.Location = New System.Drawing.Point(460, 250)
        Me.Controls.Add(Me.FourthSplitButton)
        '
        'FifthSplitButton
        '
        Me.FifthSplitButton.Name = "FifthSplitButton"
        Me.FifthSplitButton.Location = New System.Drawing.Point(460, 280)
        Me.Controls.Add(Me.FifthSplitButton)
        '
        'SixthSplitButton
        '
        Me.SixthSplitButton.Name = "SixthSplitButton"
        Me.SixthSplitButton.Location = New System.Drawing.Point(460, 310)
        Me.Controls.Add(Me.SixthSplitButton)
        '
        'SeventhSplitButton
        '
        Me.SeventhSplitButton.Name = "SeventhSplitButton"
        Me.SeventhSplitButton.Location = New System.Drawing.Point(460, 340)
        Me.Controls.Add(Me.SeventhSplitButton)
        '
        'EighthSplitButton
        '
        Me.EighthSplitButton.Name = "EighthSplitButton"
        Me.EighthSplitButton.Location = New System.Drawing.Point(460, 370)
        Me.Controls.Add(Me.EighthSplitButton)
        '
        'NinthSplitButton
        '
        Me.NinthSplitButton.Name = "NinthSplitButton"
        Me.NinthSplitButton.Location = New System.Drawing.Point(460, 400)
        Me.Controls.Add(Me.NinthSplitButton)
        '
        'TenthSplitButton
        '
        Me.TenthSplitButton.Name = "TenthSplitButton"
        Me.TenthSplitButton.Location = New System.Drawing.Point(460, 430)
        Me.Controls.Add(Me.TenthSplitButton)
        '
        'EleventhSplitButton
        '
        Me.EleventhSplitButton.Name = "EleventhSplitButton"
        Me.EleventhSplitButton.Location = New System.Drawing.Point(460, 460)
        Me.Controls.Add(Me.EleventhSplitButton)
        '
        'TwelfthSplitButton
        '
        Me.TwelfthSplitButton.Name = "TwelfthSplitButton"
        Me.TwelfthSplitButton.Location = New System.Drawing.Point(460, 490)
        Me.Controls.Add(Me.TwelfthSplitButton)
        '
        'ThirteenthSplitButton
        '
        Me.ThirteenthSplitButton.Name = "ThirteenthSplitButton"
        Me.ThirteenthSplitButton.Location = New System.Drawing.Point(460, 520)
        Me.Controls.Add(Me.ThirteenthSplitButton)
        '
        'FourteenthSplitButton
        '
        Me.FourteenthSplitButton.Name = "FourteenthSplitButton"
        Me.FourteenthSplitButton.Location = New System.Drawing.Point(460, 550)
        Me.Controls.Add(Me.FourteenthSplitButton)
        '
        'FifteenthSplitButton
        '
        Me.FifteenthSplitButton.Name = "FifteenthSplitButton"
        Me.FifteenthSplitButton.Location = New System.Drawing.Point(460, 580)
        Me.Controls.Add(Me.FifteenthSplitButton)
        '
        'SixteenthSplitButton
        '
        Me.SixteenthSplitButton.Name = "SixteenthSplitButton"
        Me.SixteenthSplitButton.Location = New System.Drawing.Point(610, 10)
        Me.Controls.Add(Me.SixteenthSplitButton)
        '
        'SeventeenthSplitButton
        '
        Me.SeventeenthSplitButton.Name = "SeventeenthSplitButton"
        Me.SeventeenthSplitButton.Location = New System.Drawing.Point(610, 40)
        Me.Controls.Add(Me.SeventeenthSplitButton)
        '
        'EighteenthSplitButton
        '
        Me.EighteenthSplitButton.Name = "EighteenthSplitButton"
        Me.EighteenthSplitButton.Location = New System.Drawing.Point(610, 70)
        Me.Controls.Add(Me.EighteenthSplitButton)
        '
        'NineteenthSplitButton
        '
        Me.NineteenthSplitButton.Name = "NineteenthSplitButton"
        Me.NineteenthSplitButton.Location = New System.Drawing.Point(610, 100)
        Me.Controls.Add(Me.NineteenthSplitButton)
        '
        'TwentiethSplitButton
        '
        Me.TwentiethSplitButton.Name = "TwentiethSplitButton"
        Me.TwentiethSplitButton.Location = New System.Drawing.Point(610, 130)
        Me.Controls.Add(Me.TwentiethSplitButton)
        '
        'RefreshTimer
        '
        'HeadingUnderlineControl
        '
        Me.HeadingUnderlineControl.Name = "HeadingUnderlineControl"
        Me.HeadingUnderlineControl.Location = New System.Drawing.Point(610, 160)
        Me.Controls.Add(Me.HeadingUnderlineControl)
        '
        'PanelMultipleLineFormat
        '
        Me.PanelMultipleLineFormat.Name = "PanelMultipleLineFormat"
        Me.PanelMultipleLineFormat.Location = New System.Drawing.Point(610, 190)
        Me.Controls.Add(Me.PanelMultipleLineFormat)
        '
        'PanelSingleStyleWGroupFills
        '
        Me.PanelSingleStyleWGroupFills.Name = "PanelSingleStyleWGroupFills"
        Me.PanelSingleStyleWGroupFills.Location = New System.Drawing.Point(610, 220)
        Me.Controls.Add(Me.PanelSingleStyleWGroupFills)
        '
        'PanelSingleLineFormat
        '
        Me.PanelSingleLineFormat.Name = "PanelSingleLineFormat"
        Me.PanelSingleLineFormat.Location = New System.Drawing.Point(610, 250)
        Me.Controls.Add(Me.PanelSingleLineFormat)
        '
        'RadioSingleStyleWGroupFills
        '
        Me.RadioSingleStyleWGroupFills.Name = "RadioSingleStyleWGroupFills"
        Me.RadioSingleStyleWGroupFills.Location = New System.Drawing.Point(610, 280)
        Me.Controls.Add(Me.RadioSingleStyleWGroupFills)
        '
        'RadioMultipleLines
        '
        Me.RadioMultipleLines.Name = "RadioMultipleLines"
        Me.RadioMultipleLines.Location = New System.Drawing.Point(610, 310)
        Me.Controls.Add(Me.RadioMultipleLines)
        '
        'RadioSingleLine
        '
        Me.RadioSingleLine.Name = "RadioSingleLine"
        Me.RadioSingleLine.Location = New System.Drawing.Point(610, 340)
        Me.Controls.Add(Me.RadioSingleLine)
        '
        'SpinAddStart
        '
        Me.SpinAddStart.Name = "SpinAddStart"
        Me.SpinAddStart.Location = New System.Drawing.Point(610, 370)
        Me.Controls.Add(Me.SpinAddStart)
        '
        'SpinAddEnd
        '
        Me.SpinAddEnd.Name = "SpinAddEnd"
        Me.SpinAddEnd.Location = New System.Drawing.Point(610, 400)
        Me.Controls.Add(Me.SpinAddEnd)
        '
        'ButtonCopyToDefaults
        '
        Me.ButtonCopyToDefaults.Name = "ButtonCopyToDefaults"
        Me.ButtonCopyToDefaults.Location = New System.Drawing.Point(610, 430)
        Me.Controls.Add(Me.ButtonCopyToDefaults)
        '
        'Btn_ChangeAll
        '
        Me.Btn_ChangeAll.Name = "Btn_ChangeAll"
        Me.Btn_ChangeAll.Location = New System.Drawing.Point(610, 490)
        Me.Controls.Add(Me.Btn_ChangeAll)
        '
        'MenuFile
        '
        Me.MenuStrip1.Items.Add(Me.MenuFile)
        Me.MenuFile.Name = "MenuFile"
        '
        'MenuResetLinesDefaults
        '
        Me.MenuStrip1.Items.Add(Me.MenuResetLinesDefaults)
        Me.MenuResetLinesDefaults.Name = "MenuResetLinesDefaults"
        '
        'MenuLoadLines
        '
        Me.MenuStrip1.Items.Add(Me.MenuLoadLines)
        Me.MenuLoadLines.Name = "MenuLoadLines"
        '
        'MenuSaveLines
        '
        Me.MenuStrip1.Items.Add(Me.MenuSaveLines)
        Me.MenuSaveLines.Name = "MenuSaveLines"
        '
        'MenuLoadFills
        '
        Me.MenuStrip1.Items.Add(Me.MenuLoadFills)
        Me.MenuLoadFills.Name = "MenuLoadFills"
        '
        'MenuLoadFactory
        '
        Me.MenuStrip1.Items.Add(Me.MenuLoadFactory)
        Me.MenuLoadFactory.Name = "MenuLoadFactory"
        '
        'MenuSaveFills
        '
        Me.MenuStrip1.Items.Add(Me.MenuSaveFills)
        Me.MenuSaveFills.Name = "MenuSaveFills"
        '
        'ButtonLine101
        '
        Me.ButtonLine101.Name = "ButtonLine101"
        Me.ButtonLine101.Location = New System.Drawing.Point(610, 460)
        Me.Controls.Add(Me.ButtonLine101)
        '
        'Btn_OK
        '
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Text = "OK"
        Me.Btn_OK.Location = New System.Drawing.Point(580, 625)
        Me.Controls.Add(Me.Btn_OK)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Text = "Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(670, 625)
        Me.Controls.Add(Me.Btn_Cancel)
        '
        'LineFormatFrm1
        '
        Me.ClientSize = New System.Drawing.Size(770, 660)
        Me.Name = "LineFormatFrm1"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
