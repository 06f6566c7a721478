' Writes a nonlinear fit's report through AutoReportModule, with every routine adding to the
' shared report state _heState and reading fit results from _fitState.FPT. WriteReport adds the
' parameter table with estimates, their _stepGradient values and confidence bounds, then label
' lines and a bottom block with R-squared and the iteration count. When observations outnumber
' parameters, WriteReport also adds a sum-of-squares table. WriteObservations adds one row per
' observation, calling ProcessObservation before each row. WriteParameterNames adds headings and
' WriteParameterEstimates adds a row of at most four parameter values, and both run only when
' _verboseMode is 1.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace Reporting
Partial Friend NotInheritable Class NonlinearFitter

    Private Sub WriteObservations()

        Dim tablen As Integer
        Dim elst As Integer

        ' When the observed table is switched off, nothing is written, not even the section list.
        If _showObservedTable = 0 Then Return

        tablen = 144
        elst = 15

        AutoReportModule.WriteSectionList(tablen, elst, _sectionCount, _sectionList)

        _dimensionCount = 0

        ' The loop counter is the field _dataRowCount, so ProcessObservation and the AppendValues
        ' call both see the current row number through shared state.
        For _dataRowCount = 1 To _fitState.FPT.NumObs

            ' _headerWritten is never reset here, so the title and headings appear once, before the
            ' first row, even across later calls.
            If _headerWritten = 0 Then
                _headerWritten = 1
                AutoReportModule.SetReportTitleOnly(_reportLabels(15), 0, _heState)
                ' The confidence level shown in the headings is 100*(1-Alpha), so an Alpha of 0.05
                ' gives 95 before the format string from the table is applied.
                _statusText = Format(100 * (1 - _fitState.FPT.Alpha), StringTable.ReadString(921559)) & StringTable.ReadString(29421)
                AutoReportModule.Invoke((_reportLabels(27)), 0, (""), 0, (""), 0, (_reportLabels(26)), 0, (_reportLabels(29) + StringTable.ReadString(50523) & _statusText), 0, (_reportLabels(35) + StringTable.ReadString(50523) + _statusText), 0, _heState)
                AutoReportModule.Invoke((_reportLabels(28)), 0, (_fitState.FPT.LabX), 0, (_fitState.FPT.LabY), 0, (_reportLabels(34)), 0, (_reportLabels(34)), 0, (_reportLabels(34)), 0, (_reportLabels(33)), 0, _heState)

            End If

            ' ProcessObservation runs before the row is appended, so any fields it sets for this
            ' _dataRowCount are what the row shows.
            ProcessObservation()

            AutoReportModule.AppendValues((_dataRowCount), 0, _basisVector(_dataRowCount), _precisionMode, _parameterVector(_dataRowCount), _precisionMode, _finalValue, _precisionMode, _minimumRadius, _precisionMode, _critValue, _precisionMode, _penaltyValue, _precisionMode, _heState, "", 0)

        Next _dataRowCount
        ' Closes the observations block once all NumObs rows are appended. This call passes False
        ' as its third argument, where the blocks in WriteReport pass True.
        AutoReportModule.ApplyKeepTogetherLayout(_heState, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    Private Sub WriteParameterNames()

        If _verboseMode <> 1 Then Return
        AutoReportModule.SetReportTitleOnly(_reportLabels(13), 0, _heState)
        ' Index 0 is unused. Slots above NumParms are never assigned, and no column exists for a
        ' fifth or later parameter.
        Dim tprusr(4) As String

        For _termIndex = 1 To 4
            If _termIndex <= _fitState.FPT.NumParms Then
                tprusr(_termIndex) = _labelLines(_termIndex)
            End If
        Next _termIndex

        AutoReportModule.Invoke(StringTable.ReadString(834550), 0, (_reportLabels(30)), 0, (""), 0, _heState)
        AutoReportModule.Invoke(StringTable.ReadString(132686), 0, (_reportLabels(32)), 0, (_reportLabels(32)), 0, (tprusr(1)), 0, (tprusr(2)), 0, (tprusr(3)), 0, (tprusr(4)), 0, _heState)

    End Sub

    Private Sub WriteParameterEstimates()

        If _verboseMode <> 1 Then Return
        ' The row has room for four estimates only. Later parameters are dropped, and slots past
        ' NumParms keep the Double default of 0.
        Dim _xtprnt(4) As Double

        For _innerIndex = 1 To _fitState.FPT.NumParms
            If _innerIndex <= 4 Then
                _xtprnt(_innerIndex) = _fitState.FPT.Beta(_innerIndex)
            End If
        Next _innerIndex

        ' Each row carries the iteration count, the current sum of squares and _trustRadius ahead
        ' of the parameter values.
        AutoReportModule.AppendValues((_iterationCount), _precisionMode, _fitState.FPT.SumSquares, _precisionMode, _trustRadius, _precisionMode, _xtprnt(1), _precisionMode, _xtprnt(2), _precisionMode, _xtprnt(3), _precisionMode, _xtprnt(4), _precisionMode, _heState, "", 0)

    End Sub

    Private Sub WriteReport()

        Dim tablen As Integer
        Dim elst As Integer

        AutoReportModule.SetReportTitleOnly(_reportLabels(4), 0, _heState)
        tablen = 144
        elst = 4
        AutoReportModule.WriteSectionList(tablen, elst, _sectionCount, _sectionList)

        ' Slot 0 of _labelLines holds the trimmed name of the selected column. The parameter rows
        ' below read slots 1 to NumParms.
        _labelLines(0) = GlobalSettings.ColumnNames(_selectedIndex)
        _labelLines(0) = Trim(_labelLines(0))

        'Enter column headings
        AutoReportModule.Invoke((_reportLabels(8)), 0, (_reportLabels(8)), 0, (_reportLabels(10)), 0, (_reportLabels(29)), 0, (_reportLabels(35)), 0, _heState)

        AutoReportModule.Invoke(_reportLabels(12), 0, _reportLabels(9), 0, (_reportLabels(11)), 0, (Format(100 * (1 - _fitState.FPT.Alpha), "") & StringTable.ReadString(938636)), 0, (Format(100 * (1 - _fitState.FPT.Alpha), "") + StringTable.ReadString(938636)), 0, _heState)

        ' Residual degrees of freedom are observations minus parameters. When this is zero or
        ' negative, no quantile is computed and no bounds are filled.
        _residualDof = _fitState.FPT.NumNmObs - _fitState.FPT.NumParms
        If _residualDof > 0 Then
            ' The half-width factor is the absolute quantile at Alpha/2 for _residualDof, so the
            ' lower-tail sign does not matter.
            _confidenceHalfWidth = Abs(DistributionFunctions.ComputeQuantile(_fitState.FPT.Alpha / 2, _residualDof))
        Else
            _confidenceHalfWidth = 0.0#
        End If
        For _innerIndex = 1 To _fitState.FPT.NumParms
            ' ReDim without Preserve clears the buffer on every parameter, so no bounds carry over
            ' from the previous row when the degrees of freedom are not positive.
            ReDim _objectBuffer(2)
            If _residualDof > 0.0# Then
                ' Each bound is the estimate plus or minus the factor times _stepGradient. For
                ' example, a Beta of 2, a factor of 2 and a _stepGradient of 0.5 give 1 and 3.
                _objectBuffer(1) = _fitState.FPT.Beta(_innerIndex) - _confidenceHalfWidth * _stepGradient(_innerIndex)
                _objectBuffer(2) = _fitState.FPT.Beta(_innerIndex) + _confidenceHalfWidth * _stepGradient(_innerIndex)
            End If
            AutoReportModule.AppendValues(_labelLines(_innerIndex), 0, _fitState.FPT.Beta(_innerIndex), _precisionMode, _stepGradient(_innerIndex), _precisionMode, _objectBuffer(1), _precisionMode, _objectBuffer(2), _precisionMode, _heState, "", 0)
        Next _innerIndex
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(838095), 0, (_fitState.FPT.LabTranY), 0, _heState, 3)
        AutoReportModule.AppendFormattedNumber(StringTable.ReadString(856006), 0, (_fitState.FPT.LabTranX), 0, _heState, 3)
        AutoReportModule.AppendFormattedNumber((_reportLabels(6)), 0, (_fitState.FPT.LabTranY & StringTable.ReadString(566560) & _fitState.FPT.Model), 0, _heState, 3)

        ' With a total of 100, a CtotalSS of 40 and an SSError of 10, _regressionSumSquares is 60
        ' and _residualSumSquares is 30. That is CtotalSS minus SSError, so _rSquared is 0.75.
        _regressionSumSquares = _totalSumSquares - _fitState.FPT.CtotalSS
        _residualSumSquares = _totalSumSquares - _fitState.FPT.SSError - _regressionSumSquares
        _rSquared = _residualSumSquares / _fitState.FPT.CtotalSS
        ' A negative ratio, which occurs when SSError exceeds CtotalSS, is clamped to zero before
        ' it is printed.
        If _rSquared < 0.0# Then _rSquared = 0.0#

        AutoReportModule.AddBottomInfo1Parts((StringTable.ReadString(955025)), 0, _heState, 0)
        AutoReportModule.AddBottomInfo1Parts((StringTable.ReadString(295317)), 0, _heState, 0)
        AutoReportModule.AddBottomInfo1Parts((_reportLabels(37)), 0, ListSamples.FormatNumberValue(_rSquared, StringTable.ReadString(917582)), _precisionMode, _heState, 0)
        AutoReportModule.AddBottomInfo1Parts((_reportLabels(7)), 0, CStr(_iterationCount), 0, _heState, 0)
        AutoReportModule.AddBottomInfo1Parts((StringTable.ReadString(295317)), 0, _heState, 0)
        AutoReportModule.AddBottomInfo2Parts((StringTable.ReadString(956354)), 0, _heState, 0)
        AutoReportModule.AddBottomInfo2Parts((StringTable.ReadString(295317)), 0, _heState, 0)
        AutoReportModule.AddBottomInfo2Parts((_equationText), 0, _heState, 0)
        AutoReportModule.AddBottomInfo2Parts((StringTable.ReadString(295317)), 0, _heState, 0)
        ' Closes the parameter block and its bottom information before the optional sum-of-squares
        ' table starts.
        AutoReportModule.ApplyKeepTogetherLayout(_heState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        ' The table is written only with positive residual degrees of freedom, the same condition
        ' that gates the confidence bounds.
        If _fitState.FPT.NumNmObs - _fitState.FPT.NumParms > 0 Then
            AutoReportModule.SetReportTitleOnly(_reportLabels(36), 0, _heState)
            AutoReportModule.Invoke((""), 0, (""), 0, (_reportLabels(38)), 0, (_reportLabels(39)), 0, _heState)
            AutoReportModule.Invoke((_reportLabels(41)), 0, StringTable.ReadString(818300), 0, (_reportLabels(40)), 0, (_reportLabels(42)), 0, _heState)
            ' The first row has one degree of freedom, so its mean square equals its sum of
            ' squares.
            AutoReportModule.AppendValues(_reportLabels(39), 0, 1, _precisionMode, _regressionSumSquares, _precisionMode, _regressionSumSquares, _precisionMode, _heState, "", 0)
            AutoReportModule.AppendValues(_reportLabels(43), 0, _fitState.FPT.NumParms, _precisionMode, _totalSumSquares - _fitState.FPT.SSError, _precisionMode, (_totalSumSquares - _fitState.FPT.SSError) / _fitState.FPT.NumParms, _precisionMode, _heState, "", 0)
            ' The row with NumParms-1 degrees of freedom is skipped for a one-parameter model,
            ' which also avoids dividing by zero.
            If _fitState.FPT.NumParms - 1 > 0 Then
                AutoReportModule.AppendValues(_reportLabels(46), 0, _fitState.FPT.NumParms - 1, _precisionMode, _residualSumSquares, _precisionMode, _residualSumSquares / (_fitState.FPT.NumParms - 1), _precisionMode, _heState, "", 0)
            End If
            If _fitState.FPT.NumNmObs - _fitState.FPT.NumParms > 0 Then
                AutoReportModule.AppendValues(_reportLabels(45), 0, _fitState.FPT.NumNmObs - _fitState.FPT.NumParms, _precisionMode, _fitState.FPT.SSError, _precisionMode, _fitState.FPT.SSError / (_fitState.FPT.NumNmObs - _fitState.FPT.NumParms), _precisionMode, _heState, "", 0)
            End If
            ' The corrected total uses NumNmObs-1 degrees of freedom, and the uncorrected total on
            ' the next line uses NumNmObs.
            AutoReportModule.AppendValues(_reportLabels(47), 0, _fitState.FPT.NumNmObs - 1, _precisionMode, _fitState.FPT.CtotalSS, _precisionMode, _heState, "", 0)
            AutoReportModule.AppendValues(_reportLabels(44), 0, _fitState.FPT.NumNmObs, _precisionMode, _totalSumSquares, _precisionMode, _heState, "", 0)
            AutoReportModule.ApplyKeepTogetherLayout(_heState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If

    End Sub

End Class
End Namespace
