' Declares the private instance state of a sealed partial class: Integer and Double scalars,
' format strings, fixed-size and dynamic arrays, and fields typed from the Reporting namespaces.
' No code here reads or writes any field, so each one starts at its language default. Integer and
' Double fields start at zero, String and Object fields at Nothing, and the Boolean field at
' False. Reporting-typed fields start at Nothing or at a default-initialized value, depending on
' whether those types are classes or structures.
Namespace ZENDEZO
Partial Public NotInheritable Class ReferenceIntervals

    Private ReportName As String

    Private SampleCount As Integer

    Private Tolerance As Double

    Private LevelCount As Integer

    Private OutputText As String

    Private ShowDetails As Integer

    Private BreakParms As Reporting.Reporting2.BreakParmType

    ''' <summary>
    ''' The declared upper bound is 5, so the array holds six elements at indices 0 through 5 and is
    ''' allocated with each instance.
    ''' </summary>
    Private Factors(5) As Reporting.Factors.FactorType

    Private FactorStart As Integer

    ''' <summary>
    ''' A 2 by 2 Object array with indices 0 to 1 in each dimension, allocated at construction with
    ''' every cell Nothing.
    ''' </summary>
    Private ExtraCells(1, 1) As Object

    Private ColumnLimit As Integer

    Private MeanValue As Double

    Private StdDeviation As Double

    Private LowerBound As Double

    Private UpperBound As Double

    Private Suffix As String

    Private Scale As Double

    Private RowCount As Integer

    Private ColumnCount As Integer

    Private PageIndex As Integer

    Private OffsetX As Double

    Private OffsetY As Double

    Private Weight As Double

    Private Threshold As Double

    Private FormatMaskA As String

    Private FormatMaskB As String

    Private FormatMaskC As String

    Private FormatMaskD As String

    Private FormatMaskE As String

    Private FormatMaskF As String

    Private FormatMaskG As String

    Private PercentFormat As String

    Private FormatMaskH As String

    Private Baseline As Double

    ''' <summary>
    ''' Like every field declared with empty parentheses, this array is Nothing until a ReDim or an
    ''' assignment gives it storage, and indexing it before then raises a NullReferenceException.
    ''' </summary>
    Private Coefficients() As Double

    Private Note As String

    Private Ratio As Double

    Private Iterations As Integer

    Private Residuals() As Double

    Private Source As Object

    Private Panel As PanelFrm

    Private CurrentVar As Reporting.Values.ValueType

    Private MinValue As Double

    Private MaxValue As Double

    Private Median As Double

    Private Variance As Double

    Private Observations() As Double

    Private ColumnIndex As Integer

    Private Document As Reporting.Reporting2.HeType

    Private Skew As Double

    Private RowIndex As Integer

    Private SectionIndex As Integer

    Private ItemCount As Integer

    Private GroupCount As Integer

    Private TableCount As Integer

    Private Alpha As Double

    Private Beta As Double

    Private Gamma As Double

    Private Delta As Double

    Private Epsilon As Double

    Private Zeta As Double

    Private Eta As Double

    Private Theta As Double

    Private Kappa As Double

    Private Weights() As Double

    Private Lambda As Double

    Private Caption As String

    Private FirstYear As Integer

    Private LastYear As Integer

    Private StartRow As Integer

    Private EndRow As Integer

    Private NormTest As Reporting.NormalityTests.NormTestType

    Private Sigma As Double

    Private VariableCount As Integer

    Private ModeCount As Integer

    Private Column2Index As Integer

    Private GroupRowCount As Integer

    Private PanelObjects() As Reporting.Reporting2.PanelObjType

    Private Precision As Double

    Private Estimates() As Double

    Private Labels() As Object

    Private Offsets() As Double

    Private Limit As Double

    Private Flag As Integer

    Private SectionText As String

    Private Percent As Double

    Private LowerLimits() As Double

    Private UpperLimits() As Double

    ''' <summary>
    ''' A two-dimensional array left unallocated, so its row and column counts are fixed only when
    ''' it is first dimensioned, and GetUpperBound(0) and GetUpperBound(1) report them afterwards.
    ''' </summary>
    Private CellMatrix(,) As Object

    Private Cells() As Object

    Private Mass As Double

    Private Prefix As String

    Private TotalA As Double

    Private TotalB As Double

    Private TableMode As Integer

    Private ShowTotals As Integer

    Private PageCount As Integer

    Private Indent As Integer

    Private Headers() As String

    Private Rulers() As Reporting.Reporting2.RulerType

    Private Fraction As Double

    Private Orientation As Integer

    ''' <summary>
    ''' Holds two elements, at indices 0 and 1, allocated with the instance.
    ''' </summary>
    Private SectionLists(1) As Reporting.Reporting2.SectionListType

    Private ChartX As Double

    Private ChartY As Double

    Private ChartZ As Double

    Private StartCol As Integer

    Private EndCol As Integer

    Private RepeatCount As Integer

    Private SkipCount As Integer

    Private MergeCount As Integer

    Private SplitCount As Integer

    Private FilterCount As Integer

    Private SortOrder As Integer

    Private GroupKey As Integer

    Private Ordinals() As Integer

    Private ReportMode As Integer

    Private Total As Double

    Private Average As Double

    Private Samples() As Double

    Private Minimum As Double

    Private Maximum As Double

    Private Range As Double

    Private StepSize As Double

    Private CellA As Reporting.NormalityTests.CellData

    Private CellB As Reporting.NormalityTests.CellData

    Private CellC As Reporting.NormalityTests.CellData

    Private Shift As Double

    Private SheetItem As Reporting.Reporting2.AxisInfo

    Private IsGrouped As Integer

    Private SubtitleText As String

    Private LowerBounds() As Double

    Private UpperBounds() As Double

    Private Means() As Double

    Private Deviation As Double

    Private CellItem As Reporting.NormalityTests.CellItem

    Private CurrentRow As Integer

    Private CurrentColumn As Integer

    Private CaptionIndex As Integer

    ''' <summary>
    ''' An unallocated two-dimensional array of CellItem, so both dimensions must be set by ReDim
    ''' before any element is read or written.
    ''' </summary>
    Private Grid(,) As Reporting.NormalityTests.CellItem

    Private Deviations() As Double

    ''' <summary>
    ''' Holds five strings at indices 0 to 4, each Nothing until assigned, so callers that
    ''' concatenate or measure them must allow for Nothing.
    ''' </summary>
    Private Captions(4) As String

    Private Totals() As Double

    Private Payload As Object

    Private Returns() As Double

    Private Margin As Double

    Private Density As Double

    Private Context As Object

    Private FactorsA() As Reporting.Factors.FactorType

    Private FactorsB() As Reporting.Factors.FactorType

    Private Value As Reporting.Values.ValueType

    Private Fit() As Double

    Private Slope As Double

    Private Curve() As Double

    Private Intercept As Double

    Private CodeNumber As Integer

    Private Rank As Double

    Private Score As Double

    Private Tally As Integer

    Private Spread As Double

    Private Midpoint As Double

    Private Bucket As Integer

    Private RandomSeed As Double

    ''' <summary>
    ''' Starts False and is the only Boolean field, while ShowDetails, ShowTotals, IsGrouped and
    ''' Flag are Integers that start at 0.
    ''' </summary>
    Private SeedWasGenerated As Boolean

End Class
End Namespace
