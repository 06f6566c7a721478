' Builds three sections of a regression report: a per-term model summary table, an eigenvalue
' table with percentage and ratio columns, and a title header. Each method sends its lines through
' AutoReportModule into the shared _header, so the order in which the caller runs them sets the
' order of the sections. WriteModelSummary and BuildCorrelationTable both read the fitted figures
' from _results. They reuse class-level fields such as _currentIndex and _rowValues as working
' storage, so each call overwrites what the previous one left there.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

#Region "Methods"


    ''' <summary>
    ''' Writes NAX + 1 rows, one for each entry of _results.Indices from position 0 through NAX, and
    ''' finishes with a keep-together layout over the whole block.
    ''' </summary>
    Private Sub WriteModelSummary()

        Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, "J887587")
        HeaderCount = 0

        ' Residual degrees of freedom, for example N 25 and NAX 3 give 21; the per-term MSE below
        ' divides by df + 1.
        _results.df = _results.N - _results.NAX - 1

        For _rowIndex = 0 To _results.NAX
            _currentIndex = _results.Indices(_rowIndex)

            ' HeaderCount is reset above, so the title and the four heading lines are written
            ' once, before the first row only.
            If (HeaderCount = 0) Then

                Call AutoReportModule.SetReportTitleOnly("J887587", 0, _header)
                Call AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, "J990325", 0, _header)
                Call AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "J1042865", 0, "J1268811", 0, _header)

                Call AutoReportModule.Invoke("J856006", 0, "J1268838", 0, "", 0, "", 0, "J1268885", 0, "J1268910", 0, _header)
                Call AutoReportModule.Invoke("J1211891", 0, "J656345", 0, "J864032", 0, "J887518", 0, "J828110", 0, "J1211952", 0, _header)

            End If
            HeaderCount = HeaderCount + 1

            ' The fresh array empties every cell on each row, so a column that a branch skips
            ' prints blank rather than the previous row's value.
            ReDim _rowValues(6)

            ' Index 0 is the whole-model row, which gets only R-square and MSE under a fixed
            ' label.
            If (_currentIndex = 0) Then

                _rowValues(2) = ListSamples.FormatNumberValue(_results.RSquare, _results.Fmt(2))
                _rowValues(3) = ListSamples.FormatNumberValue(_results.MSE, _results.Fmt(6))
                _rowValues(1) = "J887566"

            Else

                _rowValues(1) = _results.Mdl.XLab(_currentIndex)
                ' The numeric columns are filled only when SignOf returns 0; otherwise the row
                ' carries just the term label.
                If (SpecialFunctions.SignOf(_results.Mat.LastSS(_currentIndex)) = 0) Then

                    ' By these formulas, SSTotal 100, SSModel 80, LastSS 10 and df 20 give (80 -
                    ' 10) / 100 = 0.7 here and (100 - 80 + 10) / 21 ≈ 1.4286 on the next line.
                    _rowValues(2) = ListSamples.FormatNumberValue((_results.SSModel - _results.Mat.LastSS(_currentIndex)) / _results.SSTotal, _results.Fmt(2))
                    _rowValues(3) = ListSamples.FormatNumberValue((_results.SSTotal - _results.SSModel + _results.Mat.LastSS(_currentIndex)) / (_results.df + 1.0#), _results.Fmt(6))

                    If (_results.MSE > 0.0#) Then
                        _rowValues(4) = ListSamples.FormatNumberValue(_results.NAX - 1 + _results.Mat.TvBeta(_currentIndex) * _results.Mat.TvBeta(_currentIndex), _results.Fmt(12))
                    End If
                    _rowValues(5) = ListSamples.FormatNumberValue(_results.Mat.TpBeta(_currentIndex), _results.Fmt(8))

                    ' The guard avoids dividing by zero; for example, a VIF of 4 gives 1 - 1/4 =
                    ' 0.75.
                    If (_results.Mat.VarianceInflation(_currentIndex) > 0.0#) Then
                        _rowValues(6) = ListSamples.FormatNumberValue(1.0# - 1.0# / _results.Mat.VarianceInflation(_currentIndex), _results.Fmt(8))
                    End If
                End If
            End If

            Call AutoReportModule.AddModelRow(6, _results.SkipChars, _rowValues, _sampleCount, _header)
        Next

        Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

    ''' <summary>
    ''' Fills a four-column matrix per eigenvalue with the value, its percent of the total, the
    ''' running percent and the ratio of the first eigenvalue to it, then picks a bottom note from
    ''' the largest ratio.
    ''' </summary>
    Private Sub BuildCorrelationTable()
        Dim Rlr As Reporting2.RulerType

        Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, "J1268931")
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _results.NAX1

        MatrixPrintHelpers.ResetPrintOptions(_matPrinter)

        _matPrinter.Page = _header.Ptt
        ' Mode 1 uses NAX values from CorrEv; any other mode uses NAX + 1 values from
        ' CrossProductEigenvalues, with a different title and section list.
        If (_analysisMode = 1) Then

            _matrixSize = _results.NAX
            _matPrinter.SectionTitle = "J887636"

            Call AutoReportModule.WriteSectionList(86, 73, _sectionCount, _sectionLists)
        Else

            _matPrinter.SectionTitle = _sectionTitles(160)
            Call AutoReportModule.WriteSectionList(87, 160, _sectionCount, _sectionLists)
            _matrixSize = _results.NAX + 1
        End If

        _matPrinter.NumRows = _matrixSize
        _matPrinter.Dbl = _sampleCount
        _matPrinter.NumColumns = 4

        _matPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        _matPrinter.MaxColumns = 4
        _matPrinter.ColFormat(1) = _results.Fmt(3)
        _matPrinter.ColFormat(2) = _results.Fmt(7)
        _matPrinter.ColFormat(3) = _results.Fmt(7)
        _matPrinter.ColFormat(4) = _results.Fmt(7)

        _matPrinter.NumHeaders = 2
        _matPrinter.BoldHeaders = -1
        _matPrinter.UnderlineHeaders = -1
        _matPrinter.MatFormat = 1
        Call AutoReportModule.SetTabs(Rlr, 7&, 0.5, 1.75, 2.75, 3.75, 4.75, 5.5, 6.5, 0, 1, 1, 1, 1, 1, 1)
        _matPrinter.LabelRuler = Rlr
        _matPrinter.DataRuler = Rlr
        _matPrinter.CornerText2 = "J834490"
        ' These arrays are used from index 1 upward, and _headerLabels(1) stays empty.
        ReDim _headerLabels(4)
        ReDim _columnLabels(4)
        _headerLabels(2) = "J847127"
        _headerLabels(3) = "J828412"
        _headerLabels(4) = "J877287"
        _columnLabels(1) = "J830955"
        _columnLabels(2) = "J830375"
        _columnLabels(3) = "J830375"
        _columnLabels(4) = "J132686"
        ReDim _captions(_matrixSize)
        ReDim _jacobian(_matrixSize, 4)
        _midpoint = 0.0#

        ' _midpoint accumulates the sum of the eigenvalues, which the percentages below divide by.
        For _currentIndex = 1 To _matrixSize
            If (_analysisMode = 1) Then
                _midpoint = _midpoint + _results.Mat.CorrEv(_currentIndex)
            Else
                _midpoint = _midpoint + _results.Mat.CrossProductEigenvalues(_currentIndex)
            End If
        Next

        _cumulativePercent = 0.0#
        _maxRatio = 1.0#

        ' For eigenvalues 3, 1 and 0, the sum is 4, the percents are 75, 25 and 0, the running
        ' percents are 75, 100 and 100, and the ratios are 1, 3 and 9999.9999.
        For _currentIndex = 1 To _matrixSize
            _captions(_currentIndex) = Format$(_currentIndex, "")

            If (_analysisMode = 1) Then
                _jacobian(_currentIndex, 1) = _results.Mat.CorrEv(_currentIndex)
            Else
                _jacobian(_currentIndex, 1) = _results.Mat.CrossProductEigenvalues(_currentIndex)
            End If

            ' If the sum is not positive, columns 2 and 3 keep the zeros from ReDim.
            If (_midpoint > 0.0#) Then

                _jacobian(_currentIndex, 2) = _jacobian(_currentIndex, 1) / _midpoint * 100.0#

                _cumulativePercent = _cumulativePercent + _jacobian(_currentIndex, 2)

                _jacobian(_currentIndex, 3) = _cumulativePercent
            End If
            If (_jacobian(_currentIndex, 1) > 0.0#) Then

                ' _jacobian(1, 1) is already set in the first pass before any ratio reads it, so
                ' row 1 gets a ratio of 1.
                _jacobian(_currentIndex, 4) = _jacobian(1, 1) / _jacobian(_currentIndex, 1)
            Else
                ' A non-positive eigenvalue gets this sentinel, which also pushes _maxRatio into
                ' the top band below.
                _jacobian(_currentIndex, 4) = 9999.9999
            End If

            If (_jacobian(_currentIndex, 4) > _maxRatio) Then _maxRatio = _jacobian(_currentIndex, 4)

        Next

        ' _maxRatio starts at 1, so the bands are 1000 and above, 100 up to 1000, and below 100.
        If (_maxRatio >= 1000.0#) Then
            _matPrinter.BottomInfo1_1 = "J877663"
        ElseIf (_maxRatio >= 100.0#) Then
            _matPrinter.BottomInfo1_1 = "J877507"
        Else
            _matPrinter.BottomInfo1_1 = "J877361"
        End If

        Call AutoReportModule.FillMatrixTable(0, _matPrinter, _jacobian, _captions, _headerLabels, _columnLabels, _header,
        MatrixPrintHelpers.Defaults.Center)
    End Sub

    ''' <summary>
    ''' Sets a seven-stop ruler, writes the given title with those justifications, then two header
    ''' lines.
    ''' </summary>
    Private Sub WriteTitlePage(ByVal title As String)


        Dim ARlr As Reporting2.RulerType

        Call AutoReportModule.SetTabs(ARlr, 7&, 0.5, 3.1, 3.2, 5.35, 6.7, 6.75, 7.0, 0, 1, 0, 0, 1, 1, 1)
        Call AutoReportModule.SetReportTitleOnly(title, 0, _header)
        Call AutoReportModule.ApplyRulerJustifications(ARlr, _header)

        Call AutoReportModule.Invoke("J954292", 0, "", 0, "", 0, "J954345", 0, _header)
        Call AutoReportModule.Invoke("J822346", 0, "J837840", 0, "J244252", 0, "J954416", 0, "J85551", 0, "J85614", 0, _header)

    End Sub
#End Region

End Class
End Namespace
