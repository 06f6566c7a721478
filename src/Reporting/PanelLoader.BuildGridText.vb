Namespace Reporting
Partial Module PanelLoader

    ''' <summary>
    ''' The size, style and key that OptionSet.Add stores, and the stored table range, row
    ''' selector and format of a spreadsheet control (ControlIndex) that the procedure window reads
    ''' back for it.
    ''' </summary>
    Partial Public Structure Entry
        Friend Width As Integer
        Friend Height As Integer
        Friend Style As Integer
        Friend Key As String
        Friend ControlIndex As Integer
        Friend Col1 As Integer
        Friend Col2 As Integer
        Friend Row1 As Integer
        Friend Row2 As Integer
        Friend SelectorString As String
        Friend Format As String
    End Structure

    ''' <summary>
    ''' The starting text of a panel's grid in the form LoadTableData reads: the row count, the
    ''' column count, then rows × columns cells row by row, each cell blank. The panel kind picks
    ''' no other contents.
    ''' </summary>
    Public Function BuildGridText(ByVal kind As Integer, ByVal rows As Integer, ByVal cols As Integer) As String
        Dim rowSeparator As String = StringTable.ReadString(293506)
        Dim colSeparator As String = StringTable.ReadString(293509)
        Dim cells As New System.Text.StringBuilder
        Dim cellCount As Integer = Math.Max(0, rows) * Math.Max(0, cols)
        For cellIndex As Integer = 1 To cellCount - 1
            cells.Append(colSeparator)
        Next
        Return CStr(rows) & rowSeparator & CStr(cols) & rowSeparator & cells.ToString()
    End Function

End Module
End Namespace
