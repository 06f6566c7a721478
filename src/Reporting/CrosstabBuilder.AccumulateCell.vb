' Computes weighted descriptive statistics for one crosstab cell. It scans every entry of vars,
' filters each by matching its levels against Results, reads an optional weight from List1 and the
' cell value from Factor1.Var, and collects the nonmissing values with their weights. Flags in
' Results.Indices then choose which order statistics and dispersion measures are written into
' Results.Style. Statistics that are not requested or cannot be computed stay Nothing. Long scans
' poll for cancellation and write progress notes to PF every 1000 items.
Namespace Reporting
    Partial Friend NotInheritable Class CrosstabBuilder

        ''' <summary>
        ''' Results is updated in place and must arrive with Columns, Rows, Total, Offset, Depth,
        ''' Counts and Indices filled. List1.Row and Factor1.Var.Row are moved to each row read, so
        ''' the caller sees them left on the last row read.
        ''' </summary>
        Private Sub AccumulateCell(ByRef vars() As Reporting2.ConfigItem, ByRef Factor1 As Factors.FactorType, ByRef List1 As Values.ValueType, ByRef Results As Constants.PageSetupType, ByRef PF As ZENDEZO.PanelFrm)
            ' Every output is reset first, so a cell with no usable values reports zero Count,
            ' Missing and Sum, and Nothing for all other statistics.
            Results.Style.Count = 0.0#
            Results.Style.Missing = 0.0#
            Results.Style.Sum = 0.0#
            Dim include As Integer
            Dim n As Integer
            Dim deviation As Double
            Results.Style.Mean = Nothing
            Results.Style.Median = Nothing
            Results.Style.StdDev = Nothing
            Results.Style.StdErr = Nothing
            Results.Style.CoefVar = Nothing
            Results.Style.CoefDispersion = Nothing
            Results.Style.Minimum = Nothing
            Results.Style.Maximum = Nothing
            Results.Style.Range = Nothing
            Results.Style.InterquartileRange = Nothing
            Results.Style.Percentile10 = Nothing
            Results.Style.LowerQuartile = Nothing
            Results.Style.UpperQuartile = Nothing
            Results.Style.Percentile90 = Nothing
            Dim Weight As Double
            Dim Weights() As Double
            Dim Mean As Double
            Dim MaxValue As Double
            Dim MinValue As Double
            Dim Nr As Integer
            Dim j As Integer
            Dim RowIndex As Integer
            Dim Order() As Integer
            Dim SumSqDev As Double
            Dim SumAbsDev As Double
            Dim CumWeights() As Double
            Dim WeightValue As Object
            Dim Value As Object
            Dim V As Double
            ' Y and Weights hold the accepted values and weights compactly from index 1 to Nr. Nr
            ' cannot exceed Columns, so both arrays are large enough.
            Dim Y(Results.Columns) As Double
            ReDim Weights(Results.Columns)
            Nr = 0

            For j = 1 To Results.Columns
                ' Every 1000th entry gives the user a chance to cancel and logs how far the scan
                ' has reached.
                If j Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(PF.RichTextBox_Notes, StringTable.ReadString(969537) & CStr(j))
                End If
                ' With Rows set, an entry goes on to the depth check only when SelectInt yields 1
                ' for the test that its level at position Total equals Rows. With Offset zero, an
                ' entry is dropped if any of the first Depth positions has both Counts and its
                ' level equal to 1.
                If Results.Rows > 0 Then
                    include = FactorVariableBuilder.SelectInt(CInt(vars(j).Levels(Results.Total) = Results.Rows), 1, 0)
                    If include = 1 Then
                        If Results.Offset = 0 Then
                            For n = 1 To Results.Depth
                                If Results.Counts(n) = 1 AndAlso vars(j).Levels(n) = 1 Then
                                    include = 0
                                End If
                            Next n
                        End If
                    End If
                ElseIf Results.Offset = 0 Then
                    include = 1
                    For n = 1 To Results.Depth
                        If Results.Counts(n) = 1 AndAlso vars(j).Levels(n) = 1 Then
                            include = 0
                        End If
                    Next n
                Else
                    include = 1
                End If
                If include <> 0 Then
                    RowIndex = vars(j).RowNumber
                    ' Weights come from List1 only when it names a variable. Missing or negative
                    ' weights become 0, and unweighted runs give every row weight 1.
                    If List1.VarNo > 0 Then
                        List1.Row = RowIndex
                        WeightValue = ProcDataHelpers.GetSheetValue(List1)
                        If Not List1.IsMissing Then
                            Weight = SpecialFunctions.ToDouble2(WeightValue)
                            If Weight < 0.0# Then
                                Weight = 0.0#
                            End If
                        Else
                            Weight = 0.0#
                        End If
                    Else
                        Weight = 1.0#
                    End If
                    ' A zero-weight row counts once in Missing, while a positive-weight row with a
                    ' missing value adds its weight, so Missing mixes both units. Only
                    ' positive-weight, nonmissing values reach Y.
                    If Weight > 0.0# Then
                        Factor1.Var.Row = RowIndex
                        Value = ProcDataHelpers.GetSheetValue(Factor1.Var)
                        If Not Factor1.Var.IsMissing Then
                            Nr = Nr + 1
                            Weights(Nr) = Weight
                            Y(Nr) = CDbl(Value)
                            Results.Style.Count = Results.Style.Count + Weight
                            Results.Style.Sum = Results.Style.Sum + Weight * Value
                        Else
                            Results.Style.Missing = Results.Style.Missing + Weight
                        End If
                    Else
                        Results.Style.Missing = Results.Style.Missing + 1.0#
                    End If
                End If
            Next j

            ' Whenever Nr > 0, Count is a sum of strictly positive weights, so the mean has a
            ' nonzero divisor. Example: values 2, 4, 6 with weights 1, 1, 2 give Sum 18, Count 4
            ' and Mean 4.5.
            If Nr > 0 Then
                Mean = CDbl(Results.Style.Sum / Results.Style.Count)
                If Results.Indices(3) <> 0 Then
                    Results.Style.Mean = Mean
                End If
                ' Order statistics need sorted values, so Order receives the ascending permutation
                ' of Y(1..Nr). For weighted runs, CumWeights accumulates the weights in that
                ' sorted order (1, 2, 4 in the example above) for Percentile to search. Unweighted
                ' runs pass a one-element CumWeights that is never filled.
                If Results.Indices(4) <> 0 Or Results.Indices(14) <> 0 Or Results.Indices(15) <> 0 Or Results.Indices(16) <> 0 Or Results.Indices(17) <> 0 Or Results.Indices(13) <> 0 Or Results.Indices(9) <> 0 Then
                    ReDim Order(Nr)
                    ArraySorter.ArgSortDoubles(Nr, Y, Order)
                    If List1.VarNo > 0 Then
                        ReDim CumWeights(Nr)
                        CumWeights(1) = Weights(Order(1))
                        For RowIndex = 2 To Nr
                            If RowIndex Mod 1000 = 0 Then
                                ChartHelpers.PollForCancel()
                                StyleMapper.AppendLine(PF.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(RowIndex))
                            End If
                            CumWeights(RowIndex) = Weights(Order(RowIndex)) + CumWeights(RowIndex - 1)
                        Next RowIndex
                    Else
                        ReDim CumWeights(1)
                    End If
                    Results.Style.Median = StatisticsCalc.Percentile(1, 0.5, Nr, Y, Order, List1.VarNo, CumWeights)
                    Results.Style.Percentile10 = StatisticsCalc.Percentile(1, 0.1, Nr, Y, Order, List1.VarNo, CumWeights)
                    Results.Style.LowerQuartile = StatisticsCalc.Percentile(1, 0.25, Nr, Y, Order, List1.VarNo, CumWeights)
                    Results.Style.UpperQuartile = StatisticsCalc.Percentile(1, 0.75, Nr, Y, Order, List1.VarNo, CumWeights)
                    Results.Style.Percentile90 = StatisticsCalc.Percentile(1, 0.9, Nr, Y, Order, List1.VarNo, CumWeights)
                    ' The interquartile range is derived from the two quartiles just stored.
                    Results.Style.InterquartileRange = Results.Style.UpperQuartile - Results.Style.LowerQuartile
                    Results.Style.Percentile90 = StatisticsCalc.Percentile(1, 0.9, Nr, Y, Order, List1.VarNo, CumWeights)
                End If

                ' Minimum, maximum and both deviation sums are gathered in one pass over Y in
                ' accumulation order, each deviation weighted by the matching weight. Squared
                ' deviations are taken from the mean, and absolute deviations from the median.
                If (Results.Indices(5) Or Results.Indices(8) Or Results.Indices(9) Or Results.Indices(10) Or Results.Indices(11) Or Results.Indices(12) Or Results.Indices(6)) <> 0 Then
                    SumSqDev = 0.0#
                    SumAbsDev = 0.0#
                    For RowIndex = 1 To Nr
                        V = Y(RowIndex)
                        If RowIndex = 1 Then
                            MinValue = V
                            MaxValue = V
                        Else
                            If V < MinValue Then
                                MinValue = V
                            End If
                            If V > MaxValue Then
                                MaxValue = V
                            End If
                        End If
                        deviation = SpecialFunctions.SafeAdd(V, -Mean)
                        SumSqDev += deviation * deviation * Weights(RowIndex)
                        SumAbsDev = SumAbsDev + Math.Abs(SpecialFunctions.SafeAdd(V, CDbl(-Results.Style.Median))) * Weights(RowIndex)
                    Next RowIndex
                    If Results.Indices(9) <> 0 Then
                        If Results.Style.Median <> 0.0# Then
                            ' The coefficient of dispersion is the weighted mean absolute
                            ' deviation from the median, as a percentage of the median, and is
                            ' skipped when the median is zero. Example: 2, 4, 6 unweighted have
                            ' median 4 and SumAbsDev 4, giving 4 / 3 / 4 * 100 ≈ 33.3.
                            Results.Style.CoefDispersion = SumAbsDev / Results.Style.Count / Results.Style.Median * 100.0#
                        End If
                    End If
                    If (Results.Indices(5) Or Results.Indices(8) Or Results.Indices(6)) <> 0 Then
                        ' The standard deviation divides by total weight minus 1, so it needs
                        ' Count above 1. With 2, 4, 6 unweighted, SumSqDev 8 gives sqrt(8 / 2) = 2
                        ' and StdErr 2 / sqrt(3) ≈ 1.155.
                        If Results.Style.Count > 1.0# Then
                            Results.Style.StdDev = Math.Sqrt(Math.Abs(SumSqDev / (Results.Style.Count - 1.0#)))
                            Results.Style.StdErr = Results.Style.StdDev / Math.Sqrt(Results.Style.Count)
                        End If
                        ' CoefVar is the plain ratio StdDev / Mean, not a percentage: 2 / 4 = 0.5
                        ' in the example above.
                        If Results.Indices(8) <> 0 AndAlso Mean <> 0.0# Then
                            Results.Style.CoefVar = Results.Style.StdDev / Mean
                        End If
                    End If
                    ' Minimum, Maximum and Range are filled only when the total weight reaches 1,
                    ' so a cell whose weights sum below 1 leaves them Nothing.
                    If Results.Style.Count >= 1.0# Then
                        Results.Style.Minimum = MinValue
                        Results.Style.Maximum = MaxValue
                        Results.Style.Range = MaxValue - MinValue
                    End If
                End If
            End If
        End Sub
    End Class
End Namespace
