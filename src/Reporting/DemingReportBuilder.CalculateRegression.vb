' Builds per-group Deming regression data from the current table rows, then fits each group and
' attaches standard errors and inference statistics. The method first resolves the Y, X and
' optional grouping columns and sizes shared row buffers from them. If a grouping column is set, a
' first pass over the filtered rows discovers its levels; a second pass sorts each usable row into
' its level's accumulators. Each group is then fitted through DemingJackknife, ordinary or
' weighted by the settings, and errors are reported through _errorMessage with an early return.
Namespace Reporting

    Partial Friend NotInheritable Class DemingReportBuilder

        Private Sub CalculateRegression()

            Dim llb(,) As Object
            Dim LabelFlag As Integer
            Dim GroupingVars() As Values.ValueType
            Dim GroupingP() As Integer
            Dim Grouping() As Object
            Dim temp1(,) As Object
            Dim NoteText As String
            Dim I As Integer
            Dim J As Integer
            Dim M As Integer
            Dim K As Integer
            Dim YCol As Integer
            Dim XCol As Integer
            Dim GlobalRowNumMap As Integer
            Dim RowNum As Integer
            Dim Ymissing As Integer
            Dim Xmissing As Integer
            Dim GroupingMissing As Integer
            Dim YVars() As Values.ValueType
            Dim XVars() As Values.ValueType
            Dim YTemp(), XTemp() As Object
            Dim NumValidYs As Double, NumValidXs As Double
            Dim ysum As Double, xsum As Double
            Dim boo As Boolean

            StyleMapper.AppendLine(_parentPanel.RichTextBox_Notes, StringTable.ReadString(825778))
            _startRow = 1
            _totalRows = ProcDataHelpers.GetNonEmptyRowCount()
            _endRow = _totalRows
            ' Arrays are sized to the variable counts and filled from index 1, so slot 0 of each
            ' stays unused.
            ReDim YVars(_regressionSettings.NumYVars)
            ReDim XVars(_regressionSettings.NumXVars)
            ReDim GroupingVars(_regressionSettings.NumGroupingVars)
            ReDim Grouping(0)
            ReDim XTemp(0)
            ReDim YTemp(0)
            I = 0

            'Get YVars
            Select Case _regressionSettings.Y_InputType
                ' Raw input uses only the first configured column, while Summarized reads every
                ' configured column and later averages them per row.
                Case RegressionTypes.InputSource.Raw
                    YVars(1).VarNo = _regressionSettings.YVars(1).Var.VarNo
                    YVars(1).InternalType = ZENDEZO.Enums._InternalType.Numeric
                    YVars(1).DataType = _regressionSettings.YVars(1).Var.DataType
                    _yVarNames = ProcDataHelpers.GetVarDisplayName(_regressionSettings.YVars(1), SelectedPanel, 0)
                    I = SpecialFunctions.MeasureWidth(I, YVars(1).VarNo)
                Case RegressionTypes.InputSource.Summarized
                    _yVarNames = ""
                    For YCol = 1 To _regressionSettings.NumYVars
                        YVars(YCol).VarNo = _regressionSettings.YVars(YCol).Var.VarNo
                        YVars(YCol).InternalType = ZENDEZO.Enums._InternalType.Numeric
                        YVars(YCol).DataType = _regressionSettings.YVars(YCol).Var.DataType
                        _yVarNames = _yVarNames & ProcDataHelpers.GetVarDisplayName(_regressionSettings.YVars(YCol), SelectedPanel, 0)
                        ' The separator is added between names only, so three columns give "a, b,
                        ' c"-style text with no trailing separator.
                        If YCol < _regressionSettings.NumYVars Then _yVarNames = _yVarNames & StringTable.ReadString(37484)
                        I = SpecialFunctions.MeasureWidth(I, YVars(YCol).VarNo)
                    Next
            End Select

            'Get XVars
            Select Case _regressionSettings.X_InputType
                Case RegressionTypes.InputSource.Raw
                    XVars(1).VarNo = _regressionSettings.XVars(1).Var.VarNo
                    XVars(1).InternalType = ZENDEZO.Enums._InternalType.Numeric
                    XVars(1).DataType = _regressionSettings.XVars(1).Var.DataType
                    _xVarNames = ProcDataHelpers.GetVarDisplayName(_regressionSettings.XVars(1), SelectedPanel, 0)
                    I = SpecialFunctions.MeasureWidth(I, XVars(1).VarNo)
                Case RegressionTypes.InputSource.Summarized
                    _xVarNames = ""
                    For XCol = 1 To _regressionSettings.NumXVars
                        XVars(XCol).VarNo = _regressionSettings.XVars(XCol).Var.VarNo
                        XVars(XCol).InternalType = ZENDEZO.Enums._InternalType.Numeric
                        XVars(XCol).DataType = _regressionSettings.XVars(XCol).Var.DataType
                        _xVarNames = _xVarNames & ProcDataHelpers.GetVarDisplayName(_regressionSettings.XVars(XCol), SelectedPanel, 0)
                        If XCol < _regressionSettings.NumXVars Then _xVarNames = _xVarNames & StringTable.ReadString(37484)
                        I = SpecialFunctions.MeasureWidth(I, XVars(XCol).VarNo)
                    Next
            End Select

            ' Only a count of exactly one enables grouping; any other count falls through to the
            ' single default level below.
            If _regressionSettings.NumGroupingVars = 1 Then
                GroupingVars(1).VarNo = _regressionSettings.GroupingVars(1).Var.VarNo
                GroupingVars(1).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                GroupingVars(1).DataType = _regressionSettings.GroupingVars(1).Var.DataType
                _groupVarName = ProcDataHelpers.GetVarDisplayName(_regressionSettings.GroupingVars(1), SelectedPanel, 0)
                I = SpecialFunctions.MeasureWidth(I, GroupingVars(1).VarNo)
            End If

            ReDim YTemp(I)
            ReDim XTemp(I)

            ' The grouping buffer is sized only here; without a grouping column it keeps its
            ' single slot.
            If _regressionSettings.NumGroupingVars = 1 Then
                ReDim Grouping(I)
                ' LabelFlag is passed as a size both to the label table and to UpdateFactorsLoop,
                ' so the two must agree.
                LabelFlag = 20
                ReDim llb(_regressionSettings.NumGroupingVars, LabelFlag)
                ReDim GroupingP(1)
                ReDim temp1(0, 0)
                ' This discovery pass reuses XTemp as its buffer for grouping values; X values are
                ' loaded fresh in the second pass, so the overwrite is harmless.
                For GlobalRowNumMap = _startRow To _endRow
                    If GlobalRowNumMap Mod 100 = 0 Then
                        ChartHelpers.PollForCancel()
                        StyleMapper.AppendLine(_parentPanel.RichTextBox_Notes, StringTable.ReadString(1029137) & GlobalRowNumMap)
                    End If
                    If FilterEvaluator.CanShowRow(GlobalRowNumMap, True) = True Then
                        _regressionSettings.NumRowsProcessed = _regressionSettings.NumRowsProcessed + 1
                        ProcDataHelpers.LoadRowValuesOrBlank((GlobalRowNumMap), 1, GroupingVars, XTemp, GroupingMissing)
                        If GroupingMissing = 0 Then
                            PatternTables.UpdateFactorsLoop(1, LabelFlag, _regressionSettings.GroupingVars, GroupingP, XTemp, llb)
                        Else
                            _regressionSettings.MissingCount = _regressionSettings.MissingCount + 1
                        End If
                    End If
                Next GlobalRowNumMap
                ' After the loop GroupingP(1) holds the level count built up by UpdateFactorsLoop,
                ' and that count sets how many groups are allocated.
                _regressionSettings.NumGroupingLevels = GroupingP(1)

                GroupBuilder.CreateGroupingLevelsLists(_regressionSettings.NumGroupingLevels, _regressionSettings.GroupingVars(1), SelectedPanel, llb, _regressionSettings.GroupingLevels, _regressionSettings.GroupingLabels, temp1)

                ' The label tables are shrunk once the level lists exist, since nothing later
                ' reads them.
                ReDim llb(0, 0)
                ReDim temp1(0, 0)
            Else
                ' Without grouping, a single level with a fixed label from the string table stands
                ' in, so the fitting loop below always has at least one group.
                _regressionSettings.NumGroupingLevels = 1
                ReDim _regressionSettings.GroupingLevels(_regressionSettings.NumGroupingLevels)
                ReDim _regressionSettings.GroupingLabels(_regressionSettings.NumGroupingLevels)
                _regressionSettings.GroupingLevels(1) = StringTable.ReadString(28406)
                _regressionSettings.GroupingLabels(1) = StringTable.ReadString(28406)
            End If
            ReDim _regressionSettings.Group(_regressionSettings.NumGroupingLevels)

            For J = 1 To _regressionSettings.NumGroupingLevels
                ' Each group gets room for every row in range because any single level could
                ' receive all of them.
                _regressionSettings.Group(J).AllocateArrays(_endRow, _regressionSettings.NumYVars, _regressionSettings.NumXVars)
            Next J

            ' Both counters were advanced by the discovery pass and are reset so they describe
            ' only the data-loading pass.
            _regressionSettings.NumRowsProcessed = 0
            _regressionSettings.MissingCount = 0

            For RowNum = _startRow To _endRow
                ' Here every row in range is counted before the filter test, unlike the discovery
                ' pass which counts only rows that pass the filter.
                _regressionSettings.NumRowsProcessed = _regressionSettings.NumRowsProcessed + 1
                If RowNum Mod 100 = 0 Then
                    ChartHelpers.PollForCancel()
                    StyleMapper.AppendLine(_parentPanel.RichTextBox_Notes, StringTable.ReadString(1029184) & RowNum)
                End If

                If FilterEvaluator.CanShowRow(RowNum, True) = True Then
                    ProcDataHelpers.LoadRowValuesOrBlank((RowNum), _regressionSettings.NumGroupingVars, GroupingVars, Grouping, GroupingMissing)
                    ProcDataHelpers.LoadRowValuesOrBlank((RowNum), _regressionSettings.NumYVars, YVars, YTemp, Ymissing)
                    ProcDataHelpers.LoadRowValuesOrBlank((RowNum), _regressionSettings.NumXVars, XVars, XTemp, Xmissing)
                    ' A row is kept when at least one Y and at least one X column loaded and the
                    ' grouping value is present; for example, with three Y columns and two
                    ' missing, the row is still used but adds to MissingCount.
                    boo = Ymissing < _regressionSettings.NumYVars And Xmissing < _regressionSettings.NumXVars And GroupingMissing = 0
                    If boo Then
                        If Ymissing > 0 Or Xmissing > 0 Then
                            _regressionSettings.MissingCount = _regressionSettings.MissingCount + 1
                        End If
                        If _regressionSettings.NumGroupingLevels > 1 Then
                            ' J is used right after this call as the group index, so the call must
                            ' leave J at the level matching this row's grouping value.
                            ModelFitting.AddUniqueObject(Grouping(_regressionSettings.GroupingVars(1).Var.VarNo), _regressionSettings.GroupingVars(1).Var.DataType, _regressionSettings.NumGroupingLevels, _regressionSettings.GroupingLevels, J)
                        Else
                            J = 1
                        End If
                        With _regressionSettings.Group(J)
                            .N = .N + 1
                            ' Every point gets weight 1 here, so SumWeights ends equal to N for
                            ' each group.
                            .Weights(.N) = 1
                            .SumWeights = .SumWeights + .Weights(.N)
                            ' Row keeps the source row number so each stored point can be traced
                            ' back to its table row.
                            .Row(.N) = RowNum
                            Select Case _regressionSettings.Y_InputType
                                Case RegressionTypes.InputSource.Raw
                                    .YData(.N) = YTemp(YVars(1).VarNo)
                                    .SumY = .SumY + .YData(.N)
                                Case RegressionTypes.InputSource.Summarized
                                    ysum = 0.0#
                                    NumValidYs = 0
                                    ' Columns equal to -1.7E+308 are stored but left out of the
                                    ' mean; values 2, 4 and one such entry give ysum 6, NumValidYs
                                    ' 2 and YData 3.
                                    For M = 1 To _regressionSettings.NumYVars
                                        .Y(M, .N) = YTemp(YVars(M).VarNo)
                                        If YTemp(YVars(M).VarNo) <> -1.7E+308 Then
                                            ysum = ysum + .Y(M, .N)
                                            NumValidYs = NumValidYs + 1
                                        End If
                                    Next M
                                    ' If no column was valid the point is still counted in N, but
                                    ' YData is not set and SumY is not updated.
                                    If NumValidYs > 0 Then
                                        .YData(.N) = ysum / NumValidYs
                                        .SumY = .SumY + .YData(.N)
                                    End If
                            End Select
                            Select Case _regressionSettings.X_InputType
                                Case RegressionTypes.InputSource.Raw
                                    .XData(.N) = XTemp(XVars(1).VarNo)
                                    .SumX = .SumX + .XData(.N)
                                    ' SumXX collects squared X values, which the closed-form
                                    ' intercept error below divides by N.
                                    .SumXX = .SumXX + .XData(.N) ^ 2
                                Case RegressionTypes.InputSource.Summarized
                                    xsum = 0.0#
                                    NumValidXs = 0
                                    For K = 1 To _regressionSettings.NumXVars
                                        .X(K, .N) = XTemp(XVars(K).VarNo)
                                        If XTemp(XVars(K).VarNo) <> -1.7E+308 Then
                                            xsum = xsum + .X(K, .N)
                                            NumValidXs = NumValidXs + 1
                                        End If
                                    Next K
                                    If NumValidXs > 0 Then
                                        .XData(.N) = xsum / NumValidXs
                                        .SumX = .SumX + .XData(.N)
                                        .SumXX = .SumXX + .XData(.N) ^ 2
                                    End If
                            End Select

                            ' Weighted fitting needs strictly positive X and Y; the first failing
                            ' point ends the whole method with an error, leaving groups partly
                            ' filled.
                            If _regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Weighted Then
                                If .XData(.N) <= 0 Or .YData(.N) <= 0 Then
                                    _errorMessage = StringTable.ReadString(1029231)
                                    Return
                                End If
                            End If
                        End With
                    Else
                        _regressionSettings.MissingCount = _regressionSettings.MissingCount + 1
                    End If
                End If
            Next RowNum

            ' Because the counter runs before the filter test, this fires only when the row range
            ' itself is empty.
            If _regressionSettings.NumRowsProcessed = 0 Then
                _errorMessage = StringTable.ReadString(1029587)
                Return
            End If
            ' An empty single group is fatal, but with several levels an empty group is only
            ' flagged through BetaError in the loop below.
            If _regressionSettings.NumGroupingLevels <= 1 Then
                If _regressionSettings.Group(1).N = 0.0# Then
                    _errorMessage = StringTable.ReadString(1029719)
                    Return
                End If
            End If
            NoteText = StringTable.ReadString(1029877)
            StyleMapper.AppendLine(_parentPanel.RichTextBox_Notes, NoteText)
            For J = 1 To _regressionSettings.NumGroupingLevels
                If _regressionSettings.NumGroupingLevels > 1 Then
                    NoteText = StringTable.ReadString(1029936) & J
                    StyleMapper.AppendLine(_parentPanel.RichTextBox_Notes, NoteText)
                End If
                With _regressionSettings.Group(J)
                    ' Arrays are resized before any fit so the fitting routines work on the
                    ' group's final array shape.
                    .ResizeArrays(_regressionSettings.NumYVars, _regressionSettings.NumXVars)
                    If .N > 0.0# Then
                        ' Only the Ordinary and Weighted kinds trigger a fit here; for any other
                        ' kind no estimates are computed, yet the error-estimate steps below still
                        ' run.
                        If _regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Ordinary Then
                            DemingJackknife.ComputeGroupEstimates(J, _regressionSettings, 0)
                        ElseIf _regressionSettings.Reg_Type = RegressionTypes.RegressionKind.Weighted Then
                            DemingJackknife.RunIterativeFit(J, _regressionSettings, 0)
                        End If
                        ' Groups whose fit set BetaError get no standard errors or inference
                        ' statistics.
                        If .BetaError = True Then
                            Continue For
                        End If

                        If _regressionSettings.SE_Type = RegressionTypes.StandardErrorKind.Analytic Then
                            ' NoteText already holds the header or group label, so this note
                            ' repeats that text with the added suffix.
                            NoteText = NoteText & StringTable.ReadString(1029953)
                            StyleMapper.AppendLine(_parentPanel.RichTextBox_Notes, NoteText)
                            DemingJackknife.EstimateJackknifeErrors(J, _regressionSettings)
                        Else
                            ' Closed form: BetaSE(1) = |Beta(1)| times sqrt((1 - Corr^2) / Corr^2
                            ' / (N - 2)); with Beta(1) = 2, Corr = 0.8 and N = 12 this gives 2
                            ' times sqrt(0.05625), about 0.474, and a finite result needs Corr
                            ' nonzero and N above 2.
                            .BetaSE(1) = Math.Sqrt(Math.Pow(.Beta(1), 2) * ((1.0# - Math.Pow(.Corr, 2)) / Math.Pow(.Corr, 2) / (.N - 2.0#)))
                            ' The intercept error scales the slope error by sqrt(SumXX / N); with
                            ' the 0.474 above and SumXX / N = 25 it is about 2.37.
                            .BetaSE(0) = Math.Sqrt(Math.Pow(.BetaSE(1), 2) * (.SumXX / .N))
                        End If
                        ' Inference statistics run after either error path, so they always see
                        ' filled BetaSE values for a fitted group.
                        DemingJackknife.ComputeInferenceStats(J, _regressionSettings)
                    Else
                        ' Groups that received no points are marked as failed instead of being
                        ' fitted.
                        .BetaError = True
                    End If
                End With
            Next J

        End Sub

    End Class

End Namespace
