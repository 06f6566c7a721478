' Declares the controls for one part of this form: a button panel holding OK and Cancel, plus
' numbered orange tab buttons, tab pages and top-labelled tab panels.
Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' WithEvents means any Handles clause on these fields is bound to whatever instance the field
    ''' holds, and follows the field when it is reassigned.
    ''' </summary>
    Friend WithEvents panelButtons As RenlevoControls.PanelNC
    Friend WithEvents btnCancel As RenlevoControls.ButtonNC
    Friend WithEvents btnOk As RenlevoControls.ButtonNC
    ''' <summary>
    ''' The numbers in these names skip values, so code must use each exact field name rather than
    ''' assume a continuous sequence.
    ''' </summary>
    Friend WithEvents tabButton16 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton14 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton10 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton3 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton8 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton7 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton13 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton12 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' A TabPage only appears once it is added to a TabControl's TabPages collection.
    ''' </summary>
    Friend WithEvents tabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel12 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPanel2 As RenlevoControls.PanelLabelTop
#End Region

End Class
End Namespace
