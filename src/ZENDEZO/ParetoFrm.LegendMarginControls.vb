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
      ''' <summary>
      ''' Friend access makes these controls reachable from any code in the same assembly, not only
      ''' this form. Renaming or removing one therefore needs an assembly-wide search for
      ''' references.
      ''' </summary>
      Friend WithEvents checkSLabCustomLayout As RenlevoControls.CheckBoxNC
      Friend WithEvents checkSLabCustomFont As RenlevoControls.CheckBoxNC
      Friend WithEvents textBoxValueLineLabel As RenlevoControls.TextBoxNC
      Friend WithEvents textBoxRefSymbolLabel As RenlevoControls.TextBoxNC
      Friend WithEvents radio25 As RenlevoControls.RadioButtonNC
      Friend WithEvents radio24 As RenlevoControls.RadioButtonNC
      Friend WithEvents radio23 As RenlevoControls.RadioButtonNC
      Friend WithEvents radio22 As RenlevoControls.RadioButtonNC
      Friend WithEvents checkLegendSymbolDisplay As RenlevoControls.CheckBoxNC
      Friend WithEvents spinLegendSpacingAfter As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegendSpacingBefore As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegendMarginRight As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegendMarginTop As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegendMarginBottom As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegMargInBottom As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegMargInTop As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegMargInRight As RenlevoControls.SpinBoxNC
      Friend WithEvents spinLegMargInLeft As RenlevoControls.SpinBoxNC
      Friend WithEvents dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
      Friend WithEvents dropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
      Friend WithEvents dropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
      Friend WithEvents checkGLabelCustomSize As RenlevoControls.CheckBoxNC
      Friend WithEvents checkLegendNewColValue As RenlevoControls.CheckBoxNC
      Friend WithEvents checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
      Friend WithEvents checkLegendShowGroup As RenlevoControls.CheckBoxNC
      Friend WithEvents spinLegendMarginLeft As RenlevoControls.SpinBoxNC
      Friend WithEvents checkSLabelCustomSize As RenlevoControls.CheckBoxNC
      Friend WithEvents dropDownLegendDispSymRefSym As RenlevoControls.ComboBoxNC
      Friend WithEvents dropDownLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
#End Region

End Class
End Namespace
