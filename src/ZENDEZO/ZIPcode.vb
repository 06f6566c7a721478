' Holds the private per-instance state of this partial class: counters, tolerances and scales,
' coefficient and label arrays, two ZIPSubModelType models, and the row, ruler and section arrays
' used for reporting; with Option Strict Off, implicit narrowing and late binding are allowed
' here.
Option Strict Off
Option Explicit On
Imports System.Math
Imports VB = Microsoft.VisualBasic

Namespace ZENDEZO
Partial Public NotInheritable Class ZIPcode


		Dim SampleLimit As Integer
		''' <summary>
		''' Every array field starts as Nothing, so it must be sized with ReDim before it is
		''' indexed.
		''' </summary>
		Dim Coefficients() As Double
		Dim TableFlags As Integer
		Dim FormatStrings() As String
		Dim ConvergenceTol As Double
		Dim ParentPanel As PanelFrm
		Dim ExposureScale As Double
		Dim CategoryHolder As Reporting.LogLinearModels.MLCatType
		Dim ReportBuffer As Reporting.Reporting2.HeType
		Dim ResultCount As Integer
		Dim SectionIndex As Integer
		Dim PrintedRowCount As Integer
		''' <summary>
		''' This is the only field with an initializer; each new instance starts it at 1e9, while
		''' the other numeric fields start at zero.
		''' </summary>
		Dim DisplayScale As Double = 1000000000.0
		Dim MaxObservations As Integer
		Dim CountModel As ZIPSubModelType
		Dim ZeroModel As ZIPSubModelType
		Dim ReportPage As Integer
		Dim PanelObjects() As Reporting.Reporting2.PanelObjType
		Dim SecondGroupRecords() As Reporting.ObservationRecord
		Dim FirstGroupRecords() As Reporting.ObservationRecord
		Dim DetailRows() As ZIPSSDetType
		Dim SummaryRows() As ZIPSSSumType
		Dim VarLabels() As String
		Dim Rulers() As Reporting.Reporting2.RulerType
		Dim SectionCount As Integer
		Dim SectionLists() As Reporting.Reporting2.SectionListType
		Dim LineIndex As Integer
		Dim PointCount As Integer
		Dim PriorWeight As Double
		Dim ColumnHeaders() As String
		Dim ScaleFactors() As Double

End Class
End Namespace
