Namespace Reporting
Partial Friend NotInheritable Class PanelData
	''' <summary>
	''' Numeric fields start at zero, strings at Nothing and Booleans at False until assigned, so a
	''' zero count or start position cannot be told apart from an unset one.
	''' </summary>
	Private analysisName As String 'Name of Current Analysis 
	Private totalIntervalHours As Double 'Total Interval Duration, Hours (if Base Event not specified)
	Private confidenceLevel As Double 'Confidence Level
	Private baseEventProbability As Double 'Base Event Probability (if Base Event not specified)
	Private baseEventVariableName As String 'Name of Base Event Variable (if Base Event specified)
	Private intervalTimeVariableName As String 'Name of Interval Time Variable (if Base Event not specified)
	Private baseEventFormulaName As String 'Name of Base Event Formula (if Base Event specified)
	Private confidenceVariableName As String 'Name of Confidence Level Variable
	Private numEventFormulas As Integer 'Num Events Formulas in Base Event (if Base Event not specified)
	Private numTimeFormulas As Integer 'Num Times Formulas in Base Event (if Base Event not specified)
	Private baseEventVariablesStart As Integer 'Start of Base Event Variables
	Private zCritConfidence As Double 'Zcrit Based on Confidence (if Base Event not specified)
	Private baseEventUpperLimit As Double 'Base Event Upper Probability Limit (if Base Event not specified)
	Private baseEventFormulasStart As Integer 'Start of Base Event Formulas
	Private baseEventFormulasEnd As Integer 'End of Base Event Formulas
	Private baseEventVariablesStart2 As Integer 'Start of Base Event Variables
	Private eventProbability As Double 'Event Probability (if Base Event not specified)
	Private fullModelFormulasStart As Integer 'Start of Full Model Formulas
	Private fullModelFormulasEnd As Integer 'End of Full Model Formulas
	Private fullModelVariablesStart As Integer 'Start of Full Model Variables
	Private requiredAccuracyHours As Double 'Required Accuracy, Hours (if Base Event not specified)
	Private zCritAccuracy As Double 'Zcrit Based on Accuracy (if Base Event not specified)
	Private numBaseConditions As Integer 'Num Base Conditions (if Base Event specified)
	Private numBaseConditionsToMeet As Integer 'Num Base Conditions to Be Met (if Base Event specified)
	Private baseConditionFormulasStart As Integer 'Start of Base Condition Formulas (if Base Event Specified)
	Private baseEventVariablesStart3 As Integer 'Start of Base Event Variables (if Base Event Specified)
	Private baseEventMessage As String 'Base Event Message
	Private parametersEnd As Integer 'End of Parameters
	Private occurParametersEnd As Integer 'End of Occur Parameters
	Private tableParametersStart As Integer 'Start of Table/Array Parameters
	Private fullModelVariablesStart2 As Integer 'Start of Full Model Variables
	Private tableParametersEnd As Integer 'End of Table/Array Parameters
	Private openFileName As String 'File Open File
	Private numErrorBars As Integer 'The number of error bars
	Private useRegressionData As Integer 'Allows the use of regression data.
	Private numSimulatedValues As Integer 'To pass the number of simulated values.
	Private auxInt1 As Integer
	Private baseProbability As Double 'Based Event Probability
	Private auxInt2 As Integer
	Private auxDouble1 As Double
	Private baseVariableName As String 'Name of Base Event Variable (if Base Event specified)
	Private auxDouble2 As Double
	Private auxString1 As String
	Private auxDouble3 As Double
	Private auxString2 As String
	Private baseFormulaName As String 'Name of Base Event Formula (if Base Event specified)
	Private auxInt3 As Integer
	Private auxInt4 As Integer
	Private auxInt5 As Integer
	Private auxInt6 As Integer
	Private auxInt7 As Integer
	Private auxInt8 As Integer
	Private auxInt9 As Integer
	Private auxInt10 As Integer
	Private auxInt11 As Integer
	Private heading As Reporting2.HeType
	''' <summary>
	''' Arrays declared without a size stay Nothing until they are given one with ReDim, and UBound
	''' on a Nothing array throws, so test for Nothing before looping over them.
	''' </summary>
	Private factors1() As Factors.FactorType
	Private factors2() As Factors.FactorType
	Private factors3() As Factors.FactorType
	Private factors4() As Factors.FactorType
	Private factors5() As Factors.FactorType
	Private factors6() As Factors.FactorType
	''' <summary>
	''' Each cell is an Object, so it can hold a number, text or Nothing; test the type of a cell
	''' before doing arithmetic on it.
	''' </summary>
	Private cellValues(,) As Object
	Private elements1() As ProblemTypes.ElementRecord
	Private elements2() As ProblemTypes.ElementRecord
	Private elements3() As ProblemTypes.ElementRecord
	Private elements4() As ProblemTypes.ElementRecord
	Private headerInfo As ProblemTypes.HeaderInfo
	Private drawingInfo As ProblemTypes.DrawingInfo
	Private matrix1(,) As Double
	Private labels1() As String
	Private labels2() As String
	Private labels3() As String
	Private labels4() As String
	Private labels5() As String
	Private labels6() As String
	Private labels7() As String
	Private indexes1() As Integer
	Private indexes2() As Integer
	Private indexes3() As Integer
	Private indexes4() As Integer
	Private matrix2(,) As Double
	Private matrix3(,) As Double
	Private vector1() As Double
	Private vector2() As Double
	Private matrix4(,) As Double
	Private matrix5(,) As Double
	Private vector3() As Double
	Private matrix6(,) As Double
	Private matrix7(,) As Double
	Private matrix8(,) As Double
	Private vector4() As Double
	Private matrix9(,) As Double
	Private matrix10(,) As Double
	Private vector5() As Double
	Private matrix11(,) As Double
	Private matrix12(,) As Double
	Private vector6() As Double
	Private vector7() As Double
	Private vector8() As Double
	Private labels8() As String
	Private labels9() As String
	Private labels10() As String
	Private labels11() As String
	Private vector9() As Double
	Private vector10() As Double
	Private indexes5() As Integer
	Private indexes6() As Integer
	Private indexes7() As Integer
	Private indexMatrix(,) As Integer
	Private indexes8() As Integer
	Private indexes9() As Integer
	Private indexes10() As Integer
	Private indexes11() As Integer
	Private indexes12() As Integer
	Private indexes13() As Integer
	Private reportSettings As Calculation.ReportSettings
	Private matPrint As MatrixPrintHelpers.MatPrintType
	''' <summary>
	''' The bound is the upper index, so this array is created with the instance and holds two
	''' entries, indexes 0 and 1.
	''' </summary>
	Private sectionList(1) As Reporting2.SectionListType
	Private valueList() As Values.ValueType
	''' <summary>
	''' Holds thirteen rulers, indexes 0 through 12. A loop over them should end at 12 or at UBound,
	''' not at 13.
	''' </summary>
	Private rulers(12) As Reporting2.RulerType
	Private breakParms As Reporting2.BreakParmType
	Private messageLines() As String
	Private objects1() As Object
	Private objects2() As Object
	Private panelObjectList() As Reporting2.PanelObjType
	Private panelForm As ZENDEZO.PanelFrm
	Private matrix13(,) As Double
	Private matrix14(,) As Double
	Private auxDouble4 As Double
	Private flag1 As Boolean
End Class
End Namespace
