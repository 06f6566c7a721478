' Builds the final-stage section of a two-sample report through AutoReportModule: FormatValue
' turns a number into display text, and WriteReport writes a title, header rows, one or two result
' rows and footer lines, then applies a keep-together layout. WriteReport fills the shared
' _rowValues buffer cell by cell and passes slots 1 to 6 to AppendValues, so the buffer is
' redimensioned before each row. _looks entry 0 holds the design-wide settings (stage count,
' design, hypothesis, NIM), and entry ncol holds that stage's results.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPoissonsNI
    ''' <summary>
    ''' Returns an empty string when nrows does not exceed cnt1. Otherwise it formats val1 with
    ''' fmt1, unless val1 equals -1.7E+308, in which case the result is never assigned and the
    ''' function returns Nothing. None of the ByRef arguments is modified.
    ''' </summary>
    Private Function FormatValue(ByRef nrows As Integer, ByRef cnt1 As Integer, ByRef val1 As Double, ByRef fmt1 As String) As String
        If nrows <= cnt1 Then
            FormatValue = ""
        Else
            If val1 <> -1.7E+308 Then
                FormatValue = ListSamples.FormatNumberValue(val1, fmt1)
            End If
        End If
    End Function
    ''' <summary>
    ''' Acts only when ncol is the final stage count; for any other stage it writes nothing and
    ''' leaves jrow untouched. On return, jrow holds the number of result rows emitted: 1 or 2 in
    ''' mode 0, and 0 in the other mode.
    ''' </summary>
    Private Sub WriteReport(ByVal ncol As Integer, ByRef jrow As Integer)
        Dim kcol As Integer
        Dim ctemp As String
        Dim itemp As Integer
        If ncol = _looks(0).NumStagesFinal Then
            jrow = 0
            itemp = 0
            ' Both variables were just set to 0, so the header block always runs whenever the
            ' final stage is reported.
            If jrow = 0 Or itemp = 0 Then
                itemp = 1
                AutoReportModule.SetReportTitleOnly("Alternative hypothesis: mu" & ncol.ToString & "", 0, _outputState)
                If _outputMode = 0 Then
                    ' The header label depends on the reported stage's PValueLowerOrUpper: 0 gives
                    ' "p<", any other value gives "p>".
                    Select Case _looks(ncol).PValueLowerOrUpper
                        Case 0 : ctemp = "p<"
                        Case Else : ctemp = "p>"
                    End Select
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "Ratio", 0, _outputState)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "IM" & ctemp, 0, _outputState)
                    AutoReportModule.Invoke("", 0, "", 0, "" & _sampleName & "", 0, "", 0, "", 0, "", 0, _outputState)
                    ' Both branches emit the same "p<"/"p>" header row, so AlternativeHypo does
                    ' not change the header.
                    Select Case _looks(0).AlternativeHypo
                        Case = 1
                            AutoReportModule.Invoke("", 0, "", 0, "p<", 0, "p>", 0, "", 0, "", 0, _outputState)
                        Case Else
                            AutoReportModule.Invoke("", 0, "", 0, "p<", 0, "p>", 0, "", 0, "", 0, _outputState)
                    End Select
                Else
                    ' In non-zero output modes, only these two empty formatted entries are
                    ' written, with no header text or result rows.
                    AutoReportModule.AppendFormattedNumber("", 0, _outputState, 3)
                    AutoReportModule.AppendFormattedNumber("", 0, _outputState, 3)
                End If
            End If
            If _outputMode = 0 Then
                ' ReDim discards the previous contents, so a cell skipped below stays Nothing.
                ' Index 0 is never used; cells 1 to 6 map to the six AppendValues columns.
                ReDim _rowValues(10)
                kcol = 0
                ' Both branches produce the same stage label, because appending "" leaves
                ' ncol.ToString unchanged.
                Select Case _looks(0).GSDesign
                    Case 2, 3, 5, 6, 7, 8, 9
                        kcol = kcol + 1
                        _rowValues(kcol) = ncol.ToString & ""
                    Case Else
                        kcol = kcol + 1
                        _rowValues(kcol) = ncol.ToString
                End Select
                ' The NIM shift depends on the hypothesis. With Diff 0.3 and NIM 0.1, the cell
                ' shows 0.2 when AlternativeHypo is 1 and 0.4 otherwise.
                Select Case _looks(0).AlternativeHypo
                    Case = 1
                        kcol = kcol + 1
                        ' Each result cell is filled only when both samples have a positive N;
                        ' otherwise it is left blank.
                        If _looks(ncol).M1.N > 0 And _looks(ncol).M2.N > 0 Then
                            _rowValues(kcol) = ListSamples.FormatNumberValue(_looks(ncol).Diff - _looks(0).NIM, _formatPattern)
                        End If
                    Case Else
                        kcol = kcol + 1
                        If _looks(ncol).M1.N > 0 And _looks(ncol).M2.N > 0 Then
                            _rowValues(kcol) = ListSamples.FormatNumberValue(_looks(ncol).Diff + _looks(0).NIM, _formatPattern)
                        End If
                End Select
                kcol = kcol + 1
                If _looks(ncol).M1.N > 0 And _looks(ncol).M2.N > 0 Then
                    _rowValues(kcol) = ListSamples.FormatNumberValue(_looks(ncol).DeltaCI(1), _formatPattern)
                End If
                kcol = kcol + 1
                If _looks(ncol).M1.N > 0 And _looks(ncol).M2.N > 0 Then
                    _rowValues(kcol) = ListSamples.FormatNumberValue(_looks(ncol).DeltaCI(2), _formatPattern)
                End If
                kcol = kcol + 1
                If _looks(ncol).M1.N > 0 And _looks(ncol).M2.N > 0 Then
                    _rowValues(kcol) = ListSamples.FormatNumberValue(_looks(ncol).Delta0, _formatPattern)
                End If
                kcol = kcol + 1
                If _looks(ncol).M1.N > 0 And _looks(ncol).M2.N > 0 Then
                    ' CILevelB is scaled to a percentage before formatting; 0.95 becomes 95,
                    ' followed by a literal "%".
                    _rowValues(kcol) = ListSamples.FormatNumberValue(_looks(ncol).CILevelB * 100, _percentFormat) & "%"
                End If
                ' Counted before appending, so the ByRef jrow reflects every row written.
                jrow += 1
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _outputState, "", 0)
                ' Designs 2, 3, 5 and 6 get a second "stage-wise" row built from the DeltaCI2,
                ' Delta02 and CILevelB2 values, followed by the two star footer lines. Designs 7,
                ' 8 and 9 get a single empty footer line. Other designs get neither.
                Select Case _looks(0).GSDesign
                    Case 2, 3, 5, 6
                        ReDim _rowValues(10)
                        kcol = 0
                        With _looks(ncol)
                            kcol = kcol + 1
                            _rowValues(kcol) = ncol.ToString & " stage-wise"
                            Select Case _looks(0).AlternativeHypo
                                Case = 1
                                    kcol = kcol + 1
                                    If .M1.N > 0 And .M2.N > 0 Then
                                        _rowValues(kcol) = ListSamples.FormatNumberValue(.Diff - _looks(0).NIM, _formatPattern)
                                    End If
                                Case Else
                                    kcol = kcol + 1
                                    If .M1.N > 0 And .M2.N > 0 Then
                                        _rowValues(kcol) = ListSamples.FormatNumberValue(.Diff + _looks(0).NIM, _formatPattern)
                                    End If
                            End Select
                            kcol = kcol + 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                _rowValues(kcol) = ListSamples.FormatNumberValue(.DeltaCI2(1), _formatPattern)
                            End If
                            kcol = kcol + 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                _rowValues(kcol) = ListSamples.FormatNumberValue(.DeltaCI2(2), _formatPattern)
                            End If
                            kcol = kcol + 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                _rowValues(kcol) = ListSamples.FormatNumberValue(.Delta02, _formatPattern)
                            End If
                            kcol = kcol + 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                _rowValues(kcol) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _percentFormat) & "%"
                            End If
                            jrow += 1
                            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _outputState, "", 0)
                            AutoReportModule.AddFooterText(_looks(ncol).DeltaOneStar, 0, _outputState, 0)
                            AutoReportModule.AddFooterText(_looks(ncol).DeltaTwoStar, 0, _outputState, 0)
                        End With
                    Case 7, 8, 9
                        ' Adds an empty footer line for these designs instead of the star texts.
                        AutoReportModule.AddFooterText("", 0, _outputState, 0)
                End Select
            End If
            ' Runs once per final-stage call in either output mode, after all rows and footers
            ' have been added.
            AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub
End Class
End Namespace
