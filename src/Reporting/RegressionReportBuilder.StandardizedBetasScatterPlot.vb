' Builds two parts of a regression report: a table of coefficients with standard errors,
' confidence limits and standardized values, and a scatter plot of residuals or end values
' computed for each observation. Both methods share state through class fields rather than
' parameters. _modelResults supplies fitted values and formats, while _variableIndex,
' _currentIndex, _printedRowCount and _rowValues carry the table loop, and _currentStat and
' _previousResidual carry the per-row plot loop. The table writer emits headers before its first
' row and a footer after its last, then applies a keep-together layout. The plot builder sets
' labels for the chosen plot type, collects one point per usable row, and opens the dialog only
' when at least one point exists.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReportBuilder

    ''' <summary>
    ''' Writes a note to the panel, then one table row per coefficient from _modelResults.Mdl.NoInt
    ''' through _modelResults.NAX inclusive; if the start is past the end, only the note and the
    ''' layout call take effect.
    ''' </summary>
    Private Sub WriteStandardizedBetas()
        Dim title As String

        '-----------------------------
        '1 Text box at top of panel-
        '-----------------------------
        StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1268498))

        '--------------------------
        '2 Betas For Each Variable
        '--------------------------
        _printedRowCount = 0
        ' _variableIndex is a class field, so after the loop it holds NAX + 1 for any other code
        ' that reads it.
        For _variableIndex = _modelResults.Mdl.NoInt To _modelResults.NAX
            _currentIndex = _modelResults.Indices(_variableIndex)
            ' _printedRowCount is reset to 0 before the loop and incremented on every pass, so the
            ' title and the three header rows are written only once, ahead of the first data row.
            If _printedRowCount = 0 Then
                title = StringTable.ReadString(1268599)
                AutoReportModule.SetReportTitleOnly(title, 0, _reportTable)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) + _modelResults.ConfLevelStr + StringTable.ReadString(991125), 0, _reportTable)
                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(1114863), 0, "", 0, StringTable.ReadString(853738), 0, _reportTable)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, StringTable.ReadString(847827), 0, _reportTable)
            End If
            _printedRowCount = _printedRowCount + 1
            ' ReDim without Preserve gives a fresh array on every row, so columns 4 and 5 stay
            ' empty when the limits are skipped below; slot 0 is never filled.
            ReDim _rowValues(6)
            _rowValues(1) = _modelResults.Mdl.XLab(_currentIndex)
            _rowValues(2) = ListSamples.FormatNumberValue(_modelResults.Mat.Beta(_currentIndex), _modelResults.FmtBeta)
            _rowValues(3) = ListSamples.FormatNumberValue(_modelResults.Mat.SeBeta(_currentIndex), _modelResults.FmtBeta)
            ' Limits are Beta ± TTValue × SeBeta, for example Beta 2.0, SeBeta 0.5 and TTValue 2.0
            ' give 1.0 and 3.0. A standard error of zero or less leaves both limit cells blank.
            If _modelResults.Mat.SeBeta(_currentIndex) > 0 Then
                _rowValues(4) = ListSamples.FormatNumberValue(_modelResults.Mat.Beta(_currentIndex) - _modelResults.TTValue * _modelResults.Mat.SeBeta(_currentIndex), _modelResults.FmtBeta)
                _rowValues(5) = ListSamples.FormatNumberValue(_modelResults.Mat.Beta(_currentIndex) + _modelResults.TTValue * _modelResults.Mat.SeBeta(_currentIndex), _modelResults.FmtBeta)
            End If
            _rowValues(6) = ListSamples.FormatNumberValue(_modelResults.Mat.StdBeta(_currentIndex), _modelResults.FmtBeta)
            AutoReportModule.AddModelRow(6, _modelResults.SkipChars, _rowValues, _zeroValue, _reportTable)
            '------------
            'Only do at end
            '------------
            If _variableIndex = _modelResults.NAX Then
                ' The footer, which shows TTValue in the FmtT format, is written inside the loop
                ' on its last pass, so no footer appears when the loop never runs.
                AutoReportModule.AddFooterText(StringTable.ReadString(924682) & ListSamples.FormatNumberValue(_modelResults.TTValue, _modelResults.FmtT) & StringTable.ReadString(201514), _zeroValue, _reportTable, 0)
            End If
        Next _variableIndex
        ' Runs after all rows are added, and also when no rows were written.
        AutoReportModule.ApplyKeepTogetherLayout(_reportTable, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' plotType selects cases 1, 2, 4, 5 or 8. For any other value neither Select matches, so no
    ''' point is added and no dialog is shown. plotNumber and plotNames are passed by reference
    ''' straight to the renderer.
    ''' </summary>
    Private Sub BuildScatterPlot(xIndex As Integer, plotType As Integer, panelIndex As Integer, _
                editPanelIndex As Integer, plotOption As Integer, ByRef plotNumber As Integer, ByRef plotNames As String())
        Dim parms As LegendStructures.SpInParmsType
        Dim plotData() As LegendStructures.PlotArrayType
        Dim row As Integer
        parms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        ListSamples.LoadDefaultSizes(parms.VariableLabels, 0)
        ' The interactive-edit setting comes from the panel at editPanelIndex, while the subtype
        ' and display options below come from the panel at panelIndex.
        parms.EditInteractive = _panelObjects(editPanelIndex).V(0)
        With _panelObjects(panelIndex)
            parms.PlotSubType = .PlotSubType
            parms.ShowRadiusPct = .ShowRadiusPct
            parms.ShowAlpha = .ShowAlpha
            parms.ShowNoInt = .ShowNoInt
        End With
        parms.Overlay = 0
        parms.NumGroups = 1
        ReDim parms.GroupName(1)
        parms.GroupName(1) = StringTable.ReadString(121486)
        parms.Labels.GroupLabel = StringTable.ReadString(121486)
        parms.Labels.TextLabel1 = ""
        parms.Labels.TextLabel2 = ""
        parms.Labels.LoadVariableInfo(0, 0, 0)
        Select Case plotType
            ' Both axis variables are the dependent variable, because this case plots each
            ' residual against the residual of the preceding usable row.
            Case 1
                parms.NumRows = _modelResults.Nobs
                parms.Labels.XVar = _modelResults.Mdl.VLab(_modelResults.YPos)
                parms.Labels.YVar = _modelResults.Mdl.VLab(_modelResults.YPos)
                parms.Labels.LabelX = StringTable.ReadString(981386)
                parms.Labels.LabelY = StringTable.ReadString(566612) & parms.Labels.YVar
                parms.Labels.LabelT = StringTable.ReadString(1214831) & parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                parms.OutMsg = StringTable.ReadString(1214882)
            Case 2 'Residual Vs. Row No.
                parms.NumRows = _modelResults.Nobs
                parms.Labels.XVar = StringTable.ReadString(10584)
                parms.Labels.YVar = _modelResults.Mdl.VLab(_modelResults.YPos)
                parms.Labels.LabelX = StringTable.ReadString(10584)
                parms.Labels.LabelY = StringTable.ReadString(566612) & parms.Labels.YVar
                parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                parms.OutMsg = StringTable.ReadString(981333)
            Case 4 'Residual Vs. Yhat
                parms.NumRows = _modelResults.Nobs
                parms.Labels.YVar = _modelResults.Mdl.VLab(_modelResults.YPos)
                parms.Labels.XVar = StringTable.ReadString(1050181) & parms.Labels.YVar
                parms.Labels.LabelX = parms.Labels.XVar
                parms.Labels.LabelY = StringTable.ReadString(566612) & parms.Labels.YVar
                parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                parms.OutMsg = StringTable.ReadString(1269357)
            Case 5 'Residuals Vs. X
                parms.NumRows = _modelResults.Nobs
                parms.Labels.XVar = _modelResults.Mdl.XLab(xIndex)
                parms.Labels.YVar = _modelResults.Mdl.VLab(_modelResults.YPos)
                parms.Labels.LabelX = parms.Labels.XVar
                parms.Labels.LabelY = StringTable.ReadString(566612) & parms.Labels.YVar
                parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                parms.OutMsg = StringTable.ReadString(931663)
                ' Variable details are loaded only when the term at xIndex, offset by Intercept,
                ' has exactly one variable; otherwise the earlier LoadVariableInfo(0, 0, 0)
                ' stands.
                If _modelResults.Mdl.df(xIndex + _modelResults.Mdl.Intercept).NumVars = 1 Then
                    parms.Labels.LoadVariableInfo(_modelResults.Mdl.Vars(_modelResults.Mdl.df(xIndex + _modelResults.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                End If
            Case 8
                parms.NumRows = _modelResults.Nobs
                parms.Labels.XVar = _modelResults.Mdl.XLab(xIndex)
                parms.Labels.YVar = _modelResults.Mdl.VLab(_modelResults.YPos)
                parms.Labels.LabelX = parms.Labels.XVar
                parms.Labels.LabelY = parms.Labels.YVar
                parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX
                parms.OutMsg = StringTable.ReadString(1271941)
                Dim xVarNo As Integer
                xVarNo = 0
                ' xVarNo stays 0 for multi-variable terms, but the dependent variable's number is
                ' always passed.
                If _modelResults.Mdl.df(xIndex + _modelResults.Mdl.Intercept).NumVars = 1 Then
                    xVarNo = _modelResults.Mdl.Vars(_modelResults.Mdl.df(xIndex + _modelResults.Mdl.Intercept).VarId(1)).Var.VarNo
                End If
                parms.Labels.LoadVariableInfo(xVarNo, _modelResults.Mdl.Vars(_modelResults.YPos).Var.VarNo, 0)
        End Select

        Dim pointCount As Integer
        pointCount = 0
        ' Indexes run from 0 to NumRows and slot 0 is unused. Each row adds at most one point, so
        ' pointCount never exceeds NumRows.
        ReDim plotData(parms.NumRows)
        _modelResults.DfBetasFlag = 0
        ' Resetting the sentinel stops a value left from an earlier call from pairing with this
        ' call's first residual.
        _previousResidual = -1.7E+308
        For row = 1 To parms.NumRows
            ' Checks for cancellation every 1000 rows, and once more after the loop.
            If row Mod 1000 = 0 Then
                ChartHelpers.PollForCancel()
            End If
            Dim rowUsed As Integer
            rowUsed = _modelResults.ArrayData.RowUsed(row)
            ' Rows whose RowUsed entry is zero or negative add no point and do not update
            ' _previousResidual.
            If rowUsed <= 0 Then Continue For
            RegressionCalculations.ComputeObservationStats(rowUsed, _currentStat, _modelResults)
            Select Case plotType
                Case 1
                    ' A pair is plotted only when neither residual is the sentinel. The first
                    ' usable row only seeds _previousResidual. For example, residuals 0.3, -0.1
                    ' and 0.4 give the points (0.3, -0.1) and (-0.1, 0.4).
                    If _previousResidual <> -1.7E+308 And _currentStat.Curve.Residual <> -1.7E+308 Then
                        pointCount = pointCount + 1
                        With plotData(pointCount)
                            .Y = _currentStat.Curve.Residual
                            .X = _previousResidual
                            .Group = 1
                            .W = 1.0
                            .F = 1.0
                            .Text = rowUsed.ToString
                        End With
                    End If
                    ' Updated even when the current residual is the sentinel, so a sentinel row
                    ' also suppresses the pair on the next usable row.
                    _previousResidual = _currentStat.Curve.Residual
                Case 2 'Residual Vs. Row No.
                    pointCount = pointCount + 1
                    With plotData(pointCount)
                        .Y = _currentStat.Curve.Residual
                        ' X is the loop position in the row array, while the point's text is the
                        ' rowUsed value, and the two can differ.
                        .X = row
                        .Group = 1
                        .W = 1.0
                        .F = 1.0
                        .Text = rowUsed.ToString
                    End With
                Case 4 'Residual Vs. Yhat
                    pointCount = pointCount + 1
                    With plotData(pointCount)
                        .Y = _currentStat.Curve.Residual
                        .X = _currentStat.Curve.Predicted
                        .Group = 1
                        .W = 1.0
                        .F = 1.0
                        .Text = rowUsed.ToString
                    End With
                Case 5 'Residuals Vs. X
                    pointCount = pointCount + 1
                    With plotData(pointCount)
                        .Y = _currentStat.Curve.Residual
                        .X = _currentStat.Observations.Xd(xIndex)
                        .Group = 1
                        .W = 1.0
                        .F = 1.0
                        .Text = rowUsed.ToString
                    End With
                Case 8
                    ' Rows whose EndValue is the sentinel are left out of this plot.
                    If _currentStat.EndValue <> -1.7E+308 Then
                        pointCount = pointCount + 1
                        With plotData(pointCount)
                            .Y = _currentStat.EndValue
                            .X = _currentStat.Observations.Xd(xIndex)
                            .Group = 1
                            .W = 1.0
                            .F = 1.0
                            .Text = rowUsed.ToString
                        End With
                    End If
            End Select
        Next row
        ChartHelpers.PollForCancel()
        'Show the Scatter Plot
        If pointCount > 0 Then
            ' NumRows is overwritten so the renderer reads only the filled entries 1 through
            ' pointCount.
            parms.NumRows = pointCount
            PlotRenderer3.ShowScatterPlotDialog(parms, plotData, plotNumber, plotNames, _panelObjects(panelIndex).V(0), _panelForm)
        End If
    End Sub

    ''' <summary>
    ''' Takes no arguments and has no effect when called.
    ''' </summary>
    Private Sub EmptyHandler()
    End Sub
End Class
End Namespace
