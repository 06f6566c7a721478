Namespace ZENDEZO
Partial Public NotInheritable Class SymbolFormatFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents label32 As System.Windows.Forms.Label
    Friend WithEvents btnSym93 As RenlevoControls.SplitButton
    Friend WithEvents btnSym9 As RenlevoControls.SplitButton
    Friend WithEvents label133 As System.Windows.Forms.Label
    Friend WithEvents label17 As System.Windows.Forms.Label
    Friend WithEvents label134 As System.Windows.Forms.Label
    Friend WithEvents label19 As System.Windows.Forms.Label
    Friend WithEvents label135 As System.Windows.Forms.Label
    Friend WithEvents label93 As System.Windows.Forms.Label
    Friend WithEvents label136 As System.Windows.Forms.Label
    Friend WithEvents label92 As System.Windows.Forms.Label
    Friend WithEvents btnSym88 As RenlevoControls.SplitButton
    Friend WithEvents label91 As System.Windows.Forms.Label
    Friend WithEvents btnSym87 As RenlevoControls.SplitButton
    Friend WithEvents btnSym86 As RenlevoControls.SplitButton
    Friend WithEvents label35 As System.Windows.Forms.Label
    Friend WithEvents label88 As System.Windows.Forms.Label
    Friend WithEvents btnSym85 As RenlevoControls.SplitButton
    Friend WithEvents label30 As System.Windows.Forms.Label
    Friend WithEvents label89 As System.Windows.Forms.Label
    Friend WithEvents label29 As System.Windows.Forms.Label
    Friend WithEvents label90 As System.Windows.Forms.Label
    Friend WithEvents label28 As System.Windows.Forms.Label
    Friend WithEvents label94 As System.Windows.Forms.Label
    Friend WithEvents label25 As System.Windows.Forms.Label
    Friend WithEvents label95 As System.Windows.Forms.Label
    Friend WithEvents label39 As System.Windows.Forms.Label
    Friend WithEvents label96 As System.Windows.Forms.Label
    Friend WithEvents label38 As System.Windows.Forms.Label
    Friend WithEvents label97 As System.Windows.Forms.Label
    Friend WithEvents label34 As System.Windows.Forms.Label
    Friend WithEvents label98 As System.Windows.Forms.Label
    Friend WithEvents label31 As System.Windows.Forms.Label
    Friend WithEvents btnSym78 As RenlevoControls.SplitButton
    Friend WithEvents btnSym25 As RenlevoControls.SplitButton
    Friend WithEvents btnSym84 As RenlevoControls.SplitButton
    Friend WithEvents btnSym26 As RenlevoControls.SplitButton
    Friend WithEvents btnSym79 As RenlevoControls.SplitButton
    Friend WithEvents btnSym24 As RenlevoControls.SplitButton
    Friend WithEvents btnSym83 As RenlevoControls.SplitButton
    Friend WithEvents btnSym21 As RenlevoControls.SplitButton
    Friend WithEvents btnSym77 As RenlevoControls.SplitButton
    Friend WithEvents btnSym27 As RenlevoControls.SplitButton
    Friend WithEvents btnSym80 As RenlevoControls.SplitButton
    Friend WithEvents btnSym23 As RenlevoControls.SplitButton
    Friend WithEvents btnSym82 As RenlevoControls.SplitButton
    Friend WithEvents btnSym28 As RenlevoControls.SplitButton
    Friend WithEvents btnSym81 As RenlevoControls.SplitButton
    Friend WithEvents btnSym22 As RenlevoControls.SplitButton
    Friend WithEvents label99 As System.Windows.Forms.Label
    Friend WithEvents label54 As System.Windows.Forms.Label
    Friend WithEvents label100 As System.Windows.Forms.Label
    Friend WithEvents label53 As System.Windows.Forms.Label
    Friend WithEvents label101 As System.Windows.Forms.Label
    Friend WithEvents label52 As System.Windows.Forms.Label


    Friend WithEvents CommandPanel As RenlevoControls.PanelNC
    Friend WithEvents ButtonPanel As RenlevoControls.PanelNC
    Friend WithEvents FooterPanel As RenlevoControls.PanelNC
    Friend WithEvents FormatPanel As RenlevoControls.PanelNC
    Friend WithEvents RadioThree As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioOne As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioTwo As RenlevoControls.RadioButtonNC
    Friend WithEvents Timer As System.Windows.Forms.Timer
    Friend WithEvents WidthSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents HeightSpinBox As RenlevoControls.SpinBoxNC
    Friend WithEvents ExportMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MainSplitter As RenlevoControls.SplitContainerNC
    Friend WithEvents SplitButton1 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton2 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton132 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton262 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton24 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton123 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton42 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton92 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton16 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton02 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton15 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton72 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton5 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton143 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton282 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton203 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton113 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton33 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton173 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton222 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton14 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton22 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton18 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton12 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton08 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton10 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton16 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton20 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton103 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton163 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton14 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton93 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton62 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton7 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton122 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton152 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton183 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton4 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton28 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton242 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton202 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton26 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton210 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton20 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton162 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton102 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton6 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton83 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton142 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton182 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton13 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton52 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton9 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton153 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton192 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton172 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton112 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton73 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton25 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton17 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton21 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton272 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton32 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton110 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton23 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton19 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton11 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton53 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton82 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton133 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton43 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton3 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton211 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton18 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton15 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton07 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton11 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton17 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton21 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton19 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton13 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton09 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton06 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton05 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton04 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton03 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton252 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton184 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton212 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton27 As RenlevoControls.SplitButton
    Friend WithEvents ActionButton01 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton29 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton232 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton193 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton8 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton63 As RenlevoControls.SplitButton
    Friend WithEvents SplitButton As RenlevoControls.SplitButton

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.label82 = New RenlevoControls.SplitButton()
        Me.label73 = New RenlevoControls.SplitButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.CommandPanel = New RenlevoControls.PanelNC()
        Me.ButtonPanel = New RenlevoControls.PanelNC()
        Me.FooterPanel = New RenlevoControls.PanelNC()
        Me.FormatPanel = New RenlevoControls.PanelNC()
        Me.RadioThree = New RenlevoControls.RadioButtonNC()
        Me.RadioOne = New RenlevoControls.RadioButtonNC()
        Me.RadioTwo = New RenlevoControls.RadioButtonNC()
        Me.Timer = New System.Windows.Forms.Timer()
        Me.WidthSpinBox = New RenlevoControls.SpinBoxNC()
        Me.HeightSpinBox = New RenlevoControls.SpinBoxNC()
        Me.ExportMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainSplitter = New RenlevoControls.SplitContainerNC()
        Me.SplitButton1 = New RenlevoControls.SplitButton()
        Me.SplitButton2 = New RenlevoControls.SplitButton()
        Me.SplitButton132 = New RenlevoControls.SplitButton()
        Me.SplitButton262 = New RenlevoControls.SplitButton()
        Me.SplitButton24 = New RenlevoControls.SplitButton()
        Me.SplitButton123 = New RenlevoControls.SplitButton()
        Me.SplitButton42 = New RenlevoControls.SplitButton()
        Me.SplitButton92 = New RenlevoControls.SplitButton()
        Me.SplitButton16 = New RenlevoControls.SplitButton()
        Me.ActionButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton15 = New RenlevoControls.SplitButton()
        Me.SplitButton72 = New RenlevoControls.SplitButton()
        Me.SplitButton5 = New RenlevoControls.SplitButton()
        Me.SplitButton143 = New RenlevoControls.SplitButton()
        Me.SplitButton282 = New RenlevoControls.SplitButton()
        Me.SplitButton203 = New RenlevoControls.SplitButton()
        Me.SplitButton113 = New RenlevoControls.SplitButton()
        Me.SplitButton33 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton173 = New RenlevoControls.SplitButton()
        Me.SplitButton222 = New RenlevoControls.SplitButton()
        Me.ActionButton14 = New RenlevoControls.SplitButton()
        Me.ActionButton22 = New RenlevoControls.SplitButton()
        Me.ActionButton18 = New RenlevoControls.SplitButton()
        Me.ActionButton12 = New RenlevoControls.SplitButton()
        Me.ActionButton08 = New RenlevoControls.SplitButton()
        Me.ActionButton10 = New RenlevoControls.SplitButton()
        Me.ActionButton16 = New RenlevoControls.SplitButton()
        Me.ActionButton20 = New RenlevoControls.SplitButton()
        Me.SplitButton103 = New RenlevoControls.SplitButton()
        Me.SplitButton163 = New RenlevoControls.SplitButton()
        Me.SplitButton14 = New RenlevoControls.SplitButton()
        Me.SplitButton93 = New RenlevoControls.SplitButton()
        Me.SplitButton62 = New RenlevoControls.SplitButton()
        Me.SplitButton7 = New RenlevoControls.SplitButton()
        Me.SplitButton122 = New RenlevoControls.SplitButton()
        Me.SplitButton152 = New RenlevoControls.SplitButton()
        Me.SplitButton183 = New RenlevoControls.SplitButton()
        Me.SplitButton4 = New RenlevoControls.SplitButton()
        Me.SplitButton28 = New RenlevoControls.SplitButton()
        Me.SplitButton242 = New RenlevoControls.SplitButton()
        Me.SplitButton202 = New RenlevoControls.SplitButton()
        Me.SplitButton22 = New RenlevoControls.SplitButton()
        Me.SplitButton26 = New RenlevoControls.SplitButton()
        Me.SplitButton210 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton20 = New RenlevoControls.SplitButton()
        Me.SplitButton162 = New RenlevoControls.SplitButton()
        Me.SplitButton102 = New RenlevoControls.SplitButton()
        Me.SplitButton6 = New RenlevoControls.SplitButton()
        Me.SplitButton83 = New RenlevoControls.SplitButton()
        Me.SplitButton142 = New RenlevoControls.SplitButton()
        Me.SplitButton182 = New RenlevoControls.SplitButton()
        Me.SplitButton13 = New RenlevoControls.SplitButton()
        Me.SplitButton52 = New RenlevoControls.SplitButton()
        Me.SplitButton9 = New RenlevoControls.SplitButton()
        Me.SplitButton153 = New RenlevoControls.SplitButton()
        Me.SplitButton192 = New RenlevoControls.SplitButton()
        Me.SplitButton172 = New RenlevoControls.SplitButton()
        Me.SplitButton112 = New RenlevoControls.SplitButton()
        Me.SplitButton73 = New RenlevoControls.SplitButton()
        Me.SplitButton25 = New RenlevoControls.SplitButton()
        Me.SplitButton17 = New RenlevoControls.SplitButton()
        Me.SplitButton21 = New RenlevoControls.SplitButton()
        Me.SplitButton272 = New RenlevoControls.SplitButton()
        Me.SplitButton32 = New RenlevoControls.SplitButton()
        Me.SplitButton110 = New RenlevoControls.SplitButton()
        Me.SplitButton23 = New RenlevoControls.SplitButton()
        Me.SplitButton19 = New RenlevoControls.SplitButton()
        Me.SplitButton11 = New RenlevoControls.SplitButton()
        Me.SplitButton53 = New RenlevoControls.SplitButton()
        Me.SplitButton82 = New RenlevoControls.SplitButton()
        Me.SplitButton133 = New RenlevoControls.SplitButton()
        Me.SplitButton43 = New RenlevoControls.SplitButton()
        Me.SplitButton3 = New RenlevoControls.SplitButton()
        Me.SplitButton211 = New RenlevoControls.SplitButton()
        Me.SplitButton18 = New RenlevoControls.SplitButton()
        Me.ActionButton15 = New RenlevoControls.SplitButton()
        Me.ActionButton07 = New RenlevoControls.SplitButton()
        Me.ActionButton11 = New RenlevoControls.SplitButton()
        Me.ActionButton17 = New RenlevoControls.SplitButton()
        Me.ActionButton21 = New RenlevoControls.SplitButton()
        Me.ActionButton19 = New RenlevoControls.SplitButton()
        Me.ActionButton13 = New RenlevoControls.SplitButton()
        Me.ActionButton09 = New RenlevoControls.SplitButton()
        Me.ActionButton06 = New RenlevoControls.SplitButton()
        Me.ActionButton05 = New RenlevoControls.SplitButton()
        Me.ActionButton04 = New RenlevoControls.SplitButton()
        Me.ActionButton03 = New RenlevoControls.SplitButton()
        Me.SplitButton252 = New RenlevoControls.SplitButton()
        Me.SplitButton184 = New RenlevoControls.SplitButton()
        Me.SplitButton212 = New RenlevoControls.SplitButton()
        Me.SplitButton27 = New RenlevoControls.SplitButton()
        Me.ActionButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton29 = New RenlevoControls.SplitButton()
        Me.SplitButton232 = New RenlevoControls.SplitButton()
        Me.SplitButton193 = New RenlevoControls.SplitButton()
        Me.SplitButton8 = New RenlevoControls.SplitButton()
        Me.SplitButton63 = New RenlevoControls.SplitButton()
        Me.SplitButton = New RenlevoControls.SplitButton()
        Me.Btn_ChangeAll = New RenlevoControls.ButtonNC()
        Me.Btn_CopyToDefaults = New RenlevoControls.ButtonNC()
        Me.SuspendLayout()
        '
        'label82
        '
        Me.label82.Name = "Btn_Symbol97"
        Me.label82.Location = New System.Drawing.Point(10, 10)
        Me.Controls.Add(Me.label82)
        '
        'label73
        '
        Me.label73.Name = "Btn_Symbol98"
        Me.label73.Location = New System.Drawing.Point(10, 40)
        Me.Controls.Add(Me.label73)
        '
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Location = New System.Drawing.Point(10, 70)
        Me.Controls.Add(Me.MenuStrip1)
        '
        'CommandPanel
        '
        Me.CommandPanel.Name = "CommandPanel"
        Me.CommandPanel.Location = New System.Drawing.Point(10, 100)
        Me.Controls.Add(Me.CommandPanel)
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Location = New System.Drawing.Point(10, 130)
        Me.Controls.Add(Me.ButtonPanel)
        '
        'FooterPanel
        '
        Me.FooterPanel.Name = "FooterPanel"
        Me.FooterPanel.Location = New System.Drawing.Point(10, 160)
        Me.Controls.Add(Me.FooterPanel)
        '
        'FormatPanel
        '
        Me.FormatPanel.Name = "FormatPanel"
        Me.FormatPanel.Location = New System.Drawing.Point(10, 190)
        Me.Controls.Add(Me.FormatPanel)
        '
        'RadioThree
        '
        Me.RadioThree.Name = "RadioThree"
        Me.RadioThree.Location = New System.Drawing.Point(10, 220)
        Me.Controls.Add(Me.RadioThree)
        '
        'RadioOne
        '
        Me.RadioOne.Name = "RadioOne"
        Me.RadioOne.Location = New System.Drawing.Point(10, 250)
        Me.Controls.Add(Me.RadioOne)
        '
        'RadioTwo
        '
        Me.RadioTwo.Name = "RadioTwo"
        Me.RadioTwo.Location = New System.Drawing.Point(10, 280)
        Me.Controls.Add(Me.RadioTwo)
        '
        'Timer
        '
        'WidthSpinBox
        '
        Me.WidthSpinBox.Name = "WidthSpinBox"
        Me.WidthSpinBox.Location = New System.Drawing.Point(10, 310)
        Me.Controls.Add(Me.WidthSpinBox)
        '
        'HeightSpinBox
        '
        Me.HeightSpinBox.Name = "HeightSpinBox"
        Me.HeightSpinBox.Location = New System.Drawing.Point(10, 340)
        Me.Controls.Add(Me.HeightSpinBox)
        '
        'ExportMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.ExportMenuItem)
        Me.ExportMenuItem.Name = "ExportMenuItem"
        '
        'PrintMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.PrintMenuItem)
        Me.PrintMenuItem.Name = "PrintMenuItem"
        '
        'ExitMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.ExitMenuItem)
        Me.ExitMenuItem.Name = "ExitMenuItem"
        '
        'OpenMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.OpenMenuItem)
        Me.OpenMenuItem.Name = "OpenMenuItem"
        '
        'SaveMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.SaveMenuItem)
        Me.SaveMenuItem.Name = "SaveMenuItem"
        '
        'HelpMenuItem
        '
        Me.MenuStrip1.Items.Add(Me.HelpMenuItem)
        Me.HelpMenuItem.Name = "HelpMenuItem"
        '
        'MainSplitter
        '
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Location = New System.Drawing.Point(10, 370)
        Me.Controls.Add(Me.MainSplitter)
        '
        'SplitButton1
        '
        ' Each group's button is named Btn_Symbol<g>, g its slot in InitializeSplitButtons: the click
        ' handlers read the group from the name's trailing number (SplitTrailingInteger).
        Me.SplitButton1.Name = "Btn_Symbol0"
        Me.SplitButton1.Location = New System.Drawing.Point(10, 400)
        Me.Controls.Add(Me.SplitButton1)
        '
        'SplitButton2
        '
        Me.SplitButton2.Name = "Btn_Symbol1"
        Me.SplitButton2.Location = New System.Drawing.Point(10, 430)
        Me.Controls.Add(Me.SplitButton2)
        '
        'SplitButton132
        '
        Me.SplitButton132.Name = "Btn_Symbol2"
        Me.SplitButton132.Location = New System.Drawing.Point(10, 460)
        Me.Controls.Add(Me.SplitButton132)
        '
        'SplitButton262
        '
        Me.SplitButton262.Name = "Btn_Symbol3"
        Me.SplitButton262.Location = New System.Drawing.Point(10, 490)
        Me.Controls.Add(Me.SplitButton262)
        '
        'SplitButton24
        '
        Me.SplitButton24.Name = "Btn_Symbol4"
        Me.SplitButton24.Location = New System.Drawing.Point(10, 520)
        Me.Controls.Add(Me.SplitButton24)
        '
        'SplitButton123
        '
        Me.SplitButton123.Name = "Btn_Symbol5"
        Me.SplitButton123.Location = New System.Drawing.Point(10, 550)
        Me.Controls.Add(Me.SplitButton123)
        '
        'SplitButton42
        '
        Me.SplitButton42.Name = "Btn_Symbol6"
        Me.SplitButton42.Location = New System.Drawing.Point(10, 580)
        Me.Controls.Add(Me.SplitButton42)
        '
        'SplitButton92
        '
        Me.SplitButton92.Name = "Btn_Symbol7"
        Me.SplitButton92.Location = New System.Drawing.Point(160, 10)
        Me.Controls.Add(Me.SplitButton92)
        '
        'SplitButton16
        '
        Me.SplitButton16.Name = "Btn_Symbol8"
        Me.SplitButton16.Location = New System.Drawing.Point(160, 40)
        Me.Controls.Add(Me.SplitButton16)
        '
        'ActionButton02
        '
        Me.ActionButton02.Name = "Btn_Symbol9"
        Me.ActionButton02.Location = New System.Drawing.Point(160, 70)
        Me.Controls.Add(Me.ActionButton02)
        '
        'SplitButton15
        '
        Me.SplitButton15.Name = "Btn_Symbol10"
        Me.SplitButton15.Location = New System.Drawing.Point(160, 100)
        Me.Controls.Add(Me.SplitButton15)
        '
        'SplitButton72
        '
        Me.SplitButton72.Name = "Btn_Symbol11"
        Me.SplitButton72.Location = New System.Drawing.Point(160, 130)
        Me.Controls.Add(Me.SplitButton72)
        '
        'SplitButton5
        '
        Me.SplitButton5.Name = "Btn_Symbol12"
        Me.SplitButton5.Location = New System.Drawing.Point(160, 160)
        Me.Controls.Add(Me.SplitButton5)
        '
        'SplitButton143
        '
        Me.SplitButton143.Name = "Btn_Symbol13"
        Me.SplitButton143.Location = New System.Drawing.Point(160, 190)
        Me.Controls.Add(Me.SplitButton143)
        '
        'SplitButton282
        '
        Me.SplitButton282.Name = "Btn_Symbol14"
        Me.SplitButton282.Location = New System.Drawing.Point(160, 220)
        Me.Controls.Add(Me.SplitButton282)
        '
        'SplitButton203
        '
        Me.SplitButton203.Name = "Btn_Symbol15"
        Me.SplitButton203.Location = New System.Drawing.Point(160, 250)
        Me.Controls.Add(Me.SplitButton203)
        '
        'SplitButton113
        '
        Me.SplitButton113.Name = "Btn_Symbol16"
        Me.SplitButton113.Location = New System.Drawing.Point(160, 280)
        Me.Controls.Add(Me.SplitButton113)
        '
        'SplitButton33
        '
        Me.SplitButton33.Name = "Btn_Symbol17"
        Me.SplitButton33.Location = New System.Drawing.Point(160, 310)
        Me.Controls.Add(Me.SplitButton33)
        '
        'SplitButton10
        '
        Me.SplitButton10.Name = "Btn_Symbol18"
        Me.SplitButton10.Location = New System.Drawing.Point(160, 340)
        Me.Controls.Add(Me.SplitButton10)
        '
        'SplitButton173
        '
        Me.SplitButton173.Name = "Btn_Symbol19"
        Me.SplitButton173.Location = New System.Drawing.Point(160, 370)
        Me.Controls.Add(Me.SplitButton173)
        '
        'SplitButton222
        '
        Me.SplitButton222.Name = "Btn_Symbol20"
        Me.SplitButton222.Location = New System.Drawing.Point(160, 400)
        Me.Controls.Add(Me.SplitButton222)
        '
        'ActionButton14
        '
        Me.ActionButton14.Name = "Btn_Symbol21"
        Me.ActionButton14.Location = New System.Drawing.Point(160, 430)
        Me.Controls.Add(Me.ActionButton14)
        '
        'ActionButton22
        '
        Me.ActionButton22.Name = "Btn_Symbol22"
        Me.ActionButton22.Location = New System.Drawing.Point(160, 460)
        Me.Controls.Add(Me.ActionButton22)
        '
        'ActionButton18
        '
        Me.ActionButton18.Name = "Btn_Symbol23"
        Me.ActionButton18.Location = New System.Drawing.Point(160, 490)
        Me.Controls.Add(Me.ActionButton18)
        '
        'ActionButton12
        '
        Me.ActionButton12.Name = "Btn_Symbol24"
        Me.ActionButton12.Location = New System.Drawing.Point(160, 520)
        Me.Controls.Add(Me.ActionButton12)
        '
        'ActionButton08
        '
        Me.ActionButton08.Name = "Btn_Symbol25"
        Me.ActionButton08.Location = New System.Drawing.Point(160, 550)
        Me.Controls.Add(Me.ActionButton08)
        '
        'ActionButton10
        '
        Me.ActionButton10.Name = "Btn_Symbol26"
        Me.ActionButton10.Location = New System.Drawing.Point(160, 580)
        Me.Controls.Add(Me.ActionButton10)
        '
        'ActionButton16
        '
        Me.ActionButton16.Name = "Btn_Symbol27"
        Me.ActionButton16.Location = New System.Drawing.Point(310, 10)
        Me.Controls.Add(Me.ActionButton16)
        '
        'ActionButton20
        '
        Me.ActionButton20.Name = "Btn_Symbol28"
        Me.ActionButton20.Location = New System.Drawing.Point(310, 40)
        Me.Controls.Add(Me.ActionButton20)
        '
        'SplitButton103
        '
        Me.SplitButton103.Name = "Btn_Symbol29"
        Me.SplitButton103.Location = New System.Drawing.Point(310, 70)
        Me.Controls.Add(Me.SplitButton103)
        '
        'SplitButton163
        '
        Me.SplitButton163.Name = "Btn_Symbol30"
        Me.SplitButton163.Location = New System.Drawing.Point(310, 100)
        Me.Controls.Add(Me.SplitButton163)
        '
        'SplitButton14
        '
        Me.SplitButton14.Name = "Btn_Symbol31"
        Me.SplitButton14.Location = New System.Drawing.Point(310, 130)
        Me.Controls.Add(Me.SplitButton14)
        '
        'SplitButton93
        '
        Me.SplitButton93.Name = "Btn_Symbol32"
        Me.SplitButton93.Location = New System.Drawing.Point(310, 160)
        Me.Controls.Add(Me.SplitButton93)
        '
        'SplitButton62
        '
        Me.SplitButton62.Name = "Btn_Symbol33"
        Me.SplitButton62.Location = New System.Drawing.Point(310, 190)
        Me.Controls.Add(Me.SplitButton62)
        '
        'SplitButton7
        '
        Me.SplitButton7.Name = "Btn_Symbol34"
        Me.SplitButton7.Location = New System.Drawing.Point(310, 220)
        Me.Controls.Add(Me.SplitButton7)
        '
        'SplitButton122
        '
        Me.SplitButton122.Name = "Btn_Symbol35"
        Me.SplitButton122.Location = New System.Drawing.Point(310, 250)
        Me.Controls.Add(Me.SplitButton122)
        '
        'SplitButton152
        '
        Me.SplitButton152.Name = "Btn_Symbol36"
        Me.SplitButton152.Location = New System.Drawing.Point(310, 280)
        Me.Controls.Add(Me.SplitButton152)
        '
        'SplitButton183
        '
        Me.SplitButton183.Name = "Btn_Symbol37"
        Me.SplitButton183.Location = New System.Drawing.Point(310, 310)
        Me.Controls.Add(Me.SplitButton183)
        '
        'SplitButton4
        '
        Me.SplitButton4.Name = "Btn_Symbol38"
        Me.SplitButton4.Location = New System.Drawing.Point(310, 340)
        Me.Controls.Add(Me.SplitButton4)
        '
        'SplitButton28
        '
        Me.SplitButton28.Name = "Btn_Symbol39"
        Me.SplitButton28.Location = New System.Drawing.Point(310, 370)
        Me.Controls.Add(Me.SplitButton28)
        '
        'SplitButton242
        '
        Me.SplitButton242.Name = "Btn_Symbol40"
        Me.SplitButton242.Location = New System.Drawing.Point(310, 400)
        Me.Controls.Add(Me.SplitButton242)
        '
        'SplitButton202
        '
        Me.SplitButton202.Name = "Btn_Symbol41"
        Me.SplitButton202.Location = New System.Drawing.Point(310, 430)
        Me.Controls.Add(Me.SplitButton202)
        '
        'SplitButton22
        '
        Me.SplitButton22.Name = "Btn_Symbol42"
        Me.SplitButton22.Location = New System.Drawing.Point(310, 460)
        Me.Controls.Add(Me.SplitButton22)
        '
        'SplitButton26
        '
        Me.SplitButton26.Name = "Btn_Symbol43"
        Me.SplitButton26.Location = New System.Drawing.Point(310, 490)
        Me.Controls.Add(Me.SplitButton26)
        '
        'SplitButton210
        '
        Me.SplitButton210.Name = "Btn_Symbol44"
        Me.SplitButton210.Location = New System.Drawing.Point(310, 520)
        Me.Controls.Add(Me.SplitButton210)
        '
        'SplitButton12
        '
        Me.SplitButton12.Name = "Btn_Symbol45"
        Me.SplitButton12.Location = New System.Drawing.Point(310, 550)
        Me.Controls.Add(Me.SplitButton12)
        '
        'SplitButton20
        '
        Me.SplitButton20.Name = "Btn_Symbol46"
        Me.SplitButton20.Location = New System.Drawing.Point(310, 580)
        Me.Controls.Add(Me.SplitButton20)
        '
        'SplitButton162
        '
        Me.SplitButton162.Name = "Btn_Symbol47"
        Me.SplitButton162.Location = New System.Drawing.Point(460, 10)
        Me.Controls.Add(Me.SplitButton162)
        '
        'SplitButton102
        '
        Me.SplitButton102.Name = "Btn_Symbol48"
        Me.SplitButton102.Location = New System.Drawing.Point(460, 40)
        Me.Controls.Add(Me.SplitButton102)
        '
        'SplitButton6
        '
        Me.SplitButton6.Name = "Btn_Symbol49"
        Me.SplitButton6.Location = New System.Drawing.Point(460, 70)
        Me.Controls.Add(Me.SplitButton6)
        '
        'SplitButton83
        '
        Me.SplitButton83.Name = "Btn_Symbol50"
        Me.SplitButton83.Location = New System.Drawing.Point(460, 100)
        Me.Controls.Add(Me.SplitButton83)
        '
        'SplitButton142
        '
        Me.SplitButton142.Name = "Btn_Symbol51"
        Me.SplitButton142.Location = New System.Drawing.Point(460, 130)
        Me.Controls.Add(Me.SplitButton142)
        '
        'SplitButton182
        '
        Me.SplitButton182.Name = "Btn_Symbol52"
        Me.SplitButton182.Location = New System.Drawing.Point(460, 160)
        Me.Controls.Add(Me.SplitButton182)
        '
        'SplitButton13
        '
        Me.SplitButton13.Name = "Btn_Symbol53"
        Me.SplitButton13.Location = New System.Drawing.Point(460, 190)
        Me.Controls.Add(Me.SplitButton13)
        '
        'SplitButton52
        '
        Me.SplitButton52.Name = "Btn_Symbol54"
        Me.SplitButton52.Location = New System.Drawing.Point(460, 220)
        Me.Controls.Add(Me.SplitButton52)
        '
        'SplitButton9
        '
        Me.SplitButton9.Name = "Btn_Symbol55"
        Me.SplitButton9.Location = New System.Drawing.Point(460, 250)
        Me.Controls.Add(Me.SplitButton9)
        '
        'SplitButton153
        '
        Me.SplitButton153.Name = "Btn_Symbol56"
        Me.SplitButton153.Location = New System.Drawing.Point(460, 280)
        Me.Controls.Add(Me.SplitButton153)
        '
        'SplitButton192
        '
        Me.SplitButton192.Name = "Btn_Symbol57"
        Me.SplitButton192.Location = New System.Drawing.Point(460, 310)
        Me.Controls.Add(Me.SplitButton192)
        '
        'SplitButton172
        '
        Me.SplitButton172.Name = "Btn_Symbol58"
        Me.SplitButton172.Location = New System.Drawing.Point(460, 340)
        Me.Controls.Add(Me.SplitButton172)
        '
        'SplitButton112
        '
        Me.SplitButton112.Name = "Btn_Symbol59"
        Me.SplitButton112.Location = New System.Drawing.Point(460, 370)
        Me.Controls.Add(Me.SplitButton112)
        '
        'SplitButton73
        '
        Me.SplitButton73.Name = "Btn_Symbol60"
        Me.SplitButton73.Location = New System.Drawing.Point(460, 400)
        Me.Controls.Add(Me.SplitButton73)
        '
        'SplitButton25
        '
        Me.SplitButton25.Name = "Btn_Symbol61"
        Me.SplitButton25.Location = New System.Drawing.Point(460, 430)
        Me.Controls.Add(Me.SplitButton25)
        '
        'SplitButton17
        '
        Me.SplitButton17.Name = "Btn_Symbol62"
        Me.SplitButton17.Location = New System.Drawing.Point(460, 460)
        Me.Controls.Add(Me.SplitButton17)
        '
        'SplitButton21
        '
        Me.SplitButton21.Name = "Btn_Symbol63"
        Me.SplitButton21.Location = New System.Drawing.Point(460, 490)
        Me.Controls.Add(Me.SplitButton21)
        '
        'SplitButton272
        '
        Me.SplitButton272.Name = "Btn_Symbol64"
        Me.SplitButton272.Location = New System.Drawing.Point(460, 520)
        Me.Controls.Add(Me.SplitButton272)
        '
        'SplitButton32
        '
        Me.SplitButton32.Name = "Btn_Symbol65"
        Me.SplitButton32.Location = New System.Drawing.Point(460, 550)
        Me.Controls.Add(Me.SplitButton32)
        '
        'SplitButton110
        '
        Me.SplitButton110.Name = "Btn_Symbol66"
        Me.SplitButton110.Location = New System.Drawing.Point(460, 580)
        Me.Controls.Add(Me.SplitButton110)
        '
        'SplitButton23
        '
        Me.SplitButton23.Name = "Btn_Symbol67"
        Me.SplitButton23.Location = New System.Drawing.Point(610, 10)
        Me.Controls.Add(Me.SplitButton23)
        '
        'SplitButton19
        '
        Me.SplitButton19.Name = "Btn_Symbol68"
        Me.SplitButton19.Location = New System.Drawing.Point(610, 40)
        Me.Controls.Add(Me.SplitButton19)
        '
        'SplitButton11
        '
        Me.SplitButton11.Name = "Btn_Symbol69"
        Me.SplitButton11.Location = New System.Drawing.Point(610, 70)
        Me.Controls.Add(Me.SplitButton11)
        '
        'SplitButton53
        '
        Me.SplitButton53.Name = "Btn_Symbol70"
        Me.SplitButton53.Location = New System.Drawing.Point(610, 100)
        Me.Controls.Add(Me.SplitButton53)
        '
        'SplitButton82
        '
        Me.SplitButton82.Name = "Btn_Symbol71"
        Me.SplitButton82.Location = New System.Drawing.Point(610, 130)
        Me.Controls.Add(Me.SplitButton82)
        '
        'SplitButton133
        '
        Me.SplitButton133.Name = "Btn_Symbol72"
        Me.SplitButton133.Location = New System.Drawing.Point(610, 160)
        Me.Controls.Add(Me.SplitButton133)
        '
        'SplitButton43
        '
        Me.SplitButton43.Name = "Btn_Symbol73"
        Me.SplitButton43.Location = New System.Drawing.Point(610, 190)
        Me.Controls.Add(Me.SplitButton43)
        '
        'SplitButton3
        '
        Me.SplitButton3.Name = "Btn_Symbol74"
        Me.SplitButton3.Location = New System.Drawing.Point(610, 220)
        Me.Controls.Add(Me.SplitButton3)
        '
        'SplitButton211
        '
        Me.SplitButton211.Name = "Btn_Symbol75"
        Me.SplitButton211.Location = New System.Drawing.Point(610, 250)
        Me.Controls.Add(Me.SplitButton211)
        '
        'SplitButton18
        '
        Me.SplitButton18.Name = "Btn_Symbol76"
        Me.SplitButton18.Location = New System.Drawing.Point(610, 280)
        Me.Controls.Add(Me.SplitButton18)
        '
        'ActionButton15
        '
        Me.ActionButton15.Name = "Btn_Symbol77"
        Me.ActionButton15.Location = New System.Drawing.Point(610, 310)
        Me.Controls.Add(Me.ActionButton15)
        '
        'ActionButton07
        '
        Me.ActionButton07.Name = "Btn_Symbol78"
        Me.ActionButton07.Location = New System.Drawing.Point(610, 340)
        Me.Controls.Add(Me.ActionButton07)
        '
        'ActionButton11
        '
        Me.ActionButton11.Name = "Btn_Symbol79"
        Me.ActionButton11.Location = New System.Drawing.Point(610, 370)
        Me.Controls.Add(Me.ActionButton11)
        '
        'ActionButton17
        '
        Me.ActionButton17.Name = "Btn_Symbol80"
        Me.ActionButton17.Location = New System.Drawing.Point(610, 400)
        Me.Controls.Add(Me.ActionButton17)
        '
        'ActionButton21
        '
        Me.ActionButton21.Name = "Btn_Symbol81"
        Me.ActionButton21.Location = New System.Drawing.Point(610, 430)
        Me.Controls.Add(Me.ActionButton21)
        '
        'ActionButton19
        '
        Me.ActionButton19.Name = "Btn_Symbol82"
        Me.ActionButton19.Location = New System.Drawing.Point(610, 460)
        Me.Controls.Add(Me.ActionButton19)
        '
        'ActionButton13
        '
        Me.ActionButton13.Name = "Btn_Symbol83"
        Me.ActionButton13.Location = New System.Drawing.Point(610, 490)
        Me.Controls.Add(Me.ActionButton13)
        '
        'ActionButton09
        '
        Me.ActionButton09.Name = "Btn_Symbol84"
        Me.ActionButton09.Location = New System.Drawing.Point(610, 520)
        Me.Controls.Add(Me.ActionButton09)
        '
        'ActionButton06
        '
        Me.ActionButton06.Name = "Btn_Symbol85"
        Me.ActionButton06.Location = New System.Drawing.Point(610, 550)
        Me.Controls.Add(Me.ActionButton06)
        '
        'ActionButton05
        '
        Me.ActionButton05.Name = "Btn_Symbol86"
        Me.ActionButton05.Location = New System.Drawing.Point(610, 580)
        Me.Controls.Add(Me.ActionButton05)
        '
        'ActionButton04
        '
        Me.ActionButton04.Name = "Btn_Symbol87"
        Me.ActionButton04.Location = New System.Drawing.Point(760, 10)
        Me.Controls.Add(Me.ActionButton04)
        '
        'ActionButton03
        '
        Me.ActionButton03.Name = "Btn_Symbol88"
        Me.ActionButton03.Location = New System.Drawing.Point(760, 40)
        Me.Controls.Add(Me.ActionButton03)
        '
        'SplitButton252
        '
        Me.SplitButton252.Name = "Btn_Symbol89"
        Me.SplitButton252.Location = New System.Drawing.Point(760, 70)
        Me.Controls.Add(Me.SplitButton252)
        '
        'SplitButton184
        '
        Me.SplitButton184.Name = "Btn_Symbol90"
        Me.SplitButton184.Location = New System.Drawing.Point(760, 100)
        Me.Controls.Add(Me.SplitButton184)
        '
        'SplitButton212
        '
        Me.SplitButton212.Name = "Btn_Symbol91"
        Me.SplitButton212.Location = New System.Drawing.Point(760, 130)
        Me.Controls.Add(Me.SplitButton212)
        '
        'SplitButton27
        '
        Me.SplitButton27.Name = "Btn_Symbol92"
        Me.SplitButton27.Location = New System.Drawing.Point(760, 160)
        Me.Controls.Add(Me.SplitButton27)
        '
        'ActionButton01
        '
        Me.ActionButton01.Name = "Btn_Symbol93"
        Me.ActionButton01.Location = New System.Drawing.Point(760, 190)
        Me.Controls.Add(Me.ActionButton01)
        '
        'SplitButton29
        '
        Me.SplitButton29.Name = "Btn_Symbol94"
        Me.SplitButton29.Location = New System.Drawing.Point(760, 220)
        Me.Controls.Add(Me.SplitButton29)
        '
        'SplitButton232
        '
        Me.SplitButton232.Name = "Btn_Symbol95"
        Me.SplitButton232.Location = New System.Drawing.Point(760, 250)
        Me.Controls.Add(Me.SplitButton232)
        '
        'SplitButton193
        '
        Me.SplitButton193.Name = "Btn_Symbol96"
        Me.SplitButton193.Location = New System.Drawing.Point(760, 280)
        Me.Controls.Add(Me.SplitButton193)
        '
        'SplitButton8
        '
        Me.SplitButton8.Name = "Btn_Symbol99"
        Me.SplitButton8.Location = New System.Drawing.Point(760, 310)
        Me.Controls.Add(Me.SplitButton8)
        '
        'SplitButton63
        '
        Me.SplitButton63.Name = "Btn_Symbol100"
        Me.SplitButton63.Location = New System.Drawing.Point(760, 340)
        Me.Controls.Add(Me.SplitButton63)
        '
        'SplitButton
        '
        Me.SplitButton.Name = "Btn_Symbol101"
        Me.SplitButton.Location = New System.Drawing.Point(760, 370)
        Me.Controls.Add(Me.SplitButton)
        '
        'Btn_ChangeAll
        '
        Me.Btn_ChangeAll.Name = "Btn_ChangeAll"
        Me.Btn_ChangeAll.Location = New System.Drawing.Point(760, 400)
        Me.Controls.Add(Me.Btn_ChangeAll)
        '
        'Btn_CopyToDefaults
        '
        Me.Btn_CopyToDefaults.Name = "Btn_CopyToDefaults"
        Me.Btn_CopyToDefaults.Location = New System.Drawing.Point(760, 430)
        Me.Controls.Add(Me.Btn_CopyToDefaults)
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
        'SymbolFormatFrm
        '
        Me.ClientSize = New System.Drawing.Size(920, 660)
        Me.Name = "SymbolFormatFrm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
