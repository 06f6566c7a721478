' Builds one distribution-fit report section: it adds a label to the notes box, sets the title,
' then writes a six-column parameter table that compares the wPP and wMLE fits held by the group
' at index Dataset.ColumnCount, followed by summary statistics, solver counts and a footer. All
' output goes through AutoReportModule, and the order of calls is the order in which rows appear.
' The shared fields RowValues, ValuePrecision and CurrentHeType carry state across the steps.
' ComputeDistributionStats must run on both fits before their mean, median, mode and variance are
' read.
Imports System.Math
Imports System.Windows.Forms


Namespace Reporting

    Partial Friend NotInheritable Class WeibullReportWriter

        Private Sub WriteWeibullReport()

            StyleMapper.AppendLine(Panel.RichTextBox_Notes, Labels(2))

            ' When LastRow is 1 the title is only the distribution name and Labels(2). Otherwise
            ' it also carries the shape label chosen by Dataset.Order and the group name at
            ' GroupIndex.
            If Dataset.LastRow = 1 Then
                AutoReportModule.SetReportTitleOnly(WeibullCalculator.GetDistributionName(Dataset.FirstRow) & StringTable.ReadString(50523) & Labels(2), 0, CurrentHeType)
            Else
                AutoReportModule.SetReportTitleOnly(WeibullCalculator.GetDistributionName(Dataset.FirstRow) & StringTable.ReadString(50523) & Labels(2) & StringTable.ReadString(938334) & ShapeLabels(Dataset.Order) & StringTable.ReadString(566560) & _groupNames(GroupIndex), 0, CurrentHeType)
            End If
            ' Runs after the title and before any table row, so every row below is laid out with
            ' Rulers(2).
            AutoReportModule.ApplyRulerJustifications(Rulers(2), CurrentHeType)

            ' The first two header rows start with an empty cell and give five column captions.
            ' The last two captions of the second row are prefixed with ReportPrefix.
            AutoReportModule.Invoke("", 0, StringTable.ReadString(305858), 0, StringTable.ReadString(83279), 0, StringTable.ReadString(938444), 0, StringTable.ReadString(938444), 0, StringTable.ReadString(938444), 0, CurrentHeType)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(131610), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(130270), 0, ReportPrefix & StringTable.ReadString(938485), 0, ReportPrefix & StringTable.ReadString(938500), 0, CurrentHeType)

            ' A third header row fills all six cells, including the label column.
            AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(872413), 0, StringTable.ReadString(872413), 0, CurrentHeType)

            ' Every value row in this block is read from this one group, and from its two fits,
            ' wPP and wMLE.
            With Dataset.Groups(Dataset.ColumnCount)
                'Shape --------------------------------------------------------
                RowValues = New Object() {Nothing, .wPP.Shape.Value, .wMLE.Shape.Value, .wMLE.Shape.SE, .wMLE.Shape.Lower, .wMLE.Shape.Upper}
                ' Slot 0 of RowValues is Nothing, so indices 1 to 5 match the five value columns:
                ' wPP estimate, wMLE estimate, its SE, and its lower and upper bounds.
                If Dataset.Rank8 < 1 Then
                    AutoReportModule.AppendValues(_shapeRowLabel, 0, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, RowValues(5), ValuePrecision, CurrentHeType, "", 0)
                Else
                    Select Case Dataset.FirstRow
                        Case 1, 2
                            AutoReportModule.AppendValues(_shapeRowLabel, 0, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, RowValues(5), ValuePrecision, CurrentHeType, "", 0)
                        Case Else
                            AutoReportModule.AppendValues(_shapeRowLabel, 0, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, RowValues(5), ValuePrecision, CurrentHeType, "", 0)
                    End Select
                End If

                'Scale --------------------------------------------------------
                RowValues = New Object() {Nothing, .wPP.Scale.Value, .wMLE.Scale.Value, .wMLE.Scale.SE, .wMLE.Scale.Lower, .wMLE.Scale.Upper}
                If Dataset.Rank8 < 1 Then
                    AutoReportModule.AppendValues(_scaleRowLabel, 0, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, RowValues(5), ValuePrecision, CurrentHeType, "", 0)
                Else
                    Select Case Dataset.FirstRow
                        Case 1, 2
                            AutoReportModule.AppendValues(_scaleRowLabel, 0, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, RowValues(5), ValuePrecision, CurrentHeType, "", 0)
                        Case Else
                            AutoReportModule.AppendValues(_scaleRowLabel, 0, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, RowValues(5), ValuePrecision, CurrentHeType, "", 0)
                    End Select
                End If

                'Threshold ----------------------------------------------------
                RowValues = New Object() {Nothing, .wPP.Threshold.Value, .wMLE.Threshold.Value, Nothing, Nothing, Nothing}
                ' Threshold has no SE or bounds, so RowValues(3) to (5) are Nothing and those
                ' cells are passed as empty values.
                AutoReportModule.AppendValues(StringTable.ReadString(1052872), 0, RowValues(1), ValuePrecision, RowValues(2), ValuePrecision, RowValues(3), ValuePrecision, RowValues(4), ValuePrecision, RowValues(5), ValuePrecision, CurrentHeType, "", 0)
                ' The empty string fills the wPP column, so the log-likelihood lands in the wMLE
                ' column.
                AutoReportModule.AppendValues(StringTable.ReadString(938607), 0, "", 0, .LogLikelihood, ValuePrecision, CurrentHeType, "", 0)

                ' Fills Mean, median, Mode and Variance on each fit. The next four rows read those
                ' fields, so this call must come first.
                WeibullCalculator.ComputeDistributionStats(Dataset.FirstRow, .wPP)
                WeibullCalculator.ComputeDistributionStats(Dataset.FirstRow, .wMLE)

                AutoReportModule.AppendValues(StringTable.ReadString(207229), 0, .wPP.Mean, ValuePrecision, .wMLE.Mean, ValuePrecision, CurrentHeType, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(11769), 0, .wPP.median, ValuePrecision, .wMLE.median, ValuePrecision, CurrentHeType, "", 0)
                AutoReportModule.AppendValues(StringTable.ReadString(818384), 0, .wPP.Mode, ValuePrecision, .wMLE.Mode, ValuePrecision, CurrentHeType, "", 0)
                ' Standard deviation is taken as the square root of the absolute variance. Abs
                ' keeps Sqrt from returning NaN on a negative variance, so a variance of -0.04
                ' shows as 0.2.
                AutoReportModule.AppendValues(StringTable.ReadString(868656), 0, Sqrt(Abs(.wPP.Variance)), ValuePrecision, Sqrt(Abs(.wMLE.Variance)), ValuePrecision, CurrentHeType, "", 0)

                ' These two lines are plain text. The three that follow report solver counters,
                ' and they come from the wMLE fit only.
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1052899), 0, CurrentHeType, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, CurrentHeType, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1052948), 0, .wMLE.DeIters, ValuePrecision, CurrentHeType, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1053015), 0, .wMLE.NwRestarts, ValuePrecision, CurrentHeType, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1053060), 0, .wMLE.NwIters, ValuePrecision, CurrentHeType, 0)
            End With
            ' TextBuilder.FormatSeed turns the significance level and the one- or two-sided flag
            ' into one line of bottom info.
            AutoReportModule.AddBottomInfo1Parts(TextBuilder.FormatSeed(_significanceLevel, _isTwoSided, StringTable.ReadString(279731)), 0, CurrentHeType, 0)
            ' Reuses the same string that was added inside the With block.
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, CurrentHeType, 0)

            Dim DeltaStr As String
            ' Picks the footer text for a GroupCount of 0 through 4.
            Select Case Dataset.GroupCount
                Case 0
                    DeltaStr = StringTable.ReadString(1053111)
                Case 1
                    DeltaStr = StringTable.ReadString(1053156)
                Case 2
                    DeltaStr = StringTable.ReadString(1053189)
                Case 3
                    DeltaStr = StringTable.ReadString(1053206)
                Case 4
                    DeltaStr = StringTable.ReadString(1053237)
            End Select

            Dim BiasStr As String
            ' Picks the footer text for a Count12 of 0 or 1.
            Select Case Dataset.Count12
                Case 0
                    BiasStr = StringTable.ReadString(1053276)
                Case 1
                    BiasStr = StringTable.ReadString(1053307)
            End Select

            ' The footer is joined from five pieces in a fixed order: lead text, DeltaStr, linking
            ' text, BiasStr and closing text.
            AutoReportModule.AddFooterText(StringTable.ReadString(1053338) & DeltaStr & StringTable.ReadString(1053478) & BiasStr & StringTable.ReadString(201514), ValuePrecision, CurrentHeType, 0)

            ' Runs last, after every row and footer has been added, so the whole section is laid
            ' out as one block with these spacing settings.
            AutoReportModule.ApplyKeepTogetherLayout(CurrentHeType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End Sub

    End Class

End Namespace
