Namespace ZENDEZO
Partial Class HistogramFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents headingUnderline59 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel13 As RenlevoControls.PanelNC
    Friend WithEvents label202 As RenlevoControls.LabelNC
    Friend WithEvents dropDownVLabelColorSource As RenlevoControls.ComboBoxNC
    Friend WithEvents btnVLabelShift As RenlevoControls.ButtonNC
    Friend WithEvents btnVLabelFont As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline60 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabPage6b As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel6 As RenlevoControls.PanelLabelTop
    Friend WithEvents panel18 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline23 As RenlevoControls.HeadingUnderline
    Friend WithEvents panel15 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents tabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabControlNC2 As RenlevoControls.TabControlNC
    Friend WithEvents tabPage1b As System.Windows.Forms.TabPage
    Friend WithEvents panelNC127 As RenlevoControls.PanelNC
    Friend WithEvents btnDeleteLine As RenlevoControls.ButtonNC
    Friend WithEvents listBoxExtraLines As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnAddLine As RenlevoControls.ButtonNC
    Friend WithEvents headingUnderline25 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNC128 As RenlevoControls.PanelNC
    Friend WithEvents textBoxRefLineY2 As RenlevoControls.TextBoxNC
    Friend WithEvents labelNC23 As RenlevoControls.LabelNC
    Friend WithEvents textBoxRefLineY1 As RenlevoControls.TextBoxNC
    Friend WithEvents labelNC22 As RenlevoControls.LabelNC
    Friend WithEvents btnRefLine As RenlevoControls.SplitButton
    Friend WithEvents labelNC2 As RenlevoControls.LabelNC
    Friend WithEvents labelNC3 As RenlevoControls.LabelNC
    Friend WithEvents labelNC38 As RenlevoControls.LabelNC
    Friend WithEvents textBoxRefLineX2 As RenlevoControls.TextBoxNC
    Friend WithEvents labelNC43 As RenlevoControls.LabelNC
    Friend WithEvents textBoxRefLineX1 As RenlevoControls.TextBoxNC
    Friend WithEvents labelNC47 As RenlevoControls.LabelNC
    Friend WithEvents labelNC14 As RenlevoControls.LabelNC
    Friend WithEvents labelNC49 As RenlevoControls.LabelNC
    Friend WithEvents labelNC46 As RenlevoControls.LabelNC
    Friend WithEvents labelNC48 As RenlevoControls.LabelNC
    Friend WithEvents labelNC44 As RenlevoControls.LabelNC
    Friend WithEvents tabPage2b As System.Windows.Forms.TabPage
    Friend WithEvents panelComments As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline6 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnDeleteComment As RenlevoControls.ButtonNC
    Friend WithEvents listBoxComment As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnAddComment As RenlevoControls.ButtonNC
    Friend WithEvents panelNC131 As RenlevoControls.PanelNC
    Friend WithEvents spinCommentShiftV As RenlevoControls.SpinBoxNC
    Friend WithEvents textBoxCommentLocationV As RenlevoControls.TextBoxNC
    Friend WithEvents labelNC27 As RenlevoControls.LabelNC
    Friend WithEvents labelNC25 As RenlevoControls.LabelNC
    Friend WithEvents labelNC4 As RenlevoControls.LabelNC
    Friend WithEvents labelNC5 As RenlevoControls.LabelNC
    Friend WithEvents labelNC7 As RenlevoControls.LabelNC
    Friend WithEvents spinCommentShiftH As RenlevoControls.SpinBoxNC
End Class
End Namespace
