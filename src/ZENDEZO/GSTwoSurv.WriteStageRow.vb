' Writes the boundary block for a group-sequential analysis into ReportBuffer. WriteStageRow
' produces output only when the stage it is given equals NumStagesFinal of _looks(0). It then
' writes a title and either a detailed column header or two plain header lines, depending on
' _hideDetails. In detailed mode it adds one data row built from the stage's entry in _looks, and
' for some design types a second row with an extra pair of footer texts. It ends with a
' keep-together layout call. The methods share the _looks array, RowValues, ReportBuffer and the
' ValueFormat and _ciFormat format strings. FormatValue is a separate helper that blanks values
' for rows at or before lastRow.
Imports Reporting
Imports ZENDEZO.Enums


Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoSurv


    ''' <summary>
    ''' Yields "" when row is not past lastRow, so with row 3 and lastRow 3 the result is blank.
    ''' Every argument is ByRef, but none is reassigned.
    ''' </summary>
    Private Function FormatValue(ByRef row As Integer, ByRef lastRow As Integer, ByRef value As Double, ByRef fmt As String) As String


        If row <= lastRow Then
            Return ""
        End If


        If value = -1.7E+308 Then

        Else
            ' Formatting is delegated to the same ListSamples routine that WriteStageRow uses for
            ' its cells.
            Return (ListSamples.FormatNumberValue(value, fmt))
        End If
    End Function

    ''' <summary>
    ''' rowCount is set to 0 and then raised once per data row written. The caller gets 0 when
    ''' details are hidden, 2 for designs 2, 3, 5 and 6, and 1 for the other designs.
    ''' </summary>
    Private Sub WriteStageRow(ByVal stage As Integer, ByRef rowCount As Integer)
        ' Any other stage leaves the report and rowCount untouched.
        If stage = _looks(0).NumStagesFinal Then
            rowCount = 0
            Dim firstTime As Integer
            firstTime = 0
            ' firstTime is set to 0 just above, so this block runs on every call that reaches it.
            If rowCount = 0 Or firstTime = 0 Then
                firstTime = 1
                AutoReportModule.SetReportTitleOnly("      Analysis Stage " & stage.ToString() & " Boundaries", 0, ReportBuffer)
                If (_hideDetails = 0) Then
                    Dim tailText As String
                    ' Any tail type other than Lower is worded as greater.
                    If _looks(stage).PValueLowerOrUpper = Enums.TailType.Lower Then
                        tailText = " less"
                    Else
                        tailText = " greater"
                    End If
                    ' These four Invoke calls form the detailed header, and tailText is appended
                    ' to the last cell of the second call.
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, ReportBuffer)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & tailText, 0, ReportBuffer)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & _studyTitle & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, ReportBuffer)
                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1139338), 0, " less", 0, " greater", 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, ReportBuffer)
                Else
                    ' In hidden-detail mode these two lines, the title and the final layout call
                    ' are the only output.
                    AutoReportModule.AppendFormattedNumber("Adjusted Boundaries Based On The Boundary Family ", 0, ReportBuffer, 3)
                    AutoReportModule.AppendFormattedNumber("Time               P.Up             P.Low             Diff           CI            P.Up           CI             P.Up            Alpha(t) ", 0, ReportBuffer, 3)
                End If
            End If
            If (_hideDetails = 0) Then
                ' A ReDim without Preserve resets every cell to Nothing, so a cell skipped below
                ' prints empty rather than a value left from an earlier row. Index 0 is unused,
                ' and columns start at 1.
                ReDim RowValues(10)
                Dim col As Integer
                col = 0
                ' Designs 2, 3, 5, 6, 7, 8 and 9 label this row as the effect-size row; the rest
                ' use only the stage number.
                Select Case _looks(0).GSDesign
                    Case GroupSequentialModule.DesignType.Design2, GroupSequentialModule.DesignType.Design3, GroupSequentialModule.DesignType.Design5, GroupSequentialModule.DesignType.Design6, GroupSequentialModule.DesignType.Design7, GroupSequentialModule.DesignType.Design8, GroupSequentialModule.DesignType.Design9
                        col = col + 1
                        RowValues(col) = stage.ToString & " (Effect Size)"
                    Case Else
                        col = col + 1
                        RowValues(col) = stage.ToString
                End Select
                col = col + 1
                ' Each numeric cell is filled only when both samples have N greater than 0;
                ' otherwise only the label column is printed.
                If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then
                    RowValues(col) = ListSamples.FormatNumberValue(_looks(stage).Diff, ValueFormat)
                End If

                col = col + 1
                If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then
                    RowValues(col) = ListSamples.FormatNumberValue(_looks(stage).DeltaCI(1), ValueFormat)
                End If

                col = col + 1
                If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then
                    RowValues(col) = ListSamples.FormatNumberValue(_looks(stage).DeltaCI(2), ValueFormat)
                End If

                col = col + 1
                If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then
                    RowValues(col) = ListSamples.FormatNumberValue(_looks(stage).Delta0, ValueFormat)
                End If

                col = col + 1
                If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then
                    ' The level is scaled before formatting and a percent sign is added, so a
                    ' CILevelB of 0.95 is formatted as 95 with _ciFormat and then gets "%".
                    RowValues(col) = ListSamples.FormatNumberValue(_looks(stage).CILevelB * 100, _ciFormat) & "%"
                End If

                rowCount = rowCount + 1

                ' Only cells 1 to 6 are sent, so cells 7 to 10 stay unused.
                AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, ReportBuffer, "", 0)

                ' For designs 2, 3, 5 and 6, a second row repeats the layout using the DeltaCI2,
                ' Delta02 and CILevelB2 fields. Designs 7, 8 and 9 get only a blank footer line,
                ' and other designs get nothing more.
                Select Case _looks(0).GSDesign
                    Case GroupSequentialModule.DesignType.Design2, GroupSequentialModule.DesignType.Design3, GroupSequentialModule.DesignType.Design5, GroupSequentialModule.DesignType.Design6
                        ReDim RowValues(10)
                        col = 0
                        With _looks(stage)
                            col = col + 1
                            RowValues(col) = stage.ToString & " (Difference)"

                            col = col + 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                RowValues(col) = ListSamples.FormatNumberValue(.Diff, ValueFormat)
                            End If

                            col = col + 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                RowValues(col) = ListSamples.FormatNumberValue(.DeltaCI2(1), ValueFormat)
                            End If

                            col = col + 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                RowValues(col) = ListSamples.FormatNumberValue(.DeltaCI2(2), ValueFormat)
                            End If

                            col = col + 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                RowValues(col) = ListSamples.FormatNumberValue(.Delta02, ValueFormat)
                            End If

                            col = col + 1
                            If .M1.N > 0 And .M2.N > 0 Then
                                RowValues(col) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _ciFormat) & "%"
                            End If

                            rowCount = rowCount + 1
                            ' This row uses the same six-cell layout and the same guard on both
                            ' sample sizes as the first row.
                            AutoReportModule.AppendValues(RowValues(1), 0, RowValues(2), 0, RowValues(3), 0, RowValues(4), 0, RowValues(5), 0, RowValues(6), 0, ReportBuffer, "", 0)

                            ' Both footer texts come after the second row and are written only for
                            ' the designs in this case.
                            AutoReportModule.AddFooterText(_looks(stage).DeltaOneStar, 0, ReportBuffer, 0)
                            AutoReportModule.AddFooterText(_looks(stage).DeltaTwoStar, 0, ReportBuffer, 0)

                        End With
                    Case GroupSequentialModule.DesignType.Design7, GroupSequentialModule.DesignType.Design8, GroupSequentialModule.DesignType.Design9
                        AutoReportModule.AddFooterText("    ", 0, ReportBuffer, 0)
                End Select
            End If

            ' This layout call runs in both detailed and hidden modes, after every row and footer
            ' has been added to ReportBuffer.
            AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub

End Class
End Namespace
