' Fills a regression fit record from the values of a dialog panel, read by fixed positions in
' panelObjs, before a fit is run and reported. LoadFitSettings sets up a function-name table,
' variable names, output number formats, the random seed, the chosen X, Y and optional F and G
' variables, iteration controls, the parameter bounds for the chosen model, the display flags, the
' variable table and the bootstrap options. A step that fails writes a message to fit.FormError
' and returns at once, so every field after that step stays unset and callers must check FormError
' before using the record.
Namespace Reporting
Partial Friend NotInheritable Class FitReportWriter

    ''' <summary>
    ''' Both arguments are ByRef, so every assignment lands in the caller's record. The steps run in
    ''' a fixed order: FuncName and VariableNames must be filled before the labels are built, and
    ''' Dbl must be set before the format patterns that use it.
    ''' </summary>
    Private Sub LoadFitSettings(ByRef fit As RegressionModule.CFitType, ByRef panelObjs() As Reporting2.PanelObjType)
        Dim i As Integer

        ' ReDim to 7 gives indices 0 to 7, and index 0 is never filled. The later transform number
        ' 6 picks slot 6, which is read from the same string-table entry that is passed as the
        ' mode text when the transformed labels are built.
        ReDim fit.FuncName(7)
        fit.FuncName(1) = StringTable.ReadString(951178)
        fit.FuncName(2) = StringTable.ReadString(951193)
        fit.FuncName(3) = StringTable.ReadString(951200)
        fit.FuncName(4) = StringTable.ReadString(951219)
        fit.FuncName(5) = StringTable.ReadString(951230)
        fit.FuncName(6) = StringTable.ReadString(4258)
        fit.FuncName(7) = StringTable.ReadString(951245)

        ' Variable names and value labels must be loaded here, because every FormatValueLabel call
        ' below reads fit.VariableNames.
        ListSamples.LoadDefaultSizes(fit.VariableNames, fit.ValueLabels)

        ' BuildSequence parses the formatted text of control 61 into fit.XVals and returns how
        ' many values it found. The bounds span almost the whole Double range. When the count is
        ' zero or less, the bootstrap copy is skipped and fit.BT keeps its earlier values.
        fit.NXVals = SeriesModule.BuildSequence((0), Format(panelObjs(61).V(0)), fit.XVals, -1.7E+308, 1.7E+308)
        If fit.NXVals > 0 Then
            fit.BT.NXVals = fit.NXVals
            ' The values are 1-based, so the copy is sized NXVals and slot 0 is left unused.
            ReDim fit.BT.XVals(fit.NXVals)
            For i = 1 To fit.NXVals
                fit.BT.XVals(i) = fit.XVals(i)
            Next
        End If

        ' Control 19 is turned into a flag. A value of 1 gives Dbl = 0 and any other value gives
        ' 2, so 0 maps to 2. Dbl is then passed to five of the digit patterns, while FmtBdbl
        ' always uses 0, 0.
        fit.Dbl = CInt(panelObjs(19).V(0))
        If fit.Dbl = 1 Then
            fit.Dbl = 0
        Else
            fit.Dbl = 2
        End If

        fit.FmtB = ListSamples.BuildDigitPattern(panelObjs(68).V(0), fit.Dbl)
        fit.FmtBdbl = ListSamples.BuildDigitPattern(0, 0)
        fit.FmtPr = ListSamples.BuildDigitPattern(panelObjs(67).V(0), fit.Dbl)
        fit.FmtX = ListSamples.BuildDigitPattern(panelObjs(66).V(0), fit.Dbl)
        fit.FmtY = ListSamples.BuildDigitPattern(panelObjs(65).V(0), fit.Dbl)
        fit.FmtSS = ListSamples.BuildDigitPattern(panelObjs(64).V(0), fit.Dbl)

        ' InitializeRandom may create a seed and set SeedWasGenerated. If it fails, the method
        ' returns before any variable, model or display setting is read.
        fit.BT.RandomSeed = SpecialFunctions.ToDouble2(panelObjs(63).V(0))
        TextBuilder.InitializeRandom(fit.BT.RandomSeed, fit.BT.SeedWasGenerated, fit.FormError)
        If fit.FormError <> "" Then
            Exit Sub
        End If

        ' Math.Abs makes a negative panel value count the same as a positive one, so -1 becomes 1.
        ' CInt then rounds the Double to the nearest integer.
        fit.MCActive = CInt(Math.Abs(SpecialFunctions.ToDouble2(panelObjs(45).V(0))))
        fit.MCIters = CInt(SpecialFunctions.ToDouble2(panelObjs(17).V(0)))

        ' Y and X are parsed with a first argument of 1, while the optional F and G variables
        ' below use 0. Only a positive F or G index gets a name.
        fit.YVar = SpecParser.ParseSingleIndex((1), panelObjs(1).V(0))
        fit.FPT.LabY = ProcDataHelpers.FormatValueLabel(fit.VariableNames, 0, (0), fit.YVar)

        ' Both axes use the fixed transform number 6. The transformed label is built from
        ' FuncName(6), the mode string and the plain axis label.
        fit.FPT.YTransNo = 6
        fit.FPT.LabTranY = ListSamples.ReplaceWithMode((0), fit.FuncName(fit.FPT.YTransNo), StringTable.ReadString(4258), fit.FPT.LabY)

        fit.XVar = SpecParser.ParseSingleIndex((1), panelObjs(3).V(0))
        fit.FPT.LabX = ProcDataHelpers.FormatValueLabel(fit.VariableNames, 0, (0), fit.XVar)

        fit.FVar = SpecParser.ParseSingleIndex((0), panelObjs(91).V(0))
        If fit.FVar > 0 Then
            fit.FVarName = ProcDataHelpers.FormatValueLabel(fit.VariableNames, 0, (0), fit.FVar)
        End If

        fit.GVar = SpecParser.ParseSingleIndex((0), panelObjs(92).V(0))
        If fit.GVar > 0 Then
            fit.GVarName = ProcDataHelpers.FormatValueLabel(fit.VariableNames, 0, (0), fit.GVar)
        End If

        fit.FPT.XTransNo = 6
        fit.FPT.LabTranX = ListSamples.ReplaceWithMode((0), fit.FuncName(fit.FPT.XTransNo), StringTable.ReadString(4258), fit.FPT.LabX)

        'Weighting, binomial case, censoring, unique obs are not done here, since they are not included in The Method
        fit.Bias = 0

        ' The panel's model choice is offset by 40, so a choice of 0 gives 40 and a choice of 8
        ' gives 48. A value outside 0 to 8 matches no Case below, and no bounds are parsed for it.
        fit.FPT.Azero = SpecialFunctions.ToDouble2(panelObjs(16).V(0))
        fit.FPT.ModelType = CInt(panelObjs(5).V(0) + 40)

        fit.SkipLineAfter = CInt(panelObjs(80).V(0))

        fit.Lambda = SpecialFunctions.ToDouble2(panelObjs(11).V(0))
        fit.LambdaIncrease = SpecialFunctions.ToDouble2(panelObjs(12).V(0))
        fit.LambdaDecrease = SpecialFunctions.ToDouble2(panelObjs(13).V(0))
        fit.NashPhi = SpecialFunctions.ToDouble2(panelObjs(14).V(0))

        ' The checks run in order, and the first one that fails decides the message. For example,
        ' Lambda = 0 reports message 578 even if NashPhi is also out of range. Each of the three
        ' Lambda values must lie within 1e-9 to 1000 inclusive, and NashPhi within 0 to 100.
        If fit.Lambda < 0.000000001 Or fit.Lambda > 1000 Then
            fit.FormError = GlobalSettings.UpdateMessages(578)
            Exit Sub
        End If
        If fit.LambdaIncrease < 0.000000001 Or fit.LambdaIncrease > 1000 Then
            fit.FormError = GlobalSettings.UpdateMessages(579)
            Exit Sub
        End If
        If fit.LambdaDecrease < 0.000000001 Or fit.LambdaDecrease > 1000 Then
            fit.FormError = GlobalSettings.UpdateMessages(580)
            Exit Sub
        End If
        If fit.NashPhi < 0 Or fit.NashPhi > 100 Then
            fit.FormError = GlobalSettings.UpdateMessages(581)
            Exit Sub
        End If

        'Now assign parameters
        ReDim fit.Bound(10)
        ' Each case calls ParseBoundSpec once per model parameter, with the parameter's position,
        ' a label string and two panel index bases. Cases 45 and 46 have three parameters and the
        ' others have two. ParseBoundSpec reports problems through fit.FPT.FormError, which is
        ' copied to fit.FormError before returning, so later parameters are not parsed.
        Select Case fit.FPT.ModelType
            Case 40
                'Hills
                Me.ParseBoundSpec((1), StringTable.ReadString(5922), fit, (250), (270), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
                'Half Times
                Me.ParseBoundSpec((2), StringTable.ReadString(5922), fit, (255), (271), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
            Case 41
                'Huang
                Me.ParseBoundSpec((1), StringTable.ReadString(5922), fit, (280), (290), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
                'Q10
                Me.ParseBoundSpec((2), StringTable.ReadString(5922), fit, (285), (291), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
            Case 42
                'Hyperbolic
                Me.ParseBoundSpec((1), StringTable.ReadString(951252), fit, (300), (310), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
                'n
                Me.ParseBoundSpec((2), StringTable.ReadString(5922), fit, (305), (311), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
            Case 43
                'Hill
                Me.ParseBoundSpec((1), StringTable.ReadString(951252), fit, (320), (330), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
                'n
                Me.ParseBoundSpec((2), StringTable.ReadString(5922), fit, (325), (331), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
            Case 44
                'Morgan Mercer Flodin
                Me.ParseBoundSpec((1), StringTable.ReadString(951252), fit, (340), (350), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
                'Delta
                Me.ParseBoundSpec((2), StringTable.ReadString(5922), fit, (345), (351), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
            Case 45
                'Brody
                Me.ParseBoundSpec((1), StringTable.ReadString(951252), fit, (360), (380), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
                'b
                Me.ParseBoundSpec((2), StringTable.ReadString(5922), fit, (365), (381), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
                'Delta
                Me.ParseBoundSpec((3), StringTable.ReadString(102417), fit, (370), (382), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
            Case 46
                'Richards
                Me.ParseBoundSpec((1), StringTable.ReadString(951252), fit, (390), (410), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
                'b
                Me.ParseBoundSpec((2), StringTable.ReadString(951252), fit, (395), (411), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
                'Delta
                Me.ParseBoundSpec((3), StringTable.ReadString(951252), fit, (400), (412), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
            Case 47
                'Logistic
                Me.ParseBoundSpec((1), StringTable.ReadString(951252), fit, (420), (430), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
                'k
                Me.ParseBoundSpec((2), StringTable.ReadString(951252), fit, (425), (431), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
            Case 48
                'The H* Function
                Me.ParseBoundSpec((1), StringTable.ReadString(5922), fit, (440), (450), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
                'xo
                Me.ParseBoundSpec((2), StringTable.ReadString(5922), fit, (445), (451), panelObjs)
                If Len(fit.FPT.FormError) > 0 Then
                    fit.FormError = fit.FPT.FormError
                    Exit Sub
                End If
        End Select

        ' This is reached only when the bounds parsed without error, so after a bound failure
        ' MaxIters and all later settings stay unset.
        fit.MaxIters = CInt(SpecialFunctions.ToDouble2(panelObjs(15).V(0)))

        ' The Show flags take the raw panel values as they are, with no conversion beyond VB's
        ' implicit one.
        fit.ShowFTest = panelObjs(78).V(0)
        fit.ShowPV = panelObjs(77).V(0)
        fit.ShowIterSum = panelObjs(8).V(0)
        fit.ShowRS = panelObjs(7).V(0)
        fit.ShowME = panelObjs(9).V(0)
        fit.ShowAOV = panelObjs(10).V(0)
        fit.ShowIters = panelObjs(22).V(0)
        fit.ShowCorrs = panelObjs(23).V(0)
        fit.ShowResid = panelObjs(24).V(0)

        fit.FPT.ShowPL = panelObjs(53).V(0)

        fit.Alpha = SpecialFunctions.ToDouble2(panelObjs(20).V(0))
        ' The confidence-level text is 100 × (1 − Alpha), formatted and then given a suffix. For
        ' example, Alpha = 0.05 formats the value 95.
        fit.CLAlpha = Format(100.0 * (1.0 - fit.Alpha), StringTable.ReadString(921559)) & StringTable.ReadString(29421)

        fit.ShowFuncPlotRaw = panelObjs(25).V(0)
        fit.ShowCumFuncPlotRaw = panelObjs(79).V(0)
        fit.ShowResidPlotRaw = panelObjs(27).V(0)
        fit.FPT.NumFpts = CInt(SpecialFunctions.ToDouble2(panelObjs(21).V(0)))

        'Number of variables in study, predictors plus parameters and stat
        fit.NumVars = 2

        ' Vt is sized NumVars + 2 = 4, so slots 1 to 4 are usable. X always takes slot 1 and Y
        ' slot 2. F and G take the next free slots in that order, so when only G is given it lands
        ' in slot 3. FVarP and GVarP record those slot positions.
        ReDim fit.Vt(fit.NumVars + 2)
        fit.Vt(1).VarNo = fit.XVar
        fit.Vt(2).VarNo = fit.YVar
        If fit.FVar > 0 Then
            fit.NumVars = fit.NumVars + 1
            fit.Vt(fit.NumVars).VarNo = fit.FVar
            fit.FVarP = fit.NumVars
        End If
        If fit.GVar > 0 Then
            fit.NumVars = fit.NumVars + 1
            fit.Vt(fit.NumVars).VarNo = fit.GVar
            ' Only the G variable is marked TextOrNumeric, so it can hold text values.
            fit.Vt(fit.NumVars).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
            fit.GVarP = fit.NumVars
        End If

        'MC Options
        fit.MCNXVals = CInt(Math.Abs(SpecialFunctions.ToDouble2(panelObjs(73).V(0))))

        ' The bootstrap options are read only when the absolute value is exactly 1.0, so -1 also
        ' turns them on. Any other value leaves the earlier Nb, Redos, Percentiles, CL_Type and
        ' Alpha values untouched.
        With fit.BT
            .Active = Math.Abs(SpecialFunctions.ToDouble2(panelObjs(69).V(0)))
            If .Active = 1.0 Then
                ' Azero is capped so it never exceeds 1e-20. A ChartScale of 0.001 becomes 1e-20,
                ' while 1e-25 is kept.
                .Azero = GlobalSettings.ChartScale
                If .Azero > 1.0E-20 Then .Azero = 1.0E-20
                .Nb = CInt(SpecialFunctions.ToDouble2(panelObjs(76).V(0)))
                .Redos = CInt(SpecialFunctions.ToDouble2(panelObjs(74).V(0)))
                ' The panel's choice index is shifted up by one before it is stored.
                .Percentiles = panelObjs(71).V(0) + 1
                .CL_Type = panelObjs(72).V(0)
                ' The alpha list is parsed within 0.5 to 0.99999999, and the returned count is
                ' stored in NAlphas.
                .NAlphas = SeriesModule.BuildSequence((0), Format(panelObjs(70).V(0)), .Alpha, 0.5, 0.99999999)
            End If
        End With
    End Sub

End Class
End Namespace
