Namespace ZENDEZO
Partial Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnAddLine As RenlevoControls.ButtonNC
    Friend WithEvents labelNC2 As RenlevoControls.LabelNC
    Friend WithEvents labelNC3 As RenlevoControls.LabelNC
    Friend WithEvents labelNC14 As RenlevoControls.LabelNC
    Friend WithEvents labelNC47 As RenlevoControls.LabelNC
    Friend WithEvents labelNC48 As RenlevoControls.LabelNC
    Friend WithEvents labelNC49 As RenlevoControls.LabelNC
    Friend WithEvents labelNC46 As RenlevoControls.LabelNC
    Friend WithEvents panelNC129 As RenlevoControls.PanelNC
    Friend WithEvents btnAddComment As RenlevoControls.ButtonNC
    Friend WithEvents panelNC131 As RenlevoControls.PanelNC
    Friend WithEvents btnCommentFont As RenlevoControls.ButtonNC
    Friend WithEvents textBoxComment As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxCommentLocationH As RenlevoControls.TextBoxNC
    Friend WithEvents textBoxCommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents spinCommentAngle As RenlevoControls.SpinBoxNC
    Friend WithEvents label170 As RenlevoControls.LabelNC
    Friend WithEvents spinCommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents spinCommentShiftH As RenlevoControls.SpinBoxNC
    Friend WithEvents label172 As RenlevoControls.LabelNC
    Friend WithEvents btnAddSymbol As RenlevoControls.ButtonNC
    Friend WithEvents panelNC73 As RenlevoControls.PanelNC
    Friend WithEvents labelNC50 As RenlevoControls.LabelNC
    Friend WithEvents labelNC51 As RenlevoControls.LabelNC
    Friend WithEvents textBoxRefSymbolY As RenlevoControls.TextBoxNC
    Friend WithEvents labelNC53 As RenlevoControls.LabelNC
    Friend WithEvents textBoxRefSymbolX As RenlevoControls.TextBoxNC
    Friend WithEvents labelNC55 As RenlevoControls.LabelNC
    Friend WithEvents labelNC57 As RenlevoControls.LabelNC
    Friend WithEvents labelNC59 As RenlevoControls.LabelNC
    Friend WithEvents btnRefSym As RenlevoControls.SplitButton
    Friend WithEvents headingUnderline54 As RenlevoControls.HeadingUnderline
    Friend WithEvents label176 As RenlevoControls.LabelNC
    Friend WithEvents textBoxGLabelText As RenlevoControls.TextBoxNC
    Friend WithEvents btnGLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents btnGLabelShiftI As RenlevoControls.ButtonNC
    Friend WithEvents tabPage16Alt As System.Windows.Forms.TabPage
    Friend WithEvents panel2 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline38 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnGLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents checkGLabelCustomLabel As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents panel5 As RenlevoControls.PanelNC
    Friend WithEvents label179 As RenlevoControls.LabelNC
    Friend WithEvents label180 As RenlevoControls.LabelNC
    Friend WithEvents spinGLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline39 As RenlevoControls.HeadingUnderline
    Friend WithEvents label173 As RenlevoControls.LabelNC
    Friend WithEvents dropDownGLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents panelNC75 As RenlevoControls.PanelNC
    Friend WithEvents panelNC13 As RenlevoControls.PanelNC
    Friend WithEvents checkTLabelCustomLayout As RenlevoControls.CheckBoxNC
    Friend WithEvents checkTLabelCustomFont As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline52 As RenlevoControls.HeadingUnderline
End Class
End Namespace
