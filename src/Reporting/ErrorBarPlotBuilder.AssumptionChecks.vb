' Writes the multiple-comparison results held in Sections2 into the report. It first appends a
' note to the notes panel. On the first row written it emits a title, summary lines and a
' three-line column heading, and then every result of every study in every group becomes one table
' row. Rows take a six-column form in UnadjustedControl mode, which has no adjusted probability
' column, and a seven-column form otherwise, while several lines depend on _analysisCode. The
' shared _rowsWritten counter decides when the heading is written, and _significanceMark and
' _rowValues are refilled for each row before AddModelRow; footers, ReportStage and the
' keep-together layout come last.
Namespace Reporting
Friend NotInheritable Partial Class ErrorBarPlotBuilder

#Region " Output Routines "

    ''' <summary>
    ''' The alternative hypothesis and the footer content come from Sections2(0) only, while the row
    ''' layout is chosen from each group's own Mode.
    ''' </summary>
    Private Sub WriteResults2()

        ' Nothing is written, not even the note, when the first group has no studies or no
        ' comparisons; later groups are not checked here.
        If Sections2(0).StudyCount = 0 Then
            Return
        End If
        If Sections2(0).ComparisonCount = 0 Then
            Return
        End If

        ' Reset here because the heading block below is emitted only while this counter is zero,
        ' that is, just before the first data row.
        _rowsWritten = 0

        Dim nullLeft, altHypothesis, nullRight As String
        Dim lastResultCount As Integer
        Dim groupIndex As Integer
        Dim needsGroupHeading As Boolean
        Dim studyIndex, resultIndex As Integer

        ' Code 430 gets its own fixed note; every other code builds the note around Comment.
        Select Case _analysisCode
            Case 430
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(926808))
            Case Else
                StyleMapper.AppendLine(Panel.RichTextBox_Notes, StringTable.ReadString(922972) & Comment & StringTable.ReadString(926919))
        End Select

        ' Create an easy way to distinguish NotEqual from LessThan from GreaterThan Alternatives.
        Select Case Sections2(0).Alternative
            Case ZENDEZO.Enums._AlternativeHypo.NotEqual
                altHypothesis = StringTable.ReadString(925549)
                nullLeft = StringTable.ReadString(927004)
                nullRight = StringTable.ReadString(927029)
            Case ZENDEZO.Enums._AlternativeHypo.LessThan
                altHypothesis = StringTable.ReadString(927054)
                nullLeft = StringTable.ReadString(927075)
                nullRight = StringTable.ReadString(927100)
            Case ZENDEZO.Enums._AlternativeHypo.GreaterThan
                altHypothesis = StringTable.ReadString(927125)
                nullLeft = StringTable.ReadString(927146)
                nullRight = StringTable.ReadString(927171)
        End Select

        ' Groups run from 0 to _lastGroupIndex inclusive, while studies and results are 1-based,
        ' so index 0 of Studies and Results is never read here.
        For groupIndex = 0 To _lastGroupIndex
            ' Group headings appear only when there is more than one group; with _lastGroupIndex =
            ' 0 this flag stays False for every group.
            needsGroupHeading = _lastGroupIndex > 0
            For studyIndex = 1 To Sections2(groupIndex).StudyCount
                With Sections2(groupIndex).Studies(studyIndex)
                    For resultIndex = 1 To .ResultCount

                        ' Because this waits for the first actual result rather than the first
                        ' study, leading studies with no results produce no header.
                        If _rowsWritten = 0 Then
                            Select Case _analysisCode
                                Case 430
                                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(664043), 0, Context)
                                Case Else
                                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(922972) & Comment & StringTable.ReadString(927196), 0, Context)
                            End Select
                            ' The denominator degrees of freedom shown come from the first result
                            ' written, not from each row.
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(924895), 0, .Results(resultIndex).Unadjusted.DenDF, 0, Context, 3)
                            WriteSummaryHeader()
                            If _analysisCode <> 430 Then
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(925346), 0, Sections2(groupIndex).AdjustmentName, 0, Context, 3)
                            End If
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(924956), 0, nullLeft & StringTable.ReadString(566694) & nullRight, 0, Context, 3)
                            ' lastResultCount is captured only for codes 428 and 429, from the
                            ' study holding the first row, and later feeds the footer.
                            If _analysisCode = 428 Or _analysisCode = 429 Then
                                lastResultCount = .ResultCount
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(925456), 0, lastResultCount, 0, Context, 3)
                            End If
                            ' Each layout writes three heading lines. The UnadjustedControl form
                            ' has six cells and left-justifies column 6, and the other form has
                            ' seven cells and left-justifies column 7, matching the column counts
                            ' given to AddModelRow below.
                            Select Case Sections2(groupIndex).Mode
                                Case LogLinearModels.GroupMode.UnadjustedControl
                                    AutoReportModule.Invoke("", 0, StringTable.ReadString(925501), 0, "", 0, StringTable.ReadString(924420), 0, "", 0, "", 0, Context)
                                    AutoReportModule.Invoke("", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(924443), 0, "", 0, StringTable.ReadString(822485), 0, Context)
                                    AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, altHypothesis, 0, StringTable.ReadString(828110), 0, StringTable.ReadString(917988) & Options.AlphaTestsStr & StringTable.ReadString(923872), 0, Context)
                                    AutoReportModule.SetColumnJustificationAt(6, MatrixPrintHelpers.Defaults.Left, Context)
                                Case Else
                                    AutoReportModule.Invoke("", 0, StringTable.ReadString(925501), 0, "", 0, StringTable.ReadString(924420), 0, "", 0, "", 0, "", 0, Context)
                                    AutoReportModule.Invoke("", 0, StringTable.ReadString(207229), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(924443), 0, StringTable.ReadString(925528), 0, StringTable.ReadString(836165), 0, StringTable.ReadString(822485), 0, Context)
                                    AutoReportModule.Invoke(StringTable.ReadString(694054), 0, StringTable.ReadString(834020), 0, StringTable.ReadString(294830), 0, altHypothesis, 0, StringTable.ReadString(828110), 0, StringTable.ReadString(925570), 0, StringTable.ReadString(917988) & Options.AlphaTestsStr & StringTable.ReadString(925587), 0, Context)
                                    AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, Context)
                            End Select
                            needsGroupHeading = _lastGroupIndex > 0
                        End If

                        ' The study label is written before the study's first result, passing
                        ' ResultCount + 1 to WriteCell. The group heading, passing ResultCount +
                        ' 3, precedes it once per group because the flag is cleared after use.
                        If resultIndex = 1 Or _rowsWritten = 0 Then
                            If needsGroupHeading Then
                                AutoReportModule.WriteCell(FormatEquation(groupIndex, 0), 0, Context, .ResultCount + 3, True, True, "", StringTable.ReadString(50523), 0)
                                needsGroupHeading = False
                            End If
                            If _analysisCode = 427 Then
                                ' For code 427 the name is followed by the result count and one of
                                ' two strings, chosen by whether ResultCount exceeds 1.
                                AutoReportModule.WriteCell(.Name & StringTable.ReadString(925594) & CStr(.ResultCount) & StringTable.ReadString(925603) & If(.ResultCount > 1, StringTable.ReadString(925626), StringTable.ReadString(279562)), 0, Context, .ResultCount + 1, True, True, "", StringTable.ReadString(50523), 0)
                            Else
                                AutoReportModule.WriteCell(.Name, 0, Context, .ResultCount + 1, True, True, "", StringTable.ReadString(50523), 0)
                            End If
                        End If

                        ' Counted before the row is built, so from here on the heading block is
                        ' skipped.
                        _rowsWritten = _rowsWritten + 1

                        ' The mark is cleared for each row and stays empty when the adjusted
                        ' probability holds -1.7E+308. Otherwise one string is used when ProbLevel
                        ' <= AlphaTests and another when it is larger; with AlphaTests 0.05, a
                        ' value of 0.05 takes the first and 0.0501 the second.
                        _significanceMark = ""
                        If .Results(resultIndex).Adjusted.ProbLevel <> -1.7E+308 Then
                            If .Results(resultIndex).Adjusted.ProbLevel <= Options.AlphaTests Then
                                _significanceMark = StringTable.ReadString(202321)
                            Else
                                _significanceMark = StringTable.ReadString(202328)
                            End If
                        End If

                        ' A fresh eight-slot array (indexes 0 to 7) is made for each row, and slot
                        ' 0 is never filled. Slots 1 to 5 hold label, mean, SE, T and unadjusted
                        ' probability, each formatted with its own Options.Fmt entry.
                        _rowValues = New Object(7) {}
                        _rowValues(1) = .Results(resultIndex).Unadjusted.Label
                        _rowValues(2) = ListSamples.FormatNumberValue(.Results(resultIndex).Unadjusted.Mean, Options.Fmt(5))
                        _rowValues(3) = ListSamples.FormatNumberValue(.Results(resultIndex).Unadjusted.SE, Options.Fmt(11))
                        _rowValues(4) = ListSamples.FormatNumberValue(.Results(resultIndex).Unadjusted.T, Options.Fmt(12))
                        _rowValues(5) = ListSamples.FormatNumberValue(.Results(resultIndex).Unadjusted.ProbLevel, Options.Fmt(8))
                        ' UnadjustedControl rows put the mark in slot 6 and report 6 columns.
                        ' Other modes put the adjusted probability in slot 6, move the mark to
                        ' slot 7 and report 7 columns. In both cases the mark is based on the
                        ' adjusted probability.
                        Select Case Sections2(groupIndex).Mode
                            Case LogLinearModels.GroupMode.UnadjustedControl
                                _rowValues(6) = _significanceMark
                                AutoReportModule.AddModelRow(6, Options.SkipChars, _rowValues, _lineCounter, Context)
                            Case Else
                                _rowValues(6) = ListSamples.FormatNumberValue(.Results(resultIndex).Adjusted.ProbLevel, Options.Fmt(8))
                                _rowValues(7) = _significanceMark
                                AutoReportModule.AddModelRow(7, Options.SkipChars, _rowValues, _lineCounter, Context)
                        End Select

                    Next resultIndex
                End With
            Next studyIndex
            ' A separating row goes between groups but not after the last one.
            If _lastGroupIndex > 0 And groupIndex < _lastGroupIndex Then
                AutoReportModule.AppendRow(Context)
            End If
        Next groupIndex

        ' Footers depend only on Sections2(0).Mode. Code 427 names just the adjustment, while
        ' other codes also insert lastResultCount, which stays 0 unless code 428 or 429 set it.
        If Sections2(0).Mode <> LogLinearModels.GroupMode.UnadjustedControl Then
            If _analysisCode = 427 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(925631) & Sections2(0).AdjustmentName & StringTable.ReadString(529692), 0, Context, 0)
            Else
                AutoReportModule.AddFooterText(StringTable.ReadString(925813) & CStr(lastResultCount) & StringTable.ReadString(925947) & Sections2(0).AdjustmentName & StringTable.ReadString(529692), 0, Context, 0)
            End If
            AutoReportModule.AddFooterText(StringTable.ReadString(926002), 0, Context, 0)
        End If

        ' ReportStage runs after all rows and footers, and the keep-together layout is then
        ' applied to the finished table with fixed numeric arguments.
        ReportStage()
        AutoReportModule.ApplyKeepTogetherLayout(Context, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region

End Class
End Namespace
