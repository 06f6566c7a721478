' Writes the boundary table for the last look into the report at Cursor: a title, header rows, one
' or two data rows, footers, then a keep-together layout. WriteLookRow acts only when k equals
' Looks(0).NumStagesFinal. It reads class state shared with the rest of the class (Looks,
' ReportMode, RowValues, DiffFormat, LevelFormat, Cursor) and reports back through iStart how many
' data rows it wrote. FormatCell converts one number into cell text, or gives no number while
' iStart has not passed iStop.
#Region "Imports"
Imports Reporting
#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZSM

#Region "Variables"

#End Region

#Region "Boundary Forecast Table"

    ''' <summary>
    ''' Returns "" while iStart &lt;= iStop (iStart=2, iStop=3 gives ""). When dZ is exactly
    ''' -1.7E+308 no assignment is made, so the result is Nothing rather than text. Otherwise dZ is
    ''' formatted with strZPrecision.
    ''' </summary>
    Private Function FormatCell(ByRef iStart As Integer, _
                                ByRef iStop As Integer, _
                                ByRef dZ As Double, _
                                ByRef strZPrecision As String) As String
        If (iStart <= iStop) Then
            FormatCell = ""
        ElseIf (dZ = -1.7E+308) Then
        Else
            FormatCell = ListSamples.FormatNumberValue(dZ, strZPrecision)
        End If

    End Function

    ''' <summary>
    ''' iStart is ByRef: it is reset to 0 and then counts the data rows written, so the caller
    ''' learns how many rows this look produced.
    ''' </summary>
    Private Sub WriteLookRow(ByVal k As Integer, _
                             ByRef iStart As Integer)

        ' Every other value of k leaves the report and iStart untouched.
        If k = Looks(0).NumStagesFinal Then
            iStart = 0
            Dim iIKExtra As Integer = 0
            ' iStart was just set to 0, so this condition holds and the title and header block are
            ' written on every call that reaches here.
            If iStart = 0 Or iIKExtra = 0 Then
                iIKExtra = 1
                ' The title embeds the look number k between two table strings.
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & k.ToString & StringTable.ReadString(37224), 0, Cursor)


                ' In mode 0 a multi-row column header is written. In any other mode, only two
                ' short lines are written and, further down, no data rows.
                If ReportMode = 0 Then
                    Dim strSign As String

                    ' Looks(k).PValueLowerOrUpper chooses which of the two table strings is
                    ' appended to the third header row.
                    If Looks(k).PValueLowerOrUpper = 0 Then
                        strSign = StringTable.ReadString(85551)
                    Else
                        strSign = StringTable.ReadString(85614)
                    End If

                    ' Each Invoke writes one header row of six cells, each text paired with 0.
                    ' This first row fills only the last cell.
                    Call AutoReportModule.Invoke("", 0, _
                                                 "", 0, _
                                                 "", 0, _
                                                 "", 0, _
                                                 "", 0, _
                                                 StringTable.ReadString(954416), 0, Cursor)

                    Call AutoReportModule.Invoke("", 0, _
                                                 StringTable.ReadString(830486), 0, _
                                                 StringTable.ReadString(1125574), 0, _
                                                 "", 0, _
                                                 "", 0, _
                                                 StringTable.ReadString(1125693) & strSign, 0, Cursor)


                    Call AutoReportModule.Invoke("", 0, _
                                                 StringTable.ReadString(834020), 0, _
                                                 StringTable.ReadString(1125706) & StudyTitle & StringTable.ReadString(1125737), 0, _
                                                 "", 0, _
                                                 StringTable.ReadString(1125768), 0, _
                                                 StringTable.ReadString(905604), 0, Cursor)

                    ' Both branches write the same row except for the second cell, whose text
                    ' depends on whether AlternativeHypo is 1.
                    Select Case Looks(0).AlternativeHypo
                        Case 1
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, _
                                        StringTable.ReadString(1126903), 0, _
                                        StringTable.ReadString(85551), 0, _
                                        StringTable.ReadString(85614), 0, _
                                        StringTable.ReadString(1125777), 0, _
                                        StringTable.ReadString(1125794), 0, Cursor)

                        Case Else
                            Call AutoReportModule.Invoke(StringTable.ReadString(193426), 0, _
                                        StringTable.ReadString(1126932), 0, _
                                        StringTable.ReadString(85551), 0, _
                                        StringTable.ReadString(85614), 0, _
                                        StringTable.ReadString(1125777), 0, _
                                        StringTable.ReadString(1125794), 0, Cursor)

                    End Select



                Else
                    ' The last argument, 3, is passed the same way to both lines of this shorter
                    ' header.
                    Call AutoReportModule.AppendFormattedNumber("", 0, Cursor, 3)
                    Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, Cursor, 3)
                End If



            End If

            ' Data rows and footers are written only in mode 0, but the layout call at the end
            ' runs in every mode.
            If ReportMode = 0 Then

                ' ReDim discards the previous contents, so any cell skipped by the .M1.N guards
                ' below stays Nothing instead of showing a stale value. Only indices 1 to 6 are
                ' filled.
                ReDim RowValues(10)

                Dim iI As Integer = 0
                With Looks(k)

                    ' Designs 2, 3, 5, 6, 7, 8 and 9 add a suffix to the row label. Every other
                    ' design shows just k.
                    Select Case Looks(0).GSDesign

                        Case 2, 3, 5, 6, 7, 8, 9

                            iI += 1
                            RowValues(iI) = k.ToString & StringTable.ReadString(195739)
                        Case Else

                            iI += 1
                            RowValues(iI) = k.ToString
                    End Select

                    ' NIM shifts Diff up when AlternativeHypo is 1 and down otherwise. With
                    ' Diff=0.5 and NIM=0.2 the cell shows 0.7 or 0.3.
                    Select Case Looks(0).AlternativeHypo

                        Case 1

                            iI += 1
                            ' Each value cell is filled only when .M1.N is positive. Otherwise the
                            ' row keeps just its label.
                            If .M1.N > 0 Then
                                RowValues(iI) = ListSamples.FormatNumberValue(.Diff + Looks(0).NIM, _
                                                    DiffFormat)
                            End If

                        Case Else

                            iI += 1
                            If .M1.N > 0 Then
                                RowValues(iI) = ListSamples.FormatNumberValue(.Diff - Looks(0).NIM, _
                                                    DiffFormat)
                            End If


                    End Select

                    iI += 1
                    If .M1.N > 0 Then
                        ' Cells 3 and 4 hold the two elements of DeltaCI, and cell 5 holds Delta0,
                        ' all in DiffFormat.
                        RowValues(iI) = ListSamples.FormatNumberValue(.DeltaCI(1), _
                                                    DiffFormat)
                    End If
                    iI += 1
                    If .M1.N > 0 Then
                        RowValues(iI) = ListSamples.FormatNumberValue(.DeltaCI(2), _
                                                    DiffFormat)
                    End If
                    iI += 1
                    If .M1.N > 0 Then
                        RowValues(iI) = ListSamples.FormatNumberValue(.Delta0, _
                                                    DiffFormat)
                    End If
                    iI += 1
                    If .M1.N > 0 Then
                        ' CILevelB is scaled by 100 and a fixed string is appended. A stored 0.95
                        ' is shown as 95 under LevelFormat.
                        RowValues(iI) = ListSamples.FormatNumberValue(.CILevelB * 100, _
                                                    LevelFormat) & StringTable.ReadString(29421)
                    End If

                End With

                ' Counts the row just built. With ReportMode 0 the caller ends up with 1, or 2 for
                ' designs that get the second row.
                iStart += 1

                ' Writes cells 1 to 6 in column order. Index 0 of RowValues is never used.
                Call AutoReportModule.AppendValues(RowValues(1), 0, _
                        RowValues(2), 0, _
                        RowValues(3), 0, _
                        RowValues(4), 0, _
                        RowValues(5), 0, _
                        RowValues(6), 0, Cursor, "", 0)

                ' Designs 2, 3, 5 and 6 get a second row built the same way from the "2" fields,
                ' with its own label suffix.
                Select Case Looks(0).GSDesign
                    Case 2, 3, 5, 6
                        ReDim RowValues(10)

                        iI = 0
                        With Looks(k)

                            iI += 1
                            ' The label reuses k with a different suffix, so the two rows of one
                            ' look are told apart.
                            RowValues(iI) = k.ToString & StringTable.ReadString(976413)

                            Select Case Looks(0).AlternativeHypo

                                Case 1

                                    iI += 1
                                    If .M1.N > 0 Then
                                        RowValues(iI) = ListSamples.FormatNumberValue(.Diff + Looks(0).NIM, _
                                                                DiffFormat)
                                    End If

                                Case Else

                                    iI += 1
                                    If .M1.N > 0 Then
                                        RowValues(iI) = ListSamples.FormatNumberValue(.Diff - Looks(0).NIM, _
                                                                DiffFormat)
                                    End If


                            End Select

                            ' DeltaCI2, Delta02 and CILevelB2 take the places of DeltaCI, Delta0
                            ' and CILevelB. The Diff and NIM cell is computed exactly as in the
                            ' first row.
                            iI += 1
                            If .M1.N > 0 Then
                                RowValues(iI) = ListSamples.FormatNumberValue(.DeltaCI2(1), _
                                                            DiffFormat)
                            End If
                            iI += 1
                            If .M1.N > 0 Then
                                RowValues(iI) = ListSamples.FormatNumberValue(.DeltaCI2(2), _
                                                            DiffFormat)
                            End If
                            iI += 1
                            If .M1.N > 0 Then
                                RowValues(iI) = ListSamples.FormatNumberValue(.Delta02, _
                                                            DiffFormat)
                            End If
                            iI += 1
                            If .M1.N > 0 Then
                                RowValues(iI) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _
                                                            LevelFormat) & StringTable.ReadString(29421)
                            End If

                        End With

                        iStart += 1


                        Call AutoReportModule.AppendValues(RowValues(1), 0, _
                                                RowValues(2), 0, _
                                                RowValues(3), 0, _
                                                RowValues(4), 0, _
                                                RowValues(5), 0, _
                                                RowValues(6), 0, Cursor, "", 0)

                        ' The two footer texts are taken as stored on Looks(k), not from the
                        ' string table.
                        Call AutoReportModule.AddFooterText(Looks(k).DeltaOneStar, _
                                               0, Cursor, 0)
                        Call AutoReportModule.AddFooterText(Looks(k).DeltaTwoStar, _
                                           0, Cursor, 0)
                    ' Designs 7, 8 and 9 keep the single row and get one fixed footer. Any design
                    ' not listed gets no footer.
                    Case 7, 8, 9

                        Call AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, Cursor, 0)
                End Select

            End If

            ' Keeps the title, header and rows as one centred block. It runs whenever k is the
            ' final look, whatever the ReportMode.
            Call AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Center, True, "", "", _
                                                          AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                                                          1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

    End Sub

#End Region

End Class
End Namespace
