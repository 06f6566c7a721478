' Screens the filtered rows into weighted cases, splits them by group and by a 0/1 treatment
' indicator, and builds per-group, per-response summaries in _pointSeries before passing them to
' EffectSizeCalculator.ComputePairwiseComparisons. The first pass reads each row once and keeps
' accepted cases in _gridCells. Every later pass reads only _gridCells and _pointSeries, so the
' passes must run in the order written: each one consumes counts, means or scores that an earlier
' pass finished. All loop counters and scratch values are class fields, and nested loops use
' distinct fields so an inner loop never disturbs the counter of an outer one.
Namespace Reporting
Partial Friend NotInheritable Class CorrelationMatrixBuilder2

    ''' <summary>
    ''' On return the results sit in _gridCells, _pointSeries and _plotStyle; when no row survives
    ''' screening, only _caption is set and the method returns before any per-group array is
    ''' allocated.
    ''' </summary>
    Private Sub BuildCorrelationMatrices()


        ' Like every array in this method, _values is used from index 1 up, leaving element 0
        ' unused.
        ReDim _values(_plotStyle.VariableCount)
        For _depth = 1 To _plotStyle.VariableCount
            _values(_depth) = CType(_plotStyle.Variables(_depth).Var.Clone, Values.ValueType)
        Next
        ' At most one case is kept per row, so RowCount slots always suffice; accepted cases are
        ' packed from slot 1, so slot k holds the k-th accepted row, not row k. Each accepted row
        ' can add at most one new group name, which bounds the two group arrays the same way.
        ReDim _gridCells(_plotStyle.RowCount)
        ' The counts are reset here because the row loop only ever increments them.
        _plotStyle.ValidCaseCount = 0
        _plotStyle.GroupCount = 0
        ReDim _plotStyle.GroupNames(_plotStyle.RowCount)
        ReDim _plotStyle.GroupLabels(_plotStyle.RowCount)
        For _rightEdge = 1 To _plotStyle.RowCount
            ' Cancellation is polled only on every 50th row (50, 100, ...), which keeps the check
            ' cheap on large inputs.
            If (_rightEdge Mod 50) = 0 Then
                Call ChartHelpers.PollForCancel()
            End If
            ' Rows that fail the filter are skipped entirely and never counted.
            If FilterEvaluator.CanShowRow(_rightEdge, True) Then

                '
                ' READ FIXED CASE VARIABLES
                '
                Call ProcDataHelpers.LoadRowValuesOrBlank(_rightEdge, _plotStyle.VariableCount, _values, _results, _leftEdge)
                '
                ' NOW VALIDATE THIS CASE
                '
                _endIndex = 0
                ' _endIndex is the reject flag for the current row: 0 keeps it and 1 drops it, and
                ' no later check resets it to 0. When a frequency column is set it supplies the
                ' case weight; a missing weight, or one below 1, drops the row instead of
                ' down-weighting it, so 0.5 rejects the case.
                If _plotStyle.FrequencyColumn > 0 Then
                    If _values(_plotStyle.FrequencyColumn).IsMissing Then
                        _endIndex = 1
                    Else
                        ' The weight is read through the descriptor's VarNo index into _results;
                        ' fractional weights of 1 or more, such as 2.5, are kept as they are.
                        _offsetY = CType(_results(_values(_plotStyle.FrequencyColumn).VarNo), Double)
                        If _offsetY < 1.0 Then
                            _endIndex = 1
                        End If
                    End If
                Else
                    'defaults to 1.
                    _offsetY = 1.0
                End If
                ' A missing treatment value rejects the row, as does an earlier weight rejection
                ' carried in _endIndex.
                If (_values(_plotStyle.TreatmentColumn).IsMissing) Or _endIndex = 1 Then
                    _endIndex = 1
                Else

                    ' The arm indicator is 1 only when the treatment value equals _label. Every
                    ' other value gives 0, so all non-matching values fall into the same arm.
                    If _results(_values(_plotStyle.TreatmentColumn).VarNo) = _label Then
                        _offsetX = 1.0#
                    Else
                        _offsetX = 0.0#
                    End If
                End If
                If _endIndex = 0 Then

                    '
                    ' NOW READ REQUIRED VBLES FROM FILES
                    '
                    ReDim _coefficients(_plotStyle.ResponseCount)
                    ' _spacing counts how many of this row's responses are missing.
                    _spacing = 0
                    For _depth = 1 To _plotStyle.ResponseCount
                        _padding = _plotStyle.FirstResponseColumn + _depth - 1
                        ' -1.7E+308 is the value this method treats as a missing response, here
                        ' and in every later pass. It is still copied into _coefficients so that
                        ' later passes can skip it response by response.
                        If _results(_values(_padding).VarNo) = -1.7E+308 Then
                            _spacing = _spacing + 1
                        End If
                        _coefficients(_depth) = CType(_results(_values(_padding).VarNo), Double)

                    Next _depth

                    ' A row with every response missing carries nothing and is rejected.
                    If _spacing = _plotStyle.ResponseCount Then
                        _endIndex = 1
                    End If
                    ' With no group column and several responses, one missing response rejects the
                    ' whole row. In every other case, partially missing rows are kept and their
                    ' missing responses are skipped one by one later.
                    If (_plotStyle.GroupColumn = 0) And (_plotStyle.ResponseCount > 1) Then
                        If _spacing > 0 Then
                            _endIndex = 1
                        End If
                    End If
                    '
                    ' LOAD GROUP NAME
                    '
                End If
                ' Group names are trimmed, and an empty name rejects the row.
                If (_endIndex = 0) And (_plotStyle.GroupColumn > 0) Then
                    _format = Trim(CType(_results(_values(_plotStyle.GroupColumn).VarNo), String))
                    If Len(_format) = 0 Then
                        _endIndex = 1
                    Else
                        _margin = 0
                        ' Matching is case-insensitive, so "Male" and "MALE" share one group,
                        ' stored under whichever spelling came first; the lookup is a linear scan
                        ' over the groups found so far.
                        For _mode = 1 To _plotStyle.GroupCount
                            If UCase(_format) = UCase(_plotStyle.GroupNames(_mode)) Then
                                _margin = _mode
                                Exit For
                            End If
                        Next _mode

                        If _margin = 0 Then
                            _plotStyle.GroupCount = _plotStyle.GroupCount + 1
                            _plotStyle.GroupNames(_plotStyle.GroupCount) = _format
                            ' This label follows first-seen order and is rebuilt after the names
                            ' are reordered below.
                            _plotStyle.GroupLabels(_plotStyle.GroupCount) = ProcDataHelpers.FormatValue(_format, _plotStyle.Variables(_plotStyle.GroupColumn))
                        End If
                    End If
                Else
                    ' Rejected rows and ungrouped data get an empty name. Only accepted cases
                    ' store it, and only the grouped mapping below reads it.
                    _format = ""  'defaults to this
                End If
                '
                ' VALID CASE - CHECK GROUP DOESN'T ALREADY EXIST, ALLOCATE IF NECESSARY
                '
                If _endIndex = 0 Then

                    _plotStyle.ValidCaseCount = _plotStyle.ValidCaseCount + 1
                    ' Note holds the raw group name, Strength the weight, Increment the 0/1 arm
                    ' indicator and Scales the responses, still containing the missing marker
                    ' where one applies.
                    With _gridCells(_plotStyle.ValidCaseCount)
                        ReDim .Scales(_plotStyle.ResponseCount)
                        ' Candidates and Alternatives start at zero and are filled only by the
                        ' per-case pair-score pass further down.
                        ReDim .Candidates(_plotStyle.ResponseCount)
                        ReDim .Alternatives(_plotStyle.ResponseCount)
                        .Note = _format
                        .Strength = _offsetY
                        .Increment = _offsetX
                        For _depth = 1 To _plotStyle.ResponseCount
                            .Scales(_depth) = _coefficients(_depth)
                        Next _depth
                    End With
                End If

            End If
        Next _rightEdge

        ' Without a group column no names were collected, so everything lands in a single group 1.
        ' This runs before the no-data check, so GroupCount is at least 1 even on the early exit.
        If _plotStyle.GroupCount = 0 Then
            _plotStyle.GroupCount = 1
        End If

        '
        ' CHECK ENOUGH DATA
        '
        If _plotStyle.ValidCaseCount < 1 Then
            ' With no accepted case, the message from the string table goes to _caption and the
            ' method returns with _pointSeries untouched.
            _caption = StringTable.ReadString(1328481)
            Exit Sub
        End If


        '
        ' IF NOT IGNORED, DEFINE NUMBER OF GROUPS, OTHERWISE SET TO 1
        '
        If _plotStyle.GroupColumn > 0 Then
            ' ReorderStrings rearranges GroupNames, so labels built in first-seen order no longer
            ' line up; they are rebuilt here from the reordered names. ReportGroupCount is the
            ' group count when grouping, and the response count otherwise.
            Call CellClassifier.ReorderStrings(_values(_plotStyle.GroupColumn).VarNo, _plotStyle.GroupCount, _plotStyle.GroupNames)
            For _mode = 1 To _plotStyle.GroupCount
                _plotStyle.GroupLabels(_mode) = ProcDataHelpers.FormatValue(_plotStyle.GroupNames(_mode), _plotStyle.Variables(_plotStyle.GroupColumn))
            Next _mode
            _plotStyle.ReportGroupCount = _plotStyle.GroupCount
        Else
            _plotStyle.ReportGroupCount = _plotStyle.ResponseCount
        End If


        '
        ' MAP OUT VALID CASES TO THEIR GROUPS
        '
        For _step = 1 To _plotStyle.ValidCaseCount
            ' Position becomes the case's index in the reordered name list, found by the same
            ' case-insensitive comparison used when the names were collected.
            If _plotStyle.GroupColumn > 0 Then
                With _gridCells(_step)
                    For _mode = 1 To _plotStyle.GroupCount
                        If UCase(_plotStyle.GroupNames(_mode)) = UCase(.Note) Then
                            .Position = _mode
                            Exit For
                        End If
                    Next _mode
                End With
            Else
                _gridCells(_step).Position = 1
            End If
        Next _step

        ' Each group gets square ResponseCount-by-ResponseCount matrices. In this method
        ' CovarianceMatrix and CorrelationMatrix hold weighted case counts, not moments: arm 0
        ' counts go to CovarianceMatrix and arm 1 counts to CorrelationMatrix.
        ReDim _pointSeries(_plotStyle.GroupCount)
        For _startIndex = 1 To _plotStyle.GroupCount
            With _pointSeries(_startIndex)
                ReDim .Totals(_plotStyle.ResponseCount)
                ReDim .ScatterMatrix(_plotStyle.ResponseCount, _plotStyle.ResponseCount)
                ReDim .CovarianceMatrix(_plotStyle.ResponseCount, _plotStyle.ResponseCount)
                ReDim .CorrelationMatrix(_plotStyle.ResponseCount, _plotStyle.ResponseCount)
                ReDim .Hat(_plotStyle.ResponseCount, _plotStyle.ResponseCount)
                ReDim .Projection(_plotStyle.ResponseCount, _plotStyle.ResponseCount)
                ReDim .PairCorrelations(_plotStyle.ResponseCount, _plotStyle.ResponseCount)
                ReDim .PairCovariances(_plotStyle.ResponseCount, _plotStyle.ResponseCount)
            End With
        Next _startIndex


        For _startIndex = 1 To _plotStyle.GroupCount
            ReDim _pointSeries(_startIndex).Groups(_plotStyle.ResponseCount)
            For _depth = 1 To _plotStyle.ResponseCount
                With _pointSeries(_startIndex).Groups(_depth)
                    ' Each per-response list is sized for the worst case, where every valid case
                    ' falls into this group.
                    ReDim .Scales(_plotStyle.ValidCaseCount)
                    ReDim .Centers(_plotStyle.ValidCaseCount)
                    ReDim .Spreads(_plotStyle.ValidCaseCount)
                    ReDim .Predictions(_plotStyle.ValidCaseCount)
                    ReDim .Leverage(_plotStyle.ValidCaseCount)
                    ReDim .Residuals(_plotStyle.ValidCaseCount)
                    ReDim .Variances(_plotStyle.ValidCaseCount)
                    ' One group gets plain response names. Several groups get a composite label
                    ' built from the response name, the first group variable's name and this
                    ' group's label, with separator strings from the string table between them.
                    If (_plotStyle.GroupCount <= 1) Then
                        .LabelX = _plotStyle.ResponseVariables(_depth).VarNameLabel
                        .LabelY = .LabelX
                    Else
                        .LabelX = _plotStyle.ResponseVariables(_depth).VarNameLabel & StringTable.ReadString(950758) & _plotStyle.GroupVariables(1).VarNameLabel & StringTable.ReadString(566560) & _plotStyle.GroupLabels(_startIndex)
                        .LabelY = _plotStyle.GroupVariables(1).VarNameLabel & StringTable.ReadString(566560) & _plotStyle.GroupLabels(_startIndex)
                    End If
                End With
            Next _depth
        Next _startIndex

        ' Each group and response fills three parallel lists from index 1 up: all present values
        ' with their arm and weight (counter DegreesFree), arm 0 values (DegreesModel) and arm 1
        ' values (DegreesTotal). For example, three arm-0 and two arm-1 cases with response d
        ' present give DegreesFree 5, DegreesModel 3 and DegreesTotal 2. A missing response is
        ' skipped only for that response.
        For _rightEdge = 1 To _plotStyle.ValidCaseCount
            _startIndex = _gridCells(_rightEdge).Position
            For _depth = 1 To _plotStyle.ResponseCount
                If _gridCells(_rightEdge).Scales(_depth) <> -1.7E+308 Then
                    With _pointSeries(_startIndex).Groups(_depth)
                        .DegreesFree = .DegreesFree + 1
                        .Scales(.DegreesFree) = _gridCells(_rightEdge).Scales(_depth)
                        .Predictions(.DegreesFree) = _gridCells(_rightEdge).Increment
                        .Leverage(.DegreesFree) = _gridCells(_rightEdge).Strength
                        If _gridCells(_rightEdge).Increment = 0.0# Then
                            .DegreesModel = .DegreesModel + 1
                            .Centers(.DegreesModel) = _gridCells(_rightEdge).Scales(_depth)
                            .Residuals(.DegreesModel) = _gridCells(_rightEdge).Strength
                        Else
                            .DegreesTotal = .DegreesTotal + 1
                            .Spreads(.DegreesTotal) = _gridCells(_rightEdge).Scales(_depth)
                            .Variances(.DegreesTotal) = _gridCells(_rightEdge).Strength
                        End If
                    End With
                End If
            Next _depth

        Next _rightEdge

        For _startIndex = 1 To _plotStyle.GroupCount
            For _depth = 1 To _plotStyle.ResponseCount
                With _pointSeries(_startIndex).Groups(_depth)
                    ' Each call takes a list count, its values and its weights, and writes four
                    ' output fields. The arm 0 and arm 1 outputs feed the two moment computations
                    ' below. Groups(d).Totals here is a per-response field, separate from the
                    ' group-level _pointSeries(g).Totals used later.
                    Call ChartHelpers.AggregateWeightedValues(.DegreesFree, .Scales, .Leverage, .RowCount, .Ranks, .Weights, .SumSquares)
                    Call ChartHelpers.AggregateWeightedValues(.DegreesModel, .Centers, .Residuals, .ColumnCount, .Scores, .Means, .MeanSquare)
                    Call ChartHelpers.AggregateWeightedValues(.DegreesTotal, .Spreads, .Variances, .StageIndex, .Offsets, .Totals, .RootMeanSquare)

                    ' _maxValue, _xValues and _yValues are read back after each call and
                    ' overwritten by the next one, so each fit is copied out straight away. The
                    ' standard error is Sqrt(|_xValues(2)| / (_maxValue - 1)): for example, 18 and
                    ' 10 give Sqrt(2), about 1.414. When _maxValue is 1 or less it is set to 0,
                    ' which avoids a zero or negative divisor.
                    Call RegressionReport3.ComputeRegressionMoments(.ColumnCount, _maxValue, 1, .Scores, .Means, 2, _xValues, _yValues, _panel)
                    .FirstFit.Estimate = _yValues(1)
                    If (_maxValue > 1) Then
                        .FirstFit.StandardError = Math.Sqrt(Math.Abs(_xValues(2)) / (_maxValue - 1))
                    Else
                        .FirstFit.StandardError = 0.0#
                    End If
                    '
                    Call RegressionReport3.ComputeRegressionMoments(.StageIndex, _maxValue, 1, .Offsets, .Totals, 2, _xValues, _yValues, _panel)
                    .SecondFit.Estimate = _yValues(1)
                    If (_maxValue > 1) Then
                        .SecondFit.StandardError = Math.Sqrt(Math.Abs(_xValues(2)) / (_maxValue - 1))
                    Else
                        .SecondFit.StandardError = 0.0#
                    End If
                End With
            Next _depth
        Next _startIndex

        ' For each pair p <= q where both responses are present, the case weight is added to its
        ' arm's count matrix and mirrored below the diagonal. Diagonal entries are the weighted
        ' number of cases in that arm with response d present; for example, arm-0 weights 1 and 2
        ' give 3.
        For _step = 1 To _plotStyle.ValidCaseCount
            _startIndex = _gridCells(_step).Position
            For _precision = 1 To _plotStyle.ResponseCount
                For _phase = _precision To _plotStyle.ResponseCount
                    If (_gridCells(_step).Scales(_precision) <> -1.7E+308) And (_gridCells(_step).Scales(_phase) <> -1.7E+308) Then
                        If _gridCells(_step).Increment = 0.0# Then
                            _pointSeries(_startIndex).CovarianceMatrix(_precision, _phase) = _pointSeries(_startIndex).CovarianceMatrix(_precision, _phase) + _gridCells(_step).Strength
                            If _precision <> _phase Then
                                _pointSeries(_startIndex).CovarianceMatrix(_phase, _precision) = _pointSeries(_startIndex).CovarianceMatrix(_precision, _phase)
                            End If
                        Else
                            _pointSeries(_startIndex).CorrelationMatrix(_precision, _phase) = _pointSeries(_startIndex).CorrelationMatrix(_precision, _phase) + _gridCells(_step).Strength
                            If _precision <> _phase Then
                                _pointSeries(_startIndex).CorrelationMatrix(_phase, _precision) = _pointSeries(_startIndex).CorrelationMatrix(_precision, _phase)
                            End If
                        End If
                    End If
                Next _phase
            Next _precision

            ' Every arm-1 case is paired with every arm-0 case in the same group, so the work
            ' grows with the square of ValidCaseCount. The arm-0 value is always passed first, and
            ' a result equal to the missing marker drops that pair. Each pair adds its score times
            ' both weights.
            If _gridCells(_step).Increment = 1.0# Then
                For _sequence = 1 To _plotStyle.ValidCaseCount
                    If (_gridCells(_sequence).Increment = 0.0#) And (_startIndex = _gridCells(_sequence).Position) Then
                        For _depth = 1 To _plotStyle.ResponseCount
                            _minValue = EffectSizeCalculator.ResolveTieBreak(_plotStyle.DifferenceMethod, _gridCells(_sequence).Scales(_depth), _gridCells(_step).Scales(_depth))
                            If _minValue <> -1.7E+308 Then
                                _pointSeries(_startIndex).Totals(_depth) = _pointSeries(_startIndex).Totals(_depth) + _minValue * _gridCells(_step).Strength * _gridCells(_sequence).Strength
                            End If
                        Next _depth
                    End If
                Next _sequence
            End If

        Next _step

        ' Dividing by both arms' diagonal counts turns the weighted sum into a weighted mean pair
        ' score. For example, two arm-0 and three arm-1 cases of weight 1 with a score sum of 4
        ' give 4/2/3, about 0.667. If either arm has no present value for that response, the
        ' result is 0.
        For _startIndex = 1 To _plotStyle.GroupCount
            For _depth = 1 To _plotStyle.ResponseCount
                With _pointSeries(_startIndex)
                    If (.CovarianceMatrix(_depth, _depth) > 0.0#) And (.CorrelationMatrix(_depth, _depth) > 0.0#) Then
                        .Totals(_depth) = .Totals(_depth) / .CovarianceMatrix(_depth, _depth) / .CorrelationMatrix(_depth, _depth)
                    Else
                        .Totals(_depth) = 0.0#
                    End If
                End With
            Next _depth
        Next _startIndex


        ' Each case now gets its own share of the pair scores, using the same argument order as
        ' before. An arm-0 case averages its scores against arm-1 cases, weighted by their
        ' weights, into Candidates; an arm-1 case averages against arm-0 cases into Alternatives.
        For _step = 1 To _plotStyle.ValidCaseCount
            _startIndex = _gridCells(_step).Position
            If _gridCells(_step).Increment = 0.0# Then
                For _sequence = 1 To _plotStyle.ValidCaseCount
                    If (_gridCells(_sequence).Increment = 1.0#) And (_startIndex = _gridCells(_sequence).Position) Then
                        For _depth = 1 To _plotStyle.ResponseCount
                            _minValue = EffectSizeCalculator.ResolveTieBreak(_plotStyle.DifferenceMethod, _gridCells(_step).Scales(_depth), _gridCells(_sequence).Scales(_depth))
                            If _minValue <> -1.7E+308 Then
                                _gridCells(_step).Candidates(_depth) = _gridCells(_step).Candidates(_depth) + _minValue * _gridCells(_sequence).Strength / _pointSeries(_startIndex).CorrelationMatrix(_depth, _depth)
                            End If
                        Next _depth
                    End If
                Next _sequence
            Else
                For _sequence = 1 To _plotStyle.ValidCaseCount
                    If (_gridCells(_sequence).Increment = 0.0#) And (_startIndex = _gridCells(_sequence).Position) Then
                        For _depth = 1 To _plotStyle.ResponseCount
                            _minValue = EffectSizeCalculator.ResolveTieBreak(_plotStyle.DifferenceMethod, _gridCells(_sequence).Scales(_depth), _gridCells(_step).Scales(_depth))
                            If _minValue <> -1.7E+308 Then
                                _gridCells(_step).Alternatives(_depth) = _gridCells(_step).Alternatives(_depth) + _minValue * _gridCells(_sequence).Strength / _pointSeries(_startIndex).CovarianceMatrix(_depth, _depth)
                            End If
                        Next _depth
                    End If
                Next _sequence
            End If
        Next _step


        ' Pairwise statistics use two passes. This pass sums weights and weighted values for each
        ' pair where both responses are present, with arm 0 in PairCorrelations and arm 1 in
        ' PairCovariances. The deviation pass below needs the finished means, so the division step
        ' between them must stay in place.
        For _step = 1 To _plotStyle.ValidCaseCount
            _startIndex = _gridCells(_step).Position
            For _precision = 1 To _plotStyle.ResponseCount
                For _phase = _precision To _plotStyle.ResponseCount
                    If (_gridCells(_step).Scales(_precision) = -1.7E+308) Or (_gridCells(_step).Scales(_phase) = -1.7E+308) Then
                        ' A pair with a missing response adds nothing.
                    ElseIf (_gridCells(_step).Increment = 0.0#) Then
                        _pointSeries(_startIndex).PairCorrelations(_precision, _phase).N = _pointSeries(_startIndex).PairCorrelations(_precision, _phase).N + _gridCells(_step).Strength
                        _pointSeries(_startIndex).PairCorrelations(_precision, _phase).MeanX = _pointSeries(_startIndex).PairCorrelations(_precision, _phase).MeanX + _gridCells(_step).Strength * _gridCells(_step).Scales(_precision)
                        _pointSeries(_startIndex).PairCorrelations(_precision, _phase).MeanY = _pointSeries(_startIndex).PairCorrelations(_precision, _phase).MeanY + _gridCells(_step).Strength * _gridCells(_step).Scales(_phase)
                    Else
                        _pointSeries(_startIndex).PairCovariances(_precision, _phase).N = _pointSeries(_startIndex).PairCovariances(_precision, _phase).N + _gridCells(_step).Strength
                        _pointSeries(_startIndex).PairCovariances(_precision, _phase).MeanX = _pointSeries(_startIndex).PairCovariances(_precision, _phase).MeanX + _gridCells(_step).Strength * _gridCells(_step).Scales(_precision)
                        _pointSeries(_startIndex).PairCovariances(_precision, _phase).MeanY = _pointSeries(_startIndex).PairCovariances(_precision, _phase).MeanY + _gridCells(_step).Strength * _gridCells(_step).Scales(_phase)
                    End If
                Next _phase
            Next _precision
        Next _step

        For _startIndex = 1 To _plotStyle.GroupCount
            For _precision = 1 To _plotStyle.ResponseCount
                For _phase = _precision To _plotStyle.ResponseCount
                    With _pointSeries(_startIndex).PairCorrelations(_precision, _phase)
                        ' The N > 0 guard leaves a pair with no cases at zero sums instead of
                        ' dividing by zero.
                        If .N > 0.0# Then
                            .MeanX = .MeanX / .N
                            .MeanY = .MeanY / .N
                        End If
                    End With
                    With _pointSeries(_startIndex).PairCovariances(_precision, _phase)
                        If .N > 0.0# Then
                            .MeanX = .MeanX / .N
                            .MeanY = .MeanY / .N
                        End If
                    End With
                Next _phase
            Next _precision
        Next _startIndex

        ' The weighted squared and cross deviations here are taken about the pair-specific means,
        ' so a case counts only in pairs where both of its responses are present.
        For _step = 1 To _plotStyle.ValidCaseCount
            _startIndex = _gridCells(_step).Position
            For _precision = 1 To _plotStyle.ResponseCount
                For _phase = _precision To _plotStyle.ResponseCount
                    If (_gridCells(_step).Scales(_precision) = -1.7E+308) Or (_gridCells(_step).Scales(_phase) = -1.7E+308) Then
                        ' A pair with a missing response adds nothing.
                    ElseIf _gridCells(_step).Increment = 0.0# Then
                        With _pointSeries(_startIndex).PairCorrelations(_precision, _phase)
                            _ratio = _gridCells(_step).Scales(_precision) - .MeanX
                            _tolerance = _gridCells(_step).Scales(_phase) - .MeanY
                            .SDX = .SDX + _ratio * _ratio * _gridCells(_step).Strength
                            .SDY = .SDY + _tolerance * _tolerance * _gridCells(_step).Strength
                            .SXY = .SXY + _ratio * _tolerance * _gridCells(_step).Strength
                        End With
                    Else
                        With _pointSeries(_startIndex).PairCovariances(_precision, _phase)
                            _ratio = _gridCells(_step).Scales(_precision) - .MeanX
                            _tolerance = _gridCells(_step).Scales(_phase) - .MeanY
                            .SDX = .SDX + _ratio * _ratio * _gridCells(_step).Strength
                            .SDY = .SDY + _tolerance * _tolerance * _gridCells(_step).Strength
                            .SXY = .SXY + _ratio * _tolerance * _gridCells(_step).Strength
                        End With
                    End If
                Next _phase
            Next _precision
        Next _step


        For _startIndex = 1 To _plotStyle.GroupCount
            For _precision = 1 To _plotStyle.ResponseCount
                For _phase = _precision To _plotStyle.ResponseCount
                    With _pointSeries(_startIndex).PairCorrelations(_precision, _phase)
                        ' r is SXY over the root of SDX times SDY; when that root is 0, r keeps
                        ' the 0. Abs stops a rounding-negative product from failing in Sqrt.
                        .r = Math.Sqrt(Math.Abs(.SDX * .SDY))
                        If .r > 0.0# Then
                            .r = .SXY / .r
                        End If
                        ' With N above 1, the sums become weighted standard deviations over N - 1;
                        ' otherwise they keep the raw sum. For example, values 2 and 4 at weight 1
                        ' have mean 3, a sum of 2, and Sqrt(2/1), about 1.414.
                        If .N > 1.0# Then
                            .SDX = Math.Sqrt(Math.Abs(.SDX / (.N - 1.0#)))
                        End If
                        If .N > 1.0# Then
                            .SDY = Math.Sqrt(Math.Abs(.SDY / (.N - 1.0#)))
                        End If
                    End With
                    With _pointSeries(_startIndex).PairCovariances(_precision, _phase)
                        .r = Math.Sqrt(Math.Abs(.SDX * .SDY))
                        If .r > 0.0# Then
                            .r = .SXY / .r
                        End If
                        If .N > 1.0# Then
                            .SDX = Math.Sqrt(Math.Abs(.SDX / (.N - 1.0#)))
                        End If
                        If .N > 1.0# Then
                            .SDY = Math.Sqrt(Math.Abs(.SDY / (.N - 1.0#)))
                        End If
                    End With
                    ' The lower triangle is cloned from the finished upper entry, so both entries
                    ' carry the final r and standard deviations.
                    If _precision <> _phase Then
                        _pointSeries(_startIndex).PairCorrelations(_phase, _precision) = CType(_pointSeries(_startIndex).PairCorrelations(_precision, _phase).Clone, TslsDefinitions.CorrType)
                        _pointSeries(_startIndex).PairCovariances(_phase, _precision) = CType(_pointSeries(_startIndex).PairCovariances(_precision, _phase).Clone, TslsDefinitions.CorrType)
                    End If
                Next _phase
            Next _precision
        Next _startIndex

        ' Each case's component deviation from the group's mean pair score is cross-multiplied for
        ' each pair and weighted: arm 0 Candidates go into Hat and arm 1 Alternatives into
        ' Projection. Only the upper triangle is filled.
        For _step = 1 To _plotStyle.ValidCaseCount
            _startIndex = _gridCells(_step).Position
            For _precision = 1 To _plotStyle.ResponseCount
                For _phase = _precision To _plotStyle.ResponseCount
                    If _gridCells(_step).Increment = 0.0# Then
                        _pointSeries(_startIndex).Hat(_precision, _phase) = _pointSeries(_startIndex).Hat(_precision, _phase) + (_gridCells(_step).Candidates(_precision) - _pointSeries(_startIndex).Totals(_precision)) * (_gridCells(_step).Candidates(_phase) - _pointSeries(_startIndex).Totals(_phase)) * _gridCells(_step).Strength
                    Else
                        _pointSeries(_startIndex).Projection(_precision, _phase) = _pointSeries(_startIndex).Projection(_precision, _phase) + (_gridCells(_step).Alternatives(_precision) - _pointSeries(_startIndex).Totals(_precision)) * (_gridCells(_step).Alternatives(_phase) - _pointSeries(_startIndex).Totals(_phase)) * _gridCells(_step).Strength
                    End If
                Next _phase
            Next _precision
        Next _step

        ' Each arm's sum becomes a sample covariance over (count - 1) and is then divided by its
        ' count; ScatterMatrix is the sum of the two terms. For example, arm 0 with count 5 and a
        ' sum of 8 gives 2 and then 0.4, and arm 1 with count 4 and a sum of 6 gives 2 and then
        ' 0.5, for a total of 0.9. An arm whose count is 1 or less adds no term.
        For _startIndex = 1 To _plotStyle.GroupCount
            For _precision = 1 To _plotStyle.ResponseCount
                For _phase = _precision To _plotStyle.ResponseCount
                    If _pointSeries(_startIndex).CovarianceMatrix(_precision, _phase) > 1.0# Then
                        _pointSeries(_startIndex).Hat(_precision, _phase) = _pointSeries(_startIndex).Hat(_precision, _phase) / (_pointSeries(_startIndex).CovarianceMatrix(_precision, _phase) - 1.0#)
                        _pointSeries(_startIndex).ScatterMatrix(_precision, _phase) = _pointSeries(_startIndex).Hat(_precision, _phase) / _pointSeries(_startIndex).CovarianceMatrix(_precision, _phase)
                        If _precision <> _phase Then
                            _pointSeries(_startIndex).ScatterMatrix(_phase, _precision) = _pointSeries(_startIndex).ScatterMatrix(_precision, _phase)
                        End If
                    End If
                    If _pointSeries(_startIndex).CorrelationMatrix(_precision, _phase) > 1.0# Then
                        _pointSeries(_startIndex).Projection(_precision, _phase) = _pointSeries(_startIndex).Projection(_precision, _phase) / (_pointSeries(_startIndex).CorrelationMatrix(_precision, _phase) - 1.0#)
                        _pointSeries(_startIndex).ScatterMatrix(_precision, _phase) = _pointSeries(_startIndex).ScatterMatrix(_precision, _phase) + _pointSeries(_startIndex).Projection(_precision, _phase) / _pointSeries(_startIndex).CorrelationMatrix(_precision, _phase)
                        If _precision <> _phase Then
                            _pointSeries(_startIndex).ScatterMatrix(_phase, _precision) = _pointSeries(_startIndex).ScatterMatrix(_precision, _phase)
                        End If
                    End If
                Next _phase
            Next _precision
        Next _startIndex

        ' ShowStat takes the final group count. _cellGrid is not touched here and is passed on
        ' with the finished _plotStyle and _pointSeries.
        _plotStyle.ShowStat = _plotStyle.GroupCount
        Call EffectSizeCalculator.ComputePairwiseComparisons(_plotStyle, _pointSeries, _cellGrid)
    End Sub


End Class
End Namespace
