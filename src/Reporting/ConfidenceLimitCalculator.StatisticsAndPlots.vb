' Provides meta-analysis helpers for ConfidenceLimitCalculator: a validity count for one study's
' summary inputs, chi-square statistics from per-study estimates and standard errors, ratios
' derived from those statistics, and three scatter plot builders. The statistic routines weight
' each estimate by the inverse of its squared standard error and use weight 1 when that square is
' not positive. They use -1.7E+308 as a missing marker, which the later ratio routines test for
' and pass on. Every plot builder follows the same path: copy display switches from the current
' panel object, fill labels and group names from _options, and pack qualifying rows of _rows into
' PlotArray from index 1. Each builder calls PlotRenderer3.ShowScatterPlotDialog only if at least
' one row qualified, and each also sets _options.Rounding to the row count.
Namespace Reporting

    Partial Friend NotInheritable Class ConfidenceLimitCalculator

#Region "Meta-Analysis"

        ''' <summary>
        ''' Counts the unusable inputs among six values for two groups, read from V at the column
        ''' indexes held by VarName(1) to VarName(6). A count below 2, a mean equal to the -1.7E+308
        ''' missing marker, or a standard deviation of zero or less each adds one, so NumMiss ends
        ''' between 0 and 6.
        ''' </summary>
        Private Sub CountInvalidValues(ByRef Formtype As Integer, ByRef VarName() As Factors.FactorType, ByRef V() As Object, ByRef NumMiss As Integer)
            NumMiss = 0
            ' For any Formtype other than 0, nothing is checked and NumMiss stays 0.
            If Formtype <> 0 Then Exit Sub
            ' The values go into this local only to be tested; only NumMiss leaves the method.
            Dim Sample As MetaDataModel.BeamEndData
            With Sample
                ' A cell that CDbl cannot convert raises an exception instead of being counted as
                ' missing.
                .EndRelease.Count = CDbl(V(VarName(1).Var.VarNo))
                If .EndRelease.Count < 2 Then NumMiss = NumMiss + 1
                .EndRelease.Mean = CDbl(V(VarName(2).Var.VarNo))
                If .EndRelease.Mean = -1.7E+308 Then NumMiss = NumMiss + 1
                .EndRelease.StdDev = CDbl(V(VarName(3).Var.VarNo))
                If .EndRelease.StdDev <= 0 Then NumMiss = NumMiss + 1
                .StartRelease.Count = CDbl(V(VarName(4).Var.VarNo))
                If .StartRelease.Count < 2 Then NumMiss = NumMiss + 1
                .StartRelease.Mean = CDbl(V(VarName(5).Var.VarNo))
                If .StartRelease.Mean = -1.7E+308 Then NumMiss = NumMiss + 1
                .StartRelease.StdDev = CDbl(V(VarName(6).Var.VarNo))
                If .StartRelease.StdDev <= 0 Then NumMiss = NumMiss + 1
            End With
        End Sub


        ''' <summary>
        ''' Plots each row's start-release mean as X against its end-release mean as Y, with
        ''' BaseValue as Z and Revision as the group, and saves the plot in slot 3.
        ''' </summary>
        Private Sub BuildScatterPlot(ByRef WmfInfo As RegressionModule.WmfNameType)
            Dim j As Integer
            Dim SpIn As LegendStructures.SpInParmsType = Nothing
            Dim PlotArray() As LegendStructures.PlotArrayType
            Dim i, k As Integer

            SpIn.PlotSubType = _panelObjects(_panelObjectIndex).PlotSubType
            SpIn.ShowRadiusPct = _panelObjects(_panelObjectIndex).ShowRadiusPct
            SpIn.ShowAlpha = _panelObjects(_panelObjectIndex).ShowAlpha
            SpIn.ShowNoInt = _panelObjects(_panelObjectIndex).ShowNoInt
            SpIn.DataLabelVar = 0

            SpIn.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            SpIn.EditInteractive = CInt(_panelObjects(_labelColumn).V(0))
            SpIn.Overlay = 0
            ' In all three builders, _options.Decimals is the group count and _options.Delay is
            ' the number of candidate rows.
            SpIn.NumGroups = _options.Decimals
            SpIn.NumRows = _options.Delay
            _options.Rounding = _options.Delay
            SpIn.RadiusVar = 1
            ' This overrides the ShowRadiusPct copied from the panel object above, so the dialog
            ' always receives 1.
            SpIn.ShowRadiusPct = 1
            ReDim SpIn.GroupName(_options.Decimals)
            For i = 1 To _options.Decimals
                SpIn.GroupName(i) = _options.Aliases(i)
            Next i
            SpIn.Labels.LabelX = StringTable.ReadString(1222234)
            SpIn.Labels.LabelY = StringTable.ReadString(1222271)
            SpIn.Labels.LabelZ = StringTable.ReadString(9252)
            ' A group label is set only when there is more than one group; it names the factor
            ' selected by _options.Periods.
            If _options.Decimals > 1 Then
                SpIn.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
            Else
                SpIn.Labels.GroupLabel = ""
            End If
            ' The title is the Y label and the X label joined by a separator string.
            SpIn.Labels.LabelT = SpIn.Labels.LabelY & StringTable.ReadString(566694) & SpIn.Labels.LabelX
            SpIn.Labels.TextLabel1 = ""
            SpIn.Labels.TextLabel2 = ""
            SpIn.Labels.LabelS = ""
            SpIn.Labels.LabelM = ""
            SpIn.Labels.YVar = SpIn.Labels.LabelY
            SpIn.Labels.XVar = SpIn.Labels.LabelX
            SpIn.OutMsg = SpIn.Labels.LabelT
            SpIn.Labels.LoadVariableInfo(0, 0, 0)

            ' The array is sized for every row, but filling starts at 1, so slot 0 stays unused
            ' and j ends as the count of filled slots.
            ReDim PlotArray(SpIn.NumRows)

            j = 0
            For k = 1 To _options.Delay
                ' A row is skipped if either mean holds the missing marker, so the packed array
                ' has no gaps.
                If (_rows(k).EndData.StartRelease.Mean <> -1.7E+308) And (_rows(k).EndData.EndRelease.Mean <> -1.7E+308) Then
                    j = j + 1
                    With PlotArray(j)
                        .F = 1
                        .Group = _rows(k).Revision
                        .Text = _rows(k).Stage.ToString()
                        .W = 1
                        .X = _rows(k).EndData.StartRelease.Mean
                        .Y = _rows(k).EndData.EndRelease.Mean
                        .Z = _rows(k).BaseValue
                    End With
                End If
            Next
            ' When no row qualified, no dialog is shown and WmfInfo.IdWmf keeps its incoming
            ' value.
            If j > 0 Then
                ' NumRows shrinks from Delay to the packed count, so only filled slots are
                ' reported.
                SpIn.NumRows = j
                WmfInfo.IdWmf = 3
                Call PlotRenderer3.ShowScatterPlotDialog(SpIn, PlotArray, WmfInfo.Wmf(WmfInfo.IdWmf).NumPlots, WmfInfo.Wmf(WmfInfo.IdWmf).WmfName, _panelObjects(_panelObjectIndex).V(0), _panelForm)
            End If
        End Sub

        ''' <summary>
        ''' Mode 0 sums squared standard scores, the sum of (value/SE)^2, on K degrees of freedom.
        ''' Any other Mode tests the inverse-variance pooled estimate against zero on 1 degree of
        ''' freedom. Tilt receives the statistic and Origin its upper-tail probability.
        ''' </summary>
        Private Sub ComputeWeightedStatistics(ByRef Mode As Integer, ByRef K As Integer, ByRef Estimates() As EstimateTypes.ConLimType, ByRef ChiSqU As MetaDataModel.MemberData)
            Dim i As Integer
            Dim Sum1, Sum2 As Double
            Dim WgtArray() As Double

            ReDim WgtArray(K)
            ' These defaults survive an early exit: Tilt is missing, Start is K, and Origin is
            ' 0.5.
            ChiSqU.Tilt = -1.7E+308
            ChiSqU.Start = K
            ChiSqU.Origin = 0.5
            If Mode = 0 Then
                ChiSqU.Area = K
                ' With zero or one estimate, mode 0 returns with the defaults and Area already set
                ' to K.
                If K <= 1 Then Exit Sub
                Sum1 = 0
                For i = 1 To K
                    With Estimates(i)
                        ' The weight is 1/SE^2; an SE of 0 gets weight 1 so the division never
                        ' happens.
                        WgtArray(i) = .SE * .SE
                        If WgtArray(i) > 0 Then
                            WgtArray(i) = 1 / WgtArray(i)
                        Else
                            WgtArray(i) = 1
                        End If
                        ' For estimates 2 and 4, both with SE 1, this gives 4 + 16 = 20, tested on
                        ' 2 degrees of freedom.
                        Sum1 = Sum1 + WgtArray(i) * .Value * .Value
                    End With
                Next i
                ChiSqU.Tilt = Sum1
                ChiSqU.Origin = 1 - DistributionFunctions.ChiSquareCdf(ChiSqU.Tilt, ChiSqU.Area)
            Else
                ' A single estimate is enough here, so only K of zero or less returns early.
                ChiSqU.Area = 1
                If K <= 0 Then Exit Sub
                Sum1 = 0
                Sum2 = 0
                For i = 1 To K
                    With Estimates(i)
                        WgtArray(i) = .SE * .SE
                        If WgtArray(i) > 0 Then
                            WgtArray(i) = 1 / WgtArray(i)
                        Else
                            WgtArray(i) = 1
                        End If
                        Sum2 = Sum2 + WgtArray(i)
                        Sum1 = Sum1 + WgtArray(i) * .Value
                    End With
                Next i
                ' This equals Sum1^2/Sum2, the squared ratio of the pooled estimate to its
                ' standard error. For estimates 2 and 4 with SE 1, it is 6*6/2 = 18.
                ChiSqU.Tilt = Sum1 / Sum2 * Sum1
                ChiSqU.Origin = 1 - DistributionFunctions.ChiSquareCdf(ChiSqU.Tilt, ChiSqU.Area)
            End If
        End Sub

        ''' <summary>
        ''' Computes the weighted squared deviation of each estimate from the inverse-variance
        ''' pooled mean, tested on K-1 degrees of freedom, and stores the upper-tail probability in
        ''' Origin.
        ''' </summary>
        Private Sub ComputeVarianceStatistics(ByRef K As Integer, ByRef Estimates() As EstimateTypes.ConLimType, ByRef ChiSqU As MetaDataModel.MemberData)
            Dim i As Integer
            Dim Variance, Sum1, Sum2, Estimate As Double
            Dim WgtArray() As Double


            'w/o binary, Cochrane's Q is (Sum(wi(Xi-X.)^2 from i=1 to k) with k-1 df.
            ReDim WgtArray(K)


            ' Unlike ComputeWeightedStatistics, this returns before touching ChiSqU, so with zero
            ' or one estimate the caller's values stay as they were.
            If K <= 1 Then Exit Sub

            'calc overall mean by summing Xi*wi and Sum wi then  divide
            Sum1 = 0
            Sum2 = 0
            Dim Mean, Diff As Double
            For i = 1 To K
                With Estimates(i)
                    WgtArray(i) = .SE * .SE
                    If WgtArray(i) > 0 Then
                        WgtArray(i) = 1 / WgtArray(i)
                    Else
                        WgtArray(i) = 1
                    End If
                    Sum2 = Sum2 + WgtArray(i)
                    Sum1 = Sum1 + WgtArray(i) * .Value
                End With
            Next i

            'calc Q
            ChiSqU.Tilt = -1.7E+308
            ChiSqU.Start = K
            ChiSqU.Area = K - 1
            ChiSqU.Origin = 0.5
            ' The guard prevents division by zero; if it fails, the defaults set just above
            ' remain.
            If Sum2 > 0 Then
                Mean = Sum2 / K
                ' Estimate is the weighted mean that the deviations are measured from.
                Estimate = Sum1 / Sum2
                Variance = 0
                For i = 1 To K
                    Diff = WgtArray(i) - Mean
                    Variance = Variance + Diff * Diff
                Next i
                Variance = Variance / (K - 1)
                ChiSqU.Tilt = 0
                For i = 1 To K
                    ' For estimates 2 and 4, both with SE 1, Estimate is 3 and the sum is 1 + 1 =
                    ' 2, on 1 degree of freedom.
                    ChiSqU.Tilt = ChiSqU.Tilt + WgtArray(i) * ((Estimates(i).Value - Estimate) ^ 2)
                Next i
                ChiSqU.Origin = 1 - DistributionFunctions.ChiSquareCdf(ChiSqU.Tilt, ChiSqU.Area)
            End If
        End Sub

        ''' <summary>
        ''' Derives F2 as sqrt(ChiSqU/K), then floors it at 1 for Hj and Hj2 (F2 squared); F2 itself
        ''' keeps the unfloored value. With ChiSqU 8 and K 2, F2 = Hj = 2 and Hj2 = 4.
        ''' </summary>
        Private Sub ComputeRatioStatistics(ByRef ChiSqU As Double, ByRef K As Double, ByRef Hj As Double, ByRef F2 As Double, ByRef Hj2 As Double)

            F2 = -1.7E+308
            ' A missing or negative ChiSqU, or a K of zero or less, leaves F2 missing, which
            ' avoids a negative square root or a zero divisor.
            If ChiSqU <> -1.7E+308 And ChiSqU >= 0 And K > 0 Then _
                F2 = Math.Sqrt(ChiSqU / K)
            If F2 = -1.7E+308 Then
                Hj = -1.7E+308
                Hj2 = -1.7E+308

            ElseIf F2 >= 1 Then
                ' This branch also receives a F2 of exactly 1, giving Hj = Hj2 = 1.
                Hj = F2
                Hj2 = F2 ^ 2
            Else
                ' With ChiSqU 1 and K 4, F2 is 0.5, and both outputs are pinned to 1.
                Hj = 1
                Hj2 = 1
            End If
        End Sub
        ''' <summary>
        ''' Computes Hsq as (ChiSqU^2 - 1) * K / LK, floors it at 0, and takes Hj as its square
        ''' root. With ChiSqU 2, K 3 and LK 9, Hsq = 3*3/9 = 1, so Hj2 = Hj = 1.
        ''' </summary>
        Private Sub ComputeQuadraticStatistics(ByRef ChiSqU As Double, ByRef K As Double, ByRef LK As Double, ByRef Hj2 As Double, ByRef Hsq As Double, ByRef Hj As Double)

            Hsq = -1.7E+308
            Hj = -1.7E+308
            If ChiSqU <> -1.7E+308 And K > 0 Then
                ' A zero or missing LK leaves Hsq missing instead of dividing by it, and the
                ' missing marker then passes to both outputs.
                If LK <> -1.7E+308 And LK <> 0 Then _
                    Hsq = ((ChiSqU * ChiSqU) - 1) * K / LK
            End If

            If Hsq = -1.7E+308 Then
                Hj2 = -1.7E+308
                Hj = -1.7E+308

            ElseIf Hsq < 0 Then
                ' With ChiSqU 0.5, the product (0.25 - 1) * K is negative, so both results are
                ' clamped to 0.
                Hj2 = 0
                Hj = 0

            Else
                Hj2 = Hsq
                Hj = Math.Sqrt(Hj2)
            End If
        End Sub
        ''' <summary>
        ''' With t = ChiSqU^2, computes I2Raw = 100*(t-1)/t and copies it to I2 with negative values
        ''' raised to 0. ChiSqU 2 gives t = 4 and 75.
        ''' </summary>
        Private Sub ComputePercentChange(ByRef ChiSqU As Double, ByRef I2 As Double, ByRef I2Raw As Double)
            Dim temp As Double

            I2Raw = -1.7E+308
            If ChiSqU <> -1.7E+308 Then
                temp = ChiSqU * ChiSqU
                ' A ChiSqU of 0 gives t = 0, so I2Raw stays missing instead of dividing by zero,
                ' and I2 becomes missing too.
                If temp > 0 Then I2Raw = (100 * (temp - 1)) / temp
            End If

            If I2Raw = -1.7E+308 Then
                I2 = -1.7E+308
            ElseIf I2Raw < 0 Then
                ' ChiSqU 0.5 gives I2Raw = 100*(0.25-1)/0.25 = -300, reported in I2 as 0; I2Raw
                ' keeps -300.
                I2 = 0

            Else
                I2 = I2Raw
            End If
        End Sub

        ''' <summary>
        ''' Plots, for each row, its first restraint value divided by SE against 1/SE, and saves the
        ''' plot in slot 2.
        ''' </summary>
        Private Sub BuildReciprocalPlot(ByRef WmfInfo As RegressionModule.WmfNameType)
            Dim j As Integer
            Dim SE As Double
            Dim PlotArray() As LegendStructures.PlotArrayType
            Dim i, k As Integer
            Dim SpIn As LegendStructures.SpInParmsType = Nothing

            SpIn.PlotSubType = _panelObjects(_panelObjectIndex).PlotSubType
            SpIn.ShowRadiusPct = _panelObjects(_panelObjectIndex).ShowRadiusPct
            SpIn.ShowAlpha = _panelObjects(_panelObjectIndex).ShowAlpha
            SpIn.ShowNoInt = _panelObjects(_panelObjectIndex).ShowNoInt
            ' A data label variable of 1 is passed here, where BuildScatterPlot passes 0.
            SpIn.DataLabelVar = 1

            SpIn.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            SpIn.EditInteractive = CInt(_panelObjects(_labelColumn).V(0))
            SpIn.Overlay = 0
            SpIn.NumGroups = _options.Decimals
            SpIn.NumRows = _options.Delay
            _options.Rounding = _options.Delay
            SpIn.RadiusVar = 1
            SpIn.ShowRadiusPct = 1
            ReDim SpIn.GroupName(SpIn.NumGroups)
            For i = 1 To SpIn.NumGroups
                SpIn.GroupName(i) = _options.Aliases(i)
            Next i
            SpIn.Labels.LabelX = StringTable.ReadString(1219596)
            SpIn.Labels.LabelY = StringTable.ReadString(1219633)
            SpIn.Labels.LabelZ = StringTable.ReadString(9252)
            If _options.Decimals > 1 Then
                SpIn.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
            Else
                SpIn.Labels.GroupLabel = ""
            End If
            SpIn.Labels.LabelT = SpIn.Labels.LabelY & StringTable.ReadString(566694) & SpIn.Labels.LabelX
            SpIn.Labels.TextLabel1 = ""
            SpIn.Labels.TextLabel2 = ""
            SpIn.Labels.LabelS = ""
            SpIn.Labels.LabelM = ""
            SpIn.Labels.YVar = SpIn.Labels.LabelY
            SpIn.Labels.XVar = SpIn.Labels.LabelX
            SpIn.OutMsg = SpIn.Labels.LabelT
            SpIn.Labels.LoadVariableInfo(0, 0, 0)

            ReDim PlotArray(SpIn.NumRows)

            j = 0

            For k = 1 To _options.Delay
                SE = _rows(k).Restraints(1).SE
                ' Rows with an SE of zero or less are skipped, which also keeps the divisions
                ' below from dividing by zero.
                If SE > 0 Then
                    j = j + 1
                    With PlotArray(j)
                        .F = 1
                        .Group = _rows(k).Revision
                        .Text = _rows(k).Stage.ToString()
                        .W = 1
                        ' With SE 0.5 and value 1.2, the point is X = 2, Y = 2.4.
                        .X = 1 / SE
                        .Y = _rows(k).Restraints(1).Value / SE
                        .Z = _rows(k).BaseValue
                    End With
                End If
            Next
            If j > 0 Then
                SpIn.NumRows = j
                WmfInfo.IdWmf = 2
                Call PlotRenderer3.ShowScatterPlotDialog(SpIn, PlotArray, WmfInfo.Wmf(WmfInfo.IdWmf).NumPlots, WmfInfo.Wmf(WmfInfo.IdWmf).WmfName, _panelObjects(_panelObjectIndex).V(0), _panelForm)
            End If

        End Sub

        ''' <summary>
        ''' Plots the first restraint value against its SE in one of two orientations chosen by
        ''' Formtype, and saves the plot in slot 4 or 5.
        ''' </summary>
        Private Sub BuildOrientedPlot(ByVal Formtype As Integer, ByVal Var As Integer, ByRef WmfInfo As RegressionModule.WmfNameType)

            Dim j As Integer
            Dim SpIn As LegendStructures.SpInParmsType = Nothing
            Dim SE As Double
            Dim PlotArray() As LegendStructures.PlotArrayType
            Dim i, k As Integer

            SpIn.PlotSubType = _panelObjects(_panelObjectIndex).PlotSubType
            SpIn.ShowRadiusPct = _panelObjects(_panelObjectIndex).ShowRadiusPct
            SpIn.ShowAlpha = _panelObjects(_panelObjectIndex).ShowAlpha
            SpIn.ShowNoInt = _panelObjects(_panelObjectIndex).ShowNoInt
            SpIn.DataLabelVar = 1

            SpIn.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            SpIn.EditInteractive = CInt(_panelObjects(_labelColumn).V(0))
            SpIn.Overlay = 0
            SpIn.NumGroups = _options.Decimals
            SpIn.NumRows = _options.Delay
            _options.Rounding = _options.Delay
            SpIn.RadiusVar = 1
            SpIn.ShowRadiusPct = 1
            ReDim SpIn.GroupName(SpIn.NumGroups)
            For i = 1 To SpIn.NumGroups
                SpIn.GroupName(i) = _options.Aliases(i)
            Next i
            ' Unlike the other builders, the Z label comes from the first keyword, not from the
            ' string table.
            SpIn.Labels.LabelZ = _options.Keywords(1)
            ' A Formtype other than 0 or 1 sets neither axis label here.
            Select Case Formtype
                Case 0
                    SpIn.Labels.LabelY = StringTable.ReadString(9252)
                    SpIn.Labels.LabelX = StringTable.ReadString(366056)
                Case 1
                    SpIn.Labels.LabelX = StringTable.ReadString(9252)
                    SpIn.Labels.LabelY = StringTable.ReadString(1225746)
            End Select
            If _options.Decimals > 1 Then
                SpIn.Labels.GroupLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
            Else
                SpIn.Labels.GroupLabel = ""
            End If
            SpIn.Labels.LabelT = SpIn.Labels.LabelY & StringTable.ReadString(566694) & SpIn.Labels.LabelX
            SpIn.Labels.TextLabel1 = ""
            SpIn.Labels.TextLabel2 = ""
            SpIn.Labels.LabelS = ""
            SpIn.Labels.LabelM = ""
            SpIn.Labels.YVar = SpIn.Labels.LabelY
            SpIn.Labels.XVar = SpIn.Labels.LabelX
            SpIn.OutMsg = SpIn.Labels.LabelT
            SpIn.Labels.LoadVariableInfo(0, 0, 0)

            ReDim PlotArray(SpIn.NumRows)

            j = 0
            For k = 1 To _options.Delay
                SE = _rows(k).Restraints(1).SE
                If SE > 0 Then
                    j = j + 1
                    With PlotArray(j)
                        .F = 1
                        .Group = _rows(k).Revision
                        .Text = _rows(k).Stage.ToString()
                        .W = 1
                        Select Case Formtype
                            Case 0
                                .Y = _rows(k).Restraints(1).Value
                                .X = SE
                            Case 1
                                .X = _rows(k).Restraints(1).Value
                                ' SE is negated so that larger errors plot lower. Value 1.5 with
                                ' SE 0.3 plots at (0.3, 1.5) for Formtype 0 and at (1.5, -0.3) for
                                ' Formtype 1.
                                .Y = -SE
                        End Select
                        .Z = _rows(k).BaseValue
                    End With
                End If
            Next

            If j > 0 Then
                SpIn.NumRows = j
                ' For a Formtype other than 0 or 1, IdWmf keeps the value WmfInfo came in with.
                Select Case Formtype
                    Case 0
                        WmfInfo.IdWmf = 4
                    Case 1
                        WmfInfo.IdWmf = 5
                End Select
                Call PlotRenderer3.ShowScatterPlotDialog(SpIn, PlotArray, WmfInfo.Wmf(WmfInfo.IdWmf).NumPlots, WmfInfo.Wmf(WmfInfo.IdWmf).WmfName, _panelObjects(_panelObjectIndex).V(0), _panelForm)
            End If


        End Sub

#End Region

    End Class

End Namespace
