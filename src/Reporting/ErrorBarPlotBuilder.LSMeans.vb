' Writes a results table of means, standard errors and lower and upper limits, one row per
' variable, nested by group and then by study. `Sections2(0)` gates the whole method and supplies
' the adjustment setting, the first group name and the footer. `_rowsWritten` makes sure the
' column header block is written once, before the first data row of the whole table. Each row goes
' through the shared `_rowValues` buffer to `AddModelRow`, and `ReportStage` and the keep-together
' layout run only after every group has been written.
Namespace Reporting
Partial Friend NotInheritable Class ErrorBarPlotBuilder

    Private Sub WriteResults4()
        Dim VarCount As Integer
        Dim j As Integer
        Dim k As Integer
        Dim TmpName As String
        Dim Heading As Boolean
        Dim GrpPtr As Integer

        ' With no groups or no variables in the first section, nothing is written at all, and
        ' neither `ReportStage` nor the layout call runs.
        If Sections2(0).NumGrps = 0 Then Exit Sub
        If Sections2(0).NumVars = 0 Then Exit Sub
        _rowsWritten = 0
        With Panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(926109))
            TmpName = ""
            ' `TmpName` becomes a suffix on the two limit column headings only when an adjustment
            ' method is set; otherwise it stays empty.
            If Sections2(0).TestMethod <> LogLinearModels.MultipleTestMethod.NoAdjustment Then
                TmpName = StringTable.ReadString(195739)
            End If
            For GrpPtr = 0 To _lastGroupIndex
                ' A group heading row is needed only when there is more than one group.
                Heading = _lastGroupIndex > 0
                For j = 1 To Sections2(GrpPtr).NumGrps
                    With Sections2(GrpPtr).Studies(j)
                        For k = 1 To .NumVars
                            ' `_rowsWritten` is never reset inside the loops, so this header block
                            ' appears once, and it takes `DenDF` and the group name from the first
                            ' study written.
                            If _rowsWritten = 0 Then
                                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(926289), 0, Context)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(924895), 0, .Results(k).Stats.DenDF, 0, Context, 3)
                                WriteSummaryHeader()
                                If _analysisCode <> 430 Then
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(925346), 0, Sections2(GrpPtr).GroupName, 0, Context, 3)
                                End If
                                If _analysisCode = 428 Or _analysisCode = 429 Then
                                    ' `VarCount` is assigned only here, so the footer at 73 uses
                                    ' the variable count of the first study, or 0 when the code is
                                    ' neither 428 nor 429.
                                    VarCount = .NumVars
                                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(925456), 0, VarCount, 0, Context, 3)
                                End If
                                ' The three header rows have five cells each, and the confidence
                                ' level is inserted into both limit headings.
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(925501), 0, "", 0, StringTable.ReadString(370220) & Options.ConfLevelStr & StringTable.ReadString(29421), 0, StringTable.ReadString(370291) & Options.ConfLevelStr & StringTable.ReadString(29421), 0, Context)
                                AutoReportModule.Invoke("", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(926455), 0, StringTable.ReadString(926455), 0, Context)
                                AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(872413) & TmpName, 0, StringTable.ReadString(872413) & TmpName, 0, Context)
                                Heading = _lastGroupIndex > 0
                            End If
                            If k = 1 Or _rowsWritten = 0 Then
                                If Heading Then
                                    ' The group row spans `NumVars + 3` columns, and clearing
                                    ' `Heading` stops later studies in the same group from
                                    ' repeating it.
                                    AutoReportModule.WriteCell(FormatEquation(GrpPtr, 0), 0, Context, .NumVars + 3, True, True, "", StringTable.ReadString(50523), 0)
                                    Heading = False
                                End If
                                If _analysisCode = 427 Then
                                    ' For example, `NumVars = 1` selects string 279562 and
                                    ' `NumVars = 2` selects 925626 after the count; the row spans
                                    ' `NumVars + 1` columns.
                                    AutoReportModule.WriteCell(.FullLabel & StringTable.ReadString(925594) & CStr(.NumVars) & StringTable.ReadString(925603) & If(.NumVars > 1, StringTable.ReadString(925626), StringTable.ReadString(279562)),
                                             0, Context, .NumVars + 1, True, True, "", StringTable.ReadString(50523), 0)
                                Else
                                    AutoReportModule.WriteCell(.FullLabel, 0, Context, 1, True, True, "", StringTable.ReadString(50523), 0)
                                End If
                            End If
                            _rowsWritten = _rowsWritten + 1
                            ' Indices 0 to 5 are allocated and only 1 to 5 are filled, matching
                            ' the count of 5 passed to `AddModelRow`.
                            ReDim _rowValues(5)
                            _rowValues(1) = .Results(k).Stats.Label
                            ' The mean and both limits share format 5, while the standard error
                            ' uses format 11.
                            _rowValues(2) = ListSamples.FormatNumberValue(.Results(k).Stats.Mean, Options.Fmt(5))
                            _rowValues(3) = ListSamples.FormatNumberValue(.Results(k).Stats.SE, Options.Fmt(11))
                            _rowValues(4) = ListSamples.FormatNumberValue(.Results(k).Limits.LCL, Options.Fmt(5))
                            _rowValues(5) = ListSamples.FormatNumberValue(.Results(k).Limits.UCL, Options.Fmt(5))
                            Call AutoReportModule.AddModelRow(5, Options.SkipChars, _rowValues, _lineCounter, Context)
                        Next
                    End With
                Next
                ' A separator row goes between groups but not after the last one.
                If _lastGroupIndex > 0 And GrpPtr < _lastGroupIndex Then AutoReportModule.AppendRow(Context)
            Next

            If Sections2(0).TestMethod <> LogLinearModels.MultipleTestMethod.NoAdjustment Then
                If _analysisCode = 427 Then
                    ' The footer always names the first section's group, even when several groups
                    ' were written.
                    AutoReportModule.AddFooterText(StringTable.ReadString(926480) & Sections2(0).GroupName & StringTable.ReadString(529692), 0, Context, 0)
                Else
                    AutoReportModule.AddFooterText(StringTable.ReadString(926668) & VarCount & StringTable.ReadString(925947) & Sections2(0).GroupName & StringTable.ReadString(529692), 0, Context, 0)
                End If

            End If
        End With
        ReportStage()
        AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
