' Turns a fitted model held in Options into input for two kinds of chart and passes that input on
' for display. BuildRegressionPlot fills a scatter-plot parameter record with labels, group names
' and, for analysis codes 429 and 430, a model equation and fit values. It then collects one point
' per used observation through RegressionCalculations.ComputeObservationStats and shows the
' dialog. BuildBoxPlotInput walks the main-effect sections of every stratum in Sections2, turns
' each level's mean and error measure into a row of the shared _boxPlotInput, and calls
' RunInteractiveStep(0) once per section. Both read shared class state (Options, _panelObjects,
' _analysisCode) and overwrite shared fields such as ResultA and ModelName.
Namespace Reporting
    Partial Friend NotInheritable Class ErrorBarPlotBuilder

        ''' <summary>
        ''' ShapeLen picks the layout: 1 colours points by categorical variable SS1, and 2 puts
        ''' every point in a single group. With any other value the record gets no labels, the row
        ''' loop adds no point, Count stays 0 and no dialog is shown. Xi selects the model term
        ''' plotted on the X axis, and K and PC pick entries of _panelObjects.
        ''' </summary>
        Private Sub BuildRegressionPlot(ByVal Xi As Integer, ByVal SS1 As Integer, ByVal ShapeLen As Integer, ByVal K As Integer, ByVal PC As Integer, ByVal SS1Idx As Integer)
            Dim SpIn As LegendStructures.SpInParmsType = New LegendStructures.SpInParmsType
            Dim PlotArray As LegendStructures.PlotArrayType() = Nothing
            Dim M1 As Integer = Nothing, IC As Integer = Nothing, IRow As Integer = Nothing
            SpIn.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            ListSamples.LoadDefaultSizes(SpIn.VariableLabels, 0)
            SpIn.EditInteractive = _panelObjects(PC).V(0)
            SpIn.MetaRecord = Options.Clone
            SpIn.PlotSubType = _panelObjects(K).PlotSubType
            SpIn.ShowRadiusPct = _panelObjects(K).ShowRadiusPct
            SpIn.ShowAlpha = _panelObjects(K).ShowAlpha
            SpIn.ShowNoInt = _panelObjects(K).ShowNoInt
            SpIn.Overlay = 0
            SpIn.Labels.TextLabel1 = ""
            SpIn.Labels.TextLabel2 = ""
            SpIn.Labels.LoadVariableInfo(0, 0, 0)
            Select Case ShapeLen
                Case 1
                    Select Case _analysisCode
                        Case 429, 430
                            SpIn.DontChangeModel = 1
                            ModelName = ""
                            ' Builds the equation text term by term. Index 0 contributes the bare
                            ' coefficient, and the first other term opens the text without a sign
                            ' separator. Later terms add one separator for a non-negative
                            ' coefficient and another for a negative one, followed by the absolute
                            ' value, so the separator carries the sign. For example, betas 2, 3
                            ' and -1.5 give "2", then the 3 term joined by the non-negative
                            ' separator, then the 1.5 term joined by the negative one.
                            For CurrentCase = Options.Mdl.NoInt To Options.NAX
                                ScanIndex = Options.Indices(CurrentCase)
                                If ScanIndex = 0 Then
                                    ModelName = ListSamples.FormatNumberValue(Options.Mat.Beta(ScanIndex), Options.Fmt(1))
                                ElseIf Len(ModelName) = 0 Then
                                    ModelName = ListSamples.FormatNumberValue(Options.Mat.Beta(ScanIndex), Options.Fmt(1)) + StringTable.ReadString(195739) + Options.Mdl.XLab(ScanIndex)
                                ElseIf Options.Mat.Beta(ScanIndex) >= 0 Then
                                    ModelName = ModelName + StringTable.ReadString(293499) + ListSamples.FormatNumberValue(Options.Mat.Beta(ScanIndex), Options.Fmt(1)) + StringTable.ReadString(195739) + Options.Mdl.XLab(ScanIndex)
                                Else
                                    ModelName = ModelName + StringTable.ReadString(1753) + ListSamples.FormatNumberValue(Math.Abs(Options.Mat.Beta(ScanIndex)), Options.Fmt(1)) + StringTable.ReadString(195739) + Options.Mdl.XLab(ScanIndex)
                                End If
                            Next CurrentCase
                            SpIn.Labels.Model = ModelName
                            SpIn.Labels.LabelM = SpIn.Labels.Model
                            SpIn.OverrideLinReg = 1
                            SpIn.CurveFit.R2 = Options.RSquare
                            SpIn.Alpha = 1 - Options.ConfLevel
                            ' For a first-order model with categorical variables, FBeta(0) takes
                            ' Beta(1) and each level of the first categorical variable gets its
                            ' own intercept. The reference level gets Beta(0). Every other level
                            ' gets Beta(0) plus the next offset from Beta(2) onward, skipping the
                            ' reference. With NumC = 3 and RefIndex = 2, the result is FBeta(1) =
                            ' B0 + B2, FBeta(2) = B0 and FBeta(3) = B0 + B3.
                            If Options.Mdl.MaxOrder = 1 Then
                                SpIn.OverrideLinReg = 2
                                If Options.NumCXVars > 0 Then
                                    ReDim SpIn.CurveFit.FBeta(Options.Mdl.Cat(1).NumC)
                                    SpIn.CurveFit.FBeta(0) = Options.Mat.Beta(1)
                                    IRow = 0
                                    For IC = 1 To Options.Mdl.Cat(1).NumC
                                        If IC = Options.Mdl.Cat(1).RefIndex Then
                                            SpIn.CurveFit.FBeta(IC) = Options.Mat.Beta(0)
                                        Else
                                            IRow = IRow + 1
                                            SpIn.CurveFit.FBeta(IC) = Options.Mat.Beta(0) + Options.Mat.Beta(IRow + 1)
                                        End If
                                    Next IC
                                End If
                            End If
                    End Select
                    ' The group label is read from VLab at position NumNXVars + SS1, so the
                    ' categorical variables sit after the numeric ones in that list.
                    SpIn.Labels.GroupLabel = Options.Mdl.VLab(Options.NumNXVars + SS1)
                    SpIn.NumGroups = Options.Mdl.Cat(SS1).NumC
                    ' Group names are 1-based, so index 0 of GroupName is left empty.
                    ReDim SpIn.GroupName(SpIn.NumGroups)
                    For M1 = 1 To SpIn.NumGroups
                        SpIn.GroupName(M1) = ProcDataHelpers.FormatValue(Options.Mdl.Cat(SS1).C(M1), Options.CVars(SS1))
                    Next M1
                    SpIn.NumRows = Options.Nobs
                    SpIn.Labels.XVar = Options.Mdl.XLab(Xi)
                    SpIn.Labels.YVar = Options.Mdl.VLab(Options.YPos)
                    SpIn.Labels.LabelX = SpIn.Labels.XVar
                    SpIn.Labels.LabelY = SpIn.Labels.YVar
                    SpIn.Labels.LabelT = SpIn.Labels.LabelY + StringTable.ReadString(566694) + SpIn.Labels.LabelX + StringTable.ReadString(536190) + SpIn.Labels.GroupLabel
                    SpIn.OutMsg = StringTable.ReadString(566654) + SpIn.Labels.LabelT
                    ' The df entry is indexed at Xi + Intercept, so term numbering is shifted by
                    ' one when the model has an intercept. The first variable of that term is
                    ' passed together with the response variable.
                    SpIn.Labels.LoadVariableInfo(Options.Mdl.Vars(Options.Mdl.df(Xi + Options.Mdl.Intercept).VarId(1)).Var.VarNo, Options.Mdl.Vars(Options.YPos).Var.VarNo, 0)
                Case 2
                    SpIn.NumGroups = 1
                    ReDim SpIn.GroupName(1)
                    SpIn.GroupName(1) = StringTable.ReadString(121486)
                    SpIn.Labels.GroupLabel = StringTable.ReadString(121486)
                    SpIn.NumRows = Options.Nobs
                    Select Case _analysisCode
                        Case 429, 430
                            SpIn.Alpha = 1 - Options.ConfLevel
                    End Select
                    SpIn.Labels.XVar = Options.Mdl.XLab(Xi)
                    SpIn.Labels.YVar = Options.Mdl.VLab(Options.YPos)
                    SpIn.Labels.LabelX = SpIn.Labels.XVar
                    SpIn.Labels.LabelY = SpIn.Labels.YVar
                    SpIn.Labels.LabelT = SpIn.Labels.LabelY + StringTable.ReadString(566694) + SpIn.Labels.LabelX
                    SpIn.OutMsg = StringTable.ReadString(566654) + SpIn.Labels.LabelT
                    Dim XVar As Integer = 0
                    ' A variable number is passed for X only when the term is made of exactly one
                    ' variable; otherwise 0 is kept.
                    If Options.Mdl.df(Xi + Options.Mdl.Intercept).NumVars = 1 Then
                        XVar = Options.Mdl.Vars(Options.Mdl.df(Xi + Options.Mdl.Intercept).VarId(1)).Var.VarNo
                    End If
                    SpIn.Labels.LoadVariableInfo(XVar, Options.Mdl.Vars(Options.YPos).Var.VarNo, 0)
            End Select
            Dim Count As Integer = 0
            ' ReDim sets an upper bound of NumRows, and points are packed from index 1. Count can
            ' therefore never exceed NumRows, even when no row is skipped.
            ReDim PlotArray(SpIn.NumRows)
            Options.DfBetasFlag = 0
            Ratio = -1.7E+308
            ' RowUsed maps each row to an observation number, and a value of 0 or less means the
            ' row is excluded. The cancel check runs every 1000 rows, at rows 1000, 2000 and so
            ' on, and once more after the loop.
            For IRow = 1 To SpIn.NumRows
                If IRow Mod 1000 = 0 Then ChartHelpers.PollForCancel()
                IC = Options.ArrayData.RowUsed(IRow)
                If IC <= 0 Then Continue For
                ' ComputeObservationStats overwrites the shared ResultA for observation IC. An
                ' EndValue equal to -1.7E+308 counts as having no value, and that row is skipped
                ' without using a slot.
                RegressionCalculations.ComputeObservationStats(IC, ResultA, Options)
                Select Case ShapeLen
                    Case 1
                        If ResultA.EndValue = -1.7E+308 Then Continue For
                        Count = Count + 1
                        PlotArray(Count).Y = ResultA.EndValue
                        PlotArray(Count).X = ResultA.Observations.Xd(Xi)
                        ' In the grouped layout, each point takes the level code of categorical
                        ' variable SS1 as its group; the text is the observation number.
                        PlotArray(Count).Group = ResultA.Observations.CI(SS1)
                        PlotArray(Count).W = 1
                        PlotArray(Count).F = 1
                        PlotArray(Count).Text = IC.ToString()
                    Case 2
                        If ResultA.EndValue = -1.7E+308 Then Continue For
                        Count = Count + 1
                        PlotArray(Count).Y = ResultA.EndValue
                        PlotArray(Count).X = ResultA.Observations.Xd(Xi)
                        ' The single-group layout puts every point in group 1, matching the one
                        ' GroupName filled above.
                        PlotArray(Count).Group = 1
                        PlotArray(Count).W = 1
                        PlotArray(Count).F = 1
                        PlotArray(Count).Text = IC.ToString()
                    Case Else
                        Continue For
                End Select
            Next IRow
            ChartHelpers.PollForCancel()
            ' NumRows is cut to Count so the renderer reads only the packed entries. When every
            ' row is excluded or missing, nothing is shown.
            If Count > 0 Then
                SpIn.NumRows = Count
                If ShapeLen = 1 Then
                    ' The two layouts pass different class fields as the third and fourth
                    ' arguments. Both take the first value of panel object K.
                    PlotRenderer3.ShowScatterPlotDialog(SpIn, PlotArray, Depth, Labels, _panelObjects(K).V(0), Panel)
                Else
                    PlotRenderer3.ShowScatterPlotDialog(SpIn, PlotArray, Order, Columns, _panelObjects(K).V(0), Panel)
                End If
            End If
        End Sub

        ''' <summary>
        ''' _boxPlotInput is reused for every main-effect section. NumRows is reset and XYData is
        ''' redimensioned each time, so each call to RunInteractiveStep sees only the current
        ''' section's rows.
        ''' </summary>
        Private Sub BuildBoxPlotInput()
            Limit = 0
            _boxPlotInput.SPL.ProcDataInputType = 5
            ' Panel object 25 supplies the Y error type and panel object 22 the edit flag, each
            ' from its first value.
            _boxPlotInput.SPL.YErrorInputType = _panelObjects(25).V(0) 'YErrorInputType
            Ordinal = 21
            _boxPlotInput.SPL.EditInteractive = _panelObjects(22).V(0) 'EditInteractive
            _boxPlotInput.SPL.Formtype = ZENDEZO.Enums._FormType.ErrorBarFrm1
            _boxPlotInput.SPL.NumRows = 0
            Dim j As Integer = Nothing, G1 As Integer = Nothing, G2 As Integer = Nothing
            Dim PlotData As LegendStructures.PlotArrayType = Nothing
            For Stratum As Integer = 0 To _lastGroupIndex
                For SS3 As Integer = 1 To Sections2(Stratum).NumSSs
                    ' Only main-effect sections produce a chart, with one row per level (NumXCs).
                    ' Grp2 is fixed at one, so NumGroups equals the level count.
                    If Sections2(Stratum).SSs(SS3).SSId = LogLinearModels.GroupKind.MainEffect Then
                        _boxPlotInput.SPL.NumGrp1s = Sections2(Stratum).SSs(SS3).NumXCs
                        _boxPlotInput.SPL.NumGrp2s = 1
                        _boxPlotInput.SPL.NumGroups = _boxPlotInput.SPL.NumGrp1s * _boxPlotInput.SPL.NumGrp2s
                        ReDim _boxPlotInput.XYData(_boxPlotInput.SPL.NumGroups)
                        _boxPlotInput.SPL.NumRows = 0
                        For j = 1 To Sections2(Stratum).SSs(SS3).NumXCs
                            _boxPlotInput.SPL.NumRows = _boxPlotInput.SPL.NumRows + 1
                            ' Copying the default-valued PlotData into the slot clears every field
                            ' before the level's values are set.
                            _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows) = PlotData
                            With _boxPlotInput.XYData(_boxPlotInput.SPL.NumRows)
                                .Y = Sections2(Stratum).SSs(SS3).XC(j).StComb.Mean
                                .Group = j
                                .Grp1 = j
                                .Grp2 = 1
                                .F = 1
                                .ErrX.N = 0
                                .ErrY.N = 0
                                ' Error type 0 leaves no Y error bar, 1 uses the standard error as
                                ' a symmetric delta, and 2 uses the lower and upper confidence
                                ' limits as bounds.
                                Select Case _boxPlotInput.SPL.YErrorInputType
                                    Case 0
                                    Case 1
                                        .ErrY.UserDelta = Sections2(Stratum).SSs(SS3).XC(j).StComb.SE
                                    Case 2
                                        .ErrY.UserUpperBound = Sections2(Stratum).SSs(SS3).XC(j).StComb.UCL
                                        .ErrY.UserLowerBound = Sections2(Stratum).SSs(SS3).XC(j).StComb.LCL
                                End Select
                            End With
                        Next j
                        If _boxPlotInput.SPL.NumRows > 0 Then
                            ReDim _boxPlotInput.SPL.GroupName(_boxPlotInput.SPL.NumGroups)
                            ReDim _boxPlotInput.SPL.Grp1Name(_boxPlotInput.SPL.NumGrp1s)
                            ReDim _boxPlotInput.SPL.Grp2Name(_boxPlotInput.SPL.NumGrp2s)
                            ' With a single Grp2, the group names and Grp1 names are the same
                            ' level labels taken in level order.
                            For G2 = 1 To _boxPlotInput.SPL.NumGroups
                                _boxPlotInput.SPL.GroupName(G2) = Sections2(Stratum).SSs(SS3).XC(G2).StComb.Label
                            Next G2
                            For G1 = 1 To _boxPlotInput.SPL.NumGrp1s
                                _boxPlotInput.SPL.Grp1Name(G1) = Sections2(Stratum).SSs(SS3).XC(G1).StComb.Label
                            Next G1
                            _boxPlotInput.SPL.Grp2Name(1) = StringTable.ReadString(931712)
                            _boxPlotInput.SPL.Labels.LabelX = Sections2(Stratum).SSs(SS3).SSLab
                            _boxPlotInput.SPL.Labels.LabelY = Options.Mdl.VLab(Options.YPos)
                            _boxPlotInput.SPL.Labels.XVar = _boxPlotInput.SPL.Labels.LabelX
                            _boxPlotInput.SPL.Labels.YVar = _boxPlotInput.SPL.Labels.LabelY
                            _boxPlotInput.SPL.Labels.LabelT = StringTable.ReadString(917751) + Options.Mdl.VLab(Options.YPos) + StringTable.ReadString(536190) + _boxPlotInput.SPL.Labels.LabelX
                            _boxPlotInput.SPL.Labels.TextLabel1 = Sections2(Stratum).SSs(SS3).SSLab
                            _boxPlotInput.SPL.Labels.GroupLabel = ""
                            Select Case _boxPlotInput.SPL.YErrorInputType
                                Case 0
                                    _boxPlotInput.SPL.Labels.TextLabel2 = ""
                                Case 1 'SE
                                    _boxPlotInput.SPL.Labels.YErr = StringTable.ReadString(423047)
                                    _boxPlotInput.SPL.Labels.TextLabel2 = StringTable.ReadString(931719)
                                Case 2 'Confidence Limits
                                    ' For confidence limits, the error label and the second text
                                    ' label both embed the confidence level string.
                                    _boxPlotInput.SPL.Labels.YErr = Options.ConfLevelStr + StringTable.ReadString(931752) + Options.ConfLevelStr + StringTable.ReadString(837558)
                                    _boxPlotInput.SPL.Labels.TextLabel2 = StringTable.ReadString(931765) + Options.ConfLevelStr + StringTable.ReadString(931782)
                            End Select
                            ' A caption holding the model equation for this stratum is added only
                            ' when numeric covariates exist.
                            If Options.NumNXVars > 0 Then _boxPlotInput.SPL.Labels.CaptionLabel = FormatEquation(Stratum, 2)
                            _boxPlotInput.SPL.Labels.LoadVariableInfo(0, Options.Mdl.Vars(Options.YPos).Var.VarNo, 0)
                            _boxPlotInput.SPL.OutMsg = StringTable.ReadString(931827)
                        End If
                        ' This is called once per main-effect section, after its rows and labels
                        ' are complete, because the next section overwrites _boxPlotInput.
                        RunInteractiveStep(0)
                    End If
                Next SS3
            Next Stratum
        End Sub

    End Class
End Namespace
