' Refines a point configuration held in Errors by repeated trial steps. ComputeNorms fits Offsets
' to XValues with BuildClusterTree and reduces the misfit to the ratio Momentum/Pitch.
' ApplyGradientUpdate reads Momentum, Pitch and Offsets as ComputeNorms left them and builds a
' step direction in Pixels. RunOptimization keeps the starting coordinates in Jitter, tries Jitter
' - Skew*Pixels/Zoom, and rescales Skew by halving or doubling while the ratio improves;
' RestoreMatrix puts Jitter back when an iteration limit is reached.
Namespace Reporting
    Partial Friend NotInheritable Class CorrelationAnalyzer

        ''' <summary>
        ''' Replaces Offsets with a fit of XValues, taken in index order, whose block means rise
        ''' strictly from block to block. Each block stores its length at both ends in Groups, its
        ''' sum at its first slot in Offsets and, when longer than one, its count at its last slot,
        ''' so neighbours are reached directly. Example: XValues 3,1,2 as single-slot runs merge
        ''' into one block of sum 6 and count 3, giving 2,2,2.
        ''' </summary>
        Private Sub BuildClusterTree()

            Shape = 1 'for i=1 to nrows by steps of the current step

            Do
                ' Markers gives the length of the run starting at Shape, and each run starts as
                ' one block; a single-slot block has an implied count of 1.
                _pairIndex = Markers(Shape)
                Stage = Shape + _pairIndex - 1
                Groups(Shape) = _pairIndex
                Groups(Stage) = _pairIndex
                Roll = 0
                For _iIndex = Shape To Stage
                    Roll += XValues(_iIndex)
                Next _iIndex

                Offsets(Shape) = Roll
                If _pairIndex <> 1 Then Offsets(Stage) = Stage - Shape + 1
                Shape = Shape + _pairIndex

            Loop While Shape - Style < 1


            Shape = 1 'for i=1 to nrows 

' Flags 2 tests the block against the next one and 3 against the previous one. Series counts
' consecutive tests without a merge, and a block is left only after two in a row.
Start:      Flags = 2
            Series = 0
MergeStep:
            _pairIndex = Groups(Shape)
            Stage = Shape + _pairIndex - 1
            If _pairIndex > 1 Then
                Scalar = Offsets(Stage)
            Else
                Scalar = 1
            End If
            Correlation = Offsets(Shape) / Scalar
            'if sector found, try to enlarge it
            If Flags = 2 Then
                ' The last block has no successor, so the forward test passes.
                If Stage = Style Then
                    Series += 1
                Else
                    'section groing down, try to merge with the next one
                    Sample = Stage + 1
                    Visible = Groups(Sample)
                    Batch = Sample + Visible - 1
                    If Visible > 1 Then
                        Upper = Offsets(Batch)
                    Else
                        Upper = 1
                    End If
                    Slope = Offsets(Sample) / Upper
                    ' Equal means also merge, which keeps the final block means strictly rising.
                    If Correlation < Slope Then
                        Series += 1
                    Else
                        Enabled = _pairIndex + Visible
                        Groups(Shape) = Enabled
                        Groups(Batch) = Enabled
                        Offsets(Shape) += Offsets(Sample)
                        Offsets(Batch) = Scalar + Upper
                        Series = 0
                    End If
                End If
            Else
                If Shape <> 1 Then
                    'case the start of the sector is not the first one
                    Slot = Shape - 1
                    MinorTicks = Groups(Slot)
                    Rank = Slot - MinorTicks + 1
                    If MinorTicks > 1 Then
                        Lower = Offsets(Slot)
                    Else
                        Lower = 1
                    End If
                    Tolerance = Offsets(Rank) / Lower
                    ' Merge when the previous mean is not below this one, then continue from the
                    ' merged block's start Rank.
                    If Tolerance >= Correlation Then
                        Enabled = _pairIndex + MinorTicks
                        Groups(Rank) = Enabled
                        Groups(Stage) = Enabled
                        Offsets(Rank) += Offsets(Shape)
                        Offsets(Stage) = Scalar + Lower
                        Series = 0
                        Shape = Rank
                        ' After the increment below Series is 0, so the merged block must pass two
                        ' fresh tests.
                        Series -= 1
                    End If
                End If
                Series += 1
            End If

            Flags = 3 - Flags
            If Series <= 1 Then GoTo MergeStep
            If Stage = Style Then GoTo nextstep
            Shape = Stage + 1

            '  go find the begining of the next sector
            GoTo Start

nextstep:
            ' Writes each block's mean into all its slots; single-slot blocks keep their raw
            ' value.
            Shape = 1
            ChartHelpers.PollForCancel()
            Do
                _pairIndex = Groups(Shape)
                Stage = Shape + _pairIndex - 1
                If _pairIndex = 1 Then
                    Offsets(Shape) = XValues(Shape)
                Else
                    Roll = Offsets(Shape) / Offsets(Stage)
                    For _iIndex = Shape To Stage
                        Offsets(_iIndex) = Roll
                    Next _iIndex
                End If
                Shape = Stage + 1
            Loop While Shape - Style < 1
        End Sub

        ''' <summary>
        ''' For each pair Mode, Opacity is the derivative of Momentum/Pitch with respect to
        ''' XValues(Mode), holding Offsets fixed, divided by XValues(Mode); it is added to and
        ''' subtracted from the two columns the pair joins.
        ''' </summary>
        Private Sub ApplyGradientUpdate()

            Pixels = New Double(Generation, _rowCount) {}
            Roll = Pitch * Pitch
            Floor = 1 / (Momentum * Pitch)
            Friction = Momentum / (Roll * Pitch)
            For Mode = 1 To Style
                ' Zero values are skipped because Opacity divides by them.
                If XValues(Mode) <> 0.0 Then

                    Opacity = Friction * XValues(Mode) - Floor * (XValues(Mode) - Offsets(Mode))
                    Opacity = -Opacity / XValues(Mode)
                    ' Pivots picks the entry of Colors and Steps that gives the pair's two
                    ' columns.
                    _iIndex = Colors(Pivots(Mode))
                    _jIndex = Steps(Pivots(Mode))

                    For _pairIndex = 1 To Generation
                        Roll = Opacity * (Errors(_pairIndex, _iIndex) - Errors(_pairIndex, _jIndex))
                        Pixels(_pairIndex, _iIndex) += Roll
                        Pixels(_pairIndex, _jIndex) -= Roll
                    Next _pairIndex
                End If
            Next Mode

        End Sub

        ''' <summary>
        ''' Tries steps along Pixels from the saved configuration Jitter, first halving Skew, then
        ''' moving it by the factor OffsetX while the ratio keeps dropping.
        ''' </summary>
        Private Sub RunOptimization()

            Skew = 1
            ' With a positive Inset, this start makes the first test fail, so at least one halving
            ' happens.
            Hue = 2 * Inset
            Pass = 1
            For _iIndex = 1 To Generation
                For _jIndex = 1 To _rowCount
                    Jitter(_iIndex, _jIndex) = Errors(_iIndex, _jIndex)
                Next _jIndex
            Next _iIndex

StepLoop: 'continue above
            For _iIndex = 1 To Generation
                For _jIndex = 1 To _rowCount
                    Errors(_iIndex, _jIndex) = Jitter(_iIndex, _jIndex) - Skew * Pixels(_iIndex, _jIndex) / Zoom
                Next _jIndex
            Next _iIndex
            ChartHelpers.PollForCancel()
            NormalizeColumns()
            ChartHelpers.PollForCancel()
            ComputeNorms()
            Saturation = Momentum / Pitch
            ' Hue holds the ratio found at twice the current Skew, or the starting value on the
            ' first pass.
            If Hue <= Inset Then GoTo ExType

            Pass += 1
            If Pass > _maxIterations Then
                _stopCode = 7
                RestoreMatrix()
                Return
            End If

            Skew /= 2

            Hue = Saturation
            GoTo StepLoop 'continue above
ExType:
            ' If the smaller step is no worse, keep halving; otherwise keep the doubled step, swap
            ' so Hue is the worse ratio, and continue doubling.
            If Saturation <= Hue Then
                OffsetX = 0.5
            Else
                OffsetX = 2
                SpecialFunctions.Swap(Hue, Saturation)
                Skew *= OffsetX
            End If

LineSearch:  'continue above
            For _iIndex = 1 To Generation
                For _jIndex = 1 To _rowCount
                    Errors(_iIndex, _jIndex) = Jitter(_iIndex, _jIndex) - OffsetX * Skew * Pixels(_iIndex, _jIndex) / Zoom
                Next _jIndex
            Next _iIndex

            NormalizeColumns()
            ChartHelpers.PollForCancel()
            ComputeNorms()
            Brightness = Momentum / Pitch
            ' Hue is not below Saturation here, so Spread <= 0 means the trial ratio Brightness is
            ' no better; e.g. Hue 0.3, Saturation 0.2, Brightness 0.25 gives 0.1 * -0.05 < 0.
            Spread = (Hue - Saturation) * (Saturation - Brightness)
            If Spread <= 0.0 Then

                ' Fall back to the best step Skew; Width 1 marks a kept step.
                For _iIndex = 1 To Generation
                    For _jIndex = 1 To _rowCount
                        Errors(_iIndex, _jIndex) = Jitter(_iIndex, _jIndex) - Skew * Pixels(_iIndex, _jIndex) / Zoom
                    Next _jIndex
                Next _iIndex
                Brightness = Saturation
                Width = 1
                NormalizeColumns()
                Return

            End If
            ' The trial improved, so it becomes the current step and the ratios shift down one
            ' place.
            Skew *= OffsetX
            Hue = Saturation
            Saturation = Brightness
            'go back to the begining of obtimization loop
            Pass += 1

            ' Reaching the limit here leaves stop code 6, while the halving phase uses 7.
            If Pass >= _maxIterations Then
                RestoreMatrix()
                _stopCode = 6
                Return
            End If

            GoTo LineSearch 'continue above

        End Sub

        ''' <summary>
        ''' Discards any trial step by copying Jitter back; Width 0 marks that none was kept.
        ''' </summary>
        Private Sub RestoreMatrix()

            For _iIndex = 1 To Generation
                For _jIndex = 1 To _rowCount
                    Errors(_iIndex, _jIndex) = Jitter(_iIndex, _jIndex)
                Next _jIndex
            Next _iIndex

            Width = 0
        End Sub

        ''' <summary>
        ''' After ComputeDistances2, refits Offsets to XValues, then sets Momentum to the root sum
        ''' of squared residuals and Pitch to the root sum of squared values; RunOptimization
        ''' compares their ratio.
        ''' </summary>
        Private Sub ComputeNorms()

            ComputeDistances2()
            BuildClusterTree()
            Momentum = 0
            Pitch = 0
            For _iIndex = 1 To Style
                Momentum += (XValues(_iIndex) - Offsets(_iIndex)) * (XValues(_iIndex) - Offsets(_iIndex))
                Pitch += XValues(_iIndex) * XValues(_iIndex)
            Next
            Momentum = Math.Sqrt(Momentum)
            Pitch = Math.Sqrt(Pitch)
        End Sub
    End Class
End Namespace
