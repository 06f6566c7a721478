Namespace Reporting
Partial Module GroupSequentialModule

    ''' <summary>
    ''' Makes each look's two sample counts cumulative, then fills each look's percent of the final
    ''' combined total (PctN) and its information (Info) in meanType. A count already entered for a
    ''' look resets the running total; otherwise the look adds its increment from looks(0).N1In and
    ''' N2In. With increments of 30 and entries 0, 60, 0 the totals are 30, 60, 90. When the final
    ''' total is zero the looks are spaced evenly (33.3, 66.7, 100 for three stages) and Info is 0.
    ''' looks(0).NumStagesData becomes the last stage that holds data (a count entered for it), or 0.
    ''' It also sets the stages' variance parameters (the callers name this step ComputeStageSigmas,
    ''' InitializeSigmas, InitializeStageVariances, MeanppAnalysis), which the information routines
    ''' read stage by stage: a stage k without its own Sig1K(k), Sig2K(k) takes the entered Sig1K(0),
    ''' Sig2K(0); one without an observed Sig1Stg(k), Sig2Stg(k) takes the planned value; and each
    ''' later look that holds none of these arrays gets a copy of look 0's.
    ''' </summary>
    Friend Sub ComputeCumulativeStages(ByVal looks() As LookType, ByRef meanType As GSMeanType)
        Dim numStages As Integer = looks(0).NumStages
        Dim total1 As Double = 0
        Dim total2 As Double = 0

        With looks(0)
            For stage As Integer = 1 To System.Math.Min(numStages, UBound(.Sig1K))
                If .Sig1K(stage) <= 0 Then .Sig1K(stage) = .Sig1K(0)
                If .Sig2K(stage) <= 0 Then .Sig2K(stage) = .Sig2K(0)
                If .Sig1Stg IsNot Nothing AndAlso .Sig1Stg(stage) <= 0 Then .Sig1Stg(stage) = .Sig1K(stage)
                If .Sig2Stg IsNot Nothing AndAlso .Sig2Stg(stage) <= 0 Then .Sig2Stg(stage) = .Sig2K(stage)
            Next stage
        End With
        For look As Integer = 1 To System.Math.Min(numStages, UBound(looks))
            If looks(look).Sig1K Is Nothing Then looks(look).Sig1K = CType(looks(0).Sig1K.Clone(), Double())
            If looks(look).Sig2K Is Nothing Then looks(look).Sig2K = CType(looks(0).Sig2K.Clone(), Double())
            If looks(look).Sig1Stg Is Nothing AndAlso looks(0).Sig1Stg IsNot Nothing Then looks(look).Sig1Stg = CType(looks(0).Sig1Stg.Clone(), Double())
            If looks(look).Sig2Stg Is Nothing AndAlso looks(0).Sig2Stg IsNot Nothing Then looks(look).Sig2Stg = CType(looks(0).Sig2Stg.Clone(), Double())
        Next look

        looks(0).NumStagesData = 0
        For stage As Integer = 1 To numStages
            If looks(stage).M1.N > 0 Or looks(stage).M2.N > 0 Then looks(0).NumStagesData = stage
            If looks(stage).M1.N > 0 Then total1 = looks(stage).M1.N Else total1 += looks(0).N1In(stage)
            If looks(stage).M2.N > 0 Then total2 = looks(stage).M2.N Else total2 += looks(0).N2In(stage)
            looks(stage).M1.N = total1
            looks(stage).M2.N = total2
            looks(stage).Dif.N = total1 + total2
        Next stage

        ' Preserve keeps the panel's sigmas at index 0, which the simulations read afterwards.
        ReDim meanType.PctN(numStages)
        ReDim Preserve meanType.Sigma1(numStages)
        ReDim Preserve meanType.Sigma2(numStages)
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

    ''' <summary>
    ''' Reads one look of a one-sample mean design from the sheet: the values of column dataVarNo,
    ''' each repeated by its frequency when freqVarNo is given (see ReadOneSampleStage and
    ''' RowFrequency). Diff is the mean less the mean under H0 (looks(0).Mean2Design), and
    ''' Dif.StdDev its standard error: knownSigma / sqrt(n) when a known sigma is given (z test),
    ''' else SD / sqrt(n) with dfData = n - 1 (t test); Z is Diff over that error, -1.7E+308 when it
    ''' cannot be computed. Example: n 16, mean 5.5, H0 5, SD 2 give an error of 0.5 and Z = 1.
    ''' Poisson counts pass the square root of the H0 rate as the known sigma, so that the error is
    ''' sqrt(rate0 / n), as the Poisson procedures' simulations compute it.
    ''' </summary>
    Friend Sub CollectOneMeanStage(ByVal looks() As LookType, ByVal stage As Integer, ByVal rowCount As Integer,
                                   ByVal stageVarNo As Integer, ByVal dataVarNo As Integer, ByVal knownSigma As Double,
                                   Optional ByVal freqVarNo As Integer = 0)
        Dim dataValue As Values.ValueType
        dataValue.VarNo = dataVarNo
        dataValue.InternalType = ZENDEZO.Enums._InternalType.Numeric
        ReadOneSampleStage(looks, stage, rowCount, stageVarNo,
                           Function(row As Integer)
                               dataValue.Row = row
                               Dim v As Object = ProcDataHelpers.GetSheetValue(dataValue)
                               If dataValue.IsMissing OrElse Not IsNumeric(v) Then Return Nothing
                               Return CDbl(v)
                           End Function, RowFrequency(freqVarNo))
        FinishOneSampleStage(looks, stage, knownSigma)
    End Sub

    ''' <summary>
    ''' Reads one look of a one-sample proportion design: each row is an outcome of 0 or 1 by its
    ''' level in the response breaks (level levelZero gives 0, level levelOne gives 1, other rows do
    ''' not count), repeated by the row's frequency (column freqVarNo when it is positive, rounded,
    ''' at least 1), so M1.Mean is the observed proportion. Zero counts follow meanType.ZeroMethod
    ''' (1 replaces a zero count of successes or failures by ZeroValue, 2 adds ZeroValue to both).
    ''' The standard error is sqrt(p (1 - p) / n) with p the observed proportion when
    ''' meanType.VarEstType is not 0, else p0 = looks(0).Mean2Design; Z = (p - p0) over it.
    ''' Example: 60 of 100 against p0 0.5 gives an error of 0.049 and Z = 2.04.
    ''' </summary>
    Friend Sub CollectOnePropStage(ByVal looks() As LookType, ByVal stage As Integer, ByVal rowCount As Integer,
                                   ByVal stageVarNo As Integer, ByVal breakParms As Reporting2.BreakParmType,
                                   ByVal factors() As Factors.FactorType, ByVal breakTable(,) As Object,
                                   ByVal levelZero As Integer, ByVal levelOne As Integer,
                                   ByVal freqVarNo As Integer, ByVal meanType As GSMeanType)
        ReadOneSampleStage(looks, stage, rowCount, stageVarNo,
                           Function(row As Integer)
                               Dim code As Integer = CellClassifier.ClassifyRowGroup(row, breakParms, factors, breakTable)
                               If code = levelZero Then Return 0.0
                               If code = levelOne Then Return 1.0
                               Return Nothing
                           End Function, RowFrequency(freqVarNo))

        With looks(stage)
            Dim successes As Double = .M1.Mean
            Dim failures As Double = .M1.N - successes
            Select Case meanType.ZeroMethod
                Case 1
                    If successes = 0 Then successes = meanType.ZeroValue
                    If failures = 0 Then failures = meanType.ZeroValue
                Case 2
                    successes += meanType.ZeroValue
                    failures += meanType.ZeroValue
            End Select
            FinishStageMean(.M1, .X1)
            Dim n As Double = successes + failures
            Dim p0 As Double = looks(0).Mean2Design
            .Diff = -1.7E+308
            .Dif.StdDev = 0
            If n > 0 And .M1.N >= 1 Then
                Dim p As Double = successes / n
                .M1.Mean = p
                .Diff = p - p0
                Dim pVar As Double = If(meanType.VarEstType <> 0, p, p0)
                If pVar > 0 And pVar < 1 Then .Dif.StdDev = Math.Sqrt(pVar * (1 - pVar) / n)
            End If
            SetLookZ(looks(stage))
        End With
    End Sub

    ''' <summary>
    ''' How many times a row counts: the value of column freqVarNo rounded, 1 when it is below 1 or
    ''' missing, and 1 for every row when freqVarNo is 0 (no frequency variable).
    ''' </summary>
    Private Function RowFrequency(ByVal freqVarNo As Integer) As Func(Of Integer, Integer)
        If freqVarNo <= 0 Then Return Nothing
        Dim freqValue As Values.ValueType
        freqValue.VarNo = freqVarNo
        freqValue.InternalType = ZENDEZO.Enums._InternalType.Numeric
        Return Function(row As Integer)
                   freqValue.Row = row
                   Dim f As Object = ProcDataHelpers.GetSheetValue(freqValue)
                   If freqValue.IsMissing OrElse Not IsNumeric(f) OrElse CDbl(f) < 1 Then Return 1
                   Return CInt(PowerPlotHelper.RoundHalfAway(CDbl(f)))
               End Function
    End Function

    ''' <summary>
    ''' The row pass of the one-sample readers (see ReadStageRows): every row whose rowValue is not
    ''' Nothing counts, its value going to looks(stage).X1 and M1.
    ''' </summary>
    Private Sub ReadOneSampleStage(ByVal looks() As LookType, ByVal stage As Integer, ByVal rowCount As Integer,
                                   ByVal stageVarNo As Integer, ByVal rowValue As Func(Of Integer, Double?),
                                   Optional ByVal rowWeight As Func(Of Integer, Integer) = Nothing)
        ReadStageRows(looks, stage, rowCount, stageVarNo, Function(row As Integer) If(rowValue(row).HasValue, 1, 0), rowValue, rowWeight)
    End Sub

    ''' <summary>
    ''' The row pass of all the look readers. rowGroup gives a row's group (1 for M1, 2 for M2, 0
    ''' when the row does not count), rowValue its value, rowWeight (when given) how many times it
    ''' counts. A row counts for look stage when its stage value (column stageVarNo) lies between
    ''' 1 and stage, so the looks are cumulative, and only while stage does not pass the largest
    ''' stage among the rows of the groups. The values go to X1/X2 with their stages in
    ''' Look1/Look2, their counts and sums to M1/M2, the counts to looks(0).N1In and N2In.
    ''' </summary>
    Private Sub ReadStageRows(ByVal looks() As LookType, ByVal stage As Integer, ByVal rowCount As Integer,
                              ByVal stageVarNo As Integer, ByVal rowGroup As Func(Of Integer, Integer),
                              ByVal rowValue As Func(Of Integer, Double?), ByVal rowWeight As Func(Of Integer, Integer))
        Dim stageValue As Values.ValueType
        Dim maxStage As Double = 0
        stageValue.VarNo = stageVarNo
        stageValue.InternalType = ZENDEZO.Enums._InternalType.Numeric
        ' The stage of a row that the filter shows and whose group counts, else 0.
        Dim rowStage = Function(row As Integer) As Double
                           If Not FilterEvaluator.CanShowRow(row, True) OrElse rowGroup(row) = 0 Then Return 0
                           stageValue.Row = row
                           Dim s As Object = ProcDataHelpers.GetSheetValue(stageValue)
                           If stageValue.IsMissing OrElse Not IsNumeric(s) Then Return 0
                           Return CDbl(s)
                       End Function

        For row As Integer = 1 To rowCount
            If row Mod 1000 = 1 Then ChartHelpers.PollForCancel()
            maxStage = Math.Max(maxStage, rowStage(row))
        Next row

        With looks(stage)
            ReDim .X1(rowCount), .X2(rowCount), .Look1(rowCount), .Look2(rowCount)
            MultiGroupAnalysis.ResetMean(.M1)
            MultiGroupAnalysis.ResetMean(.M2)
            If stage <= maxStage Then
                For row As Integer = 1 To rowCount
                    If row Mod 1000 = 1 Then ChartHelpers.PollForCancel()
                    Dim s As Double = rowStage(row)
                    If 1 <= s AndAlso s <= stage Then
                        Dim v As Double? = rowValue(row)
                        If v.HasValue Then
                            Dim copies As Integer = If(rowWeight Is Nothing, 1, rowWeight(row))
                            For c As Integer = 1 To copies
                                If rowGroup(row) = 1 Then
                                    AddStageValue(.M1, .X1, .Look1, v.Value, CInt(s))
                                Else
                                    AddStageValue(.M2, .X2, .Look2, v.Value, CInt(s))
                                End If
                            Next c
                        End If
                    End If
                Next row
            End If
            looks(0).N1In(stage) = .M1.N
            If looks(0).N2In IsNot Nothing AndAlso stage <= UBound(looks(0).N2In) Then looks(0).N2In(stage) = .M2.N
        End With
    End Sub

    ''' <summary>
    ''' The statistics of a one-sample look: mean, SD and standard error of M1, the difference from
    ''' the mean under H0 (looks(0).Mean2Design), its standard error (knownSigma / sqrt(n) when
    ''' knownSigma is positive, else SD / sqrt(n) with dfData = n - 1) and Z.
    ''' </summary>
    Private Sub FinishOneSampleStage(ByVal looks() As LookType, ByVal stage As Integer, ByVal knownSigma As Double)
        With looks(stage)
            FinishStageMean(.M1, .X1)
            If .M1.N >= 1 Then
                .Diff = .M1.Mean - looks(0).Mean2Design
            Else
                .Diff = -1.7E+308
            End If
            .Dif.StdDev = 0
            If knownSigma > 0 AndAlso .M1.N >= 1 Then
                .Dif.StdDev = knownSigma / Math.Sqrt(.M1.N)
            ElseIf .M1.N >= 2 Then
                .Dif.StdDev = .M1.StdDev / Math.Sqrt(.M1.N)
                .dfData = .M1.N - 1
            End If
            .M1.SE = .Dif.StdDev
            SetLookZ(looks(stage))
        End With
    End Sub

    ''' <summary>Dif.Var, SDdiff and Z of a look from its Diff and Dif.StdDev; Z is -1.7E+308 when either is missing.</summary>
    Private Sub SetLookZ(ByRef look As LookType)
        With look
            .Dif.Mean = .Diff
            .Dif.Var = .Dif.StdDev * .Dif.StdDev
            .SDdiff = .Dif.StdDev
            If .Dif.StdDev > 0 And .Diff <> -1.7E+308 Then
                .Z = .Diff / .Dif.StdDev
            Else
                .Z = -1.7E+308
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reads one look of a two-group mean design from the sheet (see ReadTwoGroupStage): the values
    ''' of column dataVarNo in break groups groupOne (M1) and groupTwo (M2). Diff is mean 1 less
    ''' mean 2; its standard error is sqrt(sigma1^2 / n1 + sigma2^2 / n2) with known sigmas (z test),
    ''' else the separate-variance form with Welch degrees of freedom (tType 0) or the pooled form
    ''' with n1 + n2 - 2. Z is Diff over the error, -1.7E+308 when it cannot be computed.
    ''' </summary>
    Friend Sub CollectTwoMeansStage(ByVal looks() As LookType, ByVal stage As Integer, ByVal rowCount As Integer,
                                    ByVal stageVarNo As Integer, ByVal dataVarNo As Integer,
                                    ByVal groupOne As Integer, ByVal groupTwo As Integer,
                                    ByVal breakParms As Reporting2.BreakParmType, ByVal factors() As Factors.FactorType,
                                    ByVal breakTable(,) As Object, ByVal sigma1 As Double, ByVal sigma2 As Double,
                                    ByVal tType As Integer)
        ReadTwoGroupStage(looks, stage, rowCount, stageVarNo, dataVarNo, groupOne, groupTwo, breakParms, factors, breakTable, 0)
        With looks(stage)
            .Dif.StdDev = 0
            If sigma1 > 0 And sigma2 > 0 Then
                If .M1.N >= 1 And .M2.N >= 1 Then .Dif.StdDev = Math.Sqrt(sigma1 * sigma1 / .M1.N + sigma2 * sigma2 / .M2.N)
            ElseIf .M1.N >= 2 And .M2.N >= 2 Then
                If tType = 0 Then
                    Dim v1 As Double = .M1.Var / .M1.N
                    Dim v2 As Double = .M2.Var / .M2.N
                    .Dif.StdDev = Math.Sqrt(v1 + v2)
                    ' Welch-Satterthwaite: var1 4, n1 5, var2 9, n2 10 give 2.89 / 0.25 = 11.56.
                    .dfData = (v1 + v2) ^ 2 / (v1 * v1 / (.M1.N - 1) + v2 * v2 / (.M2.N - 1))
                Else
                    .Dif.StdDev = Math.Sqrt(((.M1.N - 1) * .M1.Var + (.M2.N - 1) * .M2.Var) / (.M1.N + .M2.N - 2) * (1 / .M1.N + 1 / .M2.N))
                    .dfData = .M1.N + .M2.N - 2
                End If
            End If
            SetLookZ(looks(stage))
        End With
    End Sub

    ''' <summary>
    ''' Reads one look of a two-group Poisson design (see ReadTwoGroupStage): the counts of column
    ''' dataVarNo in break groups groupOne (M1) and groupTwo (M2), each row repeated by its frequency
    ''' when freqVarNo is given. The means are the two rates; the difference has the Poisson error
    ''' sqrt(rate1 / n1 + rate2 / n2), as the procedures' simulations compute it.
    ''' </summary>
    Friend Sub CollectTwoPoissonsStage(ByVal looks() As LookType, ByVal stage As Integer, ByVal rowCount As Integer,
                                       ByVal stageVarNo As Integer, ByVal dataVarNo As Integer,
                                       ByVal groupOne As Integer, ByVal groupTwo As Integer,
                                       ByVal breakParms As Reporting2.BreakParmType, ByVal factors() As Factors.FactorType,
                                       ByVal breakTable(,) As Object, ByVal freqVarNo As Integer)
        ReadTwoGroupStage(looks, stage, rowCount, stageVarNo, dataVarNo, groupOne, groupTwo, breakParms, factors, breakTable, freqVarNo)
        With looks(stage)
            .Dif.StdDev = 0
            If .M1.N >= 1 And .M2.N >= 1 Then .Dif.StdDev = Math.Sqrt(Math.Max(.M1.Mean, 0) / .M1.N + Math.Max(.M2.Mean, 0) / .M2.N)
            SetLookZ(looks(stage))
        End With
    End Sub

    ''' <summary>
    ''' Reads one look of a two-group survival design at analysis time analysisTime (see
    ''' ReadSurvivalRows): break group groupOne goes to M1, groupTwo to M2, and eventsOne/eventsTwo
    ''' get their events. The means are the event rates (events over exposure) with variance
    ''' events / exposure^2; Z is the rate difference over sqrt(var1 + var2), -1.7E+308 when a group
    ''' has no events. Example: 4 events over 200 and 2 over 200 give rates 0.02 and 0.01 and
    ''' Z = 0.01 / sqrt(0.00015), about 0.82.
    ''' </summary>
    Friend Sub CollectTwoSurvivalStage(ByVal looks() As LookType, ByVal look As Integer, ByVal rowCount As Integer,
                                       ByVal startVarNo As Integer, ByVal endVarNo As Integer,
                                       ByVal groupOne As Integer, ByVal groupTwo As Integer,
                                       ByVal breakParms As Reporting2.BreakParmType, ByVal factors() As Factors.FactorType,
                                       ByVal breakTable(,) As Object, ByVal eventParms As Reporting2.BreakParmType,
                                       ByVal eventFactors() As Factors.FactorType, ByVal eventTable(,) As Object,
                                       ByVal levelZero As Integer, ByVal levelOne As Integer,
                                       ByVal analysisTime As Double, ByRef eventsOne As Double, ByRef eventsTwo As Double)
        ReadSurvivalRows(looks(look), rowCount, startVarNo, endVarNo,
                         Function(row As Integer)
                             Dim code As Integer = CellClassifier.ClassifyRowGroup(row, breakParms, factors, breakTable)
                             If code = groupOne Then Return 1
                             If code = groupTwo Then Return 2
                             Return 0
                         End Function, eventParms, eventFactors, eventTable, levelZero, levelOne, analysisTime)
        With looks(look)
            Dim var1 As Double = SurvivalRate(.M1, .X1, .X1Start, .X1End, analysisTime)
            Dim var2 As Double = SurvivalRate(.M2, .X2, .X2Start, .X2End, analysisTime)
            eventsOne = .M1.EventCount
            eventsTwo = .M2.EventCount
            If .M1.Mean <> -1.7E+308 And .M2.Mean <> -1.7E+308 Then
                .Diff = .M1.Mean - .M2.Mean
            Else
                .Diff = -1.7E+308
            End If
            .Dif.StdDev = If(var1 > 0 And var2 > 0, Math.Sqrt(var1 + var2), 0)
            SetLookZ(looks(look))
        End With
    End Sub

    ''' <summary>
    ''' Reads one look of a one-sample survival design at analysis time analysisTime (see
    ''' ReadSurvivalRows): every row goes to M1. M1.Mean is the event rate and Diff its distance
    ''' from the null rate looks(0).Sig2K(0); observed gets the events and expected the events the
    ''' null rate gives over the same exposure. Z is (rate - null rate - margin) over the Poisson
    ''' error sqrt(events) / exposure, as the procedures' simulations form it (margin 0 for a plain
    ''' test, the signed non-inferiority margin otherwise). Example: 12 events over 400 against a
    ''' null rate of 0.02 give Z = 0.01 / 0.00866, about 1.15.
    ''' </summary>
    Friend Sub CollectOneSurvivalStage(ByVal looks() As LookType, ByVal look As Integer, ByVal rowCount As Integer,
                                       ByVal startVarNo As Integer, ByVal endVarNo As Integer,
                                       ByVal eventParms As Reporting2.BreakParmType,
                                       ByVal eventFactors() As Factors.FactorType, ByVal eventTable(,) As Object,
                                       ByVal levelZero As Integer, ByVal levelOne As Integer, ByVal analysisTime As Double,
                                       ByRef observed As Double, ByRef expected As Double, ByVal margin As Double)
        ReadSurvivalRows(looks(look), rowCount, startVarNo, endVarNo, Function(row As Integer) 1,
                         eventParms, eventFactors, eventTable, levelZero, levelOne, analysisTime)
        Dim nullRate As Double = looks(0).Sig2K(0)
        With looks(look)
            Dim exposure As Double
            Dim variance As Double = SurvivalRate(.M1, .X1, .X1Start, .X1End, analysisTime, exposure)
            observed = .M1.EventCount
            expected = nullRate * exposure
            .Diff = If(.M1.Mean <> -1.7E+308, .M1.Mean - nullRate, -1.7E+308)
            .Dif.StdDev = If(variance > 0, Math.Sqrt(variance), 0)
            SetLookZ(looks(look))
            If .Z <> -1.7E+308 Then .Z = (.Diff - margin) / .Dif.StdDev
        End With
    End Sub

    ''' <summary>
    ''' The row pass of the survival readers. A row counts when rowGroup gives it a group (1 for M1,
    ''' 2 for M2), its event level (the event breaks) is levelZero (censored, 0) or levelOne (event,
    ''' 1) and its entry time (column startVarNo) lies before analysisTime; X1/X2 get the
    ''' indicators, X1Start/X2Start the entries and X1End/X2End the exits (column endVarNo,
    ''' -1.7E+308 when missing: still followed).
    ''' </summary>
    Private Sub ReadSurvivalRows(ByRef look As LookType, ByVal rowCount As Integer, ByVal startVarNo As Integer,
                                 ByVal endVarNo As Integer, ByVal rowGroup As Func(Of Integer, Integer),
                                 ByVal eventParms As Reporting2.BreakParmType, ByVal eventFactors() As Factors.FactorType,
                                 ByVal eventTable(,) As Object, ByVal levelZero As Integer, ByVal levelOne As Integer,
                                 ByVal analysisTime As Double)
        Dim startValue As Values.ValueType
        Dim endValue As Values.ValueType
        startValue.VarNo = startVarNo
        startValue.InternalType = ZENDEZO.Enums._InternalType.Numeric
        endValue.VarNo = endVarNo
        endValue.InternalType = ZENDEZO.Enums._InternalType.Numeric

        With look
            ReDim .X1(rowCount), .X2(rowCount), .X1Start(rowCount), .X2Start(rowCount), .X1End(rowCount), .X2End(rowCount)
            MultiGroupAnalysis.ResetMean(.M1)
            MultiGroupAnalysis.ResetMean(.M2)
            MultiGroupAnalysis.ResetTwoMeansTTest(.TT)
            For row As Integer = 1 To rowCount
                If row Mod 1000 = 1 Then ChartHelpers.PollForCancel()
                If Not FilterEvaluator.CanShowRow(row, True) Then Continue For
                Dim group As Integer = rowGroup(row)
                Dim level As Integer = CellClassifier.ClassifyRowGroup(row, eventParms, eventFactors, eventTable)
                If group = 0 Or (level <> levelZero And level <> levelOne) Then Continue For
                startValue.Row = row
                endValue.Row = row
                Dim entry As Object = ProcDataHelpers.GetSheetValue(startValue)
                Dim leave As Object = ProcDataHelpers.GetSheetValue(endValue)
                If startValue.IsMissing OrElse Not IsNumeric(entry) OrElse CDbl(entry) >= analysisTime Then Continue For
                Dim exitTime As Double = If(endValue.IsMissing OrElse Not IsNumeric(leave), -1.7E+308, CDbl(leave))
                Dim indicator As Double = If(level = levelOne, 1.0, 0.0)
                If group = 1 Then
                    .M1.N += 1
                    .X1(CInt(.M1.N)) = indicator : .X1Start(CInt(.M1.N)) = CDbl(entry) : .X1End(CInt(.M1.N)) = exitTime
                Else
                    .M2.N += 1
                    .X2(CInt(.M2.N)) = indicator : .X2Start(CInt(.M2.N)) = CDbl(entry) : .X2End(CInt(.M2.N)) = exitTime
                End If
            Next row
        End With
    End Sub

    ''' <summary>
    ''' One group of a survival look at analysis time t: counts the subjects that entered before t
    ''' (N), their events before t (EventCount) and their exposure up to their exit or t, and sets
    ''' Mean to the event rate, StdDev to the rate and Var to events / exposure^2 (all -1.7E+308
    ''' when there are no events). Returns that variance, 0 when there are no events, and the
    ''' exposure through exposure.
    ''' </summary>
    Private Function SurvivalRate(ByRef m As MeanType, ByVal events() As Double, ByVal entries() As Double,
                                  ByVal exits() As Double, ByVal t As Double, Optional ByRef exposure As Double = 0) As Double
        exposure = 0
        Dim count As Integer = 0
        Dim eventCount As Double = 0
        For i As Integer = 1 To CInt(m.N)
            If entries(i) >= t Then Continue For
            count += 1
            If exits(i) <> -1.7E+308 AndAlso exits(i) < t Then
                exposure += exits(i) - entries(i)
                eventCount += events(i)
            Else
                exposure += t - entries(i)
            End If
        Next i
        m.N = count
        m.EventCount = eventCount
        m.Mean = If(exposure > 0, eventCount / exposure, -1.7E+308)
        Dim variance As Double = If(exposure > 0, eventCount / (exposure * exposure), 0)
        If variance > 0 Then
            m.StdDev = m.Mean
            m.Var = variance
        Else
            m.StdDev = -1.7E+308
            m.Var = -1.7E+308
        End If
        Return variance
    End Function

    ''' <summary>
    ''' The row pass of the two-group readers (see ReadStageRows): rows of break group groupOne go
    ''' to M1, rows of groupTwo to M2, with the value of column dataVarNo repeated by the row
    ''' frequency (RowFrequency). Diff is mean 1 less mean 2 (-1.7E+308 when a group is empty).
    ''' </summary>
    Private Sub ReadTwoGroupStage(ByVal looks() As LookType, ByVal stage As Integer, ByVal rowCount As Integer,
                                  ByVal stageVarNo As Integer, ByVal dataVarNo As Integer,
                                  ByVal groupOne As Integer, ByVal groupTwo As Integer,
                                  ByVal breakParms As Reporting2.BreakParmType, ByVal factors() As Factors.FactorType,
                                  ByVal breakTable(,) As Object, ByVal freqVarNo As Integer)
        Dim dataValue As Values.ValueType
        dataValue.VarNo = dataVarNo
        dataValue.InternalType = ZENDEZO.Enums._InternalType.Numeric
        ReadStageRows(looks, stage, rowCount, stageVarNo,
                      Function(row As Integer)
                          Dim code As Integer = CellClassifier.ClassifyRowGroup(row, breakParms, factors, breakTable)
                          If code = groupOne Then Return 1
                          If code = groupTwo Then Return 2
                          Return 0
                      End Function,
                      Function(row As Integer)
                          dataValue.Row = row
                          Dim v As Object = ProcDataHelpers.GetSheetValue(dataValue)
                          If dataValue.IsMissing OrElse Not IsNumeric(v) Then Return Nothing
                          Return CDbl(v)
                      End Function, RowFrequency(freqVarNo))
        With looks(stage)
            FinishStageMean(.M1, .X1)
            FinishStageMean(.M2, .X2)
            If .M1.N >= 1 And .M2.N >= 1 Then
                .Diff = .M1.Mean - .M2.Mean
            Else
                .Diff = -1.7E+308
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds one value of the given stage to a group: the count, the running sum in Mean, the value
    ''' and its stage; the value arrays grow when row frequencies pass their size.
    ''' </summary>
    Private Sub AddStageValue(ByRef m As MeanType, ByRef values() As Double, ByRef stages() As Integer, ByVal value As Double, ByVal stage As Integer)
        If m.N + 1 > UBound(values) Then
            ReDim Preserve values(2 * UBound(values) + 1)
            ReDim Preserve stages(UBound(values))
        End If
        m.N += 1
        values(CInt(m.N)) = value
        stages(CInt(m.N)) = stage
        m.Mean += value
    End Sub

    ''' <summary>
    ''' Turns a group's running sum into its mean and fills the sum of squares, the variance and the
    ''' standard deviation (n - 1; 0 below two values) and the standard error of the mean.
    ''' </summary>
    Private Sub FinishStageMean(ByRef m As MeanType, ByVal values() As Double)
        m.SumSquares = 0
        m.Var = 0
        m.StdDev = 0
        m.SE = 0
        If m.N < 1 Then Exit Sub
        m.Mean = m.Mean / m.N
        For i As Integer = 1 To CInt(m.N)
            m.SumSquares += (values(i) - m.Mean) ^ 2
        Next i
        If m.N >= 2 Then
            m.Var = m.SumSquares / (m.N - 1)
            m.StdDev = Math.Sqrt(m.Var)
            m.SE = m.StdDev / Math.Sqrt(m.N)
        End If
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
