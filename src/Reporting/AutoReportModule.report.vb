Namespace Reporting
Partial Module AutoReportModule

    ''' <summary>
    ''' Writes one value, at the given precision, as a row of its own in the report table: a group
    ''' label, a table heading or a line of text above the rows that follow. With blankRowBefore an
    ''' empty row goes in first; bold and a column span above 1 are given to the cell as the
    ''' table's own format tag (the string table's tag delimiters, bold key, span key and
    ''' separators, read by ExtractTag, ApplyFormatTags and ParseColumnSpan). formatText is passed
    ''' to WriteRow2 as the other row writers pass it.
    ''' </summary>
    Public Sub WriteCell(ByVal value As Object, ByVal precision As Integer, ByRef he As Reporting2.HeType, ByVal columnSpan As Integer, ByVal blankRowBefore As Boolean, ByVal bold As Boolean, ByVal formatText As String, ByVal separator As String, ByVal wrapIndent As Integer)
        Dim text As String = FormatValue(value, CType(precision, ZENDEZO.Enums._Precision), "")
        Dim tag As String = ""
        If bold Then tag = StringTable.ReadString(529810)
        If columnSpan > 1 Then
            If tag <> "" Then tag &= StringTable.ReadString(78222)
            tag &= StringTable.ReadString(532859) & StringTable.ReadString(244243) & CStr(columnSpan)
        End If
        If tag <> "" Then text = WrapText(tag) & text
        If blankRowBefore Then AddRow(he)
        WriteRow2(New Object() {Nothing, text}, he, formatText)
    End Sub

    ''' <summary>
    ''' WriteCell for a value that stays in the first column.
    ''' </summary>
    Public Sub WriteRow3(ByVal value As Object, ByVal precision As Integer, ByRef he As Reporting2.HeType, ByVal blankRowBefore As Boolean, ByVal bold As Boolean, ByVal formatText As String, ByVal separator As String, ByVal wrapIndent As Integer)
        WriteCell(value, precision, he, 1, blankRowBefore, bold, formatText, separator, wrapIndent)
    End Sub

    ''' <summary>
    ''' WriteCell for a plain line of text in the first column.
    ''' </summary>
    Public Sub WriteTextLine(ByVal value As Object, ByVal precision As Integer, ByRef he As Reporting2.HeType, ByVal blankRowBefore As Boolean, ByVal formatText As String, ByVal separator As String, ByVal wrapIndent As Integer)
        WriteCell(value, precision, he, 1, blankRowBefore, False, formatText, separator, wrapIndent)
    End Sub

End Module
End Namespace
