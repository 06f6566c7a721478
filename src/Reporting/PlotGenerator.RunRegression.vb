' Fits bounded parameters with a damped Gauss–Newton (Levenberg–Marquardt style) search. Each
' outer pass builds a gradient and a packed lower-triangular normal matrix from finite-difference
' derivatives of every observation. The inner loop then damps the diagonal, solves by Cholesky,
' clips the step to the bounds and tests it against TotalMax from ComputeStatistics. ParseCodes
' and EvaluateObservation are rerun after every parameter change. ParamStatus marks each parameter
' as excluded (0), free (1), held at its lower bound (-2) or held at its upper bound (-1).
Namespace Reporting
Partial Friend NotInheritable Class PlotGenerator


    Private Sub RunRegression()

        StepDivisor = 10
        ' The packed triangle holds n(n+1)/2 entries, so for ParamLimit 4 the size is 10. All
        ' arrays are used from index 1, and index 0 is left unused.
        ParameterCount = 0.5 * ParamLimit * (ParamLimit + 1)

        ReDim HessianPacked(ParameterCount)
        ReDim HessianCopy(ParameterCount)
        ReDim Direction(ParamLimit)
        ReDim Gradient(ParamLimit)
        ReDim StepScale(ParamLimit)

        ComputeStatistics()

        ' With fewer observations than parameters the normal matrix cannot be full rank, so the
        ' routine stops with a message before any iteration.
        If ObservationCount < ParamLimit Then
            ResultMessage = GlobalSettings.UpdateMessages(588)
            Exit Sub
        End If

nextiterevols:
        ' This is reached on entry and after every accepted step. Each pass scales Damping by
        ' Decay/Factor, so damping relaxes as long as steps keep succeeding.
        Damping = Decay * Damping / Factor

        ChartHelpers.PollForCancel()

        ' Keeps the objective from before this pass so the step tested further down can be
        ' accepted only if TotalMax drops below it.
        PriorValue = TotalMax
        WriteEigenSummary()

        ' The gradient and the matrix are sums over all observations, so they must start from zero
        ' on every pass.
        ReDim Gradient(ParamLimit)
        ReDim HessianPacked(ParameterCount)
        ParseCodes()

        FirstPassFlag = 0

        For ObsIndex = 1 To NumObservations
            If (ObsIndex Mod 1000) = 0 Then
                ChartHelpers.PollForCancel()

                With PanelForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & ObsIndex)
                End With

            End If
            EvaluateObservation()
        Next


        ' Perturbation h = StepDivisor·√Epsilon·(|p| + StepDivisor·√Epsilon) scales with the
        ' parameter, yet stays nonzero when the parameter is 0.
        _varianceValue = StepDivisor * Math.Sqrt(Epsilon)

        For ObsIndex = 1 To NumObservations
            If (ObsIndex Mod 1000) = 0 Then
                ChartHelpers.PollForCancel()
                With PanelForm
                    StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(570508) & ObsIndex)
                End With

            End If

            CurrentValue = ObservedValues(ObsIndex)

            For InnerIndex = 1 To ParamLimit

                If ParamStatus(InnerIndex) <> 0.0# Then
                    TempCoefficient = ParamValues(InnerIndex)
                    _sumValue = _varianceValue * (Math.Abs(TempCoefficient) + _varianceValue)

                    ParamValues(InnerIndex) = ParamValues(InnerIndex) + _sumValue
                    ParseCodes()
                    EvaluateObservation()
                    ' A value of -1.7E+308 or a magnitude equal to _maxValue marks a failed
                    ' evaluation. Its derivative is set to 0 so that it adds nothing to the sums.
                    If (ObservedValues(ObsIndex) <> -1.7E+308) And (Math.Abs(CurrentValue) <> _maxValue) Then
                        StepScale(InnerIndex) = (CurrentValue - PreviousPoint) / _sumValue
                    Else
                        StepScale(InnerIndex) = 0.0
                    End If

                    ' The parameter is restored before the next one is perturbed, so each
                    ' derivative is taken with only one parameter changed.
                    ParamValues(InnerIndex) = TempCoefficient
                End If
            Next

            PreviousPoint = CurrentValue
            ObservedValues(ObsIndex) = CurrentValue
            ' Observations at _maxValue are left out of both the gradient and the normal matrix.
            If (Math.Abs(ObservedValues(ObsIndex)) <> _maxValue) Then

                For ElementIndex = 1 To ParamLimit
                    Gradient(ElementIndex) = Gradient(ElementIndex) - StepScale(ElementIndex) * PreviousPoint
                    ' Row offset for packed storage: for ElementIndex 3 the offset is 3, so that
                    ' row fills entries 4, 5 and 6, with the diagonal at 6.
                    TriangularIndex = 0.5 * ElementIndex * (ElementIndex - 1)


                    For RowIndex = 1 To ElementIndex

                        HessianPacked(TriangularIndex + RowIndex) = HessianPacked(TriangularIndex + RowIndex) + StepScale(ElementIndex) * StepScale(RowIndex)

                    Next

                Next

            End If

        Next

        ChartHelpers.PollForCancel()

        IterationNo = IterationNo + 1

        With PanelForm
            StyleMapper.AppendLine(.RichTextBox_Notes, GlobalSettings.UpdateMessages(589) & StringTable.ReadString(50523) & IterationNo)
        End With

        ChartHelpers.PollForCancel()
        ' The undamped matrix is kept so each retry can reapply a new damping to the original
        ' values instead of compounding it.
        For ElementIndex = 1 To ParameterCount
            HessianCopy(ElementIndex) = HessianPacked(ElementIndex)
        Next

        For ElementIndex = 1 To ParamLimit
            PreviousParams(ElementIndex) = ParamValues(ElementIndex)
        Next

        For ElementIndex = 1 To ParamLimit
            If ParamStatus(ElementIndex) < 0.0 Then


                ' A held parameter is released only if the step would move it away from its bound.
                ' At the lower bound (-2) the factor is -0.5, so g < 0 is needed, giving Direction
                ' = -g > 0. At the upper bound the sign is reversed. Otherwise its gradient is
                ' zeroed.
                If (ParamStatus(ElementIndex) + 1.5) * Gradient(ElementIndex) > 0.0 Then
                    ParamStatus(ElementIndex) = 1.0

                    If VerboseFlag = 1 Then
                        AutoReportModule.WriteRow3(StringTable.ReadString(954924) & ParamNames(ElementIndex), 0, ReportCursor, False, False, "", StringTable.ReadString(50523), 0)

                    End If
                Else
                    Gradient(ElementIndex) = 0.0
                End If
            End If

        Next

beginalgomod:

        ChartHelpers.PollForCancel()
        For ElementIndex = 1 To ParamLimit
            ' The diagonal of row i sits at i(i+1)/2, so element 3 maps to 6. Only the diagonal is
            ' damped; the rest of the row is copied unchanged.
            TriangularIndex = 0.5 * ElementIndex * (ElementIndex + 1)

            HessianPacked(TriangularIndex) = HessianCopy(TriangularIndex) * (1.0 + Damping) + Offset * Damping
            Direction(ElementIndex) = -Gradient(ElementIndex)

            If ElementIndex > 1 Then

                PreviousIndex = ElementIndex - 1
                For CharIndex = 1 To PreviousIndex
                    HessianPacked(TriangularIndex - CharIndex) = HessianCopy(TriangularIndex - CharIndex)
                Next

            End If

        Next

        StatusCode = 0
        FitRoutines.CholeskyDecompose(ParamLimit, StatusCode, Tolerance, ParamStatus, HessianPacked)

        ChartHelpers.PollForCancel()

        ' When the factorization fails, the routine jumps to raise Damping and rebuild the matrix,
        ' with no step taken.
        If StatusCode <> 0 Then

            If VerboseFlag = 1 Then
                AutoReportModule.WriteRow3(Captions(48), 0, ReportCursor, False, False, "", StringTable.ReadString(50523), 0)

            End If
            GoTo nextdamping
        Else
            FitRoutines.SolveCholesky(ParamLimit, ParameterCount, Tolerance, ParamStatus, HessianPacked, Direction)
        End If

        ChartHelpers.PollForCancel()
        TotalWeight = 0.0

        For ElementIndex = 1 To ParamLimit

            ' Only free parameters move, and TotalWeight = g·d must be non-positive for the step
            ' to count as a descent direction.
            If ParamStatus(ElementIndex) <> 1.0 Then
                Direction(ElementIndex) = 0.0
            End If

            TotalWeight = TotalWeight + (Gradient(ElementIndex) * Direction(ElementIndex))
        Next

        ' If the direction is not downhill, it falls through to nextdamping and retries with more
        ' damping.
        If TotalWeight <= 0.0 Then


            InitialStep = 1.0
            BestCandidate = InitialStep

            ' The step starts at 1 and shrinks to the largest fraction that keeps every moving
            ' parameter inside its bounds. For example, with previous 2, lower bound 0 and
            ' direction -4, the candidate is 0.5.
            For ElementIndex = 1 To ParamLimit

                If Direction(ElementIndex) < 0.0 Then
                    Candidate = (LowerBounds(ElementIndex) - PreviousParams(ElementIndex)) / Direction(ElementIndex)
                ElseIf Direction(ElementIndex) > 0.0 Then
                    Candidate = (UpperParams(ElementIndex) - PreviousParams(ElementIndex)) / Direction(ElementIndex)
                End If

                If Direction(ElementIndex) <> 0.0 AndAlso BestCandidate >= Candidate Then
                    BestCandidate = Candidate
                End If
            Next

            If BestCandidate < InitialStep Then
                If VerboseFlag = 1 Then
                    AutoReportModule.WriteRow3(StringTable.ReadString(954961) & CStr(CSng(BestCandidate)) & StringTable.ReadString(955002), 0, ReportCursor, False, False, "", StringTable.ReadString(50523), 0)

                End If
            End If
            HitCount = 0
            For ElementIndex = 1 To ParamLimit
                If ParamStatus(ElementIndex) <> 0.0 Then

                    ParamValues(ElementIndex) = PreviousParams(ElementIndex) + BestCandidate * Direction(ElementIndex)
                    ' StepDivisor is added before the single-precision comparison, so tiny changes
                    ' count as no change even near zero. Each parameter left unmoved is reset
                    ' exactly and counted.
                    If CSng(ParamValues(ElementIndex)) + StepDivisor = CSng(PreviousParams(ElementIndex)) + StepDivisor Then
                        ParamValues(ElementIndex) = PreviousParams(ElementIndex)
                        HitCount = HitCount + 1
                    End If

                End If
            Next

            ' When the unmoved count reaches ParamLimit less AdjustCount, the fit is treated as
            ' converged. IterationNo is stepped back because this pass produced no change.
            If HitCount = ParamLimit - AdjustCount Then

                If VerboseFlag = 1 Then
                    AutoReportModule.AddBottomInfo1Parts(Captions(22), 0, ReportCursor, 0)
                End If

                IterationNo = IterationNo - 1
                Exit Sub

            Else
                ' Past MaxPasses, the parameters revert to their values from the start of the pass
                ' before exiting.
                If IterationNo > MaxPasses Then
                    For ElementIndex = 1 To ParamLimit
                        ParamValues(ElementIndex) = PreviousParams(ElementIndex)
                    Next
                    IterationNo = IterationNo - 1

                    If VerboseFlag = 1 Then
                        AutoReportModule.AddBottomInfo1Parts(Captions(23), 0, ReportCursor, 0)
                    End If

                    Exit Sub

                Else

                    ComputeStatistics()
                    If StatusCode <> 0 Then
                        ResultMessage = GlobalSettings.UpdateMessages(590)
                        Exit Sub
                    End If
                    ' An improved step is accepted. Parameters that landed within a relative
                    ' Epsilon of a bound are marked as held there, and a new outer pass begins.
                    If TotalMax < PriorValue Then

                        For ElementIndex = 1 To ParamLimit
                            If ParamStatus(ElementIndex) > 0.0 Then
                                If (ParamValues(ElementIndex) - LowerBounds(ElementIndex)) <= Epsilon * (Math.Abs(LowerBounds(ElementIndex)) + Epsilon) Then
                                    If VerboseFlag = 1 Then
                                        AutoReportModule.WriteRow3(Captions(24) & StringTable.ReadString(50523) & ParamNames(ElementIndex), 0, ReportCursor, False, False, "", StringTable.ReadString(50523), 0)

                                    End If

                                    ParamStatus(ElementIndex) = -2.0
                                End If
                                If UpperParams(ElementIndex) - ParamValues(ElementIndex) <= Epsilon * (Math.Abs(UpperParams(ElementIndex)) + Epsilon) Then
                                    If VerboseFlag = 1 Then
                                        AutoReportModule.WriteRow3(Captions(25) & StringTable.ReadString(50523) & ParamNames(ElementIndex), 0, ReportCursor, False, False, "", StringTable.ReadString(50523), 0)

                                    End If

                                    ParamStatus(ElementIndex) = -1.0
                                End If
                            End If

                        Next

                        GoTo nextiterevols
                    End If
                End If

            End If

        End If

nextdamping:
        ' Reached when factorization fails, the direction is not downhill, or the objective does
        ' not improve. Damping grows by Factor, with Epsilon as a floor if it is not positive, and
        ' the inner loop reruns from PreviousParams.
        Damping = Damping * Factor
        If Damping <= 0 Then
            Damping = Epsilon
        End If
        GoTo beginalgomod

    End Sub

End Class
End Namespace
