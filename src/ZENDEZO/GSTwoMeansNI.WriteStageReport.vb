' Writes a report section only when the requested stage is the final stage recorded in _looks(0).
' The section has a title and, when _reportMode is 0, a header block whose captions depend on the
' p-value side and the alternative hypothesis. That is followed by one data row of formatted stage
' values, or two for some design codes, plus footer text. Any other report mode writes two short
' lines instead of the table. FormatValue is a standalone helper that turns a row range and a
' number into display text.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansNI

    ' Report Window Strings

    Private Function FormatValue(ByRef crrRowStart As Integer, ByRef crrRowEnd As Integer, ByRef crrCPnumber As Double,
     ByRef crrheaderstringb As String) As String

        ' Stays Nothing when crrRowStart > crrRowEnd and crrCPnumber equals the -1.7E+308
        ' sentinel, so callers can get Nothing rather than text.
        Dim crrResult As String = Nothing

        ' crrCPnumber is also inout parameter
        If crrRowStart <= crrRowEnd Then
            ' A non-empty range (start <= end) always yields an empty string, whatever the number
            ' is.
            crrResult = ""
        ElseIf crrCPnumber <> -1.7E+308 Then
            ' Example: start 5, end 3 and number 2.5 reach this branch, and 2.5 is formatted with
            ' crrheaderstringb as the format.
            crrResult = ListSamples.FormatNumberValue(crrCPnumber, crrheaderstringb)
        End If
        Return crrResult
    End Function

    ''' <summary>
    ''' Produces output only for the final stage. crrRow is reset and then incremented once per data
    ''' row, so the caller sees 1 or 2 after a mode-0 call and 0 otherwise.
    ''' </summary>
    Private Sub WriteStageReport(ByVal crrstage As Integer, ByRef crrRow As Integer)

        Dim crrpvalue As String
        Dim crrrowheader As Integer
        Dim crrcol As Integer

        If crrstage = _looks(0).NumStagesFinal Then

            crrRow = 0
            crrrowheader = 0

            ' Both values were just set to 0, so this condition is always true and the title and
            ' headers are written on every final-stage call.
            If crrRow = 0 Or crrrowheader = 0 Then

                crrrowheader = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & crrstage.ToString & StringTable.ReadString(37224), 0, _report)

                ' Mode 0 builds the full table. Any other mode appends two lines with a trailing
                ' argument of 3, and the data block below is skipped because it is guarded by the
                ' same check.
                If _reportMode = 0 Then

                    ' The p-value caption suffix is taken from the current stage's look: 0 selects
                    ' one string, and any other value selects the other.
                    If _looks(crrstage).PValueLowerOrUpper = 0 Then
                        crrpvalue = StringTable.ReadString(85551)
                    Else
                        crrpvalue = StringTable.ReadString(85614)
                    End If

                    ' Each header Invoke passes six text/flag pairs, which line up with the six
                    ' data columns appended later.
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, _report)

                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & crrpvalue, 0, _report)

                    AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & _dataSetName & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, _report)

                    Dim AltHyp As Integer = CType(_looks(0).AlternativeHypo, Integer)

                    ' The second-column caption follows AlternativeHypo from _looks(0): 1 selects
                    ' one caption, and any other value selects the other.
                    If AltHyp = 1 Then
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1135079), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _report)
                    Else
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1135106), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _report)
                    End If

                Else

                    AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, _report, 3)

                End If

            End If

            If _reportMode = 0 Then

                ' A fresh 11-slot array (indices 0 to 10) is created per row, so cells left empty
                ' never keep values from an earlier row. Only slots 1 to 6 are filled and passed
                ' on.
                _outputRow = New Object(10) {}
                crrcol = 0

                With _looks(crrstage)

                    ' Design codes 2, 3, 5, 6, 7, 8 and 9 append a suffix to the stage label;
                    ' every other code shows the plain stage number.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 7, 8, 9
                            crrcol += 1
                            _outputRow(crrcol) = crrstage.ToString & StringTable.ReadString(195739)
                        Case Else
                            crrcol += 1
                            _outputRow(crrcol) = crrstage.ToString
                    End Select

                    Dim AltHyp As Integer = CType(_looks(0).AlternativeHypo, Integer)

                    ' Column 2 shifts Diff by NIM, subtracting when AltHyp is 1 and adding
                    ' otherwise. Example: Diff 1.2 and NIM 0.5 give 0.7 for 1 and 1.7 otherwise.
                    If AltHyp = 1 Then
                        crrcol += 1
                        ' Each value cell is filled only when both samples have N > 0; otherwise
                        ' it stays Nothing and appears as an empty cell. And evaluates both sides.
                        If .M1.N > 0 And .M2.N > 0 Then
                            _outputRow(crrcol) = ListSamples.FormatNumberValue(.Diff - _looks(0).NIM, _meanFormat)
                        End If
                    Else
                        crrcol += 1
                        If .M1.N > 0 And .M2.N > 0 Then
                            _outputRow(crrcol) = ListSamples.FormatNumberValue(.Diff + _looks(0).NIM, _meanFormat)
                        End If
                    End If

                    crrcol += 1
                    If .M1.N > 0 And .M2.N > 0 Then
                        ' Elements 1 and 2 of DeltaCI go to columns 3 and 4, and Delta0 goes to
                        ' column 5.
                        _outputRow(crrcol) = ListSamples.FormatNumberValue(.DeltaCI(1), _meanFormat)
                    End If

                    crrcol += 1
                    If .M1.N > 0 And .M2.N > 0 Then
                        _outputRow(crrcol) = ListSamples.FormatNumberValue(.DeltaCI(2), _meanFormat)
                    End If

                    crrcol += 1
                    If .M1.N > 0 And .M2.N > 0 Then
                        _outputRow(crrcol) = ListSamples.FormatNumberValue(.Delta0, _meanFormat)
                    End If

                    crrcol += 1
                    If .M1.N > 0 And .M2.N > 0 Then
                        ' CILevelB is multiplied by 100 before percent formatting, so 0.95 shows
                        ' as 95 followed by the suffix string.
                        _outputRow(crrcol) = ListSamples.FormatNumberValue(.CILevelB * 100, _percentFormat) & StringTable.ReadString(29421)
                    End If

                End With

                crrRow += 1
                AutoReportModule.AppendValues(_outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _report, "", 0)

                ' Designs 2, 3, 5 and 6 add a second row built from the ...2 fields, followed by
                ' two footers. Designs 7, 8 and 9 add one fixed footer instead, and other designs
                ' add nothing.
                Select Case _looks(0).GSDesign
                    Case 2, 3, 5, 6

                        _outputRow = New Object(10) {}
                        crrcol = 0

                        With _looks(crrstage)

                            crrcol += 1
                            ' The second row reuses the same column layout and N > 0 guards as the
                            ' first, but uses a different label suffix.
                            _outputRow(crrcol) = crrstage.ToString & StringTable.ReadString(976413)

                            Dim AltHyp2 As Integer = CType(_looks(0).AlternativeHypo, Integer)

                            If AltHyp2 = 1 Then
                                crrcol += 1
                                If .M1.N > 0 And .M2.N > 0 Then
                                    _outputRow(crrcol) = ListSamples.FormatNumberValue(.Diff - _looks(0).NIM, _meanFormat)
                                End If
                            Else
                                crrcol += 1
                                If .M1.N > 0 And .M2.N > 0 Then
                                    _outputRow(crrcol) = ListSamples.FormatNumberValue(.Diff + _looks(0).NIM, _meanFormat)
                                End If
                            End If

                            crrcol += 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                _outputRow(crrcol) = ListSamples.FormatNumberValue(.DeltaCI2(1), _meanFormat)
                            End If

                            crrcol += 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                _outputRow(crrcol) = ListSamples.FormatNumberValue(.DeltaCI2(2), _meanFormat)
                            End If

                            crrcol += 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                _outputRow(crrcol) = ListSamples.FormatNumberValue(.Delta02, _meanFormat)
                            End If

                            crrcol += 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                _outputRow(crrcol) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _percentFormat) & StringTable.ReadString(29421)
                            End If

                        End With

                        crrRow += 1
                        AutoReportModule.AppendValues(_outputRow(1), 0, _outputRow(2), 0, _outputRow(3), 0, _outputRow(4), 0, _outputRow(5), 0, _outputRow(6), 0, _report, "", 0)
                        ' Footers are added after both rows, using per-stage text held on the
                        ' look.
                        AutoReportModule.AddFooterText(_looks(crrstage).DeltaOneStar, 0, _report, 0)
                        AutoReportModule.AddFooterText(_looks(crrstage).DeltaTwoStar, 0, _report, 0)

                    Case 7, 8, 9
                        AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, _report, 0)

                End Select

            End If

            ' Layout is applied after all content in every report mode, using fixed alignment,
            ' precision and spacing values.
            AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End If

    End Sub

End Class
End Namespace
