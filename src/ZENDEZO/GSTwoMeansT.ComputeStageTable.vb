Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansT

    ''' <summary>
    ''' Rows of _looks run 0 to NumStages and each array is indexed 0 to NumStages, so _looks must
    ''' already hold NumStages + 1 entries. Row 0 must be filled first, because every later row
    ''' reads from it.
    ''' </summary>
    Private Sub ComputeStageTable()

        'Calculate Charting Information for the study that looks at the change in uninformed sample
        ' size With increasing number of stages
        ' This function calculates values for all the possible stages (Number of Stage + 1) for Max
        '   Information and Proportions of Max Information.
        'This function also calculates the Sample Sizes With increasing number of stages
        '   While holding the Proportion of Max information constant
        'This is done for 1 to N stages

        Dim denom As Double
        Dim numer As Double
        Dim c1 As Double
        Dim c2 As Double

        Dim tempholdRatio As Double
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        'Set Info for Stage = 1
        With _looks(0)
            'Set the Info for Regular Means case
            ReDim .InfoVal(_looks(0).NumStages)
            ' N1, N2 and InfoPropsAct of row 0 are not resized here, so they must already hold
            ' NumStages + 1 entries. Index 0 holds the full sample size.
            ReDim .InfoMaxVal(_looks(0).NumStages)
            'Degrees of Freedom
            ReDim .df(_looks(0).NumStages)

            'Set the Sample Sizes for the Regular Means case
            For i = 1 To _looks(0).NumStages
                ' Sample size at a look is the full size scaled by that look's proportion of max
                ' information. For example, N1(0) = 100 at proportion 0.5 gives 50.
                .N1(i) = .N1(0) * .InfoPropsAct(i)
                .N2(i) = .N2(0) * .InfoPropsAct(i)
                .InfoMaxVal(i) = RENLEVO.InfoMaxVal(_looks(0).Sig1K(i), _looks(0).Sig2K(i), .N1(0), .N2(0))
                'Find the Actual Information
                .InfoVal(i) = .InfoPropsAct(i) * .InfoMaxVal(i)
                If _meanType.tType = GSTwoMeansT_TType.FNCurtailed Then
                    ' Each N must be at least 2, because N - 1 divides in denom. Smaller sizes
                    ' record df as 0 instead of dividing by zero.
                    If .N1(i) >= 2 And .N2(i) >= 2 Then
                        ' Welch-Satterthwaite df. With all sigmas 1 and N1 = N2 = 10: c1 = c2 =
                        ' 0.1, numer = 0.04, denom = 0.00222, df = 18. That equals the pooled N1 +
                        ' N2 - 2 when the groups match.
                        c1 = _looks(0).Sig1K(i) * _looks(0).Sig1K(i) / .N1(i)
                        c2 = _looks(0).Sig2K(i) * _looks(0).Sig2K(i) / .N2(i)
                        numer = (c1 + c2) * (c1 + c2)
                        denom = c1 * c1 / (.N1(i) - 1) + c2 * c2 / (.N2(i) - 1)
                        .df(i) = numer / denom
                    Else
                        .df(i) = 0
                    End If
                Else
                    .df(i) = .N1(i) + .N2(i) - 2
                End If

            Next i
            'Set the Last Stage (Max Info) Info to the Max Info Value
            .InfoMaxVal(0) = .InfoMaxVal(_looks(0).NumStages)

            ' Using the Desired Ratio - calculate the Other Sample Sizes
            tempholdRatio = _looks(0).N1(0) / _looks(0).N2(0)
        End With

        'Calculate the Sample Sizes and Information Amounts for all possible
        ' Combinations of Stages and Looks
        ' The first Dimension (1) will hold Decreasing Amounts of information for Increasing Stages
        ' The second Dimension (k) will hold the Stages

        ' Loop through the First Dimension of Looks
        ' The Index of k is Additive to complete looks past the last look 
        '   Because of the way we reached the Max Info, Those Looks will be linear inter/extrapolation
        '   of Prop of Max Info That corresponds to that Look of the Stage Where that Max info was reached
        '   The J index sets those Looks.
        For k = 1 To _looks(0).NumStages - 1
            With _looks(k)
                ' ReDim without Preserve clears each array, so no values from an earlier run
                ' survive. Sig1K, Sig2K, Sig1Stg and Sig2Stg are read but not resized, so they
                ' must already be sized.
                ReDim .InfoPropsAct(_looks(0).NumStages)
                ReDim .InfoVal(_looks(0).NumStages)
                ReDim .InfoMaxVal(_looks(0).NumStages)
                ReDim .N1(_looks(0).NumStages)
                ReDim .N2(_looks(0).NumStages)
                ReDim .FinalN1(_looks(0).NumStages)
                ReDim .FinalN2(_looks(0).NumStages)
                ReDim .N1In(_looks(0).NumStages)
                ReDim .N2In(_looks(0).NumStages)
                ReDim .df(_looks(0).NumStages)
                ' Loop through the 2nd dimension of looks
                For j = 1 To _looks(0).NumStages
                    ' Set the First Set 1 to N stages Look
                    ' Looks up to where the Max Info was reached, set Info and
                    '   Sample Sizes And Proportions are set to their original amount
                    If k <= TopStageCount Then
                        ' This relies on j rising from 1. Entry (k, k) is written here before any
                        ' j > k reads it in the interpolation below.
                        If j <= k Then
                            .N1(j) = _looks(j).M1.N
                            .N2(j) = _looks(j).M2.N
                            .InfoVal(j) = RENLEVO.InfoMaxVal(.Sig1Stg(j), .Sig2Stg(j), .N1(j), .N2(j))
                            .InfoMaxVal(j) = _looks(0).InfoMaxVal(j)
                            ' This inverts info = n2 / (Sig1K^2 / r + Sig2K^2) for n1 = r * n2.
                            ' With max info 10, both sigmas 1 and r = 1, it gives FinalN2 = 20 and
                            ' FinalN1 = 20.
                            .FinalN2(j) = .InfoMaxVal(j) * (((.Sig1K(j) ^ 2) / tempholdRatio) + (.Sig2K(j) ^ 2))
                            .FinalN1(j) = .FinalN2(j) * tempholdRatio
                            .InfoPropsAct(j) = .InfoVal(j) / .InfoMaxVal(j)

                        Else
                            ' Looks that were skipped, Info and Proportion that is linear extrapolation
                            '   between where the max info was If RemainLookProps = 0
                            If _meanType.RemainLookProps = 0 Then
                                Dim y1 As Double = _looks(k).InfoPropsAct(k)
                                Dim x1 As Double = 1
                                Dim y2 As Double = _looks(0).InfoPropsAct(j)
                                Dim y3 As Double = _looks(0).InfoPropsAct(k)
                                ' This maps look 0's proportions from the range [y3, 1] onto [y1,
                                ' 1]. y2 = y3 gives y1, and y2 = 1 gives 1. For example, y1 = 0.6,
                                ' y3 = 0.5, y2 = 0.75 gives 0.8. Here y3 must not be 1.
                                .InfoPropsAct(j) = y1 + ((x1 - y1) * (y2 - y3) / (x1 - y3))
                            Else
                                .InfoPropsAct(j) = _looks(0).InfoPropsAct(j)
                                ' This keeps proportions from falling between looks. Here j > k >=
                                ' 1, so j - 1 is never 0.
                                If (.InfoPropsAct(j) < .InfoPropsAct(j - 1)) Then
                                    Dim y1 As Double = _looks(k).InfoPropsAct(k)
                                    Dim x1 As Double = 1
                                    Dim y2 As Double = _looks(0).InfoPropsAct(j)
                                    Dim y3 As Double = _looks(0).InfoPropsAct(k)
                                    .InfoPropsAct(j) = y1 + ((x1 - y1) * (y2 - y3) / (x1 - y3))
                                End If
                            End If

                            ' Max information is carried forward from the previous look. At j = k
                            ' + 1 that is the value set in the branch above.
                            .InfoMaxVal(j) = .InfoMaxVal(j - 1)
                            .InfoVal(j) = .InfoMaxVal(j) * .InfoPropsAct(j)
                            .FinalN2(j) = .InfoMaxVal(j) * (((.Sig1K(j) ^ 2) / tempholdRatio) + (.Sig2K(j) ^ 2))
                            .FinalN1(j) = .FinalN2(j) * tempholdRatio
                            .N1(j) = .FinalN1(j) * .InfoPropsAct(j)
                            .N2(j) = .FinalN2(j) * .InfoPropsAct(j)

                        End If
                    Else
                        ' The Information Constant select
                        ' First read in the sample sizes from the uninformed (non-look) analysis
                        .N1(j) = _looks(0).N1(j)
                        .N2(j) = _looks(0).N2(j)
                        ' Every look shares the final sample size of row 0's last stage.
                        .FinalN1(j) = _looks(0).N1(_looks(0).NumStages)
                        .FinalN2(j) = _looks(0).N2(_looks(0).NumStages)
                        .InfoVal(j) = RENLEVO.InfoMaxVal(.Sig1Stg(j), .Sig2Stg(j), .N1(j), .N2(j))
                        .InfoMaxVal(j) = RENLEVO.InfoMaxVal(.Sig1K(j), .Sig2K(j), .FinalN1(j), .FinalN2(j))
                        .InfoPropsAct(j) = _looks(0).InfoPropsAct(j)
                    End If
                    If _meanType.tType = GSTwoMeansT_TType.FNCurtailed Then
                        If .N1(j) >= 2 And .N2(j) >= 2 Then
                            'Perform calculations
                            c1 = .Sig1Stg(j) * .Sig1Stg(j) / .N1(j)
                            c2 = .Sig2Stg(j) * .Sig2Stg(j) / .N2(j)
                            numer = (c1 + c2) * (c1 + c2)

                            denom = c1 * c1 / (.N1(j) - 1) + c2 * c2 / (.N2(j) - 1)
                            .df(j) = numer / denom
                        Else
                            .df(j) = 0
                        End If

                    Else
                        .df(j) = .N1(j) + .N2(j) - 2
                    End If
                Next j
            End With
        Next k

        'Now calculate the ungrouped at Max Info values using  Vs = k = NumStages
        ' First, index into the last look row
        With _looks(_looks(0).NumStages)
            ReDim .InfoPropsAct(_looks(0).NumStages)
            ReDim .InfoVal(_looks(0).NumStages)
            ReDim .InfoMaxVal(_looks(0).NumStages)
            ReDim .N1(_looks(0).NumStages)
            ReDim .N2(_looks(0).NumStages)
            ReDim .FinalN1(_looks(0).NumStages)
            ReDim .FinalN2(_looks(0).NumStages)
            ReDim .N1In(_looks(0).NumStages)
            ReDim .N2In(_looks(0).NumStages)
            ReDim .df(_looks(0).NumStages)
            'Loop through the stages to capture how much information has been captured at max information
            If TopStageCount = _looks(0).NumStages Then
                For j = 1 To _looks(0).NumStages - 1
                    .N1(j) = _looks(j).M1.N
                    .N2(j) = _looks(j).M2.N
                    ' Element j of row j is the look where that row's own max was reached.
                    .InfoPropsAct(j) = _looks(j).InfoPropsAct(j)
                    .FinalN1(j) = _looks(j).FinalN1(j)
                    .FinalN2(j) = _looks(j).FinalN2(j)
                    .InfoVal(j) = _looks(j).InfoVal(j)
                    .InfoMaxVal(j) = _looks(j).InfoMaxVal(j)
                    .df(j) = _looks(j).df(j)
                Next j

                ' We forced the Stage = 1 data to calculate the Info and Sample Sizes
                '   What we really wanted to test was the power of the last sample size (which was the one set in the look
                '   So we index backward to the last lookM to get that sample size and information.
                .N1(_looks(0).NumStages) = _looks( _
                        _looks(0).NumStages).M1.N
                .N2(_looks(0).NumStages) = _looks( _
                        _looks(0).NumStages).M2.N

                ' At the last look, all of the information is collected, so the proportion is 1.
                .InfoPropsAct(_looks(0).NumStages) = 1
                .FinalN1(_looks(0).NumStages) = _looks( _
                        _looks(0).NumStages).M1.N
                .FinalN2(_looks(0).NumStages) = _looks( _
                        _looks(0).NumStages).M2.N
                .InfoVal(_looks(0).NumStages) = RENLEVO.InfoMaxVal(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
                ' Max information matches InfoVal here because N1 and N2 at this look are already
                ' the final sizes.
                .InfoMaxVal(_looks(0).NumStages) = RENLEVO.InfoMaxVal(.Sig1Stg(_looks(0).NumStages), .Sig2Stg(_looks(0).NumStages), .N1(_looks(0).NumStages), .N2(_looks(0).NumStages))
                If _meanType.tType = GSTwoMeansT_TType.FNCurtailed Then
                    If .N1(_looks(0).NumStages) >= 2 And .N2(_looks(0).NumStages) >= 2 Then

                        'Perform calculations
                        c1 = .Sig1Stg(_looks(0).NumStages) * .Sig1Stg(_looks(0).NumStages) / .N1(_looks(0).NumStages)
                        c2 = .Sig2Stg(_looks(0).NumStages) * .Sig2Stg(_looks(0).NumStages) / .N2(_looks(0).NumStages)
                        numer = (c1 + c2) * (c1 + c2)

                        denom = c1 * c1 / (.N1(_looks(0).NumStages) - 1) + _
                            c2 * c2 / (.N2(_looks(0).NumStages) - 1)
                        .df(_looks(0).NumStages) = numer / denom
                    Else
                        .df(_looks(0).NumStages) = 0
                    End If
                Else
                    .df(_looks(0).NumStages) = .N1(_looks(0).NumStages) + .N2(_looks(0).NumStages) - 2
                End If
            Else
                'Since the F-N Curtailed Case stopped before the end of the stages, 
                '   we use the info and sample sizes that were in the original look.
                For j = 1 To _looks(0).NumStages
                    .N1(j) = _looks(0).N1(j)
                    .N2(j) = _looks(0).N2(j)
                    ' Now We load Final Sample Sizes for the case That Resized Sampled Sizes
                    .FinalN1(j) = _looks(0).N1(_looks(0).NumStages)
                    .FinalN2(j) = _looks(0).N2(_looks(0).NumStages)
                    .InfoVal(j) = RENLEVO.InfoMaxVal(.Sig1Stg(j), .Sig2Stg(j), .N1(j), .N2(j))
                    .InfoMaxVal(j) = RENLEVO.InfoMaxVal(.Sig1K(j), .Sig2K(j), .FinalN1(j), .FinalN2(j))
                    .InfoPropsAct(j) = _looks(0).InfoPropsAct(j)
                    If _meanType.tType = GSTwoMeansT_TType.FNCurtailed Then
                        If .N1(j) >= 2 And .N2(j) >= 2 Then
                            'Perform calculations
                            c1 = .Sig1Stg(j) * .Sig1Stg(j) / .N1(j)
                            c2 = .Sig2Stg(j) * .Sig2Stg(j) / .N2(j)
                            numer = (c1 + c2) * (c1 + c2)

                            denom = c1 * c1 / (.N1(j) - 1) + c2 * c2 / (.N2(j) - 1)
                            .df(j) = numer / denom
                        Else
                            .df(j) = 0
                        End If
                    Else
                        .df(j) = .N1(j) + .N2(j) - 2
                    End If
                Next
            End If
        End With

    End Sub

    Private Sub SetFinalStages()

        ' TopStageCount must be set before this runs. Every row from 0 through MaxStageIndex gets
        ' the same final stage count.
        _appliedStage = TopStageCount
        For i As Integer = 0 To MaxStageIndex
            _looks(i).NumStagesFinal = TopStageCount
        Next i
    End Sub
End Class
End Namespace
