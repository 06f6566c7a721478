' Reads the 2x2 observation counts and the panel settings into `_detailItem` and checks them, so
' the statistics that use `_detailItem` start from valid inputs. `_totalCount` decides which panel
' entries supply the solve mode (`SolveFor`) and the difference null value, and which supply the
' ratio phase (`Phase`) and the ratio null value. Those two codes then decide which option flags
' are read from the panel. The shared alpha and confidence level are spread to every test object,
' and labels are built from them. Any failed check stores a string-table message in
' `_crossTab.FormError`, sets `ErrorFlag` to 1 and returns at once, so fields assigned later keep
' their previous values.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Props2corr2014

    Private Sub LoadParameters()

        _detailItem.Cell11 = _options.Inputs.ObsLine1
        _detailItem.Cell12 = _options.Inputs.ObsLine2
        _detailItem.Cell21 = _options.Inputs.ObsLine3
        _detailItem.Cell22 = _options.Inputs.ObsLine4
        _detailItem.Table.CellA = _options.Inputs.ObsLine1
        _detailItem.Table.CellB = _options.Inputs.ObsLine2
        _detailItem.Table.CellC = _options.Inputs.ObsLine3
        _detailItem.Table.CellD = _options.Inputs.ObsLine4
        ' Any negative count rejects the whole table before anything else is read.
        If _detailItem.Cell11 < 0 Or _detailItem.Cell12 < 0 Or _detailItem.Cell21 < 0 Or _detailItem.Cell22 < 0 Then
            _crossTab.FormError = StringTable.ReadString(1036429)
            _crossTab.ErrorFlag = 1
            Exit Sub
        End If
        ' Counts that pass the sign check can still sum to zero, for example all four zero; a
        ' total under 1 is rejected.
        If _detailItem.Cell11 + _detailItem.Cell21 + _detailItem.Cell12 + _detailItem.Cell22 < 1 Then
            _crossTab.FormError = StringTable.ReadString(1036482)
            _crossTab.ErrorFlag = 1
            Exit Sub
        End If

        ' The eight report switches are read as integers for every `_totalCount`, before any
        ' mode-dependent reading.
        _detailItem.ReportSwitch1 = CInt(_panelObjects(461).V(0))
        _detailItem.ReportSwitch2 = CInt(_panelObjects(462).V(0))
        _detailItem.ReportSwitch3 = CInt(_panelObjects(463).V(0))
        _detailItem.ReportSwitch4 = CInt(_panelObjects(464).V(0))
        _detailItem.ReportSwitch5 = CInt(_panelObjects(465).V(0))
        _detailItem.ReportSwitch6 = CInt(_panelObjects(466).V(0))
        _detailItem.ReportSwitch7 = CInt(_panelObjects(467).V(0))
        _detailItem.ReportSwitch8 = CInt(_panelObjects(468).V(0))

        ' For 339 the mode is taken straight from entry 469. For 351 and 349, entry 469 holds 0 or
        ' 1, which maps to mode 1 or 2, and it also picks whether entry 470 or 471 supplies the
        ' null value. For 350 the mode is 99 and no difference null value is read here.
        Select Case _totalCount
            Case 339
                _detailItem.SolveFor = CInt(_panelObjects(469).V(0))
                _detailItem.DiffUpperTest.NullValue = SpecialFunctions.ToDouble2(_panelObjects(470).V(0))
            Case 351
                Select Case _panelObjects(469).V(0)
                    Case 0
                        _detailItem.SolveFor = 1
                        _detailItem.DiffUpperTest.NullValue = SpecialFunctions.ToDouble2(_panelObjects(470).V(0))
                    Case 1
                        _detailItem.SolveFor = 2
                        _detailItem.DiffUpperTest.NullValue = SpecialFunctions.ToDouble2(_panelObjects(471).V(0))
                End Select
            Case 349
                Select Case _panelObjects(469).V(0)
                    Case 0
                        _detailItem.SolveFor = 1
                        _detailItem.DiffUpperTest.NullValue = SpecialFunctions.ToDouble2(_panelObjects(470).V(0))
                    Case 1
                        _detailItem.SolveFor = 2
                        _detailItem.DiffUpperTest.NullValue = SpecialFunctions.ToDouble2(_panelObjects(471).V(0))
                End Select
            Case 350
                _detailItem.SolveFor = 99
        End Select

        ' Each mode reads its own flags from entries 476 and 479 and sets the other modes' flags
        ' listed in its branch to zero. Mode 0 also reads 482, 483 and 485.
        Select Case _detailItem.SolveFor
            Case 0
                _detailItem.Flag0A = CInt(_panelObjects(476).V(0))
                _detailItem.Flag0B = CInt(_panelObjects(479).V(0))
                _detailItem.Flag0C = CInt(_panelObjects(482).V(0))
                _detailItem.Flag0D = CInt(_panelObjects(483).V(0))
                _detailItem.Flag0E = CInt(_panelObjects(485).V(0))
                _detailItem.Flag1A = 0
                _detailItem.Flag1B = 0
                _detailItem.Flag2A = 0
                _detailItem.Flag2B = 0
                _detailItem.Flag99 = 0
                ' The difference null value must lie strictly between -1 and 1. For example, 0.2
                ' passes, while 1 or -1 fails.
                If _detailItem.DiffUpperTest.NullValue >= 1 Or _detailItem.DiffUpperTest.NullValue <= -1 Then
                    _crossTab.FormError = StringTable.ReadString(1300775)
                    _crossTab.ErrorFlag = 1
                    Exit Sub
                End If
            Case 1
                _detailItem.Flag1A = CInt(_panelObjects(476).V(0))
                _detailItem.Flag1B = CInt(_panelObjects(479).V(0))
                _detailItem.Flag0C = 0
                _detailItem.Flag0D = 0
                _detailItem.Flag0E = 0
                _detailItem.Flag2A = 0
                _detailItem.Flag2B = 0
                _detailItem.Flag99 = 0
                If _detailItem.DiffUpperTest.NullValue >= 1 Or _detailItem.DiffUpperTest.NullValue <= -1 Then
                    _crossTab.FormError = StringTable.ReadString(1300775)
                    _crossTab.ErrorFlag = 1
                    Exit Sub
                End If
            Case 2
                _detailItem.Flag2A = CInt(_panelObjects(476).V(0))
                _detailItem.Flag2B = CInt(_panelObjects(479).V(0))
                _detailItem.Flag0C = 0
                _detailItem.Flag0D = 0
                _detailItem.Flag0E = 0
                _detailItem.Flag1A = 0
                _detailItem.Flag1B = 0
                _detailItem.Flag99 = 0
                If _detailItem.DiffUpperTest.NullValue >= 1 Or _detailItem.DiffUpperTest.NullValue <= -1 Then
                    _crossTab.FormError = StringTable.ReadString(1300775)
                    _crossTab.ErrorFlag = 1
                    Exit Sub
                End If
            Case 99
                _detailItem.Flag2A = 0
                _detailItem.Flag2B = 0
                _detailItem.Flag0C = 0
                _detailItem.Flag0D = 0
                _detailItem.Flag0E = 0
                _detailItem.Flag1A = 0
                _detailItem.Flag1B = 0
                ' Mode 99 uses equivalence bounds instead of a single null value.
                _detailItem.Flag99 = CInt(_panelObjects(489).V(0))
                ' The upper bound is taken as an absolute value and must fall in (0, 1). An entry
                ' of -0.2 becomes 0.2 and passes, while 0 fails.
                _detailItem.DiffEquivalence.UpBound = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(487).V(0)))
                If _detailItem.DiffEquivalence.UpBound >= 1 Or _detailItem.DiffEquivalence.UpBound <= 0 Then
                    _crossTab.FormError = StringTable.ReadString(1300874)
                    _crossTab.ErrorFlag = 1
                    Exit Sub
                End If
                ' The lower bound is not made absolute, so it must already be negative and above
                ' -1. For example, -0.2 passes, but 0.2 is rejected rather than negated.
                _detailItem.DiffEquivalence.LowBound = SpecialFunctions.ToDouble2(_panelObjects(488).V(0))
                If _detailItem.DiffEquivalence.LowBound >= 0 Or _detailItem.DiffEquivalence.LowBound <= -1 Then
                    _crossTab.FormError = StringTable.ReadString(1300997)
                    _crossTab.ErrorFlag = 1
                    Exit Sub
                End If
        End Select

        ' This mirrors the `SolveFor` selection for the ratio side. Entry 511 supplies the phase,
        ' and entry 473 or 474 supplies the ratio null value. Code 350 gives phase 99 with no
        ' ratio null value.
        Select Case _totalCount
            Case 339
                _detailItem.Phase = CInt(_panelObjects(511).V(0))
                _detailItem.RatioSuperTest.NullValue = SpecialFunctions.ToDouble2(_panelObjects(473).V(0))
                ' The ratio null value must be strictly positive, for example 0.8 or 1.25.
                If _detailItem.RatioSuperTest.NullValue <= 0 Then
                    _crossTab.FormError = StringTable.ReadString(1301124)
                    _crossTab.ErrorFlag = 1
                    Exit Sub
                End If
            Case 351
                Select Case _panelObjects(511).V(0)
                    Case 0
                        _detailItem.Phase = 1
                        _detailItem.RatioSuperTest.NullValue = SpecialFunctions.ToDouble2(_panelObjects(473).V(0))
                    Case 1
                        _detailItem.Phase = 2
                        _detailItem.RatioSuperTest.NullValue = SpecialFunctions.ToDouble2(_panelObjects(474).V(0))
                End Select
                If _detailItem.RatioSuperTest.NullValue <= 0 Then
                    _crossTab.FormError = StringTable.ReadString(1301124)
                    _crossTab.ErrorFlag = 1
                    Exit Sub
                End If
            Case 349
                Select Case _panelObjects(511).V(0)
                    Case 0
                        _detailItem.Phase = 1
                        _detailItem.RatioSuperTest.NullValue = SpecialFunctions.ToDouble2(_panelObjects(473).V(0))
                    Case 1
                        _detailItem.Phase = 2
                        _detailItem.RatioSuperTest.NullValue = SpecialFunctions.ToDouble2(_panelObjects(474).V(0))
                End Select
                If _detailItem.RatioSuperTest.NullValue <= 0 Then
                    _crossTab.FormError = StringTable.ReadString(1301124)
                    _crossTab.ErrorFlag = 1
                    Exit Sub
                End If
            Case 350
                _detailItem.Phase = 99
        End Select

        ' Only one of the four enable fields takes the panel value, and the other three are set to
        ' 0. Phases 0 to 2 read entry 484, and phase 99 reads entry 492.
        Select Case _detailItem.Phase
            Case 0
                _detailItem.CalcEnabled = CInt(_panelObjects(484).V(0))
                _detailItem.ExtraCheckEnabled = 0
                _detailItem.FullCheckEnabled = 0
                _detailItem.TailCheckEnabled = 0
            Case 1
                _detailItem.CalcEnabled = 0
                _detailItem.ExtraCheckEnabled = CInt(_panelObjects(484).V(0))
                _detailItem.FullCheckEnabled = 0
                _detailItem.TailCheckEnabled = 0
            Case 2
                _detailItem.CalcEnabled = 0
                _detailItem.ExtraCheckEnabled = 0
                _detailItem.FullCheckEnabled = CInt(_panelObjects(484).V(0))
                _detailItem.TailCheckEnabled = 0
            Case 99
                _detailItem.CalcEnabled = 0
                _detailItem.ExtraCheckEnabled = 0
                _detailItem.FullCheckEnabled = 0
                _detailItem.TailCheckEnabled = CInt(_panelObjects(492).V(0))
                ' For ratio equivalence the upper bound, taken as an absolute value, must exceed
                ' 1.
                _detailItem.RatioEquivalence.UpBound = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(490).V(0)))
                If _detailItem.RatioEquivalence.UpBound <= 1 Then
                    _crossTab.FormError = StringTable.ReadString(1301215)
                    _crossTab.ErrorFlag = 1
                    Exit Sub
                End If
                ' The lower bound is also taken as an absolute value and must be below 1. For
                ' example, 1.25 and 0.8 pass, and -0.8 becomes 0.8 and passes too.
                _detailItem.RatioEquivalence.LowBound = Math.Abs(SpecialFunctions.ToDouble2(_panelObjects(491).V(0)))
                If _detailItem.RatioEquivalence.LowBound >= 1 Then
                    _crossTab.FormError = StringTable.ReadString(1301302)
                    _crossTab.ErrorFlag = 1
                    Exit Sub
                End If
        End Select

        ' Every difference-based test shares the one null value held by `DiffUpperTest`. In the
        ' 350 path that value was not read in this method, so whatever it already held is copied.
        _detailItem.DiffLowerTest.NullValue = _detailItem.DiffUpperTest.NullValue
        _detailItem.ChiSquareTest.NullValue = _detailItem.DiffUpperTest.NullValue
        _detailItem.NonInfTest.NullValue = _detailItem.DiffUpperTest.NullValue
        _detailItem.SuperTest.NullValue = _detailItem.DiffUpperTest.NullValue
        _detailItem.SuperChiSquare.NullValue = _detailItem.DiffUpperTest.NullValue
        ' Alpha is read once and spread to every test object. Its range is checked further down,
        ' after the labels are built.
        _detailItem.AlphaValue = SpecialFunctions.ToDouble2(_panelObjects(6).V(0))
        _detailItem.DiffUpperTest.Alpha = _detailItem.AlphaValue
        _detailItem.DiffLowerTest.Alpha = _detailItem.AlphaValue
        _detailItem.SuperChiSquare.Alpha = _detailItem.AlphaValue
        _detailItem.SuperTest.Alpha = _detailItem.AlphaValue
        _detailItem.ChiSquareTest.Alpha = _detailItem.AlphaValue
        _detailItem.NonInfTest.Alpha = _detailItem.AlphaValue
        _detailItem.RatioSuperTest.Alpha = _detailItem.AlphaValue
        _detailItem.RatioNonInfTest.Alpha = _detailItem.AlphaValue
        _detailItem.RatioChiSquare.Alpha = _detailItem.AlphaValue
        ' The ratio tests share the ratio null value read above, in the same way the difference
        ' tests share theirs.
        _detailItem.RatioNonInfTest.NullValue = _detailItem.RatioSuperTest.NullValue
        _detailItem.RatioChiSquare.NullValue = _detailItem.RatioSuperTest.NullValue

        ' The panel gives the confidence level as a percentage. For example, 95 gives 1 - 0.95 =
        ' 0.05.
        _detailItem.OneMinusConfidence = 1 - SpecialFunctions.ToDouble2(_panelObjects(5).V(0)) / 100
        ' Half of `OneMinusConfidence` is used because the interval is two-sided, so 0.05 gives
        ' the quantile at 0.025. `Math.Abs` stores the critical value as a positive number.
        _detailItem.IntervalAlpha = Math.Abs(DistributionFunctions.NormalQuantile(_detailItem.OneMinusConfidence / 2))
        ' The label turns the level back into a percentage between two string-table pieces, so
        ' 0.05 formats as 95.
        _detailItem.ConfidenceLabel = StringTable.ReadString(50523) & ListSamples.FormatNumberValue(100 * (1 - _detailItem.OneMinusConfidence), _detailItem.PercentFormat) & StringTable.ReadString(29421)
        _detailItem.AlphaLabel = StringTable.ReadString(917929) & ListSamples.FormatNumberValue(_detailItem.AlphaValue, _detailItem.AlphaFormat)

        ' Both levels must lie strictly inside (0, 1). A confidence of 100 gives 0 and fails, and
        ' 0 gives 1 and fails.
        If _detailItem.OneMinusConfidence <= 0 Or _detailItem.OneMinusConfidence >= 1 Then
            _crossTab.FormError = StringTable.ReadString(1301389)
            _crossTab.ErrorFlag = 1
            Exit Sub
        End If
        If _detailItem.AlphaValue <= 0 Or _detailItem.AlphaValue >= 1 Then
            _crossTab.FormError = StringTable.ReadString(1301527)
            _crossTab.ErrorFlag = 1
            Exit Sub
        End If

        ' `DoubleAlpha` is twice alpha, and anything above 0.5 is cut to 0.45. For example, 0.05
        ' gives 0.10 and a 90 label, while 0.3 gives 0.6, which becomes 0.45 and a 55 label.
        _detailItem.DoubleAlpha = _detailItem.AlphaValue + _detailItem.AlphaValue
        If _detailItem.DoubleAlpha > 0.5 Then
            _detailItem.DoubleAlpha = 0.45
        End If
        _detailItem.DoubleAlphaLabel = StringTable.ReadString(50523) & ListSamples.FormatNumberValue(100 * (1 - _detailItem.DoubleAlpha), _detailItem.PercentFormat) & StringTable.ReadString(29421)
        ' Unlike `IntervalAlpha`, this quantile uses the full one-sided alpha, not half of it, and
        ' `Math.Abs` again keeps it positive. Both equivalence objects then take the same alpha.
        _detailItem.EquivAlpha = Math.Abs(DistributionFunctions.NormalQuantile(_detailItem.AlphaValue))
        _detailItem.DiffEquivalence.Alpha = _detailItem.AlphaValue
        _detailItem.RatioEquivalence.Alpha = _detailItem.AlphaValue

    End Sub

End Class
End Namespace
