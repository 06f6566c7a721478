' Scans the data rows and builds the per-row entries and weighted summaries for a count model with
' an optional frequency and exposure, then builds the model's categories, terms and design matrix
' from those entries. Rows that pass the filter and have no missing predictor are stored in
' Entries; of these, only rows with a positive frequency and a nonnegative response feed the
' running sums in _context. Those sums give the null and saturated log likelihoods, which have the
' Poisson form y·log(rate·exposure) − rate·exposure − log(y!). After the row loop, category level
' codes are sorted and each row's codes are remapped, and only then are the terms, contrasts and
' design matrix built. Any failure sets _context.ErrorText and leaves the method early.
Namespace Reporting

    Partial Friend NotInheritable Class LikelihoodCalculator2

        Private Sub ComputeEstimates()

            _statusText = ""
            ' Each array runs to NumQuantVars + 3: slots 1..NumQuantVars are the quantitative
            ' predictors, the next slot is the response, then frequency, then exposure, and slot 0
            ' is not used; Targets collects frequency-weighted totals.
            ReDim Targets(_context.NumQuantVars + 3)
            ReDim MaxValues(_context.NumQuantVars + 3)
            ReDim MinValues(_context.NumQuantVars + 3)

            ' The extreme starting values make the first real value replace them in each
            ' comparison below.
            For CurrentVar = 1 To _context.NumQuantVars + 3
                MaxValues(CurrentVar) = 1.7E+308
                MinValues(CurrentVar) = -1.7E+308
            Next CurrentVar

            _context.SumFreq = 0.0#

            'This dimensions the variable which holds the actual data values.
            ReDim _extraValues(_dfNumerator)

            'This saves the location of the variables
            ReDim _orderIndices(_context.NumVarsUsed)
            For CurrentVar = 1 To _context.NumVarsUsed
                ' _orderIndices maps a model variable's position to its column in the row buffer
                ' _extraValues.
                _orderIndices(CurrentVar) = _context.Model.Vars(CurrentVar).Var.VarNo
            Next CurrentVar

            ReDim _context.Model.Cat(_context.TotCatCol)
            _context.CountKind.Total = 0
            ' Entries is sized for every candidate row and shrunk to the kept count after the
            ' loop.
            ReDim Entries(StartCount)

            _context.SumFreq = 0.0#
            _context.NumRowsUsed = 0

            For _rowIndex = 1 To StartCount
                'This displays the current row on the screen every 20 rows.
                If _rowIndex Mod 20 = 0 Then
                    ' Polling and the progress note run only every 20th row, so a long scan can
                    ' still be cancelled.
                    Call ChartHelpers.PollForCancel()
                    Call StyleMapper.AppendLine(_owningPanel.RichTextBox_Notes, StringTable.ReadString(946235) & _rowIndex)
                End If

                'If the row meets the conditions, it is selected
                If FilterEvaluator.CanShowRow(_rowIndex, True) Then

                    'This reads the values of the current row.
                    Call ProcDataHelpers.LoadRowValuesOrBlank(_rowIndex, _context.NumVarsUsed, _valueTypes, _extraValues, _groupCount)

                    'If _groupCount > 0 then there is a bad value (one or more) on this row
                    _recordCount = 0
                    ' The row loader sets _groupCount above zero only when something on the row is
                    ' bad, so the per-variable check is skipped for clean rows.
                    If _groupCount > 0 Then

                        'Check each variable for a missing value
                        For CurrentVar = 1 To _context.Model.NumXVars
                            ' A missing value is either the numeric sentinel -1.7E+308 or an empty
                            ' string; only the first NumXVars model variables are checked here,
                            ' and the response, frequency and exposure are handled further down.
                            If IsNumeric(_extraValues(_orderIndices(CurrentVar))) Then
                                If _extraValues(_orderIndices(CurrentVar)) = -1.7E+308 Then
                                    'value is missing
                                    _recordCount = 1
                                    Exit For
                                End If
                            ElseIf _extraValues(_orderIndices(CurrentVar)) = "" Then
                                'value is missing
                                _recordCount = 1
                                Exit For
                            End If
                        Next CurrentVar

                    End If

                    'if _recordCount = 0, the row has no missing values so go ahead and use the row.
                    If _recordCount = 0 Then

                        'Increase the total number of rows
                        _context.CountKind.Total = _context.CountKind.Total + 1
                        ' CountKind.Total is the 1-based slot of the new entry, so kept rows are
                        ' packed with no gaps while .Level keeps the source row number.
                        With Entries(_context.CountKind.Total)
                            'save the row number
                            .Level = _rowIndex

                            'resize the output vars
                            ReDim .LowerBounds(_context.NumQuantVars + _context.Model.Intercept)
                            ReDim .SampleSizes(_context.TotCatCol)

                            'this section fills in the intercept value
                            If _context.Model.Intercept <> 0 Then
                                .LowerBounds(1) = 1
                            End If

                            'this section fills in the quantitative values
                            If _context.NumQuantVars > 0 Then
                                For CurrentVar = 1 To _context.NumQuantVars
                                    SelectedVar = CurrentVar + _context.Model.Intercept
                                    .LowerBounds(SelectedVar) = _extraValues(_orderIndices(CurrentVar))
                                Next CurrentVar
                            End If

                            'this section fills in the categorical values
                            If _context.TotCatCol > 0 Then
                                For _catColumn = 1 To _context.TotCatCol
                                    _catVarIndex = _catColumn + _context.NumQuantVars
                                    ' The row's slot in SampleSizes receives its index into the
                                    ' column's level list C, which is later replaced by the
                                    ' level's sorted position.
                                    Call ModelFitting.AddUniqueObject(_extraValues(_context.Model.Vars(_catVarIndex).Var.VarNo), _context.Model.Vars(_catVarIndex).Var.DataType, _context.Model.Cat(_catColumn).NumC, _context.Model.Cat(_catColumn).C, Entries(_context.CountKind.Total).SampleSizes(_catColumn))
                                Next _catColumn
                            End If

                            'this section fills in the frequency value
                            .Mode = 0
                            ' A nonpositive frequency marks the row with Mode = 1 and zero weight,
                            ' so it is kept in Entries but left out of the sums.
                            If _context.FreqNo > 0 Then
                                .Target = _extraValues(_context.FreqNo)
                                If .Target <= 0.0# Then
                                    .Mode = 1
                                    .Target = 0.0#
                                End If
                            Else
                                .Target = 1.0#
                            End If

                            'this section fills in the exposure value
                            .Group = 0
                            ' A nonpositive exposure is flagged with Group = 1 and replaced by 1,
                            ' which keeps the later log of the exposure defined.
                            If _context.WeightNo > 0 Then
                                .Kappa = _extraValues(_context.WeightVarNo)
                                If .Kappa <= 0.0# Then
                                    .Group = 1
                                    .Kappa = 1.0#
                                End If
                            Else
                                .Kappa = 1.0#
                            End If

                            'this section fills in the response value
                            .Margin = _extraValues(_context.PrbNo)
                            ' A negative response is treated as missing: Flag = 1 and the sentinel
                            ' value, and no log factorial is computed.
                            If .Margin < 0.0# Then
                                .Flag = 1
                                .Margin = -1.7E+308
                            Else
                                .Flag = 0
                                ' LogGamma(y + 1) is log(y!); for y = 3 it is log 6.
                                .Deviation = SpecialFunctions.LogGamma(.Margin + 1.0#)
                            End If

                            'this runs the summaries for the rows that are used.
                            If .Mode = 0 And .Flag = 0 Then
                                _context.NumRowsUsed = _context.NumRowsUsed + 1
                                _context.SumFreq = _context.SumFreq + .Target
                                _context.SumLogFact = _context.SumLogFact + .Deviation * .Target
                                ' A zero response adds nothing to the y·log y sum, which also
                                ' avoids taking the log of zero.
                                If .Margin > 0.0# Then
                                    _context.SumYLogY = _context.SumYLogY + .Margin * Math.Log(.Margin) * .Target
                                End If
                                _context.SumWeight = _context.SumWeight + .Kappa * .Target
                                _context.SumYLogWeight = _context.SumYLogWeight + .Margin * Math.Log(.Kappa) * .Target
                                _context.SumY = _context.SumY + .Margin * .Target

                                'now compute the range and total of the current independent variable values
                                For CurrentVar = 1 To _context.NumQuantVars
                                    _fraction = _extraValues(_valueTypes(CurrentVar).VarNo)
                                    If _fraction < MaxValues(CurrentVar) Then MaxValues(CurrentVar) = _fraction
                                    If _fraction > MinValues(CurrentVar) Then MinValues(CurrentVar) = _fraction

                                    Targets(CurrentVar) += _fraction * .Target
                                Next CurrentVar

                                'this is for the response
                                SelectedVar = _context.NumQuantVars + 1
                                ' The response slot sits just after the quantitative predictors.
                                Targets(SelectedVar) = Targets(SelectedVar) + .Margin * .Target

                                If .Margin < MaxValues(SelectedVar) Then MaxValues(SelectedVar) = .Margin
                                If .Margin > MinValues(SelectedVar) Then MinValues(SelectedVar) = .Margin

                                'this is for a frequency
                                If _context.FreqXNo > 0 Then
                                    ' The frequency and exposure slots are filled only when the
                                    ' matching extra variables are in use.
                                    SelectedVar = _context.NumQuantVars + 2
                                    Targets(SelectedVar) += .Target
                                    If .Target < MaxValues(SelectedVar) Then MaxValues(SelectedVar) = .Target
                                    If .Target > MinValues(SelectedVar) Then MinValues(SelectedVar) = .Target
                                End If

                                'this is for an exposure
                                If _context.WeightXNo > 0 Then
                                    SelectedVar = _context.NumQuantVars + 3
                                    Targets(SelectedVar) += .Kappa * .Target
                                    If .Kappa < MaxValues(SelectedVar) Then MaxValues(SelectedVar) = .Kappa
                                    If .Kappa > MinValues(SelectedVar) Then MinValues(SelectedVar) = .Kappa
                                End If
                            End If

                        End With
                    End If
                End If
            Next _rowIndex

            ' A final poll so a cancel that arrives after the last 20-row mark is still seen.
            Call ChartHelpers.PollForCancel()

            'Exit if no rows can be used
            If _context.CountKind.Total <= 0 Or _context.SumFreq <= 0.0# Then
                _context.ErrorText = StringTable.ReadString(978530)
                Exit Sub
            End If

            'Compute the log likelihoods of the null and the saturated models
            _context.NullRate = _context.SumY / _context.SumWeight
            _context.LogLikNull = _context.SumYLogWeight + Math.Log(Math.Abs(_context.NullRate)) * _context.SumY - _context.NullRate * _context.SumWeight - _context.SumLogFact
            ' The saturated model fits each row exactly, so its rate equals the row's response.
            _context.LogLikSaturated = _context.SumYLogY - _context.SumY - _context.SumLogFact

            'correctly resize the entries to the number of rows used.
            ReDim Preserve Entries(_context.CountKind.Total)

            'get the categorical values
            If _context.TotCatCol > 0 Then
                ' For each categorical column the inverse index is built first, because the
                ' reordering and the remapping of rows below read CI and CIS.
                For CurrentVar = 1 To _context.TotCatCol
                    _tickCount = CurrentVar + _context.NumQuantVars
                    Call CellClassifier.BuildInverseIndex(_context.Model.Cat(CurrentVar).NumC, _context.Model.Cat(CurrentVar).C, _context.Model.Vars(_tickCount).RefFlag, _context.Model.Vars(_tickCount).Ref, _context.Model.Cat(CurrentVar).CI, _context.Model.Cat(CurrentVar).CIS)
                    Call CellClassifier.ReorderIndices(_context.Model.Cat(CurrentVar).NumC, _context.Model.Cat(CurrentVar).C, _context.Model.Cat(CurrentVar).CI, _context.Model.Cat(CurrentVar).CIS, _context.Model.Vars(_tickCount).Var)
                    ' The level count is copied onto the model variable after the reordering.
                    _context.Model.Vars(_tickCount).NumLevels = _context.Model.Cat(CurrentVar).NumC
                Next CurrentVar

                'replace the category indices of each row by their sorted positions
                For _entryIndex = 1 To _context.CountKind.Total
                    With Entries(_entryIndex)
                        For CurrentVar = 1 To _context.TotCatCol
                            ' CIS turns the stored index into the level's sorted position, so each
                            ' row's codes match the reordered level list.
                            .SampleSizes(CurrentVar) = _context.Model.Cat(CurrentVar).CIS(.SampleSizes(CurrentVar))
                        Next CurrentVar
                    End With
                Next _entryIndex

                ' Categories are loaded only after every row has been remapped.
                Call ModelBuilder2.LoadCategories(1, _context.NumQuantVars, _context.TotCatCol, _context.TotQuantInts, _categoryType, _context.Model)
            End If

            ' A form error from loading categories stops the run before any terms are built.
            If Len(_context.Model.FormError) > 0 Then
                _context.ErrorText = _context.Model.FormError
                Exit Sub
            End If

            ' Terms and the design layout depend on the categories loaded above.
            Call ModelFitting.BuildTermsAndDesign(_context.Model)

            If Len(_context.Model.FormError) > 0 Then
                _context.ErrorText = _context.Model.FormError
                Exit Sub
            End If

            ' Contrast matrices follow the terms, and the design matrix then fills from Entries
            ' using them.
            Call ModelBuilder2.BuildContrastMatrices(_context.NumQuantVars, _context.TotCatCol, _context.Model)

            _context.IXMax = _context.Model.NumXs

            Call ModelFitter.BuildDesignMatrix(_context, Entries)

            'all of the independent variables are active
            _subModel.NumActiveXs = _context.Model.NumXs
            ' IXD lists every design column as active in order; NumXs = 3 gives 1, 2, 3.
            ReDim _subModel.IXD(_subModel.NumActiveXs)
            For CurrentVar = 1 To _subModel.NumActiveXs
                _subModel.IXD(CurrentVar) = CurrentVar
            Next CurrentVar

            ' This catches an error that any later step recorded in _context.ErrorText.
            If Len(_context.ErrorText) > 0 Then
                Exit Sub
            End If
        End Sub

    End Class

End Namespace
