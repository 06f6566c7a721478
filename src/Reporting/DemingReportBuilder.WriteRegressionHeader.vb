' Writes two report tables for one regression group g of a Deming fit into the shared
' _htmlReportState: a table of settings and results, and a table of per-variable moments. Both
' methods read their numbers from _regressionSettings.Group(g) and their labels from StringTable
' by numeric id. When there is more than one grouping level, they append the group variable name
' and the quoted GroupingLabels(g) to the title. Each method follows the same sequence: set the
' title, emit header rows with Invoke, append data rows with AppendValues, then close the block
' with ApplyKeepTogetherLayout.
Namespace Reporting
    Partial Friend NotInheritable Class DemingReportBuilder

        ''' <summary>
        ''' Builds a four-column table in which the left pair of columns holds settings and
        ''' coefficients and the right pair holds counts and variance figures, both pairs sharing
        ''' the same row numbers.
        ''' </summary>
        Private Sub WriteRegressionHeader(ByVal g As Integer)

            ' num_rows is the largest row index the left columns can reach: four variable rows,
            ' one grouping row, a blank spacer, regression type, SE type, degrees of freedom,
            ' intercept and slope make 11, and the two weighted iteration rows raise it to 13.
            ' Adding a row below without raising this count pushes k past the array bound and
            ' throws IndexOutOfRangeException.
            Dim num_rows As Integer = 11
            If _regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Weighted Then
                num_rows += 2
            End If

            ' The grouping suffix is added only when NumGroupingLevels > 1, so an ungrouped fit
            ' gets the bare title.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239) _
            + If(_regressionSettings.NumGroupingLevels > 1, StringTable.ReadString(938334) & _groupVarName & StringTable.ReadString(566560) & ListSamples.Quote(CStr(_regressionSettings.GroupingLabels(g)), False), ""), 0, _htmlReportState)

            AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, _htmlReportState)

            'For the titled table, we start off with a matrix of cell labels and corresponding values
            Dim results(num_rows, 4) As String
            With _regressionSettings.Group(g)
                ' k is the row, j the label column and i the value column; index 0 of both array
                ' dimensions is never used.
                Dim k As Integer = 1
                Dim j As Integer = 1
                Dim i As Integer = 2
                results(k, j) = StringTable.ReadString(1030087)
                results(k, i) = If(_regressionSettings.Y_InputType = RegressionTypes.InputSource.Raw, StringTable.ReadString(1030126), StringTable.ReadString(526539))
                k += 1

                results(k, j) = StringTable.ReadString(715894) & If(_regressionSettings.Y_InputType = RegressionTypes.InputSource.Summarized, StringTable.ReadString(306723), "")
                results(k, i) = ChartHelpers.TruncateWithEllipsis(_yVarNames, 17)
                k += 1

                results(k, j) = StringTable.ReadString(1030137)
                results(k, i) = If(_regressionSettings.X_InputType = RegressionTypes.InputSource.Raw, StringTable.ReadString(1030126), StringTable.ReadString(526539))
                k += 1

                results(k, j) = StringTable.ReadString(716074) & If(_regressionSettings.X_InputType = RegressionTypes.InputSource.Summarized, StringTable.ReadString(306723), "")
                results(k, i) = ChartHelpers.TruncateWithEllipsis(_xVarNames, 17)
                k += 1

                If _regressionSettings.NumGroupingLevels > 1 Then
                    results(k, j) = StringTable.ReadString(698957)
                    results(k, i) = If(_regressionSettings.NumGroupingVars > 0, _groupVarName, StringTable.ReadString(167297))
                    k += 1
                End If

                ' Skips one row so that a blank line separates the variable description from the
                ' fit settings; with no grouping, rows 1-4 are filled, row 5 stays empty and the
                ' regression type lands on row 6.
                k += 1
                results(k, j) = StringTable.ReadString(1030176)
                results(k, i) = If(_regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Ordinary, StringTable.ReadString(736004), StringTable.ReadString(1029120))
                k += 1

                results(k, j) = StringTable.ReadString(1030221)
                results(k, i) = If(_regressionSettings.SE_Type = RegressionTypes.StandardErrorKind.Bootstrap, StringTable.ReadString(1030248), StringTable.ReadString(716345))
                k += 1

                ' The degrees-of-freedom row appears only for analytic standard errors, so with
                ' bootstrap errors every row below moves up by one.
                If _regressionSettings.SE_Type = RegressionTypes.StandardErrorKind.Analytic Then
                    results(k, j) = StringTable.ReadString(1030265)
                    results(k, i) = If(_regressionSettings.Deming_DF_Type = RegressionTypes.DegreesOfFreedomKind.Standard, StringTable.ReadString(1030301), StringTable.ReadString(1030290))
                    k += 1
                End If

                If _regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Weighted Then
                    results(k, j) = StringTable.ReadString(835720)
                    results(k, i) = CStr(SpecialFunctions.IntForm(CInt(.Iters), CInt(_regressionSettings.MaxIters))) _
                    & StringTable.ReadString(278327) & CStr(_regressionSettings.MaxIters)
                    k += 1

                    results(k, j) = StringTable.ReadString(868550)
                    ' Iters <= MaxIters picks the first label and anything larger picks the
                    ' second, so this row reports whether the iterative fit stopped within its
                    ' iteration limit.
                    results(k, i) = If(.Iters <= _regressionSettings.MaxIters, StringTable.ReadString(205124), StringTable.ReadString(1030312))
                    k += 1
                End If

                results(k, j) = StringTable.ReadString(341265)
                ' Intercept and slope fill the last two left rows; with grouping, analytic errors
                ' and weighting, they land on rows 12 and 13, exactly num_rows.
                results(k, i) = ListSamples.FormatNumberValue(.Beta(0), _numberFormat.Beta)
                k += 1

                results(k, j) = StringTable.ReadString(1030345)
                results(k, i) = ListSamples.FormatNumberValue(.Beta(1), _numberFormat.Beta)
                k += 1

                ' Resets to row 1 and moves to columns 3 and 4, so the right-hand figures sit
                ' beside the settings rather than below them.
                k = 1
                j = 3
                i = 4
                results(k, j) = StringTable.ReadString(923314)
                results(k, i) = _regressionSettings.NumRowsProcessed
                k += 1

                results(k, j) = StringTable.ReadString(1030356)
                results(k, i) = _regressionSettings.MissingCount
                k += 1

                results(k, j) = StringTable.ReadString(923510)
                results(k, i) = .SampleCount
                ' Steps by two, which leaves row 4 empty on the right side.
                k += 2

                results(k, j) = StringTable.ReadString(1030405)
                results(k, i) = ListSamples.FormatNumberValue(.Lambda, _numberFormat.Ratio)
                k += 1

                results(k, j) = StringTable.ReadString(1030454)
                results(k, i) = ListSamples.FormatNumberValue(.ErrorVarianceY, _numberFormat.SD)
                k += 1

                results(k, j) = StringTable.ReadString(1030487)
                results(k, i) = ListSamples.FormatNumberValue(.ErrorVarianceX, _numberFormat.SD)
                k += 1
                results(k, j) = StringTable.ReadString(1030520)
                ' Square root of the error variance divided by the mean: ErrorVarianceY = 4 with
                ' YMean = 10 gives 2 / 10 = 0.2. A zero mean yields Infinity or NaN under Double
                ' division instead of an exception.
                results(k, i) = ListSamples.FormatNumberValue(Math.Sqrt(.ErrorVarianceY) / .YMean, _numberFormat.SD)
                k += 1
                results(k, j) = StringTable.ReadString(1030573)
                results(k, i) = ListSamples.FormatNumberValue(Math.Sqrt(.ErrorVarianceX) / .XMean, _numberFormat.SD)
                k += 1
            End With

            Dim row As Integer
            ' Writes every row from 1 to num_rows, including spacer rows and rows left empty when
            ' optional lines are absent, so the table height depends only on whether the fit is
            ' weighted.
            For row = 1 To num_rows
                AutoReportModule.AppendValues(results(row, 1), 0, results(row, 2), 0, results(row, 3), 0, results(row, 4), 0, _htmlReportState, "", 0)
            Next row

            AutoReportModule.ScaleColumnSpacing(2, 3.0F, _htmlReportState)
            ' Closes the block with left alignment, whereas the moments table below uses center
            ' alignment.
            AutoReportModule.ApplyKeepTogetherLayout(_htmlReportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Emits a six-column table with one row for the Y variables and one for the X variables,
        ''' followed by footnote lines that include lambda.
        ''' </summary>
        Private Sub WriteGroupMoments(ByVal g As Integer)

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830) _
            + If(_regressionSettings.NumGroupingLevels > 1, StringTable.ReadString(938334) & _groupVarName & StringTable.ReadString(566560) & ListSamples.Quote(CStr(_regressionSettings.GroupingLabels(g)), False), ""), 0, _htmlReportState)

            ' Two header rows of six cells each precede the data rows.
            AutoReportModule.Invoke(StringTable.ReadString(294841), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(934605), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(980233), 0, StringTable.ReadString(294830), 0, _htmlReportState)

            AutoReportModule.Invoke(StringTable.ReadString(718476), 0, StringTable.ReadString(193410), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(1030626), 0, StringTable.ReadString(423052), 0, StringTable.ReadString(1030637), 0, _htmlReportState)

            With _regressionSettings.Group(g)
                ' ReDim recreates the shared _cellValues buffer on each call, with slots 1 to 6
                ' holding one row; the same buffer is overwritten for the X row after the Y row
                ' has been appended.
                ReDim _cellValues(6)
                _cellValues(1) = StringTable.ReadString(1030648) & _yVarNames
                _cellValues(2) = .SampleCount
                _cellValues(3) = ListSamples.FormatNumberValue(.YMean, _numberFormat.Mean)
                _cellValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(.ErrorVarianceY), _numberFormat.SD)
                _cellValues(5) = ListSamples.FormatNumberValue(.ErrorVarianceY, _numberFormat.SD)
                ' Column 6 uses the same standard-deviation-over-mean ratio and format as the
                ' header table, so both tables show identical values for a group.
                _cellValues(6) = ListSamples.FormatNumberValue(Math.Sqrt(.ErrorVarianceY) / .YMean, _numberFormat.SD)
                ' Only the mean cell passes _cellAlignment; the other cells pass 0.
                AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), _cellAlignment, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _htmlReportState, "", 0)

                _cellValues(1) = StringTable.ReadString(1030655) & _xVarNames
                _cellValues(2) = .SampleCount
                _cellValues(3) = ListSamples.FormatNumberValue(.XMean, _numberFormat.Mean)
                _cellValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(.ErrorVarianceX), _numberFormat.SD)
                _cellValues(5) = ListSamples.FormatNumberValue(.ErrorVarianceX, _numberFormat.SD)
                _cellValues(6) = ListSamples.FormatNumberValue(Math.Sqrt(.ErrorVarianceX) / .XMean, _numberFormat.SD)
                AutoReportModule.AppendValues(_cellValues(1), 0, _cellValues(2), 0, _cellValues(3), _cellAlignment, _cellValues(4), 0, _cellValues(5), 0, _cellValues(6), 0, _htmlReportState, "", 0)

                ' Footnote lines are added in call order, and string 295317 is written twice: once
                ' after the first note and once after the lambda line.
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1030662), 0, _htmlReportState, 0)

                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _htmlReportState, 0)

                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1030715) & ListSamples.FormatNumberValue(.Lambda, _numberFormat.Ratio), 0, _htmlReportState, 0)
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(295317), 0, _htmlReportState, 0)

            End With

            AutoReportModule.ApplyKeepTogetherLayout(_htmlReportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class
End Namespace
