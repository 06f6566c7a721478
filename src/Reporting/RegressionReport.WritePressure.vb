' Builds two tables in a report from the fitted results in _results: a sums-of-squares table with
' model, error and total rows and an optional power column, then a table setting the values named
' Press, PressAbs and PressR2 beside SSError, SumAbsResid and RSquare. Each method adds a note
' line to the panel, sets a title, writes three heading rows, appends data rows and finally
' applies the keep-together layout to _header. The shared _rowValues array carries the proportion
' cell from one row to the next.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

    Private Sub WriteReport()

        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1267166))
        End With

        With _results

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1267166), 0, _header)

            ' Headings
            AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(1266974), 0, "", 0, "", 0, "", 0, "", 0, _header)
            AutoReportModule.Invoke(StringTable.ReadString(529474), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(1266989), 0, StringTable.ReadString(825901), 0, StringTable.ReadString(207229), 0, "", 0, "", 0, _header)
            ' The last heading cell names the power column only when ComputePower is positive, so
            ' the heading stays blank when no power is reported.
            AutoReportModule.Invoke(StringTable.ReadString(825203), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(856254), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, If(.ComputePower <= 0, "", StringTable.ReadString(920021)), 0, _header)

            ' Only index 3 is used here; it holds the proportion cell and is overwritten before
            ' each row that needs it.
            ReDim _rowValues(8)

            ' When NoInt is 0, an extra row is written whose count is 1 - NoInt = 1 and whose sum
            ' and mean cells both show SSMean.
            If .Mdl.NoInt = 0 Then
                AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1 - .Mdl.NoInt, _sampleCount, "", 0, ListSamples.FormatNumberValue(.SSMean, .Fmt(6)), _sampleCount, ListSamples.FormatNumberValue(.SSMean, .Fmt(6)), _sampleCount, _header, "", 0)
            End If

            'Compute the power of the F test
            EstimatedPower = -1.7E+308
            ' -1.7E+308 marks a missing value, so EstimatedPower keeps that marker unless an F
            ' ratio exists, DFe is positive and ComputePower is positive.
            If .FRatio <> -1.7E+308 Then
                _nax = .NAX
                _dfError = .DFe
                If _dfError > 0 Then
                    ' The critical value is the F quantile at 1 - AlphaTests with NAX and DFe
                    ' degrees of freedom; AlphaTests 0.05 gives the 0.95 quantile.
                    _criticalValue = DistributionFunctions.FQuantile(1 - .AlphaTests, _nax, _dfError)
                    If .ComputePower > 0 Then
                        ' The fourth argument is NAX times the observed F ratio, so NAX 3 and
                        ' FRatio 4 pass 12.
                        EstimatedPower = 1 - DistributionFunctions.BetaCdf(_criticalValue, _nax, _dfError, _nax * .FRatio)
                    End If
                End If
            End If

            ' A negative RSquare leaves the cell blank rather than printing a negative proportion.
            If .RSquare >= 0 Then
                _rowValues(3) = ListSamples.FormatNumberValue(.RSquare, .Fmt(2))
            Else
                _rowValues(3) = ""
            End If

            AutoReportModule.AppendValues(_sectionTitles(19), 0, .NAX, _sampleCount, _rowValues(3), _sampleCount, ListSamples.FormatNumberValue(.SSModel, .Fmt(6)), _sampleCount, ListSamples.FormatNumberValue(.MSModel, .Fmt(6)), _sampleCount, ListSamples.FormatNumberValue(.FRatio, .Fmt(12)), _sampleCount, ListSamples.FormatNumberValue(.FFProb, .Fmt(8)), _sampleCount, ListSamples.FormatNumberValue(EstimatedPower, .Fmt(8)), _sampleCount, _header, "", 0)

            ' The error row shows the complement, so RSquare 0.82 prints 0.18.
            If .RSquare >= 0 Then
                _rowValues(3) = ListSamples.FormatNumberValue(1 - .RSquare, .Fmt(2))
            Else
                _rowValues(3) = ""
            End If

            AutoReportModule.AppendValues(StringTable.ReadString(294830), 0, .DFe, _sampleCount, _rowValues(3), _sampleCount, ListSamples.FormatNumberValue(.SSError, .Fmt(6)), _sampleCount, ListSamples.FormatNumberValue(.MSError, .Fmt(6)), _sampleCount, _header, "", 0)

            ' The label for the total row depends on whether NoInt is 0.
            If .Mdl.NoInt = 0 Then
                _rowValues(3) = StringTable.ReadString(825473)
            Else
                _rowValues(3) = StringTable.ReadString(525888)
            End If

            ' Total degrees of freedom are N + NoInt - 1: N 20 gives 19 when NoInt is 0 and 20
            ' when NoInt is 1.
            AutoReportModule.AppendValues(_rowValues(3), 0, .N + .Mdl.NoInt - 1, _sampleCount, "", _sampleCount, ListSamples.FormatNumberValue(.SSTotal, .Fmt(6)), _sampleCount, ListSamples.FormatNumberValue(.MSTotal, .Fmt(6)), _sampleCount, _header, "", 0)

            If .ComputePower > 0 Then
                ' The footer, which embeds AlphaTestsStr, appears only when the power column was
                ' filled.
                AutoReportModule.AddFooterText(StringTable.ReadString(1163829) & .AlphaTestsStr & StringTable.ReadString(201514), 0, _header, 0)
            End If

            ' The layout call comes last so that it covers every heading and row added above.
            AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End With

    End Sub

    Private Sub WritePressure()

        Dim D7 As Integer

        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1267223))
        End With

        With _results

            If .FmtV(6) = 0 Or .FmtV(2) = 0 Then
                D7 = 0
            Else
                D7 = SpecialFunctions.Add(.FmtV(2), .FmtV(6))
            End If

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(653798), 0, _header)

            ' Headings
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1159675), 0, StringTable.ReadString(1159675), 0, _header)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(649375), 0, StringTable.ReadString(848852), 0, _header)
            AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(14010), 0, StringTable.ReadString(14010), 0, _header)

            ' Each row places a Press-named value in the first column and its ordinary counterpart
            ' in the second.
            AutoReportModule.AppendValues(StringTable.ReadString(1159684), 0, ListSamples.FormatNumberValue(.Press, .Fmt(6)), _sampleCount, ListSamples.FormatNumberValue(.SSError, .Fmt(6)), _sampleCount, _header, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(1159733), 0, ListSamples.FormatNumberValue(.PressAbs, .Fmt(6)), _sampleCount, ListSamples.FormatNumberValue(.SumAbsResid, .Fmt(6)), _sampleCount, _header, "", 0)
            AutoReportModule.AppendValues(StringTable.ReadString(656345), 0, ListSamples.FormatNumberValue(.PressR2, .Fmt(2)), _sampleCount, ListSamples.FormatNumberValue(.RSquare, .Fmt(2)), _sampleCount, _header, "", 0)

            AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End With
    End Sub


End Class
End Namespace
