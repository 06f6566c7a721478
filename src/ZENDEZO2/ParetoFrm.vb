Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
	Inherits System.Windows.Forms.Form

#Region "Designer Preserved Code"
      ''' <summary>
      ''' These fields are declared WithEvents so that Handles clauses in this class follow whatever
      ''' instance the field holds. Assigning a different control to one of them detaches the
      ''' handlers from the old control and attaches them to the new one. Setting a field to Nothing
      ''' leaves its handlers unattached.
      ''' </summary>
      Friend WithEvents btnSLabelFontI As RenlevoControls.ButtonNC
      ''' <summary>
      ''' Friend access makes these controls reachable from any code in the same assembly, not only
      ''' this form. Renaming or removing one therefore needs an assembly-wide search for
      ''' references.
      ''' </summary>
      Friend WithEvents label205 As RenlevoControls.LabelNC
      Friend WithEvents checkSLabCustomLayout As RenlevoControls.CheckBoxNC
      Friend WithEvents checkSLabCustomFont As RenlevoControls.CheckBoxNC
      Friend WithEvents headingUnderline62 As RenlevoControls.HeadingUnderline
      Friend WithEvents panel14 As RenlevoControls.PanelNC
      Friend WithEvents headingUnderline61 As RenlevoControls.HeadingUnderline
      Friend WithEvents textBoxValueLineLabel As RenlevoControls.TextBoxNC
      Friend WithEvents textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
      Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
      Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
      Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
      Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
      Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
      Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
      Friend WithEvents label216 As RenlevoControls.LabelNC
      Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
      Friend WithEvents label217 As RenlevoControls.LabelNC
      Friend WithEvents panelNc134 As RenlevoControls.PanelNC
      Friend WithEvents headingUnderline65 As RenlevoControls.HeadingUnderline
      Friend WithEvents panelNc133 As RenlevoControls.PanelNC
      Friend WithEvents headingUnderline64 As RenlevoControls.HeadingUnderline
      Friend WithEvents label218 As RenlevoControls.LabelNC
      Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
      Friend WithEvents label219 As RenlevoControls.LabelNC
      Friend WithEvents label220 As RenlevoControls.LabelNC
      Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
      Friend WithEvents panelNc136 As RenlevoControls.PanelNC
      Friend WithEvents headingUnderline67 As RenlevoControls.HeadingUnderline
      Friend WithEvents spinLegendMarginBottom As RenlevoControls.SpinBoxNC
      Friend WithEvents label229 As RenlevoControls.LabelNC
      Friend WithEvents spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegMargInBottom As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegMargInTop As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegMargInRight As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegMargInLeft As RenlevoControls.SpinBoxNC
      Friend WithEvents dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
      Friend WithEvents labelNc64 As RenlevoControls.LabelNC
      Friend WithEvents dropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
      Friend WithEvents labelNc41 As RenlevoControls.LabelNC
      Friend WithEvents dropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
      Friend WithEvents labelNc65 As RenlevoControls.LabelNC
      Friend WithEvents checkGLabelCustomSize As RenlevoControls.CheckBoxNC
      Friend WithEvents panelNc137 As RenlevoControls.PanelNC
      Friend WithEvents checkLegendNewColValue As RenlevoControls.CheckBoxNC
      Friend WithEvents checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
      Friend WithEvents checkLegendShowGroup As RenlevoControls.CheckBoxNC
      Friend WithEvents panelNc135 As RenlevoControls.PanelNC
      Friend WithEvents panelNc140 As RenlevoControls.PanelNC
      Friend WithEvents spinLegendMarginLeft As RenlevoControls.SpinBoxNC
      Friend WithEvents label222 As RenlevoControls.LabelNC
      Friend WithEvents checkSLabelCustomSize As RenlevoControls.CheckBoxNC
      Friend WithEvents dropDownLegendDispSymRefSym As RenlevoControls.ComboBoxNC
      Friend WithEvents labelNc66 As RenlevoControls.LabelNC
      Friend WithEvents dropDownLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
#End Region

End Class
End Namespace
