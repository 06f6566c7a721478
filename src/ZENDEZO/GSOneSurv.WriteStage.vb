' Writes the summary table for the final look into the shared Output report. WriteStage acts only
' when given the stage stored in Looks(0).NumStagesFinal. It then writes a title, followed either
' by column headers and one or two data rows from that stage's Looks entry, or by a short fixed
' block when HideDetails is nonzero, and ends with a keep-together layout call. Looks(0) supplies
' design-wide settings such as the design type, while Looks(stage) supplies the per-stage values.
' Each row is staged in the shared _row array before it goes to AutoReportModule.AppendValues.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv

    ''' <summary>
    ''' Returns an empty string when row is at or before lastRow, so row 3 with lastRow 5 gives an
    ''' empty string. Otherwise it formats value with numberFormat, except when value equals
    ''' -1.7E+308, where nothing is assigned and the String default Nothing is returned.
    ''' </summary>
    Private Function FormatCell(ByRef row As Integer, ByRef lastRow As Integer, ByRef value As Double, ByRef numberFormat As String) As String
        If (row <= lastRow) Then
            FormatCell = ""
        ElseIf (value <> -1.7E+308) Then
            FormatCell = ListSamples.FormatNumberValue(value, numberFormat)
        End If
    End Function

    ''' <summary>
    ''' rowCount is ByRef, so the caller's counter is reset to zero here and ends at 0, 1 or 2
    ''' depending on how many data rows are written. Any other stage leaves it untouched.
    ''' </summary>
    Private Sub WriteStage(ByVal stage As Integer, ByRef rowCount As Integer)
        Dim headerDone As Integer
        If (stage = Looks(0).NumStagesFinal) Then
            rowCount = 0
            headerDone = 0
            ' Both flags were just set to zero, so this header block runs every time the final
            ' stage is written.
            If (rowCount = 0 Or headerDone = 0) Then
                headerDone = 1
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1125449) & stage.ToString() & StringTable.ReadString(37224), 0, Output)

                If (HideDetails = 0) Then
                    Dim sideText As String
                    ' A zero PValueLowerOrUpper selects the first header wording, and any nonzero
                    ' value selects the second.
                    If (Looks(stage).PValueLowerOrUpper = 0) Then
                        sideText = StringTable.ReadString(85551)
                    Else
                        sideText = StringTable.ReadString(85614)
                    End If
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(954416), 0, Output)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(830486), 0, StringTable.ReadString(1125574), 0, "", 0, "", 0, StringTable.ReadString(1125693) & sideText, 0, Output)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(834020), 0, StringTable.ReadString(1125706) & _surveyName & StringTable.ReadString(1125737), 0, "", 0, StringTable.ReadString(1125768), 0, StringTable.ReadString(905604), 0, Output)
                    AutoReportModule.Invoke(StringTable.ReadString(193426), 0, StringTable.ReadString(1133156), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(1125777), 0, StringTable.ReadString(1125794), 0, Output)
                Else
                    ' With details hidden, only two short lines follow the title and no data rows
                    ' are written, so rowCount stays 0.
                    AutoReportModule.AppendFormattedNumber("", 0, Output, 3)
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1125809), 0, Output, 3)
                End If
            End If

            If (HideDetails = 0) Then
                ' ReDim discards the previous contents, so a cell skipped because M1.N is not
                ' positive reaches AppendValues as Nothing rather than as a stale value. Only
                ' indices 1 to 6 are filled.
                ReDim _row(10)
                Dim cellIndex As Integer = 0
                With Looks(stage)
                    ' The first cell is the stage number, with a suffix appended for the seven
                    ' designs listed. For example, stage 3 under any other design shows just 3.
                    Select Case Looks(0).GSDesign
                        Case GSDesignType.Atkinson, GSDesignType.WangTsiatis, GSDesignType.Pocock, GSDesignType.OBrienFleming, GSDesignType.Haybittle, GSDesignType.OBFHp, GSDesignType.Pocock2
                            cellIndex = cellIndex + 1
                            _row(cellIndex) = stage.ToString() & StringTable.ReadString(195739)
                        Case Else 'All other designs
                            cellIndex = cellIndex + 1
                            _row(cellIndex) = stage.ToString()
                    End Select
                    cellIndex = cellIndex + 1
                    ' Cells 2 to 6 are filled only when the stage's M1.N is positive. Otherwise
                    ' the row carries the label alone.
                    If (.M1.N > 0) Then _row(cellIndex) = ListSamples.FormatNumberValue(.Diff, Sig1Format)
                    cellIndex = cellIndex + 1
                    If (.M1.N > 0) Then _row(cellIndex) = ListSamples.FormatNumberValue(.DeltaCI(1), Sig1Format)
                    cellIndex = cellIndex + 1
                    If (.M1.N > 0) Then _row(cellIndex) = ListSamples.FormatNumberValue(.DeltaCI(2), Sig1Format)
                    cellIndex = cellIndex + 1
                    If (.M1.N > 0) Then _row(cellIndex) = ListSamples.FormatNumberValue(.Delta0, Sig1Format)
                    cellIndex = cellIndex + 1
                    ' CILevelB is scaled by 100 before formatting, so 0.95 becomes 95, formatted
                    ' with _percentFormat, plus a suffix.
                    If (.M1.N > 0) Then _row(cellIndex) = ListSamples.FormatNumberValue(.CILevelB * 100, _percentFormat) & StringTable.ReadString(29421)
                End With
                rowCount = rowCount + 1
                AutoReportModule.AppendValues(_row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, Output, "", 0)

                ' Only the first four designs get a second row built from the DeltaCI2, Delta02
                ' and CILevelB2 counterparts, followed by two footers. Haybittle, OBFHp and
                ' Pocock2 get one fixed footer instead, and other designs get neither.
                Select Case Looks(0).GSDesign
                    Case GSDesignType.Atkinson, GSDesignType.WangTsiatis, GSDesignType.Pocock, GSDesignType.OBrienFleming
                        ReDim _row(10)
                        cellIndex = 0
                        With Looks(stage)
                            cellIndex = cellIndex + 1
                            _row(cellIndex) = stage.ToString() & StringTable.ReadString(976413)
                            cellIndex = cellIndex + 1
                            If (.M1.N > 0) Then _row(cellIndex) = ListSamples.FormatNumberValue(.Diff, Sig1Format)
                            cellIndex = cellIndex + 1
                            If (.M1.N > 0) Then _row(cellIndex) = ListSamples.FormatNumberValue(.DeltaCI2(1), Sig1Format)
                            cellIndex = cellIndex + 1
                            If (.M1.N > 0) Then _row(cellIndex) = ListSamples.FormatNumberValue(.DeltaCI2(2), Sig1Format)
                            cellIndex = cellIndex + 1
                            If (.M1.N > 0) Then _row(cellIndex) = ListSamples.FormatNumberValue(.Delta02, Sig1Format)
                            cellIndex = cellIndex + 1
                            If (.M1.N > 0) Then _row(cellIndex) = ListSamples.FormatNumberValue(.CILevelB2 * 100, _percentFormat) & StringTable.ReadString(29421)
                        End With
                        ' After this second row, rowCount is 2.
                        rowCount = rowCount + 1
                        AutoReportModule.AppendValues(_row(1), 0, _row(2), 0, _row(3), 0, _row(4), 0, _row(5), 0, _row(6), 0, Output, "", 0)
                        AutoReportModule.AddFooterText(Looks(stage).DeltaOneStar, 0, Output, 0)
                        AutoReportModule.AddFooterText(Looks(stage).DeltaTwoStar, 0, Output, 0)
                    Case GSDesignType.Haybittle, GSDesignType.OBFHp, GSDesignType.Pocock2
                        AutoReportModule.AddFooterText(StringTable.ReadString(1126127), 0, Output, 0)
                End Select
            End If
            ' Runs in both HideDetails branches, after everything for the final stage has been
            ' written to Output.
            AutoReportModule.ApplyKeepTogetherLayout(Output, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

    End Sub
End Class
End Namespace
