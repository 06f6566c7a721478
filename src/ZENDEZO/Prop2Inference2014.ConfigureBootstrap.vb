' Reads the form's panel entries into the class's shared `_choiceFlags` and `_bootSettings`
' records, so that later routines work from settled values. It enables the table and interval
' blocks whose paired flags are both set, and copies the iteration counts. It then turns off
' blocks that `Inputs.MaxN` outruns. Bootstrap settings follow, unless a bootstrap run finds a
' form error, which sets `_crossTab.ErrorFlag` and leaves every later field untouched. The
' odds-ratio values and limits are normalised so the reciprocals taken from them stay finite, and
' the display labels are built last.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Prop2Inference2014

    Private Sub ConfigureBootstrap()

        ' Check to see if the tables were requested
        If (_choiceFlags.ICalc * _choiceFlags.iDataSheet) Then
            ' The product of the two flags is nonzero only when both are nonzero, so this block
            ' runs only when both are set; the three other blocks below use the same test.
            _choiceFlags.RR.Active = 1
            _choiceFlags.RR.NumSteps = 5
            ' Panel entry 219 supplies the bin count for all four blocks and also
            ' `Display.SymPrec` further down.
            _choiceFlags.RR.NumBins = CInt(SpecialFunctions.ToDouble2(_panelObjects(219).V(0)))
            _choiceFlags.RR.Reduct = 0.1
        End If
        If (_choiceFlags.CICalc * _choiceFlags.ConfInt) Then
            _choiceFlags.RRCI.Active = 1
            _choiceFlags.RRCI.NumSteps = 7
            _choiceFlags.RRCI.NumBins = CInt(SpecialFunctions.ToDouble2(_panelObjects(219).V(0)))
            _choiceFlags.RRCI.Reduct = 0.1
        End If

        ' Check the number of simulations to do
        _choiceFlags.MCIters = CInt(SpecialFunctions.ToDouble2(_panelObjects(218).V(0)))

        ' `MCIters` has just been set, so `NReps` and the two `MaxN` fields all follow the same
        ' panel entry 218.
        _choiceFlags.Inputs.NReps = _choiceFlags.MCIters
        _choiceFlags.RRCI.MaxN = SpecialFunctions.ToDouble2(_panelObjects(218).V(0))
        _choiceFlags.RRICI.MaxN = SpecialFunctions.ToDouble2(_panelObjects(218).V(0))

        If (_choiceFlags.ICalc * _choiceFlags.DoSim) Then
            _choiceFlags.RRU.Active = 1
            _choiceFlags.RRU.NumSteps = 5
            _choiceFlags.RRU.NumBins = CInt(SpecialFunctions.ToDouble2(_panelObjects(219).V(0)))
            _choiceFlags.RRU.Reduct = 0.1
        End If
        If (_choiceFlags.CICalc * _choiceFlags.CISim) Then
            _choiceFlags.RRICI.Active = 1
            _choiceFlags.RRICI.NumSteps = 7
            _choiceFlags.RRICI.NumBins = CInt(SpecialFunctions.ToDouble2(_panelObjects(219).V(0)))
            _choiceFlags.RRICI.Reduct = 0.1
        End If

        ' These checks run after the blocks above, so the switches they set override what those
        ' blocks chose for the same fields.
        If (_choiceFlags.Inputs.MaxN > _choiceFlags.RR.MaxN) Then
            _choiceFlags.DoRR = 1
            _choiceFlags.DoIRR = 0
        End If
        ' This compares against the simulation count read from entry 218 a few lines up.
        If (_choiceFlags.Inputs.MaxN > _choiceFlags.MCIters) Then
            _choiceFlags.DoST1 = 1
            _choiceFlags.DoST2 = 0
        End If

        If (_choiceFlags.Inputs.MaxN > _choiceFlags.RRU.MaxN) Then
            _choiceFlags.DoRU = 0
            ' This clears `Active` even when it was set to 1 just above, so when `MaxN` is
            ' exceeded, neither `RRU` nor `RRICI` stays active.
            _choiceFlags.RRU.Active = 0
            _choiceFlags.RRICI.Active = 0
            _choiceFlags.doSim2 = 1
        End If

        ' Get the bootstrap settings
        _bootSettings.MCActive = CInt(Math.Sqrt(_panelObjects(22).V(0)))
        ' This is a separate iteration count from `_choiceFlags.MCIters`; it comes from panel
        ' entry 33, not 218.
        _bootSettings.MCIters = CInt(SpecialFunctions.ToDouble2(_panelObjects(33).V(0)))
        _bootSettings.Active = _choiceFlags.DoBoot

        If (_bootSettings.Active <> 0) Then
            ' The exit happens only for an active bootstrap whose seed was not generated and whose
            ' form reports an error; otherwise reading continues.
            If (Not _bootSettings.SeedWasGenerated) And _crossTab.FormError <> "" Then
                _crossTab.ErrorFlag = 1
                Exit Sub
            End If
        End If

        _bootSettings.Azero = GlobalSettings.TinyEpsilon
        ' This keeps `Azero` at no more than 1e-20, so a global epsilon of 1e-15 becomes 1e-20,
        ' while 1e-25 stays as is.
        If (_bootSettings.Azero > 1.0E-20) Then _bootSettings.Azero = 1.0E-20
        _bootSettings.Nb = CInt(SpecialFunctions.ToDouble2(_panelObjects(23).V(0)))
        _bootSettings.Redos = CInt(SpecialFunctions.ToDouble2(_panelObjects(24).V(0)))
        ' `Percentiles` is stored as one more than the panel value.
        _bootSettings.Percentiles = _panelObjects(26).V(0) + 1
        _bootSettings.CL_Type = _panelObjects(25).V(0)
        _bootSettings.NAlphas = 1
        ' `New Double(1)` creates two elements, indices 0 and 1, although `NAlphas` is 1.
        _bootSettings.Alpha = New Double(1) {}

        ' Retrieve the rest of the parameters
        _choiceFlags.mDoRegular = SpecialFunctions.ToDouble2(_panelObjects(28).V(0))
        _choiceFlags.mCalcCI = SpecialFunctions.ToDouble2(_panelObjects(30).V(0))
        _choiceFlags.mTestNoDiff = SpecialFunctions.ToDouble2(_panelObjects(31).V(0))
        _choiceFlags.mTestNI = SpecialFunctions.ToDouble2(_panelObjects(339).V(0))
        _choiceFlags.mTestNS = SpecialFunctions.ToDouble2(_panelObjects(322).V(0))
        _choiceFlags.mTestTOST = SpecialFunctions.ToDouble2(_panelObjects(332).V(0))

        _choiceFlags.drr = SpecialFunctions.ToDouble2(_panelObjects(302).V(0))
        _choiceFlags.d0 = SpecialFunctions.ToDouble2(_panelObjects(304).V(0))
        _choiceFlags.dOp = SpecialFunctions.ToDouble2(_panelObjects(314).V(0))

        _choiceFlags.nNIS = SpecialFunctions.ToDouble2(_panelObjects(369).V(0))
        _choiceFlags.nNS = SpecialFunctions.ToDouble2(_panelObjects(379).V(0))
        _choiceFlags.nTOST = SpecialFunctions.ToDouble2(_panelObjects(389).V(0))

        _choiceFlags.pA = SpecialFunctions.ToDouble2(_panelObjects(341).V(0))
        _choiceFlags.pA_Diff = SpecialFunctions.ToDouble2(_panelObjects(464).V(0))
        _choiceFlags.propZero = SpecialFunctions.ToDouble2(_panelObjects(361).V(0))

        _choiceFlags.OR_Base = SpecialFunctions.ToDouble2(_panelObjects(53).V(0))

        _choiceFlags.OR_10 = Abs(SpecialFunctions.ToDouble2(_panelObjects(54).V(0)))
        ' After these two lines `OR_10` is always greater than 1. For example, -0.5 becomes 0.5
        ' and then 2, and 0 or 1 becomes 1.01. This keeps `1 / OR_10` finite and below 1.
        If (_choiceFlags.OR_10 = 0 Or _choiceFlags.OR_10 = 1) Then _choiceFlags.OR_10 = 1.01
        If (_choiceFlags.OR_10 < 1) Then _choiceFlags.OR_10 = 1 / _choiceFlags.OR_10

        _choiceFlags.OR_01 = Abs(SpecialFunctions.ToDouble2(_panelObjects(55).V(0)))
        ' The same normalisation as for `OR_10`: `OR_01` always ends up above 1.
        If (_choiceFlags.OR_01 = 0 Or _choiceFlags.OR_01 = 1) Then _choiceFlags.OR_01 = 1.01
        If (_choiceFlags.OR_01 < 1) Then _choiceFlags.OR_01 = 1 / _choiceFlags.OR_01

        ' Get the lower limit for group 1
        If (Trim(_panelObjects(56).V(0)) <> "") Then
            ' An entered lower limit is forced to be zero or negative. A blank entry falls back to
            ' the negated `OR_Base`.
            _choiceFlags.ORL1 = -Abs(SpecialFunctions.ToDouble2(_panelObjects(56).V(0)))
        Else
            _choiceFlags.ORL1 = -_choiceFlags.OR_Base
        End If

        ' Get the upper limit for group 1
        If (Trim(_panelObjects(57).V(0)) <> "") Then
            _choiceFlags.ORU1 = Abs(SpecialFunctions.ToDouble2(_panelObjects(57).V(0)))
        ElseIf (_choiceFlags.OR_10 > 0) Then
            _choiceFlags.ORU1 = 1 / _choiceFlags.OR_10
        End If
        ' An upper limit that is zero or at least 1 is replaced by the reciprocal. With `OR_10` =
        ' 2 it becomes 0.5, so `ORU1` always lies strictly between 0 and 1.
        If (_choiceFlags.ORU1 = 0 Or _choiceFlags.ORU1 >= 1) Then _choiceFlags.ORU1 = 1 / _choiceFlags.OR_10

        ' Get the lower limit for group 0
        If (Trim(_panelObjects(58).V(0)) <> "") Then
            _choiceFlags.ORL0 = Abs(SpecialFunctions.ToDouble2(_panelObjects(58).V(0)))
        ElseIf (_choiceFlags.OR_01 > 0) Then
            _choiceFlags.ORL0 = 1 / _choiceFlags.OR_01
        End If
        ' As with `ORU1`, `ORL0` always ends strictly between 0 and 1. For example, `OR_01` = 4
        ' gives 0.25.
        If (_choiceFlags.ORL0 = 0 Or _choiceFlags.ORL0 >= 1) Then _choiceFlags.ORL0 = 1 / _choiceFlags.OR_01

        _choiceFlags.Display.SymPrec = CInt(SpecialFunctions.ToDouble2(_panelObjects(219).V(0)))

        'Set up the two tables
        If (_panelObjects(91).V(0) > 0) Then
            ' Both copies of `cn2` are set together in each branch so they never disagree: one
            ' more than entry 43 when entry 91 is positive, otherwise 0.
            _choiceFlags.cn2 = _panelObjects(43).V(0) + 1
            _choiceFlags.Inputs.cn2 = _panelObjects(43).V(0) + 1
        Else
            _choiceFlags.cn2 = 0
            _choiceFlags.Inputs.cn2 = 0
        End If

        _choiceFlags.Restrict = Abs(SpecialFunctions.ToDouble2(_panelObjects(44).V(0)))
        ' Like `cn2`, `Restrict` is stored in both places, and as an absolute value it is never
        ' negative.
        _choiceFlags.Inputs.Restrict = Abs(SpecialFunctions.ToDouble2(_panelObjects(44).V(0)))

        _choiceFlags.mRRLabel = ListSamples.BuildPatternForLevel(_panelObjects(457).V(0), _formatMode)
        _choiceFlags.mO1Label = ListSamples.BuildPatternForLevel(_panelObjects(456).V(0), _formatMode)

        _choiceFlags.Ha1 = ListSamples.BuildPatternForLevel(_panelObjects(20).V(0), _formatMode)
        _choiceFlags.Ho1 = ListSamples.BuildPatternForLevel(_panelObjects(7).V(0), _formatMode)
        _choiceFlags.ResultsLabel = ListSamples.BuildPatternForLevel(_panelObjects(19).V(0), _formatMode)
        ' Both `Ha1` and `ClinLabel` are built from panel entry 20 with the same `_formatMode`.
        _choiceFlags.ClinLabel = ListSamples.BuildPatternForLevel(_panelObjects(20).V(0), _formatMode)
        _choiceFlags.ReplyLabel = ListSamples.BuildPatternForLevel(_panelObjects(15).V(0), _formatMode)

    End Sub

End Class
End Namespace
