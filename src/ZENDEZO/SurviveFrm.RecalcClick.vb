' Turns an edit in any one of eighteen text boxes into a recalculation of the related two-group
' survival figures. The figures are hazard rates, survival at Time0, the complement of survival
' (the "mixed" values), median times and the ratios between the groups, plus a separate block of
' rates and proportions tied to NumUnits. RecalcClick first reads every box into the shared
' _survivalMode object. It then rederives the other quantities from the edited one, and finally
' writes back only the boxes that edit can change. The _isSaving flag and the _survivalMode.Recalc
' flag decide whether a call does any work.
Namespace ZENDEZO
Partial Public NotInheritable Class SurviveFrm
    Inherits Form

    ''' <summary>
    ''' Runs in three phases, and their order matters. First it loads all boxes into _survivalMode,
    ''' so the formulas see the current text. Next it recomputes from the edited box's value. Last
    ''' it pushes the derived values into the other boxes. If a precondition fails, or the sender is
    ''' not one of the boxes, the model still holds the freshly read values but no box is rewritten.
    ''' </summary>
    Private Sub RecalcClick(sender As Object, e As EventArgs)
        'allows for any one of the edit boxes to be changed, and
        '   the rest are recalculated accordingly

        Dim DataEntryNum As Integer

        ' The sender's position in _textBoxes picks the formula branch. A sender that is not in
        ' the array gives -1, which falls to Case Else and writes nothing back.
        DataEntryNum = Array.IndexOf(_textBoxes, sender)

        ' When the model is flagged as recalculating, the handler leaves before touching any
        ' state, so an edit made during that phase is ignored.
        With _survivalMode

            If _survivalMode.Recalc = True Then Exit Sub

        End With

        ' From here on, any runtime error, such as an unparsable box in GetValue or a failed
        ' assignment, is skipped and execution continues at the next statement. A single bad value
        ' therefore does not stop the remaining reads, formulas or write-backs.
        On Error Resume Next

        ' Re-entry guard. If writing a box's Text below raises an event that lands back in this
        ' handler, the nested call sees _isSaving set and does nothing, so write-backs cannot
        ' trigger further recalculation.
        If _isSaving = False Then

            _isSaving = True

            ' Overwritten with the edited box index before the formulas run. A branch that rejects
            ' its inputs sets it to -1, which no write-back case matches.
            Dim m_ToRecalc As Integer = -99  'set it to something non real

            ' Boxes 0 to 12 are copied into the model with no range check, so a zero or negative
            ' entry is stored as typed. Each formula branch below tests the values it depends on
            ' before using them. The box-to-field mapping is 0 H1, 1 S1, 2 MST1, 3 T0, 4 H2, 5
            ' MST2, 6 S2, 7 HR12, 8 HR21, 9 MR12, 10 MR21, 11 M1 and 12 M2.
            _survivalMode.Time0 = GetValue(3)

            'Hazard Ratio 12 (standard group divided by new treatment group)
            _survivalMode.HazardRatio12 = GetValue(7) 'Value that is changed then recalculated

            _survivalMode.HazardRatio21 = GetValue(8)
            _survivalMode.MedianRatio12 = GetValue(9)

            _survivalMode.MedianRatio21 = GetValue(10)
            _survivalMode.HazardRate1 = GetValue(0)
            _survivalMode.Survival1 = GetValue(1)
            _survivalMode.MixedSurvival1 = GetValue(11)
            _survivalMode.MedianSurvivalTime1 = GetValue(2)
            _survivalMode.HazardRate2 = GetValue(4)
            _survivalMode.Survival2 = GetValue(6)
            _survivalMode.MixedSurvival2 = GetValue(12)
            _survivalMode.MedianSurvivalTime2 = GetValue(5)

            'other rates
            Dim TempVal As Double
            ' Boxes 13 to 17 only replace the stored value when the entry is positive, so a zero,
            ' negative or blank entry leaves the previous model value in place.
            TempVal = GetValue(13)
            If TempVal > 0 Then _survivalMode.NumUnits = TempVal

            TempVal = GetValue(14)
            If TempVal > 0 Then _survivalMode.RateMain = TempVal

            TempVal = GetValue(15)
            If TempVal > 0 Then _survivalMode.RateSub = TempVal

            TempVal = GetValue(16)
            ' Proportions must lie strictly between 0 and 1. For example, typing 1.5 in box 16
            ' keeps the old PropMain, and case 16 below then recomputes PropSub from that old
            ' value.
            If TempVal > 0 And TempVal < 1 Then _survivalMode.PropMain = TempVal

            TempVal = GetValue(17)
            If TempVal > 0 And TempVal < 1 Then _survivalMode.PropSub = TempVal

            ' By default the write-back phase refreshes the boxes that belong to the edited box.
            m_ToRecalc = DataEntryNum

            ' Each branch recomputes from the edited quantity only if its inputs are in range.
            ' Otherwise it marks the call as write nothing back (-1) and leaves the remaining
            ' model values as they were read.
            Select Case DataEntryNum


                Case 13  'NumUnits


                    'Has the time period changed?
                    If _survivalMode.NumUnits > 0 Then 'changes rates & proportions
                        ' RateSub is RateMain spread over NumUnits. For example, RateMain 0.6 with
                        ' NumUnits 12 gives RateSub 0.05. The NumUnits > 0 test keeps this
                        ' division away from zero.
                        _survivalMode.RateSub = _survivalMode.RateMain / _survivalMode.NumUnits
                        ' A new NumUnits also rescales the sub proportion from the main one
                        ' through ComputeR, with NumUnits as the first argument. Case 16 uses the
                        ' same call.
                        _survivalMode.PropSub = ComputeR(_survivalMode.NumUnits, _survivalMode.PropMain)
                    Else
                        ' This is reached when no positive NumUnits has ever been stored, because
                        ' the read above ignores non-positive entries.
                        m_ToRecalc = -1

                    End If

                Case 14  'Rate Main

                    If _survivalMode.NumUnits > 0 Then 'changes rates & proportions
                        ' Only the sub rate follows a main-rate edit. For example, 0.6 over
                        ' NumUnits 12 gives 0.05 in box 15.
                        _survivalMode.RateSub = _survivalMode.RateMain / _survivalMode.NumUnits
                    Else
                        m_ToRecalc = -1

                    End If


                Case 15  'Rate Sub

                    'Has the time period changed?
                    If _survivalMode.NumUnits > 0 Then 'changes rates & proportions
                        ' This is the inverse of case 14. For example, RateSub 0.05 times NumUnits
                        ' 12 gives RateMain 0.6.
                        _survivalMode.RateMain = _survivalMode.RateSub * _survivalMode.NumUnits
                    Else
                        m_ToRecalc = -1

                    End If

                Case 16  'PropMain/ NumUnits = PropSub

                    'Has the time period changed?
                    If _survivalMode.NumUnits > 0 Then 'changes rates & proportions
                        ' Same derivation as in case 13, but triggered by a change to PropMain
                        ' rather than to NumUnits.
                        _survivalMode.PropSub = ComputeR(_survivalMode.NumUnits, _survivalMode.PropMain)
                    Else
                        m_ToRecalc = -1

                    End If

                Case 17  'PropSub * NumUnits = PropMain

                    'Has the time period changed?
                    If _survivalMode.NumUnits > 0 Then 'changes rates & proportions
                        ' This is the reverse direction of case 16: ComputeR receives the
                        ' reciprocal of NumUnits (1/12 for 12 units), with PropSub as the value to
                        ' convert into PropMain.
                        _survivalMode.PropMain = ComputeR(1 / (_survivalMode.NumUnits), _survivalMode.PropSub)
                    Else
                        m_ToRecalc = -1

                    End If


                Case 7  'HR12 is changed, recalc all


                    ' Group 2's hazard is held fixed and group 1 follows the ratio. For example,
                    ' HR12 2 with H2 0.05 gives H1 0.1, MST1 = ln 2 / 0.1 ≈ 6.93, and with T0 12,
                    ' S1 = exp(-1.2) ≈ 0.301 and M1 ≈ 0.699.
                    If _survivalMode.HazardRatio12 > 0 And _survivalMode.HazardRate2 > 0 Then

                        'H1
                        _survivalMode.HazardRate1 = _survivalMode.HazardRate2 * _survivalMode.HazardRatio12

                        'mstFun(H1)
                        If _survivalMode.HazardRate2 <> 0 Then _survivalMode.MedianSurvivalTime1 = Math.Log(0.5) / (-_survivalMode.HazardRate1)

                        'S1 (survival at t) = exp(-h*t)
                        _survivalMode.Survival1 = Math.Exp(-_survivalMode.HazardRate1 * _survivalMode.Time0)

                        _survivalMode.MixedSurvival1 = 1 - _survivalMode.Survival1

                        ' The two hazard ratios are kept as reciprocals. HR12 is known positive
                        ' here, so this division is defined.
                        _survivalMode.HazardRatio21 = 1 / _survivalMode.HazardRatio12

                        ' The "median ratios" in this code are ratios of the mixed values, 1 - S,
                        ' not of median times. For example, M1 0.699 and M2 0.451 give MR12 ≈
                        ' 1.55. Each division is skipped when its denominator is not positive,
                        ' which keeps the old ratio.
                        If _survivalMode.MixedSurvival2 > 0 Then _survivalMode.MedianRatio12 = _survivalMode.MixedSurvival1 / _survivalMode.MixedSurvival2
                        If _survivalMode.MixedSurvival1 > 0 Then _survivalMode.MedianRatio21 = _survivalMode.MixedSurvival2 / _survivalMode.MixedSurvival1

                    Else
                        m_ToRecalc = -1

                    End If

                Case 8  'HR21 is changed, recalc all

                    ' This is the mirror of case 7, with group 1 held fixed. For example, HR21 0.5
                    ' with H1 0.1 gives H2 0.05, and HR12 is then reset to 2.
                    If _survivalMode.HazardRatio21 > 0 And _survivalMode.HazardRate1 > 0 Then

                        'H2
                        _survivalMode.HazardRate2 = _survivalMode.HazardRate1 * _survivalMode.HazardRatio21

                        'mstFun(H2)
                        If _survivalMode.HazardRate2 <> 0 Then _survivalMode.MedianSurvivalTime2 = Math.Log(0.5) / (-_survivalMode.HazardRate2)

                        'S2 (survival at t) = exp(-h*t)
                        _survivalMode.Survival2 = Math.Exp(-_survivalMode.HazardRate2 * _survivalMode.Time0)

                        _survivalMode.MixedSurvival2 = 1 - _survivalMode.Survival2

                        If _survivalMode.MixedSurvival2 > 0 Then _survivalMode.MedianRatio12 = _survivalMode.MixedSurvival1 / _survivalMode.MixedSurvival2
                        If _survivalMode.MixedSurvival1 > 0 Then _survivalMode.MedianRatio21 = _survivalMode.MixedSurvival2 / _survivalMode.MixedSurvival1
                        ' HR12 is refreshed last as the reciprocal of the edited HR21, which is
                        ' known positive.
                        _survivalMode.HazardRatio12 = 1 / _survivalMode.HazardRatio21

                    Else
                        m_ToRecalc = -1

                    End If

                Case 0  'H1 is changed, recalc all

                    ' A positive T0 is required even though only the survival step uses it. For
                    ' example, H1 0.1 with T0 12 gives S1 ≈ 0.301, M1 ≈ 0.699 and MST1 ≈ 6.93.
                    If _survivalMode.HazardRate1 > 0 And _survivalMode.Time0 > 0 Then

                        ' With H2 at zero the hazard ratios keep their previous values, yet the
                        ' write-back still shows them.
                        If _survivalMode.HazardRate2 <> 0 Then
                            _survivalMode.HazardRatio12 = _survivalMode.HazardRate1 / _survivalMode.HazardRate2
                            _survivalMode.HazardRatio21 = 1 / _survivalMode.HazardRatio12
                        End If

                        'mstFun(H1)
                        _survivalMode.MedianSurvivalTime1 = Math.Log(0.5) / (-_survivalMode.HazardRate1)

                        'S1 (survival at t) = exp(-h*t)
                        _survivalMode.Survival1 = Math.Exp(-_survivalMode.HazardRate1 * _survivalMode.Time0)

                        ' Under this exponential model, M1 is the probability of an event by T0.
                        _survivalMode.MixedSurvival1 = 1 - _survivalMode.Survival1

                        If _survivalMode.MixedSurvival2 > 0 Then _survivalMode.MedianRatio12 = _survivalMode.MixedSurvival1 / _survivalMode.MixedSurvival2
                        If _survivalMode.MixedSurvival1 > 0 Then _survivalMode.MedianRatio21 = _survivalMode.MixedSurvival2 / _survivalMode.MixedSurvival1

                    Else
                        m_ToRecalc = -1

                    End If


                Case 4  'H2 is changed, recalc all

                    ' This is the group-2 counterpart of case 0. For example, H2 0.05 with T0 12
                    ' gives S2 = exp(-0.6) ≈ 0.549, M2 ≈ 0.451 and MST2 ≈ 13.86.
                    If _survivalMode.HazardRate2 > 0 And _survivalMode.Time0 > 0 Then

                        If _survivalMode.HazardRate2 <> 0 Then
                            _survivalMode.HazardRatio12 = _survivalMode.HazardRate1 / _survivalMode.HazardRate2
                            _survivalMode.HazardRatio21 = 1 / _survivalMode.HazardRatio12
                        End If

                        'mstFun(H2)
                        _survivalMode.MedianSurvivalTime2 = Math.Log(0.5) / (-_survivalMode.HazardRate2)

                        'S2 (survival at t) = exp(-h*t)
                        _survivalMode.Survival2 = Math.Exp(-_survivalMode.HazardRate2 * _survivalMode.Time0)

                        _survivalMode.MixedSurvival2 = 1 - _survivalMode.Survival2

                        If _survivalMode.MixedSurvival2 > 0 Then _survivalMode.MedianRatio12 = _survivalMode.MixedSurvival1 / _survivalMode.MixedSurvival2
                        If _survivalMode.MixedSurvival1 > 0 Then _survivalMode.MedianRatio21 = _survivalMode.MixedSurvival2 / _survivalMode.MixedSurvival1

                    Else
                        m_ToRecalc = -1

                    End If

                Case 1  'S1 is changed, recalc all

                    ' Survival must be strictly between 0 and 1 for its log to give a finite,
                    ' positive hazard. For example, S1 0.5 with T0 10 gives H1 = -ln 0.5 / 10 ≈
                    ' 0.0693 and MST1 = 10.
                    If _survivalMode.Survival1 > 0 And _survivalMode.Survival1 < 1 And _survivalMode.Time0 > 0 Then

                        ' This inverts S = exp(-h·T0) to h = -ln S / T0.
                        _survivalMode.HazardRate1 = Math.Log(_survivalMode.Survival1) / (-_survivalMode.Time0)

                        _survivalMode.MixedSurvival1 = 1 - _survivalMode.Survival1
                        If _survivalMode.MixedSurvival2 > 0 Then _survivalMode.MedianRatio12 = _survivalMode.MixedSurvival1 / _survivalMode.MixedSurvival2
                        If _survivalMode.MixedSurvival1 > 0 Then _survivalMode.MedianRatio21 = _survivalMode.MixedSurvival2 / _survivalMode.MixedSurvival1
                        If _survivalMode.HazardRate2 <> 0 Then
                            _survivalMode.HazardRatio12 = _survivalMode.HazardRate1 / _survivalMode.HazardRate2
                            _survivalMode.HazardRatio21 = 1 / _survivalMode.HazardRatio12
                        End If
                        'mstFun(S1)
                        If _survivalMode.HazardRate1 <> 0 Then _survivalMode.MedianSurvivalTime1 = Math.Log(0.5) / (-_survivalMode.HazardRate1)

                    Else
                        m_ToRecalc = -1

                    End If

                Case 6  'S2 is changed, recalc all

                    ' For example, S2 0.8 with T0 10 gives H2 ≈ 0.0223, M2 0.2 and MST2 ≈ 31.06.
                    ' Here the median time is only updated inside the nonzero-H2 block.
                    If _survivalMode.Survival2 > 0 And _survivalMode.Survival2 < 1 And _survivalMode.Time0 > 0 Then

                        _survivalMode.HazardRate2 = Math.Log(_survivalMode.Survival2) / (-_survivalMode.Time0)

                        _survivalMode.MixedSurvival2 = 1 - _survivalMode.Survival2

                        If _survivalMode.MixedSurvival2 > 0 Then _survivalMode.MedianRatio12 = _survivalMode.MixedSurvival1 / _survivalMode.MixedSurvival2
                        If _survivalMode.MixedSurvival1 > 0 Then _survivalMode.MedianRatio21 = _survivalMode.MixedSurvival2 / _survivalMode.MixedSurvival1
                        If _survivalMode.HazardRate2 <> 0 Then
                            _survivalMode.HazardRatio12 = _survivalMode.HazardRate1 / _survivalMode.HazardRate2
                            _survivalMode.HazardRatio21 = 1 / _survivalMode.HazardRatio12

                            'mstFun(S2)
                            _survivalMode.MedianSurvivalTime2 = Math.Log(0.5) / (-_survivalMode.HazardRate2)

                        End If

                    Else
                        m_ToRecalc = -1

                    End If


                Case 11  'M1 is changed, recalc all

                    ' The edited mixed value is converted back to survival, and the hazard follows
                    ' from it. For example, M1 0.4 with T0 10 gives S1 0.6, H1 = -ln 0.6 / 10 ≈
                    ' 0.0511 and MST1 ≈ 13.56.
                    If _survivalMode.MixedSurvival1 > 0 And _survivalMode.MixedSurvival1 < 1 And _survivalMode.Time0 > 0 Then

                        ' Survival has to be restored first, because the hazard formula on the
                        ' following lines reads it.
                        _survivalMode.Survival1 = 1 - _survivalMode.MixedSurvival1


                        'H1
                        _survivalMode.HazardRate1 = Math.Log(_survivalMode.Survival1) / (-_survivalMode.Time0)

                        If _survivalMode.MixedSurvival2 > 0 Then _survivalMode.MedianRatio12 = _survivalMode.MixedSurvival1 / _survivalMode.MixedSurvival2
                        If _survivalMode.MixedSurvival1 > 0 Then _survivalMode.MedianRatio21 = _survivalMode.MixedSurvival2 / _survivalMode.MixedSurvival1
                        If _survivalMode.HazardRate2 <> 0 Then
                            _survivalMode.HazardRatio12 = _survivalMode.HazardRate1 / _survivalMode.HazardRate2
                            _survivalMode.HazardRatio21 = 1 / _survivalMode.HazardRatio12
                        End If

                        'mstFun(S1)
                        If _survivalMode.HazardRate1 <> 0 Then _survivalMode.MedianSurvivalTime1 = Math.Log(0.5) / (-_survivalMode.HazardRate1)

                    Else
                        m_ToRecalc = -1

                    End If

                Case 12  'M2 is changed, recalc all

                    ' This is the group-2 counterpart of case 11. For example, M2 0.4 with T0 10
                    ' gives S2 0.6 and H2 ≈ 0.0511.
                    If _survivalMode.MixedSurvival2 > 0 And _survivalMode.MixedSurvival2 < 1 And _survivalMode.Time0 > 0 Then

                        _survivalMode.Survival2 = 1 - _survivalMode.MixedSurvival2
                        _survivalMode.HazardRate2 = Math.Log(_survivalMode.Survival2) / (-_survivalMode.Time0)
                        If _survivalMode.MixedSurvival2 > 0 Then _survivalMode.MedianRatio12 = _survivalMode.MixedSurvival1 / _survivalMode.MixedSurvival2
                        If _survivalMode.MixedSurvival1 > 0 Then _survivalMode.MedianRatio21 = _survivalMode.MixedSurvival2 / _survivalMode.MixedSurvival1
                        If _survivalMode.HazardRate2 <> 0 Then
                            _survivalMode.HazardRatio12 = _survivalMode.HazardRate1 / _survivalMode.HazardRate2
                            _survivalMode.HazardRatio21 = 1 / _survivalMode.HazardRatio12

                            'mstFun(S2)
                            _survivalMode.MedianSurvivalTime2 = Math.Log(0.5) / (-_survivalMode.HazardRate2)

                        End If

                    Else
                        m_ToRecalc = -1

                    End If

                Case 2  'MST1 is changed, recalc all

                    ' The hazard comes straight from the median, as h = ln 2 / MST. For example,
                    ' MST1 10 gives H1 ≈ 0.0693, and with T0 12, S1 ≈ 0.435 and M1 ≈ 0.565.
                    If _survivalMode.MedianSurvivalTime1 > 0 And _survivalMode.Time0 > 0 Then

                        'H1
                        _survivalMode.HazardRate1 = Math.Log(0.5) / (-_survivalMode.MedianSurvivalTime1)

                        'HR12/21
                        If _survivalMode.HazardRate2 <> 0 Then
                            _survivalMode.HazardRatio12 = _survivalMode.HazardRate1 / _survivalMode.HazardRate2
                            _survivalMode.HazardRatio21 = 1 / _survivalMode.HazardRatio12
                        End If

                        'S1 (survival at t) = exp(-h*t)
                        _survivalMode.Survival1 = Math.Exp(-_survivalMode.HazardRate1 * _survivalMode.Time0)

                        _survivalMode.MixedSurvival1 = 1 - _survivalMode.Survival1
                        If _survivalMode.MixedSurvival2 > 0 Then _survivalMode.MedianRatio12 = _survivalMode.MixedSurvival1 / _survivalMode.MixedSurvival2
                        If _survivalMode.MixedSurvival1 > 0 Then _survivalMode.MedianRatio21 = _survivalMode.MixedSurvival2 / _survivalMode.MixedSurvival1

                    Else
                        m_ToRecalc = -1

                    End If


                Case 5  'MST2 is changed, recalc all

                    ' This is the group-2 counterpart of case 2. For example, MST2 20 gives H2 ≈
                    ' 0.0347, and with T0 12, S2 ≈ 0.660.
                    If _survivalMode.MedianSurvivalTime2 > 0 And _survivalMode.Time0 > 0 Then

                        'H2
                        _survivalMode.HazardRate2 = Math.Log(0.5) / (-_survivalMode.MedianSurvivalTime2)

                        'HR12/21
                        If _survivalMode.HazardRate2 <> 0 Then
                            _survivalMode.HazardRatio12 = _survivalMode.HazardRate1 / _survivalMode.HazardRate2
                            _survivalMode.HazardRatio21 = 1 / _survivalMode.HazardRatio12

                        End If

                        'S2 (survival at t) = exp(-h*t)
                        _survivalMode.Survival2 = Math.Exp(-_survivalMode.HazardRate2 * _survivalMode.Time0)

                        _survivalMode.MixedSurvival2 = 1 - _survivalMode.Survival2
                        If _survivalMode.MixedSurvival2 > 0 Then _survivalMode.MedianRatio12 = _survivalMode.MixedSurvival1 / _survivalMode.MixedSurvival2
                        If _survivalMode.MixedSurvival1 > 0 Then _survivalMode.MedianRatio21 = _survivalMode.MixedSurvival2 / _survivalMode.MixedSurvival1

                    Else
                        m_ToRecalc = -1

                    End If


                Case 10  'MR21 is changed, recalc all

                    'calculate M2
                    Dim M2 As Double = _survivalMode.MixedSurvival1 * _survivalMode.MedianRatio21

                    ' The implied M2 is checked before anything is stored, so that the new
                    ' survival stays strictly between 0 and 1. For example, M1 0.3 with MR21 2
                    ' gives M2 0.6 and is accepted, while MR21 4 would give 1.2 and is rejected
                    ' with no change.
                    If _survivalMode.MedianRatio21 > 0 And _survivalMode.MixedSurvival1 > 0 And M2 > 0 And M2 < 1 And _survivalMode.Time0 > 0 Then

                        ' Group 2 is rebuilt in the order mixed, survival, hazard, median, because
                        ' each step reads the one before it.
                        _survivalMode.MixedSurvival2 = _survivalMode.MixedSurvival1 * _survivalMode.MedianRatio21
                        _survivalMode.Survival2 = 1 - _survivalMode.MixedSurvival2
                        _survivalMode.HazardRate2 = Math.Log(_survivalMode.Survival2) / (-_survivalMode.Time0)
                        If _survivalMode.HazardRate2 <> 0 Then _survivalMode.MedianSurvivalTime2 = Math.Log(0.5) / (-_survivalMode.HazardRate2)
                        ' MR21 was checked positive above, so its reciprocal is defined.
                        _survivalMode.MedianRatio12 = 1 / _survivalMode.MedianRatio21
                        If _survivalMode.HazardRate1 > 0 Then _survivalMode.HazardRatio21 = _survivalMode.HazardRate2 / _survivalMode.HazardRate1
                        If _survivalMode.HazardRate2 > 0 Then _survivalMode.HazardRatio12 = _survivalMode.HazardRate1 / _survivalMode.HazardRate2

                    Else
                        m_ToRecalc = -1

                    End If

                Case 9  'MR12 is changed, recalc all

                    'Calculate M1
                    Dim M1 As Double = _survivalMode.MixedSurvival2 * _survivalMode.MedianRatio12

                    ' This mirrors case 10 for group 1. For example, M2 0.4 with MR12 1.5 gives M1
                    ' 0.6, S1 0.4, and with T0 10, H1 = -ln 0.4 / 10 ≈ 0.0916.
                    If _survivalMode.MedianRatio12 > 0 And _survivalMode.MixedSurvival2 > 0 And M1 > 0 And M1 < 1 And _survivalMode.Time0 > 0 Then

                        _survivalMode.MixedSurvival1 = _survivalMode.MixedSurvival2 * _survivalMode.MedianRatio12
                        _survivalMode.Survival1 = 1 - _survivalMode.MixedSurvival1
                        _survivalMode.HazardRate1 = Math.Log(_survivalMode.Survival1) / (-_survivalMode.Time0)
                        If _survivalMode.HazardRate1 <> 0 Then _survivalMode.MedianSurvivalTime1 = Math.Log(0.5) / (-_survivalMode.HazardRate1)
                        _survivalMode.MedianRatio21 = 1 / _survivalMode.MedianRatio12
                        If _survivalMode.HazardRate1 > 0 Then _survivalMode.HazardRatio21 = _survivalMode.HazardRate2 / _survivalMode.HazardRate1
                        If _survivalMode.HazardRate2 > 0 Then _survivalMode.HazardRatio12 = _survivalMode.HazardRate1 / _survivalMode.HazardRate2

                    Else
                        m_ToRecalc = -1

                    End If

                Case 3

                    'T0 is changed - recalc survival and median values from the hazards
                    If _survivalMode.Time0 > 0 Then

                        ' A new T0 keeps both hazards and the median times and moves only the
                        ' survival and mixed values. A zero hazard gives S = 1 and M = 0, leaves
                        ' the median unchanged and skips the ratio whose denominator is zero.
                        _survivalMode.Survival1 = Math.Exp(-_survivalMode.HazardRate1 * _survivalMode.Time0)
                        _survivalMode.MixedSurvival1 = 1 - _survivalMode.Survival1

                        If _survivalMode.HazardRate1 <> 0 Then _survivalMode.MedianSurvivalTime1 = Math.Log(0.5) / (-_survivalMode.HazardRate1)

                        _survivalMode.Survival2 = Math.Exp(-_survivalMode.HazardRate2 * _survivalMode.Time0)
                        _survivalMode.MixedSurvival2 = 1 - _survivalMode.Survival2
                        If _survivalMode.HazardRate2 <> 0 Then _survivalMode.MedianSurvivalTime2 = Math.Log(0.5) / (-_survivalMode.HazardRate2)

                        If _survivalMode.MixedSurvival2 > 0 Then _survivalMode.MedianRatio12 = _survivalMode.MixedSurvival1 / _survivalMode.MixedSurvival2
                        If _survivalMode.MixedSurvival1 > 0 Then _survivalMode.MedianRatio21 = _survivalMode.MixedSurvival2 / _survivalMode.MixedSurvival1

                    Else
                        m_ToRecalc = -1

                    End If

                Case Else
                    ' Boxes with no branch, and a sender not found in the array, end up here, and
                    ' nothing is written back.
                    m_ToRecalc = -1

            End Select

            ' Each case rewrites the boxes its branch may have changed and never the edited box
            ' itself, so what the user typed stays intact. The -1 marker matches no case.
            Select Case m_ToRecalc

                Case 0  'H1 (shifting from Haz to Med/Surv rates)

                    ' Each Double is converted to text implicitly with default formatting, so the
                    ' boxes show full-precision values rather than rounded ones.
                    _textBoxes(1).Text = _survivalMode.Survival1
                    _textBoxes(11).Text = _survivalMode.MixedSurvival1
                    _textBoxes(2).Text = _survivalMode.MedianSurvivalTime1
                    _textBoxes(7).Text = _survivalMode.HazardRatio12
                    _textBoxes(8).Text = _survivalMode.HazardRatio21
                    _textBoxes(9).Text = _survivalMode.MedianRatio12
                    _textBoxes(10).Text = _survivalMode.MedianRatio21

                Case 1  'S1 (shifting from Surv to Med/Haz rates)

                    _textBoxes(0).Text = _survivalMode.HazardRate1
                    _textBoxes(11).Text = _survivalMode.MixedSurvival1
                    _textBoxes(2).Text = _survivalMode.MedianSurvivalTime1
                    _textBoxes(7).Text = _survivalMode.HazardRatio12
                    _textBoxes(8).Text = _survivalMode.HazardRatio21
                    _textBoxes(9).Text = _survivalMode.MedianRatio12
                    _textBoxes(10).Text = _survivalMode.MedianRatio21

                Case 2  'MST1d (shifting from Med time Surv to Haz/Med/Surv rates)

                    _textBoxes(0).Text = _survivalMode.HazardRate1
                    _textBoxes(1).Text = _survivalMode.Survival1
                    _textBoxes(11).Text = _survivalMode.MixedSurvival1
                    _textBoxes(7).Text = _survivalMode.HazardRatio12
                    _textBoxes(8).Text = _survivalMode.HazardRatio21
                    _textBoxes(9).Text = _survivalMode.MedianRatio12
                    _textBoxes(10).Text = _survivalMode.MedianRatio21

                Case 4  'H2

                    _textBoxes(12).Text = _survivalMode.MixedSurvival2
                    _textBoxes(6).Text = _survivalMode.Survival2
                    _textBoxes(5).Text = _survivalMode.MedianSurvivalTime2
                    _textBoxes(7).Text = _survivalMode.HazardRatio12
                    _textBoxes(8).Text = _survivalMode.HazardRatio21
                    _textBoxes(9).Text = _survivalMode.MedianRatio12
                    _textBoxes(10).Text = _survivalMode.MedianRatio21

                ' A T0 change can move every derived quantity in both groups, so all boxes except
                ' T0 and the rate block are refreshed.
                Case 3  'no changes, just T0

                    _textBoxes(1).Text = _survivalMode.Survival1
                    _textBoxes(6).Text = _survivalMode.Survival2
                    _textBoxes(11).Text = _survivalMode.MixedSurvival1
                    _textBoxes(12).Text = _survivalMode.MixedSurvival2
                    _textBoxes(0).Text = _survivalMode.HazardRate1
                    _textBoxes(4).Text = _survivalMode.HazardRate2
                    _textBoxes(2).Text = _survivalMode.MedianSurvivalTime1
                    _textBoxes(5).Text = _survivalMode.MedianSurvivalTime2
                    _textBoxes(9).Text = _survivalMode.MedianRatio12
                    _textBoxes(10).Text = _survivalMode.MedianRatio21
                    _textBoxes(7).Text = _survivalMode.HazardRatio12
                    _textBoxes(8).Text = _survivalMode.HazardRatio21

                Case 6  'S2

                    _textBoxes(4).Text = _survivalMode.HazardRate2
                    _textBoxes(12).Text = _survivalMode.MixedSurvival2
                    _textBoxes(5).Text = _survivalMode.MedianSurvivalTime2
                    _textBoxes(7).Text = _survivalMode.HazardRatio12
                    _textBoxes(8).Text = _survivalMode.HazardRatio21
                    _textBoxes(9).Text = _survivalMode.MedianRatio12
                    _textBoxes(10).Text = _survivalMode.MedianRatio21

                Case 5  'MST2d

                    _textBoxes(12).Text = _survivalMode.MixedSurvival2
                    _textBoxes(4).Text = _survivalMode.HazardRate2
                    _textBoxes(6).Text = _survivalMode.Survival2
                    _textBoxes(7).Text = _survivalMode.HazardRatio12
                    _textBoxes(8).Text = _survivalMode.HazardRatio21
                    _textBoxes(9).Text = _survivalMode.MedianRatio12
                    _textBoxes(10).Text = _survivalMode.MedianRatio21

                Case 7

                    _textBoxes(0).Text = _survivalMode.HazardRate1
                    _textBoxes(2).Text = _survivalMode.MedianSurvivalTime1
                    _textBoxes(1).Text = _survivalMode.Survival1
                    _textBoxes(11).Text = _survivalMode.MixedSurvival1
                    _textBoxes(8).Text = _survivalMode.HazardRatio21
                    _textBoxes(9).Text = _survivalMode.MedianRatio12
                    _textBoxes(10).Text = _survivalMode.MedianRatio21

                Case 8

                    _textBoxes(4).Text = _survivalMode.HazardRate2
                    _textBoxes(5).Text = _survivalMode.MedianSurvivalTime2
                    _textBoxes(6).Text = _survivalMode.Survival2
                    _textBoxes(12).Text = _survivalMode.MixedSurvival2
                    _textBoxes(7).Text = _survivalMode.HazardRatio12
                    _textBoxes(9).Text = _survivalMode.MedianRatio12
                    _textBoxes(10).Text = _survivalMode.MedianRatio21

                ' Box 9 is skipped because it holds the edited value. Group 2 boxes are skipped
                ' because this branch does not change them.
                Case 9  'MR12

                    _textBoxes(0).Text = _survivalMode.HazardRate1
                    _textBoxes(2).Text = _survivalMode.MedianSurvivalTime1
                    _textBoxes(1).Text = _survivalMode.Survival1
                    _textBoxes(11).Text = _survivalMode.MixedSurvival1
                    _textBoxes(7).Text = _survivalMode.HazardRatio12
                    _textBoxes(8).Text = _survivalMode.HazardRatio21
                    _textBoxes(10).Text = _survivalMode.MedianRatio21

                Case 10  'MR21

                    _textBoxes(4).Text = _survivalMode.HazardRate2
                    _textBoxes(5).Text = _survivalMode.MedianSurvivalTime2
                    _textBoxes(6).Text = _survivalMode.Survival2
                    _textBoxes(12).Text = _survivalMode.MixedSurvival2
                    _textBoxes(7).Text = _survivalMode.HazardRatio12
                    _textBoxes(8).Text = _survivalMode.HazardRatio21
                    _textBoxes(9).Text = _survivalMode.MedianRatio12

                Case 11  'M1

                    _textBoxes(0).Text = _survivalMode.HazardRate1
                    _textBoxes(1).Text = _survivalMode.Survival1
                    _textBoxes(2).Text = _survivalMode.MedianSurvivalTime1
                    _textBoxes(7).Text = _survivalMode.HazardRatio12
                    _textBoxes(8).Text = _survivalMode.HazardRatio21
                    _textBoxes(9).Text = _survivalMode.MedianRatio12
                    _textBoxes(10).Text = _survivalMode.MedianRatio21

                Case 12  'M2

                    _textBoxes(4).Text = _survivalMode.HazardRate2
                    _textBoxes(6).Text = _survivalMode.Survival2
                    _textBoxes(5).Text = _survivalMode.MedianSurvivalTime2
                    _textBoxes(7).Text = _survivalMode.HazardRatio12
                    _textBoxes(8).Text = _survivalMode.HazardRatio21
                    _textBoxes(9).Text = _survivalMode.MedianRatio12
                    _textBoxes(10).Text = _survivalMode.MedianRatio21

                ' Only the sub-side boxes are refreshed. NumUnits, RateMain and PropMain are what
                ' the user entered or what was kept.
                Case 13

                    _textBoxes(15).Text = _survivalMode.RateSub
                    _textBoxes(17).Text = _survivalMode.PropSub

                Case 14

                    _textBoxes(15).Text = _survivalMode.RateSub

                Case 15

                    _textBoxes(14).Text = _survivalMode.RateMain

                Case 16

                    _textBoxes(17).Text = _survivalMode.PropSub

                Case 17

                    _textBoxes(16).Text = _survivalMode.PropMain

            End Select

            ' Pending window messages, including any raised by the Text writes above, are handled
            ' while _isSaving is still set, so they cannot start another recalculation.
            Application.DoEvents()

            ' The guard is cleared only after all write-backs and queued messages are done, which
            ' lets the next user edit be processed.
            _isSaving = False

        End If

    End Sub

End Class
End Namespace
