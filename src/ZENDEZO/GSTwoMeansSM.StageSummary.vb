' Builds the final-stage summary section of a report comparing two groups (M1 and M2) from the
' per-stage records in _looks. Element 0 holds settings shared by every stage, such as the final
' stage count, the alternative hypothesis and the design code, and element stage holds that
' stage's results. WriteStageSummary writes a title and header rows chosen by ReportMode and the
' hypothesis into Report. It then writes one or two rows of critical values and interval figures,
' staged in the shared RowBuffer array, and adds footers that depend on the design. FormatCell
' formats a single value and blanks it for stages at or below minStage.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM

#Region "Methods"

#Region "Calculate Exact"

#End Region 'Calculate Exact

#End Region 'Methods

    ''' <summary>
    ''' Turns one number into cell text: an empty string for early stages, otherwise the number
    ''' formatted with fmt.
    ''' </summary>
    Private Function FormatCell(ByRef stage As Integer, ByRef minStage As Integer, ByRef value As Double, ByRef fmt As String) As String
        Dim result As String

        ' Stages up to and including minStage always give an empty cell, whatever value holds.
        If stage <= minStage Then
            result = ""
        Else
            ' When value equals -1.7E+308 nothing is assigned, so the function returns Nothing
            ' rather than an empty string.
            If value <> -1.7E+308 Then
                result = ListSamples.FormatNumberValue(value, fmt)
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Writes the summary table for the given stage into Report and returns through lineCount how
    ''' many data rows it appended: 1 or 2 when ReportMode is 0, and 0 otherwise.
    ''' </summary>
    Private Sub WriteStageSummary(stage As Integer, ByRef lineCount As Integer)
        Dim col As Integer
        Dim pSideLabel As String
        Dim counter As Integer

        ' Any stage other than the final one produces no output and leaves lineCount unchanged.
        If stage = _looks(0).NumStagesFinal Then
            '*******************************************************************************
            '* Initialize the temporary counter variables
            '*******************************************************************************
            lineCount = 0
            ' Both counters were just set to zero, so the title and header block below is written
            ' on every call that reaches this point.
            counter = 0
            '*******************************************************************************
            '* TEXT RESULTS
            '*******************************************************************************
            If lineCount = 0 Or counter = 0 Then
                counter = 1

                ' The title is a string-table prefix, then the stage number, then a string-table
                ' suffix.
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & stage.ToString & StringTable.ReadString(37224), 0, Report)

                If ReportMode = 0 Then

                    ' The side label appended to the second header row depends on the stage's
                    ' PValueLowerOrUpper flag: 0 picks one text and any other value picks the
                    ' other.
                    If _looks(stage).PValueLowerOrUpper = 0 Then
                        pSideLabel = (StringTable.ReadString(85551))
                    Else
                        pSideLabel = (StringTable.ReadString(85614))
                    End If

                    ' Each Invoke call writes one header row of six cells, each text paired with a
                    ' 0 argument.
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, Report)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, (StringTable.ReadString(1125693) & pSideLabel), 0, Report)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, (StringTable.ReadString(1125706) & TestLabel & StringTable.ReadString(1125737)), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, Report)

                    ' Only the second cell of the fourth header row depends on the hypothesis: 1
                    ' picks one wording, and every other value shares the other.
                    Select Case _looks(0).AlternativeHypo
                        Case 1
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1135363), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, Report)
                        Case Else
                            AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1135388), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, Report)
                    End Select
                Else
                    ' In any nonzero ReportMode the table is replaced by a blank line and one
                    ' fixed text line, both with argument 3.
                    AutoReportModule.AppendFormattedNumber("", 0, Report, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, Report, 3)
                End If
            End If

            If ReportMode = 0 Then
                ' ReDim gives indexes 0 to 10 and clears earlier contents. Cells are filled from
                ' index 1, so a cell skipped below stays Nothing.
                ReDim RowBuffer(10)
                col = 0

                'Description
                Select Case _looks(0).GSDesign
                    ' For these design codes the stage number in the first column gets a
                    ' string-table suffix; for other designs it is the bare number.
                    Case 2, 3, 5, 6, 7, 8, 9
                        col = col + 1
                        RowBuffer(col) = stage.ToString & StringTable.ReadString(195739)

                    Case Else
                        col = col + 1

                        RowBuffer(col) = stage.ToString
                End Select


                'Critical Value 1
                Select Case _looks(0).AlternativeHypo
                    Case 1
                        col = col + 1
                        ' The critical value is Diff shifted by SM: with Diff 1.2 and SM 0.5 it
                        ' shows 1.7 when AlternativeHypo is 1 and 0.7 otherwise. If either group
                        ' has N of 0, this cell and the numeric cells after it stay blank.
                        If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then RowBuffer(col) = (ListSamples.FormatNumberValue(_looks(stage).Diff + _looks(0).SM, MeanFormat))
                    Case Else
                        col = col + 1
                        If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then RowBuffer(col) = (ListSamples.FormatNumberValue(_looks(stage).Diff - _looks(0).SM, MeanFormat))
                End Select

                'DeltaCI(1)
                col = col + 1
                If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then RowBuffer(col) = (ListSamples.FormatNumberValue(_looks(stage).DeltaCI(1), MeanFormat))

                'DeltaCI(2)
                col = col + 1
                If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then RowBuffer(col) = (ListSamples.FormatNumberValue(_looks(stage).DeltaCI(2), MeanFormat))

                'Delta0
                col = col + 1
                If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then RowBuffer(col) = (ListSamples.FormatNumberValue(_looks(stage).Delta0, MeanFormat))

                'CILevelB
                col = col + 1
                ' CILevelB is scaled to a percentage before formatting, so 0.95 is shown as 95
                ' followed by a string-table suffix.
                If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then RowBuffer(col) = (ListSamples.FormatNumberValue(_looks(stage).CILevelB * 100, CIFormat) & StringTable.ReadString(29421))

                '****************************************************************
                ' Insert the Critical Values table
                '****************************************************************
                lineCount = lineCount + 1 'inside the loop we have every line

                ' Only cells 1 through 6 are written, matching the six columns of the header rows.
                AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, Report, "", 0)

                'Critical Value 2 if needed
                Select Case _looks(0).GSDesign
                    ' Only design codes 2, 3, 5 and 6 get a second row. Codes 7, 8 and 9 get one
                    ' fixed footer instead, and any other code gets neither.
                    Case 2, 3, 5, 6
                        '****************************************************************
                        ' Define arrays for Insert the Critical Values table
                        '****************************************************************
                        ReDim RowBuffer(10)
                        ' RowBuffer was just cleared, so blank cells in this row cannot repeat
                        ' values from the first row.
                        col = 0

                        'Description
                        col = col + 1
                        RowBuffer(col) = stage.ToString & StringTable.ReadString(976413)

                        'Critical Value 2
                        Select Case _looks(0).AlternativeHypo
                            Case 1
                                col = col + 1
                                ' The critical value uses the same Diff and SM expression as the
                                ' first row. Only the interval bounds, Delta02 and CILevelB2
                                ' differ from that row.
                                If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then RowBuffer(col) = (ListSamples.FormatNumberValue(_looks(stage).Diff + _looks(0).SM, MeanFormat))
                            Case Else
                                col = col + 1
                                If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then RowBuffer(col) = (ListSamples.FormatNumberValue(_looks(stage).Diff - _looks(0).SM, MeanFormat))
                        End Select

                        'DeltaCI2(1)
                        col = col + 1
                        If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then RowBuffer(col) = (ListSamples.FormatNumberValue(_looks(stage).DeltaCI2(1), MeanFormat))

                        'DeltaCI2(2)
                        col = col + 1
                        If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then RowBuffer(col) = (ListSamples.FormatNumberValue(_looks(stage).DeltaCI2(2), MeanFormat))

                        'Delta0
                        col = col + 1
                        If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then RowBuffer(col) = (ListSamples.FormatNumberValue(_looks(stage).Delta02, MeanFormat))

                        'CILevelB
                        col = col + 1
                        If _looks(stage).M1.N > 0 And _looks(stage).M2.N > 0 Then RowBuffer(col) = (ListSamples.FormatNumberValue(_looks(stage).CILevelB2 * 100, CIFormat) & StringTable.ReadString(29421))


                        '****************************************************************
                        ' Insert the Critical Values table
                        '****************************************************************
                        lineCount = lineCount + 1 'inside the loop we have every line

                        AutoReportModule.AppendValues(RowBuffer(1), 0, RowBuffer(2), 0, RowBuffer(3), 0, RowBuffer(4), 0, RowBuffer(5), 0, RowBuffer(6), 0, Report, "", 0)

                        ' Both per-stage footer texts follow the second row, in this order.
                        AutoReportModule.AddFooterText(_looks(stage).DeltaOneStar, 0, Report, 0)
                        AutoReportModule.AddFooterText(_looks(stage).DeltaTwoStar, 0, Report, 0)


                    Case 7, 8, 9
                        AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, Report, 0)

                End Select
            End If

            ' The layout step runs in every report mode, but only for the final stage, after all
            ' rows and footers are in place.
            AutoReportModule.ApplyKeepTogetherLayout(Report, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End If
    End Sub
End Class
End Namespace
