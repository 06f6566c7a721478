' Writes the report block for the final stage only: a title, header rows, one or two rows of stage
' results, and footnotes, all sent through AutoReportModule to Header. Design-wide settings are
' read from Looks(0) (NumStagesFinal, GSDesign, AlternativeHypo, NIM), while the stage's results
' come from Looks(j). Each row is built in the shared _rowValues buffer before it is appended, and
' JJ counts the data rows written. The block always ends with a keep-together layout call on
' Header.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class GSOneSurvNI

        ''' <summary>
        ''' Returns an empty string when Numb is at most Ndr. Otherwise it formats x with fm, unless
        ''' x equals -1.7E+308; then neither branch assigns, so the String default comes back. None
        ''' of the ByRef arguments are changed here.
        ''' </summary>
        Private Function FormatOptionalValue(ByRef Numb As Integer, ByRef Ndr As Integer, ByRef x As Double, ByRef fm As String) As String
            If Numb <= Ndr Then
                FormatOptionalValue = ""
            ElseIf x <> -1.7E+308 Then
                FormatOptionalValue = ListSamples.FormatNumberValue(x, fm)
            End If
        End Function

        Private Sub WriteStageReport2(ByVal j As Integer, ByRef JJ As Integer)
            Dim k, L As Integer
            Dim oneTStr As String
            ' Only j equal to the final stage count writes anything; for any other j the method
            ' returns with JJ untouched.
            If j <> Looks(0).NumStagesFinal Then Exit Sub
            JJ = 0
            k = 0
            ' JJ and k were both just set to zero, so this title block runs on every call that
            ' gets past the stage check.
            If JJ = 0 Or k = 0 Then
                k = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & j.ToString & StringTable.ReadString(37224), 0, Header)
                ' A _stageFlag of 0 gives the four-row column header. Any other value writes a
                ' blank line and one text line instead, and it also skips all the data rows below.
                If _stageFlag = 0 Then
                    ' The string picked by stage j's PValueLowerOrUpper is appended to the last
                    ' cell of the second header row.
                    If Looks(j).PValueLowerOrUpper = 0 Then
                        oneTStr = StringTable.ReadString(85551)
                    Else
                        oneTStr = StringTable.ReadString(85614)
                    End If
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, Header)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & oneTStr, 0, Header)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & _nameText & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, Header)
                    ' The two header variants differ only in the second cell, which matches the
                    ' Diff - NIM or Diff + NIM choice in the data rows.
                    If Looks(0).AlternativeHypo = 1 Then
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1133957), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, Header)
                    Else
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1133982), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, Header)
                    End If
                Else
                    AutoReportModule.AppendFormattedNumber("", 0, Header, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, Header, 3)
                End If
            End If
            If _stageFlag = 0 Then
                ' ReDim resets the buffer to indices 0 through 10 with every entry empty. Index 0
                ' is never used and cells 1 to 6 are filled. When M1.N is 0 the value cells stay
                ' empty, so the row prints only the stage label.
                ReDim _rowValues(10)
                L = 0
                ' Design codes 2, 3, 5, 6, 7, 8 and 9 add a suffix string to the stage label; all
                ' other codes show the bare stage number.
                Select Case Looks(0).GSDesign
                    Case 2, 3, 5, 6, 7, 8, 9
                        L = L + 1
                        _rowValues(L) = j.ToString & StringTable.ReadString(195739)
                    Case Else
                        L = L + 1
                        _rowValues(L) = j.ToString
                End Select
                ' For example, Diff 2.5 with NIM 1 gives 1.5 when AlternativeHypo is 1, and 3.5
                ' otherwise.
                If Looks(0).AlternativeHypo = 1 Then
                    L = L + 1
                    If Looks(j).M1.N > 0 Then _rowValues(L) = ListSamples.FormatNumberValue(Looks(j).Diff - Looks(0).NIM, _formatText)
                Else
                    L = L + 1
                    If Looks(j).M1.N > 0 Then _rowValues(L) = ListSamples.FormatNumberValue(Looks(j).Diff + Looks(0).NIM, _formatText)
                End If
                L = L + 1
                If Looks(j).M1.N > 0 Then _rowValues(L) = ListSamples.FormatNumberValue(Looks(j).DeltaCI(1), _formatText)
                L = L + 1
                If Looks(j).M1.N > 0 Then _rowValues(L) = ListSamples.FormatNumberValue(Looks(j).DeltaCI(2), _formatText)
                L = L + 1
                If Looks(j).M1.N > 0 Then _rowValues(L) = ListSamples.FormatNumberValue(Looks(j).Delta0, _formatText)
                L = L + 1
                ' CILevelB is scaled by 100 before formatting, so 0.95 becomes 95 in
                ' _percentFormat, followed by a suffix string.
                If Looks(j).M1.N > 0 Then _rowValues(L) = ListSamples.FormatNumberValue(Looks(j).CILevelB * 100, _percentFormat) & StringTable.ReadString(29421)
                JJ = JJ + 1
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, Header, "", 0)
                ' Designs 2, 3, 5 and 6 add a second row built from the DeltaCI2, Delta02 and
                ' CILevelB2 fields, plus two footnotes taken from stage j. Designs 7, 8 and 9 add
                ' one fixed footnote. Other designs add nothing more.
                Select Case Looks(0).GSDesign
                    Case 2, 3, 5, 6
                        ReDim _rowValues(10)
                        L = 0
                        With Looks(j)
                            L = L + 1
                            _rowValues(L) = j.ToString & StringTable.ReadString(976413)
                            If Looks(0).AlternativeHypo = 1 Then
                                L = L + 1
                                If .M1.N > 0 Then _rowValues(L) = ListSamples.FormatNumberValue(.Diff - Looks(0).NIM, _formatText)
                            Else
                                L = L + 1
                                If .M1.N > 0 Then _rowValues(L) = ListSamples.FormatNumberValue(.Diff + Looks(0).NIM, _formatText)
                            End If
                            L = L + 1
                            If .M1.N > 0 Then _rowValues(L) = ListSamples.FormatNumberValue(.DeltaCI2(1), _formatText)
                            L = L + 1
                            If .M1.N > 0 Then _rowValues(L) = ListSamples.FormatNumberValue(.DeltaCI2(2), _formatText)
                            L = L + 1
                            If .M1.N > 0 Then _rowValues(L) = ListSamples.FormatNumberValue(.Delta02, _formatText)
                            L = L + 1
                            If .M1.N > 0 Then _rowValues(L) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _percentFormat) & StringTable.ReadString(29421)
                            JJ = JJ + 1
                            AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), 0, _rowValues(5), 0, _rowValues(6), 0, Header, "", 0)
                        End With
                        ' These footnote texts come from stage j itself rather than from the
                        ' string table.
                        AutoReportModule.AddFooterText(Looks(j).DeltaOneStar, 0, Header, 0)
                        AutoReportModule.AddFooterText(Looks(j).DeltaTwoStar, 0, Header, 0)
                    Case 7, 8, 9
                        AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, Header, 0)
                End Select
            End If
            ' This runs for both _stageFlag branches, so a block with only headings still gets the
            ' same layout settings.
            AutoReportModule.ApplyKeepTogetherLayout(Header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
        End Sub
    End Class
End Namespace
