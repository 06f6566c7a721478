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
        Me.ContentPanel = New System.Windows.Forms.Panel()
        Me.PrimaryButton = New System.Windows.Forms.Button()
        Me.SecondaryButton = New System.Windows.Forms.Button()
        Me.SplitButton01 = New RenlevoControls.SplitButton()
        Me.SplitButton02 = New RenlevoControls.SplitButton()
        Me.SplitButton03 = New RenlevoControls.SplitButton()
        Me.Label01 = New System.Windows.Forms.Label()
        Me.SplitButton04 = New RenlevoControls.SplitButton()
        Me.Label02 = New System.Windows.Forms.Label()
        Me.SplitButton05 = New RenlevoControls.SplitButton()
        Me.Label03 = New System.Windows.Forms.Label()
        Me.Label04 = New System.Windows.Forms.Label()
        Me.Label05 = New System.Windows.Forms.Label()
        Me.Label06 = New System.Windows.Forms.Label()
        Me.SplitButton06 = New RenlevoControls.SplitButton()
        Me.SplitButton07 = New RenlevoControls.SplitButton()
        Me.SplitButton08 = New RenlevoControls.SplitButton()
        Me.SplitButton09 = New RenlevoControls.SplitButton()
        Me.SplitButton10 = New RenlevoControls.SplitButton()
        Me.SplitButton11 = New RenlevoControls.SplitButton()
        Me.SplitButton12 = New RenlevoControls.SplitButton()
        Me.SplitButton13 = New RenlevoControls.SplitButton()
        Me.Label07 = New System.Windows.Forms.Label()
        Me.SplitButton14 = New RenlevoControls.SplitButton()
        Me.Label08 = New System.Windows.Forms.Label()
        Me.SplitButton15 = New RenlevoControls.SplitButton()
        Me.Label09 = New System.Windows.Forms.Label()
        Me.SplitButton16 = New RenlevoControls.SplitButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.SplitButton17 = New RenlevoControls.SplitButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.SplitButton18 = New RenlevoControls.SplitButton()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.SplitButton19 = New RenlevoControls.SplitButton()
        Me.SplitButton20 = New RenlevoControls.SplitButton()
        Me.Label17 = New System.Windows.Forms.Label()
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
        Me.FormLabel00 = New System.Windows.Forms.Label()
        Me.FormLabel01 = New System.Windows.Forms.Label()
        Me.FormLabel02 = New System.Windows.Forms.Label()
        Me.FormButton01 = New RenlevoControls.SplitButton()
        Me.FormLabel03 = New System.Windows.Forms.Label()
        Me.FormButton02 = New RenlevoControls.SplitButton()
        Me.FormLabel04 = New System.Windows.Forms.Label()
        Me.FormButton03 = New RenlevoControls.SplitButton()
        Me.FormLabel05 = New System.Windows.Forms.Label()
        Me.FormButton04 = New RenlevoControls.SplitButton()
        Me.FormLabel06 = New System.Windows.Forms.Label()
        Me.FormLabel07 = New System.Windows.Forms.Label()
        Me.FormLabel08 = New System.Windows.Forms.Label()
        Me.FormLabel09 = New System.Windows.Forms.Label()
        Me.FormLabel10 = New System.Windows.Forms.Label()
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
        Me.FormLabel11 = New System.Windows.Forms.Label()
        Me.FormLabel12 = New System.Windows.Forms.Label()
        Me.FormLabel13 = New System.Windows.Forms.Label()
        Me.FormLabel14 = New System.Windows.Forms.Label()
        Me.FormLabel15 = New System.Windows.Forms.Label()
        Me.FormLabel16 = New System.Windows.Forms.Label()
        Me.FormLabel17 = New System.Windows.Forms.Label()
        Me.FormLabel18 = New System.Windows.Forms.Label()
        Me.FormLabel19 = New System.Windows.Forms.Label()
        Me.FormLabel20 = New System.Windows.Forms.Label()
        Me.FormLabel21 = New System.Windows.Forms.Label()
        Me.FormLabel22 = New System.Windows.Forms.Label()
        Me.FormLabel23 = New System.Windows.Forms.Label()
        Me.FormLabel24 = New System.Windows.Forms.Label()
        Me.FormLabel25 = New System.Windows.Forms.Label()
        Me.FormLabel26 = New System.Windows.Forms.Label()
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
        Me.PanelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.PanelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Btn_Line0 = New RenlevoControls.SplitButton()
        Me.Btn_Line1 = New RenlevoControls.SplitButton()
        Me.Btn_Line17 = New RenlevoControls.SplitButton()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Btn_Line6 = New RenlevoControls.SplitButton()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.Btn_Line12 = New RenlevoControls.SplitButton()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Btn_Line100 = New RenlevoControls.SplitButton()
        Me.Btn_Line11 = New RenlevoControls.SplitButton()
        Me.Btn_Line99 = New RenlevoControls.SplitButton()
        Me.Btn_Line7 = New RenlevoControls.SplitButton()
        Me.Btn_Line98 = New RenlevoControls.SplitButton()
        Me.Btn_Line18 = New RenlevoControls.SplitButton()
        Me.Btn_Line97 = New RenlevoControls.SplitButton()
        Me.Btn_Line16 = New RenlevoControls.SplitButton()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Btn_Line5 = New RenlevoControls.SplitButton()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.Btn_Line2 = New RenlevoControls.SplitButton()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.Btn_Line13 = New RenlevoControls.SplitButton()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.Btn_Line10 = New RenlevoControls.SplitButton()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Btn_Line8 = New RenlevoControls.SplitButton()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Btn_Line19 = New RenlevoControls.SplitButton()
        Me.Btn_Line90 = New RenlevoControls.SplitButton()
        Me.Btn_Line96 = New RenlevoControls.SplitButton()
        Me.Btn_Line15 = New RenlevoControls.SplitButton()
        Me.Btn_Line91 = New RenlevoControls.SplitButton()
        Me.Btn_Line20 = New RenlevoControls.SplitButton()
        Me.Btn_Line95 = New RenlevoControls.SplitButton()
        Me.Btn_Line4 = New RenlevoControls.SplitButton()
        Me.Btn_Line89 = New RenlevoControls.SplitButton()
        Me.Btn_Line3 = New RenlevoControls.SplitButton()
        Me.Btn_Line92 = New RenlevoControls.SplitButton()
        Me.Btn_Line14 = New RenlevoControls.SplitButton()
        Me.Btn_Line94 = New RenlevoControls.SplitButton()
        Me.Btn_Line93 = New RenlevoControls.SplitButton()
        Me.Btn_Line9 = New RenlevoControls.SplitButton()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.Btn_Line88 = New RenlevoControls.SplitButton()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.Btn_Line87 = New RenlevoControls.SplitButton()
        Me.Btn_Line86 = New RenlevoControls.SplitButton()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.Btn_Line85 = New RenlevoControls.SplitButton()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.Btn_Line78 = New RenlevoControls.SplitButton()
        Me.Btn_Line25 = New RenlevoControls.SplitButton()
        Me.Btn_Line84 = New RenlevoControls.SplitButton()
        Me.Btn_Line26 = New RenlevoControls.SplitButton()
        Me.Btn_Line79 = New RenlevoControls.SplitButton()
        Me.Btn_Line24 = New RenlevoControls.SplitButton()
        Me.Btn_Line83 = New RenlevoControls.SplitButton()
        Me.Btn_Line21 = New RenlevoControls.SplitButton()
        Me.Btn_Line77 = New RenlevoControls.SplitButton()
        Me.Btn_Line27 = New RenlevoControls.SplitButton()
        Me.Btn_Line80 = New RenlevoControls.SplitButton()
        Me.Btn_Line23 = New RenlevoControls.SplitButton()
        Me.Btn_Line82 = New RenlevoControls.SplitButton()
        Me.Btn_Line28 = New RenlevoControls.SplitButton()
        Me.Btn_Line81 = New RenlevoControls.SplitButton()
        Me.Btn_Line22 = New RenlevoControls.SplitButton()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Btn_Line76 = New RenlevoControls.SplitButton()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Btn_Line75 = New RenlevoControls.SplitButton()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Btn_Line74 = New RenlevoControls.SplitButton()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.Btn_Line73 = New RenlevoControls.SplitButton()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Btn_Line70 = New RenlevoControls.SplitButton()
        Me.Btn_Line33 = New RenlevoControls.SplitButton()
        Me.Btn_Line34 = New RenlevoControls.SplitButton()
        Me.Btn_Line71 = New RenlevoControls.SplitButton()
        Me.Btn_Line32 = New RenlevoControls.SplitButton()
        Me.Btn_Line29 = New RenlevoControls.SplitButton()
        Me.Btn_Line69 = New RenlevoControls.SplitButton()
        Me.Btn_Line35 = New RenlevoControls.SplitButton()
        Me.Btn_Line72 = New RenlevoControls.SplitButton()
        Me.Btn_Line31 = New RenlevoControls.SplitButton()
        Me.Btn_Line36 = New RenlevoControls.SplitButton()
        Me.Btn_Line30 = New RenlevoControls.SplitButton()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Btn_Line62 = New RenlevoControls.SplitButton()
        Me.Btn_Line37 = New RenlevoControls.SplitButton()
        Me.Btn_Line68 = New RenlevoControls.SplitButton()
        Me.Btn_Line41 = New RenlevoControls.SplitButton()
        Me.Btn_Line63 = New RenlevoControls.SplitButton()
        Me.Btn_Line42 = New RenlevoControls.SplitButton()
        Me.Btn_Line67 = New RenlevoControls.SplitButton()
        Me.Btn_Line40 = New RenlevoControls.SplitButton()
        Me.Btn_Line61 = New RenlevoControls.SplitButton()
        Me.Btn_Line43 = New RenlevoControls.SplitButton()
        Me.Btn_Line64 = New RenlevoControls.SplitButton()
        Me.Btn_Line39 = New RenlevoControls.SplitButton()
        Me.Btn_Line66 = New RenlevoControls.SplitButton()
        Me.Btn_Line44 = New RenlevoControls.SplitButton()
        Me.Btn_Line65 = New RenlevoControls.SplitButton()
        Me.Btn_Line38 = New RenlevoControls.SplitButton()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.Btn_Line54 = New RenlevoControls.SplitButton()
        Me.Btn_Line49 = New RenlevoControls.SplitButton()
        Me.Btn_Line60 = New RenlevoControls.SplitButton()
        Me.Btn_Line50 = New RenlevoControls.SplitButton()
        Me.Btn_Line55 = New RenlevoControls.SplitButton()
        Me.Btn_Line48 = New RenlevoControls.SplitButton()
        Me.Btn_Line59 = New RenlevoControls.SplitButton()
        Me.Btn_Line45 = New RenlevoControls.SplitButton()
        Me.Btn_Line53 = New RenlevoControls.SplitButton()
        Me.Btn_Line51 = New RenlevoControls.SplitButton()
        Me.Btn_Line56 = New RenlevoControls.SplitButton()
        Me.Btn_Line47 = New RenlevoControls.SplitButton()
        Me.Btn_Line58 = New RenlevoControls.SplitButton()
        Me.Btn_Line52 = New RenlevoControls.SplitButton()
        Me.Btn_Line57 = New RenlevoControls.SplitButton()
        Me.Btn_Line46 = New RenlevoControls.SplitButton()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer()
        Me.HeadingUnderline1 = New RenlevoControls.HeadingUnderline()
        Me.TabControlNC1 = New RenlevoControls.TabControlNC()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PanelNC2 = New RenlevoControls.PanelNC()
        Me.PanelNC3 = New RenlevoControls.PanelNC()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PanelNC4 = New RenlevoControls.PanelNC()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.PanelNC5 = New RenlevoControls.PanelNC()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.PanelNC6 = New RenlevoControls.PanelNC()
        Me.PanelNC7 = New RenlevoControls.PanelNC()
        Me.Panel_SingleLineFormat = New RenlevoControls.PanelNC()
        Me.Panel_MultipleLineFormat = New RenlevoControls.PanelNC()
        Me.HeadingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.PanelNC10 = New RenlevoControls.PanelNC()
        Me.PanelNC11 = New RenlevoControls.PanelNC()
        Me.Spin_AddEnd = New RenlevoControls.SpinBoxNC()
        Me.LabelNC10 = New RenlevoControls.LabelNC()
        Me.Spin_AddStart = New RenlevoControls.SpinBoxNC()
        Me.LabelNC8 = New RenlevoControls.LabelNC()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.PanelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.PanelNC17 = New RenlevoControls.PanelNC()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.LabelNC1 = New RenlevoControls.LabelNC()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.Radio_MultipleLines = New RenlevoControls.RadioButtonNC()
        Me.Radio_SingleLine = New RenlevoControls.RadioButtonNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.Btn_ChangeAll = New RenlevoControls.ButtonNC()
        Me.Radio_SingleStyleWGroupFills = New RenlevoControls.RadioButtonNC()
        Me.Panel_SingleStyleWGroupFills = New RenlevoControls.PanelNC()
        Me.LabelNC2 = New RenlevoControls.LabelNC()
        Me.Btn_Line101 = New RenlevoControls.SplitButton()
        Me.HeadingUnderline4 = New RenlevoControls.HeadingUnderline()
        Me.PanelMenuStrip = New RenlevoControls.PanelNC()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Menu_File = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_ResetLinesDefaults = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_LoadLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_SaveLines = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Menu_LoadFills = New System.Windows.Forms.ToolStripMenuItem()
        Me.Menu_SaveFills = New System.Windows.Forms.ToolStripMenuItem()
        Me.Btn_CopyToDefaults = New RenlevoControls.ButtonNC()
        Me.Menu_LoadFactory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReserveSplitButton = New RenlevoControls.SplitButton()
        Me.FirstSplitButton = New RenlevoControls.SplitButton()
        Me.SecondSplitButton = New RenlevoControls.SplitButton()
        Me.ThirdSplitButton = New RenlevoControls.SplitButton()
        Me.FourthSplitButton = New RenlevoControls.SplitButton()
        Me.FirstLabel = New System.Windows.Forms.Label()
        Me.SecondLabel = New System.Windows.Forms.Label()
        Me.ThirdLabel = New System.Windows.Forms.Label()
        Me.FourthLabel = New System.Windows.Forms.Label()
        Me.FifthLabel = New System.Windows.Forms.Label()
        Me.SixthLabel = New System.Windows.Forms.Label()
        Me.SeventhLabel = New System.Windows.Forms.Label()
        Me.EighthLabel = New System.Windows.Forms.Label()
        Me.NinthLabel = New System.Windows.Forms.Label()
        Me.TenthLabel = New System.Windows.Forms.Label()
        Me.EleventhLabel = New System.Windows.Forms.Label()
        Me.TwelfthLabel = New System.Windows.Forms.Label()
        Me.ThirteenthLabel = New System.Windows.Forms.Label()
        Me.FourteenthLabel = New System.Windows.Forms.Label()
        Me.FifteenthLabel = New System.Windows.Forms.Label()
        Me.SixteenthLabel = New System.Windows.Forms.Label()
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
        Me.SeventeenthLabel = New System.Windows.Forms.Label()
        Me.EighteenthLabel = New System.Windows.Forms.Label()
        Me.NineteenthLabel = New System.Windows.Forms.Label()
        Me.TwentiethLabel = New System.Windows.Forms.Label()
        Me.TwentyFirstLabel = New System.Windows.Forms.Label()
        Me.TwentySecondLabel = New System.Windows.Forms.Label()
        Me.TwentyThirdLabel = New System.Windows.Forms.Label()
        Me.TwentyFourthLabel = New System.Windows.Forms.Label()
        Me.RefreshTimer = New System.Windows.Forms.Timer()
        Me.HeadingUnderlineControl = New RenlevoControls.HeadingUnderline()
        Me.MainTabControl = New RenlevoControls.TabControlNC()
        Me.FirstTabPage = New System.Windows.Forms.TabPage()
        Me.SecondTabPage = New System.Windows.Forms.TabPage()
        Me.FirstPanel = New RenlevoControls.PanelNC()
        Me.SecondPanel = New RenlevoControls.PanelNC()
        Me.ThirdTabPage = New System.Windows.Forms.TabPage()
        Me.ThirdPanel = New RenlevoControls.PanelNC()
        Me.PanelMultipleLineFormat = New RenlevoControls.PanelNC()
        Me.PanelSingleStyleWGroupFills = New RenlevoControls.PanelNC()
        Me.PanelSingleLineFormat = New RenlevoControls.PanelNC()
        Me.RadioSingleStyleWGroupFills = New RenlevoControls.RadioButtonNC()
        Me.RadioMultipleLines = New RenlevoControls.RadioButtonNC()
        Me.RadioSingleLine = New RenlevoControls.RadioButtonNC()
        Me.SpinAddStart = New RenlevoControls.SpinBoxNC()
        Me.SpinAddEnd = New RenlevoControls.SpinBoxNC()
        Me.ButtonCopyToDefaults = New RenlevoControls.ButtonNC()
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
        Me.Controls.Add(Me.PanelFormBack)
        '
        'PanelBlueBorder
        '
        Me.PanelBlueBorder.Name = "PanelBlueBorder"
        Me.Controls.Add(Me.PanelBlueBorder)
        '
        'ContentPanel
        '
        Me.ContentPanel.Name = "ContentPanel"
        Me.Controls.Add(Me.ContentPanel)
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
        'SplitButton01
        '
        Me.SplitButton01.Name = "SplitButton01"
        Me.Controls.Add(Me.SplitButton01)
        '
        'SplitButton02
        '
        Me.SplitButton02.Name = "SplitButton02"
        Me.Controls.Add(Me.SplitButton02)
        '
        'SplitButton03
        '
        Me.SplitButton03.Name = "SplitButton03"
        Me.Controls.Add(Me.SplitButton03)
        '
        'Label01
        '
        Me.Label01.Name = "Label01"
        Me.Controls.Add(Me.Label01)
        '
        'SplitButton04
        '
        Me.SplitButton04.Name = "SplitButton04"
        Me.Controls.Add(Me.SplitButton04)
        '
        'Label02
        '
        Me.Label02.Name = "Label02"
        Me.Controls.Add(Me.Label02)
        '
        'SplitButton05
        '
        Me.SplitButton05.Name = "SplitButton05"
        Me.Controls.Add(Me.SplitButton05)
        '
        'Label03
        '
        Me.Label03.Name = "Label03"
        Me.Controls.Add(Me.Label03)
        '
        'Label04
        '
        Me.Label04.Name = "Label04"
        Me.Controls.Add(Me.Label04)
        '
        'Label05
        '
        Me.Label05.Name = "Label05"
        Me.Controls.Add(Me.Label05)
        '
        'Label06
        '
        Me.Label06.Name = "Label06"
        Me.Controls.Add(Me.Label06)
        '
        'SplitButton06
        '
        Me.SplitButton06.Name = "SplitButton06"
        Me.Controls.Add(Me.SplitButton06)
        '
        'SplitButton07
        '
        Me.SplitButton07.Name = "SplitButton07"
        Me.Controls.Add(Me.SplitButton07)
        '
        'SplitButton08
        '
        Me.SplitButton08.Name = "SplitButton08"
        Me.Controls.Add(Me.SplitButton08)
        '
        'SplitButton09
        '
        Me.SplitButton09.Name = "SplitButton09"
        Me.Controls.Add(Me.SplitButton09)
        '
        'SplitButton10
        '
        Me.SplitButton10.Name = "SplitButton10"
        Me.Controls.Add(Me.SplitButton10)
        '
        'SplitButton11
        '
        Me.SplitButton11.Name = "SplitButton11"
        Me.Controls.Add(Me.SplitButton11)
        '
        'SplitButton12
        '
        Me.SplitButton12.Name = "SplitButton12"
        Me.Controls.Add(Me.SplitButton12)
        '
        'SplitButton13
        '
        Me.SplitButton13.Name = "SplitButton13"
        Me.Controls.Add(Me.SplitButton13)
        '
        'Label07
        '
        Me.Label07.Name = "Label07"
        Me.Controls.Add(Me.Label07)
        '
        'SplitButton14
        '
        Me.SplitButton14.Name = "SplitButton14"
        Me.Controls.Add(Me.SplitButton14)
        '
        'Label08
        '
        Me.Label08.Name = "Label08"
        Me.Controls.Add(Me.Label08)
        '
        'SplitButton15
        '
        Me.SplitButton15.Name = "SplitButton15"
        Me.Controls.Add(Me.SplitButton15)
        '
        'Label09
        '
        Me.Label09.Name = "Label09"
        Me.Controls.Add(Me.Label09)
        '
        'SplitButton16
        '
        Me.SplitButton16.Name = "SplitButton16"
        Me.Controls.Add(Me.SplitButton16)
        '
        'Label10
        '
        Me.Label10.Name = "Label10"
        Me.Controls.Add(Me.Label10)
        '
        'Label11
        '
        Me.Label11.Name = "Label11"
        Me.Controls.Add(Me.Label11)
        '
        'Label12
        '
        Me.Label12.Name = "Label12"
        Me.Controls.Add(Me.Label12)
        '
        'Label13
        '
        Me.Label13.Name = "Label13"
        Me.Controls.Add(Me.Label13)
        '
        'Label14
        '
        Me.Label14.Name = "Label14"
        Me.Controls.Add(Me.Label14)
        '
        'SplitButton17
        '
        Me.SplitButton17.Name = "SplitButton17"
        Me.Controls.Add(Me.SplitButton17)
        '
        'Label15
        '
        Me.Label15.Name = "Label15"
        Me.Controls.Add(Me.Label15)
        '
        'SplitButton18
        '
        Me.SplitButton18.Name = "SplitButton18"
        Me.Controls.Add(Me.SplitButton18)
        '
        'Label16
        '
        Me.Label16.Name = "Label16"
        Me.Controls.Add(Me.Label16)
        '
        'SplitButton19
        '
        Me.SplitButton19.Name = "SplitButton19"
        Me.Controls.Add(Me.SplitButton19)
        '
        'SplitButton20
        '
        Me.SplitButton20.Name = "SplitButton20"
        Me.Controls.Add(Me.SplitButton20)
        '
        'Label17
        '
        Me.Label17.Name = "Label17"
        Me.Controls.Add(Me.Label17)
        '
        'SplitButton21
        '
        Me.SplitButton21.Name = "SplitButton21"
        Me.Controls.Add(Me.SplitButton21)
        '
        'SplitButton22
        '
        Me.SplitButton22.Name = "SplitButton22"
        Me.Controls.Add(Me.SplitButton22)
        '
        'SplitButton23
        '
        Me.SplitButton23.Name = "SplitButton23"
        Me.Controls.Add(Me.SplitButton23)
        '
        'SplitButton24
        '
        Me.SplitButton24.Name = "SplitButton24"
        Me.Controls.Add(Me.SplitButton24)
        '
        'SplitButton25
        '
        Me.SplitButton25.Name = "SplitButton25"
        Me.Controls.Add(Me.SplitButton25)
        '
        'SplitButton26
        '
        Me.SplitButton26.Name = "SplitButton26"
        Me.Controls.Add(Me.SplitButton26)
        '
        'SplitButton27
        '
        Me.SplitButton27.Name = "SplitButton27"
        Me.Controls.Add(Me.SplitButton27)
        '
        'SplitButton28
        '
        Me.SplitButton28.Name = "SplitButton28"
        Me.Controls.Add(Me.SplitButton28)
        '
        'SplitButton29
        '
        Me.SplitButton29.Name = "SplitButton29"
        Me.Controls.Add(Me.SplitButton29)
        '
        'SplitButton30
        '
        Me.SplitButton30.Name = "SplitButton30"
        Me.Controls.Add(Me.SplitButton30)
        '
        'SplitButton31
        '
        Me.SplitButton31.Name = "SplitButton31"
        Me.Controls.Add(Me.SplitButton31)
        '
        'FormLabel00
        '
        Me.FormLabel00.Name = "FormLabel00"
        Me.Controls.Add(Me.FormLabel00)
        '
        'FormLabel01
        '
        Me.FormLabel01.Name = "FormLabel01"
        Me.Controls.Add(Me.FormLabel01)
        '
        'FormLabel02
        '
        Me.FormLabel02.Name = "FormLabel02"
        Me.Controls.Add(Me.FormLabel02)
        '
        'FormButton01
        '
        Me.FormButton01.Name = "FormButton01"
        Me.Controls.Add(Me.FormButton01)
        '
        'FormLabel03
        '
        Me.FormLabel03.Name = "FormLabel03"
        Me.Controls.Add(Me.FormLabel03)
        '
        'FormButton02
        '
        Me.FormButton02.Name = "FormButton02"
        Me.Controls.Add(Me.FormButton02)
        '
        'FormLabel04
        '
        Me.FormLabel04.Name = "FormLabel04"
        Me.Controls.Add(Me.FormLabel04)
        '
        'FormButton03
        '
        Me.FormButton03.Name = "FormButton03"
        Me.Controls.Add(Me.FormButton03)
        '
        'FormLabel05
        '
        Me.FormLabel05.Name = "FormLabel05"
        Me.Controls.Add(Me.FormLabel05)
        '
        'FormButton04
        '
        Me.FormButton04.Name = "FormButton04"
        Me.Controls.Add(Me.FormButton04)
        '
        'FormLabel06
        '
        Me.FormLabel06.Name = "FormLabel06"
        Me.Controls.Add(Me.FormLabel06)
        '
        'FormLabel07
        '
        Me.FormLabel07.Name = "FormLabel07"
        Me.Controls.Add(Me.FormLabel07)
        '
        'FormLabel08
        '
        Me.FormLabel08.Name = "FormLabel08"
        Me.Controls.Add(Me.FormLabel08)
        '
        'FormLabel09
        '
        Me.FormLabel09.Name = "FormLabel09"
        Me.Controls.Add(Me.FormLabel09)
        '
        'FormLabel10
        '
        Me.FormLabel10.Name = "FormLabel10"
        Me.Controls.Add(Me.FormLabel10)
        '
        'FormButton05
        '
        Me.FormButton05.Name = "FormButton05"
        Me.Controls.Add(Me.FormButton05)
        '
        'FormButton06
        '
        Me.FormButton06.Name = "FormButton06"
        Me.Controls.Add(Me.FormButton06)
        '
        'FormButton07
        '
        Me.FormButton07.Name = "FormButton07"
        Me.Controls.Add(Me.FormButton07)
        '
        'FormButton08
        '
        Me.FormButton08.Name = "FormButton08"
        Me.Controls.Add(Me.FormButton08)
        '
        'FormButton09
        '
        Me.FormButton09.Name = "FormButton09"
        Me.Controls.Add(Me.FormButton09)
        '
        'FormButton10
        '
        Me.FormButton10.Name = "FormButton10"
        Me.Controls.Add(Me.FormButton10)
        '
        'FormButton11
        '
        Me.FormButton11.Name = "FormButton11"
        Me.Controls.Add(Me.FormButton11)
        '
        'FormButton12
        '
        Me.FormButton12.Name = "FormButton12"
        Me.Controls.Add(Me.FormButton12)
        '
        'FormButton13
        '
        Me.FormButton13.Name = "FormButton13"
        Me.Controls.Add(Me.FormButton13)
        '
        'FormButton14
        '
        Me.FormButton14.Name = "FormButton14"
        Me.Controls.Add(Me.FormButton14)
        '
        'FormButton15
        '
        Me.FormButton15.Name = "FormButton15"
        Me.Controls.Add(Me.FormButton15)
        '
        'FormButton16
        '
        Me.FormButton16.Name = "FormButton16"
        Me.Controls.Add(Me.FormButton16)
        '
        'FormLabel11
        '
        Me.FormLabel11.Name = "FormLabel11"
        Me.Controls.Add(Me.FormLabel11)
        '
        'FormLabel12
        '
        Me.FormLabel12.Name = "FormLabel12"
        Me.Controls.Add(Me.FormLabel12)
        '
        'FormLabel13
        '
        Me.FormLabel13.Name = "FormLabel13"
        Me.Controls.Add(Me.FormLabel13)
        '
        'FormLabel14
        '
        Me.FormLabel14.Name = "FormLabel14"
        Me.Controls.Add(Me.FormLabel14)
        '
        'FormLabel15
        '
        Me.FormLabel15.Name = "FormLabel15"
        Me.Controls.Add(Me.FormLabel15)
        '
        'FormLabel16
        '
        Me.FormLabel16.Name = "FormLabel16"
        Me.Controls.Add(Me.FormLabel16)
        '
        'FormLabel17
        '
        Me.FormLabel17.Name = "FormLabel17"
        Me.Controls.Add(Me.FormLabel17)
        '
        'FormLabel18
        '
        Me.FormLabel18.Name = "FormLabel18"
        Me.Controls.Add(Me.FormLabel18)
        '
        'FormLabel19
        '
        Me.FormLabel19.Name = "FormLabel19"
        Me.Controls.Add(Me.FormLabel19)
        '
        'FormLabel20
        '
        Me.FormLabel20.Name = "FormLabel20"
        Me.Controls.Add(Me.FormLabel20)
        '
        'FormLabel21
        '
        Me.FormLabel21.Name = "FormLabel21"
        Me.Controls.Add(Me.FormLabel21)
        '
        'FormLabel22
        '
        Me.FormLabel22.Name = "FormLabel22"
        Me.Controls.Add(Me.FormLabel22)
        '
        'FormLabel23
        '
        Me.FormLabel23.Name = "FormLabel23"
        Me.Controls.Add(Me.FormLabel23)
        '
        'FormLabel24
        '
        Me.FormLabel24.Name = "FormLabel24"
        Me.Controls.Add(Me.FormLabel24)
        '
        'FormLabel25
        '
        Me.FormLabel25.Name = "FormLabel25"
        Me.Controls.Add(Me.FormLabel25)
        '
        'FormLabel26
        '
        Me.FormLabel26.Name = "FormLabel26"
        Me.Controls.Add(Me.FormLabel26)
        '
        'FormButton17
        '
        Me.FormButton17.Name = "FormButton17"
        Me.Controls.Add(Me.FormButton17)
        '
        'FormButton18
        '
        Me.FormButton18.Name = "FormButton18"
        Me.Controls.Add(Me.FormButton18)
        '
        'FormButton19
        '
        Me.FormButton19.Name = "FormButton19"
        Me.Controls.Add(Me.FormButton19)
        '
        'FormButton20
        '
        Me.FormButton20.Name = "FormButton20"
        Me.Controls.Add(Me.FormButton20)
        '
        'FormButton21
        '
        Me.FormButton21.Name = "FormButton21"
        Me.Controls.Add(Me.FormButton21)
        '
        'FormButton22
        '
        Me.FormButton22.Name = "FormButton22"
        Me.Controls.Add(Me.FormButton22)
        '
        'FormButton23
        '
        Me.FormButton23.Name = "FormButton23"
        Me.Controls.Add(Me.FormButton23)
        '
        'FormButton24
        '
        Me.FormButton24.Name = "FormButton24"
        Me.Controls.Add(Me.FormButton24)
        '
        'FormButton25
        '
        Me.FormButton25.Name = "FormButton25"
        Me.Controls.Add(Me.FormButton25)
        '
        'FormButton26
        '
        Me.FormButton26.Name = "FormButton26"
        Me.Controls.Add(Me.FormButton26)
        '
        'FormButton27
        '
        Me.FormButton27.Name = "FormButton27"
        Me.Controls.Add(Me.FormButton27)
        '
        'FormButton28
        '
        Me.FormButton28.Name = "FormButton28"
        Me.Controls.Add(Me.FormButton28)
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
        'Btn_Line0
        '
        Me.Btn_Line0.Name = "Btn_Line0"
        Me.Controls.Add(Me.Btn_Line0)
        '
        'Btn_Line1
        '
        Me.Btn_Line1.Name = "Btn_Line1"
        Me.Controls.Add(Me.Btn_Line1)
        '
        'Btn_Line17
        '
        Me.Btn_Line17.Name = "Btn_Line17"
        Me.Controls.Add(Me.Btn_Line17)
        '
        'Label137
        '
        Me.Label137.Name = "Label137"
        Me.Controls.Add(Me.Label137)
        '
        'Btn_Line6
        '
        Me.Btn_Line6.Name = "Btn_Line6"
        Me.Controls.Add(Me.Btn_Line6)
        '
        'Label138
        '
        Me.Label138.Name = "Label138"
        Me.Controls.Add(Me.Label138)
        '
        'Btn_Line12
        '
        Me.Btn_Line12.Name = "Btn_Line12"
        Me.Controls.Add(Me.Btn_Line12)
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
        'Btn_Line100
        '
        Me.Btn_Line100.Name = "Btn_Line100"
        Me.Controls.Add(Me.Btn_Line100)
        '
        'Btn_Line11
        '
        Me.Btn_Line11.Name = "Btn_Line11"
        Me.Controls.Add(Me.Btn_Line11)
        '
        'Btn_Line99
        '
        Me.Btn_Line99.Name = "Btn_Line99"
        Me.Controls.Add(Me.Btn_Line99)
        '
        'Btn_Line7
        '
        Me.Btn_Line7.Name = "Btn_Line7"
        Me.Controls.Add(Me.Btn_Line7)
        '
        'Btn_Line98
        '
        Me.Btn_Line98.Name = "Btn_Line98"
        Me.Controls.Add(Me.Btn_Line98)
        '
        'Btn_Line18
        '
        Me.Btn_Line18.Name = "Btn_Line18"
        Me.Controls.Add(Me.Btn_Line18)
        '
        'Btn_Line97
        '
        Me.Btn_Line97.Name = "Btn_Line97"
        Me.Controls.Add(Me.Btn_Line97)
        '
        'Btn_Line16
        '
        Me.Btn_Line16.Name = "Btn_Line16"
        Me.Controls.Add(Me.Btn_Line16)
        '
        'Label44
        '
        Me.Label44.Name = "Label44"
        Me.Controls.Add(Me.Label44)
        '
        'Btn_Line5
        '
        Me.Btn_Line5.Name = "Btn_Line5"
        Me.Controls.Add(Me.Btn_Line5)
        '
        'Label123
        '
        Me.Label123.Name = "Label123"
        Me.Controls.Add(Me.Label123)
        '
        'Btn_Line2
        '
        Me.Btn_Line2.Name = "Btn_Line2"
        Me.Controls.Add(Me.Btn_Line2)
        '
        'Label126
        '
        Me.Label126.Name = "Label126"
        Me.Controls.Add(Me.Label126)
        '
        'Btn_Line13
        '
        Me.Btn_Line13.Name = "Btn_Line13"
        Me.Controls.Add(Me.Btn_Line13)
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
        'Btn_Line10
        '
        Me.Btn_Line10.Name = "Btn_Line10"
        Me.Controls.Add(Me.Btn_Line10)
        '
        'Label131
        '
        Me.Label131.Name = "Label131"
        Me.Controls.Add(Me.Label131)
        '
        'Btn_Line8
        '
        Me.Btn_Line8.Name = "Btn_Line8"
        Me.Controls.Add(Me.Btn_Line8)
        '
        'Label132
        '
        Me.Label132.Name = "Label132"
        Me.Controls.Add(Me.Label132)
        '
        'Btn_Line19
        '
        Me.Btn_Line19.Name = "Btn_Line19"
        Me.Controls.Add(Me.Btn_Line19)
        '
        'Btn_Line90
        '
        Me.Btn_Line90.Name = "Btn_Line90"
        Me.Controls.Add(Me.Btn_Line90)
        '
        'Btn_Line96
        '
        Me.Btn_Line96.Name = "Btn_Line96"
        Me.Controls.Add(Me.Btn_Line96)
        '
        'Btn_Line15
        '
        Me.Btn_Line15.Name = "Btn_Line15"
        Me.Controls.Add(Me.Btn_Line15)
        '
        'Btn_Line91
        '
        Me.Btn_Line91.Name = "Btn_Line91"
        Me.Controls.Add(Me.Btn_Line91)
        '
        'Btn_Line20
        '
        Me.Btn_Line20.Name = "Btn_Line20"
        Me.Controls.Add(Me.Btn_Line20)
        '
        'Btn_Line95
        '
        Me.Btn_Line95.Name = "Btn_Line95"
        Me.Controls.Add(Me.Btn_Line95)
        '
        'Btn_Line4
        '
        Me.Btn_Line4.Name = "Btn_Line4"
        Me.Controls.Add(Me.Btn_Line4)
        '
        'Btn_Line89
        '
        Me.Btn_Line89.Name = "Btn_Line89"
        Me.Controls.Add(Me.Btn_Line89)
        '
        'Btn_Line3
        '
        Me.Btn_Line3.Name = "Btn_Line3"
        Me.Controls.Add(Me.Btn_Line3)
        '
        'Btn_Line92
        '
        Me.Btn_Line92.Name = "Btn_Line92"
        Me.Controls.Add(Me.Btn_Line92)
        '
        'Btn_Line14
        '
        Me.Btn_Line14.Name = "Btn_Line14"
        Me.Controls.Add(Me.Btn_Line14)
        '
        'Btn_Line94
        '
        Me.Btn_Line94.Name = "Btn_Line94"
        Me.Controls.Add(Me.Btn_Line94)
        '
        'Btn_Line93
        '
        Me.Btn_Line93.Name = "Btn_Line93"
        Me.Controls.Add(Me.Btn_Line93)
        '
        'Btn_Line9
        '
        Me.Btn_Line9.Name = "Btn_Line9"
        Me.Controls.Add(Me.Btn_Line9)
        '
        'Label133
        '
        Me.Label133.Name = "Label133"
        Me.Controls.Add(Me.Label133)
        '
        'Label134
        '
        Me.Label134.Name = "Label134"
        Me.Controls.Add(Me.Label134)
        '
        'Label135
        '
        Me.Label135.Name = "Label135"
        Me.Controls.Add(Me.Label135)
        '
        'Label93
        '
        Me.Label93.Name = "Label93"
        Me.Controls.Add(Me.Label93)
        '
        'Label136
        '
        Me.Label136.Name = "Label136"
        Me.Controls.Add(Me.Label136)
        '
        'Label92
        '
        Me.Label92.Name = "Label92"
        Me.Controls.Add(Me.Label92)
        '
        'Btn_Line88
        '
        Me.Btn_Line88.Name = "Btn_Line88"
        Me.Controls.Add(Me.Btn_Line88)
        '
        'Label91
        '
        Me.Label91.Name = "Label91"
        Me.Controls.Add(Me.Label91)
        '
        'Btn_Line87
        '
        Me.Btn_Line87.Name = "Btn_Line87"
        Me.Controls.Add(Me.Btn_Line87)
        '
        'Btn_Line86
        '
        Me.Btn_Line86.Name = "Btn_Line86"
        Me.Controls.Add(Me.Btn_Line86)
        '
        'Label35
        '
        Me.Label35.Name = "Label35"
        Me.Controls.Add(Me.Label35)
        '
        'Label88
        '
        Me.Label88.Name = "Label88"
        Me.Controls.Add(Me.Label88)
        '
        'Btn_Line85
        '
        Me.Btn_Line85.Name = "Btn_Line85"
        Me.Controls.Add(Me.Btn_Line85)
        '
        'Label89
        '
        Me.Label89.Name = "Label89"
        Me.Controls.Add(Me.Label89)
        '
        'Label90
        '
        Me.Label90.Name = "Label90"
        Me.Controls.Add(Me.Label90)
        '
        'Label94
        '
        Me.Label94.Name = "Label94"
        Me.Controls.Add(Me.Label94)
        '
        'Label95
        '
        Me.Label95.Name = "Label95"
        Me.Controls.Add(Me.Label95)
        '
        'Label39
        '
        Me.Label39.Name = "Label39"
        Me.Controls.Add(Me.Label39)
        '
        'Label96
        '
        Me.Label96.Name = "Label96"
        Me.Controls.Add(Me.Label96)
        '
        'Label38
        '
        Me.Label38.Name = "Label38"
        Me.Controls.Add(Me.Label38)
        '
        'Label97
        '
        Me.Label97.Name = "Label97"
        Me.Controls.Add(Me.Label97)
        '
        'Label34
        '
        Me.Label34.Name = "Label34"
        Me.Controls.Add(Me.Label34)
        '
        'Label98
        '
        Me.Label98.Name = "Label98"
        Me.Controls.Add(Me.Label98)
        '
        'Btn_Line78
        '
        Me.Btn_Line78.Name = "Btn_Line78"
        Me.Controls.Add(Me.Btn_Line78)
        '
        'Btn_Line25
        '
        Me.Btn_Line25.Name = "Btn_Line25"
        Me.Controls.Add(Me.Btn_Line25)
        '
        'Btn_Line84
        '
        Me.Btn_Line84.Name = "Btn_Line84"
        Me.Controls.Add(Me.Btn_Line84)
        '
        'Btn_Line26
        '
        Me.Btn_Line26.Name = "Btn_Line26"
        Me.Controls.Add(Me.Btn_Line26)
        '
        'Btn_Line79
        '
        Me.Btn_Line79.Name = "Btn_Line79"
        Me.Controls.Add(Me.Btn_Line79)
        '
        'Btn_Line24
        '
        Me.Btn_Line24.Name = "Btn_Line24"
        Me.Controls.Add(Me.Btn_Line24)
        '
        'Btn_Line83
        '
        Me.Btn_Line83.Name = "Btn_Line83"
        Me.Controls.Add(Me.Btn_Line83)
        '
        'Btn_Line21
        '
        Me.Btn_Line21.Name = "Btn_Line21"
        Me.Controls.Add(Me.Btn_Line21)
        '
        'Btn_Line77
        '
        Me.Btn_Line77.Name = "Btn_Line77"
        Me.Controls.Add(Me.Btn_Line77)
        '
        'Btn_Line27
        '
        Me.Btn_Line27.Name = "Btn_Line27"
        Me.Controls.Add(Me.Btn_Line27)
        '
        'Btn_Line80
        '
        Me.Btn_Line80.Name = "Btn_Line80"
        Me.Controls.Add(Me.Btn_Line80)
        '
        'Btn_Line23
        '
        Me.Btn_Line23.Name = "Btn_Line23"
        Me.Controls.Add(Me.Btn_Line23)
        '
        'Btn_Line82
        '
        Me.Btn_Line82.Name = "Btn_Line82"
        Me.Controls.Add(Me.Btn_Line82)
        '
        'Btn_Line28
        '
        Me.Btn_Line28.Name = "Btn_Line28"
        Me.Controls.Add(Me.Btn_Line28)
        '
        'Btn_Line81
        '
        Me.Btn_Line81.Name = "Btn_Line81"
        Me.Controls.Add(Me.Btn_Line81)
        '
        'Btn_Line22
        '
        Me.Btn_Line22.Name = "Btn_Line22"
        Me.Controls.Add(Me.Btn_Line22)
        '
        'Label99
        '
        Me.Label99.Name = "Label99"
        Me.Controls.Add(Me.Label99)
        '
        'Label54
        '
        Me.Label54.Name = "Label54"
        Me.Controls.Add(Me.Label54)
        '
        'Label100
        '
        Me.Label100.Name = "Label100"
        Me.Controls.Add(Me.Label100)
        '
        'Label53
        '
        Me.Label53.Name = "Label53"
        Me.Controls.Add(Me.Label53)
        '
        'Label101
        '
        Me.Label101.Name = "Label101"
        Me.Controls.Add(Me.Label101)
        '
        'Label52
        '
        Me.Label52.Name = "Label52"
        Me.Controls.Add(Me.Label52)
        '
        'Label102
        '
        Me.Label102.Name = "Label102"
        Me.Controls.Add(Me.Label102)
        '
        'Label49
        '
        Me.Label49.Name = "Label49"
        Me.Controls.Add(Me.Label49)
        '
        'Btn_Line76
        '
        Me.Btn_Line76.Name = "Btn_Line76"
        Me.Controls.Add(Me.Btn_Line76)
        '
        'Label103
        '
        Me.Label103.Name = "Label103"
        Me.Controls.Add(Me.Label103)
        '
        'Btn_Line75
        '
        Me.Btn_Line75.Name = "Btn_Line75"
        Me.Controls.Add(Me.Btn_Line75)
        '
        'Label48
        '
        Me.Label48.Name = "Label48"
        Me.Controls.Add(Me.Label48)
        '
        'Btn_Line74
        '
        Me.Btn_Line74.Name = "Btn_Line74"
        Me.Controls.Add(Me.Btn_Line74)
        '
        'Label105
        '
        Me.Label105.Name = "Label105"
        Me.Controls.Add(Me.Label105)
        '
        'Btn_Line73
        '
        Me.Btn_Line73.Name = "Btn_Line73"
        Me.Controls.Add(Me.Btn_Line73)
        '
        'Label46
        '
        Me.Label46.Name = "Label46"
        Me.Controls.Add(Me.Label46)
        '
        'Label106
        '
        Me.Label106.Name = "Label106"
        Me.Controls.Add(Me.Label106)
        '
        'Label40
        '
        Me.Label40.Name = "Label40"
        Me.Controls.Add(Me.Label40)
        '
        'Label110
        '
        Me.Label110.Name = "Label110"
        Me.Controls.Add(Me.Label110)
        '
        'Btn_Line70
        '
        Me.Btn_Line70.Name = "Btn_Line70"
        Me.Controls.Add(Me.Btn_Line70)
        '
        'Btn_Line33
        '
        Me.Btn_Line33.Name = "Btn_Line33"
        Me.Controls.Add(Me.Btn_Line33)
        '
        'Btn_Line34
        '
        Me.Btn_Line34.Name = "Btn_Line34"
        Me.Controls.Add(Me.Btn_Line34)
        '
        'Btn_Line71
        '
        Me.Btn_Line71.Name = "Btn_Line71"
        Me.Controls.Add(Me.Btn_Line71)
        '
        'Btn_Line32
        '
        Me.Btn_Line32.Name = "Btn_Line32"
        Me.Controls.Add(Me.Btn_Line32)
        '
        'Btn_Line29
        '
        Me.Btn_Line29.Name = "Btn_Line29"
        Me.Controls.Add(Me.Btn_Line29)
        '
        'Btn_Line69
        '
        Me.Btn_Line69.Name = "Btn_Line69"
        Me.Controls.Add(Me.Btn_Line69)
        '
        'Btn_Line35
        '
        Me.Btn_Line35.Name = "Btn_Line35"
        Me.Controls.Add(Me.Btn_Line35)
        '
        'Btn_Line72
        '
        Me.Btn_Line72.Name = "Btn_Line72"
        Me.Controls.Add(Me.Btn_Line72)
        '
        'Btn_Line31
        '
        Me.Btn_Line31.Name = "Btn_Line31"
        Me.Controls.Add(Me.Btn_Line31)
        '
        'Btn_Line36
        '
        Me.Btn_Line36.Name = "Btn_Line36"
        Me.Controls.Add(Me.Btn_Line36)
        '
        'Btn_Line30
        '
        Me.Btn_Line30.Name = "Btn_Line30"
        Me.Controls.Add(Me.Btn_Line30)
        '
        'Label112
        '
        Me.Label112.Name = "Label112"
        Me.Controls.Add(Me.Label112)
        '
        'Label63
        '
        Me.Label63.Name = "Label63"
        Me.Controls.Add(Me.Label63)
        '
        'Label114
        '
        Me.Label114.Name = "Label114"
        Me.Controls.Add(Me.Label114)
        '
        'Label62
        '
        Me.Label62.Name = "Label62"
        Me.Controls.Add(Me.Label62)
        '
        'Label115
        '
        Me.Label115.Name = "Label115"
        Me.Controls.Add(Me.Label115)
        '
        'Label61
        '
        Me.Label61.Name = "Label61"
        Me.Controls.Add(Me.Label61)
        '
        'Label116
        '
        Me.Label116.Name = "Label116"
        Me.Controls.Add(Me.Label116)
        '
        'Label60
        '
        Me.Label60.Name = "Label60"
        Me.Controls.Add(Me.Label60)
        '
        'Label117
        '
        Me.Label117.Name = "Label117"
        Me.Controls.Add(Me.Label117)
        '
        'Label59
        '
        Me.Label59.Name = "Label59"
        Me.Controls.Add(Me.Label59)
        '
        'Label119
        '
        Me.Label119.Name = "Label119"
        Me.Controls.Add(Me.Label119)
        '
        'Label58
        '
        Me.Label58.Name = "Label58"
        Me.Controls.Add(Me.Label58)
        '
        'Label120
        '
        Me.Label120.Name = "Label120"
        Me.Controls.Add(Me.Label120)
        '
        'Label57
        '
        Me.Label57.Name = "Label57"
        Me.Controls.Add(Me.Label57)
        '
        'Label121
        '
        Me.Label121.Name = "Label121"
        Me.Controls.Add(Me.Label121)
        '
        'Label55
        '
        Me.Label55.Name = "Label55"
        Me.Controls.Add(Me.Label55)
        '
        'Btn_Line62
        '
        Me.Btn_Line62.Name = "Btn_Line62"
        Me.Controls.Add(Me.Btn_Line62)
        '
        'Btn_Line37
        '
        Me.Btn_Line37.Name = "Btn_Line37"
        Me.Controls.Add(Me.Btn_Line37)
        '
        'Btn_Line68
        '
        Me.Btn_Line68.Name = "Btn_Line68"
        Me.Controls.Add(Me.Btn_Line68)
        '
        'Btn_Line41
        '
        Me.Btn_Line41.Name = "Btn_Line41"
        Me.Controls.Add(Me.Btn_Line41)
        '
        'Btn_Line63
        '
        Me.Btn_Line63.Name = "Btn_Line63"
        Me.Controls.Add(Me.Btn_Line63)
        '
        'Btn_Line42
        '
        Me.Btn_Line42.Name = "Btn_Line42"
        Me.Controls.Add(Me.Btn_Line42)
        '
        'Btn_Line67
        '
        Me.Btn_Line67.Name = "Btn_Line67"
        Me.Controls.Add(Me.Btn_Line67)
        '
        'Btn_Line40
        '
        Me.Btn_Line40.Name = "Btn_Line40"
        Me.Controls.Add(Me.Btn_Line40)
        '
        'Btn_Line61
        '
        Me.Btn_Line61.Name = "Btn_Line61"
        Me.Controls.Add(Me.Btn_Line61)
        '
        'Btn_Line43
        '
        Me.Btn_Line43.Name = "Btn_Line43"
        Me.Controls.Add(Me.Btn_Line43)
        '
        'Btn_Line64
        '
        Me.Btn_Line64.Name = "Btn_Line64"
        Me.Controls.Add(Me.Btn_Line64)
        '
        'Btn_Line39
        '
        Me.Btn_Line39.Name = "Btn_Line39"
        Me.Controls.Add(Me.Btn_Line39)
        '
        'Btn_Line66
        '
        Me.Btn_Line66.Name = "Btn_Line66"
        Me.Controls.Add(Me.Btn_Line66)
        '
        'Btn_Line44
        '
        Me.Btn_Line44.Name = "Btn_Line44"
        Me.Controls.Add(Me.Btn_Line44)
        '
        'Btn_Line65
        '
        Me.Btn_Line65.Name = "Btn_Line65"
        Me.Controls.Add(Me.Btn_Line65)
        '
        'Btn_Line38
        '
        Me.Btn_Line38.Name = "Btn_Line38"
        Me.Controls.Add(Me.Btn_Line38)
        '
        'Label64
        '
        Me.Label64.Name = "Label64"
        Me.Controls.Add(Me.Label64)
        '
        'Label87
        '
        Me.Label87.Name = "Label87"
        Me.Controls.Add(Me.Label87)
        '
        'Label65
        '
        Me.Label65.Name = "Label65"
        Me.Controls.Add(Me.Label65)
        '
        'Label86
        '
        Me.Label86.Name = "Label86"
        Me.Controls.Add(Me.Label86)
        '
        'Label66
        '
        Me.Label66.Name = "Label66"
        Me.Controls.Add(Me.Label66)
        '
        'Label85
        '
        Me.Label85.Name = "Label85"
        Me.Controls.Add(Me.Label85)
        '
        'Label67
        '
        Me.Label67.Name = "Label67"
        Me.Controls.Add(Me.Label67)
        '
        'Label84
        '
        Me.Label84.Name = "Label84"
        Me.Controls.Add(Me.Label84)
        '
        'Label68
        '
        Me.Label68.Name = "Label68"
        Me.Controls.Add(Me.Label68)
        '
        'Label83
        '
        Me.Label83.Name = "Label83"
        Me.Controls.Add(Me.Label83)
        '
        'Label69
        '
        Me.Label69.Name = "Label69"
        Me.Controls.Add(Me.Label69)
        '
        'Label82
        '
        Me.Label82.Name = "Label82"
        Me.Controls.Add(Me.Label82)
        '
        'Label70
        '
        Me.Label70.Name = "Label70"
        Me.Controls.Add(Me.Label70)
        '
        'Label81
        '
        Me.Label81.Name = "Label81"
        Me.Controls.Add(Me.Label81)
        '
        'Label71
        '
        Me.Label71.Name = "Label71"
        Me.Controls.Add(Me.Label71)
        '
        'Label80
        '
        Me.Label80.Name = "Label80"
        Me.Controls.Add(Me.Label80)
        '
        'Btn_Line54
        '
        Me.Btn_Line54.Name = "Btn_Line54"
        Me.Controls.Add(Me.Btn_Line54)
        '
        'Btn_Line49
        '
        Me.Btn_Line49.Name = "Btn_Line49"
        Me.Controls.Add(Me.Btn_Line49)
        '
        'Btn_Line60
        '
        Me.Btn_Line60.Name = "Btn_Line60"
        Me.Controls.Add(Me.Btn_Line60)
        '
        'Btn_Line50
        '
        Me.Btn_Line50.Name = "Btn_Line50"
        Me.Controls.Add(Me.Btn_Line50)
        '
        'Btn_Line55
        '
        Me.Btn_Line55.Name = "Btn_Line55"
        Me.Controls.Add(Me.Btn_Line55)
        '
        'Btn_Line48
        '
        Me.Btn_Line48.Name = "Btn_Line48"
        Me.Controls.Add(Me.Btn_Line48)
        '
        'Btn_Line59
        '
        Me.Btn_Line59.Name = "Btn_Line59"
        Me.Controls.Add(Me.Btn_Line59)
        '
        'Btn_Line45
        '
        Me.Btn_Line45.Name = "Btn_Line45"
        Me.Controls.Add(Me.Btn_Line45)
        '
        'Btn_Line53
        '
        Me.Btn_Line53.Name = "Btn_Line53"
        Me.Controls.Add(Me.Btn_Line53)
        '
        'Btn_Line51
        '
        Me.Btn_Line51.Name = "Btn_Line51"
        Me.Controls.Add(Me.Btn_Line51)
        '
        'Btn_Line56
        '
        Me.Btn_Line56.Name = "Btn_Line56"
        Me.Controls.Add(Me.Btn_Line56)
        '
        'Btn_Line47
        '
        Me.Btn_Line47.Name = "Btn_Line47"
        Me.Controls.Add(Me.Btn_Line47)
        '
        'Btn_Line58
        '
        Me.Btn_Line58.Name = "Btn_Line58"
        Me.Controls.Add(Me.Btn_Line58)
        '
        'Btn_Line52
        '
        Me.Btn_Line52.Name = "Btn_Line52"
        Me.Controls.Add(Me.Btn_Line52)
        '
        'Btn_Line57
        '
        Me.Btn_Line57.Name = "Btn_Line57"
        Me.Controls.Add(Me.Btn_Line57)
        '
        'Btn_Line46
        '
        Me.Btn_Line46.Name = "Btn_Line46"
        Me.Controls.Add(Me.Btn_Line46)
        '
        'Label72
        '
        Me.Label72.Name = "Label72"
        Me.Controls.Add(Me.Label72)
        '
        'Label79
        '
        Me.Label79.Name = "Label79"
        Me.Controls.Add(Me.Label79)
        '
        'Label73
        '
        Me.Label73.Name = "Label73"
        Me.Controls.Add(Me.Label73)
        '
        'Label78
        '
        Me.Label78.Name = "Label78"
        Me.Controls.Add(Me.Label78)
        '
        'Label74
        '
        Me.Label74.Name = "Label74"
        Me.Controls.Add(Me.Label74)
        '
        'Label77
        '
        Me.Label77.Name = "Label77"
        Me.Controls.Add(Me.Label77)
        '
        'Label75
        '
        Me.Label75.Name = "Label75"
        Me.Controls.Add(Me.Label75)
        '
        'Label76
        '
        Me.Label76.Name = "Label76"
        Me.Controls.Add(Me.Label76)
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
        'Label18
        '
        Me.Label18.Name = "Label18"
        Me.Controls.Add(Me.Label18)
        '
        'Label19
        '
        Me.Label19.Name = "Label19"
        Me.Controls.Add(Me.Label19)
        '
        'Label20
        '
        Me.Label20.Name = "Label20"
        Me.Controls.Add(Me.Label20)
        '
        'Label21
        '
        Me.Label21.Name = "Label21"
        Me.Controls.Add(Me.Label21)
        '
        'Label22
        '
        Me.Label22.Name = "Label22"
        Me.Controls.Add(Me.Label22)
        '
        'Label23
        '
        Me.Label23.Name = "Label23"
        Me.Controls.Add(Me.Label23)
        '
        'Label24
        '
        Me.Label24.Name = "Label24"
        Me.Controls.Add(Me.Label24)
        '
        'Label25
        '
        Me.Label25.Name = "Label25"
        Me.Controls.Add(Me.Label25)
        '
        'Label26
        '
        Me.Label26.Name = "Label26"
        Me.Controls.Add(Me.Label26)
        '
        'Label27
        '
        Me.Label27.Name = "Label27"
        Me.Controls.Add(Me.Label27)
        '
        'Label28
        '
        Me.Label28.Name = "Label28"
        Me.Controls.Add(Me.Label28)
        '
        'Label29
        '
        Me.Label29.Name = "Label29"
        Me.Controls.Add(Me.Label29)
        '
        'Label30
        '
        Me.Label30.Name = "Label30"
        Me.Controls.Add(Me.Label30)
        '
        'Label31
        '
        Me.Label31.Name = "Label31"
        Me.Controls.Add(Me.Label31)
        '
        'Label32
        '
        Me.Label32.Name = "Label32"
        Me.Controls.Add(Me.Label32)
        '
        'Label33
        '
        Me.Label33.Name = "Label33"
        Me.Controls.Add(Me.Label33)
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
        'Panel_SingleLineFormat
        '
        Me.Panel_SingleLineFormat.Name = "Panel_SingleLineFormat"
        Me.Controls.Add(Me.Panel_SingleLineFormat)
        '
        'Panel_MultipleLineFormat
        '
        Me.Panel_MultipleLineFormat.Name = "Panel_MultipleLineFormat"
        Me.Controls.Add(Me.Panel_MultipleLineFormat)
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
        'PanelNC11
        '
        Me.PanelNC11.Name = "PanelNC11"
        Me.Controls.Add(Me.PanelNC11)
        '
        'Spin_AddEnd
        '
        Me.Spin_AddEnd.Name = "Spin_AddEnd"
        Me.Controls.Add(Me.Spin_AddEnd)
        '
        'LabelNC10
        '
        Me.LabelNC10.Name = "LabelNC10"
        Me.Controls.Add(Me.LabelNC10)
        '
        'Spin_AddStart
        '
        Me.Spin_AddStart.Name = "Spin_AddStart"
        Me.Controls.Add(Me.Spin_AddStart)
        '
        'LabelNC8
        '
        Me.LabelNC8.Name = "LabelNC8"
        Me.Controls.Add(Me.LabelNC8)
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
        'LabelNC1
        '
        Me.LabelNC1.Name = "LabelNC1"
        Me.Controls.Add(Me.LabelNC1)
        '
        'PanelNC12
        '
        Me.PanelNC12.Name = "PanelNC12"
        Me.Controls.Add(Me.PanelNC12)
        '
        'Radio_MultipleLines
        '
        Me.Radio_MultipleLines.Name = "Radio_MultipleLines"
        Me.Controls.Add(Me.Radio_MultipleLines)
        '
        'Radio_SingleLine
        '
        Me.Radio_SingleLine.Name = "Radio_SingleLine"
        Me.Controls.Add(Me.Radio_SingleLine)
        '
        'HeadingUnderline2
        '
        Me.HeadingUnderline2.Name = "HeadingUnderline2"
        Me.Controls.Add(Me.HeadingUnderline2)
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
        'LabelNC2
        '
        Me.LabelNC2.Name = "LabelNC2"
        Me.Controls.Add(Me.LabelNC2)
        '
        'Btn_Line101
        '
        Me.Btn_Line101.Name = "Btn_Line101"
        Me.Controls.Add(Me.Btn_Line101)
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
        'MenuStrip1
        '
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.Controls.Add(Me.MenuStrip1)
        '
        'Menu_File
        '
        Me.MenuStrip1.Items.Add(Me.Menu_File)
        Me.Menu_File.Name = "Menu_File"
        '
        'Menu_ResetLinesDefaults
        '
        Me.MenuStrip1.Items.Add(Me.Menu_ResetLinesDefaults)
        Me.Menu_ResetLinesDefaults.Name = "Menu_ResetLinesDefaults"
        '
        'ToolStripSeparator3
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator3)
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'Menu_LoadLines
        '
        Me.MenuStrip1.Items.Add(Me.Menu_LoadLines)
        Me.Menu_LoadLines.Name = "Menu_LoadLines"
        '
        'Menu_SaveLines
        '
        Me.MenuStrip1.Items.Add(Me.Menu_SaveLines)
        Me.Menu_SaveLines.Name = "Menu_SaveLines"
        '
        'ToolStripSeparator4
        '
        Me.MenuStrip1.Items.Add(Me.ToolStripSeparator4)
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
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
        'ReserveSplitButton
        '
        Me.ReserveSplitButton.Name = "ReserveSplitButton"
        Me.Controls.Add(Me.ReserveSplitButton)
        '
        'FirstSplitButton
        '
        Me.FirstSplitButton.Name = "FirstSplitButton"
        Me.Controls.Add(Me.FirstSplitButton)
        '
        'SecondSplitButton
        '
        Me.SecondSplitButton.Name = "SecondSplitButton"
        Me.Controls.Add(Me.SecondSplitButton)
        '
        'ThirdSplitButton
        '
        Me.ThirdSplitButton.Name = "ThirdSplitButton"
        Me.Controls.Add(Me.ThirdSplitButton)
        '
        'FourthSplitButton
        '
        Me.FourthSplitButton.Name = "FourthSplitButton"
        Me.Controls.Add(Me.FourthSplitButton)
        '
        'FirstLabel
        '
        Me.FirstLabel.Name = "FirstLabel"
        Me.Controls.Add(Me.FirstLabel)
        '
        'SecondLabel
        '
        Me.SecondLabel.Name = "SecondLabel"
        Me.Controls.Add(Me.SecondLabel)
        '
        'ThirdLabel
        '
        Me.ThirdLabel.Name = "ThirdLabel"
        Me.Controls.Add(Me.ThirdLabel)
        '
        'FourthLabel
        '
        Me.FourthLabel.Name = "FourthLabel"
        Me.Controls.Add(Me.FourthLabel)
        '
        'FifthLabel
        '
        Me.FifthLabel.Name = "FifthLabel"
        Me.Controls.Add(Me.FifthLabel)
        '
        'SixthLabel
        '
        Me.SixthLabel.Name = "SixthLabel"
        Me.Controls.Add(Me.SixthLabel)
        '
        'SeventhLabel
        '
        Me.SeventhLabel.Name = "SeventhLabel"
        Me.Controls.Add(Me.SeventhLabel)
        '
        'EighthLabel
        '
        Me.EighthLabel.Name = "EighthLabel"
        Me.Controls.Add(Me.EighthLabel)
        '
        'NinthLabel
        '
        Me.NinthLabel.Name = "NinthLabel"
        Me.Controls.Add(Me.NinthLabel)
        '
        'TenthLabel
        '
        Me.TenthLabel.Name = "TenthLabel"
        Me.Controls.Add(Me.TenthLabel)
        '
        'EleventhLabel
        '
        Me.EleventhLabel.Name = "EleventhLabel"
        Me.Controls.Add(Me.EleventhLabel)
        '
        'TwelfthLabel
        '
        Me.TwelfthLabel.Name = "TwelfthLabel"
        Me.Controls.Add(Me.TwelfthLabel)
        '
        'ThirteenthLabel
        '
        Me.ThirteenthLabel.Name = "ThirteenthLabel"
        Me.Controls.Add(Me.ThirteenthLabel)
        '
        'FourteenthLabel
        '
        Me.FourteenthLabel.Name = "FourteenthLabel"
        Me.Controls.Add(Me.FourteenthLabel)
        '
        'FifteenthLabel
        '
        Me.FifteenthLabel.Name = "FifteenthLabel"
        Me.Controls.Add(Me.FifteenthLabel)
        '
        'SixteenthLabel
        '
        Me.SixteenthLabel.Name = "SixteenthLabel"
        Me.Controls.Add(Me.SixteenthLabel)
        '
        'FifthSplitButton
        '
        Me.FifthSplitButton.Name = "FifthSplitButton"
        Me.Controls.Add(Me.FifthSplitButton)
        '
        'SixthSplitButton
        '
        Me.SixthSplitButton.Name = "SixthSplitButton"
        Me.Controls.Add(Me.SixthSplitButton)
        '
        'SeventhSplitButton
        '
        Me.SeventhSplitButton.Name = "SeventhSplitButton"
        Me.Controls.Add(Me.SeventhSplitButton)
        '
        'EighthSplitButton
        '
        Me.EighthSplitButton.Name = "EighthSplitButton"
        Me.Controls.Add(Me.EighthSplitButton)
        '
        'NinthSplitButton
        '
        Me.NinthSplitButton.Name = "NinthSplitButton"
        Me.Controls.Add(Me.NinthSplitButton)
        '
        'TenthSplitButton
        '
        Me.TenthSplitButton.Name = "TenthSplitButton"
        Me.Controls.Add(Me.TenthSplitButton)
        '
        'EleventhSplitButton
        '
        Me.EleventhSplitButton.Name = "EleventhSplitButton"
        Me.Controls.Add(Me.EleventhSplitButton)
        '
        'TwelfthSplitButton
        '
        Me.TwelfthSplitButton.Name = "TwelfthSplitButton"
        Me.Controls.Add(Me.TwelfthSplitButton)
        '
        'ThirteenthSplitButton
        '
        Me.ThirteenthSplitButton.Name = "ThirteenthSplitButton"
        Me.Controls.Add(Me.ThirteenthSplitButton)
        '
        'FourteenthSplitButton
        '
        Me.FourteenthSplitButton.Name = "FourteenthSplitButton"
        Me.Controls.Add(Me.FourteenthSplitButton)
        '
        'FifteenthSplitButton
        '
        Me.FifteenthSplitButton.Name = "FifteenthSplitButton"
        Me.Controls.Add(Me.FifteenthSplitButton)
        '
        'SixteenthSplitButton
        '
        Me.SixteenthSplitButton.Name = "SixteenthSplitButton"
        Me.Controls.Add(Me.SixteenthSplitButton)
        '
        'SeventeenthSplitButton
        '
        Me.SeventeenthSplitButton.Name = "SeventeenthSplitButton"
        Me.Controls.Add(Me.SeventeenthSplitButton)
        '
        'EighteenthSplitButton
        '
        Me.EighteenthSplitButton.Name = "EighteenthSplitButton"
        Me.Controls.Add(Me.EighteenthSplitButton)
        '
        'NineteenthSplitButton
        '
        Me.NineteenthSplitButton.Name = "NineteenthSplitButton"
        Me.Controls.Add(Me.NineteenthSplitButton)
        '
        'TwentiethSplitButton
        '
        Me.TwentiethSplitButton.Name = "TwentiethSplitButton"
        Me.Controls.Add(Me.TwentiethSplitButton)
        '
        'SeventeenthLabel
        '
        Me.SeventeenthLabel.Name = "SeventeenthLabel"
        Me.Controls.Add(Me.SeventeenthLabel)
        '
        'EighteenthLabel
        '
        Me.EighteenthLabel.Name = "EighteenthLabel"
        Me.Controls.Add(Me.EighteenthLabel)
        '
        'NineteenthLabel
        '
        Me.NineteenthLabel.Name = "NineteenthLabel"
        Me.Controls.Add(Me.NineteenthLabel)
        '
        'TwentiethLabel
        '
        Me.TwentiethLabel.Name = "TwentiethLabel"
        Me.Controls.Add(Me.TwentiethLabel)
        '
        'TwentyFirstLabel
        '
        Me.TwentyFirstLabel.Name = "TwentyFirstLabel"
        Me.Controls.Add(Me.TwentyFirstLabel)
        '
        'TwentySecondLabel
        '
        Me.TwentySecondLabel.Name = "TwentySecondLabel"
        Me.Controls.Add(Me.TwentySecondLabel)
        '
        'TwentyThirdLabel
        '
        Me.TwentyThirdLabel.Name = "TwentyThirdLabel"
        Me.Controls.Add(Me.TwentyThirdLabel)
        '
        'TwentyFourthLabel
        '
        Me.TwentyFourthLabel.Name = "TwentyFourthLabel"
        Me.Controls.Add(Me.TwentyFourthLabel)
        '
        'RefreshTimer
        '
        'HeadingUnderlineControl
        '
        Me.HeadingUnderlineControl.Name = "HeadingUnderlineControl"
        Me.Controls.Add(Me.HeadingUnderlineControl)
        '
        'MainTabControl
        '
        Me.MainTabControl.Name = "MainTabControl"
        Me.Controls.Add(Me.MainTabControl)
        '
        'FirstTabPage
        '
        Me.FirstTabPage.Name = "FirstTabPage"
        Me.TabControlNC1.Controls.Add(Me.FirstTabPage)
        '
        'SecondTabPage
        '
        Me.SecondTabPage.Name = "SecondTabPage"
        Me.TabControlNC1.Controls.Add(Me.SecondTabPage)
        '
        'FirstPanel
        '
        Me.FirstPanel.Name = "FirstPanel"
        Me.Controls.Add(Me.FirstPanel)
        '
        'SecondPanel
        '
        Me.SecondPanel.Name = "SecondPanel"
        Me.Controls.Add(Me.SecondPanel)
        '
        'ThirdTabPage
        '
        Me.ThirdTabPage.Name = "ThirdTabPage"
        Me.TabControlNC1.Controls.Add(Me.ThirdTabPage)
        '
        'ThirdPanel
        '
        Me.ThirdPanel.Name = "ThirdPanel"
        Me.Controls.Add(Me.ThirdPanel)
        '
        'PanelMultipleLineFormat
        '
        Me.PanelMultipleLineFormat.Name = "PanelMultipleLineFormat"
        Me.Controls.Add(Me.PanelMultipleLineFormat)
        '
        'PanelSingleStyleWGroupFills
        '
        Me.PanelSingleStyleWGroupFills.Name = "PanelSingleStyleWGroupFills"
        Me.Controls.Add(Me.PanelSingleStyleWGroupFills)
        '
        'PanelSingleLineFormat
        '
        Me.PanelSingleLineFormat.Name = "PanelSingleLineFormat"
        Me.Controls.Add(Me.PanelSingleLineFormat)
        '
        'RadioSingleStyleWGroupFills
        '
        Me.RadioSingleStyleWGroupFills.Name = "RadioSingleStyleWGroupFills"
        Me.Controls.Add(Me.RadioSingleStyleWGroupFills)
        '
        'RadioMultipleLines
        '
        Me.RadioMultipleLines.Name = "RadioMultipleLines"
        Me.Controls.Add(Me.RadioMultipleLines)
        '
        'RadioSingleLine
        '
        Me.RadioSingleLine.Name = "RadioSingleLine"
        Me.Controls.Add(Me.RadioSingleLine)
        '
        'SpinAddStart
        '
        Me.SpinAddStart.Name = "SpinAddStart"
        Me.Controls.Add(Me.SpinAddStart)
        '
        'SpinAddEnd
        '
        Me.SpinAddEnd.Name = "SpinAddEnd"
        Me.Controls.Add(Me.SpinAddEnd)
        '
        'ButtonCopyToDefaults
        '
        Me.ButtonCopyToDefaults.Name = "ButtonCopyToDefaults"
        Me.Controls.Add(Me.ButtonCopyToDefaults)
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
        Me.Controls.Add(Me.ButtonLine101)
        '
        'LineFormatFrm1
        '
        Me.Name = "LineFormatFrm1"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
