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
        Me.Btn_ChangeAll = New RenlevoControls.DropDownButton()
        Me.RichTextBox_Notes = New System.Windows.Forms.RichTextBox()
        Me.Panel_001 = New RenlevoControls.PanelNC()
        Me.PanelNC38 = New RenlevoControls.PanelNC()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.PanelNC40 = New RenlevoControls.PanelNC()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PanelNC42 = New RenlevoControls.PanelNC()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.PanelNC44 = New RenlevoControls.PanelNC()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.PanelNC46 = New RenlevoControls.PanelNC()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.PanelNC48 = New RenlevoControls.PanelNC()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.PanelNC70 = New RenlevoControls.PanelNC()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.PanelNC72 = New RenlevoControls.PanelNC()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.PanelNC74 = New RenlevoControls.PanelNC()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.PanelNC76 = New RenlevoControls.PanelNC()
        Me.PanelNC78 = New RenlevoControls.PanelNC()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.PanelNC80 = New RenlevoControls.PanelNC()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.PanelNC82 = New RenlevoControls.PanelNC()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.PanelNC84 = New RenlevoControls.PanelNC()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.PanelNC86 = New RenlevoControls.PanelNC()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.PanelNC88 = New RenlevoControls.PanelNC()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.PanelNC50 = New RenlevoControls.PanelNC()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.PanelNC52 = New RenlevoControls.PanelNC()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.PanelNC54 = New RenlevoControls.PanelNC()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.PanelNC56 = New RenlevoControls.PanelNC()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.PanelNC58 = New RenlevoControls.PanelNC()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.PanelNC60 = New RenlevoControls.PanelNC()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.PanelNC62 = New RenlevoControls.PanelNC()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.PanelNC64 = New RenlevoControls.PanelNC()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.PanelNC66 = New RenlevoControls.PanelNC()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.PanelNC68 = New RenlevoControls.PanelNC()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.PanelNC90 = New RenlevoControls.PanelNC()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.PanelNC202 = New RenlevoControls.PanelNC()
        Me.Label199 = New System.Windows.Forms.Label()
        Me.PanelNC204 = New RenlevoControls.PanelNC()
        Me.Label200 = New System.Windows.Forms.Label()
        Me.PanelNC206 = New RenlevoControls.PanelNC()
        Me.Label201 = New System.Windows.Forms.Label()
        Me.PanelNC208 = New RenlevoControls.PanelNC()
        Me.Label202 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Btn_Cancel = New System.Windows.Forms.Button()
        Me.Btn_OK = New System.Windows.Forms.Button()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.SpinBoxNC16 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC2 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC1 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC11 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC3 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC4 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC20 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC10 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC17 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC9 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC8 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC19 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC7 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC18 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC13 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC6 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC15 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC5 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC12 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC14 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC40 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC30 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC29 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC39 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC31 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC28 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC38 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC27 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC37 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC26 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC36 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC35 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC25 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC24 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC34 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC23 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC32 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC22 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC33 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC21 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC60 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC50 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC49 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC59 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC51 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC48 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC58 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC47 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC57 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC46 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC56 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC55 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC45 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC52 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC44 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC54 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC43 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC42 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC41 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC53 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC80 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC70 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC69 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC71 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC79 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC68 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC67 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC78 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC66 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC75 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC65 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC77 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC64 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC74 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC63 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC72 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC62 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC73 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC61 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC76 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC90 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC89 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC91 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC88 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC87 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC86 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC85 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC84 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC83 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC82 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC81 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC100 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC99 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC98 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC95 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC92 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC94 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC97 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC96 = New RenlevoControls.SpinBoxNC()
        Me.SpinBoxNC93 = New RenlevoControls.SpinBoxNC()
        Me.PanelNC1 = New RenlevoControls.PanelNC()
        Me.SpinBoxNC0 = New RenlevoControls.SpinBoxNC()
        Me.PanelNC12 = New RenlevoControls.PanelNC()
        Me.HeadingUnderline2 = New RenlevoControls.HeadingUnderline()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Radio_MultiColors = New RenlevoControls.RadioButtonNC()
        Me.Radio_SingleColor = New RenlevoControls.RadioButtonNC()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.PanelNC148 = New RenlevoControls.PanelNC()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.PanelNC150 = New RenlevoControls.PanelNC()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.PanelNC152 = New RenlevoControls.PanelNC()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.PanelNC154 = New RenlevoControls.PanelNC()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.PanelNC156 = New RenlevoControls.PanelNC()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.PanelNC158 = New RenlevoControls.PanelNC()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.PanelNC160 = New RenlevoControls.PanelNC()
        Me.Label178 = New System.Windows.Forms.Label()
        Me.PanelNC162 = New RenlevoControls.PanelNC()
        Me.Label179 = New System.Windows.Forms.Label()
        Me.PanelNC164 = New RenlevoControls.PanelNC()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.PanelNC166 = New RenlevoControls.PanelNC()
        Me.Label181 = New System.Windows.Forms.Label()
        Me.PanelNC168 = New RenlevoControls.PanelNC()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.PanelNC170 = New RenlevoControls.PanelNC()
        Me.Label183 = New System.Windows.Forms.Label()
        Me.PanelNC172 = New RenlevoControls.PanelNC()
        Me.Label184 = New System.Windows.Forms.Label()
        Me.PanelNC174 = New RenlevoControls.PanelNC()
        Me.Label185 = New System.Windows.Forms.Label()
        Me.PanelNC176 = New RenlevoControls.PanelNC()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.PanelNC178 = New RenlevoControls.PanelNC()
        Me.Label187 = New System.Windows.Forms.Label()
        Me.PanelNC180 = New RenlevoControls.PanelNC()
        Me.Label188 = New System.Windows.Forms.Label()
        Me.PanelNC182 = New RenlevoControls.PanelNC()
        Me.Label189 = New System.Windows.Forms.Label()
        Me.PanelNC184 = New RenlevoControls.PanelNC()
        Me.Label190 = New System.Windows.Forms.Label()
        Me.PanelNC186 = New RenlevoControls.PanelNC()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.PanelNC188 = New RenlevoControls.PanelNC()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.PanelNC190 = New RenlevoControls.PanelNC()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.PanelNC192 = New RenlevoControls.PanelNC()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.PanelNC194 = New RenlevoControls.PanelNC()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.PanelNC196 = New RenlevoControls.PanelNC()
        Me.Label196 = New System.Windows.Forms.Label()
        Me.PanelNC198 = New RenlevoControls.PanelNC()
        Me.Label197 = New System.Windows.Forms.Label()
        Me.PanelNC200 = New RenlevoControls.PanelNC()
        Me.Label198 = New System.Windows.Forms.Label()
        Me.panelNC92 = New RenlevoControls.PanelNC()
        Me.label144 = New System.Windows.Forms.Label()
        Me.panelNC94 = New RenlevoControls.PanelNC()
        Me.label145 = New System.Windows.Forms.Label()
        Me.panelNC96 = New RenlevoControls.PanelNC()
        Me.label146 = New System.Windows.Forms.Label()
        Me.panelNC98 = New RenlevoControls.PanelNC()
        Me.label147 = New System.Windows.Forms.Label()
        Me.panelNC100 = New RenlevoControls.PanelNC()
        Me.label148 = New System.Windows.Forms.Label()
        Me.panelNC102 = New RenlevoControls.PanelNC()
        Me.label149 = New System.Windows.Forms.Label()
        Me.panelNC104 = New RenlevoControls.PanelNC()
        Me.label150 = New System.Windows.Forms.Label()
        Me.panelNC106 = New RenlevoControls.PanelNC()
        Me.label151 = New System.Windows.Forms.Label()
        Me.panelNC108 = New RenlevoControls.PanelNC()
        Me.label152 = New System.Windows.Forms.Label()
        Me.panelNC110 = New RenlevoControls.PanelNC()
        Me.label153 = New System.Windows.Forms.Label()
        Me.panelNC112 = New RenlevoControls.PanelNC()
        Me.label154 = New System.Windows.Forms.Label()
        Me.panelNC114 = New RenlevoControls.PanelNC()
        Me.label155 = New System.Windows.Forms.Label()
        Me.panelNC116 = New RenlevoControls.PanelNC()
        Me.label156 = New System.Windows.Forms.Label()
        Me.panelNC118 = New RenlevoControls.PanelNC()
        Me.label157 = New System.Windows.Forms.Label()
        Me.panelNC120 = New RenlevoControls.PanelNC()
        Me.label158 = New System.Windows.Forms.Label()
        Me.panelNC122 = New RenlevoControls.PanelNC()
        Me.label159 = New System.Windows.Forms.Label()
        Me.panelNC124 = New RenlevoControls.PanelNC()
        Me.label160 = New System.Windows.Forms.Label()
        Me.panelNC126 = New RenlevoControls.PanelNC()
        Me.label161 = New System.Windows.Forms.Label()
        Me.panelNC128 = New RenlevoControls.PanelNC()
        Me.label162 = New System.Windows.Forms.Label()
        Me.panelNC130 = New RenlevoControls.PanelNC()
        Me.label163 = New System.Windows.Forms.Label()
        Me.panelNC132 = New RenlevoControls.PanelNC()
        Me.label164 = New System.Windows.Forms.Label()
        Me.panelNC134 = New RenlevoControls.PanelNC()
        Me.label165 = New System.Windows.Forms.Label()
        Me.panelNC136 = New RenlevoControls.PanelNC()
        Me.label166 = New System.Windows.Forms.Label()
        Me.panelNC138 = New RenlevoControls.PanelNC()
        Me.label167 = New System.Windows.Forms.Label()
        Me.panelNC140 = New RenlevoControls.PanelNC()
        Me.label168 = New System.Windows.Forms.Label()
        Me.panelNC142 = New RenlevoControls.PanelNC()
        Me.label169 = New System.Windows.Forms.Label()
        Me.panelNC144 = New RenlevoControls.PanelNC()
        Me.label170 = New System.Windows.Forms.Label()
        Me.panelNC146 = New RenlevoControls.PanelNC()
        Me.panelFormBack1 = New RenlevoControls.PanelFormBack()
        Me.panelBlueBorder1 = New RenlevoControls.PanelBlueBorder()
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
        Me.panelNC5 = New RenlevoControls.PanelNC()
        Me.tabPage5 = New System.Windows.Forms.TabPage()
        Me.panelNC6 = New RenlevoControls.PanelNC()
        Me.panelNC7 = New RenlevoControls.PanelNC()
        Me.panelNC8 = New RenlevoControls.PanelNC()
        Me.panelNC9 = New RenlevoControls.PanelNC()
        Me.headingUnderline3 = New RenlevoControls.HeadingUnderline()
        Me.panelNC10 = New RenlevoControls.PanelNC()
        Me.btnChangeAll = New RenlevoControls.DropDownButton()
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.panelBlueBorder3 = New RenlevoControls.PanelBlueBorder()
        Me.panelNC17 = New RenlevoControls.PanelNC()
        Me.richTextBoxNotes = New System.Windows.Forms.RichTextBox()
        Me.panel001 = New RenlevoControls.PanelNC()
        Me.label7 = New System.Windows.Forms.Label()
        Me.panelNC15 = New RenlevoControls.PanelNC()
        Me.label11 = New System.Windows.Forms.Label()
        Me.panelNC13 = New RenlevoControls.PanelNC()
        Me.label10 = New System.Windows.Forms.Label()
        Me.panelNC11 = New RenlevoControls.PanelNC()
        Me.label9 = New System.Windows.Forms.Label()
        Me.panelNC20 = New RenlevoControls.PanelNC()
        Me.label13 = New System.Windows.Forms.Label()
        Me.panelNC22 = New RenlevoControls.PanelNC()
        Me.label14 = New System.Windows.Forms.Label()
        Me.panelNC24 = New RenlevoControls.PanelNC()
        Me.label15 = New System.Windows.Forms.Label()
        Me.panelNC26 = New RenlevoControls.PanelNC()
        Me.label16 = New System.Windows.Forms.Label()
        Me.panelNC28 = New RenlevoControls.PanelNC()
        Me.label17 = New System.Windows.Forms.Label()
        Me.panelNC18 = New RenlevoControls.PanelNC()
        Me.label12 = New System.Windows.Forms.Label()
        Me.panelNC30 = New RenlevoControls.PanelNC()
        Me.label18 = New System.Windows.Forms.Label()
        Me.panelNC32 = New RenlevoControls.PanelNC()
        Me.label20 = New System.Windows.Forms.Label()
        Me.panelNC34 = New RenlevoControls.PanelNC()
        Me.label21 = New System.Windows.Forms.Label()
        Me.panelNC36 = New RenlevoControls.PanelNC()
        Me.label22 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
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
        'Btn_ChangeAll
        '
        Me.Btn_ChangeAll.Name = "Btn_ChangeAll"
        Me.Controls.Add(Me.Btn_ChangeAll)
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
        'Label31
        '
        Me.Label31.Name = "Label31"
        Me.Controls.Add(Me.Label31)
        '
        'PanelNC48
        '
        Me.PanelNC48.Name = "PanelNC48"
        Me.Controls.Add(Me.PanelNC48)
        '
        'Label35
        '
        Me.Label35.Name = "Label35"
        Me.Controls.Add(Me.Label35)
        '
        'PanelNC70
        '
        Me.PanelNC70.Name = "PanelNC70"
        Me.Controls.Add(Me.PanelNC70)
        '
        'Label109
        '
        Me.Label109.Name = "Label109"
        Me.Controls.Add(Me.Label109)
        '
        'PanelNC72
        '
        Me.PanelNC72.Name = "PanelNC72"
        Me.Controls.Add(Me.PanelNC72)
        '
        'Label111
        '
        Me.Label111.Name = "Label111"
        Me.Controls.Add(Me.Label111)
        '
        'PanelNC74
        '
        Me.PanelNC74.Name = "PanelNC74"
        Me.Controls.Add(Me.PanelNC74)
        '
        'Label113
        '
        Me.Label113.Name = "Label113"
        Me.Controls.Add(Me.Label113)
        '
        'PanelNC76
        '
        Me.PanelNC76.Name = "PanelNC76"
        Me.Controls.Add(Me.PanelNC76)
        '
        'PanelNC78
        '
        Me.PanelNC78.Name = "PanelNC78"
        Me.Controls.Add(Me.PanelNC78)
        '
        'Label122
        '
        Me.Label122.Name = "Label122"
        Me.Controls.Add(Me.Label122)
        '
        'PanelNC80
        '
        Me.PanelNC80.Name = "PanelNC80"
        Me.Controls.Add(Me.PanelNC80)
        '
        'Label124
        '
        Me.Label124.Name = "Label124"
        Me.Controls.Add(Me.Label124)
        '
        'PanelNC82
        '
        Me.PanelNC82.Name = "PanelNC82"
        Me.Controls.Add(Me.PanelNC82)
        '
        'Label125
        '
        Me.Label125.Name = "Label125"
        Me.Controls.Add(Me.Label125)
        '
        'PanelNC84
        '
        Me.PanelNC84.Name = "PanelNC84"
        Me.Controls.Add(Me.PanelNC84)
        '
        'Label127
        '
        Me.Label127.Name = "Label127"
        Me.Controls.Add(Me.Label127)
        '
        'PanelNC86
        '
        Me.PanelNC86.Name = "PanelNC86"
        Me.Controls.Add(Me.PanelNC86)
        '
        'Label141
        '
        Me.Label141.Name = "Label141"
        Me.Controls.Add(Me.Label141)
        '
        'PanelNC88
        '
        Me.PanelNC88.Name = "PanelNC88"
        Me.Controls.Add(Me.PanelNC88)
        '
        'Label142
        '
        Me.Label142.Name = "Label142"
        Me.Controls.Add(Me.Label142)
        '
        'PanelNC50
        '
        Me.PanelNC50.Name = "PanelNC50"
        Me.Controls.Add(Me.PanelNC50)
        '
        'Label37
        '
        Me.Label37.Name = "Label37"
        Me.Controls.Add(Me.Label37)
        '
        'PanelNC52
        '
        Me.PanelNC52.Name = "PanelNC52"
        Me.Controls.Add(Me.PanelNC52)
        '
        'Label42
        '
        Me.Label42.Name = "Label42"
        Me.Controls.Add(Me.Label42)
        '
        'PanelNC54
        '
        Me.PanelNC54.Name = "PanelNC54"
        Me.Controls.Add(Me.PanelNC54)
        '
        'Label43
        '
        Me.Label43.Name = "Label43"
        Me.Controls.Add(Me.Label43)
        '
        'PanelNC56
        '
        Me.PanelNC56.Name = "PanelNC56"
        Me.Controls.Add(Me.PanelNC56)
        '
        'Label47
        '
        Me.Label47.Name = "Label47"
        Me.Controls.Add(Me.Label47)
        '
        'PanelNC58
        '
        Me.PanelNC58.Name = "PanelNC58"
        Me.Controls.Add(Me.PanelNC58)
        '
        'Label50
        '
        Me.Label50.Name = "Label50"
        Me.Controls.Add(Me.Label50)
        '
        'PanelNC60
        '
        Me.PanelNC60.Name = "PanelNC60"
        Me.Controls.Add(Me.PanelNC60)
        '
        'Label51
        '
        Me.Label51.Name = "Label51"
        Me.Controls.Add(Me.Label51)
        '
        'PanelNC62
        '
        Me.PanelNC62.Name = "PanelNC62"
        Me.Controls.Add(Me.PanelNC62)
        '
        'Label56
        '
        Me.Label56.Name = "Label56"
        Me.Controls.Add(Me.Label56)
        '
        'PanelNC64
        '
        Me.PanelNC64.Name = "PanelNC64"
        Me.Controls.Add(Me.PanelNC64)
        '
        'Label104
        '
        Me.Label104.Name = "Label104"
        Me.Controls.Add(Me.Label104)
        '
        'PanelNC66
        '
        Me.PanelNC66.Name = "PanelNC66"
        Me.Controls.Add(Me.PanelNC66)
        '
        'Label107
        '
        Me.Label107.Name = "Label107"
        Me.Controls.Add(Me.Label107)
        '
        'PanelNC68
        '
        Me.PanelNC68.Name = "PanelNC68"
        Me.Controls.Add(Me.PanelNC68)
        '
        'Label108
        '
        Me.Label108.Name = "Label108"
        Me.Controls.Add(Me.Label108)
        '
        'PanelNC90
        '
        Me.PanelNC90.Name = "PanelNC90"
        Me.Controls.Add(Me.PanelNC90)
        '
        'Label143
        '
        Me.Label143.Name = "Label143"
        Me.Controls.Add(Me.Label143)
        '
        'PanelNC202
        '
        Me.PanelNC202.Name = "PanelNC202"
        Me.Controls.Add(Me.PanelNC202)
        '
        'Label199
        '
        Me.Label199.Name = "Label199"
        Me.Controls.Add(Me.Label199)
        '
        'PanelNC204
        '
        Me.PanelNC204.Name = "PanelNC204"
        Me.Controls.Add(Me.PanelNC204)
        '
        'Label200
        '
        Me.Label200.Name = "Label200"
        Me.Controls.Add(Me.Label200)
        '
        'PanelNC206
        '
        Me.PanelNC206.Name = "PanelNC206"
        Me.Controls.Add(Me.PanelNC206)
        '
        'Label201
        '
        Me.Label201.Name = "Label201"
        Me.Controls.Add(Me.Label201)
        '
        'PanelNC208
        '
        Me.PanelNC208.Name = "PanelNC208"
        Me.Controls.Add(Me.PanelNC208)
        '
        'Label202
        '
        Me.Label202.Name = "Label202"
        Me.Controls.Add(Me.Label202)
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
        'Label118
        '
        Me.Label118.Name = "Label118"
        Me.Controls.Add(Me.Label118)
        '
        'SpinBoxNC16
        '
        Me.SpinBoxNC16.Name = "SpinBoxNC16"
        Me.Controls.Add(Me.SpinBoxNC16)
        '
        'SpinBoxNC2
        '
        Me.SpinBoxNC2.Name = "SpinBoxNC2"
        Me.Controls.Add(Me.SpinBoxNC2)
        '
        'SpinBoxNC1
        '
        Me.SpinBoxNC1.Name = "SpinBoxNC1"
        Me.Controls.Add(Me.SpinBoxNC1)
        '
        'SpinBoxNC11
        '
        Me.SpinBoxNC11.Name = "SpinBoxNC11"
        Me.Controls.Add(Me.SpinBoxNC11)
        '
        'SpinBoxNC3
        '
        Me.SpinBoxNC3.Name = "SpinBoxNC3"
        Me.Controls.Add(Me.SpinBoxNC3)
        '
        'SpinBoxNC4
        '
        Me.SpinBoxNC4.Name = "SpinBoxNC4"
        Me.Controls.Add(Me.SpinBoxNC4)
        '
        'SpinBoxNC20
        '
        Me.SpinBoxNC20.Name = "SpinBoxNC20"
        Me.Controls.Add(Me.SpinBoxNC20)
        '
        'SpinBoxNC10
        '
        Me.SpinBoxNC10.Name = "SpinBoxNC10"
        Me.Controls.Add(Me.SpinBoxNC10)
        '
        'SpinBoxNC17
        '
        Me.SpinBoxNC17.Name = "SpinBoxNC17"
        Me.Controls.Add(Me.SpinBoxNC17)
        '
        'SpinBoxNC9
        '
        Me.SpinBoxNC9.Name = "SpinBoxNC9"
        Me.Controls.Add(Me.SpinBoxNC9)
        '
        'SpinBoxNC8
        '
        Me.SpinBoxNC8.Name = "SpinBoxNC8"
        Me.Controls.Add(Me.SpinBoxNC8)
        '
        'SpinBoxNC19
        '
        Me.SpinBoxNC19.Name = "SpinBoxNC19"
        Me.Controls.Add(Me.SpinBoxNC19)
        '
        'SpinBoxNC7
        '
        Me.SpinBoxNC7.Name = "SpinBoxNC7"
        Me.Controls.Add(Me.SpinBoxNC7)
        '
        'SpinBoxNC18
        '
        Me.SpinBoxNC18.Name = "SpinBoxNC18"
        Me.Controls.Add(Me.SpinBoxNC18)
        '
        'SpinBoxNC13
        '
        Me.SpinBoxNC13.Name = "SpinBoxNC13"
        Me.Controls.Add(Me.SpinBoxNC13)
        '
        'SpinBoxNC6
        '
        Me.SpinBoxNC6.Name = "SpinBoxNC6"
        Me.Controls.Add(Me.SpinBoxNC6)
        '
        'SpinBoxNC15
        '
        Me.SpinBoxNC15.Name = "SpinBoxNC15"
        Me.Controls.Add(Me.SpinBoxNC15)
        '
        'SpinBoxNC5
        '
        Me.SpinBoxNC5.Name = "SpinBoxNC5"
        Me.Controls.Add(Me.SpinBoxNC5)
        '
        'SpinBoxNC12
        '
        Me.SpinBoxNC12.Name = "SpinBoxNC12"
        Me.Controls.Add(Me.SpinBoxNC12)
        '
        'SpinBoxNC14
        '
        Me.SpinBoxNC14.Name = "SpinBoxNC14"
        Me.Controls.Add(Me.SpinBoxNC14)
        '
        'SpinBoxNC40
        '
        Me.SpinBoxNC40.Name = "SpinBoxNC40"
        Me.Controls.Add(Me.SpinBoxNC40)
        '
        'SpinBoxNC30
        '
        Me.SpinBoxNC30.Name = "SpinBoxNC30"
        Me.Controls.Add(Me.SpinBoxNC30)
        '
        'SpinBoxNC29
        '
        Me.SpinBoxNC29.Name = "SpinBoxNC29"
        Me.Controls.Add(Me.SpinBoxNC29)
        '
        'SpinBoxNC39
        '
        Me.SpinBoxNC39.Name = "SpinBoxNC39"
        Me.Controls.Add(Me.SpinBoxNC39)
        '
        'SpinBoxNC31
        '
        Me.SpinBoxNC31.Name = "SpinBoxNC31"
        Me.Controls.Add(Me.SpinBoxNC31)
        '
        'SpinBoxNC28
        '
        Me.SpinBoxNC28.Name = "SpinBoxNC28"
        Me.Controls.Add(Me.SpinBoxNC28)
        '
        'SpinBoxNC38
        '
        Me.SpinBoxNC38.Name = "SpinBoxNC38"
        Me.Controls.Add(Me.SpinBoxNC38)
        '
        'SpinBoxNC27
        '
        Me.SpinBoxNC27.Name = "SpinBoxNC27"
        Me.Controls.Add(Me.SpinBoxNC27)
        '
        'SpinBoxNC37
        '
        Me.SpinBoxNC37.Name = "SpinBoxNC37"
        Me.Controls.Add(Me.SpinBoxNC37)
        '
        'SpinBoxNC26
        '
        Me.SpinBoxNC26.Name = "SpinBoxNC26"
        Me.Controls.Add(Me.SpinBoxNC26)
        '
        'SpinBoxNC36
        '
        Me.SpinBoxNC36.Name = "SpinBoxNC36"
        Me.Controls.Add(Me.SpinBoxNC36)
        '
        'SpinBoxNC35
        '
        Me.SpinBoxNC35.Name = "SpinBoxNC35"
        Me.Controls.Add(Me.SpinBoxNC35)
        '
        'SpinBoxNC25
        '
        Me.SpinBoxNC25.Name = "SpinBoxNC25"
        Me.Controls.Add(Me.SpinBoxNC25)
        '
        'SpinBoxNC24
        '
        Me.SpinBoxNC24.Name = "SpinBoxNC24"
        Me.Controls.Add(Me.SpinBoxNC24)
        '
        'SpinBoxNC34
        '
        Me.SpinBoxNC34.Name = "SpinBoxNC34"
        Me.Controls.Add(Me.SpinBoxNC34)
        '
        'SpinBoxNC23
        '
        Me.SpinBoxNC23.Name = "SpinBoxNC23"
        Me.Controls.Add(Me.SpinBoxNC23)
        '
        'SpinBoxNC32
        '
        Me.SpinBoxNC32.Name = "SpinBoxNC32"
        Me.Controls.Add(Me.SpinBoxNC32)
        '
        'SpinBoxNC22
        '
        Me.SpinBoxNC22.Name = "SpinBoxNC22"
        Me.Controls.Add(Me.SpinBoxNC22)
        '
        'SpinBoxNC33
        '
        Me.SpinBoxNC33.Name = "SpinBoxNC33"
        Me.Controls.Add(Me.SpinBoxNC33)
        '
        'SpinBoxNC21
        '
        Me.SpinBoxNC21.Name = "SpinBoxNC21"
        Me.Controls.Add(Me.SpinBoxNC21)
        '
        'SpinBoxNC60
        '
        Me.SpinBoxNC60.Name = "SpinBoxNC60"
        Me.Controls.Add(Me.SpinBoxNC60)
        '
        'SpinBoxNC50
        '
        Me.SpinBoxNC50.Name = "SpinBoxNC50"
        Me.Controls.Add(Me.SpinBoxNC50)
        '
        'SpinBoxNC49
        '
        Me.SpinBoxNC49.Name = "SpinBoxNC49"
        Me.Controls.Add(Me.SpinBoxNC49)
        '
        'SpinBoxNC59
        '
        Me.SpinBoxNC59.Name = "SpinBoxNC59"
        Me.Controls.Add(Me.SpinBoxNC59)
        '
        'SpinBoxNC51
        '
        Me.SpinBoxNC51.Name = "SpinBoxNC51"
        Me.Controls.Add(Me.SpinBoxNC51)
        '
        'SpinBoxNC48
        '
        Me.SpinBoxNC48.Name = "SpinBoxNC48"
        Me.Controls.Add(Me.SpinBoxNC48)
        '
        'SpinBoxNC58
        '
        Me.SpinBoxNC58.Name = "SpinBoxNC58"
        Me.Controls.Add(Me.SpinBoxNC58)
        '
        'SpinBoxNC47
        '
        Me.SpinBoxNC47.Name = "SpinBoxNC47"
        Me.Controls.Add(Me.SpinBoxNC47)
        '
        'SpinBoxNC57
        '
        Me.SpinBoxNC57.Name = "SpinBoxNC57"
        Me.Controls.Add(Me.SpinBoxNC57)
        '
        'SpinBoxNC46
        '
        Me.SpinBoxNC46.Name = "SpinBoxNC46"
        Me.Controls.Add(Me.SpinBoxNC46)
        '
        'SpinBoxNC56
        '
        Me.SpinBoxNC56.Name = "SpinBoxNC56"
        Me.Controls.Add(Me.SpinBoxNC56)
        '
        'SpinBoxNC55
        '
        Me.SpinBoxNC55.Name = "SpinBoxNC55"
        Me.Controls.Add(Me.SpinBoxNC55)
        '
        'SpinBoxNC45
        '
        Me.SpinBoxNC45.Name = "SpinBoxNC45"
        Me.Controls.Add(Me.SpinBoxNC45)
        '
        'SpinBoxNC52
        '
        Me.SpinBoxNC52.Name = "SpinBoxNC52"
        Me.Controls.Add(Me.SpinBoxNC52)
        '
        'SpinBoxNC44
        '
        Me.SpinBoxNC44.Name = "SpinBoxNC44"
        Me.Controls.Add(Me.SpinBoxNC44)
        '
        'SpinBoxNC54
        '
        Me.SpinBoxNC54.Name = "SpinBoxNC54"
        Me.Controls.Add(Me.SpinBoxNC54)
        '
        'SpinBoxNC43
        '
        Me.SpinBoxNC43.Name = "SpinBoxNC43"
        Me.Controls.Add(Me.SpinBoxNC43)
        '
        'SpinBoxNC42
        '
        Me.SpinBoxNC42.Name = "SpinBoxNC42"
        Me.Controls.Add(Me.SpinBoxNC42)
        '
        'SpinBoxNC41
        '
        Me.SpinBoxNC41.Name = "SpinBoxNC41"
        Me.Controls.Add(Me.SpinBoxNC41)
        '
        'SpinBoxNC53
        '
        Me.SpinBoxNC53.Name = "SpinBoxNC53"
        Me.Controls.Add(Me.SpinBoxNC53)
        '
        'SpinBoxNC80
        '
        Me.SpinBoxNC80.Name = "SpinBoxNC80"
        Me.Controls.Add(Me.SpinBoxNC80)
        '
        'SpinBoxNC70
        '
        Me.SpinBoxNC70.Name = "SpinBoxNC70"
        Me.Controls.Add(Me.SpinBoxNC70)
        '
        'SpinBoxNC69
        '
        Me.SpinBoxNC69.Name = "SpinBoxNC69"
        Me.Controls.Add(Me.SpinBoxNC69)
        '
        'SpinBoxNC71
        '
        Me.SpinBoxNC71.Name = "SpinBoxNC71"
        Me.Controls.Add(Me.SpinBoxNC71)
        '
        'SpinBoxNC79
        '
        Me.SpinBoxNC79.Name = "SpinBoxNC79"
        Me.Controls.Add(Me.SpinBoxNC79)
        '
        'SpinBoxNC68
        '
        Me.SpinBoxNC68.Name = "SpinBoxNC68"
        Me.Controls.Add(Me.SpinBoxNC68)
        '
        'SpinBoxNC67
        '
        Me.SpinBoxNC67.Name = "SpinBoxNC67"
        Me.Controls.Add(Me.SpinBoxNC67)
        '
        'SpinBoxNC78
        '
        Me.SpinBoxNC78.Name = "SpinBoxNC78"
        Me.Controls.Add(Me.SpinBoxNC78)
        '
        'SpinBoxNC66
        '
        Me.SpinBoxNC66.Name = "SpinBoxNC66"
        Me.Controls.Add(Me.SpinBoxNC66)
        '
        'SpinBoxNC75
        '
        Me.SpinBoxNC75.Name = "SpinBoxNC75"
        Me.Controls.Add(Me.SpinBoxNC75)
        '
        'SpinBoxNC65
        '
        Me.SpinBoxNC65.Name = "SpinBoxNC65"
        Me.Controls.Add(Me.SpinBoxNC65)
        '
        'SpinBoxNC77
        '
        Me.SpinBoxNC77.Name = "SpinBoxNC77"
        Me.Controls.Add(Me.SpinBoxNC77)
        '
        'SpinBoxNC64
        '
        Me.SpinBoxNC64.Name = "SpinBoxNC64"
        Me.Controls.Add(Me.SpinBoxNC64)
        '
        'SpinBoxNC74
        '
        Me.SpinBoxNC74.Name = "SpinBoxNC74"
        Me.Controls.Add(Me.SpinBoxNC74)
        '
        'SpinBoxNC63
        '
        Me.SpinBoxNC63.Name = "SpinBoxNC63"
        Me.Controls.Add(Me.SpinBoxNC63)
        '
        'SpinBoxNC72
        '
        Me.SpinBoxNC72.Name = "SpinBoxNC72"
        Me.Controls.Add(Me.SpinBoxNC72)
        '
        'SpinBoxNC62
        '
        Me.SpinBoxNC62.Name = "SpinBoxNC62"
        Me.Controls.Add(Me.SpinBoxNC62)
        '
        'SpinBoxNC73
        '
        Me.SpinBoxNC73.Name = "SpinBoxNC73"
        Me.Controls.Add(Me.SpinBoxNC73)
        '
        'SpinBoxNC61
        '
        Me.SpinBoxNC61.Name = "SpinBoxNC61"
        Me.Controls.Add(Me.SpinBoxNC61)
        '
        'SpinBoxNC76
        '
        Me.SpinBoxNC76.Name = "SpinBoxNC76"
        Me.Controls.Add(Me.SpinBoxNC76)
        '
        'SpinBoxNC90
        '
        Me.SpinBoxNC90.Name = "SpinBoxNC90"
        Me.Controls.Add(Me.SpinBoxNC90)
        '
        'SpinBoxNC89
        '
        Me.SpinBoxNC89.Name = "SpinBoxNC89"
        Me.Controls.Add(Me.SpinBoxNC89)
        '
        'SpinBoxNC91
        '
        Me.SpinBoxNC91.Name = "SpinBoxNC91"
        Me.Controls.Add(Me.SpinBoxNC91)
        '
        'SpinBoxNC88
        '
        Me.SpinBoxNC88.Name = "SpinBoxNC88"
        Me.Controls.Add(Me.SpinBoxNC88)
        '
        'SpinBoxNC87
        '
        Me.SpinBoxNC87.Name = "SpinBoxNC87"
        Me.Controls.Add(Me.SpinBoxNC87)
        '
        'SpinBoxNC86
        '
        Me.SpinBoxNC86.Name = "SpinBoxNC86"
        Me.Controls.Add(Me.SpinBoxNC86)
        '
        'SpinBoxNC85
        '
        Me.SpinBoxNC85.Name = "SpinBoxNC85"
        Me.Controls.Add(Me.SpinBoxNC85)
        '
        'SpinBoxNC84
        '
        Me.SpinBoxNC84.Name = "SpinBoxNC84"
        Me.Controls.Add(Me.SpinBoxNC84)
        '
        'SpinBoxNC83
        '
        Me.SpinBoxNC83.Name = "SpinBoxNC83"
        Me.Controls.Add(Me.SpinBoxNC83)
        '
        'SpinBoxNC82
        '
        Me.SpinBoxNC82.Name = "SpinBoxNC82"
        Me.Controls.Add(Me.SpinBoxNC82)
        '
        'SpinBoxNC81
        '
        Me.SpinBoxNC81.Name = "SpinBoxNC81"
        Me.Controls.Add(Me.SpinBoxNC81)
        '
        'SpinBoxNC100
        '
        Me.SpinBoxNC100.Name = "SpinBoxNC100"
        Me.Controls.Add(Me.SpinBoxNC100)
        '
        'SpinBoxNC99
        '
        Me.SpinBoxNC99.Name = "SpinBoxNC99"
        Me.Controls.Add(Me.SpinBoxNC99)
        '
        'SpinBoxNC98
        '
        Me.SpinBoxNC98.Name = "SpinBoxNC98"
        Me.Controls.Add(Me.SpinBoxNC98)
        '
        'SpinBoxNC95
        '
        Me.SpinBoxNC95.Name = "SpinBoxNC95"
        Me.Controls.Add(Me.SpinBoxNC95)
        '
        'SpinBoxNC92
        '
        Me.SpinBoxNC92.Name = "SpinBoxNC92"
        Me.Controls.Add(Me.SpinBoxNC92)
        '
        'SpinBoxNC94
        '
        Me.SpinBoxNC94.Name = "SpinBoxNC94"
        Me.Controls.Add(Me.SpinBoxNC94)
        '
        'SpinBoxNC97
        '
        Me.SpinBoxNC97.Name = "SpinBoxNC97"
        Me.Controls.Add(Me.SpinBoxNC97)
        '
        'SpinBoxNC96
        '
        Me.SpinBoxNC96.Name = "SpinBoxNC96"
        Me.Controls.Add(Me.SpinBoxNC96)
        '
        'SpinBoxNC93
        '
        Me.SpinBoxNC93.Name = "SpinBoxNC93"
        Me.Controls.Add(Me.SpinBoxNC93)
        '
        'PanelNC1
        '
        Me.PanelNC1.Name = "PanelNC1"
        Me.Controls.Add(Me.PanelNC1)
        '
        'SpinBoxNC0
        '
        Me.SpinBoxNC0.Name = "SpinBoxNC0"
        Me.Controls.Add(Me.SpinBoxNC0)
        '
        'PanelNC12
        '
        Me.PanelNC12.Name = "PanelNC12"
        Me.Controls.Add(Me.PanelNC12)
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
        'Radio_MultiColors
        '
        Me.Radio_MultiColors.Name = "Radio_MultiColors"
        Me.Controls.Add(Me.Radio_MultiColors)
        '
        'Radio_SingleColor
        '
        Me.Radio_SingleColor.Name = "Radio_SingleColor"
        Me.Controls.Add(Me.Radio_SingleColor)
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
        'Label176
        '
        Me.Label176.Name = "Label176"
        Me.Controls.Add(Me.Label176)
        '
        'PanelNC158
        '
        Me.PanelNC158.Name = "PanelNC158"
        Me.Controls.Add(Me.PanelNC158)
        '
        'Label177
        '
        Me.Label177.Name = "Label177"
        Me.Controls.Add(Me.Label177)
        '
        'PanelNC160
        '
        Me.PanelNC160.Name = "PanelNC160"
        Me.Controls.Add(Me.PanelNC160)
        '
        'Label178
        '
        Me.Label178.Name = "Label178"
        Me.Controls.Add(Me.Label178)
        '
        'PanelNC162
        '
        Me.PanelNC162.Name = "PanelNC162"
        Me.Controls.Add(Me.PanelNC162)
        '
        'Label179
        '
        Me.Label179.Name = "Label179"
        Me.Controls.Add(Me.Label179)
        '
        'PanelNC164
        '
        Me.PanelNC164.Name = "PanelNC164"
        Me.Controls.Add(Me.PanelNC164)
        '
        'Label180
        '
        Me.Label180.Name = "Label180"
        Me.Controls.Add(Me.Label180)
        '
        'PanelNC166
        '
        Me.PanelNC166.Name = "PanelNC166"
        Me.Controls.Add(Me.PanelNC166)
        '
        'Label181
        '
        Me.Label181.Name = "Label181"
        Me.Controls.Add(Me.Label181)
        '
        'PanelNC168
        '
        Me.PanelNC168.Name = "PanelNC168"
        Me.Controls.Add(Me.PanelNC168)
        '
        'Label182
        '
        Me.Label182.Name = "Label182"
        Me.Controls.Add(Me.Label182)
        '
        'PanelNC170
        '
        Me.PanelNC170.Name = "PanelNC170"
        Me.Controls.Add(Me.PanelNC170)
        '
        'Label183
        '
        Me.Label183.Name = "Label183"
        Me.Controls.Add(Me.Label183)
        '
        'PanelNC172
        '
        Me.PanelNC172.Name = "PanelNC172"
        Me.Controls.Add(Me.PanelNC172)
        '
        'Label184
        '
        Me.Label184.Name = "Label184"
        Me.Controls.Add(Me.Label184)
        '
        'PanelNC174
        '
        Me.PanelNC174.Name = "PanelNC174"
        Me.Controls.Add(Me.PanelNC174)
        '
        'Label185
        '
        Me.Label185.Name = "Label185"
        Me.Controls.Add(Me.Label185)
        '
        'PanelNC176
        '
        Me.PanelNC176.Name = "PanelNC176"
        Me.Controls.Add(Me.PanelNC176)
        '
        'Label186
        '
        Me.Label186.Name = "Label186"
        Me.Controls.Add(Me.Label186)
        '
        'PanelNC178
        '
        Me.PanelNC178.Name = "PanelNC178"
        Me.Controls.Add(Me.PanelNC178)
        '
        'Label187
        '
        Me.Label187.Name = "Label187"
        Me.Controls.Add(Me.Label187)
        '
        'PanelNC180
        '
        Me.PanelNC180.Name = "PanelNC180"
        Me.Controls.Add(Me.PanelNC180)
        '
        'Label188
        '
        Me.Label188.Name = "Label188"
        Me.Controls.Add(Me.Label188)
        '
        'PanelNC182
        '
        Me.PanelNC182.Name = "PanelNC182"
        Me.Controls.Add(Me.PanelNC182)
        '
        'Label189
        '
        Me.Label189.Name = "Label189"
        Me.Controls.Add(Me.Label189)
        '
        'PanelNC184
        '
        Me.PanelNC184.Name = "PanelNC184"
        Me.Controls.Add(Me.PanelNC184)
        '
        'Label190
        '
        Me.Label190.Name = "Label190"
        Me.Controls.Add(Me.Label190)
        '
        'PanelNC186
        '
        Me.PanelNC186.Name = "PanelNC186"
        Me.Controls.Add(Me.PanelNC186)
        '
        'Label191
        '
        Me.Label191.Name = "Label191"
        Me.Controls.Add(Me.Label191)
        '
        'PanelNC188
        '
        Me.PanelNC188.Name = "PanelNC188"
        Me.Controls.Add(Me.PanelNC188)
        '
        'Label192
        '
        Me.Label192.Name = "Label192"
        Me.Controls.Add(Me.Label192)
        '
        'PanelNC190
        '
        Me.PanelNC190.Name = "PanelNC190"
        Me.Controls.Add(Me.PanelNC190)
        '
        'Label193
        '
        Me.Label193.Name = "Label193"
        Me.Controls.Add(Me.Label193)
        '
        'PanelNC192
        '
        Me.PanelNC192.Name = "PanelNC192"
        Me.Controls.Add(Me.PanelNC192)
        '
        'Label194
        '
        Me.Label194.Name = "Label194"
        Me.Controls.Add(Me.Label194)
        '
        'PanelNC194
        '
        Me.PanelNC194.Name = "PanelNC194"
        Me.Controls.Add(Me.PanelNC194)
        '
        'Label195
        '
        Me.Label195.Name = "Label195"
        Me.Controls.Add(Me.Label195)
        '
        'PanelNC196
        '
        Me.PanelNC196.Name = "PanelNC196"
        Me.Controls.Add(Me.PanelNC196)
        '
        'Label196
        '
        Me.Label196.Name = "Label196"
        Me.Controls.Add(Me.Label196)
        '
        'PanelNC198
        '
        Me.PanelNC198.Name = "PanelNC198"
        Me.Controls.Add(Me.PanelNC198)
        '
        'Label197
        '
        Me.Label197.Name = "Label197"
        Me.Controls.Add(Me.Label197)
        '
        'PanelNC200
        '
        Me.PanelNC200.Name = "PanelNC200"
        Me.Controls.Add(Me.PanelNC200)
        '
        'Label198
        '
        Me.Label198.Name = "Label198"
        Me.Controls.Add(Me.Label198)
        '
        'panelNC92
        '
        Me.panelNC92.Name = "panelNC92"
        Me.Controls.Add(Me.panelNC92)
        '
        'label144
        '
        Me.label144.Name = "label144"
        Me.Controls.Add(Me.label144)
        '
        'panelNC94
        '
        Me.panelNC94.Name = "panelNC94"
        Me.Controls.Add(Me.panelNC94)
        '
        'label145
        '
        Me.label145.Name = "label145"
        Me.Controls.Add(Me.label145)
        '
        'panelNC96
        '
        Me.panelNC96.Name = "panelNC96"
        Me.Controls.Add(Me.panelNC96)
        '
        'label146
        '
        Me.label146.Name = "label146"
        Me.Controls.Add(Me.label146)
        '
        'panelNC98
        '
        Me.panelNC98.Name = "panelNC98"
        Me.Controls.Add(Me.panelNC98)
        '
        'label147
        '
        Me.label147.Name = "label147"
        Me.Controls.Add(Me.label147)
        '
        'panelNC100
        '
        Me.panelNC100.Name = "panelNC100"
        Me.Controls.Add(Me.panelNC100)
        '
        'label148
        '
        Me.label148.Name = "label148"
        Me.Controls.Add(Me.label148)
        '
        'panelNC102
        '
        Me.panelNC102.Name = "panelNC102"
        Me.Controls.Add(Me.panelNC102)
        '
        'label149
        '
        Me.label149.Name = "label149"
        Me.Controls.Add(Me.label149)
        '
        'panelNC104
        '
        Me.panelNC104.Name = "panelNC104"
        Me.Controls.Add(Me.panelNC104)
        '
        'label150
        '
        Me.label150.Name = "label150"
        Me.Controls.Add(Me.label150)
        '
        'panelNC106
        '
        Me.panelNC106.Name = "panelNC106"
        Me.Controls.Add(Me.panelNC106)
        '
        'label151
        '
        Me.label151.Name = "label151"
        Me.Controls.Add(Me.label151)
        '
        'panelNC108
        '
        Me.panelNC108.Name = "panelNC108"
        Me.Controls.Add(Me.panelNC108)
        '
        'label152
        '
        Me.label152.Name = "label152"
        Me.Controls.Add(Me.label152)
        '
        'panelNC110
        '
        Me.panelNC110.Name = "panelNC110"
        Me.Controls.Add(Me.panelNC110)
        '
        'label153
        '
        Me.label153.Name = "label153"
        Me.Controls.Add(Me.label153)
        '
        'panelNC112
        '
        Me.panelNC112.Name = "panelNC112"
        Me.Controls.Add(Me.panelNC112)
        '
        'label154
        '
        Me.label154.Name = "label154"
        Me.Controls.Add(Me.label154)
        '
        'panelNC114
        '
        Me.panelNC114.Name = "panelNC114"
        Me.Controls.Add(Me.panelNC114)
        '
        'label155
        '
        Me.label155.Name = "label155"
        Me.Controls.Add(Me.label155)
        '
        'panelNC116
        '
        Me.panelNC116.Name = "panelNC116"
        Me.Controls.Add(Me.panelNC116)
        '
        'label156
        '
        Me.label156.Name = "label156"
        Me.Controls.Add(Me.label156)
        '
        'panelNC118
        '
        Me.panelNC118.Name = "panelNC118"
        Me.Controls.Add(Me.panelNC118)
        '
        'label157
        '
        Me.label157.Name = "label157"
        Me.Controls.Add(Me.label157)
        '
        'panelNC120
        '
        Me.panelNC120.Name = "panelNC120"
        Me.Controls.Add(Me.panelNC120)
        '
        'label158
        '
        Me.label158.Name = "label158"
        Me.Controls.Add(Me.label158)
        '
        'panelNC122
        '
        Me.panelNC122.Name = "panelNC122"
        Me.Controls.Add(Me.panelNC122)
        '
        'label159
        '
        Me.label159.Name = "label159"
        Me.Controls.Add(Me.label159)
        '
        'panelNC124
        '
        Me.panelNC124.Name = "panelNC124"
        Me.Controls.Add(Me.panelNC124)
        '
        'label160
        '
        Me.label160.Name = "label160"
        Me.Controls.Add(Me.label160)
        '
        'panelNC126
        '
        Me.panelNC126.Name = "panelNC126"
        Me.Controls.Add(Me.panelNC126)
        '
        'label161
        '
        Me.label161.Name = "label161"
        Me.Controls.Add(Me.label161)
        '
        'panelNC128
        '
        Me.panelNC128.Name = "panelNC128"
        Me.Controls.Add(Me.panelNC128)
        '
        'label162
        '
        Me.label162.Name = "label162"
        Me.Controls.Add(Me.label162)
        '
        'panelNC130
        '
        Me.panelNC130.Name = "panelNC130"
        Me.Controls.Add(Me.panelNC130)
        '
        'label163
        '
        Me.label163.Name = "label163"
        Me.Controls.Add(Me.label163)
        '
        'panelNC132
        '
        Me.panelNC132.Name = "panelNC132"
        Me.Controls.Add(Me.panelNC132)
        '
        'label164
        '
        Me.label164.Name = "label164"
        Me.Controls.Add(Me.label164)
        '
        'panelNC134
        '
        Me.panelNC134.Name = "panelNC134"
        Me.Controls.Add(Me.panelNC134)
        '
        'label165
        '
        Me.label165.Name = "label165"
        Me.Controls.Add(Me.label165)
        '
        'panelNC136
        '
        Me.panelNC136.Name = "panelNC136"
        Me.Controls.Add(Me.panelNC136)
        '
        'label166
        '
        Me.label166.Name = "label166"
        Me.Controls.Add(Me.label166)
        '
        'panelNC138
        '
        Me.panelNC138.Name = "panelNC138"
        Me.Controls.Add(Me.panelNC138)
        '
        'label167
        '
        Me.label167.Name = "label167"
        Me.Controls.Add(Me.label167)
        '
        'panelNC140
        '
        Me.panelNC140.Name = "panelNC140"
        Me.Controls.Add(Me.panelNC140)
        '
        'label168
        '
        Me.label168.Name = "label168"
        Me.Controls.Add(Me.label168)
        '
        'panelNC142
        '
        Me.panelNC142.Name = "panelNC142"
        Me.Controls.Add(Me.panelNC142)
        '
        'label169
        '
        Me.label169.Name = "label169"
        Me.Controls.Add(Me.label169)
        '
        'panelNC144
        '
        Me.panelNC144.Name = "panelNC144"
        Me.Controls.Add(Me.panelNC144)
        '
        'label170
        '
        Me.label170.Name = "label170"
        Me.Controls.Add(Me.label170)
        '
        'panelNC146
        '
        Me.panelNC146.Name = "panelNC146"
        Me.Controls.Add(Me.panelNC146)
        '
        'panelFormBack1
        '
        Me.panelFormBack1.Name = "panelFormBack1"
        Me.Controls.Add(Me.panelFormBack1)
        '
        'panelBlueBorder1
        '
        Me.panelBlueBorder1.Name = "panelBlueBorder1"
        Me.Controls.Add(Me.panelBlueBorder1)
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
        'panelNC8
        '
        Me.panelNC8.Name = "panelNC8"
        Me.Controls.Add(Me.panelNC8)
        '
        'panelNC9
        '
        Me.panelNC9.Name = "panelNC9"
        Me.Controls.Add(Me.panelNC9)
        '
        'headingUnderline3
        '
        Me.headingUnderline3.Name = "headingUnderline3"
        Me.Controls.Add(Me.headingUnderline3)
        '
        'panelNC10
        '
        Me.panelNC10.Name = "panelNC10"
        Me.Controls.Add(Me.panelNC10)
        '
        'btnChangeAll
        '
        Me.btnChangeAll.Name = "btnChangeAll"
        Me.Controls.Add(Me.btnChangeAll)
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
        'panel001
        '
        Me.panel001.Name = "panel001"
        Me.Controls.Add(Me.panel001)
        '
        'label7
        '
        Me.label7.Name = "label7"
        Me.Controls.Add(Me.label7)
        '
        'panelNC15
        '
        Me.panelNC15.Name = "panelNC15"
        Me.Controls.Add(Me.panelNC15)
        '
        'label11
        '
        Me.label11.Name = "label11"
        Me.Controls.Add(Me.label11)
        '
        'panelNC13
        '
        Me.panelNC13.Name = "panelNC13"
        Me.Controls.Add(Me.panelNC13)
        '
        'label10
        '
        Me.label10.Name = "label10"
        Me.Controls.Add(Me.label10)
        '
        'panelNC11
        '
        Me.panelNC11.Name = "panelNC11"
        Me.Controls.Add(Me.panelNC11)
        '
        'label9
        '
        Me.label9.Name = "label9"
        Me.Controls.Add(Me.label9)
        '
        'panelNC20
        '
        Me.panelNC20.Name = "panelNC20"
        Me.Controls.Add(Me.panelNC20)
        '
        'label13
        '
        Me.label13.Name = "label13"
        Me.Controls.Add(Me.label13)
        '
        'panelNC22
        '
        Me.panelNC22.Name = "panelNC22"
        Me.Controls.Add(Me.panelNC22)
        '
        'label14
        '
        Me.label14.Name = "label14"
        Me.Controls.Add(Me.label14)
        '
        'panelNC24
        '
        Me.panelNC24.Name = "panelNC24"
        Me.Controls.Add(Me.panelNC24)
        '
        'label15
        '
        Me.label15.Name = "label15"
        Me.Controls.Add(Me.label15)
        '
        'panelNC26
        '
        Me.panelNC26.Name = "panelNC26"
        Me.Controls.Add(Me.panelNC26)
        '
        'label16
        '
        Me.label16.Name = "label16"
        Me.Controls.Add(Me.label16)
        '
        'panelNC28
        '
        Me.panelNC28.Name = "panelNC28"
        Me.Controls.Add(Me.panelNC28)
        '
        'label17
        '
        Me.label17.Name = "label17"
        Me.Controls.Add(Me.label17)
        '
        'panelNC18
        '
        Me.panelNC18.Name = "panelNC18"
        Me.Controls.Add(Me.panelNC18)
        '
        'label12
        '
        Me.label12.Name = "label12"
        Me.Controls.Add(Me.label12)
        '
        'panelNC30
        '
        Me.panelNC30.Name = "panelNC30"
        Me.Controls.Add(Me.panelNC30)
        '
        'label18
        '
        Me.label18.Name = "label18"
        Me.Controls.Add(Me.label18)
        '
        'panelNC32
        '
        Me.panelNC32.Name = "panelNC32"
        Me.Controls.Add(Me.panelNC32)
        '
        'label20
        '
        Me.label20.Name = "label20"
        Me.Controls.Add(Me.label20)
        '
        'panelNC34
        '
        Me.panelNC34.Name = "panelNC34"
        Me.Controls.Add(Me.panelNC34)
        '
        'label21
        '
        Me.label21.Name = "label21"
        Me.Controls.Add(Me.label21)
        '
        'panelNC36
        '
        Me.panelNC36.Name = "panelNC36"
        Me.Controls.Add(Me.panelNC36)
        '
        'label22
        '
        Me.label22.Name = "label22"
        Me.Controls.Add(Me.label22)
        '
        '
        Me.Controls.Add(Me.label22)
        '
        '
        Me.Controls.Add(Me.PanelNC38)
        '
        '
        Me.Controls.Add(Me.Label23)
        '
        '
        Me.Controls.Add(Me.PanelNC40)
        '
        '
        Me.Controls.Add(Me.Label24)
        '
        '
        Me.Controls.Add(Me.PanelNC42)
        '
        '
        Me.Controls.Add(Me.Label25)
        '
        '
        Me.Controls.Add(Me.PanelNC44)
        '
        '
        Me.Controls.Add(Me.Label26)
        '
        '
        Me.Controls.Add(Me.PanelNC46)
        '
        '
        Me.Controls.Add(Me.Label31)
        '
        '
        Me.Controls.Add(Me.PanelNC48)
        '
        '
        Me.Controls.Add(Me.Label35)
        '
        '
        Me.Controls.Add(Me.PanelNC70)
        '
        '
        Me.Controls.Add(Me.Label109)
        '
        '
        Me.Controls.Add(Me.PanelNC72)
        '
        '
        Me.Controls.Add(Me.Label111)
        '
        '
        Me.Controls.Add(Me.PanelNC74)
        '
        '
        Me.Controls.Add(Me.Label113)
        '
        '
        Me.Controls.Add(Me.PanelNC76)
        '
        '
        Me.Controls.Add(Me.PanelNC78)
        '
        '
        Me.Controls.Add(Me.Label122)
        '
        '
        Me.Controls.Add(Me.PanelNC80)
        '
        '
        Me.Controls.Add(Me.Label124)
        '
        '
        Me.Controls.Add(Me.PanelNC82)
        '
        '
        Me.Controls.Add(Me.Label125)
        '
        '
        Me.Controls.Add(Me.PanelNC84)
        '
        '
        Me.Controls.Add(Me.Label127)
        '
        '
        Me.Controls.Add(Me.PanelNC86)
        '
        '
        Me.Controls.Add(Me.Label141)
        '
        '
        Me.Controls.Add(Me.PanelNC88)
        '
        '
        Me.Controls.Add(Me.Label142)
        '
        '
        Me.Controls.Add(Me.PanelNC50)
        '
        '
        Me.Controls.Add(Me.Label37)
        '
        '
        Me.Controls.Add(Me.PanelNC52)
        '
        '
        Me.Controls.Add(Me.Label42)
        '
        '
        Me.Controls.Add(Me.PanelNC54)
        '
        '
        Me.Controls.Add(Me.Label43)
        '
        '
        Me.Controls.Add(Me.PanelNC56)
        '
        '
        Me.Controls.Add(Me.Label47)
        '
        '
        Me.Controls.Add(Me.PanelNC58)
        '
        '
        Me.Controls.Add(Me.Label50)
        '
        '
        Me.Controls.Add(Me.PanelNC60)
        '
        '
        Me.Controls.Add(Me.Label51)
        '
        '
        Me.Controls.Add(Me.PanelNC62)
        '
        '
        Me.Controls.Add(Me.Label56)
        '
        '
        Me.Controls.Add(Me.PanelNC64)
        '
        '
        Me.Controls.Add(Me.Label104)
        '
        '
        Me.Controls.Add(Me.PanelNC66)
        '
        '
        Me.Controls.Add(Me.Label107)
        '
        '
        Me.Controls.Add(Me.PanelNC68)
        '
        '
        Me.Controls.Add(Me.Label108)
        '
        '
        Me.Controls.Add(Me.PanelNC90)
        '
        '
        Me.Controls.Add(Me.Label143)
        '
        '
        Me.Controls.Add(Me.panelNC92)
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
        'RefreshTimer
        '
        'InnerPanel4
        '
        Me.InnerPanel4.Name = "InnerPanel4"
        Me.Controls.Add(Me.InnerPanel4)
        '
        'InnerPanel3
        '
        Me.InnerPanel3.Name = "InnerPanel3"
        Me.Controls.Add(Me.InnerPanel3)
        '
        'ExpandButton
        '
        Me.ExpandButton.Name = "ExpandButton"
        Me.Controls.Add(Me.ExpandButton)
        '
        'MainSplitContainer
        '
        Me.MainSplitContainer.Name = "MainSplitContainer"
        Me.Controls.Add(Me.MainSplitContainer)
        '
        'SpinBox3
        '
        Me.SpinBox3.Name = "SpinBox3"
        Me.Controls.Add(Me.SpinBox3)
        '
        'SpinBox2
        '
        Me.SpinBox2.Name = "SpinBox2"
        Me.Controls.Add(Me.SpinBox2)
        '
        'SpinBox5
        '
        Me.SpinBox5.Name = "SpinBox5"
        Me.Controls.Add(Me.SpinBox5)
        '
        'SpinBox6
        '
        Me.SpinBox6.Name = "SpinBox6"
        Me.Controls.Add(Me.SpinBox6)
        '
        'SpinBox182
        '
        Me.SpinBox182.Name = "SpinBox182"
        Me.Controls.Add(Me.SpinBox182)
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
        'SpinBox11
        '
        Me.SpinBox11.Name = "SpinBox11"
        Me.Controls.Add(Me.SpinBox11)
        '
        'SpinBox10
        '
        Me.SpinBox10.Name = "SpinBox10"
        Me.Controls.Add(Me.SpinBox10)
        '
        'SpinBox8
        '
        Me.SpinBox8.Name = "SpinBox8"
        Me.Controls.Add(Me.SpinBox8)
        '
        'SpinBox4
        '
        Me.SpinBox4.Name = "SpinBox4"
        Me.Controls.Add(Me.SpinBox4)
        '
        'SpinBox192
        '
        Me.SpinBox192.Name = "SpinBox192"
        Me.Controls.Add(Me.SpinBox192)
        '
        'SpinBox152
        '
        Me.SpinBox152.Name = "SpinBox152"
        Me.Controls.Add(Me.SpinBox152)
        '
        'SpinBox20
        '
        Me.SpinBox20.Name = "SpinBox20"
        Me.Controls.Add(Me.SpinBox20)
        '
        'SpinBox17
        '
        Me.SpinBox17.Name = "SpinBox17"
        Me.Controls.Add(Me.SpinBox17)
        '
        'SpinBox1
        '
        Me.SpinBox1.Name = "SpinBox1"
        Me.Controls.Add(Me.SpinBox1)
        '
        'SpinBox9
        '
        Me.SpinBox9.Name = "SpinBox9"
        Me.Controls.Add(Me.SpinBox9)
        '
        'SpinBox142
        '
        Me.SpinBox142.Name = "SpinBox142"
        Me.Controls.Add(Me.SpinBox142)
        '
        'SpinBox122
        '
        Me.SpinBox122.Name = "SpinBox122"
        Me.Controls.Add(Me.SpinBox122)
        '
        'SpinBox7
        '
        Me.SpinBox7.Name = "SpinBox7"
        Me.Controls.Add(Me.SpinBox7)
        '
        'SpinBox402
        '
        Me.SpinBox402.Name = "SpinBox402"
        Me.Controls.Add(Me.SpinBox402)
        '
        'SpinBox382
        '
        Me.SpinBox382.Name = "SpinBox382"
        Me.Controls.Add(Me.SpinBox382)
        '
        'SpinBox362
        '
        Me.SpinBox362.Name = "SpinBox362"
        Me.Controls.Add(Me.SpinBox362)
        '
        'SpinBox342
        '
        Me.SpinBox342.Name = "SpinBox342"
        Me.Controls.Add(Me.SpinBox342)
        '
        'SpinBox332
        '
        Me.SpinBox332.Name = "SpinBox332"
        Me.Controls.Add(Me.SpinBox332)
        '
        'SpinBox302
        '
        Me.SpinBox302.Name = "SpinBox302"
        Me.Controls.Add(Me.SpinBox302)
        '
        'SpinBox28
        '
        Me.SpinBox28.Name = "SpinBox28"
        Me.Controls.Add(Me.SpinBox28)
        '
        'SpinBox26
        '
        Me.SpinBox26.Name = "SpinBox26"
        Me.Controls.Add(Me.SpinBox26)
        '
        'SpinBox23
        '
        Me.SpinBox23.Name = "SpinBox23"
        Me.Controls.Add(Me.SpinBox23)
        '
        'SpinBox22
        '
        Me.SpinBox22.Name = "SpinBox22"
        Me.Controls.Add(Me.SpinBox22)
        '
        'SpinBox252
        '
        Me.SpinBox252.Name = "SpinBox252"
        Me.Controls.Add(Me.SpinBox252)
        '
        'SpinBox37
        '
        Me.SpinBox37.Name = "SpinBox37"
        Me.Controls.Add(Me.SpinBox37)
        '
        'SpinBox392
        '
        Me.SpinBox392.Name = "SpinBox392"
        Me.Controls.Add(Me.SpinBox392)
        '
        'SpinBox352
        '
        Me.SpinBox352.Name = "SpinBox352"
        Me.Controls.Add(Me.SpinBox352)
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
        'SpinBox292
        '
        Me.SpinBox292.Name = "SpinBox292"
        Me.Controls.Add(Me.SpinBox292)
        '
        'SpinBox272
        '
        Me.SpinBox272.Name = "SpinBox272"
        Me.Controls.Add(Me.SpinBox272)
        '
        'SpinBox242
        '
        Me.SpinBox242.Name = "SpinBox242"
        Me.Controls.Add(Me.SpinBox242)
        '
        'SpinBox212
        '
        Me.SpinBox212.Name = "SpinBox212"
        Me.Controls.Add(Me.SpinBox212)
        '
        'SpinBox202
        '
        Me.SpinBox202.Name = "SpinBox202"
        Me.Controls.Add(Me.SpinBox202)
        '
        'SpinBox19
        '
        Me.SpinBox19.Name = "SpinBox19"
        Me.Controls.Add(Me.SpinBox19)
        '
        'SpinBox18
        '
        Me.SpinBox18.Name = "SpinBox18"
        Me.Controls.Add(Me.SpinBox18)
        '
        'SpinBox162
        '
        Me.SpinBox162.Name = "SpinBox162"
        Me.Controls.Add(Me.SpinBox162)
        '
        'SpinBox14
        '
        Me.SpinBox14.Name = "SpinBox14"
        Me.Controls.Add(Me.SpinBox14)
        '
        'SpinBox112
        '
        Me.SpinBox112.Name = "SpinBox112"
        Me.Controls.Add(Me.SpinBox112)
        '
        'SpinBox09
        '
        Me.SpinBox09.Name = "SpinBox09"
        Me.Controls.Add(Me.SpinBox09)
        '
        'SpinBox07
        '
        Me.SpinBox07.Name = "SpinBox07"
        Me.Controls.Add(Me.SpinBox07)
        '
        'SpinBox04
        '
        Me.SpinBox04.Name = "SpinBox04"
        Me.Controls.Add(Me.SpinBox04)
        '
        'SpinBox03
        '
        Me.SpinBox03.Name = "SpinBox03"
        Me.Controls.Add(Me.SpinBox03)
        '
        'SpinBox06
        '
        Me.SpinBox06.Name = "SpinBox06"
        Me.Controls.Add(Me.SpinBox06)
        '
        'SpinBox15
        '
        Me.SpinBox15.Name = "SpinBox15"
        Me.Controls.Add(Me.SpinBox15)
        '
        'SpinBox21
        '
        Me.SpinBox21.Name = "SpinBox21"
        Me.Controls.Add(Me.SpinBox21)
        '
        'SpinBox172
        '
        Me.SpinBox172.Name = "SpinBox172"
        Me.Controls.Add(Me.SpinBox172)
        '
        'SpinBox132
        '
        Me.SpinBox132.Name = "SpinBox132"
        Me.Controls.Add(Me.SpinBox132)
        '
        'SpinBox12
        '
        Me.SpinBox12.Name = "SpinBox12"
        Me.Controls.Add(Me.SpinBox12)
        '
        'SpinBox102
        '
        Me.SpinBox102.Name = "SpinBox102"
        Me.Controls.Add(Me.SpinBox102)
        '
        'SpinBox08
        '
        Me.SpinBox08.Name = "SpinBox08"
        Me.Controls.Add(Me.SpinBox08)
        '
        'SpinBox05
        '
        Me.SpinBox05.Name = "SpinBox05"
        Me.Controls.Add(Me.SpinBox05)
        '
        'SpinBox02
        '
        Me.SpinBox02.Name = "SpinBox02"
        Me.Controls.Add(Me.SpinBox02)
        '
        'SpinBox40
        '
        Me.SpinBox40.Name = "SpinBox40"
        Me.Controls.Add(Me.SpinBox40)
        '
        'SpinBox38
        '
        Me.SpinBox38.Name = "SpinBox38"
        Me.Controls.Add(Me.SpinBox38)
        '
        'SpinBox36
        '
        Me.SpinBox36.Name = "SpinBox36"
        Me.Controls.Add(Me.SpinBox36)
        '
        'SpinBox34
        '
        Me.SpinBox34.Name = "SpinBox34"
        Me.Controls.Add(Me.SpinBox34)
        '
        'SpinBox322
        '
        Me.SpinBox322.Name = "SpinBox322"
        Me.Controls.Add(Me.SpinBox322)
        '
        'SpinBox30
        '
        Me.SpinBox30.Name = "SpinBox30"
        Me.Controls.Add(Me.SpinBox30)
        '
        'SpinBox282
        '
        Me.SpinBox282.Name = "SpinBox282"
        Me.Controls.Add(Me.SpinBox282)
        '
        'SpinBox27
        '
        Me.SpinBox27.Name = "SpinBox27"
        Me.Controls.Add(Me.SpinBox27)
        '
        'SpinBox24
        '
        Me.SpinBox24.Name = "SpinBox24"
        Me.Controls.Add(Me.SpinBox24)
        '
        'SpinBox232
        '
        Me.SpinBox232.Name = "SpinBox232"
        Me.Controls.Add(Me.SpinBox232)
        '
        'SpinBox25
        '
        Me.SpinBox25.Name = "SpinBox25"
        Me.Controls.Add(Me.SpinBox25)
        '
        'SpinBox372
        '
        Me.SpinBox372.Name = "SpinBox372"
        Me.Controls.Add(Me.SpinBox372)
        '
        'SpinBox39
        '
        Me.SpinBox39.Name = "SpinBox39"
        Me.Controls.Add(Me.SpinBox39)
        '
        'SpinBox35
        '
        Me.SpinBox35.Name = "SpinBox35"
        Me.Controls.Add(Me.SpinBox35)
        '
        'SpinBox312
        '
        Me.SpinBox312.Name = "SpinBox312"
        Me.Controls.Add(Me.SpinBox312)
        '
        'SpinBox41
        '
        Me.SpinBox41.Name = "SpinBox41"
        Me.Controls.Add(Me.SpinBox41)
        '
        'SpinBox33
        '
        Me.SpinBox33.Name = "SpinBox33"
        Me.Controls.Add(Me.SpinBox33)
        '
        'SpinBox29
        '
        Me.SpinBox29.Name = "SpinBox29"
        Me.Controls.Add(Me.SpinBox29)
        '
        'SpinBox262
        '
        Me.SpinBox262.Name = "SpinBox262"
        Me.Controls.Add(Me.SpinBox262)
        '
        'SpinBox222
        '
        Me.SpinBox222.Name = "SpinBox222"
        Me.Controls.Add(Me.SpinBox222)
        '
        'SpinBox52
        '
        Me.SpinBox52.Name = "SpinBox52"
        Me.Controls.Add(Me.SpinBox52)
        '
        'SpinBox51
        '
        Me.SpinBox51.Name = "SpinBox51"
        Me.Controls.Add(Me.SpinBox51)
        '
        'SpinBox50
        '
        Me.SpinBox50.Name = "SpinBox50"
        Me.Controls.Add(Me.SpinBox50)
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
        'SpinBox47
        '
        Me.SpinBox47.Name = "SpinBox47"
        Me.Controls.Add(Me.SpinBox47)
        '
        'SpinBox46
        '
        Me.SpinBox46.Name = "SpinBox46"
        Me.Controls.Add(Me.SpinBox46)
        '
        'SpinBox45
        '
        Me.SpinBox45.Name = "SpinBox45"
        Me.Controls.Add(Me.SpinBox45)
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
        'SpinBox44
        '
        Me.SpinBox44.Name = "SpinBox44"
        Me.Controls.Add(Me.SpinBox44)
        '
        'SpinBox54
        '
        Me.SpinBox54.Name = "SpinBox54"
        Me.Controls.Add(Me.SpinBox54)
        '
        'SpinBox53
        '
        Me.SpinBox53.Name = "SpinBox53"
        Me.Controls.Add(Me.SpinBox53)
        '
        'ValuesFrm
        '
        Me.Name = "ValuesFrm"
        Me.ResumeLayout(False)
    End Sub
End Class
End Namespace
