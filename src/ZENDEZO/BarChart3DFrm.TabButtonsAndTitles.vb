' Declares the controls this form works with: a button panel holding OK and Cancel buttons,
' numbered orange tab buttons, tab pages with labelled panels, and font buttons, check boxes and
' combo boxes for top and bottom titles.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Every field is WithEvents, so any Handles clause in this class that names it attaches when
    ''' the field is assigned and detaches when it is reassigned or set to Nothing.
    ''' </summary>
    Friend WithEvents panelButtons As RenlevoControls.PanelNC
    Friend WithEvents btnCancel As RenlevoControls.ButtonNC
    Friend WithEvents btnOk As RenlevoControls.ButtonNC
    Friend WithEvents tabButton10 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton5 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton9 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton4 As RenlevoControls.ButtonOrange
    Friend WithEvents tabButton7 As RenlevoControls.ButtonOrange
    ''' <summary>
    ''' Each TabPage here sits beside a PanelLabelTop with the same number.
    ''' </summary>
    Friend WithEvents tabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel4 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel7 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel10 As RenlevoControls.PanelLabelTop
    ''' <summary>
    ''' Friend access lets other code in the same assembly reach these title controls directly.
    ''' </summary>
    Friend WithEvents btnTitleTop1Font As RenlevoControls.ButtonNC
    Friend WithEvents checkTitleTop1 As RenlevoControls.CheckBoxNC
    Friend WithEvents btnTitleBottom2Font As RenlevoControls.ButtonNC
    Friend WithEvents btnTitleTop2Font As RenlevoControls.ButtonNC
    Friend WithEvents comboTitleBottom2 As RenlevoControls.ComboBoxNC
    Friend WithEvents checkTitleTop2 As RenlevoControls.CheckBoxNC
    Friend WithEvents comboTitleBottom1 As RenlevoControls.ComboBoxNC
    Friend WithEvents comboTitleTop2 As RenlevoControls.ComboBoxNC
#End Region

End Class
End Namespace
