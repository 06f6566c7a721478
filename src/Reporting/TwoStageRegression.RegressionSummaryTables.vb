' Builds the report tables for a two-stage regression model held in _model: a per-row listing of
' observed values, fitted values and residuals, and a sums-of-squares summary with an F test.
' ValidateInput prepares the shared procedure data storage and copies any form error into
' _errorMessage. WriteRegressionTable reads each filtered row through _dataRow, and
' WriteSummaryTable works only from totals already stored on the model. Both write to _heOutput
' through AutoReportModule and reuse _rowBuffer as scratch space for one output row.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Friend NotInheritable Class TwoStageRegression

        Private Sub ValidateInput()

            ' Both label arrays have three slots, but only index 1 is filled, with a prefix string
            ' followed by the name of the first Y variable.
            Dim GroupVar(2) As String
            Dim GV(2) As String
            GroupVar(1) = StringTable.ReadString(1050160) & _model.YVars(1).VarName
            GV(1) = StringTable.ReadString(1050181) & _model.YVars(1).VarName
            Dim ItemNos(1) As Integer
            ItemNos(0) = 294
            ItemNos(1) = 295
            GlobalSettings.CurrentProcDataStorage.InitializeStorage(ItemNos, Nothing, 1, "", "", 296, 297, 298, 299, 300, 301, 302, 303, GroupVar, GV, Nothing, _panelObjects, "")


            'If there was an error
            If GlobalSettings.CurrentProcDataStorage.FormError <> "" Then _errorMessage = GlobalSettings.CurrentProcDataStorage.FormError

        End Sub

        Private Sub WriteRegressionTable()
            Dim I As Integer
            Dim RowCnt As Integer
            Dim RowNo As Integer
            Dim P As Integer = 0
            Dim Pred As Double
            Dim PredErr As Boolean
            Dim PredY As Double
            Dim Resid As Double
            Dim ResErr As Boolean
            Dim J As Integer
            Dim Tmp As Double
            ' The whole listing is skipped when the filtered count exceeds
            ' GlobalSettings.DefaultRowHeight.
            If _filteredCount > GlobalSettings.DefaultRowHeight Then Exit Sub
            _linesOnPage = 0
            AutoReportModule.WriteSectionList(50, 50, _pageLength, _sectionList)
            'Fill in the Prediction's table
            RowCnt = _regressorOffset + _model.Intercept + _model.NumXexVars + _model.NumVenVars
            For I = 1 To _model.NumRowsAfterFilter
                ' Cancellation is checked once every 1000 rows so that long listings stay
                ' responsive.
                If I Mod 1000 = 0 Then
                    ChartHelpers.PollForCancel()
                End If
                ' Title and column headers are written whenever _linesOnPage is zero, as it is
                ' after the reset above.
                If _linesOnPage = 0 Then
                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(720644), 0, _heOutput)
                    AutoReportModule.Invoke(StringTable.ReadString(200780), 0, StringTable.ReadString(830486), 0, StringTable.ReadString(567592), 0, _heOutput)
                    AutoReportModule.Invoke(StringTable.ReadString(525881), 0, _model.Collab(1), 0, _model.Collab(1), 0, StringTable.ReadString(58383), 0, _heOutput)
                End If
                RowNo = _model.RowsAfterFilter(I)
                P = 0
                ' P is reset before each call because LoadRowValues receives it along with the row
                ' number.
                ProcDataHelpers.LoadRowValues(RowNo, RowCnt, _model.VT, _dataRow, P)
                PredErr = False
                ' -1.7E+308 serves as the missing-value marker throughout, alongside DBNull.
                If _dataRow(_model.Vars(1).Var.VarNo) = -1.7E+308 Then PredErr = True
                If IsDBNull(_dataRow(_model.Vars(1).Var.VarNo)) Then PredErr = True
                Pred = -1.7E+308
                If Not PredErr Then Pred = CDbl(_dataRow(_model.Vars(1).Var.VarNo))
                ResErr = False
                ' Vars(1) holds the observed value and the regressors start at Vars(2). With 2
                ' exogenous, 1 endogenous and an intercept, J runs 2 to 5, so a missing value in
                ' any of Vars(2) to Vars(5) drops the row.
                For J = 2 To _model.NumXexVars + _model.NumVenVars + _model.Intercept + 1
                    If _dataRow(_model.Vars(J).Var.VarNo) = -1.7E+308 Then ResErr = True
                    If IsDBNull(_dataRow(_model.Vars(J).Var.VarNo)) Then ResErr = True
                Next J
                ' Rows with a missing regressor are left out entirely. Rows missing only the
                ' observed value are still listed, with Pred and Resid left at the marker.
                If Not ResErr Then
                    PredY = 0.0#
                    ' The fitted value is the sum of Beta(J) times Vars(J+1). The intercept case
                    ' sums one extra term, so with 3 regressors it uses Beta(1) to Beta(4).
                    If _model.Intercept = 0 Then
                        For J = 1 To _model.NumXexVars + _model.NumVenVars
                            PredY += _dataRow(_model.Vars(J + 1).Var.VarNo) * _model.Beta(J)
                        Next J
                    Else
                        For J = 1 To _model.NumXexVars + _model.NumVenVars + 1
                            Tmp = CDbl(_dataRow(_model.Vars(J + 1).Var.VarNo))
                            PredY = PredY + Tmp * _model.Beta(J)
                        Next J
                    End If

                    Resid = -1.7E+308
                    If Not PredErr Then Resid = Pred - PredY
                    _linesOnPage += 1
                    ' ReDim without Preserve clears the buffer, so no value from the previous row
                    ' carries over.
                    ReDim _rowBuffer(4)
                    _rowBuffer(1) = _model.RowsAfterFilter(I)
                    _rowBuffer(2) = ListSamples.FormatNumberValue(Pred, _numberFormats(9))
                    _rowBuffer(3) = ListSamples.FormatNumberValue(PredY, _numberFormats(9))
                    _rowBuffer(4) = ListSamples.FormatNumberValue(Resid, _numberFormats(9))
                    AutoReportModule.AppendValues(_rowBuffer(1), _outputPrecision, _rowBuffer(2), _outputPrecision, _rowBuffer(3), _outputPrecision, _rowBuffer(4), _outputPrecision, _heOutput, "", 0)

                End If
            Next I

            AutoReportModule.ApplyKeepTogetherLayout(_heOutput, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End Sub

        Private Sub WriteSummaryTable()
            Dim EMS As Double
            Dim P As Double
            Dim Prob As Double
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(661362), 0, _heOutput)
            AutoReportModule.WriteSectionList(152, 2, _pageLength, _sectionList)
            AutoReportModule.Invoke(StringTable.ReadString(934605), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(919962), 0, StringTable.ReadString(1402439), 0, _heOutput)
            AutoReportModule.Invoke(StringTable.ReadString(825464), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(825914), 0, StringTable.ReadString(825996), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, _heOutput)

            ' With an intercept, a mean row is written with 1 degree of freedom. SSMean fills both
            ' the sum of squares and mean square columns, because dividing by 1 leaves it
            ' unchanged.
            If _model.Intercept = 1 Then
                AutoReportModule.AppendValues(StringTable.ReadString(341265), 0, 1, 0, ListSamples.FormatNumberValue(_model.SSMean, _numberFormats(7)), 0, ListSamples.FormatNumberValue(_model.SSMean, _numberFormats(7)), 0, _heOutput, "", 0)

            End If
            ' Each row starts from a cleared buffer, so any cell skipped by the conditions below
            ' stays blank.
            ReDim _rowBuffer(7)
            _rowBuffer(1) = StringTable.ReadString(583595)
            _rowBuffer(2) = _model.DFM
            ' The mean square and F cells are filled only when the model's degrees of freedom and
            ' sum of squares are usable. F and its probability also need DFE > 0 and SSE > 0.
            If _model.DFM > 0 And _model.SSM >= 0.0# Then
                _rowBuffer(3) = ListSamples.FormatNumberValue(_model.SSM, _numberFormats(7))
                EMS = _model.SSM / _model.DFM
                _rowBuffer(4) = ListSamples.FormatNumberValue(EMS, _numberFormats(7))
                If _model.DFE > 0 And _model.DFM > 0 Then
                    P = -1.7E+308
                    If _model.SSM >= 0.0# And _model.SSE > 0.0# Then
                        ' F = (SSM/DFM)/(SSE/DFE). For example, SSM = 30, DFM = 3, SSE = 40 and
                        ' DFE = 20 give 10/2 = 5. Prob is the upper-tail area above that value.
                        P = _model.SSM / _model.DFM / (_model.SSE / _model.DFE)
                        Prob = 1.0# - DistributionFunctions.FDistributionCdf(P, _model.DFM, _model.DFE)
                        _rowBuffer(5) = ListSamples.FormatNumberValue(P, _numberFormats(5))
                        _rowBuffer(6) = ListSamples.FormatNumberValue(Prob, _numberFormats(6))
                    End If
                End If
            End If
            AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _rowBuffer(5), 0, _rowBuffer(6), 0, _heOutput, "", 0)
            ReDim _rowBuffer(7)
            _rowBuffer(1) = StringTable.ReadString(294830)
            _rowBuffer(2) = _model.DFE
            _rowBuffer(3) = ListSamples.FormatNumberValue(_model.SSE, _numberFormats(7))
            ' The error mean square is shown only when there are error degrees of freedom to
            ' divide by.
            If _model.DFE > 0 Then
                _rowBuffer(4) = ListSamples.FormatNumberValue(_model.MSE, _numberFormats(7))
            End If
            AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _rowBuffer(4), 0, _heOutput, "", 0)
            ReDim _rowBuffer(7)
            ' The label of the total row depends on whether the model has an intercept.
            If _model.Intercept = 1 Then
                _rowBuffer(1) = StringTable.ReadString(876557)
            Else
                _rowBuffer(1) = StringTable.ReadString(525888)
            End If
            _rowBuffer(2) = _model.DFT
            _rowBuffer(3) = ListSamples.FormatNumberValue(_model.SST, _numberFormats(7))
            AutoReportModule.AppendValues(_rowBuffer(1), 0, _rowBuffer(2), 0, _rowBuffer(3), 0, _heOutput, "", 0)
            ' Warnings from the first stage and from the Hausman check are added as footer text
            ' only when they have been set.
            If _firstStageWarning <> "" Then AutoReportModule.AddFooterText(_firstStageWarning, 0, _heOutput, 0)
            If _hausmanWarning <> "" Then AutoReportModule.AddFooterText(_hausmanWarning, 0, _heOutput, 0)
            AutoReportModule.ApplyKeepTogetherLayout(_heOutput, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End Sub

    End Class
End Namespace
