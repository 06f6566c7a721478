' Writes the closing summary block of a group-sequential report, but only when the stage being
' written is the final stage recorded in _looks(0).NumStagesFinal. FormatCell blanks cells in
' header rows and formats any value that is not the -1.7E+308 sentinel. WriteStageRow writes a
' title and header rows to the shared Buffer, then, when _mode is 0, one or two data rows taken
' from _looks(NumRowsTotal). The GSDesign in _looks(0) decides the first-column suffix, whether a
' second row is written and which footers follow. The block ends with a keep-together layout call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp

    '=================================================
    Private Function FormatCell(ByRef RowNum As Integer, ByRef DataCols As Integer, ByRef xVal As Double, _
                                ByRef ArrayFormats As String) As String
        ' Rows up to DataCols count as header rows and get an empty cell. For example, with
        ' DataCols = 2, RowNum 1 and 2 give "" and RowNum 3 is formatted.
        If RowNum <= DataCols Then
            FormatCell = ""
        ElseIf xVal <> -1.7E+308 Then
            FormatCell = ListSamples.FormatNumberValue(xVal, ArrayFormats)
        End If

    End Function

    ''' <summary>
    ''' RowNum is ByRef: it is reset here and counts the data rows written, so the caller sees 0, 1
    ''' or 2 afterwards.
    ''' </summary>
    Private Sub WriteStageRow(ByVal NumRowsTotal As Integer, ByRef RowNum As Integer)
        'Reports with extra row after last summary
        If NumRowsTotal = _looks(0).NumStagesFinal Then
            RowNum = 0
            Dim j As Integer = 0
            ' Both values were set just above, so the title and headers are written every time the
            ' final-stage guard passes.
            If (RowNum = 0) Or (j = 0) Then
                j = 1
                ' The title places the stage number between two string-table texts.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & NumRowsTotal.ToString & StringTable.ReadString(37224), 0, Buffer)
                If _mode = 0 Then
                    Dim Buff2 As String
                    ' A PValueLowerOrUpper of 0 selects the first wording and any other value
                    ' selects the second. The choice is appended to the last cell of the second
                    ' header row.
                    If _looks(NumRowsTotal).PValueLowerOrUpper = 0 Then
                        Buff2 = StringTable.ReadString(85551)
                    Else
                        Buff2 = StringTable.ReadString(85614)
                    End If
                    ' Each Invoke writes one header row as six text/width pairs, all widths 0.
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, Buffer)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & Buff2, 0, Buffer)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & _label & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, Buffer)
                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1129277), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, Buffer)
                Else
                    ' Outside mode 0, the block has only these two lines and no data rows.
                    AutoReportModule.AppendFormattedNumber("", 0, Buffer, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, Buffer, 3)
                End If
            End If

            If _mode = 0 Then
                ' ReDim discards the previous contents, so a cell skipped below stays Nothing and
                ' prints empty.
                ReDim Cells(10)
                Dim Col As Integer = 0
                With _looks(NumRowsTotal)
                    ' For designs 2, 3, 5, 6, 7, 8 and 9, a suffix is added to the stage number in
                    ' the first column. Other designs show the bare number.
                    Select Case _looks(0).GSDesign
                        Case 2, 3, 5, 6, 7, 8, 9
                            Col += 1
                            Cells(Col) = NumRowsTotal.ToString & StringTable.ReadString(195739)
                        Case Else
                            Col += 1
                            Cells(Col) = NumRowsTotal.ToString
                    End Select
                    Col += 1
                    ' Columns 2 to 6 are filled only when .M1.N is above zero. Otherwise only the
                    ' stage label appears.
                    If .M1.N > 0 Then
                        Cells(Col) = ListSamples.FormatNumberValue(.Diff, Sig2KFormat)
                    End If
                    Col += 1
                    If .M1.N > 0 Then
                        Cells(Col) = ListSamples.FormatNumberValue(.DeltaCI(1), Sig2KFormat)
                    End If
                    Col += 1
                    If .M1.N > 0 Then
                        Cells(Col) = ListSamples.FormatNumberValue(.DeltaCI(2), Sig2KFormat)
                    End If
                    Col += 1
                    If .M1.N > 0 Then
                        Cells(Col) = ListSamples.FormatNumberValue(.Delta0, Sig2KFormat)
                    End If
                    Col += 1
                    If .M1.N > 0 Then
                        ' The level is stored as a fraction: a CILevelB of 0.95 becomes 95 in
                        ' _percentFormat, followed by a suffix.
                        Cells(Col) = ListSamples.FormatNumberValue(.CILevelB * 100, _percentFormat) & StringTable.ReadString(29421)
                    End If
                End With
                RowNum += 1
                ' Only Cells(1) to Cells(6) are written; the other slots of the array are not
                ' used.
                AutoReportModule.AppendValues(Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Cells(6), 0, Buffer, "", 0)

                ' Designs 2, 3, 5 and 6 add a second row built from the DeltaCI2, Delta02 and
                ' CILevelB2 values, plus two footers.
                Select Case _looks(0).GSDesign
                    Case 2, 3, 5, 6
                        ReDim Cells(10)
                        Col = 0
                        With _looks(NumRowsTotal)
                            Col += 1
                            Cells(Col) = NumRowsTotal.ToString & StringTable.ReadString(976413)
                            Col += 1
                            If .M1.N > 0 Then
                                Cells(Col) = ListSamples.FormatNumberValue(.Diff, Sig2KFormat)
                            End If
                            Col += 1
                            If .M1.N > 0 Then
                                Cells(Col) = ListSamples.FormatNumberValue(.DeltaCI2(1), Sig2KFormat)
                            End If
                            Col += 1
                            If .M1.N > 0 Then
                                Cells(Col) = ListSamples.FormatNumberValue(.DeltaCI2(2), Sig2KFormat)
                            End If
                            Col += 1
                            If .M1.N > 0 Then
                                Cells(Col) = ListSamples.FormatNumberValue(.Delta02, Sig2KFormat)
                            End If
                            Col += 1
                            If .M1.N > 0 Then
                                Cells(Col) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _percentFormat) & StringTable.ReadString(29421)
                            End If
                        End With
                        RowNum += 1
                        AutoReportModule.AppendValues(Cells(1), 0, Cells(2), 0, Cells(3), 0, Cells(4), 0, Cells(5), 0, Cells(6), 0, Buffer, "", 0)
                        ' The two footer texts come from the stage's own DeltaOneStar and
                        ' DeltaTwoStar fields.
                        AutoReportModule.AddFooterText(_looks(NumRowsTotal).DeltaOneStar, 0, Buffer, 0)
                        AutoReportModule.AddFooterText(_looks(NumRowsTotal).DeltaTwoStar, 0, Buffer, 0)
                    ' Designs 7, 8 and 9 get a single fixed footer and no second row.
                    Case 7, 8, 9
                        AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, Buffer, 0)
                End Select
            End If

            ' This runs in both modes, so the title, headers and rows are laid out as one block.
            AutoReportModule.ApplyKeepTogetherLayout(Buffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

    End Sub

End Class

End Namespace
