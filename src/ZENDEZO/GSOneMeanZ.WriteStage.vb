' Builds the closing report block for the last stage stored in _looks. WriteStage sets a title,
' writes header rows, then fills one or two value rows from _looks(NumStages) through the shared
' _cells array, and ends with footers and a keep-together layout on _report. _printMode chooses
' between the full table and a short formatted line, and _looks(0).GSDesign chooses the row labels
' and footers. FormatValue blanks or formats a single number against a count and a sentinel.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZ

    ''' <summary>
    ''' Returns an empty string while Count is at most K. Past that, V is formatted with S unless it
    ''' equals the sentinel -1.7E+308, in which case the function keeps its default value of
    ''' Nothing.
    ''' </summary>
    Private Function FormatValue(ByRef Count As Integer, ByRef K As Integer, ByRef V As Double, ByRef S As String) As String
        If Count <= K Then
            FormatValue = ""
        ElseIf V <> -1.7E+308 Then
            FormatValue = ListSamples.FormatNumberValue(V, S)
        End If
    End Function

    Private Sub WriteStage(ByVal NumStages As Integer, ByRef Row As Integer)
        Dim i, StrtP As Integer
        Dim StrS As String

        ' Output is written only when NumStages equals the final stage count held in entry 0 of
        ' _looks, so calls for earlier stages do nothing.
        If NumStages = _looks(0).NumStagesFinal Then
            ' Both values are reset just before the test, so the title and header branch runs on
            ' every qualifying call. StrtP then becomes 1.
            Row = 0
            StrtP = 0
            If Row = 0 Or StrtP = 0 Then
                StrtP = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & NumStages.ToString() & StringTable.ReadString(37224), 0, _report)
                If _printMode = 0 Then
                    ' A PValueLowerOrUpper of zero selects one label string and any other value
                    ' selects the alternative. The label is appended to the last header cell.
                    If _looks(NumStages).PValueLowerOrUpper = 0 Then
                        StrS = StringTable.ReadString(85551)
                    Else
                        StrS = StringTable.ReadString(85614)
                    End If
                    ' The four header rows each pass six text cells, and every cell has a zero
                    ' flag.
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, _report)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & StrS, 0, _report)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & _designName & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, _report)
                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1121064), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _report)
                Else
                    ' In any print mode other than zero, the table is replaced by a blank
                    ' formatted line and a single fixed text.
                    AutoReportModule.AppendFormattedNumber("", 0, _report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, _report, 3)
                End If
            End If
            If _printMode = 0 Then
                ' ReDim gives a fresh array with indices 0 to 10, so no values carry over from an
                ' earlier row. Only indices 1 to 6 are written, and a cell stays Nothing when its
                ' guard fails.
                ReDim _cells(10)
                i = 0
                With _looks(NumStages)
                    Select Case _looks(0).GSDesign
                        ' These design codes add a text suffix to the stage number in the first
                        ' cell. All other designs show the bare number.
                        Case 2, 3, 5, 6, 7, 8, 9
                            i = i + 1
                            _cells(i) = NumStages.ToString() & StringTable.ReadString(195739)
                        Case Else
                            i = i + 1
                            _cells(i) = NumStages.ToString()
                    End Select
                    i = i + 1
                    ' The value cells are filled only when .M1.N is positive. Otherwise the row
                    ' shows just the stage label.
                    If .M1.N > 0 Then
                        _cells(i) = ListSamples.FormatNumberValue(.Diff, _diffFormat)
                    End If
                    i = i + 1
                    If .M1.N > 0 Then
                        _cells(i) = ListSamples.FormatNumberValue(.DeltaCI(1), _diffFormat)
                    End If
                    i = i + 1
                    If .M1.N > 0 Then
                        _cells(i) = ListSamples.FormatNumberValue(.DeltaCI(2), _diffFormat)
                    End If
                    i = i + 1
                    If .M1.N > 0 Then
                        _cells(i) = ListSamples.FormatNumberValue(.Delta0, _diffFormat)
                    End If
                    i = i + 1
                    If .M1.N > 0 Then
                        ' The level is scaled to percent before formatting. For example, 0.95
                        ' becomes 95 and then gets the suffix string.
                        _cells(i) = ListSamples.FormatNumberValue(.CILevelB * 100, _percentFormat) & StringTable.ReadString(29421)
                    End If
                End With
                Row = Row + 1
                AutoReportModule.AppendValues(_cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _report, "", 0)
                Select Case _looks(0).GSDesign
                    ' Designs 2, 3, 5 and 6 add a second row built in the same way from the second
                    ' set of fields (DeltaCI2, Delta02 and CILevelB2), using a different label
                    ' suffix.
                    Case 2, 3, 5, 6
                        ReDim _cells(10)
                        i = 0
                        With _looks(NumStages)
                            i = i + 1
                            _cells(i) = NumStages.ToString() & StringTable.ReadString(976413)
                            i = i + 1
                            If .M1.N > 0 Then
                                _cells(i) = ListSamples.FormatNumberValue(.Diff, _diffFormat)
                            End If
                            i = i + 1
                            If .M1.N > 0 Then
                                _cells(i) = ListSamples.FormatNumberValue(.DeltaCI2(1), _diffFormat)
                            End If
                            i = i + 1
                            If .M1.N > 0 Then
                                _cells(i) = ListSamples.FormatNumberValue(.DeltaCI2(2), _diffFormat)
                            End If
                            i = i + 1
                            If .M1.N > 0 Then
                                _cells(i) = ListSamples.FormatNumberValue(.Delta02, _diffFormat)
                            End If
                            i = i + 1
                            If .M1.N > 0 Then
                                _cells(i) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _percentFormat) & StringTable.ReadString(29421)
                            End If
                        End With
                        Row = Row + 1
                        AutoReportModule.AppendValues(_cells(1), 0, _cells(2), 0, _cells(3), 0, _cells(4), 0, _cells(5), 0, _cells(6), 0, _report, "", 0)
                        ' Both star footers come from the final stage's own entry in _looks.
                        AutoReportModule.AddFooterText(_looks(NumStages).DeltaOneStar, 0, _report, 0)
                        AutoReportModule.AddFooterText(_looks(NumStages).DeltaTwoStar, 0, _report, 0)
                    ' Designs 7, 8 and 9 get one fixed footer and no second row.
                    Case 7, 8, 9
                        AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, _report, 0)
                End Select
            End If
            ' The layout is applied on every final-stage call, whatever the value of _printMode.
            AutoReportModule.ApplyKeepTogetherLayout(_report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End If
    End Sub

End Class
End Namespace
