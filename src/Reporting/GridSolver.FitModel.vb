' Minimizes the value ComputeTotal leaves in Double13 over the Capacity values in DoubleArray12 by
' a coordinate pattern search, then scores rows and stores the outputs. ParseLabelCodes turns
' strings in Codes into per-coordinate integer flags, which FitModel copies into IntArray16 so
' ComputeResiduals2 knows which coordinates to hold fixed. FitModel runs the rounds:
' ComputeResiduals2 and RestoreValue probe each coordinate by the step in Double16, and
' RegisterFailure evaluates and counts. These routines pass state through class fields
' (FirstDigit, Double25, Double11, Int16), so they depend on this nested call order.
Namespace Reporting
    Partial Friend NotInheritable Class GridSolver

        ''' <summary>
        ''' Fills one slot per pair of the 6-by-6 upper triangle, 21 in all, numbered row by row;
        ''' _cellCounter advances even past Capacity, so those slots stay 0.
        ''' </summary>
        Private Sub ParseLabelCodes()
            _cellCounter = 0
            ReDim IntArray9(21)

            For Int54 = 1 To 6
                For ColumnCursor = Int54 To 6
                    _cellCounter = _cellCounter + 1
                    If Int54 <= Capacity And ColumnCursor <= Capacity Then
                        CharOne = Chr(48 + Int54)
                        CharThree = Chr(48 + ColumnCursor)
                        If Int54 = ColumnCursor Then
                            ' Find row with this pattern
                            For Int103 = 1 To Dimension
                                ' Only codes whose IntArray8 entry is 0 are considered, and the
                                ' first match wins.
                                If IntArray8(Int103) = 0 Then
                                    If ( _
                                        Mid(Codes(Int103), 1, 1) = CharOne And _
                                        Mid(Codes(Int103), 3, 1) = StringTable.ReadString(5922)) Then
                                        IntArray9(_cellCounter) = Val(Mid(Codes(Int103), 2, 1))
                                        Exit For
                                    End If
                                End If
                            Next
                        Else
                            For Int103 = 1 To Dimension
                                If IntArray8(Int103) = 0 Then
                                    If ( _
                                        Mid(Codes(Int103), 1, 1) = CharOne And _
                                        Mid(Codes(Int103), 3, 1) = CharThree) Then
                                        ' The second and fourth characters are digits for row and
                                        ' column; each raises the slot IntArray10 gives for its
                                        ' index, keeping the largest seen.
                                        Int70 = Val(Mid(Codes(Int103), 2, 1))
                                        Int68 = Val(Mid(Codes(Int103), 4, 1))
                                        If IntArray9(IntArray10(Int54)) < Int70 Then IntArray9(IntArray10(Int54)) = Int70
                                        If IntArray9(IntArray10(ColumnCursor)) < Int68 Then IntArray9(IntArray10(ColumnCursor)) = Int68
                                        ' The two digits, each 1 to 3, map to one of nine codes,
                                        ' e.g. 2 and 3 give 23, which maps to 7; any other pair
                                        ' gives 0 and leaves the slot unchanged.
                                        Int71 = 10 * Int70 + Int68
                                        Select Case Int71
                                            Case 11
                                                Int20 = 1
                                            Case 12
                                                Int20 = 2
                                            Case 21
                                                Int20 = 3
                                            Case 22
                                                Int20 = 4
                                            Case 13
                                                Int20 = 5
                                            Case 31
                                                Int20 = 6
                                            Case 23
                                                Int20 = 7
                                            Case 32
                                                Int20 = 8
                                            Case 33
                                                Int20 = 9
                                            Case Else
                                                Int20 = 0
                                        End Select
                                        If Int20 > 0 Then
                                            ' Appends the code as a decimal digit, e.g. a slot
                                            ' holding 4 becomes 47 when code 7 is added.
                                            IntArray9(_cellCounter) = IntArray9(_cellCounter) * 10 + Int20
                                        End If
                                        ' exit this loop
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If
                Next
            Next

            ChartHelpers.PollForCancel()
        End Sub

        Private Sub FitModel()

            ' When Int100 is 2 nothing is fitted or recomputed.
            If Int100 = 2 Then Exit Sub

            ParseLabelCodes()

            ReDim IntArray16(0 To Capacity)
            For Int103 = 1 To Capacity
                IntArray16(Int103) = IntArray9(IntArray10(Int103))
            Next

            ReDim DoubleArray12(Capacity)
            ReDim DoubleArray17(Capacity)
            ' Double18 is _weights(0) plus the weighted values stored after the first Capacity
            ' entries of DoubleArray11.
            Double18 = _weights(0)
            If _extraCount > 0 Then
                For Int103 = 1 To _extraCount
                    Double18 = Double18 + DoubleArray11(Capacity + Int103) * _weights(Int103)
                Next
            End If

            ' DoubleArray12 is the current point and DoubleArray17 the base point; both start from
            ' DoubleArray11.
            For Int103 = 1 To Capacity
                DoubleArray12(Int103) = DoubleArray11(Int103)
            Next
            ' Double17 counts evaluations, Double16 is the probe step, Double15 shrinks it tenfold
            ' on a stalled round, and Double14 is the offset for the negligible-step test.
            Double17 = 0.0
            Double16 = 1.0
            Double15 = 0.1 ' contraction parameter
            Double14 = 10
            For FirstDigit = 1 To Capacity
                DoubleArray17(FirstDigit) = DoubleArray12(FirstDigit)
            Next

            RegisterFailure()
            ChartHelpers.PollForCancel()

            ' Double12 is the best value at the last base point and Double11 the best found so
            ' far; both start from the initial evaluation.
            Double12 = Double13
            Double11 = Double13
            Int19 = 0
            Int18 = 0

            ' Loop until convergence criterion is met
            Do

                ComputeResiduals2()
                ChartHelpers.PollForCancel()

                ' A round fails if every coordinate was fixed or negligible (Int16 reaches 2 per
                ' coordinate) or nothing beat Double12.
                If Int16 = (Capacity + Capacity) Or Double11 >= Double12 Then
                    '  no improvement after 2*N trials, or cannot find solution
                    Int17 = 0

                    For FirstDigit = 1 To Capacity
                        ' If the current point differs from the base, the last pattern move
                        ' overshot, so the search returns to the base; only a failure at the base
                        ' shrinks the step.
                        If DoubleArray12(FirstDigit) <> DoubleArray17(FirstDigit) Then
                            Int17 = 1
                            Exit For
                        End If
                    Next
                    If Int17 = 1 Then
                        For FirstDigit = 1 To Capacity
                            DoubleArray12(FirstDigit) = DoubleArray17(FirstDigit)
                        Next
                    Else
                        Double16 = Double16 * Double15
                        ' Stops when a round fails with every coordinate fixed or negligible,
                        ' after one last shrink.
                        If Int16 >= (Capacity + Capacity) Then Int19 = 1
                    End If
                Else
                    Double12 = Double11
                    For FirstDigit = 1 To Capacity
                        ' Pattern move, e.g. base 1.0 and current 1.5 give a new point 2.0, with
                        ' 1.5 as the new base.
                        Double25 = DoubleArray12(FirstDigit) + DoubleArray12(FirstDigit) - DoubleArray17(FirstDigit)
                        DoubleArray17(FirstDigit) = DoubleArray12(FirstDigit)
                        DoubleArray12(FirstDigit) = Double25
                    Next
                End If
                Int18 = Int18 + 1
                If Int18 = 5 Then Int18 = 0

            Loop Until Int19 = 1 Or Double17 > Double75

            ' The loop ends on the stop flag or once evaluations exceed Double75; ComputeTotal
            ' then runs at the final point.
            ComputeTotal()
        End Sub

        Private Sub ComputeResiduals2()

            Int16 = 0
            For FirstDigit = 1 To Capacity
                ' And binds tighter than Or, so a coordinate is fixed when its flag is 0, or 1
                ' with Int99, or above 2 with Int98; it adds 2 to Int16, like a coordinate
                ' negligible both ways.
                If IntArray16(FirstDigit) = 0 Or IntArray16(FirstDigit) = 1 And Int99 Or IntArray16(FirstDigit) > 2 And Int98 Then
                    Int16 = Int16 + 2
                Else
                    Double25 = DoubleArray12(FirstDigit)
                    DoubleArray12(FirstDigit) = Double25 + Double16
                    ' Adding Double14 compares the sums at a larger magnitude, so a step lost to
                    ' rounding counts as no change, e.g. from 0, a step of 1E-16 leaves both sums
                    ' at 10.
                    If DoubleArray12(FirstDigit) + Double14 = Double25 + Double14 Then
                        ' no change in function test for step which is too small
                        Int16 = Int16 + 1
                        RestoreValue()
                    Else
                        RegisterFailure()
                        ' The comparison relies on RegisterFailure having refreshed Double13
                        ' through ComputeTotal.
                        If Double13 < Double11 Then
                            Double11 = Double13
                        Else
                            RestoreValue()
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Relies on FirstDigit and Double25 set by ComputeResiduals2 for the coordinate being
        ''' probed.
        ''' </summary>
        Private Sub RestoreValue()
            DoubleArray12(FirstDigit) = Double25 - Double16
            If DoubleArray12(FirstDigit) + Double14 = Double25 + Double14 Then
                ' no change in function test for step which is too small.
                Int16 = Int16 + 1
                DoubleArray12(FirstDigit) = Double25
            Else
                RegisterFailure()
                If Double13 < Double11 Then
                    Double11 = Double13
                Else
                    ' neither contraction nor expansion is better
                    DoubleArray12(FirstDigit) = Double25
                End If
            End If
        End Sub

        ''' <summary>
        ''' Counts each evaluation made through here; FitModel compares the count with Double75.
        ''' </summary>
        Private Sub RegisterFailure()
            ComputeTotal()
            Double17 = Double17 + 1
        End Sub

        Private Sub ShowResults()
            Dim i As Integer


            Me.BuildPanelCodes()
            ' Results are produced only when BuildPanelCodes leaves _errorMessage empty.
            If _errorMessage = "" Then
                StyleMapper.AppendLine(_panel.RichTextBox_Notes, _messages(20))
                ReDim DoubleArray9(Int66)
                ReDim DoubleArray8(Int66)
                For Int75 = 1 To Int66
                    If Int75 Mod 1000 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1366141) & Int75)
                    End If
                    Int34 = IntArray5(Int75)
                    ProcDataHelpers.LoadRowValuesOrBlank(Int34, Int85, _variables, ObjectArray2, Int33)
                    Call LoadValues()
                    Call ApplyFactors()
                    ' The prediction is _weights(0) plus DoubleArray25(k) times _weights(k) over
                    ' all Dimension terms for the row just loaded.
                    Double10 = _weights(0)
                    For Int103 = 1 To Dimension
                        Double10 = Double10 + DoubleArray25(Int103) * _weights(Int103)
                    Next
                    DoubleArray8(Int75) = Double10
                    ' -1.7E+308 marks a missing observation and is kept as the residual;
                    ' otherwise, e.g. observed 5.0 and prediction 3.2 give 1.8.
                    If DoubleArray7(Int75) <> -1.7E+308 Then
                        DoubleArray9(Int75) = DoubleArray7(Int75) - Double10
                    Else
                        DoubleArray9(Int75) = -1.7E+308
                    End If

                    ' Active item 1 receives the prediction, 2 the residual and 3 the term values;
                    ' other item numbers are not written.
                    For i = 1 To GlobalSettings.CurrentProcDataStorage.NumItemsAvailable

                        If GlobalSettings.CurrentProcDataStorage.ItemIsActive(i) = True Then
                            Select Case i
                                Case 1
                                    ProcDataHelpers.StoreDouble(Double10, Int34, i, 0)
                                Case 2
                                    ProcDataHelpers.StoreDouble(DoubleArray9(Int75), Int34, i, 0)
                                Case 3
                                    ' FirstDigit is reused as a counter, so term values that pass
                                    ' the IntArray8 and code tests are written at consecutive
                                    ' offsets from 0.
                                    FirstDigit = 0
                                    For Int103 = 1 To Dimension
                                        If IntArray8(Int103) > -1 And Left(Codes(Int103), 1) <> StringTable.ReadString(306732) And Right(Codes(Int103), 3) <> StringTable.ReadString(6104) Then
                                            FirstDigit = FirstDigit + 1
                                            ProcDataHelpers.StoreDouble(DoubleArray25(Int103), Int34, i, FirstDigit - 1)
                                        End If
                                    Next
                            End Select
                        End If
                    Next
                Next

                ChartHelpers.PollForCancel()
            End If

        End Sub

    End Class
End Namespace
