' Declares the state of a Friend, non-inheritable partial class: title and footer texts, per-tail
' (both, lower, upper) labels, decisions and result texts, format strings, numeric limits,
' two-mean and t-test result records, and Integer flags named for separate report sections. Option
' Strict Off permits implicit narrowing conversions and late binding throughout.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder10
	Private _titleText As String
	Private _subtitleText As String
	Private _footerText As String
	Private _labelBoth As String
	Private _labelLower As String
	Private _labelUpper As String
	Private _decisionUpper As Integer
	Private _decisionLower As Integer
	Private _decisionBoth As Integer
	''' <summary>
	''' The six per-tail statistic and probability text fields are typed As Object, so any value can
	''' be assigned to them and member access on them is resolved at run time.
	''' </summary>
	Private _statTextBoth As Object
	Private _statTextLower As Object
	Private _statTextUpper As Object
	Private _probTextBoth As Object
	Private _probTextLower As Object
	Private _probTextUpper As Object
	Private _sectionIndex As Integer
	Private _seEntered As Integer
	Private _sdEntered As Integer
	Private _confidencePercent As String
	Private _hypoDiff As Double
	Private _decimals As Integer
	Private _currentDocument As Reporting2.HeType
	''' <summary>
	''' VB gives the upper bound, not the count, so this array holds three HypoType elements,
	''' indices 0 through 2.
	''' </summary>
	Private _hypotheses(2) As AnalysisModels.HypoType
	''' <summary>
	''' Two elements, indices 0 and 1.
	''' </summary>
	Private _sectionLists(1) As Reporting2.SectionListType
	''' <summary>
	''' Declared without bounds, these arrays stay Nothing until ReDim sizes them, and indexing them
	''' before that raises NullReferenceException.
	''' </summary>
	Private _values() As Object
	Private _labels() As String
	Private _ruler As Reporting2.RulerType
	Private _meanResultOne As GroupSequentialModule.MeanType
	Private _meanResultTwo As GroupSequentialModule.MeanType
	Private _tTestPrimary As GroupSequentialModule.Ttest2TwoMeansType
	Private _tTestSecondary As GroupSequentialModule.Ttest2TwoMeansType
	Private _tTestTertiary As GroupSequentialModule.Ttest2TwoMeansType
	Private _probFormat As String
	Private _meanFormat As String
	Private _statFormat As String
	Private _sdFormat As String
	Private _upperLimitQuantile As Double
	Private _upperSdLimit As Double
	Private _testLevel As Double
	Private _alpha As Double
	Private _lowerSdLimit As Double
	Private _lowerLimitQuantile As Double
	Private _sdRatio As Double
	Private _sdOne As Double
	Private _sdTwo As Double
	Private _maxValue As Double
	Private _combinedProb As Double

	''' <summary>
	''' These report flags and selectors are Integers, not Booleans, and nothing here limits their
	''' values.
	''' </summary>
	Private _showSummaryReport As Integer
	Private _showTTestReport As Integer
	Private _intervalType As Integer
	Private _showSdLimitsReport As Integer
	Private _showSdRatioReport As Integer
	Private _tailSelection As Integer
	Private _showEqualVarTestReport As Integer
	Private _showEqualVarPowerReport As Integer
	Private _showUnequalVarTestReport As Integer
	Private _showUnequalVarPowerReport As Integer
	Private _showZTestReport As Integer
	Private _showBoundsReport As Integer
	Private _showFTestReport As Integer
	Private _lowerBound As Double
	Private _upperBound As Double
	Private _panelObjects() As Reporting2.PanelObjType
	Private _panelForm As ZENDEZO.PanelFrm
End Class
End Namespace
