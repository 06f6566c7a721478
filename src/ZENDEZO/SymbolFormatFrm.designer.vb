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
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Sym0 = New RenlevoControls.SplitButton()
        Me.Btn_Sym1 = New RenlevoControls.SplitButton()
        Me.Btn_Sym17 = New RenlevoControls.SplitButton()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Btn_Sym6 = New RenlevoControls.SplitButton()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Btn_Sym12 = New RenlevoControls.SplitButton()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Btn_Sym100 = New RenlevoControls.SplitButton()
        Me.Btn_Sym11 = New RenlevoControls.SplitButton()
        Me.Btn_Sym99 = New RenlevoControls.SplitButton()
        Me.Btn_Sym7 = New RenlevoControls.SplitButton()
        Me.Btn_Sym98 = New RenlevoControls.SplitButton()
        Me.Btn_Sym18 = New RenlevoControls.SplitButton()
        Me.Btn_Sym97 = New RenlevoControls.SplitButton()
        Me.Btn_Sym16 = New RenlevoControls.SplitButton()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Btn_Sym5 = New RenlevoControls.SplitButton()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Btn_Sym2 = New RenlevoControls.SplitButton()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Btn_Sym13 = New RenlevoControls.SplitButton()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Btn_Sym10 = New RenlevoControls.SplitButton()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Btn_Sym8 = New RenlevoControls.SplitButton()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Btn_Sym19 = New RenlevoControls.SplitButton()
        Me.Btn_Sym90 = New RenlevoControls.SplitButton()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Btn_Sym96 = New RenlevoControls.SplitButton()
        Me.Btn_Sym15 = New RenlevoControls.SplitButton()
        Me.Btn_Sym91 = New RenlevoControls.SplitButton()
        Me.Btn_Sym20 = New RenlevoControls.SplitButton()
        Me.Btn_Sym95 = New RenlevoControls.SplitButton()
        Me.Btn_Sym4 = New RenlevoControls.SplitButton()
        Me.Btn_Sym89 = New RenlevoControls.SplitButton()
        Me.Btn_Sym3 = New RenlevoControls.SplitButton()
        Me.Btn_Sym92 = New RenlevoControls.SplitButton()
        Me.Btn_Sym14 = New RenlevoControls.SplitButton()
        Me.Btn_Sym94 = New RenlevoControls.SplitButton()
        Me.Btn_Sym93 = New RenlevoControls.SplitButton()
        Me.Btn_Sym9 = New RenlevoControls.SplitButton()
        Me.Btn_Sym88 = New RenlevoControls.SplitButton()
        Me.Btn_Sym87 = New RenlevoControls.SplitButton()
        Me.Btn_Sym86 = New RenlevoControls.SplitButton()
        Me.Btn_Sym85 = New RenlevoControls.SplitButton()
        Me.Btn_Sym78 = New RenlevoControls.SplitButton()
        Me.Btn_Sym25 = New RenlevoControls.SplitButton()
        Me.Btn_Sym84 = New RenlevoControls.SplitButton()
        Me.Btn_Sym26 = New RenlevoControls.SplitButton()
        Me.Btn_Sym79 = New RenlevoControls.SplitButton()
        Me.Btn_Sym24 = New RenlevoControls.SplitButton()
        Me.Btn_Sym83 = New RenlevoControls.SplitButton()
        Me.Btn_Sym21 = New RenlevoControls.SplitButton()
        Me.Btn_Sym77 = New RenlevoControls.SplitButton()
        Me.Btn_Sym27 = New RenlevoControls.SplitButton()
        Me.Btn_Sym80 = New RenlevoControls.SplitButton()
        Me.Btn_Sym23 = New RenlevoControls.SplitButton()
        Me.Btn_Sym82 = New RenlevoControls.SplitButton()
        Me.Btn_Sym28 = New RenlevoControls.SplitButton()
        Me.Btn_Sym81 = New RenlevoControls.SplitButton()
        Me.Btn_Sym22 = New RenlevoControls.SplitButton()
        Me.Btn_Sym76 = New RenlevoControls.SplitButton()
        Me.Btn_Sym75 = New RenlevoControls.SplitButton()
        Me.Btn_Sym74 = New RenlevoControls.SplitButton()
        Me.Btn_Sym73 = New RenlevoControls.SplitButton()
        Me.Btn_Sym70 = New RenlevoControls.SplitButton()
        Me.Btn_Sym33 = New RenlevoControls.SplitButton()
        Me.Btn_Sym34 = New RenlevoControls.SplitButton()
        Me.Btn_Sym71 = New RenlevoControls.SplitButton()
        Me.Btn_Sym32 = New RenlevoControls.SplitButton()
        Me.Btn_Sym29 = New RenlevoControls.SplitButton()
        Me.Btn_Sym69 = New RenlevoControls.SplitButton()
        Me.Btn_Sym35 = New RenlevoControls.SplitButton()
        Me.Btn_Sym72 = New RenlevoControls.SplitButton()
        Me.Btn_Sym31 = New RenlevoControls.SplitButton()
        Me.Btn_Sym36 = New RenlevoControls.SplitButton()
        Me.Btn_Sym30 = New RenlevoControls.SplitButton()
        Me.Btn_Sym62 = New RenlevoControls.SplitButton()
        Me.Btn_Sym37 = New RenlevoControls.SplitButton()
        Me.Btn_Sym68 = New RenlevoControls.SplitButton()
        Me.Btn_Sym41 = New RenlevoControls.SplitButton()
        Me.Btn_Sym63 = New RenlevoControls.SplitButton()
        Me.Btn_Sym42 = New RenlevoControls.SplitButton()
        Me.Btn_Sym67 = New RenlevoControls.SplitButton()
        Me.Btn_Sym40 = New RenlevoControls.SplitButton()
        Me.Btn_Sym61 = New RenlevoControls.SplitButton()
        Me.Btn_Sym43 = New RenlevoControls.SplitButton()
        Me.Btn_Sym64 = New RenlevoControls.SplitButton()
        Me.Btn_Sym39 = New RenlevoControls.SplitButton()
        Me.Btn_Sym66 = New RenlevoControls.SplitButton()
        Me.Btn_Sym44 = New RenlevoControls.SplitButton()
        Me.Btn_Sym65 = New RenlevoControls.SplitButton()
        Me.Btn_Sym38 = New RenlevoControls.SplitButton()
        Me.Btn_Sym54 = New RenlevoControls.SplitButton()
        Me.Btn_Sym49 = New RenlevoControls.SplitButton()
        Me.Btn_Sym60 = New RenlevoControls.SplitButton()
        Me.Btn_Sym50 = New RenlevoControls.SplitButton()
        Me.Btn_Sym55 = New RenlevoControls.SplitButton()
        Me.Btn_Sym48 = New RenlevoControls.SplitButton()
        Me.Btn_Sym59 = New RenlevoControls.SplitButton()
        Me.Btn_Sym45 = New RenlevoControls.SplitButton()
        Me.Btn_Sym53 = New RenlevoControls.SplitButton()
        Me.Btn_Sym51 = New RenlevoControls.SplitButton()
        Me.Btn_Sym56 = New RenlevoControls.SplitButton()
        Me.Btn_Sym47 = New RenlevoControls.SplitButton()
        Me.Btn_Sym58 = New RenlevoControls.SplitButton()
        Me.Btn_Sym52 = New RenlevoControls.SplitButton()
        Me.Btn_Sym57 = New RenlevoControls.SplitButton()
        Me.Btn_Sym46 = New RenlevoControls.SplitButton()
        Me.Panel_MultipleSymbolFormat = New RenlevoControls.PanelNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.Panel_SingleSymbolFormat = New RenlevoControls.PanelNC()
        Me.Radio_MultipleSymbols = New RenlevoControls.RadioButtonNC()
        Me.Radio_SingleSymbol = New RenlevoControls.RadioButtonNC()
        Me.Radio_SingleStyleWGroupFills = New RenlevoControls.RadioButtonNC()
        Me.Panel_SingleStyleWGroupFills = New RenlevoControls.PanelNC()
        Me.Btn_Sym101 = New RenlevoControls.SplitButton()
        Me.Btn_ChangeAll = New RenlevoControls.ButtonNC()
        Me.Panel_SymbolSize = New RenlevoControls.PanelNC()
        Me.Spin_MaxPctSize = New RenlevoControls.SpinBoxNC()
        Me.Spin_MinPctSize = New RenlevoControls.SpinBoxNC()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_LoadFills = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_SaveFills = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_ResetSymbolsDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_LoadSymbols = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_SaveSymbols = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_CopyToDefaults = New RenlevoControls.ButtonNC()
        Me.Menu_LoadFactory = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSym66 = New RenlevoControls.SplitButton()
        Me.btnSym44 = New RenlevoControls.SplitButton()
        Me.btnSym65 = New RenlevoControls.SplitButton()
        Me.btnSym38 = New RenlevoControls.SplitButton()
        Me.label64 = New System.Windows.Forms.Label()
        Me.label87 = New System.Windows.Forms.Label()
        Me.label65 = New System.Windows.Forms.Label()
        Me.label86 = New System.Windows.Forms.Label()
        Me.label66 = New System.Windows.Forms.Label()
        Me.label85 = New System.Windows.Forms.Label()
        Me.label67 = New System.Windows.Forms.Label()
        Me.label84 = New System.Windows.Forms.Label()
        Me.label68 = New System.Windows.Forms.Label()
        Me.label83 = New System.Windows.Forms.Label()
        Me.label69 = New System.Windows.Forms.Label()
        Me.label82 = New RenlevoControls.SplitButton()
        Me.label70 = New System.Windows.Forms.Label()
        Me.label81 = New System.Windows.Forms.Label()
        Me.label71 = New System.Windows.Forms.Label()
        Me.label80 = New System.Windows.Forms.Label()
        Me.btnSym54 = New RenlevoControls.SplitButton()
        Me.btnSym49 = New RenlevoControls.SplitButton()
        Me.btnSym60 = New RenlevoControls.SplitButton()
        Me.btnSym50 = New RenlevoControls.SplitButton()
        Me.btnSym55 = New RenlevoControls.SplitButton()
        Me.btnSym48 = New RenlevoControls.SplitButton()
        Me.btnSym59 = New RenlevoControls.SplitButton()
        Me.btnSym45 = New RenlevoControls.SplitButton()
        Me.btnSym53 = New RenlevoControls.SplitButton()
        Me.btnSym51 = New RenlevoControls.SplitButton()
        Me.btnSym56 = New RenlevoControls.SplitButton()
        Me.btnSym47 = New RenlevoControls.SplitButton()
        Me.btnSym58 = New RenlevoControls.SplitButton()
        Me.btnSym52 = New RenlevoControls.SplitButton()
        Me.btnSym57 = New RenlevoControls.SplitButton()
        Me.btnSym46 = New RenlevoControls.SplitButton()
        Me.label72 = New System.Windows.Forms.Label()
        Me.label79 = New System.Windows.Forms.Label()
        Me.label73 = New RenlevoControls.SplitButton()
        Me.label78 = New System.Windows.Forms.Label()
        Me.label74 = New System.Windows.Forms.Label()
        Me.label77 = New System.Windows.Forms.Label()
        Me.label75 = New System.Windows.Forms.Label()
        Me.label76 = New System.Windows.Forms.Label()
        Me.timer1 = New System.Windows.Forms.Timer()
        Me.headingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.tabControlNC1 = New RenlevoControls.TabControlNC()
        Me.tabPage1 = New System.Windows.Forms.TabPage()
        Me.tabPage2 = New System.Windows.Forms.TabPage()
        Me.panelNC2 = New RenlevoControls.PanelNC()
        Me.panelNC3 = New RenlevoControls.PanelNC()
        Me.tabPage3 = New System.Windows.Forms.TabPage()
        Me.panelNC4 = New RenlevoControls.PanelNC()
        Me.tabPage4 = New System.Windows.Forms.TabPage()
        Me.label102 = New System.Windows.Forms.Label()
        Me.label49 = New System.Windows.Forms.Label()
        Me.btnSym76 = New RenlevoControls.SplitButton()
        Me.label103 = New System.Windows.Forms.Label()
        Me.btnSym75 = New RenlevoControls.SplitButton()
        Me.label48 = New System.Windows.Forms.Label()
        Me.btnSym74 = New RenlevoControls.SplitButton()
        Me.label105 = New System.Windows.Forms.Label()
        Me.btnSym73 = New RenlevoControls.SplitButton()
        Me.label46 = New System.Windows.Forms.Label()
        Me.label106 = New System.Windows.Forms.Label()
        Me.label40 = New System.Windows.Forms.Label()
        Me.label110 = New System.Windows.Forms.Label()
        Me.label27 = New System.Windows.Forms.Label()
        Me.btnSym70 = New RenlevoControls.SplitButton()
        Me.btnSym33 = New RenlevoControls.SplitButton()
        Me.btnSym34 = New RenlevoControls.SplitButton()
        Me.btnSym71 = New RenlevoControls.SplitButton()
        Me.btnSym32 = New RenlevoControls.SplitButton()
        Me.btnSym29 = New RenlevoControls.SplitButton()
        Me.btnSym69 = New RenlevoControls.SplitButton()
        Me.btnSym35 = New RenlevoControls.SplitButton()
        Me.btnSym72 = New RenlevoControls.SplitButton()
        Me.btnSym31 = New RenlevoControls.SplitButton()
        Me.btnSym36 = New RenlevoControls.SplitButton()
        Me.btnSym30 = New RenlevoControls.SplitButton()
        Me.label112 = New System.Windows.Forms.Label()
        Me.label63 = New System.Windows.Forms.Label()
        Me.label114 = New System.Windows.Forms.Label()
        Me.label62 = New System.Windows.Forms.Label()
        Me.label115 = New System.Windows.Forms.Label()
        Me.label61 = New System.Windows.Forms.Label()
        Me.label116 = New System.Windows.Forms.Label()
        Me.label60 = New System.Windows.Forms.Label()
        Me.label117 = New System.Windows.Forms.Label()
        Me.label59 = New System.Windows.Forms.Label()
        Me.label119 = New System.Windows.Forms.Label()
        Me.label58 = New System.Windows.Forms.Label()
        Me.label120 = New System.Windows.Forms.Label()
        Me.label57 = New System.Windows.Forms.Label()
        Me.label121 = New System.Windows.Forms.Label()
        Me.label55 = New System.Windows.Forms.Label()
        Me.btnSym62 = New RenlevoControls.SplitButton()
        Me.btnSym37 = New RenlevoControls.SplitButton()
        Me.btnSym68 = New RenlevoControls.SplitButton()
        Me.btnSym41 = New RenlevoControls.SplitButton()
        Me.btnSym63 = New RenlevoControls.SplitButton()
        Me.btnSym42 = New RenlevoControls.SplitButton()
        Me.btnSym67 = New RenlevoControls.SplitButton()
        Me.btnSym40 = New RenlevoControls.SplitButton()
        Me.btnSym61 = New RenlevoControls.SplitButton()
        Me.btnSym43 = New RenlevoControls.SplitButton()
        Me.btnSym64 = New RenlevoControls.SplitButton()
        Me.btnSym39 = New RenlevoControls.SplitButton()
        Me.label32 = New System.Windows.Forms.Label()
        Me.btnSym93 = New RenlevoControls.SplitButton()
        Me.btnSym9 = New RenlevoControls.SplitButton()
        Me.label133 = New System.Windows.Forms.Label()
        Me.label17 = New System.Windows.Forms.Label()
        Me.label134 = New System.Windows.Forms.Label()
        Me.label19 = New System.Windows.Forms.Label()
        Me.label135 = New System.Windows.Forms.Label()
        Me.label93 = New System.Windows.Forms.Label()
        Me.label136 = New System.Windows.Forms.Label()
        Me.label92 = New System.Windows.Forms.Label()
        Me.btnSym88 = New RenlevoControls.SplitButton()
        Me.label91 = New System.Windows.Forms.Label()
        Me.btnSym87 = New RenlevoControls.SplitButton()
        Me.btnSym86 = New RenlevoControls.SplitButton()
        Me.label35 = New System.Windows.Forms.Label()
        Me.label88 = New System.Windows.Forms.Label()
        Me.btnSym85 = New RenlevoControls.SplitButton()
        Me.label30 = New System.Windows.Forms.Label()
        Me.label89 = New System.Windows.Forms.Label()
        Me.label29 = New System.Windows.Forms.Label()
        Me.label90 = New System.Windows.Forms.Label()
        Me.label28 = New System.Windows.Forms.Label()
        Me.label94 = New System.Windows.Forms.Label()
        Me.label25 = New System.Windows.Forms.Label()
        Me.label95 = New System.Windows.Forms.Label()
        Me.label39 = New System.Windows.Forms.Label()
        Me.label96 = New System.Windows.Forms.Label()
        Me.label38 = New System.Windows.Forms.Label()
        Me.label97 = New System.Windows.Forms.Label()
        Me.label34 = New System.Windows.Forms.Label()
        Me.label98 = New System.Windows.Forms.Label()
        Me.label31 = New System.Windows.Forms.Label()
        Me.btnSym78 = New RenlevoControls.SplitButton()
        Me.btnSym25 = New RenlevoControls.SplitButton()
        Me.btnSym84 = New RenlevoControls.SplitButton()
        Me.btnSym26 = New RenlevoControls.SplitButton()
        Me.btnSym79 = New RenlevoControls.SplitButton()
        Me.btnSym24 = New RenlevoControls.SplitButton()
        Me.btnSym83 = New RenlevoControls.SplitButton()
        Me.btnSym21 = New RenlevoControls.SplitButton()
        Me.btnSym77 = New RenlevoControls.SplitButton()
        Me.btnSym27 = New RenlevoControls.SplitButton()
        Me.btnSym80 = New RenlevoControls.SplitButton()
        Me.btnSym23 = New RenlevoControls.SplitButton()
        Me.btnSym82 = New RenlevoControls.SplitButton()
        Me.btnSym28 = New RenlevoControls.SplitButton()
        Me.btnSym81 = New RenlevoControls.SplitButton()
        Me.btnSym22 = New RenlevoControls.SplitButton()
        Me.label99 = New System.Windows.Forms.Label()
        Me.label54 = New System.Windows.Forms.Label()
        Me.label100 = New System.Windows.Forms.Label()
        Me.label53 = New System.Windows.Forms.Label()
        Me.label101 = New System.Windows.Forms.Label()
        Me.label52 = New System.Windows.Forms.Label()
        Me.panelNC5 = New RenlevoControls.PanelNC()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.panelNC6 = New RenlevoControls.PanelNC()
        Me.panelNC7 = New RenlevoControls.PanelNC()
        Me.panelMultipleSymbolFormat = New RenlevoControls.PanelNC()
        Me.panelNC9 = New RenlevoControls.PanelNC()
        Me.panelNC10 = New RenlevoControls.PanelNC()
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.panelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.panelNC17 = New RenlevoControls.PanelNC()
        Me.richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me.panelSingleSymbolFormat = New RenlevoControls.PanelNC()
        Me.label5 = New System.Windows.Forms.Label()
        Me.headingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.panelNC12 = New RenlevoControls.PanelNC()
        Me.radioMultipleSymbols = New RenlevoControls.RadioButtonNC()
        Me.radioSingleSymbol = New RenlevoControls.RadioButtonNC()
        Me.headingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.radioSingleStyleWGroupFills = New RenlevoControls.RadioButtonNC()
        Me.panelSingleStyleWGroupFills = New RenlevoControls.PanelNC()
        Me.label1 = New System.Windows.Forms.Label()
        Me.btnSym101 = New RenlevoControls.SplitButton()
        Me.headingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.btnChangeAll = New RenlevoControls.ButtonNC()
        Me.panelSymbolSize = New RenlevoControls.PanelNC()
        Me.headingUnderline5 = New RenlevoControls.HeadingUnderline()
        Me.label4 = New System.Windows.Forms.Label()
        Me.spinMaxPctSize = New RenlevoControls.SpinBoxNC()
        Me.label3 = New System.Windows.Forms.Label()
        Me.spinMinPctSize = New RenlevoControls.SpinBoxNC()
        Me.panelMenuStrip = New RenlevoControls.PanelNC()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.menuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuLoadFills = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSaveFills = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuResetSymbolsDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.menuLoadSymbols = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSaveSymbols = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnCopyToDefaults = New RenlevoControls.ButtonNC()
        Me.menuLoadFactory = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnSym0 = New RenlevoControls.SplitButton()
        Me.btnSym1 = New RenlevoControls.SplitButton()
        Me.btnSym17 = New RenlevoControls.SplitButton()
        Me.btnSym6 = New RenlevoControls.SplitButton()
        Me.btnSym12 = New RenlevoControls.SplitButton()
        Me.btnSym100 = New RenlevoControls.SplitButton()
        Me.btnSym11 = New RenlevoControls.SplitButton()
        Me.btnSym99 = New RenlevoControls.SplitButton()
        Me.btnSym7 = New RenlevoControls.SplitButton()
        Me.btnSym98 = New RenlevoControls.SplitButton()
        Me.btnSym18 = New RenlevoControls.SplitButton()
        Me.btnSym97 = New RenlevoControls.SplitButton()
        Me.btnSym16 = New RenlevoControls.SplitButton()
        Me.btnSym5 = New RenlevoControls.SplitButton()
        Me.btnSym2 = New RenlevoControls.SplitButton()
        Me.btnSym13 = New RenlevoControls.SplitButton()
        Me.btnSym10 = New RenlevoControls.SplitButton()
        Me.btnSym8 = New RenlevoControls.SplitButton()
        Me.btnSym19 = New RenlevoControls.SplitButton()
        Me.btnSym90 = New RenlevoControls.SplitButton()
        Me.btnSym96 = New RenlevoControls.SplitButton()
        Me.btnSym15 = New RenlevoControls.SplitButton()
        Me.btnSym91 = New RenlevoControls.SplitButton()
        Me.btnSym20 = New RenlevoControls.SplitButton()
        Me.btnSym95 = New RenlevoControls.SplitButton()
        Me.btnSym4 = New RenlevoControls.SplitButton()
        Me.btnSym89 = New RenlevoControls.SplitButton()
        Me.btnSym3 = New RenlevoControls.SplitButton()
        Me.btnSym92 = New RenlevoControls.SplitButton()
        Me.btnSym14 = New RenlevoControls.SplitButton()
        Me.btnSym94 = New RenlevoControls.SplitButton()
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
        Me.SuspendLayout()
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
        'Panel1
        '
        Me.Panel1.Name = "Panel1"
        Me.Controls.Add(Me.Panel1)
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
        'Btn_Sym0
        '
        Me.Btn_Sym0.Name = "Btn_Sym0"
        Me.Controls.Add(Me.Btn_Sym0)
        '
        'Btn_Sym1
        '
        Me.Btn_Sym1.Name = "Btn_Sym1"
        Me.Controls.Add(Me.Btn_Sym1)
        '
        'Btn_Sym17
        '
        Me.Btn_Sym17.Name = "Btn_Sym17"
        Me.Controls.Add(Me.Btn_Sym17)
        '
        'Label137
        '
        Me.Label137.Name = "Label137"
        Me.Controls.Add(Me.Label137)
        '
        'Btn_Sym6
        '
        Me.Btn_Sym6.Name = "Btn_Sym6"
        Me.Controls.Add(Me.Btn_Sym6)
        '
        'Label138
        '
        Me.Label138.Name = "Label138"
        Me.Controls.Add(Me.Label138)
        '
        'Btn_Sym12
        '
        Me.Btn_Sym12.Name = "Btn_Sym12"
        Me.Controls.Add(Me.Btn_Sym12)
        '
        'Label139
        '
        Me.Label139.Name = "Label139"
        Me.Controls.Add(Me.Label139)
        '
        'Label41
        '
        Me.Label41.Name = "Label41"
        Me.Controls.Add(Me.Label41)
        '
        'Label140
        '
        Me.Label140.Name = "Label140"
        Me.Controls.Add(Me.Label140)
        '
        'Label45
        '
        Me.Label45.Name = "Label45"
        Me.Controls.Add(Me.Label45)
        '
        'Btn_Sym100
        '
        Me.Btn_Sym100.Name = "Btn_Sym100"
        Me.Controls.Add(Me.Btn_Sym100)
        '
        'Btn_Sym11
        '
        Me.Btn_Sym11.Name = "Btn_Sym11"
        Me.Controls.Add(Me.Btn_Sym11)
        '
        'Btn_Sym99
        '
        Me.Btn_Sym99.Name = "Btn_Sym99"
        Me.Controls.Add(Me.Btn_Sym99)
        '
        'Btn_Sym7
        '
        Me.Btn_Sym7.Name = "Btn_Sym7"
        Me.Controls.Add(Me.Btn_Sym7)
        '
        'Btn_Sym98
        '
        Me.Btn_Sym98.Name = "Btn_Sym98"
        Me.Controls.Add(Me.Btn_Sym98)
        '
        'Btn_Sym18
        '
        Me.Btn_Sym18.Name = "Btn_Sym18"
        Me.Controls.Add(Me.Btn_Sym18)
        '
        'Btn_Sym97
        '
        Me.Btn_Sym97.Name = "Btn_Sym97"
        Me.Controls.Add(Me.Btn_Sym97)
        '
        'Btn_Sym16
        '
        Me.Btn_Sym16.Name = "Btn_Sym16"
        Me.Controls.Add(Me.Btn_Sym16)
        '
        'Label44
        '
        Me.Label44.Name = "Label44"
        Me.Controls.Add(Me.Label44)
        '
        'Btn_Sym5
        '
        Me.Btn_Sym5.Name = "Btn_Sym5"
        Me.Controls.Add(Me.Btn_Sym5)
        '
        'Label123
        '
        Me.Label123.Name = "Label123"
        Me.Controls.Add(Me.Label123)
        '
        'Btn_Sym2
        '
        Me.Btn_Sym2.Name = "Btn_Sym2"
        Me.Controls.Add(Me.Btn_Sym2)
        '
        'Label126
        '
        Me.Label126.Name = "Label126"
        Me.Controls.Add(Me.Label126)
        '
        'Btn_Sym13
        '
        Me.Btn_Sym13.Name = "Btn_Sym13"
        Me.Controls.Add(Me.Btn_Sym13)
        '
        'Label128
        '
        Me.Label128.Name = "Label128"
        Me.Controls.Add(Me.Label128)
        '
        'Label36
        '
        Me.Label36.Name = "Label36"
        Me.Controls.Add(Me.Label36)
        '
        'Label129
        '
        Me.Label129.Name = "Label129"
        Me.Controls.Add(Me.Label129)
        '
        'Label37
        '
        Me.Label37.Name = "Label37"
        Me.Controls.Add(Me.Label37)
        '
        'Label130
        '
        Me.Label130.Name = "Label130"
        Me.Controls.Add(Me.Label130)
        '
        'Btn_Sym10
        '
        Me.Btn_Sym10.Name = "Btn_Sym10"
        Me.Controls.Add(Me.Btn_Sym10)
        '
        'Label131
        '
        Me.Label131.Name = "Label131"
        Me.Controls.Add(Me.Label131)
        '
        'Btn_Sym8
        '
        Me.Btn_Sym8.Name = "Btn_Sym8"
        Me.Controls.Add(Me.Btn_Sym8)
        '
        'Label132
        '
        Me.Label132.Name = "Label132"
        Me.Controls.Add(Me.Label132)
        '
        'Btn_Sym19
        '
        Me.Btn_Sym19.Name = "Btn_Sym19"
        Me.Controls.Add(Me.Btn_Sym19)
        '
        'Btn_Sym90
        '
        Me.Btn_Sym90.Name = "Btn_Sym90"
        Me.Controls.Add(Me.Btn_Sym90)
        '
        'Label33
        '
        Me.Label33.Name = "Label33"
        Me.Controls.Add(Me.Label33)
        '
        'Btn_Sym96
        '
        Me.Btn_Sym96.Name = "Btn_Sym96"
        Me.Controls.Add(Me.Btn_Sym96)
        '
        'Btn_Sym15
        '
        Me.Btn_Sym15.Name = "Btn_Sym15"
        Me.Controls.Add(Me.Btn_Sym15)
        '
        'Btn_Sym91
        '
        Me.Btn_Sym91.Name = "Btn_Sym91"
        Me.Controls.Add(Me.Btn_Sym91)
        '
        'Btn_Sym20
        '
        Me.Btn_Sym20.Name = "Btn_Sym20"
        Me.Controls.Add(Me.Btn_Sym20)
        '
        'Btn_Sym95
        '
        Me.Btn_Sym95.Name = "Btn_Sym95"
        Me.Controls.Add(Me.Btn_Sym95)
        '
        'Btn_Sym4
        '
        Me.Btn_Sym4.Name = "Btn_Sym4"
        Me.Controls.Add(Me.Btn_Sym4)
        '
        'Btn_Sym89
        '
        Me.Btn_Sym89.Name = "Btn_Sym89"
        Me.Controls.Add(Me.Btn_Sym89)
        '
        'Btn_Sym3
        '
        Me.Btn_Sym3.Name = "Btn_Sym3"
        Me.Controls.Add(Me.Btn_Sym3)
        '
        'Btn_Sym92
        '
        Me.Btn_Sym92.Name = "Btn_Sym92"
        Me.Controls.Add(Me.Btn_Sym92)
        '
        'Btn_Sym14
        '
        Me.Btn_Sym14.Name = "Btn_Sym14"
        Me.Controls.Add(Me.Btn_Sym14)
        '
        'Btn_Sym94
        '
        Me.Btn_Sym94.Name = "Btn_Sym94"
        Me.Controls.Add(Me.Btn_Sym94)
        '
        'Btn_Sym93
        '
        Me.Btn_Sym93.Name = "Btn_Sym93"
        Me.Controls.Add(Me.Btn_Sym93)
        '
        'Btn_Sym9
        '
        Me.Btn_Sym9.Name = "Btn_Sym9"
        Me.Controls.Add(Me.Btn_Sym9)
        '
        'Btn_Sym88
        '
        Me.Btn_Sym88.Name = "Btn_Sym88"
        Me.Controls.Add(Me.Btn_Sym88)
        '
        'Btn_Sym87
        '
        Me.Btn_Sym87.Name = "Btn_Sym87"
        Me.Controls.Add(Me.Btn_Sym87)
        '
        'Btn_Sym86
        '
        Me.Btn_Sym86.Name = "Btn_Sym86"
        Me.Controls.Add(Me.Btn_Sym86)
        '
        'Btn_Sym85
        '
        Me.Btn_Sym85.Name = "Btn_Sym85"
        Me.Controls.Add(Me.Btn_Sym85)
        '
        'Btn_Sym78
        '
        Me.Btn_Sym78.Name = "Btn_Sym78"
        Me.Controls.Add(Me.Btn_Sym78)
        '
        'Btn_Sym25
        '
        Me.Btn_Sym25.Name = "Btn_Sym25"
        Me.Controls.Add(Me.Btn_Sym25)
        '
        'Btn_Sym84
        '
        Me.Btn_Sym84.Name = "Btn_Sym84"
        Me.Controls.Add(Me.Btn_Sym84)
        '
        'Btn_Sym26
        '
        Me.Btn_Sym26.Name = "Btn_Sym26"
        Me.Controls.Add(Me.Btn_Sym26)
        '
        'Btn_Sym79
        '
        Me.Btn_Sym79.Name = "Btn_Sym79"
        Me.Controls.Add(Me.Btn_Sym79)
        '
        'Btn_Sym24
        '
        Me.Btn_Sym24.Name = "Btn_Sym24"
        Me.Controls.Add(Me.Btn_Sym24)
        '
        'Btn_Sym83
        '
        Me.Btn_Sym83.Name = "Btn_Sym83"
        Me.Controls.Add(Me.Btn_Sym83)
        '
        'Btn_Sym21
        '
        Me.Btn_Sym21.Name = "Btn_Sym21"
        Me.Controls.Add(Me.Btn_Sym21)
        '
        'Btn_Sym77
        '
        Me.Btn_Sym77.Name = "Btn_Sym77"
        Me.Controls.Add(Me.Btn_Sym77)
        '
        'Btn_Sym27
        '
        Me.Btn_Sym27.Name = "Btn_Sym27"
        Me.Controls.Add(Me.Btn_Sym27)
        '
        'Btn_Sym80
        '
        Me.Btn_Sym80.Name = "Btn_Sym80"
        Me.Controls.Add(Me.Btn_Sym80)
        '
        'Btn_Sym23
        '
        Me.Btn_Sym23.Name = "Btn_Sym23"
        Me.Controls.Add(Me.Btn_Sym23)
        '
        'Btn_Sym82
        '
        Me.Btn_Sym82.Name = "Btn_Sym82"
        Me.Controls.Add(Me.Btn_Sym82)
        '
        'Btn_Sym28
        '
        Me.Btn_Sym28.Name = "Btn_Sym28"
        Me.Controls.Add(Me.Btn_Sym28)
        '
        'Btn_Sym81
        '
        Me.Btn_Sym81.Name = "Btn_Sym81"
        Me.Controls.Add(Me.Btn_Sym81)
        '
        'Btn_Sym22
        '
        Me.Btn_Sym22.Name = "Btn_Sym22"
        Me.Controls.Add(Me.Btn_Sym22)
        '
        'Btn_Sym76
        '
        Me.Btn_Sym76.Name = "Btn_Sym76"
        Me.Controls.Add(Me.Btn_Sym76)
        '
        'Btn_Sym75
        '
        Me.Btn_Sym75.Name = "Btn_Sym75"
        Me.Controls.Add(Me.Btn_Sym75)
        '
        'Btn_Sym74
        '
        Me.Btn_Sym74.Name = "Btn_Sym74"
        Me.Controls.Add(Me.Btn_Sym74)
        '
        'Btn_Sym73
        '
        Me.Btn_Sym73.Name = "Btn_Sym73"
        Me.Controls.Add(Me.Btn_Sym73)
        '
        'Btn_Sym70
        '
        Me.Btn_Sym70.Name = "Btn_Sym70"
        Me.Controls.Add(Me.Btn_Sym70)
        '
        'Btn_Sym33
        '
        Me.Btn_Sym33.Name = "Btn_Sym33"
        Me.Controls.Add(Me.Btn_Sym33)
        '
        'Btn_Sym34
        '
        Me.Btn_Sym34.Name = "Btn_Sym34"
        Me.Controls.Add(Me.Btn_Sym34)
        '
        'Btn_Sym71
        '
        Me.Btn_Sym71.Name = "Btn_Sym71"
        Me.Controls.Add(Me.Btn_Sym71)
        '
        'Btn_Sym32
        '
        Me.Btn_Sym32.Name = "Btn_Sym32"
        Me.Controls.Add(Me.Btn_Sym32)
        '
        'Btn_Sym29
        '
        Me.Btn_Sym29.Name = "Btn_Sym29"
        Me.Controls.Add(Me.Btn_Sym29)
        '
        'Btn_Sym69
        '
        Me.Btn_Sym69.Name = "Btn_Sym69"
        Me.Controls.Add(Me.Btn_Sym69)
        '
        'Btn_Sym35
        '
        Me.Btn_Sym35.Name = "Btn_Sym35"
        Me.Controls.Add(Me.Btn_Sym35)
        '
        'Btn_Sym72
        '
        Me.Btn_Sym72.Name = "Btn_Sym72"
        Me.Controls.Add(Me.Btn_Sym72)
        '
        'Btn_Sym31
        '
        Me.Btn_Sym31.Name = "Btn_Sym31"
        Me.Controls.Add(Me.Btn_Sym31)
        '
        'Btn_Sym36
        '
        Me.Btn_Sym36.Name = "Btn_Sym36"
        Me.Controls.Add(Me.Btn_Sym36)
        '
        'Btn_Sym30
        '
        Me.Btn_Sym30.Name = "Btn_Sym30"
        Me.Controls.Add(Me.Btn_Sym30)
        '
        'Btn_Sym62
        '
        Me.Btn_Sym62.Name = "Btn_Sym62"
        Me.Controls.Add(Me.Btn_Sym62)
        '
        'Btn_Sym37
        '
        Me.Btn_Sym37.Name = "Btn_Sym37"
        Me.Controls.Add(Me.Btn_Sym37)
        '
        'Btn_Sym68
        '
        Me.Btn_Sym68.Name = "Btn_Sym68"
        Me.Controls.Add(Me.Btn_Sym68)
        '
        'Btn_Sym41
        '
        Me.Btn_Sym41.Name = "Btn_Sym41"
        Me.Controls.Add(Me.Btn_Sym41)
        '
        'Btn_Sym63
        '
        Me.Btn_Sym63.Name = "Btn_Sym63"
        Me.Controls.Add(Me.Btn_Sym63)
        '
        'Btn_Sym42
        '
        Me.Btn_Sym42.Name = "Btn_Sym42"
        Me.Controls.Add(Me.Btn_Sym42)
        '
        'Btn_Sym67
        '
        Me.Btn_Sym67.Name = "Btn_Sym67"
        Me.Controls.Add(Me.Btn_Sym67)
        '
        'Btn_Sym40
        '
        Me.Btn_Sym40.Name = "Btn_Sym40"
        Me.Controls.Add(Me.Btn_Sym40)
        '
        'Btn_Sym61
        '
        Me.Btn_Sym61.Name = "Btn_Sym61"
        Me.Controls.Add(Me.Btn_Sym61)
        '
        'Btn_Sym43
        '
        Me.Btn_Sym43.Name = "Btn_Sym43"
        Me.Controls.Add(Me.Btn_Sym43)
        '
        'Btn_Sym64
        '
        Me.Btn_Sym64.Name = "Btn_Sym64"
        Me.Controls.Add(Me.Btn_Sym64)
        '
        'Btn_Sym39
        '
        Me.Btn_Sym39.Name = "Btn_Sym39"
        Me.Controls.Add(Me.Btn_Sym39)
        '
        'Btn_Sym66
        '
        Me.Btn_Sym66.Name = "Btn_Sym66"
        Me.Controls.Add(Me.Btn_Sym66)
        '
        'Btn_Sym44
        '
        Me.Btn_Sym44.Name = "Btn_Sym44"
        Me.Controls.Add(Me.Btn_Sym44)
        '
        'Btn_Sym65
        '
        Me.Btn_Sym65.Name = "Btn_Sym65"
        Me.Controls.Add(Me.Btn_Sym65)
        '
        'Btn_Sym38
        '
        Me.Btn_Sym38.Name = "Btn_Sym38"
        Me.Controls.Add(Me.Btn_Sym38)
        '
        'Btn_Sym54
        '
        Me.Btn_Sym54.Name = "Btn_Sym54"
        Me.Controls.Add(Me.Btn_Sym54)
        '
        'Btn_Sym49
        '
        Me.Btn_Sym49.Name = "Btn_Sym49"
        Me.Controls.Add(Me.Btn_Sym49)
        '
        'Btn_Sym60
        '
        Me.Btn_Sym60.Name = "Btn_Sym60"
        Me.Controls.Add(Me.Btn_Sym60)
        '
        'Btn_Sym50
        '
        Me.Btn_Sym50.Name = "Btn_Sym50"
        Me.Controls.Add(Me.Btn_Sym50)
        '
        'Btn_Sym55
        '
        Me.Btn_Sym55.Name = "Btn_Sym55"
        Me.Controls.Add(Me.Btn_Sym55)
        '
        'Btn_Sym48
        '
        Me.Btn_Sym48.Name = "Btn_Sym48"
        Me.Controls.Add(Me.Btn_Sym48)
        '
        'Btn_Sym59
        '
        Me.Btn_Sym59.Name = "Btn_Sym59"
        Me.Controls.Add(Me.Btn_Sym59)
        '
        'Btn_Sym45
        '
        Me.Btn_Sym45.Name = "Btn_Sym45"
        Me.Controls.Add(Me.Btn_Sym45)
        '
        'Btn_Sym53
        '
        Me.Btn_Sym53.Name = "Btn_Sym53"
        Me.Controls.Add(Me.Btn_Sym53)
        '
        'Btn_Sym51
        '
        Me.Btn_Sym51.Name = "Btn_Sym51"
        Me.Controls.Add(Me.Btn_Sym51)
        '
        'Btn_Sym56
        '
        Me.Btn_Sym56.Name = "Btn_Sym56"
        Me.Controls.Add(Me.Btn_Sym56)
        '
        'Btn_Sym47
        '
        Me.Btn_Sym47.Name = "Btn_Sym47"
        Me.Controls.Add(Me.Btn_Sym47)
        '
        'Btn_Sym58
        '
        Me.Btn_Sym58.Name = "Btn_Sym58"
        Me.Controls.Add(Me.Btn_Sym58)
        '
        'Btn_Sym52
        '
        Me.Btn_Sym52.Name = "Btn_Sym52"
        Me.Controls.Add(Me.Btn_Sym52)
        '
        'Btn_Sym57
        '
        Me.Btn_Sym57.Name = "Btn_Sym57"
        Me.Controls.Add(Me.Btn_Sym57)
        '
        'Btn_Sym46
        '
        Me.Btn_Sym46.Name = "Btn_Sym46"
        Me.Controls.Add(Me.Btn_Sym46)
        '
        'Panel_MultipleSymbolFormat
        '
        Me.Panel_MultipleSymbolFormat.Name = "Panel_MultipleSymbolFormat"
        Me.Controls.Add(Me.Panel_MultipleSymbolFormat)
        '
        'RichTextBox_Notes
        '
        Me.RichTextBox_Notes.Name = "RichTextBox_Notes"
        Me.Controls.Add(Me.RichTextBox_Notes)
        '
        'Panel_SingleSymbolFormat
        '
        Me.Panel_SingleSymbolFormat.Name = "Panel_SingleSymbolFormat"
        Me.Controls.Add(Me.Panel_SingleSymbolFormat)
        '
        'Radio_MultipleSymbols
        '
        Me.Radio_MultipleSymbols.Name = "Radio_MultipleSymbols"
        Me.Controls.Add(Me.Radio_MultipleSymbols)
        '
        'Radio_SingleSymbol
        '
        Me.Radio_SingleSymbol.Name = "Radio_SingleSymbol"
        Me.Controls.Add(Me.Radio_SingleSymbol)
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
        'Btn_Sym101
        '
        Me.Btn_Sym101.Name = "Btn_Sym101"
        Me.Controls.Add(Me.Btn_Sym101)
        '
        'Btn_ChangeAll
        '
        Me.Btn_ChangeAll.Name = "Btn_ChangeAll"
        Me.Controls.Add(Me.Btn_ChangeAll)
        '
        'Panel_SymbolSize
        '
        Me.Panel_SymbolSize.Name = "Panel_SymbolSize"
        Me.Controls.Add(Me.Panel_SymbolSize)
        '
        'Spin_MaxPctSize
        '
        Me.Spin_MaxPctSize.Name = "Spin_MaxPctSize"
        Me.Controls.Add(Me.Spin_MaxPctSize)
        '
        'Spin_MinPctSize
        '
        Me.Spin_MinPctSize.Name = "Spin_MinPctSize"
        Me.Controls.Add(Me.Spin_MinPctSize)
        '
        'Menu_File
        '
        Me.MenuStrip1.Items.Add(Me.Menu_File)
        Me.Menu_File.Name = "Menu_File"
        '
        'Menu_LoadFills
        '
        Me.MenuStrip1.Items.Add(Me.Menu_LoadFills)
        Me.Menu_LoadFills.Name = "Menu_LoadFills"
        '
        'Menu_SaveFills
        '
        Me.MenuStrip1.Items.Add(Me.Menu_SaveFills)
        Me.Menu_SaveFills.Name = "Menu_SaveFills"
        '
        'Menu_ResetSymbolsDefaults
        '
        Me.MenuStrip1.Items.Add(Me.Menu_ResetSymbolsDefaults)
        Me.Menu_ResetSymbolsDefaults.Name = "Menu_ResetSymbolsDefaults"
        '
        'Menu_LoadSymbols
        '
        Me.MenuStrip1.Items.Add(Me.Menu_LoadSymbols)
        Me.Menu_LoadSymbols.Name = "Menu_LoadSymbols"
        '
        'Menu_SaveSymbols
        '
        Me.MenuStrip1.Items.Add(Me.Menu_SaveSymbols)
        Me.Menu_SaveSymbols.Name = "Menu_SaveSymbols"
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
        'btnSym66
        '
        Me.btnSym66.Name = "btnSym66"
        Me.Controls.Add(Me.btnSym66)
        '
        'btnSym44
        '
        Me.btnSym44.Name = "btnSym44"
        Me.Controls.Add(Me.btnSym44)
        '
        'btnSym65
        '
        Me.btnSym65.Name = "btnSym65"
        Me.Controls.Add(Me.btnSym65)
        '
        'btnSym38
        '
        Me.btnSym38.Name = "btnSym38"
        Me.Controls.Add(Me.btnSym38)
        '
        'label64
        '
        Me.label64.Name = "label64"
        Me.Controls.Add(Me.label64)
        '
        'label87
        '
        Me.label87.Name = "label87"
        Me.Controls.Add(Me.label87)
        '
        'label65
        '
        Me.label65.Name = "label65"
        Me.Controls.Add(Me.label65)
        '
        'label86
        '
        Me.label86.Name = "label86"
        Me.Controls.Add(Me.label86)
        '
        'label66
        '
        Me.label66.Name = "label66"
        Me.Controls.Add(Me.label66)
        '
        'label85
        '
        Me.label85.Name = "label85"
        Me.Controls.Add(Me.label85)
        '
        'label67
        '
        Me.label67.Name = "label67"
        Me.Controls.Add(Me.label67)
        '
        'label84
        '
        Me.label84.Name = "label84"
        Me.Controls.Add(Me.label84)
        '
        'label68
        '
        Me.label68.Name = "label68"
        Me.Controls.Add(Me.label68)
        '
        'label83
        '
        Me.label83.Name = "label83"
        Me.Controls.Add(Me.label83)
        '
        'label69
        '
        Me.label69.Name = "label69"
        Me.Controls.Add(Me.label69)
        '
        'label82
        '
        Me.label82.Name = "label82"
        Me.Controls.Add(Me.label82)
        '
        'label70
        '
        Me.label70.Name = "label70"
        Me.Controls.Add(Me.label70)
        '
        'label81
        '
        Me.label81.Name = "label81"
        Me.Controls.Add(Me.label81)
        '
        'label71
        '
        Me.label71.Name = "label71"
        Me.Controls.Add(Me.label71)
        '
        'label80
        '
        Me.label80.Name = "label80"
        Me.Controls.Add(Me.label80)
        '
        'btnSym54
        '
        Me.btnSym54.Name = "btnSym54"
        Me.Controls.Add(Me.btnSym54)
        '
        'btnSym49
        '
        Me.btnSym49.Name = "btnSym49"
        Me.Controls.Add(Me.btnSym49)
        '
        'btnSym60
        '
        Me.btnSym60.Name = "btnSym60"
        Me.Controls.Add(Me.btnSym60)
        '
        'btnSym50
        '
        Me.btnSym50.Name = "btnSym50"
        Me.Controls.Add(Me.btnSym50)
        '
        'btnSym55
        '
        Me.btnSym55.Name = "btnSym55"
        Me.Controls.Add(Me.btnSym55)
        '
        'btnSym48
        '
        Me.btnSym48.Name = "btnSym48"
        Me.Controls.Add(Me.btnSym48)
        '
        'btnSym59
        '
        Me.btnSym59.Name = "btnSym59"
        Me.Controls.Add(Me.btnSym59)
        '
        'btnSym45
        '
        Me.btnSym45.Name = "btnSym45"
        Me.Controls.Add(Me.btnSym45)
        '
        'btnSym53
        '
        Me.btnSym53.Name = "btnSym53"
        Me.Controls.Add(Me.btnSym53)
        '
        'btnSym51
        '
        Me.btnSym51.Name = "btnSym51"
        Me.Controls.Add(Me.btnSym51)
        '
        'btnSym56
        '
        Me.btnSym56.Name = "btnSym56"
        Me.Controls.Add(Me.btnSym56)
        '
        'btnSym47
        '
        Me.btnSym47.Name = "btnSym47"
        Me.Controls.Add(Me.btnSym47)
        '
        'btnSym58
        '
        Me.btnSym58.Name = "btnSym58"
        Me.Controls.Add(Me.btnSym58)
        '
        'btnSym52
        '
        Me.btnSym52.Name = "btnSym52"
        Me.Controls.Add(Me.btnSym52)
        '
        'btnSym57
        '
        Me.btnSym57.Name = "btnSym57"
        Me.Controls.Add(Me.btnSym57)
        '
        'btnSym46
        '
        Me.btnSym46.Name = "btnSym46"
        Me.Controls.Add(Me.btnSym46)
        '
        'label72
        '
        Me.label72.Name = "label72"
        Me.Controls.Add(Me.label72)
        '
        'label79
        '
        Me.label79.Name = "label79"
        Me.Controls.Add(Me.label79)
        '
        'label73
        '
        Me.label73.Name = "label73"
        Me.Controls.Add(Me.label73)
        '
        'label78
        '
        Me.label78.Name = "label78"
        Me.Controls.Add(Me.label78)
        '
        'label74
        '
        Me.label74.Name = "label74"
        Me.Controls.Add(Me.label74)
        '
        'label77
        '
        Me.label77.Name = "label77"
        Me.Controls.Add(Me.label77)
        '
        'label75
        '
        Me.label75.Name = "label75"
        Me.Controls.Add(Me.label75)
        '
        'label76
        '
        Me.label76.Name = "label76"
        Me.Controls.Add(Me.label76)
        '
        'timer1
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
        'tabPage1
        '
        Me.tabPage1.Name = "tabPage1"
        Me.tabControlNC1.Controls.Add(Me.tabPage1)
        '
        'tabPage2
        '
        Me.tabPage2.Name = "tabPage2"
        Me.tabControlNC1.Controls.Add(Me.tabPage2)
        '
        'panelNC2
        '
        Me.panelNC2.Name = "panelNC2"
        Me.Controls.Add(Me.panelNC2)
        '
        'panelNC3
        '
        Me.panelNC3.Name = "panelNC3"
        Me.Controls.Add(Me.panelNC3)
        '
        'tabPage3
        '
        Me.tabPage3.Name = "tabPage3"
        Me.tabControlNC1.Controls.Add(Me.tabPage3)
        '
        'panelNC4
        '
        Me.panelNC4.Name = "panelNC4"
        Me.Controls.Add(Me.panelNC4)
        '
        'tabPage4
        '
        Me.tabPage4.Name = "tabPage4"
        Me.tabControlNC1.Controls.Add(Me.tabPage4)
        '
        'label102
        '
        Me.label102.Name = "label102"
        Me.Controls.Add(Me.label102)
        '
        'label49
        '
        Me.label49.Name = "label49"
        Me.Controls.Add(Me.label49)
        '
        'btnSym76
        '
        Me.btnSym76.Name = "btnSym76"
        Me.Controls.Add(Me.btnSym76)
        '
        'label103
        '
        Me.label103.Name = "label103"
        Me.Controls.Add(Me.label103)
        '
        'btnSym75
        '
        Me.btnSym75.Name = "btnSym75"
        Me.Controls.Add(Me.btnSym75)
        '
        'label48
        '
        Me.label48.Name = "label48"
        Me.Controls.Add(Me.label48)
        '
        'btnSym74
        '
        Me.btnSym74.Name = "btnSym74"
        Me.Controls.Add(Me.btnSym74)
        '
        'label105
        '
        Me.label105.Name = "label105"
        Me.Controls.Add(Me.label105)
        '
        'btnSym73
        '
        Me.btnSym73.Name = "btnSym73"
        Me.Controls.Add(Me.btnSym73)
        '
        'label46
        '
        Me.label46.Name = "label46"
        Me.Controls.Add(Me.label46)
        '
        'label106
        '
        Me.label106.Name = "label106"
        Me.Controls.Add(Me.label106)
        '
        'label40
        '
        Me.label40.Name = "label40"
        Me.Controls.Add(Me.label40)
        '
        'label110
        '
        Me.label110.Name = "label110"
        Me.Controls.Add(Me.label110)
        '
        'label27
        '
        Me.label27.Name = "label27"
        Me.Controls.Add(Me.label27)
        '
        'btnSym70
        '
        Me.btnSym70.Name = "btnSym70"
        Me.Controls.Add(Me.btnSym70)
        '
        'btnSym33
        '
        Me.btnSym33.Name = "btnSym33"
        Me.Controls.Add(Me.btnSym33)
        '
        'btnSym34
        '
        Me.btnSym34.Name = "btnSym34"
        Me.Controls.Add(Me.btnSym34)
        '
        'btnSym71
        '
        Me.btnSym71.Name = "btnSym71"
        Me.Controls.Add(Me.btnSym71)
        '
        'btnSym32
        '
        Me.btnSym32.Name = "btnSym32"
        Me.Controls.Add(Me.btnSym32)
        '
        'btnSym29
        '
        Me.btnSym29.Name = "btnSym29"
        Me.Controls.Add(Me.btnSym29)
        '
        'btnSym69
        '
        Me.btnSym69.Name = "btnSym69"
        Me.Controls.Add(Me.btnSym69)
        '
        'btnSym35
        '
        Me.btnSym35.Name = "btnSym35"
        Me.Controls.Add(Me.btnSym35)
        '
        'btnSym72
        '
        Me.btnSym72.Name = "btnSym72"
        Me.Controls.Add(Me.btnSym72)
        '
        'btnSym31
        '
        Me.btnSym31.Name = "btnSym31"
        Me.Controls.Add(Me.btnSym31)
        '
        'btnSym36
        '
        Me.btnSym36.Name = "btnSym36"
        Me.Controls.Add(Me.btnSym36)
        '
        'btnSym30
        '
        Me.btnSym30.Name = "btnSym30"
        Me.Controls.Add(Me.btnSym30)
        '
        'label112
        '
        Me.label112.Name = "label112"
        Me.Controls.Add(Me.label112)
        '
        'label63
        '
        Me.label63.Name = "label63"
        Me.Controls.Add(Me.label63)
        '
        'label114
        '
        Me.label114.Name = "label114"
        Me.Controls.Add(Me.label114)
        '
        'label62
        '
        Me.label62.Name = "label62"
        Me.Controls.Add(Me.label62)
        '
        'label115
        '
        Me.label115.Name = "label115"
        Me.Controls.Add(Me.label115)
        '
        'label61
        '
        Me.label61.Name = "label61"
        Me.Controls.Add(Me.label61)
        '
        'label116
        '
        Me.label116.Name = "label116"
        Me.Controls.Add(Me.label116)
        '
        'label60
        '
        Me.label60.Name = "label60"
        Me.Controls.Add(Me.label60)
        '
        'label117
        '
        Me.label117.Name = "label117"
        Me.Controls.Add(Me.label117)
        '
        'label59
        '
        Me.label59.Name = "label59"
        Me.Controls.Add(Me.label59)
        '
        'label119
        '
        Me.label119.Name = "label119"
        Me.Controls.Add(Me.label119)
        '
        'label58
        '
        Me.label58.Name = "label58"
        Me.Controls.Add(Me.label58)
        '
        'label120
        '
        Me.label120.Name = "label120"
        Me.Controls.Add(Me.label120)
        '
        'label57
        '
        Me.label57.Name = "label57"
        Me.Controls.Add(Me.label57)
        '
        'label121
        '
        Me.label121.Name = "label121"
        Me.Controls.Add(Me.label121)
        '
        'label55
        '
        Me.label55.Name = "label55"
        Me.Controls.Add(Me.label55)
        '
        'btnSym62
        '
        Me.btnSym62.Name = "btnSym62"
        Me.Controls.Add(Me.btnSym62)
        '
        'btnSym37
        '
        Me.btnSym37.Name = "btnSym37"
        Me.Controls.Add(Me.btnSym37)
        '
        'btnSym68
        '
        Me.btnSym68.Name = "btnSym68"
        Me.Controls.Add(Me.btnSym68)
        '
        'btnSym41
        '
        Me.btnSym41.Name = "btnSym41"
        Me.Controls.Add(Me.btnSym41)
        '
        'btnSym63
        '
        Me.btnSym63.Name = "btnSym63"
        Me.Controls.Add(Me.btnSym63)
        '
        'btnSym42
        '
        Me.btnSym42.Name = "btnSym42"
        Me.Controls.Add(Me.btnSym42)
        '
        'btnSym67
        '
        Me.btnSym67.Name = "btnSym67"
        Me.Controls.Add(Me.btnSym67)
        '
        'btnSym40
        '
        Me.btnSym40.Name = "btnSym40"
        Me.Controls.Add(Me.btnSym40)
        '
        'btnSym61
        '
        Me.btnSym61.Name = "btnSym61"
        Me.Controls.Add(Me.btnSym61)
        '
        'btnSym43
        '
        Me.btnSym43.Name = "btnSym43"
        Me.Controls.Add(Me.btnSym43)
        '
        'btnSym64
        '
        Me.btnSym64.Name = "btnSym64"
        Me.Controls.Add(Me.btnSym64)
        '
        'btnSym39
        '
        Me.btnSym39.Name = "btnSym39"
        Me.Controls.Add(Me.btnSym39)
        '
        'label32
        '
        Me.label32.Name = "label32"
        Me.Controls.Add(Me.label32)
        '
        'btnSym93
        '
        Me.btnSym93.Name = "btnSym93"
        Me.Controls.Add(Me.btnSym93)
        '
        'btnSym9
        '
        Me.btnSym9.Name = "btnSym9"
        Me.Controls.Add(Me.btnSym9)
        '
        'label133
        '
        Me.label133.Name = "label133"
        Me.Controls.Add(Me.label133)
        '
        'label17
        '
        Me.label17.Name = "label17"
        Me.Controls.Add(Me.label17)
        '
        'label134
        '
        Me.label134.Name = "label134"
        Me.Controls.Add(Me.label134)
        '
        'label19
        '
        Me.label19.Name = "label19"
        Me.Controls.Add(Me.label19)
        '
        'label135
        '
        Me.label135.Name = "label135"
        Me.Controls.Add(Me.label135)
        '
        'label93
        '
        Me.label93.Name = "label93"
        Me.Controls.Add(Me.label93)
        '
        'label136
        '
        Me.label136.Name = "label136"
        Me.Controls.Add(Me.label136)
        '
        'label92
        '
        Me.label92.Name = "label92"
        Me.Controls.Add(Me.label92)
        '
        'btnSym88
        '
        Me.btnSym88.Name = "btnSym88"
        Me.Controls.Add(Me.btnSym88)
        '
        'label91
        '
        Me.label91.Name = "label91"
        Me.Controls.Add(Me.label91)
        '
        'btnSym87
        '
        Me.btnSym87.Name = "btnSym87"
        Me.Controls.Add(Me.btnSym87)
        '
        'btnSym86
        '
        Me.btnSym86.Name = "btnSym86"
        Me.Controls.Add(Me.btnSym86)
        '
        'label35
        '
        Me.label35.Name = "label35"
        Me.Controls.Add(Me.label35)
        '
        'label88
        '
        Me.label88.Name = "label88"
        Me.Controls.Add(Me.label88)
        '
        'btnSym85
        '
        Me.btnSym85.Name = "btnSym85"
        Me.Controls.Add(Me.btnSym85)
        '
        'label30
        '
        Me.label30.Name = "label30"
        Me.Controls.Add(Me.label30)
        '
        'label89
        '
        Me.label89.Name = "label89"
        Me.Controls.Add(Me.label89)
        '
        'label29
        '
        Me.label29.Name = "label29"
        Me.Controls.Add(Me.label29)
        '
        'label90
        '
        Me.label90.Name = "label90"
        Me.Controls.Add(Me.label90)
        '
        'label28
        '
        Me.label28.Name = "label28"
        Me.Controls.Add(Me.label28)
        '
        'label94
        '
        Me.label94.Name = "label94"
        Me.Controls.Add(Me.label94)
        '
        'label25
        '
        Me.label25.Name = "label25"
        Me.Controls.Add(Me.label25)
        '
        'label95
        '
        Me.label95.Name = "label95"
        Me.Controls.Add(Me.label95)
        '
        'label39
        '
        Me.label39.Name = "label39"
        Me.Controls.Add(Me.label39)
        '
        'label96
        '
        Me.label96.Name = "label96"
        Me.Controls.Add(Me.label96)
        '
        'label38
        '
        Me.label38.Name = "label38"
        Me.Controls.Add(Me.label38)
        '
        'label97
        '
        Me.label97.Name = "label97"
        Me.Controls.Add(Me.label97)
        '
        'label34
        '
        Me.label34.Name = "label34"
        Me.Controls.Add(Me.label34)
        '
        'label98
        '
        Me.label98.Name = "label98"
        Me.Controls.Add(Me.label98)
        '
        'label31
        '
        Me.label31.Name = "label31"
        Me.Controls.Add(Me.label31)
        '
        'btnSym78
        '
        Me.btnSym78.Name = "btnSym78"
        Me.Controls.Add(Me.btnSym78)
        '
        'btnSym25
        '
        Me.btnSym25.Name = "btnSym25"
        Me.Controls.Add(Me.btnSym25)
        '
        'btnSym84
        '
        Me.btnSym84.Name = "btnSym84"
        Me.Controls.Add(Me.btnSym84)
        '
        'btnSym26
        '
        Me.btnSym26.Name = "btnSym26"
        Me.Controls.Add(Me.btnSym26)
        '
        'btnSym79
        '
        Me.btnSym79.Name = "btnSym79"
        Me.Controls.Add(Me.btnSym79)
        '
        'btnSym24
        '
        Me.btnSym24.Name = "btnSym24"
        Me.Controls.Add(Me.btnSym24)
        '
        'btnSym83
        '
        Me.btnSym83.Name = "btnSym83"
        Me.Controls.Add(Me.btnSym83)
        '
        'btnSym21
        '
        Me.btnSym21.Name = "btnSym21"
        Me.Controls.Add(Me.btnSym21)
        '
        'btnSym77
        '
        Me.btnSym77.Name = "btnSym77"
        Me.Controls.Add(Me.btnSym77)
        '
        'btnSym27
        '
        Me.btnSym27.Name = "btnSym27"
        Me.Controls.Add(Me.btnSym27)
        '
        'btnSym80
        '
        Me.btnSym80.Name = "btnSym80"
        Me.Controls.Add(Me.btnSym80)
        '
        'btnSym23
        '
        Me.btnSym23.Name = "btnSym23"
        Me.Controls.Add(Me.btnSym23)
        '
        'btnSym82
        '
        Me.btnSym82.Name = "btnSym82"
        Me.Controls.Add(Me.btnSym82)
        '
        'btnSym28
        '
        Me.btnSym28.Name = "btnSym28"
        Me.Controls.Add(Me.btnSym28)
        '
        'btnSym81
        '
        Me.btnSym81.Name = "btnSym81"
        Me.Controls.Add(Me.btnSym81)
        '
        'btnSym22
        '
        Me.btnSym22.Name = "btnSym22"
        Me.Controls.Add(Me.btnSym22)
        '
        'label99
        '
        Me.label99.Name = "label99"
        Me.Controls.Add(Me.label99)
        '
        'label54
        '
        Me.label54.Name = "label54"
        Me.Controls.Add(Me.label54)
        '
        'label100
        '
        Me.label100.Name = "label100"
        Me.Controls.Add(Me.label100)
        '
        'label53
        '
        Me.label53.Name = "label53"
        Me.Controls.Add(Me.label53)
        '
        'label101
        '
        Me.label101.Name = "label101"
        Me.Controls.Add(Me.label101)
        '
        'label52
        '
        Me.label52.Name = "label52"
        Me.Controls.Add(Me.label52)
        '
        'panelNC5
        '
        Me.panelNC5.Name = "panelNC5"
        Me.Controls.Add(Me.panelNC5)
        '
        'tabPage5
        '
        Me.tabPage5.Name = "tabPage5"
        Me.tabControlNC1.Controls.Add(Me.tabPage5)
        '
        'panelNC6
        '
        Me.panelNC6.Name = "panelNC6"
        Me.Controls.Add(Me.panelNC6)
        '
        'panelNC7
        '
        Me.panelNC7.Name = "panelNC7"
        Me.Controls.Add(Me.panelNC7)
        '
        'panelMultipleSymbolFormat
        '
        Me.panelMultipleSymbolFormat.Name = "panelMultipleSymbolFormat"
        Me.Controls.Add(Me.panelMultipleSymbolFormat)
        '
        'panelNC9
        '
        Me.panelNC9.Name = "panelNC9"
        Me.Controls.Add(Me.panelNC9)
        '
        'panelNC10
        '
        Me.panelNC10.Name = "panelNC10"
        Me.Controls.Add(Me.panelNC10)
        '
        'splitContainer1
        '
        Me.splitContainer1.Name = "splitContainer1"
        Me.Controls.Add(Me.splitContainer1)
        '
        'panelBlueBorder3
        '
        Me.panelBlueBorder3.Name = "panelBlueBorder3"
        Me.Controls.Add(Me.panelBlueBorder3)
        '
        'panelNC17
        '
        Me.panelNC17.Name = "panelNC17"
        Me.Controls.Add(Me.panelNC17)
        '
        'richTextBoxNotes
        '
        Me.richTextBoxNotes.Name = "richTextBoxNotes"
        Me.Controls.Add(Me.richTextBoxNotes)
        '
        'panelSingleSymbolFormat
        '
        Me.panelSingleSymbolFormat.Name = "panelSingleSymbolFormat"
        Me.Controls.Add(Me.panelSingleSymbolFormat)
        '
        'label5
        '
        Me.label5.Name = "label5"
        Me.Controls.Add(Me.label5)
        '
        'headingUnderline2
        '
        Me.headingUnderline2.Name = "headingUnderline2"
        Me.Controls.Add(Me.headingUnderline2)
        '
        'panelNC12
        '
        Me.panelNC12.Name = "panelNC12"
        Me.Controls.Add(Me.panelNC12)
        '
        'radioMultipleSymbols
        '
        Me.radioMultipleSymbols.Name = "radioMultipleSymbols"
        Me.Controls.Add(Me.radioMultipleSymbols)
        '
        'radioSingleSymbol
        '
        Me.radioSingleSymbol.Name = "radioSingleSymbol"
        Me.Controls.Add(Me.radioSingleSymbol)
        '
        'headingUnderline3
        '
        Me.headingUnderline3.Name = "headingUnderline3"
        Me.Controls.Add(Me.headingUnderline3)
        '
        'radioSingleStyleWGroupFills
        '
        Me.radioSingleStyleWGroupFills.Name = "radioSingleStyleWGroupFills"
        Me.Controls.Add(Me.radioSingleStyleWGroupFills)
        '
        'panelSingleStyleWGroupFills
        '
        Me.panelSingleStyleWGroupFills.Name = "panelSingleStyleWGroupFills"
        Me.Controls.Add(Me.panelSingleStyleWGroupFills)
        '
        'label1
        '
        Me.label1.Name = "label1"
        Me.Controls.Add(Me.label1)
        '
        'btnSym101
        '
        Me.btnSym101.Name = "btnSym101"
        Me.Controls.Add(Me.btnSym101)
        '
        'headingUnderline4
        '
        Me.headingUnderline4.Name = "headingUnderline4"
        Me.Controls.Add(Me.headingUnderline4)
        '
        'btnChangeAll
        '
        Me.btnChangeAll.Name = "btnChangeAll"
        Me.Controls.Add(Me.btnChangeAll)
        '
        'panelSymbolSize
        '
        Me.panelSymbolSize.Name = "panelSymbolSize"
        Me.Controls.Add(Me.panelSymbolSize)
        '
        'headingUnderline5
        '
        Me.headingUnderline5.Name = "headingUnderline5"
        Me.Controls.Add(Me.headingUnderline5)
        '
        'label4
        '
        Me.label4.Name = "label4"
        Me.Controls.Add(Me.label4)
        '
        'spinMaxPctSize
        '
        Me.spinMaxPctSize.Name = "spinMaxPctSize"
        Me.Controls.Add(Me.spinMaxPctSize)
        '
        'label3
        '
        Me.label3.Name = "label3"
        Me.Controls.Add(Me.label3)
        '
        'spinMinPctSize
        '
        Me.spinMinPctSize.Name = "spinMinPctSize"
        Me.Controls.Add(Me.spinMinPctSize)
        '
        'panelMenuStrip
        '
        Me.panelMenuStrip.Name = "panelMenuStrip"
        Me.Controls.Add(Me.panelMenuStrip)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.Controls.Add(Me.MenuStrip1)
        '
        'menuFile
        '
        Me.MenuStrip1.Items.Add(Me.menuFile)
        Me.menuFile.Name = "menuFile"
        '
        'menuLoadFills
        '
        Me.MenuStrip1.Items.Add(Me.menuLoadFills)
        Me.menuLoadFills.Name = "menuLoadFills"
        '
        'menuSaveFills
        '
        Me.MenuStrip1.Items.Add(Me.menuSaveFills)
        Me.menuSaveFills.Name = "menuSaveFills"
        '
        'menuResetSymbolsDefaults
        '
        Me.MenuStrip1.Items.Add(Me.menuResetSymbolsDefaults)
        Me.menuResetSymbolsDefaults.Name = "menuResetSymbolsDefaults"
        '
        'toolStripSeparator3
        '
        Me.MenuStrip1.Items.Add(Me.toolStripSeparator3)
        Me.toolStripSeparator3.Name = "toolStripSeparator3"
        '
        'menuLoadSymbols
        '
        Me.MenuStrip1.Items.Add(Me.menuLoadSymbols)
        Me.menuLoadSymbols.Name = "menuLoadSymbols"
        '
        'menuSaveSymbols
        '
        Me.MenuStrip1.Items.Add(Me.menuSaveSymbols)
        Me.menuSaveSymbols.Name = "menuSaveSymbols"
        '
        'toolStripSeparator4
        '
        Me.MenuStrip1.Items.Add(Me.toolStripSeparator4)
        Me.toolStripSeparator4.Name = "toolStripSeparator4"
        '
        'btnCopyToDefaults
        '
        Me.btnCopyToDefaults.Name = "btnCopyToDefaults"
        Me.Controls.Add(Me.btnCopyToDefaults)
        '
        'menuLoadFactory
        '
        Me.MenuStrip1.Items.Add(Me.menuLoadFactory)
        Me.menuLoadFactory.Name = "menuLoadFactory"
        '
        'btnCancel
        '
        Me.btnCancel.Name = "btnCancel"
        Me.Controls.Add(Me.btnCancel)
        '
        'btnOk
        '
        Me.btnOk.Name = "btnOk"
        Me.Controls.Add(Me.btnOk)
        '
        'btnSym0
        '
        Me.btnSym0.Name = "btnSym0"
        Me.Controls.Add(Me.btnSym0)
        '
        'btnSym1
        '
        Me.btnSym1.Name = "btnSym1"
        Me.Controls.Add(Me.btnSym1)
        '
        'btnSym17
        '
        Me.btnSym17.Name = "btnSym17"
        Me.Controls.Add(Me.btnSym17)
        '
        'btnSym6
        '
        Me.btnSym6.Name = "btnSym6"
        Me.Controls.Add(Me.btnSym6)
        '
        'btnSym12
        '
        Me.btnSym12.Name = "btnSym12"
        Me.Controls.Add(Me.btnSym12)
        '
        'btnSym100
        '
        Me.btnSym100.Name = "btnSym100"
        Me.Controls.Add(Me.btnSym100)
        '
        'btnSym11
        '
        Me.btnSym11.Name = "btnSym11"
        Me.Controls.Add(Me.btnSym11)
        '
        'btnSym99
        '
        Me.btnSym99.Name = "btnSym99"
        Me.Controls.Add(Me.btnSym99)
        '
        'btnSym7
        '
        Me.btnSym7.Name = "btnSym7"
        Me.Controls.Add(Me.btnSym7)
        '
        'btnSym98
        '
        Me.btnSym98.Name = "btnSym98"
        Me.Controls.Add(Me.btnSym98)
        '
        'btnSym18
        '
        Me.btnSym18.Name = "btnSym18"
        Me.Controls.Add(Me.btnSym18)
        '
        'btnSym97
        '
        Me.btnSym97.Name = "btnSym97"
        Me.Controls.Add(Me.btnSym97)
        '
        'btnSym16
        '
        Me.btnSym16.Name = "btnSym16"
        Me.Controls.Add(Me.btnSym16)
        '
        'btnSym5
        '
        Me.btnSym5.Name = "btnSym5"
        Me.Controls.Add(Me.btnSym5)
        '
        'btnSym2
        '
        Me.btnSym2.Name = "btnSym2"
        Me.Controls.Add(Me.btnSym2)
        '
        'btnSym13
        '
        Me.btnSym13.Name = "btnSym13"
        Me.Controls.Add(Me.btnSym13)
        '
        'btnSym10
        '
        Me.btnSym10.Name = "btnSym10"
        Me.Controls.Add(Me.btnSym10)
        '
        'btnSym8
        '
        Me.btnSym8.Name = "btnSym8"
        Me.Controls.Add(Me.btnSym8)
        '
        'btnSym19
        '
        Me.btnSym19.Name = "btnSym19"
        Me.Controls.Add(Me.btnSym19)
        '
        'btnSym90
        '
        Me.btnSym90.Name = "btnSym90"
        Me.Controls.Add(Me.btnSym90)
        '
        'btnSym96
        '
        Me.btnSym96.Name = "btnSym96"
        Me.Controls.Add(Me.btnSym96)
        '
        'btnSym15
        '
        Me.btnSym15.Name = "btnSym15"
        Me.Controls.Add(Me.btnSym15)
        '
        'btnSym91
        '
        Me.btnSym91.Name = "btnSym91"
        Me.Controls.Add(Me.btnSym91)
        '
        'btnSym20
        '
        Me.btnSym20.Name = "btnSym20"
        Me.Controls.Add(Me.btnSym20)
        '
        'btnSym95
        '
        Me.btnSym95.Name = "btnSym95"
        Me.Controls.Add(Me.btnSym95)
        '
        'btnSym4
        '
        Me.btnSym4.Name = "btnSym4"
        Me.Controls.Add(Me.btnSym4)
        '
        'btnSym89
        '
        Me.btnSym89.Name = "btnSym89"
        Me.Controls.Add(Me.btnSym89)
        '
        'btnSym3
        '
        Me.btnSym3.Name = "btnSym3"
        Me.Controls.Add(Me.btnSym3)
        '
        'btnSym92
        '
        Me.btnSym92.Name = "btnSym92"
        Me.Controls.Add(Me.btnSym92)
        '
        'btnSym14
        '
        Me.btnSym14.Name = "btnSym14"
        Me.Controls.Add(Me.btnSym14)
        '
        'btnSym94
        '
        Me.btnSym94.Name = "btnSym94"
        Me.Controls.Add(Me.btnSym94)
        '
        'CommandPanel
        '
        Me.CommandPanel.Name = "CommandPanel"
        Me.Controls.Add(Me.CommandPanel)
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.Controls.Add(Me.ButtonPanel)
        '
        'FooterPanel
        '
        Me.FooterPanel.Name = "FooterPanel"
        Me.Controls.Add(Me.FooterPanel)
        '
        'FormatPanel
        '
        Me.FormatPanel.Name = "FormatPanel"
        Me.Controls.Add(Me.FormatPanel)
        '
        'RadioThree
        '
        Me.RadioThree.Name = "RadioThree"
        Me.Controls.Add(Me.RadioThree)
        '
        'RadioOne
        '
        Me.RadioOne.Name = "RadioOne"
        Me.Controls.Add(Me.RadioOne)
        '
        'RadioTwo
        '
        Me.RadioTwo.Name = "RadioTwo"
        Me.Controls.Add(Me.RadioTwo)
        '
        'Timer
        '
        'WidthSpinBox
        '
        Me.WidthSpinBox.Name = "WidthSpinBox"
        Me.Controls.Add(Me.WidthSpinBox)
        '
        'HeightSpinBox
        '
        Me.HeightSpinBox.Name = "HeightSpinBox"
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
        Me.Controls.Add(Me.MainSplitter)
        '
        'SplitButton1
        '
        Me.SplitButton1.Name = "SplitButton1"
        Me.Controls.Add(Me.SplitButton1)
        '
        'SplitButton2
        '
        Me.SplitButton2.Name = "SplitButton2"
        Me.Controls.Add(Me.SplitButton2)
        '
        'SplitButton132
        '
        Me.SplitButton132.Name = "SplitButton132"
        Me.Controls.Add(Me.SplitButton132)
        '
        'SplitButton262
        '
        Me.SplitButton262.Name = "SplitButton262"
        Me.Controls.Add(Me.SplitButton262)
        '
        'SplitButton24
        '
        Me.SplitButton24.Name = "SplitButton24"
        Me.Controls.Add(Me.SplitButton24)
        '
        'SplitButton123
        '
        Me.SplitButton123.Name = "SplitButton123"
        Me.Controls.Add(Me.SplitButton123)
        '
        'SplitButton42
        '
        Me.SplitButton42.Name = "SplitButton42"
        Me.Controls.Add(Me.SplitButton42)
        '
        'SplitButton92
        '
        Me.SplitButton92.Name = "SplitButton92"
        Me.Controls.Add(Me.SplitButton92)
        '
        'SplitButton16
        '
        Me.SplitButton16.Name = "SplitButton16"
        Me.Controls.Add(Me.SplitButton16)
        '
        'ActionButton02
        '
        Me.ActionButton02.Name = "ActionButton02"
        Me.Controls.Add(Me.ActionButton02)
        '
        'SplitButton15
        '
        Me.SplitButton15.Name = "SplitButton15"
        Me.Controls.Add(Me.SplitButton15)
        '
        'SplitButton72
        '
        Me.SplitButton72.Name = "SplitButton72"
        Me.Controls.Add(Me.SplitButton72)
        '
        'SplitButton5
        '
        Me.SplitButton5.Name = "SplitButton5"
        Me.Controls.Add(Me.SplitButton5)
        '
        'SplitButton143
        '
        Me.SplitButton143.Name = "SplitButton143"
        Me.Controls.Add(Me.SplitButton143)
        '
        'SplitButton282
        '
        Me.SplitButton282.Name = "SplitButton282"
        Me.Controls.Add(Me.SplitButton282)
        '
        'SplitButton203
        '
        Me.SplitButton203.Name = "SplitButton203"
        Me.Controls.Add(Me.SplitButton203)
        '
        'SplitButton113
        '
        Me.SplitButton113.Name = "SplitButton113"
        Me.Controls.Add(Me.SplitButton113)
        '
        'SplitButton33
        '
        Me.SplitButton33.Name = "SplitButton33"
        Me.Controls.Add(Me.SplitButton33)
        '
        'SplitButton10
        '
        Me.SplitButton10.Name = "SplitButton10"
        Me.Controls.Add(Me.SplitButton10)
        '
        'SplitButton173
        '
        Me.SplitButton173.Name = "SplitButton173"
        Me.Controls.Add(Me.SplitButton173)
        '
        'SplitButton222
        '
        Me.SplitButton222.Name = "SplitButton222"
        Me.Controls.Add(Me.SplitButton222)
        '
        'ActionButton14
        '
        Me.ActionButton14.Name = "ActionButton14"
        Me.Controls.Add(Me.ActionButton14)
        '
        'ActionButton22
        '
        Me.ActionButton22.Name = "ActionButton22"
        Me.Controls.Add(Me.ActionButton22)
        '
        'ActionButton18
        '
        Me.ActionButton18.Name = "ActionButton18"
        Me.Controls.Add(Me.ActionButton18)
        '
        'ActionButton12
        '
        Me.ActionButton12.Name = "ActionButton12"
        Me.Controls.Add(Me.ActionButton12)
        '
        'ActionButton08
        '
        Me.ActionButton08.Name = "ActionButton08"
        Me.Controls.Add(Me.ActionButton08)
        '
        'ActionButton10
        '
        Me.ActionButton10.Name = "ActionButton10"
        Me.Controls.Add(Me.ActionButton10)
        '
        'ActionButton16
        '
        Me.ActionButton16.Name = "ActionButton16"
        Me.Controls.Add(Me.ActionButton16)
        '
        'ActionButton20
        '
        Me.ActionButton20.Name = "ActionButton20"
        Me.Controls.Add(Me.ActionButton20)
        '
        'SplitButton103
        '
        Me.SplitButton103.Name = "SplitButton103"
        Me.Controls.Add(Me.SplitButton103)
        '
        'SplitButton163
        '
        Me.SplitButton163.Name = "SplitButton163"
        Me.Controls.Add(Me.SplitButton163)
        '
        'SplitButton14
        '
        Me.SplitButton14.Name = "SplitButton14"
        Me.Controls.Add(Me.SplitButton14)
        '
        'SplitButton93
        '
        Me.SplitButton93.Name = "SplitButton93"
        Me.Controls.Add(Me.SplitButton93)
        '
        'SplitButton62
        '
        Me.SplitButton62.Name = "SplitButton62"
        Me.Controls.Add(Me.SplitButton62)
        '
        'SplitButton7
        '
        Me.SplitButton7.Name = "SplitButton7"
        Me.Controls.Add(Me.SplitButton7)
        '
        'SplitButton122
        '
        Me.SplitButton122.Name = "SplitButton122"
        Me.Controls.Add(Me.SplitButton122)
        '
        'SplitButton152
        '
        Me.SplitButton152.Name = "SplitButton152"
        Me.Controls.Add(Me.SplitButton152)
        '
        'SplitButton183
        '
        Me.SplitButton183.Name = "SplitButton183"
        Me.Controls.Add(Me.SplitButton183)
        '
        'SplitButton4
        '
        Me.SplitButton4.Name = "SplitButton4"
        Me.Controls.Add(Me.SplitButton4)
        '
        'SplitButton28
        '
        Me.SplitButton28.Name = "SplitButton28"
        Me.Controls.Add(Me.SplitButton28)
        '
        'SplitButton242
        '
        Me.SplitButton242.Name = "SplitButton242"
        Me.Controls.Add(Me.SplitButton242)
        '
        'SplitButton202
        '
        Me.SplitButton202.Name = "SplitButton202"
        Me.Controls.Add(Me.SplitButton202)
        '
        'SplitButton22
        '
        Me.SplitButton22.Name = "SplitButton22"
        Me.Controls.Add(Me.SplitButton22)
        '
        'SplitButton26
        '
        Me.SplitButton26.Name = "SplitButton26"
        Me.Controls.Add(Me.SplitButton26)
        '
        'SplitButton210
        '
        Me.SplitButton210.Name = "SplitButton210"
        Me.Controls.Add(Me.SplitButton210)
        '
        'SplitButton12
        '
        Me.SplitButton12.Name = "SplitButton12"
        Me.Controls.Add(Me.SplitButton12)
        '
        'SplitButton20
        '
        Me.SplitButton20.Name = "SplitButton20"
        Me.Controls.Add(Me.SplitButton20)
        '
        'SplitButton162
        '
        Me.SplitButton162.Name = "SplitButton162"
        Me.Controls.Add(Me.SplitButton162)
        '
        'SplitButton102
        '
        Me.SplitButton102.Name = "SplitButton102"
        Me.Controls.Add(Me.SplitButton102)
        '
        'SplitButton6
        '
        Me.SplitButton6.Name = "SplitButton6"
        Me.Controls.Add(Me.SplitButton6)
        '
        'SplitButton83
        '
        Me.SplitButton83.Name = "SplitButton83"
        Me.Controls.Add(Me.SplitButton83)
        '
        'SplitButton142
        '
        Me.SplitButton142.Name = "SplitButton142"
        Me.Controls.Add(Me.SplitButton142)
        '
        'SplitButton182
        '
        Me.SplitButton182.Name = "SplitButton182"
        Me.Controls.Add(Me.SplitButton182)
        '
        'SplitButton13
        '
        Me.SplitButton13.Name = "SplitButton13"
        Me.Controls.Add(Me.SplitButton13)
        '
        'SplitButton52
        '
        Me.SplitButton52.Name = "SplitButton52"
        Me.Controls.Add(Me.SplitButton52)
        '
        'SplitButton9
        '
        Me.SplitButton9.Name = "SplitButton9"
        Me.Controls.Add(Me.SplitButton9)
        '
        'SplitButton153
        '
        Me.SplitButton153.Name = "SplitButton153"
        Me.Controls.Add(Me.SplitButton153)
        '
        'SplitButton192
        '
        Me.SplitButton192.Name = "SplitButton192"
        Me.Controls.Add(Me.SplitButton192)
        '
        'SplitButton172
        '
        Me.SplitButton172.Name = "SplitButton172"
        Me.Controls.Add(Me.SplitButton172)
        '
        'SplitButton112
        '
        Me.SplitButton112.Name = "SplitButton112"
        Me.Controls.Add(Me.SplitButton112)
        '
        'SplitButton73
        '
        Me.SplitButton73.Name = "SplitButton73"
        Me.Controls.Add(Me.SplitButton73)
        '
        'SplitButton25
        '
        Me.SplitButton25.Name = "SplitButton25"
        Me.Controls.Add(Me.SplitButton25)
        '
        'SplitButton17
        '
        Me.SplitButton17.Name = "SplitButton17"
        Me.Controls.Add(Me.SplitButton17)
        '
        'SplitButton21
        '
        Me.SplitButton21.Name = "SplitButton21"
        Me.Controls.Add(Me.SplitButton21)
        '
        'SplitButton272
        '
        Me.SplitButton272.Name = "SplitButton272"
        Me.Controls.Add(Me.SplitButton272)
        '
        'SplitButton32
        '
        Me.SplitButton32.Name = "SplitButton32"
        Me.Controls.Add(Me.SplitButton32)
        '
        'SplitButton110
        '
        Me.SplitButton110.Name = "SplitButton110"
        Me.Controls.Add(Me.SplitButton110)
        '
        'SplitButton23
        '
        Me.SplitButton23.Name = "SplitButton23"
        Me.Controls.Add(Me.SplitButton23)
        '
        'SplitButton19
        '
        Me.SplitButton19.Name = "SplitButton19"
        Me.Controls.Add(Me.SplitButton19)
        '
        'SplitButton11
        '
        Me.SplitButton11.Name = "SplitButton11"
        Me.Controls.Add(Me.SplitButton11)
        '
        'SplitButton53
        '
        Me.SplitButton53.Name = "SplitButton53"
        Me.Controls.Add(Me.SplitButton53)
        '
        'SplitButton82
        '
        Me.SplitButton82.Name = "SplitButton82"
        Me.Controls.Add(Me.SplitButton82)
        '
        'SplitButton133
        '
        Me.SplitButton133.Name = "SplitButton133"
        Me.Controls.Add(Me.SplitButton133)
        '
        'SplitButton43
        '
        Me.SplitButton43.Name = "SplitButton43"
        Me.Controls.Add(Me.SplitButton43)
        '
        'SplitButton3
        '
        Me.SplitButton3.Name = "SplitButton3"
        Me.Controls.Add(Me.SplitButton3)
        '
        'SplitButton211
        '
        Me.SplitButton211.Name = "SplitButton211"
        Me.Controls.Add(Me.SplitButton211)
        '
        'SplitButton18
        '
        Me.SplitButton18.Name = "SplitButton18"
        Me.Controls.Add(Me.SplitButton18)
        '
        'ActionButton15
        '
        Me.ActionButton15.Name = "ActionButton15"
        Me.Controls.Add(Me.ActionButton15)
        '
        'ActionButton07
        '
        Me.ActionButton07.Name = "ActionButton07"
        Me.Controls.Add(Me.ActionButton07)
        '
        'ActionButton11
        '
        Me.ActionButton11.Name = "ActionButton11"
        Me.Controls.Add(Me.ActionButton11)
        '
        'ActionButton17
        '
        Me.ActionButton17.Name = "ActionButton17"
        Me.Controls.Add(Me.ActionButton17)
        '
        'ActionButton21
        '
        Me.ActionButton21.Name = "ActionButton21"
        Me.Controls.Add(Me.ActionButton21)
        '
        'ActionButton19
        '
        Me.ActionButton19.Name = "ActionButton19"
        Me.Controls.Add(Me.ActionButton19)
        '
        'ActionButton13
        '
        Me.ActionButton13.Name = "ActionButton13"
        Me.Controls.Add(Me.ActionButton13)
        '
        'ActionButton09
        '
        Me.ActionButton09.Name = "ActionButton09"
        Me.Controls.Add(Me.ActionButton09)
        '
        'ActionButton06
        '
        Me.ActionButton06.Name = "ActionButton06"
        Me.Controls.Add(Me.ActionButton06)
        '
        'ActionButton05
        '
        Me.ActionButton05.Name = "ActionButton05"
        Me.Controls.Add(Me.ActionButton05)
        '
        'ActionButton04
        '
        Me.ActionButton04.Name = "ActionButton04"
        Me.Controls.Add(Me.ActionButton04)
        '
        'ActionButton03
        '
        Me.ActionButton03.Name = "ActionButton03"
        Me.Controls.Add(Me.ActionButton03)
        '
        'SplitButton252
        '
        Me.SplitButton252.Name = "SplitButton252"
        Me.Controls.Add(Me.SplitButton252)
        '
        'SplitButton184
        '
        Me.SplitButton184.Name = "SplitButton184"
        Me.Controls.Add(Me.SplitButton184)
        '
        'SplitButton212
        '
        Me.SplitButton212.Name = "SplitButton212"
        Me.Controls.Add(Me.SplitButton212)
        '
        'SplitButton27
        '
        Me.SplitButton27.Name = "SplitButton27"
        Me.Controls.Add(Me.SplitButton27)
        '
        'ActionButton01
        '
        Me.ActionButton01.Name = "ActionButton01"
        Me.Controls.Add(Me.ActionButton01)
        '
        'SplitButton29
        '
        Me.SplitButton29.Name = "SplitButton29"
        Me.Controls.Add(Me.SplitButton29)
        '
        'SplitButton232
        '
        Me.SplitButton232.Name = "SplitButton232"
        Me.Controls.Add(Me.SplitButton232)
        '
        'SplitButton193
        '
        Me.SplitButton193.Name = "SplitButton193"
        Me.Controls.Add(Me.SplitButton193)
        '
        'SplitButton8
        '
        Me.SplitButton8.Name = "SplitButton8"
        Me.Controls.Add(Me.SplitButton8)
        '
        'SplitButton63
        '
        Me.SplitButton63.Name = "SplitButton63"
        Me.Controls.Add(Me.SplitButton63)
        '
        'SplitButton
        '
        Me.SplitButton.Name = "SplitButton"
        Me.Controls.Add(Me.SplitButton)
        '
        'SymbolFormatFrm
        '
        Me.Name = "SymbolFormatFrm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
