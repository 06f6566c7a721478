' Computes confidence limits for the difference pi1 - pi2 (ScanIntervalLimits) and the ratio pi1 /
' pi2 (ScanIntervalEstimate), and builds bootstrap replicates for the difference, log odds ratio
' and log relative risk. Each scan walks a grid of candidate values, gets a value (gd_cdf) for
' each from a Brent routine, and narrows the grid over NumSteps rounds around the place where that
' value passes score.Alpha. For the ratio, BrentMinimize starts from the best point found by
' SearchInitialBracket and refines it; every evaluation sets score.Ratio and then calls
' IntervalCalculator.ComputeExactSums. Results go back through score.CI and the boot structure,
' both passed by reference.
Namespace Reporting
Partial Module HypothesisReport

    ''' <summary>
    ''' Runs two passes over the candidate difference. The first (gi_side 0) searches between just
    ''' above -1 and the estimate pi1 - pi2 for CI.Lower. The second searches between the estimate
    ''' and just under 1 for CI.Upper. Each pass runs NumSteps rounds of NumBins points.
    ''' </summary>
    Public Sub ScanIntervalLimits(ByRef score As TslsDefinitions.P2ScoreType, ByVal frm As ZENDEZO.PanelFrm)
        Dim gd_pdf As Double
        Dim gd_cdf As Double
        Dim gd_length As Double
        Dim gs_a() As Double
        Dim gd_UProb As Double
        Dim gd_Limit As Double
        Dim gd_LProb As Double
        Dim gd_KeepLimit As Double
        Dim gi_return As Integer
        Dim gs_i As Integer
        Dim gd_step As Double
        Dim gi_index As Integer
        Dim gi_count As Integer
        Dim gs_k As Integer
        Dim gs_j As Integer
        Dim gd_KeepMax As Double
        Dim gi_keep As Integer
        Dim gd_alpha As Double
        Dim gd_MaxP As Double
        Dim gd_alpha0 As Double
        Dim gd_UKimb As Double
        Dim gd_LKimb As Double
        Dim gd_sum As Double
        Dim gd_ratio As Double
        Dim gd_p() As Double

        'Setting holder based on the B array
        Dim gi_rows As Integer
        ' gi_count grows by at most NumBins per round and is reset only per pass, so
        ' NumBins*NumSteps slots suffice; the extra 4*NumSteps is slack. Slot 0 is never used
        ' because gi_count is incremented before each store.
        gi_rows = (score.NumBins + 4) * score.NumSteps

        'Find the Score Interval
        score.T.Delta0 = 0
        score.TType = 0
        score.NFlag = 0

        Evaluator.UpdateAggregateTotals(score.T)

        Dim gi_side As Integer = 0

        'Find the Score Statistics for the Lower Bound
        gd_KeepLimit = -0.9999999999
        ' The lower pass starts with a window between gd_KeepLimit, just above -1, and gd_Limit,
        ' the point estimate, which is also stored as CI.Value.
        gd_Limit = score.T.pi1 - score.T.pi2
        score.CI.Value = gd_Limit
        gi_return = 1

        ' Each pass of this loop handles one side; the Select Case at the end switches from the
        ' lower side to the upper side, then leaves after the upper side.
        Do
            ' Arrays are fresh per pass, so candidates (gs_a) and their values (gd_p) from the
            ' lower side never feed the upper side's selection.
            gs_a = New Double(gi_rows) {}
            gd_p = New Double(gi_rows) {}

            'We use lengths and then translate those to bounds when possible
            gi_count = 0
            gd_alpha0 = 0
            ' gd_KeepMax is what gets reported if no candidate ever has a value at or under Alpha:
            ' -1 for the lower side, 1 for the upper.
            If gi_side = 0 Then
                gd_KeepMax = -1
            Else
                gd_KeepMax = 1
            End If
            gd_alpha = 0.0000000001
            ' Each round rebuilds its range from the current gd_Limit and gd_KeepLimit through
            ' CountCombinations and Add, then spreads NumBins points across it, so NumBins must
            ' exceed 1. Example: a range from -0.5 to 0.5 with NumBins 11 gives a step of 0.1 and
            ' points -0.5, -0.4, ..., 0.5.
            For gs_i = 1 To score.NumSteps
                If gi_side = 0 Then
                    gd_LProb = SpecialFunctions.CountCombinations(gd_Limit, gd_KeepLimit)
                    gd_UProb = SpecialFunctions.Add(gd_Limit, gd_KeepLimit)
                    gd_step = Math.Abs(gd_UProb - gd_LProb) / (score.NumBins - 1.0)
                Else
                    gd_UProb = SpecialFunctions.CountCombinations(gd_Limit, gd_KeepLimit)
                    gd_LProb = SpecialFunctions.Add(gd_Limit, gd_KeepLimit)
                    ' The upper side uses a negative step, so its grid starts at gd_LProb (here
                    ' the Add result) and walks downward.
                    gd_step = -Math.Abs(gd_UProb - gd_LProb) / (score.NumBins - 1.0)
                End If

                gi_index = 0
                gi_keep = 0
                ' Starting one step before gd_LProb makes the first point exactly gd_LProb after
                ' the increment in the loop.
                gd_length = gd_LProb - gd_step
                For gs_j = 1 To score.NumBins
                    gd_length = gd_length + gd_step
                    gi_index = gi_index + 1
                    ' Writes a progress note per point (side, round, bin); every 20th bin also
                    ' checks for cancellation, and each round ends with another check.
                    StyleMapper.AppendLine(frm.RichTextBox_Notes, StringTable.ReadString(1308652) & gi_side & StringTable.ReadString(1308665) & gs_i & StringTable.ReadString(1308678) & gi_index)
                    If gi_index Mod 20 = 0 Then
                        ChartHelpers.PollForCancel()
                    End If

                    ' These two values, built from the candidate, are passed to BrentMinimizeScore
                    ' as gd_sum and gd_ratio. It returns gd_pdf and gd_cdf, and gd_cdf is the
                    ' value tested against Alpha below.
                    gd_LKimb = SpecialFunctions.Add(0.0, -gd_length)
                    gd_UKimb = SpecialFunctions.CountCombinations(1.0, 1.0 - gd_length)

                    If gi_side = 0 Then
                        gd_sum = gd_LKimb
                        gd_ratio = gd_UKimb
                    Else
                        gd_sum = gd_LKimb
                        gd_ratio = gd_UKimb
                    End If
                    IntervalCalculator.BrentMinimizeScore(gd_length, score, gd_sum, gd_ratio, gd_pdf, gd_cdf)

                    ' gi_count is shared by all rounds of this pass, so the selection after each
                    ' round sees every point tried so far on this side, not only this round's.
                    gi_count = gi_count + 1
                    gs_a(gi_count) = gd_length
                    gd_p(gi_count) = gd_cdf

                    ' There are three cases. A value under 1e-8 is treated as negligible and the
                    ' scan goes on. A value in (1e-8, Alpha] is kept if it beats the best so far
                    ' (gd_alpha0, reset only per side), and is copied to score.Delta and
                    ' score.RSum. A value over Alpha ends this round's scan.
                    If gd_cdf < 0.00000001 Then
                        If gi_keep = 1 Then
                            gd_Limit = gd_length
                        End If
                    ElseIf gd_cdf <= score.Alpha Then
                        If gd_cdf > gd_alpha0 Then
                            gi_keep = 1
                            gd_KeepMax = gd_length
                            gd_alpha0 = gd_cdf
                            score.Delta = gd_length
                            score.RSum = gd_alpha0
                        End If
                    Else
                        Exit For
                    End If
                Next gs_j

                ' On the lower side, gd_Limit becomes the smallest candidate whose value exceeded
                ' Alpha (1 if none did). gd_KeepMax becomes the candidate at or below that limit
                ' with the largest value not above Alpha. The next range is built from two steps
                ' below gd_KeepMax and from gd_Limit. Example: step 0.01, KeepMax -0.23 and Limit
                ' -0.22 give -0.25 and -0.22.
                If gi_side = 0 Then
                    gd_Limit = 1
                    For gs_k = 1 To gi_count
                        If gd_p(gs_k) > score.Alpha Then
                            If gd_Limit > gs_a(gs_k) Then
                                gd_Limit = gs_a(gs_k)
                            End If
                        End If
                    Next gs_k
                    gd_MaxP = 0
                    For gs_k = 1 To gi_count
                        If gs_a(gs_k) <= gd_Limit Then
                            If gd_p(gs_k) <= score.Alpha Then
                                If gd_p(gs_k) > gd_MaxP Then
                                    gd_MaxP = gd_p(gs_k)
                                    gd_KeepMax = gs_a(gs_k)
                                End If
                            End If
                        End If
                    Next gs_k
                    gd_KeepLimit = gd_KeepMax - 2 * gd_step
                Else
                    ' The upper side mirrors this. gd_KeepLimit is the largest candidate over
                    ' Alpha (-1 if none), and gd_KeepMax is the best candidate at or above it.
                    ' Because the step is negative, gd_Limit = KeepMax - 2*step lies two steps
                    ' above KeepMax.
                    gd_KeepLimit = -1
                    For gs_k = 1 To gi_count
                        If gd_p(gs_k) > score.Alpha Then
                            If gd_KeepLimit < gs_a(gs_k) Then
                                gd_KeepLimit = gs_a(gs_k)
                            End If
                        End If
                    Next gs_k
                    gd_MaxP = 0
                    For gs_k = 1 To gi_count
                        If gs_a(gs_k) >= gd_KeepLimit Then
                            If gd_p(gs_k) <= score.Alpha Then
                                If gd_p(gs_k) > gd_MaxP Then
                                    gd_MaxP = gd_p(gs_k)
                                    gd_KeepMax = gs_a(gs_k)
                                End If
                            End If
                        End If
                    Next gs_k
                    gd_Limit = gd_KeepMax - 2 * gd_step
                End If

                ChartHelpers.PollForCancel()
            Next gs_i

            ' After the lower pass, gd_KeepMax is the lower limit. The window is then reset to run
            ' from the estimate to just under 1, and the loop repeats for the upper limit.
            Select Case gi_return
                Case 1
                    score.CI.Lower = gd_KeepMax

                    'Find the Score Statistics for the Upper Bound
                    gd_KeepLimit = score.T.pi1 - score.T.pi2
                    gd_Limit = 0.9999999999
                    gi_side = 1
                    gi_return = 2
                Case Else
                    score.CI.Upper = gd_KeepMax
                    Exit Sub
            End Select
        Loop
    End Sub

    ''' <summary>
    ''' Uses the same grid-and-narrow scheme as ScanIntervalLimits, but for the ratio pi1 / pi2,
    ''' with BrentMinimize below evaluating each candidate. gi_return selects what is searched,
    ''' depending on which counts are zero: both limits (3, then 4), only the upper limit (1) or
    ''' only the lower limit (2).
    ''' </summary>
    Public Sub ScanIntervalEstimate(ByRef score As TslsDefinitions.P2ScoreType, ByVal frm As ZENDEZO.PanelFrm)
        Dim gd_pdf As Double
        Dim gd_cdf As Double
        Dim gi_return As Integer
        Dim gs_i As Integer
        Dim gd_step As Double
        Dim gi_index As Integer
        Dim gi_count As Integer
        Dim gs_k As Integer
        Dim gs_j As Integer
        Dim gi_keep As Integer

        'Setting holder based on the B array
        Dim gi_rows As Integer
        gi_rows = (score.NumBins + 4) * score.NumSteps

        'Find the Score Interval
        score.T.Delta0 = 0
        score.TType = 1
        score.NFlag = 0

        Evaluator.UpdateAggregateTotals(score.T)

        Dim gd_alpha As Double
        Dim gd_upper As Double
        Dim gd_alpha0 As Double
        Dim gd_Limit As Double
        Dim gd_KeepMax As Double
        Dim gd_limit2 As Double
        Dim gd_ratio As Double
        Dim gd_sum As Double
        Dim gd_ka() As Double
        Dim gd_length As Double
        Dim gd_kr() As Double
        Dim gd_UProb As Double
        Dim gd_start As Double
        Dim gd_LProb As Double
        Dim gd_stop As Double
        Dim gs_TypeFlag As Integer = 0

        ' Checking to see if one or both groups have zero successes
        If score.T.N1 = 0 And score.T.N2 = 0 Then
            score.CI.Value = 9.8888E+300
            score.CI.Lower = 0
            score.CI.Upper = 9.876E+300
            Exit Sub
        ElseIf score.T.N1 = 0 Then
            score.CI.Value = 0
            score.CI.Lower = 0

            gd_stop = 0
            gd_start = 1000
            gs_TypeFlag = 1
            gi_return = 1
        ElseIf score.T.N2 = 0 Then
            score.CI.Value = 9.876E+300
            score.CI.Upper = 9.876E+300

            gs_TypeFlag = 0
            gd_stop = 0.0000000001
            gd_start = 1000
            gi_return = 2
        Else
            ' With both counts nonzero, the lower limit is searched first between 1e-10 and the
            ' estimate; case 3 below then starts the upper search.
            gd_stop = 0.0000000001

            If score.T.pi2 > 0 Then
                score.CI.Value = score.T.pi1 / score.T.pi2
            Else 'Check for zero divide
                score.CI.Value = 1
            End If

            gd_start = score.CI.Value
            gi_return = 3
        End If

        ' Runs one pass per limit. gd_Limit is reset to 0, so a pass that finds no candidate at or
        ' under Alpha reports 0.
        Do
            gd_kr = New Double(gi_rows) {}
            gd_ka = New Double(gi_rows) {}
            gi_count = 0
            gd_alpha0 = 0
            gd_Limit = 0
            gd_alpha = 0.0000000001
            For gs_i = 1 To score.NumSteps
                If gs_TypeFlag = 0 Then
                    gd_LProb = SpecialFunctions.CountCombinations(gd_start, gd_stop)
                    gd_UProb = SpecialFunctions.Add(gd_start, gd_stop)
                    gd_step = Math.Abs(gd_UProb - gd_LProb) / (score.NumBins - 1.0)
                Else
                    gd_UProb = SpecialFunctions.CountCombinations(gd_start, gd_stop)
                    gd_LProb = SpecialFunctions.Add(gd_start, gd_stop)
                    gd_step = -Math.Abs(gd_UProb - gd_LProb) / (score.NumBins - 1.0)
                End If

                'Getting the lengths for the score interval
                gi_index = 0
                gi_keep = 0
                gd_length = gd_LProb - gd_step
                For gs_j = 1 To score.NumBins
                    gd_length = gd_length + gd_step
                    gi_index = gi_index + 1
                    StyleMapper.AppendLine(frm.RichTextBox_Notes, StringTable.ReadString(1308652) & gs_TypeFlag & StringTable.ReadString(1308665) & gs_i & StringTable.ReadString(1308678) & gi_index)
                    If gi_index Mod 20 = 0 Then
                        ChartHelpers.PollForCancel()
                    End If

                    ' For a positive candidate, the inner search's upper bound is built from 1 and
                    ' 1/gd_length; a zero or negative candidate uses 1 instead. The lower bound is
                    ' always 0.
                    gd_limit2 = 0
                    If gd_length > 0 Then
                        gd_KeepMax = SpecialFunctions.CountCombinations(1.0, 1 / gd_length)
                    Else
                        gd_KeepMax = 1
                    End If

                    If gs_TypeFlag = 0 Then
                        gd_ratio = gd_limit2
                        gd_sum = gd_KeepMax
                    Else
                        gd_ratio = gd_limit2
                        gd_sum = gd_KeepMax
                    End If

                    ' Arguments are positional: gd_length is the fixed ratio, gd_ratio and gd_sum
                    ' are the search bounds, gd_pdf receives the location, and gd_cdf receives the
                    ' largest RSum found.
                    BrentMinimize(gd_length, score, gd_ratio, gd_sum, gd_pdf, gd_cdf)

                    gi_count = gi_count + 1
                    gd_kr(gi_count) = gd_length
                    gd_ka(gi_count) = gd_cdf

                    ' Same three-way test as the difference scan; the best value in (1e-8, Alpha]
                    ' goes to gd_Limit, score.Ratio and score.RSum.
                    If gd_cdf < 0.00000001 Then
                        If gi_keep = 1 Then
                            gd_start = gd_length
                        End If
                    ElseIf gd_cdf <= score.Alpha Then
                        If gd_cdf > gd_alpha0 Then
                            gi_keep = 1
                            gd_Limit = gd_length
                            gd_alpha0 = gd_cdf
                            score.Ratio = gd_length
                            score.RSum = gd_alpha0
                        End If
                    Else
                        Exit For
                    End If
                Next gs_j

                ' For the lower search, gd_start begins at the last point evaluated and drops to
                ' the smallest candidate over Alpha. gd_Limit then becomes the best qualifying
                ' candidate at or below it.
                If gs_TypeFlag = 0 Then
                    gd_start = gd_length
                    For gs_k = 1 To gi_count
                        If gd_ka(gs_k) > score.Alpha Then
                            If gd_start > gd_kr(gs_k) Then
                                gd_start = gd_kr(gs_k)
                            End If
                        End If
                    Next gs_k
                    gd_upper = 0
                    For gs_k = 1 To gi_count
                        If gd_kr(gs_k) <= gd_start Then
                            If gd_ka(gs_k) <= score.Alpha Then
                                If gd_ka(gs_k) > gd_upper Then
                                    gd_upper = gd_ka(gs_k)
                                    gd_Limit = gd_kr(gs_k)
                                End If
                            End If
                        End If
                    Next gs_k
                    ' The other end of the next range is normally two steps below gd_Limit, used
                    ' while at least three rounds remain after this one. In the final rounds it is
                    ' instead the second-to-last point recorded on this pass, and it is never
                    ' allowed below 0. Example: NumSteps 5 uses the two-step rule in rounds 1 and
                    ' 2 only.
                    If gs_i + 2 < score.NumSteps Then
                        gd_stop = gd_Limit - 2 * gd_step
                    ElseIf gi_count > 1 Then
                        gd_stop = gd_kr(gi_count - 1)
                    Else
                        gd_stop = gd_Limit - 2 * gd_step
                    End If
                    If gd_stop < 0 Then
                        gd_stop = 0
                    End If
                Else
                    ' The upper search mirrors the difference scan: gd_stop is the largest
                    ' candidate over Alpha (0 if none), and gd_Limit is the best candidate at or
                    ' above it. gd_start lies two steps beyond gd_Limit because gd_step is
                    ' negative here.
                    gd_stop = 0
                    For gs_k = 1 To gi_count
                        If gd_ka(gs_k) > score.Alpha Then
                            If gd_stop < gd_kr(gs_k) Then
                                gd_stop = gd_kr(gs_k)
                            End If
                        End If
                    Next gs_k
                    gd_upper = 0
                    For gs_k = 1 To gi_count
                        If gd_kr(gs_k) >= gd_stop Then
                            If gd_ka(gs_k) <= score.Alpha Then
                                If gd_ka(gs_k) > gd_upper Then
                                    gd_upper = gd_ka(gs_k)
                                    gd_Limit = gd_kr(gs_k)
                                End If
                            End If
                        End If
                    Next gs_k
                    gd_start = gd_Limit - 2 * gd_step
                End If

                ChartHelpers.PollForCancel()
            Next gs_i

            ' Case 3 stores the lower limit and sets up the upper search from the estimate, with a
            ' downward grid built from 500. Cases 1, 2 and 4 store their single limit and leave.
            Select Case gi_return
                Case 1
                    score.CI.Upper = gd_Limit
                    Exit Sub
                Case 2
                    score.CI.Lower = gd_Limit
                    Exit Sub
                Case 3
                    score.CI.Lower = gd_Limit
                    gd_stop = score.CI.Value
                    gd_start = 500
                    gs_TypeFlag = 1
                    gi_return = 4
                Case Else
                    score.CI.Upper = gd_Limit
                    Exit Sub
            End Select
        Loop
    End Sub

    ''' <summary>
    ''' Finds the largest score.RSum over a second variable at a fixed ratio, by minimising its
    ''' negative with Brent's method: golden-section steps mixed with parabolic interpolation. ratio
    ''' is copied to score.Ratio before each evaluation, and the two bounds give the bracket.
    ''' location and maximum return the best point and its RSum.
    ''' </summary>
    Public Sub BrentMinimize(ByRef ratio As Double, ByRef score As TslsDefinitions.P2ScoreType, ByRef lowerBound As Double, ByRef upperBound As Double, ByRef location As Double, ByRef maximum As Double)
        Dim gd_d As Double
        Dim gd_root As Double
        Dim gd_p As Double
        Dim gd_q As Double
        Dim gd_r As Double
        Dim gi_index As Integer
        Dim gd_int As Integer
        Dim gd_x As Double
        Dim gd_v As Double
        Dim gd_pass As Double
        Dim gd_w As Double
        Dim gd_upper As Double
        Dim gd_lower As Double
        Dim gd_midpoint As Double
        Dim gd_u As Double
        Dim gd_e As Double
        Dim gd_etemp As Double
        Dim gd_fu As Double
        Dim gd_fw As Double
        Dim gd_fv As Double
        Dim gd_Min As Double
        Dim gd_fx As Double
        Dim gd_opt As Double
        Dim gd_tol As Double
        Dim gd_fc As Double

        gd_int = 100    'Max number of iterations
        gd_root = 0.381966  'Golden section ratio
        ' gd_fc is an absolute floor added to the relative tolerance, so the stopping test still
        ' works near x = 0.
        gd_fc = 0.0000000001
        gd_Min = 0.00000000001  'Relative tolerance of this function

        gd_midpoint = (lowerBound + upperBound) / 2
        ' The working bracket is built from the two bounds through CountCombinations and Add, the
        ' same way SearchInitialBracket builds its grid.
        gd_lower = SpecialFunctions.CountCombinations(lowerBound, upperBound)
        gd_upper = SpecialFunctions.Add(lowerBound, upperBound)
        gd_v = gd_midpoint
        gd_w = gd_v
        gd_x = gd_v
        gd_e = 0
        ' A coarse grid search supplies the starting point; its best value, negated, seeds gd_fx,
        ' and gd_fv and gd_fw take the same value.
        SearchInitialBracket(ratio, score, lowerBound, upperBound, location, maximum)
        score.Ratio = ratio
        gd_x = location
        gd_fx = -maximum
        gd_fv = gd_fx
        gd_fw = gd_fx

        For gi_index = 1 To gd_int

            'Algorithm
            gd_pass = 0.5 * (gd_lower + gd_upper)
            ' The tolerance grows with |x|: at x = 2, gd_opt = 1.2e-10 and gd_tol = 2.4e-10.
            gd_opt = gd_Min * Math.Abs(gd_x) + gd_fc
            gd_tol = 2 * gd_opt

            ' Stops once x is within gd_tol of the bracket midpoint after allowing for half the
            ' bracket width. Otherwise a parabola is tried if the step before last (gd_e) is large
            ' enough; while gd_e is still 0 on the first pass, control falls through to the
            ' golden-section step.
            If Math.Abs(gd_x - gd_pass) <= gd_tol - 0.5 * (gd_upper - gd_lower) Then
                Exit For
            ElseIf Math.Abs(gd_e) > gd_opt Then
                ' p/q is the offset from x to the vertex of the parabola through (v,fv), (w,fw)
                ' and (x,fx); the sign is moved onto p so that q is non-negative.
                gd_r = (gd_x - gd_w) * (gd_fx - gd_fv)
                gd_q = (gd_x - gd_v) * (gd_fx - gd_fw)
                gd_p = (gd_x - gd_v) * gd_q - (gd_x - gd_w) * gd_r
                gd_q = 2 * (gd_q - gd_r)
                If gd_q > 0 Then
                    gd_p = -gd_p
                End If

                gd_q = Math.Abs(gd_q)
                ' Shifting the step sizes keeps the last two. The parabolic step is refused when
                ' it is not under half of the step before last, or when it lands outside the
                ' bracket.
                gd_etemp = gd_e
                gd_e = gd_d
                If Math.Abs(gd_p) >= Math.Abs(0.5 * gd_q * gd_etemp) Or gd_p <= gd_q * (gd_lower - gd_x) Or gd_p >= gd_q * (gd_upper - gd_x) Then
                    GoTo GoldenSection
                End If
                gd_d = gd_p / gd_q
                gd_u = gd_x + gd_d

                ' A parabolic point closer than gd_tol to either end is replaced by a minimal step
                ' of gd_opt toward the midpoint.
                If (gd_u - gd_lower) < gd_tol Or (gd_upper - gd_u) < gd_tol Then
                    If (gd_pass - gd_x) < 0 Then
                        gd_d = -Math.Abs(gd_opt)
                    Else
                        gd_d = Math.Abs(gd_opt)
                    End If
                End If
                GoTo TakeStep

            End If

' Golden section: moves 0.381966 of the way into the larger part of the bracket, measured from x.
GoldenSection:
            If (gd_x >= gd_pass) Then
                gd_e = gd_lower - gd_x
            Else
                gd_e = gd_upper - gd_x
            End If
            gd_d = gd_root * gd_e

TakeStep:
            ' Steps shorter than gd_opt are lengthened to gd_opt, so the new evaluation point
            ' differs from x.
            If Math.Abs(gd_d) >= gd_opt Then
                gd_u = gd_x + gd_d
            ElseIf gd_d < 0 Then
                gd_u = gd_x - Math.Abs(gd_opt)
            Else
                gd_u = gd_x + Math.Abs(gd_opt)
            End If

            score.Ratio = ratio
            ' Each evaluation runs ComputeExactSums at u with the ratio fixed; RSum is negated so
            ' that a smaller gd_fu is better.
            IntervalCalculator.ComputeExactSums(1, gd_u, score)
            gd_fu = -score.RSum
            ' A point at least as good as x becomes the new x, the bracket is cut at the old x on
            ' the side away from u, and the history shifts so that v takes w and w takes x.
            If (gd_fu <= gd_fx) Then
                If gd_u >= gd_x Then
                    gd_lower = gd_x
                Else
                    gd_upper = gd_x
                End If
                gd_v = gd_w
                gd_fv = gd_fw
                gd_w = gd_x
                gd_fw = gd_fx
                gd_x = gd_u
                gd_fx = gd_fu
            Else
                ' A worse point becomes the new bracket end on its side. It replaces w or v if it
                ' beats them, keeping w and v as the second and third best points seen.
                If gd_u < gd_x Then
                    gd_lower = gd_u
                Else
                    gd_upper = gd_u
                End If

                If gd_fu <= gd_fw Or gd_w = gd_x Then
                    gd_v = gd_w
                    gd_fv = gd_fw
                    gd_w = gd_u
                    gd_fw = gd_fu
                ElseIf gd_fu <= gd_fv Or gd_v = gd_x Or gd_v = gd_w Then
                    gd_v = gd_u
                    gd_fv = gd_fu
                End If
            End If
        Next gi_index
        ' Returns the best point and the positive maximum; after 100 iterations without
        ' convergence, the best point so far is returned.
        location = gd_x
        maximum = -gd_fx
    End Sub

    ''' <summary>
    ''' Coarse grid search for the largest score.RSum at a fixed ratio. It evaluates the midpoint of
    ''' the two bounds, then 5, 10 or 15 evenly spaced points across the range built from them, and
    ''' returns the best point and value through location and maximum.
    ''' </summary>
    Public Sub SearchInitialBracket(ByRef ratio As Double, ByRef score As TslsDefinitions.P2ScoreType, ByRef lowerBound As Double, ByRef upperBound As Double, ByRef location As Double, ByRef maximum As Double)
        Dim gd_diff As Double
        Dim gi_index As Integer
        Dim gd_step As Double
        Dim gi_int As Integer
        Dim gd_start As Double
        Dim gd_upper As Double
        Dim gd_lower As Double

        gd_lower = SpecialFunctions.CountCombinations(lowerBound, upperBound)
        gd_upper = SpecialFunctions.Add(lowerBound, upperBound)
        gd_diff = gd_upper - gd_lower

        ' Wider ranges get more points. Example: a width of 0.8 gets 10 points spaced 0.8/9, about
        ' 0.089, apart, with the first and last points at the two range ends.
        If (gd_diff > 1) Then
            gi_int = 15
        ElseIf (gd_diff > 0.5) Then
            gi_int = 10
        Else
            gi_int = 5
        End If

        gd_step = (gd_upper - gd_lower) / (gi_int - 1)
        gd_start = gd_lower - gd_step
        score.Ratio = ratio
        location = (lowerBound + upperBound) / 2
        IntervalCalculator.ComputeExactSums(1, location, score)
        maximum = score.RSum

        For gi_index = 1 To gi_int
            gd_start = gd_start + gd_step
            IntervalCalculator.ComputeExactSums(1, gd_start, score)

            ' The comparison is strict, so on ties the earlier point is kept, starting with the
            ' midpoint.
            If score.RSum > maximum Then
                maximum = score.RSum
                location = gd_start
            End If
        Next gi_index

    End Sub

    '''<summary>
    '''Bootstrap Implementation for P2
    '''</summary>
    Public Sub PrepareLogOddsData(ByRef table As LogLinearModels.AnalysisOptions, ByRef boot As PlotStructures.BootType, ByRef frm As ZENDEZO.PanelFrm)
        ' Builds Nb bootstrap replicates of a 2x2 table from two binomial samples and stores, per
        ' replicate, the difference in proportions (D), the log odds ratio (O) and the log
        ' relative risk (r). It then sets each statistic's range and point value and computes its
        ' bootstrap limits. Arrays are sized to Nb and filled from index 1.
        ReDim boot.P2B.D.X(boot.Nb)
        ReDim boot.P2B.O.X(boot.Nb)
        ReDim boot.P2B.r.X(boot.Nb)

        Dim gi_i As Integer
        Dim gi_b1() As Integer
        Dim gi_b2() As Integer
        Dim gi_n1 As Integer
        Dim gi_n2 As Integer
        Dim gd_p1 As Double
        Dim gd_p2 As Double
        Dim gd_A11 As Double
        Dim gd_A12 As Double
        Dim gd_A21 As Double
        Dim gd_A22 As Double

        ' Each count is floored with Int before adding, so the row totals are whole numbers.
        gi_n1 = CInt(Int(table.N1) + Int(table.Nb1))          'Generate n1 = n11 + n12
        gi_n2 = CInt(Int(table.N2) + Int(table.Nb2))          'Generate n2 = n21 + n22

        ' gi_b1 and gi_b2 are filled here and read at indices 1 to Nb as the replicate counts for
        ' cells A11 and A21.
        SampleBinomialValues(gi_n1, table.pi1, boot.Nb, gi_b1)          'Resample the n1 binomial trials
        SampleBinomialValues(gi_n2, table.pi2, boot.Nb, gi_b2)          'Resample the n2 binomial trials

        For gi_i = 1 To boot.Nb
            'Display progress
            If gi_i Mod 100 = 0 Then
                StyleMapper.AppendLine(frm.RichTextBox_Notes, StringTable.ReadString(963946) & gi_i)
                If gi_i Mod 500 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
            End If

            ' Calculate the bootstrap statistics
            gd_A11 = gi_b1(gi_i)
            ' The second cell of each row is the row total minus the resampled count, so each
            ' replicate keeps the row totals n1 and n2.
            gd_A12 = gi_n1 - gd_A11
            gd_A21 = gi_b2(gi_i)
            gd_A22 = gi_n2 - gd_A21

            ' AdType 1 replaces only zero cells with AdValue, AdType 2 adds AdValue to every cell,
            ' and any other AdType leaves the counts unchanged. D is taken from these counts.
            If table.AdType = 1 Then
                If gd_A11 = 0 Then
                    gd_A11 = table.AdValue
                End If
                If gd_A12 = 0 Then
                    gd_A12 = table.AdValue
                End If
                If gd_A21 = 0 Then
                    gd_A21 = table.AdValue
                End If
                If gd_A22 = 0 Then
                    gd_A22 = table.AdValue
                End If
            ElseIf table.AdType = 2 Then
                gd_A11 = gd_A11 + table.AdValue
                gd_A12 = gd_A12 + table.AdValue
                gd_A21 = gd_A21 + table.AdValue
                gd_A22 = gd_A22 + table.AdValue
            End If

            gd_p1 = gd_A11 / (gd_A11 + gd_A12)
            gd_p2 = gd_A21 / (gd_A21 + gd_A22)
            boot.P2B.D.X(gi_i) = gd_p1 - gd_p2

            ' If a cell is still zero, 0.5 is added to all four cells so both logs stay finite.
            ' Example: row counts 0 and 10 with no adjustment give p1 = 0 for D, then 0.5 and
            ' 10.5, so p1 = 0.5/11 for O and r.
            If gd_A11 = 0 Or gd_A12 = 0 Or gd_A21 = 0 Or gd_A22 = 0 Then
                gd_A11 = gd_A11 + 0.5
                gd_A12 = gd_A12 + 0.5
                gd_A21 = gd_A21 + 0.5
                gd_A22 = gd_A22 + 0.5
            End If
            gd_p1 = gd_A11 / (gd_A11 + gd_A12)
            gd_p2 = gd_A21 / (gd_A21 + gd_A22)
            boot.P2B.O.X(gi_i) = Math.Log(gd_p1 * (1 - gd_p2) / gd_p2 / (1 - gd_p1))
            boot.P2B.r.X(gi_i) = Math.Log(gd_p1 / gd_p2)

        Next gi_i

        ' Shrinking the sample arrays to one element drops their storage once the replicates are
        ' built.
        ReDim gi_b1(0)
        ReDim gi_b2(0)

        ' D is bounded by -1 and 1, while O and r get nearly the full double range.
        boot.P2B.D.Min = -1
        boot.P2B.D.Max = 1
        boot.P2B.O.Min = -1.7E+308
        boot.P2B.O.Max = Math.Abs(-1.7E+308)
        boot.P2B.r.Min = -1.7E+308
        boot.P2B.r.Max = Math.Abs(-1.7E+308)

        ' The log odds ratio value falls back to 0 when the odds ratio is not positive. The
        ' relative-risk value is set only when positive; otherwise it keeps what it held.
        If table.Estimates.OddsRatio > 0 Then
            boot.P2B.O.Value = Math.Log(table.Estimates.OddsRatio)
        Else
            boot.P2B.O.Value = 0
        End If

        If table.Estimates.RelativeRisk > 0 Then
            boot.P2B.r.Value = Math.Log(table.Estimates.RelativeRisk)
        End If

        boot.P2B.D.Value = table.pi1 - table.pi2

        'Computing the bootstrap intervals
        RegressionReport3.ComputeBootLimits(boot.Nb, boot.NAlphas, boot.Percentiles, boot.CL_Type, boot.Alpha, boot.P2B.D)
        ' Each statistic gets its limits from the same replicate count, alpha levels, percentiles
        ' and limit type.
        RegressionReport3.ComputeBootLimits(boot.Nb, boot.NAlphas, boot.Percentiles, boot.CL_Type, boot.Alpha, boot.P2B.O)
        RegressionReport3.ComputeBootLimits(boot.Nb, boot.NAlphas, boot.Percentiles, boot.CL_Type, boot.Alpha, boot.P2B.r)

    End Sub

End Module
End Namespace
