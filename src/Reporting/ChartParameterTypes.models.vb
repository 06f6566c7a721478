Namespace Reporting
Partial Friend Module ChartParameterTypes

    Partial Public Structure QCXbarParmsType
        ''' <summary>
        ''' Whether sheet row row takes part in the chart under the row method CalcRows.Method:
        ''' with KeepOneRowType only rows whose KeepRowsCalcOneVar cell reads KeepRowsCalcOneVal,
        ''' with RemoveOneRowType all rows but those whose RemoveRowsCalcOneVar cell reads
        ''' RemoveRowsCalcOneVal (text compared without case or outer spaces); with any other
        ''' method every row.
        ''' </summary>
        Friend Function RowIsKept(ByVal row As Integer) As Boolean
            Select Case CalcRows.Method
                Case CalcMethodType.KeepOneRowType
                    Return CellReads(KeepRowsCalcOneVar, row, KeepRowsCalcOneVal)
                Case CalcMethodType.RemoveOneRowType
                    Return Not CellReads(RemoveRowsCalcOneVar, row, RemoveRowsCalcOneVal)
                Case Else
                    Return True
            End Select
        End Function

        Private Shared Function CellReads(ByVal varNo As Integer, ByVal row As Integer, ByVal text As String) As Boolean
            If varNo < 1 Then Return False
            Dim cell As Values.ValueType
            cell.VarNo = varNo
            cell.Row = row
            cell.InternalType = ZENDEZO.Enums._InternalType.Text
            Dim value As Object = ProcDataHelpers.GetSheetValue(cell)
            If value Is Nothing Then Return Trim(text) = ""
            Return String.Equals(Trim(CStr(value)), Trim(text), StringComparison.OrdinalIgnoreCase)
        End Function
    End Structure

End Module
End Namespace
