' Builds regression diagnostic scatter plots from a fitted model and loads the observation rows
' that those plots walk. LoadObservations scans the requested rows and sorts each one as filtered,
' missing X, missing Y, missing frequency or used. It fills the model's ArrayData row lists, the
' numeric X ranges and the categorical level lists, then builds the model terms. BuildScatterPlot
' depends on that state, mainly model.Nobs and the signed ArrayData.RowUsed list, and recomputes
' the statistics for each positive row before opening the plot dialog. Both methods share the
' model structure by reference, and LoadObservations reports problems through FormError instead of
' raising errors.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport8

        ''' <summary>
        ''' Chooses one of eight plot kinds with plotType and sets the axis labels, then collects at
        ''' most one point per observation and opens the dialog only when at least one point was
        ''' collected. panelIndex supplies the display options and the dialog target. editIndex is a
        ''' separate panel object that supplies only the interactive flag.
        ''' </summary>
        Private Sub BuildScatterPlot(ByRef model As PlotStructures.MRType, ByRef panelObjects As Reporting2.PanelObjType(), ByRef observation As AnalysisModels.ObservationRow, ByVal xIndex As Integer, _
                                     ByVal plotType As Integer, ByVal panelIndex As Integer, ByVal editIndex As Integer, ByVal plotOption As Integer, _
                                     ByRef plotCount As Integer, ByRef plotNames() As String, ByRef panel As ZENDEZO.PanelFrm, ByRef heSettings As Reporting2.HeType)
            Dim obsIndex, rowNo As Integer

            Dim parms As LegendStructures.SpInParmsType
            parms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1

            Dim listStart As Integer = 0
            ListSamples.LoadDefaultSizes(parms.VariableLabels, listStart)

            ' The interactive flag comes from the editIndex entry, while every other option below
            ' comes from panelIndex.
            parms.EditInteractive = CInt(panelObjects(editIndex).V(0))
            parms.PlotSubType = panelObjects(panelIndex).PlotSubType
            parms.ShowRadiusPct = panelObjects(panelIndex).ShowRadiusPct
            parms.ShowAlpha = panelObjects(panelIndex).ShowAlpha
            parms.ShowNoInt = panelObjects(panelIndex).ShowNoInt

            ' Every point goes into group 1, so one group name is stored at index 1 and slot 0
            ' stays unused.
            parms.Overlay = 0
            parms.NumGroups = 1
            ReDim parms.GroupName(1)
            parms.GroupName(1) = StringTable.ReadString(121486)
            parms.Labels.GroupLabel = StringTable.ReadString(121486)
            parms.Labels.TextLabel1 = ""
            parms.Labels.TextLabel2 = ""
            ' Clears the variable info first, so kinds that never reload it carry no numbers from
            ' an earlier plot.
            parms.Labels.LoadVariableInfo(0, 0, 0)
            ' Each branch sets the axis names and the title, which is LabelY, a shared separator
            ' string and LabelX. Every branch uses model.Nobs as the row count.
            Select Case plotType
                Case 1

                    ' Lag plot: the point loop pairs each residual with the residual of the
                    ' previous used observation.
                    parms.NumRows = model.Nobs
                    parms.Labels.XVar = model.Mdl.VLab(model.YPos)
                    parms.Labels.YVar = model.Mdl.VLab(model.YPos)
                    parms.Labels.LabelX = StringTable.ReadString(981386)
                    parms.Labels.LabelY = StringTable.ReadString(566612) & parms.Labels.YVar
                    parms.Labels.LabelT = StringTable.ReadString(1214831) & parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                    parms.OutMsg = StringTable.ReadString(1214882)

                ' Residual against the row number.
                Case 2
                    parms.NumRows = model.Nobs
                    parms.Labels.XVar = StringTable.ReadString(10584)
                    parms.Labels.YVar = model.Mdl.VLab(model.YPos)
                    parms.Labels.LabelX = StringTable.ReadString(10584)
                    parms.Labels.LabelY = StringTable.ReadString(37525) & model.MdlTitle & StringTable.ReadString(1214947) & parms.Labels.YVar
                    parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                    parms.OutMsg = StringTable.ReadString(981333)

                ' Studentized residual against ResidVarH; the point loop applies a threshold to
                ' this kind.
                Case 3
                    parms.NumRows = model.Nobs
                    parms.Labels.XVar = StringTable.ReadString(889205)
                    parms.Labels.YVar = model.Mdl.VLab(model.YPos)
                    parms.Labels.LabelX = parms.Labels.XVar
                    parms.Labels.LabelY = StringTable.ReadString(37525) & model.MdlTitle & StringTable.ReadString(1214978) & parms.Labels.YVar
                    parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                    parms.OutMsg = StringTable.ReadString(1215007)

                ' Residual against the actual dependent value, so the info for the dependent
                ' variable is loaded.
                Case 4
                    parms.NumRows = model.Nobs
                    parms.Labels.YVar = model.Mdl.VLab(model.YPos)
                    parms.Labels.XVar = StringTable.ReadString(931597) & parms.Labels.YVar & StringTable.ReadString(37224)
                    parms.Labels.LabelX = parms.Labels.XVar
                    parms.Labels.LabelY = StringTable.ReadString(37525) & model.MdlTitle & StringTable.ReadString(1214947) & parms.Labels.YVar
                    parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                    parms.OutMsg = StringTable.ReadString(931610)
                    parms.Labels.LoadVariableInfo(model.Mdl.Vars(model.YPos).Var.VarNo, 0, 0)

                ' Residual against predictor xIndex. Terms are looked up at xIndex + Intercept, so
                ' with an intercept of 1 and xIndex 2, df(3) is read.
                Case 5

                    parms.NumRows = model.Nobs
                    parms.Labels.XVar = model.Mdl.XLab(xIndex)
                    parms.Labels.YVar = model.Mdl.VLab(model.YPos)
                    parms.Labels.LabelX = parms.Labels.XVar
                    parms.Labels.LabelY = StringTable.ReadString(37525) & model.MdlTitle & StringTable.ReadString(1214947) & parms.Labels.YVar
                    parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                    parms.OutMsg = StringTable.ReadString(931663)
                    ' Variable info is loaded only when the term is built from exactly one
                    ' variable; terms built from several variables keep the zeros set earlier.
                    If (model.Mdl.df(xIndex + model.Mdl.Intercept).NumVars = 1) Then
                        parms.Labels.LoadVariableInfo(model.Mdl.Vars(model.Mdl.df(xIndex + model.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                    End If
                ' Studentized residual against the predictor, with the same ResidVarH threshold as
                ' kind 3.
                Case 6

                    parms.NumRows = model.Nobs
                    parms.Labels.XVar = model.Mdl.XLab(xIndex)
                    parms.Labels.YVar = model.Mdl.VLab(model.YPos)
                    parms.Labels.LabelX = parms.Labels.XVar
                    parms.Labels.LabelY = StringTable.ReadString(1163030) & parms.Labels.YVar
                    parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                    parms.OutMsg = StringTable.ReadString(981265)
                    If (model.Mdl.df(xIndex + model.Mdl.Intercept).NumVars = 1) Then
                        parms.Labels.LoadVariableInfo(model.Mdl.Vars(model.Mdl.df(xIndex + model.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                    End If
                ' Residual plus the predictor's fitted contribution, plotted against the
                ' predictor.
                Case 7
                    parms.NumRows = model.Nobs
                    parms.Labels.XVar = model.Mdl.XLab(xIndex)
                    parms.Labels.YVar = model.Mdl.VLab(model.YPos)
                    parms.Labels.LabelX = parms.Labels.XVar
                    parms.Labels.LabelY = StringTable.ReadString(1215058) & parms.Labels.YVar
                    parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                    parms.OutMsg = StringTable.ReadString(1215101)
                    If (model.Mdl.df(xIndex + model.Mdl.Intercept).NumVars = 1) Then
                        parms.Labels.LoadVariableInfo(model.Mdl.Vars(model.Mdl.df(xIndex + model.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                    End If
                ' EndValue against the predictor, with info loaded for both the X and the
                ' dependent variable.
                Case 8
                    parms.NumRows = model.Nobs
                    parms.Labels.XVar = model.Mdl.XLab(xIndex)
                    parms.Labels.YVar = model.Mdl.VLab(model.YPos)
                    parms.Labels.LabelX = parms.Labels.XVar
                    parms.Labels.LabelY = parms.Labels.YVar
                    parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                    parms.OutMsg = StringTable.ReadString(981132)
                    Dim xVarNo As Integer = 0
                    ' xVarNo stays 0 when the term has more than one variable.
                    If (model.Mdl.df(xIndex + model.Mdl.Intercept).NumVars = 1) Then xVarNo = model.Mdl.Vars(model.Mdl.df(xIndex + model.Mdl.Intercept).VarId(1)).Var.VarNo
                    parms.Labels.LoadVariableInfo(xVarNo, model.Mdl.Vars(model.YPos).Var.VarNo, 0)


            End Select


            Dim pointCount As Integer = 0
            ' Points are filled from index 1. Each loop pass adds at most one point, so NumRows +
            ' 1 slots always suffice.
            Dim points(parms.NumRows) As LegendStructures.PlotArrayType
            ' The flag is cleared before ComputeObservationStats receives the model for each row.
            model.DfBetasFlag = 0
            ' -1.7E+308 serves as the "no value" marker here and in the checks below, so the first
            ' residual has no predecessor.
            Dim lastResid As Double = -1.7E+308

            For obsIndex = 1 To parms.NumRows
                ' Checks for cancellation once every 1000 observations.
                If (obsIndex Mod 1000 = 0) Then
                    ChartHelpers.PollForCancel()
                End If
                ' RowUsed comes from LoadObservations. Rows excluded for a missing Y or frequency
                ' are stored as negative numbers, so they are skipped here.
                rowNo = model.ArrayData.RowUsed(obsIndex)
                If rowNo > 0 Then
                    RegressionCalculations.ComputeObservationStats(rowNo, observation, model)
                    Select Case plotType
                        Case 1
                            ' A point needs both the previous and the current residual. Residuals
                            ' r1, r2 and r3 give the points (r1, r2) and (r2, r3). A marker
                            ' residual also stops the pairing for the next row.
                            If lastResid <> -1.7E+308 And observation.Curve.YResid <> -1.7E+308 Then
                                pointCount += 1
                                With points(pointCount)
                                    .Y = observation.Curve.YResid
                                    .X = lastResid
                                    .Group = 1
                                    .W = 1
                                    .F = 1
                                    .Text = rowNo.ToString
                                End With
                            End If
                            ' Updated on every positive row, even when no point was added.
                            lastResid = observation.Curve.YResid
                        Case 2
                            pointCount += 1
                            With points(pointCount)
                                .Y = observation.Curve.YResid
                                .X = rowNo
                                .Group = 1
                                .W = 1
                                .F = 1
                                .Text = rowNo.ToString
                            End With
                        Case 3
                            ' Only rows whose ResidVarH exceeds GlobalSettings.ChartScale are
                            ' plotted, so pointCount can end below NumRows.
                            If observation.Curve.ResidVarH > GlobalSettings.ChartScale Then
                                pointCount += 1
                                With points(pointCount)
                                    .Y = observation.Curve.StudResid
                                    .X = observation.Curve.ResidVarH
                                    .Group = 1
                                    .W = 1
                                    .F = 1
                                    .Text = rowNo.ToString
                                End With
                            End If
                        Case 4
                            pointCount += 1
                            With points(pointCount)
                                .Y = observation.Curve.YResid
                                .X = observation.Curve.ActDep
                                .Group = 1
                                .W = 1
                                .F = 1
                                .Text = rowNo.ToString
                            End With
                        Case 5
                            pointCount += 1
                            With points(pointCount)
                                .Y = observation.Curve.YResid
                                ' Xd(xIndex) is the predictor value computed for this row by
                                ' ComputeObservationStats.
                                .X = observation.Observations.Xd(xIndex)
                                .Group = 1
                                .W = 1
                                .F = 1
                                .Text = rowNo.ToString
                            End With
                        Case 6
                            If observation.Curve.ResidVarH > GlobalSettings.ChartScale Then
                                pointCount += 1
                                With points(pointCount)
                                    .Y = observation.Curve.StudResid
                                    .X = observation.Observations.Xd(xIndex)
                                    .Group = 1
                                    .W = 1
                                    .F = 1
                                    .Text = rowNo.ToString
                                End With
                            End If
                        Case 7
                            pointCount += 1
                            With points(pointCount)
                                .X = observation.Observations.Xd(xIndex)
                                ' X is set first because Y reads .X. With a residual of 0.5, Beta
                                ' 2 and x 3, Y = 0.5 + 2*3 = 6.5. Beta is indexed by xIndex
                                ' without the Intercept offset used for df above.
                                .Y = observation.Curve.YResid + model.Mat.Beta(xIndex) * .X
                                .Group = 1
                                .W = 1
                                .F = 1
                                .Text = rowNo.ToString
                            End With
                        Case 8
                            ' Rows whose EndValue is the marker are left out.
                            If observation.EndValue <> -1.7E+308 Then
                                pointCount += 1
                                With points(pointCount)
                                    .Y = observation.EndValue
                                    .X = observation.Observations.Xd(xIndex)
                                    .Group = 1
                                    .W = 1
                                    .F = 1
                                    .Text = rowNo.ToString
                                End With
                            End If
                    End Select

                End If
            Next
            ' A final cancellation check covers the last partial block of 1000 observations.
            ChartHelpers.PollForCancel()
            If pointCount > 0 Then
                ' NumRows shrinks to the filled count so the dialog reads only entries 1 to
                ' pointCount.
                parms.NumRows = pointCount
                PlotRenderer3.ShowScatterPlotDialog(parms, points, plotCount, plotNames, panelObjects(panelIndex).V(0), panel)

            End If

        End Sub

        ''' <summary>
        ''' Callers must check model.FormError and model.Mdl.FormError afterwards, because every
        ''' failure exits early with only the error text set. rows is read from index 1 to rowCount.
        ''' </summary>
        Public Sub LoadObservations(ByRef model As PlotStructures.MRType, ByVal rowCount As Integer, ByVal rows() As Integer, ByRef panel As ZENDEZO.PanelFrm)
            Dim freqMissing As Integer
            Dim category As LogLinearModels.MLCatType
            Dim varIndex, catVarIndex, catPos, colIndex, rowNo, obsCount, dataFound As Integer
            Dim holdValue As Double
            Dim obs As AnalysisModels.MLObsType
            Dim blankObs As AnalysisModels.MLObsType
            Dim xVarIndex, xMissing As Integer
            Dim value As Double
            Dim yMissing, rowIndex As Integer

            StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(824021))
            ' The total non-empty row count sizes the row arrays as an upper bound. A total below
            ' 1 stops here with an error.
            model.NumRows.Total = ProcDataHelpers.GetNonEmptyRowCount()
            If model.NumRows.Total < 1 Then
                model.FormError = StringTable.ReadString(1192951)
                Exit Sub
            End If

            ' Sized by NumXVars but filled only for the NumNXVars numeric predictors.
            ReDim model.Mat.MinHold(model.Mdl.NumXVars)
            ReDim model.Mat.MaxHold(model.Mdl.NumXVars)
            holdValue = 0
            ' XObs receives one row's values indexed by variable number, so it is sized by the
            ' highest column used.
            ReDim model.XObs(model.MaxColUsed)
            obsCount = 0
            ' Re-creating Cat makes the categorical level lists start empty on every load.
            ReDim model.Mdl.Cat(model.NumCXVars)
            ReDim model.ArrayData.RowUsed(model.NumRows.Total)
            ReDim model.ArrayData.RowNM(model.NumRows.Total)
            ReDim model.ArrayData.Row(model.NumRows.Total)
            ReDim model.ArrayData.RowNY(model.NumRows.Total)
            model.NumRows.Filtered = 0
            model.NumRows.FMissing = 0
            model.NumRows.XMissing = 0
            model.NumRows.YMissing = 0
            model.NumRows.Used = 0
            ' Each listed row ends up counted in exactly one of Filtered, XMissing, YMissing,
            ' FMissing or Used.
            For rowIndex = 1 To rowCount
                rowNo = rows(rowIndex)
                ' Progress is keyed to the row number, not the loop position, so polling and notes
                ' happen on rows whose number is a multiple of 20.
                If rowNo Mod 20 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(panel.RichTextBox_Notes, StringTable.ReadString(946235) & CStr(rowNo))
                End If
                If FilterEvaluator.CanShowRow(rowNo, True) Then
                    ' When dataFound is 0 the missing checks below are skipped, and all three
                    ' flags stay 0.
                    ProcDataHelpers.LoadRowValuesOrBlank(rowNo, model.NumVars, model.Vt, model.XObs, dataFound)
                    xMissing = 0
                    yMissing = 0
                    freqMissing = 0
                    If dataFound <> 0 Then
                        ' One missing predictor excludes the row entirely, so the loop stops at
                        ' the first one found.
                        For xVarIndex = 1 To model.Mdl.NumXVars
                            If model.Vt(xVarIndex).IsMissing Then    'Case X is missing.
                                xMissing = 1
                                Exit For
                            End If
                        Next
                        ' Y and the frequency are checked only for rows whose predictors are all
                        ' present.
                        If xMissing = 0 Then
                            If model.Vt(model.YPos).IsMissing <> 0 Then yMissing = 1
                            If model.FreqPos > 0 AndAlso model.Vt(model.FreqPos).IsMissing = 1 Then
                                freqMissing = 1
                            End If
                        End If
                    End If
                    ' Rows with every predictor present become observations and receive a RowUsed
                    ' slot, even if Y or the frequency is missing.
                    If xMissing = 0 Then
                        obsCount += 1
                        obs = blankObs
                        obs.Row = rowNo
                        obs.YMissing = yMissing
                        obs.FMissing = freqMissing
                        ReDim obs.CI(model.NumCXVars)
                        ReDim obs.X(model.NumNXVars)
                        ' A present frequency that is zero or negative also marks the row as
                        ' frequency-missing. A frequency of 0 therefore lands the row in FMissing.
                        If model.NumFVars > 0 Then
                            If model.Vt(model.FreqPos).IsMissing = 0 Then
                                If model.XObs(model.Mdl.Vars(model.FreqPos).Var.VarNo) <= 0.0 Then
                                    freqMissing = 1
                                End If
                            Else
                                freqMissing = 1
                            End If
                        End If
                        ' A missing Y takes priority over a missing frequency, so a row missing
                        ' both is counted only in YMissing.
                        If yMissing = 1 Then
                            model.NumRows.YMissing += 1
                            ' The negative row number keeps the observation's position while
                            ' telling BuildScatterPlot to skip it.
                            model.ArrayData.RowUsed(obsCount) = -rowNo
                            model.ArrayData.RowNY(model.NumRows.YMissing) = rowNo
                        ElseIf freqMissing = 1 Then
                            model.NumRows.FMissing += 1
                            model.ArrayData.RowUsed(obsCount) = -rowNo
                        Else
                            model.NumRows.Used += 1
                            model.ArrayData.RowUsed(obsCount) = rowNo
                            ' RowNM and Row both list the used rows in order, numbered 1 to
                            ' NumRows.Used.
                            model.ArrayData.RowNM(model.NumRows.Used) = rowNo
                            model.ArrayData.Row(model.NumRows.Used) = rowNo
                        End If
                        If model.NumNXVars > 0 Then
                            For colIndex = 1 To model.NumNXVars
                                value = CDbl(model.XObs(model.Mdl.Vars(colIndex).Var.VarNo))
                                obs.X(colIndex) = value
                                ' The first observation seeds the minimum and maximum. The ranges
                                ' include rows later excluded for a missing Y or frequency.
                                If obsCount > 1 Then
                                    If value < model.Mat.MinHold(colIndex) Then model.Mat.MinHold(colIndex) = value
                                    If value > model.Mat.MaxHold(colIndex) Then model.Mat.MaxHold(colIndex) = value
                                Else
                                    model.Mat.MinHold(colIndex) = value
                                    model.Mat.MaxHold(colIndex) = value
                                End If
                            Next
                        End If
                        If model.NumCXVars > 0 Then
                            For colIndex = 1 To model.NumCXVars
                                ' Categorical variables follow the numeric ones in Vars. With 2
                                ' numeric predictors, categorical column 1 is Vars(3).
                                catPos = colIndex + model.NumNXVars
                                ' Adds the row's value to the level list when it is new and writes
                                ' that level's index into obs.CI.
                                ModelFitting.AddUniqueObject(model.XObs(model.Mdl.Vars(catPos).Var.VarNo), model.Mdl.Vars(catPos).Var.DataType, model.Mdl.Cat(colIndex).NumC, model.Mdl.Cat(colIndex).C, obs.CI(colIndex))
                            Next
                        End If
                    Else
                        model.NumRows.XMissing += 1
                    End If
                Else    'Case row was filtered.
                    model.NumRows.Filtered += 1
                End If
            Next
            ' At least two used rows are required.
            If model.NumRows.Used < 2 Then
                model.FormError = StringTable.ReadString(1215166)
                Exit Sub
            End If
            'Check if the X variables are constant.
            For varIndex = 1 To model.NumNXVars
                ' A numeric predictor whose minimum equals its maximum, such as 5 and 5, is
                ' constant and stops the load with an error.
                If model.Mat.MinHold(varIndex) = model.Mat.MaxHold(varIndex) Then
                    model.FormError = StringTable.ReadString(1193132) & model.Mdl.VLab(varIndex) & StringTable.ReadString(1193209)
                    Exit Sub
                End If
            Next
            ' Nobs counts every observation, including negative RowUsed entries, and
            ' BuildScatterPlot loops over all of them.
            model.Nobs = obsCount
            ' The arrays are trimmed from the Total upper bound to the counts actually filled.
            ' ReDim Preserve keeps the entries already stored.
            ReDim Preserve model.ArrayData.RowUsed(obsCount)
            ReDim Preserve model.ArrayData.RowNM(model.NumRows.Used)
            ReDim Preserve model.ArrayData.Row(model.NumRows.Used)
            ReDim Preserve model.ArrayData.RowNY(model.NumRows.YMissing)
            For varIndex = 1 To model.NumCXVars
                catVarIndex = varIndex + model.NumNXVars
                ' Reorders the collected levels, and the resulting level count becomes the
                ' variable's NumLevels.
                CellClassifier.ReorderIndices(model.Mdl.Cat(varIndex).NumC, model.Mdl.Cat(varIndex).C, model.Mdl.Cat(varIndex).CI, model.Mdl.Cat(varIndex).CIS, model.Mdl.Vars(catVarIndex).Var)
                model.Mdl.Vars(catVarIndex).NumLevels = model.Mdl.Cat(varIndex).NumC
            Next
            Dim firstLevel As Integer = 1
            ' Categories are loaded before the terms are built. Each step can set Mdl.FormError,
            ' and that error stops the steps that follow.
            ModelBuilder2.LoadCategories(firstLevel, model.NumNXVars, model.NumCXVars, model.YPos, category, model.Mdl)
            If Len(model.Mdl.FormError) > 0 Then Exit Sub
            ModelBuilder2.BuildModelTerms(model.Mdl)
            If Len(model.Mdl.FormError) > 0 Then Exit Sub

        End Sub


    End Class
End Namespace
