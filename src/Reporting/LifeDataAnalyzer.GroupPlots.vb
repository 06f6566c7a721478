' Turns a fitted regression on row times into scatter-plot data and opens the scatter-plot dialog
' for it, then adds report section titles for whatever was plotted. BuildLinePlotWithLabels plots
' each usable row's transformed time against one predictor, grouped by the row's Rep. It then
' appends an evenly spaced fitted line as group 3. BuildTwoGroupScatterPlot plots each row's
' transformed time minus its own linear predictor against the same predictor. Both use the shared
' loop fields _rowIndex, _coefIndex and _linearSum, and record output under _plotRowIndex or
' _lifeTableRowIndex, which WriteSectionTitles checks before adding a title.
Imports System.Math

Namespace Reporting

    Partial Friend NotInheritable Class LifeDataAnalyzer

        Private Sub BuildLinePlotWithLabels()

            Dim Sp As LegendStructures.SpInParmsType 'structure for panel parameters
            Dim PLdata As LegendStructures.PlotArrayType()
            Dim count As Integer

            ' Panel 98 supplies the subtype and display flags copied below, panel 38 the number of
            ' fitted-line points and panel 99 the interactive-edit flag.
            _panelIndexA = 98
            _extraPointCount = CInt(_panelObjects(38).V(0))
            Sp.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            Sp.VariableLabels = _variableLabelFlag
            Sp.EditInteractive = CInt(_panelObjects(99).V(0))
            Sp.Overlay = 0
            ' Data rows take their group from Rep, and the fitted line always uses group 3;
            ' GroupName is filled from index 1, so slot 0 stays unused.
            Sp.NumGroups = 3
            ReDim Sp.GroupName(Sp.NumGroups)
            Sp.GroupName(1) = StringTable.ReadString(567550)
            Sp.GroupName(2) = StringTable.ReadString(567567)
            Sp.GroupName(3) = StringTable.ReadString(567592)
            Sp.Labels.GroupLabel = StringTable.ReadString(374982)
            Sp.Labels.TextLabel1 = ""
            Sp.Labels.TextLabel2 = ""
            ' The Y label follows the time transform applied in the row loop: distributions 2, 4,
            ' 6 and 8 use Log, 1 uses TransformTime, and 3, 5 and 7 plot raw times.
            Select Case _regressionResults.distribution
                Case 2, 4, 6, 8
                    Sp.Labels.YVar = StringTable.ReadString(945302) + _variableNames(1) + StringTable.ReadString(37224)
                Case 1
                    Sp.Labels.YVar = StringTable.ReadString(937597) + _variableNames(1) + StringTable.ReadString(37224)
                Case 3, 5, 7
                    Sp.Labels.YVar = _variableNames(1)
            End Select
            ' When the plotted predictor is the first one and an intercept is present, the X label
            ' depends on StressA: zero gives a transform-style label chosen by distribution,
            ' otherwise the label embeds the StressA and StressB values around the variable name.
            If _predictorIndex = 1 And _interceptFlag = 1 Then
                If _regressionResults.StressA = 0 Then
                    Select Case _regressionResults.distribution
                        Case 1
                            Sp.Labels.XVar = StringTable.ReadString(937597) + _variableNames(_predictorIndex + 1) + StringTable.ReadString(37224)
                        Case 2, 4, 6, 8
                            Sp.Labels.XVar = StringTable.ReadString(945302) + _variableNames(_predictorIndex + 1) + StringTable.ReadString(37224)
                        Case 3, 5, 7
                            Sp.Labels.XVar = _variableNames(_predictorIndex + 1)
                    End Select
                Else
                    With Sp.Labels
                        .XVar = Trim(CStr(_regressionResults.StressA)) + StringTable.ReadString(1276837) + _variableNames(_predictorIndex + 1) + StringTable.ReadString(293499) + Trim(CStr(_regressionResults.StressB)) + StringTable.ReadString(37224)
                    End With
                End If
                Sp.Labels.LoadVariableInfo(0, 0, 0)
            Else
                Sp.Labels.XVar = _variableNames(_predictorIndex + 1)
                Sp.Labels.LoadVariableInfo(_variableSpecs(_predictorIndex + 1).VarNo, _variableSpecs(1).VarNo, 0)
            End If
            Sp.Labels.LabelX = Sp.Labels.XVar : Sp.Labels.LabelY = Sp.Labels.YVar
            Sp.Labels.LabelT = Sp.Labels.LabelY + StringTable.ReadString(566694) + Sp.Labels.LabelX
            Sp.Labels.GroupLabel = StringTable.ReadString(374982)
            Sp.OutMsg = StringTable.ReadString(1271941) + _varIndex.ToString
            With _panelObjects(_panelIndexA)
                Sp.PlotSubType = .PlotSubType
                Sp.ShowRadiusPct = .ShowRadiusPct
                Sp.ShowAlpha = .ShowAlpha
                Sp.ShowNoInt = .ShowNoInt
            End With
            ' Sized for every valid row plus all line points, with PLdata used from index 1;
            ' NumRows is cut back to the real count before display because rows can be skipped.
            Sp.NumRows = _validCount + _extraPointCount
            ReDim PLdata(Sp.NumRows)
            ' Opposite extreme sentinels ensure the first plotted X replaces both bounds.
            _linePlotParms.XMax = -1.7E+308 : _linePlotParms.XMin = 1.7E+308
            count = 0
            For _rowIndex = 1 To _validCount
                ' A row is plotted only if its Rep is non-negative and its time is above the
                ' -1.7E+308 sentinel.
                If _rowInfos(_rowIndex).Rep >= 0 And _rowTimes(_rowIndex) > -1.7E+308 Then
                    count = count + 1
                    With PLdata(count)
                        .Text = _rowIndex.ToString
                        .W = 1.0#
                        .F = _rowInfos(_rowIndex).CaseWeight
                        .Group = _rowInfos(_rowIndex).Rep
                        ' Predictor k sits in design-matrix column k+1, matching coefficient
                        ' B(k+1), because column 1 pairs with B(1).
                        .X = _designMatrix(_predictorIndex + 1, _rowIndex)
                        If .X < _linePlotParms.XMin Then _linePlotParms.XMin = .X
                        If .X > _linePlotParms.XMax Then _linePlotParms.XMax = .X
                        Select Case _regressionResults.distribution
                            Case 4, 6, 8 : .Y = Log(_rowTimes(_rowIndex))
                            Case 1 : .Y = SpecialFunctions.TransformTime(_rowTimes(_rowIndex))
                            Case 2 : .Y = Log(_rowTimes(_rowIndex))
                            Case 3, 5, 7 : .Y = _rowTimes(_rowIndex)
                        End Select
                    End With
                End If
            Next
            ' regression line ******************************************
            _xStep = (_linePlotParms.XMax - _linePlotParms.XMin) / (_extraPointCount - 1)
            ' Starting one step below XMin makes the first increment land on XMin and the last on
            ' XMax; with XMin 0, XMax 10 and 5 points the step is 2.5, giving 0, 2.5, 5, 7.5 and
            ' 10.
            _xCurrent = _linePlotParms.XMin - _xStep
            ' The line holds every other predictor at its average. The first predictor, when an
            ' intercept is present, goes through ComputeLogRatio with the stress values and
            ' LogFlag instead of entering as a raw average.
            _linearSum = _regressionResults.B(1)
            For _coefIndex = 1 To _predictorCount
                If _coefIndex <> _predictorIndex Then
                    If _coefIndex = 1 And _interceptFlag = 1 Then
                        _linearSum = _linearSum + _regressionResults.B(_coefIndex + 1) * CensoredLikelihood.ComputeLogRatio(_regressionResults.Ave(_coefIndex + 1), _regressionResults.StressA, _regressionResults.StressB, _regressionResults.LogFlag)
                    Else
                        _linearSum = _linearSum + _regressionResults.B(_coefIndex + 1) * _regressionResults.Ave(_coefIndex + 1)
                    End If
                End If
            Next
            ' write the regression line
            For _rowIndex = 1 To _extraPointCount
                ' count continues past the data rows, so line points follow them in PLdata, while
                ' their Text restarts at 1.
                count = count + 1
                With PLdata(count)
                    .Text = _rowIndex.ToString
                    .W = 1.0#
                    .F = 1.0#
                    .Group = 3
                    _xCurrent = _xCurrent + _xStep
                    ' Straight line in the plotted predictor: with _linearSum 2, slope 0.5 and X 4
                    ' the fitted Y is 4.
                    _fittedValue = _linearSum + _regressionResults.B(_predictorIndex + 1) * _xCurrent
                    .Y = _fittedValue
                    .X = _xCurrent
                End With
            Next
            ' end line **************************************************
            ChartHelpers.PollForCancel()
            ' The dialog opens only when something was written; NumRows is first trimmed to the
            ' number of filled entries.
            If count > 0 Then
                Sp.NumRows = count
                ' Output is filed under _plotRowIndex and _plotTitles, which WriteSectionTitles
                ' reads to add the plot section heading.
                PlotRenderer3.ShowScatterPlotDialog(Sp, PLdata, _plotRowIndex, _plotTitles, _panelObjects(_panelIndexA).V(0), _panelForm)
            End If

        End Sub

        Private Sub BuildTwoGroupScatterPlot()

            Dim Sp As LegendStructures.SpInParmsType 'structure for panel parameters
            Dim PLdata As LegendStructures.PlotArrayType()

            ' Panel 188 supplies the subtype and display flags, and panel 189 the interactive-edit
            ' flag.
            _panelIndexA = 188
            _panelIndexB = 189
            Sp.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
            Sp.Overlay = 0
            Sp.NumGroups = 2
            ReDim Sp.GroupName(2)
            Sp.GroupName(1) = StringTable.ReadString(567550)
            Sp.GroupName(2) = StringTable.ReadString(567567)
            Sp.Labels.GroupLabel = StringTable.ReadString(374982)
            Sp.Labels.TextLabel1 = ""
            Sp.Labels.TextLabel2 = ""
            ' Same X-label rules as the line plot, except that here the distribution is matched
            ' against string cases.
            If _predictorIndex = 1 And _interceptFlag = 1 Then
                If _regressionResults.StressA = 0 Then
                    Select Case _regressionResults.distribution
                        Case "1" : Sp.Labels.XVar = StringTable.ReadString(937597) + _variableNames(_predictorIndex + 1) + StringTable.ReadString(37224)
                        Case "2", "4", "6", "8" : Sp.Labels.XVar = StringTable.ReadString(945302) + _variableNames(_predictorIndex + 1) + StringTable.ReadString(37224)
                        Case "3", "5", "7" : Sp.Labels.XVar = _variableNames(_predictorIndex + 1)
                    End Select
                Else
                    With Sp.Labels
                        .XVar = Trim(CStr(_regressionResults.StressA)) + StringTable.ReadString(1276837) + _variableNames(_predictorIndex + 1) + StringTable.ReadString(293499) + Trim(CStr(_regressionResults.StressB)) + StringTable.ReadString(37224)
                    End With
                End If
                Sp.Labels.LoadVariableInfo(0, 0, 0)
            Else
                Sp.Labels.XVar = _variableNames(_predictorIndex + 1)
                ' Unlike the line plot, no Y variable number is passed, because Y here is computed
                ' from the fit.
                Sp.Labels.LoadVariableInfo(_variableSpecs(_predictorIndex + 1).VarNo, 0, 0)
            End If
            ' Y uses one fixed label for every distribution, since each point is a difference from
            ' the fit.
            Sp.Labels.YVar = StringTable.ReadString(14010)
            Sp.Labels.LabelX = Sp.Labels.XVar : Sp.Labels.LabelY = Sp.Labels.YVar
            Sp.Labels.LabelT = Sp.Labels.LabelY + StringTable.ReadString(566694) + Sp.Labels.LabelX
            Sp.Labels.GroupLabel = StringTable.ReadString(374982)
            Sp.OutMsg = StringTable.ReadString(1115363) + _varIndex.ToString
            Sp.VariableLabels = _variableLabelFlag
            Sp.EditInteractive = CInt(_panelObjects(_panelIndexB).V(0))
            With _panelObjects(_panelIndexA)
                Sp.PlotSubType = .PlotSubType
                Sp.ShowRadiusPct = .ShowRadiusPct
                Sp.ShowAlpha = .ShowAlpha
                Sp.ShowNoInt = .ShowNoInt
            End With
            ' No fitted-line points are appended here, so the array only needs room for the valid
            ' rows.
            Sp.NumRows = _validCount
            ReDim PLdata(Sp.NumRows)

            _plottedCount = 0
            _linePlotParms.XMax = -1.7E+308 : _linePlotParms.XMin = 1.7E+308
            For _rowIndex = 1 To _validCount
                If _rowInfos(_rowIndex).Rep >= 0 And _rowTimes(_rowIndex) > -1.7E+308 Then
                    _plottedCount = _plottedCount + 1
                    PLdata(_plottedCount).Text = _rowIndex.ToString
                    PLdata(_plottedCount).W = 1.0#
                    PLdata(_plottedCount).F = _rowInfos(_rowIndex).CaseWeight
                    PLdata(_plottedCount).Group = _rowInfos(_rowIndex).Rep
                    PLdata(_plottedCount).X = _designMatrix(_predictorIndex + 1, _rowIndex)
                    ' Linear predictor for this row over all Nx1 design columns, including the
                    ' plotted predictor and column 1 with B(1).
                    _linearSum = 0.0#
                    For _coefIndex = 1 To _regressionResults.Nx1
                        _linearSum = _linearSum + _regressionResults.B(_coefIndex) * _designMatrix(_coefIndex, _rowIndex)
                    Next
                    ' Y is the transformed time minus the row's linear predictor; with a log
                    ' transform, a time of e^3 and a linear sum of 2.5 give Y = 0.5.
                    Select Case _regressionResults.distribution
                        Case 4, 6, 8 : PLdata(_plottedCount).Y = Log(_rowTimes(_rowIndex)) - _linearSum
                        Case 1 : PLdata(_plottedCount).Y = SpecialFunctions.TransformTime(_rowTimes(_rowIndex)) - _linearSum
                        Case 2 : PLdata(_plottedCount).Y = Log(_rowTimes(_rowIndex)) - _linearSum
                        Case 3, 5, 7 : PLdata(_plottedCount).Y = _rowTimes(_rowIndex) - _linearSum
                    End Select
                End If
            Next
            ChartHelpers.PollForCancel()
            ' _plottedCount is a class field, so it stays set after this method returns.
            If _plottedCount > 0 Then
                Sp.NumRows = _plottedCount
                ' Output is filed under _lifeTableRowIndex and _tableTitles, which
                ' WriteSectionTitles reads for the second section.
                PlotRenderer3.ShowScatterPlotDialog(Sp, PLdata, _lifeTableRowIndex, _tableTitles, _panelObjects(_panelIndexA).V(0), _panelForm)
            End If

        End Sub

        'This sub sets up the plot sections
        Private Sub WriteSectionTitles()
            Dim RR As String

            ' A section is written only for an output index above zero, so a plot that was never
            ' shown adds no title.
            If _plotRowIndex > 0 Then
                RR = ""
                ' The plot section's extra text depends on the two flags: both set, only G set, or
                ' only E set each pick a different string, and neither set leaves it empty.
                If _unusedIndexG <> 0 Then
                    If _unusedIndexE <> 0 Then
                        RR = StringTable.ReadString(1276846)
                    Else
                        RR = StringTable.ReadString(1276927)
                    End If
                ElseIf _unusedIndexE <> 0 Then
                    RR = StringTable.ReadString(1276956)
                Else
                    RR = ""
                End If
                ' Both flags are reset before each SyncState call, so each section starts with the
                ' same picture-size and first-title settings.
                _reportDocument.PictureSizeFlag = 0
                _reportDocument.FirstSectionTitle = 1
                AutoReportModule.SyncState(_plotRowIndex, RR, 36, 84, 3, _plotTitles, _unusedCounterA, _messageTable, _rulers, _sectionLists, _reportDocument)
            End If

            If _lifeTableRowIndex > 0 Then
                _reportDocument.PictureSizeFlag = 0
                _reportDocument.FirstSectionTitle = 1
                ' The table section always uses one fixed title string, whatever the flags.
                AutoReportModule.SyncState(_lifeTableRowIndex, StringTable.ReadString(1277011), 36, 84, 3, _tableTitles, _unusedCounterA, _messageTable, _rulers, _sectionLists, _reportDocument)
            End If
        End Sub

    End Class

End Namespace
