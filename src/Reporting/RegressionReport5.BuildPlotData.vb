' Builds one diagnostic scatter plot of a fitted regression model and hands it to the plot dialog.
' BuildPlotData first fills a SpInParmsType with axis labels, titles and a message chosen by
' PlotKind (1 to 8). It then walks the model's rows, computes each row's statistics into the
' shared _currentObservation, and collects one point per accepted row into PlotArray. The class
' field _meanSquare is overwritten along the way, because PlotKind 1 uses it to carry the previous
' row's residual. The dialog is opened only when at least one point was collected.
Namespace Reporting

    Partial Friend NotInheritable Class RegressionReport5

        Private Sub BuildPlotData(XIndex As Integer, PlotKind As Integer, PanelIndex As Integer, EditIndex As Integer, PlotIndex As Integer, ByRef ChartCount As Integer, ByRef ChartNames() As String)

            Dim Count As Integer
            Dim Parms As LegendStructures.SpInParmsType
            Parms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            Dim PlotArray() As LegendStructures.PlotArrayType
            Dim XVarNo As Integer
            Dim Row As Integer
            Dim K As Integer

            ListSamples.LoadDefaultSizes(Parms.VariableLabels, 0)
            ' The edit panel's V(0) is converted with CInt to set the interactive-edit flag, while
            ' the display options below come from the plot panel itself.
            Parms.EditInteractive = CInt(_panelObjects(EditIndex).V(0))

            With _panelObjects(PanelIndex)
                Parms.PlotSubType = .PlotSubType
                Parms.ShowRadiusPct = .ShowRadiusPct
                Parms.ShowAlpha = .ShowAlpha
                Parms.ShowNoInt = .ShowNoInt
            End With

            Parms.Overlay = 0
            Parms.NumGroups = 1
            ' A single group is used, stored at index 1 (index 0 stays unused), which matches
            ' NumGroups = 1 and the Group = 1 given to every point below.
            ReDim Parms.GroupName(1)
            Parms.GroupName(1) = StringTable.ReadString(121486)
            Parms.Labels.GroupLabel = StringTable.ReadString(121486)
            Parms.Labels.TextLabel1 = ""
            Parms.Labels.TextLabel2 = ""
            ' Clears the variable info to zeros; kinds 4 to 8 load real variable numbers
            ' afterwards, and kinds 1 to 3 keep the zeros.
            Parms.Labels.LoadVariableInfo(0, 0, 0)

            ' Only labels, titles, messages and variable info are chosen here; the data for each
            ' kind is picked by the matching case in the row loop, so both Select blocks must stay
            ' in step when a kind is added or changed.
            Select Case PlotKind
                Case 1
                    ' For every kind, NumRows starts as the model's observation count and serves
                    ' as the loop bound; it is reduced to the number of points kept just before
                    ' the dialog is shown.
                    Parms.NumRows = _model.Nobs
                    Parms.Labels.XVar = _model.Mdl.VLab(_model.YPos)
                    Parms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                    Parms.Labels.LabelX = StringTable.ReadString(981386)
                    Parms.Labels.LabelY = StringTable.ReadString(566612) & Parms.Labels.YVar
                    Parms.Labels.LabelT = StringTable.ReadString(1214831) & Parms.Labels.LabelY & StringTable.ReadString(566694) & Parms.Labels.LabelX
                    Parms.OutMsg = StringTable.ReadString(1214882)
                Case 2
                    Parms.NumRows = _model.Nobs
                    Parms.Labels.XVar = StringTable.ReadString(10584)
                    Parms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                    Parms.Labels.LabelX = StringTable.ReadString(10584)
                    Parms.Labels.LabelY = StringTable.ReadString(566612) & Parms.Labels.YVar
                    Parms.Labels.LabelT = Parms.Labels.LabelY & StringTable.ReadString(566694) & Parms.Labels.LabelX
                    Parms.OutMsg = StringTable.ReadString(981333)
                Case 3
                    Parms.NumRows = _model.Nobs
                    Parms.Labels.XVar = StringTable.ReadString(889205)
                    Parms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                    Parms.Labels.LabelX = Parms.Labels.XVar
                    Parms.Labels.LabelY = StringTable.ReadString(1163030) & Parms.Labels.YVar
                    Parms.Labels.LabelT = Parms.Labels.LabelY & StringTable.ReadString(566694) & Parms.Labels.LabelX
                    Parms.OutMsg = StringTable.ReadString(1215007)
                Case 4
                    Parms.NumRows = _model.Nobs
                    Parms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                    Parms.Labels.XVar = StringTable.ReadString(931597) & Parms.Labels.YVar & StringTable.ReadString(37224)
                    Parms.Labels.LabelX = Parms.Labels.XVar
                    Parms.Labels.LabelY = StringTable.ReadString(566612) & Parms.Labels.YVar
                    Parms.Labels.LabelT = Parms.Labels.LabelY & StringTable.ReadString(566694) & Parms.Labels.LabelX
                    Parms.OutMsg = StringTable.ReadString(931610)
                    ' Kind 4 plots against predicted values, so the variable info used is the
                    ' dependent variable's number.
                    Parms.Labels.LoadVariableInfo(_model.Mdl.Vars(_model.YPos).Var.VarNo, 0, 0)
                Case 5
                    Parms.NumRows = _model.Nobs
                    Parms.Labels.XVar = _model.Mdl.XLab(XIndex)
                    Parms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                    Parms.Labels.LabelX = Parms.Labels.XVar
                    Parms.Labels.LabelY = StringTable.ReadString(566612) & Parms.Labels.YVar
                    Parms.Labels.LabelT = Parms.Labels.LabelY & StringTable.ReadString(566694) & Parms.Labels.LabelX
                    Parms.OutMsg = StringTable.ReadString(931663)
                    ' The variable info is loaded only when the df entry at XIndex, offset by the
                    ' model's Intercept, has exactly one variable; otherwise the zeros from the
                    ' earlier reset remain.
                    If _model.Mdl.df(XIndex + _model.Mdl.Intercept).NumVars = 1 Then
                        Parms.Labels.LoadVariableInfo(_model.Mdl.Vars(_model.Mdl.df(XIndex + _model.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                    End If
                Case 6
                    Parms.NumRows = _model.Nobs
                    Parms.Labels.XVar = _model.Mdl.XLab(XIndex)
                    Parms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                    Parms.Labels.LabelX = Parms.Labels.XVar
                    Parms.Labels.LabelY = StringTable.ReadString(1163030) & Parms.Labels.YVar
                    Parms.Labels.LabelT = Parms.Labels.LabelY & StringTable.ReadString(566694) & Parms.Labels.LabelX
                    Parms.OutMsg = StringTable.ReadString(981265)
                    If _model.Mdl.df(XIndex + _model.Mdl.Intercept).NumVars = 1 Then
                        Parms.Labels.LoadVariableInfo(_model.Mdl.Vars(_model.Mdl.df(XIndex + _model.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                    End If
                Case 7
                    Parms.NumRows = _model.Nobs
                    Parms.Labels.XVar = _model.Mdl.XLab(XIndex)
                    Parms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                    Parms.Labels.LabelX = Parms.Labels.XVar
                    Parms.Labels.LabelY = StringTable.ReadString(1215058) & Parms.Labels.YVar
                    Parms.Labels.LabelT = Parms.Labels.LabelY & StringTable.ReadString(566694) & Parms.Labels.LabelX
                    Parms.OutMsg = StringTable.ReadString(1215101)
                    If _model.Mdl.df(XIndex + _model.Mdl.Intercept).NumVars = 1 Then
                        Parms.Labels.LoadVariableInfo(_model.Mdl.Vars(_model.Mdl.df(XIndex + _model.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                    End If
                Case 8
                    Parms.NumRows = _model.Nobs
                    Parms.Labels.XVar = _model.Mdl.XLab(XIndex)
                    Parms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                    Parms.Labels.LabelX = Parms.Labels.XVar
                    Parms.Labels.LabelY = Parms.Labels.YVar
                    Parms.Labels.LabelT = Parms.Labels.LabelY & StringTable.ReadString(566694) & Parms.Labels.LabelX
                    Parms.OutMsg = StringTable.ReadString(981132)
                    ' XVarNo defaults to 0 so that a multi-variable entry still passes a valid
                    ' argument, together with the dependent variable's number, to
                    ' LoadVariableInfo.
                    XVarNo = 0
                    If _model.Mdl.df(XIndex + _model.Mdl.Intercept).NumVars = 1 Then
                        XVarNo = _model.Mdl.Vars(_model.Mdl.df(XIndex + _model.Mdl.Intercept).VarId(1)).Var.VarNo
                    End If
                    Parms.Labels.LoadVariableInfo(XVarNo, _model.Mdl.Vars(_model.YPos).Var.VarNo, 0)
            End Select

            Count = 0
            ' Allocates NumRows + 1 slots; points are written to indices 1 through Count, and
            ' Count can never exceed NumRows, so the array is always big enough.
            ReDim PlotArray(Parms.NumRows)
            ' The flag is cleared before any ComputeObservationStats call in the loop below.
            _model.DfBetasFlag = 0
            ' -1.7E+308 is the sentinel this method compares against. Here it seeds _meanSquare so
            ' that kind 1 skips its first usable row, which has no earlier residual.
            _meanSquare = -1.7E+308

            For K = 1 To Parms.NumRows
                ' Polls for cancellation once every 1000 rows, at K = 1000, 2000 and so on, to
                ' keep the check cheap on large data.
                If K Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                Row = _model.ArrayData.RowUsed(K)
                ' Rows whose RowUsed entry is not positive are skipped entirely and add no point.
                If Row > 0 Then
                    ' Fills the shared _currentObservation for this row; every case below reads
                    ' from it.
                    RegressionCalculations.ComputeObservationStats(Row, _currentObservation, _model)
                    Select Case PlotKind
                        Case 1
                            ' Kind 1 pairs each residual with the previous one. With residuals r1,
                            ' r2 and r3 on three used rows, the first pass stores r1 and adds
                            ' nothing, then the points (r1, r2) and (r2, r3) follow, so Count = 2.
                            ' A sentinel residual is still stored, which also skips the row after
                            ' it.
                            If Not _meanSquare = -1.7E+308 And Not _currentObservation.Curve.Residual = -1.7E+308 Then
                                Count = Count + 1
                                With PlotArray(Count)
                                    .Y = _currentObservation.Curve.Residual
                                    .X = _meanSquare
                                    .Group = 1
                                    .W = 1.0
                                    .F = 1.0
                                    .Text = Row.ToString()
                                End With
                            End If
                            ' Updated on every used row, even when no point was added. A skipped
                            ' row does not reset it, so a pair can span a skipped row.
                            _meanSquare = _currentObservation.Curve.Residual
                        Case 2
                            Count = Count + 1
                            With PlotArray(Count)
                                .Y = _currentObservation.Curve.Residual
                                .X = Row
                                .Group = 1
                                .W = 1.0
                                .F = 1.0
                                .Text = Row.ToString()
                            End With
                        Case 3
                            ' Kinds 3 and 6 keep only rows whose weight is above _minimumValue;
                            ' the remaining rows are left out of the plot.
                            If _currentObservation.Curve.Weight > _minimumValue Then
                                Count = Count + 1
                                With PlotArray(Count)
                                    .Y = _currentObservation.Curve.WeightedResidual
                                    .X = _currentObservation.Curve.Weight
                                    .Group = 1
                                    .W = 1.0
                                    .F = 1.0
                                    .Text = Row.ToString()
                                End With
                            End If
                        Case 4
                            Count = Count + 1
                            With PlotArray(Count)
                                .Y = _currentObservation.Curve.Residual
                                .X = _currentObservation.Curve.Predicted
                                .Group = 1
                                .W = 1.0
                                .F = 1.0
                                .Text = Row.ToString()
                            End With
                        Case 5
                            Count = Count + 1
                            With PlotArray(Count)
                                .Y = _currentObservation.Curve.Residual
                                .X = _currentObservation.Observations.Xd(XIndex)
                                .Group = 1
                                .W = 1.0
                                .F = 1.0
                                .Text = Row.ToString()
                            End With
                        Case 6
                            If _currentObservation.Curve.Weight > _minimumValue Then
                                Count = Count + 1
                                With PlotArray(Count)
                                    .Y = _currentObservation.Curve.WeightedResidual
                                    .X = _currentObservation.Observations.Xd(XIndex)
                                    .Group = 1
                                    .W = 1.0
                                    .F = 1.0
                                    .Text = Row.ToString()
                                End With
                            End If
                        Case 7
                            Count = Count + 1
                            With PlotArray(Count)
                                .X = _currentObservation.Observations.Xd(XIndex)
                                ' Adds Beta(XIndex) times X back onto the residual. This reads .X,
                                ' so X must be assigned on the line before this one.
                                .Y = _currentObservation.Curve.Residual + _model.Mat.Beta(XIndex) * .X
                                .Group = 1
                                .W = 1.0
                                .F = 1.0
                                .Text = Row.ToString()
                            End With
                        Case 8
                            ' Rows whose EndValue is the -1.7E+308 sentinel are left out of kind
                            ' 8.
                            If _currentObservation.EndValue <> -1.7E+308 Then
                                Count = Count + 1
                                With PlotArray(Count)
                                    .Y = _currentObservation.EndValue
                                    .X = _currentObservation.Observations.Xd(XIndex)
                                    .Group = 1
                                    .W = 1.0
                                    .F = 1.0
                                    .Text = Row.ToString()
                                End With
                            End If
                    End Select
                End If
            Next

            ' A final cancellation check covers the rows since the last multiple of 1000 before
            ' the dialog is shown.
            ChartHelpers.PollForCancel()

            ' When no point was collected, the dialog is not opened and ChartCount and ChartNames
            ' are left untouched by this method.
            If Count > 0 Then
                ' Shrinks NumRows to the filled count so that the dialog reads only entries 1
                ' through Count and not the unused tail of PlotArray.
                Parms.NumRows = Count
                PlotRenderer3.ShowScatterPlotDialog(Parms, PlotArray, ChartCount, ChartNames, _panelObjects(PanelIndex).V(0), _panel)
            End If

        End Sub

    End Class

End Namespace
