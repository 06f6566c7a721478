' Computes descriptive statistics for one report cell by scanning the records array, filtering
' each record through the group flags held in context, and writing the results into context.Style.
' CalculateBasicStatistics gathers an optionally weighted numeric variable and derives mean,
' median, spread and extremes. CalculateRangeStatistics builds per-record ratios of summed
' numerators to summed denominators, filters them by category, date and ratio bounds, and adds
' confidence limits and a normality measure. Both read sheet cells by first setting a variable's
' Row, then fetching the value and checking IsMissing. Both rely on records(i).GroupFlags being
' allocated, which InitializeDataRows does.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Module StatisticsCalculator
    ''' <summary>
    ''' Collects accepted values and their weights into parallel arrays indexed by an accepted-value
    ''' counter. It then computes only the statistics whose context.Indices flag is set. Statistics
    ''' left uncomputed stay Nothing. Counts and sums are weighted, so Count is a sum of weights
    ''' rather than a record count.
    ''' </summary>
    Public Sub CalculateBasicStatistics(ByRef records() As Reporting2.ConfigItem, ByRef factor As Factors.FactorType, ByRef weight As Values.ValueType, ByRef context As Constants.PageSetupType, ByRef panel As ZENDEZO.PanelFrm)
        ' Totals are reset on entry because context.Style still holds results from any previous
        ' call.
        context.Style.Count = 0
        context.Style.Missing = 0
        context.Style.Sum = 0
        Dim include, k As Integer
        Dim deviation As Double
        Dim blank As Object = Nothing
        context.Style.Mean = blank
        context.Style.Median = blank
        context.Style.StdDev = blank
        context.Style.StdErr = blank
        context.Style.CoefVar = blank
        context.Style.CoefDispersion = blank
        context.Style.Minimum = blank
        context.Style.Maximum = blank
        Dim weightValue As Double
        Dim weights() As Double
        Dim mean, maxValue, minValue As Double
        Dim count, rowIndex, row As Integer
        Dim order() As Integer
        Dim sumSquares, sumAbsDev As Double
        Dim cumWeights() As Double
        Dim weightCell, valueCell As Object
        Dim value As Double
        ' Both arrays are sized for the case where every record is accepted. Slot 0 is unused
        ' because the counter starts filling at 1.
        Dim values(context.Columns) As Double
        ReDim weights(context.Columns)
        count = 0
        For rowIndex = 1 To context.Columns
            ' Every 1000th record gives the caller a chance to cancel and appends a progress note
            ' with the current record number.
            If rowIndex Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
                With panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(969537) & rowIndex)
                End With
            End If
            ' When context.Rows is positive, a record qualifies only if its flag at position
            ' context.Total equals context.Rows. When context.Offset is 0, it is then dropped if
            ' any level k marked by Counts(k) = 1 has its flag set to 1.
            If context.Rows > 0 Then
                include = FactorVariableBuilder.SelectInt(CInt(records(rowIndex).GroupFlags(context.Total) = context.Rows), 1, 0)
                If include = 1 Then
                    If context.Offset = 0 Then
                        For k = 1 To context.Depth
                            If context.Counts(k) = 1 Then
                                If records(rowIndex).GroupFlags(k) = 1 Then
                                    include = 0
                                End If
                            End If
                        Next
                    End If
                End If
            ElseIf context.Offset = 0 Then
                ' Without a row requirement, the same exclusion by marked levels applies when
                ' Offset is 0. Otherwise every record is kept.
                include = 1
                For k = 1 To context.Depth
                    If context.Counts(k) = 1 Then
                        If records(rowIndex).GroupFlags(k) = 1 Then
                            include = 0
                        End If
                    End If
                Next
            Else
                include = 1
            End If
            If include <> 0 Then
                row = records(rowIndex).RowNumber
                ' Negative and missing weights become 0. Without a weight variable, each record
                ' weighs 1.
                If weight.VarNo > 0 Then
                    weight.Row = row
                    weightCell = ProcDataHelpers.GetSheetValue(weight)
                    If Not weight.IsMissing Then
                        weightValue = SpecialFunctions.ToDouble2(weightCell)
                        If weightValue < 0 Then weightValue = 0
                    Else
                        weightValue = 0
                    End If
                Else
                    weightValue = 1
                End If
                ' A zero weight skips the value read and adds 1 to Missing. A positive weight with
                ' a missing value adds the weight itself to Missing.
                If weightValue > 0 Then
                    factor.Var.Row = row
                    valueCell = ProcDataHelpers.GetSheetValue(factor.Var)
                    If Not factor.Var.IsMissing Then
                        count = count + 1
                        weights(count) = weightValue
                        values(count) = CDbl(valueCell)
                        ' Example: values 10 and 20 with weights 2 and 3 give Count 5 and Sum 80,
                        ' so the mean below is 16.
                        context.Style.Count = context.Style.Count + weightValue
                        context.Style.Sum = context.Style.Sum + (weightValue * valueCell)
                    Else
                        context.Style.Missing = context.Style.Missing + weightValue
                    End If
                Else
                    context.Style.Missing = context.Style.Missing + 1
                End If
            End If
        Next
        If count > 0 Then
            ' Count cannot be zero here, because count becomes positive only after a positive
            ' weight has been added to it.
            mean = CDbl(context.Style.Sum / context.Style.Count)
            If context.Indices(3) Then context.Style.Mean = mean
            ' The median is needed both for itself (Indices 4) and for the dispersion coefficient
            ' (Indices 8), which measures deviations around it.
            If ((context.Indices(4) <> 0) Or (context.Indices(8) <> 0)) Then
                ReDim order(count)
                ' ArgSortDoubles fills order with indices into values. Both the cumulative weights
                ' and the percentile call walk values through order.
                Call ArraySorter.ArgSortDoubles(count, values, order)
                If weight.VarNo > 0 Then
                    ' Running totals of weights follow the order permutation, so ordered weights
                    ' 2, 1, 3 give cumWeights 2, 3, 6. When unweighted, a one-element array is
                    ' passed together with VarNo 0.
                    ReDim cumWeights(count)
                    cumWeights(1) = weights(order(1))
                    For row = 2 To count
                        If row Mod 1000 = 0 Then
                            ChartHelpers.PollForCancel()
                            With panel
                                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & row)
                            End With
                        End If
                        cumWeights(row) = weights(order(row)) + cumWeights(row - 1)
                    Next
                Else
                    ReDim cumWeights(1)
                End If
                ' Percentile is asked for probability 0.5 over the ordered values, and the result
                ' is stored as the median.
                context.Style.Median = StatisticsCalc.Percentile(1, 0.5, count, values, order, weight.VarNo, cumWeights)
            End If
            ' One pass accumulates the minimum, maximum, weighted squared deviations from the mean
            ' and weighted absolute deviations from the median, serving flags 5 and 7 to 11.
            If (context.Indices(5) Or context.Indices(7) Or context.Indices(8) Or context.Indices(9) Or context.Indices(10) Or context.Indices(11)) Then
                sumSquares = 0
                sumAbsDev = 0
                For row = 1 To count
                    value = values(row)
                    If row = 1 Then
                        minValue = value
                        maxValue = value
                    Else
                        If value < minValue Then minValue = value
                        If value > maxValue Then maxValue = value
                    End If
                    deviation = SpecialFunctions.Difference(value, -mean)
                    ' weights(row) pairs with values(row) because both were filled at the same
                    ' counter position.
                    sumSquares = sumSquares + (deviation * deviation) * weights(row)
                    sumAbsDev = sumAbsDev + Math.Abs(SpecialFunctions.Difference(value, -context.Style.Median)) * weights(row)
                Next
                If context.Indices(8) Then
                    If context.Style.Median <> 0 Then
                        ' Mean absolute deviation from the median, expressed as a percentage of
                        ' the median. It is skipped when the median is 0, which avoids dividing by
                        ' zero.
                        context.Style.CoefDispersion = (sumAbsDev / context.Style.Count) / context.Style.Median * 100
                    End If
                End If
                If (context.Indices(5) Or context.Indices(7) Or context.Indices(11)) Then
                    If context.Style.Count > 1 Then
                        ' The divisor Count - 1 uses the summed weights, so weights 2 and 3 give
                        ' 4. Count must exceed 1, or StdDev and StdErr stay Nothing.
                        context.Style.StdDev = Math.Sqrt(Math.Abs(sumSquares / (context.Style.Count - 1)))
                        context.Style.StdErr = context.Style.StdDev / Math.Sqrt(context.Style.Count)
                    End If
                    If context.Indices(7) <> 0 AndAlso mean <> 0 Then
                        ' Left as a plain ratio here, not scaled by 100.
                        context.Style.CoefVar = context.Style.StdDev / mean
                    End If
                End If
                If context.Style.Count >= 1 Then
                    If context.Indices(9) Then context.Style.Minimum = minValue
                    If context.Indices(10) Then context.Style.Maximum = maxValue
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one ratio per accepted record: summed numerator variables over summed denominator
    ''' variables, times settings.Upper. Records are filtered first by group flags, then by a
    ''' category list, a date window and ratio bounds. Statistics that cannot be computed are set to
    ''' -1.7E+308 rather than left empty. Each accepted ratio can also be written back to the sheet
    ''' in outputColumn.
    ''' </summary>
    Public Sub CalculateRangeStatistics(ByRef noFilter As Integer, ByRef records() As Reporting2.ConfigItem, ByRef numeratorCount As Integer, ByRef numerators() As Factors.FactorType, ByRef denominatorCount As Integer, ByRef denominators() As Factors.FactorType, ByRef context As Constants.PageSetupType, ByRef settings As CrossTabHelpers.CellStatistics, ByRef outputColumn As Integer, ByRef panel As ZENDEZO.PanelFrm)
        context.Style.Count = 0
        context.Style.Missing = 0
        context.Style.Sum = 0
        context.Style.DenominatorSum = 0
        context.Style.NumeratorSum = 0
        context.Style.Sum = 0
        ' -1.7E+308 marks each statistic as not computed until the code below replaces it.
        context.Style.Mean = -1.7E+308
        context.Style.MeanLower = -1.7E+308
        context.Style.MeanUpper = -1.7E+308
        context.Style.Median = -1.7E+308
        context.Style.MedianLower = -1.7E+308
        context.Style.MedianUpper = -1.7E+308
        context.Style.Normality = -1.7E+308
        context.Style.StdDev = -1.7E+308
        context.Style.StdErr = -1.7E+308
        context.Style.CoefVar = -1.7E+308
        context.Style.CoefDispersion = -1.7E+308
        context.Style.Minimum = -1.7E+308
        context.Style.Maximum = -1.7E+308
        context.Style.PriceDifferential = -1.7E+308
        Dim include, k As Integer
        Dim day As Double
        Dim found As Integer
        Dim month, year As Double
        Dim dateText As String
        Dim dateValue, deviation As Double
        Dim cumWeights() As Double
        Dim levelIndex, swFlag, rowIndex, accept As Integer
        Dim months As Double
        Dim groupValue As Object
        Dim binomP, lowerRank As Double
        Dim row As Integer
        Dim upperRank, sumAbsDev, denominator, ratio As Double
        Dim order() As Integer
        Dim sumSquares, swProb, halfWidth, numerator As Double
        Dim f As Integer
        Dim ratios(context.Columns) As Double
        settings.SecondaryValueType.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
        Dim cellValue As Object
        Dim value As Double
        For rowIndex = 1 To context.Columns
            ' Unlike the basic routine, progress is also reported on the last record, and the note
            ' shows the record number alongside context.Rows.
            If rowIndex Mod 1000 = 0 Or rowIndex = context.Columns Then
                ChartHelpers.PollForCancel()
                With panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1392433) & rowIndex & StringTable.ReadString(50523) & context.Rows)
                End With
            End If
            If context.Rows > 0 Then
                ' A nonzero noFilter skips the match on GroupFlags(context.Total) but keeps the
                ' exclusion by marked levels.
                If noFilter = 0 Then
                    include = FactorVariableBuilder.SelectInt(CInt(records(rowIndex).GroupFlags(context.Total) = context.Rows), 1, 0)
                Else
                    include = 1
                End If
                If include = 1 Then
                    If context.Offset = 0 Then
                        For k = 1 To context.Depth
                            If context.Counts(k) = 1 Then
                                If records(rowIndex).GroupFlags(k) = 1 Then
                                    include = 0
                                End If
                            End If
                        Next
                    End If
                End If
            ElseIf context.Offset = 0 Then
                include = 1
                For k = 1 To context.Depth
                    If context.Counts(k) = 1 Then
                        If records(rowIndex).GroupFlags(k) = 1 Then
                            include = 0
                        End If
                    End If
                Next
            Else
                include = 1
            End If
            If include <> 0 Then
                row = records(rowIndex).RowNumber
                accept = 1
                ' With a category variable, a missing value rejects the record. When
                ' settings.Height is positive, the record is also rejected if the value returned
                ' from the late-bound call on Strings equals none of Labels(1) to Labels(Height).
                If settings.SecondaryValueType.VarNo > 0 Then
                    settings.SecondaryValueType.Row = row
                    groupValue = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {ProcDataHelpers.GetSheetValue(settings.SecondaryValueType)}, Nothing, Nothing, Nothing)
                    If Not settings.SecondaryValueType.IsMissing Then
                        If settings.Height > 0 Then
                            found = 0
                            For levelIndex = 1 To settings.Height
                                If settings.Labels(levelIndex) = groupValue Then
                                    found = 1
                                    Exit For
                                End If
                            Next
                            If found = 0 Then
                                accept = 0
                            End If
                        End If
                    Else
                        accept = 0
                    End If
                End If
                dateValue = 0
                If settings.PrimaryValueType.VarNo > 0 Then
                    settings.PrimaryValueType.Row = row
                    ' The date text is parsed only when a lower bound (Flags = 1, against
                    ' Residual) or an upper bound (Precision = 1, against Expected) is active.
                    ' Otherwise dateValue stays 0, which also disables the time adjustment below.
                    ' A missing date rejects the record.
                    dateText = ProcDataHelpers.GetCellString(settings.PrimaryValueType)
                    If Not settings.PrimaryValueType.IsMissing Then
                        If settings.Flags = 1 Or settings.Precision = 1 Then
                            dateValue = ChartHelpers.ParseOleDate(dateText, settings.DecimalPlaces)
                        End If
                        If settings.Flags = 1 Then
                            If dateValue < settings.Residual Then accept = 0
                        End If
                        If settings.Precision = 1 Then
                            If dateValue > settings.Expected Then accept = 0
                        End If
                    Else
                        accept = 0
                    End If
                End If
                numerator = 0
                ' Missing cells are skipped, so a record's numerator is the sum of its present
                ' numerator variables; the denominator is built the same way.
                For f = 1 To numeratorCount
                    numerators(f).Var.Row = row
                    cellValue = ProcDataHelpers.GetSheetValue(numerators(f).Var)
                    If Not numerators(f).Var.IsMissing Then
                        numerator = numerator + cellValue
                    End If
                Next
                denominator = 0
                For f = 1 To denominatorCount
                    denominators(f).Var.Row = row
                    cellValue = ProcDataHelpers.GetSheetValue(denominators(f).Var)
                    If Not denominators(f).Var.IsMissing Then
                        denominator = denominator + cellValue
                    End If
                Next
                ' Records without both a positive numerator and a positive denominator are neither
                ' counted nor added to Missing.
                If denominator > 0 And numerator > 0 Then
                    ' The date is split into month, day and year. The denominator is then scaled
                    ' by the months between settings.RowPercentage and that date times
                    ' settings.Lower, so 6 months at Lower 0.01 multiplies it by 1.06. This
                    ' adjusted denominator is what enters DenominatorSum.
                    If settings.Lower <> 0 And dateValue <> 0 Then
                        Call ChartHelpers.JulianDayToGregorian(dateValue, month, day, year)
                        months = settings.RowPercentage - (year * 12 + month)
                        denominator = denominator * (1 + months * settings.Lower)
                    End If
                    ' Example: numerator 150 and denominator 100 with Upper 1 give ratio 1.5. The
                    ' Width and Degrees flags then test that ratio against Variance and
                    ' StandardError.
                    ratio = numerator / denominator * settings.Upper
                    If settings.Width = 1 Then
                        If ratio < settings.Variance Then accept = 0
                    End If
                    If settings.Degrees = 1 Then
                        If ratio > settings.StandardError Then accept = 0
                    End If
                    If accept = 1 Then
                        ' The first accepted ratio seeds Minimum and Maximum, replacing the
                        ' sentinel.
                        If context.Style.Count = 0 Then
                            context.Style.Minimum = ratio
                            context.Style.Maximum = ratio
                        Else
                            If ratio < context.Style.Minimum Then context.Style.Minimum = ratio
                            If ratio > context.Style.Maximum Then context.Style.Maximum = ratio
                        End If
                        context.Style.Count = context.Style.Count + 1
                        context.Style.Sum = context.Style.Sum + ratio
                        context.Style.DenominatorSum = context.Style.DenominatorSum + denominator
                        context.Style.NumeratorSum = context.Style.NumeratorSum + numerator
                        ' Ratios are stored at positions 1 to Count in acceptance order. The sort,
                        ' median limits, deviation loop and normality call all read that range.
                        ratios(CInt(context.Style.Count)) = ratio
                        If outputColumn > 0 Then
                            ' The output cell is addressed by rowIndex, the position in records,
                            ' not by the record's sheet row.
                            Call ProcDataHelpers.WriteDoubleCell(ratio, rowIndex, outputColumn)
                        End If
                    End If
                End If
            End If
        Next
        If context.Style.Count > 0 Then
            context.Style.Mean = context.Style.Sum / context.Style.Count
            ReDim order(CInt(context.Style.Count))
            Call ArraySorter.ArgSortDoubles(CInt(context.Style.Count), ratios, order)
            ReDim cumWeights(1)
            ' The median is unweighted: VarNo 0 and a one-element cumWeights are passed.
            context.Style.Median = StatisticsCalc.Percentile(1, 0.5, CInt(context.Style.Count), ratios, order, 0, cumWeights)
            ' settings.Total, Count and 0.5 yield lowerRank and upperRank. These are mapped
            ' through order to give the median's lower and upper limits; nonpositive ranks keep
            ' the sentinel.
            Call DistributionFunctions.ComputeBinomialBounds((context.Style.Count), 0.5, settings.Total, lowerRank, upperRank, binomP)
            If lowerRank > 0 And upperRank > 0 Then
                context.Style.MedianLower = ratios(order(CInt(lowerRank)))
                context.Style.MedianUpper = ratios(order(CInt(upperRank)))
            Else
                context.Style.MedianLower = -1.7E+308
                context.Style.MedianUpper = -1.7E+308
            End If
            sumSquares = 0
            sumAbsDev = 0
            For row = 1 To CInt(context.Style.Count)
                value = ratios(row)
                deviation = SpecialFunctions.Difference(value, -context.Style.Mean)
                sumSquares = sumSquares + deviation * deviation
                sumAbsDev = sumAbsDev + Math.Abs(SpecialFunctions.Difference(value, -context.Style.Median))
            Next
            If context.Style.Median <> 0 Then
                context.Style.CoefDispersion = (sumAbsDev / context.Style.Count) / context.Style.Median * 100
            Else
                context.Style.CoefDispersion = -1.7E+308
            End If
            If context.Style.Count > 1 Then
                context.Style.StdDev = Math.Sqrt(Math.Abs(sumSquares / (context.Style.Count - 1)))
                ' The mean's half-width is the quantile at 1 - Total/2 with Count - 1 as second
                ' argument, times StdDev over the square root of Count. With Total 0.05, the first
                ' argument is 0.975.
                halfWidth = CDbl(DistributionFunctions.ComputeQuantile(1 - settings.Total / 2, context.Style.Count - 1) * context.Style.StdDev / Math.Sqrt(context.Style.Count))
                context.Style.MeanLower = CDbl(context.Style.Mean - halfWidth)
                context.Style.MeanUpper = CDbl(context.Style.Mean + halfWidth)
            Else
                ' A single ratio has no spread, so StdDev becomes 0 and the mean limits stay
                ' unset.
                context.Style.StdDev = 0
                context.Style.MeanLower = -1.7E+308
                context.Style.MeanUpper = -1.7E+308
            End If
            If context.Style.Mean <> 0 Then
                context.Style.CoefVar = context.Style.StdDev / context.Style.Mean
                ' A nonzero settings.Group expresses the coefficient of variation as a percentage.
                If settings.Group <> 0 Then
                    context.Style.CoefVar = context.Style.CoefVar * 100
                End If
            Else
                context.Style.CoefVar = -1.7E+308
            End If
            If context.Style.DenominatorSum > 0 Then
                ' The pooled ratio divides total numerator by total denominator. PriceDifferential
                ' compares the simple mean of ratios to it, so Mean 1.1 against WeightedMean 1.0
                ' gives 1.1.
                context.Style.WeightedMean = context.Style.NumeratorSum / context.Style.DenominatorSum * settings.Upper
                If context.Style.WeightedMean <> 0 Then
                    context.Style.PriceDifferential = CDbl(context.Style.Mean / context.Style.WeightedMean)
                Else
                    context.Style.PriceDifferential = -1.7E+308
                End If
            End If
            If context.Style.Count >= 3 Then
                ' At least three ratios are required. Only the value written into Normality is
                ' kept; swProb and swFlag are discarded.
                Call ShapiroWilk.Calculate(CInt(context.Style.Count), ratios, swProb, context.Style.Normality, swFlag)
            Else
                context.Style.Normality = -1.7E+308
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reallocates GroupFlags for records 0 to lastIndex with upper bound 2. This discards any
    ''' earlier flags and leaves every entry zero.
    ''' </summary>
    Public Sub InitializeDataRows(ByRef lastIndex As Integer, ByRef records() As Reporting2.ConfigItem)
        Dim g As Integer
        For g = 0 To lastIndex
            ReDim records(g).GroupFlags(2)
        Next
    End Sub
End Module
End Namespace
