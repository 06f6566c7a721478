Imports ZENDEZO
Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter

    Dim _fitSettings As RegressionModule.CFitType
    ''' <summary>
    ''' Arrays declared without bounds start as Nothing, so each must be sized with ReDim before any
    ''' element is used.
    ''' </summary>
    Dim _groups() As RegressionModule.CFGroupType
    Dim _lineIndex As Integer
		   Dim _columnCount As Integer

    Dim _panelForm As PanelFrm
    Dim _groupIndex As Integer

     'Panel objects
    Dim _headerFormat As Reporting2.HeType
    Dim _labelBuffer() As String
    Dim _xLabelText As String 'Panel w_Name for name indexing.
    Dim _dataCount As Integer
    Dim _resultFlag As Integer
	  Dim _rowIndex As Integer
    Dim _bufferPosition As Integer
    Dim _panelObjects() As Reporting2.PanelObjType 'panel object types.
    Dim _headerRowCount As Integer 'number of panel objects
    Dim _headerLabels() As String 'labels for rulers.
    Dim _rulers() As Reporting2.RulerType
    Dim _currentLabel As String
    ''' <summary>
    ''' Typed Object so one array can hold numbers and text alike; value types are boxed when
    ''' stored.
    ''' </summary>
    Dim _valueCells() As Object

End Class
End Namespace
