Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits System.Windows.Forms.Form


    Friend WithEvents btn_AddComment As RenlevoControls.ButtonNC
    Friend WithEvents panelNC131 As RenlevoControls.PanelNC
    Friend WithEvents btn_CommentFont As RenlevoControls.ButtonNC
    Friend WithEvents textBox_Comment As RenlevoControls.TextBoxNC
    Friend WithEvents textBox_CommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents textBox_CommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents spin_CommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents label170 As RenlevoControls.LabelNC
    Friend WithEvents spin_CommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spin_CommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents label172 As RenlevoControls.LabelNC
    Friend WithEvents btn_AddSymbol As RenlevoControls.ButtonNC
    Friend WithEvents panelNC73 As RenlevoControls.PanelNC
    Friend WithEvents labelNC50 As RenlevoControls.LabelNC
    Friend WithEvents labelNC51 As RenlevoControls.LabelNC
    Friend WithEvents textBox_RefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents labelNC53 As RenlevoControls.LabelNC
    Friend WithEvents textBox_RefSymbolX As RenlevoControls.TextBoxNC
    Friend WithEvents labelNC55 As RenlevoControls.LabelNC
    Friend WithEvents labelNC57 As RenlevoControls.LabelNC
    Friend WithEvents labelNC59 As RenlevoControls.LabelNC
    Friend WithEvents btn_RefSym As RenlevoControls.SplitButton
    Friend WithEvents headingUnderline54 As RenlevoControls.HeadingUnderline
    Friend WithEvents label176 As RenlevoControls.LabelNC
    Friend WithEvents textBox_GLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents btn_GLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents btn_GLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents tabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents panel2 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents btn_GLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents check_GLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents check_GLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents check_GLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents panel5 As RenlevoControls.PanelNC
    Friend WithEvents label179 As RenlevoControls.LabelNC
    Friend WithEvents label180 As RenlevoControls.LabelNC
    Friend WithEvents spin_GLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents label173 As RenlevoControls.LabelNC
    Friend WithEvents dropDown_GLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents tabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents panelNC78 As RenlevoControls.PanelNC
    Friend WithEvents tabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents panelNc82 As RenlevoControls.PanelNC
    Friend WithEvents panelNC86 As RenlevoControls.PanelNC
    Friend WithEvents panelNC85 As RenlevoControls.PanelNC
    Friend WithEvents panelNC84 As RenlevoControls.PanelNC
    Friend WithEvents panelNC92 As RenlevoControls.PanelNC
    Friend WithEvents panel13 As RenlevoControls.PanelNC
    Friend WithEvents label202 As RenlevoControls.LabelNC
    Friend WithEvents dropDown_VLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btn_VLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btn_VLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline60 As RenlevoControls.HeadingUnderline
End Class
End Namespace
