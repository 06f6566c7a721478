' Builds report sections for a model with a categorical outcome, passing state through class
' fields rather than parameters. The paging routines set CategoryIndex, FirstCategory,
' LastCategory, Slot, FirstVar and LastVar before each WriteObservationRows call.
' WriteSectionResults sets the shared Offset field to each category in turn, and ComputeArea and
' WriteTableHeader read it. For each row, ComputeArea forms a four-cell count split, gets
' statistics from EffectSizeCalculator and adds up a trapezoid area. WriteSummary lists
' per-category counts and the percentage on the diagonal of the classification matrix.
Imports ZENDEZO.Enums

Namespace Reporting
    Friend NotInheritable Partial Class AreaCalculator

        ''' <summary>
        ''' Splits categories 1 to Severity into blocks of five and writes one group of rows per
        ''' block. With Severity 12 the blocks are 1-5, 6-10 and 11-12, and the last block is cut
        ''' short at Severity.
        ''' </summary>
        Private Sub PaginateRows()
            CategoriesPerBlock = 5
            Slot = 1
            For CategoryIndex = 1 To PrimaryCell.Severity Step CategoriesPerBlock
                FirstCategory = CategoryIndex
                LastCategory = FirstCategory + CategoriesPerBlock - 1
                If LastCategory > PrimaryCell.Severity Then
                    LastCategory = PrimaryCell.Severity
                End If
                WriteObservationRows()
            Next
        End Sub

        ''' <summary>
        ''' Writes one single-category group of rows for every category except Lower. Slot is fixed
        ''' at 1.
        ''' </summary>
        Private Sub ComputeSpans()
            Slot = 1
            For CategoryIndex = 1 To PrimaryCell.Severity
                If CategoryIndex <> PrimaryCell.Lower Then
                    FirstCategory = CategoryIndex
                    LastCategory = CategoryIndex
                    WriteObservationRows()
                End If
            Next
        End Sub

        Private Sub WriteColumnBlocks()
            VarsPerBlock = 3
            For CategoryIndex = 1 To PrimaryCell.Severity
                If CategoryIndex <> PrimaryCell.Lower Then
                    ' Splits the columns into blocks of three for each CategoryIndex except Lower. With
                    ' seven columns: 1-3, 4-6, 7-7.
                    For Slot = 1 To _subModel.NumActiveXs Step VarsPerBlock
                        FirstVar = Slot
                        LastVar = FirstVar + VarsPerBlock - 1
                        If LastVar > _subModel.NumActiveXs Then
                            LastVar = _subModel.NumActiveXs
                        End If
                        WriteObservationRows()
                    Next
                End If
            Next
        End Sub

        ''' <summary>
        ''' Offset is a class field, so it must be set before each ComputeArea call because
        ''' ComputeArea and WriteTableHeader both read it.
        ''' </summary>
        Private Sub WriteSectionResults()
            For Offset = 1 To PrimaryCell.Severity
                ComputeArea()
            Next
        End Sub

        Private Sub WriteTableHeader()
            ' Uses ruler 16. The title ends with the label of the current Offset category, and the
            ' two header rows each hold nine cells plus an empty tenth.
            AutoReportModule.ApplyRulerJustifications(Rulers(16), ElementKind)
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1200488) & PrimaryCell.Model.Cat(0).C(Offset), 0, ElementKind)
            AutoReportModule.InvokeWithArguments(StringTable.ReadString(825929), 0, StringTable.ReadString(1194493), 0, StringTable.ReadString(1194506), 0, StringTable.ReadString(1194519), 0, StringTable.ReadString(1194532), 0, StringTable.ReadString(766574), 0, StringTable.ReadString(766597), 0, StringTable.ReadString(766574), 0, StringTable.ReadString(230634), 0, "", 0, ElementKind)
            AutoReportModule.InvokeWithArguments(StringTable.ReadString(1194572), 0, StringTable.ReadString(2962), 0, StringTable.ReadString(2942), 0, StringTable.ReadString(2922), 0, StringTable.ReadString(2885), 0, StringTable.ReadString(1200531), 0, StringTable.ReadString(1200546), 0, StringTable.ReadString(1200561), 0, StringTable.ReadString(862400), 0, "", 0, ElementKind)
        End Sub

        ''' <summary>
        ''' The area starts at point (1, 1), held in Maximum and Kurtosis. Tag makes the table
        ''' header appear only once, before the first row.
        ''' </summary>
        Private Sub ComputeArea()
            Tag = 0
            Maximum = 1.0
            Kurtosis = 1.0
            ScaleX = 0.0
            For PageCount = 1 To PrimaryCell.Rows
                If Tag = 0 Then
                    WriteTableHeader()
                End If
                Tag = 1
                Result.Estimate = PrimaryCell.Cube(1, Offset, PageCount)
                Result.Skewness = PrimaryCell.Cube(0, Offset, PageCount)
                ' The four cells always add up to Offsets(0). For example, with Offsets(0)=100,
                ' Offsets(Offset)=40, Estimate=30 and Skewness=10, ScaleFactor is 10 and Offset is
                ' 50.
                Result.ScaleFactor = PrimaryCell.Offsets(Offset) - Result.Estimate
                Result.Offset = PrimaryCell.Offsets(0) - Result.Estimate - Result.Skewness - Result.ScaleFactor
                EffectSizeCalculator.DeriveStatistics(Result)
                ' Deviance is the share of Estimate plus Skewness in the total, 40/100 = 0.4 in
                ' the example above. When the total is zero it stays 0, which avoids a division by
                ' zero.
                Deviance = Result.Estimate + Result.Offset + Result.ScaleFactor + Result.Skewness
                If Deviance > 0 Then
                    Deviance = (Result.Estimate + Result.Skewness) / Deviance
                End If
                ' A point is added only when both derived values are non-negative. Otherwise
                ' Tolerance gets a very large negative value, and the previous point stays in
                ' place for the next row.
                If Result.CeilingValue >= 0 And Result.Counter >= 0 Then
                    Tolerance = Result.CeilingValue + Result.Counter
                    Median = Result.Counter
                    Minimum = 1 - Result.CeilingValue
                    ' Both branches add width × (smaller height + half the difference), which is
                    ' the trapezoid rule. From (1, 1), with Counter 0.8 and CeilingValue 0.7, the
                    ' width is 0.7 and the added area is 0.7 × (0.1 + 0.8) = 0.63.
                    If Median > Kurtosis Then
                        ScaleX += Math.Abs(Maximum - Minimum) * (Math.Abs(Kurtosis - Median) / 2 + Kurtosis)
                    Else
                        ScaleX += Math.Abs(Maximum - Minimum) * (Math.Abs(Kurtosis - Median) / 2 + Median)
                    End If
                    ' The current point becomes the left edge of the next trapezoid.
                    Kurtosis = Median
                    Maximum = Minimum
                Else
                    Tolerance = -1.7E+308
                End If
                AutoReportModule.AppendValues(ListSamples.FormatNumberValue(PrimaryCell.Vector(PageCount), UnitName), ValuePrecision, Result.Estimate, ValuePrecision, Result.Offset, ValuePrecision, Result.ScaleFactor, ValuePrecision, Result.Skewness, ValuePrecision, ListSamples.FormatNumberValue(Result.Counter, UnitName), ValuePrecision, ListSamples.FormatNumberValue(Result.CeilingValue, UnitName), ValuePrecision, ListSamples.FormatNumberValue(Tolerance, UnitName), ValuePrecision, ListSamples.FormatNumberValue(Deviance, UnitName), ValuePrecision, "", ValuePrecision, ElementKind, "", 0)
            Next
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1194623), 0, ElementKind, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, ElementKind, 0)
            ' The accumulated area appears in the footer. It covers only the points the loop
            ' reached.
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1200586) & ListSamples.FormatNumberValue(ScaleX, UnitName), 0, ElementKind, 0)
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, ElementKind, 0)
            AutoReportModule.ApplyKeepTogetherLayout(ElementKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub WriteSummary()
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(669846), 0, ElementKind)
            AutoReportModule.WriteSectionList(6, 6, Bands, _sections)
            AutoReportModule.ApplyRulerJustifications(Rulers(14), ElementKind)
            AutoReportModule.Invoke(PrimaryCell.Model.Vars(PrimaryCell.Pages).VarName, 0, "", 0, StringTable.ReadString(1200633), 0, "", 0, StringTable.ReadString(1200646), 0, StringTable.ReadString(1200669), 0, ElementKind)
            AutoReportModule.Invoke(StringTable.ReadString(246412), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(1195043), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(1195079), 0, ElementKind)
            Intercept = 0.0
            For Offset = 1 To PrimaryCell.Severity
                Query = ListSamples.FormatNumberValue(PrimaryCell.Quantiles(Offset), UnitName)
                ' A negative r gives an empty cell instead of its square.
                If _subModel.r(Offset) >= 0 Then
                    Formula = ListSamples.FormatNumberValue(Math.Pow(_subModel.r(Offset), 2), UnitName)
                Else
                    Formula = ""
                End If
                ' Intercept adds up the diagonal of Classified, the cases where a category matches
                ' itself, so the total row can report an overall percentage.
                Intercept += _subModel.Classified(Offset, Offset)
                If PrimaryCell.Offsets(Offset) > 0 Then
                    ' This is the percentage of the category's count that falls on the diagonal.
                    ' It is left blank when the count is zero.
                    Source = ListSamples.FormatNumberValue(100 * _subModel.Classified(Offset, Offset) / PrimaryCell.Offsets(Offset), OutputPath)
                Else
                    Source = ""
                End If
                AutoReportModule.AppendValues(PrimaryCell.Model.Cat(0).C(Offset), 0, PrimaryCell.Offsets(Offset), 0, PrimaryCell.ResultIndexes(Offset), 0, Query, 0, Formula, 0, Source, 0, ElementKind, "", 0)
            Next
            If PrimaryCell.Offsets(0) > 0 Then
                ' The overall percentage is the diagonal total over Offsets(0). A diagonal sum of
                ' 80 out of 100 gives 80.
                Source = ListSamples.FormatNumberValue(100 * Intercept / PrimaryCell.Offsets(0), OutputPath)
            Else
                Source = ""
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(525888), 0, PrimaryCell.Offsets(0), 0, PrimaryCell.ResultIndexes(0), 0, "", 0, "", 0, Source, 0, ElementKind, "", 0)
            AutoReportModule.ApplyKeepTogetherLayout(ElementKind, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
