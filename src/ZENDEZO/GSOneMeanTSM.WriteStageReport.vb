' Writes the final-stage section of a group-sequential one-mean report. It produces a title, then
' either a header block with one or two formatted result rows or two short text entries, depending
' on the output mode, and closes with a keep-together layout. WriteStageReport reads design-wide
' settings from _looks(0) and per-stage results from _looks(Stage3). It fills cells in the shared
' _rowBuffer before each AppendValues call and writes everything to _output. FormatStatistic is a
' separate helper that formats a value only for stages past the final one.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTSM

    ''' <summary>
    ''' Returns "" while Stage is at or below NStagesFinal, otherwise DeltaCILower formatted with
    ''' format; for example Stage 3, NStagesFinal 2 and 1.234 gives the formatted 1.234. None of the
    ''' ByRef arguments is changed.
    ''' </summary>
    Private Function FormatStatistic(ByRef Stage As Integer, ByRef NStagesFinal As Integer, ByRef DeltaCILower As Double, ByRef format As String) As String
        If Stage <= NStagesFinal Then
            FormatStatistic = ""
            Exit Function
        End If
        ' -1.7E+308 marks a missing value; exiting here leaves the String result unassigned, so
        ' the caller gets Nothing rather than "".
        If DeltaCILower = -1.7E+308 Then
            Exit Function
        End If
        FormatStatistic = Reporting.ListSamples.FormatNumberValue(DeltaCILower, format)
    End Function

    ''' <summary>
    ''' Writes output only when Stage3 equals the final stage count held in _looks(0); for any other
    ''' stage nothing happens and Select2 is left as passed. On return Select2 holds the number of
    ''' table rows appended.
    ''' </summary>
    Private Sub WriteStageReport(ByVal Stage3 As Integer, ByRef Select2 As Integer)
        If Stage3 = _looks(0).NumStagesFinal Then
            Select2 = 0
            Dim OneTime2 As Integer = 0
            Dim NullTitle2 As String
            Dim LevelRange2, Stage4, Vector1 As Integer
            ' Select2 and OneTime2 were both just set to 0, so the title and header block run on
            ' every call that reaches this point.
            If Select2 = 0 Or OneTime2 = 0 Then
                OneTime2 = 1
                Reporting.AutoReportModule.SetReportTitleOnly(Reporting.StringTable.ReadString(1125449) & Stage3.ToString & Reporting.StringTable.ReadString(37224), 0, _output)
                ' Mode 0 builds the full table with its header; any other mode writes only two
                ' text entries and no result rows.
                If _outputMode = 0 Then
                    LevelRange2 = 1
                    Stage4 = 1
                    Reporting.AutoReportModule.SetBoldAndUnderline(_output, LevelRange2, Stage4)
                    ' The stage's PValueLowerOrUpper picks which of the two null-hypothesis
                    ' captions is appended to the header.
                    If _looks(Stage3).PValueLowerOrUpper = 0 Then
                        NullTitle2 = Reporting.StringTable.ReadString(85551)
                    Else
                        NullTitle2 = Reporting.StringTable.ReadString(85614)
                    End If
                    Reporting.AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, Reporting.StringTable.ReadString(954416), 0, _output)
                    Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(830486), 0, Reporting.StringTable.ReadString(1125574), 0, "", 0, "", 0, Reporting.StringTable.ReadString(1125693) & NullTitle2, 0, _output)
                    Reporting.AutoReportModule.Invoke("", 0, Reporting.StringTable.ReadString(834020), 0, Reporting.StringTable.ReadString(1125706) & _reportTitle & Reporting.StringTable.ReadString(1125737), 0, "", 0, Reporting.StringTable.ReadString(1125768), 0, Reporting.StringTable.ReadString(905604), 0, _output)
                    Dim Alternative As Integer = _looks(0).AlternativeHypo
                    ' The header row differs only in its second caption, chosen by the same
                    ' AlternativeHypo value that later decides the sign of the NIM shift.
                    If Alternative = 1 Then
                        Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(1126903), 0, Reporting.StringTable.ReadString(85551), 0, Reporting.StringTable.ReadString(85614), 0, Reporting.StringTable.ReadString(1125777), 0, Reporting.StringTable.ReadString(1125794), 0, _output)
                    Else
                        Reporting.AutoReportModule.Invoke(Reporting.StringTable.ReadString(193426), 0, Reporting.StringTable.ReadString(1126932), 0, Reporting.StringTable.ReadString(85551), 0, Reporting.StringTable.ReadString(85614), 0, Reporting.StringTable.ReadString(1125777), 0, Reporting.StringTable.ReadString(1125794), 0, _output)
                    End If
                Else
                    ' Both entries are passed the argument 3 and the shared _output, so they land
                    ' in the same report block as the title.
                    Reporting.AutoReportModule.AppendFormattedNumber("", 0, _output, 3)
                    Reporting.AutoReportModule.AppendFormattedNumber(Reporting.StringTable.ReadString(1125809), 0, _output, 3)
                End If
            End If
            If _outputMode = 0 Then
                ' ReDim gives fresh elements 0 to 10 set to Nothing; only cells 1 to 6 are used,
                ' and any cell skipped by a guard below prints empty.
                ReDim _rowBuffer(10)
                Vector1 = 0
                Dim localLook66 = _looks
                Dim stage5 = Stage3
                ' Designs 2, 3, 5, 6, 7, 8 and 9 get a suffix on the stage label; every other
                ' design shows the bare stage number.
                Select Case _looks(0).GSDesign
                    Case 2, 3, 5, 6, 7, 8, 9
                        Vector1 += 1
                        _rowBuffer(Vector1) = Stage3.ToString & Reporting.StringTable.ReadString(195739)
                    Case Else
                        Vector1 += 1
                        _rowBuffer(Vector1) = Stage3.ToString
                End Select
                Dim Alternative2 As Integer = _looks(0).AlternativeHypo
                ' The NIM is added when AlternativeHypo is 1 and subtracted otherwise; with Diff
                ' 2.5 and NIM 0.5 the cell shows 3.0 or 2.0.
                If Alternative2 = 1 Then
                    Vector1 += 1
                    ' Each value cell is filled only when the stage's M1.N is positive, so a stage
                    ' without observations yields a row holding only its label.
                    If (localLook66(stage5).M1.N > 0) Then
                        _rowBuffer(Vector1) = Reporting.ListSamples.FormatNumberValue(localLook66(stage5).Diff + _looks(0).NIM, _numberFormat)
                    End If
                Else
                    Vector1 += 1
                    If (localLook66(stage5).M1.N > 0) Then
                        _rowBuffer(Vector1) = Reporting.ListSamples.FormatNumberValue(localLook66(stage5).Diff - _looks(0).NIM, _numberFormat)
                    End If
                End If
                Vector1 += 1
                If (localLook66(stage5).M1.N > 0) Then
                    _rowBuffer(Vector1) = Reporting.ListSamples.FormatNumberValue(localLook66(stage5).DeltaCI(1), _numberFormat)
                End If
                Vector1 += 1
                If (localLook66(stage5).M1.N > 0) Then
                    _rowBuffer(Vector1) = Reporting.ListSamples.FormatNumberValue(localLook66(stage5).DeltaCI(2), _numberFormat)
                End If
                Vector1 += 1
                If (localLook66(stage5).M1.N > 0) Then
                    _rowBuffer(Vector1) = Reporting.ListSamples.FormatNumberValue(localLook66(stage5).Delta0, _numberFormat)
                End If
                Vector1 += 1
                If (localLook66(stage5).M1.N > 0) Then
                    ' CILevelB is a fraction scaled to percent before formatting; 0.95 becomes 95
                    ' followed by the appended suffix string.
                    _rowBuffer(Vector1) = Reporting.ListSamples.FormatNumberValue(localLook66(stage5).CILevelB * 100, _percentFormat) & Reporting.StringTable.ReadString(29421)
                End If
                ' Counted once per appended row, so Select2 ends at 1, or at 2 for designs that
                ' add the second row.
                Select2 += 1
                Reporting.AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _output, "", 0)
                ' Designs 2, 3, 5 and 6 add a second row from the DeltaCI2, Delta02 and CILevelB2
                ' results, using the same cell order and M1.N guard as the first row.
                Select Case _looks(0).GSDesign
                    Case 2, 3, 5, 6
                        ReDim _rowBuffer(10)
                        Vector1 = 0
                        Dim localLook67 = _looks
                        Dim stage6 = Stage3
                        Vector1 += 1
                        _rowBuffer(Vector1) = Stage3.ToString & Reporting.StringTable.ReadString(976413)
                        Alternative2 = _looks(0).AlternativeHypo
                        If Alternative2 = 1 Then
                            Vector1 += 1
                            If (localLook67(stage6).M1.N > 0) Then
                                _rowBuffer(Vector1) = Reporting.ListSamples.FormatNumberValue(localLook67(stage6).Diff + _looks(0).NIM, _numberFormat)
                            End If
                        Else
                            Vector1 += 1
                            If (localLook67(stage6).M1.N > 0) Then
                                _rowBuffer(Vector1) = Reporting.ListSamples.FormatNumberValue(localLook67(stage6).Diff - _looks(0).NIM, _numberFormat)
                            End If
                        End If
                        Vector1 += 1
                        If (localLook67(stage6).M1.N > 0) Then
                            _rowBuffer(Vector1) = Reporting.ListSamples.FormatNumberValue(localLook67(stage6).DeltaCI2(1), _numberFormat)
                        End If
                        Vector1 += 1
                        If (localLook67(stage6).M1.N > 0) Then
                            _rowBuffer(Vector1) = Reporting.ListSamples.FormatNumberValue(localLook67(stage6).DeltaCI2(2), _numberFormat)
                        End If
                        Vector1 += 1
                        If (localLook67(stage6).M1.N > 0) Then
                            _rowBuffer(Vector1) = Reporting.ListSamples.FormatNumberValue(localLook67(stage6).Delta02, _numberFormat)
                        End If
                        Vector1 += 1
                        If (localLook67(stage6).M1.N > 0) Then
                            _rowBuffer(Vector1) = Reporting.ListSamples.FormatNumberValue(localLook67(stage6).CILevelB2 * 100, _percentFormat) & Reporting.StringTable.ReadString(29421)
                        End If
                        Select2 += 1
                        Reporting.AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _output, "", 0)
                        ' The two footers carry the stage's DeltaOneStar and DeltaTwoStar texts;
                        ' designs 7 to 9 get a single fixed footer instead.
                        Reporting.AutoReportModule.AddFooterText(_looks(Stage3).DeltaOneStar, 0, _output, 0)
                        Reporting.AutoReportModule.AddFooterText(_looks(Stage3).DeltaTwoStar, 0, _output, 0)
                    Case 7, 8, 9
                        Reporting.AutoReportModule.AddFooterText(Reporting.StringTable.ReadString(1126127), 0, _output, 0)
                End Select
            End If
            ' Applied in both output modes, after all rows and footers are appended, so the whole
            ' final-stage block is laid out together.
            Reporting.AutoReportModule.ApplyKeepTogetherLayout(_output, Reporting.MatrixPrintHelpers.Defaults.Center, True, "", "", Reporting.AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub

End Class
End Namespace
