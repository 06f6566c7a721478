Namespace Reporting
Partial Module GroupSequentialModule

    ''' <summary>
    ''' Makes each look's two sample counts cumulative, then fills each look's percent of the final
    ''' combined total (PctN) and its information (Info) in meanType. A count already entered for a
    ''' look resets the running total; otherwise the look adds its increment from looks(0).N1In and
    ''' N2In. With increments of 30 and entries 0, 60, 0 the totals are 30, 60, 90. When the final
    ''' total is zero the looks are spaced evenly (33.3, 66.7, 100 for three stages) and Info is 0.
    ''' looks(0).NumStagesData becomes the last stage that holds data (a count entered for it), or 0.
    ''' </summary>
    Friend Sub ComputeCumulativeStages(ByVal looks() As LookType, ByRef meanType As GSMeanType)
        Dim numStages As Integer = looks(0).NumStages
        Dim total1 As Double = 0
        Dim total2 As Double = 0

        looks(0).NumStagesData = 0
        For stage As Integer = 1 To numStages
            If looks(stage).M1.N > 0 Or looks(stage).M2.N > 0 Then looks(0).NumStagesData = stage
            If looks(stage).M1.N > 0 Then total1 = looks(stage).M1.N Else total1 += looks(0).N1In(stage)
            If looks(stage).M2.N > 0 Then total2 = looks(stage).M2.N Else total2 += looks(0).N2In(stage)
            looks(stage).M1.N = total1
            looks(stage).M2.N = total2
            looks(stage).Dif.N = total1 + total2
        Next stage

        ReDim meanType.PctN(numStages)
        ReDim meanType.Sigma1(numStages)
        ReDim meanType.Sigma2(numStages)
        ReDim meanType.Info(numStages)

        If looks(numStages).Dif.N > 0 Then
            For stage As Integer = 1 To numStages
                meanType.PctN(stage) = looks(stage).Dif.N / looks(numStages).Dif.N * 100
                ' A non-positive sigma counts as 1, so the denominator is positive whenever the
                ' counts are. Information of the difference is n1 n2 / (n2 s1^2 + n1 s2^2).
                Dim sig1 As Double = meanType.Sigma1(stage)
                If sig1 <= 0 Then sig1 = 1
                Dim sig2 As Double = meanType.Sigma2(stage)
                If sig2 <= 0 Then sig2 = 1
                Dim den As Double = looks(stage).M2.N * sig1 * sig1 + looks(stage).M1.N * sig2 * sig2
                If den > 0 Then
                    meanType.Info(stage) = looks(stage).M1.N * looks(stage).M2.N / den
                Else
                    meanType.Info(stage) = 0
                End If
            Next stage
        Else
            For stage As Integer = 1 To numStages
                meanType.PctN(stage) = stage / numStages * 100
                meanType.Info(stage) = 0
            Next stage
        End If
    End Sub

    ''' <summary>
    ''' Fills the information of every look. Look 0 is the plan: stage k gets N1(0) and N2(0) times
    ''' the planned fraction InfoPropsAct(k), its maximum information from the full N1(0), and its
    ''' information as fraction times maximum. Looks 1 to lastLook (the looks that hold data) take the
    ''' observed sizes up to their own stage; the fractions of the stages after it are the planned
    ''' ones, rescaled to run from the observed fraction up to 1 (remainLookProps = 0, or whenever a
    ''' planned one would fall below the previous stage), and the maximum is carried forward. Later
    ''' looks keep the plan. The last look takes each earlier look's own stage when data reach it.
    ''' param(k) is the stage's variance parameter (a sigma, a rate, a proportion), param(0) where
    ''' the stage has none; information(param, n) is the information of n observations. fillDf also
    ''' sets df to N1 - 1, the one-sample degrees of freedom.
    ''' </summary>
    Friend Sub ComputeLookInformation(ByVal looks() As LookType, ByVal lastLook As Integer, ByVal remainLookProps As Integer,
                                      ByVal param() As Double, ByVal information As Func(Of Double, Double, Double),
                                      Optional ByVal fillDf As Boolean = False)
        Dim numStages As Integer = looks(0).NumStages
        Dim stageParam = Function(k As Integer) If(k <= UBound(param) AndAlso param(k) > 0, param(k), param(0))
        ' Sample size per unit of information: sigma^2, the rate, p(1 - p).
        Dim perUnit = Function(k As Integer) 1 / information(stageParam(k), 1)
        Dim rescaled = Function(j As Integer, k As Integer) looks(j).InfoPropsAct(j) + (1 - looks(j).InfoPropsAct(j)) *
                           (looks(0).InfoPropsAct(k) - looks(0).InfoPropsAct(j)) / (1 - looks(0).InfoPropsAct(j))

        With looks(0)
            ReDim .InfoVal(numStages)
            ReDim .InfoMaxVal(numStages)
            If fillDf Then ReDim .df(numStages)
            For k As Integer = 1 To numStages
                .N1(k) = .N1(0) * .InfoPropsAct(k)
                .N2(k) = .N2(0) * .InfoPropsAct(k)
                .InfoMaxVal(k) = information(stageParam(k), .N1(0))
                .InfoVal(k) = .InfoPropsAct(k) * .InfoMaxVal(k)
                If fillDf Then .df(k) = .N1(k) - 1
            Next k
            .InfoMaxVal(0) = .InfoMaxVal(numStages)
        End With

        For j As Integer = 1 To numStages
            With looks(j)
                ReDim .InfoPropsAct(numStages)
                ReDim .InfoVal(numStages)
                ReDim .InfoMaxVal(numStages)
                ReDim .N1(numStages)
                ReDim .N2(numStages)
                ReDim .FinalN1(numStages)
                ReDim .FinalN2(numStages)
                ReDim .N1In(numStages)
                ReDim .N2In(numStages)
                If fillDf Then ReDim .df(numStages)
            End With
        Next j

        ' Stages run upward: a later stage reads the fraction and maximum of the stage before it.
        For j As Integer = 1 To numStages - 1
            With looks(j)
                For k As Integer = 1 To numStages
                    If j > lastLook Then
                        .N1(k) = looks(0).N1(k)
                        .FinalN1(k) = looks(0).N1(numStages)
                        .InfoVal(k) = information(stageParam(k), .N1(k))
                        .InfoMaxVal(k) = information(stageParam(k), .FinalN1(k))
                        .InfoPropsAct(k) = looks(0).InfoPropsAct(k)
                    ElseIf k <= j Then
                        .N1(k) = looks(k).M1.N
                        .N2(k) = looks(k).M2.N
                        .InfoVal(k) = information(stageParam(k), .N1(k))
                        .InfoMaxVal(k) = looks(0).InfoMaxVal(k)
                        .FinalN1(k) = .InfoMaxVal(k) * perUnit(k)
                        .InfoPropsAct(k) = .InfoVal(k) / .InfoMaxVal(k)
                    Else
                        If remainLookProps = 0 Then
                            .InfoPropsAct(k) = rescaled(j, k)
                        Else
                            .InfoPropsAct(k) = looks(0).InfoPropsAct(k)
                            If .InfoPropsAct(k) < .InfoPropsAct(k - 1) Then .InfoPropsAct(k) = rescaled(j, k)
                        End If
                        .InfoMaxVal(k) = .InfoMaxVal(k - 1)
                        .InfoVal(k) = .InfoMaxVal(k) * .InfoPropsAct(k)
                        .FinalN1(k) = .InfoMaxVal(k) * perUnit(k)
                        .N1(k) = .FinalN1(k) * .InfoPropsAct(k)
                    End If
                    If fillDf Then .df(k) = .N1(k) - 1
                Next k
            End With
        Next j

        With looks(numStages)
            If lastLook = numStages Then
                For k As Integer = 1 To numStages - 1
                    .N1(k) = looks(k).M1.N
                    .N2(k) = looks(k).M2.N
                    .InfoPropsAct(k) = looks(k).InfoPropsAct(k)
                    .FinalN1(k) = looks(k).FinalN1(k)
                    .InfoVal(k) = looks(k).InfoVal(k)
                    .InfoMaxVal(k) = looks(k).InfoMaxVal(k)
                    If fillDf Then .df(k) = looks(k).df(k)
                Next k
                .N1(numStages) = looks(numStages).M1.N
                .N2(numStages) = looks(numStages).M2.N
                .InfoPropsAct(numStages) = 1
                .FinalN1(numStages) = .N1(numStages)
                .InfoVal(numStages) = information(stageParam(numStages), .N1(numStages))
                .InfoMaxVal(numStages) = .InfoVal(numStages)
                If fillDf Then .df(numStages) = .N1(numStages) - 1
            Else
                For k As Integer = 1 To numStages
                    .N1(k) = looks(0).N1(k)
                    .N2(k) = looks(0).N2(k)
                    .FinalN1(k) = looks(0).N1(numStages)
                    .FinalN2(k) = looks(0).N2(numStages)
                    .InfoVal(k) = information(stageParam(k), .N1(k))
                    .InfoMaxVal(k) = information(stageParam(k), .FinalN1(k))
                    .InfoPropsAct(k) = looks(0).InfoPropsAct(k)
                    If fillDf Then .df(k) = .N1(k) - 1
                Next k
            End If
        End With
    End Sub

    ''' <summary>Information of n Poisson counts at the given rate: n / rate.</summary>
    Friend Function PoissonInformation(ByVal rate As Double, ByVal n As Double) As Double
        Return n / rate
    End Function

    ''' <summary>Information of n binary outcomes at proportion p: n / (p (1 - p)).</summary>
    Friend Function ProportionInformation(ByVal p As Double, ByVal n As Double) As Double
        Return n / (p * (1 - p))
    End Function

End Module
End Namespace
