Namespace ZENDEZO
Partial Public NotInheritable Class OddsRatioFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents _formBackPanel As RenlevoControls.PanelFormBack
    Friend WithEvents _outerBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents _oddsInnerPanel As RenlevoControls.PanelNC
    Friend WithEvents _propInnerPanel As RenlevoControls.PanelNC
    Friend WithEvents _mainTabs As RenlevoControls.TabControlNC
    Friend WithEvents _oddsRatioTab As System.Windows.Forms.TabPage
    Friend WithEvents _proportionTab As System.Windows.Forms.TabPage
    Friend WithEvents _solveForHeader As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _oddsHeaderLabel As RenlevoControls.LabelNC
    Friend WithEvents _oddsValueLabel As RenlevoControls.LabelNC
    Friend WithEvents _oddsOutputBox As RenlevoControls.TextBoxNC
    Friend WithEvents _oddsInputBoxTwo As RenlevoControls.TextBoxNC
    Friend WithEvents _oddsInputBoxOne As RenlevoControls.TextBoxNC
    Friend WithEvents _groupTwoRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents _groupOneRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents _oddsRatioRadio As RenlevoControls.RadioButtonNC
    Friend WithEvents _oddsValueBoxTwo As RenlevoControls.TextBoxNC
    Friend WithEvents _oddsValueBoxOne As RenlevoControls.TextBoxNC
    Friend WithEvents _oddsInputLabelTwo As RenlevoControls.LabelNC
    Friend WithEvents _oddsInputLabelOne As RenlevoControls.LabelNC
    Friend WithEvents _oddsOutputLabel As RenlevoControls.LabelNC
    Friend WithEvents _oddsBorderPanel As RenlevoControls.PanelBlueBorder
    Friend WithEvents _oddsBodyPanel As RenlevoControls.PanelNC
    Friend WithEvents _oddsSectionBorder As RenlevoControls.PanelBlueBorder
    Friend WithEvents _oddsFooterPanel As RenlevoControls.PanelNC
    Friend WithEvents _oddsHeadingTop As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _oddsSideBorder As RenlevoControls.PanelBlueBorder
    Friend WithEvents _oddsSidePanel As RenlevoControls.PanelNC
    Friend WithEvents _oddsSubHeadingTop As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _oddsGridPanel As RenlevoControls.PanelNC
    Friend WithEvents _oddsLeftPanel As RenlevoControls.PanelNC
    Friend WithEvents _oddsLeftBorder As RenlevoControls.PanelBlueBorder
    Friend WithEvents _oddsRightPanel As RenlevoControls.PanelNC
    Friend WithEvents _oddsRightHeading As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _propOutputLabelOne As RenlevoControls.LabelNC
    Friend WithEvents _propOutputBoxThree As RenlevoControls.TextBoxNC
    Friend WithEvents _propOutputLabelTwo As RenlevoControls.LabelNC
    Friend WithEvents _propOutputLabelThree As RenlevoControls.LabelNC
    Friend WithEvents _propOutputBoxTwo As RenlevoControls.TextBoxNC
    Friend WithEvents _propOutputBoxOne As RenlevoControls.TextBoxNC
    Friend WithEvents _propPanelNine As RenlevoControls.PanelNC
    Friend WithEvents _propBorderPanelSeven As RenlevoControls.PanelBlueBorder
    Friend WithEvents _propPanelEleven As RenlevoControls.PanelNC
    Friend WithEvents _propHeadingTopFour As RenlevoControls.PanelHeadingUnderlineTop
    Friend WithEvents _propInputLabelTwo As RenlevoControls.LabelNC
    Friend WithEvents _propInputLabelOne As RenlevoControls.LabelNC
    Friend WithEvents _propInputBoxOne As RenlevoControls.TextBoxNC

End Class
End Namespace
