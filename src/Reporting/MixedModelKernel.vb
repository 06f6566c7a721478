' Fits a mixed model in stages. It sums each block's first and second derivative information for
' the covariance parameters, searches starting values with a pool of candidate parameter sets
' refined by differential evolution, and runs staged fixed-then-random iterations. It then scores
' linear contrasts with an F test whose denominator degrees of freedom are adjusted. The routines
' share a ModelState whose Pool array holds candidate parameter sets: slot 0 is the working
' candidate passed as index 0 to SyncParameterValues and ComputeLikelihood, and BestPool keeps the
' best candidate found. InitializeAndSearch and RunDesignEstimation both refill Pool and end by
' copying BestPool into slot 0. ComputeLinearTest reads a pool's B, XvX1 and Hy matrices, which
' earlier estimation must have filled.
Namespace Reporting
Module MixedModelKernel

    '
    ' Compute second derivatives
    '
    Public Sub AccumulateInformation(ByRef blockNo As Integer, ByRef poolNo As Integer, ByRef state As MixedModelData.ModelState, ByRef sData As MixedModelData.MxM_SDataType, ByRef gMatrices(,) As MatrixPrintHelpers.MatrixType)
        ' Adds one block's share to the derivative sums kept in state.Pool(poolNo).Hy. For each
        ' covariance parameter, the block's derivative matrix gives D, DV, DX and a P term. For
        ' each parameter pair, the second derivative and the first-derivative products give S, Q
        ' and a trace term. Only P, S, Q and TrDVDV are added into Hy, so calling this for every
        ' block in turn builds the totals. The per-parameter D, DV and DX stay in a scratch copy
        ' for this block only.
        Dim dMat(,) As Double
        Dim d2Mat(,) As Double
        Dim grpNo As Integer
        Dim work As MixedModelData.MxM_SData2Type
        Dim gIndex, termNo As Integer
        Dim notSame As Integer
        Dim i1, i2 As Integer
        ' The block's matrix size is read from BlockId. dMat, d2Mat and the products below are
        ' nRows by nRows or nRows by numXs, and index 0 stays unused because every loop starts at
        ' 1.
        Dim nRows As Integer = state.Blocks(blockNo).BlockId
        Dim numXs As Integer
        Dim parm1 As Integer
        Dim parm2 As Integer
        Dim k1 As Integer
        Dim k2 As Integer
        Dim offset1 As Integer
        Dim offset2 As Integer
        Dim start1 As Integer
        Dim start2 As Integer
        Dim parmKind As Integer
        Dim rSet As Integer
        Dim traceValue As Double
        Dim productTemp(,) As Double
        '
        work = CType(state.Pool(poolNo).Hy.Clone, MixedModelData.MxM_SData2Type)
        numXs = state.Design.Mdl.NumXs
        For parm1 = 1 To state.NumParms
            ' ReDim clears dMat for each parameter. The Case Else branch needs this because it
            ' adds into entries instead of assigning them.
            ReDim dMat(nRows, nRows)
            parmKind = state.ParmList(parm1).Kind
            Select Case parmKind
                ' Kind 0 parameters take their whole derivative matrix from gMatrices, indexed by
                ' the parameter's GroupNo and TermNo.
                Case 0
                    gIndex = state.ParmList(parm1).GroupNo
                    termNo = state.ParmList(parm1).TermNo
                    For k1 = 1 To nRows
                        For k2 = 1 To nRows
                            dMat(k1, k2) = gMatrices(gIndex, termNo).Data(k1, k2)
                        Next
                    Next
                ' For other kinds, only row pairs that share a BlockStart get entries; other pairs
                ' stay zero. For each R set, the permutation at that start names the group whose
                ' V(k1, k2) is used. Gradient(0, j) is added for each slot j in 1 to 3 whose
                ' Parm(j).PListId equals this parameter.
                Case Else
                    For k1 = 1 To nRows
                        offset1 = state.Blocks(blockNo).BlockOffsets(k1)
                        start1 = state.Blocks(blockNo).BlockStart(k1)
                        For k2 = k1 To nRows
                            offset2 = state.Blocks(blockNo).BlockOffsets(k2)
                            start2 = state.Blocks(blockNo).BlockStart(k2)
                            If start1 = start2 Then
                                For rSet = 1 To state.NumRSets
                                    grpNo = state.Pool(poolNo).Perm(start1).Grp(rSet)
                                    With state.Pool(poolNo).ParmR(rSet).Grp(grpNo).V(k1, k2)
                                        If parm1 = .Parm(1).PListId Then dMat(k1, k2) = dMat(k1, k2) + .Gradient(0, 1)
                                        If parm1 = .Parm(2).PListId Then dMat(k1, k2) = dMat(k1, k2) + .Gradient(0, 2)
                                        If parm1 = .Parm(3).PListId Then dMat(k1, k2) = dMat(k1, k2) + .Gradient(0, 3)
                                    End With
                                Next
                            End If
                            ' Only the upper triangle is computed. Mirroring keeps dMat symmetric,
                            ' and for pairs with different starts it copies the zero.
                            dMat(k2, k1) = dMat(k1, k2)
                        Next
                    Next
            End Select
            ' Four products per parameter: D from Hy.V1 and dMat with flag -1, DV as D times Hy.V,
            ' P from Xi and D added into the pool, and DX as D times Xi. D, DV and DX stay in work
            ' for the pair loop below.
            MatrixPrintHelpers.SandwichProduct(-1, nRows, nRows, state.Pool(poolNo).Hy.V1, dMat, work.Pvec(parm1).D)
            MatrixPrintHelpers.MultiplyMatricesSum(0, nRows, nRows, nRows, work.Pvec(parm1).D, state.Pool(poolNo).Hy.V, work.Pvec(parm1).DV)
            MatrixPrintHelpers.SandwichProduct(1, nRows, numXs, sData.Xi, work.Pvec(parm1).D, work.Pvec(parm1).P)
            ' ScaledAdd with factor 1 adds this block's P for the parameter into the pool's
            ' running sum.
            MatrixPrintHelpers.ScaledAdd(numXs, numXs, 1.0#, work.Pvec(parm1).P, state.Pool(poolNo).Hy.Pvec(parm1).P)
            MatrixPrintHelpers.MultiplyMatricesSum(0, nRows, nRows, numXs, work.Pvec(parm1).D, sData.Xi, work.Pvec(parm1).DX)
        Next parm1
        ' This pair loop reads work.Pvec(parm2).DV and DX for every parm2, including parameters
        ' after parm1. The loop above must therefore have finished all parameters before this one
        ' starts.
        For parm1 = 1 To state.NumParms
            For parm2 = 1 To state.NumParms
                ReDim d2Mat(nRows, nRows)
                ' notSame stays 0 only when both parameters share Kind, GroupNo and ItemNo. Every
                ' other pair, and also a matching pair of Kind 0, leaves d2Mat all zero, so S
                ' gains nothing while Q and TrDVDV still accumulate.
                notSame = 0
                If state.ParmList(parm1).Kind = state.ParmList(parm2).Kind Then
                    If state.ParmList(parm1).GroupNo = state.ParmList(parm2).GroupNo Then
                        If state.ParmList(parm1).ItemNo <> state.ParmList(parm2).ItemNo Then notSame = 1
                    Else
                        notSame = 1
                    End If
                Else
                    notSame = 1
                End If
                ' Example: two Kind 1 parameters in GroupNo 2 with ItemNo 1 and 2 give notSame = 1
                ' and a zero second derivative. The same parameter paired with itself takes this
                ' branch.
                If notSame = 0 Then
                    If state.ParmList(parm1).Kind <> 0 Then
                        With state.Blocks(blockNo)
                            For k1 = 1 To nRows
                                offset1 = .BlockOffsets(k1)
                                start1 = .BlockStart(k1)
                                For k2 = k1 To nRows
                                    offset2 = .BlockOffsets(k2)
                                    start2 = .BlockStart(k2)
                                    If start1 = start2 Then
                                        For rSet = 1 To state.NumRSets
                                            grpNo = state.Pool(poolNo).Perm(start1).Grp(rSet)
                                            With state.Pool(poolNo).ParmR(rSet).Grp(grpNo).V(k1, k2)
                                                ' Gradient(i1, i2) is added for every slot pair
                                                ' whose ids match parm1 and parm2. A parameter that
                                                ' fills several of the three slots therefore
                                                ' contributes each combination.
                                                For i1 = 1 To 3
                                                    If parm1 = .Parm(i1).PListId Then
                                                        For i2 = 1 To 3
                                                            If parm2 = .Parm(i2).PListId Then d2Mat(k1, k2) = d2Mat(k1, k2) + .Gradient(i1, i2)
                                                        Next
                                                    End If
                                                Next
                                                ' The mirror runs after each R set's addition, so
                                                ' the lower entry ends equal to the full upper sum.
                                                If k1 <> k2 Then d2Mat(k2, k1) = d2Mat(k1, k2)
                                            End With
                                        Next
                                    End If
                                Next
                            Next
                        End With
                    End If
                End If
                ' S for the pair is formed from Hy.V1X and d2Mat with flag 1, then added into the
                ' pool's S for the same ordered pair.
                MatrixPrintHelpers.SandwichProduct(1, nRows, numXs, state.Pool(poolNo).Hy.V1X, d2Mat, work.Pmat(parm1, parm2).S)
                MatrixPrintHelpers.ScaledAdd(numXs, numXs, 1.0#, work.Pmat(parm1, parm2).S, state.Pool(poolNo).Hy.Pmat(parm1, parm2).S)
                ' Q is DX of parm1 combined (flag 1) with Hy.V times DX of parm2. productTemp
                ' carries the inner product between the two calls.
                MatrixPrintHelpers.MultiplyMatricesSum(0, nRows, nRows, numXs, state.Pool(poolNo).Hy.V, work.Pvec(parm2).DX, productTemp)
                MatrixPrintHelpers.MultiplyMatricesSum(1, nRows, numXs, numXs, work.Pvec(parm1).DX, productTemp, work.Pmat(parm1, parm2).Q)
                MatrixPrintHelpers.ScaledAdd(numXs, numXs, 1.0#, work.Pmat(parm1, parm2).Q, state.Pool(poolNo).Hy.Pmat(parm1, parm2).Q)
                ' The trace of DV(parm1) times DV(parm2) is summed into TrDVDV. Over all blocks
                ' this gives the total trace for each ordered pair.
                traceValue = MatrixPrintHelpers.TraceOfProduct(nRows, work.Pvec(parm1).DV, work.Pvec(parm2).DV)
                state.Pool(poolNo).Hy.Pmat(parm1, parm2).TrDVDV = state.Pool(poolNo).Hy.Pmat(parm1, parm2).TrDVDV + traceValue
            Next parm2
        Next parm1
    End Sub

    '
    ' Add R matrix by Random Group
    '
    Public Sub AccumulateReplicateMatrix(ByRef dimension As Integer, ByRef covType As Integer, ByRef perm As MixedModelData.MxM_PermType, ByRef rpGroup As MixedModelData.MxM_RpGrpType)
        ' Adds one random group's R matrix into the permutation's running R matrix, over indexes 1
        ' to dimension. When covType is 1 only the diagonal is added; otherwise the upper triangle
        ' is added too and mirrored. For dimension 3 that means 3 entries against 3 plus 3
        ' mirrored pairs.
        Dim i As Integer
        Dim j As Integer
        '
        For i = 1 To dimension
            perm.RMat(i, i) = perm.RMat(i, i) + rpGroup.RMat(i, i)
            If covType <> 1 Then
                For j = i + 1 To dimension
                    perm.RMat(i, j) = perm.RMat(i, j) + rpGroup.RMat(i, j)
                    ' The lower entry is overwritten with the summed upper one, so perm.RMat stays
                    ' symmetric whatever its lower triangle held before.
                    perm.RMat(j, i) = perm.RMat(i, j)
                Next j
            End If
        Next i
    End Sub

    '
    ' Initialize Pool Arrays
    '
    Sub InitializeAndSearch(ByRef state As MixedModelData.ModelState, ByRef panel As ZENDEZO.PanelFrm)
        ' Seeds a pool of candidate G and R covariance parameter sets and improves them by
        ' differential evolution. Each start draws random or user-supplied values into scratch
        ' slot workIndex, scores it with ComputeLikelihood and files it into chain slots 1 to
        ' NumChains. Each generation builds one trial per chain in slot 0 from three chains and
        ' keeps it only if its likelihood is higher. BestPool, BestIndex and Search.BestLikelihood
        ' track the best candidate and finally seed slot 0.
        Dim value As Double
        Dim baseValue As Double
        Dim diffA As Double
        Dim diffB As Double
        Dim maxLike As Double
        Dim scaleF As Double
        Dim noteText As String
        Dim gid1 As Integer
        Dim gid2 As Integer
        Dim limit As Double
        Dim var1 As Double
        Dim var2 As Double
        Dim chainSums() As Double
        Dim forcedParm As Integer
        Dim paramCount As Integer
        Dim paramStart As Integer
        Dim rGrp As Integer
        Dim invResult As Double
        Dim gMat(,) As Double
        Dim gInv(,) As Double
        Dim rank As Integer
        Dim gLevel As Integer
        Dim gu As Integer
        Dim improved As Integer
        Dim attempt As Integer
        Dim perm() As Integer
        Dim chain As Integer
        Dim workIndex As Integer
        Dim idxA As Integer
        Dim idxB As Integer
        Dim idxC As Integer
        Dim bestSlot As Integer
        Dim generation As Integer
        Dim k As Integer
        Dim previousBest As Double
        Dim maxGen As Integer
        Dim improvedCount As Integer
        Dim staleCount As Integer
        Dim tIndex As Integer
        Dim tStart As Integer
        Dim trialPool() As MixedModelData.MxM_PoolType
        Dim gSet As Integer
        Dim minLike As Double
        Dim rSet As Integer
        '
        ReDim state.Pool(0)
        PlotBuilder.InitPoolSubjects(state.Pool(0))
        MixedModelBuilder.InitializeModelPools(state)
        CorrelationMatrixBuilder.BuildParameterLabels(state)
        '
        If state.EstLevel = 4 Then
            '
            ' Start chain with all estimates from fixed effects analysis
            '
            If state.InitEst.Var.VarNo > 0 Then
                ' With user estimates the search collapses to one chain and one start. Slot 1 is
                ' the chain, slot 2 the scratch candidate and slot 3 the last slot, and the
                ' generation loop is skipped later because maxGen becomes 0.
                state.UserEst = 1
                state.Search.NumChains = 1
                state.Search.NumStarts = 1
                workIndex = 2
                state.PoolInfo.Ind = 3
                ReDim Preserve state.Pool(state.PoolInfo.Ind)
                For chain = 1 To state.PoolInfo.Ind
                    ReDim Preserve state.Pool(chain).Subject(3)
                Next
                '
                ' Run fixed effects model (level one)
                '
                Call ModelEstimator.SyncParameterValues(0, 0, state)
                '
                ' If using user input estimates and inserted iteration history and fixed effect path, pool
                ' was already created in parmest.vb, just exit
                '
                If Len(state.ErrorMessage) > 0 Then Exit Sub
            Else
                ' Estimation level 4 without variance estimates stops here, leaving the table
                ' message in ErrorMessage for the caller.
                state.ErrorMessage = StringTable.ReadString(1246848)
                Exit Sub
            End If
        Else
            state.UserEst = 0
            ' The chain count grows with the parameter count but is clamped to 10 through 30, and
            ' at least 20 starts are drawn. Example: 2 chains per parameter and 4 parameters give
            ' 8, raised to 10 chains, workIndex 11, last slot 12 and 20 starts. With 20
            ' parameters, 40 is cut to 30 chains and 30 starts.
            state.Search.NumChains = state.Search.ChainsPerParm * state.NumParms
            If state.Search.NumChains < 10 Then state.Search.NumChains = 10
            If state.Search.NumChains > 30 Then state.Search.NumChains = 30
            workIndex = state.Search.NumChains + 1
            state.PoolInfo.Ind = workIndex + 1
            ReDim Preserve state.Pool(state.PoolInfo.Ind)
            For chain = 1 To state.PoolInfo.Ind
                ReDim Preserve state.Pool(chain).Subject(3)
            Next
            state.Search.NumStarts = state.Search.NumChains
            If state.Search.NumStarts < 20 Then state.Search.NumStarts = 20
        End If
        '
        ' Create matrix to store pooled chains
        '
        ReDim trialPool(state.Search.NumChains)
        PlotBuilder.InitPoolSubjects(trialPool(0))
        For chain = 1 To state.Search.NumChains
            trialPool(chain) = CType(trialPool(0).Clone, MixedModelData.MxM_PoolType)
        Next
        '
        For chain = 1 To state.Search.NumStarts
            '
            ' Write number of estimates to notes
            '
            If (chain Mod 20 = 0) Then
                noteText = StringTable.ReadString(1246943) + CStr(chain)
                With panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, noteText)
                End With
                ChartHelpers.PollForCancel()
            End If
            '
            ' Initialize random effects so that random effects CPEs don't need to be estimated
            '
            state.Pool(workIndex) = CType(state.Pool(0).Clone, MixedModelData.MxM_PoolType)
            state.Pool(workIndex).GOkay = 1
            ' tIndex walks the user estimate vector T in a fixed order: for each G set and level
            ' its diagonal terms, then its off-diagonal terms, then all R groups' diagonals and
            ' correlations.
            tIndex = 0
            For gSet = 1 To state.NumGSets
                For gLevel = 1 To state.GSets(gSet).NumGrpLevels
                    ' tStart lets each retry reread the same T entries. With user estimates a
                    ' retry repeats identical values; only random draws change between attempts.
                    tStart = tIndex
                    For attempt = 1 To state.MaxTries
                        tIndex = tStart
                        ReDim gMat(state.GSets(gSet).NumGUDiag, state.GSets(gSet).NumGUDiag)
                        For gu = 1 To state.GSets(gSet).NumGU
                            If state.GSets(gSet).GuidTerms(gu).NumTrms = 1 Then
                                If state.UserEst = 0 Then
                                    ' Random variances start in [0, VarScale) and are stored
                                    ' through TransformParameter(2, 1). The gMat diagonal holds
                                    ' the value passed back through TransformParameter(2, 0).
                                    value = TextBuilder.NextUniform() * state.VarScale
                                Else
                                    tIndex = tIndex + 1
                                    value = state.Pool(workIndex).T(tIndex)
                                End If
                                value = MixedModelBuilder.TransformParameter(2, 1, value)
                                gid1 = state.GSets(gSet).GuidTerms(gu).Trm(1).GUid
                                state.Pool(workIndex).GR(gSet).Grp(gLevel).ParmG(gid1) = value
                                gMat(gid1, gid1) = MixedModelBuilder.TransformParameter(2, 0, value)
                            End If
                        Next
                        If state.GSets(gSet).OffDiag = 1 Then
                            For gu = 1 To state.GSets(gSet).NumGU
                                With state.GSets(gSet).GuidTerms(gu)
                                    If .NumTrms = 2 Then
                                        gid1 = .Trm(1).GUid
                                        gid2 = .Trm(2).GUid
                                        With state.Pool(workIndex).GR(gSet).Grp(gLevel)
                                            ' limit is the square root of the product of the two
                                            ' variances, the largest covariance they allow. Random
                                            ' starts stay within a quarter of it: in [0, limit/4)
                                            ' when CovType is nonzero and in [-limit/4, limit/4)
                                            ' otherwise. Example: variances 4 and 9 give limit 6,
                                            ' so draws stay below 1.5 in size.
                                            limit = Math.Sqrt(Math.Abs(MixedModelBuilder.TransformParameter(2, 0, .ParmG(gid1)) * MixedModelBuilder.TransformParameter(2, 0, .ParmG(gid2))))
                                            If state.CovType <> 0 Then
                                                If state.UserEst = 0 Then
                                                    value = TextBuilder.NextUniform() * limit / 4.0#
                                                Else
                                                    tIndex = tIndex + 1
                                                    value = state.Pool(workIndex).T(tIndex)
                                                End If
                                                .ParmG(gu) = MixedModelBuilder.TransformParameter(4, 1, value)
                                            Else
                                                If state.UserEst = 0 Then
                                                    value = (TextBuilder.NextUniform() - 0.5) * 2.0#
                                                    value = value * limit / 4.0#
                                                Else
                                                    tIndex = tIndex + 1
                                                    value = state.Pool(workIndex).T(tIndex)
                                                End If
                                                .ParmG(gu) = MixedModelBuilder.TransformParameter(3, 1, value)
                                            End If
                                        End With
                                        gMat(gid1, gid2) = value
                                        gMat(gid2, gid1) = gMat(gid1, gid2)
                                    End If
                                End With
                            Next
                        End If
                        With state.Pool(workIndex).GR(gSet).Grp(gLevel)
                            .GOkay = 1
                            If state.GSets(gSet).OffDiag = 1 Then
                                ' Only sets with off-diagonal terms are checked. A negative
                                ' invResult from InvertWithRank marks the level and the whole
                                ' candidate as failed and triggers another attempt, up to
                                ' MaxTries.
                                Call MatrixPrintHelpers.InvertWithRank(0, gMat, gInv, state.GSets(gSet).NumGUDiag, invResult, rank, state.InvTolerance)
                                If invResult < 0.0# Then
                                    .GOkay = 0
                                    state.Pool(workIndex).GOkay = 0
                                End If
                            End If
                            If .GOkay = 1 Then Exit For
                        End With
                    Next
                    ' When every attempt failed, the candidate keeps GOkay = 0 but is still passed
                    ' to ComputeLikelihood below.
                    If state.Pool(workIndex).GR(gSet).Grp(gLevel).GOkay = 0 Then state.Pool(workIndex).GOkay = 0
                Next
            Next
            tStart = tIndex
            ' R parameters use the same retry scheme. Each attempt redraws every R set and group
            ' from tStart, and the loop ends once ValidatePoolRoots leaves ROKay at 1.
            For attempt = 1 To state.MaxTries
                tIndex = tStart
                For rSet = 1 To state.NumRSets
                    For rGrp = 1 To state.Pool(workIndex).ParmR(rSet).NGrps
                        With state.Pool(workIndex).ParmR(rSet).Grp(rGrp)
                            .RDim = state.RDim
                            For k = 1 To .NDiag
                                If state.UserEst = 0 Then
                                    value = TextBuilder.NextUniform() * state.VarScale
                                Else
                                    tIndex = tIndex + 1
                                    value = state.Pool(workIndex).T(tIndex)
                                End If
                                .Diag(k) = MixedModelBuilder.TransformParameter(2, 1, value)
                            Next
                            ' Random correlations lie in [0, 1) with transform code 1 when CovType
                            ' is nonzero, and in [-1, 1) with code 0 otherwise.
                            If state.CovType <> 0 Then
                                For k = 1 To .NCorr
                                    If state.UserEst = 0 Then
                                        value = TextBuilder.NextUniform()
                                    Else
                                        tIndex = tIndex + 1
                                        value = state.Pool(workIndex).T(tIndex)
                                    End If
                                    .Corr(k) = MixedModelBuilder.TransformParameter(1, 1, value)
                                Next
                            Else
                                For k = 1 To .NCorr
                                    If state.UserEst = 0 Then
                                        value = (TextBuilder.NextUniform() - 0.5) * 2.0#
                                    Else
                                        tIndex = tIndex + 1
                                        value = state.Pool(workIndex).T(tIndex)
                                    End If
                                    .Corr(k) = MixedModelBuilder.TransformParameter(0, 1, value)
                                Next
                            End If
                            ' The group's new Diag and Corr are handed to ComputeRepeatedMatrix
                            ' with the current CovType, RDim and RTimes before the roots are
                            ' checked.
                            CorrelationMatrixBuilder.ComputeRepeatedMatrix(state.CovType, state.Pool(workIndex).ParmR(rSet).Grp(rGrp), state.RDim, state.RTimes)
                        End With
                    Next
                Next rSet
                Call MixedModelBuilder.ValidatePoolRoots(state.Pool(workIndex))
                If state.Pool(workIndex).ROKay = 1 Then Exit For
            Next
            '
            ' Just ran level 2, so compute sufficient statistics
            '
            Call ModelEstimator.ComputeLikelihood(workIndex, state, panel)
            '
            ' Keep best chains
            '
            If chain = 1 Then
                ' The first start seeds the best record, so later comparisons always have a real
                ' likelihood to beat.
                With state
                    .BestPool = CType(.Pool(workIndex).Clone, MixedModelData.MxM_PoolType)
                    .BestIndex = chain
                    .Search.BestLikelihood = .Pool(workIndex).Likelihood
                End With
            End If
            ' The first NumChains starts fill their slots directly. A later start replaces the
            ' first slot, in index order, with a lower likelihood, not the lowest one: with slots
            ' at -10, -5 and -20, a candidate at -8 replaces slot 1. If no slot is lower, the loop
            ' leaves bestSlot at NumChains + 1, which is why the best check requires improved = 1.
            If chain <= state.Search.NumChains Then
                state.Pool(chain) = CType(state.Pool(workIndex).Clone, MixedModelData.MxM_PoolType)
                bestSlot = chain
                improved = 1
            Else
                improved = 0
                For bestSlot = 1 To state.Search.NumChains
                    If state.Pool(workIndex).Likelihood > state.Pool(bestSlot).Likelihood Then
                        state.Pool(bestSlot) = CType(state.Pool(workIndex).Clone, MixedModelData.MxM_PoolType)
                        improved = 1
                        Exit For
                    End If
                Next
            End If
            '
            ' Keep track of which node MCMC chains converged to
            '
            If (improved = 1) Then
                If (state.Pool(bestSlot).Likelihood > state.Search.BestLikelihood) Then
                    state.Search.BestLikelihood = state.Pool(bestSlot).Likelihood
                    With state
                        .BestIndex = bestSlot
                        .BestPool = CType(.Pool(bestSlot).Clone, MixedModelData.MxM_PoolType)
                    End With
                End If
            End If
            '
        Next chain
        ' The evolutionary phase runs only without user estimates; otherwise maxGen is 0 and the
        ' loop body never executes.
        previousBest = state.Search.BestLikelihood
        staleCount = 0
        If state.UserEst = 0 Then
            maxGen = state.Search.MaxGenerations
        Else
            maxGen = 0
        End If
        For generation = 1 To maxGen
            state.Search.CurrentIter = generation
            ChartHelpers.PollForCancel()
            improvedCount = 0
            ' The extremes start near the Double limits, so the first chain sets both.
            minLike = 1.7E+308
            maxLike = -1.7E+308
            ' perm gives each chain its own base vector idxA for this generation.
            ' PickDistinctIndexes then supplies idxB and idxC from the chain count, the chain and
            ' idxA.
            ArraySorter.GenerateRandomPermutation(2, state.Search.NumChains, perm)
            ReDim chainSums(state.Search.NumChains)
            For chain = 1 To state.Search.NumChains
                scaleF = state.Search.ScaleFactor
                state.Pool(chain).GOkay = 1
                state.Pool(0).GOkay = 1
                idxA = perm(chain)
                MixedModelBuilder.PickDistinctIndexes(state.Search.NumChains, chain, idxA, idxB, idxC)
                ' forcedParm is a uniform index in 1 to NumParms. The parameter whose running
                ' count equals it takes the mutated value regardless of the crossover draw, so a
                ' trial differs from its chain even when CrossoverRate is small.
                forcedParm = CInt(Int(TextBuilder.NextUniform() * state.NumParms) + 1)
                ' paramCount numbers the parameters in the order G diagonals, G off-diagonals with
                ' a positive limit, R diagonals, then R correlations. Each retry resets it, so the
                ' same positions are compared with forcedParm.
                paramCount = 0
                For gSet = 1 To state.NumGSets
                    For gLevel = 1 To state.GSets(gSet).NumGrpLevels
                        paramStart = paramCount
                        For attempt = 1 To state.MaxTries
                            paramCount = paramStart
                            ReDim gMat(state.GSets(gSet).NumGUDiag, state.GSets(gSet).NumGUDiag)
                            For gu = 1 To state.GSets(gSet).NumGU
                                If state.GSets(gSet).GuidTerms(gu).NumTrms = 1 Then
                                    paramCount = paramCount + 1
                                    If TextBuilder.NextUniform() < state.Search.CrossoverRate Or paramCount = forcedParm Then
                                        baseValue = state.Pool(idxA).GR(gSet).Grp(gLevel).ParmG(gu)
                                        diffA = state.Pool(idxB).GR(gSet).Grp(gLevel).ParmG(gu)
                                        diffB = state.Pool(idxC).GR(gSet).Grp(gLevel).ParmG(gu)
                                        ' Mutation adds ScaleFactor times the difference of two
                                        ' chains to a third. Example: base 1.0, others 2.0 and
                                        ' 0.5, factor 0.8 give 1.0 + 0.8 × 1.5 = 2.2.
                                        value = baseValue + scaleF * (diffA - diffB)
                                    Else
                                        value = state.Pool(chain).GR(gSet).Grp(gLevel).ParmG(gu)
                                    End If
                                    ' Trial values go into slot 0 only; the chain's own slot is
                                    ' untouched until selection.
                                    state.Pool(0).GR(gSet).Grp(gLevel).ParmG(gu) = value
                                    gid1 = state.GSets(gSet).GuidTerms(gu).Trm(1).GUid
                                    gMat(gid1, gid1) = MixedModelBuilder.TransformParameter(2, 0, value)
                                End If
                            Next
                            If state.GSets(gSet).OffDiag = 1 Then
                                For gu = 1 To state.GSets(gSet).NumGU
                                    With state.GSets(gSet).GuidTerms(gu)
                                        If .NumTrms = 2 Then
                                            gid1 = .Trm(1).GUid
                                            gid2 = .Trm(2).GUid
                                            ' The off-diagonal bound uses the current chain's
                                            ' variances, not the trial's new ones.
                                            With state.Pool(chain).GR(gSet).Grp(gLevel)
                                                var1 = MixedModelBuilder.TransformParameter(2, 0, .ParmG(gid1))
                                                var2 = MixedModelBuilder.TransformParameter(2, 0, .ParmG(gid2))
                                            End With
                                            limit = Math.Sqrt(Math.Abs(var1 * var2))
                                            ' With a zero limit the covariance is fixed at 0, and
                                            ' no parameter number is used, so forcedParm cannot
                                            ' land on it.
                                            If limit > 0.0# Then
                                                paramCount = paramCount + 1
                                                If TextBuilder.NextUniform() < state.Search.CrossoverRate Or paramCount = forcedParm Then
                                                    baseValue = state.Pool(idxA).GR(gSet).Grp(gLevel).ParmG(gu)
                                                    diffA = state.Pool(idxB).GR(gSet).Grp(gLevel).ParmG(gu)
                                                    diffB = state.Pool(idxC).GR(gSet).Grp(gLevel).ParmG(gu)
                                                    value = baseValue + scaleF * (diffA - diffB)
                                                Else
                                                    value = state.Pool(chain).GR(gSet).Grp(gLevel).ParmG(gu)
                                                End If
                                            Else
                                                value = 0.0#
                                            End If
                                            ' A value beyond the bound is replaced by a random
                                            ' point on the same side. Example: limit 2 and value
                                            ' -3 give -2 times a uniform draw, somewhere in (-2,
                                            ' 0].
                                            If Math.Abs(value) > limit Then
                                                value = Math.Sign(value) * limit * TextBuilder.NextUniform()
                                            End If
                                            state.Pool(0).GR(gSet).Grp(gLevel).ParmG(gu) = value
                                            gMat(gid1, gid2) = value
                                            gMat(gid2, gid1) = gMat(gid1, gid2)
                                        End If
                                    End With
                                Next
                            End If
                            With state.Pool(0).GR(gSet).Grp(gLevel)
                                .GOkay = 1
                                If state.GSets(gSet).OffDiag = 1 Then
                                    ' Same inversion check as for the starts: a negative result
                                    ' fails the level and the trial, and the G draws repeat.
                                    Call MatrixPrintHelpers.InvertWithRank(0, gMat, gInv, state.GSets(gSet).NumGUDiag, invResult, rank, state.InvTolerance)
                                    If invResult < 0.0# Then
                                        .GOkay = 0
                                        state.Pool(0).GOkay = 0
                                    End If
                                End If
                                If .GOkay = 1 Then Exit For
                            End With
                        Next
                        If state.Pool(0).GR(gSet).Grp(gLevel).GOkay = 0 Then state.Pool(0).GOkay = 0
                    Next
                Next
                ' ROKay is preset on slot 0; the loop below stops as soon as it is 1 after
                ' ValidatePoolRoots.
                state.Pool(0).ROKay = 1
                paramStart = paramCount
                For attempt = 1 To state.MaxTries
                    paramCount = paramStart
                    For rSet = 1 To state.NumRSets
                        ' Group counts and sizes come from the current chain, while all values are
                        ' written into slot 0.
                        For rGrp = 1 To state.Pool(chain).ParmR(rSet).NGrps
                            With state.Pool(chain).ParmR(rSet).Grp(rGrp)
                                .RDim = state.RDim
                                For k = 1 To .NDiag
                                    paramCount = paramCount + 1
                                    If TextBuilder.NextUniform() < state.Search.CrossoverRate Or paramCount = forcedParm Then
                                        baseValue = state.Pool(idxA).ParmR(rSet).Grp(rGrp).Diag(k)
                                        diffA = state.Pool(idxB).ParmR(rSet).Grp(rGrp).Diag(k)
                                        diffB = state.Pool(idxC).ParmR(rSet).Grp(rGrp).Diag(k)
                                        value = baseValue + scaleF * (diffA - diffB)
                                    Else
                                        value = state.Pool(chain).ParmR(rSet).Grp(rGrp).Diag(k)
                                    End If
                                    state.Pool(0).ParmR(rSet).Grp(rGrp).Diag(k) = value
                                Next
                                For k = 1 To .NCorr
                                    paramCount = paramCount + 1
                                    If TextBuilder.NextUniform() < state.Search.CrossoverRate Or paramCount = forcedParm Then
                                        baseValue = state.Pool(idxA).ParmR(rSet).Grp(rGrp).Corr(k)
                                        diffA = state.Pool(idxB).ParmR(rSet).Grp(rGrp).Corr(k)
                                        diffB = state.Pool(idxC).ParmR(rSet).Grp(rGrp).Corr(k)
                                        value = baseValue + scaleF * (diffA - diffB)
                                    Else
                                        value = state.Pool(chain).ParmR(rSet).Grp(rGrp).Corr(k)
                                    End If
                                    state.Pool(0).ParmR(rSet).Grp(rGrp).Corr(k) = value
                                Next
                                CorrelationMatrixBuilder.ComputeRepeatedMatrix(state.CovType, state.Pool(0).ParmR(rSet).Grp(rGrp), state.RDim, state.RTimes)
                            End With
                        Next
                    Next
                    MixedModelBuilder.ValidatePoolRoots(state.Pool(0))
                    If state.Pool(0).ROKay = 1 Then Exit For
                Next
                ' Each trial is scored in slot 0 and then copied out, which frees slot 0 for the
                ' next chain's trial.
                ModelEstimator.ComputeLikelihood(0, state, panel)
                trialPool(chain) = CType(state.Pool(0).Clone, MixedModelData.MxM_PoolType)
            Next chain
            ' Selection starts only after every trial is built, so all trials in a generation were
            ' made from the chains as they stood when it began.
            For chain = 1 To state.Search.NumChains
                If trialPool(chain).Likelihood > state.Pool(chain).Likelihood Then
                    state.Pool(chain) = CType(trialPool(chain).Clone, MixedModelData.MxM_PoolType)
                    improvedCount = improvedCount + 1
                    If state.Pool(chain).Likelihood > state.Search.BestLikelihood Then
                        previousBest = state.Search.BestLikelihood
                        state.Search.BestLikelihood = state.Pool(chain).Likelihood
                        state.BestIndex = chain
                        state.BestPool = CType(state.Pool(chain).Clone, MixedModelData.MxM_PoolType)
                    End If
                End If
                ' The extremes are taken after replacement, so they describe the surviving chains.
                If maxLike < state.Pool(chain).Likelihood Then
                    maxLike = state.Pool(chain).Likelihood
                End If
                If minLike > state.Pool(chain).Likelihood Then
                    minLike = state.Pool(chain).Likelihood
                End If
            Next
            ' Stopping rules apply only after generation 5. Six generations in a row without any
            ' replacement end the search. So does a relative spread |(max - min) / max| below
            ' Tolerance: max -100 and min -100.5 give 0.005. A zero maxLike skips that test.
            ' Either exit skips that generation's note.
            If generation > 5 Then
                If improvedCount = 0 Then
                    staleCount = staleCount + 1
                    If staleCount > 5 Then Exit For
                Else
                    staleCount = 0
                End If
                If maxLike <> 0.0# Then
                    state.Search.RelSpread = Math.Abs((maxLike - minLike) / maxLike)
                    If state.Search.RelSpread < state.Search.Tolerance Then Exit For
                End If
            End If
            ' The note combines table strings with the generation number, RelSpread, maxLike,
            ' minLike and -2 times the best likelihood.
            noteText = StringTable.ReadString(1246986) + CStr(generation) + StringTable.ReadString(199251)
            noteText = noteText + StringTable.ReadString(199251)
            noteText = noteText + StringTable.ReadString(1247011) + ListSamples.FormatNumberValue(state.Search.RelSpread, StringTable.ReadString(560520)) + StringTable.ReadString(199251)
            noteText = noteText + StringTable.ReadString(199251)
            noteText = noteText + StringTable.ReadString(1247038) + CStr(maxLike) + StringTable.ReadString(199251)
            noteText = noteText + StringTable.ReadString(1247081) + CStr(minLike) + StringTable.ReadString(199251)
            noteText = noteText + StringTable.ReadString(199251)
            noteText = noteText + StringTable.ReadString(1247124) + CStr(-2.0# * state.Search.BestLikelihood)
            With panel
                StyleMapper.AppendLine(.RichTextBox_Notes, noteText)
            End With
            noteText = ""
            previousBest = state.Search.BestLikelihood
            ChartHelpers.PollForCancel()
            state.Search.CurrentIter = generation
        Next generation
        '
        ' Initialize first element of pool with the estimates from the maximum likelihood
        '
        state.Pool(0) = CType(state.BestPool.Clone, MixedModelData.MxM_PoolType)
        If state.UserEst = 0 Then
            Call ModelEstimator.SyncParameterValues(1, 0, state)
        End If
        Call ModelEstimator.SyncParameterValues(2, 0, state)
        '
    End Sub

    '
    ' Get Initial Estimates for Maximum Likelihood
    '
    Sub RunDesignEstimation(ByRef state As MixedModelData.ModelState, ByRef panel As ZENDEZO.PanelFrm)
        ' Produces starting estimates in stages. First comes an initial fit, either from user
        ' values or from the best of several starting correlations. Then come up to MaxFixedIter
        ' passes of IterateEstimate mode 1 and up to MaxRandomIter passes of mode 2, each in a new
        ' slot copied from the one before. Finally the slot named by IterInfo.BestIndex becomes
        ' BestPool and slot 0.
        Dim noteText As String
        Dim i As Integer
        Dim poolIndex As Integer
        Dim iter As Integer
        Dim bestLike As Double
        Dim bestStart As Integer
        '
        ReDim state.Pool(state.IterInfo.MaxFixedIter + state.IterInfo.MaxRandomIter + 1)
        PlotBuilder.InitPoolSubjects(state.Pool(0))
        For i = 1 To state.IterInfo.MaxFixedIter + state.IterInfo.MaxRandomIter + 1
            state.Pool(i) = CType(state.Pool(0).Clone, MixedModelData.MxM_PoolType)
        Next
        ' CovType 1 tries only the five nonnegative starting correlations; other types also try
        ' four negative ones. CorrStartIndex picks the current one.
        If state.CovType = 1 Then
            state.NumCorrStarts = 5
            ReDim state.CorrStarts(state.NumCorrStarts)
            state.CorrStarts(1) = 0.00001
            state.CorrStarts(2) = 0.1
            state.CorrStarts(3) = 0.3
            state.CorrStarts(4) = 0.5
            state.CorrStarts(5) = 0.7
        Else
            state.NumCorrStarts = 9
            ReDim state.CorrStarts(state.NumCorrStarts)
            state.CorrStarts(1) = 0.00001
            state.CorrStarts(2) = 0.1
            state.CorrStarts(3) = 0.3
            state.CorrStarts(4) = 0.5
            state.CorrStarts(5) = 0.7
            state.CorrStarts(6) = -0.1
            state.CorrStarts(7) = -0.2
            state.CorrStarts(8) = -0.3
            state.CorrStarts(9) = -0.4
        End If
        MixedModelBuilder.InitializeModelPools(state)
        CorrelationMatrixBuilder.BuildParameterLabels(state)
        poolIndex = 0
        '
        ' Run fixed effects model at starting point
        '
        If state.InitEst.Var.VarNo > 0 Then
            '
            ' User entered all parameter estimates, so estimate and use as start
            '
            state.UserEst = 1
            ' User estimates skip the search over starting correlations and go straight to the
            ' fit, the group matrices and the Hessian in mode 2.
            Call ModelEstimator.SyncParameterValues(0, poolIndex, state)
            Call MixedModelCalculator.FitModelGroups(poolIndex, state, panel)
            CorrelationMatrixBuilder.BuildGroupMatrices(poolIndex, state)
            Call MixedModelCalculator.ComputeHessianAndGradient(poolIndex, 2, state, panel)
            If Len(state.ErrorMessage) > 0 Then Exit Sub
        Else
            '
            ' Start chain with estimates from fixed effect analyses for the separate samples
            '
            state.UserEst = 0
            state.IterInfo.CenterLikelihood = -1.7E+308
            state.IterInfo.BaseLikelihood = -1.7E+308
            bestLike = -1.7E+308
            bestStart = 1
            ' The loop variable is state.CorrStartIndex itself, so the current start is in the
            ' state during each FitModelGroups call. Slot 0 is refitted each time and its
            ' likelihood compared.
            For state.CorrStartIndex = 1 To state.NumCorrStarts
                Call MixedModelCalculator.FitModelGroups(poolIndex, state, panel)
                If state.Pool(poolIndex).LikeTrouble = 1 Then Exit Sub
                If (bestLike < state.Pool(0).Likelihood) Then
                    bestStart = state.CorrStartIndex
                    bestLike = state.Pool(0).Likelihood
                End If
            Next
            ' Slot 0 holds the fit from the last start, so it is refitted only when the best start
            ' came earlier. With nine starts and the best at 3 it is refitted with start 3; with
            ' the best at 9 it is kept.
            If (bestStart < state.NumCorrStarts) Then
                state.CorrStartIndex = bestStart
                Call MixedModelCalculator.FitModelGroups(poolIndex, state, panel)
            End If
            If state.Pool(poolIndex).LikeTrouble = 1 Then Exit Sub
            CorrelationMatrixBuilder.BuildGroupMatrices(poolIndex, state)
            Call MixedModelCalculator.ComputeHessianAndGradient(poolIndex, 0, state, panel)
            If state.Pool(poolIndex).LikeTrouble = 1 Then Exit Sub
            '
            ' Estimate means and covariances
            '
            Call ModelEstimator.IterateEstimate(poolIndex, 0, state, panel)
            CorrelationMatrixBuilder.BuildGroupMatrices(poolIndex, state)
            ' StartHy keeps a copy of Hy taken after the mode 0 iteration and before
            ' ComputeHessianAndGradient runs in mode 1.
            state.StartHy = CType(state.Pool(poolIndex).Hy.Clone, MixedModelData.MxM_SData2Type)
            Call MixedModelCalculator.ComputeHessianAndGradient(poolIndex, 1, state, panel)
        End If
        ' Both reference likelihoods and the best index start from the initial fit. If no stage
        ' runs, slot 0 becomes the result.
        state.IterInfo.CenterLikelihood = state.Pool(poolIndex).Likelihood
        state.IterInfo.BaseLikelihood = state.IterInfo.CenterLikelihood
        state.IterInfo.BestIndex = poolIndex
        '
        ' Run first level
        '
        If (state.EstLevel > 1) Then
            ' The fixed stage runs only when EstLevel exceeds 1. Each pass copies the previous
            ' slot forward so earlier results stay intact, exits on an error message and stops
            ' early once Hy.ConvHRel is below Tolerance.
            For iter = 1 To state.IterInfo.MaxFixedIter
                Call ChartHelpers.PollForCancel()
                state.IterInfo.CurrentIter = iter
                state.IterInfo.FixedIter = iter
                poolIndex = poolIndex + 1
                state.Pool(poolIndex) = CType(state.Pool(poolIndex - 1).Clone, MixedModelData.MxM_PoolType)
                Call ModelEstimator.IterateEstimate(poolIndex, 1, state, panel)
                If Len(state.ErrorMessage) > 0 Then Exit Sub
                state.LastLikelihood = state.IterInfo.BaseLikelihood
                noteText = StringTable.ReadString(1247169) + CStr(iter) + StringTable.ReadString(199251)
                noteText = noteText + StringTable.ReadString(199251)
                noteText = noteText + StringTable.ReadString(1247224) + CStr(state.IterInfo.IterationNo) + StringTable.ReadString(199251)
                noteText = noteText + StringTable.ReadString(1247261) + CStr(state.IterInfo.BaseLikelihood) + StringTable.ReadString(199251)
                noteText = noteText + StringTable.ReadString(1247298) + CStr(state.IterInfo.CenterLikelihood) + StringTable.ReadString(199251)
                noteText = noteText + StringTable.ReadString(199251)
                noteText = noteText + StringTable.ReadString(1247335) + CStr(-2.0# * state.IterInfo.CenterLikelihood)
                With panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, noteText)
                End With
                noteText = ""
                If state.Pool(poolIndex).Hy.ConvHRel < state.Search.Tolerance Then Exit For
            Next
        End If
        If (state.EstLevel > 2) Then
            ' The random stage runs only when EstLevel exceeds 2 and keeps numbering slots after
            ' the fixed stage, with the same stopping rules.
            For iter = 1 To state.IterInfo.MaxRandomIter
                Call ChartHelpers.PollForCancel()
                state.IterInfo.CurrentIter = iter
                state.IterInfo.RandomIter = iter
                poolIndex = poolIndex + 1
                state.Pool(poolIndex) = CType(state.Pool(poolIndex - 1).Clone, MixedModelData.MxM_PoolType)
                Call ModelEstimator.IterateEstimate(poolIndex, 2, state, panel)
                If Len(state.ErrorMessage) > 0 Then Exit Sub
                state.LastLikelihood = state.IterInfo.BaseLikelihood
                noteText = StringTable.ReadString(1247376) + CStr(iter) + StringTable.ReadString(199251)
                noteText = noteText + StringTable.ReadString(199251)
                noteText = noteText + StringTable.ReadString(1247224) + CStr(state.IterInfo.IterationNo) + StringTable.ReadString(199251)
                noteText = noteText + StringTable.ReadString(1247261) + CStr(state.IterInfo.BaseLikelihood) + StringTable.ReadString(199251)
                noteText = noteText + StringTable.ReadString(1247298) + CStr(state.IterInfo.CenterLikelihood) + StringTable.ReadString(199251)
                noteText = noteText + StringTable.ReadString(199251)
                noteText = noteText + StringTable.ReadString(1247335) + CStr(-2.0# * state.IterInfo.CenterLikelihood)
                With panel
                    StyleMapper.AppendLine(.RichTextBox_Notes, noteText)
                End With
                noteText = ""
                If state.Pool(poolIndex).Hy.ConvHRel < state.Search.Tolerance Then Exit For
            Next
        End If
        '
        ' Store best result
        '
        state.BestPool = CType(state.Pool(state.IterInfo.BestIndex).Clone, MixedModelData.MxM_PoolType)
        state.Pool(0) = CType(state.BestPool.Clone, MixedModelData.MxM_PoolType)
        If (state.UserEst = 0) Then
            Call ModelEstimator.SyncParameterValues(1, 0, state)
        End If
        Call ModelEstimator.SyncParameterValues(2, 0, state)
        '
    End Sub

    ''' <summary>
    ''' Tests the contrast rows of test.L against the fixed effects in pool.B. It forms L C L' from
    ''' XvX1 and from Hy.CStar, takes the quadratic form of L B against the inverse of the CStar
    ''' version, and derives adjusted denominator degrees of freedom and a scale Lambda from
    ''' W-weighted traces. testLevel below 2 runs the estimability check, and testLevel 1 or more
    ''' also fills the first row's estimate and limits. It overwrites TCPC, TrTCPC and TrTCPC2 in
    ''' pool.Hy and marks the test Active.
    ''' </summary>
    Sub ComputeLinearTest(ByRef testLevel As Integer, ByRef test As LogLinearModels.LinTestType, ByRef pool As MixedModelData.MxM_PoolType, ByRef workspace As MixedModelData.MatrixInfo, ByRef tolerance As Double, ByRef numParms As Integer)
        Dim lValue1 As Double
        Dim sumA As Double
        Dim sumB As Double
        Dim xTerm As Double
        Dim lValue2 As Double
        Dim aTerm As Double
        Dim bTerm As Double
        Dim cTerm As Double
        Dim dTerm As Double
        Dim denom As Double
        Dim invResult As Double
        Dim gTerm As Double
        Dim eTerm As Double
        Dim row As Integer
        Dim rankOut As Integer
        Dim col As Integer
        Dim q As Integer
        Dim p As Integer
        Dim k As Integer
        ' The work arrays are sized from test.L.Nrows on entry. Index 0 of lBeta later holds the
        ' mean of the row estimates.
        Dim lBeta(test.L.Nrows) As Double
        Dim lvl(test.L.Nrows, test.L.Nrows) As Double
        Dim lvlInv(test.L.Nrows, test.L.Nrows) As Double
        Dim sum1 As Double
        Dim sum2 As Double
        Dim lxv(,) As Double
        Dim tValue As Double
        Dim traceValue As Double
        Dim fTerm As Double
        Dim quadForm As Double
        Dim quadForm2 As Double
        Dim lcl(test.L.Nrows, test.L.Nrows) As Double
        Dim lclInv(test.L.Nrows, test.L.Nrows) As Double
        '
        If (test.L.Nrows > 0) Then
            With test.L
                ' The rank, not the row count, becomes the numerator degrees of freedom and the l
                ' in every formula below.
                .Rank = MatrixPrintHelpers.ComputeRank(1, .Nrows, .NCols, .X)
                If .Rank > 0 Then
                    If (testLevel < 2) Then Call MixedModelCalculator.CheckEstimability(test.L, workspace)
                    '
                    ' If rank of Ls < number of rows of L then some Ls's are not estimable
                    '
                    If (test.L.Estimable(0) = 0) Then
                        ' -1.7E+308 marks every statistic as unavailable for a non-estimable
                        ' contrast; the test is still flagged Active.
                        test.F.DenDF = -1.7E+308
                        test.F.NumDF = -1.7E+308
                        test.F.ProbLevel = -1.7E+308
                        test.F.Value = -1.7E+308
                        test.Ls.Mean = -1.7E+308
                        test.Ls.LCL = -1.7E+308
                        test.Ls.UCL = -1.7E+308
                        test.Ls.SE = -1.7E+308
                        test.Ls.T = -1.7E+308
                        test.Ls.ProbLevel = -1.7E+308
                        test.Active = 1
                        Exit Sub
                    End If
                    '
                    ' Compute desired matrices
                    '
                    For row = 1 To test.L.Nrows
                        ' Each outer row polls for cancel. lvl(row, col) sums L(row, p) L(col, q)
                        ' XvX1(p, q) over p and q; lcl does the same with Hy.CStar. Zero
                        ' coefficients are skipped without changing the sums.
                        Call ChartHelpers.PollForCancel()
                        For col = 1 To test.L.Nrows
                            sum1 = 0.0#
                            sum2 = 0.0#
                            For p = 1 To test.L.NCols
                                lValue1 = .X(row, p)
                                If (lValue1 <> 0.0#) Then
                                    For q = 1 To test.L.NCols
                                        lValue2 = .X(col, q)
                                        If (lValue2 <> 0.0#) Then
                                            sum1 = sum1 + lValue1 * lValue2 * pool.XvX1(p, q)
                                            sum2 = sum2 + lValue1 * lValue2 * pool.Hy.CStar(p, q)
                                        End If
                                    Next
                                End If
                            Next
                            lvl(row, col) = sum1
                            lcl(row, col) = sum2
                        Next
                    Next
                    '
                    ' Compute statistics
                    '
                    Call MatrixPrintHelpers.InvertWithRank(0, lvl, lvlInv, .Nrows, invResult, rankOut, tolerance)
                    Call MatrixPrintHelpers.InvertWithRank(0, lcl, lclInv, .Nrows, invResult, rankOut, tolerance)
                    '
                    '                                   XBB
                    For row = 1 To .Nrows
                        ' lBeta holds L times B for each row, and lBeta(0) their average, reported
                        ' as LBMean.
                        sum1 = 0.0#
                        For k = 1 To .NCols
                            sum1 = sum1 + .X(row, k) * pool.B(k)
                        Next
                        lBeta(row) = sum1
                        lBeta(0) = lBeta(0) + sum1
                    Next
                    If .Nrows > 0 Then lBeta(0) = lBeta(0) / .Nrows
                    ' quadForm is (L B)' lclInv (L B), the numerator of F before scaling by Lambda
                    ' and rank. Rows whose estimate is zero add nothing.
                    quadForm = 0.0#
                    quadForm2 = 0.0#
                    For p = 1 To .Nrows
                        lValue1 = lBeta(p)
                        If (lValue1 <> 0.0#) Then
                            For q = 1 To .Nrows
                                quadForm = quadForm + lValue1 * lBeta(q) * lclInv(p, q)
                                quadForm2 = quadForm2 + lValue1 * lBeta(q) * lvlInv(p, q)
                            Next
                        End If
                    Next
                    '
                    '                                   XVX
                    Call MatrixPrintHelpers.SandwichProduct(1, .Nrows, .NCols, .X, lvlInv, lxv)
                    '
                    For col = 1 To numParms
                        ' For each covariance parameter, TCPC is lxv times its CPC and TrTCPC the
                        ' trace of that product.
                        Call MatrixPrintHelpers.MultiplyMatricesSum(0, .NCols, .NCols, .NCols, lxv, pool.Hy.Pvec(col).CPC, pool.Hy.Pvec(col).TCPC)
                        With pool.Hy.Pvec(col)
                            .TrTCPC = MatrixPrintHelpers.Trace(test.L.NCols, pool.Hy.Pvec(col).TCPC)
                        End With
                    Next
                    '
                    For col = 1 To numParms
                        For k = col To numParms
                            ' TrTCPC2 is the trace of two parameters' TCPC product. It is computed
                            ' for k at or above col and mirrored to the lower half.
                            traceValue = MatrixPrintHelpers.TraceOfProduct(.NCols, pool.Hy.Pvec(col).TCPC, pool.Hy.Pvec(k).TCPC)
                            pool.Hy.Pmat(col, k).TrTCPC2 = traceValue
                            If (col <> k) Then
                                pool.Hy.Pmat(k, col).TrTCPC2 = pool.Hy.Pmat(col, k).TrTCPC2
                            End If
                        Next
                    Next
                    ' With contrast rank l, sumA weights products of single traces by W and sumB
                    ' weights the pair traces. They give xTerm = (sumA + 6 sumB) / (2l) and eTerm
                    ' = ((l + 1) sumA - (l + 4) sumB) / ((l + 2) sumB); eTerm stays 0 when sumB is
                    ' 0.
                    sumA = 0.0#
                    sumB = 0.0#
                    For col = 1 To numParms
                        For k = 1 To numParms
                            sumA = sumA + pool.Hy.W(col, k) * pool.Hy.Pvec(col).TrTCPC * pool.Hy.Pvec(k).TrTCPC
                            sumB = sumB + pool.Hy.W(col, k) * pool.Hy.Pmat(col, k).TrTCPC2
                        Next
                    Next
                    xTerm = (sumA + 6.0# * sumB) / (2.0# * test.L.Rank)
                    eTerm = (test.L.Rank + 2.0#) * sumB
                    If (eTerm <> 0.0#) Then eTerm = ((test.L.Rank + 1.0#) * sumA - (test.L.Rank + 4.0#) * sumB) / eTerm
                    ' aTerm, bTerm and cTerm share the denominator 3l + 2(1 - eTerm), with
                    ' numerators eTerm, l - eTerm and l - eTerm + 2.
                    denom = 3.0# * test.L.Rank + 2.0# * (1.0# - eTerm)
                    If (denom <> 0.0#) Then
                        aTerm = eTerm / denom
                        bTerm = (test.L.Rank - eTerm) / denom
                        cTerm = (test.L.Rank - eTerm + 2.0#) / denom
                    Else
                        '                                           Numerator is zero.
                        '                                           Setting variables to 0.
                        aTerm = 0.0#
                        bTerm = 0.0#
                        cTerm = 0.0#
                    End If
                    ' gTerm is 1 / (1 - sumB / l). It stays 0 when the rank is not positive or
                    ' when 1 - sumB / l is exactly 0.
                    gTerm = 0.0#
                    If (test.L.Rank > 0.0#) Then
                        gTerm = 1.0# - sumB / test.L.Rank
                        If (gTerm <> 0.0#) Then gTerm = 1.0# / gTerm
                    End If
                    ' fTerm = (2 / l)(1 + aTerm x) / ((1 - bTerm x)^2 (1 - cTerm x)) with x =
                    ' xTerm, and dTerm = fTerm / (2 gTerm^2). A zero denominator in either sets
                    ' that value to 0.
                    fTerm = 1.0# - bTerm * xTerm
                    fTerm = fTerm * fTerm * (1.0# - cTerm * xTerm)
                    If (fTerm <> 0.0#) Then
                        fTerm = 2.0# / test.L.Rank * ((1.0# + aTerm * xTerm) / fTerm)
                    Else
                        fTerm = 0.0#
                    End If
                    '                                   Denominator
                    If (gTerm * gTerm <> 0.0#) Then
                        dTerm = fTerm / (2.0# * gTerm * gTerm)
                    Else
                        '                                      Denominator is zero.
                        '                                      Setting variables to 0.
                        dTerm = 0.0#
                    End If
                    '
                    ' F and Denominator degrees of freedom
                    '
                    test.F.DenDF = dTerm * test.L.Rank - 1.0#
                    ' DenDF = 4 + (l + 2) / (l dTerm - 1), or 4 when l dTerm is exactly 1.
                    ' Example: l = 1 and sumA = sumB = 0 give xTerm 0, eTerm 0, denominator 5,
                    ' gTerm 1, fTerm 2 and dTerm 1, so DenDF is 4 and Lambda is 4 / (1 × 2) = 2.
                    If (test.F.DenDF <> 0.0#) Then
                        test.F.DenDF = 4.0# + (test.L.Rank + 2.0#) / test.F.DenDF
                    Else
                        test.F.DenDF = 4.0#
                    End If
                    ' Lambda = DenDF / (gTerm (DenDF - 2)) scales the F statistic and is 0 when
                    ' that denominator is 0.
                    test.Lambda = gTerm * (test.F.DenDF - 2.0#)
                    If (test.Lambda <> 0.0#) Then
                        test.Lambda = test.F.DenDF / test.Lambda
                    Else
                        test.Lambda = 0.0#
                    End If
                End If
                '
                ' Compute rest of F-test (ProbLevel)
                '
                test.F.NumDF = test.L.Rank
                ' F = Lambda × quadForm / l, and ProbLevel is its upper tail with NumDF = l and
                ' the adjusted DenDF. These lines also run for rank 0, which takes the Else
                ' branch.
                If (test.L.Rank > 0) Then
                    test.F.Value = test.Lambda * quadForm / test.L.Rank
                    test.F.LBMean = lBeta(0)
                    test.F.ProbLevel = 1.0# - DistributionFunctions.FDistributionCdf(test.F.Value, test.F.NumDF, test.F.DenDF)
                    '
                    ' Ls
                    '
                    If testLevel >= 1 Then
                        ' Only the first row is reported as a single estimate. T is the signed
                        ' square root of F, SE = Mean / T (0 when T is 0), and the limits are Mean
                        ' plus or minus the absolute t quantile at Alpha / 2 with DenDF, times SE.
                        test.Ls.Mean = lBeta(1)
                        test.Ls.DenDF = test.F.DenDF
                        test.Ls.ProbLevel = test.F.ProbLevel
                        If (test.F.Value >= 0.0#) Then test.Ls.T = Math.Sqrt(test.F.Value) * Math.Sign(test.Ls.Mean)
                        If (test.Ls.T <> 0.0#) Then
                            test.Ls.SE = test.Ls.Mean / test.Ls.T
                        Else
                            test.Ls.SE = 0.0#
                        End If
                        '   LCL and UCL
                        tValue = Math.Abs(DistributionFunctions.ComputeQuantile(test.Ls.Alpha / 2.0#, test.Ls.DenDF))
                        test.Ls.LCL = test.Ls.Mean - tValue * test.Ls.SE
                        test.Ls.UCL = test.Ls.Mean + tValue * test.Ls.SE
                    End If
                Else
                    ' A zero rank leaves NumDF at 0 and marks the F value and its probability as
                    ' unavailable.
                    test.F.Value = -1.7E+308
                    test.F.ProbLevel = -1.7E+308
                End If
                test.Active = 1
            End With
        End If
        '
    End Sub

End Module
End Namespace
