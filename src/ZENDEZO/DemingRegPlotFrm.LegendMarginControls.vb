' Declares part of the form as Friend WithEvents fields of spin box, drop-down, check box and text
' box controls. WithEvents lets any method of the class bind to a field's events through a Handles
' clause, and assigning another control to the field moves those bindings onto it.
Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field stays Nothing until a control is assigned to it, and while it is Nothing no
    ''' Handles method bound to it runs; Friend access also exposes it to the rest of the assembly.
    ''' </summary>
    Friend WithEvents _spinLegendMarginRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMarginTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMarginBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInBetweenColumns As RenlevoControls.SpinBoxNC
    ''' <summary>
    ''' The _spinLegMargIn fields form a separate set from the _spinLegendMargin fields above, so a
    ''' handler must name the exact field.
    ''' </summary>
    Friend WithEvents _spinLegMargInBottom As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInTop As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInRight As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegMargInLeft As RenlevoControls.SpinBoxNC
    Friend WithEvents _dropDownLegendVertSpacingGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendUseSizeGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendDispSymGrp As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkGLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColValue As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendNewColRefSym As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkLegendShowGroups As RenlevoControls.CheckBoxNC
    Friend WithEvents _checkSLabelCustomSize As RenlevoControls.CheckBoxNC
    Friend WithEvents _dropDownLegendDispSymRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendUseSizeRefSym As RenlevoControls.ComboBoxNC
    Friend WithEvents _spinSLabelSymbolSize As RenlevoControls.SpinBoxNC
    Friend WithEvents _spinLegendMargSymText As RenlevoControls.SpinBoxNC
    Friend WithEvents _dropDownTLabelShowSymbols As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendLabelOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents _textBoxLegendSeparator As RenlevoControls.TextBoxNC
    Friend WithEvents _dropDownNumLegendColumns As RenlevoControls.ComboBoxNC
    Friend WithEvents _dropDownLegendEntryOrder As RenlevoControls.ComboBoxNC
    Friend WithEvents _checkLegendNewColGroup As RenlevoControls.CheckBoxNC
End Class
End Namespace
