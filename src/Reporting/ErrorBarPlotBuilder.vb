' Holds the per-instance state of a Friend, non-inheritable partial class and declares no methods.
' The fields are numeric scalars, counters, strings, one- and two-dimensional arrays, and fields
' typed with Reporting, model, legend, group-sequential and matrix-printing types.
Namespace Reporting

	Partial Friend NotInheritable Class ErrorBarPlotBuilder

		''' <summary>
		''' In VB the number in the array creation is an upper bound, not a length, so this array
		''' starts with exactly one element at index 0 rather than being Nothing. Index 0 can be
		''' read before the field is reassigned, while index 1 or higher throws
		''' IndexOutOfRangeException.
		''' </summary>
		Private Sections2() As LogLinearModels.StudyGroup = New LogLinearModels.StudyGroup(0) {}
		Private Tag As Object
		''' <summary>
		''' Integer and Double fields without an initializer, like this one, start at 0 when the
		''' instance is created, and String fields such as Caption start as Nothing.
		''' </summary>
		Private SampleCount As Integer
		Private RowIndex As Integer
		Private Dimension As Integer
		Private ThreePNRatio As Double
		Private _lineCounter As Integer
		Private _significanceMark As String
		Private MinIndex As Integer
		Private MaxIndex As Integer
		Private Caption As String
		Private ThirdFactorA As Double
		Private ThirdFactorB As Double
		Private LowerBound As Double
		Private UpperBound As Double
		Private SpanValue As Double
		Private MeanValue As Double
		Private ScaleValue As Double
		''' <summary>
		''' Unlike CovarianceA through CovarianceC and Weights, this matrix has no initializer. It
		''' stays Nothing until assigned, so indexing it or calling GetLength on it before then
		''' throws NullReferenceException.
		''' </summary>
		Private ResidualMatrix(,) As Double
		Private SqrtRatio As Double
		Private PointCount As Integer
		Private MinValue As Double
		Private MaxValue As Double
		Private StepValue As Double
		Private Panel As ZENDEZO.PanelFrm
		Private ValueInfo As Values.ValueType
		Private Threshold As Double
		Private Ranks() As Integer
		Private TwoPNRatio As Double
		Private Context As Reporting2.HeType
		Private Indices() As Integer
		''' <summary>
		''' The brackets let the keyword Step serve as a field name.
		''' </summary>
		Private [Step] As Integer
		Private Title As String
		Private ScanIndex As Integer
		Private CurrentCase As Integer
		Private Slot As Integer
		Private ProbIndex As Integer
		Private ScatterInput As Reporting2.ScatPlotInType
		Private ScatterOutput As Reporting2.ScatPlotInType
		Private Group As Integer
		Private Offset As Integer
		Private Width As Integer
		Private Height As Integer
		Private Column As Integer
		Private RowCursor As Integer
		Private ItemIndex As Integer
		Private CurrentResidual As Integer
		Private _rowsWritten As Integer
		Private ValueArray() As Double
		Private Options As PlotStructures.MRType
		Private ModelBackup As PlotStructures.MRType
		Private Covariance(,) As Double
		Private Intercept As Double
		Private ModelName As String
		Private SubModel As LogLinearModels.MRSubMDLType
		Private Alpha As Double
		Private MatrixPrinter As MatrixPrintHelpers.MatPrintType
		Private _analysisCode As Integer
		Private Lag As Integer
		Private Rank As Integer
		Private Depth As Integer
		Private Order As Integer
		Private Sample As Integer
		Private Stride As Integer
		Private Mode As Integer
		Private Level As Integer
		Private Limit As Integer
		Private Position As Integer
		Private Extent As Integer
		Private _panelObjects() As Reporting2.PanelObjType
		Private FormatText As String
		Private Header As String
		Private Footer As String
		Private _observations As AnalysisModels.MLObsType
		Private Quantile As Double
		Private Minimum2 As Double
		Private Maximum2 As Double
		Private Average As Double
		Private Total As Integer
		Private Deviation As Double
		Private IndexArray() As Integer
		Private Caption2 As String
		''' <summary>
		''' The brackets let the keyword Error serve as a field name.
		''' </summary>
		Private [Error] As Double
		Private Code As Integer
		Private ErrorCode As Integer
		Private Sigma As Double
		Private Tau As Double
		Private ResultA As AnalysisModels.ObservationRow
		Private ResultB As AnalysisModels.ObservationRow
		Private Regression As Constants.RegressionType
		Private Ratio As Double
		Private Bound As Double
		Private Coefficient As Double
		Private Names() As String
		Private LabelsA() As String
		Private Cutoff As Double
		Private LabelsB() As String
		Private RulerCount As Integer
		Private Rulers() As Reporting2.RulerType
		Private FlagCount As Integer
		Private Bins() As Integer
		Private SumA As Double
		Private SectionCount As Integer
		Private Sections() As Reporting2.SectionListType
		Private SumB As Double
		Private ScatterPlots() As LegendStructures.ScatterPlotType
		Private Note As String
		Private ScatterBuilder As Reporting2.ScatPlotMakeType
		Private Weight As Double
		Private Seed As Integer
		Private Margin As Double
		Private Padding As Double
		Private Spacing As Double
		Private TextLines() As String
		Private TextLine As LegendStructures.TextLineStructure
		Private Footnotes() As String
		Private Headers() As String
		Private Rows() As String
		Private Chart As Reporting2.AxisInfo
		Private Summary As String
		Private Description As String
		Private Data1 As Object
		''' <summary>
		''' CriticalValue, Data1 and Data3 are typed Object, so any number stored in them is boxed.
		''' Under Option Strict On, each read needs an explicit conversion before it can be used in
		''' arithmetic.
		''' </summary>
		Private CriticalValue As Object
		Private Data3 As Object
		Private Count As Integer
		Private NumRows As Integer
		Private Columns() As String
		Private Labels() As String
		Private Units() As String
		Private Keys() As String
		Private Aliases() As String
		Private Groups() As String
		Private Values() As Object
		Private Key As String
		Private Extras() As Object
		Private Message As String
		Private Iterations As Integer
		Private MaxIterations As Integer
		''' <summary>
		''' Boolean fields start as False, so IsValid reads as not valid until something sets it.
		''' </summary>
		Private IsValid As Boolean
		Private _boxPlotInput As LegendDrawing.BoxPlotInStructure
		Private Ordinal As Integer
		Private EqualVariance As GroupSequentialModule.EqualVarianceType
		Private VarianceA As GroupSequentialModule.EqualVarianceType
		Private VarianceB As GroupSequentialModule.EqualVarianceType
		Private VarianceC As GroupSequentialModule.EqualVarianceType
		Private Kind As Integer
		''' <summary>
		''' New Double(0, 0) {} gives a 1 by 1 matrix, because both numbers are upper bounds.
		''' GetLength(0) and GetLength(1) each return 1, and the single cell starts at 0.0;
		''' CovarianceB and CovarianceC share this shape.
		''' </summary>
		Private CovarianceA(,) As Double = New Double(0, 0) {}
		Private CovarianceB(,) As Double = New Double(0, 0) {}
		Private CovarianceC(,) As Double = New Double(0, 0) {}
		Private Size As Integer
		''' <summary>
		''' The upper bound is 0 here too, so Permutation has Length 1 and Permutation(0) starts at
		''' 0.
		''' </summary>
		Private Permutation() As Integer = New Integer(0) {}
		Private Tally As Integer
		Private Phase As Integer
		Private Index2 As Integer
		Private _lastGroupIndex As Integer
		''' <summary>
		''' Weights has the same 1 by 1 starting shape as the covariance fields, with its single
		''' cell at 0.0.
		''' </summary>
		Private Weights(,) As Double = New Double(0, 0) {}
		Private Comment As String

	End Class

End Namespace
