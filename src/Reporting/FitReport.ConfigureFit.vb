' Turns the fit dialog's panel settings into a regression specification held in one CFitType
' record passed ByRef. InitializeDefaults allocates the record's arrays, sets MaxBetas and fills
' the FuncSym name tables, so it must run before ConfigureFit, which reads FuncSym(6) and sizes
' beta arrays from MaxBetas. ConfigureFit first calls LoadFormatsAndVariables for output formats,
' the X and Y variable numbers and normal critical values. It then fills the transformation list,
' estimation controls, report switches and observation count. A rejected setting stores a message
' in FormError and returns early, leaving the later fields unset.
Namespace Reporting

    Partial Friend NotInheritable Class FitReport

        ''' <summary>
        ''' Callers must check FormError after this returns, because every validation failure exits
        ''' without raising an error.
        ''' </summary>
        Private Sub ConfigureFit(ByRef d As RegressionModule.CFitType)
            ' Must come first: it sets YVar and XVar, which the label lookups just below read.
            LoadFormatsAndVariables(d)

            d.FPT.YVar = d.YVar
            d.FPT.LabY = ProcDataHelpers.FormatValueLabel(d.VariableNames, 0, 0, d.YVar)
            d.FPT.YTransNo = 6
            ' Once InitializeDefaults has filled FuncSym, index 6 holds "Log", so the Y label is
            ' passed through ReplaceWithMode with that name, while the X label below is copied
            ' unchanged.
            d.FPT.LabTranY = ListSamples.ReplaceWithMode(0, d.FuncSym(d.FPT.YTransNo), "Log", d.FPT.LabY)

            d.FPT.XVar = d.XVar
            d.FPT.LabX = ProcDataHelpers.FormatValueLabel(d.VariableNames, 0, 0, d.XVar)
            d.FPT.XTransNo = 6
            d.FPT.LabTranX = d.FPT.LabX

            d.FPT.ModelClass = 2

            'Specify Transformation List
            d.FPT.InnLimit = 16
            d.FPT.InnNumerLimit = 8

            ' ReDim without Preserve replaces the 100-slot arrays from InitializeDefaults with
            ' zeroed slots 0 to 16, so any slot no checkbox fills stays 0.
            ReDim d.FPT.Add(d.FPT.InnLimit)
            ReDim d.FPT.Inn(d.FPT.InnLimit)
            ReDim d.FPT.Mult(d.FPT.InnLimit)

            ' Slots 1 to 8 take codes from the first checkbox group in this fixed order, packed
            ' with no gaps: with only controls 32 and 27 checked, Inn(1)=7, Inn(2)=2 and Inn(3..8)
            ' stay 0.
            Dim i As Integer = 0
            If CBool(_panelObjects(31).V(0)) Then i += 1 : d.FPT.Inn(i) = 6
            If CBool(_panelObjects(32).V(0)) Then i += 1 : d.FPT.Inn(i) = 7
            If CBool(_panelObjects(33).V(0)) Then i += 1 : d.FPT.Inn(i) = 8
            If CBool(_panelObjects(29).V(0)) Then i += 1 : d.FPT.Inn(i) = 4
            If CBool(_panelObjects(30).V(0)) Then i += 1 : d.FPT.Inn(i) = 5
            If CBool(_panelObjects(27).V(0)) Then i += 1 : d.FPT.Inn(i) = 2
            If CBool(_panelObjects(28).V(0)) Then i += 1 : d.FPT.Inn(i) = 3
            If CBool(_panelObjects(26).V(0)) Then i += 1 : d.FPT.Inn(i) = 1

            ' The second group always starts at slot 9, whatever the first group filled, so it
            ' writes only slots 9 to 16.
            i = 8
            If CBool(_panelObjects(131).V(0)) Then i += 1 : d.FPT.Inn(i) = 6
            If CBool(_panelObjects(132).V(0)) Then i += 1 : d.FPT.Inn(i) = 7
            If CBool(_panelObjects(133).V(0)) Then i += 1 : d.FPT.Inn(i) = 8
            If CBool(_panelObjects(134).V(0)) Then i += 1 : d.FPT.Inn(i) = 4
            If CBool(_panelObjects(135).V(0)) Then i += 1 : d.FPT.Inn(i) = 5
            If CBool(_panelObjects(136).V(0)) Then i += 1 : d.FPT.Inn(i) = 2
            If CBool(_panelObjects(137).V(0)) Then i += 1 : d.FPT.Inn(i) = 3
            If CBool(_panelObjects(138).V(0)) Then i += 1 : d.FPT.Inn(i) = 1

            ' Every list slot gets no additive offset and a unit multiplier; slot 0 of each array
            ' is left at zero.
            For i = 1 To d.FPT.InnLimit
                d.FPT.Add(i) = 0 : d.FPT.Mult(i) = 1
            Next i

            'Model Estimation Parameters
            d.FPT.Azero = SpecialFunctions.ToDouble2(_panelObjects(51).V(0))

            ' A blank or non-numeric entry falls back to the square root of 1.570796326794895,
            ' about 1.2533.
            If IsNumeric(_panelObjects(71).V(0)) Then
                d.ScaleFactor = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
            Else
                d.ScaleFactor = Math.Sqrt(1.570796326794895)
            End If


            d.Lambda = SpecialFunctions.ToDouble2(_panelObjects(46).V(0))
            d.LambdaIncrease = SpecialFunctions.ToDouble2(_panelObjects(47).V(0))
            d.LambdaDecrease = SpecialFunctions.ToDouble2(_panelObjects(48).V(0))
            d.NashPhi = SpecialFunctions.ToDouble2(_panelObjects(49).V(0))

            ' Each of the three step controls must lie between 1e-9 and 1000 inclusive; the checks
            ' run in order, and only the first failing one is reported.
            If d.Lambda < 0.000000001 Or d.Lambda > 1000 Then
                d.FormError = GlobalSettings.UpdateMessages(578)
                Exit Sub
            End If
            If d.LambdaDecrease < 0.000000001 Or d.LambdaDecrease > 1000 Then
                d.FormError = GlobalSettings.UpdateMessages(579)
                Exit Sub
            End If
            If d.LambdaIncrease < 0.000000001 Or d.LambdaIncrease > 1000 Then
                d.FormError = GlobalSettings.UpdateMessages(580)
                Exit Sub
            End If
            ' NashPhi is accepted from 0 to 100 inclusive.
            If d.NashPhi < 0 Or d.NashPhi > 100 Then
                d.FormError = GlobalSettings.UpdateMessages(581)
                Exit Sub
            End If

            ' CInt rounds to the nearest integer with halves going to even, so 10.5 gives 10; a
            ' value beyond Integer range throws.
            d.MaxIters = CInt(SpecialFunctions.ToDouble2(_panelObjects(50).V(0)))

            'Iteration Report Parameters
            d.ShowIters = CInt(_panelObjects(56).V(0))
            d.ShowRS = CInt(_panelObjects(55).V(0))
            d.ShowEstimation = CInt(_panelObjects(53).V(0))
            d.ShowHighPrecision = CInt(_panelObjects(62).V(0))
            d.ShowAOV = CInt(_panelObjects(61).V(0))
            d.ShowCorrs = CInt(_panelObjects(57).V(0))
            d.ShowResid = CInt(_panelObjects(58).V(0))

            d.FPT.Alpha = SpecialFunctions.ToDouble2(_panelObjects(54).V(0))
            ' The control holds a confidence percent, so 95 becomes (100 - 95) / 100 = 0.05.
            d.FPT.Alpha = (100 - d.FPT.Alpha) / 100

            'Report Residual Analysis Plots
            d.ShowProbPlotRaw = CInt(_panelObjects(91).V(0))
            d.ShowFuncPlotRaw = CInt(_panelObjects(107).V(0))
            d.ShowResidPlotRaw = CInt(_panelObjects(89).V(0))

            d.FPT.NumFpts = CInt(SpecialFunctions.ToDouble2(_panelObjects(55).V(0)))

            ' YTransNo is set to 6 above, so this branch runs on every call and the
            ' transformed-scale plot switches are always cleared.
            If d.FPT.YTransNo = 6 Then
                d.ShowProbPlotTrans = 0
                d.ShowResidPlotTrans = 0
                d.ShowFuncPlotTrans = 0
            End If

            d.FPT.NumParms = 0

            ' These sizes come from MaxBetas set in InitializeDefaults; the ReDim also clears any
            ' estimates left from an earlier run.
            ReDim d.FPT.Beta(d.MaxBetas)
            ReDim d.FBeta(d.MaxBetas)
            ReDim d.FPT.FixedBound(d.MaxBetas)

            ' Vt slot 1 holds X and slot 2 holds Y; slot 0 is not used.
            d.NumVars = 2
            ReDim d.Vt(d.NumVars)
            'Set variables into the value types
            d.Vt(1).VarNo = d.XVar
            d.Vt(2).VarNo = d.YVar

            'Determine the largest number of observations
            Dim MaxNumbObs As Integer = ProcDataHelpers.GetNonEmptyRowCount()
            ' LargestN starts from the Y column, and the loop below checks X and Y again, keeping
            ' the largest of the results as the observation count.
            Dim LargestN As Integer = ProcDataHelpers.FindLastFilledRow(d.YVar, MaxNumbObs)
            Dim TempN As Integer

            ' This loop reuses i, which no longer holds anything from the transformation list.
            For i = 1 To d.NumVars
                TempN = ProcDataHelpers.FindLastFilledRow(d.Vt(i).VarNo, MaxNumbObs)
                If TempN > LargestN Then LargestN = TempN
            Next i

            'This is the number of observations to be analyzed
            d.FPT.NumObs = LargestN
            ' With fewer than two rows there is nothing to fit, so the run stops with a message.
            If d.FPT.NumObs < 2 Then
                d.FormError = StringTable.ReadString(954796)
                Exit Sub
            End If

            d.MaxIterLines = 50
            ' The iteration log holds slots 0 to 50, and both counters are reset so a rerun starts
            ' a fresh log.
            ReDim d.Iter(d.MaxIterLines)
            d.NumIterLines = 0
            d.Iteration = 0

        End Sub

        ''' <summary>
        ''' ConfigureFit depends on this method to set YVar, XVar, the format patterns and the
        ''' normal critical values before it reads them.
        ''' </summary>
        Private Sub LoadFormatsAndVariables(ByRef d As RegressionModule.CFitType)

            'Specifications used to format the general output.
            d.FmtY = ListSamples.BuildPatternForLevel(_panelObjects(97).V(0), d.Dbl)
            d.FmtX = ListSamples.BuildPatternForLevel(_panelObjects(98).V(0), d.Dbl)
            d.FmtB = ListSamples.BuildPatternForLevel(_panelObjects(99).V(0), d.Dbl)
            d.FmtSb = ListSamples.BuildPatternForLevel(_panelObjects(100).V(0), d.Dbl)
            d.FmtR2 = ListSamples.BuildPatternForLevel(_panelObjects(101).V(0), d.Dbl)


            'Specifications used to format the analysis of variance table.
            d.FmtTS = ListSamples.BuildPatternForLevel(_panelObjects(102).V(0), d.Dbl)
            d.FmtCI = ListSamples.BuildPatternForLevel(_panelObjects(103).V(0), d.Dbl)
            d.FmtSS = ListSamples.BuildPatternForLevel(_panelObjects(104).V(0), d.Dbl)
            d.FmtLm = ListSamples.BuildPatternForLevel(_panelObjects(105).V(0), d.Dbl)
            d.FmtPr = ListSamples.BuildPatternForLevel(_panelObjects(106).V(0), d.Dbl)
            d.FmtPct = ListSamples.BuildPatternForLevel(_panelObjects(126).V(0), d.Dbl)

            ListSamples.LoadDefaultSizes(d.VariableNames, d.ValueLabels)

            'Header Information
            d.YVar = SpecParser.ParseSingleIndex(1, _panelObjects(1).V(0))
            d.XVar = SpecParser.ParseSingleIndex(1, _panelObjects(3).V(0))

            'Specifiy the percentile values
            d.NumPercentiles = SeriesModule.BuildSequence(1, CStr(_panelObjects(66).V(0)), d.Percentile, 1.0E-14, 99.999999999999)
            ReDim d.FPT.Z(d.NumPercentiles)
            ReDim d.FPTs.Z(d.NumPercentiles)
            Dim i As Integer

            For i = 1 To d.NumPercentiles
                'Specify the critical values
                d.FPT.Z(i) = DistributionFunctions.NormalQuantile(d.Percentile(i) / 100)
                d.FPTs.Z(i) = d.FPT.Z(i)     'These are the value which get restored at the end of variance estimation so the correct values are used for the report.
            Next i

            ' Both controls hold percents, so 2.5 becomes 0.025 and gives a Zlo of about -1.96.
            d.FPT.AlphaL = SpecialFunctions.ToDouble2(_panelObjects(35).V(0)) / 100
            d.FPT.AlphaU = SpecialFunctions.ToDouble2(_panelObjects(36).V(0)) / 100
            d.FPT.Zlo = DistributionFunctions.NormalQuantile(d.FPT.AlphaL)
            d.FPT.Zup = DistributionFunctions.NormalQuantile(d.FPT.AlphaU)
            d.FPTs.Zlo = d.FPT.Zlo     'These are the value which get restored at the end of variance estimation so the correct values are used for the report.
            d.FPTs.Zup = d.FPT.Zup

        End Sub

        ''' <summary>
        ''' Must run before ConfigureFit, which reads the FuncSym names and MaxBetas set here.
        ''' </summary>
        Private Sub InitializeDefaults(ByRef d As RegressionModule.CFitType)

            ReDim d.SectionList(1)

            'Define function names.
            ReDim d.FuncSym(26), d.FuncSym0(26)

            'Define transformations.
            ReDim d.FPT.Add(99), d.FPT.Inn(99), d.FPT.Mult(99), d.FPT.LabTranXs(99), d.FPT.LabXs(99)
            ReDim d.FPT.PPlotIndx(99), d.FPT.Rplotindx(99), d.FPT.SV(4), d.FPT.Xtrans(99), d.FPT.Xtransnos(99), d.FPT.Ytrans(99)
            PlotRenderer.InitializeSymbols(d.FPT.InSp)
            d.FPT.NumPlots = 0
            ' With NumPlots at 0 this leaves a single slot, index 0.
            ReDim d.WmfName(d.FPT.NumPlots)
            d.FPT.RootType = 52
            d.Dbl = 0

            d.PrecDbl = 1.192093E-07

            ' Every beta array here and in ConfigureFit is sized from this value.
            d.MaxBetas = 99
            '100 Original Parameter Estimate and Bound Variables
            ReDim d.BetaName(d.MaxBetas), d.TermName(d.MaxBetas), d.LowerBound(d.MaxBetas)
            ReDim d.FPT.Beta(d.MaxBetas), d.FBeta(d.MaxBetas), d.FPT.FixedBound(d.MaxBetas), d.UpperBound(d.MaxBetas)

            ' The two tables agree at 1 to 5 and 9 to 22 but differ at 6 to 8 and 23 to 26, so an
            ' index names the same thing only within one table.
            d.FuncSym(1) = "Linear"
            d.FuncSym(2) = "Squared"
            d.FuncSym(3) = "Cubed"
            d.FuncSym(4) = "Square root"
            d.FuncSym(5) = "Inverse"
            d.FuncSym(6) = "Log"
            d.FuncSym(7) = "Lommel"
            d.FuncSym(8) = "Lommel Squared"
            d.FuncSym(9) = "Spherical"
            d.FuncSym(10) = "Spherical Squared"
            d.FuncSym(11) = "Spherical Cubed"
            d.FuncSym(12) = "J0"
            d.FuncSym(13) = "J0 Squared"
            d.FuncSym(14) = "J1"
            d.FuncSym(15) = "J1 Squared"
            d.FuncSym(16) = "Y0"
            d.FuncSym(17) = "Y0 Squared"
            d.FuncSym(18) = "Y1"
            d.FuncSym(19) = "Y1 Squared"
            d.FuncSym(20) = "Bessel I0"
            d.FuncSym(21) = "Bessel I0 Squared"
            d.FuncSym(22) = "Bessel I1"
            d.FuncSym(23) = "Bessel I1 Squared"
            d.FuncSym(24) = "Bessel K0"
            d.FuncSym(25) = "Bessel K0 Squared"
            d.FuncSym(26) = "Bessel K1"
            d.FuncSym0(1) = "Linear"
            d.FuncSym0(2) = "Squared"
            d.FuncSym0(3) = "Cubed"
            d.FuncSym0(4) = "Square root"
            d.FuncSym0(5) = "Inverse"
            d.FuncSym0(6) = "Anti-Log Plot"
            d.FuncSym0(7) = "Max(X,LSL)"
            d.FuncSym0(8) = "Negative X Replace"
            d.FuncSym0(9) = "Spherical"
            d.FuncSym0(10) = "Spherical Squared"
            d.FuncSym0(11) = "Spherical Cubed"
            d.FuncSym0(12) = "J0"
            d.FuncSym0(13) = "J0 Squared"
            d.FuncSym0(14) = "J1"
            d.FuncSym0(15) = "J1 Squared"
            d.FuncSym0(16) = "Y0"
            d.FuncSym0(17) = "Y0 Squared"
            d.FuncSym0(18) = "Y1"
            d.FuncSym0(19) = "Y1 Squared"
            d.FuncSym0(20) = "Bessel I0"
            d.FuncSym0(21) = "Bessel I0 Squared"
            d.FuncSym0(22) = "Bessel I1"
            d.FuncSym0(23) = "Bessel K0"
            d.FuncSym0(24) = "Bessel K0 Squared"
            d.FuncSym0(25) = "Bessel K1"
            d.FuncSym0(26) = "Bessel K1 Squared"


        End Sub

    End Class

End Namespace
