Imports RenlevoControls
Imports Extreme.Numerics
Imports Extreme.Distributions
Imports Extreme.Statistics
Imports Extreme.Statistics.Tests
Imports Extreme.Mathematics
Imports Extreme.DataAnalysis
Imports Extreme.Mathematics.Optimization
Imports Extreme.Statistics.TimeSeriesAnalysis
Imports Extreme.Statistics.ContingencyTables
Imports Extreme.Statistics.EquivalenceTests
Imports Extreme.Statistics.MultivariateAnalysis
Imports Nevron.Chart.WinForm
Imports Nevron.Chart

Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so any method with a Handles clause on one of these fields gets that
    ''' control's events. Assigning a different control to a field moves those handlers to the new
    ''' control and drops them from the old one. Setting a field to Nothing drops them entirely.
    ''' </summary>
    Friend WithEvents _textBoxRefSymbolLabel As TextBoxNC
    ''' <summary>
    ''' Friend makes these fields visible to all code in the assembly, not just this form. Renaming
    ''' or removing one can break callers outside this class.
    ''' </summary>
    Friend WithEvents _checkShowByGroups As CheckBoxNC
    Friend WithEvents _radio25 As RadioButtonNC
    Friend WithEvents _radio24 As RadioButtonNC
    Friend WithEvents _radio23 As RadioButtonNC
    Friend WithEvents _radio22 As RadioButtonNC
    Friend WithEvents _checkLegendSymbolDisplay As CheckBoxNC
    Friend WithEvents _spinLegendSpacingAfter As SpinBoxNC
    Friend WithEvents _label216 As LabelNC
    Friend WithEvents _spinLegendSpacingBefore As SpinBoxNC
    Friend WithEvents _label217 As LabelNC
    Friend WithEvents _panelNc134 As PanelNC
    Friend WithEvents _headingUnderline65 As HeadingUnderline
    Friend WithEvents _panelNc133 As PanelNC
    Friend WithEvents _headingUnderline64 As HeadingUnderline
    Friend WithEvents _label218 As LabelNC
    Friend WithEvents _spinLegendMarginRight As SpinBoxNC
    Friend WithEvents _label219 As LabelNC
    Friend WithEvents _label220 As LabelNC
    Friend WithEvents _spinLegendMarginTop As SpinBoxNC
    Friend WithEvents _panelNc136 As PanelNC
    Friend WithEvents _headingUnderline67 As HeadingUnderline
    Friend WithEvents _spinLegendMarginBottom As SpinBoxNC
    Friend WithEvents _label229 As LabelNC
    ''' <summary>
    ''' These five are separate fields from the _spinLegendMargin* spinners, despite the similar
    ''' names.
    ''' </summary>
    Friend WithEvents _spinLegMargInBetweenColumns As SpinBoxNC
    Friend WithEvents _spinLegMargInBottom As SpinBoxNC
    Friend WithEvents _spinLegMargInTop As SpinBoxNC
    Friend WithEvents _spinLegMargInRight As SpinBoxNC
    Friend WithEvents _spinLegMargInLeft As SpinBoxNC
    Friend WithEvents _dropDownLegendVertSpacingGrp As ComboBoxNC
    Friend WithEvents _labelNc64 As LabelNC
    Friend WithEvents _dropDownLegendWidthSourceGrp As ComboBoxNC
    Friend WithEvents _dropDownLegendDispLineGrp As ComboBoxNC
    Friend WithEvents _labelNc65 As LabelNC
    Friend WithEvents _checkLegendNewColValue As CheckBoxNC
    Friend WithEvents _checkLegendNewColRefSym As CheckBoxNC
    Friend WithEvents _checkLegendShowGroups As CheckBoxNC
    Friend WithEvents _panelNc135 As PanelNC
    Friend WithEvents _panelNc140 As PanelNC
    Friend WithEvents _spinLegendMarginLeft As SpinBoxNC
    Friend WithEvents _label222 As LabelNC
    Friend WithEvents _checkSLabelCustomSize As CheckBoxNC
    Friend WithEvents _dropDownLegendDispSymRefSym As ComboBoxNC
    Friend WithEvents _labelNc66 As LabelNC
    Friend WithEvents _dropDownLegendUseSizeRefSym As ComboBoxNC
    Friend WithEvents _labelNc67 As LabelNC
    Friend WithEvents _label215 As LabelNC
    Friend WithEvents _label221 As LabelNC
    Friend WithEvents _spinSLabelSymbolSize As SpinBoxNC
    Friend WithEvents _label203 As LabelNC
    Friend WithEvents _spinLegendMargSymText As SpinBoxNC
    Friend WithEvents _label204 As LabelNC
    Friend WithEvents _panelNc100 As PanelNC
    Friend WithEvents _dropDownLegendLabelOrder As ComboBoxNC
    Friend WithEvents _textBoxLegendSeparator As TextBoxNC

End Class
End Namespace
