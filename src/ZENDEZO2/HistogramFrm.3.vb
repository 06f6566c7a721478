Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field is Friend WithEvents, so any method with a Handles clause can bind to the
    ''' control's events, and code anywhere in the same assembly can reach the control. Assigning
    ''' another control to a field moves those handlers onto the new instance. Setting a field to
    ''' Nothing detaches them, and the handlers stop firing.
    ''' </summary>
    Friend WithEvents label14 As RenlevoControls.LabelNC
    Friend WithEvents panel12 As RenlevoControls.PanelNC
    Friend WithEvents spinBorderRight As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents spinBorderTop As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline14 As RenlevoControls.HeadingUnderline
    Friend WithEvents label146 As RenlevoControls.LabelNC
    Friend WithEvents label151 As RenlevoControls.LabelNC
    Friend WithEvents label160 As RenlevoControls.LabelNC
    Friend WithEvents label161 As RenlevoControls.LabelNC
    Friend WithEvents tabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel11 As RenlevoControls.PanelLabelTop
    Friend WithEvents panel6 As RenlevoControls.PanelNC
    Friend WithEvents tabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel12 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelNC66 As RenlevoControls.PanelNC
    Friend WithEvents btnPaintLast As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintFirst As RenlevoControls.ButtonNC
    Friend WithEvents label108 As RenlevoControls.LabelNC
    Friend WithEvents headingLine4 As RenlevoControls.HeadingLine
    Friend WithEvents btnPaintDown As RenlevoControls.ButtonNC
    Friend WithEvents btnPaintUp As RenlevoControls.ButtonNC
    Friend WithEvents listBoxDrawOrder As RenlevoControls.ListBoxNC
    Friend WithEvents label111 As RenlevoControls.LabelNC
    Friend WithEvents tabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel15 As RenlevoControls.PanelLabelTop
    Friend WithEvents panelNC67 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline10 As RenlevoControls.HeadingUnderline
    Friend WithEvents btnExNewData As RenlevoControls.ButtonNC
    Friend WithEvents panelNC24 As RenlevoControls.PanelNC
    Friend WithEvents checkExXIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents headingUnderline9 As RenlevoControls.HeadingUnderline
    Friend WithEvents checkExYIntsOnly As RenlevoControls.CheckBoxNC
    Friend WithEvents comboExYMin As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNC60 As RenlevoControls.LabelNC
    Friend WithEvents comboExYMax As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNC35 As RenlevoControls.LabelNC
    Friend WithEvents labelNC52 As RenlevoControls.LabelNC
    Friend WithEvents comboExXMax As RenlevoControls.ComboBoxNC
    Friend WithEvents comboExXMin As RenlevoControls.ComboBoxNC
    Friend WithEvents labelNC36 As RenlevoControls.LabelNC
    Friend WithEvents panel7 As RenlevoControls.PanelNC
    Friend WithEvents labelNC32 As RenlevoControls.LabelNC
    Friend WithEvents spinExNumPoints As RenlevoControls.SpinBoxNC
    Friend WithEvents spinExNumGroups As RenlevoControls.SpinBoxNC
    Friend WithEvents headingUnderline50 As RenlevoControls.HeadingUnderline
    Friend WithEvents label169 As RenlevoControls.LabelNC
    Friend WithEvents tabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel14 As RenlevoControls.PanelLabelTop
    Friend WithEvents tabPage16b As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel16 As RenlevoControls.PanelLabelTop
    Friend WithEvents splitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents panelBlueBorder4 As RenlevoControls.PanelBlueBorder
    Friend WithEvents panelNC104 As RenlevoControls.PanelNC
End Class
End Namespace
