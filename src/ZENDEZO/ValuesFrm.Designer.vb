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
End Class
End Namespace
