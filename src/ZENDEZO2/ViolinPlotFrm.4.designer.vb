Namespace ZENDEZO
Partial Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents spinPctWidthTop As RenlevoControls.SpinBoxNC
    Friend WithEvents spinPctWidthBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents panelNc181 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline41 As RenlevoControls.HeadingUnderline
    Friend WithEvents spinGapGroup As RenlevoControls.SpinBoxNC
    Friend WithEvents spinGapSubgroup As RenlevoControls.SpinBoxNC
    Friend WithEvents spinNumGrp2s As RenlevoControls.SpinBoxNC
    Friend WithEvents labelNc76 As RenlevoControls.LabelNC
    Friend WithEvents labelNc78 As RenlevoControls.LabelNC
    Friend WithEvents labelNc63 As RenlevoControls.LabelNC
    Friend WithEvents labelNc18 As RenlevoControls.LabelNC
    Friend WithEvents tabButton1 As RenlevoControls.ButtonOrange
    Friend WithEvents tabPage2Nc As System.Windows.Forms.TabPage
    Friend WithEvents tabPanel1 As RenlevoControls.PanelLabelTop
    Friend WithEvents checkConnectBetween25 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkConnectWithin50 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkConnectWithin75 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGrid75 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGrid25 As RenlevoControls.CheckBoxNC
    Friend WithEvents checkGrid50 As RenlevoControls.CheckBoxNC
    Friend WithEvents label150 As RenlevoControls.LabelNC
    Friend WithEvents label149 As RenlevoControls.LabelNC
    Friend WithEvents label14 As RenlevoControls.LabelNC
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
    Friend WithEvents panelNc182 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline1 As RenlevoControls.HeadingUnderline
    Friend WithEvents labelNc37 As RenlevoControls.LabelNC
    Friend WithEvents labelNc40 As RenlevoControls.LabelNC
    Friend WithEvents labelNc39 As RenlevoControls.LabelNC
    Friend WithEvents panelNc6 As RenlevoControls.PanelNC
    Friend WithEvents headingLine1 As RenlevoControls.HeadingLine
    Friend WithEvents panelNc125 As RenlevoControls.PanelNC
    Friend WithEvents panelNc126 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline7 As RenlevoControls.HeadingUnderline
    Friend WithEvents panelNc205 As RenlevoControls.PanelNC
    Friend WithEvents panelNc100 As RenlevoControls.PanelNC
    Friend WithEvents headingLine6 As RenlevoControls.HeadingLine
    Friend WithEvents labelNc68 As RenlevoControls.LabelNC
    Friend WithEvents headingLine7 As RenlevoControls.HeadingLine
    Friend WithEvents panelNc151 As RenlevoControls.PanelNC
    Friend WithEvents headingUnderline16 As RenlevoControls.HeadingUnderline
End Class
End Namespace
