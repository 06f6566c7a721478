Namespace ZENDEZO
Partial Class FillFormatFrm
        Inherits System.Windows.Forms.Form

    Friend WithEvents label31 As RenlevoControls.LabelNC
    Friend WithEvents panelNc48 As RenlevoControls.PanelNC
    Friend WithEvents label35 As RenlevoControls.LabelNC
    Friend WithEvents panelNc70 As RenlevoControls.PanelNC
    Friend WithEvents label109 As RenlevoControls.LabelNC
    Friend WithEvents panelNc72 As RenlevoControls.PanelNC
    Friend WithEvents label111 As RenlevoControls.LabelNC
    Friend WithEvents panelNc74 As RenlevoControls.PanelNC
    Friend WithEvents label113 As RenlevoControls.LabelNC
    Friend WithEvents panelNc76 As RenlevoControls.PanelNC
    Friend WithEvents panelNc78 As RenlevoControls.PanelNC
    Friend WithEvents label122 As RenlevoControls.LabelNC
    Friend WithEvents panelNc80 As RenlevoControls.PanelNC
    Friend WithEvents label124 As RenlevoControls.LabelNC
    Friend WithEvents panelNc82 As RenlevoControls.PanelNC
    Friend WithEvents label125 As RenlevoControls.LabelNC
    Friend WithEvents panelNc84 As RenlevoControls.PanelNC
    Friend WithEvents label127 As RenlevoControls.LabelNC
    Friend WithEvents panelNc86 As RenlevoControls.PanelNC
    Friend WithEvents label141 As RenlevoControls.LabelNC
    Friend WithEvents panelNc88 As RenlevoControls.PanelNC
    Friend WithEvents label142 As RenlevoControls.LabelNC
    Friend WithEvents panelNc50 As RenlevoControls.PanelNC
    Friend WithEvents label37 As RenlevoControls.LabelNC
    Friend WithEvents panelNc52 As RenlevoControls.PanelNC
    Friend WithEvents label42 As RenlevoControls.LabelNC
    Friend WithEvents panelNc54 As RenlevoControls.PanelNC
    Friend WithEvents label43 As RenlevoControls.LabelNC
    Friend WithEvents panelNc56 As RenlevoControls.PanelNC
    Friend WithEvents label47 As RenlevoControls.LabelNC
    Friend WithEvents panelNc58 As RenlevoControls.PanelNC
    Friend WithEvents label50 As RenlevoControls.LabelNC
    Friend WithEvents panelNc60 As RenlevoControls.PanelNC
    Friend WithEvents label51 As RenlevoControls.LabelNC
    Friend WithEvents panelNc62 As RenlevoControls.PanelNC
    Friend WithEvents label56 As RenlevoControls.LabelNC
    Friend WithEvents panelNc64 As RenlevoControls.PanelNC
    Friend WithEvents label104 As RenlevoControls.LabelNC
    Friend WithEvents panelNc66 As RenlevoControls.PanelNC
    Friend WithEvents label107 As RenlevoControls.LabelNC
    Friend WithEvents panelNc68 As RenlevoControls.PanelNC
    Friend WithEvents label108 As RenlevoControls.LabelNC
    Friend WithEvents panelNc90 As RenlevoControls.PanelNC
    Friend WithEvents label143 As RenlevoControls.LabelNC
    Friend WithEvents panelNc92 As RenlevoControls.PanelNC
    Friend WithEvents label144 As RenlevoControls.LabelNC
    Friend WithEvents panelNc94 As RenlevoControls.PanelNC
    Friend WithEvents label145 As RenlevoControls.LabelNC
    Friend WithEvents panelNc96 As RenlevoControls.PanelNC
    Friend WithEvents label146 As RenlevoControls.LabelNC
    Friend WithEvents panelNc98 As RenlevoControls.PanelNC
    Friend WithEvents label147 As RenlevoControls.LabelNC
    Friend WithEvents panelNc100 As RenlevoControls.PanelNC
    Friend WithEvents label148 As RenlevoControls.LabelNC
    Friend WithEvents panelNc102 As RenlevoControls.PanelNC

    Friend WithEvents MenuResetDefault As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLoadFillsFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuLoadFactory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuSaveAsFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelSingleStyleGroupFills As RenlevoControls.PanelNC
    Friend WithEvents RadioSingleFill As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioMultipleFills As RenlevoControls.RadioButtonNC
    Friend WithEvents RadioSingleStyleGroupFills As RenlevoControls.RadioButtonNC
    Friend WithEvents FormatSplitButton01 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton02 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton15 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton28 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton26 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton14 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton04 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton09 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton18 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton33 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton17 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton07 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton05 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton16 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton30 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton22 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton13 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton03 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton11 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton19 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton24 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton45 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton53 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton49 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton43 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton39 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton41 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton47 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton51 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton46 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton38 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton42 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton48 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton52 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton50 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton44 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton40 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton37 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton36 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton35 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton34 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton27 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton20 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton23 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton29 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton32 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton31 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton25 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton21 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton12 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton10 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton08 As RenlevoControls.SplitButton
    Friend WithEvents FormatSplitButton06 As RenlevoControls.SplitButton
    Friend WithEvents SpinBox51 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox9 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox8 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox7 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox5 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox3 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox4 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox10 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox6 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox2 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox1 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox29 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox27 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox25 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox23 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox21 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox19 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox17 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox16 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox13 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox12 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox14 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox26 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox28 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox24 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox20 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox30 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox22 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox18 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox15 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox11 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox41 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox40 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox39 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox38 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox37 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox36 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox35 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox34 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox32 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox31 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox33 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox46 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox50 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox47 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox45 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox49 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox48 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox44 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox43 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinBox42 As RenlevoControls.SpinBoxNC
    Friend WithEvents SpinTrans101 As RenlevoControls.SpinBoxNC

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Radio_MultipleFills = New RenlevoControls.RadioButtonNC()
        Me.Radio_SingleFill = New RenlevoControls.RadioButtonNC()
        Me.Radio_SingleStyleWGroupFills = New RenlevoControls.RadioButtonNC()
        Me.Panel_SingleStyleWGroupFills = New RenlevoControls.PanelNC()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_ResetDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_LoadFillsFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_SaveAsFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_CopyToDefaults = New RenlevoControls.ButtonNC()
        Me.Menu_LoadFactory = New System.Windows.Forms.ToolStripMenuItem()
        Me.SpinBoxSlot01 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot02 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot03 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot04 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot05 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot06 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot07 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot08 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot09 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot17 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot18 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot19 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot20 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot21 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot25 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot26 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot27 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot28 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot29 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot30 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot31 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot34 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot35 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot36 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot37 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot38 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot39 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot40 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot41 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot44 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot45 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot46 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot47 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot48 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot49 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxSlot50 = New RenlevoControls.SpinBoxNC()
        Me.SplitButtonBravo = New RenlevoControls.SplitButton()
        Me.SplitButtonCharlie = New RenlevoControls.SplitButton()
        Me.SplitButtonDelta = New RenlevoControls.SplitButton()
        Me.SplitButtonEcho = New RenlevoControls.SplitButton()
        Me.SplitButtonFoxtrot = New RenlevoControls.SplitButton()
        Me.SplitButtonGolf = New RenlevoControls.SplitButton()
        Me.SplitButtonHotel = New RenlevoControls.SplitButton()
        Me.SplitButtonIndia = New RenlevoControls.SplitButton()
        Me.SplitButtonJuliet = New RenlevoControls.SplitButton()
        Me.SplitButtonKilo = New RenlevoControls.SplitButton()
        Me.SplitButtonLima = New RenlevoControls.SplitButton()
        Me.SplitButtonMike = New RenlevoControls.SplitButton()
        Me.SplitButtonNovember = New RenlevoControls.SplitButton()
        Me.SplitButtonOscar = New RenlevoControls.SplitButton()
        Me.SplitButtonPapa = New RenlevoControls.SplitButton()
        Me.SplitButtonQuebec = New RenlevoControls.SplitButton()
        Me.SplitButtonRomeo = New RenlevoControls.SplitButton()
        Me.SplitButtonSierra = New RenlevoControls.SplitButton()
        Me.SplitButtonTango = New RenlevoControls.SplitButton()
        Me.SplitButtonUniform = New RenlevoControls.SplitButton()
        Me.SplitButtonVictor = New RenlevoControls.SplitButton()
        Me.SplitButtonWhiskey = New RenlevoControls.SplitButton()
        Me.SplitButtonXray = New RenlevoControls.SplitButton()
        Me.SplitButtonYankee = New RenlevoControls.SplitButton()
        Me.SplitButtonZulu = New RenlevoControls.SplitButton()
        Me.SplitButtonAmber = New RenlevoControls.SplitButton()
        Me.SplitButtonBirch = New RenlevoControls.SplitButton()
        Me.SplitButtonCedar = New RenlevoControls.SplitButton()
        Me.SplitButtonDune = New RenlevoControls.SplitButton()
        Me.SplitButtonEmber = New RenlevoControls.SplitButton()
        Me.SplitButtonFern = New RenlevoControls.SplitButton()
        Me.SplitButtonGale = New RenlevoControls.SplitButton()
        Me.SplitButtonHarbor = New RenlevoControls.SplitButton()
        Me.SplitButtonIris = New RenlevoControls.SplitButton()
        Me.SplitButtonJuniper = New RenlevoControls.SplitButton()
        Me.SplitButtonKestrel = New RenlevoControls.SplitButton()
        Me.SplitButtonLark = New RenlevoControls.SplitButton()
        Me.SplitButtonMaple = New RenlevoControls.SplitButton()
        Me.SplitButtonNectar = New RenlevoControls.SplitButton()
        Me.SplitButtonOak = New RenlevoControls.SplitButton()
        Me.SplitButtonPine = New RenlevoControls.SplitButton()
        Me.SplitButtonQuill = New RenlevoControls.SplitButton()
        Me.SplitButtonReed = New RenlevoControls.SplitButton()
        Me.SplitButtonSage = New RenlevoControls.SplitButton()
        Me.SplitButtonThorn = New RenlevoControls.SplitButton()
        Me.SplitButtonWillow = New RenlevoControls.SplitButton()
        Me.SplitButtonYarrow = New RenlevoControls.SplitButton()
        Me.SplitButtonAspen = New RenlevoControls.SplitButton()
        Me.UpdateTimer = New System.Windows.Forms.Timer()
        Me.HeadingLine = New RenlevoControls.HeadingUnderline()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.PanelToolbar = New RenlevoControls.PanelNC()
        Me.PanelContent = New RenlevoControls.PanelNC()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.MenuResetDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLoadFillsFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLoadFactory = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuSaveAsFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelSingleStyleGroupFills = New RenlevoControls.PanelNC()
        Me.RadioSingleFill = New RenlevoControls.RadioButtonNC()
        Me.RadioMultipleFills = New RenlevoControls.RadioButtonNC()
        Me.RadioSingleStyleGroupFills = New RenlevoControls.RadioButtonNC()
        Me.FormatSplitButton01 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton02 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton15 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton28 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton26 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton14 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton04 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton09 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton18 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton33 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton17 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton07 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton05 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton16 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton30 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton22 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton13 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton03 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton11 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton19 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton24 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton45 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton53 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton49 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton43 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton39 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton41 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton47 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton51 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton46 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton38 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton42 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton48 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton52 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton50 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton44 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton40 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton37 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton36 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton35 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton34 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton27 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton20 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton23 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton29 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton32 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton31 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton25 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton21 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton12 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton10 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton08 = New RenlevoControls.SplitButton()
        Me.FormatSplitButton06 = New RenlevoControls.SplitButton()
        Me.SpinBox51 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox29 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox27 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox25 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox21 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox19 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox17 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox26 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox28 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox20 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox30 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox18 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox41 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox40 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox39 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox38 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox37 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox36 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox35 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox34 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox31 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox46 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox50 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox47 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox45 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox49 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox48 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox44 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBox42 = New RenlevoControls.SpinBoxNC()
        Me.SpinTrans101 = New RenlevoControls.SpinBoxNC()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Location = New System.Drawing.Point(10, 10)
        Me.Controls.Add(Me.MenuStrip1)
        '
        '
        'Radio_MultipleFills
        '
        Me.Radio_MultipleFills.Name = "Radio_MultipleFills"
        Me.Radio_MultipleFills.Location = New System.Drawing.Point(10, 40)
        Me.Controls.Add(Me.Radio_MultipleFills)
        '
        'Radio_SingleFill
        '
        Me.Radio_SingleFill.Name = "Radio_SingleFill"
        Me.Radio_SingleFill.Location = New System.Drawing.Point(10, 70)
        Me.Controls.Add(Me.Radio_SingleFill)
        '
        'Radio_SingleStyleWGroupFills
        '
        Me.Radio_SingleStyleWGroupFills.Name = "Radio_SingleStyleWGroupFills"
        Me.Radio_SingleStyleWGroupFills.Location = New System.Drawing.Point(10, 100)
        Me.Controls.Add(Me.Radio_SingleStyleWGroupFills)
        '
        'Panel_SingleStyleWGroupFills
        '
        Me.Panel_SingleStyleWGroupFills.Name = "Panel_SingleStyleWGroupFills"
        Me.Panel_SingleStyleWGroupFills.Location = New System.Drawing.Point(10, 130)
        Me.Controls.Add(Me.Panel_SingleStyleWGroupFills)
        '
        'Menu_File
        '
        Me.MenuStrip1.Items.Add(Me.Menu_File)
        Me.Menu_File.Name = "Menu_File"
        '
        'Menu_ResetDefault
        '
        Me.MenuStrip1.Items.Add(Me.Menu_ResetDefault)
        Me.Menu_ResetDefault.Name = "Menu_ResetDefault"
        '
        'Menu_LoadFillsFile
        '
        Me.MenuStrip1.Items.Add(Me.Menu_LoadFillsFile)
        Me.Menu_LoadFillsFile.Name = "Menu_LoadFillsFile"
        '
        'Menu_SaveAsFile
        '
        Me.MenuStrip1.Items.Add(Me.Menu_SaveAsFile)
        Me.Menu_SaveAsFile.Name = "Menu_SaveAsFile"
        '
        'Btn_CopyToDefaults
        '
        Me.Btn_CopyToDefaults.Name = "Btn_CopyToDefaults"
        Me.Btn_CopyToDefaults.Location = New System.Drawing.Point(10, 160)
        Me.Controls.Add(Me.Btn_CopyToDefaults)
        '
        'Menu_LoadFactory
        '
        Me.MenuStrip1.Items.Add(Me.Menu_LoadFactory)
        Me.Menu_LoadFactory.Name = "Menu_LoadFactory"
        '
        'SpinBoxSlot01
        '
        ' Each fill button and transparency box is named after its group (Btn_Fill<g>, Spin_Trans<g>,
        ' g its slot in CreateSplitButtons and InitializeSpinBoxes): the handlers read the group from
        ' the name's trailing number (SplitTrailingInteger).
        Me.SpinBoxSlot01.Name = "Spin_Trans16"
        Me.SpinBoxSlot01.Location = New System.Drawing.Point(10, 190)
        Me.Controls.Add(Me.SpinBoxSlot01)
        '
        'SpinBoxSlot02
        '
        Me.SpinBoxSlot02.Name = "Spin_Trans2"
        Me.SpinBoxSlot02.Location = New System.Drawing.Point(10, 220)
        Me.Controls.Add(Me.SpinBoxSlot02)
        '
        'SpinBoxSlot03
        '
        Me.SpinBoxSlot03.Name = "Spin_Trans1"
        Me.SpinBoxSlot03.Location = New System.Drawing.Point(10, 250)
        Me.Controls.Add(Me.SpinBoxSlot03)
        '
        'SpinBoxSlot04
        '
        Me.SpinBoxSlot04.Name = "Spin_Trans11"
        Me.SpinBoxSlot04.Location = New System.Drawing.Point(10, 280)
        Me.Controls.Add(Me.SpinBoxSlot04)
        '
        'SpinBoxSlot05
        '
        Me.SpinBoxSlot05.Name = "Spin_Trans3"
        Me.SpinBoxSlot05.Location = New System.Drawing.Point(10, 310)
        Me.Controls.Add(Me.SpinBoxSlot05)
        '
        'SpinBoxSlot06
        '
        Me.SpinBoxSlot06.Name = "Spin_Trans4"
        Me.SpinBoxSlot06.Location = New System.Drawing.Point(10, 340)
        Me.Controls.Add(Me.SpinBoxSlot06)
        '
        'SpinBoxSlot07
        '
        Me.SpinBoxSlot07.Name = "Spin_Trans20"
        Me.SpinBoxSlot07.Location = New System.Drawing.Point(10, 370)
        Me.Controls.Add(Me.SpinBoxSlot07)
        '
        'SpinBoxSlot08
        '
        Me.SpinBoxSlot08.Name = "Spin_Trans10"
        Me.SpinBoxSlot08.Location = New System.Drawing.Point(10, 400)
        Me.Controls.Add(Me.SpinBoxSlot08)
        '
        'SpinBoxSlot09
        '
        Me.SpinBoxSlot09.Name = "Spin_Trans17"
        Me.SpinBoxSlot09.Location = New System.Drawing.Point(10, 430)
        Me.Controls.Add(Me.SpinBoxSlot09)
        '
        'SpinBoxSlot10
        '
        Me.SpinBoxSlot10.Name = "Spin_Trans9"
        Me.SpinBoxSlot10.Location = New System.Drawing.Point(10, 460)
        Me.Controls.Add(Me.SpinBoxSlot10)
        '
        'SpinBoxSlot11
        '
        Me.SpinBoxSlot11.Name = "Spin_Trans8"
        Me.SpinBoxSlot11.Location = New System.Drawing.Point(10, 490)
        Me.Controls.Add(Me.SpinBoxSlot11)
        '
        'SpinBoxSlot12
        '
        Me.SpinBoxSlot12.Name = "Spin_Trans19"
        Me.SpinBoxSlot12.Location = New System.Drawing.Point(10, 520)
        Me.Controls.Add(Me.SpinBoxSlot12)
        '
        'SpinBoxSlot13
        '
        Me.SpinBoxSlot13.Name = "Spin_Trans7"
        Me.SpinBoxSlot13.Location = New System.Drawing.Point(10, 550)
        Me.Controls.Add(Me.SpinBoxSlot13)
        '
        'SpinBoxSlot14
        '
        Me.SpinBoxSlot14.Name = "Spin_Trans18"
        Me.SpinBoxSlot14.Location = New System.Drawing.Point(10, 580)
        Me.Controls.Add(Me.SpinBoxSlot14)
        '
        'SpinBoxSlot15
        '
        Me.SpinBoxSlot15.Name = "Spin_Trans13"
        Me.SpinBoxSlot15.Location = New System.Drawing.Point(160, 10)
        Me.Controls.Add(Me.SpinBoxSlot15)
        '
        'SpinBoxSlot16
        '
        Me.SpinBoxSlot16.Name = "Spin_Trans6"
        Me.SpinBoxSlot16.Location = New System.Drawing.Point(160, 40)
        Me.Controls.Add(Me.SpinBoxSlot16)
        '
        'SpinBoxSlot17
        '
        Me.SpinBoxSlot17.Name = "Spin_Trans15"
        Me.SpinBoxSlot17.Location = New System.Drawing.Point(160, 70)
        Me.Controls.Add(Me.SpinBoxSlot17)
        '
        'SpinBoxSlot18
        '
        Me.SpinBoxSlot18.Name = "Spin_Trans5"
        Me.SpinBoxSlot18.Location = New System.Drawing.Point(160, 100)
        Me.Controls.Add(Me.SpinBoxSlot18)
        '
        'SpinBoxSlot19
        '
        Me.SpinBoxSlot19.Name = "Spin_Trans12"
        Me.SpinBoxSlot19.Location = New System.Drawing.Point(160, 130)
        Me.Controls.Add(Me.SpinBoxSlot19)
        '
        'SpinBoxSlot20
        '
        Me.SpinBoxSlot20.Name = "Spin_Trans14"
        Me.SpinBoxSlot20.Location = New System.Drawing.Point(160, 160)
        Me.Controls.Add(Me.SpinBoxSlot20)
        '
        'SpinBoxSlot21
        '
        Me.SpinBoxSlot21.Name = "Spin_Trans40"
        Me.SpinBoxSlot21.Location = New System.Drawing.Point(160, 190)
        Me.Controls.Add(Me.SpinBoxSlot21)
        '
        'SpinBoxSlot22
        '
        Me.SpinBoxSlot22.Name = "Spin_Trans30"
        Me.SpinBoxSlot22.Location = New System.Drawing.Point(160, 220)
        Me.Controls.Add(Me.SpinBoxSlot22)
        '
        'SpinBoxSlot23
        '
        Me.SpinBoxSlot23.Name = "Spin_Trans29"
        Me.SpinBoxSlot23.Location = New System.Drawing.Point(160, 250)
        Me.Controls.Add(Me.SpinBoxSlot23)
        '
        'SpinBoxSlot24
        '
        Me.SpinBoxSlot24.Name = "Spin_Trans39"
        Me.SpinBoxSlot24.Location = New System.Drawing.Point(160, 280)
        Me.Controls.Add(Me.SpinBoxSlot24)
        '
        'SpinBoxSlot25
        '
        Me.SpinBoxSlot25.Name = "Spin_Trans31"
        Me.SpinBoxSlot25.Location = New System.Drawing.Point(160, 310)
        Me.Controls.Add(Me.SpinBoxSlot25)
        '
        'SpinBoxSlot26
        '
        Me.SpinBoxSlot26.Name = "Spin_Trans28"
        Me.SpinBoxSlot26.Location = New System.Drawing.Point(160, 340)
        Me.Controls.Add(Me.SpinBoxSlot26)
        '
        'SpinBoxSlot27
        '
        Me.SpinBoxSlot27.Name = "Spin_Trans38"
        Me.SpinBoxSlot27.Location = New System.Drawing.Point(160, 370)
        Me.Controls.Add(Me.SpinBoxSlot27)
        '
        'SpinBoxSlot28
        '
        Me.SpinBoxSlot28.Name = "Spin_Trans27"
        Me.SpinBoxSlot28.Location = New System.Drawing.Point(160, 400)
        Me.Controls.Add(Me.SpinBoxSlot28)
        '
        'SpinBoxSlot29
        '
        Me.SpinBoxSlot29.Name = "Spin_Trans37"
        Me.SpinBoxSlot29.Location = New System.Drawing.Point(160, 430)
        Me.Controls.Add(Me.SpinBoxSlot29)
        '
        'SpinBoxSlot30
        '
        Me.SpinBoxSlot30.Name = "Spin_Trans26"
        Me.SpinBoxSlot30.Location = New System.Drawing.Point(160, 460)
        Me.Controls.Add(Me.SpinBoxSlot30)
        '
        'SpinBoxSlot31
        '
        Me.SpinBoxSlot31.Name = "Spin_Trans36"
        Me.SpinBoxSlot31.Location = New System.Drawing.Point(160, 490)
        Me.Controls.Add(Me.SpinBoxSlot31)
        '
        'SpinBoxSlot32
        '
        Me.SpinBoxSlot32.Name = "Spin_Trans35"
        Me.SpinBoxSlot32.Location = New System.Drawing.Point(160, 520)
        Me.Controls.Add(Me.SpinBoxSlot32)
        '
        'SpinBoxSlot33
        '
        Me.SpinBoxSlot33.Name = "Spin_Trans25"
        Me.SpinBoxSlot33.Location = New System.Drawing.Point(160, 550)
        Me.Controls.Add(Me.SpinBoxSlot33)
        '
        'SpinBoxSlot34
        '
        Me.SpinBoxSlot34.Name = "Spin_Trans24"
        Me.SpinBoxSlot34.Location = New System.Drawing.Point(160, 580)
        Me.Controls.Add(Me.SpinBoxSlot34)
        '
        'SpinBoxSlot35
        '
        Me.SpinBoxSlot35.Name = "Spin_Trans34"
        Me.SpinBoxSlot35.Location = New System.Drawing.Point(310, 10)
        Me.Controls.Add(Me.SpinBoxSlot35)
        '
        'SpinBoxSlot36
        '
        Me.SpinBoxSlot36.Name = "Spin_Trans23"
        Me.SpinBoxSlot36.Location = New System.Drawing.Point(310, 40)
        Me.Controls.Add(Me.SpinBoxSlot36)
        '
        'SpinBoxSlot37
        '
        Me.SpinBoxSlot37.Name = "Spin_Trans32"
        Me.SpinBoxSlot37.Location = New System.Drawing.Point(310, 70)
        Me.Controls.Add(Me.SpinBoxSlot37)
        '
        'SpinBoxSlot38
        '
        Me.SpinBoxSlot38.Name = "Spin_Trans22"
        Me.SpinBoxSlot38.Location = New System.Drawing.Point(310, 100)
        Me.Controls.Add(Me.SpinBoxSlot38)
        '
        'SpinBoxSlot39
        '
        Me.SpinBoxSlot39.Name = "Spin_Trans33"
        Me.SpinBoxSlot39.Location = New System.Drawing.Point(310, 130)
        Me.Controls.Add(Me.SpinBoxSlot39)
        '
        'SpinBoxSlot40
        '
        Me.SpinBoxSlot40.Name = "Spin_Trans21"
        Me.SpinBoxSlot40.Location = New System.Drawing.Point(310, 160)
        Me.Controls.Add(Me.SpinBoxSlot40)
        '
        'SpinBoxSlot41
        '
        Me.SpinBoxSlot41.Name = "Spin_Trans60"
        Me.SpinBoxSlot41.Location = New System.Drawing.Point(310, 190)
        Me.Controls.Add(Me.SpinBoxSlot41)
        '
        'SpinBoxSlot42
        '
        Me.SpinBoxSlot42.Name = "Spin_Trans50"
        Me.SpinBoxSlot42.Location = New System.Drawing.Point(310, 220)
        Me.Controls.Add(Me.SpinBoxSlot42)
        '
        'SpinBoxSlot43
        '
        Me.SpinBoxSlot43.Name = "Spin_Trans49"
        Me.SpinBoxSlot43.Location = New System.Drawing.Point(310, 250)
        Me.Controls.Add(Me.SpinBoxSlot43)
        '
        'SpinBoxSlot44
        '
        Me.SpinBoxSlot44.Name = "Spin_Trans59"
        Me.SpinBoxSlot44.Location = New System.Drawing.Point(310, 280)
        Me.Controls.Add(Me.SpinBoxSlot44)
        '
        'SpinBoxSlot45
        '
        Me.SpinBoxSlot45.Name = "Spin_Trans51"
        Me.SpinBoxSlot45.Location = New System.Drawing.Point(310, 310)
        Me.Controls.Add(Me.SpinBoxSlot45)
        '
        'SpinBoxSlot46
        '
        Me.SpinBoxSlot46.Name = "Spin_Trans48"
        Me.SpinBoxSlot46.Location = New System.Drawing.Point(310, 340)
        Me.Controls.Add(Me.SpinBoxSlot46)
        '
        'SpinBoxSlot47
        '
        Me.SpinBoxSlot47.Name = "Spin_Trans58"
        Me.SpinBoxSlot47.Location = New System.Drawing.Point(310, 370)
        Me.Controls.Add(Me.SpinBoxSlot47)
        '
        'SpinBoxSlot48
        '
        Me.SpinBoxSlot48.Name = "Spin_Trans47"
        Me.SpinBoxSlot48.Location = New System.Drawing.Point(310, 400)
        Me.Controls.Add(Me.SpinBoxSlot48)
        '
        'SpinBoxSlot49
        '
        Me.SpinBoxSlot49.Name = "Spin_Trans57"
        Me.SpinBoxSlot49.Location = New System.Drawing.Point(310, 430)
        Me.Controls.Add(Me.SpinBoxSlot49)
        '
        'SpinBoxSlot50
        '
        Me.SpinBoxSlot50.Name = "Spin_Trans46"
        Me.SpinBoxSlot50.Location = New System.Drawing.Point(310, 460)
        Me.Controls.Add(Me.SpinBoxSlot50)
        '
        'SplitButtonBravo
        '
        Me.SplitButtonBravo.Name = "Btn_Fill76"
        Me.SplitButtonBravo.Location = New System.Drawing.Point(310, 490)
        Me.Controls.Add(Me.SplitButtonBravo)
        '
        'SplitButtonCharlie
        '
        Me.SplitButtonCharlie.Name = "Btn_Fill75"
        Me.SplitButtonCharlie.Location = New System.Drawing.Point(310, 520)
        Me.Controls.Add(Me.SplitButtonCharlie)
        '
        'SplitButtonDelta
        '
        Me.SplitButtonDelta.Name = "Btn_Fill74"
        Me.SplitButtonDelta.Location = New System.Drawing.Point(310, 550)
        Me.Controls.Add(Me.SplitButtonDelta)
        '
        'SplitButtonEcho
        '
        Me.SplitButtonEcho.Name = "Btn_Fill73"
        Me.SplitButtonEcho.Location = New System.Drawing.Point(310, 580)
        Me.Controls.Add(Me.SplitButtonEcho)
        '
        'SplitButtonFoxtrot
        '
        Me.SplitButtonFoxtrot.Name = "Btn_Fill70"
        Me.SplitButtonFoxtrot.Location = New System.Drawing.Point(460, 10)
        Me.Controls.Add(Me.SplitButtonFoxtrot)
        '
        'SplitButtonGolf
        '
        Me.SplitButtonGolf.Name = "Btn_Fill33"
        Me.SplitButtonGolf.Location = New System.Drawing.Point(460, 40)
        Me.Controls.Add(Me.SplitButtonGolf)
        '
        'SplitButtonHotel
        '
        Me.SplitButtonHotel.Name = "Btn_Fill34"
        Me.SplitButtonHotel.Location = New System.Drawing.Point(460, 70)
        Me.Controls.Add(Me.SplitButtonHotel)
        '
        'SplitButtonIndia
        '
        Me.SplitButtonIndia.Name = "Btn_Fill71"
        Me.SplitButtonIndia.Location = New System.Drawing.Point(460, 100)
        Me.Controls.Add(Me.SplitButtonIndia)
        '
        'SplitButtonJuliet
        '
        Me.SplitButtonJuliet.Name = "Btn_Fill32"
        Me.SplitButtonJuliet.Location = New System.Drawing.Point(460, 130)
        Me.Controls.Add(Me.SplitButtonJuliet)
        '
        'SplitButtonKilo
        '
        Me.SplitButtonKilo.Name = "Btn_Fill29"
        Me.SplitButtonKilo.Location = New System.Drawing.Point(460, 160)
        Me.Controls.Add(Me.SplitButtonKilo)
        '
        'SplitButtonLima
        '
        Me.SplitButtonLima.Name = "Btn_Fill69"
        Me.SplitButtonLima.Location = New System.Drawing.Point(460, 190)
        Me.Controls.Add(Me.SplitButtonLima)
        '
        'SplitButtonMike
        '
        Me.SplitButtonMike.Name = "Btn_Fill35"
        Me.SplitButtonMike.Location = New System.Drawing.Point(460, 220)
        Me.Controls.Add(Me.SplitButtonMike)
        '
        'SplitButtonNovember
        '
        Me.SplitButtonNovember.Name = "Btn_Fill72"
        Me.SplitButtonNovember.Location = New System.Drawing.Point(460, 250)
        Me.Controls.Add(Me.SplitButtonNovember)
        '
        'SplitButtonOscar
        '
        Me.SplitButtonOscar.Name = "Btn_Fill31"
        Me.SplitButtonOscar.Location = New System.Drawing.Point(460, 280)
        Me.Controls.Add(Me.SplitButtonOscar)
        '
        'SplitButtonPapa
        '
        Me.SplitButtonPapa.Name = "Btn_Fill36"
        Me.SplitButtonPapa.Location = New System.Drawing.Point(460, 310)
        Me.Controls.Add(Me.SplitButtonPapa)
        '
        'SplitButtonQuebec
        '
        Me.SplitButtonQuebec.Name = "Btn_Fill30"
        Me.SplitButtonQuebec.Location = New System.Drawing.Point(460, 340)
        Me.Controls.Add(Me.SplitButtonQuebec)
        '
        'SplitButtonRomeo
        '
        Me.SplitButtonRomeo.Name = "Btn_Fill62"
        Me.SplitButtonRomeo.Location = New System.Drawing.Point(460, 370)
        Me.Controls.Add(Me.SplitButtonRomeo)
        '
        'SplitButtonSierra
        '
        Me.SplitButtonSierra.Name = "Btn_Fill37"
        Me.SplitButtonSierra.Location = New System.Drawing.Point(460, 400)
        Me.Controls.Add(Me.SplitButtonSierra)
        '
        'SplitButtonTango
        '
        Me.SplitButtonTango.Name = "Btn_Fill68"
        Me.SplitButtonTango.Location = New System.Drawing.Point(460, 430)
        Me.Controls.Add(Me.SplitButtonTango)
        '
        'SplitButtonUniform
        '
        Me.SplitButtonUniform.Name = "Btn_Fill41"
        Me.SplitButtonUniform.Location = New System.Drawing.Point(460, 460)
        Me.Controls.Add(Me.SplitButtonUniform)
        '
        'SplitButtonVictor
        '
        Me.SplitButtonVictor.Name = "Btn_Fill63"
        Me.SplitButtonVictor.Location = New System.Drawing.Point(460, 490)
        Me.Controls.Add(Me.SplitButtonVictor)
        '
        'SplitButtonWhiskey
        '
        Me.SplitButtonWhiskey.Name = "Btn_Fill42"
        Me.SplitButtonWhiskey.Location = New System.Drawing.Point(460, 520)
        Me.Controls.Add(Me.SplitButtonWhiskey)
        '
        'SplitButtonXray
        '
        Me.SplitButtonXray.Name = "Btn_Fill67"
        Me.SplitButtonXray.Location = New System.Drawing.Point(460, 550)
        Me.Controls.Add(Me.SplitButtonXray)
        '
        'SplitButtonYankee
        '
        Me.SplitButtonYankee.Name = "Btn_Fill40"
        Me.SplitButtonYankee.Location = New System.Drawing.Point(460, 580)
        Me.Controls.Add(Me.SplitButtonYankee)
        '
        'SplitButtonZulu
        '
        Me.SplitButtonZulu.Name = "Btn_Fill61"
        Me.SplitButtonZulu.Location = New System.Drawing.Point(610, 10)
        Me.Controls.Add(Me.SplitButtonZulu)
        '
        'SplitButtonAmber
        '
        Me.SplitButtonAmber.Name = "Btn_Fill43"
        Me.SplitButtonAmber.Location = New System.Drawing.Point(610, 40)
        Me.Controls.Add(Me.SplitButtonAmber)
        '
        'SplitButtonBirch
        '
        Me.SplitButtonBirch.Name = "Btn_Fill64"
        Me.SplitButtonBirch.Location = New System.Drawing.Point(610, 70)
        Me.Controls.Add(Me.SplitButtonBirch)
        '
        'SplitButtonCedar
        '
        Me.SplitButtonCedar.Name = "Btn_Fill39"
        Me.SplitButtonCedar.Location = New System.Drawing.Point(610, 100)
        Me.Controls.Add(Me.SplitButtonCedar)
        '
        'SplitButtonDune
        '
        Me.SplitButtonDune.Name = "Btn_Fill66"
        Me.SplitButtonDune.Location = New System.Drawing.Point(610, 130)
        Me.Controls.Add(Me.SplitButtonDune)
        '
        'SplitButtonEmber
        '
        Me.SplitButtonEmber.Name = "Btn_Fill44"
        Me.SplitButtonEmber.Location = New System.Drawing.Point(610, 160)
        Me.Controls.Add(Me.SplitButtonEmber)
        '
        'SplitButtonFern
        '
        Me.SplitButtonFern.Name = "Btn_Fill65"
        Me.SplitButtonFern.Location = New System.Drawing.Point(610, 190)
        Me.Controls.Add(Me.SplitButtonFern)
        '
        'SplitButtonGale
        '
        Me.SplitButtonGale.Name = "Btn_Fill38"
        Me.SplitButtonGale.Location = New System.Drawing.Point(610, 220)
        Me.Controls.Add(Me.SplitButtonGale)
        '
        'SplitButtonHarbor
        '
        Me.SplitButtonHarbor.Name = "Btn_Fill54"
        Me.SplitButtonHarbor.Location = New System.Drawing.Point(610, 250)
        Me.Controls.Add(Me.SplitButtonHarbor)
        '
        'SplitButtonIris
        '
        Me.SplitButtonIris.Name = "Btn_Fill49"
        Me.SplitButtonIris.Location = New System.Drawing.Point(610, 280)
        Me.Controls.Add(Me.SplitButtonIris)
        '
        'SplitButtonJuniper
        '
        Me.SplitButtonJuniper.Name = "Btn_Fill60"
        Me.SplitButtonJuniper.Location = New System.Drawing.Point(610, 310)
        Me.Controls.Add(Me.SplitButtonJuniper)
        '
        'SplitButtonKestrel
        '
        Me.SplitButtonKestrel.Name = "Btn_Fill50"
        Me.SplitButtonKestrel.Location = New System.Drawing.Point(610, 340)
        Me.Controls.Add(Me.SplitButtonKestrel)
        '
        'SplitButtonLark
        '
        Me.SplitButtonLark.Name = "Btn_Fill55"
        Me.SplitButtonLark.Location = New System.Drawing.Point(610, 370)
        Me.Controls.Add(Me.SplitButtonLark)
        '
        'SplitButtonMaple
        '
        Me.SplitButtonMaple.Name = "Btn_Fill48"
        Me.SplitButtonMaple.Location = New System.Drawing.Point(610, 400)
        Me.Controls.Add(Me.SplitButtonMaple)
        '
        'SplitButtonNectar
        '
        Me.SplitButtonNectar.Name = "Btn_Fill59"
        Me.SplitButtonNectar.Location = New System.Drawing.Point(610, 430)
        Me.Controls.Add(Me.SplitButtonNectar)
        '
        'SplitButtonOak
        '
        Me.SplitButtonOak.Name = "Btn_Fill45"
        Me.SplitButtonOak.Location = New System.Drawing.Point(610, 460)
        Me.Controls.Add(Me.SplitButtonOak)
        '
        'SplitButtonPine
        '
        Me.SplitButtonPine.Name = "Btn_Fill53"
        Me.SplitButtonPine.Location = New System.Drawing.Point(610, 490)
        Me.Controls.Add(Me.SplitButtonPine)
        '
        'SplitButtonQuill
        '
        Me.SplitButtonQuill.Name = "Btn_Fill51"
        Me.SplitButtonQuill.Location = New System.Drawing.Point(610, 520)
        Me.Controls.Add(Me.SplitButtonQuill)
        '
        'SplitButtonReed
        '
        Me.SplitButtonReed.Name = "Btn_Fill56"
        Me.SplitButtonReed.Location = New System.Drawing.Point(610, 550)
        Me.Controls.Add(Me.SplitButtonReed)
        '
        'SplitButtonSage
        '
        Me.SplitButtonSage.Name = "Btn_Fill47"
        Me.SplitButtonSage.Location = New System.Drawing.Point(610, 580)
        Me.Controls.Add(Me.SplitButtonSage)
        '
        'SplitButtonThorn
        '
        Me.SplitButtonThorn.Name = "Btn_Fill58"
        Me.SplitButtonThorn.Location = New System.Drawing.Point(760, 10)
        Me.Controls.Add(Me.SplitButtonThorn)
        '
        'SplitButtonWillow
        '
        Me.SplitButtonWillow.Name = "Btn_Fill52"
        Me.SplitButtonWillow.Location = New System.Drawing.Point(760, 40)
        Me.Controls.Add(Me.SplitButtonWillow)
        '
        'SplitButtonYarrow
        '
        Me.SplitButtonYarrow.Name = "Btn_Fill57"
        Me.SplitButtonYarrow.Location = New System.Drawing.Point(760, 70)
        Me.Controls.Add(Me.SplitButtonYarrow)
        '
        'SplitButtonAspen
        '
        Me.SplitButtonAspen.Name = "Btn_Fill46"
        Me.SplitButtonAspen.Location = New System.Drawing.Point(760, 100)
        Me.Controls.Add(Me.SplitButtonAspen)
        '
        'UpdateTimer
        '
        'HeadingLine
        '
        Me.HeadingLine.Name = "HeadingLine"
        Me.HeadingLine.Location = New System.Drawing.Point(760, 130)
        Me.Controls.Add(Me.HeadingLine)
        '
        'panel1
        '
        Me.panel1.Name = "panel1"
        Me.panel1.Location = New System.Drawing.Point(760, 160)
        Me.Controls.Add(Me.panel1)
        '
        'PanelToolbar
        '
        Me.PanelToolbar.Name = "PanelToolbar"
        Me.PanelToolbar.Location = New System.Drawing.Point(760, 190)
        Me.Controls.Add(Me.PanelToolbar)
        '
        'PanelContent
        '
        Me.PanelContent.Name = "PanelContent"
        Me.PanelContent.Location = New System.Drawing.Point(760, 220)
        Me.Controls.Add(Me.PanelContent)
        '
        'MainSplitter
        '
        Me.MainSplitter.Name = "MainSplitter"
        Me.MainSplitter.Location = New System.Drawing.Point(760, 250)
        Me.Controls.Add(Me.MainSplitter)
        '
        'MenuResetDefault
        '
        Me.MenuStrip1.Items.Add(Me.MenuResetDefault)
        Me.MenuResetDefault.Name = "MenuResetDefault"
        '
        'MenuLoadFillsFile
        '
        Me.MenuStrip1.Items.Add(Me.MenuLoadFillsFile)
        Me.MenuLoadFillsFile.Name = "MenuLoadFillsFile"
        '
        'MenuLoadFactory
        '
        Me.MenuStrip1.Items.Add(Me.MenuLoadFactory)
        Me.MenuLoadFactory.Name = "MenuLoadFactory"
        '
        'MenuSaveAsFile
        '
        Me.MenuStrip1.Items.Add(Me.MenuSaveAsFile)
        Me.MenuSaveAsFile.Name = "MenuSaveAsFile"
        '
        'PanelSingleStyleGroupFills
        '
        Me.PanelSingleStyleGroupFills.Name = "PanelSingleStyleGroupFills"
        Me.PanelSingleStyleGroupFills.Location = New System.Drawing.Point(760, 280)
        Me.Controls.Add(Me.PanelSingleStyleGroupFills)
        '
        'RadioSingleFill
        '
        Me.RadioSingleFill.Name = "RadioSingleFill"
        Me.RadioSingleFill.Location = New System.Drawing.Point(760, 310)
        Me.Controls.Add(Me.RadioSingleFill)
        '
        'RadioMultipleFills
        '
        Me.RadioMultipleFills.Name = "RadioMultipleFills"
        Me.RadioMultipleFills.Location = New System.Drawing.Point(760, 340)
        Me.Controls.Add(Me.RadioMultipleFills)
        '
        'RadioSingleStyleGroupFills
        '
        Me.RadioSingleStyleGroupFills.Name = "RadioSingleStyleGroupFills"
        Me.RadioSingleStyleGroupFills.Location = New System.Drawing.Point(760, 370)
        Me.Controls.Add(Me.RadioSingleStyleGroupFills)
        '
        'FormatSplitButton01
        '
        Me.FormatSplitButton01.Name = "Btn_Fill0"
        Me.FormatSplitButton01.Location = New System.Drawing.Point(760, 400)
        Me.Controls.Add(Me.FormatSplitButton01)
        '
        'FormatSplitButton02
        '
        Me.FormatSplitButton02.Name = "Btn_Fill1"
        Me.FormatSplitButton02.Location = New System.Drawing.Point(760, 430)
        Me.Controls.Add(Me.FormatSplitButton02)
        '
        'FormatSplitButton15
        '
        Me.FormatSplitButton15.Name = "Btn_Fill2"
        Me.FormatSplitButton15.Location = New System.Drawing.Point(760, 460)
        Me.Controls.Add(Me.FormatSplitButton15)
        '
        'FormatSplitButton28
        '
        Me.FormatSplitButton28.Name = "Btn_Fill3"
        Me.FormatSplitButton28.Location = New System.Drawing.Point(760, 490)
        Me.Controls.Add(Me.FormatSplitButton28)
        '
        'FormatSplitButton26
        '
        Me.FormatSplitButton26.Name = "Btn_Fill4"
        Me.FormatSplitButton26.Location = New System.Drawing.Point(760, 520)
        Me.Controls.Add(Me.FormatSplitButton26)
        '
        'FormatSplitButton14
        '
        Me.FormatSplitButton14.Name = "Btn_Fill5"
        Me.FormatSplitButton14.Location = New System.Drawing.Point(760, 550)
        Me.Controls.Add(Me.FormatSplitButton14)
        '
        'FormatSplitButton04
        '
        Me.FormatSplitButton04.Name = "Btn_Fill6"
        Me.FormatSplitButton04.Location = New System.Drawing.Point(760, 580)
        Me.Controls.Add(Me.FormatSplitButton04)
        '
        'FormatSplitButton09
        '
        Me.FormatSplitButton09.Name = "Btn_Fill7"
        Me.FormatSplitButton09.Location = New System.Drawing.Point(910, 10)
        Me.Controls.Add(Me.FormatSplitButton09)
        '
        'FormatSplitButton18
        '
        Me.FormatSplitButton18.Name = "Btn_Fill8"
        Me.FormatSplitButton18.Location = New System.Drawing.Point(910, 40)
        Me.Controls.Add(Me.FormatSplitButton18)
        '
        'FormatSplitButton33
        '
        Me.FormatSplitButton33.Name = "Btn_Fill9"
        Me.FormatSplitButton33.Location = New System.Drawing.Point(910, 70)
        Me.Controls.Add(Me.FormatSplitButton33)
        '
        'FormatSplitButton17
        '
        Me.FormatSplitButton17.Name = "Btn_Fill10"
        Me.FormatSplitButton17.Location = New System.Drawing.Point(910, 100)
        Me.Controls.Add(Me.FormatSplitButton17)
        '
        'FormatSplitButton07
        '
        Me.FormatSplitButton07.Name = "Btn_Fill11"
        Me.FormatSplitButton07.Location = New System.Drawing.Point(910, 130)
        Me.Controls.Add(Me.FormatSplitButton07)
        '
        'FormatSplitButton05
        '
        Me.FormatSplitButton05.Name = "Btn_Fill12"
        Me.FormatSplitButton05.Location = New System.Drawing.Point(910, 160)
        Me.Controls.Add(Me.FormatSplitButton05)
        '
        'FormatSplitButton16
        '
        Me.FormatSplitButton16.Name = "Btn_Fill13"
        Me.FormatSplitButton16.Location = New System.Drawing.Point(910, 190)
        Me.Controls.Add(Me.FormatSplitButton16)
        '
        'FormatSplitButton30
        '
        Me.FormatSplitButton30.Name = "Btn_Fill14"
        Me.FormatSplitButton30.Location = New System.Drawing.Point(910, 220)
        Me.Controls.Add(Me.FormatSplitButton30)
        '
        'FormatSplitButton22
        '
        Me.FormatSplitButton22.Name = "Btn_Fill15"
        Me.FormatSplitButton22.Location = New System.Drawing.Point(910, 250)
        Me.Controls.Add(Me.FormatSplitButton22)
        '
        'FormatSplitButton13
        '
        Me.FormatSplitButton13.Name = "Btn_Fill16"
        Me.FormatSplitButton13.Location = New System.Drawing.Point(910, 280)
        Me.Controls.Add(Me.FormatSplitButton13)
        '
        'FormatSplitButton03
        '
        Me.FormatSplitButton03.Name = "Btn_Fill17"
        Me.FormatSplitButton03.Location = New System.Drawing.Point(910, 310)
        Me.Controls.Add(Me.FormatSplitButton03)
        '
        'FormatSplitButton11
        '
        Me.FormatSplitButton11.Name = "Btn_Fill18"
        Me.FormatSplitButton11.Location = New System.Drawing.Point(910, 340)
        Me.Controls.Add(Me.FormatSplitButton11)
        '
        'FormatSplitButton19
        '
        Me.FormatSplitButton19.Name = "Btn_Fill19"
        Me.FormatSplitButton19.Location = New System.Drawing.Point(910, 370)
        Me.Controls.Add(Me.FormatSplitButton19)
        '
        'FormatSplitButton24
        '
        Me.FormatSplitButton24.Name = "Btn_Fill20"
        Me.FormatSplitButton24.Location = New System.Drawing.Point(910, 400)
        Me.Controls.Add(Me.FormatSplitButton24)
        '
        'FormatSplitButton45
        '
        Me.FormatSplitButton45.Name = "Btn_Fill21"
        Me.FormatSplitButton45.Location = New System.Drawing.Point(910, 430)
        Me.Controls.Add(Me.FormatSplitButton45)
        '
        'FormatSplitButton53
        '
        Me.FormatSplitButton53.Name = "Btn_Fill22"
        Me.FormatSplitButton53.Location = New System.Drawing.Point(910, 460)
        Me.Controls.Add(Me.FormatSplitButton53)
        '
        'FormatSplitButton49
        '
        Me.FormatSplitButton49.Name = "Btn_Fill23"
        Me.FormatSplitButton49.Location = New System.Drawing.Point(910, 490)
        Me.Controls.Add(Me.FormatSplitButton49)
        '
        'FormatSplitButton43
        '
        Me.FormatSplitButton43.Name = "Btn_Fill24"
        Me.FormatSplitButton43.Location = New System.Drawing.Point(910, 520)
        Me.Controls.Add(Me.FormatSplitButton43)
        '
        'FormatSplitButton39
        '
        Me.FormatSplitButton39.Name = "Btn_Fill25"
        Me.FormatSplitButton39.Location = New System.Drawing.Point(910, 550)
        Me.Controls.Add(Me.FormatSplitButton39)
        '
        'FormatSplitButton41
        '
        Me.FormatSplitButton41.Name = "Btn_Fill26"
        Me.FormatSplitButton41.Location = New System.Drawing.Point(910, 580)
        Me.Controls.Add(Me.FormatSplitButton41)
        '
        'FormatSplitButton47
        '
        Me.FormatSplitButton47.Name = "Btn_Fill27"
        Me.FormatSplitButton47.Location = New System.Drawing.Point(1060, 10)
        Me.Controls.Add(Me.FormatSplitButton47)
        '
        'FormatSplitButton51
        '
        Me.FormatSplitButton51.Name = "Btn_Fill28"
        Me.FormatSplitButton51.Location = New System.Drawing.Point(1060, 40)
        Me.Controls.Add(Me.FormatSplitButton51)
        '
        'FormatSplitButton46
        '
        Me.FormatSplitButton46.Name = "Btn_Fill77"
        Me.FormatSplitButton46.Location = New System.Drawing.Point(1060, 70)
        Me.Controls.Add(Me.FormatSplitButton46)
        '
        'FormatSplitButton38
        '
        Me.FormatSplitButton38.Name = "Btn_Fill78"
        Me.FormatSplitButton38.Location = New System.Drawing.Point(1060, 100)
        Me.Controls.Add(Me.FormatSplitButton38)
        '
        'FormatSplitButton42
        '
        Me.FormatSplitButton42.Name = "Btn_Fill79"
        Me.FormatSplitButton42.Location = New System.Drawing.Point(1060, 130)
        Me.Controls.Add(Me.FormatSplitButton42)
        '
        'FormatSplitButton48
        '
        Me.FormatSplitButton48.Name = "Btn_Fill80"
        Me.FormatSplitButton48.Location = New System.Drawing.Point(1060, 160)
        Me.Controls.Add(Me.FormatSplitButton48)
        '
        'FormatSplitButton52
        '
        Me.FormatSplitButton52.Name = "Btn_Fill81"
        Me.FormatSplitButton52.Location = New System.Drawing.Point(1060, 190)
        Me.Controls.Add(Me.FormatSplitButton52)
        '
        'FormatSplitButton50
        '
        Me.FormatSplitButton50.Name = "Btn_Fill82"
        Me.FormatSplitButton50.Location = New System.Drawing.Point(1060, 220)
        Me.Controls.Add(Me.FormatSplitButton50)
        '
        'FormatSplitButton44
        '
        Me.FormatSplitButton44.Name = "Btn_Fill83"
        Me.FormatSplitButton44.Location = New System.Drawing.Point(1060, 250)
        Me.Controls.Add(Me.FormatSplitButton44)
        '
        'FormatSplitButton40
        '
        Me.FormatSplitButton40.Name = "Btn_Fill84"
        Me.FormatSplitButton40.Location = New System.Drawing.Point(1060, 280)
        Me.Controls.Add(Me.FormatSplitButton40)
        '
        'FormatSplitButton37
        '
        Me.FormatSplitButton37.Name = "Btn_Fill85"
        Me.FormatSplitButton37.Location = New System.Drawing.Point(1060, 310)
        Me.Controls.Add(Me.FormatSplitButton37)
        '
        'FormatSplitButton36
        '
        Me.FormatSplitButton36.Name = "Btn_Fill86"
        Me.FormatSplitButton36.Location = New System.Drawing.Point(1060, 340)
        Me.Controls.Add(Me.FormatSplitButton36)
        '
        'FormatSplitButton35
        '
        Me.FormatSplitButton35.Name = "Btn_Fill87"
        Me.FormatSplitButton35.Location = New System.Drawing.Point(1060, 370)
        Me.Controls.Add(Me.FormatSplitButton35)
        '
        'FormatSplitButton34
        '
        Me.FormatSplitButton34.Name = "Btn_Fill88"
        Me.FormatSplitButton34.Location = New System.Drawing.Point(1060, 400)
        Me.Controls.Add(Me.FormatSplitButton34)
        '
        'FormatSplitButton27
        '
        Me.FormatSplitButton27.Name = "Btn_Fill89"
        Me.FormatSplitButton27.Location = New System.Drawing.Point(1060, 430)
        Me.Controls.Add(Me.FormatSplitButton27)
        '
        'FormatSplitButton20
        '
        Me.FormatSplitButton20.Name = "Btn_Fill90"
        Me.FormatSplitButton20.Location = New System.Drawing.Point(1060, 460)
        Me.Controls.Add(Me.FormatSplitButton20)
        '
        'FormatSplitButton23
        '
        Me.FormatSplitButton23.Name = "Btn_Fill91"
        Me.FormatSplitButton23.Location = New System.Drawing.Point(1060, 490)
        Me.Controls.Add(Me.FormatSplitButton23)
        '
        'FormatSplitButton29
        '
        Me.FormatSplitButton29.Name = "Btn_Fill92"
        Me.FormatSplitButton29.Location = New System.Drawing.Point(1060, 520)
        Me.Controls.Add(Me.FormatSplitButton29)
        '
        'FormatSplitButton32
        '
        Me.FormatSplitButton32.Name = "Btn_Fill93"
        Me.FormatSplitButton32.Location = New System.Drawing.Point(1060, 550)
        Me.Controls.Add(Me.FormatSplitButton32)
        '
        'FormatSplitButton31
        '
        Me.FormatSplitButton31.Name = "Btn_Fill94"
        Me.FormatSplitButton31.Location = New System.Drawing.Point(1060, 580)
        Me.Controls.Add(Me.FormatSplitButton31)
        '
        'FormatSplitButton25
        '
        Me.FormatSplitButton25.Name = "Btn_Fill95"
        Me.FormatSplitButton25.Location = New System.Drawing.Point(1210, 10)
        Me.Controls.Add(Me.FormatSplitButton25)
        '
        'FormatSplitButton21
        '
        Me.FormatSplitButton21.Name = "Btn_Fill96"
        Me.FormatSplitButton21.Location = New System.Drawing.Point(1210, 40)
        Me.Controls.Add(Me.FormatSplitButton21)
        '
        'FormatSplitButton12
        '
        Me.FormatSplitButton12.Name = "Btn_Fill97"
        Me.FormatSplitButton12.Location = New System.Drawing.Point(1210, 70)
        Me.Controls.Add(Me.FormatSplitButton12)
        '
        'FormatSplitButton10
        '
        Me.FormatSplitButton10.Name = "Btn_Fill98"
        Me.FormatSplitButton10.Location = New System.Drawing.Point(1210, 100)
        Me.Controls.Add(Me.FormatSplitButton10)
        '
        'FormatSplitButton08
        '
        Me.FormatSplitButton08.Name = "Btn_Fill99"
        Me.FormatSplitButton08.Location = New System.Drawing.Point(1210, 130)
        Me.Controls.Add(Me.FormatSplitButton08)
        '
        'FormatSplitButton06
        '
        Me.FormatSplitButton06.Name = "Btn_Fill100"
        Me.FormatSplitButton06.Location = New System.Drawing.Point(1210, 160)
        Me.Controls.Add(Me.FormatSplitButton06)
        '
        'SpinBox51
        '
        Me.SpinBox51.Name = "Spin_Trans0"
        Me.SpinBox51.Location = New System.Drawing.Point(1210, 190)
        Me.Controls.Add(Me.SpinBox51)
        '
        'SpinBox9
        '
        Me.SpinBox9.Name = "Spin_Trans41"
        Me.SpinBox9.Location = New System.Drawing.Point(1210, 220)
        Me.Controls.Add(Me.SpinBox9)
        '
        'SpinBox8
        '
        Me.SpinBox8.Name = "Spin_Trans42"
        Me.SpinBox8.Location = New System.Drawing.Point(1210, 250)
        Me.Controls.Add(Me.SpinBox8)
        '
        'SpinBox7
        '
        Me.SpinBox7.Name = "Spin_Trans43"
        Me.SpinBox7.Location = New System.Drawing.Point(1210, 280)
        Me.Controls.Add(Me.SpinBox7)
        '
        'SpinBox5
        '
        Me.SpinBox5.Name = "Spin_Trans44"
        Me.SpinBox5.Location = New System.Drawing.Point(1210, 310)
        Me.Controls.Add(Me.SpinBox5)
        '
        'SpinBox3
        '
        Me.SpinBox3.Name = "Spin_Trans45"
        Me.SpinBox3.Location = New System.Drawing.Point(1210, 340)
        Me.Controls.Add(Me.SpinBox3)
        '
        'SpinBox4
        '
        Me.SpinBox4.Name = "Spin_Trans52"
        Me.SpinBox4.Location = New System.Drawing.Point(1210, 370)
        Me.Controls.Add(Me.SpinBox4)
        '
        'SpinBox10
        '
        Me.SpinBox10.Name = "Spin_Trans53"
        Me.SpinBox10.Location = New System.Drawing.Point(1210, 400)
        Me.Controls.Add(Me.SpinBox10)
        '
        'SpinBox6
        '
        Me.SpinBox6.Name = "Spin_Trans54"
        Me.SpinBox6.Location = New System.Drawing.Point(1210, 430)
        Me.Controls.Add(Me.SpinBox6)
        '
        'SpinBox2
        '
        Me.SpinBox2.Name = "Spin_Trans55"
        Me.SpinBox2.Location = New System.Drawing.Point(1210, 460)
        Me.Controls.Add(Me.SpinBox2)
        '
        'SpinBox1
        '
        Me.SpinBox1.Name = "Spin_Trans56"
        Me.SpinBox1.Location = New System.Drawing.Point(1210, 490)
        Me.Controls.Add(Me.SpinBox1)
        '
        'SpinBox29
        '
        Me.SpinBox29.Name = "Spin_Trans61"
        Me.SpinBox29.Location = New System.Drawing.Point(1210, 520)
        Me.Controls.Add(Me.SpinBox29)
        '
        'SpinBox27
        '
        Me.SpinBox27.Name = "Spin_Trans62"
        Me.SpinBox27.Location = New System.Drawing.Point(1210, 550)
        Me.Controls.Add(Me.SpinBox27)
        '
        'SpinBox25
        '
        Me.SpinBox25.Name = "Spin_Trans63"
        Me.SpinBox25.Location = New System.Drawing.Point(1210, 580)
        Me.Controls.Add(Me.SpinBox25)
        '
        'SpinBox23
        '
        Me.SpinBox23.Name = "Spin_Trans64"
        Me.SpinBox23.Location = New System.Drawing.Point(1360, 10)
        Me.Controls.Add(Me.SpinBox23)
        '
        'SpinBox21
        '
        Me.SpinBox21.Name = "Spin_Trans65"
        Me.SpinBox21.Location = New System.Drawing.Point(1360, 40)
        Me.Controls.Add(Me.SpinBox21)
        '
        'SpinBox19
        '
        Me.SpinBox19.Name = "Spin_Trans66"
        Me.SpinBox19.Location = New System.Drawing.Point(1360, 70)
        Me.Controls.Add(Me.SpinBox19)
        '
        'SpinBox17
        '
        Me.SpinBox17.Name = "Spin_Trans67"
        Me.SpinBox17.Location = New System.Drawing.Point(1360, 100)
        Me.Controls.Add(Me.SpinBox17)
        '
        'SpinBox16
        '
        Me.SpinBox16.Name = "Spin_Trans68"
        Me.SpinBox16.Location = New System.Drawing.Point(1360, 130)
        Me.Controls.Add(Me.SpinBox16)
        '
        'SpinBox13
        '
        Me.SpinBox13.Name = "Spin_Trans69"
        Me.SpinBox13.Location = New System.Drawing.Point(1360, 160)
        Me.Controls.Add(Me.SpinBox13)
        '
        'SpinBox12
        '
        Me.SpinBox12.Name = "Spin_Trans70"
        Me.SpinBox12.Location = New System.Drawing.Point(1360, 190)
        Me.Controls.Add(Me.SpinBox12)
        '
        'SpinBox14
        '
        Me.SpinBox14.Name = "Spin_Trans71"
        Me.SpinBox14.Location = New System.Drawing.Point(1360, 220)
        Me.Controls.Add(Me.SpinBox14)
        '
        'SpinBox26
        '
        Me.SpinBox26.Name = "Spin_Trans72"
        Me.SpinBox26.Location = New System.Drawing.Point(1360, 250)
        Me.Controls.Add(Me.SpinBox26)
        '
        'SpinBox28
        '
        Me.SpinBox28.Name = "Spin_Trans73"
        Me.SpinBox28.Location = New System.Drawing.Point(1360, 280)
        Me.Controls.Add(Me.SpinBox28)
        '
        'SpinBox24
        '
        Me.SpinBox24.Name = "Spin_Trans74"
        Me.SpinBox24.Location = New System.Drawing.Point(1360, 310)
        Me.Controls.Add(Me.SpinBox24)
        '
        'SpinBox20
        '
        Me.SpinBox20.Name = "Spin_Trans75"
        Me.SpinBox20.Location = New System.Drawing.Point(1360, 340)
        Me.Controls.Add(Me.SpinBox20)
        '
        'SpinBox30
        '
        Me.SpinBox30.Name = "Spin_Trans76"
        Me.SpinBox30.Location = New System.Drawing.Point(1360, 370)
        Me.Controls.Add(Me.SpinBox30)
        '
        'SpinBox22
        '
        Me.SpinBox22.Name = "Spin_Trans77"
        Me.SpinBox22.Location = New System.Drawing.Point(1360, 400)
        Me.Controls.Add(Me.SpinBox22)
        '
        'SpinBox18
        '
        Me.SpinBox18.Name = "Spin_Trans78"
        Me.SpinBox18.Location = New System.Drawing.Point(1360, 430)
        Me.Controls.Add(Me.SpinBox18)
        '
        'SpinBox15
        '
        Me.SpinBox15.Name = "Spin_Trans79"
        Me.SpinBox15.Location = New System.Drawing.Point(1360, 460)
        Me.Controls.Add(Me.SpinBox15)
        '
        'SpinBox11
        '
        Me.SpinBox11.Name = "Spin_Trans80"
        Me.SpinBox11.Location = New System.Drawing.Point(1360, 490)
        Me.Controls.Add(Me.SpinBox11)
        '
        'SpinBox41
        '
        Me.SpinBox41.Name = "Spin_Trans81"
        Me.SpinBox41.Location = New System.Drawing.Point(1360, 520)
        Me.Controls.Add(Me.SpinBox41)
        '
        'SpinBox40
        '
        Me.SpinBox40.Name = "Spin_Trans82"
        Me.SpinBox40.Location = New System.Drawing.Point(1360, 550)
        Me.Controls.Add(Me.SpinBox40)
        '
        'SpinBox39
        '
        Me.SpinBox39.Name = "Spin_Trans83"
        Me.SpinBox39.Location = New System.Drawing.Point(1360, 580)
        Me.Controls.Add(Me.SpinBox39)
        '
        'SpinBox38
        '
        Me.SpinBox38.Name = "Spin_Trans84"
        Me.SpinBox38.Location = New System.Drawing.Point(1510, 10)
        Me.Controls.Add(Me.SpinBox38)
        '
        'SpinBox37
        '
        Me.SpinBox37.Name = "Spin_Trans85"
        Me.SpinBox37.Location = New System.Drawing.Point(1510, 40)
        Me.Controls.Add(Me.SpinBox37)
        '
        'SpinBox36
        '
        Me.SpinBox36.Name = "Spin_Trans86"
        Me.SpinBox36.Location = New System.Drawing.Point(1510, 70)
        Me.Controls.Add(Me.SpinBox36)
        '
        'SpinBox35
        '
        Me.SpinBox35.Name = "Spin_Trans87"
        Me.SpinBox35.Location = New System.Drawing.Point(1510, 100)
        Me.Controls.Add(Me.SpinBox35)
        '
        'SpinBox34
        '
        Me.SpinBox34.Name = "Spin_Trans88"
        Me.SpinBox34.Location = New System.Drawing.Point(1510, 130)
        Me.Controls.Add(Me.SpinBox34)
        '
        'SpinBox32
        '
        Me.SpinBox32.Name = "Spin_Trans89"
        Me.SpinBox32.Location = New System.Drawing.Point(1510, 160)
        Me.Controls.Add(Me.SpinBox32)
        '
        'SpinBox31
        '
        Me.SpinBox31.Name = "Spin_Trans90"
        Me.SpinBox31.Location = New System.Drawing.Point(1510, 190)
        Me.Controls.Add(Me.SpinBox31)
        '
        'SpinBox33
        '
        Me.SpinBox33.Name = "Spin_Trans91"
        Me.SpinBox33.Location = New System.Drawing.Point(1510, 220)
        Me.Controls.Add(Me.SpinBox33)
        '
        'SpinBox46
        '
        Me.SpinBox46.Name = "Spin_Trans92"
        Me.SpinBox46.Location = New System.Drawing.Point(1510, 250)
        Me.Controls.Add(Me.SpinBox46)
        '
        'SpinBox50
        '
        Me.SpinBox50.Name = "Spin_Trans93"
        Me.SpinBox50.Location = New System.Drawing.Point(1510, 280)
        Me.Controls.Add(Me.SpinBox50)
        '
        'SpinBox47
        '
        Me.SpinBox47.Name = "Spin_Trans94"
        Me.SpinBox47.Location = New System.Drawing.Point(1510, 310)
        Me.Controls.Add(Me.SpinBox47)
        '
        'SpinBox45
        '
        Me.SpinBox45.Name = "Spin_Trans95"
        Me.SpinBox45.Location = New System.Drawing.Point(1510, 340)
        Me.Controls.Add(Me.SpinBox45)
        '
        'SpinBox49
        '
        Me.SpinBox49.Name = "Spin_Trans96"
        Me.SpinBox49.Location = New System.Drawing.Point(1510, 370)
        Me.Controls.Add(Me.SpinBox49)
        '
        'SpinBox48
        '
        Me.SpinBox48.Name = "Spin_Trans97"
        Me.SpinBox48.Location = New System.Drawing.Point(1510, 400)
        Me.Controls.Add(Me.SpinBox48)
        '
        'SpinBox44
        '
        Me.SpinBox44.Name = "Spin_Trans98"
        Me.SpinBox44.Location = New System.Drawing.Point(1510, 430)
        Me.Controls.Add(Me.SpinBox44)
        '
        'SpinBox43
        '
        Me.SpinBox43.Name = "Spin_Trans99"
        Me.SpinBox43.Location = New System.Drawing.Point(1510, 460)
        Me.Controls.Add(Me.SpinBox43)
        '
        'SpinBox42
        '
        Me.SpinBox42.Name = "Spin_Trans100"
        Me.SpinBox42.Location = New System.Drawing.Point(1510, 490)
        Me.Controls.Add(Me.SpinBox42)
        '
        'SpinTrans101
        '
        Me.SpinTrans101.Name = "Spin_Trans101"
        Me.SpinTrans101.Location = New System.Drawing.Point(1510, 520)
        Me.Controls.Add(Me.SpinTrans101)
        '
        'Btn_ChangeAll
        '
        Me.Btn_ChangeAll = New RenlevoControls.ButtonNC()
        Me.Btn_ChangeAll.Name = "Btn_ChangeAll"
        Me.Btn_ChangeAll.Location = New System.Drawing.Point(1360, 580)
        Me.Controls.Add(Me.Btn_ChangeAll)
        '
        'Btn_OK
        '
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_OK.Name = "Btn_OK"
        Me.Btn_OK.Location = New System.Drawing.Point(1460, 580)
        Me.Controls.Add(Me.Btn_OK)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Btn_Cancel.Location = New System.Drawing.Point(1560, 580)
        Me.Controls.Add(Me.Btn_Cancel)
        '
        'FillFormatFrm
        '
        Me.ClientSize = New System.Drawing.Size(1670, 620)
        Me.Name = "FillFormatFrm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
