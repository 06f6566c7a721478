' Builds a regression report: one method writes a results table with a row per model term, and
' another draws histograms for a chosen section. WriteReportBody walks the terms in the order
' given by _results.Indices, computes two F statistics and their p-values per term, formats seven
' cells, adds the row, and lays out the block at the end. WriteSection draws nothing unless
' _results.BT.Active is nonzero, and its section number picks the histograms. Both methods use the
' shared fields _rowIndex and _currentIndex as loop state, so calling one overwrites the other's
' values.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

    Private Sub WriteReportBody()
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(887979))
        ' HeaderCount is only checked against zero, so the title and the two header lines go out
        ' once, before the first row. If NAX is below 1, no header, row or footer is written, but
        ' the layout call after the loop still runs.
        HeaderCount = 0
        For _rowIndex = 1 To _results.NAX
            _currentIndex = _results.Indices(_rowIndex)
            ' A new eight-slot array is made for each row; slots 1 to 7 hold the cells and slot 0
            ' is not used.
            ReDim _rowValues(7)
            If HeaderCount = 0 Then
                Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887979), 0, _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(1266441), 0, "", 0, "", 0,
                    StringTable.ReadString(1266474), 0, "", 0, "", 0, _header)
                Call AutoReportModule.Invoke(StringTable.ReadString(980269), 0, StringTable.ReadString(656345), 0,
                    StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(656345), 0,
                    StringTable.ReadString(825413), 0, StringTable.ReadString(828110), 0, _header)
            End If
            HeaderCount = HeaderCount + 1
            _rowValues(1) = _results.Mdl.XLab(_currentIndex)
            ' The term's position k in the table is the first degree of freedom. The second is N +
            ' NoInt - k - 1. For example, N = 23, NoInt = 0 and k = 2 give 20.
            _rowFactor = _rowIndex
            _angle = _results.N + _results.Mdl.NoInt - _rowIndex - 1
            _remainingRows = _results.NAX - _rowIndex
            _freeDf = _results.DFe
            ' These four stay at -1.7E+308 when a guard below fails, and that value is what gets
            ' formatted into the row.
            _ambientTemp = -1.7E+308
            _baseLoad = -1.7E+308
            _peakLoad = -1.7E+308
            _rSquareRatioB = -1.7E+308
            ' The guards keep every divisor and degree of freedom positive. For example, SquaredR2
            ' = 0.5, k = 2 and a second degree of freedom of 20 give (0.5/2)/(0.5/20) = 10.
            If _rowFactor > 0 AndAlso _angle > 0 AndAlso (1 - _results.Mat.SquaredR2(_currentIndex)) > 0 Then
                _ambientTemp = (_results.Mat.SquaredR2(_currentIndex) / _rowFactor) / ((1 - _results.Mat.SquaredR2(_currentIndex)) / _angle)
                ' The p-value is the upper tail, 1 minus the F cumulative probability at the
                ' statistic.
                _baseLoad = 1 - DistributionFunctions.FDistributionCdf(_ambientTemp, _rowFactor, _angle)
            End If
            ' The second test compares the full-model RSquare with this term's value over the
            ' remaining NAX - k terms and DFe error degrees of freedom. For the last row, NAX - k
            ' is 0, so it keeps the -1.7E+308 values.
            If _remainingRows > 0 AndAlso _freeDf > 0 AndAlso (1 - _results.RSquare) > 0 Then
                _peakLoad = ((_results.RSquare - _results.Mat.SquaredR2(_currentIndex)) / _remainingRows) / ((1 - _results.RSquare) / _freeDf)
                _rSquareRatioB = 1 - DistributionFunctions.FDistributionCdf(_peakLoad, _remainingRows, _freeDf)
            End If
            _rowValues(2) = CStr(ListSamples.FormatNumberValue(_results.Mat.SquaredR2(_currentIndex), _results.Fmt(2)))
            _rowValues(3) = CStr(ListSamples.FormatNumberValue(_ambientTemp, _results.Fmt(12)))
            _rowValues(4) = CStr(ListSamples.FormatNumberValue(_baseLoad, _results.Fmt(8)))
            ' Column 5 is the gap between the model RSquare and this term's value, the same
            ' numerator used in _peakLoad.
            _rowValues(5) = CStr(ListSamples.FormatNumberValue((_results.RSquare - _results.Mat.SquaredR2(_currentIndex)), _results.Fmt(2)))
            _rowValues(6) = CStr(ListSamples.FormatNumberValue(_peakLoad, _results.Fmt(12)))
            _rowValues(7) = CStr(ListSamples.FormatNumberValue(_rSquareRatioB, _results.Fmt(8)))
            AutoReportModule.AddModelRow(7, _results.SkipChars, _rowValues, _sampleCount, _header)
            ' The footer lines are added only after the last row.
            If _rowIndex = _results.NAX Then
                Call AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _header, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(888045), 0, _header, 0)
                Call AutoReportModule.AddFooterText(StringTable.ReadString(888211), 0, _header, 0)
            End If
        Next _rowIndex
        Call AutoReportModule.ApplyKeepTogetherLayout(_header, MatrixPrintHelpers.Defaults.Center, True, "", "",
            AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double,
            1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Sub WriteSection(section As Integer)
        ' _endRow is reset before any histogram, and the same variable is passed to every
        ' ShowHistogram call in the chosen section.
        _endRow = 0

        If _results.BT.Active = 0 Then Exit Sub

        ' Section numbers other than 0, 1 and 2 draw nothing.
        Select Case section
            Case 0
                ' Residuals versus Basis Terms
                If _results.Mdl.NoInt = 0 Then
                    PlotRenderer2.ShowHistogram("", _
                        _panelObjects(270).V(0), _
                        _panelObjects(271).V(0), _
                        _panelObjects(270).PlotSubType, _
                        _endRow, _
                        _formatStrings, _
                        _results.BT.Nb, _
                        _results.BT.MRB.B(0).X, _
                        StringTable.ReadString(1266505), _
                        StringTable.ReadString(1266560), _
                        _panel, _
                        0)
                End If
                For _rowIndex = 1 To _results.NAX
                    _currentIndex = _results.Indices(_rowIndex)
                    PlotRenderer2.ShowHistogram("", _
                        _panelObjects(270).V(0), _
                        _panelObjects(271).V(0), _
                        _panelObjects(270).PlotSubType, _
                        _endRow, _
                        _formatStrings, _
                        _results.BT.Nb, _
                        _results.BT.MRB.B(_currentIndex).X, _
                        StringTable.ReadString(1266589) & _results.Mdl.XLab(_currentIndex) & StringTable.ReadString(37224), _
                        StringTable.ReadString(1266640) & _results.Mdl.XLab(_currentIndex) & StringTable.ReadString(37224), _
                        _panel, _
                        0)
                Next _rowIndex
            Case 1
                ' Each of the YMissing rows gets its own histogram from YCL, labelled with the
                ' response name and that row's RowNY value.
                For _rowIndex = 1 To _results.NumRows.YMissing
                    Dim yhatLabel As String
                    yhatLabel = StringTable.ReadString(1165373) & _results.Mdl.VLab(_results.YPos) & _
                        StringTable.ReadString(1266665) & _results.ArrayData.RowNY(_rowIndex)
                    Dim resLabel As String
                    resLabel = StringTable.ReadString(1167369) & _results.Mdl.VLab(_results.YPos) & _
                        StringTable.ReadString(1266665) & _results.ArrayData.RowNY(_rowIndex)
                    PlotRenderer2.ShowHistogram("", _
                        _panelObjects(122).V(0), _
                        _panelObjects(123).V(0), _
                        _panelObjects(122).PlotSubType, _
                        _endRow, _
                        _formatStrings, _
                        _results.BT.Nb, _
                        _results.BT.MRB.YCL(_rowIndex).X, _
                        StringTable.ReadString(943908) & resLabel, _
                        yhatLabel, _
                        _panel, _
                        0)
                Next _rowIndex
            Case 2
                ' Same as section 1 but with YPL data, and the two labels are built with different
                ' joining text from the table.
                For _rowIndex = 1 To _results.NumRows.YMissing
                    Dim yhatLabel As String
                    yhatLabel = StringTable.ReadString(1050181) & _results.Mdl.VLab(_results.YPos) & _
                        StringTable.ReadString(1266665) & _results.ArrayData.RowNY(_rowIndex)
                    Dim predLabel As String
                    predLabel = StringTable.ReadString(1050181) & _results.Mdl.VLab(_results.YPos) & _
                        StringTable.ReadString(1266690) & _results.ArrayData.RowNY(_rowIndex)
                    PlotRenderer2.ShowHistogram("", _
                        _panelObjects(122).V(0), _
                        _panelObjects(123).V(0), _
                        _panelObjects(122).PlotSubType, _
                        _endRow, _
                        _formatStrings, _
                        _results.BT.Nb, _
                        _results.BT.MRB.YPL(_rowIndex).X, _
                        StringTable.ReadString(943908) & predLabel, _
                        yhatLabel, _
                        _panel, _
                        0)
                Next _rowIndex
        End Select

    End Sub

End Class
End Namespace
