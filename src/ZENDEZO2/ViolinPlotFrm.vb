Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


    ''' <summary>
    ''' The designer regenerates this region whenever the form is edited, so hand changes here may
    ''' be lost. These fields are Friend, so any code in the same assembly can read or replace them,
    ''' and renaming one breaks those references. Because they are WithEvents, handlers can attach
    ''' through Handles clauses. Assigning a new control to a field moves those handlers to it and
    ''' detaches them from the old one.
    ''' </summary>
    Friend WithEvents panelFormBack1 As RenlevoControls.PanelFormBack
    Friend WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents splitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents panelBlueBorder1 As RenlevoControls.PanelBlueBorder
    Friend WithEvents tabButtonsPanel As RenlevoControls.PanelNC
    Friend WithEvents panelBlueBorder2 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelButtons As RenlevoControls.PanelNC
    Friend WithEvents btnCancel As RenlevoControls.ButtonNC
    Friend WithEvents btnOk As RenlevoControls.ButtonNC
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
    Friend WithEvents tabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel9 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel12 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel3 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel8 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel5 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel2 As RenlevoControls.PanelLabelTop
    Friend WithEvents panel4 As RenlevoControls.PanelNC
    ''' <summary>
    ''' A single ToolTip component can hold tip text for many controls on the form, so one instance
    ''' is enough here.
    ''' </summary>
    Friend WithEvents toolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents panelBlueTop1 As RenlevoControls.PanelBlueTop
    Friend WithEvents label1 As RenlevoControls.LabelNC
    Friend WithEvents label2 As RenlevoControls.LabelNC
    Friend WithEvents headingLine3 As RenlevoControls.HeadingLine
    Friend WithEvents headingUnderline27 As RenlevoControls.HeadingUnderline
    Friend WithEvents headingUnderline28 As RenlevoControls.HeadingUnderline
    Friend WithEvents label3 As RenlevoControls.LabelNC
    Friend WithEvents label4 As RenlevoControls.LabelNC
    Friend WithEvents comboBoxNc4 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboBoxNc5 As RenlevoControls.ComboBoxNC
    Friend WithEvents label5 As RenlevoControls.LabelNC
#End Region

End Class
End Namespace
