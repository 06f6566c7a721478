' Produces two report sections from the shared CensorRegion state. WriteConfidenceIntervalReport
' walks each selected group and each requested percentile. For each pair it forms a linear value
' from B and that group's Grid column, takes a standard error from a quadratic form with
' CensorRegion.Vc, and builds a two-sided interval from the normal critical value for CLAlpha. It
' then back-transforms the interval by distribution code and appends one six-column row.
' BuildPrintTable configures PrintFormat and a label array, then prints Vc itself as a labelled
' square matrix. Both read Limit, Aliases, Headers, _rulers and HeSettings, which must already be
' set.
Namespace Reporting
Partial Friend NotInheritable Class CensorSummaryReport

    Private Sub WriteConfidenceIntervalReport()
        ' Header 86 goes both into the notes box and, as the title, into the auto report;
        ' BuildPrintTable uses header 87 instead.
        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, Headers(86))
        AutoReportModule.SetReportTitleOnly(Headers(86), 0, HeSettings)
        AutoReportModule.ApplyRulerJustifications(_rulers(9), HeSettings)
        ' Two heading rows: the first leaves the first three columns blank and labels only the
        ' last three, while the second names all six columns and puts the confidence percent
        ' before the two bound headings.
        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(869781), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeSettings)
        AutoReportModule.Invoke(StringTable.ReadString(525881), 0, Aliases(2), 0, StringTable.ReadString(148695), 0, Aliases(1), 0, ConfidencePercent + StringTable.ReadString(938636), 0, ConfidencePercent + StringTable.ReadString(938636), 0, HeSettings)
        ReDim Upper(Limit)
        ' Two-sided critical value shared by both bounds: with CLAlpha 0.05 the quantile of 0.025
        ' is about -1.96, and Abs turns it into 1.96.
        RangeStart = Math.Abs(DistributionFunctions.NormalQuantile(CensorRegion.CLAlpha / 2.0#))
        For Layer = 1 To Order
            ' A group is reported when Rows is 0. That is always the case when ConfidenceReportWanted is not 1.
            ' Otherwise it happens only when its coefficient holds the -1.7E+308 marker.
            If ConfidenceReportWanted = 1 Then
                If Coefficients(Layer) = -1.7E+308 Then
                    Rows = 0
                Else
                    Rows = 1
                End If
            Else
                Rows = 0
            End If
            If Rows = 0 Then
                Threshold = 0.0#
                ' Copies this group's Grid column into Upper and builds Threshold as its dot
                ' product with B over the first Nx1 entries; Upper keeps these values for the
                ' quadratic form below.
                For PointCount = 1 To CensorRegion.Nx1
                    Upper(PointCount) = Grid(PointCount, Layer)
                    Threshold = Threshold + CensorRegion.B(PointCount) * Upper(PointCount)
                Next PointCount
                For RightIndex = 1 To CensorRegion.NumPercentiles
                    ' Turns the percentile into a standard quantile of the family chosen by the
                    ' distribution code; for a code outside 1 to 8, OriginY keeps its previous
                    ' value.
                    Select Case CensorRegion.distribution
                        Case 4, 5, 8
                            OriginY = DistributionFunctions.ExtremeValueQuantile(CensorRegion.Percentiles(RightIndex))
                        Case 6, 7
                            OriginY = DistributionFunctions.Logit(CensorRegion.Percentiles(RightIndex))
                        Case 1, 2, 3
                            OriginY = DistributionFunctions.NormalQuantile(CensorRegion.Percentiles(RightIndex))
                    End Select
                    OriginX = 0.0#
                    ' The last slot of Upper takes the quantile, so the double loop over 1..Limit
                    ' weights Vc by both the Grid values and the quantile.
                    Upper(Limit) = OriginY
                    For PointCount = 1 To Limit
                        For PrecisionDigits = 1 To Limit
                            OriginX = OriginX + Upper(PointCount) * Upper(PrecisionDigits) * CensorRegion.Vc(PointCount, PrecisionDigits)
                        Next PrecisionDigits
                    Next PointCount
                    ' Abs keeps the square root defined if the quadratic form comes out slightly
                    ' negative, so the standard error is never negative.
                    OriginX = Math.Sqrt(Math.Abs(OriginX))
                    ' Point value on the transformed scale, then its lower and upper bounds. For
                    ' example, Threshold 1.0, OriginY 0.5 and S 2.0 give 2.0, and with OriginX 0.5
                    ' and RangeStart 1.96 the bounds are 1.02 and 2.98.
                    Rotation = Threshold + OriginY * CensorRegion.S
                    Scale = Rotation - RangeStart * OriginX
                    TitleOffset = Rotation + RangeStart * OriginX
                    ' Codes 2, 4, 6 and 8 use exp, code 1 uses powers of ten (2.0 becomes 100),
                    ' and codes 3, 5 and 7 stay on the linear scale. Any value of 300 or more is
                    ' replaced by the -1.7E+308 marker instead of being raised.
                    Select Case CensorRegion.distribution
                        Case 2, 4, 6, 8
                            If Rotation < 300.0# Then
                                Rotation = Math.Exp(Rotation)
                            Else
                                Rotation = -1.7E+308
                            End If
                            If Scale < 300.0# Then
                                Scale = Math.Exp(Scale)
                            Else
                                Scale = -1.7E+308
                            End If
                            If TitleOffset < 300.0# Then
                                TitleOffset = Math.Exp(TitleOffset)
                            Else
                                TitleOffset = -1.7E+308
                            End If
                        Case 1
                            If Rotation < 300.0# Then
                                Rotation = 10.0# ^ Rotation
                            Else
                                Rotation = -1.7E+308
                            End If
                            If Scale < 300.0# Then
                                Scale = 10.0# ^ Scale
                            Else
                                Scale = -1.7E+308
                            End If
                            If TitleOffset < 300.0# Then
                                TitleOffset = 10.0# ^ TitleOffset
                            Else
                                TitleOffset = -1.7E+308
                            End If
                    End Select
                    ' Row cells in order: group key, formatted estimate, percentile as a percent,
                    ' point value, lower bound, upper bound.
                    ReDim Extras(6)
                    Extras(1) = CensorRegions(Layer).Key
                    Extras(2) = ListSamples.FormatNumberValue(Estimates(Layer), Prefix)
                    Extras(3) = ListSamples.FormatNumberValue(CensorRegion.Percentiles(RightIndex) * 100.0#, Separator)
                    Extras(4) = ListSamples.FormatNumberValue(Rotation, Suffix)
                    Extras(5) = ListSamples.FormatNumberValue(Scale, Suffix)
                    Extras(6) = ListSamples.FormatNumberValue(TitleOffset, Suffix)
                    AutoReportModule.AppendValues(Extras(1), ValuePrecision, Extras(2), ValuePrecision, Extras(3), ValuePrecision, Extras(4), ValuePrecision, Extras(5), ValuePrecision, Extras(6), ValuePrecision, HeSettings, "", 0)
                Next RightIndex
            End If
        Next Layer
        ' The keep-together layout is applied once, after every group's rows have been appended.
        AutoReportModule.ApplyKeepTogetherLayout(HeSettings, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Sub BuildPrintTable()
        Call AutoReportModule.WriteSectionList(87, 87, Priority, Sections)
        ' Sheet gets four extra rows beyond the Limit rows of the matrix.
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + Limit
        Call MatrixPrintHelpers.ResetPrintOptions(PrintFormat)
        PrintFormat.Page = HeSettings.Ptt
        PrintFormat.SectionTitle = Headers(87)
        PrintFormat.Dbl = ValuePrecision
        ' Clears the formats of the six columns that MaxColumns allows.
        For RightIndex = 1 To 6
            PrintFormat.ColFormat(RightIndex) = ""
        Next RightIndex
        PrintFormat.NumHeaders = 1
        PrintFormat.BoldHeaders = True
        PrintFormat.UnderlineHeaders = True
        PrintFormat.BoldRowLabels = True
        PrintFormat.MatFormat = 1
        ' For distribution 4 the table is given Limit-1 rows and columns rather than Limit.
        If (CensorRegion.distribution <> 4) Then
            PrintFormat.NumRows = Limit
            PrintFormat.NumColumns = Limit
        Else
            PrintFormat.NumRows = Limit - 1
            PrintFormat.NumColumns = Limit - 1
        End If
        PrintFormat.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        PrintFormat.MaxColumns = 6
        PrintFormat.LabelRuler = _rulers(6)
        PrintFormat.DataRuler = _rulers(6)
        ReDim Paths(Limit)
        ' Slots 2..Nx1 take aliases, slot Limit gets a string chosen by the same family grouping
        ' as the quantiles, and slot 1 gets a fixed string; the one Paths array is passed for all
        ' three label arguments.
        For RightIndex = 1 To CensorRegion.Nx1 - 1
            Paths(RightIndex + 1) = Aliases(RightIndex + 1)
        Next RightIndex
        Select Case CensorRegion.distribution
            Case 4, 5, 8
                Paths(Limit) = StringTable.ReadString(1277122)
            Case 1, 2, 3, 6, 7
                Paths(Limit) = StringTable.ReadString(868656)
        End Select
        Paths(1) = StringTable.ReadString(341265)
        Call AutoReportModule.FillMatrixTable(0, PrintFormat, CensorRegion.Vc, Paths, Paths, Paths, HeSettings, MatrixPrintHelpers.Defaults.Left)
    End Sub
End Class
End Namespace
