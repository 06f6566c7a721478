Namespace Reporting
Partial Module AutoReportModule
    ''' <summary>
    ''' Prints a matrix of numbers or text as a report table. Each value is formatted at spec.Dbl
    ''' precision, as PrintMatrixReport formats its body, and the table is then laid out by
    ''' PrintStringMatrix.
    ''' </summary>
    Public Sub FillMatrixTable(ByVal level As Integer, ByRef spec As MatrixPrintHelpers.MatPrintType, ByVal values As Array, ByVal rowLabels() As String, ByVal headers1() As String, ByVal headers2() As String, ByRef he As Reporting2.HeType, Optional ByVal justification As MatrixPrintHelpers.Defaults = MatrixPrintHelpers.Defaults.Center)
        Dim text(values.GetUpperBound(0), values.GetUpperBound(1)) As String
        For r As Integer = 0 To values.GetUpperBound(0)
            For c As Integer = 0 To values.GetUpperBound(1)
                text(r, c) = FormatValue(values.GetValue(r, c), CType(spec.Dbl, ZENDEZO.Enums._Precision), "")
            Next
        Next
        PrintStringMatrix(level, spec, text, rowLabels, headers1, headers2, he, justification)
    End Sub

    ''' <summary>
    ''' Writes one model row of count cells from values(1 To count) at the given precision. A label
    ''' longer than skipChars goes on a line of its own, and the values follow on the next line under
    ''' an empty label, as the regression writers do by hand.
    ''' </summary>
    Public Sub AddModelRow(ByVal count As Integer, ByVal skipChars As Integer, ByVal values() As Object, ByVal precision As Integer, ByRef he As Reporting2.HeType)
        Dim row(count) As Object
        row(0) = Nothing
        For i As Integer = 1 To count
            If i <= values.GetUpperBound(0) Then row(i) = FormatValue(values(i), CType(precision, ZENDEZO.Enums._Precision), "")
        Next
        If Len(row(1)) > skipChars Then
            WriteRow2(New Object() {Nothing, row(1)}, he)
            row(1) = ""
        End If
        WriteRow2(row, he)
    End Sub
End Module
End Namespace
