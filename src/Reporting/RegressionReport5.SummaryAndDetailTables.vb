' Builds two report tables and a set of histograms for a regression whose predictors are taken in
' the order given by _model.Indices. The summary table shows, for each step, the R-squared
' reached, an F test for that step and an F test for the terms still to come. The detail table
' shows each predictor's share of the total sum of squares and its partial statistics. Both table
' methods write a note line, register a section, emit headings on the first row only, add one row
' per predictor to the shared _reportState, and end with a keep-together layout call. The
' class-level fields _loopIndex, RowIndex and _rowValues are reused, so each method overwrites
' them.
Namespace Reporting

    Partial Friend NotInheritable Class RegressionReport5

        Private Sub WriteSummaryTable()
            '       Lineup the results

            Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1269806))
            ' HeaderCount is incremented on every row, so the heading block below runs only for
            ' _loopIndex 1. If NAX is below 1, no heading and no rows are written, but the layout
            ' call still runs.
            HeaderCount = 0
            Call AutoReportModule.WriteSectionList(29, 89, SectionIndex, _sectionLists)

            For _loopIndex = 1 To _model.NAX
                RowIndex = _model.Indices(_loopIndex)
                ' The array is recreated for each row so that no value from the previous row
                ' carries over. Index 0 is unused and columns 1 to 7 are filled below.
                ReDim _rowValues(7)

                If HeaderCount = 0 Then
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887979), 0, _reportState)
                    Call AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(888028), 0, StringTable.ReadString(888028), 0, StringTable.ReadString(888028), 0, StringTable.ReadString(878435), 0, StringTable.ReadString(878435), 0, StringTable.ReadString(878435), 0, _reportState)
                    Call AutoReportModule.Invoke(StringTable.ReadString(980269), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(870809), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(825413), 0, StringTable.ReadString(870809), 0, _reportState)
                End If
                HeaderCount = HeaderCount + 1

                _rowValues(1) = _model.Mdl.XLab(RowIndex)

                _stepDf = _loopIndex
                ' Residual df for the step test: N plus NoInt, minus the step number, minus 1. For
                ' example, N=20, NoInt=1, step 3 gives 17.
                _withinDf = _model.N + _model.Mdl.NoInt - _loopIndex - 1
                _termsLeft = _model.NAX - _loopIndex
                _residualDf = _model.DFe
                ' The four statistics start at a large negative value. When a guard below fails,
                ' that value is what reaches the formatter.
                _stepF = -1.7E+308
                _stepFProb = -1.7E+308
                _remainingF = -1.7E+308
                _remainingFProb = -1.7E+308

                ' The partial F uses this step's R-squared on _stepDf numerator df against the
                ' residual df. For N=20, NoInt=0, step 2 and R-squared 0.5: 0.5/2 / (0.5/17) =
                ' 8.5. A perfect fit (R-squared 1) or no residual df skips it.
                If _stepDf > 0 AndAlso _withinDf > 0 AndAlso 1 - _model.Mat.SquaredR2(RowIndex) > 0 Then
                    _stepF = _model.Mat.SquaredR2(RowIndex) / _stepDf / ((1 - _model.Mat.SquaredR2(RowIndex)) / _withinDf)
                    _stepFProb = 1 - DistributionFunctions.FDistributionCdf(_stepF, _stepDf, _withinDf)
                End If
                ' The test for the terms not yet entered divides the R-squared still to gain by
                ' termsLeft, then by the model's residual mean square. For example, RSquare 0.8,
                ' this step's R-squared 0.5, one term left and DFe 16 give 0.3/1 / (0.2/16) = 24.
                ' It is skipped on the last step or when RSquare is 1.
                If _termsLeft > 0 AndAlso _residualDf > 0 AndAlso (1 - _model.RSquare) > 0 Then
                    _remainingF = (_model.RSquare - _model.Mat.SquaredR2(RowIndex)) / _termsLeft / ((1 - _model.RSquare) / _residualDf)
                    _remainingFProb = 1 - DistributionFunctions.FDistributionCdf(_remainingF, _termsLeft, _residualDf)
                End If

                _rowValues(2) = ListSamples.FormatNumberValue(_model.Mat.SquaredR2(RowIndex), _model.Fmt(2))
                _rowValues(3) = ListSamples.FormatNumberValue(_stepF, _model.Fmt(12))
                _rowValues(4) = ListSamples.FormatNumberValue(_stepFProb, _model.Fmt(8))
                ' The R-squared still to gain after this step, so it falls to zero on the last
                ' row.
                _rowValues(5) = ListSamples.FormatNumberValue(_model.RSquare - _model.Mat.SquaredR2(RowIndex), _model.Fmt(2))
                _rowValues(6) = ListSamples.FormatNumberValue(_remainingF, _model.Fmt(12))
                _rowValues(7) = ListSamples.FormatNumberValue(_remainingFProb, _model.Fmt(8))

                Call AutoReportModule.AddModelRow(7, _model.SkipChars, _rowValues, DefaultInt, _reportState)

                ' The footer lines are attached only after the final row.
                If _loopIndex = _model.NAX Then
                    Call AutoReportModule.AddFooterText(StringTable.ReadString(17883), 0, _reportState, 0)
                    Call AutoReportModule.AddFooterText(StringTable.ReadString(888045), 0, _reportState, 0)
                    Call AutoReportModule.AddFooterText(StringTable.ReadString(888211), 0, _reportState, 0)
                End If
            Next

            ' Applied once to the whole block built up in _reportState, after all rows are in.
            Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True,
                                 "", "", AutoReportModule.BlockKind.Default2,
                                 ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
        End Sub


        Private Sub FillBoostRows()

            ' The page row counter restarts at zero before the first histogram and is passed to
            ' every ShowHistogram call.
            _pageRows = 0
            ' Histograms are drawn only when both the panel switch and the boost results are
            ' active; otherwise nothing is drawn.
            If _panelObjects(3).V(0) <> 0 Then
                If _model.BT.Active <> 0 Then

                    ' Element 0 of the boost coefficient set is plotted only when NoInt is 0.
                    If _model.Mdl.NoInt = 0 Then
                        Call PlotRenderer2.ShowHistogram("", _panelObjects(270).V(0), CInt(_panelObjects(271).V(0)), _panelObjects(270).PlotSubType,
                                                         _pageRows, _groupNames, _model.BT.Nb, _model.BT.MRB.B(0).X,
                                                         StringTable.ReadString(39448), StringTable.ReadString(1266560), _panel, 0)
                    End If
                    ' One histogram per predictor, in the same entry order as the tables. Each
                    ' title is built from the predictor's label.
                    For _loopIndex = 1 To _model.NAX
                        RowIndex = _model.Indices(_loopIndex)
                        Call PlotRenderer2.ShowHistogram("", _panelObjects(270).V(0), CInt(_panelObjects(271).V(0)), _panelObjects(270).PlotSubType,
                                                         _pageRows, _groupNames, _model.BT.Nb, _model.BT.MRB.B(RowIndex).X,
                                                         StringTable.ReadString(39448),
                                                         StringTable.ReadString(1266640) & _model.Mdl.XLab(RowIndex) & StringTable.ReadString(37224),
                                                         _panel, 0)
                    Next
                End If
            End If

        End Sub

        Private Sub WriteDetailTable()
            '       Lineup the results

            Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(887199))
            HeaderCount = 0
            ' The section list is updated before the loop, so it happens even when NAX is 0.
            Call AutoReportModule.WriteSectionList(30, 5, SectionIndex, _sectionLists)

            For _loopIndex = 1 To _model.NAX
                RowIndex = _model.Indices(_loopIndex)
                If HeaderCount = 0 Then
                    '           Only do hdgs once

                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(646408), 0, _reportState)
                    Call AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(294841), 0, StringTable.ReadString(1211576), 0, StringTable.ReadString(50523), 0, "", 0, "", 0, _reportState)
                    Call AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(1211599), 0, StringTable.ReadString(1211622), 0, StringTable.ReadString(1211649), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(1211672), 0, _reportState)
                    Call AutoReportModule.Invoke(StringTable.ReadString(1211549), 0, StringTable.ReadString(1211693), 0, StringTable.ReadString(888028), 0, StringTable.ReadString(1211716), 0, StringTable.ReadString(1211737), 0, StringTable.ReadString(1211758), 0, _reportState)
                    Call AutoReportModule.Invoke(StringTable.ReadString(1211781), 0, StringTable.ReadString(1211808), 0, StringTable.ReadString(1211829), 0, StringTable.ReadString(1211848), 0, StringTable.ReadString(1211861), 0, StringTable.ReadString(1211876), 0, _reportState)
                    Call AutoReportModule.Invoke(StringTable.ReadString(1211891), 0, StringTable.ReadString(1211918), 0, StringTable.ReadString(1211941), 0, StringTable.ReadString(856254), 0, StringTable.ReadString(857382), 0, StringTable.ReadString(1211952), 0, _reportState)
                End If
                HeaderCount = HeaderCount + 1

                ' The array is recreated for each row. This matters because columns 3 and 4 are
                ' set only when SSTotal is positive, and otherwise must not keep the previous
                ' row's fractions.
                ReDim _rowValues(6)
                _rowValues(1) = _model.Mdl.XLab(RowIndex)
                _rowValues(2) = ListSamples.FormatNumberValue(_model.Mat.SquaredR2(RowIndex), _model.Fmt(2))
                ' Guards the division. With a zero SSTotal both sum-of-squares fractions are left
                ' at their default.
                If _model.SSTotal > 0 Then
                    ' Sequential sum of squares as a fraction of the total. For example, 30 out of
                    ' 120 gives 0.25.
                    _rowValues(3) = ListSamples.FormatNumberValue(_model.Mat.IncSeqSS(RowIndex) / _model.SSTotal, _model.Fmt(2))
                    _rowValues(4) = ListSamples.FormatNumberValue(_model.Mat.LastSS(RowIndex) / _model.SSTotal, _model.Fmt(2))
                End If
                _rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.SamplePartialR2(RowIndex), _model.Fmt(2))
                ' The partial correlation is squared here, so its sign is lost.
                _rowValues(6) = ListSamples.FormatNumberValue(_model.Mat.PartialCorr(RowIndex) ^ 2, _model.Fmt(2))

                Call AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues, DefaultInt, _reportState)
            Next

            Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True,
                         "", "", AutoReportModule.BlockKind.Default2,
                         ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
        End Sub

    End Class

End Namespace
