' Builds three report blocks through AutoReportModule from the shared PrimaryCurve, _subModel,
' LabelList and HeKindSetting state. WriteSummarySection and WriteDetailSection share one loop
' over levels 1 to PrimaryCurve.Severity, writing a heading and one text line per level.
' WriteSummaryReport fills a grid of label/value pairs and prints it row by row. Each routine
' starts with SetReportTitleOnly, then writes content and footers, and ends with
' ApplyKeepTogetherLayout using the same margin and spacing arguments.
Namespace Reporting
    Partial Friend NotInheritable Class DiagnosticAccuracyModel

        ''' <summary>
        ''' Writes one block per level except the level equal to PrimaryCurve.Lower, using
        ''' coefficient labels built by ModelFitting.BuildBetaLabels.
        ''' </summary>
        Private Sub WriteSummarySection()

            ' The first value of panel object 186 gives the digit count that BuildDigitPattern
            ' combines with FactorLevelCount into the number format used for the labels.
            Dim digits As Integer = CInt(PanelObjects(186).V(0))
            Dim pattern As String = ListSamples.BuildDigitPattern(digits, FactorLevelCount)
            Dim printed As Boolean

            ' The array has indexes 0 to Severity, so index 0 is unused and indexes 1 to Severity
            ' line up with the loop below.
            Dim labels(PrimaryCurve.Severity) As String
            ModelFitting.BuildBetaLabels(PrimaryCurve, _subModel, pattern, labels)

            ' Start the report
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1195113), 0, HeKindSetting)
            Dim levelLabel As String
            AutoReportModule.WriteSectionList(43, 43, LegendColumns, SectionLists)

            ' The flag puts AppendRow only between level blocks, never before the first. With
            ' Severity 3 and Lower 2, level 1 prints without a separator, level 2 is skipped, and
            ' level 3 gets one AppendRow first.
            printed = False

            For _itemIndex = 1 To PrimaryCurve.Severity
                If _itemIndex <> PrimaryCurve.Lower Then
                    If printed Then
                        AutoReportModule.AppendRow(HeKindSetting)
                    End If
                    levelLabel = LabelList(_itemIndex)
                    ' The heading joins fixed strings with the variable label of
                    ' PrimaryCurve.Pages, which appears twice, and then the level's text from
                    ' LabelList.
                    AutoReportModule.WriteTextLine(StringTable.ReadString(1195222) & PrimaryCurve.Model.VLab(PrimaryCurve.Pages) & StringTable.ReadString(1195267) & PrimaryCurve.Model.VLab(PrimaryCurve.Pages) & StringTable.ReadString(566560) & levelLabel, 0, HeKindSetting, False, "", StringTable.ReadString(50523), 3)
                    ' The label for this level is the one BuildBetaLabels placed at the same
                    ' index.
                    AutoReportModule.WriteTextLine(labels(_itemIndex), 0, HeKindSetting, False, "", StringTable.ReadString(393449), 0)
                    printed = True
                End If
            Next
            AutoReportModule.AddFooterText(StringTable.ReadString(1195292), 0, HeKindSetting, 0)
            ' These layout arguments match those in the other two routines, so the three blocks
            ' format alike.
            AutoReportModule.ApplyKeepTogetherLayout(HeKindSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Same level loop as WriteSummarySection, but with its own title, and the second line
        ''' comes from PrimaryCurve.Names rather than from a local label array.
        ''' </summary>
        Private Sub WriteDetailSection()

            ' Runs before the loop so that BuildBetaStrings completes before PrimaryCurve.Names is
            ' read.
            ModelFitting.BuildBetaStrings(PrimaryCurve, _subModel)

            ' Start the report
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1195992), 0, HeKindSetting)
            Dim printed As Boolean
            Dim levelLabel As String
            AutoReportModule.WriteSectionList(43, 43, LegendColumns, SectionLists)

            printed = False

            For _itemIndex = 1 To PrimaryCurve.Severity
                If _itemIndex <> PrimaryCurve.Lower Then
                    If printed Then
                        AutoReportModule.AppendRow(HeKindSetting)
                    End If
                    levelLabel = LabelList(_itemIndex)
                    AutoReportModule.WriteTextLine(StringTable.ReadString(1195222) & PrimaryCurve.Model.VLab(PrimaryCurve.Pages) & StringTable.ReadString(1195267) & PrimaryCurve.Model.VLab(PrimaryCurve.Pages) & StringTable.ReadString(566560) & levelLabel, 0, HeKindSetting, False, "", StringTable.ReadString(50523), 3)
                    ' This line uses style string 50523, the same as the heading, while the
                    ' summary section uses 393449 for its label line.
                    AutoReportModule.WriteTextLine(PrimaryCurve.Names(_itemIndex), 0, HeKindSetting, False, "", StringTable.ReadString(50523), 0)
                    printed = True
                End If
            Next
            AutoReportModule.AddFooterText(StringTable.ReadString(1195292), 0, HeKindSetting, 0)
            AutoReportModule.ApplyKeepTogetherLayout(HeKindSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Fills columns 1-2 of a grid with model settings and columns 3-4 with case counts, then
        ''' prints each row as four values.
        ''' </summary>
        Private Sub WriteSummaryReport()

            ' Start the report
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, HeKindSetting)
            AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, HeKindSetting)

            Dim rowCount, row As Integer
            ' Bounds are 0..16 by 0..4, and row 0 and column 0 are never used. The left pair fills
            ' exactly 16 rows, and the right pair needs 5 to 8.
            Dim cells(16, 4) As String

            row = 0
            rowCount = 0

            row += 1
            cells(row, 1) = StringTable.ReadString(715894)
            cells(row, 2) = PrimaryCurve.Model.VLab(PrimaryCurve.Pages)

            ' The reference label is the LabelList entry selected by RefIndex of the model's first
            ' category.
            Dim referenceLabel As String = LabelList(PrimaryCurve.Model.Cat(0).RefIndex)
            row += 1
            cells(row, 1) = StringTable.ReadString(80995)
            cells(row, 2) = referenceLabel

            row += 1
            cells(row, 1) = StringTable.ReadString(1196115)
            cells(row, 2) = CStr(PrimaryCurve.Severity)

            Dim j As Integer
            ' AxisLabelX serves as a temporary for this row and the next. A positive Code gives
            ' the display name of the first secondary factor, and otherwise a fixed string.
            If PrimaryCurve.Code > 0 Then
                AxisLabelX = ProcDataHelpers.GetVarDisplayName(SecondaryFactorKinds(1), AxisGridCount, 0)
            Else
                AxisLabelX = StringTable.ReadString(167297)
            End If
            row += 1
            cells(row, 1) = StringTable.ReadString(950651)
            cells(row, 2) = AxisLabelX

            ' A positive Stride gives the display name of the first entry of FactorKindsAlt, and
            ' otherwise the same fixed string.
            If PrimaryCurve.Stride > 0 Then
                AxisLabelX = ProcDataHelpers.GetVarDisplayName(FactorKindsAlt(1), AxisGridCount, 0)
            Else
                AxisLabelX = StringTable.ReadString(167297)
            End If
            row += 1
            cells(row, 1) = StringTable.ReadString(1192479)
            cells(row, 2) = AxisLabelX

            row += 1
            cells(row, 1) = StringTable.ReadString(1196152)
            cells(row, 2) = CStr(PrimaryCurve.Version)

            row += 1
            cells(row, 1) = StringTable.ReadString(1196211)
            cells(row, 2) = CStr(PrimaryCurve.Retries)

            row += 1
            cells(row, 1) = StringTable.ReadString(989675)
            cells(row, 2) = ListSamples.FormatNumberValue(PrimaryCurve.LowerBound, ChartTitle)

            row += 1
            cells(row, 1) = StringTable.ReadString(990383)
            cells(row, 2) = ListSamples.FormatNumberValue(PrimaryCurve.Scale, InputPath)

            row += 1
            cells(row, 1) = StringTable.ReadString(1196278)
            cells(row, 2) = CStr(_subModel.NumBs)

            row += 1
            cells(row, 1) = StringTable.ReadString(1196337)
            cells(row, 2) = PrimaryCurve.Message

            row += 1
            cells(row, 1) = StringTable.ReadString(989716)
            cells(row, 2) = CStr(PrimaryCurve.Flags) & StringTable.ReadString(278327) & CStr(PrimaryCurve.Trials)

            row += 1
            cells(row, 1) = StringTable.ReadString(1196350)
            cells(row, 2) = CStr(PrimaryCurve.Statistic)

            row += 1
            cells(row, 1) = StringTable.ReadString(1196387)
            ' The value is converted to Single before CStr, so it prints with fewer significant
            ' digits.
            cells(row, 2) = CStr(CSng(PrimaryCurve.LogLikelihood))

            row += 1
            cells(row, 1) = StringTable.ReadString(923592)
            cells(row, 2) = StringTable.ReadString(979436) & PrimaryCurve.Title

            row += 1
            cells(row, 1) = StringTable.ReadString(989883)
            cells(row, 2) = StringTable.ReadString(979436) & AxisNote

            ' The row count comes from the left pair, which is always 16. The right pair restarts
            ' at row 0 and fills the same rows from the top.
            rowCount = row
            row = 0

            row += 1
            cells(row, 3) = StringTable.ReadString(923314)
            cells(row, 4) = CStr(PrimaryCurve.LikelihoodCounts.Total)

            row += 1
            cells(row, 3) = StringTable.ReadString(923510)
            cells(row, 4) = CStr(PrimaryCurve.LikelihoodCounts.Used)

            ' Conditional rows shift the rows after them up, so right-hand values have no fixed
            ' row. Cells never filled stay Nothing and print empty.
            If PrimaryCurve.Stride > 0 Then
                row += 1
                cells(row, 3) = StringTable.ReadString(1196424)
                cells(row, 4) = CStr(PrimaryCurve.LikelihoodCounts.Validation)
            End If

            row += 1
            cells(row, 3) = StringTable.ReadString(923430)
            cells(row, 4) = CStr(PrimaryCurve.LikelihoodCounts.XMissing)

            row += 1
            cells(row, 3) = StringTable.ReadString(923391)
            cells(row, 4) = CStr(PrimaryCurve.LikelihoodCounts.YMissing)

            If PrimaryCurve.Code > 0 Then
                row += 1
                cells(row, 3) = StringTable.ReadString(1196473)
                cells(row, 4) = CStr(PrimaryCurve.LikelihoodCounts.FMissing)
            End If

            row += 1
            cells(row, 3) = StringTable.ReadString(1196538)
            cells(row, 4) = CStr(PrimaryCurve.ResultIndexes(0))

            If PrimaryCurve.Code > 0 Then
                row += 1
                cells(row, 3) = StringTable.ReadString(978941)
                cells(row, 4) = CStr(PrimaryCurve.Offsets(0))
            End If

            ' All 16 rows are printed, since no right-hand column reaches past the left column's
            ' count.
            For j = 1 To rowCount
                AutoReportModule.WriteValues(cells(j, 1), cells(j, 2), cells(j, 3), cells(j, 4), HeKindSetting, "", 0)
            Next j

            ' The message at 1196773 is framed above and below by the same string.
            If _subModel.CSeparation = 1 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1196585), 0, HeKindSetting, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1196773), 0, HeKindSetting, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1196585), 0, HeKindSetting, 0)
            End If

            If _subModel.QSeparation = 1 Then
                ' When earlier footers exist, for example from the block above, a blank footer
                ' separates this message from them.
                If HeKindSetting.AutoReport.NumFooters1 > 0 Then
                    AutoReportModule.AddFooterText("", HeKindSetting, 0)
                End If
                AutoReportModule.AddFooterText(StringTable.ReadString(1196585), 0, HeKindSetting, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1197433), 0, HeKindSetting, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1196585), 0, HeKindSetting, 0)
            End If

            ' Column spacing is widened before the final layout call.
            AutoReportModule.ScaleColumnSpacing(2, 2.0F, HeKindSetting)
            AutoReportModule.ApplyKeepTogetherLayout(HeKindSetting, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class
End Namespace
