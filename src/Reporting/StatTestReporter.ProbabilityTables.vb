' Sets up shared tables and solver tolerances in _probTables, then uses them to invert a
' probability function and to take complements of normal cumulative probabilities.
' InitializeProbTables sets the tolerances on every call, but fills the quadrature and coefficient
' tables only on its first run, guarded by InitFlag. FindRootBracketed reads CCEps, DEps and
' MaxIters from those tables, so InitializeProbTables has to run before it. FindRootBracketed
' calls ComputeProbability repeatedly and writes its moved bounds back through its ByRef
' arguments. ComputeComplements works element by element on 1-based arrays.
Namespace Reporting
Partial Module StatTestReporter

#Region "Probability Distributions"

    '  ****************************************************************
    '                  InitializeProbTables
    '  ****************************************************************

    Sub InitializeProbTables()
        'Sets the solver tolerances and allocates the work arrays.
        'The quadrature nodes, weights and rational approximation
        'coefficients are filled in only once.

        _probTables.IFact = 1
        _probTables.Precision = 0
        _probTables.DFErrorMax = 1000
        ' CCEps is the tolerance on the gap between probability and target in FindRootBracketed;
        ' DEps below is its tolerance on half the bracket width.
        _probTables.CCEps = 0.00002
        _probTables.DEps = 0.0005
        ' Caps the false-position steps in FindRootBracketed; running out of steps ends it with
        ' status 3.
        _probTables.MaxIters = 9
        _probTables.Sqr2 = GlobalSettings.SqrtTwo
        ' 48 slots because each node table holds 24 listed positive values plus their 24 mirrored
        ' negatives.
        _probTables.PD = 48
        _probTables.NDim = 100
        ' Runs on every call, before the InitFlag check, so these five work arrays are reallocated
        ' and reset to zero each time, with indices 0 to 100.
        ReDim _probTables.A(_probTables.NDim), _probTables.B(_probTables.NDim), _probTables.C(_probTables.NDim), _probTables.Fact1(_probTables.NDim), _probTables.Fact2(_probTables.NDim)

        ' On later calls the jump goes to the empty label at the end, leaving the node, weight and
        ' coefficient tables from the first run as they were.
        If _probTables.InitFlag = 1 Then GoTo NormDistSolution
        _probTables.InitFlag = 1
        ' Indices run 0 to 48, but the fill below writes only 1 to 48, so index 0 of each table
        ' stays zero.
        ReDim _probTables.Ph(_probTables.PD), _probTables.Wh(_probTables.PD), _probTables.WhLn(_probTables.PD), _probTables.ZH(_probTables.PD)
        ReDim _probTables.Pl(_probTables.PD), _probTables.Wl(_probTables.PD)
        ReDim _probTables.AH(7), _probTables.Bh(12)

        'Hermite nodes and weights
        _probTables.Ph(1) = 8.975315081931691619
        _probTables.Ph(2) = 8.3107521907047777091
        _probTables.Ph(3) = 7.7592955197657668464
        _probTables.Ph(4) = 7.2660465541643524974
        _probTables.Ph(5) = 6.81006457807414
        _probTables.Ph(6) = 6.3805640961864140803
        _probTables.Ph(7) = 5.9710722250135528252
        _probTables.Ph(8) = 5.5773169812237271901
        _probTables.Ph(9) = 5.196287718792364055
        _probTables.Ph(10) = 4.8257572281332145579
        _probTables.Ph(11) = 4.464014546934457308
        _probTables.Ph(12) = 4.1097046035605930782
        _probTables.Ph(13) = 3.7617264902283627526
        _probTables.Ph(14) = 3.4191659693638845864
        _probTables.Ph(15) = 3.08124898864511
        _probTables.Ph(16) = 2.7473086248223783884
        _probTables.Ph(17) = 2.4167609048732216017
        _probTables.Ph(18) = 2.089086660944275837
        _probTables.Ph(19) = 1.7638175798953038708
        _probTables.Ph(20) = 1.4405252201375694954
        _probTables.Ph(21) = 1.1188121524021589406
        _probTables.Ph(22) = 0.79830462777856222436
        _probTables.Ph(23) = 0.47864633759449563318
        _probTables.Ph(24) = 0.15949293584886237594
        _probTables.Wh(1) = 7.935551460774E-36
        _probTables.Wh(2) = 5.98461269331388E-31
        _probTables.Wh(3) = 3.68503608015067E-27
        _probTables.Wh(4) = 5.56457746890228E-24
        _probTables.Wh(5) = 3.18838732350514E-21
        _probTables.Wh(6) = 8.73015960118668E-19
        _probTables.Wh(7) = 1.31515962265841E-16
        _probTables.Wh(8) = 1.197589865479178E-14
        _probTables.Wh(9) = 0.000000000000704693258154589
        _probTables.Wh(10) = 2.81529653783817E-11
        _probTables.Wh(11) = 0.000000000793046749516538
        _probTables.Wh(12) = 0.0000000162251413589577
        _probTables.Wh(13) = 0.000000246865899366975
        _probTables.Wh(14) = 0.00000284725869173485
        _probTables.Wh(15) = 0.0000252859902774849
        _probTables.Wh(16) = 0.000175150431801173
        _probTables.Wh(17) = 0.000956392319819415
        _probTables.Wh(18) = 0.00415300491197755
        _probTables.Wh(19) = 0.0144449615749811
        _probTables.Wh(20) = 0.0404796769846038
        _probTables.Wh(21) = 0.0918222970792852
        _probTables.Wh(22) = 0.169204471945641
        _probTables.Wh(23) = 0.253961542664759
        _probTables.Wh(24) = 0.311001030377963
        ' Slot 24+i gets node i with its sign flipped and the same weight, so Ph(25) is about
        ' -8.975. ZH scales each node by Sqr2, and WhLn holds each weight's natural log, e.g.
        ' Wh(1) near 7.94E-36 gives about -80.8.
        For i = 1 To 24
            _probTables.Ph(24 + i) = -_probTables.Ph(i)
            _probTables.Wh(24 + i) = _probTables.Wh(i)
            _probTables.ZH(i) = _probTables.Sqr2 * _probTables.Ph(i)
            _probTables.ZH(24 + i) = -_probTables.ZH(i)
            _probTables.WhLn(i) = Math.Log(_probTables.Wh(i))
            _probTables.WhLn(24 + i) = _probTables.WhLn(i)
        Next i

        'Legendre nodes and weights
        _probTables.Pl(1) = 0.99877100725242642912
        _probTables.Pl(2) = 0.99353017226635089449
        _probTables.Pl(3) = 0.98412458372282671825
        _probTables.Pl(4) = 0.97059159254624662361
        _probTables.Pl(5) = 0.95298770316043090347
        _probTables.Pl(6) = 0.93138669070655378558
        _probTables.Pl(7) = 0.90587913671557039755
        _probTables.Pl(8) = 0.87657202027424771733
        _probTables.Pl(9) = 0.84358826162439324344
        _probTables.Pl(10) = 0.80706620402944311132
        _probTables.Pl(11) = 0.76715903251574019602
        _probTables.Pl(12) = 0.72403413092381474849
        _probTables.Pl(13) = 0.67787237963266390036
        _probTables.Pl(14) = 0.62886739677651361339
        _probTables.Pl(15) = 0.5772247260839727888
        _probTables.Pl(16) = 0.52316097472223298447
        _probTables.Pl(17) = 0.46690290475095826658
        _probTables.Pl(18) = 0.40868648199071667751
        _probTables.Pl(19) = 0.34875588629216068803
        _probTables.Pl(20) = 0.2873624873554556001
        _probTables.Pl(21) = 0.22476379039468906351
        _probTables.Pl(22) = 0.16122235606889171805
        _probTables.Pl(23) = 0.097004699209462698931
        _probTables.Pl(24) = 0.0323801709628693657
        _probTables.Wl(1) = 0.0031533460523058426776
        _probTables.Wl(2) = 0.0073275539012762613079
        _probTables.Wl(3) = 0.011477234579234539491
        _probTables.Wl(4) = 0.015579315722943848728
        _probTables.Wl(5) = 0.019616160457355527814
        _probTables.Wl(6) = 0.023570760839324379141
        _probTables.Wl(7) = 0.027426509708356948201
        _probTables.Wl(8) = 0.031167227832798088902
        _probTables.Wl(9) = 0.034777222564770438893
        _probTables.Wl(10) = 0.038241351065830706317
        _probTables.Wl(11) = 0.041545082943464749918
        _probTables.Wl(12) = 0.0446745608566942804
        _probTables.Wl(13) = 0.047616658492490474826
        _probTables.Wl(14) = 0.050359035553854474958
        _probTables.Wl(15) = 0.052890189485193667841
        _probTables.Wl(16) = 0.055199503699984162868
        _probTables.Wl(17) = 0.057277292100403215705
        _probTables.Wl(18) = 0.059114839698395635746
        _probTables.Wl(19) = 0.060704439165893880053
        _probTables.Wl(20) = 0.062039423159892663904
        _probTables.Wl(21) = 0.063114192286254025657
        _probTables.Wl(22) = 0.063924238584648186624
        _probTables.Wl(23) = 0.064466164435950082207
        _probTables.Wl(24) = 0.064737696812683922503
        ' Same mirroring as above: Pl(25) is about -0.99877 and Wl(25) equals Wl(1).
        For i = 1 To 24
            _probTables.Pl(24 + i) = -_probTables.Pl(i)
            _probTables.Wl(24 + i) = _probTables.Wl(i)
        Next i

        'Rational approximation coefficients
        _probTables.AH(1) = 0.398942280444
        _probTables.AH(2) = 0.399903438504
        _probTables.AH(3) = 5.75885480458
        _probTables.AH(4) = 29.8213557808
        _probTables.AH(5) = 2.62433121679
        _probTables.AH(6) = 48.6959930692
        _probTables.AH(7) = 5.92885724438
        _probTables.Bh(1) = 0.398942280385
        _probTables.Bh(2) = 0.000000038052
        _probTables.Bh(3) = 1.00000615302
        _probTables.Bh(4) = 0.000398064794
        _probTables.Bh(5) = 1.98615381364
        _probTables.Bh(6) = 0.151679116635
        _probTables.Bh(7) = 5.29330324926
        _probTables.Bh(8) = 4.8385912808
        _probTables.Bh(9) = 15.1508972451
        _probTables.Bh(10) = 0.742380924027
        _probTables.Bh(11) = 30.789933034
        _probTables.Bh(12) = 3.99019417011

' Target of the InitFlag jump; nothing runs after it.
NormDistSolution:

    End Sub

    '  *****************************************************************
    Sub FindRootBracketed(ByRef distCode As Integer, ByRef varType As Integer, ByRef target As Double, ByRef lower As Double, ByRef upper As Double, ByRef root As Double, ByRef status As Integer, ByRef iterations As Integer)
        'Finds the argument at which the probability function equals target,
        'searching between lower and upper.
        'status: 3 or 4 = an end point already solves it, 1 = converged on the value,
        '2 = converged on the interval, -1 = the end points did not bracket the root
        Dim fLower, fUpper, fRoot As Double
        Dim tries, iter As Integer
        Dim signRoot, signLower As Double
        ' The same variable, starting at -1, is passed to every ComputeProbability call in this
        ' search.
        Dim extra As Double = -1

        status = 0
        iterations = 0
        tries = 0

        ' Each pass evaluates both ends; an end within CCEps of target ends the search at once,
        ' before any bracketing check.
        Do
            fLower = ComputeProbability(distCode, varType, lower, extra) - target
            If Math.Abs(fLower) <= _probTables.CCEps Then
                root = lower
                status = 3
                Exit Sub
            End If
            ' signLower is taken from fLower. The iteration replaces lower only with points whose
            ' value gives a non-negative product with it, which keeps fLower on that side.
            signLower = SpecialFunctions.TransferSign(1.0, fLower)
            fUpper = ComputeProbability(distCode, varType, upper, extra) - target
            If Math.Abs(fUpper) <= _probTables.CCEps Then
                root = upper
                status = 4
                Exit Sub
            End If
            ' A bracket means fUpper is zero or opposite in sign to fLower. When varType is 2 this
            ' test is skipped and iteration starts straight away.
            If varType = 2 OrElse Not (signLower * fUpper > 0) Then Exit Do
            status = -1
            tries = tries + 1
            ' After 10 failed passes the sub returns with status -1. By then lower and upper have
            ' already been moved, and the caller sees the moved values through ByRef.
            If tries >= 10 Then Exit Sub
            ' Both ends are rescaled and reevaluated on the next pass, e.g. lower 2 and upper 10
            ' become 2.02 and 9.9.
            lower = lower * 1.01
            upper = upper * 0.99
        Loop

        ' Starting from lower means the first convergence check reuses fLower, already known to
        ' exceed CCEps.
        root = lower
        fRoot = fLower
        For iter = 1 To _probTables.MaxIters
            If Math.Abs(fRoot) <= _probTables.CCEps Then
                status = 1
                Exit Sub
            End If
            ' Both stop tests use the value from the previous step, so the value computed in the
            ' final step of the loop is never tested.
            If Math.Abs(upper - lower) / 2 <= _probTables.DEps Then
                status = 2
                Exit Sub
            End If
            ' This is the point where the chord between the two ends crosses zero: lower 0, upper
            ' 1, fLower -0.2 and fUpper 0.6 give 0.2/0.8 = 0.25.
            root = (fLower * upper - fUpper * lower) / (fLower - fUpper)
            ' signRoot comes from the previous point's value (fLower on the first step), before
            ' fRoot is overwritten.
            signRoot = SpecialFunctions.TransferSign(1.0, fRoot)
            fRoot = ComputeProbability(distCode, varType, root, extra) - target
            iterations = iter
            ' When the new value has the same sign as the previous one, the same end is replaced
            ' twice in a row. The value at the unmoved end is then halved, which pulls the next
            ' chord toward that end. An exact zero counts as the lower side.
            If signLower * fRoot >= 0 Then
                lower = root
                fLower = fRoot
                If fRoot * signRoot > 0 Then fUpper = fUpper / 2
            Else
                upper = root
                fUpper = fRoot
                If fRoot * signRoot > 0 Then fLower = fLower / 2
            End If
        Next iter
        ' Reached only after MaxIters steps with neither test passing. root holds the last
        ' false-position point, and status 3 is the same code an end-point match returns.
        status = 3
    End Sub

    '  *****************************************************************
    Sub ComputeComplements(ByRef count As Integer, ByRef values() As Double, ByRef complements() As Double, ByRef method As Integer)
        'Computes one minus the normal cumulative probability of each value.
        'method: 0 = approximation, otherwise the full computation
        Dim j As Integer

        ' Both arrays are used from index 1 to count, so each needs at least count+1 elements; a
        ' count of 0 or less leaves complements untouched.
        If method = 0 Then
            For j = 1 To count
                complements(j) = 1 - DistributionFunctions.NormalCdfApproximation(values(j))
            Next j
        Else
            For j = 1 To count
                complements(j) = 1 - DistributionFunctions.NormalCdf(values(j))
            Next j
        End If
    End Sub

#End Region

End Module
End Namespace
