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
        Me.SpinBoxSlot01.Name = "SpinBoxSlot01"
        Me.SpinBoxSlot01.Location = New System.Drawing.Point(10, 190)
        Me.Controls.Add(Me.SpinBoxSlot01)
        '
        'SpinBoxSlot02
        '
        Me.SpinBoxSlot02.Name = "SpinBoxSlot02"
        Me.SpinBoxSlot02.Location = New System.Drawing.Point(10, 220)
        Me.Controls.Add(Me.SpinBoxSlot02)
        '
        'SpinBoxSlot03
        '
        Me.SpinBoxSlot03.Name = "SpinBoxSlot03"
        Me.SpinBoxSlot03.Location = New System.Drawing.Point(10, 250)
        Me.Controls.Add(Me.SpinBoxSlot03)
        '
        'SpinBoxSlot04
        '
        Me.SpinBoxSlot04.Name = "SpinBoxSlot04"
        Me.SpinBoxSlot04.Location = New System.Drawing.Point(10, 280)
        Me.Controls.Add(Me.SpinBoxSlot04)
        '
        'SpinBoxSlot05
        '
        Me.SpinBoxSlot05.Name = "SpinBoxSlot05"
        Me.SpinBoxSlot05.Location = New System.Drawing.Point(10, 310)
        Me.Controls.Add(Me.SpinBoxSlot05)
        '
        'SpinBoxSlot06
        '
        Me.SpinBoxSlot06.Name = "SpinBoxSlot06"
        Me.SpinBoxSlot06.Location = New System.Drawing.Point(10, 340)
        Me.Controls.Add(Me.SpinBoxSlot06)
        '
        'SpinBoxSlot07
        '
        Me.SpinBoxSlot07.Name = "SpinBoxSlot07"
        Me.SpinBoxSlot07.Location = New System.Drawing.Point(10, 370)
        Me.Controls.Add(Me.SpinBoxSlot07)
        '
        'SpinBoxSlot08
        '
        Me.SpinBoxSlot08.Name = "SpinBoxSlot08"
        Me.SpinBoxSlot08.Location = New System.Drawing.Point(10, 400)
        Me.Controls.Add(Me.SpinBoxSlot08)
        '
        'SpinBoxSlot09
        '
        Me.SpinBoxSlot09.Name = "SpinBoxSlot09"
        Me.SpinBoxSlot09.Location = New System.Drawing.Point(10, 430)
        Me.Controls.Add(Me.SpinBoxSlot09)
        '
        'SpinBoxSlot10
        '
        Me.SpinBoxSlot10.Name = "SpinBoxSlot10"
        Me.SpinBoxSlot10.Location = New System.Drawing.Point(10, 460)
        Me.Controls.Add(Me.SpinBoxSlot10)
        '
        'SpinBoxSlot11
        '
        Me.SpinBoxSlot11.Name = "SpinBoxSlot11"
        Me.SpinBoxSlot11.Location = New System.Drawing.Point(10, 490)
        Me.Controls.Add(Me.SpinBoxSlot11)
        '
        'SpinBoxSlot12
        '
        Me.SpinBoxSlot12.Name = "SpinBoxSlot12"
        Me.SpinBoxSlot12.Location = New System.Drawing.Point(10, 520)
        Me.Controls.Add(Me.SpinBoxSlot12)
        '
        'SpinBoxSlot13
        '
        Me.SpinBoxSlot13.Name = "SpinBoxSlot13"
        Me.SpinBoxSlot13.Location = New System.Drawing.Point(10, 550)
        Me.Controls.Add(Me.SpinBoxSlot13)
        '
        'SpinBoxSlot14
        '
        Me.SpinBoxSlot14.Name = "SpinBoxSlot14"
        Me.SpinBoxSlot14.Location = New System.Drawing.Point(10, 580)
        Me.Controls.Add(Me.SpinBoxSlot14)
        '
        'SpinBoxSlot15
        '
        Me.SpinBoxSlot15.Name = "SpinBoxSlot15"
        Me.SpinBoxSlot15.Location = New System.Drawing.Point(160, 10)
        Me.Controls.Add(Me.SpinBoxSlot15)
        '
        'SpinBoxSlot16
        '
        Me.SpinBoxSlot16.Name = "SpinBoxSlot16"
        Me.SpinBoxSlot16.Location = New System.Drawing.Point(160, 40)
        Me.Controls.Add(Me.SpinBoxSlot16)
        '
        'SpinBoxSlot17
        '
        Me.SpinBoxSlot17.Name = "SpinBoxSlot17"
        Me.SpinBoxSlot17.Location = New System.Drawing.Point(160, 70)
        Me.Controls.Add(Me.SpinBoxSlot17)
        '
        'SpinBoxSlot18
        '
        Me.SpinBoxSlot18.Name = "SpinBoxSlot18"
        Me.SpinBoxSlot18.Location = New System.Drawing.Point(160, 100)
        Me.Controls.Add(Me.SpinBoxSlot18)
        '
        'SpinBoxSlot19
        '
        Me.SpinBoxSlot19.Name = "SpinBoxSlot19"
        Me.SpinBoxSlot19.Location = New System.Drawing.Point(160, 130)
        Me.Controls.Add(Me.SpinBoxSlot19)
        '
        'SpinBoxSlot20
        '
        Me.SpinBoxSlot20.Name = "SpinBoxSlot20"
        Me.SpinBoxSlot20.Location = New System.Drawing.Point(160, 160)
        Me.Controls.Add(Me.SpinBoxSlot20)
        '
        'SpinBoxSlot21
        '
        Me.SpinBoxSlot21.Name = "SpinBoxSlot21"
        Me.SpinBoxSlot21.Location = New System.Drawing.Point(160, 190)
        Me.Controls.Add(Me.SpinBoxSlot21)
        '
        'SpinBoxSlot22
        '
        Me.SpinBoxSlot22.Name = "SpinBoxSlot22"
        Me.SpinBoxSlot22.Location = New System.Drawing.Point(160, 220)
        Me.Controls.Add(Me.SpinBoxSlot22)
        '
        'SpinBoxSlot23
        '
        Me.SpinBoxSlot23.Name = "SpinBoxSlot23"
        Me.SpinBoxSlot23.Location = New System.Drawing.Point(160, 250)
        Me.Controls.Add(Me.SpinBoxSlot23)
        '
        'SpinBoxSlot24
        '
        Me.SpinBoxSlot24.Name = "SpinBoxSlot24"
        Me.SpinBoxSlot24.Location = New System.Drawing.Point(160, 280)
        Me.Controls.Add(Me.SpinBoxSlot24)
        '
        'SpinBoxSlot25
        '
        Me.SpinBoxSlot25.Name = "SpinBoxSlot25"
        Me.SpinBoxSlot25.Location = New System.Drawing.Point(160, 310)
        Me.Controls.Add(Me.SpinBoxSlot25)
        '
        'SpinBoxSlot26
        '
        Me.SpinBoxSlot26.Name = "SpinBoxSlot26"
        Me.SpinBoxSlot26.Location = New System.Drawing.Point(160, 340)
        Me.Controls.Add(Me.SpinBoxSlot26)
        '
        'SpinBoxSlot27
        '
        Me.SpinBoxSlot27.Name = "SpinBoxSlot27"
        Me.SpinBoxSlot27.Location = New System.Drawing.Point(160, 370)
        Me.Controls.Add(Me.SpinBoxSlot27)
        '
        'SpinBoxSlot28
        '
        Me.SpinBoxSlot28.Name = "SpinBoxSlot28"
        Me.SpinBoxSlot28.Location = New System.Drawing.Point(160, 400)
        Me.Controls.Add(Me.SpinBoxSlot28)
        '
        'SpinBoxSlot29
        '
        Me.SpinBoxSlot29.Name = "SpinBoxSlot29"
        Me.SpinBoxSlot29.Location = New System.Drawing.Point(160, 430)
        Me.Controls.Add(Me.SpinBoxSlot29)
        '
        'SpinBoxSlot30
        '
        Me.SpinBoxSlot30.Name = "SpinBoxSlot30"
        Me.SpinBoxSlot30.Location = New System.Drawing.Point(160, 460)
        Me.Controls.Add(Me.SpinBoxSlot30)
        '
        'SpinBoxSlot31
        '
        Me.SpinBoxSlot31.Name = "SpinBoxSlot31"
        Me.SpinBoxSlot31.Location = New System.Drawing.Point(160, 490)
        Me.Controls.Add(Me.SpinBoxSlot31)
        '
        'SpinBoxSlot32
        '
        Me.SpinBoxSlot32.Name = "SpinBoxSlot32"
        Me.SpinBoxSlot32.Location = New System.Drawing.Point(160, 520)
        Me.Controls.Add(Me.SpinBoxSlot32)
        '
        'SpinBoxSlot33
        '
        Me.SpinBoxSlot33.Name = "SpinBoxSlot33"
        Me.SpinBoxSlot33.Location = New System.Drawing.Point(160, 550)
        Me.Controls.Add(Me.SpinBoxSlot33)
        '
        'SpinBoxSlot34
        '
        Me.SpinBoxSlot34.Name = "SpinBoxSlot34"
        Me.SpinBoxSlot34.Location = New System.Drawing.Point(160, 580)
        Me.Controls.Add(Me.SpinBoxSlot34)
        '
        'SpinBoxSlot35
        '
        Me.SpinBoxSlot35.Name = "SpinBoxSlot35"
        Me.SpinBoxSlot35.Location = New System.Drawing.Point(310, 10)
        Me.Controls.Add(Me.SpinBoxSlot35)
        '
        'SpinBoxSlot36
        '
        Me.SpinBoxSlot36.Name = "SpinBoxSlot36"
        Me.SpinBoxSlot36.Location = New System.Drawing.Point(310, 40)
        Me.Controls.Add(Me.SpinBoxSlot36)
        '
        'SpinBoxSlot37
        '
        Me.SpinBoxSlot37.Name = "SpinBoxSlot37"
        Me.SpinBoxSlot37.Location = New System.Drawing.Point(310, 70)
        Me.Controls.Add(Me.SpinBoxSlot37)
        '
        'SpinBoxSlot38
        '
        Me.SpinBoxSlot38.Name = "SpinBoxSlot38"
        Me.SpinBoxSlot38.Location = New System.Drawing.Point(310, 100)
        Me.Controls.Add(Me.SpinBoxSlot38)
        '
        'SpinBoxSlot39
        '
        Me.SpinBoxSlot39.Name = "SpinBoxSlot39"
        Me.SpinBoxSlot39.Location = New System.Drawing.Point(310, 130)
        Me.Controls.Add(Me.SpinBoxSlot39)
        '
        'SpinBoxSlot40
        '
        Me.SpinBoxSlot40.Name = "SpinBoxSlot40"
        Me.SpinBoxSlot40.Location = New System.Drawing.Point(310, 160)
        Me.Controls.Add(Me.SpinBoxSlot40)
        '
        'SpinBoxSlot41
        '
        Me.SpinBoxSlot41.Name = "SpinBoxSlot41"
        Me.SpinBoxSlot41.Location = New System.Drawing.Point(310, 190)
        Me.Controls.Add(Me.SpinBoxSlot41)
        '
        'SpinBoxSlot42
        '
        Me.SpinBoxSlot42.Name = "SpinBoxSlot42"
        Me.SpinBoxSlot42.Location = New System.Drawing.Point(310, 220)
        Me.Controls.Add(Me.SpinBoxSlot42)
        '
        'SpinBoxSlot43
        '
        Me.SpinBoxSlot43.Name = "SpinBoxSlot43"
        Me.SpinBoxSlot43.Location = New System.Drawing.Point(310, 250)
        Me.Controls.Add(Me.SpinBoxSlot43)
        '
        'SpinBoxSlot44
        '
        Me.SpinBoxSlot44.Name = "SpinBoxSlot44"
        Me.SpinBoxSlot44.Location = New System.Drawing.Point(310, 280)
        Me.Controls.Add(Me.SpinBoxSlot44)
        '
        'SpinBoxSlot45
        '
        Me.SpinBoxSlot45.Name = "SpinBoxSlot45"
        Me.SpinBoxSlot45.Location = New System.Drawing.Point(310, 310)
        Me.Controls.Add(Me.SpinBoxSlot45)
        '
        'SpinBoxSlot46
        '
        Me.SpinBoxSlot46.Name = "SpinBoxSlot46"
        Me.SpinBoxSlot46.Location = New System.Drawing.Point(310, 340)
        Me.Controls.Add(Me.SpinBoxSlot46)
        '
        'SpinBoxSlot47
        '
        Me.SpinBoxSlot47.Name = "SpinBoxSlot47"
        Me.SpinBoxSlot47.Location = New System.Drawing.Point(310, 370)
        Me.Controls.Add(Me.SpinBoxSlot47)
        '
        'SpinBoxSlot48
        '
        Me.SpinBoxSlot48.Name = "SpinBoxSlot48"
        Me.SpinBoxSlot48.Location = New System.Drawing.Point(310, 400)
        Me.Controls.Add(Me.SpinBoxSlot48)
        '
        'SpinBoxSlot49
        '
        Me.SpinBoxSlot49.Name = "SpinBoxSlot49"
        Me.SpinBoxSlot49.Location = New System.Drawing.Point(310, 430)
        Me.Controls.Add(Me.SpinBoxSlot49)
        '
        'SpinBoxSlot50
        '
        Me.SpinBoxSlot50.Name = "SpinBoxSlot50"
        Me.SpinBoxSlot50.Location = New System.Drawing.Point(310, 460)
        Me.Controls.Add(Me.SpinBoxSlot50)
        '
        'SplitButtonBravo
        '
        Me.SplitButtonBravo.Name = "SplitButtonBravo"
        Me.SplitButtonBravo.Location = New System.Drawing.Point(310, 490)
        Me.Controls.Add(Me.SplitButtonBravo)
        '
        'SplitButtonCharlie
        '
        Me.SplitButtonCharlie.Name = "SplitButtonCharlie"
        Me.SplitButtonCharlie.Location = New System.Drawing.Point(310, 520)
        Me.Controls.Add(Me.SplitButtonCharlie)
        '
        'SplitButtonDelta
        '
        Me.SplitButtonDelta.Name = "SplitButtonDelta"
        Me.SplitButtonDelta.Location = New System.Drawing.Point(310, 550)
        Me.Controls.Add(Me.SplitButtonDelta)
        '
        'SplitButtonEcho
        '
        Me.SplitButtonEcho.Name = "SplitButtonEcho"
        Me.SplitButtonEcho.Location = New System.Drawing.Point(310, 580)
        Me.Controls.Add(Me.SplitButtonEcho)
        '
        'SplitButtonFoxtrot
        '
        Me.SplitButtonFoxtrot.Name = "SplitButtonFoxtrot"
        Me.SplitButtonFoxtrot.Location = New System.Drawing.Point(460, 10)
        Me.Controls.Add(Me.SplitButtonFoxtrot)
        '
        'SplitButtonGolf
        '
        Me.SplitButtonGolf.Name = "SplitButtonGolf"
        Me.SplitButtonGolf.Location = New System.Drawing.Point(460, 40)
        Me.Controls.Add(Me.SplitButtonGolf)
        '
        'SplitButtonHotel
        '
        Me.SplitButtonHotel.Name = "SplitButtonHotel"
        Me.SplitButtonHotel.Location = New System.Drawing.Point(460, 70)
        Me.Controls.Add(Me.SplitButtonHotel)
        '
        'SplitButtonIndia
        '
        Me.SplitButtonIndia.Name = "SplitButtonIndia"
        Me.SplitButtonIndia.Location = New System.Drawing.Point(460, 100)
        Me.Controls.Add(Me.SplitButtonIndia)
        '
        'SplitButtonJuliet
        '
        Me.SplitButtonJuliet.Name = "SplitButtonJuliet"
        Me.SplitButtonJuliet.Location = New System.Drawing.Point(460, 130)
        Me.Controls.Add(Me.SplitButtonJuliet)
        '
        'SplitButtonKilo
        '
        Me.SplitButtonKilo.Name = "SplitButtonKilo"
        Me.SplitButtonKilo.Location = New System.Drawing.Point(460, 160)
        Me.Controls.Add(Me.SplitButtonKilo)
        '
        'SplitButtonLima
        '
        Me.SplitButtonLima.Name = "SplitButtonLima"
        Me.SplitButtonLima.Location = New System.Drawing.Point(460, 190)
        Me.Controls.Add(Me.SplitButtonLima)
        '
        'SplitButtonMike
        '
        Me.SplitButtonMike.Name = "SplitButtonMike"
        Me.SplitButtonMike.Location = New System.Drawing.Point(460, 220)
        Me.Controls.Add(Me.SplitButtonMike)
        '
        'SplitButtonNovember
        '
        Me.SplitButtonNovember.Name = "SplitButtonNovember"
        Me.SplitButtonNovember.Location = New System.Drawing.Point(460, 250)
        Me.Controls.Add(Me.SplitButtonNovember)
        '
        'SplitButtonOscar
        '
        Me.SplitButtonOscar.Name = "SplitButtonOscar"
        Me.SplitButtonOscar.Location = New System.Drawing.Point(460, 280)
        Me.Controls.Add(Me.SplitButtonOscar)
        '
        'SplitButtonPapa
        '
        Me.SplitButtonPapa.Name = "SplitButtonPapa"
        Me.SplitButtonPapa.Location = New System.Drawing.Point(460, 310)
        Me.Controls.Add(Me.SplitButtonPapa)
        '
        'SplitButtonQuebec
        '
        Me.SplitButtonQuebec.Name = "SplitButtonQuebec"
        Me.SplitButtonQuebec.Location = New System.Drawing.Point(460, 340)
        Me.Controls.Add(Me.SplitButtonQuebec)
        '
        'SplitButtonRomeo
        '
        Me.SplitButtonRomeo.Name = "SplitButtonRomeo"
        Me.SplitButtonRomeo.Location = New System.Drawing.Point(460, 370)
        Me.Controls.Add(Me.SplitButtonRomeo)
        '
        'SplitButtonSierra
        '
        Me.SplitButtonSierra.Name = "SplitButtonSierra"
        Me.SplitButtonSierra.Location = New System.Drawing.Point(460, 400)
        Me.Controls.Add(Me.SplitButtonSierra)
        '
        'SplitButtonTango
        '
        Me.SplitButtonTango.Name = "SplitButtonTango"
        Me.SplitButtonTango.Location = New System.Drawing.Point(460, 430)
        Me.Controls.Add(Me.SplitButtonTango)
        '
        'SplitButtonUniform
        '
        Me.SplitButtonUniform.Name = "SplitButtonUniform"
        Me.SplitButtonUniform.Location = New System.Drawing.Point(460, 460)
        Me.Controls.Add(Me.SplitButtonUniform)
        '
        'SplitButtonVictor
        '
        Me.SplitButtonVictor.Name = "SplitButtonVictor"
        Me.SplitButtonVictor.Location = New System.Drawing.Point(460, 490)
        Me.Controls.Add(Me.SplitButtonVictor)
        '
        'SplitButtonWhiskey
        '
        Me.SplitButtonWhiskey.Name = "SplitButtonWhiskey"
        Me.SplitButtonWhiskey.Location = New System.Drawing.Point(460, 520)
        Me.Controls.Add(Me.SplitButtonWhiskey)
        '
        'SplitButtonXray
        '
        Me.SplitButtonXray.Name = "SplitButtonXray"
        Me.SplitButtonXray.Location = New System.Drawing.Point(460, 550)
        Me.Controls.Add(Me.SplitButtonXray)
        '
        'SplitButtonYankee
        '
        Me.SplitButtonYankee.Name = "SplitButtonYankee"
        Me.SplitButtonYankee.Location = New System.Drawing.Point(460, 580)
        Me.Controls.Add(Me.SplitButtonYankee)
        '
        'SplitButtonZulu
        '
        Me.SplitButtonZulu.Name = "SplitButtonZulu"
        Me.SplitButtonZulu.Location = New System.Drawing.Point(610, 10)
        Me.Controls.Add(Me.SplitButtonZulu)
        '
        'SplitButtonAmber
        '
        Me.SplitButtonAmber.Name = "SplitButtonAmber"
        Me.SplitButtonAmber.Location = New System.Drawing.Point(610, 40)
        Me.Controls.Add(Me.SplitButtonAmber)
        '
        'SplitButtonBirch
        '
        Me.SplitButtonBirch.Name = "SplitButtonBirch"
        Me.SplitButtonBirch.Location = New System.Drawing.Point(610, 70)
        Me.Controls.Add(Me.SplitButtonBirch)
        '
        'SplitButtonCedar
        '
        Me.SplitButtonCedar.Name = "SplitButtonCedar"
        Me.SplitButtonCedar.Location = New System.Drawing.Point(610, 100)
        Me.Controls.Add(Me.SplitButtonCedar)
        '
        'SplitButtonDune
        '
        Me.SplitButtonDune.Name = "SplitButtonDune"
        Me.SplitButtonDune.Location = New System.Drawing.Point(610, 130)
        Me.Controls.Add(Me.SplitButtonDune)
        '
        'SplitButtonEmber
        '
        Me.SplitButtonEmber.Name = "SplitButtonEmber"
        Me.SplitButtonEmber.Location = New System.Drawing.Point(610, 160)
        Me.Controls.Add(Me.SplitButtonEmber)
        '
        'SplitButtonFern
        '
        Me.SplitButtonFern.Name = "SplitButtonFern"
        Me.SplitButtonFern.Location = New System.Drawing.Point(610, 190)
        Me.Controls.Add(Me.SplitButtonFern)
        '
        'SplitButtonGale
        '
        Me.SplitButtonGale.Name = "SplitButtonGale"
        Me.SplitButtonGale.Location = New System.Drawing.Point(610, 220)
        Me.Controls.Add(Me.SplitButtonGale)
        '
        'SplitButtonHarbor
        '
        Me.SplitButtonHarbor.Name = "SplitButtonHarbor"
        Me.SplitButtonHarbor.Location = New System.Drawing.Point(610, 250)
        Me.Controls.Add(Me.SplitButtonHarbor)
        '
        'SplitButtonIris
        '
        Me.SplitButtonIris.Name = "SplitButtonIris"
        Me.SplitButtonIris.Location = New System.Drawing.Point(610, 280)
        Me.Controls.Add(Me.SplitButtonIris)
        '
        'SplitButtonJuniper
        '
        Me.SplitButtonJuniper.Name = "SplitButtonJuniper"
        Me.SplitButtonJuniper.Location = New System.Drawing.Point(610, 310)
        Me.Controls.Add(Me.SplitButtonJuniper)
        '
        'SplitButtonKestrel
        '
        Me.SplitButtonKestrel.Name = "SplitButtonKestrel"
        Me.SplitButtonKestrel.Location = New System.Drawing.Point(610, 340)
        Me.Controls.Add(Me.SplitButtonKestrel)
        '
        'SplitButtonLark
        '
        Me.SplitButtonLark.Name = "SplitButtonLark"
        Me.SplitButtonLark.Location = New System.Drawing.Point(610, 370)
        Me.Controls.Add(Me.SplitButtonLark)
        '
        'SplitButtonMaple
        '
        Me.SplitButtonMaple.Name = "SplitButtonMaple"
        Me.SplitButtonMaple.Location = New System.Drawing.Point(610, 400)
        Me.Controls.Add(Me.SplitButtonMaple)
        '
        'SplitButtonNectar
        '
        Me.SplitButtonNectar.Name = "SplitButtonNectar"
        Me.SplitButtonNectar.Location = New System.Drawing.Point(610, 430)
        Me.Controls.Add(Me.SplitButtonNectar)
        '
        'SplitButtonOak
        '
        Me.SplitButtonOak.Name = "SplitButtonOak"
        Me.SplitButtonOak.Location = New System.Drawing.Point(610, 460)
        Me.Controls.Add(Me.SplitButtonOak)
        '
        'SplitButtonPine
        '
        Me.SplitButtonPine.Name = "SplitButtonPine"
        Me.SplitButtonPine.Location = New System.Drawing.Point(610, 490)
        Me.Controls.Add(Me.SplitButtonPine)
        '
        'SplitButtonQuill
        '
        Me.SplitButtonQuill.Name = "SplitButtonQuill"
        Me.SplitButtonQuill.Location = New System.Drawing.Point(610, 520)
        Me.Controls.Add(Me.SplitButtonQuill)
        '
        'SplitButtonReed
        '
        Me.SplitButtonReed.Name = "SplitButtonReed"
        Me.SplitButtonReed.Location = New System.Drawing.Point(610, 550)
        Me.Controls.Add(Me.SplitButtonReed)
        '
        'SplitButtonSage
        '
        Me.SplitButtonSage.Name = "SplitButtonSage"
        Me.SplitButtonSage.Location = New System.Drawing.Point(610, 580)
        Me.Controls.Add(Me.SplitButtonSage)
        '
        'SplitButtonThorn
        '
        Me.SplitButtonThorn.Name = "SplitButtonThorn"
        Me.SplitButtonThorn.Location = New System.Drawing.Point(760, 10)
        Me.Controls.Add(Me.SplitButtonThorn)
        '
        'SplitButtonWillow
        '
        Me.SplitButtonWillow.Name = "SplitButtonWillow"
        Me.SplitButtonWillow.Location = New System.Drawing.Point(760, 40)
        Me.Controls.Add(Me.SplitButtonWillow)
        '
        'SplitButtonYarrow
        '
        Me.SplitButtonYarrow.Name = "SplitButtonYarrow"
        Me.SplitButtonYarrow.Location = New System.Drawing.Point(760, 70)
        Me.Controls.Add(Me.SplitButtonYarrow)
        '
        'SplitButtonAspen
        '
        Me.SplitButtonAspen.Name = "SplitButtonAspen"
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
        Me.FormatSplitButton01.Name = "FormatSplitButton01"
        Me.FormatSplitButton01.Location = New System.Drawing.Point(760, 400)
        Me.Controls.Add(Me.FormatSplitButton01)
        '
        'FormatSplitButton02
        '
        Me.FormatSplitButton02.Name = "FormatSplitButton02"
        Me.FormatSplitButton02.Location = New System.Drawing.Point(760, 430)
        Me.Controls.Add(Me.FormatSplitButton02)
        '
        'FormatSplitButton15
        '
        Me.FormatSplitButton15.Name = "FormatSplitButton15"
        Me.FormatSplitButton15.Location = New System.Drawing.Point(760, 460)
        Me.Controls.Add(Me.FormatSplitButton15)
        '
        'FormatSplitButton28
        '
        Me.FormatSplitButton28.Name = "FormatSplitButton28"
        Me.FormatSplitButton28.Location = New System.Drawing.Point(760, 490)
        Me.Controls.Add(Me.FormatSplitButton28)
        '
        'FormatSplitButton26
        '
        Me.FormatSplitButton26.Name = "FormatSplitButton26"
        Me.FormatSplitButton26.Location = New System.Drawing.Point(760, 520)
        Me.Controls.Add(Me.FormatSplitButton26)
        '
        'FormatSplitButton14
        '
        Me.FormatSplitButton14.Name = "FormatSplitButton14"
        Me.FormatSplitButton14.Location = New System.Drawing.Point(760, 550)
        Me.Controls.Add(Me.FormatSplitButton14)
        '
        'FormatSplitButton04
        '
        Me.FormatSplitButton04.Name = "FormatSplitButton04"
        Me.FormatSplitButton04.Location = New System.Drawing.Point(760, 580)
        Me.Controls.Add(Me.FormatSplitButton04)
        '
        'FormatSplitButton09
        '
        Me.FormatSplitButton09.Name = "FormatSplitButton09"
        Me.FormatSplitButton09.Location = New System.Drawing.Point(910, 10)
        Me.Controls.Add(Me.FormatSplitButton09)
        '
        'FormatSplitButton18
        '
        Me.FormatSplitButton18.Name = "FormatSplitButton18"
        Me.FormatSplitButton18.Location = New System.Drawing.Point(910, 40)
        Me.Controls.Add(Me.FormatSplitButton18)
        '
        'FormatSplitButton33
        '
        Me.FormatSplitButton33.Name = "FormatSplitButton33"
        Me.FormatSplitButton33.Location = New System.Drawing.Point(910, 70)
        Me.Controls.Add(Me.FormatSplitButton33)
        '
        'FormatSplitButton17
        '
        Me.FormatSplitButton17.Name = "FormatSplitButton17"
        Me.FormatSplitButton17.Location = New System.Drawing.Point(910, 100)
        Me.Controls.Add(Me.FormatSplitButton17)
        '
        'FormatSplitButton07
        '
        Me.FormatSplitButton07.Name = "FormatSplitButton07"
        Me.FormatSplitButton07.Location = New System.Drawing.Point(910, 130)
        Me.Controls.Add(Me.FormatSplitButton07)
        '
        'FormatSplitButton05
        '
        Me.FormatSplitButton05.Name = "FormatSplitButton05"
        Me.FormatSplitButton05.Location = New System.Drawing.Point(910, 160)
        Me.Controls.Add(Me.FormatSplitButton05)
        '
        'FormatSplitButton16
        '
        Me.FormatSplitButton16.Name = "FormatSplitButton16"
        Me.FormatSplitButton16.Location = New System.Drawing.Point(910, 190)
        Me.Controls.Add(Me.FormatSplitButton16)
        '
        'FormatSplitButton30
        '
        Me.FormatSplitButton30.Name = "FormatSplitButton30"
        Me.FormatSplitButton30.Location = New System.Drawing.Point(910, 220)
        Me.Controls.Add(Me.FormatSplitButton30)
        '
        'FormatSplitButton22
        '
        Me.FormatSplitButton22.Name = "FormatSplitButton22"
        Me.FormatSplitButton22.Location = New System.Drawing.Point(910, 250)
        Me.Controls.Add(Me.FormatSplitButton22)
        '
        'FormatSplitButton13
        '
        Me.FormatSplitButton13.Name = "FormatSplitButton13"
        Me.FormatSplitButton13.Location = New System.Drawing.Point(910, 280)
        Me.Controls.Add(Me.FormatSplitButton13)
        '
        'FormatSplitButton03
        '
        Me.FormatSplitButton03.Name = "FormatSplitButton03"
        Me.FormatSplitButton03.Location = New System.Drawing.Point(910, 310)
        Me.Controls.Add(Me.FormatSplitButton03)
        '
        'FormatSplitButton11
        '
        Me.FormatSplitButton11.Name = "FormatSplitButton11"
        Me.FormatSplitButton11.Location = New System.Drawing.Point(910, 340)
        Me.Controls.Add(Me.FormatSplitButton11)
        '
        'FormatSplitButton19
        '
        Me.FormatSplitButton19.Name = "FormatSplitButton19"
        Me.FormatSplitButton19.Location = New System.Drawing.Point(910, 370)
        Me.Controls.Add(Me.FormatSplitButton19)
        '
        'FormatSplitButton24
        '
        Me.FormatSplitButton24.Name = "FormatSplitButton24"
        Me.FormatSplitButton24.Location = New System.Drawing.Point(910, 400)
        Me.Controls.Add(Me.FormatSplitButton24)
        '
        'FormatSplitButton45
        '
        Me.FormatSplitButton45.Name = "FormatSplitButton45"
        Me.FormatSplitButton45.Location = New System.Drawing.Point(910, 430)
        Me.Controls.Add(Me.FormatSplitButton45)
        '
        'FormatSplitButton53
        '
        Me.FormatSplitButton53.Name = "FormatSplitButton53"
        Me.FormatSplitButton53.Location = New System.Drawing.Point(910, 460)
        Me.Controls.Add(Me.FormatSplitButton53)
        '
        'FormatSplitButton49
        '
        Me.FormatSplitButton49.Name = "FormatSplitButton49"
        Me.FormatSplitButton49.Location = New System.Drawing.Point(910, 490)
        Me.Controls.Add(Me.FormatSplitButton49)
        '
        'FormatSplitButton43
        '
        Me.FormatSplitButton43.Name = "FormatSplitButton43"
        Me.FormatSplitButton43.Location = New System.Drawing.Point(910, 520)
        Me.Controls.Add(Me.FormatSplitButton43)
        '
        'FormatSplitButton39
        '
        Me.FormatSplitButton39.Name = "FormatSplitButton39"
        Me.FormatSplitButton39.Location = New System.Drawing.Point(910, 550)
        Me.Controls.Add(Me.FormatSplitButton39)
        '
        'FormatSplitButton41
        '
        Me.FormatSplitButton41.Name = "FormatSplitButton41"
        Me.FormatSplitButton41.Location = New System.Drawing.Point(910, 580)
        Me.Controls.Add(Me.FormatSplitButton41)
        '
        'FormatSplitButton47
        '
        Me.FormatSplitButton47.Name = "FormatSplitButton47"
        Me.FormatSplitButton47.Location = New System.Drawing.Point(1060, 10)
        Me.Controls.Add(Me.FormatSplitButton47)
        '
        'FormatSplitButton51
        '
        Me.FormatSplitButton51.Name = "FormatSplitButton51"
        Me.FormatSplitButton51.Location = New System.Drawing.Point(1060, 40)
        Me.Controls.Add(Me.FormatSplitButton51)
        '
        'FormatSplitButton46
        '
        Me.FormatSplitButton46.Name = "FormatSplitButton46"
        Me.FormatSplitButton46.Location = New System.Drawing.Point(1060, 70)
        Me.Controls.Add(Me.FormatSplitButton46)
        '
        'FormatSplitButton38
        '
        Me.FormatSplitButton38.Name = "FormatSplitButton38"
        Me.FormatSplitButton38.Location = New System.Drawing.Point(1060, 100)
        Me.Controls.Add(Me.FormatSplitButton38)
        '
        'FormatSplitButton42
        '
        Me.FormatSplitButton42.Name = "FormatSplitButton42"
        Me.FormatSplitButton42.Location = New System.Drawing.Point(1060, 130)
        Me.Controls.Add(Me.FormatSplitButton42)
        '
        'FormatSplitButton48
        '
        Me.FormatSplitButton48.Name = "FormatSplitButton48"
        Me.FormatSplitButton48.Location = New System.Drawing.Point(1060, 160)
        Me.Controls.Add(Me.FormatSplitButton48)
        '
        'FormatSplitButton52
        '
        Me.FormatSplitButton52.Name = "FormatSplitButton52"
        Me.FormatSplitButton52.Location = New System.Drawing.Point(1060, 190)
        Me.Controls.Add(Me.FormatSplitButton52)
        '
        'FormatSplitButton50
        '
        Me.FormatSplitButton50.Name = "FormatSplitButton50"
        Me.FormatSplitButton50.Location = New System.Drawing.Point(1060, 220)
        Me.Controls.Add(Me.FormatSplitButton50)
        '
        'FormatSplitButton44
        '
        Me.FormatSplitButton44.Name = "FormatSplitButton44"
        Me.FormatSplitButton44.Location = New System.Drawing.Point(1060, 250)
        Me.Controls.Add(Me.FormatSplitButton44)
        '
        'FormatSplitButton40
        '
        Me.FormatSplitButton40.Name = "FormatSplitButton40"
        Me.FormatSplitButton40.Location = New System.Drawing.Point(1060, 280)
        Me.Controls.Add(Me.FormatSplitButton40)
        '
        'FormatSplitButton37
        '
        Me.FormatSplitButton37.Name = "FormatSplitButton37"
        Me.FormatSplitButton37.Location = New System.Drawing.Point(1060, 310)
        Me.Controls.Add(Me.FormatSplitButton37)
        '
        'FormatSplitButton36
        '
        Me.FormatSplitButton36.Name = "FormatSplitButton36"
        Me.FormatSplitButton36.Location = New System.Drawing.Point(1060, 340)
        Me.Controls.Add(Me.FormatSplitButton36)
        '
        'FormatSplitButton35
        '
        Me.FormatSplitButton35.Name = "FormatSplitButton35"
        Me.FormatSplitButton35.Location = New System.Drawing.Point(1060, 370)
        Me.Controls.Add(Me.FormatSplitButton35)
        '
        'FormatSplitButton34
        '
        Me.FormatSplitButton34.Name = "FormatSplitButton34"
        Me.FormatSplitButton34.Location = New System.Drawing.Point(1060, 400)
        Me.Controls.Add(Me.FormatSplitButton34)
        '
        'FormatSplitButton27
        '
        Me.FormatSplitButton27.Name = "FormatSplitButton27"
        Me.FormatSplitButton27.Location = New System.Drawing.Point(1060, 430)
        Me.Controls.Add(Me.FormatSplitButton27)
        '
        'FormatSplitButton20
        '
        Me.FormatSplitButton20.Name = "FormatSplitButton20"
        Me.FormatSplitButton20.Location = New System.Drawing.Point(1060, 460)
        Me.Controls.Add(Me.FormatSplitButton20)
        '
        'FormatSplitButton23
        '
        Me.FormatSplitButton23.Name = "FormatSplitButton23"
        Me.FormatSplitButton23.Location = New System.Drawing.Point(1060, 490)
        Me.Controls.Add(Me.FormatSplitButton23)
        '
        'FormatSplitButton29
        '
        Me.FormatSplitButton29.Name = "FormatSplitButton29"
        Me.FormatSplitButton29.Location = New System.Drawing.Point(1060, 520)
        Me.Controls.Add(Me.FormatSplitButton29)
        '
        'FormatSplitButton32
        '
        Me.FormatSplitButton32.Name = "FormatSplitButton32"
        Me.FormatSplitButton32.Location = New System.Drawing.Point(1060, 550)
        Me.Controls.Add(Me.FormatSplitButton32)
        '
        'FormatSplitButton31
        '
        Me.FormatSplitButton31.Name = "FormatSplitButton31"
        Me.FormatSplitButton31.Location = New System.Drawing.Point(1060, 580)
        Me.Controls.Add(Me.FormatSplitButton31)
        '
        'FormatSplitButton25
        '
        Me.FormatSplitButton25.Name = "FormatSplitButton25"
        Me.FormatSplitButton25.Location = New System.Drawing.Point(1210, 10)
        Me.Controls.Add(Me.FormatSplitButton25)
        '
        'FormatSplitButton21
        '
        Me.FormatSplitButton21.Name = "FormatSplitButton21"
        Me.FormatSplitButton21.Location = New System.Drawing.Point(1210, 40)
        Me.Controls.Add(Me.FormatSplitButton21)
        '
        'FormatSplitButton12
        '
        Me.FormatSplitButton12.Name = "FormatSplitButton12"
        Me.FormatSplitButton12.Location = New System.Drawing.Point(1210, 70)
        Me.Controls.Add(Me.FormatSplitButton12)
        '
        'FormatSplitButton10
        '
        Me.FormatSplitButton10.Name = "FormatSplitButton10"
        Me.FormatSplitButton10.Location = New System.Drawing.Point(1210, 100)
        Me.Controls.Add(Me.FormatSplitButton10)
        '
        'FormatSplitButton08
        '
        Me.FormatSplitButton08.Name = "FormatSplitButton08"
        Me.FormatSplitButton08.Location = New System.Drawing.Point(1210, 130)
        Me.Controls.Add(Me.FormatSplitButton08)
        '
        'FormatSplitButton06
        '
        Me.FormatSplitButton06.Name = "FormatSplitButton06"
        Me.FormatSplitButton06.Location = New System.Drawing.Point(1210, 160)
        Me.Controls.Add(Me.FormatSplitButton06)
        '
        'SpinBox51
        '
        Me.SpinBox51.Name = "SpinBox51"
        Me.SpinBox51.Location = New System.Drawing.Point(1210, 190)
        Me.Controls.Add(Me.SpinBox51)
        '
        'SpinBox9
        '
        Me.SpinBox9.Name = "SpinBox9"
        Me.SpinBox9.Location = New System.Drawing.Point(1210, 220)
        Me.Controls.Add(Me.SpinBox9)
        '
        'SpinBox8
        '
        Me.SpinBox8.Name = "SpinBox8"
        Me.SpinBox8.Location = New System.Drawing.Point(1210, 250)
        Me.Controls.Add(Me.SpinBox8)
        '
        'SpinBox7
        '
        Me.SpinBox7.Name = "SpinBox7"
        Me.SpinBox7.Location = New System.Drawing.Point(1210, 280)
        Me.Controls.Add(Me.SpinBox7)
        '
        'SpinBox5
        '
        Me.SpinBox5.Name = "SpinBox5"
        Me.SpinBox5.Location = New System.Drawing.Point(1210, 310)
        Me.Controls.Add(Me.SpinBox5)
        '
        'SpinBox3
        '
        Me.SpinBox3.Name = "SpinBox3"
        Me.SpinBox3.Location = New System.Drawing.Point(1210, 340)
        Me.Controls.Add(Me.SpinBox3)
        '
        'SpinBox4
        '
        Me.SpinBox4.Name = "SpinBox4"
        Me.SpinBox4.Location = New System.Drawing.Point(1210, 370)
        Me.Controls.Add(Me.SpinBox4)
        '
        'SpinBox10
        '
        Me.SpinBox10.Name = "SpinBox10"
        Me.SpinBox10.Location = New System.Drawing.Point(1210, 400)
        Me.Controls.Add(Me.SpinBox10)
        '
        'SpinBox6
        '
        Me.SpinBox6.Name = "SpinBox6"
        Me.SpinBox6.Location = New System.Drawing.Point(1210, 430)
        Me.Controls.Add(Me.SpinBox6)
        '
        'SpinBox2
        '
        Me.SpinBox2.Name = "SpinBox2"
        Me.SpinBox2.Location = New System.Drawing.Point(1210, 460)
        Me.Controls.Add(Me.SpinBox2)
        '
        'SpinBox1
        '
        Me.SpinBox1.Name = "SpinBox1"
        Me.SpinBox1.Location = New System.Drawing.Point(1210, 490)
        Me.Controls.Add(Me.SpinBox1)
        '
        'SpinBox29
        '
        Me.SpinBox29.Name = "SpinBox29"
        Me.SpinBox29.Location = New System.Drawing.Point(1210, 520)
        Me.Controls.Add(Me.SpinBox29)
        '
        'SpinBox27
        '
        Me.SpinBox27.Name = "SpinBox27"
        Me.SpinBox27.Location = New System.Drawing.Point(1210, 550)
        Me.Controls.Add(Me.SpinBox27)
        '
        'SpinBox25
        '
        Me.SpinBox25.Name = "SpinBox25"
        Me.SpinBox25.Location = New System.Drawing.Point(1210, 580)
        Me.Controls.Add(Me.SpinBox25)
        '
        'SpinBox23
        '
        Me.SpinBox23.Name = "SpinBox23"
        Me.SpinBox23.Location = New System.Drawing.Point(1360, 10)
        Me.Controls.Add(Me.SpinBox23)
        '
        'SpinBox21
        '
        Me.SpinBox21.Name = "SpinBox21"
        Me.SpinBox21.Location = New System.Drawing.Point(1360, 40)
        Me.Controls.Add(Me.SpinBox21)
        '
        'SpinBox19
        '
        Me.SpinBox19.Name = "SpinBox19"
        Me.SpinBox19.Location = New System.Drawing.Point(1360, 70)
        Me.Controls.Add(Me.SpinBox19)
        '
        'SpinBox17
        '
        Me.SpinBox17.Name = "SpinBox17"
        Me.SpinBox17.Location = New System.Drawing.Point(1360, 100)
        Me.Controls.Add(Me.SpinBox17)
        '
        'SpinBox16
        '
        Me.SpinBox16.Name = "SpinBox16"
        Me.SpinBox16.Location = New System.Drawing.Point(1360, 130)
        Me.Controls.Add(Me.SpinBox16)
        '
        'SpinBox13
        '
        Me.SpinBox13.Name = "SpinBox13"
        Me.SpinBox13.Location = New System.Drawing.Point(1360, 160)
        Me.Controls.Add(Me.SpinBox13)
        '
        'SpinBox12
        '
        Me.SpinBox12.Name = "SpinBox12"
        Me.SpinBox12.Location = New System.Drawing.Point(1360, 190)
        Me.Controls.Add(Me.SpinBox12)
        '
        'SpinBox14
        '
        Me.SpinBox14.Name = "SpinBox14"
        Me.SpinBox14.Location = New System.Drawing.Point(1360, 220)
        Me.Controls.Add(Me.SpinBox14)
        '
        'SpinBox26
        '
        Me.SpinBox26.Name = "SpinBox26"
        Me.SpinBox26.Location = New System.Drawing.Point(1360, 250)
        Me.Controls.Add(Me.SpinBox26)
        '
        'SpinBox28
        '
        Me.SpinBox28.Name = "SpinBox28"
        Me.SpinBox28.Location = New System.Drawing.Point(1360, 280)
        Me.Controls.Add(Me.SpinBox28)
        '
        'SpinBox24
        '
        Me.SpinBox24.Name = "SpinBox24"
        Me.SpinBox24.Location = New System.Drawing.Point(1360, 310)
        Me.Controls.Add(Me.SpinBox24)
        '
        'SpinBox20
        '
        Me.SpinBox20.Name = "SpinBox20"
        Me.SpinBox20.Location = New System.Drawing.Point(1360, 340)
        Me.Controls.Add(Me.SpinBox20)
        '
        'SpinBox30
        '
        Me.SpinBox30.Name = "SpinBox30"
        Me.SpinBox30.Location = New System.Drawing.Point(1360, 370)
        Me.Controls.Add(Me.SpinBox30)
        '
        'SpinBox22
        '
        Me.SpinBox22.Name = "SpinBox22"
        Me.SpinBox22.Location = New System.Drawing.Point(1360, 400)
        Me.Controls.Add(Me.SpinBox22)
        '
        'SpinBox18
        '
        Me.SpinBox18.Name = "SpinBox18"
        Me.SpinBox18.Location = New System.Drawing.Point(1360, 430)
        Me.Controls.Add(Me.SpinBox18)
        '
        'SpinBox15
        '
        Me.SpinBox15.Name = "SpinBox15"
        Me.SpinBox15.Location = New System.Drawing.Point(1360, 460)
        Me.Controls.Add(Me.SpinBox15)
        '
        'SpinBox11
        '
        Me.SpinBox11.Name = "SpinBox11"
        Me.SpinBox11.Location = New System.Drawing.Point(1360, 490)
        Me.Controls.Add(Me.SpinBox11)
        '
        'SpinBox41
        '
        Me.SpinBox41.Name = "SpinBox41"
        Me.SpinBox41.Location = New System.Drawing.Point(1360, 520)
        Me.Controls.Add(Me.SpinBox41)
        '
        'SpinBox40
        '
        Me.SpinBox40.Name = "SpinBox40"
        Me.SpinBox40.Location = New System.Drawing.Point(1360, 550)
        Me.Controls.Add(Me.SpinBox40)
        '
        'SpinBox39
        '
        Me.SpinBox39.Name = "SpinBox39"
        Me.SpinBox39.Location = New System.Drawing.Point(1360, 580)
        Me.Controls.Add(Me.SpinBox39)
        '
        'SpinBox38
        '
        Me.SpinBox38.Name = "SpinBox38"
        Me.SpinBox38.Location = New System.Drawing.Point(1510, 10)
        Me.Controls.Add(Me.SpinBox38)
        '
        'SpinBox37
        '
        Me.SpinBox37.Name = "SpinBox37"
        Me.SpinBox37.Location = New System.Drawing.Point(1510, 40)
        Me.Controls.Add(Me.SpinBox37)
        '
        'SpinBox36
        '
        Me.SpinBox36.Name = "SpinBox36"
        Me.SpinBox36.Location = New System.Drawing.Point(1510, 70)
        Me.Controls.Add(Me.SpinBox36)
        '
        'SpinBox35
        '
        Me.SpinBox35.Name = "SpinBox35"
        Me.SpinBox35.Location = New System.Drawing.Point(1510, 100)
        Me.Controls.Add(Me.SpinBox35)
        '
        'SpinBox34
        '
        Me.SpinBox34.Name = "SpinBox34"
        Me.SpinBox34.Location = New System.Drawing.Point(1510, 130)
        Me.Controls.Add(Me.SpinBox34)
        '
        'SpinBox32
        '
        Me.SpinBox32.Name = "SpinBox32"
        Me.SpinBox32.Location = New System.Drawing.Point(1510, 160)
        Me.Controls.Add(Me.SpinBox32)
        '
        'SpinBox31
        '
        Me.SpinBox31.Name = "SpinBox31"
        Me.SpinBox31.Location = New System.Drawing.Point(1510, 190)
        Me.Controls.Add(Me.SpinBox31)
        '
        'SpinBox33
        '
        Me.SpinBox33.Name = "SpinBox33"
        Me.SpinBox33.Location = New System.Drawing.Point(1510, 220)
        Me.Controls.Add(Me.SpinBox33)
        '
        'SpinBox46
        '
        Me.SpinBox46.Name = "SpinBox46"
        Me.SpinBox46.Location = New System.Drawing.Point(1510, 250)
        Me.Controls.Add(Me.SpinBox46)
        '
        'SpinBox50
        '
        Me.SpinBox50.Name = "SpinBox50"
        Me.SpinBox50.Location = New System.Drawing.Point(1510, 280)
        Me.Controls.Add(Me.SpinBox50)
        '
        'SpinBox47
        '
        Me.SpinBox47.Name = "SpinBox47"
        Me.SpinBox47.Location = New System.Drawing.Point(1510, 310)
        Me.Controls.Add(Me.SpinBox47)
        '
        'SpinBox45
        '
        Me.SpinBox45.Name = "SpinBox45"
        Me.SpinBox45.Location = New System.Drawing.Point(1510, 340)
        Me.Controls.Add(Me.SpinBox45)
        '
        'SpinBox49
        '
        Me.SpinBox49.Name = "SpinBox49"
        Me.SpinBox49.Location = New System.Drawing.Point(1510, 370)
        Me.Controls.Add(Me.SpinBox49)
        '
        'SpinBox48
        '
        Me.SpinBox48.Name = "SpinBox48"
        Me.SpinBox48.Location = New System.Drawing.Point(1510, 400)
        Me.Controls.Add(Me.SpinBox48)
        '
        'SpinBox44
        '
        Me.SpinBox44.Name = "SpinBox44"
        Me.SpinBox44.Location = New System.Drawing.Point(1510, 430)
        Me.Controls.Add(Me.SpinBox44)
        '
        'SpinBox43
        '
        Me.SpinBox43.Name = "SpinBox43"
        Me.SpinBox43.Location = New System.Drawing.Point(1510, 460)
        Me.Controls.Add(Me.SpinBox43)
        '
        'SpinBox42
        '
        Me.SpinBox42.Name = "SpinBox42"
        Me.SpinBox42.Location = New System.Drawing.Point(1510, 490)
        Me.Controls.Add(Me.SpinBox42)
        '
        'SpinTrans101
        '
        Me.SpinTrans101.Name = "SpinTrans101"
        Me.SpinTrans101.Location = New System.Drawing.Point(1510, 520)
        Me.Controls.Add(Me.SpinTrans101)
        '
        'FillFormatFrm
        '
        Me.ClientSize = New System.Drawing.Size(1670, 620)
        Me.Name = "FillFormatFrm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
