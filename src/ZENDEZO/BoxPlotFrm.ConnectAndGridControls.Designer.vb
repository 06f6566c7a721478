Namespace ZENDEZO
    Partial Public NotInheritable Class BoxPlotFrm
        Inherits System.Windows.Forms.Form

        Friend WithEvents label74 As RenlevoControls.LabelNC
        Friend WithEvents spinPctWidthTop As RenlevoControls.SpinBoxNC
        Friend WithEvents spinPctWidthBottom As RenlevoControls.SpinBoxNC
        Friend WithEvents spinGapGroup As RenlevoControls.SpinBoxNC
        Friend WithEvents spinGapSubgroup As RenlevoControls.SpinBoxNC
        Friend WithEvents spinNumGrp2s As RenlevoControls.SpinBoxNC
        Friend WithEvents label76 As RenlevoControls.LabelNC
        Friend WithEvents label78 As RenlevoControls.LabelNC
        Friend WithEvents label63 As RenlevoControls.LabelNC
        Friend WithEvents label18 As RenlevoControls.LabelNC
        Friend WithEvents tabButton2 As RenlevoControls.ButtonOrange
        Friend WithEvents tabPage2b As System.Windows.Forms.TabPage
        Friend WithEvents tabPanel2 As RenlevoControls.PanelLabelTop
        Friend WithEvents checkConnectBetween25 As RenlevoControls.CheckBoxNC
        Friend WithEvents checkConnectWithin50 As RenlevoControls.CheckBoxNC
        Friend WithEvents checkConnectWithin75 As RenlevoControls.CheckBoxNC
        Friend WithEvents checkGrid75 As RenlevoControls.CheckBoxNC
        Friend WithEvents checkGrid25 As RenlevoControls.CheckBoxNC
        Friend WithEvents checkGrid50 As RenlevoControls.CheckBoxNC
        Friend WithEvents label14b As RenlevoControls.LabelNC
        Friend WithEvents panelWhiskerBelowMedian As RenlevoControls.PanelNC
        Friend WithEvents radioMedianCustom As RenlevoControls.RadioButtonNC
        Friend WithEvents radioMedianBorder As RenlevoControls.RadioButtonNC
        Friend WithEvents btnConnectBetween50 As RenlevoControls.ButtonNC
        Friend WithEvents btnConnectWithin50 As RenlevoControls.ButtonNC
        Friend WithEvents checkConnectBetween50 As RenlevoControls.CheckBoxNC
        Friend WithEvents checkConnectBetween75 As RenlevoControls.CheckBoxNC
        Friend WithEvents btnConnectBetween75 As RenlevoControls.ButtonNC
        Friend WithEvents btnConnectWithin75 As RenlevoControls.ButtonNC
        Friend WithEvents btnGrid75 As RenlevoControls.ButtonNC
        Friend WithEvents btnGrid25 As RenlevoControls.ButtonNC
        Friend WithEvents btnGrid50 As RenlevoControls.ButtonNC
        Friend WithEvents btnConnectBetween25 As RenlevoControls.ButtonNC
        Friend WithEvents btnConnectWithin25 As RenlevoControls.ButtonNC
        Friend WithEvents checkConnectWithin25 As RenlevoControls.CheckBoxNC
        Friend WithEvents label37 As RenlevoControls.LabelNC
        Friend WithEvents label40 As RenlevoControls.LabelNC
        Friend WithEvents label39 As RenlevoControls.LabelNC
        Friend WithEvents label68 As RenlevoControls.LabelNC
    End Class
End Namespace
