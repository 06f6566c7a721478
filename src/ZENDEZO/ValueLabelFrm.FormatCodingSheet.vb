
Namespace ZENDEZO
Partial Public NotInheritable Class ValueLabelFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Run after the grid is cleared: it returns to the fixed 500 rows that ConfigureSpreadSheet
    ''' gives it, since imports and column listings grow it 500 rows at a time.
    ''' </summary>
    Private Sub FormatCodingSheet(ByVal sheet As FarPoint.Win.Spread.SheetView)
        sheet.RowCount = 500
    End Sub

End Class
End Namespace
