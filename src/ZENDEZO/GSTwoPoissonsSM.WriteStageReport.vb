' Builds the final-stage summary block of a two-sample group-sequential report in _output: a
' title, heading rows, one or two rows of stage results, footnotes, then a layout pass.
' WriteStageReport reads design-wide settings from _looks(0) (final stage count, design code,
' alternative hypothesis, NIM) and results from the stage's own _looks element. It fills cells in
' the shared _row buffer and hands each row to AutoReportModule. FormatStatus is a separate cell
' formatter that yields an empty string for heading passes and Nothing for unrequested values.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsSM

#Region " FormatStatus "


    ''' <summary>
    ''' The ByRef arguments are only read. The heading test runs first, so in a heading pass even
    ''' the sentinel value yields an empty string rather than Nothing.
    ''' </summary>
    Private Function FormatStatus(ByRef startIndex As Integer, ByRef endIndex As Integer, ByRef xVal As Double, ByRef fmt As String) As String

        If startIndex <= endIndex Then Return "" ' We are writing just the headings.
        If xVal = -1.7E+308 Then Return Nothing ' This value was not requested.
        Return ListSamples.FormatNumberValue(xVal, fmt)

    End Function

#End Region

#Region " WriteStageReport "

    ''' <summary>
    ''' Only the final stage produces output: any stageVal other than _looks(0).NumStagesFinal
    ''' returns at once and leaves reportRow untouched. Otherwise reportRow restarts at 0 and counts
    ''' the data rows written.
    ''' </summary>
    Private Sub WriteStageReport(ByVal stageVal As Integer, ByRef reportRow As Integer)
        ' This routine creates the report row.

        Dim i As Integer

        If stageVal <> _looks(0).NumStagesFinal Then
           Exit Sub
        End If
        reportRow = 0
        Dim linesWritten As Integer = 0
        ' Both counters are zero at this point, so the title and headings are written on every
        ' call that passes the stage check.
        If (reportRow = 0 Or linesWritten = 0) Then
            linesWritten = 1
            Call AutoReportModule.SetReportTitleOnly((StringTable.ReadString(1125449) & stageVal.ToString & StringTable.ReadString(37224)), 0, _output)
            ' StageMode 0 writes the full table headings. Any other mode writes only a blank line
            ' and one text line, and the data rows below are skipped.
            If StageMode = 0 Then
                Dim newHypoStr As String
                ' The hypothesis wording follows the stage's own PValueLowerOrUpper: 0 picks one
                ' string and any other value picks the other.
                If _looks(stageVal).PValueLowerOrUpper = 0 Then
                    newHypoStr = StringTable.ReadString(85551)
                Else
                    newHypoStr = StringTable.ReadString(85614)
                End If
                Call AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, (StringTable.ReadString(954416)), 0, _output)
                Call AutoReportModule.Invoke("", 0, (StringTable.ReadString(830486)), 0, (StringTable.ReadString(1125574)), 0, "", 0, "", 0, (StringTable.ReadString(1125693) & newHypoStr), 0, _output)
                Call AutoReportModule.Invoke("", 0, (StringTable.ReadString(834020)), 0, (StringTable.ReadString(1125706) & ReportTitle & StringTable.ReadString(1125737)), 0, "", 0, (StringTable.ReadString(1125768)), 0, (StringTable.ReadString(905604)), 0, _output)
                ' The two heading variants differ only in their second cell, which follows
                ' AlternativeHypo (1 or anything else). This matches the sign applied to the
                ' difference column below.
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        Call AutoReportModule.Invoke((StringTable.ReadString(193426)), 0, (StringTable.ReadString(1136779)), 0, (StringTable.ReadString(85551)), 0, (StringTable.ReadString(85614)), 0, (StringTable.ReadString(1125777)), 0, (StringTable.ReadString(1125794)), 0, _output)
                    Case Else
                        Call AutoReportModule.Invoke((StringTable.ReadString(193426)), 0, (StringTable.ReadString(1136804)), 0, (StringTable.ReadString(85551)), 0, (StringTable.ReadString(85614)), 0, (StringTable.ReadString(1125777)), 0, (StringTable.ReadString(1125794)), 0, _output)
                End Select
            Else
                Call AutoReportModule.AppendFormattedNumber("", 0, _output, 3)
                Call AutoReportModule.AppendFormattedNumber((StringTable.ReadString(1125809)), 0, _output, 3)
            End If
        End If

        If StageMode = 0 Then

            ' ReDim gives a fresh 11-slot array of Nothing. Index 0 stays unused because i is
            ' bumped before each cell, so cells land in slots 1 to 6, the six values passed to
            ' AppendValues.
            ReDim _row(10)
            i = 0
            With _looks(stageVal)
                ' Designs 2, 3, 5, 6, 7, 8 and 9 append a suffix to the stage number. Every other
                ' design shows the bare number.
                Select Case _looks(0).GSDesign
                    Case 2, 3, 5, 6, 7, 8, 9

                        i += 1 : _row(i) = stageVal.ToString & StringTable.ReadString(195739)
                    Case Else
                        i += 1 : _row(i) = stageVal.ToString

                End Select
                ' The shown difference is Diff shifted by NIM. With Diff 0.3 and NIM 0.1 it is 0.4
                ' when AlternativeHypo is 1 and 0.2 otherwise.
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        i += 1
                        ' Every value cell requires both M1.N and M2.N to be above 0. If either is
                        ' 0 the cell stays Nothing, but i still advances, so the later columns
                        ' keep their positions.
                        If .M1.N > 0 And .M2.N > 0 Then
                            _row(i) = (ListSamples.FormatNumberValue(.Diff + _looks(0).NIM, DiffFormat))
                        End If
                    Case Else
                        i += 1
                        If .M1.N > 0 And .M2.N > 0 Then
                            _row(i) = (ListSamples.FormatNumberValue(.Diff - _looks(0).NIM, DiffFormat))
                        End If
                End Select
                i += 1
                If .M1.N > 0 And .M2.N > 0 Then
                    _row(i) = ListSamples.FormatNumberValue(.DeltaCI(1), DiffFormat)
                End If
                i += 1
                If .M1.N > 0 And .M2.N > 0 Then
                    _row(i) = ListSamples.FormatNumberValue(.DeltaCI(2), DiffFormat)
                End If
                i += 1
                If .M1.N > 0 And .M2.N > 0 Then
                    _row(i) = ListSamples.FormatNumberValue(.Delta0, DiffFormat)
                End If

                i += 1
                If .M1.N > 0 And .M2.N > 0 Then
                    ' CILevelB is multiplied by 100 before formatting, so 0.95 prints as 95 in
                    ' PercentFormat, followed by a suffix string.
                    _row(i) = ListSamples.FormatNumberValue(.CILevelB * 100, PercentFormat) & StringTable.ReadString(29421)
                End If

            End With
            reportRow += 1
            Call AutoReportModule.AppendValues(_row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _output, "", 0)
            ' Designs 2, 3, 5 and 6 add a second row built the same way from DeltaCI2, Delta02 and
            ' CILevelB2, with its own stage suffix. These designs also get the stage's two
            ' footnotes. Designs 7, 8 and 9 get one fixed footnote, and other designs get none.
            Select Case _looks(0).GSDesign
                Case 2, 3, 5, 6

                    ReDim _row(10)
                    i = 0
                    With _looks(stageVal)
                        i += 1 : _row(i) = stageVal.ToString & StringTable.ReadString(976413)
                        Select Case _looks(0).AlternativeHypo
                            Case 1
                                i += 1
                                If .M1.N > 0 And .M2.N > 0 Then
                                    _row(i) = (ListSamples.FormatNumberValue(.Diff + _looks(0).NIM, DiffFormat))
                                End If
                            Case Else
                                i += 1
                                If .M1.N > 0 And .M2.N > 0 Then
                                    _row(i) = (ListSamples.FormatNumberValue(.Diff - _looks(0).NIM, DiffFormat))
                                End If
                        End Select
                        i += 1
                        If .M1.N > 0 And .M2.N > 0 Then
                            _row(i) = ListSamples.FormatNumberValue(.DeltaCI2(1), DiffFormat)
                        End If
                        i += 1
                        If .M1.N > 0 And .M2.N > 0 Then
                            _row(i) = ListSamples.FormatNumberValue(.DeltaCI2(2), DiffFormat)
                        End If
                        i += 1
                        If .M1.N > 0 And .M2.N > 0 Then
                            _row(i) = ListSamples.FormatNumberValue(.Delta02, DiffFormat)
                        End If

                        i += 1
                        If .M1.N > 0 And .M2.N > 0 Then
                            _row(i) = ListSamples.FormatNumberValue(.CILevelB2 * 100, PercentFormat) & StringTable.ReadString(29421)
                        End If
                    End With
                    reportRow += 1
                    Call AutoReportModule.AppendValues(_row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, _output, "", 0)

                    Call AutoReportModule.AddFooterText(_looks(stageVal).DeltaOneStar, 0, _output, 0)
                    Call AutoReportModule.AddFooterText(_looks(stageVal).DeltaTwoStar, 0, _output, 0)
                Case 7, 8, 9
                    Call AutoReportModule.AddFooterText((StringTable.ReadString(1126127)), 0, _output, 0)

            End Select

        End If

        ' The layout pass runs on every final-stage call in either StageMode. It comes after all
        ' rows and footnotes are appended, so it spans the whole block.
        Call AutoReportModule.ApplyKeepTogetherLayout(_output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region
End Class
End Namespace
