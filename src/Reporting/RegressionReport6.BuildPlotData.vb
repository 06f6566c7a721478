' Builds one diagnostic scatter plot for the fitted regression and passes it to the scatter-plot
' dialog. ScatType (1 to 8) selects two things: the axis and title labels in the first Select
' Case, and the pair of values read from each observation in the second. Settings are copied from
' the panel objects at p and EditPlot. Every used row is then run through
' RegressionCalculations.ComputeObservationStats, which refills the shared _observation from
' _model before its values are read. Rows that yield a point are packed into ScatArray from index
' 1, and the dialog opens only when at least one point was collected.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6

    ''' <summary>
    ''' ScatType chooses the plot, and i is the term index that types 5 to 8 use for Xd(i), XLab(i),
    ''' Beta(i) and df(i + Intercept). HexNum and HexLabels are passed by reference straight through
    ''' to ShowScatterPlotDialog.
    ''' </summary>
    Private Sub BuildPlotData(ByVal i As Integer, ByVal ScatType As Integer, ByVal p As Integer, ByVal EditPlot As Integer, ByVal XVar As Integer, ByRef HexNum As Integer, ByRef HexLabels() As String)
        Dim SpInParms As LegendStructures.SpInParmsType
        Dim ScatArray() As LegendStructures.PlotArrayType
        Dim Col, Row, K, NumScat As Integer

        ' These fixed settings give a single group, no overlay, empty text labels and no variable
        ' info. Some case blocks below replace the variable info for one chosen variable.
        SpInParms.Formtype = _FormType.ScatPlotFrm1
        ListSamples.LoadDefaultSizes(SpInParms.VariableLabels, 0)
        ' EditPlot and p may name different panel objects. The interactive-edit value comes from
        ' EditPlot, while the subtype and display switches come from p.
        SpInParms.EditInteractive = CInt(_panelObjects(EditPlot).V(0))
        SpInParms.PlotSubType = _panelObjects(p).PlotSubType
        SpInParms.ShowRadiusPct = _panelObjects(p).ShowRadiusPct
        SpInParms.ShowAlpha = _panelObjects(p).ShowAlpha
        SpInParms.ShowNoInt = _panelObjects(p).ShowNoInt
        SpInParms.Overlay = 0
        SpInParms.NumGroups = 1
        ReDim SpInParms.GroupName(1)
        SpInParms.GroupName(1) = StringTable.ReadString(121486) '"All Observations"
        SpInParms.Labels.GroupLabel = StringTable.ReadString(121486) '"All Observations"
        SpInParms.Labels.TextLabel1 = ""
        SpInParms.Labels.TextLabel2 = ""
        SpInParms.Labels.LoadVariableInfo(0, 0, 0)

        Select Case ScatType
            Case 1
                SpInParms.NumRows = _model.Nobs
                ' Type 1 uses the response label for both XVar and YVar.
                SpInParms.Labels.XVar = _model.Mdl.VLab(_model.YPos)
                SpInParms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                SpInParms.Labels.LabelX = StringTable.ReadString(981386) '"Deleted Residuals from Y Hat"
                SpInParms.Labels.LabelY = StringTable.ReadString(566612) & SpInParms.Labels.YVar '"Y = "
                SpInParms.Labels.LabelT = StringTable.ReadString(1214831) & SpInParms.Labels.LabelY & StringTable.ReadString(566694) & SpInParms.Labels.LabelX '" Plot of "" vs ""
                SpInParms.OutMsg = StringTable.ReadString(1214882) '"Plot of Deleted Residuals from Y Hat"
            Case 2
                SpInParms.NumRows = _model.Nobs
                SpInParms.Labels.XVar = StringTable.ReadString(10584) '"Obs"
                SpInParms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                SpInParms.Labels.LabelX = StringTable.ReadString(10584) '"Obs"
                SpInParms.Labels.LabelY = StringTable.ReadString(566612) & SpInParms.Labels.YVar '"Y = "
                SpInParms.Labels.LabelT = SpInParms.Labels.LabelY & StringTable.ReadString(566694) & SpInParms.Labels.LabelX '" vs "
                SpInParms.OutMsg = StringTable.ReadString(981333) '"Plot of Residuals by Obs"
            Case 3
                SpInParms.NumRows = _model.Nobs
                SpInParms.Labels.XVar = StringTable.ReadString(889205) '"Residual"
                SpInParms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                SpInParms.Labels.LabelX = SpInParms.Labels.XVar
                SpInParms.Labels.LabelY = StringTable.ReadString(1163030) & SpInParms.Labels.YVar '"Actual "
                SpInParms.Labels.LabelT = SpInParms.Labels.LabelY & StringTable.ReadString(566694) & SpInParms.Labels.LabelX '" vs "
                SpInParms.OutMsg = StringTable.ReadString(1215007) '"Y vs Residual Plot"
            Case 4
                SpInParms.NumRows = _model.Nobs
                SpInParms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                SpInParms.Labels.XVar = StringTable.ReadString(1050181) & SpInParms.Labels.YVar
                SpInParms.Labels.LabelX = SpInParms.Labels.XVar
                SpInParms.Labels.LabelY = StringTable.ReadString(566612) & SpInParms.Labels.YVar '"Y = "
                SpInParms.Labels.LabelT = SpInParms.Labels.LabelY & StringTable.ReadString(566694) & SpInParms.Labels.LabelX '" vs "
                SpInParms.OutMsg = StringTable.ReadString(1269357) '"Y and Regression Lines(s)"
                SpInParms.Labels.LoadVariableInfo(_model.Mdl.Vars(_model.YPos).Var.VarNo, 0, 0)
            Case 5
                SpInParms.NumRows = _model.Nobs
                SpInParms.Labels.XVar = _model.Mdl.XLab(i)
                SpInParms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                SpInParms.Labels.LabelX = SpInParms.Labels.XVar
                SpInParms.Labels.LabelY = StringTable.ReadString(566612) & SpInParms.Labels.YVar '"Y = "
                SpInParms.Labels.LabelT = SpInParms.Labels.LabelY & StringTable.ReadString(566694) & SpInParms.Labels.LabelX '" vs "
                SpInParms.OutMsg = StringTable.ReadString(931663) '"Residual Plot"
                ' The term is found at position i + Intercept. Its variable info is loaded only
                ' when the term is built from exactly one variable, so a multi-variable term keeps
                ' the info from the earlier LoadVariableInfo(0, 0, 0).
                If _model.Mdl.df(i + _model.Mdl.Intercept).NumVars = 1 Then
                    SpInParms.Labels.LoadVariableInfo(_model.Mdl.Vars(_model.Mdl.df(i + _model.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                End If
            Case 6
                SpInParms.NumRows = _model.Nobs
                SpInParms.Labels.XVar = _model.Mdl.XLab(i)
                SpInParms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                SpInParms.Labels.LabelX = SpInParms.Labels.XVar
                SpInParms.Labels.LabelY = StringTable.ReadString(1163030) & SpInParms.Labels.YVar '"Actual "
                SpInParms.Labels.LabelT = SpInParms.Labels.LabelY & StringTable.ReadString(566694) & SpInParms.Labels.LabelX '" vs "
                SpInParms.OutMsg = StringTable.ReadString(981265) '"Actual vs X Plot"
                If _model.Mdl.df(i + _model.Mdl.Intercept).NumVars = 1 Then
                    SpInParms.Labels.LoadVariableInfo(_model.Mdl.Vars(_model.Mdl.df(i + _model.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                End If
            Case 7
                SpInParms.NumRows = _model.Nobs
                SpInParms.Labels.XVar = _model.Mdl.XLab(i)
                SpInParms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                SpInParms.Labels.LabelX = SpInParms.Labels.XVar
                SpInParms.Labels.LabelY = StringTable.ReadString(1215058) & SpInParms.Labels.YVar '"Fitted "
                SpInParms.Labels.LabelT = SpInParms.Labels.LabelY & StringTable.ReadString(566694) & SpInParms.Labels.LabelX '" vs "
                SpInParms.OutMsg = StringTable.ReadString(1215101) '"Fitted Regression Line and Data"
                If _model.Mdl.df(i + _model.Mdl.Intercept).NumVars = 1 Then
                    SpInParms.Labels.LoadVariableInfo(_model.Mdl.Vars(_model.Mdl.df(i + _model.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                End If
            Case 8
                SpInParms.NumRows = _model.Nobs
                SpInParms.Labels.XVar = _model.Mdl.XLab(i)
                SpInParms.Labels.YVar = _model.Mdl.VLab(_model.YPos)
                SpInParms.Labels.LabelX = SpInParms.Labels.XVar
                SpInParms.Labels.LabelY = SpInParms.Labels.YVar
                SpInParms.Labels.LabelT = SpInParms.Labels.LabelY & StringTable.ReadString(566694) & SpInParms.Labels.LabelX '" vs "
                SpInParms.OutMsg = StringTable.ReadString(981132) '"Regression Plot"
                ' K stays 0 when the term has more than one variable, so only the response's
                ' variable number is passed as the second argument.
                K = 0
                If _model.Mdl.df(i + _model.Mdl.Intercept).NumVars = 1 Then
                    K = _model.Mdl.Vars(_model.Mdl.df(i + _model.Mdl.Intercept).VarId(1)).Var.VarNo
                End If
                SpInParms.Labels.LoadVariableInfo(K, _model.Mdl.Vars(_model.YPos).Var.VarNo, 0)
        End Select

        ' ScatArray runs from 0 to NumRows, and slot 0 is never filled. At most one point is added
        ' per row, so NumScat can never exceed NumRows.
        NumScat = 0
        ReDim ScatArray(SpInParms.NumRows)
        ' This is cleared before any per-row call of ComputeObservationStats.
        _model.DfBetasFlag = 0
        ' For type 1, _noiseLevel carries the previous row's deleted residual. Starting it at the
        ' -1.7E+308 marker means the first row yields no point.
        _noiseLevel = -1.7E+308
        For Row = 1 To SpInParms.NumRows
            ' Cancellation is checked every 1000 rows and once more after the loop.
            If Row Mod 1000 = 0 Then ChartHelpers.PollForCancel()
            ' RowUsed maps the loop position to an observation number, and a value of zero or less
            ' excludes the row. Col also serves as the point's text label and, for type 2, as its
            ' X value.
            Col = _model.ArrayData.RowUsed(Row)
            If Col > 0 Then
                RegressionCalculations.ComputeObservationStats(Col, _observation, _model)
                Select Case ScatType
                    Case 1
                        ' Type 1 pairs each deleted residual with the one from the row before, and
                        ' a point needs both to differ from the -1.7E+308 marker. For example,
                        ' residuals 0.4, marker, 0.7, -0.2 give only the point (0.7, -0.2).
                        If (_noiseLevel <> -1.7E+308) And (_observation.Curve.DelResid <> -1.7E+308) Then
                            NumScat = NumScat + 1
                            With ScatArray(NumScat)
                                .Y = _observation.Curve.DelResid
                                .X = _noiseLevel
                                .Group = 1
                                .W = 1
                                .F = 1
                                .Text = Col.ToString
                            End With
                        End If
                        ' The value is stored even when it is the marker, so a marker row breaks
                        ' the chain for the row after it.
                        _noiseLevel = _observation.Curve.DelResid
                    Case 2
                        NumScat = NumScat + 1
                        With ScatArray(NumScat)
                            .Y = _observation.Curve.DelResid
                            .X = Col
                            .Group = 1
                            .W = 1
                            .F = 1
                            .Text = Col.ToString
                        End With
                    Case 3 'plot U vs resid
                        ' Types 3 and 6 keep only observations whose Std exceeds _peakValue. Types
                        ' 2, 4, 5 and 7 add a point for every used row.
                        If _observation.Curve.Std > _peakValue Then
                            NumScat = NumScat + 1
                            With ScatArray(NumScat)
                                .Y = _observation.Curve.Residual
                                .X = _observation.Curve.Std
                                .Group = 1
                                .W = 1
                                .F = 1
                                .Text = Col.ToString
                            End With
                        End If
                    Case 4
                        ' Type 4 plots the deleted residual against the hat diagonal.
                        NumScat = NumScat + 1
                        With ScatArray(NumScat)
                            .Y = _observation.Curve.DelResid
                            .X = _observation.Curve.HatDiag
                            .Group = 1
                            .W = 1
                            .F = 1
                            .Text = Col.ToString
                        End With
                    Case 5
                        NumScat = NumScat + 1
                        With ScatArray(NumScat)
                            .Y = _observation.Curve.DelResid
                            .X = _observation.Observations.Xd(i)
                            .Group = 1
                            .W = 1
                            .F = 1
                            .Text = Col.ToString
                        End With
                    Case 6
                        If _observation.Curve.Std > _peakValue Then
                            NumScat = NumScat + 1
                            With ScatArray(NumScat)
                                .Y = _observation.Curve.Residual
                                .X = _observation.Observations.Xd(i)
                                .Group = 1
                                .W = 1
                                .F = 1
                                .Text = Col.ToString
                            End With
                        End If
                    Case 7
                        NumScat = NumScat + 1
                        With ScatArray(NumScat)
                            .X = _observation.Observations.Xd(i)
                            ' .X must be set first because this line reads it back: Y is DelResid
                            ' plus Beta(i) times X. For example, DelResid 0.5, Beta 2 and X 3 give
                            ' Y = 6.5.
                            .Y = _observation.Curve.DelResid + _model.Mat.Beta(i) * .X
                            .Group = 1
                            .W = 1
                            .F = 1
                            .Text = Col.ToString
                        End With
                    Case 8 'ydim vs xi
                        ' Type 8 skips observations whose EndValue is the marker.
                        If _observation.EndValue <> -1.7E+308 Then
                            NumScat = NumScat + 1
                            With ScatArray(NumScat)
                                .Y = _observation.EndValue
                                .X = _observation.Observations.Xd(i)
                                .Group = 1
                                .W = 1
                                .F = 1
                                .Text = Col.ToString
                            End With
                        End If
                End Select 'scattype
            End If
        Next Row
        ChartHelpers.PollForCancel()
        ' NumRows is cut to the number of points actually collected, so the dialog reads only
        ' slots 1 to NumScat. With no points the dialog is not called, and HexNum and HexLabels
        ' are left untouched here.
        If NumScat > 0 Then
            SpInParms.NumRows = NumScat
            Call PlotRenderer3.ShowScatterPlotDialog(SpInParms, ScatArray, HexNum, HexLabels, _panelObjects(p).V(0), _panel)
        End If
    End Sub

End Class
End Namespace
