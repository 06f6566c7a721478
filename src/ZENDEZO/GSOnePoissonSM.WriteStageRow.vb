' Writes a stage summary table into the report held in _heReport, but only for the look that
' equals NumStagesFinal of _lookTypes(0). WriteStageRow sets a title and then does one of two
' things. In export mode 0 it writes three header rows and one or two data rows, built in the
' shared _rowBuffer. In any other export mode it writes two short AppendFormattedNumber lines. It
' ends with a keep-together layout call, and it takes table settings from _lookTypes(0) and row
' values from _lookTypes(Look).
Imports ZENDEZO
Imports Reporting
Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonSM

    ''' <summary>
    ''' Holds one table row at a time. Cells go in indices 1 to 6 and are passed to AppendValues,
    ''' and each row starts from a fresh ReDim, so unset cells are Nothing.
    ''' </summary>
    Private _rowBuffer As Object()

    ''' <summary>
    ''' Returns an empty string whenever Low is not greater than Up; only when Low &gt; Up is x
    ''' formatted with the format w. None of the ByRef arguments is assigned.
    ''' </summary>
    Private Function FormatISMLookupDisplay(ByRef Low As Integer, ByRef Up As Integer, ByRef x As Double, ByRef w As String) As String
        Dim Temp As String
        If (Low <= Up) Then
            Temp = ""
            Return Temp
        End If
        ' An x of exactly -1.7E+308 skips formatting and returns Temp as it stands at this point.
        If (x = CType(-1.7E+308, Double)) Then
            Return Temp
        End If

        Temp = ListSamples.FormatNumberValue(x, w)

        Return Temp
    End Function

    ''' <summary>
    ''' Look picks the _lookTypes entry for the row values. rCnt is reset and then counts data rows
    ''' written: 2 for designs 2, 3, 5 and 6 in export mode 0, 1 for other designs in that mode, and
    ''' 0 in other export modes.
    ''' </summary>
    Private Sub WriteStageRow(ByVal Look As Integer, ByRef rCnt As Integer)
        Dim Temp As String = ""

        Dim TempCnt As Integer = 0

        ' Nothing is written for any other look, and rCnt is then left as passed in.
        If Look = _lookTypes(0).NumStagesFinal Then
            rCnt = 0
            Dim headerWritten As Integer = 0

            ' Both values are zero here, so the title and header block run on every call that
            ' reaches this point.
            If rCnt = 0 Or headerWritten = 0 Then
                headerWritten = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & Look.ToString & StringTable.ReadString(37224), 0, _heReport)

                If _exportMode = 0 Then
                    ' A PValueLowerOrUpper of 0 picks one label and any other value picks the
                    ' other; the label is appended to the last cell of the second header row.
                    If (_lookTypes(Look).PValueLowerOrUpper = 0) Then
                        Temp = StringTable.ReadString(85551)
                    Else
                        Temp = StringTable.ReadString(85614)
                    End If

                    ' Each Invoke call writes one header row of six text cells into _heReport,
                    ' with each cell followed by a 0.
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, _heReport)

                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0,
               "", 0,
               "", 0, StringTable.ReadString(1125693) & Temp, 0, _heReport)

                    AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0,
                    StringTable.ReadString(1125706) & _stageLabel & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0,
                   StringTable.ReadString(905604), 0, _heReport)

                    ' The AlternativeHypo setting of entry 0 changes only the second cell of the
                    ' column-label row.
                    Select Case _lookTypes(0).AlternativeHypo
                        Case Is = 1
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1128872), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _heReport)
                        Case Else
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1128909), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, _heReport)
                    End Select

                Else
                    ' In a non-zero export mode only these two lines are written, and no data rows
                    ' follow.
                    AutoReportModule.AppendFormattedNumber("", 0, _heReport, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, _heReport, 3)
                End If
            End If

            If _exportMode = 0 Then
                ' ReDim without Preserve clears all eleven slots, so a skipped cell stays Nothing
                ' rather than holding an earlier row's text.
                ReDim _rowBuffer(10)
                TempCnt = 0

                ' Designs 2, 3, 5, 6, 7, 8 and 9 add a suffix to the look label; other designs
                ' show the bare look number.
                Select Case _lookTypes(0).GSDesign
                    Case Is = 2, 3, 5, 6, 7, 8, 9
                        TempCnt = TempCnt + 1
                        _rowBuffer(TempCnt) = Look.ToString & StringTable.ReadString(195739)
                    Case Else
                        TempCnt = TempCnt + 1
                        _rowBuffer(TempCnt) = Look.ToString

                End Select

                ' The shown difference adds NIM when AlternativeHypo is 1 and subtracts it
                ' otherwise. For example, Diff 0.30 and NIM 0.10 give 0.40 or 0.20.
                Select Case _lookTypes(0).AlternativeHypo
                    Case Is = 1
                        TempCnt = TempCnt + 1
                        ' Each value cell is filled only when M1.N is positive; with N of 0 the
                        ' row keeps just its label.
                        If _lookTypes(Look).M1.N > 0 Then _rowBuffer(TempCnt) = ListSamples.FormatNumberValue(_lookTypes(Look).Diff + _lookTypes(0).NIM, _numberFormat)
                    Case Else
                        TempCnt = TempCnt + 1
                        If _lookTypes(Look).M1.N > 0 Then _rowBuffer(TempCnt) = ListSamples.FormatNumberValue(_lookTypes(Look).Diff - _lookTypes(0).NIM, _numberFormat)

                End Select
                TempCnt = TempCnt + 1
                If _lookTypes(Look).M1.N > 0 Then _rowBuffer(TempCnt) = ListSamples.FormatNumberValue(_lookTypes(Look).DeltaCI(1), _numberFormat)
                TempCnt = TempCnt + 1
                If _lookTypes(Look).M1.N > 0 Then _rowBuffer(TempCnt) = ListSamples.FormatNumberValue(_lookTypes(Look).DeltaCI(2), _numberFormat)
                TempCnt = TempCnt + 1
                If _lookTypes(Look).M1.N > 0 Then _rowBuffer(TempCnt) = ListSamples.FormatNumberValue(_lookTypes(Look).Delta0, _numberFormat)
                TempCnt = TempCnt + 1
                ' CILevelB is scaled to a percent, so 0.95 becomes 95 before _percentFormat and
                ' the suffix string are applied.
                If _lookTypes(Look).M1.N > 0 Then _rowBuffer(TempCnt) = ListSamples.FormatNumberValue(_lookTypes(Look).CILevelB * 100, _percentFormat) & StringTable.ReadString(29421)

                rCnt = rCnt + 1
                ' Only slots 1 to 6 are passed; slot 0 and slots 7 to 10 are never filled.
                AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _heReport, "", 0)

                ' Designs 2, 3, 5 and 6 get a second row built the same way from DeltaCI2, Delta02
                ' and CILevelB2, followed by two footer lines. Designs 7, 8 and 9 get one fixed
                ' footer, and other designs get none.
                Select Case _lookTypes(0).GSDesign
                    Case Is = 2, 3, 5, 6
                        ReDim _rowBuffer(10)
                        TempCnt = 0

                        TempCnt = TempCnt + 1
                        _rowBuffer(TempCnt) = Look.ToString & StringTable.ReadString(976413)

                        Select Case _lookTypes(0).AlternativeHypo
                            Case Is = 1
                                TempCnt = TempCnt + 1
                                If _lookTypes(Look).M1.N > 0 Then _rowBuffer(TempCnt) = ListSamples.FormatNumberValue(_lookTypes(Look).Diff + _lookTypes(0).NIM, _numberFormat)
                            Case Else
                                TempCnt = TempCnt + 1
                                If _lookTypes(Look).M1.N > 0 Then _rowBuffer(TempCnt) = ListSamples.FormatNumberValue(_lookTypes(Look).Diff - _lookTypes(0).NIM, _numberFormat)

                        End Select

                        TempCnt = TempCnt + 1
                        If _lookTypes(Look).M1.N > 0 Then _rowBuffer(TempCnt) = ListSamples.FormatNumberValue(_lookTypes(Look).DeltaCI2(1), _numberFormat)
                        TempCnt = TempCnt + 1
                        If _lookTypes(Look).M1.N > 0 Then _rowBuffer(TempCnt) = ListSamples.FormatNumberValue(_lookTypes(Look).DeltaCI2(2), _numberFormat)
                        TempCnt = TempCnt + 1
                        If _lookTypes(Look).M1.N > 0 Then _rowBuffer(TempCnt) = ListSamples.FormatNumberValue(_lookTypes(Look).Delta02, _numberFormat)
                        TempCnt = TempCnt + 1
                        If _lookTypes(Look).M1.N > 0 Then _rowBuffer(TempCnt) = ListSamples.FormatNumberValue(_lookTypes(Look).CILevelB2 * 100, _percentFormat) & StringTable.ReadString(29421)

                        ' rCnt reaches 2 here, because the first data row already counted 1.
                        rCnt = rCnt + 1
                        AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _heReport, "", 0)
                        AutoReportModule.AddFooterText(_lookTypes(Look).DeltaOneStar, 0, _heReport, 0)
                        AutoReportModule.AddFooterText(_lookTypes(Look).DeltaTwoStar, 0, _heReport, 0)

                    Case Is = 7, 8, 9
                        AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, _heReport, 0)

                End Select
            End If

            ' The layout call runs in both export modes, after all rows and footers have been
            ' written to _heReport.
            AutoReportModule.ApplyKeepTogetherLayout(_heReport, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

    End Sub
End Class
End Namespace
