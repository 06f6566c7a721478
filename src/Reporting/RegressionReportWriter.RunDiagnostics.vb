' Writes a regression diagnostics table into the report and builds scatter-plot data for
' diagnostic plots, both from the model results held in the shared _modelResult field.
' RunDiagnostics appends a notes line and writes the section list. It then emits one table row per
' model term, holding the term label, its variance inflation, values derived from it and its
' inverse-matrix diagonal, and applies the keep-together layout last. BuildPlotData picks one of
' eight plots by pt and sets their labels. It then walks the used observations, computing each
' row's statistics into the shared _currentRow and collecting points, and opens the scatter-plot
' dialog only when at least one point was kept.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter

    ''' <summary>
    ''' Its output depends on _modelResult and _panel being set beforehand. It writes to the notes
    ''' box first, then the section list, then the term rows, so the table follows the notes text.
    ''' </summary>
    Private Sub RunDiagnostics()

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(887352))


        ' i and j are plain locals passed to the helper calls below; they are reassigned right
        ' before each later call, so no call sees a value left over from an earlier one.
        Dim i As Integer = 148
        Dim j As Integer = 52
        AutoReportModule.WriteSectionList(i, j, _lineCount, _sections)

        ' _headerWritten is cleared here and counts rows written. ResetRulers therefore runs only
        ' on the first loop pass, and not at all when NAX is zero, though the layout call at the
        ' end still runs.
        _headerWritten = 0
        ' The loop variable is a class field, so after the loop _alphaIndex and _termNumber keep
        ' the last term's values, visible to other members of the partial class.
        For _alphaIndex = 1 To _modelResult.NAX
            ' Indices maps the loop position to the term number used to index XLab,
            ' VarianceInflation and InvDiag.
            _termNumber = _modelResult.Indices(_alphaIndex)
            If (_headerWritten = 0) Then
                i = 8
                j = 0
                ModelBuilder2.ResetRulers(i, j, _headerState, _rulers, _labels, _modelResult)
            End If

            _headerWritten = _headerWritten + 1
            ' A fresh array with slots 0 to 6 is built for each row; only 1 to 5 are filled, and 3
            ' and 4 stay Nothing when the variance inflation is not positive.
            _rowValues2 = New Object(6) {}
            _rowValues2(1) = _modelResult.Mdl.XLab(_termNumber)
            _rowValues2(2) = ListSamples.FormatNumberValue(_modelResult.Mat.VarianceInflation(_termNumber), _modelResult.FmtCorr)

            ' The guard keeps the division by the variance inflation from running on zero or
            ' negative values.
            If (_modelResult.Mat.VarianceInflation(_termNumber) > 0.0) Then
                ' Worked example: a variance inflation of 4 gives 1 - 1/4 = 0.75 here.
                _rowValues2(3) = ListSamples.FormatNumberValue(1 - (1 / _modelResult.Mat.VarianceInflation(_termNumber)), _modelResult.FmtCorr)
                ' The expression reduces to 1/VIF, so the same value of 4 gives 0.25, and the two
                ' columns always sum to 1.
                _rowValues2(4) = ListSamples.FormatNumberValue(1 - (1 - (1 / _modelResult.Mat.VarianceInflation(_termNumber))), _modelResult.FmtCorr)
            End If

            ' Unlike the other columns, the inverse diagonal is stored raw rather than formatted
            ' with FmtCorr.
            _rowValues2(5) = _modelResult.Mat.InvDiag(_termNumber)
            j = 5
            AutoReportModule.AddModelRow(j, _modelResult.SkipChars, _rowValues2, _doubleFlag, _headerState)
        Next _alphaIndex

        ' Runs once after all term rows, so the layout applies to the whole table block.
        AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
    End Sub


    ''' <summary>
    ''' IsRowUsed is passed by value; its incoming value is overwritten and used only as the local
    ''' point counter. vpj selects the model term for plots 5 to 8. PanelType selects where the plot
    ''' options come from, and VL selects where EditInteractive comes from.
    ''' </summary>
    Private Sub BuildPlotData(vpj As Integer, pt As Integer, PanelType As Integer, VL As Integer, IsRowUsed As Integer)

        Dim SpInParms As LegendStructures.SpInParmsType
        SpInParms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        ListSamples.LoadDefaultSizes(SpInParms.VariableLabels, 0)
        With SpInParms
            .EditInteractive = CInt(_panelObjects(VL).V(0))
            .PlotSubType = _panelObjects(PanelType).PlotSubType
            .ShowRadiusPct = _panelObjects(PanelType).ShowRadiusPct
            .ShowAlpha = _panelObjects(PanelType).ShowAlpha
            .ShowNoInt = _panelObjects(PanelType).ShowNoInt
            .Overlay = 0
            .NumGroups = 1
            ' There is only one group, at index 1, matching the Group value of 1 given to every
            ' point below.
            ReDim .GroupName(1)
            .GroupName(1) = StringTable.ReadString(121486)
            .Labels.GroupLabel = StringTable.ReadString(121486)
            .Labels.TextLabel1 = ""
            .Labels.TextLabel2 = ""
            ' Loads zero variable info as the default; cases 4 to 8 replace it when a source
            ' variable is known.
            .Labels.LoadVariableInfo(0, 0, 0)

            ' Each case sets the axis labels and title for one plot. If pt is outside 1 to 8, the
            ' second Select below adds no points, so no dialog appears.
            Select Case pt
                Case 1
                    .NumRows = _modelResult.Nobs
                    .Labels.XVar = _modelResult.Mdl.VLab(_modelResult.YPos)
                    .Labels.YVar = _modelResult.Mdl.VLab(_modelResult.YPos)
                    .Labels.LabelX = StringTable.ReadString(981386)
                    .Labels.LabelY = StringTable.ReadString(566612) + .Labels.YVar
                    .Labels.LabelT = StringTable.ReadString(1214831) + .Labels.LabelY + StringTable.ReadString(566694) + .Labels.LabelX
                    .OutMsg = StringTable.ReadString(1214882)
                Case 2
                    .NumRows = _modelResult.Nobs
                    .Labels.XVar = StringTable.ReadString(10584)
                    .Labels.YVar = _modelResult.Mdl.VLab(_modelResult.YPos)
                    .Labels.LabelX = StringTable.ReadString(10584)
                    .Labels.LabelY = StringTable.ReadString(566612) + .Labels.YVar
                    .Labels.LabelT = .Labels.LabelY + StringTable.ReadString(566694) + .Labels.LabelX
                    .OutMsg = StringTable.ReadString(981333)
                Case 3
                    .NumRows = _modelResult.Nobs
                    .Labels.XVar = StringTable.ReadString(889205)
                    .Labels.YVar = _modelResult.Mdl.VLab(_modelResult.YPos)
                    .Labels.LabelX = .Labels.XVar
                    .Labels.LabelY = StringTable.ReadString(1163030) + .Labels.YVar
                    .Labels.LabelT = .Labels.LabelY + StringTable.ReadString(566694) + .Labels.LabelX
                    .OutMsg = StringTable.ReadString(1215007)
                Case 4
                    .NumRows = _modelResult.Nobs
                    .Labels.YVar = _modelResult.Mdl.VLab(_modelResult.YPos)
                    .Labels.XVar = StringTable.ReadString(931597) + .Labels.YVar + StringTable.ReadString(37224)
                    .Labels.LabelX = .Labels.XVar
                    .Labels.LabelY = StringTable.ReadString(566612) + .Labels.YVar
                    .Labels.LabelT = .Labels.LabelY + StringTable.ReadString(566694) + .Labels.LabelX
                    .OutMsg = StringTable.ReadString(931610)
                    .Labels.LoadVariableInfo(_modelResult.Mdl.Vars(_modelResult.YPos).Var.VarNo, 0, 0)
                Case 5
                    .NumRows = _modelResult.Nobs
                    .Labels.XVar = _modelResult.Mdl.XLab(vpj)
                    .Labels.YVar = _modelResult.Mdl.VLab(_modelResult.YPos)
                    .Labels.LabelX = .Labels.XVar
                    .Labels.LabelY = StringTable.ReadString(566612) + .Labels.YVar
                    .Labels.LabelT = .Labels.LabelY + StringTable.ReadString(566694) + .Labels.LabelX
                    .OutMsg = StringTable.ReadString(931663)
                    ' Variable info is loaded only when the design column at vpj offset by
                    ' Intercept is built from exactly one variable; otherwise the zero default
                    ' stays.
                    If (_modelResult.Mdl.df(vpj + _modelResult.Mdl.Intercept).NumVars = 1) Then .Labels.LoadVariableInfo(_modelResult.Mdl.Vars(_modelResult.Mdl.df(vpj + _modelResult.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                Case 6
                    .NumRows = _modelResult.Nobs
                    .Labels.XVar = _modelResult.Mdl.XLab(vpj)
                    .Labels.YVar = _modelResult.Mdl.VLab(_modelResult.YPos)
                    .Labels.LabelX = .Labels.XVar
                    .Labels.LabelY = StringTable.ReadString(1163030) + .Labels.YVar
                    .Labels.LabelT = .Labels.LabelY + StringTable.ReadString(566694) + .Labels.LabelX
                    .OutMsg = StringTable.ReadString(981265)
                    If (_modelResult.Mdl.df(vpj + _modelResult.Mdl.Intercept).NumVars = 1) Then .Labels.LoadVariableInfo(_modelResult.Mdl.Vars(_modelResult.Mdl.df(vpj + _modelResult.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                Case 7
                    .NumRows = _modelResult.Nobs
                    .Labels.XVar = _modelResult.Mdl.XLab(vpj)
                    .Labels.YVar = _modelResult.Mdl.VLab(_modelResult.YPos)
                    .Labels.LabelX = .Labels.XVar
                    .Labels.LabelY = StringTable.ReadString(1215058) + .Labels.YVar
                    .Labels.LabelT = .Labels.LabelY + StringTable.ReadString(566694) + .Labels.LabelX
                    .OutMsg = StringTable.ReadString(1215101)
                    If (_modelResult.Mdl.df(vpj + _modelResult.Mdl.Intercept).NumVars = 1) Then .Labels.LoadVariableInfo(_modelResult.Mdl.Vars(_modelResult.Mdl.df(vpj + _modelResult.Mdl.Intercept).VarId(1)).Var.VarNo, 0, 0)
                Case 8
                    .NumRows = _modelResult.Nobs
                    .Labels.XVar = _modelResult.Mdl.XLab(vpj)
                    .Labels.YVar = _modelResult.Mdl.VLab(_modelResult.YPos)
                    .Labels.LabelX = .Labels.XVar
                    .Labels.LabelY = .Labels.YVar
                    .Labels.LabelT = .Labels.LabelY + StringTable.ReadString(566694) + .Labels.LabelX
                    .OutMsg = StringTable.ReadString(981132)

                    Dim VN1 As Integer = 0
                    ' VN1 stays 0 for a column built from several variables, so only the Y
                    ' variable's info is then passed.
                    If (_modelResult.Mdl.df(vpj + _modelResult.Mdl.Intercept).NumVars = 1) Then VN1 = _modelResult.Mdl.Vars(_modelResult.Mdl.df(vpj + _modelResult.Mdl.Intercept).VarId(1)).Var.VarNo
                    .Labels.LoadVariableInfo(VN1, _modelResult.Mdl.Vars(_modelResult.YPos).Var.VarNo, 0)
            End Select
        End With

        IsRowUsed = 0
        ' The array has NumRows + 1 slots; slot 0 is unused, and since each row adds at most one
        ' point, index NumRows is never exceeded.
        Dim plgrafArray(SpInParms.NumRows) As LegendStructures.PlotArrayType
        _modelResult.DfBetasFlag = 0
        ' -1.7E+308 marks a missing value throughout. Starting _previousValue at it means plot 1
        ' has no pair for the first row.
        _previousValue = -1.7E+308
        Dim R As Integer
        For RowCntr As Integer = 1 To SpInParms.NumRows
            ' Cancellation is polled every 1000 rows (rows 1000, 2000 and so on) and once more
            ' after the loop.
            If (RowCntr Mod 1000 = 0) Then ChartHelpers.PollForCancel()
            ' A value of R that is not positive marks a row outside the fit, and such rows are
            ' skipped.
            R = _modelResult.ArrayData.RowUsed(RowCntr)

            If (R > 0) Then
                ' Fills the shared _currentRow for row R, and every case below reads it.
                RegressionCalculations.ComputeObservationStats(R, _currentRow, _modelResult)

                Select Case pt
                    Case 1
                        If (_previousValue <> -1.7E+308 And _currentRow.Curve.RStud <> -1.7E+308) Then
                            IsRowUsed = IsRowUsed + 1
                            With plgrafArray(IsRowUsed)
                                .Y = _currentRow.Curve.RStud
                                .X = _previousValue
                                .Group = 1
                                .W = 1.0
                                .F = 1.0
                                .Text = R.ToString()
                            End With
                        End If

                        _previousValue = _currentRow.Curve.RStud
                    Case 2
                        IsRowUsed = IsRowUsed + 1
                        With plgrafArray(IsRowUsed)
                            .Y = _currentRow.Curve.RStud
                            ' X is the data row number, not the loop counter, so gaps appear where
                            ' rows are skipped.
                            .X = R
                            .Group = 1
                            .W = 1.0
                            .F = 1.0
                            .Text = R.ToString()
                        End With

                    Case 3
                        ' Rows whose predicted value is not above _predictedCutoff are left out of this
                        ' plot.
                        If (_currentRow.Curve.PredV > _predictedCutoff) Then
                            IsRowUsed = IsRowUsed + 1
                            With plgrafArray(IsRowUsed)
                                .Y = _currentRow.Curve.uResid
                                .X = _currentRow.Curve.PredV
                                .Group = 1
                                .W = 1.0
                                .F = 1.0
                                .Text = R.ToString()
                            End With
                        End If

                    Case 4
                        IsRowUsed = IsRowUsed + 1
                        With plgrafArray(IsRowUsed)
                            .Y = _currentRow.Curve.RStud
                            .X = _currentRow.Curve.Lev
                            .Group = 1
                            .W = 1.0
                            .F = 1.0
                            .Text = R.ToString()
                        End With

                    Case 5
                        IsRowUsed = IsRowUsed + 1
                        With plgrafArray(IsRowUsed)
                            .Y = _currentRow.Curve.RStud
                            .X = _currentRow.Observations.Xd(vpj)
                            .Group = 1
                            .W = 1.0
                            .F = 1.0
                            .Text = R.ToString()
                        End With

                    Case 6
                        ' Same predicted-value filter as plot 3, but X is the term's value for the
                        ' row.
                        If (_currentRow.Curve.PredV > _predictedCutoff) Then
                            IsRowUsed = IsRowUsed + 1
                            With plgrafArray(IsRowUsed)
                                .Y = _currentRow.Curve.uResid
                                .X = _currentRow.Observations.Xd(vpj)
                                .Group = 1
                                .W = 1.0
                                .F = 1.0
                                .Text = R.ToString()
                            End With
                        End If

                    Case 7
                        IsRowUsed = IsRowUsed + 1
                        With plgrafArray(IsRowUsed)
                            .X = _currentRow.Observations.Xd(vpj)
                            ' X is set first because Y reuses it: with RStud 0.5, Beta 2 and X 3,
                            ' Y = 0.5 + 6 = 6.5.
                            .Y = _currentRow.Curve.RStud + (_modelResult.Mat.Beta(vpj) * .X)
                            .Group = 1
                            .W = 1.0
                            .F = 1.0
                            .Text = R.ToString()
                        End With
                    Case 8
                        ' Rows whose EndValue is missing produce no point.
                        If (_currentRow.EndValue <> -1.7E+308) Then
                            IsRowUsed = IsRowUsed + 1
                            With plgrafArray(IsRowUsed)
                                .Y = _currentRow.EndValue
                                .X = _currentRow.Observations.Xd(vpj)
                                .Group = 1
                                .W = 1.0
                                .F = 1.0
                                .Text = R.ToString()
                            End With
                        End If

                End Select
            End If
        Next RowCntr

        ChartHelpers.PollForCancel()
        If (IsRowUsed > 0) Then
            ' NumRows is cut to the count of filled points so the renderer reads only filled
            ' slots.
            SpInParms.NumRows = IsRowUsed
            PlotRenderer3.ShowScatterPlotDialog(SpInParms, plgrafArray, _chartFileCount, _groupNames, _panelObjects(PanelType).V(0), _panel)
        End If
    End Sub
End Class
End Namespace
