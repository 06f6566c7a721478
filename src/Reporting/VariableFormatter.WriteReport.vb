Namespace Reporting
   Partial Friend NotInheritable Class VariableFormatter

      ''' <summary>
      ''' Writes the formatted listing: one column a factor variable, headed by its name, one row a
      ''' sheet row from StartRow to the last filled row (MaxRows), labelled by its row number.
      ''' Numbers are written in their variable's format (SummaryStatistic); text and missing
      ''' values as they stand. The table goes out through PrintObjectMatrix.
      ''' </summary>
      Private Sub WriteReport()

         EndRow = MaxRows
         Dim numRows As Integer = Math.Max(0, EndRow - StartRow + 1)

         ' Row 1 holds the headers and column 0 the row labels, as PrintObjectMatrix reads them.
         ReDim CellTable(numRows + 1, NoCases)
         CellTable(1, 0) = ""
         For ColumnNo = 1 To NoCases
            CellTable(1, ColumnNo) = ProcDataHelpers.GetValueLabel(VariableInfo(ColumnNo).VarNo)
         Next

         For RowNo = StartRow To EndRow
            CellTable(RowNo - StartRow + 2, 0) = CStr(RowNo)
            For ColumnNo = 1 To NoCases
               CurrentValue = ProcDataHelpers.GetRowValue(RowNo, VariableInfo(ColumnNo))
               If CurrentValue Is Nothing OrElse VariableInfo(ColumnNo).IsMissing Then
                  CellTable(RowNo - StartRow + 2, ColumnNo) = ""
               ElseIf VarType(CurrentValue) <> VariantType.String AndAlso IsNumeric(CurrentValue) Then
                  CellTable(RowNo - StartRow + 2, ColumnNo) = Microsoft.VisualBasic.Strings.Format(CDbl(CurrentValue), SummaryStatistic(ColumnNo))
               Else
                  CellTable(RowNo - StartRow + 2, ColumnNo) = CStr(CurrentValue)
               End If
               PreviousValue = CurrentValue
            Next
         Next

         MatPrint.Page = ReportOptions.Ptt
         MatPrint.NumHeaders = 1
         MatPrint.BoldHeaders = 1
         MatPrint.NumRows = numRows
         MatPrint.NumColumns = NoCases
         MatPrint.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
         MatPrint.RowsPerCell = 1
         ReDim MatPrint.ColFormat(0)
         MatPrint.ColFormat(0) = ""

         AutoReportModule.PrintObjectMatrix(MatPrint, CellTable, ReportOptions, MatrixPrintHelpers.Defaults.Right)

      End Sub

   End Class
End Namespace
