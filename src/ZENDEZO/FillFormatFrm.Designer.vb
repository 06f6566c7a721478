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
        Me.spinTrans46 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans56 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans55 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans45 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans52 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans44 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans54 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans43 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans42 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans41 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans53 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans80 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans70 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans69 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans71 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans79 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans68 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans67 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans78 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans66 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans75 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans65 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans77 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans64 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans74 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans63 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans72 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans62 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans73 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans61 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans76 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans90 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans89 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans91 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans88 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans87 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans86 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans85 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans84 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans83 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans82 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans81 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans100 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans99 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans98 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans95 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans92 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans94 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans97 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans96 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans93 = New RenlevoControls.SpinBoxNC()
        Me.spinTrans0 = New RenlevoControls.SpinBoxNC()
        Me.label5 = New RenlevoControls.LabelNC()
        Me.panelNc12 = New RenlevoControls.PanelNC()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.PanelSlot01 = New RenlevoControls.PanelNC()
        Me.LabelSlot02 = New RenlevoControls.LabelNC()
        Me.PanelSlot03 = New RenlevoControls.PanelNC()
        Me.LabelSlot04 = New RenlevoControls.LabelNC()
        Me.PanelSlot05 = New RenlevoControls.PanelNC()
        Me.LabelSlot06 = New RenlevoControls.LabelNC()
        Me.PanelSlot07 = New RenlevoControls.PanelNC()
        Me.LabelSlot08 = New RenlevoControls.LabelNC()
        Me.PanelSlot09 = New RenlevoControls.PanelNC()
        Me.LabelSlot10 = New RenlevoControls.LabelNC()
        Me.PanelSlot11 = New RenlevoControls.PanelNC()
        Me.LabelSlot12 = New RenlevoControls.LabelNC()
        Me.PanelSlot13 = New RenlevoControls.PanelNC()
        Me.LabelSlot14 = New RenlevoControls.LabelNC()
        Me.PanelSlot15 = New RenlevoControls.PanelNC()
        Me.LabelSlot16 = New RenlevoControls.LabelNC()
        Me.PanelSlot17 = New RenlevoControls.PanelNC()
        Me.LabelSlot18 = New RenlevoControls.LabelNC()
        Me.PanelSlot19 = New RenlevoControls.PanelNC()
        Me.LabelSlot20 = New RenlevoControls.LabelNC()
        Me.PanelSlot21 = New RenlevoControls.PanelNC()
        Me.LabelSlot22 = New RenlevoControls.LabelNC()
        Me.PanelSlot23 = New RenlevoControls.PanelNC()
        Me.LabelSlot24 = New RenlevoControls.LabelNC()
        Me.PanelSlot25 = New RenlevoControls.PanelNC()
        Me.LabelSlot26 = New RenlevoControls.LabelNC()
        Me.PanelSlot27 = New RenlevoControls.PanelNC()
        Me.LabelSlot28 = New RenlevoControls.LabelNC()
        Me.PanelSlot29 = New RenlevoControls.PanelNC()
        Me.LabelSlot30 = New RenlevoControls.LabelNC()
        Me.PanelSlot31 = New RenlevoControls.PanelNC()
        Me.LabelSlot32 = New RenlevoControls.LabelNC()
        Me.PanelSlot33 = New RenlevoControls.PanelNC()
        Me.LabelSlot34 = New RenlevoControls.LabelNC()
        Me.PanelSlot35 = New RenlevoControls.PanelNC()
        Me.LabelSlot36 = New RenlevoControls.LabelNC()
        Me.PanelSlot37 = New RenlevoControls.PanelNC()
        Me.LabelSlot38 = New RenlevoControls.LabelNC()
        Me.PanelSlot39 = New RenlevoControls.PanelNC()
        Me.LabelSlot40 = New RenlevoControls.LabelNC()
        Me.PanelSlot41 = New RenlevoControls.PanelNC()
        Me.LabelSlot42 = New RenlevoControls.LabelNC()
        Me.PanelSlot43 = New RenlevoControls.PanelNC()
        Me.LabelSlot44 = New RenlevoControls.LabelNC()
        Me.PanelSlot45 = New RenlevoControls.PanelNC()
        Me.LabelSlot46 = New RenlevoControls.LabelNC()
        Me.PanelSlot47 = New RenlevoControls.PanelNC()
        Me.LabelSlot48 = New RenlevoControls.LabelNC()
        Me.PanelSlot49 = New RenlevoControls.PanelNC()
        Me.LabelSlot50 = New RenlevoControls.LabelNC()
        Me.PanelSlot51 = New RenlevoControls.PanelNC()
        Me.LabelSlot52 = New RenlevoControls.LabelNC()
        Me.PanelSlot53 = New RenlevoControls.PanelNC()
        Me.LabelSlot54 = New RenlevoControls.LabelNC()
        Me.PanelSlot55 = New RenlevoControls.PanelNC()
        Me.LabelSlot56 = New RenlevoControls.LabelNC()
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.Btn_Fill0 = New RenlevoControls.SplitButton()
        Me.Btn_Fill1 = New RenlevoControls.SplitButton()
        Me.Btn_Fill17 = New RenlevoControls.SplitButton()
        Me.Btn_Fill6 = New RenlevoControls.SplitButton()
        Me.Btn_Fill12 = New RenlevoControls.SplitButton()
        Me.Btn_Fill100 = New RenlevoControls.SplitButton()
        Me.Btn_Fill11 = New RenlevoControls.SplitButton()
        Me.Btn_Fill99 = New RenlevoControls.SplitButton()
        Me.Btn_Fill7 = New RenlevoControls.SplitButton()
        Me.Btn_Fill98 = New RenlevoControls.SplitButton()
        Me.Btn_Fill18 = New RenlevoControls.SplitButton()
        Me.Btn_Fill97 = New RenlevoControls.SplitButton()
        Me.Btn_Fill16 = New RenlevoControls.SplitButton()
        Me.Btn_Fill5 = New RenlevoControls.SplitButton()
        Me.Btn_Fill2 = New RenlevoControls.SplitButton()
        Me.Btn_Fill13 = New RenlevoControls.SplitButton()
        Me.Btn_Fill10 = New RenlevoControls.SplitButton()
        Me.Btn_Fill8 = New RenlevoControls.SplitButton()
        Me.Btn_Fill19 = New RenlevoControls.SplitButton()
        Me.Btn_Fill90 = New RenlevoControls.SplitButton()
        Me.Btn_Fill96 = New RenlevoControls.SplitButton()
        Me.Btn_Fill15 = New RenlevoControls.SplitButton()
        Me.Btn_Fill91 = New RenlevoControls.SplitButton()
        Me.Btn_Fill20 = New RenlevoControls.SplitButton()
        Me.Btn_Fill95 = New RenlevoControls.SplitButton()
        Me.Btn_Fill4 = New RenlevoControls.SplitButton()
        Me.Btn_Fill89 = New RenlevoControls.SplitButton()
        Me.Btn_Fill3 = New RenlevoControls.SplitButton()
        Me.Btn_Fill92 = New RenlevoControls.SplitButton()
        Me.Btn_Fill14 = New RenlevoControls.SplitButton()
        Me.Btn_Fill94 = New RenlevoControls.SplitButton()
        Me.Btn_Fill93 = New RenlevoControls.SplitButton()
        Me.Btn_Fill9 = New RenlevoControls.SplitButton()
        Me.Btn_Fill88 = New RenlevoControls.SplitButton()
        Me.Btn_Fill87 = New RenlevoControls.SplitButton()
        Me.Btn_Fill86 = New RenlevoControls.SplitButton()
        Me.Btn_Fill85 = New RenlevoControls.SplitButton()
        Me.Btn_Fill78 = New RenlevoControls.SplitButton()
        Me.Btn_Fill25 = New RenlevoControls.SplitButton()
        Me.Btn_Fill84 = New RenlevoControls.SplitButton()
        Me.Btn_Fill26 = New RenlevoControls.SplitButton()
        Me.Btn_Fill79 = New RenlevoControls.SplitButton()
        Me.Btn_Fill24 = New RenlevoControls.SplitButton()
        Me.Btn_Fill83 = New RenlevoControls.SplitButton()
        Me.Btn_Fill21 = New RenlevoControls.SplitButton()
        Me.Btn_Fill77 = New RenlevoControls.SplitButton()
        Me.Btn_Fill27 = New RenlevoControls.SplitButton()
        Me.Btn_Fill80 = New RenlevoControls.SplitButton()
        Me.Btn_Fill23 = New RenlevoControls.SplitButton()
        Me.Btn_Fill82 = New RenlevoControls.SplitButton()
        Me.Btn_Fill28 = New RenlevoControls.SplitButton()
        Me.Btn_Fill81 = New RenlevoControls.SplitButton()
        Me.Btn_Fill22 = New RenlevoControls.SplitButton()
        Me.Btn_Fill76 = New RenlevoControls.SplitButton()
        Me.Btn_Fill75 = New RenlevoControls.SplitButton()
        Me.Btn_Fill74 = New RenlevoControls.SplitButton()
        Me.Btn_Fill73 = New RenlevoControls.SplitButton()
        Me.Btn_Fill70 = New RenlevoControls.SplitButton()
        Me.Btn_Fill33 = New RenlevoControls.SplitButton()
        Me.Btn_Fill34 = New RenlevoControls.SplitButton()
        Me.Btn_Fill71 = New RenlevoControls.SplitButton()
        Me.Btn_Fill32 = New RenlevoControls.SplitButton()
        Me.Btn_Fill29 = New RenlevoControls.SplitButton()
        Me.Btn_Fill69 = New RenlevoControls.SplitButton()
        Me.Btn_Fill35 = New RenlevoControls.SplitButton()
        Me.Btn_Fill72 = New RenlevoControls.SplitButton()
        Me.Btn_Fill31 = New RenlevoControls.SplitButton()
        Me.Btn_Fill36 = New RenlevoControls.SplitButton()
        Me.Btn_Fill30 = New RenlevoControls.SplitButton()
        Me.Btn_Fill62 = New RenlevoControls.SplitButton()
        Me.Btn_Fill37 = New RenlevoControls.SplitButton()
        Me.Btn_Fill68 = New RenlevoControls.SplitButton()
        Me.Btn_Fill41 = New RenlevoControls.SplitButton()
        Me.Btn_Fill63 = New RenlevoControls.SplitButton()
        Me.Btn_Fill42 = New RenlevoControls.SplitButton()
        Me.Btn_Fill67 = New RenlevoControls.SplitButton()
        Me.Btn_Fill40 = New RenlevoControls.SplitButton()
        Me.Btn_Fill61 = New RenlevoControls.SplitButton()
        Me.Btn_Fill43 = New RenlevoControls.SplitButton()
        Me.Btn_Fill64 = New RenlevoControls.SplitButton()
        Me.Btn_Fill39 = New RenlevoControls.SplitButton()
        Me.Btn_Fill66 = New RenlevoControls.SplitButton()
        Me.Btn_Fill44 = New RenlevoControls.SplitButton()
        Me.Btn_Fill65 = New RenlevoControls.SplitButton()
        Me.Btn_Fill38 = New RenlevoControls.SplitButton()
        Me.Btn_Fill54 = New RenlevoControls.SplitButton()
        Me.Btn_Fill49 = New RenlevoControls.SplitButton()
        Me.Btn_Fill60 = New RenlevoControls.SplitButton()
        Me.Btn_Fill50 = New RenlevoControls.SplitButton()
        Me.Btn_Fill55 = New RenlevoControls.SplitButton()
        Me.Btn_Fill48 = New RenlevoControls.SplitButton()
        Me.Btn_Fill59 = New RenlevoControls.SplitButton()
        Me.Btn_Fill45 = New RenlevoControls.SplitButton()
        Me.Btn_Fill53 = New RenlevoControls.SplitButton()
        Me.Btn_Fill51 = New RenlevoControls.SplitButton()
        Me.Btn_Fill56 = New RenlevoControls.SplitButton()
        Me.Btn_Fill47 = New RenlevoControls.SplitButton()
        Me.Btn_Fill58 = New RenlevoControls.SplitButton()
        Me.Btn_Fill52 = New RenlevoControls.SplitButton()
        Me.Btn_Fill57 = New RenlevoControls.SplitButton()
        Me.Btn_Fill46 = New RenlevoControls.SplitButton()
        Me.Timer1 = New System.Windows.Forms.Timer()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.PanelNC7 = New RenlevoControls.PanelNC()
        Me.Panel_SingleFillFormat = New RenlevoControls.PanelNC()
        Me.Panel_MultipleFillFormat = New RenlevoControls.PanelNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.Panel_001 = New RenlevoControls.PanelNC()
        Me.Label7 = New RenlevoControls.LabelNC()
        Me.PanelNC15 = New RenlevoControls.PanelNC()
        Me.Label11 = New RenlevoControls.LabelNC()
        Me.PanelNC13 = New RenlevoControls.PanelNC()
        Me.Label10 = New RenlevoControls.LabelNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.Label9 = New RenlevoControls.LabelNC()
        Me.PanelNC20 = New RenlevoControls.PanelNC()
        Me.Label13 = New RenlevoControls.LabelNC()
        Me.PanelNC22 = New RenlevoControls.PanelNC()
        Me.Label14 = New RenlevoControls.LabelNC()
        Me.PanelNC24 = New RenlevoControls.PanelNC()
        Me.Label15 = New RenlevoControls.LabelNC()
        Me.PanelNC26 = New RenlevoControls.PanelNC()
        Me.Label16 = New RenlevoControls.LabelNC()
        Me.PanelNC28 = New RenlevoControls.PanelNC()
        Me.Label17 = New RenlevoControls.LabelNC()
        Me.PanelNC18 = New RenlevoControls.PanelNC()
        Me.Label12 = New RenlevoControls.LabelNC()
        Me.PanelNC30 = New RenlevoControls.PanelNC()
        Me.Label18 = New RenlevoControls.LabelNC()
        Me.PanelNC32 = New RenlevoControls.PanelNC()
        Me.Label20 = New RenlevoControls.LabelNC()
        Me.PanelNC34 = New RenlevoControls.PanelNC()
        Me.Label21 = New RenlevoControls.LabelNC()
        Me.PanelNC36 = New RenlevoControls.PanelNC()
        Me.Label22 = New RenlevoControls.LabelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.Label23 = New RenlevoControls.LabelNC()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.Label24 = New RenlevoControls.LabelNC()
        Me.PanelNC42 = New RenlevoControls.PanelNC()
        Me.Label25 = New RenlevoControls.LabelNC()
        Me.PanelNC44 = New RenlevoControls.PanelNC()
        Me.Label26 = New RenlevoControls.LabelNC()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.Label149 = New RenlevoControls.LabelNC()
        Me.PanelNC104 = New RenlevoControls.PanelNC()
        Me.Label150 = New RenlevoControls.LabelNC()
        Me.PanelNC106 = New RenlevoControls.PanelNC()
        Me.Label151 = New RenlevoControls.LabelNC()
        Me.PanelNC108 = New RenlevoControls.PanelNC()
        Me.Label152 = New RenlevoControls.LabelNC()
        Me.PanelNC110 = New RenlevoControls.PanelNC()
        Me.Label153 = New RenlevoControls.LabelNC()
        Me.PanelNC112 = New RenlevoControls.PanelNC()
        Me.Label154 = New RenlevoControls.LabelNC()
        Me.PanelNC114 = New RenlevoControls.PanelNC()
        Me.Label155 = New RenlevoControls.LabelNC()
        Me.PanelNC116 = New RenlevoControls.PanelNC()
        Me.Label156 = New RenlevoControls.LabelNC()
        Me.PanelNC118 = New RenlevoControls.PanelNC()
        Me.Label157 = New RenlevoControls.LabelNC()
        Me.PanelNC120 = New RenlevoControls.PanelNC()
        Me.Label158 = New RenlevoControls.LabelNC()
        Me.PanelNC122 = New RenlevoControls.PanelNC()
        Me.Label159 = New RenlevoControls.LabelNC()
        Me.PanelNC124 = New RenlevoControls.PanelNC()
        Me.Label160 = New RenlevoControls.LabelNC()
        Me.PanelNC126 = New RenlevoControls.PanelNC()
        Me.Label161 = New RenlevoControls.LabelNC()
        Me.PanelNC128 = New RenlevoControls.PanelNC()
        Me.Label162 = New RenlevoControls.LabelNC()
        Me.PanelNC130 = New RenlevoControls.PanelNC()
        Me.Label163 = New RenlevoControls.LabelNC()
        Me.PanelNC132 = New RenlevoControls.PanelNC()
        Me.Label164 = New RenlevoControls.LabelNC()
        Me.PanelNC134 = New RenlevoControls.PanelNC()
        Me.Label165 = New RenlevoControls.LabelNC()
        Me.PanelNC136 = New RenlevoControls.PanelNC()
        Me.Label166 = New RenlevoControls.LabelNC()
        Me.PanelNC138 = New RenlevoControls.PanelNC()
        Me.Label167 = New RenlevoControls.LabelNC()
        Me.PanelNC140 = New RenlevoControls.PanelNC()
        Me.Label168 = New RenlevoControls.LabelNC()
        Me.PanelNC142 = New RenlevoControls.PanelNC()
        Me.Label169 = New RenlevoControls.LabelNC()
        Me.PanelNC144 = New RenlevoControls.PanelNC()
        Me.Label170 = New RenlevoControls.LabelNC()
        Me.PanelNC146 = New RenlevoControls.PanelNC()
        Me.Label171 = New RenlevoControls.LabelNC()
        Me.PanelNC148 = New RenlevoControls.PanelNC()
        Me.Label172 = New RenlevoControls.LabelNC()
        Me.PanelNC150 = New RenlevoControls.PanelNC()
        Me.Label173 = New RenlevoControls.LabelNC()
        Me.PanelNC152 = New RenlevoControls.PanelNC()
        Me.Label174 = New RenlevoControls.LabelNC()
        Me.PanelNC154 = New RenlevoControls.PanelNC()
        Me.Label175 = New RenlevoControls.LabelNC()
        Me.PanelNC156 = New RenlevoControls.PanelNC()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Label118 = New RenlevoControls.LabelNC()
        Me.Spin_Trans16 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans2 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans1 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans11 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans3 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans4 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans20 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans10 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans17 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans9 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans8 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans19 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans7 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans18 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans13 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans6 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans15 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans5 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans12 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans14 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans40 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans30 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans29 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans39 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans31 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans28 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans38 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans27 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans37 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans26 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans36 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans35 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans25 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans24 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans34 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans23 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans32 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans22 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans33 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans21 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans60 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans50 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans49 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans59 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans51 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans48 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans58 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans47 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans57 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans46 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans56 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans55 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans45 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans52 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans44 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans54 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans43 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans42 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans41 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans53 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans80 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans70 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans69 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans71 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans79 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans68 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans67 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans78 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans66 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans75 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans65 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans77 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans64 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans74 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans63 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans72 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans62 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans73 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans61 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans76 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans90 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans89 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans91 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans88 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans87 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans86 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans85 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans84 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans83 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans82 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans81 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans100 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans99 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans98 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans95 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans92 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans94 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans97 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans96 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans93 = New RenlevoControls.SpinBoxNC()
        Me.Spin_Trans0 = New RenlevoControls.SpinBoxNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.Label1 = New RenlevoControls.LabelNC()
        Me.Radio_MultipleFills = New RenlevoControls.RadioButtonNC()
        Me.Radio_SingleFill = New RenlevoControls.RadioButtonNC()
        Me.Btn_ChangeAll = New RenlevoControls.ButtonNC()
        Me.Radio_SingleStyleWGroupFills = New RenlevoControls.RadioButtonNC()
        Me.Panel_SingleStyleWGroupFills = New RenlevoControls.PanelNC()
        Me.Spin_Trans101 = New RenlevoControls.SpinBoxNC()
        Me.Label2 = New RenlevoControls.LabelNC()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.PanelMenuStrip = New RenlevoControls.PanelNC()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_ResetDefault = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_LoadFillsFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_SaveAsFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Btn_CopyToDefaults = New RenlevoControls.ButtonNC()
        Me.Menu_LoadFactory = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrimaryButton = New System.Windows.Forms.Button()
        Me.SecondaryButton = New System.Windows.Forms.Button()
        Me.StatusLabel = New RenlevoControls.LabelNC()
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
        Me.SplitButtonAlpha = New RenlevoControls.SplitButton()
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
        Me.MainTabs = New RenlevoControls.TabControlNC()
        Me.FirstTab = New System.Windows.Forms.TabPage()
        Me.SecondTab = New System.Windows.Forms.TabPage()
        Me.ContentPanel = New RenlevoControls.PanelNC()
        Me.label31 = New RenlevoControls.LabelNC()
        Me.panelNc48 = New RenlevoControls.PanelNC()
        Me.label35 = New RenlevoControls.LabelNC()
        Me.panelNc70 = New RenlevoControls.PanelNC()
        Me.label109 = New RenlevoControls.LabelNC()
        Me.panelNc72 = New RenlevoControls.PanelNC()
        Me.label111 = New RenlevoControls.LabelNC()
        Me.panelNc74 = New RenlevoControls.PanelNC()
        Me.label113 = New RenlevoControls.LabelNC()
        Me.panelNc76 = New RenlevoControls.PanelNC()
        Me.panelNc78 = New RenlevoControls.PanelNC()
        Me.label122 = New RenlevoControls.LabelNC()
        Me.panelNc80 = New RenlevoControls.PanelNC()
        Me.label124 = New RenlevoControls.LabelNC()
        Me.panelNc82 = New RenlevoControls.PanelNC()
        Me.label125 = New RenlevoControls.LabelNC()
        Me.panelNc84 = New RenlevoControls.PanelNC()
        Me.label127 = New RenlevoControls.LabelNC()
        Me.panelNc86 = New RenlevoControls.PanelNC()
        Me.label141 = New RenlevoControls.LabelNC()
        Me.panelNc88 = New RenlevoControls.PanelNC()
        Me.label142 = New RenlevoControls.LabelNC()
        Me.panelNc50 = New RenlevoControls.PanelNC()
        Me.label37 = New RenlevoControls.LabelNC()
        Me.panelNc52 = New RenlevoControls.PanelNC()
        Me.label42 = New RenlevoControls.LabelNC()
        Me.panelNc54 = New RenlevoControls.PanelNC()
        Me.label43 = New RenlevoControls.LabelNC()
        Me.panelNc56 = New RenlevoControls.PanelNC()
        Me.label47 = New RenlevoControls.LabelNC()
        Me.panelNc58 = New RenlevoControls.PanelNC()
        Me.label50 = New RenlevoControls.LabelNC()
        Me.panelNc60 = New RenlevoControls.PanelNC()
        Me.label51 = New RenlevoControls.LabelNC()
        Me.panelNc62 = New RenlevoControls.PanelNC()
        Me.label56 = New RenlevoControls.LabelNC()
        Me.panelNc64 = New RenlevoControls.PanelNC()
        Me.label104 = New RenlevoControls.LabelNC()
        Me.panelNc66 = New RenlevoControls.PanelNC()
        Me.label107 = New RenlevoControls.LabelNC()
        Me.panelNc68 = New RenlevoControls.PanelNC()
        Me.label108 = New RenlevoControls.LabelNC()
        Me.panelNc90 = New RenlevoControls.PanelNC()
        Me.label143 = New RenlevoControls.LabelNC()
        Me.panelNc92 = New RenlevoControls.PanelNC()
        Me.label144 = New RenlevoControls.LabelNC()
        Me.panelNc94 = New RenlevoControls.PanelNC()
        Me.label145 = New RenlevoControls.LabelNC()
        Me.panelNc96 = New RenlevoControls.PanelNC()
        Me.label146 = New RenlevoControls.LabelNC()
        Me.panelNc98 = New RenlevoControls.PanelNC()
        Me.label147 = New RenlevoControls.LabelNC()
        Me.panelNc100 = New RenlevoControls.PanelNC()
        Me.label148 = New RenlevoControls.LabelNC()
        Me.panelNc102 = New RenlevoControls.PanelNC()
        Me.label176 = New RenlevoControls.LabelNC()
        Me.panelNc158 = New RenlevoControls.PanelNC()
        Me.label177 = New RenlevoControls.LabelNC()
        Me.panelNc160 = New RenlevoControls.PanelNC()
        Me.label178 = New RenlevoControls.LabelNC()
        Me.panelNc162 = New RenlevoControls.PanelNC()
        Me.label179 = New RenlevoControls.LabelNC()
        Me.panelNc164 = New RenlevoControls.PanelNC()
        Me.label180 = New RenlevoControls.LabelNC()
        Me.panelNc166 = New RenlevoControls.PanelNC()
        Me.label181 = New RenlevoControls.LabelNC()
        Me.panelNc168 = New RenlevoControls.PanelNC()
        Me.label182 = New RenlevoControls.LabelNC()
        Me.panelNc170 = New RenlevoControls.PanelNC()
        Me.label183 = New RenlevoControls.LabelNC()
        Me.panelNc172 = New RenlevoControls.PanelNC()
        Me.label184 = New RenlevoControls.LabelNC()
        Me.panelNc174 = New RenlevoControls.PanelNC()
        Me.label185 = New RenlevoControls.LabelNC()
        Me.panelNc176 = New RenlevoControls.PanelNC()
        Me.label186 = New RenlevoControls.LabelNC()
        Me.panelNc178 = New RenlevoControls.PanelNC()
        Me.label187 = New RenlevoControls.LabelNC()
        Me.panelNc180 = New RenlevoControls.PanelNC()
        Me.label188 = New RenlevoControls.LabelNC()
        Me.panelNc182 = New RenlevoControls.PanelNC()
        Me.label189 = New RenlevoControls.LabelNC()
        Me.panelNc184 = New RenlevoControls.PanelNC()
        Me.label190 = New RenlevoControls.LabelNC()
        Me.panelNc186 = New RenlevoControls.PanelNC()
        Me.label191 = New RenlevoControls.LabelNC()
        Me.panelNc188 = New RenlevoControls.PanelNC()
        Me.label192 = New RenlevoControls.LabelNC()
        Me.panelNc190 = New RenlevoControls.PanelNC()
        Me.label193 = New RenlevoControls.LabelNC()
        Me.panelNc192 = New RenlevoControls.PanelNC()
        Me.label194 = New RenlevoControls.LabelNC()
        Me.panelNc194 = New RenlevoControls.PanelNC()
        Me.label195 = New RenlevoControls.LabelNC()
        Me.panelNc196 = New RenlevoControls.PanelNC()
        Me.label196 = New RenlevoControls.LabelNC()
        Me.panelNc198 = New RenlevoControls.PanelNC()
        Me.label197 = New RenlevoControls.LabelNC()
        Me.panelNc200 = New RenlevoControls.PanelNC()
        Me.label198 = New RenlevoControls.LabelNC()
        Me.panelNc202 = New RenlevoControls.PanelNC()
        Me.label199 = New RenlevoControls.LabelNC()
        Me.panelNc204 = New RenlevoControls.PanelNC()
        Me.label200 = New RenlevoControls.LabelNC()
        Me.panelNc206 = New RenlevoControls.PanelNC()
        Me.label201 = New RenlevoControls.LabelNC()
        Me.panelNc208 = New RenlevoControls.PanelNC()
        Me.label202 = New RenlevoControls.LabelNC()
        Me.panel1 = New System.Windows.Forms.Panel()
        Me.cancelButton = New System.Windows.Forms.Button()
        Me.PanelCurrent = New RenlevoControls.PanelNC()
        Me.PanelFormat = New RenlevoControls.PanelNC()
        Me.TabFormat = New System.Windows.Forms.TabPage()
        Me.PanelHeader = New RenlevoControls.PanelNC()
        Me.TabPreview = New System.Windows.Forms.TabPage()
        Me.PanelBody = New RenlevoControls.PanelNC()
        Me.TabOptions = New System.Windows.Forms.TabPage()
        Me.PanelFooter = New RenlevoControls.PanelNC()
        Me.PanelSidebar = New RenlevoControls.PanelNC()
        Me.PanelToolbar = New RenlevoControls.PanelNC()
        Me.PanelContent = New RenlevoControls.PanelNC()
        Me.HeadingRule = New RenlevoControls.HeadingUnderline()
        Me.PanelSummary = New RenlevoControls.PanelNC()
        Me.MainSplitter = New System.Windows.Forms.SplitContainer()
        Me.BlueBorderPanel = New RenlevoControls.PanelBlueBorder()
        Me.PanelSpacer = New RenlevoControls.PanelNC()
        Me.NotesBox = New System.Windows.Forms.RichTextBox()
        Me.PanelPreview = New RenlevoControls.PanelNC()
        Me.LabelTitle = New RenlevoControls.LabelNC()
        Me.PanelTop = New RenlevoControls.PanelNC()
        Me.LabelSubtitle = New RenlevoControls.LabelNC()
        Me.PanelLeft = New RenlevoControls.PanelNC()
        Me.LabelHint = New RenlevoControls.LabelNC()
        Me.PanelRight = New RenlevoControls.PanelNC()
        Me.LabelCaption = New RenlevoControls.LabelNC()
        Me.PanelBottom = New RenlevoControls.PanelNC()
        Me.LabelNote = New RenlevoControls.LabelNC()
        Me.PanelLower = New RenlevoControls.PanelNC()
        Me.LabelDetail = New RenlevoControls.LabelNC()
        Me.PanelUpper = New RenlevoControls.PanelNC()
        Me.LabelCode = New RenlevoControls.LabelNC()
        Me.PanelInner = New RenlevoControls.PanelNC()
        Me.LabelValue = New RenlevoControls.LabelNC()
        Me.PanelOuter = New RenlevoControls.PanelNC()
        Me.LabelUnit = New RenlevoControls.LabelNC()
        Me.PanelHeaderBar = New RenlevoControls.PanelNC()
        Me.LabelStatus = New RenlevoControls.LabelNC()
        Me.PanelFilter = New RenlevoControls.PanelNC()
        Me.LabelFilter = New RenlevoControls.LabelNC()
        Me.PanelDetail = New RenlevoControls.PanelNC()
        Me.LabelDescription = New RenlevoControls.LabelNC()
        Me.PanelSecondary = New RenlevoControls.PanelNC()
        Me.LabelSecondary = New RenlevoControls.LabelNC()
        Me.PanelMiddle = New RenlevoControls.PanelNC()
        Me.LabelMiddle = New RenlevoControls.LabelNC()
        Me.PanelBase = New RenlevoControls.PanelNC()
        Me.LabelBase = New RenlevoControls.LabelNC()
        Me.PanelFooterBar = New RenlevoControls.PanelNC()
        Me.LabelFooter = New RenlevoControls.LabelNC()
        Me.PanelHeaderStrip = New RenlevoControls.PanelNC()
        Me.LabelHeader = New RenlevoControls.LabelNC()
        Me.PanelLeftEdge = New RenlevoControls.PanelNC()
        Me.LabelRight = New RenlevoControls.LabelNC()
        Me.PanelRightEdge = New RenlevoControls.PanelNC()
        Me._panelFormBack = New RenlevoControls.PanelFormBack()
        Me._panelBlueBorder = New RenlevoControls.PanelBlueBorder()
        Me._fillButton0 = New RenlevoControls.SplitButton()
        Me._fillButton1 = New RenlevoControls.SplitButton()
        Me._fillButton17 = New RenlevoControls.SplitButton()
        Me._fillButton6 = New RenlevoControls.SplitButton()
        Me._fillButton12 = New RenlevoControls.SplitButton()
        Me._fillButton100 = New RenlevoControls.SplitButton()
        Me._fillButton11 = New RenlevoControls.SplitButton()
        Me._fillButton99 = New RenlevoControls.SplitButton()
        Me._fillButton7 = New RenlevoControls.SplitButton()
        Me._fillButton98 = New RenlevoControls.SplitButton()
        Me._fillButton18 = New RenlevoControls.SplitButton()
        Me._fillButton97 = New RenlevoControls.SplitButton()
        Me._fillButton16 = New RenlevoControls.SplitButton()
        Me._fillButton5 = New RenlevoControls.SplitButton()
        Me._fillButton2 = New RenlevoControls.SplitButton()
        Me._fillButton13 = New RenlevoControls.SplitButton()
        Me._fillButton10 = New RenlevoControls.SplitButton()
        Me._fillButton8 = New RenlevoControls.SplitButton()
        Me._fillButton19 = New RenlevoControls.SplitButton()
        Me._fillButton90 = New RenlevoControls.SplitButton()
        Me._fillButton96 = New RenlevoControls.SplitButton()
        Me._fillButton15 = New RenlevoControls.SplitButton()
        Me._fillButton91 = New RenlevoControls.SplitButton()
        Me._fillButton20 = New RenlevoControls.SplitButton()
        Me._fillButton95 = New RenlevoControls.SplitButton()
        Me._fillButton4 = New RenlevoControls.SplitButton()
        Me._fillButton89 = New RenlevoControls.SplitButton()
        Me._fillButton3 = New RenlevoControls.SplitButton()
        Me._fillButton92 = New RenlevoControls.SplitButton()
        Me._fillButton14 = New RenlevoControls.SplitButton()
        Me._fillButton94 = New RenlevoControls.SplitButton()
        Me._fillButton93 = New RenlevoControls.SplitButton()
        Me._fillButton9 = New RenlevoControls.SplitButton()
        Me._fillButton88 = New RenlevoControls.SplitButton()
        Me._fillButton87 = New RenlevoControls.SplitButton()
        Me._fillButton86 = New RenlevoControls.SplitButton()
        Me._fillButton85 = New RenlevoControls.SplitButton()
        Me._fillButton78 = New RenlevoControls.SplitButton()
        Me._fillButton25 = New RenlevoControls.SplitButton()
        Me._fillButton84 = New RenlevoControls.SplitButton()
        Me._fillButton26 = New RenlevoControls.SplitButton()
        Me._fillButton79 = New RenlevoControls.SplitButton()
        Me._fillButton24 = New RenlevoControls.SplitButton()
        Me._fillButton83 = New RenlevoControls.SplitButton()
        Me._fillButton21 = New RenlevoControls.SplitButton()
        Me._fillButton77 = New RenlevoControls.SplitButton()
        Me._fillButton27 = New RenlevoControls.SplitButton()
        Me._fillButton80 = New RenlevoControls.SplitButton()
        Me._fillButton23 = New RenlevoControls.SplitButton()
        Me._fillButton82 = New RenlevoControls.SplitButton()
        Me._fillButton28 = New RenlevoControls.SplitButton()
        Me._fillButton81 = New RenlevoControls.SplitButton()
        Me._fillButton22 = New RenlevoControls.SplitButton()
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
        'spinTrans46
        '
        Me.spinTrans46.Name = "spinTrans46"
        Me.Controls.Add(Me.spinTrans46)
        '
        'spinTrans56
        '
        Me.spinTrans56.Name = "spinTrans56"
        Me.Controls.Add(Me.spinTrans56)
        '
        'spinTrans55
        '
        Me.spinTrans55.Name = "spinTrans55"
        Me.Controls.Add(Me.spinTrans55)
        '
        'spinTrans45
        '
        Me.spinTrans45.Name = "spinTrans45"
        Me.Controls.Add(Me.spinTrans45)
        '
        'spinTrans52
        '
        Me.spinTrans52.Name = "spinTrans52"
        Me.Controls.Add(Me.spinTrans52)
        '
        'spinTrans44
        '
        Me.spinTrans44.Name = "spinTrans44"
        Me.Controls.Add(Me.spinTrans44)
        '
        'spinTrans54
        '
        Me.spinTrans54.Name = "spinTrans54"
        Me.Controls.Add(Me.spinTrans54)
        '
        'spinTrans43
        '
        Me.spinTrans43.Name = "spinTrans43"
        Me.Controls.Add(Me.spinTrans43)
        '
        'spinTrans42
        '
        Me.spinTrans42.Name = "spinTrans42"
        Me.Controls.Add(Me.spinTrans42)
        '
        'spinTrans41
        '
        Me.spinTrans41.Name = "spinTrans41"
        Me.Controls.Add(Me.spinTrans41)
        '
        'spinTrans53
        '
        Me.spinTrans53.Name = "spinTrans53"
        Me.Controls.Add(Me.spinTrans53)
        '
        'spinTrans80
        '
        Me.spinTrans80.Name = "spinTrans80"
        Me.Controls.Add(Me.spinTrans80)
        '
        'spinTrans70
        '
        Me.spinTrans70.Name = "spinTrans70"
        Me.Controls.Add(Me.spinTrans70)
        '
        'spinTrans69
        '
        Me.spinTrans69.Name = "spinTrans69"
        Me.Controls.Add(Me.spinTrans69)
        '
        'spinTrans71
        '
        Me.spinTrans71.Name = "spinTrans71"
        Me.Controls.Add(Me.spinTrans71)
        '
        'spinTrans79
        '
        Me.spinTrans79.Name = "spinTrans79"
        Me.Controls.Add(Me.spinTrans79)
        '
        'spinTrans68
        '
        Me.spinTrans68.Name = "spinTrans68"
        Me.Controls.Add(Me.spinTrans68)
        '
        'spinTrans67
        '
        Me.spinTrans67.Name = "spinTrans67"
        Me.Controls.Add(Me.spinTrans67)
        '
        'spinTrans78
        '
        Me.spinTrans78.Name = "spinTrans78"
        Me.Controls.Add(Me.spinTrans78)
        '
        'spinTrans66
        '
        Me.spinTrans66.Name = "spinTrans66"
        Me.Controls.Add(Me.spinTrans66)
        '
        'spinTrans75
        '
        Me.spinTrans75.Name = "spinTrans75"
        Me.Controls.Add(Me.spinTrans75)
        '
        'spinTrans65
        '
        Me.spinTrans65.Name = "spinTrans65"
        Me.Controls.Add(Me.spinTrans65)
        '
        'spinTrans77
        '
        Me.spinTrans77.Name = "spinTrans77"
        Me.Controls.Add(Me.spinTrans77)
        '
        'spinTrans64
        '
        Me.spinTrans64.Name = "spinTrans64"
        Me.Controls.Add(Me.spinTrans64)
        '
        'spinTrans74
        '
        Me.spinTrans74.Name = "spinTrans74"
        Me.Controls.Add(Me.spinTrans74)
        '
        'spinTrans63
        '
        Me.spinTrans63.Name = "spinTrans63"
        Me.Controls.Add(Me.spinTrans63)
        '
        'spinTrans72
        '
        Me.spinTrans72.Name = "spinTrans72"
        Me.Controls.Add(Me.spinTrans72)
        '
        'spinTrans62
        '
        Me.spinTrans62.Name = "spinTrans62"
        Me.Controls.Add(Me.spinTrans62)
        '
        'spinTrans73
        '
        Me.spinTrans73.Name = "spinTrans73"
        Me.Controls.Add(Me.spinTrans73)
        '
        'spinTrans61
        '
        Me.spinTrans61.Name = "spinTrans61"
        Me.Controls.Add(Me.spinTrans61)
        '
        'spinTrans76
        '
        Me.spinTrans76.Name = "spinTrans76"
        Me.Controls.Add(Me.spinTrans76)
        '
        'spinTrans90
        '
        Me.spinTrans90.Name = "spinTrans90"
        Me.Controls.Add(Me.spinTrans90)
        '
        'spinTrans89
        '
        Me.spinTrans89.Name = "spinTrans89"
        Me.Controls.Add(Me.spinTrans89)
        '
        'spinTrans91
        '
        Me.spinTrans91.Name = "spinTrans91"
        Me.Controls.Add(Me.spinTrans91)
        '
        'spinTrans88
        '
        Me.spinTrans88.Name = "spinTrans88"
        Me.Controls.Add(Me.spinTrans88)
        '
        'spinTrans87
        '
        Me.spinTrans87.Name = "spinTrans87"
        Me.Controls.Add(Me.spinTrans87)
        '
        'spinTrans86
        '
        Me.spinTrans86.Name = "spinTrans86"
        Me.Controls.Add(Me.spinTrans86)
        '
        'spinTrans85
        '
        Me.spinTrans85.Name = "spinTrans85"
        Me.Controls.Add(Me.spinTrans85)
        '
        'spinTrans84
        '
        Me.spinTrans84.Name = "spinTrans84"
        Me.Controls.Add(Me.spinTrans84)
        '
        'spinTrans83
        '
        Me.spinTrans83.Name = "spinTrans83"
        Me.Controls.Add(Me.spinTrans83)
        '
        'spinTrans82
        '
        Me.spinTrans82.Name = "spinTrans82"
        Me.Controls.Add(Me.spinTrans82)
        '
        'spinTrans81
        '
        Me.spinTrans81.Name = "spinTrans81"
        Me.Controls.Add(Me.spinTrans81)
        '
        'spinTrans100
        '
        Me.spinTrans100.Name = "spinTrans100"
        Me.Controls.Add(Me.spinTrans100)
        '
        'spinTrans99
        '
        Me.spinTrans99.Name = "spinTrans99"
        Me.Controls.Add(Me.spinTrans99)
        '
        'spinTrans98
        '
        Me.spinTrans98.Name = "spinTrans98"
        Me.Controls.Add(Me.spinTrans98)
        '
        'spinTrans95
        '
        Me.spinTrans95.Name = "spinTrans95"
        Me.Controls.Add(Me.spinTrans95)
        '
        'spinTrans92
        '
        Me.spinTrans92.Name = "spinTrans92"
        Me.Controls.Add(Me.spinTrans92)
        '
        'spinTrans94
        '
        Me.spinTrans94.Name = "spinTrans94"
        Me.Controls.Add(Me.spinTrans94)
        '
        'spinTrans97
        '
        Me.spinTrans97.Name = "spinTrans97"
        Me.Controls.Add(Me.spinTrans97)
        '
        'spinTrans96
        '
        Me.spinTrans96.Name = "spinTrans96"
        Me.Controls.Add(Me.spinTrans96)
        '
        'spinTrans93
        '
        Me.spinTrans93.Name = "spinTrans93"
        Me.Controls.Add(Me.spinTrans93)
        '
        'spinTrans0
        '
        Me.spinTrans0.Name = "spinTrans0"
        Me.Controls.Add(Me.spinTrans0)
        '
        'label5
        '
        Me.label5.Name = "label5"
        Me.Controls.Add(Me.label5)
        '
        'panelNc12
        '
        Me.panelNc12.Name = "panelNc12"
        Me.Controls.Add(Me.panelNc12)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.Controls.Add(Me.MenuStrip1)
        '
        'PanelSlot01
        '
        Me.PanelSlot01.Name = "PanelSlot01"
        Me.Controls.Add(Me.PanelSlot01)
        '
        'LabelSlot02
        '
        Me.LabelSlot02.Name = "LabelSlot02"
        Me.Controls.Add(Me.LabelSlot02)
        '
        'PanelSlot03
        '
        Me.PanelSlot03.Name = "PanelSlot03"
        Me.Controls.Add(Me.PanelSlot03)
        '
        'LabelSlot04
        '
        Me.LabelSlot04.Name = "LabelSlot04"
        Me.Controls.Add(Me.LabelSlot04)
        '
        'PanelSlot05
        '
        Me.PanelSlot05.Name = "PanelSlot05"
        Me.Controls.Add(Me.PanelSlot05)
        '
        'LabelSlot06
        '
        Me.LabelSlot06.Name = "LabelSlot06"
        Me.Controls.Add(Me.LabelSlot06)
        '
        'PanelSlot07
        '
        Me.PanelSlot07.Name = "PanelSlot07"
        Me.Controls.Add(Me.PanelSlot07)
        '
        'LabelSlot08
        '
        Me.LabelSlot08.Name = "LabelSlot08"
        Me.Controls.Add(Me.LabelSlot08)
        '
        'PanelSlot09
        '
        Me.PanelSlot09.Name = "PanelSlot09"
        Me.Controls.Add(Me.PanelSlot09)
        '
        'LabelSlot10
        '
        Me.LabelSlot10.Name = "LabelSlot10"
        Me.Controls.Add(Me.LabelSlot10)
        '
        'PanelSlot11
        '
        Me.PanelSlot11.Name = "PanelSlot11"
        Me.Controls.Add(Me.PanelSlot11)
        '
        'LabelSlot12
        '
        Me.LabelSlot12.Name = "LabelSlot12"
        Me.Controls.Add(Me.LabelSlot12)
        '
        'PanelSlot13
        '
        Me.PanelSlot13.Name = "PanelSlot13"
        Me.Controls.Add(Me.PanelSlot13)
        '
        'LabelSlot14
        '
        Me.LabelSlot14.Name = "LabelSlot14"
        Me.Controls.Add(Me.LabelSlot14)
        '
        'PanelSlot15
        '
        Me.PanelSlot15.Name = "PanelSlot15"
        Me.Controls.Add(Me.PanelSlot15)
        '
        'LabelSlot16
        '
        Me.LabelSlot16.Name = "LabelSlot16"
        Me.Controls.Add(Me.LabelSlot16)
        '
        'PanelSlot17
        '
        Me.PanelSlot17.Name = "PanelSlot17"
        Me.Controls.Add(Me.PanelSlot17)
        '
        'LabelSlot18
        '
        Me.LabelSlot18.Name = "LabelSlot18"
        Me.Controls.Add(Me.LabelSlot18)
        '
        'PanelSlot19
        '
        Me.PanelSlot19.Name = "PanelSlot19"
        Me.Controls.Add(Me.PanelSlot19)
        '
        'LabelSlot20
        '
        Me.LabelSlot20.Name = "LabelSlot20"
        Me.Controls.Add(Me.LabelSlot20)
        '
        'PanelSlot21
        '
        Me.PanelSlot21.Name = "PanelSlot21"
        Me.Controls.Add(Me.PanelSlot21)
        '
        'LabelSlot22
        '
        Me.LabelSlot22.Name = "LabelSlot22"
        Me.Controls.Add(Me.LabelSlot22)
        '
        'PanelSlot23
        '
        Me.PanelSlot23.Name = "PanelSlot23"
        Me.Controls.Add(Me.PanelSlot23)
        '
        'LabelSlot24
        '
        Me.LabelSlot24.Name = "LabelSlot24"
        Me.Controls.Add(Me.LabelSlot24)
        '
        'PanelSlot25
        '
        Me.PanelSlot25.Name = "PanelSlot25"
        Me.Controls.Add(Me.PanelSlot25)
        '
        'LabelSlot26
        '
        Me.LabelSlot26.Name = "LabelSlot26"
        Me.Controls.Add(Me.LabelSlot26)
        '
        'PanelSlot27
        '
        Me.PanelSlot27.Name = "PanelSlot27"
        Me.Controls.Add(Me.PanelSlot27)
        '
        'LabelSlot28
        '
        Me.LabelSlot28.Name = "LabelSlot28"
        Me.Controls.Add(Me.LabelSlot28)
        '
        'PanelSlot29
        '
        Me.PanelSlot29.Name = "PanelSlot29"
        Me.Controls.Add(Me.PanelSlot29)
        '
        'LabelSlot30
        '
        Me.LabelSlot30.Name = "LabelSlot30"
        Me.Controls.Add(Me.LabelSlot30)
        '
        'PanelSlot31
        '
        Me.PanelSlot31.Name = "PanelSlot31"
        Me.Controls.Add(Me.PanelSlot31)
        '
        'LabelSlot32
        '
        Me.LabelSlot32.Name = "LabelSlot32"
        Me.Controls.Add(Me.LabelSlot32)
        '
        'PanelSlot33
        '
        Me.PanelSlot33.Name = "PanelSlot33"
        Me.Controls.Add(Me.PanelSlot33)
        '
        'LabelSlot34
        '
        Me.LabelSlot34.Name = "LabelSlot34"
        Me.Controls.Add(Me.LabelSlot34)
        '
        'PanelSlot35
        '
        Me.PanelSlot35.Name = "PanelSlot35"
        Me.Controls.Add(Me.PanelSlot35)
        '
        'LabelSlot36
        '
        Me.LabelSlot36.Name = "LabelSlot36"
        Me.Controls.Add(Me.LabelSlot36)
        '
        'PanelSlot37
        '
        Me.PanelSlot37.Name = "PanelSlot37"
        Me.Controls.Add(Me.PanelSlot37)
        '
        'LabelSlot38
        '
        Me.LabelSlot38.Name = "LabelSlot38"
        Me.Controls.Add(Me.LabelSlot38)
        '
        'PanelSlot39
        '
        Me.PanelSlot39.Name = "PanelSlot39"
        Me.Controls.Add(Me.PanelSlot39)
        '
        'LabelSlot40
        '
        Me.LabelSlot40.Name = "LabelSlot40"
        Me.Controls.Add(Me.LabelSlot40)
        '
        'PanelSlot41
        '
        Me.PanelSlot41.Name = "PanelSlot41"
        Me.Controls.Add(Me.PanelSlot41)
        '
        'LabelSlot42
        '
        Me.LabelSlot42.Name = "LabelSlot42"
        Me.Controls.Add(Me.LabelSlot42)
        '
        'PanelSlot43
        '
        Me.PanelSlot43.Name = "PanelSlot43"
        Me.Controls.Add(Me.PanelSlot43)
        '
        'LabelSlot44
        '
        Me.LabelSlot44.Name = "LabelSlot44"
        Me.Controls.Add(Me.LabelSlot44)
        '
        'PanelSlot45
        '
        Me.PanelSlot45.Name = "PanelSlot45"
        Me.Controls.Add(Me.PanelSlot45)
        '
        'LabelSlot46
        '
        Me.LabelSlot46.Name = "LabelSlot46"
        Me.Controls.Add(Me.LabelSlot46)
        '
        'PanelSlot47
        '
        Me.PanelSlot47.Name = "PanelSlot47"
        Me.Controls.Add(Me.PanelSlot47)
        '
        'LabelSlot48
        '
        Me.LabelSlot48.Name = "LabelSlot48"
        Me.Controls.Add(Me.LabelSlot48)
        '
        'PanelSlot49
        '
        Me.PanelSlot49.Name = "PanelSlot49"
        Me.Controls.Add(Me.PanelSlot49)
        '
        'LabelSlot50
        '
        Me.LabelSlot50.Name = "LabelSlot50"
        Me.Controls.Add(Me.LabelSlot50)
        '
        'PanelSlot51
        '
        Me.PanelSlot51.Name = "PanelSlot51"
        Me.Controls.Add(Me.PanelSlot51)
        '
        'LabelSlot52
        '
        Me.LabelSlot52.Name = "LabelSlot52"
        Me.Controls.Add(Me.LabelSlot52)
        '
        'PanelSlot53
        '
        Me.PanelSlot53.Name = "PanelSlot53"
        Me.Controls.Add(Me.PanelSlot53)
        '
        'LabelSlot54
        '
        Me.LabelSlot54.Name = "LabelSlot54"
        Me.Controls.Add(Me.LabelSlot54)
        '
        'PanelSlot55
        '
        Me.PanelSlot55.Name = "PanelSlot55"
        Me.Controls.Add(Me.PanelSlot55)
        '
        'LabelSlot56
        '
        Me.LabelSlot56.Name = "LabelSlot56"
        Me.Controls.Add(Me.LabelSlot56)
        '
        'PanelFormBack1
        '
        Me.PanelFormBack1.Name = "PanelFormBack1"
        Me.Controls.Add(Me.PanelFormBack1)
        '
        'PanelBlueBorder1
        '
        Me.PanelBlueBorder1.Name = "PanelBlueBorder1"
        Me.Controls.Add(Me.PanelBlueBorder1)
        '
        'Btn_Fill0
        '
        Me.Btn_Fill0.Name = "Btn_Fill0"
        Me.Controls.Add(Me.Btn_Fill0)
        '
        'Btn_Fill1
        '
        Me.Btn_Fill1.Name = "Btn_Fill1"
        Me.Controls.Add(Me.Btn_Fill1)
        '
        'Btn_Fill17
        '
        Me.Btn_Fill17.Name = "Btn_Fill17"
        Me.Controls.Add(Me.Btn_Fill17)
        '
        'Btn_Fill6
        '
        Me.Btn_Fill6.Name = "Btn_Fill6"
        Me.Controls.Add(Me.Btn_Fill6)
        '
        'Btn_Fill12
        '
        Me.Btn_Fill12.Name = "Btn_Fill12"
        Me.Controls.Add(Me.Btn_Fill12)
        '
        'Btn_Fill100
        '
        Me.Btn_Fill100.Name = "Btn_Fill100"
        Me.Controls.Add(Me.Btn_Fill100)
        '
        'Btn_Fill11
        '
        Me.Btn_Fill11.Name = "Btn_Fill11"
        Me.Controls.Add(Me.Btn_Fill11)
        '
        'Btn_Fill99
        '
        Me.Btn_Fill99.Name = "Btn_Fill99"
        Me.Controls.Add(Me.Btn_Fill99)
        '
        'Btn_Fill7
        '
        Me.Btn_Fill7.Name = "Btn_Fill7"
        Me.Controls.Add(Me.Btn_Fill7)
        '
        'Btn_Fill98
        '
        Me.Btn_Fill98.Name = "Btn_Fill98"
        Me.Controls.Add(Me.Btn_Fill98)
        '
        'Btn_Fill18
        '
        Me.Btn_Fill18.Name = "Btn_Fill18"
        Me.Controls.Add(Me.Btn_Fill18)
        '
        'Btn_Fill97
        '
        Me.Btn_Fill97.Name = "Btn_Fill97"
        Me.Controls.Add(Me.Btn_Fill97)
        '
        'Btn_Fill16
        '
        Me.Btn_Fill16.Name = "Btn_Fill16"
        Me.Controls.Add(Me.Btn_Fill16)
        '
        'Btn_Fill5
        '
        Me.Btn_Fill5.Name = "Btn_Fill5"
        Me.Controls.Add(Me.Btn_Fill5)
        '
        'Btn_Fill2
        '
        Me.Btn_Fill2.Name = "Btn_Fill2"
        Me.Controls.Add(Me.Btn_Fill2)
        '
        'Btn_Fill13
        '
        Me.Btn_Fill13.Name = "Btn_Fill13"
        Me.Controls.Add(Me.Btn_Fill13)
        '
        'Btn_Fill10
        '
        Me.Btn_Fill10.Name = "Btn_Fill10"
        Me.Controls.Add(Me.Btn_Fill10)
        '
        'Btn_Fill8
        '
        Me.Btn_Fill8.Name = "Btn_Fill8"
        Me.Controls.Add(Me.Btn_Fill8)
        '
        'Btn_Fill19
        '
        Me.Btn_Fill19.Name = "Btn_Fill19"
        Me.Controls.Add(Me.Btn_Fill19)
        '
        'Btn_Fill90
        '
        Me.Btn_Fill90.Name = "Btn_Fill90"
        Me.Controls.Add(Me.Btn_Fill90)
        '
        'Btn_Fill96
        '
        Me.Btn_Fill96.Name = "Btn_Fill96"
        Me.Controls.Add(Me.Btn_Fill96)
        '
        'Btn_Fill15
        '
        Me.Btn_Fill15.Name = "Btn_Fill15"
        Me.Controls.Add(Me.Btn_Fill15)
        '
        'Btn_Fill91
        '
        Me.Btn_Fill91.Name = "Btn_Fill91"
        Me.Controls.Add(Me.Btn_Fill91)
        '
        'Btn_Fill20
        '
        Me.Btn_Fill20.Name = "Btn_Fill20"
        Me.Controls.Add(Me.Btn_Fill20)
        '
        'Btn_Fill95
        '
        Me.Btn_Fill95.Name = "Btn_Fill95"
        Me.Controls.Add(Me.Btn_Fill95)
        '
        'Btn_Fill4
        '
        Me.Btn_Fill4.Name = "Btn_Fill4"
        Me.Controls.Add(Me.Btn_Fill4)
        '
        'Btn_Fill89
        '
        Me.Btn_Fill89.Name = "Btn_Fill89"
        Me.Controls.Add(Me.Btn_Fill89)
        '
        'Btn_Fill3
        '
        Me.Btn_Fill3.Name = "Btn_Fill3"
        Me.Controls.Add(Me.Btn_Fill3)
        '
        'Btn_Fill92
        '
        Me.Btn_Fill92.Name = "Btn_Fill92"
        Me.Controls.Add(Me.Btn_Fill92)
        '
        'Btn_Fill14
        '
        Me.Btn_Fill14.Name = "Btn_Fill14"
        Me.Controls.Add(Me.Btn_Fill14)
        '
        'Btn_Fill94
        '
        Me.Btn_Fill94.Name = "Btn_Fill94"
        Me.Controls.Add(Me.Btn_Fill94)
        '
        'Btn_Fill93
        '
        Me.Btn_Fill93.Name = "Btn_Fill93"
        Me.Controls.Add(Me.Btn_Fill93)
        '
        'Btn_Fill9
        '
        Me.Btn_Fill9.Name = "Btn_Fill9"
        Me.Controls.Add(Me.Btn_Fill9)
        '
        'Btn_Fill88
        '
        Me.Btn_Fill88.Name = "Btn_Fill88"
        Me.Controls.Add(Me.Btn_Fill88)
        '
        'Btn_Fill87
        '
        Me.Btn_Fill87.Name = "Btn_Fill87"
        Me.Controls.Add(Me.Btn_Fill87)
        '
        'Btn_Fill86
        '
        Me.Btn_Fill86.Name = "Btn_Fill86"
        Me.Controls.Add(Me.Btn_Fill86)
        '
        'Btn_Fill85
        '
        Me.Btn_Fill85.Name = "Btn_Fill85"
        Me.Controls.Add(Me.Btn_Fill85)
        '
        'Btn_Fill78
        '
        Me.Btn_Fill78.Name = "Btn_Fill78"
        Me.Controls.Add(Me.Btn_Fill78)
        '
        'Btn_Fill25
        '
        Me.Btn_Fill25.Name = "Btn_Fill25"
        Me.Controls.Add(Me.Btn_Fill25)
        '
        'Btn_Fill84
        '
        Me.Btn_Fill84.Name = "Btn_Fill84"
        Me.Controls.Add(Me.Btn_Fill84)
        '
        'Btn_Fill26
        '
        Me.Btn_Fill26.Name = "Btn_Fill26"
        Me.Controls.Add(Me.Btn_Fill26)
        '
        'Btn_Fill79
        '
        Me.Btn_Fill79.Name = "Btn_Fill79"
        Me.Controls.Add(Me.Btn_Fill79)
        '
        'Btn_Fill24
        '
        Me.Btn_Fill24.Name = "Btn_Fill24"
        Me.Controls.Add(Me.Btn_Fill24)
        '
        'Btn_Fill83
        '
        Me.Btn_Fill83.Name = "Btn_Fill83"
        Me.Controls.Add(Me.Btn_Fill83)
        '
        'Btn_Fill21
        '
        Me.Btn_Fill21.Name = "Btn_Fill21"
        Me.Controls.Add(Me.Btn_Fill21)
        '
        'Btn_Fill77
        '
        Me.Btn_Fill77.Name = "Btn_Fill77"
        Me.Controls.Add(Me.Btn_Fill77)
        '
        'Btn_Fill27
        '
        Me.Btn_Fill27.Name = "Btn_Fill27"
        Me.Controls.Add(Me.Btn_Fill27)
        '
        'Btn_Fill80
        '
        Me.Btn_Fill80.Name = "Btn_Fill80"
        Me.Controls.Add(Me.Btn_Fill80)
        '
        'Btn_Fill23
        '
        Me.Btn_Fill23.Name = "Btn_Fill23"
        Me.Controls.Add(Me.Btn_Fill23)
        '
        'Btn_Fill82
        '
        Me.Btn_Fill82.Name = "Btn_Fill82"
        Me.Controls.Add(Me.Btn_Fill82)
        '
        'Btn_Fill28
        '
        Me.Btn_Fill28.Name = "Btn_Fill28"
        Me.Controls.Add(Me.Btn_Fill28)
        '
        'Btn_Fill81
        '
        Me.Btn_Fill81.Name = "Btn_Fill81"
        Me.Controls.Add(Me.Btn_Fill81)
        '
        'Btn_Fill22
        '
        Me.Btn_Fill22.Name = "Btn_Fill22"
        Me.Controls.Add(Me.Btn_Fill22)
        '
        'Btn_Fill76
        '
        Me.Btn_Fill76.Name = "Btn_Fill76"
        Me.Controls.Add(Me.Btn_Fill76)
        '
        'Btn_Fill75
        '
        Me.Btn_Fill75.Name = "Btn_Fill75"
        Me.Controls.Add(Me.Btn_Fill75)
        '
        'Btn_Fill74
        '
        Me.Btn_Fill74.Name = "Btn_Fill74"
        Me.Controls.Add(Me.Btn_Fill74)
        '
        'Btn_Fill73
        '
        Me.Btn_Fill73.Name = "Btn_Fill73"
        Me.Controls.Add(Me.Btn_Fill73)
        '
        'Btn_Fill70
        '
        Me.Btn_Fill70.Name = "Btn_Fill70"
        Me.Controls.Add(Me.Btn_Fill70)
        '
        'Btn_Fill33
        '
        Me.Btn_Fill33.Name = "Btn_Fill33"
        Me.Controls.Add(Me.Btn_Fill33)
        '
        'Btn_Fill34
        '
        Me.Btn_Fill34.Name = "Btn_Fill34"
        Me.Controls.Add(Me.Btn_Fill34)
        '
        'Btn_Fill71
        '
        Me.Btn_Fill71.Name = "Btn_Fill71"
        Me.Controls.Add(Me.Btn_Fill71)
        '
        'Btn_Fill32
        '
        Me.Btn_Fill32.Name = "Btn_Fill32"
        Me.Controls.Add(Me.Btn_Fill32)
        '
        'Btn_Fill29
        '
        Me.Btn_Fill29.Name = "Btn_Fill29"
        Me.Controls.Add(Me.Btn_Fill29)
        '
        'Btn_Fill69
        '
        Me.Btn_Fill69.Name = "Btn_Fill69"
        Me.Controls.Add(Me.Btn_Fill69)
        '
        'Btn_Fill35
        '
        Me.Btn_Fill35.Name = "Btn_Fill35"
        Me.Controls.Add(Me.Btn_Fill35)
        '
        'Btn_Fill72
        '
        Me.Btn_Fill72.Name = "Btn_Fill72"
        Me.Controls.Add(Me.Btn_Fill72)
        '
        'Btn_Fill31
        '
        Me.Btn_Fill31.Name = "Btn_Fill31"
        Me.Controls.Add(Me.Btn_Fill31)
        '
        'Btn_Fill36
        '
        Me.Btn_Fill36.Name = "Btn_Fill36"
        Me.Controls.Add(Me.Btn_Fill36)
        '
        'Btn_Fill30
        '
        Me.Btn_Fill30.Name = "Btn_Fill30"
        Me.Controls.Add(Me.Btn_Fill30)
        '
        'Btn_Fill62
        '
        Me.Btn_Fill62.Name = "Btn_Fill62"
        Me.Controls.Add(Me.Btn_Fill62)
        '
        'Btn_Fill37
        '
        Me.Btn_Fill37.Name = "Btn_Fill37"
        Me.Controls.Add(Me.Btn_Fill37)
        '
        'Btn_Fill68
        '
        Me.Btn_Fill68.Name = "Btn_Fill68"
        Me.Controls.Add(Me.Btn_Fill68)
        '
        'Btn_Fill41
        '
        Me.Btn_Fill41.Name = "Btn_Fill41"
        Me.Controls.Add(Me.Btn_Fill41)
        '
        'Btn_Fill63
        '
        Me.Btn_Fill63.Name = "Btn_Fill63"
        Me.Controls.Add(Me.Btn_Fill63)
        '
        'Btn_Fill42
        '
        Me.Btn_Fill42.Name = "Btn_Fill42"
        Me.Controls.Add(Me.Btn_Fill42)
        '
        'Btn_Fill67
        '
        Me.Btn_Fill67.Name = "Btn_Fill67"
        Me.Controls.Add(Me.Btn_Fill67)
        '
        'Btn_Fill40
        '
        Me.Btn_Fill40.Name = "Btn_Fill40"
        Me.Controls.Add(Me.Btn_Fill40)
        '
        'Btn_Fill61
        '
        Me.Btn_Fill61.Name = "Btn_Fill61"
        Me.Controls.Add(Me.Btn_Fill61)
        '
        'Btn_Fill43
        '
        Me.Btn_Fill43.Name = "Btn_Fill43"
        Me.Controls.Add(Me.Btn_Fill43)
        '
        'Btn_Fill64
        '
        Me.Btn_Fill64.Name = "Btn_Fill64"
        Me.Controls.Add(Me.Btn_Fill64)
        '
        'Btn_Fill39
        '
        Me.Btn_Fill39.Name = "Btn_Fill39"
        Me.Controls.Add(Me.Btn_Fill39)
        '
        'Btn_Fill66
        '
        Me.Btn_Fill66.Name = "Btn_Fill66"
        Me.Controls.Add(Me.Btn_Fill66)
        '
        'Btn_Fill44
        '
        Me.Btn_Fill44.Name = "Btn_Fill44"
        Me.Controls.Add(Me.Btn_Fill44)
        '
        'Btn_Fill65
        '
        Me.Btn_Fill65.Name = "Btn_Fill65"
        Me.Controls.Add(Me.Btn_Fill65)
        '
        'Btn_Fill38
        '
        Me.Btn_Fill38.Name = "Btn_Fill38"
        Me.Controls.Add(Me.Btn_Fill38)
        '
        'Btn_Fill54
        '
        Me.Btn_Fill54.Name = "Btn_Fill54"
        Me.Controls.Add(Me.Btn_Fill54)
        '
        'Btn_Fill49
        '
        Me.Btn_Fill49.Name = "Btn_Fill49"
        Me.Controls.Add(Me.Btn_Fill49)
        '
        'Btn_Fill60
        '
        Me.Btn_Fill60.Name = "Btn_Fill60"
        Me.Controls.Add(Me.Btn_Fill60)
        '
        'Btn_Fill50
        '
        Me.Btn_Fill50.Name = "Btn_Fill50"
        Me.Controls.Add(Me.Btn_Fill50)
        '
        'Btn_Fill55
        '
        Me.Btn_Fill55.Name = "Btn_Fill55"
        Me.Controls.Add(Me.Btn_Fill55)
        '
        'Btn_Fill48
        '
        Me.Btn_Fill48.Name = "Btn_Fill48"
        Me.Controls.Add(Me.Btn_Fill48)
        '
        'Btn_Fill59
        '
        Me.Btn_Fill59.Name = "Btn_Fill59"
        Me.Controls.Add(Me.Btn_Fill59)
        '
        'Btn_Fill45
        '
        Me.Btn_Fill45.Name = "Btn_Fill45"
        Me.Controls.Add(Me.Btn_Fill45)
        '
        'Btn_Fill53
        '
        Me.Btn_Fill53.Name = "Btn_Fill53"
        Me.Controls.Add(Me.Btn_Fill53)
        '
        'Btn_Fill51
        '
        Me.Btn_Fill51.Name = "Btn_Fill51"
        Me.Controls.Add(Me.Btn_Fill51)
        '
        'Btn_Fill56
        '
        Me.Btn_Fill56.Name = "Btn_Fill56"
        Me.Controls.Add(Me.Btn_Fill56)
        '
        'Btn_Fill47
        '
        Me.Btn_Fill47.Name = "Btn_Fill47"
        Me.Controls.Add(Me.Btn_Fill47)
        '
        'Btn_Fill58
        '
        Me.Btn_Fill58.Name = "Btn_Fill58"
        Me.Controls.Add(Me.Btn_Fill58)
        '
        'Btn_Fill52
        '
        Me.Btn_Fill52.Name = "Btn_Fill52"
        Me.Controls.Add(Me.Btn_Fill52)
        '
        'Btn_Fill57
        '
        Me.Btn_Fill57.Name = "Btn_Fill57"
        Me.Controls.Add(Me.Btn_Fill57)
        '
        'Btn_Fill46
        '
        Me.Btn_Fill46.Name = "Btn_Fill46"
        Me.Controls.Add(Me.Btn_Fill46)
        '
        'Timer1
        '
        'HeadingUnderline1
        '
        Me.HeadingUnderline1.Name = "HeadingUnderline1"
        Me.Controls.Add(Me.HeadingUnderline1)
        '
        'TabControlNC1
        '
        Me.TabControlNC1.Name = "TabControlNC1"
        Me.Controls.Add(Me.TabControlNC1)
        '
        'TabPage1
        '
        Me.TabPage1.Name = "TabPage1"
        Me.TabControlNC1.Controls.Add(Me.TabPage1)
        '
        'TabPage2
        '
        Me.TabPage2.Name = "TabPage2"
        Me.TabControlNC1.Controls.Add(Me.TabPage2)
        '
        'PanelNC2
        '
        Me.PanelNC2.Name = "PanelNC2"
        Me.Controls.Add(Me.PanelNC2)
        '
        'PanelNC3
        '
        Me.PanelNC3.Name = "PanelNC3"
        Me.Controls.Add(Me.PanelNC3)
        '
        'TabPage3
        '
        Me.TabPage3.Name = "TabPage3"
        Me.TabControlNC1.Controls.Add(Me.TabPage3)
        '
        'PanelNC4
        '
        Me.PanelNC4.Name = "PanelNC4"
        Me.Controls.Add(Me.PanelNC4)
        '
        'TabPage4
        '
        Me.TabPage4.Name = "TabPage4"
        Me.TabControlNC1.Controls.Add(Me.TabPage4)
        '
        'PanelNC5
        '
        Me.PanelNC5.Name = "PanelNC5"
        Me.Controls.Add(Me.PanelNC5)
        '
        'TabPage5
        '
        Me.TabPage5.Name = "TabPage5"
        Me.TabControlNC1.Controls.Add(Me.TabPage5)
        '
        'PanelNC6
        '
        Me.PanelNC6.Name = "PanelNC6"
        Me.Controls.Add(Me.PanelNC6)
        '
        'PanelNC7
        '
        Me.PanelNC7.Name = "PanelNC7"
        Me.Controls.Add(Me.PanelNC7)
        '
        'Panel_SingleFillFormat
        '
        Me.Panel_SingleFillFormat.Name = "Panel_SingleFillFormat"
        Me.Controls.Add(Me.Panel_SingleFillFormat)
        '
        'Panel_MultipleFillFormat
        '
        Me.Panel_MultipleFillFormat.Name = "Panel_MultipleFillFormat"
        Me.Controls.Add(Me.Panel_MultipleFillFormat)
        '
        'HeadingUnderline3
        '
        Me.HeadingUnderline3.Name = "HeadingUnderline3"
        Me.Controls.Add(Me.HeadingUnderline3)
        '
        'PanelNC10
        '
        Me.PanelNC10.Name = "PanelNC10"
        Me.Controls.Add(Me.PanelNC10)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.Controls.Add(Me.SplitContainer1)
        '
        'PanelBlueBorder3
        '
        Me.PanelBlueBorder3.Name = "PanelBlueBorder3"
        Me.Controls.Add(Me.PanelBlueBorder3)
        '
        'PanelNC17
        '
        Me.PanelNC17.Name = "PanelNC17"
        Me.Controls.Add(Me.PanelNC17)
        '
        'RichTextBox_Notes
        '
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.Controls.Add(Me.RichTextBox_Notes)
        '
        'Panel_001
        '
        Me.Panel_001.Name = "Panel_001"
        Me.Controls.Add(Me.Panel_001)
        '
        'Label7
        '
        Me.Label7.Name = "Label7"
        Me.Controls.Add(Me.Label7)
        '
        'PanelNC15
        '
        Me.PanelNC15.Name = "PanelNC15"
        Me.Controls.Add(Me.PanelNC15)
        '
        'Label11
        '
        Me.Label11.Name = "Label11"
        Me.Controls.Add(Me.Label11)
        '
        'PanelNC13
        '
        Me.PanelNC13.Name = "PanelNC13"
        Me.Controls.Add(Me.PanelNC13)
        '
        'Label10
        '
        Me.Label10.Name = "Label10"
        Me.Controls.Add(Me.Label10)
        '
        'PanelNC11
        '
        Me.PanelNC11.Name = "PanelNC11"
        Me.Controls.Add(Me.PanelNC11)
        '
        'Label9
        '
        Me.Label9.Name = "Label9"
        Me.Controls.Add(Me.Label9)
        '
        'PanelNC20
        '
        Me.PanelNC20.Name = "PanelNC20"
        Me.Controls.Add(Me.PanelNC20)
        '
        'Label13
        '
        Me.Label13.Name = "Label13"
        Me.Controls.Add(Me.Label13)
        '
        'PanelNC22
        '
        Me.PanelNC22.Name = "PanelNC22"
        Me.Controls.Add(Me.PanelNC22)
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Controls.Add(Me.Label14)
        '
        'PanelNC24
        '
        Me.PanelNC24.Name = "PanelNC24"
        Me.Controls.Add(Me.PanelNC24)
        '
        'Label15
        '
        Me.Label15.Name = "Label15"
        Me.Controls.Add(Me.Label15)
        '
        'PanelNC26
        '
        Me.PanelNC26.Name = "PanelNC26"
        Me.Controls.Add(Me.PanelNC26)
        '
        'Label16
        '
        Me.Label16.Name = "Label16"
        Me.Controls.Add(Me.Label16)
        '
        'PanelNC28
        '
        Me.PanelNC28.Name = "PanelNC28"
        Me.Controls.Add(Me.PanelNC28)
        '
        'Label17
        '
        Me.Label17.Name = "Label17"
        Me.Controls.Add(Me.Label17)
        '
        'PanelNC18
        '
        Me.PanelNC18.Name = "PanelNC18"
        Me.Controls.Add(Me.PanelNC18)
        '
        'Label12
        '
        Me.Label12.Name = "Label12"
        Me.Controls.Add(Me.Label12)
        '
        'PanelNC30
        '
        Me.PanelNC30.Name = "PanelNC30"
        Me.Controls.Add(Me.PanelNC30)
        '
        'Label18
        '
        Me.Label18.Name = "Label18"
        Me.Controls.Add(Me.Label18)
        '
        'PanelNC32
        '
        Me.PanelNC32.Name = "PanelNC32"
        Me.Controls.Add(Me.PanelNC32)
        '
        'Label20
        '
        Me.Label20.Name = "Label20"
        Me.Controls.Add(Me.Label20)
        '
        'PanelNC34
        '
        Me.PanelNC34.Name = "PanelNC34"
        Me.Controls.Add(Me.PanelNC34)
        '
        'Label21
        '
        Me.Label21.Name = "Label21"
        Me.Controls.Add(Me.Label21)
        '
        'PanelNC36
        '
        Me.PanelNC36.Name = "PanelNC36"
        Me.Controls.Add(Me.PanelNC36)
        '
        'Label22
        '
        Me.Label22.Name = "Label22"
        Me.Controls.Add(Me.Label22)
        '
        'PanelNC38
        '
        Me.PanelNC38.Name = "PanelNC38"
        Me.Controls.Add(Me.PanelNC38)
        '
        'Label23
        '
        Me.Label23.Name = "Label23"
        Me.Controls.Add(Me.Label23)
        '
        'PanelNC40
        '
        Me.PanelNC40.Name = "PanelNC40"
        Me.Controls.Add(Me.PanelNC40)
        '
        'Label24
        '
        Me.Label24.Name = "Label24"
        Me.Controls.Add(Me.Label24)
        '
        'PanelNC42
        '
        Me.PanelNC42.Name = "PanelNC42"
        Me.Controls.Add(Me.PanelNC42)
        '
        'Label25
        '
        Me.Label25.Name = "Label25"
        Me.Controls.Add(Me.Label25)
        '
        'PanelNC44
        '
        Me.PanelNC44.Name = "PanelNC44"
        Me.Controls.Add(Me.PanelNC44)
        '
        'Label26
        '
        Me.Label26.Name = "Label26"
        Me.Controls.Add(Me.Label26)
        '
        'PanelNC46
        '
        Me.PanelNC46.Name = "PanelNC46"
        Me.Controls.Add(Me.PanelNC46)
        '
        'Label149
        '
        Me.Label149.Name = "Label149"
        Me.Controls.Add(Me.Label149)
        '
        'PanelNC104
        '
        Me.PanelNC104.Name = "PanelNC104"
        Me.Controls.Add(Me.PanelNC104)
        '
        'Label150
        '
        Me.Label150.Name = "Label150"
        Me.Controls.Add(Me.Label150)
        '
        'PanelNC106
        '
        Me.PanelNC106.Name = "PanelNC106"
        Me.Controls.Add(Me.PanelNC106)
        '
        'Label151
        '
        Me.Label151.Name = "Label151"
        Me.Controls.Add(Me.Label151)
        '
        'PanelNC108
        '
        Me.PanelNC108.Name = "PanelNC108"
        Me.Controls.Add(Me.PanelNC108)
        '
        'Label152
        '
        Me.Label152.Name = "Label152"
        Me.Controls.Add(Me.Label152)
        '
        'PanelNC110
        '
        Me.PanelNC110.Name = "PanelNC110"
        Me.Controls.Add(Me.PanelNC110)
        '
        'Label153
        '
        Me.Label153.Name = "Label153"
        Me.Controls.Add(Me.Label153)
        '
        'PanelNC112
        '
        Me.PanelNC112.Name = "PanelNC112"
        Me.Controls.Add(Me.PanelNC112)
        '
        'Label154
        '
        Me.Label154.Name = "Label154"
        Me.Controls.Add(Me.Label154)
        '
        'PanelNC114
        '
        Me.PanelNC114.Name = "PanelNC114"
        Me.Controls.Add(Me.PanelNC114)
        '
        'Label155
        '
        Me.Label155.Name = "Label155"
        Me.Controls.Add(Me.Label155)
        '
        'PanelNC116
        '
        Me.PanelNC116.Name = "PanelNC116"
        Me.Controls.Add(Me.PanelNC116)
        '
        'Label156
        '
        Me.Label156.Name = "Label156"
        Me.Controls.Add(Me.Label156)
        '
        'PanelNC118
        '
        Me.PanelNC118.Name = "PanelNC118"
        Me.Controls.Add(Me.PanelNC118)
        '
        'Label157
        '
        Me.Label157.Name = "Label157"
        Me.Controls.Add(Me.Label157)
        '
        'PanelNC120
        '
        Me.PanelNC120.Name = "PanelNC120"
        Me.Controls.Add(Me.PanelNC120)
        '
        'Label158
        '
        Me.Label158.Name = "Label158"
        Me.Controls.Add(Me.Label158)
        '
        'PanelNC122
        '
        Me.PanelNC122.Name = "PanelNC122"
        Me.Controls.Add(Me.PanelNC122)
        '
        'Label159
        '
        Me.Label159.Name = "Label159"
        Me.Controls.Add(Me.Label159)
        '
        'PanelNC124
        '
        Me.PanelNC124.Name = "PanelNC124"
        Me.Controls.Add(Me.PanelNC124)
        '
        'Label160
        '
        Me.Label160.Name = "Label160"
        Me.Controls.Add(Me.Label160)
        '
        'PanelNC126
        '
        Me.PanelNC126.Name = "PanelNC126"
        Me.Controls.Add(Me.PanelNC126)
        '
        'Label161
        '
        Me.Label161.Name = "Label161"
        Me.Controls.Add(Me.Label161)
        '
        'PanelNC128
        '
        Me.PanelNC128.Name = "PanelNC128"
        Me.Controls.Add(Me.PanelNC128)
        '
        'Label162
        '
        Me.Label162.Name = "Label162"
        Me.Controls.Add(Me.Label162)
        '
        'PanelNC130
        '
        Me.PanelNC130.Name = "PanelNC130"
        Me.Controls.Add(Me.PanelNC130)
        '
        'Label163
        '
        Me.Label163.Name = "Label163"
        Me.Controls.Add(Me.Label163)
        '
        'PanelNC132
        '
        Me.PanelNC132.Name = "PanelNC132"
        Me.Controls.Add(Me.PanelNC132)
        '
        'Label164
        '
        Me.Label164.Name = "Label164"
        Me.Controls.Add(Me.Label164)
        '
        'PanelNC134
        '
        Me.PanelNC134.Name = "PanelNC134"
        Me.Controls.Add(Me.PanelNC134)
        '
        'Label165
        '
        Me.Label165.Name = "Label165"
        Me.Controls.Add(Me.Label165)
        '
        'PanelNC136
        '
        Me.PanelNC136.Name = "PanelNC136"
        Me.Controls.Add(Me.PanelNC136)
        '
        'Label166
        '
        Me.Label166.Name = "Label166"
        Me.Controls.Add(Me.Label166)
        '
        'PanelNC138
        '
        Me.PanelNC138.Name = "PanelNC138"
        Me.Controls.Add(Me.PanelNC138)
        '
        'Label167
        '
        Me.Label167.Name = "Label167"
        Me.Controls.Add(Me.Label167)
        '
        'PanelNC140
        '
        Me.PanelNC140.Name = "PanelNC140"
        Me.Controls.Add(Me.PanelNC140)
        '
        'Label168
        '
        Me.Label168.Name = "Label168"
        Me.Controls.Add(Me.Label168)
        '
        'PanelNC142
        '
        Me.PanelNC142.Name = "PanelNC142"
        Me.Controls.Add(Me.PanelNC142)
        '
        'Label169
        '
        Me.Label169.Name = "Label169"
        Me.Controls.Add(Me.Label169)
        '
        'PanelNC144
        '
        Me.PanelNC144.Name = "PanelNC144"
        Me.Controls.Add(Me.PanelNC144)
        '
        'Label170
        '
        Me.Label170.Name = "Label170"
        Me.Controls.Add(Me.Label170)
        '
        'PanelNC146
        '
        Me.PanelNC146.Name = "PanelNC146"
        Me.Controls.Add(Me.PanelNC146)
        '
        'Label171
        '
        Me.Label171.Name = "Label171"
        Me.Controls.Add(Me.Label171)
        '
        'PanelNC148
        '
        Me.PanelNC148.Name = "PanelNC148"
        Me.Controls.Add(Me.PanelNC148)
        '
        'Label172
        '
        Me.Label172.Name = "Label172"
        Me.Controls.Add(Me.Label172)
        '
        'PanelNC150
        '
        Me.PanelNC150.Name = "PanelNC150"
        Me.Controls.Add(Me.PanelNC150)
        '
        'Label173
        '
        Me.Label173.Name = "Label173"
        Me.Controls.Add(Me.Label173)
        '
        'PanelNC152
        '
        Me.PanelNC152.Name = "PanelNC152"
        Me.Controls.Add(Me.PanelNC152)
        '
        'Label174
        '
        Me.Label174.Name = "Label174"
        Me.Controls.Add(Me.Label174)
        '
        'PanelNC154
        '
        Me.PanelNC154.Name = "PanelNC154"
        Me.Controls.Add(Me.PanelNC154)
        '
        'Label175
        '
        Me.Label175.Name = "Label175"
        Me.Controls.Add(Me.Label175)
        '
        'PanelNC156
        '
        Me.PanelNC156.Name = "PanelNC156"
        Me.Controls.Add(Me.PanelNC156)
        '
        'Btn_Cancel
        '
        Me.Btn_Cancel.Name = "Btn_Cancel"
        Me.Controls.Add(Me.Btn_Cancel)
        '
        'Btn_OK
        '
        Me.Btn_OK.Name = "Btn_OK"
        Me.Controls.Add(Me.Btn_OK)
        '
        'Label118
        '
        Me.Label118.Name = "Label118"
        Me.Controls.Add(Me.Label118)
        '
        'Spin_Trans16
        '
        Me.Spin_Trans16.Name = "Spin_Trans16"
        Me.Controls.Add(Me.Spin_Trans16)
        '
        'Spin_Trans2
        '
        Me.Spin_Trans2.Name = "Spin_Trans2"
        Me.Controls.Add(Me.Spin_Trans2)
        '
        'Spin_Trans1
        '
        Me.Spin_Trans1.Name = "Spin_Trans1"
        Me.Controls.Add(Me.Spin_Trans1)
        '
        'Spin_Trans11
        '
        Me.Spin_Trans11.Name = "Spin_Trans11"
        Me.Controls.Add(Me.Spin_Trans11)
        '
        'Spin_Trans3
        '
        Me.Spin_Trans3.Name = "Spin_Trans3"
        Me.Controls.Add(Me.Spin_Trans3)
        '
        'Spin_Trans4
        '
        Me.Spin_Trans4.Name = "Spin_Trans4"
        Me.Controls.Add(Me.Spin_Trans4)
        '
        'Spin_Trans20
        '
        Me.Spin_Trans20.Name = "Spin_Trans20"
        Me.Controls.Add(Me.Spin_Trans20)
        '
        'Spin_Trans10
        '
        Me.Spin_Trans10.Name = "Spin_Trans10"
        Me.Controls.Add(Me.Spin_Trans10)
        '
        'Spin_Trans17
        '
        Me.Spin_Trans17.Name = "Spin_Trans17"
        Me.Controls.Add(Me.Spin_Trans17)
        '
        'Spin_Trans9
        '
        Me.Spin_Trans9.Name = "Spin_Trans9"
        Me.Controls.Add(Me.Spin_Trans9)
        '
        'Spin_Trans8
        '
        Me.Spin_Trans8.Name = "Spin_Trans8"
        Me.Controls.Add(Me.Spin_Trans8)
        '
        'Spin_Trans19
        '
        Me.Spin_Trans19.Name = "Spin_Trans19"
        Me.Controls.Add(Me.Spin_Trans19)
        '
        'Spin_Trans7
        '
        Me.Spin_Trans7.Name = "Spin_Trans7"
        Me.Controls.Add(Me.Spin_Trans7)
        '
        'Spin_Trans18
        '
        Me.Spin_Trans18.Name = "Spin_Trans18"
        Me.Controls.Add(Me.Spin_Trans18)
        '
        'Spin_Trans13
        '
        Me.Spin_Trans13.Name = "Spin_Trans13"
        Me.Controls.Add(Me.Spin_Trans13)
        '
        'Spin_Trans6
        '
        Me.Spin_Trans6.Name = "Spin_Trans6"
        Me.Controls.Add(Me.Spin_Trans6)
        '
        'Spin_Trans15
        '
        Me.Spin_Trans15.Name = "Spin_Trans15"
        Me.Controls.Add(Me.Spin_Trans15)
        '
        'Spin_Trans5
        '
        Me.Spin_Trans5.Name = "Spin_Trans5"
        Me.Controls.Add(Me.Spin_Trans5)
        '
        'Spin_Trans12
        '
        Me.Spin_Trans12.Name = "Spin_Trans12"
        Me.Controls.Add(Me.Spin_Trans12)
        '
        'Spin_Trans14
        '
        Me.Spin_Trans14.Name = "Spin_Trans14"
        Me.Controls.Add(Me.Spin_Trans14)
        '
        'Spin_Trans40
        '
        Me.Spin_Trans40.Name = "Spin_Trans40"
        Me.Controls.Add(Me.Spin_Trans40)
        '
        'Spin_Trans30
        '
        Me.Spin_Trans30.Name = "Spin_Trans30"
        Me.Controls.Add(Me.Spin_Trans30)
        '
        'Spin_Trans29
        '
        Me.Spin_Trans29.Name = "Spin_Trans29"
        Me.Controls.Add(Me.Spin_Trans29)
        '
        'Spin_Trans39
        '
        Me.Spin_Trans39.Name = "Spin_Trans39"
        Me.Controls.Add(Me.Spin_Trans39)
        '
        'Spin_Trans31
        '
        Me.Spin_Trans31.Name = "Spin_Trans31"
        Me.Controls.Add(Me.Spin_Trans31)
        '
        'Spin_Trans28
        '
        Me.Spin_Trans28.Name = "Spin_Trans28"
        Me.Controls.Add(Me.Spin_Trans28)
        '
        'Spin_Trans38
        '
        Me.Spin_Trans38.Name = "Spin_Trans38"
        Me.Controls.Add(Me.Spin_Trans38)
        '
        'Spin_Trans27
        '
        Me.Spin_Trans27.Name = "Spin_Trans27"
        Me.Controls.Add(Me.Spin_Trans27)
        '
        'Spin_Trans37
        '
        Me.Spin_Trans37.Name = "Spin_Trans37"
        Me.Controls.Add(Me.Spin_Trans37)
        '
        'Spin_Trans26
        '
        Me.Spin_Trans26.Name = "Spin_Trans26"
        Me.Controls.Add(Me.Spin_Trans26)
        '
        'Spin_Trans36
        '
        Me.Spin_Trans36.Name = "Spin_Trans36"
        Me.Controls.Add(Me.Spin_Trans36)
        '
        'Spin_Trans35
        '
        Me.Spin_Trans35.Name = "Spin_Trans35"
        Me.Controls.Add(Me.Spin_Trans35)
        '
        'Spin_Trans25
        '
        Me.Spin_Trans25.Name = "Spin_Trans25"
        Me.Controls.Add(Me.Spin_Trans25)
        '
        'Spin_Trans24
        '
        Me.Spin_Trans24.Name = "Spin_Trans24"
        Me.Controls.Add(Me.Spin_Trans24)
        '
        'Spin_Trans34
        '
        Me.Spin_Trans34.Name = "Spin_Trans34"
        Me.Controls.Add(Me.Spin_Trans34)
        '
        'Spin_Trans23
        '
        Me.Spin_Trans23.Name = "Spin_Trans23"
        Me.Controls.Add(Me.Spin_Trans23)
        '
        'Spin_Trans32
        '
        Me.Spin_Trans32.Name = "Spin_Trans32"
        Me.Controls.Add(Me.Spin_Trans32)
        '
        'Spin_Trans22
        '
        Me.Spin_Trans22.Name = "Spin_Trans22"
        Me.Controls.Add(Me.Spin_Trans22)
        '
        'Spin_Trans33
        '
        Me.Spin_Trans33.Name = "Spin_Trans33"
        Me.Controls.Add(Me.Spin_Trans33)
        '
        'Spin_Trans21
        '
        Me.Spin_Trans21.Name = "Spin_Trans21"
        Me.Controls.Add(Me.Spin_Trans21)
        '
        'Spin_Trans60
        '
        Me.Spin_Trans60.Name = "Spin_Trans60"
        Me.Controls.Add(Me.Spin_Trans60)
        '
        'Spin_Trans50
        '
        Me.Spin_Trans50.Name = "Spin_Trans50"
        Me.Controls.Add(Me.Spin_Trans50)
        '
        'Spin_Trans49
        '
        Me.Spin_Trans49.Name = "Spin_Trans49"
        Me.Controls.Add(Me.Spin_Trans49)
        '
        'Spin_Trans59
        '
        Me.Spin_Trans59.Name = "Spin_Trans59"
        Me.Controls.Add(Me.Spin_Trans59)
        '
        'Spin_Trans51
        '
        Me.Spin_Trans51.Name = "Spin_Trans51"
        Me.Controls.Add(Me.Spin_Trans51)
        '
        'Spin_Trans48
        '
        Me.Spin_Trans48.Name = "Spin_Trans48"
        Me.Controls.Add(Me.Spin_Trans48)
        '
        'Spin_Trans58
        '
        Me.Spin_Trans58.Name = "Spin_Trans58"
        Me.Controls.Add(Me.Spin_Trans58)
        '
        'Spin_Trans47
        '
        Me.Spin_Trans47.Name = "Spin_Trans47"
        Me.Controls.Add(Me.Spin_Trans47)
        '
        'Spin_Trans57
        '
        Me.Spin_Trans57.Name = "Spin_Trans57"
        Me.Controls.Add(Me.Spin_Trans57)
        '
        'Spin_Trans46
        '
        Me.Spin_Trans46.Name = "Spin_Trans46"
        Me.Controls.Add(Me.Spin_Trans46)
        '
        'Spin_Trans56
        '
        Me.Spin_Trans56.Name = "Spin_Trans56"
        Me.Controls.Add(Me.Spin_Trans56)
        '
        'Spin_Trans55
        '
        Me.Spin_Trans55.Name = "Spin_Trans55"
        Me.Controls.Add(Me.Spin_Trans55)
        '
        'Spin_Trans45
        '
        Me.Spin_Trans45.Name = "Spin_Trans45"
        Me.Controls.Add(Me.Spin_Trans45)
        '
        'Spin_Trans52
        '
        Me.Spin_Trans52.Name = "Spin_Trans52"
        Me.Controls.Add(Me.Spin_Trans52)
        '
        'Spin_Trans44
        '
        Me.Spin_Trans44.Name = "Spin_Trans44"
        Me.Controls.Add(Me.Spin_Trans44)
        '
        'Spin_Trans54
        '
        Me.Spin_Trans54.Name = "Spin_Trans54"
        Me.Controls.Add(Me.Spin_Trans54)
        '
        'Spin_Trans43
        '
        Me.Spin_Trans43.Name = "Spin_Trans43"
        Me.Controls.Add(Me.Spin_Trans43)
        '
        'Spin_Trans42
        '
        Me.Spin_Trans42.Name = "Spin_Trans42"
        Me.Controls.Add(Me.Spin_Trans42)
        '
        'Spin_Trans41
        '
        Me.Spin_Trans41.Name = "Spin_Trans41"
        Me.Controls.Add(Me.Spin_Trans41)
        '
        'Spin_Trans53
        '
        Me.Spin_Trans53.Name = "Spin_Trans53"
        Me.Controls.Add(Me.Spin_Trans53)
        '
        'Spin_Trans80
        '
        Me.Spin_Trans80.Name = "Spin_Trans80"
        Me.Controls.Add(Me.Spin_Trans80)
        '
        'Spin_Trans70
        '
        Me.Spin_Trans70.Name = "Spin_Trans70"
        Me.Controls.Add(Me.Spin_Trans70)
        '
        'Spin_Trans69
        '
        Me.Spin_Trans69.Name = "Spin_Trans69"
        Me.Controls.Add(Me.Spin_Trans69)
        '
        'Spin_Trans71
        '
        Me.Spin_Trans71.Name = "Spin_Trans71"
        Me.Controls.Add(Me.Spin_Trans71)
        '
        'Spin_Trans79
        '
        Me.Spin_Trans79.Name = "Spin_Trans79"
        Me.Controls.Add(Me.Spin_Trans79)
        '
        'Spin_Trans68
        '
        Me.Spin_Trans68.Name = "Spin_Trans68"
        Me.Controls.Add(Me.Spin_Trans68)
        '
        'Spin_Trans67
        '
        Me.Spin_Trans67.Name = "Spin_Trans67"
        Me.Controls.Add(Me.Spin_Trans67)
        '
        'Spin_Trans78
        '
        Me.Spin_Trans78.Name = "Spin_Trans78"
        Me.Controls.Add(Me.Spin_Trans78)
        '
        'Spin_Trans66
        '
        Me.Spin_Trans66.Name = "Spin_Trans66"
        Me.Controls.Add(Me.Spin_Trans66)
        '
        'Spin_Trans75
        '
        Me.Spin_Trans75.Name = "Spin_Trans75"
        Me.Controls.Add(Me.Spin_Trans75)
        '
        'Spin_Trans65
        '
        Me.Spin_Trans65.Name = "Spin_Trans65"
        Me.Controls.Add(Me.Spin_Trans65)
        '
        'Spin_Trans77
        '
        Me.Spin_Trans77.Name = "Spin_Trans77"
        Me.Controls.Add(Me.Spin_Trans77)
        '
        'Spin_Trans64
        '
        Me.Spin_Trans64.Name = "Spin_Trans64"
        Me.Controls.Add(Me.Spin_Trans64)
        '
        'Spin_Trans74
        '
        Me.Spin_Trans74.Name = "Spin_Trans74"
        Me.Controls.Add(Me.Spin_Trans74)
        '
        'Spin_Trans63
        '
        Me.Spin_Trans63.Name = "Spin_Trans63"
        Me.Controls.Add(Me.Spin_Trans63)
        '
        'Spin_Trans72
        '
        Me.Spin_Trans72.Name = "Spin_Trans72"
        Me.Controls.Add(Me.Spin_Trans72)
        '
        'Spin_Trans62
        '
        Me.Spin_Trans62.Name = "Spin_Trans62"
        Me.Controls.Add(Me.Spin_Trans62)
        '
        'Spin_Trans73
        '
        Me.Spin_Trans73.Name = "Spin_Trans73"
        Me.Controls.Add(Me.Spin_Trans73)
        '
        'Spin_Trans61
        '
        Me.Spin_Trans61.Name = "Spin_Trans61"
        Me.Controls.Add(Me.Spin_Trans61)
        '
        'Spin_Trans76
        '
        Me.Spin_Trans76.Name = "Spin_Trans76"
        Me.Controls.Add(Me.Spin_Trans76)
        '
        'Spin_Trans90
        '
        Me.Spin_Trans90.Name = "Spin_Trans90"
        Me.Controls.Add(Me.Spin_Trans90)
        '
        'Spin_Trans89
        '
        Me.Spin_Trans89.Name = "Spin_Trans89"
        Me.Controls.Add(Me.Spin_Trans89)
        '
        'Spin_Trans91
        '
        Me.Spin_Trans91.Name = "Spin_Trans91"
        Me.Controls.Add(Me.Spin_Trans91)
        '
        'Spin_Trans88
        '
        Me.Spin_Trans88.Name = "Spin_Trans88"
        Me.Controls.Add(Me.Spin_Trans88)
        '
        'Spin_Trans87
        '
        Me.Spin_Trans87.Name = "Spin_Trans87"
        Me.Controls.Add(Me.Spin_Trans87)
        '
        'Spin_Trans86
        '
        Me.Spin_Trans86.Name = "Spin_Trans86"
        Me.Controls.Add(Me.Spin_Trans86)
        '
        'Spin_Trans85
        '
        Me.Spin_Trans85.Name = "Spin_Trans85"
        Me.Controls.Add(Me.Spin_Trans85)
        '
        'Spin_Trans84
        '
        Me.Spin_Trans84.Name = "Spin_Trans84"
        Me.Controls.Add(Me.Spin_Trans84)
        '
        'Spin_Trans83
        '
        Me.Spin_Trans83.Name = "Spin_Trans83"
        Me.Controls.Add(Me.Spin_Trans83)
        '
        'Spin_Trans82
        '
        Me.Spin_Trans82.Name = "Spin_Trans82"
        Me.Controls.Add(Me.Spin_Trans82)
        '
        'Spin_Trans81
        '
        Me.Spin_Trans81.Name = "Spin_Trans81"
        Me.Controls.Add(Me.Spin_Trans81)
        '
        'Spin_Trans100
        '
        Me.Spin_Trans100.Name = "Spin_Trans100"
        Me.Controls.Add(Me.Spin_Trans100)
        '
        'Spin_Trans99
        '
        Me.Spin_Trans99.Name = "Spin_Trans99"
        Me.Controls.Add(Me.Spin_Trans99)
        '
        'Spin_Trans98
        '
        Me.Spin_Trans98.Name = "Spin_Trans98"
        Me.Controls.Add(Me.Spin_Trans98)
        '
        'Spin_Trans95
        '
        Me.Spin_Trans95.Name = "Spin_Trans95"
        Me.Controls.Add(Me.Spin_Trans95)
        '
        'Spin_Trans92
        '
        Me.Spin_Trans92.Name = "Spin_Trans92"
        Me.Controls.Add(Me.Spin_Trans92)
        '
        'Spin_Trans94
        '
        Me.Spin_Trans94.Name = "Spin_Trans94"
        Me.Controls.Add(Me.Spin_Trans94)
        '
        'Spin_Trans97
        '
        Me.Spin_Trans97.Name = "Spin_Trans97"
        Me.Controls.Add(Me.Spin_Trans97)
        '
        'Spin_Trans96
        '
        Me.Spin_Trans96.Name = "Spin_Trans96"
        Me.Controls.Add(Me.Spin_Trans96)
        '
        'Spin_Trans93
        '
        Me.Spin_Trans93.Name = "Spin_Trans93"
        Me.Controls.Add(Me.Spin_Trans93)
        '
        'Spin_Trans0
        '
        Me.Spin_Trans0.Name = "Spin_Trans0"
        Me.Controls.Add(Me.Spin_Trans0)
        '
        'HeadingUnderline2
        '
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.Controls.Add(Me.HeadingUnderline2)
        '
        'Label1
        '
        Me.Label1.Name = "Label1"
        Me.Controls.Add(Me.Label1)
        '
        'Radio_MultipleFills
        '
        Me.Radio_MultipleFills.Name = "Radio_MultipleFills"
        Me.Controls.Add(Me.Radio_MultipleFills)
        '
        'Radio_SingleFill
        '
        Me.Radio_SingleFill.Name = "Radio_SingleFill"
        Me.Controls.Add(Me.Radio_SingleFill)
        '
        'Btn_ChangeAll
        '
        Me.Btn_ChangeAll.Name = "Btn_ChangeAll"
        Me.Controls.Add(Me.Btn_ChangeAll)
        '
        'Radio_SingleStyleWGroupFills
        '
        Me.Radio_SingleStyleWGroupFills.Name = "Radio_SingleStyleWGroupFills"
        Me.Controls.Add(Me.Radio_SingleStyleWGroupFills)
        '
        'Panel_SingleStyleWGroupFills
        '
        Me.Panel_SingleStyleWGroupFills.Name = "Panel_SingleStyleWGroupFills"
        Me.Controls.Add(Me.Panel_SingleStyleWGroupFills)
        '
        'Spin_Trans101
        '
        Me.Spin_Trans101.Name = "Spin_Trans101"
        Me.Controls.Add(Me.Spin_Trans101)
        '
        'Label2
        '
        Me.Label2.Name = "Label2"
        Me.Controls.Add(Me.Label2)
        '
        'HeadingUnderline4
        '
        Me.HeadingUnderline4.Name = "HeadingUnderline4"
        Me.Controls.Add(Me.HeadingUnderline4)
        '
        'PanelMenuStrip
        '
        Me.PanelMenuStrip.Name = "PanelMenuStrip"
        Me.Controls.Add(Me.PanelMenuStrip)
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
        'ToolStripSeparator1
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator1)
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'Btn_CopyToDefaults
        '
        Me.Btn_CopyToDefaults.Name = "Btn_CopyToDefaults"
        Me.Controls.Add(Me.Btn_CopyToDefaults)
        '
        'Menu_LoadFactory
        '
        Me.MenuStrip1.Items.Add(Me.Menu_LoadFactory)
        Me.Menu_LoadFactory.Name = "Menu_LoadFactory"
        '
        'PrimaryButton
        '
        Me.PrimaryButton.Name = "PrimaryButton"
        Me.Controls.Add(Me.PrimaryButton)
        '
        'SecondaryButton
        '
        Me.SecondaryButton.Name = "SecondaryButton"
        Me.Controls.Add(Me.SecondaryButton)
        '
        'StatusLabel
        '
        Me.StatusLabel.Name = "StatusLabel"
        Me.Controls.Add(Me.StatusLabel)
        '
        'SpinBoxSlot01
        '
        Me.SpinBoxSlot01.Name = "SpinBoxSlot01"
        Me.Controls.Add(Me.SpinBoxSlot01)
        '
        'SpinBoxSlot02
        '
        Me.SpinBoxSlot02.Name = "SpinBoxSlot02"
        Me.Controls.Add(Me.SpinBoxSlot02)
        '
        'SpinBoxSlot03
        '
        Me.SpinBoxSlot03.Name = "SpinBoxSlot03"
        Me.Controls.Add(Me.SpinBoxSlot03)
        '
        'SpinBoxSlot04
        '
        Me.SpinBoxSlot04.Name = "SpinBoxSlot04"
        Me.Controls.Add(Me.SpinBoxSlot04)
        '
        'SpinBoxSlot05
        '
        Me.SpinBoxSlot05.Name = "SpinBoxSlot05"
        Me.Controls.Add(Me.SpinBoxSlot05)
        '
        'SpinBoxSlot06
        '
        Me.SpinBoxSlot06.Name = "SpinBoxSlot06"
        Me.Controls.Add(Me.SpinBoxSlot06)
        '
        'SpinBoxSlot07
        '
        Me.SpinBoxSlot07.Name = "SpinBoxSlot07"
        Me.Controls.Add(Me.SpinBoxSlot07)
        '
        'SpinBoxSlot08
        '
        Me.SpinBoxSlot08.Name = "SpinBoxSlot08"
        Me.Controls.Add(Me.SpinBoxSlot08)
        '
        'SpinBoxSlot09
        '
        Me.SpinBoxSlot09.Name = "SpinBoxSlot09"
        Me.Controls.Add(Me.SpinBoxSlot09)
        '
        'SpinBoxSlot10
        '
        Me.SpinBoxSlot10.Name = "SpinBoxSlot10"
        Me.Controls.Add(Me.SpinBoxSlot10)
        '
        'SpinBoxSlot11
        '
        Me.SpinBoxSlot11.Name = "SpinBoxSlot11"
        Me.Controls.Add(Me.SpinBoxSlot11)
        '
        'SpinBoxSlot12
        '
        Me.SpinBoxSlot12.Name = "SpinBoxSlot12"
        Me.Controls.Add(Me.SpinBoxSlot12)
        '
        'SpinBoxSlot13
        '
        Me.SpinBoxSlot13.Name = "SpinBoxSlot13"
        Me.Controls.Add(Me.SpinBoxSlot13)
        '
        'SpinBoxSlot14
        '
        Me.SpinBoxSlot14.Name = "SpinBoxSlot14"
        Me.Controls.Add(Me.SpinBoxSlot14)
        '
        'SpinBoxSlot15
        '
        Me.SpinBoxSlot15.Name = "SpinBoxSlot15"
        Me.Controls.Add(Me.SpinBoxSlot15)
        '
        'SpinBoxSlot16
        '
        Me.SpinBoxSlot16.Name = "SpinBoxSlot16"
        Me.Controls.Add(Me.SpinBoxSlot16)
        '
        'SpinBoxSlot17
        '
        Me.SpinBoxSlot17.Name = "SpinBoxSlot17"
        Me.Controls.Add(Me.SpinBoxSlot17)
        '
        'SpinBoxSlot18
        '
        Me.SpinBoxSlot18.Name = "SpinBoxSlot18"
        Me.Controls.Add(Me.SpinBoxSlot18)
        '
        'SpinBoxSlot19
        '
        Me.SpinBoxSlot19.Name = "SpinBoxSlot19"
        Me.Controls.Add(Me.SpinBoxSlot19)
        '
        'SpinBoxSlot20
        '
        Me.SpinBoxSlot20.Name = "SpinBoxSlot20"
        Me.Controls.Add(Me.SpinBoxSlot20)
        '
        'SpinBoxSlot21
        '
        Me.SpinBoxSlot21.Name = "SpinBoxSlot21"
        Me.Controls.Add(Me.SpinBoxSlot21)
        '
        'SpinBoxSlot22
        '
        Me.SpinBoxSlot22.Name = "SpinBoxSlot22"
        Me.Controls.Add(Me.SpinBoxSlot22)
        '
        'SpinBoxSlot23
        '
        Me.SpinBoxSlot23.Name = "SpinBoxSlot23"
        Me.Controls.Add(Me.SpinBoxSlot23)
        '
        'SpinBoxSlot24
        '
        Me.SpinBoxSlot24.Name = "SpinBoxSlot24"
        Me.Controls.Add(Me.SpinBoxSlot24)
        '
        'SpinBoxSlot25
        '
        Me.SpinBoxSlot25.Name = "SpinBoxSlot25"
        Me.Controls.Add(Me.SpinBoxSlot25)
        '
        'SpinBoxSlot26
        '
        Me.SpinBoxSlot26.Name = "SpinBoxSlot26"
        Me.Controls.Add(Me.SpinBoxSlot26)
        '
        'SpinBoxSlot27
        '
        Me.SpinBoxSlot27.Name = "SpinBoxSlot27"
        Me.Controls.Add(Me.SpinBoxSlot27)
        '
        'SpinBoxSlot28
        '
        Me.SpinBoxSlot28.Name = "SpinBoxSlot28"
        Me.Controls.Add(Me.SpinBoxSlot28)
        '
        'SpinBoxSlot29
        '
        Me.SpinBoxSlot29.Name = "SpinBoxSlot29"
        Me.Controls.Add(Me.SpinBoxSlot29)
        '
        'SpinBoxSlot30
        '
        Me.SpinBoxSlot30.Name = "SpinBoxSlot30"
        Me.Controls.Add(Me.SpinBoxSlot30)
        '
        'SpinBoxSlot31
        '
        Me.SpinBoxSlot31.Name = "SpinBoxSlot31"
        Me.Controls.Add(Me.SpinBoxSlot31)
        '
        'SpinBoxSlot32
        '
        Me.SpinBoxSlot32.Name = "SpinBoxSlot32"
        Me.Controls.Add(Me.SpinBoxSlot32)
        '
        'SpinBoxSlot33
        '
        Me.SpinBoxSlot33.Name = "SpinBoxSlot33"
        Me.Controls.Add(Me.SpinBoxSlot33)
        '
        'SpinBoxSlot34
        '
        Me.SpinBoxSlot34.Name = "SpinBoxSlot34"
        Me.Controls.Add(Me.SpinBoxSlot34)
        '
        'SpinBoxSlot35
        '
        Me.SpinBoxSlot35.Name = "SpinBoxSlot35"
        Me.Controls.Add(Me.SpinBoxSlot35)
        '
        'SpinBoxSlot36
        '
        Me.SpinBoxSlot36.Name = "SpinBoxSlot36"
        Me.Controls.Add(Me.SpinBoxSlot36)
        '
        'SpinBoxSlot37
        '
        Me.SpinBoxSlot37.Name = "SpinBoxSlot37"
        Me.Controls.Add(Me.SpinBoxSlot37)
        '
        'SpinBoxSlot38
        '
        Me.SpinBoxSlot38.Name = "SpinBoxSlot38"
        Me.Controls.Add(Me.SpinBoxSlot38)
        '
        'SpinBoxSlot39
        '
        Me.SpinBoxSlot39.Name = "SpinBoxSlot39"
        Me.Controls.Add(Me.SpinBoxSlot39)
        '
        'SpinBoxSlot40
        '
        Me.SpinBoxSlot40.Name = "SpinBoxSlot40"
        Me.Controls.Add(Me.SpinBoxSlot40)
        '
        'SpinBoxSlot41
        '
        Me.SpinBoxSlot41.Name = "SpinBoxSlot41"
        Me.Controls.Add(Me.SpinBoxSlot41)
        '
        'SpinBoxSlot42
        '
        Me.SpinBoxSlot42.Name = "SpinBoxSlot42"
        Me.Controls.Add(Me.SpinBoxSlot42)
        '
        'SpinBoxSlot43
        '
        Me.SpinBoxSlot43.Name = "SpinBoxSlot43"
        Me.Controls.Add(Me.SpinBoxSlot43)
        '
        'SpinBoxSlot44
        '
        Me.SpinBoxSlot44.Name = "SpinBoxSlot44"
        Me.Controls.Add(Me.SpinBoxSlot44)
        '
        'SpinBoxSlot45
        '
        Me.SpinBoxSlot45.Name = "SpinBoxSlot45"
        Me.Controls.Add(Me.SpinBoxSlot45)
        '
        'SpinBoxSlot46
        '
        Me.SpinBoxSlot46.Name = "SpinBoxSlot46"
        Me.Controls.Add(Me.SpinBoxSlot46)
        '
        'SpinBoxSlot47
        '
        Me.SpinBoxSlot47.Name = "SpinBoxSlot47"
        Me.Controls.Add(Me.SpinBoxSlot47)
        '
        'SpinBoxSlot48
        '
        Me.SpinBoxSlot48.Name = "SpinBoxSlot48"
        Me.Controls.Add(Me.SpinBoxSlot48)
        '
        'SpinBoxSlot49
        '
        Me.SpinBoxSlot49.Name = "SpinBoxSlot49"
        Me.Controls.Add(Me.SpinBoxSlot49)
        '
        'SpinBoxSlot50
        '
        Me.SpinBoxSlot50.Name = "SpinBoxSlot50"
        Me.Controls.Add(Me.SpinBoxSlot50)
        '
        'SplitButtonAlpha
        '
        Me.SplitButtonAlpha.Name = "SplitButtonAlpha"
        Me.Controls.Add(Me.SplitButtonAlpha)
        '
        'SplitButtonBravo
        '
        Me.SplitButtonBravo.Name = "SplitButtonBravo"
        Me.Controls.Add(Me.SplitButtonBravo)
        '
        'SplitButtonCharlie
        '
        Me.SplitButtonCharlie.Name = "SplitButtonCharlie"
        Me.Controls.Add(Me.SplitButtonCharlie)
        '
        'SplitButtonDelta
        '
        Me.SplitButtonDelta.Name = "SplitButtonDelta"
        Me.Controls.Add(Me.SplitButtonDelta)
        '
        'SplitButtonEcho
        '
        Me.SplitButtonEcho.Name = "SplitButtonEcho"
        Me.Controls.Add(Me.SplitButtonEcho)
        '
        'SplitButtonFoxtrot
        '
        Me.SplitButtonFoxtrot.Name = "SplitButtonFoxtrot"
        Me.Controls.Add(Me.SplitButtonFoxtrot)
        '
        'SplitButtonGolf
        '
        Me.SplitButtonGolf.Name = "SplitButtonGolf"
        Me.Controls.Add(Me.SplitButtonGolf)
        '
        'SplitButtonHotel
        '
        Me.SplitButtonHotel.Name = "SplitButtonHotel"
        Me.Controls.Add(Me.SplitButtonHotel)
        '
        'SplitButtonIndia
        '
        Me.SplitButtonIndia.Name = "SplitButtonIndia"
        Me.Controls.Add(Me.SplitButtonIndia)
        '
        'SplitButtonJuliet
        '
        Me.SplitButtonJuliet.Name = "SplitButtonJuliet"
        Me.Controls.Add(Me.SplitButtonJuliet)
        '
        'SplitButtonKilo
        '
        Me.SplitButtonKilo.Name = "SplitButtonKilo"
        Me.Controls.Add(Me.SplitButtonKilo)
        '
        'SplitButtonLima
        '
        Me.SplitButtonLima.Name = "SplitButtonLima"
        Me.Controls.Add(Me.SplitButtonLima)
        '
        'SplitButtonMike
        '
        Me.SplitButtonMike.Name = "SplitButtonMike"
        Me.Controls.Add(Me.SplitButtonMike)
        '
        'SplitButtonNovember
        '
        Me.SplitButtonNovember.Name = "SplitButtonNovember"
        Me.Controls.Add(Me.SplitButtonNovember)
        '
        'SplitButtonOscar
        '
        Me.SplitButtonOscar.Name = "SplitButtonOscar"
        Me.Controls.Add(Me.SplitButtonOscar)
        '
        'SplitButtonPapa
        '
        Me.SplitButtonPapa.Name = "SplitButtonPapa"
        Me.Controls.Add(Me.SplitButtonPapa)
        '
        'SplitButtonQuebec
        '
        Me.SplitButtonQuebec.Name = "SplitButtonQuebec"
        Me.Controls.Add(Me.SplitButtonQuebec)
        '
        'SplitButtonRomeo
        '
        Me.SplitButtonRomeo.Name = "SplitButtonRomeo"
        Me.Controls.Add(Me.SplitButtonRomeo)
        '
        'SplitButtonSierra
        '
        Me.SplitButtonSierra.Name = "SplitButtonSierra"
        Me.Controls.Add(Me.SplitButtonSierra)
        '
        'SplitButtonTango
        '
        Me.SplitButtonTango.Name = "SplitButtonTango"
        Me.Controls.Add(Me.SplitButtonTango)
        '
        'SplitButtonUniform
        '
        Me.SplitButtonUniform.Name = "SplitButtonUniform"
        Me.Controls.Add(Me.SplitButtonUniform)
        '
        'SplitButtonVictor
        '
        Me.SplitButtonVictor.Name = "SplitButtonVictor"
        Me.Controls.Add(Me.SplitButtonVictor)
        '
        'SplitButtonWhiskey
        '
        Me.SplitButtonWhiskey.Name = "SplitButtonWhiskey"
        Me.Controls.Add(Me.SplitButtonWhiskey)
        '
        'SplitButtonXray
        '
        Me.SplitButtonXray.Name = "SplitButtonXray"
        Me.Controls.Add(Me.SplitButtonXray)
        '
        'SplitButtonYankee
        '
        Me.SplitButtonYankee.Name = "SplitButtonYankee"
        Me.Controls.Add(Me.SplitButtonYankee)
        '
        'SplitButtonZulu
        '
        Me.SplitButtonZulu.Name = "SplitButtonZulu"
        Me.Controls.Add(Me.SplitButtonZulu)
        '
        'SplitButtonAmber
        '
        Me.SplitButtonAmber.Name = "SplitButtonAmber"
        Me.Controls.Add(Me.SplitButtonAmber)
        '
        'SplitButtonBirch
        '
        Me.SplitButtonBirch.Name = "SplitButtonBirch"
        Me.Controls.Add(Me.SplitButtonBirch)
        '
        'SplitButtonCedar
        '
        Me.SplitButtonCedar.Name = "SplitButtonCedar"
        Me.Controls.Add(Me.SplitButtonCedar)
        '
        'SplitButtonDune
        '
        Me.SplitButtonDune.Name = "SplitButtonDune"
        Me.Controls.Add(Me.SplitButtonDune)
        '
        'SplitButtonEmber
        '
        Me.SplitButtonEmber.Name = "SplitButtonEmber"
        Me.Controls.Add(Me.SplitButtonEmber)
        '
        'SplitButtonFern
        '
        Me.SplitButtonFern.Name = "SplitButtonFern"
        Me.Controls.Add(Me.SplitButtonFern)
        '
        'SplitButtonGale
        '
        Me.SplitButtonGale.Name = "SplitButtonGale"
        Me.Controls.Add(Me.SplitButtonGale)
        '
        'SplitButtonHarbor
        '
        Me.SplitButtonHarbor.Name = "SplitButtonHarbor"
        Me.Controls.Add(Me.SplitButtonHarbor)
        '
        'SplitButtonIris
        '
        Me.SplitButtonIris.Name = "SplitButtonIris"
        Me.Controls.Add(Me.SplitButtonIris)
        '
        'SplitButtonJuniper
        '
        Me.SplitButtonJuniper.Name = "SplitButtonJuniper"
        Me.Controls.Add(Me.SplitButtonJuniper)
        '
        'SplitButtonKestrel
        '
        Me.SplitButtonKestrel.Name = "SplitButtonKestrel"
        Me.Controls.Add(Me.SplitButtonKestrel)
        '
        'SplitButtonLark
        '
        Me.SplitButtonLark.Name = "SplitButtonLark"
        Me.Controls.Add(Me.SplitButtonLark)
        '
        'SplitButtonMaple
        '
        Me.SplitButtonMaple.Name = "SplitButtonMaple"
        Me.Controls.Add(Me.SplitButtonMaple)
        '
        'SplitButtonNectar
        '
        Me.SplitButtonNectar.Name = "SplitButtonNectar"
        Me.Controls.Add(Me.SplitButtonNectar)
        '
        'SplitButtonOak
        '
        Me.SplitButtonOak.Name = "SplitButtonOak"
        Me.Controls.Add(Me.SplitButtonOak)
        '
        'SplitButtonPine
        '
        Me.SplitButtonPine.Name = "SplitButtonPine"
        Me.Controls.Add(Me.SplitButtonPine)
        '
        'SplitButtonQuill
        '
        Me.SplitButtonQuill.Name = "SplitButtonQuill"
        Me.Controls.Add(Me.SplitButtonQuill)
        '
        'SplitButtonReed
        '
        Me.SplitButtonReed.Name = "SplitButtonReed"
        Me.Controls.Add(Me.SplitButtonReed)
        '
        'SplitButtonSage
        '
        Me.SplitButtonSage.Name = "SplitButtonSage"
        Me.Controls.Add(Me.SplitButtonSage)
        '
        'SplitButtonThorn
        '
        Me.SplitButtonThorn.Name = "SplitButtonThorn"
        Me.Controls.Add(Me.SplitButtonThorn)
        '
        'SplitButtonWillow
        '
        Me.SplitButtonWillow.Name = "SplitButtonWillow"
        Me.Controls.Add(Me.SplitButtonWillow)
        '
        'SplitButtonYarrow
        '
        Me.SplitButtonYarrow.Name = "SplitButtonYarrow"
        Me.Controls.Add(Me.SplitButtonYarrow)
        '
        'SplitButtonAspen
        '
        Me.SplitButtonAspen.Name = "SplitButtonAspen"
        Me.Controls.Add(Me.SplitButtonAspen)
        '
        'UpdateTimer
        '
        'HeadingLine
        '
        Me.HeadingLine.Name = "HeadingLine"
        Me.Controls.Add(Me.HeadingLine)
        '
        'MainTabs
        '
        Me.MainTabs.Name = "MainTabs"
        Me.Controls.Add(Me.MainTabs)
        '
        'FirstTab
        '
        Me.FirstTab.Name = "FirstTab"
        Me.TabControlNC1.Controls.Add(Me.FirstTab)
        '
        'SecondTab
        '
        Me.SecondTab.Name = "SecondTab"
        Me.TabControlNC1.Controls.Add(Me.SecondTab)
        '
        'ContentPanel
        '
        Me.ContentPanel.Name = "ContentPanel"
        Me.Controls.Add(Me.ContentPanel)
        '
        'label31
        '
        Me.label31.Name = "label31"
        Me.Controls.Add(Me.label31)
        '
        'panelNc48
        '
        Me.panelNc48.Name = "panelNc48"
        Me.Controls.Add(Me.panelNc48)
        '
        'label35
        '
        Me.label35.Name = "label35"
        Me.Controls.Add(Me.label35)
        '
        'panelNc70
        '
        Me.panelNc70.Name = "panelNc70"
        Me.Controls.Add(Me.panelNc70)
        '
        'label109
        '
        Me.label109.Name = "label109"
        Me.Controls.Add(Me.label109)
        '
        'panelNc72
        '
        Me.panelNc72.Name = "panelNc72"
        Me.Controls.Add(Me.panelNc72)
        '
        'label111
        '
        Me.label111.Name = "label111"
        Me.Controls.Add(Me.label111)
        '
        'panelNc74
        '
        Me.panelNc74.Name = "panelNc74"
        Me.Controls.Add(Me.panelNc74)
        '
        'label113
        '
        Me.label113.Name = "label113"
        Me.Controls.Add(Me.label113)
        '
        'panelNc76
        '
        Me.panelNc76.Name = "panelNc76"
        Me.Controls.Add(Me.panelNc76)
        '
        'panelNc78
        '
        Me.panelNc78.Name = "panelNc78"
        Me.Controls.Add(Me.panelNc78)
        '
        'label122
        '
        Me.label122.Name = "label122"
        Me.Controls.Add(Me.label122)
        '
        'panelNc80
        '
        Me.panelNc80.Name = "panelNc80"
        Me.Controls.Add(Me.panelNc80)
        '
        'label124
        '
        Me.label124.Name = "label124"
        Me.Controls.Add(Me.label124)
        '
        'panelNc82
        '
        Me.panelNc82.Name = "panelNc82"
        Me.Controls.Add(Me.panelNc82)
        '
        'label125
        '
        Me.label125.Name = "label125"
        Me.Controls.Add(Me.label125)
        '
        'panelNc84
        '
        Me.panelNc84.Name = "panelNc84"
        Me.Controls.Add(Me.panelNc84)
        '
        'label127
        '
        Me.label127.Name = "label127"
        Me.Controls.Add(Me.label127)
        '
        'panelNc86
        '
        Me.panelNc86.Name = "panelNc86"
        Me.Controls.Add(Me.panelNc86)
        '
        'label141
        '
        Me.label141.Name = "label141"
        Me.Controls.Add(Me.label141)
        '
        'panelNc88
        '
        Me.panelNc88.Name = "panelNc88"
        Me.Controls.Add(Me.panelNc88)
        '
        'label142
        '
        Me.label142.Name = "label142"
        Me.Controls.Add(Me.label142)
        '
        'panelNc50
        '
        Me.panelNc50.Name = "panelNc50"
        Me.Controls.Add(Me.panelNc50)
        '
        'label37
        '
        Me.label37.Name = "label37"
        Me.Controls.Add(Me.label37)
        '
        'panelNc52
        '
        Me.panelNc52.Name = "panelNc52"
        Me.Controls.Add(Me.panelNc52)
        '
        'label42
        '
        Me.label42.Name = "label42"
        Me.Controls.Add(Me.label42)
        '
        'panelNc54
        '
        Me.panelNc54.Name = "panelNc54"
        Me.Controls.Add(Me.panelNc54)
        '
        'label43
        '
        Me.label43.Name = "label43"
        Me.Controls.Add(Me.label43)
        '
        'panelNc56
        '
        Me.panelNc56.Name = "panelNc56"
        Me.Controls.Add(Me.panelNc56)
        '
        'label47
        '
        Me.label47.Name = "label47"
        Me.Controls.Add(Me.label47)
        '
        'panelNc58
        '
        Me.panelNc58.Name = "panelNc58"
        Me.Controls.Add(Me.panelNc58)
        '
        'label50
        '
        Me.label50.Name = "label50"
        Me.Controls.Add(Me.label50)
        '
        'panelNc60
        '
        Me.panelNc60.Name = "panelNc60"
        Me.Controls.Add(Me.panelNc60)
        '
        'label51
        '
        Me.label51.Name = "label51"
        Me.Controls.Add(Me.label51)
        '
        'panelNc62
        '
        Me.panelNc62.Name = "panelNc62"
        Me.Controls.Add(Me.panelNc62)
        '
        'label56
        '
        Me.label56.Name = "label56"
        Me.Controls.Add(Me.label56)
        '
        'panelNc64
        '
        Me.panelNc64.Name = "panelNc64"
        Me.Controls.Add(Me.panelNc64)
        '
        'label104
        '
        Me.label104.Name = "label104"
        Me.Controls.Add(Me.label104)
        '
        'panelNc66
        '
        Me.panelNc66.Name = "panelNc66"
        Me.Controls.Add(Me.panelNc66)
        '
        'label107
        '
        Me.label107.Name = "label107"
        Me.Controls.Add(Me.label107)
        '
        'panelNc68
        '
        Me.panelNc68.Name = "panelNc68"
        Me.Controls.Add(Me.panelNc68)
        '
        'label108
        '
        Me.label108.Name = "label108"
        Me.Controls.Add(Me.label108)
        '
        'panelNc90
        '
        Me.panelNc90.Name = "panelNc90"
        Me.Controls.Add(Me.panelNc90)
        '
        'label143
        '
        Me.label143.Name = "label143"
        Me.Controls.Add(Me.label143)
        '
        'panelNc92
        '
        Me.panelNc92.Name = "panelNc92"
        Me.Controls.Add(Me.panelNc92)
        '
        'label144
        '
        Me.label144.Name = "label144"
        Me.Controls.Add(Me.label144)
        '
        'panelNc94
        '
        Me.panelNc94.Name = "panelNc94"
        Me.Controls.Add(Me.panelNc94)
        '
        'label145
        '
        Me.label145.Name = "label145"
        Me.Controls.Add(Me.label145)
        '
        'panelNc96
        '
        Me.panelNc96.Name = "panelNc96"
        Me.Controls.Add(Me.panelNc96)
        '
        'label146
        '
        Me.label146.Name = "label146"
        Me.Controls.Add(Me.label146)
        '
        'panelNc98
        '
        Me.panelNc98.Name = "panelNc98"
        Me.Controls.Add(Me.panelNc98)
        '
        'label147
        '
        Me.label147.Name = "label147"
        Me.Controls.Add(Me.label147)
        '
        'panelNc100
        '
        Me.panelNc100.Name = "panelNc100"
        Me.Controls.Add(Me.panelNc100)
        '
        'label148
        '
        Me.label148.Name = "label148"
        Me.Controls.Add(Me.label148)
        '
        'panelNc102
        '
        Me.panelNc102.Name = "panelNc102"
        Me.Controls.Add(Me.panelNc102)
        '
        'label176
        '
        Me.label176.Name = "label176"
        Me.Controls.Add(Me.label176)
        '
        'panelNc158
        '
        Me.panelNc158.Name = "panelNc158"
        Me.Controls.Add(Me.panelNc158)
        '
        'label177
        '
        Me.label177.Name = "label177"
        Me.Controls.Add(Me.label177)
        '
        'panelNc160
        '
        Me.panelNc160.Name = "panelNc160"
        Me.Controls.Add(Me.panelNc160)
        '
        'label178
        '
        Me.label178.Name = "label178"
        Me.Controls.Add(Me.label178)
        '
        'panelNc162
        '
        Me.panelNc162.Name = "panelNc162"
        Me.Controls.Add(Me.panelNc162)
        '
        'label179
        '
        Me.label179.Name = "label179"
        Me.Controls.Add(Me.label179)
        '
        'panelNc164
        '
        Me.panelNc164.Name = "panelNc164"
        Me.Controls.Add(Me.panelNc164)
        '
        'label180
        '
        Me.label180.Name = "label180"
        Me.Controls.Add(Me.label180)
        '
        'panelNc166
        '
        Me.panelNc166.Name = "panelNc166"
        Me.Controls.Add(Me.panelNc166)
        '
        'label181
        '
        Me.label181.Name = "label181"
        Me.Controls.Add(Me.label181)
        '
        'panelNc168
        '
        Me.panelNc168.Name = "panelNc168"
        Me.Controls.Add(Me.panelNc168)
        '
        'label182
        '
        Me.label182.Name = "label182"
        Me.Controls.Add(Me.label182)
        '
        'panelNc170
        '
        Me.panelNc170.Name = "panelNc170"
        Me.Controls.Add(Me.panelNc170)
        '
        'label183
        '
        Me.label183.Name = "label183"
        Me.Controls.Add(Me.label183)
        '
        'panelNc172
        '
        Me.panelNc172.Name = "panelNc172"
        Me.Controls.Add(Me.panelNc172)
        '
        'label184
        '
        Me.label184.Name = "label184"
        Me.Controls.Add(Me.label184)
        '
        'panelNc174
        '
        Me.panelNc174.Name = "panelNc174"
        Me.Controls.Add(Me.panelNc174)
        '
        'label185
        '
        Me.label185.Name = "label185"
        Me.Controls.Add(Me.label185)
        '
        'panelNc176
        '
        Me.panelNc176.Name = "panelNc176"
        Me.Controls.Add(Me.panelNc176)
        '
        'label186
        '
        Me.label186.Name = "label186"
        Me.Controls.Add(Me.label186)
        '
        'panelNc178
        '
        Me.panelNc178.Name = "panelNc178"
        Me.Controls.Add(Me.panelNc178)
        '
        'label187
        '
        Me.label187.Name = "label187"
        Me.Controls.Add(Me.label187)
        '
        'panelNc180
        '
        Me.panelNc180.Name = "panelNc180"
        Me.Controls.Add(Me.panelNc180)
        '
        'label188
        '
        Me.label188.Name = "label188"
        Me.Controls.Add(Me.label188)
        '
        'panelNc182
        '
        Me.panelNc182.Name = "panelNc182"
        Me.Controls.Add(Me.panelNc182)
        '
        'label189
        '
        Me.label189.Name = "label189"
        Me.Controls.Add(Me.label189)
        '
        'panelNc184
        '
        Me.panelNc184.Name = "panelNc184"
        Me.Controls.Add(Me.panelNc184)
        '
        'label190
        '
        Me.label190.Name = "label190"
        Me.Controls.Add(Me.label190)
        '
        'panelNc186
        '
        Me.panelNc186.Name = "panelNc186"
        Me.Controls.Add(Me.panelNc186)
        '
        'label191
        '
        Me.label191.Name = "label191"
        Me.Controls.Add(Me.label191)
        '
        'panelNc188
        '
        Me.panelNc188.Name = "panelNc188"
        Me.Controls.Add(Me.panelNc188)
        '
        'label192
        '
        Me.label192.Name = "label192"
        Me.Controls.Add(Me.label192)
        '
        'panelNc190
        '
        Me.panelNc190.Name = "panelNc190"
        Me.Controls.Add(Me.panelNc190)
        '
        'label193
        '
        Me.label193.Name = "label193"
        Me.Controls.Add(Me.label193)
        '
        'panelNc192
        '
        Me.panelNc192.Name = "panelNc192"
        Me.Controls.Add(Me.panelNc192)
        '
        'label194
        '
        Me.label194.Name = "label194"
        Me.Controls.Add(Me.label194)
        '
        'panelNc194
        '
        Me.panelNc194.Name = "panelNc194"
        Me.Controls.Add(Me.panelNc194)
        '
        'label195
        '
        Me.label195.Name = "label195"
        Me.Controls.Add(Me.label195)
        '
        'panelNc196
        '
        Me.panelNc196.Name = "panelNc196"
        Me.Controls.Add(Me.panelNc196)
        '
        'label196
        '
        Me.label196.Name = "label196"
        Me.Controls.Add(Me.label196)
        '
        'panelNc198
        '
        Me.panelNc198.Name = "panelNc198"
        Me.Controls.Add(Me.panelNc198)
        '
        'label197
        '
        Me.label197.Name = "label197"
        Me.Controls.Add(Me.label197)
        '
        'panelNc200
        '
        Me.panelNc200.Name = "panelNc200"
        Me.Controls.Add(Me.panelNc200)
        '
        'label198
        '
        Me.label198.Name = "label198"
        Me.Controls.Add(Me.label198)
        '
        'panelNc202
        '
        Me.panelNc202.Name = "panelNc202"
        Me.Controls.Add(Me.panelNc202)
        '
        'label199
        '
        Me.label199.Name = "label199"
        Me.Controls.Add(Me.label199)
        '
        'panelNc204
        '
        Me.panelNc204.Name = "panelNc204"
        Me.Controls.Add(Me.panelNc204)
        '
        'label200
        '
        Me.label200.Name = "label200"
        Me.Controls.Add(Me.label200)
        '
        'panelNc206
        '
        Me.panelNc206.Name = "panelNc206"
        Me.Controls.Add(Me.panelNc206)
        '
        'label201
        '
        Me.label201.Name = "label201"
        Me.Controls.Add(Me.label201)
        '
        'panelNc208
        '
        Me.panelNc208.Name = "panelNc208"
        Me.Controls.Add(Me.panelNc208)
        '
        'label202
        '
        Me.label202.Name = "label202"
        Me.Controls.Add(Me.label202)
        '
        'panel1
        '
        Me.panel1.Name = "panel1"
        Me.Controls.Add(Me.panel1)
        '
        'cancelButton
        '
        Me.cancelButton.Name = "cancelButton"
        Me.Controls.Add(Me.cancelButton)
        '
        'PanelCurrent
        '
        Me.PanelCurrent.Name = "PanelCurrent"
        Me.Controls.Add(Me.PanelCurrent)
        '
        'PanelFormat
        '
        Me.PanelFormat.Name = "PanelFormat"
        Me.Controls.Add(Me.PanelFormat)
        '
        'TabFormat
        '
        Me.TabFormat.Name = "TabFormat"
        Me.TabControlNC1.Controls.Add(Me.TabFormat)
        '
        'PanelHeader
        '
        Me.PanelHeader.Name = "PanelHeader"
        Me.Controls.Add(Me.PanelHeader)
        '
        'TabPreview
        '
        Me.TabPreview.Name = "TabPreview"
        Me.TabControlNC1.Controls.Add(Me.TabPreview)
        '
        'PanelBody
        '
        Me.PanelBody.Name = "PanelBody"
        Me.Controls.Add(Me.PanelBody)
        '
        'TabOptions
        '
        Me.TabOptions.Name = "TabOptions"
        Me.TabControlNC1.Controls.Add(Me.TabOptions)
        '
        'PanelFooter
        '
        Me.PanelFooter.Name = "PanelFooter"
        Me.Controls.Add(Me.PanelFooter)
        '
        'PanelSidebar
        '
        Me.PanelSidebar.Name = "PanelSidebar"
        Me.Controls.Add(Me.PanelSidebar)
        '
        'PanelToolbar
        '
        Me.PanelToolbar.Name = "PanelToolbar"
        Me.Controls.Add(Me.PanelToolbar)
        '
        'PanelContent
        '
        Me.PanelContent.Name = "PanelContent"
        Me.Controls.Add(Me.PanelContent)
        '
        'HeadingRule
        '
        Me.HeadingRule.Name = "HeadingRule"
        Me.Controls.Add(Me.HeadingRule)
        '
        'PanelSummary
        '
        Me.PanelSummary.Name = "PanelSummary"
        Me.Controls.Add(Me.PanelSummary)
        '
        'MainSplitter
        '
        Me.MainSplitter.Name = "MainSplitter"
        Me.Controls.Add(Me.MainSplitter)
        '
        'BlueBorderPanel
        '
        Me.BlueBorderPanel.Name = "BlueBorderPanel"
        Me.Controls.Add(Me.BlueBorderPanel)
        '
        'PanelSpacer
        '
        Me.PanelSpacer.Name = "PanelSpacer"
        Me.Controls.Add(Me.PanelSpacer)
        '
        'NotesBox
        '
        Me.NotesBox.Name = "NotesBox"
        Me.Controls.Add(Me.NotesBox)
        '
        'PanelPreview
        '
        Me.PanelPreview.Name = "PanelPreview"
        Me.Controls.Add(Me.PanelPreview)
        '
        'LabelTitle
        '
        Me.LabelTitle.Name = "LabelTitle"
        Me.Controls.Add(Me.LabelTitle)
        '
        'PanelTop
        '
        Me.PanelTop.Name = "PanelTop"
        Me.Controls.Add(Me.PanelTop)
        '
        'LabelSubtitle
        '
        Me.LabelSubtitle.Name = "LabelSubtitle"
        Me.Controls.Add(Me.LabelSubtitle)
        '
        'PanelLeft
        '
        Me.PanelLeft.Name = "PanelLeft"
        Me.Controls.Add(Me.PanelLeft)
        '
        'LabelHint
        '
        Me.LabelHint.Name = "LabelHint"
        Me.Controls.Add(Me.LabelHint)
        '
        'PanelRight
        '
        Me.PanelRight.Name = "PanelRight"
        Me.Controls.Add(Me.PanelRight)
        '
        'LabelCaption
        '
        Me.LabelCaption.Name = "LabelCaption"
        Me.Controls.Add(Me.LabelCaption)
        '
        'PanelBottom
        '
        Me.PanelBottom.Name = "PanelBottom"
        Me.Controls.Add(Me.PanelBottom)
        '
        'LabelNote
        '
        Me.LabelNote.Name = "LabelNote"
        Me.Controls.Add(Me.LabelNote)
        '
        'PanelLower
        '
        Me.PanelLower.Name = "PanelLower"
        Me.Controls.Add(Me.PanelLower)
        '
        'LabelDetail
        '
        Me.LabelDetail.Name = "LabelDetail"
        Me.Controls.Add(Me.LabelDetail)
        '
        'PanelUpper
        '
        Me.PanelUpper.Name = "PanelUpper"
        Me.Controls.Add(Me.PanelUpper)
        '
        'LabelCode
        '
        Me.LabelCode.Name = "LabelCode"
        Me.Controls.Add(Me.LabelCode)
        '
        'PanelInner
        '
        Me.PanelInner.Name = "PanelInner"
        Me.Controls.Add(Me.PanelInner)
        '
        'LabelValue
        '
        Me.LabelValue.Name = "LabelValue"
        Me.Controls.Add(Me.LabelValue)
        '
        'PanelOuter
        '
        Me.PanelOuter.Name = "PanelOuter"
        Me.Controls.Add(Me.PanelOuter)
        '
        'LabelUnit
        '
        Me.LabelUnit.Name = "LabelUnit"
        Me.Controls.Add(Me.LabelUnit)
        '
        'PanelHeaderBar
        '
        Me.PanelHeaderBar.Name = "PanelHeaderBar"
        Me.Controls.Add(Me.PanelHeaderBar)
        '
        'LabelStatus
        '
        Me.LabelStatus.Name = "LabelStatus"
        Me.Controls.Add(Me.LabelStatus)
        '
        'PanelFilter
        '
        Me.PanelFilter.Name = "PanelFilter"
        Me.Controls.Add(Me.PanelFilter)
        '
        'LabelFilter
        '
        Me.LabelFilter.Name = "LabelFilter"
        Me.Controls.Add(Me.LabelFilter)
        '
        'PanelDetail
        '
        Me.PanelDetail.Name = "PanelDetail"
        Me.Controls.Add(Me.PanelDetail)
        '
        'LabelDescription
        '
        Me.LabelDescription.Name = "LabelDescription"
        Me.Controls.Add(Me.LabelDescription)
        '
        'PanelSecondary
        '
        Me.PanelSecondary.Name = "PanelSecondary"
        Me.Controls.Add(Me.PanelSecondary)
        '
        'LabelSecondary
        '
        Me.LabelSecondary.Name = "LabelSecondary"
        Me.Controls.Add(Me.LabelSecondary)
        '
        'PanelMiddle
        '
        Me.PanelMiddle.Name = "PanelMiddle"
        Me.Controls.Add(Me.PanelMiddle)
        '
        'LabelMiddle
        '
        Me.LabelMiddle.Name = "LabelMiddle"
        Me.Controls.Add(Me.LabelMiddle)
        '
        'PanelBase
        '
        Me.PanelBase.Name = "PanelBase"
        Me.Controls.Add(Me.PanelBase)
        '
        'LabelBase
        '
        Me.LabelBase.Name = "LabelBase"
        Me.Controls.Add(Me.LabelBase)
        '
        'PanelFooterBar
        '
        Me.PanelFooterBar.Name = "PanelFooterBar"
        Me.Controls.Add(Me.PanelFooterBar)
        '
        'LabelFooter
        '
        Me.LabelFooter.Name = "LabelFooter"
        Me.Controls.Add(Me.LabelFooter)
        '
        'PanelHeaderStrip
        '
        Me.PanelHeaderStrip.Name = "PanelHeaderStrip"
        Me.Controls.Add(Me.PanelHeaderStrip)
        '
        'LabelHeader
        '
        Me.LabelHeader.Name = "LabelHeader"
        Me.Controls.Add(Me.LabelHeader)
        '
        'PanelLeftEdge
        '
        Me.PanelLeftEdge.Name = "PanelLeftEdge"
        Me.Controls.Add(Me.PanelLeftEdge)
        '
        'LabelRight
        '
        Me.LabelRight.Name = "LabelRight"
        Me.Controls.Add(Me.LabelRight)
        '
        'PanelRightEdge
        '
        Me.PanelRightEdge.Name = "PanelRightEdge"
        Me.Controls.Add(Me.PanelRightEdge)
        '
        '_panelFormBack
        '
        Me._panelFormBack.Name = "_panelFormBack"
        Me.Controls.Add(Me._panelFormBack)
        '
        '_panelBlueBorder
        '
        Me._panelBlueBorder.Name = "_panelBlueBorder"
        Me.Controls.Add(Me._panelBlueBorder)
        '
        '_fillButton0
        '
        Me._fillButton0.Name = "_fillButton0"
        Me.Controls.Add(Me._fillButton0)
        '
        '_fillButton1
        '
        Me._fillButton1.Name = "_fillButton1"
        Me.Controls.Add(Me._fillButton1)
        '
        '_fillButton17
        '
        Me._fillButton17.Name = "_fillButton17"
        Me.Controls.Add(Me._fillButton17)
        '
        '_fillButton6
        '
        Me._fillButton6.Name = "_fillButton6"
        Me.Controls.Add(Me._fillButton6)
        '
        '_fillButton12
        '
        Me._fillButton12.Name = "_fillButton12"
        Me.Controls.Add(Me._fillButton12)
        '
        '_fillButton100
        '
        Me._fillButton100.Name = "_fillButton100"
        Me.Controls.Add(Me._fillButton100)
        '
        '_fillButton11
        '
        Me._fillButton11.Name = "_fillButton11"
        Me.Controls.Add(Me._fillButton11)
        '
        '_fillButton99
        '
        Me._fillButton99.Name = "_fillButton99"
        Me.Controls.Add(Me._fillButton99)
        '
        '_fillButton7
        '
        Me._fillButton7.Name = "_fillButton7"
        Me.Controls.Add(Me._fillButton7)
        '
        '_fillButton98
        '
        Me._fillButton98.Name = "_fillButton98"
        Me.Controls.Add(Me._fillButton98)
        '
        '_fillButton18
        '
        Me._fillButton18.Name = "_fillButton18"
        Me.Controls.Add(Me._fillButton18)
        '
        '_fillButton97
        '
        Me._fillButton97.Name = "_fillButton97"
        Me.Controls.Add(Me._fillButton97)
        '
        '_fillButton16
        '
        Me._fillButton16.Name = "_fillButton16"
        Me.Controls.Add(Me._fillButton16)
        '
        '_fillButton5
        '
        Me._fillButton5.Name = "_fillButton5"
        Me.Controls.Add(Me._fillButton5)
        '
        '_fillButton2
        '
        Me._fillButton2.Name = "_fillButton2"
        Me.Controls.Add(Me._fillButton2)
        '
        '_fillButton13
        '
        Me._fillButton13.Name = "_fillButton13"
        Me.Controls.Add(Me._fillButton13)
        '
        '_fillButton10
        '
        Me._fillButton10.Name = "_fillButton10"
        Me.Controls.Add(Me._fillButton10)
        '
        '_fillButton8
        '
        Me._fillButton8.Name = "_fillButton8"
        Me.Controls.Add(Me._fillButton8)
        '
        '_fillButton19
        '
        Me._fillButton19.Name = "_fillButton19"
        Me.Controls.Add(Me._fillButton19)
        '
        '_fillButton90
        '
        Me._fillButton90.Name = "_fillButton90"
        Me.Controls.Add(Me._fillButton90)
        '
        '_fillButton96
        '
        Me._fillButton96.Name = "_fillButton96"
        Me.Controls.Add(Me._fillButton96)
        '
        '_fillButton15
        '
        Me._fillButton15.Name = "_fillButton15"
        Me.Controls.Add(Me._fillButton15)
        '
        '_fillButton91
        '
        Me._fillButton91.Name = "_fillButton91"
        Me.Controls.Add(Me._fillButton91)
        '
        '_fillButton20
        '
        Me._fillButton20.Name = "_fillButton20"
        Me.Controls.Add(Me._fillButton20)
        '
        '_fillButton95
        '
        Me._fillButton95.Name = "_fillButton95"
        Me.Controls.Add(Me._fillButton95)
        '
        '_fillButton4
        '
        Me._fillButton4.Name = "_fillButton4"
        Me.Controls.Add(Me._fillButton4)
        '
        '_fillButton89
        '
        Me._fillButton89.Name = "_fillButton89"
        Me.Controls.Add(Me._fillButton89)
        '
        '_fillButton3
        '
        Me._fillButton3.Name = "_fillButton3"
        Me.Controls.Add(Me._fillButton3)
        '
        '_fillButton92
        '
        Me._fillButton92.Name = "_fillButton92"
        Me.Controls.Add(Me._fillButton92)
        '
        '_fillButton14
        '
        Me._fillButton14.Name = "_fillButton14"
        Me.Controls.Add(Me._fillButton14)
        '
        '_fillButton94
        '
        Me._fillButton94.Name = "_fillButton94"
        Me.Controls.Add(Me._fillButton94)
        '
        '_fillButton93
        '
        Me._fillButton93.Name = "_fillButton93"
        Me.Controls.Add(Me._fillButton93)
        '
        '_fillButton9
        '
        Me._fillButton9.Name = "_fillButton9"
        Me.Controls.Add(Me._fillButton9)
        '
        '_fillButton88
        '
        Me._fillButton88.Name = "_fillButton88"
        Me.Controls.Add(Me._fillButton88)
        '
        '_fillButton87
        '
        Me._fillButton87.Name = "_fillButton87"
        Me.Controls.Add(Me._fillButton87)
        '
        '_fillButton86
        '
        Me._fillButton86.Name = "_fillButton86"
        Me.Controls.Add(Me._fillButton86)
        '
        '_fillButton85
        '
        Me._fillButton85.Name = "_fillButton85"
        Me.Controls.Add(Me._fillButton85)
        '
        '_fillButton78
        '
        Me._fillButton78.Name = "_fillButton78"
        Me.Controls.Add(Me._fillButton78)
        '
        '_fillButton25
        '
        Me._fillButton25.Name = "_fillButton25"
        Me.Controls.Add(Me._fillButton25)
        '
        '_fillButton84
        '
        Me._fillButton84.Name = "_fillButton84"
        Me.Controls.Add(Me._fillButton84)
        '
        '_fillButton26
        '
        Me._fillButton26.Name = "_fillButton26"
        Me.Controls.Add(Me._fillButton26)
        '
        '_fillButton79
        '
        Me._fillButton79.Name = "_fillButton79"
        Me.Controls.Add(Me._fillButton79)
        '
        '_fillButton24
        '
        Me._fillButton24.Name = "_fillButton24"
        Me.Controls.Add(Me._fillButton24)
        '
        '_fillButton83
        '
        Me._fillButton83.Name = "_fillButton83"
        Me.Controls.Add(Me._fillButton83)
        '
        '_fillButton21
        '
        Me._fillButton21.Name = "_fillButton21"
        Me.Controls.Add(Me._fillButton21)
        '
        '_fillButton77
        '
        Me._fillButton77.Name = "_fillButton77"
        Me.Controls.Add(Me._fillButton77)
        '
        '_fillButton27
        '
        Me._fillButton27.Name = "_fillButton27"
        Me.Controls.Add(Me._fillButton27)
        '
        '_fillButton80
        '
        Me._fillButton80.Name = "_fillButton80"
        Me.Controls.Add(Me._fillButton80)
        '
        '_fillButton23
        '
        Me._fillButton23.Name = "_fillButton23"
        Me.Controls.Add(Me._fillButton23)
        '
        '_fillButton82
        '
        Me._fillButton82.Name = "_fillButton82"
        Me.Controls.Add(Me._fillButton82)
        '
        '_fillButton28
        '
        Me._fillButton28.Name = "_fillButton28"
        Me.Controls.Add(Me._fillButton28)
        '
        '_fillButton81
        '
        Me._fillButton81.Name = "_fillButton81"
        Me.Controls.Add(Me._fillButton81)
        '
        '_fillButton22
        '
        Me._fillButton22.Name = "_fillButton22"
        Me.Controls.Add(Me._fillButton22)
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
        Me.Controls.Add(Me.PanelSingleStyleGroupFills)
        '
        'RadioSingleFill
        '
        Me.RadioSingleFill.Name = "RadioSingleFill"
        Me.Controls.Add(Me.RadioSingleFill)
        '
        'RadioMultipleFills
        '
        Me.RadioMultipleFills.Name = "RadioMultipleFills"
        Me.Controls.Add(Me.RadioMultipleFills)
        '
        'RadioSingleStyleGroupFills
        '
        Me.RadioSingleStyleGroupFills.Name = "RadioSingleStyleGroupFills"
        Me.Controls.Add(Me.RadioSingleStyleGroupFills)
        '
        'FormatSplitButton01
        '
        Me.FormatSplitButton01.Name = "FormatSplitButton01"
        Me.Controls.Add(Me.FormatSplitButton01)
        '
        'FormatSplitButton02
        '
        Me.FormatSplitButton02.Name = "FormatSplitButton02"
        Me.Controls.Add(Me.FormatSplitButton02)
        '
        'FormatSplitButton15
        '
        Me.FormatSplitButton15.Name = "FormatSplitButton15"
        Me.Controls.Add(Me.FormatSplitButton15)
        '
        'FormatSplitButton28
        '
        Me.FormatSplitButton28.Name = "FormatSplitButton28"
        Me.Controls.Add(Me.FormatSplitButton28)
        '
        'FormatSplitButton26
        '
        Me.FormatSplitButton26.Name = "FormatSplitButton26"
        Me.Controls.Add(Me.FormatSplitButton26)
        '
        'FormatSplitButton14
        '
        Me.FormatSplitButton14.Name = "FormatSplitButton14"
        Me.Controls.Add(Me.FormatSplitButton14)
        '
        'FormatSplitButton04
        '
        Me.FormatSplitButton04.Name = "FormatSplitButton04"
        Me.Controls.Add(Me.FormatSplitButton04)
        '
        'FormatSplitButton09
        '
        Me.FormatSplitButton09.Name = "FormatSplitButton09"
        Me.Controls.Add(Me.FormatSplitButton09)
        '
        'FormatSplitButton18
        '
        Me.FormatSplitButton18.Name = "FormatSplitButton18"
        Me.Controls.Add(Me.FormatSplitButton18)
        '
        'FormatSplitButton33
        '
        Me.FormatSplitButton33.Name = "FormatSplitButton33"
        Me.Controls.Add(Me.FormatSplitButton33)
        '
        'FormatSplitButton17
        '
        Me.FormatSplitButton17.Name = "FormatSplitButton17"
        Me.Controls.Add(Me.FormatSplitButton17)
        '
        'FormatSplitButton07
        '
        Me.FormatSplitButton07.Name = "FormatSplitButton07"
        Me.Controls.Add(Me.FormatSplitButton07)
        '
        'FormatSplitButton05
        '
        Me.FormatSplitButton05.Name = "FormatSplitButton05"
        Me.Controls.Add(Me.FormatSplitButton05)
        '
        'FormatSplitButton16
        '
        Me.FormatSplitButton16.Name = "FormatSplitButton16"
        Me.Controls.Add(Me.FormatSplitButton16)
        '
        'FormatSplitButton30
        '
        Me.FormatSplitButton30.Name = "FormatSplitButton30"
        Me.Controls.Add(Me.FormatSplitButton30)
        '
        'FormatSplitButton22
        '
        Me.FormatSplitButton22.Name = "FormatSplitButton22"
        Me.Controls.Add(Me.FormatSplitButton22)
        '
        'FormatSplitButton13
        '
        Me.FormatSplitButton13.Name = "FormatSplitButton13"
        Me.Controls.Add(Me.FormatSplitButton13)
        '
        'FormatSplitButton03
        '
        Me.FormatSplitButton03.Name = "FormatSplitButton03"
        Me.Controls.Add(Me.FormatSplitButton03)
        '
        'FormatSplitButton11
        '
        Me.FormatSplitButton11.Name = "FormatSplitButton11"
        Me.Controls.Add(Me.FormatSplitButton11)
        '
        'FormatSplitButton19
        '
        Me.FormatSplitButton19.Name = "FormatSplitButton19"
        Me.Controls.Add(Me.FormatSplitButton19)
        '
        'FormatSplitButton24
        '
        Me.FormatSplitButton24.Name = "FormatSplitButton24"
        Me.Controls.Add(Me.FormatSplitButton24)
        '
        'FormatSplitButton45
        '
        Me.FormatSplitButton45.Name = "FormatSplitButton45"
        Me.Controls.Add(Me.FormatSplitButton45)
        '
        'FormatSplitButton53
        '
        Me.FormatSplitButton53.Name = "FormatSplitButton53"
        Me.Controls.Add(Me.FormatSplitButton53)
        '
        'FormatSplitButton49
        '
        Me.FormatSplitButton49.Name = "FormatSplitButton49"
        Me.Controls.Add(Me.FormatSplitButton49)
        '
        'FormatSplitButton43
        '
        Me.FormatSplitButton43.Name = "FormatSplitButton43"
        Me.Controls.Add(Me.FormatSplitButton43)
        '
        'FormatSplitButton39
        '
        Me.FormatSplitButton39.Name = "FormatSplitButton39"
        Me.Controls.Add(Me.FormatSplitButton39)
        '
        'FormatSplitButton41
        '
        Me.FormatSplitButton41.Name = "FormatSplitButton41"
        Me.Controls.Add(Me.FormatSplitButton41)
        '
        'FormatSplitButton47
        '
        Me.FormatSplitButton47.Name = "FormatSplitButton47"
        Me.Controls.Add(Me.FormatSplitButton47)
        '
        'FormatSplitButton51
        '
        Me.FormatSplitButton51.Name = "FormatSplitButton51"
        Me.Controls.Add(Me.FormatSplitButton51)
        '
        'FormatSplitButton46
        '
        Me.FormatSplitButton46.Name = "FormatSplitButton46"
        Me.Controls.Add(Me.FormatSplitButton46)
        '
        'FormatSplitButton38
        '
        Me.FormatSplitButton38.Name = "FormatSplitButton38"
        Me.Controls.Add(Me.FormatSplitButton38)
        '
        'FormatSplitButton42
        '
        Me.FormatSplitButton42.Name = "FormatSplitButton42"
        Me.Controls.Add(Me.FormatSplitButton42)
        '
        'FormatSplitButton48
        '
        Me.FormatSplitButton48.Name = "FormatSplitButton48"
        Me.Controls.Add(Me.FormatSplitButton48)
        '
        'FormatSplitButton52
        '
        Me.FormatSplitButton52.Name = "FormatSplitButton52"
        Me.Controls.Add(Me.FormatSplitButton52)
        '
        'FormatSplitButton50
        '
        Me.FormatSplitButton50.Name = "FormatSplitButton50"
        Me.Controls.Add(Me.FormatSplitButton50)
        '
        'FormatSplitButton44
        '
        Me.FormatSplitButton44.Name = "FormatSplitButton44"
        Me.Controls.Add(Me.FormatSplitButton44)
        '
        'FormatSplitButton40
        '
        Me.FormatSplitButton40.Name = "FormatSplitButton40"
        Me.Controls.Add(Me.FormatSplitButton40)
        '
        'FormatSplitButton37
        '
        Me.FormatSplitButton37.Name = "FormatSplitButton37"
        Me.Controls.Add(Me.FormatSplitButton37)
        '
        'FormatSplitButton36
        '
        Me.FormatSplitButton36.Name = "FormatSplitButton36"
        Me.Controls.Add(Me.FormatSplitButton36)
        '
        'FormatSplitButton35
        '
        Me.FormatSplitButton35.Name = "FormatSplitButton35"
        Me.Controls.Add(Me.FormatSplitButton35)
        '
        'FormatSplitButton34
        '
        Me.FormatSplitButton34.Name = "FormatSplitButton34"
        Me.Controls.Add(Me.FormatSplitButton34)
        '
        'FormatSplitButton27
        '
        Me.FormatSplitButton27.Name = "FormatSplitButton27"
        Me.Controls.Add(Me.FormatSplitButton27)
        '
        'FormatSplitButton20
        '
        Me.FormatSplitButton20.Name = "FormatSplitButton20"
        Me.Controls.Add(Me.FormatSplitButton20)
        '
        'FormatSplitButton23
        '
        Me.FormatSplitButton23.Name = "FormatSplitButton23"
        Me.Controls.Add(Me.FormatSplitButton23)
        '
        'FormatSplitButton29
        '
        Me.FormatSplitButton29.Name = "FormatSplitButton29"
        Me.Controls.Add(Me.FormatSplitButton29)
        '
        'FormatSplitButton32
        '
        Me.FormatSplitButton32.Name = "FormatSplitButton32"
        Me.Controls.Add(Me.FormatSplitButton32)
        '
        'FormatSplitButton31
        '
        Me.FormatSplitButton31.Name = "FormatSplitButton31"
        Me.Controls.Add(Me.FormatSplitButton31)
        '
        'FormatSplitButton25
        '
        Me.FormatSplitButton25.Name = "FormatSplitButton25"
        Me.Controls.Add(Me.FormatSplitButton25)
        '
        'FormatSplitButton21
        '
        Me.FormatSplitButton21.Name = "FormatSplitButton21"
        Me.Controls.Add(Me.FormatSplitButton21)
        '
        'FormatSplitButton12
        '
        Me.FormatSplitButton12.Name = "FormatSplitButton12"
        Me.Controls.Add(Me.FormatSplitButton12)
        '
        'FormatSplitButton10
        '
        Me.FormatSplitButton10.Name = "FormatSplitButton10"
        Me.Controls.Add(Me.FormatSplitButton10)
        '
        'FormatSplitButton08
        '
        Me.FormatSplitButton08.Name = "FormatSplitButton08"
        Me.Controls.Add(Me.FormatSplitButton08)
        '
        'FormatSplitButton06
        '
        Me.FormatSplitButton06.Name = "FormatSplitButton06"
        Me.Controls.Add(Me.FormatSplitButton06)
        '
        'SpinBox51
        '
        Me.SpinBox51.Name = "SpinBox51"
        Me.Controls.Add(Me.SpinBox51)
        '
        'SpinBox9
        '
        Me.SpinBox9.Name = "SpinBox9"
        Me.Controls.Add(Me.SpinBox9)
        '
        'SpinBox8
        '
        Me.SpinBox8.Name = "SpinBox8"
        Me.Controls.Add(Me.SpinBox8)
        '
        'SpinBox7
        '
        Me.SpinBox7.Name = "SpinBox7"
        Me.Controls.Add(Me.SpinBox7)
        '
        'SpinBox5
        '
        Me.SpinBox5.Name = "SpinBox5"
        Me.Controls.Add(Me.SpinBox5)
        '
        'SpinBox3
        '
        Me.SpinBox3.Name = "SpinBox3"
        Me.Controls.Add(Me.SpinBox3)
        '
        'SpinBox4
        '
        Me.SpinBox4.Name = "SpinBox4"
        Me.Controls.Add(Me.SpinBox4)
        '
        'SpinBox10
        '
        Me.SpinBox10.Name = "SpinBox10"
        Me.Controls.Add(Me.SpinBox10)
        '
        'SpinBox6
        '
        Me.SpinBox6.Name = "SpinBox6"
        Me.Controls.Add(Me.SpinBox6)
        '
        'SpinBox2
        '
        Me.SpinBox2.Name = "SpinBox2"
        Me.Controls.Add(Me.SpinBox2)
        '
        'SpinBox1
        '
        Me.SpinBox1.Name = "SpinBox1"
        Me.Controls.Add(Me.SpinBox1)
        '
        'SpinBox29
        '
        Me.SpinBox29.Name = "SpinBox29"
        Me.Controls.Add(Me.SpinBox29)
        '
        'SpinBox27
        '
        Me.SpinBox27.Name = "SpinBox27"
        Me.Controls.Add(Me.SpinBox27)
        '
        'SpinBox25
        '
        Me.SpinBox25.Name = "SpinBox25"
        Me.Controls.Add(Me.SpinBox25)
        '
        'SpinBox23
        '
        Me.SpinBox23.Name = "SpinBox23"
        Me.Controls.Add(Me.SpinBox23)
        '
        'SpinBox21
        '
        Me.SpinBox21.Name = "SpinBox21"
        Me.Controls.Add(Me.SpinBox21)
        '
        'SpinBox19
        '
        Me.SpinBox19.Name = "SpinBox19"
        Me.Controls.Add(Me.SpinBox19)
        '
        'SpinBox17
        '
        Me.SpinBox17.Name = "SpinBox17"
        Me.Controls.Add(Me.SpinBox17)
        '
        'SpinBox16
        '
        Me.SpinBox16.Name = "SpinBox16"
        Me.Controls.Add(Me.SpinBox16)
        '
        'SpinBox13
        '
        Me.SpinBox13.Name = "SpinBox13"
        Me.Controls.Add(Me.SpinBox13)
        '
        'SpinBox12
        '
        Me.SpinBox12.Name = "SpinBox12"
        Me.Controls.Add(Me.SpinBox12)
        '
        'SpinBox14
        '
        Me.SpinBox14.Name = "SpinBox14"
        Me.Controls.Add(Me.SpinBox14)
        '
        'SpinBox26
        '
        Me.SpinBox26.Name = "SpinBox26"
        Me.Controls.Add(Me.SpinBox26)
        '
        'SpinBox28
        '
        Me.SpinBox28.Name = "SpinBox28"
        Me.Controls.Add(Me.SpinBox28)
        '
        'SpinBox24
        '
        Me.SpinBox24.Name = "SpinBox24"
        Me.Controls.Add(Me.SpinBox24)
        '
        'SpinBox20
        '
        Me.SpinBox20.Name = "SpinBox20"
        Me.Controls.Add(Me.SpinBox20)
        '
        'SpinBox30
        '
        Me.SpinBox30.Name = "SpinBox30"
        Me.Controls.Add(Me.SpinBox30)
        '
        'SpinBox22
        '
        Me.SpinBox22.Name = "SpinBox22"
        Me.Controls.Add(Me.SpinBox22)
        '
        'SpinBox18
        '
        Me.SpinBox18.Name = "SpinBox18"
        Me.Controls.Add(Me.SpinBox18)
        '
        'SpinBox15
        '
        Me.SpinBox15.Name = "SpinBox15"
        Me.Controls.Add(Me.SpinBox15)
        '
        'SpinBox11
        '
        Me.SpinBox11.Name = "SpinBox11"
        Me.Controls.Add(Me.SpinBox11)
        '
        'SpinBox41
        '
        Me.SpinBox41.Name = "SpinBox41"
        Me.Controls.Add(Me.SpinBox41)
        '
        'SpinBox40
        '
        Me.SpinBox40.Name = "SpinBox40"
        Me.Controls.Add(Me.SpinBox40)
        '
        'SpinBox39
        '
        Me.SpinBox39.Name = "SpinBox39"
        Me.Controls.Add(Me.SpinBox39)
        '
        'SpinBox38
        '
        Me.SpinBox38.Name = "SpinBox38"
        Me.Controls.Add(Me.SpinBox38)
        '
        'SpinBox37
        '
        Me.SpinBox37.Name = "SpinBox37"
        Me.Controls.Add(Me.SpinBox37)
        '
        'SpinBox36
        '
        Me.SpinBox36.Name = "SpinBox36"
        Me.Controls.Add(Me.SpinBox36)
        '
        'SpinBox35
        '
        Me.SpinBox35.Name = "SpinBox35"
        Me.Controls.Add(Me.SpinBox35)
        '
        'SpinBox34
        '
        Me.SpinBox34.Name = "SpinBox34"
        Me.Controls.Add(Me.SpinBox34)
        '
        'SpinBox32
        '
        Me.SpinBox32.Name = "SpinBox32"
        Me.Controls.Add(Me.SpinBox32)
        '
        'SpinBox31
        '
        Me.SpinBox31.Name = "SpinBox31"
        Me.Controls.Add(Me.SpinBox31)
        '
        'SpinBox33
        '
        Me.SpinBox33.Name = "SpinBox33"
        Me.Controls.Add(Me.SpinBox33)
        '
        'SpinBox46
        '
        Me.SpinBox46.Name = "SpinBox46"
        Me.Controls.Add(Me.SpinBox46)
        '
        'SpinBox50
        '
        Me.SpinBox50.Name = "SpinBox50"
        Me.Controls.Add(Me.SpinBox50)
        '
        'SpinBox47
        '
        Me.SpinBox47.Name = "SpinBox47"
        Me.Controls.Add(Me.SpinBox47)
        '
        'SpinBox45
        '
        Me.SpinBox45.Name = "SpinBox45"
        Me.Controls.Add(Me.SpinBox45)
        '
        'SpinBox49
        '
        Me.SpinBox49.Name = "SpinBox49"
        Me.Controls.Add(Me.SpinBox49)
        '
        'SpinBox48
        '
        Me.SpinBox48.Name = "SpinBox48"
        Me.Controls.Add(Me.SpinBox48)
        '
        'SpinBox44
        '
        Me.SpinBox44.Name = "SpinBox44"
        Me.Controls.Add(Me.SpinBox44)
        '
        'SpinBox43
        '
        Me.SpinBox43.Name = "SpinBox43"
        Me.Controls.Add(Me.SpinBox43)
        '
        'SpinBox42
        '
        Me.SpinBox42.Name = "SpinBox42"
        Me.Controls.Add(Me.SpinBox42)
        '
        'SpinTrans101
        '
        Me.SpinTrans101.Name = "SpinTrans101"
        Me.Controls.Add(Me.SpinTrans101)
        '
        'FillFormatFrm
        '
        Me.Name = "FillFormatFrm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
