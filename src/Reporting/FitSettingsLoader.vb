' Copies the analysis dialog's control values (panelObjects, addressed by fixed position, value in
' V(0)) into the fit settings passed ByRef. It fills them in this order: the transform function
' names, the variable names and labels, the plotting X values, the display formats and the random
' seed. It then reads the variables and their labels, checks the optimiser parameters and parses
' ten bounds. Last come the display flags, the variable table and the bootstrap settings. A
' failure writes FormError and returns at once, so the caller must check FormError, because every
' field after the failing step keeps its earlier value.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Friend Module FitSettingsLoader

    Public Sub LoadFitSettings(ByRef fitType As RegressionModule.CFitType, ByRef panelObjects() As Reporting2.PanelObjType)

        Dim xIndex, boundIndex As Integer
        ' ReDim gives indices 0 to 7, and slot 0 is never filled, so transform numbers are 1-based
        ' and the panel's 0-based choices are shifted by one further down.
        ReDim fitType.FuncName(7)

        fitType.FuncName(1) = StringTable.ReadString(951178) '"exp(   )"
        fitType.FuncName(2) = StringTable.ReadString(951193)  '"1/( 1 + exp(   )  )"
        fitType.FuncName(3) = StringTable.ReadString(951200)  '"A/( 1 + exp(   )  )"
        fitType.FuncName(4) = StringTable.ReadString(951219)  '"A/( 1 + exp(  +  )  )"
        fitType.FuncName(5) = StringTable.ReadString(951230)  '"1-1/( 1 + exp(   )  )"
        fitType.FuncName(6) = StringTable.ReadString(4258)  '"log(  )"
        fitType.FuncName(7) = StringTable.ReadString(951245)  '"A-A/( 1 + exp(   )  )"

        'Declare VariableNames and ValueLabels
        ListSamples.LoadDefaultSizes(fitType.VariableNames, fitType.ValueLabels)

        'X values for Response Surface Plotting

        fitType.NXVals = SeriesModule.BuildSequence(0, CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {panelObjects(61).V(0)}, Nothing, Nothing, Nothing)), fitType.XVals, -1.7E+308, 1.7E+308)

        ' BuildSequence is bounded to plus or minus 1.7E+308 and returns the count of values.
        ' Elements 1 to that count are copied to the bootstrap copy only when the count is
        ' positive, and element 0 is not copied.
        If fitType.NXVals > 0 Then
            fitType.BT.NXVals = fitType.NXVals
            ReDim fitType.BT.XVals(fitType.NXVals)
            For xIndex = 1 To fitType.NXVals
                fitType.BT.XVals(xIndex) = fitType.XVals(xIndex)
            Next
        End If

        'Raw or Transformed (Linear or Log) Data and Plots
        '0 Raw Data and Plots
        '1 Linear Data and Plots (Mklinear)
        fitType.Dbl = CInt(panelObjects(19).V(0))
        ' Panel value 1 becomes 0, and any other value, 0 included, becomes 2. The result is
        ' passed to every BuildDigitPattern call below.
        If fitType.Dbl = 1 Then fitType.Dbl = 0 Else fitType.Dbl = 2

        fitType.FmtB = ListSamples.BuildDigitPattern(panelObjects(68).V(0), fitType.Dbl)
        fitType.FmtPr = ListSamples.BuildDigitPattern(panelObjects(67).V(0), fitType.Dbl)
        fitType.FmtX = ListSamples.BuildDigitPattern(panelObjects(66).V(0), fitType.Dbl)
        fitType.FmtY = ListSamples.BuildDigitPattern(panelObjects(65).V(0), fitType.Dbl)
        fitType.FmtSS = ListSamples.BuildDigitPattern(panelObjects(64).V(0), fitType.Dbl)
        'RandomSeed

        fitType.BT.RandomSeed = SpecialFunctions.ToDouble2(panelObjects(63).V(0))
        ' InitializeRandom reports problems through FormError, so the check that follows stops
        ' before any variable or model setting is read.
        TextBuilder.InitializeRandom(fitType.BT.RandomSeed, fitType.BT.SeedWasGenerated, fitType.FormError)
        If fitType.FormError <> "" Then Exit Sub

        'Do Monte-Carlo stimulation
        fitType.MCActive = CInt(Math.Abs(SpecialFunctions.ToDouble2(panelObjects(45).V(0))))

        'Number of Iterations for Simulation
        fitType.MCIters = SpecialFunctions.ToDouble2(panelObjects(17).V(0))

        ' Y and X are parsed with a first argument of 1, F and G with 0. F and G are optional and
        ' are used only when their index is above zero.
        fitType.YVar = SpecParser.ParseSingleIndex(1, panelObjects(1).V(0))

        fitType.FPT.LabY = ProcDataHelpers.FormatValueLabel(fitType.VariableNames, 0, 0, fitType.YVar)

        ' A panel value of 0 selects FuncName(1). For example, panel value 5 gives index 6. A
        ' value outside 0 to 6 would index past FuncName.
        fitType.FPT.YTransNo = CInt(panelObjects(2).V(0) + 1)
        ' The chosen function name, the same string id that fills FuncName(6), and the Y label go
        ' to ReplaceWithMode to build the transformed Y label.
        fitType.FPT.LabTranY = ListSamples.ReplaceWithMode(0, fitType.FuncName(fitType.FPT.YTransNo), StringTable.ReadString(4258), fitType.FPT.LabY)

        fitType.XVar = SpecParser.ParseSingleIndex(1, panelObjects(3).V(0))
        fitType.FPT.LabX = ProcDataHelpers.FormatValueLabel(fitType.VariableNames, 0, 0, fitType.XVar)

        fitType.FVar = SpecParser.ParseSingleIndex(0, panelObjects(91).V(0))
        If fitType.FVar > 0 Then
            fitType.FVarName = ProcDataHelpers.FormatValueLabel(fitType.VariableNames, 0, 0, fitType.FVar)
        End If

        fitType.GVar = SpecParser.ParseSingleIndex(0, panelObjects(92).V(0))
        If fitType.GVar > 0 Then
            fitType.GVarName = ProcDataHelpers.FormatValueLabel(fitType.VariableNames, 0, 0, fitType.GVar)
        End If

        fitType.FPT.XTransNo = CInt(panelObjects(4).V(0) + 1)

        fitType.FPT.LabTranX = ListSamples.ReplaceWithMode(0, fitType.FuncName(fitType.FPT.XTransNo), StringTable.ReadString(4258), fitType.FPT.LabX)

        fitType.Bias = CInt(panelObjects(6).V(0))
        fitType.FPT.Azero = SpecialFunctions.ToDouble2(panelObjects(16).V(0))

        fitType.FPT.ModelType = CInt(panelObjects(5).V(0))
        ' Model text is read only when ModelType is 0; for any other type, Model keeps its earlier
        ' value.
        If fitType.FPT.ModelType = 0 Then fitType.FPT.Model = Trim(CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {panelObjects(93).V(0)}, Nothing, Nothing, Nothing)))
        fitType.SkipLineAfter = CInt(panelObjects(80).V(0))
        'Get lambda number
        fitType.Lambda = SpecialFunctions.ToDouble2(panelObjects(11).V(0))
        fitType.LambdaIncrease = SpecialFunctions.ToDouble2(panelObjects(12).V(0))
        fitType.LambdaDecrease = SpecialFunctions.ToDouble2(panelObjects(13).V(0))
        fitType.NashPhi = SpecialFunctions.ToDouble2(panelObjects(14).V(0))
        ' Lambda, its increase and its decrease must each lie between 1E-9 and 1000, and NashPhi
        ' between 0 and 100. The checks run in order and each has its own message, so only the
        ' first failure is reported.
        If fitType.Lambda < 0.000000001 Or fitType.Lambda > 1000 Then

            fitType.FormError = GlobalSettings.UpdateMessages(578)
            Exit Sub
        End If

        If fitType.LambdaIncrease < 0.000000001 Or fitType.LambdaIncrease > 1000 Then
            fitType.FormError = GlobalSettings.UpdateMessages(579)
            Exit Sub
        End If
        If fitType.LambdaDecrease < 0.000000001 Or fitType.LambdaDecrease > 1000 Then
            fitType.FormError = GlobalSettings.UpdateMessages(580)
            Exit Sub
        End If
        If fitType.NashPhi < 0 Or fitType.NashPhi > 100 Then
            fitType.FormError = GlobalSettings.UpdateMessages(581)
            Exit Sub
        End If
        'Define the upper and lower limits for the predictors

        ReDim fitType.Bound(10)
        For boundIndex = 1 To 10
            ' Bound i reads the control pair 2i+110 and 2i+111, so bound 1 uses 112 and 113 and
            ' bound 10 uses 130 and 131. ParseBound reports through FPT.FormError, which is copied
            ' up before returning.
            CurveModels.ParseBound(boundIndex, fitType, boundIndex + boundIndex + 110, boundIndex + boundIndex + 111, panelObjects)
            If Len(fitType.FPT.FormError) > 0 Then
                fitType.FormError = fitType.FPT.FormError
                Exit Sub
            End If
        Next boundIndex

        fitType.MaxIters = CInt(SpecialFunctions.ToDouble2(panelObjects(15).V(0)))

        fitType.ShowFTest = CInt(panelObjects(78).V(0))
        fitType.ShowPV = CInt(panelObjects(77).V(0))
        fitType.ShowIterSum = CInt(panelObjects(8).V(0))
        fitType.ShowRS = CInt(panelObjects(7).V(0))
        fitType.ShowME = CInt(panelObjects(9).V(0))
        fitType.ShowAOV = CInt(panelObjects(10).V(0))
        fitType.ShowIters = CInt(panelObjects(22).V(0))
        fitType.ShowCorrs = CInt(panelObjects(23).V(0))
        fitType.ShowResid = CInt(panelObjects(24).V(0))
        fitType.FPT.ShowPL = CInt(panelObjects(53).V(0))
        fitType.Alpha = SpecialFunctions.ToDouble2(panelObjects(20).V(0))
        ' For example, Alpha 0.05 gives 100 * 0.95 = 95, which is formatted and then given the
        ' label suffix.
        fitType.CLAlpha = Format(100 * (1 - fitType.Alpha), StringTable.ReadString(921559)) & StringTable.ReadString(29421) '"% C.L."

        fitType.ShowProbPlotRaw = CInt(panelObjects(29).V(0))
        fitType.ShowProbPlotTrans = CInt(panelObjects(30).V(0))
        fitType.ShowFuncPlotRaw = CInt(panelObjects(25).V(0))
        fitType.ShowFuncPlotTrans = CInt(panelObjects(26).V(0))
        fitType.ShowCumFuncPlotRaw = CInt(panelObjects(79).V(0))
        fitType.ShowCumFuncPlotTrans = CInt(panelObjects(62).V(0))
        fitType.ShowResidPlotRaw = CInt(panelObjects(27).V(0))
        fitType.ShowResidPlotTrans = CInt(panelObjects(28).V(0))
        fitType.FPT.NumFpts = CInt(SpecialFunctions.ToDouble2(panelObjects(21).V(0)))
        fitType.NumVars = 2
        ' The array gets NumVars + 2 = 4, so indices run 0 to 4, which leaves room for X, Y, F and
        ' G in slots 1 to 4.
        ReDim fitType.Vt(fitType.NumVars + 2)
        fitType.Vt(1).VarNo = fitType.XVar
        fitType.Vt(2).VarNo = fitType.YVar
        ' The statements after the colons belong to the single-line If, so nothing changes without
        ' F. Without F but with G, G takes slot 3, and GVarP records that.
        If fitType.FVar > 0 Then fitType.NumVars = fitType.NumVars + 1 : fitType.Vt(fitType.NumVars).VarNo = fitType.FVar : fitType.FVarP = fitType.NumVars
        If fitType.GVar > 0 Then fitType.NumVars = fitType.NumVars + 1 : fitType.Vt(fitType.NumVars).VarNo = fitType.GVar : fitType.Vt(fitType.NumVars).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric : fitType.GVarP = fitType.NumVars
        fitType.MCNXVals = CInt(Math.Abs(SpecialFunctions.ToDouble2(panelObjects(73).V(0))))
        ' The absolute value is taken, so both 1 and -1 turn the bootstrap on; any other value
        ' leaves its settings unread.
        fitType.BT.Active = Math.Abs(SpecialFunctions.ToDouble2(panelObjects(69).V(0)))
        'Bootstrap Analysis
        If fitType.BT.Active = 1 Then
            fitType.BT.Azero = GlobalSettings.ChartScale
            ' BT.Azero takes ChartScale but is capped, so any larger value becomes 1E-20.
            If fitType.BT.Azero > 0.00000000000000000001 Then fitType.BT.Azero = 0.00000000000000000001
            fitType.BT.Nb = CInt(SpecialFunctions.ToDouble2(panelObjects(76).V(0)))
            fitType.BT.Redos = CInt(SpecialFunctions.ToDouble2(panelObjects(74).V(0)))
            ' The 0-based panel choice becomes 1-based here, as with the transform numbers.
            fitType.BT.Percentiles = CInt(panelObjects(71).V(0) + 1)
            ' The alpha levels built next are limited to 0.5 to 0.99999999, and their count goes
            ' to NAlphas.
            fitType.BT.CL_Type = CInt(panelObjects(72).V(0))
            'AlphaLevels
            fitType.BT.NAlphas = SeriesModule.BuildSequence(0, CStr(NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), New Object() {panelObjects(70).V(0)}, Nothing, Nothing, Nothing)), fitType.BT.Alpha, 0.5, 0.99999999)
        End If
    End Sub

End Module
End Namespace
