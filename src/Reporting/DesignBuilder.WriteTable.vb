' Writes a term table and per-factor section headings into the generated report, sending every
' call through AutoReportModule with the shared Style. WriteTable walks terms 1 to ErrorTerm with
' class-level cursors. It emits a title and two heading lines just before the first row it writes,
' then one row per written term, and ends with a footer and a keep-together layout. ProcessFactors
' writes a section list and then steps the shared Offset field from 1 to LastIndex, calling
' WriteFactorSection for each value. WriteFactorLine reads PrimaryFactors(Offset), so it depends
' on Offset holding a valid index.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
    Partial Friend NotInheritable Class DesignBuilder

        Private Sub WriteTable()
            ' ActiveCount counts the rows written in this call, so resetting it makes the heading
            ' block print again on every call.
            ActiveCount = 0
            For ColCursor = 1 To ErrorTerm
                ' The last entry is always written even when its flag is not 1. When ErrorTerm is
                ' 0 no row or heading is written, but the footer and layout still run.
                If ActiveFlags(ColCursor) = 1 Or ColCursor = ErrorTerm Then
                    ' Row slots 1 to 5 hold label, degrees of freedom, linked name, note and mode
                    ' text; slot 0 is never set.
                    Row = New Object(5) {}
                    ' Mode 0 selects message 46, and any other value selects message 47.
                    If Modes(ColCursor) = 0 Then
                        Row(5) = _messages(46)
                    Else
                        Row(5) = _messages(47)
                    End If
                    ' Row(3) stays Nothing for the last entry or when the linked index is 0 or
                    ' below, which leaves that column blank.
                    If ColCursor < ErrorTerm AndAlso LinkedIndices(ColCursor) > 0 Then
                        Row(3) = TermNames(LinkedIndices(ColCursor), 0)
                    End If
                    ActiveCount += 1
                    ' The heading is written once, just before the first written row, so it never
                    ' appears without a row under it.
                    If ActiveCount = 1 Then
                        ChartHelpers.PollForCancel()
                        AutoReportModule.SetReportTitleOnly(_messages(8), 0, Style)
                        AutoReportModule.Invoke(_messages(20), 0, "", 0, _messages(30), 0, _messages(29), 0, _messages(22), 0, Style)
                        AutoReportModule.Invoke(_messages(30), 0, _messages(21), 0, _messages(45), 0, _messages(30), 0, _messages(26), 0, Style)
                    End If
                    Row(1) = TermNames(ColCursor, 0)
                    ' One-character labels, or labels with the looked-up text at position 2, get a
                    ' separator and a level label appended; the last entry is never changed this
                    ' way.
                    If Len(TermNames(ColCursor, 0)) = 1 And ColCursor < ErrorTerm Then
                        Dim labelText As String = TermNames(ColCursor, 0)
                        Dim separator As String = StringTable.ReadString(437982)
                        Dim args() As Object = {Row(1)}
                        Dim copyBack() As Boolean = {True}
                        Dim code As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(921196), args, Nothing, Nothing, copyBack)
                        If copyBack(0) Then
                            Row(1) = args(0)
                        End If
                        ' The late-bound result minus 64 indexes _levelLabels; for example, a
                        ' result of 67 selects _levelLabels(3).
                        Row(1) = labelText & separator & _levelLabels(CInt(code - 64))
                    ElseIf InStr(TermNames(ColCursor, 0), StringTable.ReadString(37525)) = 2 And ColCursor < ErrorTerm Then
                        Dim labelText As String = TermNames(ColCursor, 0)
                        Dim separator As String = StringTable.ReadString(437982)
                        Dim args() As Object = {Row(1)}
                        Dim copyBack() As Boolean = {True}
                        Dim code As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(921196), args, Nothing, Nothing, copyBack)
                        If copyBack(0) Then
                            Row(1) = args(0)
                        End If
                        Row(1) = labelText & separator & _levelLabels(CInt(code - 64))
                    End If
                    Row(2) = TermDF(ColCursor)
                    Row(4) = _rowNotes(ColCursor)
                    ' Values are passed in column order: label, degrees of freedom, mode text,
                    ' linked name, note.
                    AutoReportModule.AppendValues(Row(1), 0, Row(2), 0, Row(5), 0, Row(3), 0, Row(4), 0, Style, "", 0)
                End If
            Next
            AutoReportModule.AddFooterText(_messages(23), 0, Style, 0)
            AutoReportModule.ApplyKeepTogetherLayout(Style, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub WriteFactorLine()
            AutoReportModule.ApplyRulerJustifications(_rulers(7), Style)
            ' The title joins message 14, a looked-up separator and the display name of the factor
            ' at the current Offset.
            AutoReportModule.SetReportTitleOnly(_messages(14) & StringTable.ReadString(50523) & ProcDataHelpers.GetVarDisplayName(PrimaryFactors(Offset), VarNameMode, 0), 0, Style)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, _messages(34), 0, Style)
            AutoReportModule.Invoke(_messages(30), 0, _messages(33), 0, _messages(37), 0, _messages(35), 0, Style)
        End Sub

        Private Sub ProcessFactors()
            AutoReportModule.WriteSectionList(94, 14, _intValue102, _sectionLists)
            ' Offset is a class member, so the current index stays visible to other methods such
            ' as WriteFactorLine; when LastIndex is below 1, no section is written.
            For Offset = 1 To LastIndex
                WriteFactorSection()
            Next
        End Sub
    End Class
End Namespace
