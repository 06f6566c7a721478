' Writes the final-stage result block of a group sequential Poisson non-inferiority analysis into
' the shared report object. WriteStage acts only when handed the last stage, and it emits a title,
' header rows, one or two result rows, footnotes and a keep-together layout, in that order.
' Design-wide settings (design code, hypothesis direction, margin, stage count) are read from the
' look at index 0. Stage values are read from the look being written. Each result row is built in
' the shared row buffer field, which is re-dimensioned before each row and then passed to
' AppendValues.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOnePoissonNI

#Region "Class Level Declarations"

#End Region 'Class Level Declarations


#Region "Friends Sub"
    ''' <summary>
    ''' Returns an empty string for stages at or before LastStage. Later stages get the formatted
    ''' value unless it equals the -1.7E+308 sentinel, in which case no assignment is made and the
    ''' String result stays Nothing. No ByRef argument is modified.
    ''' </summary>
    Private Function FormatStageValue(ByRef Stage As Integer, ByRef LastStage As Integer, ByRef Value As Double, ByRef NumberFormat As String) As String
        If Stage <= LastStage Then
            FormatStageValue = ""
        ElseIf Value <> -1.7E+308 Then
            FormatStageValue = ListSamples.FormatNumberValue(Value, NumberFormat)
        End If
    End Function

    ''' <summary>
    ''' RowCounter is passed by reference and is reset here, so it ends at 1 or 2 for detail level 0
    ''' and at 0 otherwise.
    ''' </summary>
    Private Sub WriteStage(ByVal LookAtStage3Iterator As Integer, ByRef RowCounter As Integer)
        ' Every call for an earlier stage writes nothing at all, including the layout call at the
        ' end.
        If LookAtStage3Iterator = Me._looks(0).NumStagesFinal Then
            RowCounter = 0
            Dim Skip As Integer = 0
            ' RowCounter has just been set to 0, so this test is always true and the title and
            ' headers are written on every call that passes the stage check.
            If RowCounter = 0 Or Skip = 0 Then
                Skip = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) + LookAtStage3Iterator.ToString + StringTable.ReadString(37224), 0, Me._report)
                If Me.DetailLevel = 0 Then
                    Dim tempdecis As String
                    ' The decision wording depends on the stage's own look, while the column
                    ' heading choice below depends on the look at index 0.
                    If Me._looks(LookAtStage3Iterator).PValueLowerOrUpper = 0 Then
                        tempdecis = StringTable.ReadString(85551)
                    Else
                        tempdecis = StringTable.ReadString(85614)
                    End If
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, _
                                  StringTable.ReadString(954416), 0, Me._report)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) + tempdecis, 0, Me._report)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) + Me._studyName + StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, Me._report)
                    If Me._looks(0).AlternativeHypo = 1 Then
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1128600), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, _
                                      StringTable.ReadString(1125794), 0, Me._report)
                    Else
                        AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1128639), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, _
                                      StringTable.ReadString(1125794), 0, Me._report)
                    End If
                Else
                    ' Any nonzero detail level gets only these two lines in place of the header
                    ' table and writes no data rows.
                    AutoReportModule.AppendFormattedNumber("", 0, Me._report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, Me._report, 3)
                End If
            End If
            If Me.DetailLevel = 0 Then
                ' ReDim gives indices 0 to 10 and clears the old contents. Only slots 1 to 6 are
                ' filled and sent, so slot 0 is never used, and any cell skipped because M1.N is
                ' not positive stays Nothing.
                ReDim Me._rowBuffer(10)
                Dim TempArrayIterator As Integer = 0
                With Me._looks(LookAtStage3Iterator)
                    Select Case Me._looks(0).GSDesign '(0) needed
                        ' For these designs the stage label gets a suffix. Designs 2, 3, 5 and 6
                        ' also get a second row further down.
                        Case 2, 3, 5, 6, 7, 8, 9
                            TempArrayIterator = TempArrayIterator + 1
                            Me._rowBuffer(TempArrayIterator) = LookAtStage3Iterator.ToString + StringTable.ReadString(195739)
                        Case Else
                            TempArrayIterator = TempArrayIterator + 1
                            Me._rowBuffer(TempArrayIterator) = LookAtStage3Iterator.ToString
                    End Select
                    ' The displayed difference is shifted by the margin in the direction of the
                    ' hypothesis. With Diff 0.5 and NIM 0.2, hypothesis 1 shows 0.3 and any other
                    ' value shows 0.7.
                    If Me._looks(0).AlternativeHypo = 1 Then
                        TempArrayIterator = TempArrayIterator + 1
                        ' When the first sample has no observations, every value cell of the row
                        ' is left blank, but the column counter still advances so the cells stay
                        ' aligned.
                        If .M1.N > 0 Then
                            Me._rowBuffer(TempArrayIterator) = ListSamples.FormatNumberValue(.Diff - Me._looks(0).NIM, Me._numberFormat)
                        End If
                    Else
                        TempArrayIterator = TempArrayIterator + 1
                        If .M1.N > 0 Then
                            Me._rowBuffer(TempArrayIterator) = ListSamples.FormatNumberValue(.Diff + Me._looks(0).NIM, Me._numberFormat)
                        End If
                    End If
                    TempArrayIterator = TempArrayIterator + 1
                    If .M1.N > 0 Then _
                        Me._rowBuffer(TempArrayIterator) = ListSamples.FormatNumberValue(.DeltaCI(1), Me._numberFormat)
                    TempArrayIterator = TempArrayIterator + 1
                    If .M1.N > 0 Then _
                        Me._rowBuffer(TempArrayIterator) = ListSamples.FormatNumberValue(.DeltaCI(2), Me._numberFormat)
                    TempArrayIterator = TempArrayIterator + 1
                    If .M1.N > 0 Then _
                        Me._rowBuffer(TempArrayIterator) = ListSamples.FormatNumberValue(.Delta0, Me._numberFormat)
                    TempArrayIterator = TempArrayIterator + 1
                    ' The confidence level is stored as a fraction and shown as a percentage, so
                    ' 0.95 is formatted as 95 with the percent format and suffix text.
                    If .M1.N > 0 Then _
                        Me._rowBuffer(TempArrayIterator) = ListSamples.FormatNumberValue(.CILevelB * 100, Me._percentFormat) & StringTable.ReadString(29421)
                End With
                RowCounter = RowCounter + 1
                ' The six buffered cells go out as one table row, matching the six header columns
                ' written above.
                AutoReportModule.AppendValues(Me._rowBuffer(1), 0, Me._rowBuffer(2), 0, Me._rowBuffer(3), 0, Me._rowBuffer(4), 0, _
                              Me._rowBuffer(5), 0, Me._rowBuffer(6), 0, Me._report, "", 0)
                Select Case Me._looks(0).GSDesign
                    Case 2, 3, 5, 6
                        ' These designs add a second row from the second set of fields (DeltaCI2,
                        ' Delta02, CILevelB2). It uses the same margin shift and the same
                        ' blank-on-empty rule as the first row.
                        ReDim Me._rowBuffer(10)
                        TempArrayIterator = 0
                        With Me._looks(LookAtStage3Iterator)
                            TempArrayIterator = TempArrayIterator + 1
                            Me._rowBuffer(TempArrayIterator) = LookAtStage3Iterator.ToString + StringTable.ReadString(976413)
                            If Me._looks(0).AlternativeHypo = 1 Then
                                TempArrayIterator = TempArrayIterator + 1
                                If .M1.N > 0 Then
                                    Me._rowBuffer(TempArrayIterator) = ListSamples.FormatNumberValue(.Diff - Me._looks(0).NIM, Me._numberFormat)
                                End If
                            Else
                                TempArrayIterator = TempArrayIterator + 1
                                If .M1.N > 0 Then
                                    Me._rowBuffer(TempArrayIterator) = ListSamples.FormatNumberValue(.Diff + Me._looks(0).NIM, Me._numberFormat)
                                End If
                            End If
                            TempArrayIterator = TempArrayIterator + 1
                            If .M1.N > 0 Then _
                                Me._rowBuffer(TempArrayIterator) = ListSamples.FormatNumberValue(.DeltaCI2(1), Me._numberFormat)
                            TempArrayIterator = TempArrayIterator + 1
                            If .M1.N > 0 Then _
                                Me._rowBuffer(TempArrayIterator) = ListSamples.FormatNumberValue(.DeltaCI2(2), Me._numberFormat)
                            TempArrayIterator = TempArrayIterator + 1
                            If .M1.N > 0 Then _
                                Me._rowBuffer(TempArrayIterator) = ListSamples.FormatNumberValue(.Delta02, Me._numberFormat)
                            TempArrayIterator = TempArrayIterator + 1
                            If .M1.N > 0 Then _
                                Me._rowBuffer(TempArrayIterator) = ListSamples.FormatNumberValue(.CILevelB2 * 100, Me._percentFormat) & StringTable.ReadString(29421)
                        End With
                        RowCounter = RowCounter + 1
                        AutoReportModule.AppendValues(Me._rowBuffer(1), 0, Me._rowBuffer(2), 0, Me._rowBuffer(3), 0, Me._rowBuffer(4), 0, _
                                      Me._rowBuffer(5), 0, Me._rowBuffer(6), 0, Me._report, "", 0)
                        ' The two footnote texts come from the stage's look and are written after
                        ' both rows.
                        AutoReportModule.AddFooterText(Me._looks(LookAtStage3Iterator).DeltaOneStar, 0, Me._report, 0)
                        AutoReportModule.AddFooterText(Me._looks(LookAtStage3Iterator).DeltaTwoStar, 0, Me._report, 0)
                    ' Designs 7, 8 and 9 get one fixed footnote and no second row. All other
                    ' design codes get neither.
                    Case 7, 8, 9
                        AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, Me._report, 0)
                End Select
            End If
            ' The layout is applied for every detail level once the final-stage check has passed,
            ' so that the block just written is kept together.
            AutoReportModule.ApplyKeepTogetherLayout(Me._report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, _
                          1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub


#End Region 'Friends Sub

End Class
End Namespace
