' Writes the report sections of a life-data regression and builds the per-predictor plots.
' BuildReportSections writes a notes line and reads one section flag from a panel value. For each
' enabled section it writes the section-list entry and then calls that section's writer, before
' ProcessGroups and the section titles. ProcessGroups walks the predictors through the shared
' _predictorIndex field, which BuildFittedScatterPlot reads. That builder plots the observed rows
' and appends a fitted curve from the regression coefficients, overwriting the shared XMin and
' XMax in _linePlotParms.
Namespace Reporting

    Partial Friend NotInheritable Class LifeDataAnalyzer
#Region "Variables"
#End Region

#Region "RegressControlsFill"
        Private Sub BuildReportSections()
            GlobalSettings.CurrentSheetFormat.ActiveFlag = 0
            Dim notesForm As ZENDEZO.PanelFrm = _panelForm
            StyleMapper.AppendLine(notesForm.RichTextBox_Notes, _messageTable(33))
            _unusedIndexK = CInt(_panelObjects(66).V(0))
            ChartHelpers.PollForCancel()
            If _unusedIndexK Then
                ' Each section-list call passes the same code twice, then the section writer runs,
                ' so every list entry precedes its content.
                AutoReportModule.WriteSectionList(88, 88, _unusedCounterA, _sectionLists)
                WriteSummaryTable()
            End If
            If _unusedIndexH Then
                AutoReportModule.WriteSectionList(2, 2, _unusedCounterA, _sectionLists)
                WriteRegressionReport()
            End If
            If _unusedIndexJ Then
                AutoReportModule.WriteSectionList(87, 87, _unusedCounterA, _sectionLists)
                PrintMatrixPage()
            End If
            If _unusedIndexI Then
                AutoReportModule.WriteSectionList(17, 17, _unusedCounterA, _sectionLists)
                WriteDataTable()
            End If
            ProcessGroups()
            WriteSectionTitles()
        End Sub

        Private Sub ProcessGroups()
            Dim notesForm As ZENDEZO.PanelFrm = _panelForm
            StyleMapper.AppendLine(notesForm.RichTextBox_Notes, StringTable.ReadString(835609))  'Fill Notes Richtextbox
            ' The loop assigns the field _predictorIndex, which the plot builders read as the
            ' current predictor. With two loops, every fitted and line plot is built before any
            ' two-group plot.
            For _predictorIndex = 1 To _predictorCount
                If _unusedIndexG Then
                    BuildFittedScatterPlot()
                End If
                If _unusedIndexE Then
                    BuildLinePlotWithLabels()
                End If
            Next
            For _predictorIndex = 1 To _predictorCount
                If _unusedIndexF Then
                    BuildTwoGroupScatterPlot()
                End If
            Next
        End Sub
#End Region

#Region "Fitted Scatter Plot"
        Private Sub BuildFittedScatterPlot()  'a scatter plot of the response vs a predictor with the fitted curve
            Dim co As LegendStructures.SpInParmsType
            _panelIndexA = 94  'panel object index
            _panelIndexB = 95  'panel object index for plot interactive
            ' Panel object 108 gives how many evenly spaced curve points are added after the data
            ' rows.
            _extraPointCount = CInt(_panelObjects(108).V(0))
            co.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            co.VariableLabels = _variableLabelFlag
            co.EditInteractive = CInt(_panelObjects(_panelIndexB).V(0))
            co.Overlay = 0      'overlay menu item.
            ' Groups 1 and 2 come from each row's Column, and group 3 is given to the fitted-curve
            ' points.
            co.NumGroups = 3
            ReDim co.GroupName(co.NumGroups)
            co.GroupName(1) = StringTable.ReadString(567550)
            co.GroupName(2) = StringTable.ReadString(567567)
            co.GroupName(3) = StringTable.ReadString(567592)
            co.Labels.XVar = _variableNames(_predictorIndex + 1)
            co.Labels.YVar = _variableNames(1)
            co.Labels.LabelX = co.Labels.XVar
            co.Labels.LabelY = co.Labels.YVar
            co.Labels.LabelT = co.Labels.LabelY & StringTable.ReadString(566694) & co.Labels.LabelX 'Title
            co.Labels.TextLabel1 = ""           'Subtitle
            co.Labels.TextLabel2 = ""           'Title 2 frame title
            co.Labels.GroupLabel = StringTable.ReadString(374982)
            co.OutMsg = StringTable.ReadString(1271941) & _varIndex.ToString
            co.Labels.LoadVariableInfo(_variableSpecs(_predictorIndex + 1).VarNo, _variableSpecs(1).VarNo, 0) 'x and y
            Dim plotArray() As LegendStructures.PlotArrayType
            co.PlotSubType = _panelObjects(_panelIndexA).PlotSubType
            co.ShowRadiusPct = _panelObjects(_panelIndexA).ShowRadiusPct
            co.ShowAlpha = _panelObjects(_panelIndexA).ShowAlpha
            co.ShowNoInt = _panelObjects(_panelIndexA).ShowNoInt
            ' ReDim makes indices 0 to NumRows, and filling starts at 1, so slot 0 stays empty.
            co.NumRows = _validCount + _extraPointCount   'number of data rows to plot
            ReDim plotArray(co.NumRows)
            'Initialize XMax and XMin
            _linePlotParms.XMax = -1.7E+308
            ' Opposite extreme sentinels make the first plotted x replace both bounds.
            _linePlotParms.XMin = 1.7E+308
            Dim pointCount As Integer = 0
            For _rowIndex = 1 To _validCount
                ' Rows with a negative Column or a time at the low sentinel are skipped, and
                ' pointCount packs the kept rows with no gaps.
                If _rowInfos(_rowIndex).Column >= 0 And _rowTimes(_rowIndex) > -1.7E+308 Then
                    pointCount = pointCount + 1
                    With plotArray(pointCount)
                        .Text = _rowIndex.ToString
                        .W = 1.0#
                        .F = _rowInfos(_rowIndex).Value8
                        .Group = _rowInfos(_rowIndex).Column
                        ' For the first predictor with _interceptFlag set to 1, x is the stored
                        ' stress level, matching the curve loop, which passes x through
                        ' ComputeLogRatio.
                        If _predictorIndex = 1 And _interceptFlag = 1 Then
                            .X = _rowStressLevels(_rowIndex)
                        Else
                            .X = _designMatrix(_predictorIndex + 1, _rowIndex)
                        End If
                        If .X < _linePlotParms.XMin Then
                            _linePlotParms.XMin = CDbl(.X)
                        End If
                        If .X > _linePlotParms.XMax Then
                            _linePlotParms.XMax = CDbl(.X)
                        End If
                        .Y = _rowTimes(_rowIndex)
                    End With
                End If
            Next
            'now add points to interpolate the curve
            'create range of equal distance points
            _xStep = (_linePlotParms.XMax - _linePlotParms.XMin) / (_extraPointCount - 1)
            ' Starting one step below XMin works because the step is added before each use.
            ' Example: XMin 10, XMax 50 and 5 points give a step of 10 and x values of 10, 20, 30,
            ' 40 and 50.
            _xCurrent = _linePlotParms.XMin - _xStep
            ' B(1) is the constant, and predictor k uses B(k+1). Every other predictor is held at
            ' its average Ave(k+1), with the same ComputeLogRatio rule for the first predictor.
            _linearSum = _regressionResults.B(1) 'Add the constant term
            For _coefIndex = 1 To _predictorCount
                If _coefIndex <> _predictorIndex Then  'work with the other predictors
                    If _coefIndex = 1 And _interceptFlag = 1 Then
                        _linearSum = _linearSum + _regressionResults.B(_coefIndex + 1) _
                                * CensoredLikelihood.ComputeLogRatio(_regressionResults.Ave(_coefIndex + 1), _regressionResults.StressA,
                                                _regressionResults.StressB, _regressionResults.LogFlag)
                    Else
                        _linearSum = _linearSum + _regressionResults.B(_coefIndex + 1) * _regressionResults.Ave(_coefIndex + 1)
                    End If
                End If
            Next
            For _rowIndex = 1 To _extraPointCount
                pointCount = pointCount + 1
                With plotArray(pointCount)
                    .Text = _rowIndex.ToString
                    .W = 1.0#
                    .F = 1.0#
                    .Group = 3
                    _xCurrent = _xCurrent + _xStep
                    ' The linear predictor is the held sum plus this predictor's coefficient times
                    ' x, or times its log ratio.
                    If _predictorIndex = 1 And _interceptFlag = 1 Then
                        _fittedValue = _linearSum + _regressionResults.B(_predictorIndex + 1) * CensoredLikelihood.ComputeLogRatio(_xCurrent, _regressionResults.StressA, _regressionResults.StressB, _regressionResults.LogFlag)
                    Else
                        _fittedValue = _linearSum + _regressionResults.B(_predictorIndex + 1) * _xCurrent
                    End If
                    ' Distribution codes 4, 6 and 8 are exponentiated only below 300, so larger
                    ' values stay on the linear scale. Code 1 uses base 10, code 2 is
                    ' exponentiated without a limit, and other codes keep the linear value.
                    Select Case _regressionResults.distribution
                        Case 4, 6, 8
                            If _fittedValue < 300 Then
                                _fittedValue = Math.Exp(_fittedValue)
                            End If
                        Case 1
                            _fittedValue = 10.0# ^ (_fittedValue)
                        Case 2
                            _fittedValue = Math.Exp(_fittedValue)
                    End Select
                    .Y = _fittedValue
                    .X = _xCurrent
                End With
            Next
            ChartHelpers.PollForCancel()
            ' NumRows is reset to the real count, which is lower than the allocated size when rows
            ' were skipped.
            If pointCount > 0 Then
                co.NumRows = pointCount
                Dim plotValues As Object() = _panelObjects(_panelIndexA).V
                ' The first value of panel object 94 goes to the dialog with the filled points and
                ' the plot options copied above.
                PlotRenderer3.ShowScatterPlotDialog(co, plotArray, _plotRowIndex, _plotTitles, plotValues(0), _panelForm)
            End If
        End Sub
#End Region

    End Class
End Namespace
