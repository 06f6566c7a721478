' Builds two tables of appraisal ratio statistics. BuildReport5 writes the headers, then one row
' of descriptive ratio statistics per group step. ComputeHeterogeneity computes a Welch-style
' heterogeneous-variance F test across the groups and writes it as a single summary row. Both read
' per-group arrays indexed by group: _sampleSizes, _weightedSums and Frequencies. Both fill the
' shared _rowValues buffer and send everything through _outputState. Each finishes by applying the
' same keep-together layout, so its table is laid out as one block.
Namespace Reporting

    Partial Friend NotInheritable Class AppraisalRatioReport

        ''' <summary>
        ''' Reads the group count k from _groupSizes(1). Groups with fewer than two samples are left
        ''' out of both sums, but dfNumerator = k - 1 still counts them.
        ''' </summary>
        Private Sub ComputeHeterogeneity()
            Dim denominator, deviation, weightShare, dfNumerator, dfDenominator, fRatio, correctionSum As Double
            Dim groupMeans(_groupSizes(1)) As Double
            Dim probability, betweenSum, totalWeight As Double
            Dim groupVariances(_groupSizes(1)) As Double
            Dim groupWeights(_groupSizes(1)) As Double
            Dim weightedMean As Double = 0
            Dim groupIndex As Integer
            totalWeight = 0
            ' Each group's weight is n / variance. For example, n=5, weighted sum 10 and
            ' Frequencies 8 give mean 2, variance 8/4 = 2 and weight 2.5. A group with zero
            ' variance gets weight 0, so it adds nothing to totalWeight or to the weighted mean.
            For groupIndex = 1 To _groupSizes(1)
                If (_sampleSizes(groupIndex) >= 2) Then
                    groupMeans(groupIndex) = _weightedSums(groupIndex) / _sampleSizes(groupIndex)
                    groupVariances(groupIndex) = Frequencies(groupIndex) / (_sampleSizes(groupIndex) - 1.0)
                    If (groupVariances(groupIndex) > 0) Then
                        groupWeights(groupIndex) = _sampleSizes(groupIndex) / groupVariances(groupIndex)
                        totalWeight += groupWeights(groupIndex)
                        weightedMean += groupMeans(groupIndex) * groupWeights(groupIndex)
                    End If
                End If
            Next
            If (totalWeight > 0) Then
                weightedMean /= totalWeight
            End If
            dfNumerator = _groupSizes(1) - 1
            betweenSum = 0
            correctionSum = 0
            ' Needs the weighted mean from the first loop, so the two loops must run in this
            ' order. A zero-weight group adds nothing to betweenSum, but its weightShare is 1, so
            ' it still adds 1/(n-1) to correctionSum.
            For groupIndex = 1 To _groupSizes(1)
                If (_sampleSizes(groupIndex) >= 2) Then
                    deviation = groupMeans(groupIndex) - weightedMean
                    betweenSum += groupWeights(groupIndex) * deviation * deviation / dfNumerator
                    weightShare = 1.0 - groupWeights(groupIndex) / totalWeight
                    correctionSum += weightShare * weightShare / (_sampleSizes(groupIndex) - 1)
                End If
            Next
            ' Welch correction. With k=3 and correctionSum=0.5, the denominator is 1 + 2*1*0.5/8 =
            ' 1.125, and dfDenominator on the next branch is 8/1.5 ≈ 5.333.
            denominator = 1.0 + 2.0 * (_groupSizes(1) - 2) * correctionSum / (_groupSizes(1) * _groupSizes(1) - 1)
            If (denominator <> 0) Then
                fRatio = betweenSum / denominator
                dfDenominator = (_groupSizes(1) ^ 2 - 1) / (3.0 * correctionSum)
                probability = 1.0 - DistributionFunctions.FDistributionCdf(fRatio, dfNumerator, dfDenominator)
            Else
                ' Uses -1.7E+308 as a sentinel that the test could not be computed. BuildReport5
                ' uses the same sentinel for missing statistics.
                fRatio = -1.7E+308
                dfDenominator = -1.7E+308
                probability = -1.7E+308
            End If

            ' Slot 1 holds the test label, slot 2 the numerator degrees of freedom, slots 3 to 5
            ' the denominator df, F and p, and slot 6 a text chosen by comparing p with
            ' AxisMaximum.
            ReDim _rowValues(7)
            _rowValues(1) = StringTable.ReadString(86074)
            _rowValues(2) = ListSamples.FormatNumberValue(dfNumerator, StringTable.ReadString(5922))
            _rowValues(3) = ListSamples.FormatNumberValue(dfDenominator, _ratioFormat.TestStats)
            _rowValues(4) = ListSamples.FormatNumberValue(fRatio, _ratioFormat.TestStats)
            _rowValues(5) = ListSamples.FormatNumberValue(probability, _ratioFormat.PVals)
            If (probability < AxisMaximum) Then
                _rowValues(6) = StringTable.ReadString(1382991)
            Else
                _rowValues(6) = StringTable.ReadString(1383052)
            End If
            If (HasNotes <> 0) Then
                Comment = StringTable.ReadString(478492)
            Else
                Comment = ""
            End If
            ' Only the F value, p and verdict text are written; the degrees of freedom stay in
            ' _rowValues. The note marker is appended to the label only when notes are on.
            AutoReportModule.AppendValues(StringTable.ReadString(1383152) & Comment, 0, _rowValues(4), _decimalPlaces, _rowValues(5), _decimalPlaces, _rowValues(6), 0, _outputState, "", 0)
            If (HasNotes <> 0) Then
                AutoReportModule.AddFooterText(StringTable.ReadString(195739), 0, StringTable.ReadString(1383177), 0, _outputState, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(976413), 0, StringTable.ReadString(1383409), 0, _outputState, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(478492), 0, StringTable.ReadString(1383739), 0, _outputState, 0)
            End If
            ' Left-justifies the fourth column, the one holding the verdict text.
            AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _outputState)
            AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub
        Private Sub WriteHeaders()
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(750190), 0, _outputState)

            ' Writes the column header rows that BuildReport5 fills under.
            AutoReportModule.Invoke(FileName, 0, "", 0,
                                    "", 0, "", 0, StringTable.ReadString(1384069), 0, "", 0, "", 0, _outputState)
            AutoReportModule.InvokeWithArguments(OutputPath, 0,
                                                 StringTable.ReadString(623568), 0,
                                                 StringTable.ReadString(11769), 0,
                                                 StringTable.ReadString(207229), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(423122), 0, StringTable.ReadString(291203), 0, StringTable.ReadString(423327), 0, StringTable.ReadString(367712), 0, StringTable.ReadString(623686), 0, StringTable.ReadString(1384078), 0, _outputState)
        End Sub
        ''' <summary>
        ''' CurrentRow starts at 8, equal to ColumnCount. It is then bumped once per group and once
        ''' more before an index-0 row when headers are shown.
        ''' </summary>
        Private Sub BuildReport5()
            Dim cod As Double
            Dim standardDeviation As Double
            ColumnCount = 8
            CurrentRow = ColumnCount

            ReDim _rowValues(11)

            WriteHeaders()
            ParseFactors()
            ' Runs GroupCount + 1 times. PrepareCurrentGroup sets _currentIndex for each pass, and
            ' AdvanceCombinationInt moves the factor indices on at the end of the pass.
            For _currentRow = 1 To GroupCount + 1
                PrepareCurrentGroup()

                _meanRatio = _weightedSums(_currentIndex) / _sampleSizes(_currentIndex)
                Constant = Knots(_currentIndex) / Bands(_currentIndex)
                ' Maximum is a percentage. For example, n=4, Weights=2 and Bases=0.5 give
                ' 100/4*2/0.5 = 100.
                Maximum = 100.0 / _sampleSizes(_currentIndex) * Weights(_currentIndex) / Bases(_currentIndex)

                ColumnCount2 = _sampleSizes(_currentIndex)
                _rowValues(2) = ColumnCount2
                _rowValues(3) = ListSamples.FormatNumberValue(Multiplier * Bases(_currentIndex), _ratioFormat.RatioStats)
                _rowValues(4) = ListSamples.FormatNumberValue(Multiplier * _meanRatio, _ratioFormat.RatioStats)
                _rowValues(5) = ListSamples.FormatNumberValue(Multiplier * Constant, _ratioFormat.RatioStats)
                ' Stays at the sentinel unless the group has at least two samples and a
                ' non-negative Frequencies value.
                standardDeviation = -1.7E+308
                cod = -1.7E+308
                If (ColumnCount2 >= 2 And Frequencies(_currentIndex) >= 0) Then
                    standardDeviation = Frequencies(_currentIndex) / (ColumnCount2 - 1) 'Variance
                    standardDeviation = Math.Sqrt(Math.Abs(standardDeviation)) 'Standard Deviation
                    ' Dividing by the mean cancels any scale, which is why cod is formatted below
                    ' without Multiplier. For example, sd 0.1 and mean 0.95 give 10.53.
                    If (_meanRatio <> 0) Then cod = 100.0 * standardDeviation / _meanRatio 'COD
                End If
                ' The ratio-valued columns are scaled by Multiplier. The percentage in column 8
                ' and cod in column 9 are not.
                _rowValues(6) = ListSamples.FormatNumberValue(Multiplier * Coefficients(_currentIndex), _ratioFormat.RatioStats)
                _rowValues(7) = ListSamples.FormatNumberValue(Multiplier * standardDeviation, _ratioFormat.RatioStats)
                _rowValues(8) = ListSamples.FormatNumberValue(Maximum, _ratioFormat.PercentStats)
                _rowValues(9) = ListSamples.FormatNumberValue(cod, _ratioFormat.RatioStats)
                ' Left blank rather than dividing by zero when Constant is 0.
                If (Constant <> 0) Then
                    _rowValues(10) = ListSamples.FormatNumberValue(_meanRatio / Constant, _ratioFormat.PRD)
                Else
                    _rowValues(10) = ""
                End If

                ' Beta(1) of the group's predictor is shown only when RatioKind is not Ratios;
                ' otherwise a fixed string fills the column.
                If (RatioKind <> ZENDEZO.Enums._RatioType.Ratios) Then
                    _rowValues(11) = ListSamples.FormatNumberValue(PredictorTypes(_currentIndex).Beta(1), _ratioFormat.PRB)
                Else
                    _rowValues(11) = StringTable.ReadString(947823)
                End If

                ' With headers shown, a blank row goes before the index-0 row and every group gets
                ' a row. Without headers, only the index-0 row is written.
                If (_currentIndex = 0 AndAlso _showHeader) Then
                    AutoReportModule.AppendRow(_outputState)
                    CurrentRow += 1
                End If
                If (_showHeader) Then
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), _decimalPlaces, _rowValues(6), _decimalPlaces, _rowValues(7), _decimalPlaces, _rowValues(8), _decimalPlaces, _rowValues(9), _decimalPlaces, _rowValues(10), _decimalPlaces, _rowValues(11), _decimalPlaces, _outputState, "", 0)
                ElseIf (_currentIndex = 0) Then
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), _decimalPlaces, _rowValues(6), _decimalPlaces, _rowValues(7), _decimalPlaces, _rowValues(8), _decimalPlaces, _rowValues(9), _decimalPlaces, _rowValues(10), _decimalPlaces, _rowValues(11), _decimalPlaces, _outputState, "", 0)
                End If
                CurrentRow += 1
                PatternTables.AdvanceCombinationInt(FactorEntryValue.ColumnIndex, _groupSizes, Indices, Pagination)
            Next

            If HasNotes <> 0 Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1384085), 0, StringTable.ReadString(1146182), 0, _outputState, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(1384106), 0, StringTable.ReadString(1033332), 0, _outputState, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(675556), 0, StringTable.ReadString(1033842), 0, _outputState, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(664579), 0, StringTable.ReadString(876668), 0, _outputState, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(624270), 0, StringTable.ReadString(1384115), 0, _outputState, 0)
                AutoReportModule.AddFooterText(StringTable.ReadString(752103), 0, StringTable.ReadString(1384168), 0, _outputState, 0)

                ' The extra note is added only for plain ratios, matching the fixed text placed in
                ' column 11.
                If (RatioKind = ZENDEZO.Enums._RatioType.Ratios) Then AutoReportModule.AddFooterText("", 0, StringTable.ReadString(1384235), 0, _outputState, 0)
            End If
            AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' Clears the title, subtitle and footer so they do not carry into the next report
            ' built on this instance.
            _reportSubtitle = ""
            _reportTitle = ""
            Footer = ""

        End Sub

    End Class

End Namespace
