' Writes the closing table of a staged report, and does so only when the stage index passed in
' equals _looks(0).NumStagesFinal. WriteStageRows sets a title, then branches on OutputMode. Mode
' 0 writes bold header rows and one data row per confidence set, built in the shared RowValues
' array from the fields of _looks(II). Any other mode writes two short lines instead. Both paths
' end with a keep-together layout on _reportContext. FormatValue is a separate helper that blanks
' a cell once row reaches irow.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneMeanTNI

        ''' <summary>
        ''' Returns "" when row &lt;= irow. Otherwise it returns texti formatted with the format
        ''' string passed in RowLabel.
        ''' </summary>
        Private Function FormatValue(ByRef row As Integer, ByRef irow As Integer, ByRef texti As Double, ByRef RowLabel As String) As String
            If (row <= irow) Then
                FormatValue = ""
            ElseIf texti <> -1.7E+308 Then
                FormatValue = ListSamples.FormatNumberValue(texti, RowLabel)
            End If
        End Function

        Private Sub WriteStageRows(ByVal II As Integer, ByRef TextNo As Integer)
            Dim ok As Integer
            ' Every other value of II falls through and writes nothing.
            If II = _looks(0).NumStagesFinal Then
                ' Both TextNo and ok are zeroed just before the test below, so the title block
                ' always runs once per call.
                TextNo = 0
                ok = 0
                Dim Hype As String
                Dim n As Integer
                If (TextNo = 0) Or (ok = 0) Then
                    ok = 1
                    ' The title wraps the stage number between two string-table pieces.
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) + II.ToString + StringTable.ReadString(37224), 0, _reportContext)

                    ' Mode 0 builds the full table. Any other mode emits one blank line and one
                    ' fixed line, both through AppendFormattedNumber with precision 3.
                    If OutputMode = 0 Then
                        AutoReportModule.SetBoldAndUnderline(_reportContext, 1, 1)
                        ' The last header cell takes one of two strings, picked by
                        ' PValueLowerOrUpper of this stage's look.
                        If _looks(II).PValueLowerOrUpper = 0 Then
                            Hype = StringTable.ReadString(85551)
                        Else
                            Hype = StringTable.ReadString(85614)
                        End If
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, _reportContext)
                        AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) + Hype, 0, _reportContext)

                        AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) + TreatmentLabel + StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0,
                            StringTable.ReadString(905604), 0, _reportContext)
                        ' The column-header row differs only in its second cell. AlternativeHypo 1
                        ' picks one text and every other value picks the other.
                        Select Case _looks(0).AlternativeHypo
                            Case 1
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1126662), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794),
                                    0, _reportContext)
                            Case Else
                                AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1126693), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794),
                                    0, _reportContext)
                        End Select

                    Else
                        AutoReportModule.AppendFormattedNumber("", 0, _reportContext, 3)
                        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, _reportContext, 3)
                    End If

                End If

                If OutputMode = 0 Then
                    ' ReDim gives fresh empty slots 0..10. n is the running column index, so cells
                    ' 1..6 are filled in order and slot 0 is never used. A cell whose M1.N is not
                    ' positive stays Nothing and prints empty.
                    ReDim RowValues(10)
                    n = 0
                    Dim ii2 As Integer = II

                    ' These designs add a suffix to the stage label. The other designs show the
                    ' bare stage number.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 7, 8, 9
                            n = n + 1
                            RowValues(n) = II.ToString + StringTable.ReadString(195739)
                        Case Else
                            n = n + 1
                            RowValues(n) = II.ToString

                    End Select

                    ' The estimate column moves Diff by NIM, subtracting it when AlternativeHypo
                    ' is 1 and adding it otherwise. For example, Diff 2.5 and NIM 0.5 give 2.0 in
                    ' the first case and 3.0 in the second.
                    Select Case _looks(0).AlternativeHypo
                        Case 1
                            n = n + 1
                            If _looks(ii2).M1.N > 0 Then
                                RowValues(n) = ListSamples.FormatNumberValue(_looks(ii2).Diff - _looks(0).NIM, NumberFormat)
                            End If
                        Case Else
                            n = n + 1
                            If _looks(ii2).M1.N > 0 Then
                                RowValues(n) = ListSamples.FormatNumberValue(_looks(ii2).Diff + _looks(0).NIM, NumberFormat)
                            End If
                    End Select

                    ' Columns 3 and 4 are the interval bounds DeltaCI(1) and DeltaCI(2).
                    n = n + 1
                    If _looks(ii2).M1.N > 0 Then
                        RowValues(n) = ListSamples.FormatNumberValue(_looks(ii2).DeltaCI(1), NumberFormat)
                    End If

                    n = n + 1
                    If _looks(ii2).M1.N > 0 Then
                        RowValues(n) = ListSamples.FormatNumberValue(_looks(ii2).DeltaCI(2), NumberFormat)
                    End If

                    n = n + 1
                    If _looks(ii2).M1.N > 0 Then
                        RowValues(n) = ListSamples.FormatNumberValue(_looks(ii2).Delta0, NumberFormat)
                    End If

                    ' The confidence level is scaled to percent before formatting, so 0.95 becomes
                    ' 95 with the suffix appended.
                    n = n + 1
                    If _looks(ii2).M1.N > 0 Then
                        RowValues(n) = ListSamples.FormatNumberValue(_looks(ii2).CILevelB * 100, PercentFormat) + StringTable.ReadString(29421)
                    End If

                    ' TextNo counts the data rows appended, and the caller sees it through ByRef.
                    TextNo = TextNo + 1
                    ' Exactly cells 1..6 are passed, matching the six columns of the header rows.
                    AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, _reportContext, "", 0)

                    ' Designs 2, 3, 5 and 6 get a second row plus two footers. Designs 7, 8 and 9
                    ' get one fixed footer. Any other design gets neither.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6 'I assumed that Delta02 is for two stage design 

                            n = 0
                            ' RowValues is cleared again so no cell from the first row leaks into
                            ' the second when M1.N is not positive.
                            ReDim RowValues(10)
                            Dim ii2_2 As Integer = II
                            n = n + 1
                            ' This row uses a different label suffix and the second set of fields:
                            ' DeltaCI2, Delta02 and CILevelB2.
                            RowValues(n) = II.ToString + StringTable.ReadString(976413)

                            Select Case _looks(0).AlternativeHypo
                                Case 1
                                    n = n + 1
                                    If _looks(ii2_2).M1.N > 0 Then
                                        RowValues(n) = ListSamples.FormatNumberValue(_looks(ii2_2).Diff - _looks(0).NIM, NumberFormat)
                                    End If
                                Case Else
                                    n = n + 1
                                    If _looks(ii2_2).M1.N > 0 Then
                                        RowValues(n) = ListSamples.FormatNumberValue(_looks(ii2_2).Diff + _looks(0).NIM, NumberFormat)
                                    End If
                            End Select

                            n = n + 1
                            If _looks(ii2_2).M1.N > 0 Then
                                RowValues(n) = ListSamples.FormatNumberValue(_looks(ii2_2).DeltaCI2(1), NumberFormat)
                            End If

                            n = n + 1
                            If _looks(ii2_2).M1.N > 0 Then
                                RowValues(n) = ListSamples.FormatNumberValue(_looks(ii2_2).DeltaCI2(2), NumberFormat)
                            End If

                            n = n + 1
                            If _looks(ii2_2).M1.N > 0 Then
                                RowValues(n) = ListSamples.FormatNumberValue(_looks(ii2_2).Delta02, NumberFormat)
                            End If

                            n = n + 1
                            If _looks(ii2_2).M1.N > 0 Then
                                RowValues(n) = ListSamples.FormatNumberValue(_looks(ii2_2).CILevelB2 * 100, PercentFormat) + StringTable.ReadString(29421)

                            End If

                            TextNo = TextNo + 1
                            AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, _reportContext, "", 0)

                            ' Both footer texts are read from this stage's look, not from look 0.
                            AutoReportModule.AddFooterText(_looks(II).DeltaOneStar, 0, _reportContext, 0)

                            AutoReportModule.AddFooterText(_looks(II).DeltaTwoStar, 0, _reportContext, 0)

                        Case 7, 8, 9
                            AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, _reportContext, 0)


                    End Select

                End If

                ' This layout is applied in both output modes, after all rows and footers have
                ' been written.
                AutoReportModule.ApplyKeepTogetherLayout(_reportContext, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If
        End Sub
    End Class
End Namespace
