' Declares the form's references to text, check, radio, spin and combo box controls for legend
' spacing, margins, grouping, symbol and label options. Each is WithEvents, so a method with a
' Handles clause naming one attaches to whatever control the field currently holds. Assigning a
' new control moves that handler off the old one.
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
    ''' Friend access lets any code in the same assembly read or replace these controls, and
    ''' replacing one also rebinds its event handlers.
    ''' </summary>
    Friend WithEvents _textBoxRefSymbolLabel As TextBoxNC
    Friend WithEvents _checkShowByGroups As CheckBoxNC
    Friend WithEvents _radio25 As RadioButtonNC
    Friend WithEvents _radio24 As RadioButtonNC
    Friend WithEvents _radio23 As RadioButtonNC
    Friend WithEvents _radio22 As RadioButtonNC
    Friend WithEvents _checkLegendSymbolDisplay As CheckBoxNC
    Friend WithEvents _spinLegendSpacingAfter As SpinBoxNC
    Friend WithEvents _spinLegendSpacingBefore As SpinBoxNC
    Friend WithEvents _spinLegendMarginRight As SpinBoxNC
    Friend WithEvents _spinLegendMarginTop As SpinBoxNC
    Friend WithEvents _spinLegendMarginBottom As SpinBoxNC
    ''' <summary>
    ''' The LegMargIn fields form a second margin set, separate from the LegendMargin spin boxes
    ''' above.
    ''' </summary>
    Friend WithEvents _spinLegMargInBetweenColumns As SpinBoxNC
    Friend WithEvents _spinLegMargInBottom As SpinBoxNC
    Friend WithEvents _spinLegMargInTop As SpinBoxNC
    Friend WithEvents _spinLegMargInRight As SpinBoxNC
    Friend WithEvents _spinLegMargInLeft As SpinBoxNC
    Friend WithEvents _dropDownLegendVertSpacingGrp As ComboBoxNC
    Friend WithEvents _dropDownLegendWidthSourceGrp As ComboBoxNC
    Friend WithEvents _dropDownLegendDispLineGrp As ComboBoxNC
    Friend WithEvents _checkLegendNewColValue As CheckBoxNC
    Friend WithEvents _checkLegendNewColRefSym As CheckBoxNC
    Friend WithEvents _checkLegendShowGroups As CheckBoxNC
    Friend WithEvents _checkSLabelCustomSize As CheckBoxNC
    Friend WithEvents _dropDownLegendDispSymRefSym As ComboBoxNC
    Friend WithEvents _dropDownLegendUseSizeRefSym As ComboBoxNC
    Friend WithEvents _spinSLabelSymbolSize As SpinBoxNC
    Friend WithEvents _spinLegendMargSymText As SpinBoxNC
    ''' <summary>
    ''' Each field is Nothing until a control is assigned, so using its members before then throws
    ''' NullReferenceException.
    ''' </summary>
    Friend WithEvents _dropDownLegendLabelOrder As ComboBoxNC

End Class
End Namespace
