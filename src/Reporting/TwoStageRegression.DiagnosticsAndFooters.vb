Namespace Reporting
Partial Friend NotInheritable Class TwoStageRegression

    ''' <summary>
    ''' The diagnostics of the fitted response: the predicted values and residuals of every
    ''' complete row (ComputeResiduals, which nothing else starts), which the plots and the
    ''' histogram and probability plot below read.
    ''' </summary>
    Private Sub ComputeDiagnostics()
        ComputeResiduals()
    End Sub

    ''' <summary>
    ''' One residual plot: kind 4 plots the residuals against the predicted values, kind 5 against
    ''' the values of model column column (Vars and Collab index it). The points come from the
    ''' complete rows ComputeResiduals read; the plot goes to group kind of wmfNames through the
    ''' scatter-plot dialog, as the other regression procedures show theirs.
    ''' </summary>
    Private Sub BuildResidualPlot(ByVal column As Integer, ByVal kind As Integer, ByVal panelIndex As Integer, ByVal editIndex As Integer, ByVal plotIndex As Integer, ByRef wmfNames As RegressionModule.WmfNameType)
        Dim parms As LegendStructures.SpInParmsType
        Dim points() As LegendStructures.PlotArrayType
        Dim count, i, missingCode As Integer
        Dim numXVarsModel As Integer = _regressorOffset + _model.Intercept + _model.NumXexVars + _model.NumVenVars

        parms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        ListSamples.LoadDefaultSizes(parms.VariableLabels, 0)
        parms.EditInteractive = CInt(_panelObjects(editIndex).V(0))
        With _panelObjects(panelIndex)
            parms.PlotSubType = .PlotSubType
            parms.ShowRadiusPct = .ShowRadiusPct
            parms.ShowAlpha = .ShowAlpha
            parms.ShowNoInt = .ShowNoInt
        End With
        parms.Overlay = 0
        parms.NumGroups = 1
        ReDim parms.GroupName(1)
        parms.Labels.YVar = _model.Collab(1)
        parms.Labels.LabelY = StringTable.ReadString(566612) & parms.Labels.YVar
        If kind = 5 Then
            parms.Labels.XVar = _model.Collab(column)
            parms.Labels.LoadVariableInfo(_model.Vars(column).Var.VarNo, 0, 0)
        Else
            parms.Labels.XVar = StringTable.ReadString(889205)
            parms.Labels.LoadVariableInfo(0, 0, 0)
        End If
        parms.Labels.LabelX = parms.Labels.XVar
        parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX

        ReDim points(_model.NumRowsNoMissing)
        count = 0
        For i = 1 To _model.NumRowsNoMissing
            If i Mod 1000 = 0 Then ChartHelpers.PollForCancel()
            count += 1
            With points(count)
                .Y = _yColumn(i)
                If kind = 5 Then
                    ProcDataHelpers.LoadRowValues(_model.RowsNoMissing(i), numXVarsModel, _model.VT, _dataRow, missingCode)
                    .X = CDbl(_dataRow(_model.Vars(column).Var.VarNo))
                Else
                    .X = CDbl(_xColumn(i))
                End If
                .Group = 1
                .W = 1.0
                .F = 1.0
                .Text = _model.RowsNoMissing(i).ToString()
            End With
        Next i
        ChartHelpers.PollForCancel()

        If count > 0 Then
            parms.NumRows = count
            PlotRenderer3.ShowScatterPlotDialog(parms, points, wmfNames.Wmf(kind).NumPlots, wmfNames.Wmf(kind).WmfName, _panelObjects(panelIndex).V(0), _panelForm)
        End If
    End Sub

    ''' <summary>The two-stage coefficient table, written when its panel flag (_scratchO) is set.</summary>
    Private Sub WriteTwoStageCoefficients()
        ' Stand-in: the first commit holds no part of this table and nothing beside its caller says which values it holds.
        Throw New NotSupportedException("TwoStageRegression.WriteTwoStageCoefficients")
    End Sub

    ''' <summary>The footers each first-stage and test table ends with, after its bottom lines.</summary>
    Private Sub WriteFooters()
        ' Stand-in: the first commit holds no part of these footers and nothing beside their callers says what they read.
        Throw New NotSupportedException("TwoStageRegression.WriteFooters")
    End Sub

End Class
End Namespace
