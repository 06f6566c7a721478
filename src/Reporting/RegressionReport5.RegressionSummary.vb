' Builds three parts of a regression report: a summary table of how the fit changes when each term
' is dropped, a table of eigenvalues with percentages and condition ratios, and a title page. Each
' part writes through AutoReportModule into the shared _reportState, so the order in which they
' are called sets the order of the output. The summary reads fitted sums of squares and per-term
' statistics from _model. The eigenvalue table fills the shared Table, ResultMatrix, RowNames and
' title arrays before handing them to FillMatrixTable.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport5

        ''' <summary>
        ''' Prints one row per entry of _model.Indices. Index 0 is the full model, and any other
        ''' index is the model with that term removed.
        ''' </summary>
        Private Sub PrintRegressionSummary()
            Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(887587))
            HeaderCount = 0
            ' Residual degrees of freedom of the full model, with one more parameter than the NAX
            ' terms. For example, N=20 and NAX=3 give df=16.
            _model.df = _model.N - _model.NAX - 1
            Call AutoReportModule.WriteSectionList(147, 72, SectionIndex, _sectionLists)

            For _loopIndex = 0 To _model.NAX
                RowIndex = _model.Indices(_loopIndex)

                'Print the headings once
                If HeaderCount = 0 Then
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(887587), 0, _reportState)
                    Call AutoReportModule.Invoke("", 0, "", 0, "", 0, "", 0, "", 0, StringTable.ReadString(990325), 0, _reportState)
                    Call AutoReportModule.Invoke("", 0, StringTable.ReadString(656345), 0, StringTable.ReadString(864032), 0, StringTable.ReadString(887518), 0, StringTable.ReadString(924478), 0, StringTable.ReadString(1270624), 0, _reportState)
                    Call AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(1270647), 0, StringTable.ReadString(1270647), 0, StringTable.ReadString(1270647), 0, StringTable.ReadString(825929), 0, StringTable.ReadString(1270666), 0, _reportState)
                    Call AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(878435), 0, StringTable.ReadString(878435), 0, StringTable.ReadString(878435), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(1214791), 0, _reportState)
                End If
                HeaderCount = HeaderCount + 1

                ' The array is re-created for each row, so columns that a branch does not set are
                ' printed empty. Slot 0 is never filled.
                ReDim _rowValues(6)
                If RowIndex = 0 Then
                    'Full model
                    _rowValues(2) = ListSamples.FormatNumberValue(_model.RSquare, _model.Fmt(2))
                    _rowValues(3) = ListSamples.FormatNumberValue(_model.MSE, _model.Fmt(6))
                    _rowValues(1) = StringTable.ReadString(887566)
                Else
                    'Model without this term
                    _rowValues(1) = _model.Mdl.XLab(RowIndex)
                    ' The reduced-model statistics are filled only when SignOf returns 0 for the
                    ' term's LastSS. Otherwise only the label is printed.
                    If SpecialFunctions.SignOf(_model.Mat.LastSS(RowIndex)) = 0 Then
                        ' Dropping the term removes its sum of squares from the model. For
                        ' example, SSModel=80, LastSS=10 and SSTotal=100 give R² = 0.70.
                        _rowValues(2) = ListSamples.FormatNumberValue((_model.SSModel - _model.Mat.LastSS(RowIndex)) / _model.SSTotal, _model.Fmt(2))
                        ' The dropped sum of squares moves into the residual, which also gains one
                        ' degree of freedom. With the numbers above and df=16, the result is
                        ' (100-80+10)/17 ≈ 1.76.
                        _rowValues(3) = ListSamples.FormatNumberValue((_model.SSTotal - _model.SSModel + _model.Mat.LastSS(RowIndex)) / (_model.df + 1.0), _model.Fmt(6))
                        If _model.MSE > 0 Then
                            ' Computes NAX-1 plus the square of the term's TvBeta. For example,
                            ' NAX=3 and TvBeta=2 give 2+4=6. This is skipped when MSE is not
                            ' positive.
                            _rowValues(4) = ListSamples.FormatNumberValue((_model.NAX - 1) + _model.Mat.TvBeta(RowIndex) * _model.Mat.TvBeta(RowIndex), _model.Fmt(12))
                        End If
                        _rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.TpBeta(RowIndex), _model.Fmt(8))
                        If _model.Mat.VarianceInflation(RowIndex) > 0 Then
                            ' Computes 1 - 1/v from VarianceInflation. For example, v=4 gives
                            ' 0.75. The guard skips zero and negative values, so no division by
                            ' zero happens.
                            _rowValues(6) = ListSamples.FormatNumberValue(1.0 - 1.0 / _model.Mat.VarianceInflation(RowIndex), _model.Fmt(8))
                        End If
                    End If
                End If
                Call AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues, DefaultInt, _reportState)
            Next _loopIndex

            Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End Sub

        ''' <summary>
        ''' Mode 1 reads NAX values from CorrEv. Any other mode reads NAX+1 values from
        ''' CrossProductEigenvalues. Both modes fill a four-column matrix.
        ''' </summary>
        Private Sub PrintEvidenceTable()
            Dim ruler As Reporting2.RulerType
            Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(608128))
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + _model.NAX1
            Call MatrixPrintHelpers.ResetPrintOptions(Table)
            Table.Page = _reportState.Ptt

            If LayoutMode = 1 Then
                RowCount = _model.NAX
                Table.SectionTitle = StringTable.ReadString(887636)
                Call AutoReportModule.WriteSectionList(86, 73, SectionIndex, _sectionLists)
            Else
                Table.SectionTitle = SectionTitles(160)
                Call AutoReportModule.WriteSectionList(87, 160, SectionIndex, _sectionLists)
                RowCount = _model.NAX + 1
            End If

            'Table layout
            Table.NumRows = RowCount
            Table.Dbl = DefaultInt
            Table.NumColumns = 4
            Table.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            Table.MaxColumns = 4
            Table.ColFormat(1) = _model.Fmt(3)
            Table.ColFormat(2) = _model.Fmt(7)
            Table.ColFormat(3) = _model.Fmt(7)
            Table.ColFormat(4) = _model.Fmt(7)
            Table.NumHeaders = 2
            Table.BoldHeaders = -1
            Table.UnderlineHeaders = -1
            Table.MatFormat = 1
            ' The same seven-stop ruler is used for both the labels and the data, so the two stay
            ' aligned.
            Call AutoReportModule.SetTabs(ruler, 7, 0.5, 1.75, 2.75, 3.75, 4.75, 5.5, 6.5, 0, 1, 1, 1, 1, 1, 1)
            Table.LabelRuler = ruler
            Table.DataRuler = ruler
            Table.CornerText2 = StringTable.ReadString(834490)

            'Column headings
            ReDim ColumnTitles(4)
            ReDim RowTitles(4)
            ColumnTitles(2) = StringTable.ReadString(847127)
            ColumnTitles(3) = StringTable.ReadString(828412)
            ColumnTitles(4) = StringTable.ReadString(877287)
            RowTitles(1) = StringTable.ReadString(830955)
            RowTitles(2) = StringTable.ReadString(830375)
            RowTitles(3) = StringTable.ReadString(830375)
            RowTitles(4) = StringTable.ReadString(132686)

            ReDim RowNames(RowCount)
            ReDim ResultMatrix(RowCount, 4)

            'Total of the eigenvalues
            EvidenceTotal = 0
            ' The total is taken first because every percentage in the next loop is divided by it.
            For RowIndex = 1 To RowCount
                If LayoutMode = 1 Then
                    EvidenceTotal = EvidenceTotal + _model.Mat.CorrEv(RowIndex)
                Else
                    EvidenceTotal = EvidenceTotal + _model.Mat.CrossProductEigenvalues(RowIndex)
                End If
            Next RowIndex

            'Percents and condition numbers
            CumulativePercent = 0
            MaxRatio = 1
            ' Column 1 is the value, column 2 its percent of the total, column 3 the running
            ' percent, and column 4 the first row's value divided by this row's. For example,
            ' values 3, 0.9 and 0.1 give percents 75, 22.5 and 2.5, running totals 75, 97.5 and
            ' 100, and ratios 1, 3.33 and 30.
            For RowIndex = 1 To RowCount
                RowNames(RowIndex) = Format(RowIndex, "")
                If LayoutMode = 1 Then
                    ResultMatrix(RowIndex, 1) = _model.Mat.CorrEv(RowIndex)
                Else
                    ResultMatrix(RowIndex, 1) = _model.Mat.CrossProductEigenvalues(RowIndex)
                End If
                ' When the total is not positive, the percentage columns are left unset.
                If EvidenceTotal > 0 Then
                    ResultMatrix(RowIndex, 2) = ResultMatrix(RowIndex, 1) / EvidenceTotal * 100.0
                    CumulativePercent = CumulativePercent + ResultMatrix(RowIndex, 2)
                    ResultMatrix(RowIndex, 3) = CumulativePercent
                End If
                If ResultMatrix(RowIndex, 1) > 0 Then
                    ResultMatrix(RowIndex, 4) = ResultMatrix(1, 1) / ResultMatrix(RowIndex, 1)
                Else
                    ' A value of zero or less cannot be divided by, so it gets this fixed large
                    ' ratio instead.
                    ResultMatrix(RowIndex, 4) = 9999.9999
                End If
                ' MaxRatio starts at 1, so it ends as the largest ratio in column 4.
                If ResultMatrix(RowIndex, 4) > MaxRatio Then
                    MaxRatio = ResultMatrix(RowIndex, 4)
                End If
            Next RowIndex

            'Footnotes
            Table.Footer1 = StringTable.ReadString(50523)
            ' The second footnote is chosen by the largest ratio, using bands of at least 1000, at
            ' least 100, and below 100. A 9999.9999 entry always selects the first band.
            If MaxRatio >= 1000 Then
                Table.Footer2 = StringTable.ReadString(877663)
            ElseIf MaxRatio >= 100 Then
                Table.Footer2 = StringTable.ReadString(877507)
            Else
                Table.Footer2 = StringTable.ReadString(877361)
            End If

            Call AutoReportModule.FillMatrixTable(0, Table, ResultMatrix, RowNames, ColumnTitles, RowTitles, _reportState, MatrixPrintHelpers.Defaults.Center)
        End Sub

        ''' <summary>
        ''' Sets a seven-stop ruler and applies its justifications before the two heading lines are
        ''' written, so those lines use these tab positions.
        ''' </summary>
        Private Sub WriteTitlePage(ByVal title As String)
            Dim ruler As Reporting2.RulerType
            Call AutoReportModule.SetTabs(ruler, 7, 0.5, 3.1, 3.2, 5.35, 6.7, 6.75, 7.0, 0, 1, 0, 1, 1, 1, 1)
            Call AutoReportModule.SetReportTitleOnly(title, 0, _reportState)
            Call AutoReportModule.ApplyRulerJustifications(ruler, _reportState)

            Call AutoReportModule.Invoke(StringTable.ReadString(954292), 0, "", 0, "", 0, StringTable.ReadString(954345), 0, _reportState)
            Call AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(837840), 0, StringTable.ReadString(244252), 0, StringTable.ReadString(954416), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportState)
        End Sub

    End Class
End Namespace
