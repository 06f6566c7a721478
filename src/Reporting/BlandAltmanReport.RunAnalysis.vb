' Gathers paired numeric readings from two columns over the rows the filter lets through and keeps
' a subject only when both readings are present. Each subject stores the two values and their
' difference. These are copied into parallel arrays that feed sums of means and cross-products,
' sorting, moment and interval routines, agreement limits and a Shapiro-Wilk test. Results gather
' in _analysis, which the optional plots at the end then read. Cancellation is polled between the
' costly steps.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace Reporting

    Partial Friend NotInheritable Class BlandAltmanReport

        Private Sub RunAnalysis()

            Dim e, g, i, j As Integer

            ' Only the first column of each method's selection is read; the cells are forced to
            ' numeric so that GetSheetValue returns numbers for CDbl below.
            _method1Cell.VarNo = _method1Columns(1)
            _method2Cell.VarNo = _method2Columns(1)
            _method1Cell.InternalType = ZENDEZO.Enums._InternalType.Numeric
            _method2Cell.InternalType = ZENDEZO.Enums._InternalType.Numeric

            _analysis.VarName1 = ProcDataHelpers.FormatValueLabel(_bandCount, 0, 0, _method1Columns(1))
            _analysis.VarName2 = ProcDataHelpers.FormatValueLabel(_bandCount, 0, 0, _method2Columns(1))

            ' _currentRow is a field, not a local. Every 1000th row (1000, 2000, ...) polls for
            ' cancel and writes a progress note.
            For _currentRow = 1 To _analysis.NumRows
                If _currentRow Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(570508) & CStr(_currentRow))
                End If
                If FilterEvaluator.CanShowRow(_currentRow, True) Then
                    _method1Cell.Row = _currentRow
                    _method2Cell.Row = _currentRow
                    _method1Value = ProcDataHelpers.GetSheetValue(_method1Cell)
                    _method2Value = ProcDataHelpers.GetSheetValue(_method2Cell)
                    ' A row missing either reading adds nothing to any series, so the method 1,
                    ' method 2 and difference series always have the same length.
                    If Not _method1Cell.IsMissing And Not _method2Cell.IsMissing Then
                        _normTestIndex = _normTestIndex + 1
                        With _subjects(_normTestIndex)
                            .Row = _currentRow
                            .SubjectNo = _normTestIndex
                            .X.mi = 1
                            .Y.mi = 1
                            ' Each subject holds one measurement per method, stored at index 1 of
                            ' these arrays.
                            ReDim .X1(1)
                            ReDim .X2(1)
                            ReDim .Diff(1)
                            .X1(1) = CDbl(_method1Value)
                            .X2(1) = CDbl(_method2Value)
                            .X.Mean = .X1(1)
                            .Y.Mean = .X2(1)
                            ' The difference is method 1 minus method 2; readings 10.2 and 9.8
                            ' give 0.4.
                            .Diff(1) = SpecialFunctions.AddValues(.X1(1), -.X2(1))
                            .D.Mean = SpecialFunctions.AddValues(.X.Mean, -.Y.Mean)
                        End With
                    End If
                End If
            Next

            ' Trims _subjects to the accepted pairs, and each subject counts as two measurements.
            ReDim Preserve _subjects(_normTestIndex)
            _analysis.NumSubjects = _normTestIndex
            _analysis.NumMeasurements = 2 * _normTestIndex

            ' These arrays are sized by subject count and filled from index 1.
            ReDim _residuals(_analysis.NumSubjects)
            ReDim _predictedValues(_analysis.NumSubjects)
            ReDim _objectX(_analysis.NumSubjects)
            ReDim _columnValues(_analysis.NumSubjects)
            ReDim _diffValues(_analysis.NumSubjects)
            ReDim _groupIds(_analysis.NumSubjects)
            ReDim _rowNames(_analysis.NumSubjects)

            MultiGroupAnalysis.ResetMean(_analysis.M1)
            MultiGroupAnalysis.ResetMean(_analysis.M2)
            MultiGroupAnalysis.ResetMean(_analysis.Diff)

            _normTestIndex = 0
            ' _residuals and _objectX both take method 1 values, and _predictedValues and
            ' _columnValues take method 2. The first of each pair is sorted later, while the
            ' second keeps row order for the cross-products and the scatter plot.
            For g = 1 To _analysis.NumSubjects
                With _subjects(g)
                    _residuals(g) = .X1(1)
                    _predictedValues(g) = .X2(1)
                    _objectX(g) = .X1(1)
                    _columnValues(g) = .X2(1)
                    _diffValues(g) = .Diff(1)
                    ' The three means hold running sums here; they are divided by N once the loop
                    ' ends.
                    _analysis.M1.Mean = _analysis.M1.Mean + .X1(1)
                    _analysis.M2.Mean = _analysis.M2.Mean + .X2(1)
                    _analysis.Diff.Mean = _analysis.Diff.Mean + .Diff(1)
                    _rowNames(g) = .Row.ToString()
                    _groupIds(g) = 1
                End With
            Next
            _normTestIndex = _analysis.NumSubjects

            ChartHelpers.PollForCancel()

            _analysis.M1.N = _normTestIndex
            _analysis.M2.N = _normTestIndex
            _analysis.Diff.N = _normTestIndex

            _confidence = 0
            ' The guard prevents division by zero when no pair was accepted. _confidence becomes
            ' the sum of products of deviations. For x = (1, 3) and y = (2, 6), the means are 2
            ' and 4 and the sum is (-1)(-2) + (1)(2) = 4.
            If _normTestIndex > 0 Then
                _analysis.M1.Mean = _analysis.M1.Mean / _analysis.M1.N
                _analysis.M2.Mean = _analysis.M2.Mean / _analysis.M2.N
                _analysis.Diff.Mean = _analysis.Diff.Mean / _analysis.Diff.N
                ' This uses the unsorted copies so that each x deviation is multiplied by the y
                ' deviation from the same row.
                For i = 1 To _normTestIndex
                    _deviationX = CDbl(_objectX(i) - _analysis.M1.Mean)
                    _deviationY = CDbl(_columnValues(i) - _analysis.M2.Mean)
                    _confidence += _deviationX * _deviationY
                Next
            End If

            _plotTitle = ""
            _notesText = ""
            _documentName = ""

            If _analysis.M1.N > 0 Then
                ReDim Preserve _residuals(CInt(_analysis.M1.N))
                ReDim Preserve _objectX(CInt(_analysis.M1.N))
                ReDim Preserve _columnValues(CInt(_analysis.M1.N))
                ' Only the copies are sorted; the row-ordered arrays stay untouched for pairing.
                ArraySorter.SortLeadingDoubles(CInt(_analysis.M1.N), _residuals)
                ReDim Preserve _predictedValues(CInt(_analysis.M2.N))
                ChartHelpers.PollForCancel()
                ArraySorter.SortLeadingDoubles(CInt(_analysis.M2.N), _predictedValues)
                ChartHelpers.PollForCancel()
                ReDim Preserve _diffValues(CInt(_analysis.Diff.N))
                ArraySorter.SortLeadingDoubles(CInt(_analysis.Diff.N), _diffValues)
                ChartHelpers.PollForCancel()
            End If

            ' Alpha must be set before ComputeMeanInterval runs below.
            _analysis.M1.Alpha = _analysis.CIAlpha
            _analysis.M2.Alpha = _analysis.CIAlpha
            _analysis.Diff.Alpha = _analysis.CIAlpha

            CriticalValueTable.ResetOmnibusResult(_normTest1)
            CriticalValueTable.ResetOmnibusResult(_normTest2)
            CriticalValueTable.ResetOmnibusResult(_normTestC)

            ' With no pairs, the normality results stay reset and no statistics or plots are
            ' produced.
            If _analysis.M1.N <= 0 Then
                Exit Sub
            End If

            MultiGroupAnalysis.ComputeSeriesSums(_analysis.M1.N, _residuals, _analysis.M1.Mean, _normTest1.MaxMoments, _lowerLimits, _m1Stats, _panel)
            MultiGroupAnalysis.ComputeSeriesSums(_analysis.M2.N, _predictedValues, _analysis.M2.Mean, _normTest2.MaxMoments, _m2Moments, _m2Stats, _panel)
            MultiGroupAnalysis.ComputeSeriesSums(_analysis.Diff.N, _diffValues, _analysis.Diff.Mean, _normTestC.MaxMoments, _diffMoments, _diffStats, _panel)

            ' Element 2 of each moment array, filled by ComputeSeriesSums, is taken as that
            ' series' sum of squares.
            _analysis.M1.SumSquares = _lowerLimits(2)
            _analysis.M2.SumSquares = _m2Moments(2)
            _analysis.Diff.SumSquares = _diffMoments(2)

            ' The correlation is set only when both sums of squares exceed _meanDifference, which
            ' keeps a constant series from causing division by zero. Continuing the example, the
            ' sums of squares are 2 and 8, so Corr = 4 / √2 / √8 = 1.
            If _lowerLimits(2) > _meanDifference And _m2Moments(2) > _meanDifference Then
                _analysis.Corr = _confidence / Math.Sqrt(_lowerLimits(2)) / Math.Sqrt(_m2Moments(2))
            End If

            MultiGroupAnalysis.ComputeMeanInterval(_analysis.M1)
            MultiGroupAnalysis.ComputeMeanInterval(_analysis.M2)
            MultiGroupAnalysis.ComputeMeanInterval(_analysis.Diff)

            ' This runs after the means and intervals above are done, since it reads the M1, M2
            ' and Diff results.
            PlotLayout.ComputeAgreementLimits(_analysis.M1, _analysis.M2, _analysis.Diff, _analysis.Eq, _analysis.Agr)

            ' The moment-based normality tests look only at the differences; the method 1 and
            ' method 2 results keep their reset values.
            CriticalValueTable.ComputeMomentTests(_analysis.Diff.N, _diffMoments, _diffStats, _normTestC)

            e = 0
            ' e is zeroed before being handed to ShapiroWilk together with the sorted differences.
            ShapiroWilk.Calculate(CInt(_analysis.Diff.N), _diffValues, _analysis.SWilkValue, _analysis.SWilkProb, e)

            _notesText = ""
            _documentName = ""

            ' The scatter plot uses one group with row labels on (-1 is True), and its axes point
            ' at the two method columns.
            _scatterMaker.NumRows = CInt(_analysis.M1.N)
            _scatterMaker.NumGroups = 1
            _scatterMaker.RadiusActive = 0
            _scatterMaker.GroupsActive = 0
            _scatterMaker.RowLabelsActive = -1
            _scatterMaker.XVarNo = _method1Cell.VarNo
            _scatterMaker.YVarNo = _method2Cell.VarNo

            ' The plot counter starts at zero and is passed by reference to each renderer in turn.
            _analysis.NumPlots = 0
            _analysis.NumPlots1 = 0

            If _enableFirstPlot <> 0 Then
                PlotRenderer2.ShowHistogram("", _panelObjects(24).V(0), CInt(_panelObjects(25).V(0)), _panelObjects(24).PlotSubType, _analysis.NumPlots, _analysis.WmfName, CInt(_analysis.Diff.N), _diffValues, StringTable.ReadString(39448), StringTable.ReadString(939255) & _analysis.VarName1 & StringTable.ReadString(1753) & _analysis.VarName2, _panel, 0)
                ChartHelpers.PollForCancel()
            End If

            If _enableSecondPlot <> 0 Then
                _upperBound = _method1Cell
                PlotRenderer2.ShowProbPlot(_panelObjects(28), _panelObjects(29), _bandCount, _analysis.NumPlots, _analysis.WmfName, _analysis.Diff.N, _diffValues, StringTable.ReadString(939255) & _analysis.VarName1 & StringTable.ReadString(1753) & _analysis.VarName2, _panel, 1, 0, 0)
                ChartHelpers.PollForCancel()
            End If

            ' This scatter plot is gated by _colorIndex. Its subtype is forced to 23, and it uses
            ' the row-ordered arrays so that each point's method 1, method 2 and difference values
            ' come from the same row. Every group id is 1.
            If _colorIndex <> 0 Then
                j = CInt(_panelObjects(36).V(0))
                _panelObjects(35).PlotSubType = 23
                CurveFitting.BuildScatterPlotInput(_scatterMaker, _analysis.NumPlots, _analysis.WmfName, _panelObjects(35), j, _objectX, _columnValues, _diffValues, _groupIds, _rowNames, _analysis.VarName1, _analysis.VarName2, "", _groupNames, _panel)
                ChartHelpers.PollForCancel()
            End If

            ' The last plot is delegated to PlotSubjectRows, which works from the state prepared
            ' above.
            If _enableFourthPlot <> 0 Then
                PlotSubjectRows()
                ChartHelpers.PollForCancel()
            End If

        End Sub

    End Class

End Namespace
