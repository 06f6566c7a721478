' Adds an active-series section to the report. It writes a notes line and the section list, then
' appends one row for each entry in S.SV whose Active is 1. Before the first such row it resets
' the rulers. It finishes with a footer and keep-together layout.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter

    Private Sub WriteActiveSeries()

        ' The check uses NumSVC, while the loop below runs up to NumSV.
        If _modelResult.S.NumSVC = 0 Then Exit Sub
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(832388))

        'Set Column Widths
        Dim columnWidth1 As Integer = 171
        Dim columnWidth2 As Integer = 171
        AutoReportModule.WriteSectionList(columnWidth1, columnWidth2, _lineCount, _sections)

        ' _headerWritten counts rows written, so the ruler reset runs only before the first active
        ' entry.
        _headerWritten = 0
        _mappedIndex = 0

        For _termNumber = 1 To _modelResult.S.NumSV
            With _modelResult.S.SV(_termNumber)
                If .Active = 1 Then
                    If _headerWritten = 0 Then
                        columnWidth2 = 16
                        columnWidth1 = 0
                        ModelBuilder2.ResetRulers(columnWidth2, columnWidth1, _headerState, _rulers, _labels, _modelResult)
                    End If
                    ' A fresh array for each row keeps the previous row's third value from
                    ' carrying over; index 0 is unused.
                    ReDim _rowValues2(3)
                    _rowValues2(1) = .Name
                    _rowValues2(2) = GlobalSettings.ColumnNames(.FCol)
                    ' When LCol equals FCol, for example 3 and 3, the third cell stays empty.
                    If .LCol > .FCol Then
                        _rowValues2(3) = GlobalSettings.ColumnNames(.LCol)
                    End If
                    AutoReportModule.AppendValues(_rowValues2(1), 0, _rowValues2(2), 0, _rowValues2(3), 0, _headerState, "", 0)
                    _headerWritten += 1
                    _mappedIndex += 1
                End If
            End With
        Next

        AutoReportModule.AddFooterText(StringTable.ReadString(1200692), 0, _headerState, 0)
        AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

    End Sub

End Class
End Namespace
