' Assigns each subject of the sample group at _currentIndex to an arm and measures how far the
' running arm counts drift from their expected shares. SelectArm and ComputeWeights assign
' subjects one at a time from random draws. RebuildAssignments and EvaluateThresholds instead lay
' the arms out in fixed blocks and walk them in an order taken from the draws. All four first call
' InitializeStates, which redraws _weights and zeroes ArmCounts. ComputeBounds reuses the current
' assignments and Order without redrawing, and GenerateUniqueLabels separately fills
' _panelSettings.Labels with distinct random codes.
Namespace Reporting
    Partial Friend NotInheritable Class PanelReportBuilder3

        ''' <summary>
        ''' Two-arm rule that favours the arm that is behind, reading only arms 1 and 2. Arm 1's
        ''' chance is count2^e / (count1^e + count2^e), or 0.5 on a tie. Example: counts 3 and 1
        ''' with exponent 2 give 1/(9+1) = 0.1, so arm 1 is picked only when the subject's draw is
        ''' at most 0.1.
        ''' </summary>
        Private Sub SelectArm()
            InitializeStates()
            Dim probability As Double
            Dim subject As Integer
            Dim groups As OutputModes.SampleGroup() = _panelSettings.Groups
            Dim idx As Integer = _currentIndex
            For subject = 1 To groups(idx).NSubjects
                If groups(idx).ArmCounts(1) = groups(idx).ArmCounts(2) Then
                    probability = 0.5
                Else
                    probability = groups(idx).ArmCounts(2) ^ _allocationExponent
                    probability /= groups(idx).ArmCounts(1) ^ _allocationExponent + groups(idx).ArmCounts(2) ^ _allocationExponent
                End If
                If _weights(subject) <= probability Then
                    groups(idx).AssignedArms(subject) = groups(idx).ArmNames(1)
                    groups(idx).AssignedCodes(subject) = groups(idx).ArmCodes(1)
                    groups(idx).ArmCounts(1) += 1
                Else
                    groups(idx).AssignedArms(subject) = groups(idx).ArmNames(2)
                    groups(idx).AssignedCodes(subject) = groups(idx).ArmCodes(2)
                    groups(idx).ArmCounts(2) += 1
                End If
                ' Order stays the identity here, so ComputeBounds would walk subjects in the
                ' sequence they were assigned.
                groups(idx).Order(subject) = subject
            Next
        End Sub

        ''' <summary>
        ''' Urn-style assignment for any number of arms. The first subject uses the raw Allocation
        ''' shares. Each later subject gets weights that grow with the subjects already seen and
        ''' shrink with the subjects each arm already holds, normalised to sum to 1.
        ''' </summary>
        Private Sub ComputeWeights()
            InitializeStates()
            Dim probs() As Double
            Dim total As Double
            Dim subject, arm, armIndex, normIndex, pickIndex As Integer
            Dim groups As OutputModes.SampleGroup() = _panelSettings.Groups
            Dim idx As Integer = _currentIndex
            ReDim probs(groups(idx).NArms)
            For subject = 1 To groups(idx).NSubjects
                If subject = 1 Then
                    For arm = 1 To groups(idx).NArms
                        probs(arm) = groups(idx).Allocation(arm)
                    Next
                Else
                    total = 0
                    For armIndex = 1 To groups(idx).NArms
                        ' Example: allocations 0.5 and 0.5, start weight 1, step 1, subject 3,
                        ' counts 2 and 0. The raw weights are 0.5 and 1.5, total 2, so the shares
                        ' are 0.25 and 0.75.
                        probs(armIndex) = groups(idx).Allocation(armIndex) * _urnStartWeight
                        probs(armIndex) += groups(idx).Allocation(armIndex) * _urnStepWeight * (subject - 1)
                        probs(armIndex) -= groups(idx).Allocation(armIndex) * _urnStepWeight * groups(idx).ArmCounts(armIndex)
                        total += probs(armIndex)
                    Next
                    For normIndex = 1 To groups(idx).NArms
                        probs(normIndex) /= total
                    Next
                End If
                _maxValue = 0
                For pickIndex = 1 To groups(idx).NArms
                    _maxValue += probs(pickIndex)
                    ' Cumulative pick: the first arm whose running share total reaches the draw
                    ' wins. Pushing pickIndex past NArms stops the loop. If no total reaches the
                    ' draw, the subject keeps its arm from InitializeStates and no count changes.
                    If _weights(subject) <= _maxValue Then
                        groups(idx).AssignedArms(subject) = groups(idx).ArmNames(pickIndex)
                        groups(idx).AssignedCodes(subject) = groups(idx).ArmCodes(pickIndex)
                        groups(idx).ArmCounts(pickIndex) += 1
                        pickIndex = groups(idx).NArms + 1
                    End If
                Next
                groups(idx).Order(subject) = subject
            Next
        End Sub

        ''' <summary>
        ''' Keeps InitializeStates' block layout, with each arm filling ArmSizes(arm) consecutive
        ''' positions.
        ''' </summary>
        Private Sub RebuildAssignments()
            InitializeStates()
            Dim arm, subject As Integer
            Dim groups As OutputModes.SampleGroup() = _panelSettings.Groups
            Dim idx As Integer = _currentIndex
            _decimalPlaces = 0
            For arm = 1 To groups(idx).NArms
                ' Counts equal the full arm sizes because every block is filled.
                groups(idx).ArmCounts(arm) = groups(idx).ArmSizes(arm)
                For subject = 1 To groups(idx).ArmSizes(arm)
                    _decimalPlaces += 1
                    groups(idx).AssignedArms(_decimalPlaces) = groups(idx).ArmNames(arm)
                    groups(idx).AssignedCodes(_decimalPlaces) = groups(idx).ArmCodes(arm)
                Next
            Next
            ' Ranks the subject positions by their random draws into Order, which
            ' EvaluateThresholds and ComputeBounds then walk.
            ArraySorter.QuickArgSortDoubles(groups(idx).NSubjects, _weights, groups(idx).Order)
        End Sub

        ''' <summary>
        ''' Walks the subjects in random order. It stops at the first position where an arm's
        ''' distance from its expected count, allocation * position, exceeds _imbalanceLimit * ArmSizes.
        ''' Example: allocation 0.5, position 10, count 8, size 20, ratio 0.1 gives 3 &gt; 2, so the
        ''' walk stops and _resultFlag is cleared.
        ''' </summary>
        Private Sub EvaluateThresholds()
            InitializeStates()
            Dim arm, subject, position, armIndex, col As Integer
            Dim groups As OutputModes.SampleGroup() = _panelSettings.Groups
            Dim idx As Integer = _currentIndex
            _decimalPlaces = 0
            ' Sorting happens before the refill, but the refill repeats InitializeStates' blocks,
            ' so only Order changes the walk.
            ArraySorter.QuickArgSortDoubles(groups(idx).NSubjects, _weights, groups(idx).Order)
            For arm = 1 To groups(idx).NArms
                For subject = 1 To groups(idx).ArmSizes(arm)
                    _decimalPlaces += 1
                    groups(idx).AssignedArms(_decimalPlaces) = groups(idx).ArmNames(arm)
                    groups(idx).AssignedCodes(_decimalPlaces) = groups(idx).ArmCodes(arm)
                Next
            Next
            For position = 1 To groups(idx).NSubjects
                groups(idx).MaxImbalance(position) = 0
                For armIndex = 1 To groups(idx).NArms
                    ' Counts the arm of the subject at this rank. Setting armIndex past NArms ends
                    ' the search at the first matching name.
                    If groups(idx).AssignedArms(groups(idx).Order(position)) = groups(idx).ArmNames(armIndex) Then
                        groups(idx).ArmCounts(armIndex) += 1
                        armIndex = groups(idx).NArms + 1
                    End If
                Next
                For col = 1 To groups(idx).NArms
                    _tolerance = groups(idx).Allocation(col) * position
                    _threshold = Math.Abs(groups(idx).ArmCounts(col) - _tolerance)
                    groups(idx).Imbalance(position, col) = _threshold / groups(idx).ArmSizes(col)
                    _stepSize = _imbalanceLimit * groups(idx).ArmSizes(col)
                    ' Pushing both loop variables past their bounds exits both loops. _resultFlag
                    ' is only ever cleared here, so the caller must set it before the walk.
                    If _threshold > _stepSize Then
                        position = groups(idx).NSubjects + 1
                        col = groups(idx).NArms + 1
                        _resultFlag = 0
                    End If
                Next
            Next
        End Sub

        ''' <summary>
        ''' Redraws one uniform per position and restores the block layout. _decimalPlaces serves as
        ''' the running position.
        ''' </summary>
        Private Sub InitializeStates()
            Dim arm, subject As Integer
            Dim groups As OutputModes.SampleGroup() = _panelSettings.Groups
            Dim idx As Integer = _currentIndex
            ReDim _weights(groups(idx).NSubjects)
            _decimalPlaces = 0
            For arm = 1 To groups(idx).NArms
                groups(idx).ArmCounts(arm) = 0
                For subject = 1 To groups(idx).ArmSizes(arm)
                    _decimalPlaces += 1
                    ' Positions run from 1 to the sum of ArmSizes, while _weights is sized by
                    ' NSubjects with slot 0 unused.
                    _weights(_decimalPlaces) = TextBuilder.NextUniform()
                    groups(idx).AssignedArms(_decimalPlaces) = groups(idx).ArmNames(arm)
                    groups(idx).AssignedCodes(_decimalPlaces) = groups(idx).ArmCodes(arm)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Recomputes the running counts along Order. For each position it records the largest
        ''' deviation-to-size ratio across arms. Example: allocation 0.5, position 4, count 3, size
        ''' 10 gives |3 − 2| / 10 = 0.1.
        ''' </summary>
        Private Sub ComputeBounds()
            Dim arm, subject, armIndex, col As Integer
            Dim groups As OutputModes.SampleGroup() = _panelSettings.Groups
            Dim idx As Integer = _currentIndex
            For arm = 1 To groups(idx).NArms
                groups(idx).ArmCounts(arm) = 0
            Next
            For subject = 1 To groups(idx).NSubjects
                groups(idx).MaxImbalance(subject) = 0
                For armIndex = 1 To groups(idx).NArms
                    If groups(idx).AssignedArms(groups(idx).Order(subject)) = groups(idx).ArmNames(armIndex) Then
                        groups(idx).ArmCounts(armIndex) += 1
                        armIndex = groups(idx).NArms + 1
                    End If
                Next
                For col = 1 To groups(idx).NArms
                    _tolerance = groups(idx).Allocation(col) * subject
                    _threshold = Math.Abs(groups(idx).ArmCounts(col) - _tolerance)
                    _minValue = _threshold / groups(idx).ArmSizes(col)
                    If _minValue > groups(idx).MaxImbalance(subject) Then
                        groups(idx).MaxImbalance(subject) = _minValue
                    End If
                    ' Unlike EvaluateThresholds, this stores the expected count, not the ratio.
                    groups(idx).Imbalance(subject, col) = _tolerance
                Next
            Next
        End Sub

        ''' <summary>
        ''' Each label is random capital letters followed by one digit, with slot 0 left unset.
        ''' </summary>
        Private Sub GenerateUniqueLabels()
            ReDim _panelSettings.Labels(_panelSettings.NSubjects)
            Dim uniform, scaled As Double
            Dim digit As Integer
            Dim combinations As Double
            Dim label As String
            Dim letterCount As Integer = 1
            ' Picks the fewest letters, at least 2, whose 26^n exceeds five times NSubjects. For
            ' 200 subjects, 676 ≤ 1000 but 17576 > 1000, giving 3 letters.
            Do
                letterCount += 1
                combinations = 26 ^ letterCount
            Loop Until combinations > _panelSettings.NSubjects * 5
            Dim subject, letter As Integer
            For subject = 1 To _panelSettings.NSubjects
Retry:
                label = ""
                For letter = 1 To letterCount
                    uniform = TextBuilder.NextUniform()
                    scaled = uniform * 26
                    digit = CInt(Fix(scaled))
                    ' A draw times 26, truncated, gives 0–25, which maps to A–Z.
                    label &= Chr(digit + 65)
                Next
                uniform = TextBuilder.NextUniform()
                scaled = uniform * 10
                digit = CInt(Fix(scaled))
                label &= CStr(digit)
                ' A duplicate discards the whole label and draws again. With over 50 possible
                ' labels per subject, retries stay rare.
                If _panelSettings.Labels.Contains(label) Then
                    GoTo Retry
                End If
                _panelSettings.Labels(subject) = label
            Next
        End Sub
    End Class
End Namespace
