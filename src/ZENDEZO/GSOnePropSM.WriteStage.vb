' Writes the final-stage results block of a group sequential report into _outputBuffer, and only
' when the stage passed in equals the final stage count held in _looks(0). WriteStage sets a
' title. In display mode 0 it then writes header rows, one data row from _looks(i) and, for some
' designs, a second row from the "2" fields with footers. In other display modes it appends two
' formatted lines. It ends by applying a keep-together layout to the buffer. Shared settings such
' as the design, alternative hypothesis and NIM are always read from _looks(0).
Option Strict Off
Option Explicit On
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePropSM

    ''' <summary>
    ''' Returns "" when i &lt;= j. Otherwise it formats z with TScoreAvg, unless z is the sentinel
    ''' -1.7E+308, in which case nothing is assigned and the String function returns Nothing. For
    ''' example, i=3, j=2, z=1.5 gives a formatted number, while i=2, j=2 gives "".
    ''' </summary>
    Private Function FormatBoundedValue(ByRef i As Integer, ByRef j As Integer, ByRef z As Double, ByRef TScoreAvg As String) As String
        If i <= j Then
            FormatBoundedValue = ""
        ElseIf z <> -1.7E+308 Then
            FormatBoundedValue = ListSamples.FormatNumberValue(z, TScoreAvg)
        End If

    End Function
    ''' <summary>
    ''' k is ByRef and is reset to 0 on the final stage, then incremented once per data row. The
    ''' caller therefore sees 0 in other display modes, 2 for designs 2, 3, 5 and 6, and 1 for any
    ''' other design. On a non-final stage nothing is written and k is left unchanged.
    ''' </summary>
    Private Sub WriteStage(ByVal i As Integer, ByRef k As Integer)

        If i = _looks(0).NumStagesFinal Then
            k = 0
            Dim tempmnp2 As Integer = 0
            Dim RejectText As String
            Dim tempmnp1 As Integer
            If k = 0 Or tempmnp2 = 0 Then
                tempmnp2 = 1
                ' The title embeds the stage number between two table strings.
                AutoReportModule.SetReportTitleOnly((StringTable.ReadString(1125449) + i.ToString + StringTable.ReadString(37224)), 0, _outputBuffer)

                If _displayMode = 0 Then
                    ' The reject wording comes from the p-value side of this stage's look, not
                    ' from _looks(0).
                    If _looks(i).PValueLowerOrUpper = 0 Then

                        RejectText = StringTable.ReadString(85551)
                    Else

                        RejectText = StringTable.ReadString(85614)
                    End If
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, _outputBuffer)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, (StringTable.ReadString(1125693) + RejectText), 0, _outputBuffer)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, (StringTable.ReadString(1125706) + _studyLabel + StringTable.ReadString(1125737)), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, _outputBuffer)
                    ' The alternative hypothesis chooses between two table strings for the header
                    ' row; value 1 takes the first one.
                    Dim AlternativeHypo As Integer = _looks(0).AlternativeHypo
                    If AlternativeHypo = 1 Then
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1129498), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _outputBuffer)
                    Else
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1129535), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _outputBuffer)
                    End If
                Else
                    ' Outside display mode 0, no table is built: only these two lines are
                    ' appended, and k stays 0.
                    AutoReportModule.AppendFormattedNumber("", 0, _outputBuffer, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, _outputBuffer, 3)
                End If
            End If
            If _displayMode = 0 Then

                ' ReDim without Preserve resets every slot to Nothing. A cell skipped by a guard
                ' is therefore blank rather than left over from an earlier row. Index 0 is unused
                ' and slots 1 to 6 are written.
                ReDim _rowValues(10)

                tempmnp1 = 0
                With _looks(i)
                    Select Case _looks(0).GSDesign
                        ' These designs tag the stage label with a suffix, marking this row as the
                        ' first of a pair or as the design-specific variant.
                        Case 2, 3, 5, 6, 7, 8, 9
                            tempmnp1 = tempmnp1 + 1
                            _rowValues(tempmnp1) = i.ToString + StringTable.ReadString(195739)
                        Case Else
                            tempmnp1 = tempmnp1 + 1
                            _rowValues(tempmnp1) = i.ToString
                    End Select

                    Dim AlternativeHypo As Integer = _looks(0).AlternativeHypo
                    ' The difference is shifted by NIM, added for alternative 1 and subtracted
                    ' otherwise. For example, Diff 0.10 and NIM 0.05 give 0.15 or 0.05.
                    If AlternativeHypo = 1 Then
                        tempmnp1 = tempmnp1 + 1
                        ' When the look has no M1 observations the cell stays empty. The counter
                        ' still advances so the later columns keep their positions.
                        If .M1.N > 0 Then
                            _rowValues(tempmnp1) = ListSamples.FormatNumberValue(.Diff + _looks(0).NIM, _numberFormat)
                        End If
                    Else
                        tempmnp1 = tempmnp1 + 1
                        If .M1.N > 0 Then
                            _rowValues(tempmnp1) = ListSamples.FormatNumberValue(.Diff - _looks(0).NIM, _numberFormat)
                        End If
                    End If

                    'values first and second value of delta CI
                    tempmnp1 = tempmnp1 + 1
                    If .M1.N > 0 Then
                        _rowValues(tempmnp1) = ListSamples.FormatNumberValue(.DeltaCI(1), _numberFormat)
                    End If

                    tempmnp1 = tempmnp1 + 1
                    If .M1.N > 0 Then
                        _rowValues(tempmnp1) = ListSamples.FormatNumberValue(.DeltaCI(2), _numberFormat)
                    End If

                    tempmnp1 = tempmnp1 + 1
                    If .M1.N > 0 Then
                        _rowValues(tempmnp1) = ListSamples.FormatNumberValue(.Delta0, _numberFormat)
                    End If

                    tempmnp1 = tempmnp1 + 1
                    If .M1.N > 0 Then
                        ' The confidence level is stored as a fraction and shown as a percentage,
                        ' so 0.95 is formatted as 95 followed by the suffix string.
                        _rowValues(tempmnp1) = ListSamples.FormatNumberValue(.CILevelB * 100, _percentFormat) + StringTable.ReadString(29421)
                    End If
                    k = k + 1
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _outputBuffer, "", 0)
                End With

                ' Designs 2, 3, 5 and 6 get a second row built from DeltaCI2, Delta02 and
                ' CILevelB2, plus two per-look footers. Designs 7, 8 and 9 get only a fixed
                ' footer.
                Select Case _looks(0).GSDesign
                    Case 2, 3, 5, 6

                        ' The row buffer is cleared again so no value from the first row leaks
                        ' into the second.
                        ReDim _rowValues(10)
                        tempmnp1 = 0
                        With _looks(i)
                            tempmnp1 = tempmnp1 + 1
                            _rowValues(tempmnp1) = (i.ToString + StringTable.ReadString(976413))

                            Dim AlternativeHypo2 As Integer = _looks(0).AlternativeHypo
                            If AlternativeHypo2 = 1 Then

                                tempmnp1 = tempmnp1 + 1
                                If .M1.N > 0 Then
                                    _rowValues(tempmnp1) = ListSamples.FormatNumberValue(.Diff + _looks(0).NIM, _numberFormat)
                                End If
                            Else

                                tempmnp1 = tempmnp1 + 1
                                If .M1.N > 0 Then
                                    _rowValues(tempmnp1) = ListSamples.FormatNumberValue(.Diff - _looks(0).NIM, _numberFormat)
                                End If
                            End If
                            tempmnp1 = tempmnp1 + 1
                            If .M1.N > 0 Then
                                'output values first and second value of delta CI
                                _rowValues(tempmnp1) = ListSamples.FormatNumberValue(.DeltaCI2(1), _numberFormat)
                            End If
                            tempmnp1 = tempmnp1 + 1
                            If .M1.N > 0 Then
                                _rowValues(tempmnp1) = ListSamples.FormatNumberValue(.DeltaCI2(2), _numberFormat)
                            End If
                            tempmnp1 = tempmnp1 + 1
                            If .M1.N > 0 Then
                                _rowValues(tempmnp1) = ListSamples.FormatNumberValue(.Delta02, _numberFormat)
                            End If
                            tempmnp1 = tempmnp1 + 1
                            If .M1.N > 0 Then
                                _rowValues(tempmnp1) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _percentFormat) + StringTable.ReadString(29421)
                            End If

                            k = k + 1
                            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _outputBuffer, "", 0)
                            ' The footer texts come from the final look's DeltaOneStar and
                            ' DeltaTwoStar fields and follow the second data row.
                            AutoReportModule.AddFooterText(_looks(i).DeltaOneStar, 0, _outputBuffer, 0)
                            AutoReportModule.AddFooterText(_looks(i).DeltaTwoStar, 0, _outputBuffer, 0)
                        End With

                    Case 7, 8, 9
                        AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, _outputBuffer, 0)

                End Select
            End If
            ' The layout is applied in every display mode, but only inside the final-stage guard,
            ' so non-final calls leave the buffer untouched.
            AutoReportModule.ApplyKeepTogetherLayout(_outputBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

    End Sub

End Class
End Namespace
