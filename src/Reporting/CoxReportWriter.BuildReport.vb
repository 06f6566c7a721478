' Builds a table of likelihood-ratio rows in the shared `_heResult` report. The section list comes
' first, then one heading block. After that it writes a row comparing `LowerBound` with
' `UpperBound`, one row per model term, and a closing row. A footer and a keep-together layout
' finish the report. Inputs come from class fields filled elsewhere (`_parameters`, `_coxModel`,
' `_formats`, `_rulers`), and each row is staged in `_rowValues`.
Namespace Reporting
Partial Friend NotInheritable Class CoxReportWriter

    Private Sub BuildReport()
        Dim numCol As Integer = 36, numRow As Integer = 36

        Call AutoReportModule.WriteSectionList(numRow, numCol, _sectionCount2, _sections)
        ' Resetting the counter means the heading block below prints only on the first pass,
        ' because the counter is incremented on every iteration.
        _printedCount = 0
        ' Indices 0 and `NumTerms + 1` are the two summary rows, so indices 1 to `NumTerms` read
        ' `Terms` with a 1-based index.
        For _termIndex = 0 To _parameters.ModelKind.NumTerms + 1
            If _printedCount = 0 Then
                AutoReportModule.ApplyRulerJustifications(_rulers(13), _heResult)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659415), 0, _heResult)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(990086), 0, "", 0, _heResult)
                AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(990103), 0, "", 0, _heResult)
                AutoReportModule.Invoke(StringTable.ReadString(979698), 0, "", 0, StringTable.ReadString(979736), 0, StringTable.ReadString(979461), 0, "", 0, _heResult)
                AutoReportModule.Invoke(StringTable.ReadString(878435), 0, StringTable.ReadString(818300), 0, StringTable.ReadString(868466), 0, StringTable.ReadString(990124), 0, StringTable.ReadString(828110), 0, _heResult)
            End If
            _printedCount += 1
            ' `ReDim` without `Preserve` clears all seven slots on each row, so slot 6 always
            ' stays empty and the closing row leaves slots 4 and 5 empty.
            ReDim _rowValues(6)
            Select Case _termIndex
                Case 0
                    _activeCount = _coxModel.NumActiveXs
                    _rowValues(1) = StringTable.ReadString(979808)
                    _rowValues(2) = _activeCount
                    _rowValues(3) = ListSamples.FormatNumberValue(-2 * _parameters.UpperBound, _formats(6))
                    ' For example, `LowerBound` -120.5 and `UpperBound` -130.5 give 2 * 10 = 20,
                    ' and slot 3 shows 261. `Abs` keeps the statistic non-negative whichever bound
                    ' is larger.
                    _likelihoodRatio = 2 * (Math.Abs(_parameters.LowerBound - _parameters.UpperBound))
                    ' This is the upper-tail chi-square probability with the active X count as
                    ' degrees of freedom; 20 with 3 degrees of freedom gives about 0.00017.
                    _poisRate = (1 - DistributionFunctions.ChiSquareCdf(_likelihoodRatio, _activeCount))
                    _rowValues(4) = ListSamples.FormatNumberValue(_likelihoodRatio, _formats(3))
                    _rowValues(5) = ListSamples.FormatNumberValue(_poisRate, _formats(5))
                ' The closing row reports only -2 times `LowerBound`, with no test statistic or
                ' probability.
                Case Is = (_parameters.ModelKind.NumTerms + 1)
                    _rowValues(1) = StringTable.ReadString(979827)
                    _activeCount = _coxModel.NumActiveXs
                    _rowValues(2) = _activeCount
                    _rowValues(3) = ListSamples.FormatNumberValue(-2 * _parameters.LowerBound, _formats(6))
                Case Else
                    _activeCount = _parameters.ModelKind.Terms(_termIndex).NumDF
                    _rowValues(1) = _parameters.ModelKind.Terms(_termIndex).NameCase
                    _rowValues(2) = _activeCount
                    _rowValues(3) = ListSamples.FormatNumberValue(-2 * _parameters.ModelKind.Terms(_termIndex).LogLike, _formats(6))
                    ' Each term is tested against `LowerBound`, using that term's own `NumDF` as
                    ' degrees of freedom.
                    _likelihoodRatio = 2 * (Math.Abs(_parameters.ModelKind.Terms(_termIndex).LogLike - _parameters.LowerBound))
                    _poisRate = (1 - DistributionFunctions.ChiSquareCdf(_likelihoodRatio, _activeCount))
                    _rowValues(4) = ListSamples.FormatNumberValue(_likelihoodRatio, _formats(3))
                    _rowValues(5) = ListSamples.FormatNumberValue(_poisRate, _formats(5))
            End Select
            ' A label longer than `Bandwidth` is written in a cell of its own. Its numbers then
            ' follow on a row whose label column is blank.
            If Len(_rowValues(1)) > _parameters.Bandwidth Then
                AutoReportModule.WriteCell(_rowValues(1), 0, _heResult, 2, False, False, "", StringTable.ReadString(50523), 0)
                AutoReportModule.AppendValues("", 0, _rowValues(2), 0, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _heResult, "", 0)
            Else
                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, _heResult, "", 0)
            End If
        Next _termIndex
        ' Slot 1 is reused after the loop to hold the footer text.
        _rowValues(1) = StringTable.ReadString(990137)
        Call AutoReportModule.AddFooterText(_rowValues(1), 0, _heResult, 0)
        ' The layout is applied last, once every row and the footer are already in `_heResult`.
        Call AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
