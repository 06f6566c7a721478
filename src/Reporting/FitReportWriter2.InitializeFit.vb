' Fills a regression-fit control record from the panel controls held in _panelObjects, before a
' fit runs. InitializeDefaults sizes the record's arrays and loads the two function-symbol tables.
' InitializeFit reads FuncSym and MaxBetas from that setup, so it has to run after
' InitializeDefaults. InitializeFit first calls LoadFormatsAndPercentiles, which builds the output
' formats, picks the Y and X variables and turns percentiles into normal quantiles. It then copies
' those variables into FPT, records the enabled term slots, reads and range-checks the iteration
' settings, and counts observations. Any failed check stores a message in FormError and returns at
' once.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Math
Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter2

    '  Purpose: This routine sets the default values for the control variables.
    Private Sub InitializeFit(ByRef d As RegressionModule.CFitType)
        
        ' This call must come first because it sets d.YVar and d.XVar, which the next lines copy
        ' into FPT and use to build labels.
        Call LoadFormatsAndPercentiles(d)
        
        d.FPT.YVar = d.YVar
        d.FPT.LabY = ProcDataHelpers.FormatValueLabel(d.VariableNames, 0, 0, d.YVar)
        ' Y's transform number is fixed at 6 here, so the YTransNo check near the end always
        ' clears the three transformed-plot flags.
        d.FPT.YTransNo = 6
        ' The transformed Y label uses the symbol of transform 6, so FuncSym must already have
        ' been filled by InitializeDefaults.
        d.FPT.LabTranY = ListSamples.ReplaceWithMode(0, d.FuncSym(d.FPT.YTransNo), StringTable.ReadString(4258), d.FPT.LabY)
        
        d.FPT.XVar = d.XVar
        d.FPT.LabX = ProcDataHelpers.FormatValueLabel(d.VariableNames, 0, 0, d.XVar)
        d.FPT.XTransNo = 6
        ' X also gets transform 6, but its transformed label is simply a copy of the plain label.
        d.FPT.LabTranX = d.FPT.LabX
        d.FPT.ModelClass = 2
        
        ' InnLimit is split into two groups of InnNumerLimit slots: slots 1 to 8 for the first set
        ' of panel flags and slots 9 to 16 for the second.
        d.FPT.InnLimit = 16
        d.FPT.InnNumerLimit = 8
        
        ' These 0-to-16 arrays replace the 100-element arrays from InitializeDefaults, so anything
        ' stored in those earlier is lost.
        d.FPT.Add = New Double(d.FPT.InnLimit) {}
        d.FPT.Inn = New Integer(d.FPT.InnLimit) {}
        d.FPT.Mult = New Double(d.FPT.InnLimit) {}
        Dim i As Integer = 0
        Dim j As Integer
        ' Each set flag appends its code to the next free slot, in the order the flags are checked
        ' rather than by code value. With only panels 31 and 29 set, Inn(1)=6, Inn(2)=4, and slots
        ' 3 to 8 stay 0. Eight flags are tested in this group, so i cannot pass 8.
        If _panelObjects(31).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 6
        End If
        If _panelObjects(32).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 7
        End If
        If _panelObjects(33).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 8
        End If
        If _panelObjects(29).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 4
        End If
        If _panelObjects(30).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 5
        End If
        If _panelObjects(27).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 2
        End If
        If _panelObjects(28).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 3
        End If
        If _panelObjects(26).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 1
        End If
        
        ' The second group always starts at slot 9, however many slots the first group used. With
        ' only panel 134 set, Inn(9)=4.
        i = 8
        If _panelObjects(131).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 6
        End If
        If _panelObjects(132).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 7
        End If
        If _panelObjects(133).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 8
        End If
        If _panelObjects(134).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 4
        End If
        If _panelObjects(135).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 5
        End If
        If _panelObjects(136).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 2
        End If
        If _panelObjects(137).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 3
        End If
        If _panelObjects(138).V(0) Then
            i = i + 1
            d.FPT.Inn(i) = 1
        End If
        
        ' Slots 1 to 16 get an additive offset of 0 and a multiplier of 1. Slot 0 keeps the array
        ' default.
        For j = 1 To d.FPT.InnLimit
            d.FPT.Add(j) = 0.0#
            d.FPT.Mult(j) = 1.0#
        Next 
        
        d.FPT.Azero = SpecialFunctions.ToDouble2(_panelObjects(51).V(0))
        ' A non-numeric entry falls back to the square root of pi over 2, about 1.2533.
        If (IsNumeric(_panelObjects(71).V(0))) Then
            d.ScaleFactor = SpecialFunctions.ToDouble2(_panelObjects(71).V(0))
        Else
            d.ScaleFactor = Math.Sqrt(Math.PI / 2)
        End If
        
        d.Lambda = SpecialFunctions.ToDouble2(_panelObjects(46).V(0))
        d.LambdaIncrease = SpecialFunctions.ToDouble2(_panelObjects(47).V(0))
        d.LambdaDecrease = SpecialFunctions.ToDouble2(_panelObjects(48).V(0))
        d.NashPhi = SpecialFunctions.ToDouble2(_panelObjects(49).V(0))
        ' Each lambda setting must lie between 1e-9 and 1000, and NashPhi between 0 and 100,
        ' bounds included. The first failure stores its message and returns, so MaxIters, the
        ' display flags, Alpha, NumObs and the iteration buffer are not set on that call.
        If (d.Lambda < 1.0E-09 Or d.Lambda > 1000.0#) Then
            d.FormError = GlobalSettings.UpdateMessages(578)
            Exit Sub
        End If
        If (d.LambdaDecrease < 1.0E-09 Or d.LambdaDecrease > 1000.0#) Then
            d.FormError = GlobalSettings.UpdateMessages(579)
            Exit Sub
        End If
        If (d.LambdaIncrease < 1.0E-09 Or d.LambdaIncrease > 1000.0#) Then
            d.FormError = GlobalSettings.UpdateMessages(580)
            Exit Sub
        End If
        If (d.NashPhi < 0.0 Or d.NashPhi > 100.0) Then
            d.FormError = GlobalSettings.UpdateMessages(581)
            Exit Sub
        End If
        
        ' CInt rounds halves to the even integer, so an entry of 20.5 becomes 20.
        d.MaxIters = CInt(SpecialFunctions.ToDouble2(_panelObjects(50).V(0)))
        d.ShowIters = _panelObjects(56).V(0)
        d.ShowRS = _panelObjects(55).V(0)
        d.ShowEstimation = _panelObjects(53).V(0)
        d.ShowHighPrecision = _panelObjects(62).V(0)
        d.ShowAOV = _panelObjects(61).V(0)
        d.ShowCorrs = _panelObjects(57).V(0)
        d.ShowResid = _panelObjects(58).V(0)
        
        ' Conver alpha percent to a fraction (95% to 0.05)
        d.FPT.Alpha = SpecialFunctions.ToDouble2(_panelObjects(54).V(0))
        ' For example, a 90 percent entry becomes 0.10.
        d.FPT.Alpha = (100.0 - d.FPT.Alpha) / 100.0
        
        d.ShowProbPlotRaw = _panelObjects(91).V(0)
        d.ShowFuncPlotRaw = _panelObjects(107).V(0)
        d.ShowResidPlotRaw = _panelObjects(89).V(0)
        
        d.FPT.NumFpts = CInt(SpecialFunctions.ToDouble2(_panelObjects(55).V(0)))
        If (d.FPT.YTransNo = 6) Then
            d.ShowProbPlotTrans = 0
            d.ShowResidPlotTrans = 0
            d.ShowFuncPlotTrans = 0
        End If
        
        ' Default NumObs will be the largest dimension
        Dim k As Integer
        ' Beta, FBeta and FixedBound are reallocated to 0..MaxBetas with all values zero, which
        ' discards their earlier contents. MaxBetas comes from InitializeDefaults.
        d.FPT.NumParms = 0
        d.FPT.Beta = New Double(d.MaxBetas) {}
        d.FBeta = New Double(d.MaxBetas) {}
        d.FPT.FixedBound = New Double(d.MaxBetas) {}
        d.NumVars = 2
        
        ' Vt is indexed from 0, but slot 0 is unused. Slot 1 holds X and slot 2 holds Y.
        d.Vt = New Values.ValueType(d.NumVars) {}
        d.Vt(1).VarNo = d.XVar
        d.Vt(2).VarNo = d.YVar
        Dim UnfVal As Integer = ProcDataHelpers.GetNonEmptyRowCount()
        ' NumObs becomes the highest last-filled row among Y, X and Y again, each searched up to
        ' UnfVal. For example, with X filled to row 40 and Y to row 37, NumObs is 40.
        i = ProcDataHelpers.FindLastFilledRow(d.YVar, UnfVal)
        For k = 1 To d.NumVars
            j = ProcDataHelpers.FindLastFilledRow(d.Vt(k).VarNo, UnfVal)
            If (j > i) Then i = j
        Next k
        d.FPT.NumObs = i
        ' Zero or one row is rejected with a message, before the iteration buffer is set up.
        If (d.FPT.NumObs < 2) Then
            d.FormError = StringTable.ReadString(954796)
            Exit Sub
        End If
        
        d.MaxIterLines = 50
        ' The iteration log holds slots 0 to 50, and both counters restart at 0, so each call
        ' begins a fresh run.
        d.Iter = New RegressionModule.IterationState(d.MaxIterLines) {}
        d.NumIterLines = 0
        d.Iteration = 0
        
    End Sub
    '  Purpose: This routine reads the output formats, the variables and the percentiles.
    Private Sub LoadFormatsAndPercentiles(ByRef d As RegressionModule.CFitType)
        ' Each format pattern is built from a panel entry together with d.Dbl, which
        ' InitializeDefaults sets to 0.
        With d
            
            .FmtY = ListSamples.BuildPatternForLevel(_panelObjects(97).V(0), .Dbl)
            .FmtX = ListSamples.BuildPatternForLevel(_panelObjects(98).V(0), .Dbl)
            .FmtB = ListSamples.BuildPatternForLevel(_panelObjects(99).V(0), .Dbl)
            .FmtSb = ListSamples.BuildPatternForLevel(_panelObjects(100).V(0), .Dbl)
            .FmtR2 = ListSamples.BuildPatternForLevel(_panelObjects(101).V(0), .Dbl)
            .FmtTS = ListSamples.BuildPatternForLevel(_panelObjects(102).V(0), .Dbl)
            .FmtCI = ListSamples.BuildPatternForLevel(_panelObjects(103).V(0), .Dbl)
            .FmtSS = ListSamples.BuildPatternForLevel(_panelObjects(104).V(0), .Dbl)
            .FmtLm = ListSamples.BuildPatternForLevel(_panelObjects(105).V(0), .Dbl)
            .FmtPr = ListSamples.BuildPatternForLevel(_panelObjects(106).V(0), .Dbl)
            .FmtPct = ListSamples.BuildPatternForLevel(_panelObjects(126).V(0), .Dbl)
            
            Call ListSamples.LoadDefaultSizes(.VariableNames, .ValueLabels)
            ' YVar and XVar are parsed from panels 1 and 3, and InitializeFit reads them right
            ' after this routine returns.
            .YVar = SpecParser.ParseSingleIndex(1, _panelObjects(1).V(0))
            .XVar = SpecParser.ParseSingleIndex(1, _panelObjects(3).V(0))
            
            ' BuildSequence fills Percentile from panel 66 and returns how many values it stored.
            ' The two bounds passed sit just inside 0 and 100, where the normal quantile would be
            ' infinite.
            .NumPercentiles = SeriesModule.BuildSequence(1, _panelObjects(66).V(0), .Percentile, 1.0E-14, 99.999999999999)
            .FPT.Z = New Double(.NumPercentiles) {}
            .FPTs.Z = New Double(.NumPercentiles) {}
            Dim j As Integer
            For j = 1 To .NumPercentiles
                ' Each percent is divided by 100 before taking the quantile, so 97.5 gives 0.975
                ' and a z of about 1.96. FPTs gets an identical copy.
                .FPT.Z(j) = DistributionFunctions.NormalQuantile(.Percentile(j) / 100.0)
                .FPTs.Z(j) = .FPT.Z(j)
            Next j
            ' The lower and upper limits are also entered in percent. Entries of 2.5 and 97.5 give
            ' Zlo of about -1.96 and Zup of about 1.96, and both are mirrored into FPTs.
            .FPT.AlphaL = SpecialFunctions.ToDouble2(_panelObjects(35).V(0)) / 100.0
            .FPT.AlphaU = SpecialFunctions.ToDouble2(_panelObjects(36).V(0)) / 100.0
            .FPT.Zlo = DistributionFunctions.NormalQuantile(.FPT.AlphaL)
            .FPT.Zup = DistributionFunctions.NormalQuantile(.FPT.AlphaU)
            .FPTs.Zlo = .FPT.Zlo
            .FPTs.Zup = .FPT.Zup
        End With
    End Sub
    '  Purpose: This subroutine intializes variables used in the FIT program
    Private Sub InitializeDefaults(ByRef d As RegressionModule.CFitType)
        ' A VB array bound is the upper index, so each bound of 99 gives 100 elements (0 to 99).
        ' FuncSym and FuncSym0 hold indexes 0 to 26, with slot 0 left as Nothing.
        d.SectionList = New Reporting2.SectionListType(1) {}
        d.FuncSym = New String(26) {}
        d.FuncSym0 = New String(26) {}
        d.FPT.Add = New Double(99) {}
        d.FPT.Inn = New Integer(99) {}
        d.FPT.Mult = New Double(99) {}
        d.FPT.LabTranXs = New String(99) {}
        d.FPT.LabXs = New String(99) {}
        d.FPT.PPlotIndx = New Integer(99) {}
        d.FPT.Rplotindx = New Integer(99) {}
        d.FPT.SV = New String(4) {}
        d.FPT.Xtrans = New Integer(99) {}
        d.FPT.Xtransnos = New Integer(99) {}
        d.FPT.Ytrans = New Integer(99) {}
        
        PlotRenderer.InitializeSymbols(d.FPT.InSp)
        
        d.FPT.NumPlots = 0
        ' With NumPlots at 0, WmfName starts with a single element at index 0.
        d.WmfName = New String(d.FPT.NumPlots) {}
        d.FPT.RootType = 52
        d.Dbl = 0
        d.PrecDbl = 1.192093E-07
        ' A MaxBetas of 99 sizes every parameter array to 0..99. InitializeFit later reallocates
        ' Beta, FBeta and FixedBound with this same bound.
        d.MaxBetas = 99
        d.BetaName = New String(d.MaxBetas) {}
        d.TermName = New String(d.MaxBetas) {}
        d.LowerBound = New Double(d.MaxBetas) {}
        d.FPT.Beta = New Double(d.MaxBetas) {}
        d.FBeta = New Double(d.MaxBetas) {}
        d.FPT.FixedBound = New Double(d.MaxBetas) {}
        d.UpperBound = New Double(d.MaxBetas) {}
        ' FuncSym is indexed by transform number, since InitializeFit reads FuncSym(YTransNo) to
        ' build the transformed Y label.
        d.FuncSym(1) = StringTable.ReadString(951178)
        d.FuncSym(2) = StringTable.ReadString(951193)
        d.FuncSym(3) = StringTable.ReadString(951200)
        d.FuncSym(4) = StringTable.ReadString(951219)
        d.FuncSym(5) = StringTable.ReadString(951230)
        d.FuncSym(6) = StringTable.ReadString(4258)
        d.FuncSym(7) = StringTable.ReadString(963994)
        d.FuncSym(8) = StringTable.ReadString(964001)
        d.FuncSym(9) = StringTable.ReadString(964008)
        d.FuncSym(10) = StringTable.ReadString(964015)
        d.FuncSym(11) = StringTable.ReadString(964022)
        d.FuncSym(12) = StringTable.ReadString(964035)
        d.FuncSym(13) = StringTable.ReadString(964050)
        d.FuncSym(14) = StringTable.ReadString(964063)
        d.FuncSym(15) = StringTable.ReadString(964076)
        d.FuncSym(16) = StringTable.ReadString(964089)
        d.FuncSym(17) = StringTable.ReadString(964104)
        d.FuncSym(18) = StringTable.ReadString(964119)
        d.FuncSym(19) = StringTable.ReadString(1105553)
        d.FuncSym(20) = StringTable.ReadString(1105576)
        d.FuncSym(21) = StringTable.ReadString(1105591)
        d.FuncSym(22) = StringTable.ReadString(1105618)
        d.FuncSym(23) = StringTable.ReadString(1105641)
        d.FuncSym(24) = StringTable.ReadString(1105668)
        d.FuncSym(25) = StringTable.ReadString(1105683)
        d.FuncSym(26) = StringTable.ReadString(1105702)
        
        ' FuncSym0 is a parallel table with the same 1-to-26 indexing. Slots 9 to 18 read the same
        ' string entries as FuncSym, and the other slots read different ones.
        d.FuncSym0(1) = StringTable.ReadString(743027)
        d.FuncSym0(2) = StringTable.ReadString(743011)
        d.FuncSym0(3) = StringTable.ReadString(743018)
        d.FuncSym0(4) = StringTable.ReadString(742995)
        d.FuncSym0(5) = StringTable.ReadString(743006)
        d.FuncSym0(6) = StringTable.ReadString(295249)
        d.FuncSym0(7) = StringTable.ReadString(742985)
        d.FuncSym0(8) = StringTable.ReadString(742990)
        d.FuncSym0(9) = StringTable.ReadString(964008)
        d.FuncSym0(10) = StringTable.ReadString(964015)
        d.FuncSym0(11) = StringTable.ReadString(964022)
        d.FuncSym0(12) = StringTable.ReadString(964035)
        d.FuncSym0(13) = StringTable.ReadString(964050)
        d.FuncSym0(14) = StringTable.ReadString(964063)
        d.FuncSym0(15) = StringTable.ReadString(964076)
        d.FuncSym0(16) = StringTable.ReadString(964089)
        d.FuncSym0(17) = StringTable.ReadString(964104)
        d.FuncSym0(18) = StringTable.ReadString(964119)
        d.FuncSym0(19) = StringTable.ReadString(1105721)
        d.FuncSym0(20) = StringTable.ReadString(1105738)
        d.FuncSym0(21) = StringTable.ReadString(1105753)
        d.FuncSym0(22) = StringTable.ReadString(743091)
        d.FuncSym0(23) = StringTable.ReadString(1105770)
        d.FuncSym0(24) = StringTable.ReadString(1105785)
        d.FuncSym0(25) = StringTable.ReadString(1105798)
        d.FuncSym0(26) = StringTable.ReadString(1105813)
        
     End Sub
    
End Class
End Namespace
