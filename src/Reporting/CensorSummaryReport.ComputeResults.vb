' Builds a table of fitted failure probabilities, with confidence limits, for each selected group
' of a censored-data regression fit. For each group it forms a location from the coefficients B
' and that group's column of Grid. It then standardizes each positive requested time under the
' chosen distribution and reports the CDF as a percentage. The limits come from a delta-method
' standard error, built from the gradient in Upper and the matrix Vc, and are applied on the logit
' scale. The heading rows are written before any data rows, and the keep-together layout is
' applied after the last row.
Imports System.Math

Namespace Reporting
    Friend NotInheritable Partial Class CensorSummaryReport

        ''' <summary>
        ''' Row buffer. It is reallocated for every time, so cells 5 and 6 stay Nothing when their
        ''' limits are skipped, and index 0 is never filled.
        ''' </summary>
        Private Extras As Object()

#Region " KM Curves "

        Private Sub ComputeResults()
            ' Writes the section title and two header rows ahead of the data rows.
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, Headers(85))
            AutoReportModule.SetReportTitleOnly(Headers(85), 0, HeSettings)
            AutoReportModule.ApplyRulerJustifications(_rulers(9), HeSettings)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(830375), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeSettings)
            AutoReportModule.Invoke(StringTable.ReadString(525881), 0, Aliases(2), 0, Aliases(1), 0, StringTable.ReadString(1052731), 0, ConfidencePercent & StringTable.ReadString(938636), 0, ConfidencePercent & StringTable.ReadString(938636), 0, HeSettings)

            ' This is 1/sqrt(2π), the constant of the standard normal density used for codes 1 to
            ' 3.
            LabelOffset = 1.0 / Sqrt(6.28318530717958)
            ' Two-sided normal critical value; with a CLAlpha of 0.05 this is about 1.96.
            RangeStart = Abs(DistributionFunctions.NormalQuantile(CensorRegion.CLAlpha / 2.0))

            ' Gradient buffer: slots 1 to Nx1 hold the coefficient terms and slot Limit holds the
            ' scale term.
            ReDim Upper(Limit)
            ' With ResultTableWanted at 1, only groups whose coefficient is exactly -1.7E+308 are
            ' reported; with any other nonzero value every group is.
            For Layer = 1 To Order
                If ResultTableWanted = 1 Then
                    If Coefficients(Layer) = -1.7E+308 Then
                        Rows = 0
                    Else
                        Rows = 1
                    End If
                Else
                    Rows = 0
                End If
                If Rows = 0 Then
                    Threshold = 0.0
                    ' The group's location is the sum of B(i) * Grid(i, Layer).
                    For PointCount = 1 To CensorRegion.Nx1
                        Threshold += CensorRegion.B(PointCount) * Grid(PointCount, Layer)
                    Next PointCount
                    For RightIndex = 1 To CensorRegion.NumRelTimes
                        ' Skips non-positive times and a non-positive scale, which keeps the logs
                        ' and the division by S defined.
                        If CensorRegion.RelTimes(RightIndex) > 0.0 And CensorRegion.S > 0.0 Then
                            ' Codes 1, 2, 4, 6 and 8 take a log of the time (code 1 uses base 10),
                            ' while 3, 5 and 7 use the time as is. Codes 1 to 3 are normal, 4, 5
                            ' and 8 are Gumbel, and 6 and 7 are logistic. MarkerSize is F(z),
                            ' where z = (transformed time - location) / S.
                            Select Case CensorRegion.distribution
                                Case 4, 8
                                    FontSize = Log(CensorRegion.RelTimes(RightIndex))
                                    RangeEnd = (FontSize - Threshold) / CensorRegion.S
                                    MarkerSize = DistributionFunctions.GumbelCdf(RangeEnd)
                                Case 1
                                    If CensorRegion.RelTimes(RightIndex) > 0.0 Then FontSize = SpecialFunctions.Log10(CensorRegion.RelTimes(RightIndex)) Else FontSize = -99.0
                                    RangeEnd = (FontSize - Threshold) / CensorRegion.S
                                    MarkerSize = DistributionFunctions.NormalCdf(RangeEnd)
                                Case 2
                                    If CensorRegion.RelTimes(RightIndex) > 0.0 Then FontSize = Log(CensorRegion.RelTimes(RightIndex)) Else FontSize = -99.0
                                    RangeEnd = (FontSize - Threshold) / CensorRegion.S
                                    MarkerSize = DistributionFunctions.NormalCdf(RangeEnd)
                                Case 3
                                    FontSize = CensorRegion.RelTimes(RightIndex)
                                    RangeEnd = (FontSize - Threshold) / CensorRegion.S
                                    MarkerSize = DistributionFunctions.NormalCdf(RangeEnd)
                                Case 5
                                    FontSize = CensorRegion.RelTimes(RightIndex)
                                    RangeEnd = (FontSize - Threshold) / CensorRegion.S
                                    MarkerSize = DistributionFunctions.GumbelCdf(RangeEnd)
                                Case 6
                                    If CensorRegion.RelTimes(RightIndex) > 0.0 Then FontSize = Log(CensorRegion.RelTimes(RightIndex)) Else FontSize = -99.0
                                    RangeEnd = (FontSize - Threshold) / CensorRegion.S
                                    MarkerSize = DistributionFunctions.LogisticCdf(RangeEnd)
                                Case 7
                                    FontSize = CensorRegion.RelTimes(RightIndex)
                                    RangeEnd = (FontSize - Threshold) / CensorRegion.S
                                    MarkerSize = DistributionFunctions.LogisticCdf(RangeEnd)
                            End Select

                            ReDim Extras(7)
                            Extras(1) = CensorRegions(Layer).Key
                            Extras(2) = ListSamples.FormatNumberValue(Estimates(Layer), Prefix)
                            Extras(3) = ListSamples.FormatNumberValue(CensorRegion.RelTimes(RightIndex), Suffix)
                            Extras(4) = ListSamples.FormatNumberValue(MarkerSize * 100.0, Separator)
                            ' Limits are computed only when 0 < F < 1, because the logit
                            ' half-width divides by F(1 - F).
                            If MarkerSize < 1.0 And MarkerSize > 0.0 Then
                                ' Computes the density f(z) that matches the CDF chosen above. The
                                ' 300 and 150 cutoffs keep Exp from overflowing, and f is taken as
                                ' zero beyond them.
                                Select Case CensorRegion.distribution
                                    Case 4, 5, 8
                                        If RangeEnd < 300.0 Then
                                            LineWidth = Exp(RangeEnd - Exp(RangeEnd))
                                        Else
                                            LineWidth = 0.0
                                        End If
                                    Case 6, 7
                                        If RangeEnd < 150.0 Then
                                            MarginBottom = Exp(RangeEnd)
                                            LineWidth = MarginBottom / (1.0 + MarginBottom) ^ 2
                                        Else
                                            LineWidth = 0.0
                                        End If
                                    Case 1, 2, 3
                                        LineWidth = LabelOffset * Exp(-RangeEnd * RangeEnd / 2.0)
                                End Select
                                ' Gradient of F: dF/dB_i = -x_i * f / S, and dF/dS = -z * f / S.
                                For PointCount = 1 To CensorRegion.Nx1
                                    Upper(PointCount) = -Grid(PointCount, Layer) * LineWidth / CensorRegion.S
                                Next PointCount
                                Upper(Limit) = -RangeEnd / CensorRegion.S * LineWidth
                                ' Accumulates the quadratic form g'Vc g, which is the delta-method
                                ' variance of F when Vc is the covariance of B and S. Abs absorbs
                                ' a small negative value caused by rounding.
                                OriginX = 0.0
                                For PointCount = 1 To Limit
                                    For PrecisionDigits = 1 To Limit
                                        OriginX += Upper(PointCount) * Upper(PrecisionDigits) * CensorRegion.Vc(PointCount, PrecisionDigits)
                                    Next PrecisionDigits
                                Next PointCount
                                OriginX = Sqrt(Abs(OriginX))
                                MarginTop = 1.0 - MarkerSize
                                ' Half-width w on the logit scale. For example, with F = 0.5, SE =
                                ' 0.05 and 1.96, w = 0.392, so the lower limit is 0.5/(0.5 +
                                ' 0.5e^0.392) ≈ 40.3% and the upper limit is about 59.7%.
                                MarginRight = RangeStart * OriginX / (MarkerSize * MarginTop)
                                ' Guards Exp against overflow; the lower-limit cell stays empty
                                ' when w is too large.
                                If MarginRight < 300.0 Then
                                    Extras(5) = ListSamples.FormatNumberValue(MarkerSize / (MarkerSize + MarginTop * Exp(MarginRight)) * 100.0, Separator)
                                End If
                                ' The upper limit uses e^-w, so it always lies between F and 1.
                                If -MarginRight < 300.0 Then
                                    Extras(6) = ListSamples.FormatNumberValue(MarkerSize / (MarkerSize + MarginTop * Exp(-MarginRight)) * 100.0, Separator)
                                End If
                            End If
                            ' Emits one row for each reported group and positive time.
                            AutoReportModule.AppendValues(Extras(1), ValuePrecision, Extras(2), ValuePrecision, Extras(3), ValuePrecision, Extras(4), ValuePrecision, Extras(5), ValuePrecision, Extras(6), ValuePrecision, HeSettings, "", 0)
                        End If
                    Next RightIndex
                End If
            Next Layer
            ' Applied once, after every group's rows have been appended.
            AutoReportModule.ApplyKeepTogetherLayout(HeSettings, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

#End Region

    End Class
End Namespace
