' Builds the notes and the tabular sections of a regression report, writing both to the shared
' _reportWriter and the notes rich-text box. BuildNotesAndModel writes one row per model term,
' with fit statistics recomputed as if that term were dropped. BuildTable fills the _matPrint
' layout with eigenvalues, their percentage shares, running totals and ratios to the first
' eigenvalue, then hands the grid to FillMatrixTable. The class fields _rowIndex, _rowValues2,
' _covariance and _lastRow are reused as working storage by these routines, so their contents only
' hold until the next routine runs.
Option Strict Off
Option Explicit On

Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport6

        Private Sub BuildNotesAndModel()
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(887587))
            ' Resetting the counter makes the header block below print once, on the first pass of
            ' the loop.
            TableRowCount = 0
            ' Residual degrees of freedom: N observations less NAX terms less the intercept.
            _model.df = _model.N - _model.NAX - 1
            ' The loop runs NAX + 1 times, starting at 0. Entry 0 of Indices leads to the
            ' whole-model row; the other entries point to individual terms.
            For _blockIndex = 0 To _model.NAX
                _rowIndex = _model.Indices(_blockIndex)
                If TableRowCount = 0 Then
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887587), 0, _reportWriter)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(990325), 0, _reportWriter)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, StringTable.ReadString(1042865), 0, StringTable.ReadString(1268811), 0, _reportWriter)
                    AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(1268838), 0, "", 0, "", 0, StringTable.ReadString(1268885), 0, StringTable.ReadString(1268910), 0, _reportWriter)
                    AutoReportModule.Invoke(StringTable.ReadString(1211891), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(864032), 0, StringTable.ReadString(887518), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1211952), 0, _reportWriter)
                End If
                TableRowCount += 1
                ' ReDim clears the array on every pass, so any column whose condition below fails
                ' is printed empty instead of keeping the previous row's value.
                ReDim _rowValues2(6)
                If _rowIndex = 0 Then
                    _rowValues2(2) = ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2))
                    _rowValues2(3) = ListSamples.FormatNumberValue(_model.MSE, _model.Fmt(6))
                    _rowValues2(1) = StringTable.ReadString(887566)
                Else
                    _rowValues2(1) = _model.Mdl.XLab(_rowIndex)
                    ' The term's numeric columns are filled only when SignOf returns 0 for its
                    ' LastSS; otherwise the row shows only its label.
                    If SpecialFunctions.SignOf(_model.Mat.LastSS(_rowIndex)) = 0 Then
                        ' R-square without this term. For example, SSModel 80, LastSS 20 and
                        ' SSTotal 100 give (80 - 20) / 100 = 0.60.
                        _rowValues2(2) = ListSamples.FormatNumberValue((_model.SSModel - _model.Mat.LastSS(_rowIndex)) / _model.SSTotal, _model.Fmt(2))
                        ' Residual sum of squares once the term is dropped, spread over one more
                        ' degree of freedom. With the numbers above and df 10, this is (100 - 80 +
                        ' 20) / 11 ≈ 3.64.
                        _rowValues2(3) = ListSamples.FormatNumberValue((_model.SSTotal - _model.SSModel + _model.Mat.LastSS(_rowIndex)) / (_model.df + 1.0#), _model.Fmt(6))
                        If _model.MSE > 0 Then
                            _rowValues2(4) = ListSamples.FormatNumberValue(_model.NAX - 1 + _model.Mat.TvBeta(_rowIndex) * _model.Mat.TvBeta(_rowIndex), _model.Fmt(12))
                        End If
                        _rowValues2(5) = ListSamples.FormatNumberValue(_model.Mat.TpBeta(_rowIndex), _model.Fmt(8))
                        ' The test skips 1 - 1/VIF when VarianceInflation is zero or negative. A
                        ' VIF of 4 gives 0.75.
                        If _model.Mat.VarianceInflation(_rowIndex) > 0.0# Then
                            _rowValues2(6) = ListSamples.FormatNumberValue(1 - 1.0# / _model.Mat.VarianceInflation(_rowIndex), _model.Fmt(8))
                        End If
                    End If
                End If
                AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues2, ZeroPad, _reportWriter)
            Next
            ' Applied once, after every row has been added, so the layout covers the whole block.
            AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
        End Sub

        Private Sub BuildTable()
            Dim L1 As Reporting2.RulerType
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1268931))
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _model.NAX1
            MatrixPrintHelpers.ResetPrintOptions(_matPrint)
            _matPrint.Page = _reportWriter.Ptt
            Dim j, k As Integer
            ' Mode 1 lists NAX eigenvalues from CorrEv. Any other mode lists NAX + 1 eigenvalues
            ' from CrossProductEigenvalues, one more row. The two branches pass the arguments to
            ' WriteSectionList in opposite order.
            If _reportMode = 1 Then
                _lastRow = _model.NAX
                _matPrint.SectionTitle = StringTable.ReadString(887636)
                j = 86
                k = 73
                AutoReportModule.WriteSectionList(j, k, _sectionCount, _sections)
            Else
                _matPrint.SectionTitle = _labels(160)
                k = 87
                j = 160
                AutoReportModule.WriteSectionList(k, j, _sectionCount, _sections)
                _lastRow = _model.NAX + 1
            End If
            _matPrint.NumRows = _lastRow
            _matPrint.Dbl = ZeroPad
            _matPrint.NumColumns = 4
            _matPrint.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            _matPrint.MaxColumns = 4
            _matPrint.ColFormat(1) = _model.Fmt(3)
            _matPrint.ColFormat(2) = _model.Fmt(7)
            _matPrint.ColFormat(3) = _model.Fmt(7)
            _matPrint.ColFormat(4) = _model.Fmt(7)
            _matPrint.NumHeaders = 2
            _matPrint.BoldHeaders = -1
            _matPrint.UnderlineHeaders = -1
            _matPrint.MatFormat = 1
            ' One ruler serves both the label column and the data columns, so the values line up
            ' under their headers.
            AutoReportModule.SetTabs(L1, 7, 0.5#, 1.75#, 2.75#, 3.75#, 4.75#, 5.5#, 6.5#, 0, 1, 1, 1, 1, 1, 1)
            _matPrint.LabelRuler = L1
            _matPrint.DataRuler = L1
            _matPrint.CornerText2 = StringTable.ReadString(834490)
            ReDim _tagNames(4)
            ReDim _footerLines(4)
            _tagNames(2) = StringTable.ReadString(847127)
            _tagNames(3) = StringTable.ReadString(828412)
            _tagNames(4) = StringTable.ReadString(877287)
            _footerLines(1) = StringTable.ReadString(830955)
            _footerLines(2) = StringTable.ReadString(830375)
            _footerLines(3) = StringTable.ReadString(830375)
            _footerLines(4) = StringTable.ReadString(132686)
            ReDim _captionLines(_lastRow)
            ReDim _covariance(_lastRow, 4)
            _eigenvalueTotal = 0.0#
            ' This first pass only sums the eigenvalues, because the percentages in the second
            ' pass need the full total.
            For _rowIndex = 1 To _lastRow
                If _reportMode = 1 Then
                    _eigenvalueTotal += _model.Mat.CorrEv(_rowIndex)
                Else
                    _eigenvalueTotal += _model.Mat.CrossProductEigenvalues(_rowIndex)
                End If
            Next
            _cumulativePercent = 0.0#
            _maxRatio = 1.0#
            ' Columns are: eigenvalue, percent of total, cumulative percent, and first eigenvalue
            ' divided by this one. Eigenvalues 3, 1 and 0.5 give a total of 4.5, percents of
            ' 66.67, 22.22 and 11.11, cumulative values of 66.67, 88.89 and 100, and ratios of 1,
            ' 3 and 6.
            For _rowIndex = 1 To _lastRow
                _captionLines(_rowIndex) = Format(_rowIndex, "")
                If _reportMode = 1 Then
                    _covariance(_rowIndex, 1) = _model.Mat.CorrEv(_rowIndex)
                Else
                    _covariance(_rowIndex, 1) = _model.Mat.CrossProductEigenvalues(_rowIndex)
                End If
                ' When the total is not positive, columns 2 and 3 keep the zero left by ReDim.
                If _eigenvalueTotal > 0.0# Then
                    _covariance(_rowIndex, 2) = _covariance(_rowIndex, 1) / _eigenvalueTotal * 100.0#
                    _cumulativePercent += _covariance(_rowIndex, 2)
                    _covariance(_rowIndex, 3) = _cumulativePercent
                End If
                If _covariance(_rowIndex, 1) > 0.0# Then
                    ' Row 1 is filled first, so _covariance(1, 1) is already set by the time it is
                    ' used as the numerator.
                    _covariance(_rowIndex, 4) = _covariance(1, 1) / _covariance(_rowIndex, 1)
                Else
                    ' A zero or negative eigenvalue gets the fixed ratio 9999.9999, which also
                    ' pushes _maxRatio past the 1000 threshold below.
                    _covariance(_rowIndex, 4) = 9999.9999
                End If
                If _covariance(_rowIndex, 4) > _maxRatio Then
                    _maxRatio = _covariance(_rowIndex, 4)
                End If
            Next
            ' The bottom caption is picked from the largest ratio: 1000 or more, 100 or more, or
            ' anything less. _maxRatio starts at 1.
            If _maxRatio >= 1000.0# Then
                _matPrint.BottomInfo1_1 = StringTable.ReadString(877663)
            ElseIf _maxRatio >= 100.0# Then
                _matPrint.BottomInfo1_1 = StringTable.ReadString(877507)
            Else
                _matPrint.BottomInfo1_1 = StringTable.ReadString(877361)
            End If
            AutoReportModule.FillMatrixTable(0, _matPrint, _covariance, _captionLines, _tagNames, _footerLines, _reportWriter, MatrixPrintHelpers.Defaults.Center)
        End Sub

        Private Sub WriteTitlePage(ByVal st As String)
            Dim L1 As Reporting2.RulerType
            ' The seven tab stops go into L1 first, and the report title is written before
            ' ApplyRulerJustifications applies them to the writer.
            AutoReportModule.SetTabs(L1, 7, 0.5#, 3.1#, 3.2#, 5.35#, 6.7#, 6.75#, 7.0#, 0, 1, 0, 0, 1, 1, 1)
            AutoReportModule.SetReportTitleOnly(st, 0, _reportWriter)
            AutoReportModule.ApplyRulerJustifications(L1, _reportWriter)
            ' Writes the two heading lines under the title using the ruler just applied.
            AutoReportModule.Invoke(StringTable.ReadString(954292), 0, "", 0, "", 0, StringTable.ReadString(954345), 0, _reportWriter)
            AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(244252), 0, StringTable.ReadString(954416), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportWriter)
        End Sub

    End Class
End Namespace
