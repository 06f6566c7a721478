' Builds contrast coefficient matrices for a multi-group result and writes one report block per
' contrast, and separately fills the critical values used by the selected comparison procedure.
' Both routines branch on OP.TestType and read and write fields of the shared ResultSet rather
' than returning values. RunContrastAnalysis builds the coefficients first and then reads them in
' the report loop, so the group means, GroupCounts, MeanSquareError, ErrorDf and Alpha must
' already be filled in. ComputeCriticalValues puts its result in a different field for each
' procedure: CriticalMatrix, RangeValues, TestValue, ExactCriticalValues or ExactRangeValues.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module StatTestReporter

#Region "Contrasts"

    Public Sub RunContrastAnalysis(ByRef OP As ResultHolder.ResultSet, ByRef Rpt As Reporting2.HeType)
    'RunContrastAnalysis builds the contrast coefficients and writes the contrast report

        'Declare variables
        Dim Spec As String
        Dim HalfAlpha As Double
        Dim AllOk As Integer
        Dim Df As Double
        Dim I As Integer                        'A general loop counter.
        Dim ErrorFlag As Integer
        Dim J As Integer
        Dim NumItems As Integer
        Dim RowItems() As Object
        Dim StdError As Double
        Dim SumSq As Double
        Dim FirstRow As Integer
        Dim TValue As Double

        'Build the coefficients of the selected contrast set
        Select Case OP.TestType
            Case 8
                OP.NumContrasts = OP.NumGroups - 1
                ReDim OP.Coefficients(OP.NumContrasts, OP.NumGroups)
                For I = 1 To OP.NumContrasts
                    For J = 1 To OP.NumGroups
                        If J < I Then
                            OP.Coefficients(I, J) = 0.0
                        ElseIf I = J Then
                            OP.Coefficients(I, J) = -(OP.NumGroups - I)
                        Else
                            OP.Coefficients(I, J) = 1.0
                        End If
                    Next J
                Next I
            Case 9
                OP.NumContrasts = OP.NumGroups - 1
                If OP.NumContrasts > GlobalSettings.DefaultDecimalPlaces Then
                    OP.NumContrasts = GlobalSettings.DefaultDecimalPlaces
                End If
                ConvertDataToDoubles(OP)
            Case 10
                OP.NumContrasts = 1
                ConvertDataToDoubles(OP)
            Case 11
                OP.NumContrasts = OP.NumGroups - 1
                ' The number of contrasts is capped at two here, three and four in the next two
                ' cases, and is otherwise one fewer than the group count.
                If OP.NumContrasts > 2 Then
                    OP.NumContrasts = 2
                End If
                ConvertDataToDoubles(OP)
            Case 12
                OP.NumContrasts = OP.NumGroups - 1
                If OP.NumContrasts > 3 Then
                    OP.NumContrasts = 3
                End If
                ConvertDataToDoubles(OP)
            Case 13
                OP.NumContrasts = OP.NumGroups - 1
                If OP.NumContrasts > 4 Then
                    OP.NumContrasts = 4
                End If
                ConvertDataToDoubles(OP)
            Case 14
                OP.NumContrasts = OP.NumGroups - 1
                ReDim OP.Coefficients(OP.NumContrasts, OP.NumGroups)
                For I = 1 To OP.NumContrasts
                    For J = 1 To OP.NumGroups
                        If J = 1 Then
                            OP.Coefficients(I, J) = -1.0
                        ElseIf I + 1 = J Then
                            OP.Coefficients(I, J) = 1.0
                        Else
                            OP.Coefficients(I, J) = 0.0
                        End If
                    Next J
                Next I
            Case 15
                OP.NumContrasts = OP.NumGroups - 1
                ReDim OP.Coefficients(OP.NumContrasts, OP.NumGroups)
                For I = 1 To OP.NumContrasts
                    For J = 1 To OP.NumGroups
                        If J = OP.NumGroups Then
                            OP.Coefficients(I, J) = 1.0
                        ElseIf I = J Then
                            OP.Coefficients(I, J) = -1.0
                        Else
                            OP.Coefficients(I, J) = 0.0
                        End If
                    Next J
                Next I
            Case 16
                'User-specified contrasts
                OP.NumContrasts = 0
                ' Room is made for at most three user contrasts. NumContrasts counts only the
                ' specs that are accepted, so kept rows are packed from row 1 with no gaps, and
                ' columns beyond a short spec stay zero from the ReDim.
                ReDim OP.Coefficients(3, OP.NumGroups)
                For I = 1 To 3
                    If Len(OP.ContrastSpecs(I)) > 2 Then
                        Spec = OP.ContrastSpecs(I)
                        NumItems = SeriesModule.NormalizeAndSplit(Spec, OP.SpecItems)
                        ' Extra items beyond the group count are dropped, and a spec needs at
                        ' least two numeric items to be used at all.
                        If NumItems > OP.NumGroups Then
                            NumItems = OP.NumGroups
                        End If
                        If NumItems >= 2 Then
                            AllOk = SpecParser.AllNumeric(NumItems, OP.SpecItems)
                            If AllOk <> 0 Then
                                OP.NumContrasts = OP.NumContrasts + 1
                                For J = 1 To NumItems
                                    SpecialFunctions.ParseNumber(OP.SpecItems(J), OP.Coefficients(OP.NumContrasts, J), ErrorFlag)
                                    ' An item that fails to parse adds a zero coefficient instead
                                    ' of dropping the whole contrast.
                                    If ErrorFlag = 1 Then
                                        OP.Coefficients(OP.NumContrasts, J) = 0.0
                                    End If
                                Next J
                            End If
                        End If
                    End If
                Next I
            ' Any other test type returns without writing a report.
            Case Else
                Exit Sub
        End Select

        'Write the report for each contrast
        For I = 1 To OP.NumContrasts
            OP.Txi = I
            OP.ContrastValue = 0.0
            SumSq = 0.0
            For J = 1 To OP.NumGroups
                ' The estimate is the sum of coefficient times group statistic. SumSq gathers c²/n
                ' per group, so every group count must be nonzero.
                OP.ContrastValue = OP.ContrastValue + OP.Coefficients(I, J) * OP.Statistics(J)
                SumSq += OP.Coefficients(I, J) * OP.Coefficients(I, J) / OP.GroupCounts(J)
            Next J
            ' With MeanSquareError 4, coefficients (-1,1) and counts (2,2), SumSq is 0.5+0.5 = 1
            ' and StdError is 2; Abs keeps a negative product out of Sqrt.
            StdError = Math.Sqrt(Math.Abs(OP.MeanSquareError * SumSq))
            Df = OP.ErrorDf
            HalfAlpha = OP.Alpha / 2.0
            ' Taking the absolute value turns the lower-tail quantile at alpha/2 into a positive
            ' multiplier, so the limits are estimate ± StdError·TValue.
            TValue = Math.Abs(DistributionFunctions.ComputeQuantile(HalfAlpha, Df))
            OP.LowerLimit = OP.ContrastValue - StdError * TValue
            OP.UpperLimit = OP.ContrastValue + StdError * TValue
            OP.TestValue = OP.ContrastValue / StdError
            OP.TestValue = Math.Abs(OP.TestValue)
            ' This is a two-sided p-value: twice the upper tail beyond |t| on ErrorDf degrees of
            ' freedom.
            OP.Prob = (1.0 - DistributionFunctions.StudentTCdf(OP.TestValue, OP.ErrorDf)) * 2.0

            ' FirstRow makes WriteTestResult run once per contrast, just before that contrast's
            ' first group row.
            FirstRow = 0
            For J = 1 To OP.NumGroups
                If FirstRow = 0 Then
                    WriteTestResult(OP, Rpt)
                End If
                FirstRow = 1
                ' Only slots 1 to 4 are used: group name, coefficient, count and statistic.
                ReDim RowItems(4)
                RowItems(1) = OP.GroupNames(J)
                RowItems(2) = ListSamples.FormatNumberValue(OP.Coefficients(I, J), OP.Format.Mean)
                RowItems(3) = OP.GroupCounts(J)
                RowItems(4) = ListSamples.FormatNumberValue(OP.Statistics(J), OP.Format.Mean)
                AutoReportModule.AppendValues(RowItems(1), 0, RowItems(2), OP.ColumnFormat, RowItems(3), OP.ColumnFormat, RowItems(4), OP.ColumnFormat, Rpt, "", OP.RowFormat)
            Next J

            ' The reference and the keep-together layout close each contrast's block, so every
            ' contrast is laid out as its own unit.
            AppendTestReference(OP, Rpt)
            If OP.TestType >= 8 And OP.TestType < 20 Then
                AutoReportModule.ApplyKeepTogetherLayout(Rpt, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Alternate, _Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Else
                AutoReportModule.ApplyKeepTogetherLayout(Rpt, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            End If
        Next I

    End Sub

#End Region

#Region "Critical Values"

    Public Sub ComputeCriticalValues(ByRef OP As ResultHolder.ResultSet)
    'ComputeCriticalValues finds the critical values of the selected procedure

        'Declare variables
        Dim I As Integer
        Dim J As Integer
        Dim ITest As Integer
        Dim ISub As Integer
        Dim Xt() As Integer

        Select Case OP.TestType

            ' This case only allocates a zero-filled NumGroups by NumGroups matrix and computes no
            ' values here.
            Case 1
                ReDim OP.CriticalMatrix(OP.NumGroups, OP.NumGroups)
            Case 2
                ReDim OP.RangeValues(OP.NumGroups)
                ' One value is stored per span size from 2 to NumGroups; slots 0 and 1 stay empty.
                For I = 2 To OP.NumGroups
                    OP.RangeValues(I) = DistributionFunctions.RegressionTableProbability(1 - OP.Alpha, I, OP.ErrorDf)
                Next I
            Case 4, 25
                OP.TestValue = DistributionFunctions.RegressionTableProbability(1 - OP.Alpha, OP.NumGroups, OP.ErrorDf)
            Case 3
                ' This is a two-sided value at alpha/2 on the error degrees of freedom.
                OP.TestValue = Math.Abs(DistributionFunctions.ComputeQuantile(OP.Alpha / 2, OP.ErrorDf))
            Case 5
                ' The value is the square root of (k−1) times the F quantile at 1−alpha with k−1
                ' and ErrorDf degrees of freedom; with 4 groups and an F quantile of 3 it is
                ' sqrt(9) = 3.
                OP.TestValue = Math.Sqrt((OP.NumGroups - 1.0) * _
                                         Math.Abs(DistributionFunctions.FQuantile(1 - OP.Alpha, _
                                                                                  OP.NumGroups - 1.0, _
                                                                                  OP.ErrorDf)))
            Case 6
                ' Alpha is split over 2(k−1) tails, so 5 groups at alpha 0.05 use 0.05/8 =
                ' 0.00625.
                OP.TestValue = Math.Abs(DistributionFunctions.ComputeQuantile(OP.Alpha / (2 * (OP.NumGroups - 1.0)), _
                                                                              OP.ErrorDf))
            Case 7
                ' Alpha is divided by k(k−1), so 4 groups at 0.05 use 0.05/12.
                OP.TestValue = Math.Abs(DistributionFunctions.ComputeQuantile(OP.Alpha / (OP.NumGroups * (OP.NumGroups - 1.0)), _
                                                                              OP.ErrorDf))

            Case 20, 22, 24
                ReDim OP.ExactCriticalValues(OP.NumGroups)

                ReDim Xt(OP.NumGroups)
                ' For each group I, Xt holds the counts of the other groups in slots 1 to k−1 and
                ' group I's own count in slot k; counts (5,7,5) give (7,5,5) for I=1 and (5,7,5)
                ' for I=3.
                For I = 1 To OP.NumGroups
                    ISub = 0
                    For J = 1 To OP.NumGroups
                        If I <> J Then
                            ISub = ISub + 1
                            Xt(ISub) = OP.GroupCounts(J)
                        Else
                            Xt(OP.NumGroups) = OP.GroupCounts(J)
                        End If
                    Next J
                    ' If an earlier group has the same count as group I, its value is copied
                    ' instead of being computed again. In the (5,7,5) example, group 3 reuses
                    ' group 1's value.
                    ITest = 0
                    For J = 1 To I - 1
                        If Xt(OP.NumGroups) = OP.GroupCounts(J) Then
                            ITest = J
                            Exit For
                        End If
                    Next J
                    If ITest = 0 Then
                        ' InitializeCoefficients in mode 2 writes into OP.TestValue, so TestValue
                        ' is overwritten and, after the loop, holds the last value that was
                        ' actually computed.
                        Call InitializeCoefficients(2, OP.NumGroups, 1 - OP.Alpha, Xt, OP.TestValue)
                        OP.ExactCriticalValues(I) = OP.TestValue
                    Else
                        OP.ExactCriticalValues(I) = OP.ExactCriticalValues(ITest)
                    End If
                Next I

            ' This repeats the per-group arrangement and count-based reuse above, but uses mode 3
            ' and stores the results in ExactRangeValues.
            Case 21, 23
                ReDim OP.ExactRangeValues(OP.NumGroups)

                ReDim Xt(OP.NumGroups)
                For I = 1 To OP.NumGroups
                    ISub = 0
                    For J = 1 To OP.NumGroups
                        If I <> J Then
                            ISub = ISub + 1
                            Xt(ISub) = OP.GroupCounts(J)
                        Else
                            Xt(OP.NumGroups) = OP.GroupCounts(J)
                        End If
                    Next J
                    ITest = 0
                    For J = 1 To I - 1
                        If Xt(OP.NumGroups) = OP.GroupCounts(J) Then
                            ITest = J
                            Exit For
                        End If
                    Next J
                    If ITest = 0 Then
                        Call InitializeCoefficients(3, OP.NumGroups, 1 - OP.Alpha, Xt, OP.TestValue)
                        OP.ExactRangeValues(I) = OP.TestValue
                    Else
                        OP.ExactRangeValues(I) = OP.ExactRangeValues(ITest)
                    End If
                Next I
        End Select

    End Sub

#End Region

End Module
End Namespace
