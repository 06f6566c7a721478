' Turns the filtered data rows into weighted observations, then builds per-group, per-response
' statistics that compare the rows whose indicator is 0 with those whose indicator is 1.
' ComputeCorrelations first keeps each complete row in _axisTicks, recording its weight,
' indicator, group value and response values. Each row is then tied to a group index, and its
' values are split into per-group arrays in _dataPoints. From these it builds subset summaries,
' weighted counts, cross-set pair scores, pairwise means, standard deviations and r, and score
' covariances. Everything passes between steps through class fields, so the steps must run in the
' order written, and the result goes to EffectSizeCalculator.ComputePairwiseComparisons.
Imports Microsoft.VisualBasic.CompilerServices

Namespace Reporting
Partial Friend NotInheritable Class CorrelationMatrixBuilder3


    ''' <summary>
    ''' Reads _plotArea and writes _values, _axisTicks, _dataPoints and several _plotArea counters,
    ''' and uses many fields as loop counters and scratch values. If no row survives, only _header
    ''' is set and every later step is skipped.
    ''' </summary>
    Private Sub ComputeCorrelations()

        ' Indexed 1..NumVars so that LoadRowValuesOrBlank can fill one entry per variable for each
        ' row; entry 0 is not touched by the loop.
        ReDim _values(_plotArea.NumVars)

        For _gridSpacing = 1 To _plotArea.NumVars
            _values(_gridSpacing) = _plotArea.Vars(_gridSpacing).Var.Clone
        Next _gridSpacing

        ' Sized to NumRows as an upper bound because each data row yields at most one observation;
        ' NumObs counts the entries actually filled, starting from 1.
        ReDim _axisTicks(_plotArea.NumRows)
        _plotArea.NumObs = 0
        _plotArea.NumGroups = 0

        ' Each kept row can add at most one new distinct group, so NumRows entries always suffice.
        ReDim _plotArea.GroupValues(_plotArea.NumRows)
        ReDim _plotArea.GroupLabels(_plotArea.NumRows)
        For _labelHeight = 1 To _plotArea.NumRows

            ' Checks for cancellation only every 50 rows (50, 100, ...) to keep the poll cheap on
            ' large data.
            If _labelHeight Mod 50 = 0 Then
                ChartHelpers.PollForCancel()
            End If

            If FilterEvaluator.CanShowRow(_labelHeight, True) Then
                Call ProcDataHelpers.LoadRowValuesOrBlank(_labelHeight, _plotArea.NumVars, _values, _rowValues, _tickCount)
                ' _startY works as a reject flag for the current row: 0 keeps it, 1 drops it, and
                ' each later check may set it but never clears it.
                _startY = 0

                ' With a frequency variable, a missing value or a value below 1 drops the row, so
                ' a weight of 0.5 is rejected and a weight of 3 counts the row three times.
                ' Without one, every row gets weight 1.
                If _plotArea.FreqVarIndex > 0 Then

                    If _values(_plotArea.FreqVarIndex).IsMissing Then
                        _startY = 1
                    Else

                        _offsetY = _rowValues(_values(_plotArea.FreqVarIndex).VarNo)
                        If _offsetY < 1 Then
                            _startY = 1
                        End If

                    End If

                Else
                    _offsetY = 1.0#
                End If

                ' A missing indicator value drops the row. Otherwise the indicator is 1 when the
                ' transformed value equals _footer and 0 when it does not.
                If _values(_plotArea.CensorVarIndex).IsMissing Or _startY = 1 Then
                    _startY = 1
                Else

                    Dim censorIndex As Integer = _values(_plotArea.CensorVarIndex).VarNo
                    Dim lateArgs As Object() = New Object() {_rowValues(censorIndex)}
                    Dim copyBack As Boolean() = New Boolean() {True}
                    ' Late-bound call to a Strings member whose name comes from the string table.
                    ' The row value is passed in an array with copyBack set, so any change made
                    ' through the by-reference argument is written back to _rowValues.
                    Dim censorValue As Object = NewLateBinding.LateGet(Nothing, GetType(Strings), StringTable.ReadString(456682), lateArgs, Nothing, Nothing, copyBack)
                    If copyBack(0) Then
                        _rowValues(censorIndex) = lateArgs(0)
                    End If

                    If censorValue = _footer Then
                        _offsetX = 1.0#
                    Else
                        _offsetX = 0.0#
                    End If

                End If


                If _startY = 0 Then

                    ' _coordinates keeps this row's response values, and _maxX counts how many of
                    ' them equal the -1.7E+308 absent marker.
                    ReDim _coordinates(_plotArea.NumResponses)
                    _maxX = 0
                    For _gridSpacing = 1 To _plotArea.NumResponses
                        _minY = _plotArea.FirstResponseIndex + _gridSpacing - 1
                        If _rowValues(_values(_minY).VarNo) = -1.7E+308 Then _maxX = _maxX + 1
                        _coordinates(_gridSpacing) = _rowValues(_values(_minY).VarNo)

                    Next _gridSpacing

                    ' A row whose responses are all absent is dropped; for example, with 3
                    ' responses and _maxX = 3.
                    If _maxX = _plotArea.NumResponses Then
                        _startY = 1
                    End If


                    ' Without grouping and with more than one response, a single absent response
                    ' drops the row. With grouping, or with one response, partly absent rows stay
                    ' and their absent entries are skipped later.
                    If _plotArea.GroupVarIndex = 0 And _plotArea.NumResponses > 1 Then
                        If _maxX > 0 Then
                            _startY = 1
                        End If
                    End If

                End If

                If _startY = 0 And _plotArea.GroupVarIndex > 0 Then
                    ' The group value is trimmed before use, so a blank or all-space value drops
                    ' the row.
                    _fileName = Trim(CStr(_rowValues(_values(_plotArea.GroupVarIndex).VarNo)))
                    If Len(_fileName) = 0 Then
                        _startY = 1
                    Else
                        _minX = 0
                        For _rotation = 1 To _plotArea.NumGroups
                            ' Matching ignores case, and the first spelling seen is the one
                            ' stored, so "a" followed by "A" gives one group "a".
                            If UCase(_fileName) = UCase(_plotArea.GroupValues(_rotation)) Then
                                _minX = _rotation
                                Exit For
                            End If
                        Next _rotation
                        If _minX = 0 Then
                            _plotArea.NumGroups = _plotArea.NumGroups + 1
                            _plotArea.GroupValues(_plotArea.NumGroups) = _fileName
                            ' This label is provisional; the labels are rebuilt after the groups
                            ' are reordered below.
                            _plotArea.GroupLabels(_plotArea.NumGroups) = ProcDataHelpers.FormatValue(_fileName, _plotArea.Vars(_plotArea.GroupVarIndex))
                        End If
                    End If
                Else
                    ' Ungrouped or dropped rows carry an empty group value into the observation's
                    ' Note.
                    _fileName = ""
                End If
                If _startY = 0 Then
                    _plotArea.NumObs = _plotArea.NumObs + 1

                    ' One observation: Note is the group value, Strength the weight, Increment the
                    ' 0/1 indicator, and Scales the responses. Candidates and Alternatives start
                    ' at zero and are filled in later passes.
                    With _axisTicks(_plotArea.NumObs)
                        ReDim .Scales(_plotArea.NumResponses)
                        ReDim .Candidates(_plotArea.NumResponses)
                        ReDim .Alternatives(_plotArea.NumResponses)
                        .Note = _fileName
                        .Strength = _offsetY
                        .Increment = _offsetX
                        For _gridSpacing = 1 To _plotArea.NumResponses
                            .Scales(_gridSpacing) = _coordinates(_gridSpacing)
                        Next _gridSpacing
                    End With
                End If
            End If

        Next _labelHeight

        ' Ungrouped data is treated as a single group, so that the per-group arrays and Position =
        ' 1 below have one slot.
        If _plotArea.NumGroups = 0 Then
            _plotArea.NumGroups = 1
        End If

        ' With no usable observation, only the message is stored and no statistics are built.
        If _plotArea.NumObs < 1 Then
            _header = StringTable.ReadString(1328481)                   'no complete data rows
            Exit Sub
        End If

        If _plotArea.GroupVarIndex > 0 Then
            ' Group values are reordered by the group variable, so the labels are regenerated to
            ' stay aligned by index. NumOutputs counts groups when grouped and responses
            ' otherwise.
            Call CellClassifier.ReorderStrings(_values(_plotArea.GroupVarIndex).VarNo, _plotArea.NumGroups, _plotArea.GroupValues)
            For _rotation = 1 To _plotArea.NumGroups
                _plotArea.GroupLabels(_rotation) = ProcDataHelpers.FormatValue(_plotArea.GroupValues(_rotation), _plotArea.Vars(_plotArea.GroupVarIndex))
            Next _rotation
            _plotArea.NumOutputs = _plotArea.NumGroups
        Else
            _plotArea.NumOutputs = _plotArea.NumResponses
        End If

        ' Position is the observation's group index after the reordering, so this step must follow
        ' it. The match again ignores case, just as the group collection did.
        For _precision = 1 To _plotArea.NumObs

            If _plotArea.GroupVarIndex > 0 Then
                With _axisTicks(_precision)
                    For _rotation = 1 To _plotArea.NumGroups
                        If UCase(_plotArea.GroupValues(_rotation)) = UCase(.Note) Then
                            .Position = _rotation
                            Exit For
                        End If
                    Next _rotation
                End With
            Else
                _axisTicks(_precision).Position = 1
            End If

        Next _precision

        ' One summary record per group, each holding NumResponses by NumResponses matrices.
        ReDim _dataPoints(_plotArea.NumGroups)

        For _startX = 1 To _plotArea.NumGroups
            With _dataPoints(_startX)
                ReDim .Totals(_plotArea.NumResponses)
                ReDim .ScatterMatrix(_plotArea.NumResponses, _plotArea.NumResponses)
                ReDim .CovarianceMatrix(_plotArea.NumResponses, _plotArea.NumResponses)
                ReDim .CorrelationMatrix(_plotArea.NumResponses, _plotArea.NumResponses)
                ReDim .Hat(_plotArea.NumResponses, _plotArea.NumResponses)
                ReDim .Projection(_plotArea.NumResponses, _plotArea.NumResponses)
                ReDim .PairCorrelations(_plotArea.NumResponses, _plotArea.NumResponses)
                ReDim .PairCovariances(_plotArea.NumResponses, _plotArea.NumResponses)
            End With
        Next _startX

        For _startX = 1 To _plotArea.NumGroups

            With _dataPoints(_startX)
                ReDim .Groups(_plotArea.NumResponses)
                For _gridSpacing = 1 To _plotArea.NumResponses
                    With .Groups(_gridSpacing)
                        ReDim .Scales(_plotArea.NumObs)
                        ReDim .Centers(_plotArea.NumObs)
                        ReDim .Spreads(_plotArea.NumObs)
                        ReDim .Predictions(_plotArea.NumObs)
                        ReDim .Leverage(_plotArea.NumObs)
                        ReDim .Residuals(_plotArea.NumObs)
                        ReDim .Variances(_plotArea.NumObs)

                        ' With several groups, each label also carries the group variable's name
                        ' and this group's label, which keeps per-group entries apart.
                        If _plotArea.NumGroups <= 1 Then
                            'If just 1 group, use just the variable name to avoid too long of a variable name
                            .LabelX = _plotArea.ResponseVars(_gridSpacing).VarNameLabel
                            .LabelY = .LabelX
                        Else
                            .LabelX = _plotArea.ResponseVars(_gridSpacing).VarNameLabel &
                            StringTable.ReadString(950758) & _plotArea.GroupVars(1).VarNameLabel &
                            StringTable.ReadString(566560) & _plotArea.GroupLabels(_startX)

                            .LabelY = _plotArea.GroupVars(1).VarNameLabel & StringTable.ReadString(566560) &
                            _plotArea.GroupLabels(_startX)
                        End If
                    End With
                Next _gridSpacing
            End With
        Next _startX


        ' Each non-absent response value goes to three per-group lists: all values (Scales and
        ' Leverage, counted by DegreesFree), indicator 0 (Centers and Residuals, counted by
        ' DegreesModel) and indicator 1 (Spreads and Variances, counted by DegreesTotal). The
        ' counters rely on the freshly allocated arrays above.
        For _labelHeight = 1 To _plotArea.NumObs
            _startX = _axisTicks(_labelHeight).Position
            For _gridSpacing = 1 To _plotArea.NumResponses
                If _axisTicks(_labelHeight).Scales(_gridSpacing) <> -1.7E+308 Then
                    With _dataPoints(_startX).Groups(_gridSpacing)
                        .DegreesFree = .DegreesFree + 1
                        .Scales(.DegreesFree) = _axisTicks(_labelHeight).Scales(_gridSpacing)
                        .Predictions(.DegreesFree) = _axisTicks(_labelHeight).Increment
                        .Leverage(.DegreesFree) = _axisTicks(_labelHeight).Strength
                        If _axisTicks(_labelHeight).Increment = 0.0# Then
                            .DegreesModel = .DegreesModel + 1
                            .Centers(.DegreesModel) = _axisTicks(_labelHeight).Scales(_gridSpacing)
                            .Residuals(.DegreesModel) = _axisTicks(_labelHeight).Strength
                        Else
                            .DegreesTotal = .DegreesTotal + 1
                            .Spreads(.DegreesTotal) = _axisTicks(_labelHeight).Scales(_gridSpacing)
                            .Variances(.DegreesTotal) = _axisTicks(_labelHeight).Strength
                        End If
                    End With
                End If
            Next _gridSpacing
        Next _labelHeight


        For _startX = 1 To _plotArea.NumGroups
            For _gridSpacing = 1 To _plotArea.NumResponses
                With _dataPoints(_startX).Groups(_gridSpacing)
                    ' The same aggregation runs on the all, indicator-0 and indicator-1 lists,
                    ' each time filling its own count, rank, weight and sum fields.
                    ChartHelpers.AggregateWeightedValues(.DegreesFree, .Scales, .Leverage, .RowCount, .Ranks, .Weights, .SumSquares)

                    ChartHelpers.AggregateWeightedValues(.DegreesModel, .Centers, .Residuals, .ColumnCount, .Scores, .Means, .MeanSquare)
                    ChartHelpers.AggregateWeightedValues(.DegreesTotal, .Spreads, .Variances, .StageIndex, .Offsets, .Totals, .RootMeanSquare)

                    ' Moments for the indicator-0 subset. The coefficient comes from _yValues(1),
                    ' and the standard error is sqrt(|_xValues(2)| / (_scaleY - 1)); for example,
                    ' 8 and 5 give sqrt(2), about 1.414. It is zero when _scaleY is 1 or less,
                    ' which avoids dividing by zero.
                    RegressionReport3.ComputeRegressionMoments(.ColumnCount, _scaleY, 1, .Scores, .Means, 2, _xValues, _yValues, _panel)
                    .FirstFit.Coefficient = _yValues(1)
                    If _scaleY > 1.0# Then
                        .FirstFit.StandardError = Math.Sqrt(Math.Abs(_xValues(2)) / (_scaleY - 1.0#))
                    Else
                        .FirstFit.StandardError = 0.0#
                    End If

                    ' Same calculation for the indicator-1 subset, with the two integer arguments
                    ' swapped compared with the call above.
                    RegressionReport3.ComputeRegressionMoments(.StageIndex, _scaleY, 2, .Offsets, .Totals, 1, _xValues, _yValues, _panel)
                    .SecondFit.Coefficient = _yValues(1)
                    If _scaleY > 1.0# Then
                        .SecondFit.StandardError = Math.Sqrt(Math.Abs(_xValues(2)) / (_scaleY - 1.0#))
                    Else
                        .SecondFit.StandardError = 0.0#
                    End If

                End With
            Next _gridSpacing
        Next _startX

        ' Adds each observation's weight to CovarianceMatrix (indicator 0) or CorrelationMatrix
        ' (indicator 1) for every response pair where both values are present, mirroring each
        ' cell. Each diagonal entry thus becomes the weighted count for that response; two
        ' indicator-0 rows of weights 2 and 3 give 5.
        For _precision = 1 To _plotArea.NumObs
            _startX = _axisTicks(_precision).Position
            For _dpi = 1 To _plotArea.NumResponses
                For _margin = _dpi To _plotArea.NumResponses
                    If Not (_axisTicks(_precision).Scales(_dpi) = -1.7E+308) And Not (_axisTicks(_precision).Scales(_margin) = -1.7E+308) Then
                        If _axisTicks(_precision).Increment = 0.0# Then

                            _dataPoints(_startX).CovarianceMatrix(_dpi, _margin) = _dataPoints(_startX).CovarianceMatrix(_dpi, _margin) + _axisTicks(_precision).Strength
                            If _dpi <> _margin Then
                                _dataPoints(_startX).CovarianceMatrix(_margin, _dpi) = _dataPoints(_startX).CovarianceMatrix(_dpi, _margin)
                            End If

                        Else
                            _dataPoints(_startX).CorrelationMatrix(_dpi, _margin) = _dataPoints(_startX).CorrelationMatrix(_dpi, _margin) + _axisTicks(_precision).Strength
                            If _dpi <> _margin Then
                                _dataPoints(_startX).CorrelationMatrix(_margin, _dpi) = _dataPoints(_startX).CorrelationMatrix(_dpi, _margin)
                            End If

                        End If
                    End If
                Next _margin
            Next _dpi

            ' Each indicator-1 observation is paired with every indicator-0 observation in the
            ' same group. The tie-break score takes the indicator-0 value first and is weighted by
            ' the product of the two weights.
            If _axisTicks(_precision).Increment = 1.0# Then
                For _zoomLevel = 1 To _plotArea.NumObs
                    If _axisTicks(_zoomLevel).Increment = 0.0# And _startX = _axisTicks(_zoomLevel).Position Then
                        For _gridSpacing = 1 To _plotArea.NumResponses
                            _scaleX = EffectSizeCalculator.ResolveTieBreak(_plotArea.TieMethod,
                                _axisTicks(_zoomLevel).Scales(_gridSpacing), _axisTicks(_precision).Scales(_gridSpacing))

                            If _scaleX <> -1.7E+308 Then
                                _dataPoints(_startX).Totals(_gridSpacing) = _dataPoints(_startX).Totals(_gridSpacing) + _scaleX * _axisTicks(_precision).Strength * _axisTicks(_zoomLevel).Strength
                            End If
                        Next _gridSpacing
                    End If
                Next _zoomLevel
            End If
        Next _precision

        ' Turns each summed pair score into an average over all weighted cross pairs; for example,
        ' 6 / 3 / 4 = 0.5. It becomes 0 when either side has no weight, which avoids dividing by
        ' zero.
        For _startX = 1 To _plotArea.NumGroups
            For _gridSpacing = 1 To _plotArea.NumResponses
                With _dataPoints(_startX)
                    If .CovarianceMatrix(_gridSpacing, _gridSpacing) > 0.0# And .CorrelationMatrix(_gridSpacing, _gridSpacing) > 0.0# Then
                        .Totals(_gridSpacing) = .Totals(_gridSpacing) / .CovarianceMatrix(_gridSpacing, _gridSpacing) / .CorrelationMatrix(_gridSpacing, _gridSpacing)
                    Else
                        .Totals(_gridSpacing) = 0.0#
                    End If
                End With
            Next _gridSpacing
        Next _startX


        ' Per-observation scores: each observation is compared with every opposite-indicator
        ' observation in its group, keeping the indicator-0 value as the first argument. The sum
        ' is divided by the opposite side's weighted count, so Candidates and Alternatives are on
        ' the same scale as Totals.
        For _precision = 1 To _plotArea.NumObs
            _startX = _axisTicks(_precision).Position

            If _axisTicks(_precision).Increment = 0.0# Then

                For _zoomLevel = 1 To _plotArea.NumObs
                    If _axisTicks(_zoomLevel).Increment = 1.0# And _startX = _axisTicks(_zoomLevel).Position Then
                        For _gridSpacing = 1 To _plotArea.NumResponses
                            _scaleX = EffectSizeCalculator.ResolveTieBreak(_plotArea.TieMethod,
                                _axisTicks(_precision).Scales(_gridSpacing), _axisTicks(_zoomLevel).Scales(_gridSpacing))

                            If _scaleX <> -1.7E+308 Then
                                _axisTicks(_precision).Candidates(_gridSpacing) = _axisTicks(_precision).Candidates(_gridSpacing) + _scaleX * _axisTicks(_zoomLevel).Strength / _dataPoints(_startX).CorrelationMatrix(_gridSpacing, _gridSpacing)
                            End If

                        Next _gridSpacing
                    End If
                Next _zoomLevel

            Else
                For _zoomLevel = 1 To _plotArea.NumObs
                    If _axisTicks(_zoomLevel).Increment = 0.0# And _startX = _axisTicks(_zoomLevel).Position Then
                        For _gridSpacing = 1 To _plotArea.NumResponses
                            _scaleX = EffectSizeCalculator.ResolveTieBreak(_plotArea.TieMethod,
                                _axisTicks(_zoomLevel).Scales(_gridSpacing), _axisTicks(_precision).Scales(_gridSpacing))

                            If _scaleX <> -1.7E+308 Then
                                _axisTicks(_precision).Alternatives(_gridSpacing) = _axisTicks(_precision).Alternatives(_gridSpacing) + _scaleX * _axisTicks(_zoomLevel).Strength / _dataPoints(_startX).CovarianceMatrix(_gridSpacing, _gridSpacing)
                            End If

                        Next _gridSpacing
                    End If
                Next _zoomLevel
            End If
        Next _precision

        'Accumulate information to compute means
        For _precision = 1 To _plotArea.NumObs
            ' First pass of a two-pass calculation: weighted sums and weighted N per response
            ' pair, kept apart for indicator 0 (PairCorrelations) and indicator 1
            ' (PairCovariances). Only the upper triangle is filled here.
            _startX = _axisTicks(_precision).Position

            For _dpi = 1 To _plotArea.NumResponses
                For _margin = _dpi To _plotArea.NumResponses
                    With _dataPoints(_startX)
                        If _axisTicks(_precision).Scales(_dpi) = -1.7E+308 Or _axisTicks(_precision).Scales(_margin) = -1.7E+308 Then
                            ' A pair with a -1.7E+308 value is left out of the pair statistics.
                        ElseIf _axisTicks(_precision).Increment = 0.0# Then
                            .PairCorrelations(_dpi, _margin).N = .PairCorrelations(_dpi, _margin).N + _axisTicks(_precision).Strength
                            .PairCorrelations(_dpi, _margin).MeanX = .PairCorrelations(_dpi, _margin).MeanX + _axisTicks(_precision).Strength * _axisTicks(_precision).Scales(_dpi)
                            .PairCorrelations(_dpi, _margin).MeanY = .PairCorrelations(_dpi, _margin).MeanY + _axisTicks(_precision).Strength * _axisTicks(_precision).Scales(_margin)

                        Else
                            .PairCovariances(_dpi, _margin).N = .PairCovariances(_dpi, _margin).N + _axisTicks(_precision).Strength
                            .PairCovariances(_dpi, _margin).MeanX = .PairCovariances(_dpi, _margin).MeanX + _axisTicks(_precision).Strength * _axisTicks(_precision).Scales(_dpi)
                            .PairCovariances(_dpi, _margin).MeanY = .PairCovariances(_dpi, _margin).MeanY + _axisTicks(_precision).Strength * _axisTicks(_precision).Scales(_margin)
                        End If
                    End With
                Next _margin
            Next _dpi
        Next _precision

        ' Turns the sums into weighted means. A pair with N = 0 keeps zero means.
        For _startX = 1 To _plotArea.NumGroups
            For _dpi = 1 To _plotArea.NumResponses
                For _margin = _dpi To _plotArea.NumResponses
                    With _dataPoints(_startX)
                        If .PairCorrelations(_dpi, _margin).N > 0.0# Then
                            .PairCorrelations(_dpi, _margin).MeanX = .PairCorrelations(_dpi, _margin).MeanX / .PairCorrelations(_dpi, _margin).N
                            .PairCorrelations(_dpi, _margin).MeanY = .PairCorrelations(_dpi, _margin).MeanY / .PairCorrelations(_dpi, _margin).N
                        End If
                        If .PairCovariances(_dpi, _margin).N > 0.0# Then
                            .PairCovariances(_dpi, _margin).MeanX = .PairCovariances(_dpi, _margin).MeanX / .PairCovariances(_dpi, _margin).N
                            .PairCovariances(_dpi, _margin).MeanY = .PairCovariances(_dpi, _margin).MeanY / .PairCovariances(_dpi, _margin).N
                        End If
                    End With
                Next _margin
            Next _dpi
        Next _startX

        ' Second pass: weighted squared and cross deviations about the means from the first pass,
        ' so the means must already be final.
        For _precision = 1 To _plotArea.NumObs
            _startX = _axisTicks(_precision).Position
            For _dpi = 1 To _plotArea.NumResponses
                For _margin = _dpi To _plotArea.NumResponses
                    If _axisTicks(_precision).Scales(_dpi) = -1.7E+308 Or _axisTicks(_precision).Scales(_margin) = -1.7E+308 Then
                        ' A pair with a -1.7E+308 value is left out of the pair statistics.
                    ElseIf (_axisTicks(_precision).Increment = 0.0#) Then
                        _ratioX = _axisTicks(_precision).Scales(_dpi) - _dataPoints(_startX).PairCorrelations(_dpi, _margin).MeanX
                        _weight = _axisTicks(_precision).Scales(_margin) - _dataPoints(_startX).PairCorrelations(_dpi, _margin).MeanY
                        _dataPoints(_startX).PairCorrelations(_dpi, _margin).SDX = _dataPoints(_startX).PairCorrelations(_dpi, _margin).SDX + _ratioX * _ratioX * _axisTicks(_precision).Strength
                        _dataPoints(_startX).PairCorrelations(_dpi, _margin).SDY = _dataPoints(_startX).PairCorrelations(_dpi, _margin).SDY + _weight * _weight * _axisTicks(_precision).Strength
                        _dataPoints(_startX).PairCorrelations(_dpi, _margin).SXY = _dataPoints(_startX).PairCorrelations(_dpi, _margin).SXY + _ratioX * _weight * _axisTicks(_precision).Strength
                    Else
                        _ratioX = _axisTicks(_precision).Scales(_dpi) - _dataPoints(_startX).PairCovariances(_dpi, _margin).MeanX
                        _weight = _axisTicks(_precision).Scales(_margin) - _dataPoints(_startX).PairCovariances(_dpi, _margin).MeanY
                        _dataPoints(_startX).PairCovariances(_dpi, _margin).SDX = _dataPoints(_startX).PairCovariances(_dpi, _margin).SDX + _ratioX * _ratioX * _axisTicks(_precision).Strength
                        _dataPoints(_startX).PairCovariances(_dpi, _margin).SDY = _dataPoints(_startX).PairCovariances(_dpi, _margin).SDY + _weight * _weight * _axisTicks(_precision).Strength
                        _dataPoints(_startX).PairCovariances(_dpi, _margin).SXY = _dataPoints(_startX).PairCovariances(_dpi, _margin).SXY + _ratioX * _weight * _axisTicks(_precision).Strength
                    End If
                Next _margin
            Next _dpi
        Next _precision

        For _startX = 1 To _plotArea.NumGroups
            For _dpi = 1 To _plotArea.NumResponses
                For _margin = _dpi To _plotArea.NumResponses
                    With _dataPoints(_startX)
                        ' r = SXY / sqrt(SDX * SDY) is computed before SDX and SDY are
                        ' overwritten. For example, SDX = 4, SDY = 9 and SXY = 3 give r = 3 / 6 =
                        ' 0.5. When the root is 0, r stays 0.
                        .PairCorrelations(_dpi, _margin).r = Math.Sqrt(Math.Abs(.PairCorrelations(_dpi, _margin).SDX * .PairCorrelations(_dpi, _margin).SDY))
                        If .PairCorrelations(_dpi, _margin).r > 0.0# Then
                            .PairCorrelations(_dpi, _margin).r = .PairCorrelations(_dpi, _margin).SXY / .PairCorrelations(_dpi, _margin).r
                        End If
                        If .PairCorrelations(_dpi, _margin).N > 1.0# Then
                            ' Turns the sum of squares into a sample standard deviation with N - 1
                            ' in the divisor, only when N > 1; otherwise the raw sum stays.
                            .PairCorrelations(_dpi, _margin).SDX = Math.Sqrt(Math.Abs(.PairCorrelations(_dpi, _margin).SDX / (.PairCorrelations(_dpi, _margin).N - 1.0#)))
                        End If
                        If .PairCorrelations(_dpi, _margin).N > 1.0# Then
                            .PairCorrelations(_dpi, _margin).SDY = Math.Sqrt(Math.Abs(.PairCorrelations(_dpi, _margin).SDY / (.PairCorrelations(_dpi, _margin).N - 1.0#)))
                        End If

                        .PairCovariances(_dpi, _margin).r = Math.Sqrt(Math.Abs(.PairCovariances(_dpi, _margin).SDX * .PairCovariances(_dpi, _margin).SDY))
                        If .PairCovariances(_dpi, _margin).r > 0.0# Then
                            .PairCovariances(_dpi, _margin).r = .PairCovariances(_dpi, _margin).SXY / .PairCovariances(_dpi, _margin).r
                        End If
                        If .PairCovariances(_dpi, _margin).N > 1.0# Then
                            .PairCovariances(_dpi, _margin).SDX = Math.Sqrt(Math.Abs(.PairCovariances(_dpi, _margin).SDX / (.PairCovariances(_dpi, _margin).N - 1.0#)))
                        End If
                        If .PairCovariances(_dpi, _margin).N > 1.0# Then
                            .PairCovariances(_dpi, _margin).SDY = Math.Sqrt(Math.Abs(.PairCovariances(_dpi, _margin).SDY / (.PairCovariances(_dpi, _margin).N - 1.0#)))
                        End If
                        ' Only the upper triangle was computed, so the lower cell gets a clone of
                        ' the upper one.
                        If _dpi <> _margin Then
                            .PairCorrelations(_margin, _dpi) = .PairCorrelations(_dpi, _margin).Clone
                            .PairCovariances(_margin, _dpi) = .PairCovariances(_dpi, _margin).Clone
                        End If
                    End With
                Next _margin
            Next _dpi
        Next _startX

        ' Weighted cross products of each observation's score deviation from the group's average
        ' pair score, kept apart by indicator in Hat (0) and Projection (1).
        For _precision = 1 To _plotArea.NumObs
            _startX = _axisTicks(_precision).Position

            For _dpi = 1 To _plotArea.NumResponses
                For _margin = _dpi To _plotArea.NumResponses
                    With _dataPoints(_startX)
                        If _axisTicks(_precision).Increment = 0.0# Then

                            .Hat(_dpi, _margin) = .Hat(_dpi, _margin) + (_axisTicks(_precision).Candidates(_dpi) - .Totals(_dpi)) * (_axisTicks(_precision).Candidates(_margin) - .Totals(_margin)) * _axisTicks(_precision).Strength
                        Else
                            .Projection(_dpi, _margin) = .Projection(_dpi, _margin) + (_axisTicks(_precision).Alternatives(_dpi) - .Totals(_dpi)) * (_axisTicks(_precision).Alternatives(_margin) - .Totals(_margin)) * _axisTicks(_precision).Strength
                        End If
                    End With
                Next _margin
            Next _dpi
        Next _precision

        ' Each part is divided by (count - 1) and then by count, only when the weighted count
        ' exceeds 1, and the two results are summed into ScatterMatrix. For example, Hat 12 with
        ' count 4 gives 12 / 3 / 4 = 1. Off-diagonal counts are the weights of rows where both
        ' responses are present.
        For _startX = 1 To _plotArea.NumGroups
            For _dpi = 1 To _plotArea.NumResponses
                For _margin = _dpi To _plotArea.NumResponses
                    With _dataPoints(_startX)
                        If .CovarianceMatrix(_dpi, _margin) > 1.0# Then
                            .Hat(_dpi, _margin) = .Hat(_dpi, _margin) / (.CovarianceMatrix(_dpi, _margin) - 1.0#)
                            .ScatterMatrix(_dpi, _margin) = .Hat(_dpi, _margin) / .CovarianceMatrix(_dpi, _margin)
                            If _dpi <> _margin Then
                                .ScatterMatrix(_margin, _dpi) = .ScatterMatrix(_dpi, _margin)
                            End If
                        End If
                        If .CorrelationMatrix(_dpi, _margin) > 1.0# Then
                            .Projection(_dpi, _margin) = .Projection(_dpi, _margin) / (.CorrelationMatrix(_dpi, _margin) - 1.0#)
                            .ScatterMatrix(_dpi, _margin) = .ScatterMatrix(_dpi, _margin) + .Projection(_dpi, _margin) / .CorrelationMatrix(_dpi, _margin)
                            If _dpi <> _margin Then
                                .ScatterMatrix(_margin, _dpi) = .ScatterMatrix(_dpi, _margin)
                            End If
                        End If
                    End With
                Next _margin
            Next _dpi
        Next _startX

        ' ShowStat is set to the group count before the per-group matrices are handed on for
        ' pairwise comparison.
        _plotArea.ShowStat = _plotArea.NumGroups
        Call EffectSizeCalculator.ComputePairwiseComparisons(_plotArea, _dataPoints, _cellGrid)

    End Sub


End Class
End Namespace
