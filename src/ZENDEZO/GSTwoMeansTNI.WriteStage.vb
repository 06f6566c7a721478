' Builds the report table for the final look of a group-sequential comparison of two groups, M1
' and M2, and provides a helper that formats boundary values. WriteStage reads the shared _looks
' array, where element 0 holds the design-wide settings and element rc holds one look's results.
' It fills the shared _rowValues buffer and hands each row to AutoReportModule under the _heType
' handle. The order is fixed: title, then column headers, then one or two data rows, then footers,
' and finally the keep-together layout, which is applied last.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansTNI

    ''' <summary>
    ''' Returns an empty string while Start has not passed stages. Otherwise it formats val, unless
    ''' val equals -1.7E+308, in which case neither branch assigns and the String function returns
    ''' Nothing.
    ''' </summary>
    Private Function FormatBoundary(ByRef Start As Integer, ByRef stages As Integer, ByRef val As Double, ByRef format As String) As String
        If Start <= stages Then
            FormatBoundary = ""
        ElseIf val <> -1.7E+308 Then
            FormatBoundary = ListSamples.FormatNumberValue(val, format)
        End If
    End Function

    ''' <summary>
    ''' Does nothing unless rc is the final stage count stored in _looks(0). The temp_Renamed
    ''' argument is reset to 0 and then counts the data rows appended, so the caller sees 1 or 2
    ''' afterwards when _outputMode is 0, and 0 otherwise.
    ''' </summary>
    Private Sub WriteStage(ByVal rc As Integer, ByRef temp_Renamed As Integer)

        Dim N1ar As String
        Dim j As Integer

        If rc <> _looks(0).NumStagesFinal Then Exit Sub
        temp_Renamed = 0
        Dim LstInx As Integer
        ' Both temp_Renamed and the local LstInx are 0 at this point, so every call that passes
        ' the guard writes the title and headers.
        If temp_Renamed = 0 Or LstInx = 0 Then
            LstInx = 1

            ' puts row header and table frame in output.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & rc.ToString() & StringTable.ReadString(37224), 0, _heType)
            ' Mode 0 writes the full header and data table, while any other mode writes only two
            ' appended lines here, followed by the layout call at the end.
            If _outputMode = 0 Then
                AutoReportModule.SetBoldAndUnderline(_heType, 1, 1)
                ' The last header column label depends on the look's PValueLowerOrUpper flag: 0
                ' selects one string, and any other value selects the other.
                If _looks(rc).PValueLowerOrUpper = 0 Then
                    N1ar = StringTable.ReadString(85551)
                Else
                    N1ar = StringTable.ReadString(85614)
                End If
                AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, _heType)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & N1ar, 0, _heType)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & _analysisLabel & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, _heType)
                If _looks(0).AlternativeHypo = 1 Then
                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1135079), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _heType)
                Else
                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1135106), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _heType)
                End If
            Else
                AutoReportModule.AppendFormattedNumber("", 0, _heType, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, _heType, 3)
            End If
        End If

        If _outputMode = 0 Then
            ' ReDim discards the previous row's cells, so a cell that is skipped below stays
            ' empty. Index 0 is never used, and cells 1 to 6 map to the six AppendValues columns.
            ReDim _rowValues(10)
            j = 0 : Dim i As GroupSequentialModule.LookType(), N As Integer
            i = _looks
            N = rc

            Select Case _looks(0).GSDesign
                ' Designs 2, 3, 5, 6, 7, 8 and 9 append a suffix to the stage label, and all other
                ' designs show the bare stage number.
                Case 2, 3, 5, 6, 7, 8, 9
                    j = j + 1
                    _rowValues(j) = rc.ToString() & StringTable.ReadString(195739)
                Case Else
                    j = j + 1 : _rowValues(j) = rc.ToString()
            End Select

            ' The shown difference is shifted by NIM according to the hypothesis direction. For
            ' example, with Diff 2.5 and NIM 0.5 it gives 2.0 when AlternativeHypo is 1, and 3.0
            ' otherwise.
            If _looks(0).AlternativeHypo = 1 Then
                j = j + 1
                ' Each result cell is filled only when both groups have a positive N, so a look
                ' with an empty group produces a row that has only its stage label.
                If i(N).M1.N > 0 And i(N).M2.N > 0 Then
                    _rowValues(j) = ListSamples.FormatNumberValue(i(N).Diff - _looks(0).NIM, _diffFormat)
                End If
            Else
                j = j + 1
                If i(N).M1.N > 0 And i(N).M2.N > 0 Then
                    _rowValues(j) = ListSamples.FormatNumberValue(i(N).Diff + _looks(0).NIM, _diffFormat)
                End If
            End If
            j = j + 1

            If i(N).M1.N > 0 And i(N).M2.N > 0 Then
                _rowValues(j) = ListSamples.FormatNumberValue(i(N).DeltaCI(1), _diffFormat)
            End If
            j = j + 1

            If i(N).M1.N > 0 And i(N).M2.N > 0 Then
                _rowValues(j) = ListSamples.FormatNumberValue(i(N).DeltaCI(2), _diffFormat)
            End If
            j = j + 1

            If i(N).M1.N > 0 And i(N).M2.N > 0 Then
                _rowValues(j) = ListSamples.FormatNumberValue(i(N).Delta0, _diffFormat)
            End If
            j = j + 1

            If i(N).M1.N > 0 And i(N).M2.N > 0 Then
                ' CILevelB is a fraction that is scaled to a percentage before formatting, so 0.95
                ' becomes 95 before the suffix string is added.
                _rowValues(j) = ListSamples.FormatNumberValue(i(N).CILevelB * 100, _percentFormat) & StringTable.ReadString(29421)
            End If
            temp_Renamed = temp_Renamed + 1
            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _heType, "", 0)

            ' Designs 2, 3, 5 and 6 get a second row built from the "2" fields (DeltaCI2, Delta02,
            ' CILevelB2) plus two footers taken from the look. Designs 7, 8 and 9 get one fixed
            ' footer, and other designs get no footer.
            Select Case _looks(0).GSDesign
                Case 2, 3, 5, 6
                    ' The buffer is cleared again so that no cell from the first row leaks into
                    ' this one when a group is empty.
                    ReDim _rowValues(10)
                    j = 0
                    Dim i1 As GroupSequentialModule.LookType(), N1 As Integer
                    i1 = _looks
                    N1 = rc
                    j = j + 1 : _rowValues(j) = rc.ToString() & StringTable.ReadString(976413)
                    If _looks(0).AlternativeHypo = 1 Then
                        j = j + 1
                        If i1(N1).M1.N > 0 And i1(N1).M2.N > 0 Then
                            _rowValues(j) = ListSamples.FormatNumberValue(i1(N1).Diff - _looks(0).NIM, _diffFormat)
                        End If
                    Else
                        j = j + 1
                        If i1(N1).M1.N > 0 And i1(N1).M2.N > 0 Then
                            _rowValues(j) = ListSamples.FormatNumberValue(i1(N1).Diff + _looks(0).NIM, _diffFormat)
                        End If
                    End If
                    j = j + 1
                    If i1(N1).M1.N > 0 And i1(N1).M2.N > 0 Then
                        _rowValues(j) = ListSamples.FormatNumberValue(i1(N1).DeltaCI2(1), _diffFormat)
                    End If
                    j = j + 1
                    If i1(N1).M1.N > 0 And i1(N1).M2.N > 0 Then
                        _rowValues(j) = ListSamples.FormatNumberValue(i1(N1).DeltaCI2(2), _diffFormat)
                    End If
                    j = j + 1
                    If i1(N1).M1.N > 0 And i1(N1).M2.N > 0 Then
                        _rowValues(j) = ListSamples.FormatNumberValue(i1(N1).Delta02, _diffFormat)
                    End If
                    j = j + 1
                    If i1(N1).M1.N > 0 And i1(N1).M2.N > 0 Then
                        _rowValues(j) = ListSamples.FormatNumberValue(i1(N1).CILevelB2 * 100, _percentFormat) & StringTable.ReadString(29421)
                    End If
                    temp_Renamed = temp_Renamed + 1
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, _heType, "", 0)

                    AutoReportModule.AddFooterText(_looks(rc).DeltaOneStar, 0, _heType, 0)
                    AutoReportModule.AddFooterText(_looks(rc).DeltaTwoStar, 0, _heType, 0)
                Case 7, 8, 9
                    AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, _heType, 0)
            End Select
        End If
        ' This runs in both output modes, so the layout settings apply even when only the short
        ' two-line form was written.
        AutoReportModule.ApplyKeepTogetherLayout(_heType, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
