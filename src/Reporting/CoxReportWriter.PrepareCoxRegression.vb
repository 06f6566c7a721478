' Reads every data row into survival-regression records, then prepares categorical levels and the
' design matrix and orders the records by time. One pass over rows 1 to _nodeCount applies the row
' filter, drops rows with missing predictors, and codes each kept row as failed (0), censored (1)
' or excluded (-1). It also accumulates counts, weights and time ranges in _parameters. After the
' pass, category indices are renumbered, contrasts and design columns are built, and
' CoxComputation.SortByTime runs last, only if no error message was set.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Namespace Reporting
Partial Friend NotInheritable Class CoxReportWriter

  Private Sub PrepareCoxRegression()
    _valueName = ""
    ReDim _valueDefaults(_sortOrder)
    ' Maps each model term position to its source variable number; the numeric-variable loop
    ' further down reads row values through it.
    ReDim _valueIndexes(_parameters.NumTerms)
    For _activeIndex = 1 To _parameters.NumTerms
      _valueIndexes(_activeIndex) = _parameters.ModelKind.Vars(_activeIndex).Var.VarNo
    Next

    ' Fresh category tables for each categorical variable; AddUniqueObject fills them as distinct
    ' values appear during the pass.
    _parameters.ModelKind.Cat = New LogLinearModels.MLCatType(_parameters.NumCatVars) {}
    ' Sized for the largest possible count of kept rows; trimmed to RowCount after the pass.
    ReDim _regressionRows(_nodeCount)
    _parameters.RowCount = 0

    _parameters.Counts.Total = 0
    _parameters.NumRowsMissing = 0
    _parameters.NumCensored = 0
    _parameters.NumFailed = 0
    _parameters.FailedWeight = 0
    _parameters.CensoredWeight = 0
    _parameters.TotalWeight = 0
    ' Sentinels near the Double limits so the first kept row replaces them; a minimum or maximum
    ' stays at its sentinel if no row reaches its update.
    _parameters.MaxTime = (-1.7E+308)
    _parameters.MaxCensoredTime = (-1.7E+308)
    _parameters.MaxFailedTime = (-1.7E+308)
    _parameters.MinTime = 1.7E+308
    _parameters.MinCensoredTime = 1.7E+308
    _parameters.MinFailedTime = 1.7E+308
    _parameters.MaxEntryTime = (-1.7E+308)
    _parameters.MaxWeight = (-1.7E+308)
    _parameters.MinEntryTime = 1.7E+308
    _parameters.MinWeight = 1.7E+308

    For _currentRow = 1 To _nodeCount
      ' Every 20 rows, gives the user a chance to cancel and writes the current row number to the
      ' notes box.
      If _currentRow Mod 20 = 0 Then
        ChartHelpers.PollForCancel()
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(946235) & _currentRow)
      End If
      ' Read in a row (data record) from the input file.
      If FilterEvaluator.CanShowRow(_currentRow, True) = True Then
        ' Subroutine to Copy the input data record into an array.
        ' Copy a vector of X values from the row.
        ProcDataHelpers.LoadRowValuesOrBlank(_currentRow, _parameters.NumTerms, _valueTypes, _valueDefaults, _columnIndex)
        ' A nonzero flag from the load is rechecked against only the predictor values; the row
        ' counts as missing (flag 1) only if one of those is missing.
        If _columnIndex > 0 Then
          _columnIndex = 0
          For _activeIndex = 1 To _parameters.NumCatVars + _parameters.NumNumericVars
            If _valueTypes(_activeIndex).IsMissing = True Then _columnIndex = 1 : Exit For
          Next _activeIndex
        End If
        ' Set up the censoring variable.
        If _parameters.CensorVarNo = 0 Then
          _columnCount = 1
        Else
          ' Matching is case-insensitive and ignores surrounding spaces, so " f " becomes "F" and
          ' is coded as failed when FailedCode is "F".
          _title = VB.UCase(VB.Trim(_valueDefaults(_parameters.CensorVarNo)))
          If _title = "" Then
            _columnCount = (-1) 'MISSING VALUE.
          ElseIf _title = _parameters.CensoredCode Then
            _columnCount = 1 'Censored Value.
          ElseIf _title = _parameters.FailedCode Then
            _columnCount = 0
          Else
            ' A value matching neither code is excluded if it is missing; otherwise
            ' OtherCodeAction decides: 0 means failed, 1 means censored, anything else means
            ' excluded.
            If _valueTypes(_parameters.CensorVarIndex).IsMissing = True Then
              _columnCount = (-1)
            Else
              Select Case _parameters.OtherCodeAction
                Case 0
                  _columnCount = 0
                Case 1
                  _columnCount = 1
                Case Else
                  _columnCount = -1
              End Select
            End If
          End If
        End If
        If _parameters.EntryTimeVarNo > 0 Then
          _strokeWidth = _valueDefaults(_parameters.EntryTimeVarNo)
          ' Negative entry times are clamped to 0.
          If _strokeWidth < 0 Then _strokeWidth = 0
        Else
          _strokeWidth = 0
        End If
        If _columnIndex = 0 Then ' check for missing values.
          _parameters.RowCount = _parameters.RowCount + 1
          _parameters.Counts.Total = _parameters.Counts.Total + 1
          ' COPY DATA
          With _regressionRows(_parameters.RowCount)
            .Row = _currentRow
            .Censor = _columnCount

            .Time = _valueDefaults(_parameters.TimeVarNo)
            ' A time of zero or less keeps the row but excludes it from the failed and censored
            ' tallies.
            If .Time <= 0 Then .Time = 0 : .Censor = (-1)
            .Time0 = _strokeWidth
            ' Entry time may not exceed exit time; for example, a time of 3 with an entry time of
            ' 5 gives Time0 = 3.
            If .Time < .Time0 Then .Time0 = .Time
            ReDim .X(_parameters.NumNumericVars)
            ReDim .CI(_parameters.NumCatVars)
            If _parameters.NumNumericVars > 0 Then
              For _activeIndex = 1 To _parameters.NumNumericVars
                _height = _activeIndex
                .X(_height) = _valueDefaults(_valueIndexes(_activeIndex))
              Next _activeIndex
            End If
            ' copy CI PARTS.
            If _parameters.NumCatVars > 0 Then
              For _lineWidth = 1 To _parameters.NumCatVars
                ' Categorical terms follow the numeric ones in Vars, so categorical variable k is
                ' term NumNumericVars + k.
                _axisIndex = _lineWidth + _parameters.NumNumericVars
                With _parameters.ModelKind.Vars(_axisIndex)
                  ' Counts.Total was incremented together with RowCount, so this stores the
                  ' category index in the same row as the enclosing With.
                  ModelFitting.AddUniqueObject(_valueDefaults(.Var.VarNo), .Var.DataType, _parameters.ModelKind.Cat(_lineWidth).NumC, _parameters.ModelKind.Cat(_lineWidth).C, _regressionRows(_parameters.Counts.Total).CI(_lineWidth))
                End With
              Next _lineWidth
            End If
            If _parameters.WeightVarNo > 0 Then
              .Weight = _valueDefaults(_parameters.WeightVarNo)
              ' A non-positive weight is set to 0 and excludes the row.
              If .Weight <= 0 Then
                .Weight = 0
                .Censor = (-1)
              End If
            Else
              .Weight = 1
            End If

            ' These sums and the overall time range include excluded rows, unlike the weight
            ' totals below.
            _parameters.SumWeightedTime = _parameters.SumWeightedTime + .Time * .Weight
            _parameters.SumWeightedEntryTime = _parameters.SumWeightedEntryTime + .Time0 * .Weight

            If _parameters.MaxTime < .Time Then _parameters.MaxTime = .Time
            If _parameters.MinTime > .Time Then _parameters.MinTime = .Time
            Select Case .Censor
              Case 0
                _parameters.NumFailed = _parameters.NumFailed + 1
                _parameters.FailedWeight = _parameters.FailedWeight + .Weight
                ' TotalWeight collects only failed and censored rows, so the check after the pass
                ' fails when every kept row was excluded.
                _parameters.TotalWeight = _parameters.TotalWeight + .Weight
                If _parameters.MaxFailedTime < .Time Then _parameters.MaxFailedTime = .Time
                If _parameters.MinFailedTime > .Time Then _parameters.MinFailedTime = .Time
              Case 1
                _parameters.NumCensored = _parameters.NumCensored + 1
                _parameters.CensoredWeight = _parameters.CensoredWeight + .Weight
                _parameters.TotalWeight = _parameters.TotalWeight + .Weight
                If _parameters.MaxCensoredTime < .Time Then _parameters.MaxCensoredTime = .Time
                If _parameters.MinCensoredTime > .Time Then _parameters.MinCensoredTime = .Time
              Case (-1)
                _parameters.NumExcluded = _parameters.NumExcluded + 1
            End Select
          End With ' RowData.
        Else
          _parameters.NumRowsMissing = _parameters.NumRowsMissing + 1
        End If
      Else
        _parameters.NumRowsFiltered = _parameters.NumRowsFiltered + 1
      End If
    Next _currentRow   ' PASS 1.
    ChartHelpers.PollForCancel()
    ' Stops when no row passed, or when no failed or censored row has a positive weight.
    If _parameters.RowCount <= 0 Or _parameters.TotalWeight <= 0 Then _parameters.ErrorMessage = StringTable.ReadString(978530) : Exit Sub
    ReDim Preserve _regressionRows(_parameters.RowCount)
    ' Record the categories of the categorical variables
    If _parameters.NumCatVars > 0 Then
      For _activeIndex = 1 To _parameters.NumCatVars
        _symbolIndex = _activeIndex + _parameters.NumNumericVars
        ' Reorders each variable's categories and fills CIS, which maps the indices assigned
        ' during the pass to the new order.
        CellClassifier.ReorderIndices(_parameters.ModelKind.Cat(_activeIndex).NumC, _parameters.ModelKind.Cat(_activeIndex).C, _parameters.ModelKind.Cat(_activeIndex).CI, _parameters.ModelKind.Cat(_activeIndex).CIS, _parameters.ModelKind.Vars(_symbolIndex).Var)
        _parameters.ModelKind.Vars(_symbolIndex).NumLevels = _parameters.ModelKind.Cat(_activeIndex).NumC
      Next _activeIndex
      ' UPDATE DATA CATEGORY VALUES
      For _columnStart = 1 To _parameters.RowCount
        With _regressionRows(_columnStart)
          For _activeIndex = 1 To _parameters.NumCatVars
            ' Translates each row's stored category index through CIS so it matches the reordered
            ' levels.
            .CI(_activeIndex) = _parameters.ModelKind.Cat(_activeIndex).CIS(.CI(_activeIndex))
          Next _activeIndex
        End With
      Next _columnStart
      Call ModelBuilder2.LoadCategories(1, _parameters.NumNumericVars, _parameters.NumCatVars, _parameters.CatOptions,
          _categoryType, _parameters.ModelKind)
    End If
    ' Each model-building step reports problems through FormError, which is copied to ErrorMessage
    ' before returning.
    If Len(_parameters.ModelKind.FormError) > 0 Then _parameters.ErrorMessage = _parameters.ModelKind.FormError : Exit Sub
    ' Set up dummy variable labels, etc.
    Call ModelFitting.BuildTermsAndDesign(_parameters.ModelKind)
    If Len(_parameters.ModelKind.FormError) > 0 Then _parameters.ErrorMessage = _parameters.ModelKind.FormError : Exit Sub
    Call ModelBuilder2.BuildContrastMatrices(_parameters.NumNumericVars, _parameters.NumCatVars, _parameters.ModelKind)
    _parameters.NumXs = _parameters.ModelKind.NumXs
    ' Built from the finished rows and terms, so category remapping and contrasts must come first.
    Call CoxComputation.BuildDesignMatrix(_parameters, _regressionRows)
    _coxModel.NumActiveXs = _parameters.ModelKind.NumXs
    ReDim _coxModel.XDNum(_coxModel.NumActiveXs)
    ' Starts with every design column active, numbered 1 to NumActiveXs.
    For _activeIndex = 1 To _coxModel.NumActiveXs
      _coxModel.XDNum(_activeIndex) = _activeIndex
    Next _activeIndex
    If Len(_parameters.ErrorMessage) > 0 Then Exit Sub
    ' Sorting comes last, after the design matrix has been attached to the row records.
    Call CoxComputation.SortByTime(_parameters.RowCount, _parameters.SortOption, _regressionRows)

  End Sub

End Class
End Namespace
