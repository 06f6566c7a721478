' Writes four tables into the shared _reportTable from _modelResults. The first two each show 24
' SerialCorr values in three columns of eight, and the last two each show DW rows with a
' probability and a caption. Every table follows the same sequence: a title, header rows through
' Invoke, data rows through AppendValues, column settings, and then ApplyKeepTogetherLayout to
' close the block before the next title starts. The fields _currentIndex, _durbinWatsonText and
' _stepCaption are reused and overwritten from block to block. If DW.MaxN, taken from
' GlobalSettings.MaximumRowHeight, is below N, a notice row replaces the last two tables and the
' method returns early.
Imports System.Math

Namespace Reporting

    Partial Friend NotInheritable Class RegressionReportBuilder

        ''' <summary>
        ''' The call order matters: each table's rows must follow its own title and headers and come
        ''' before its ApplyKeepTogetherLayout call, because every call appends to the same
        ''' _reportTable.
        ''' </summary>
        Private Sub WriteCoefficientTables()
            'SERIAL CORRELATION
            AutoReportModule.WriteSectionList(154, 129, _sectionStyle, _sectionLists)
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1271481), 0, _reportTable)
            AutoReportModule.ApplyRulerJustifications(_rulers(10), _reportTable)
            ' Two header rows, each repeating the same pair of captions for the three column
            ' groups, so each pair sits above one group of data columns.
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, _reportTable)
            AutoReportModule.Invoke(StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, _reportTable)
            ' Row i holds lags i, i+8 and i+16, so indices 1 to 24 are spread across three column
            ' groups. For example, row 3 shows SerialCorr(3), SerialCorr(11) and SerialCorr(19).
            For _currentIndex = 1 To 8
                AutoReportModule.AppendValues(_currentIndex, _zeroValue, ListSamples.FormatNumberValue(_modelResults.Mat.SerialCorr(_currentIndex), _modelResults.FmtCorr), _zeroValue, _currentIndex + 8, _zeroValue, ListSamples.FormatNumberValue(_modelResults.Mat.SerialCorr(_currentIndex + 8), _modelResults.FmtCorr), _zeroValue, _currentIndex + 16, _zeroValue, ListSamples.FormatNumberValue(_modelResults.Mat.SerialCorr(_currentIndex + 16), _modelResults.FmtCorr), _zeroValue, _reportTable, "", 0)
            Next
            ' This is reset on every table, so when the count is not positive the footer shows
            ' EmptyValue instead of the previous table's text.
            _durbinWatsonText = GlobalSettings.EmptyValue
            If _modelResults.CO.NR1 > 0 Then
                ' The guard keeps Sqrt and the division away from zero and negative counts. For
                ' example, NR1 = 100 gives 2 / 10 = 0.2, which is then formatted with the
                ' string-table format.
                _durbinWatsonText = ListSamples.FormatNumberValue(2 / Sqrt(_modelResults.CO.NR1), StringTable.ReadString(917582))
            End If
            ' The footer is message 131 with the formatted value placed between two string-table
            ' fragments.
            AutoReportModule.AddBottomInfo1Parts(_messageTable(131) & StringTable.ReadString(50523) & _durbinWatsonText & StringTable.ReadString(201514), 0, _reportTable, 0)
            ' Columns 1, 3 and 5 hold the lag numbers and are left-justified. The spacing of
            ' columns 2 and 4 is doubled to separate the three groups.
            AutoReportModule.SetColumnJustifications(New Integer() {1, 3, 5}, MatrixPrintHelpers.Defaults.Left, _reportTable)
            AutoReportModule.ScaleColumnSpacings(New Integer() {2, 4}, 2.0F, _reportTable)
            AutoReportModule.ApplyKeepTogetherLayout(_reportTable, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' This second serial-correlation table repeats the first one's layout, but reads
            ' CO.SerialCorr and takes its footer value from CO.NR2.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1271590), 0, _reportTable)
            AutoReportModule.ApplyRulerJustifications(_rulers(10), _reportTable)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, _reportTable)
            AutoReportModule.Invoke(StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, _reportTable)
            For _currentIndex = 1 To 8
                AutoReportModule.AppendValues(_currentIndex, _zeroValue, ListSamples.FormatNumberValue(_modelResults.CO.SerialCorr(_currentIndex), _modelResults.FmtCorr), _zeroValue, _currentIndex + 8, _zeroValue, ListSamples.FormatNumberValue(_modelResults.CO.SerialCorr(_currentIndex + 8), _modelResults.FmtCorr), _zeroValue, _currentIndex + 16, _zeroValue, ListSamples.FormatNumberValue(_modelResults.CO.SerialCorr(_currentIndex + 16), _modelResults.FmtCorr), _zeroValue, _reportTable, "", 0)
            Next
            _durbinWatsonText = GlobalSettings.EmptyValue
            If _modelResults.CO.NR2 > 0 Then
                _durbinWatsonText = ListSamples.FormatNumberValue(2 / Sqrt(_modelResults.CO.NR2), StringTable.ReadString(917582))
            End If
            AutoReportModule.AddBottomInfo1Parts(_messageTable(131) & StringTable.ReadString(50523) & _durbinWatsonText & StringTable.ReadString(201514), 0, _reportTable, 0)
            AutoReportModule.SetColumnJustifications(New Integer() {1, 3, 5}, MatrixPrintHelpers.Defaults.Left, _reportTable)
            AutoReportModule.ScaleColumnSpacings(New Integer() {2, 4}, 2.0F, _reportTable)
            AutoReportModule.ApplyKeepTogetherLayout(_reportTable, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1271695), 0, _reportTable)
            ' MaxN is written into the results object here before the row-limit check, so the
            ' value is stored even when the method exits early.
            _modelResults.DW.MaxN = GlobalSettings.MaximumRowHeight
            ' When N exceeds the limit, no DW tables are built. For example, with a limit of 500
            ' and N = 800, the notice includes both numbers and only this title block is closed.
            If _modelResults.DW.MaxN < _modelResults.N Then
                AutoReportModule.WriteRow3(StringTable.ReadString(1160234) & CStr(GlobalSettings.MaximumRowHeight) & StringTable.ReadString(1160339) & CStr(_modelResults.N), 0, _reportTable, False, False, "", StringTable.ReadString(50523), 0)
                AutoReportModule.ApplyKeepTogetherLayout(_reportTable, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                ' This return also skips the fourth table, so neither DW table appears when the
                ' limit is exceeded.
                Exit Sub
            End If
            ' FillDesignMatrix runs with selector 0 before any DW field is read, and the fourth
            ' table calls it again with selector 1 before reading CO.DW. Keep each call ahead of
            ' its table's reads.
            SolverRoutines.FillDesignMatrix(0, _modelResults)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1267854), 0, "", 0, "", 0, _reportTable)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(830729), 0, "", 0, StringTable.ReadString(822485), 0, _reportTable)
            ' The last header cell embeds AlphaAssumptionsStr, so the printed alpha matches the
            ' threshold used in the comparisons below.
            AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & _modelResults.AlphaAssumptionsStr & StringTable.ReadString(244240), 0, _reportTable)
            ' A negative probability gives a blank caption. A value strictly below
            ' AlphaAssumptions gets the first caption, and anything else, including equality, gets
            ' the second. With alpha 0.05: 0.03 selects string 202321, 0.05 or 0.2 selects 202328,
            ' and -1 leaves the cell empty.
            If _modelResults.DW.PosProb < 0 Then
                _stepCaption = ""
            ElseIf _modelResults.DW.PosProb < _modelResults.AlphaAssumptions Then
                _stepCaption = StringTable.ReadString(202321)
            Else
                _stepCaption = StringTable.ReadString(202328)
            End If
            ' Both rows repeat the same DW statistic and differ only in which probability, PosProb
            ' or NegProb, they show with its caption.
            AutoReportModule.AppendValues(StringTable.ReadString(1164180), 0, ListSamples.FormatNumberValue(_modelResults.DW.DW, _modelResults.FmtPr), _zeroValue, ListSamples.FormatNumberValue(_modelResults.DW.PosProb, _modelResults.FmtPr), _zeroValue, _stepCaption, 0, _reportTable, "", 0)
            If _modelResults.DW.NegProb < 0 Then
                _stepCaption = ""
            ElseIf _modelResults.DW.NegProb < _modelResults.AlphaAssumptions Then
                _stepCaption = StringTable.ReadString(202321)
            Else
                _stepCaption = StringTable.ReadString(202328)
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(1164245), 0, ListSamples.FormatNumberValue(_modelResults.DW.DW, _modelResults.FmtPr), _zeroValue, ListSamples.FormatNumberValue(_modelResults.DW.NegProb, _modelResults.FmtPr), _zeroValue, _stepCaption, 0, _reportTable, "", 0)
            AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _reportTable)
            ' The DW tables set column 4 (the caption) left-justified and lay the block out with
            ' Center alignment, unlike the serial-correlation tables, which use Left.
            AutoReportModule.ApplyKeepTogetherLayout(_reportTable, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' FirstSectionTitle is set to 1 only before the fourth table, and it is set before
            ' that table's title is written.
            _reportTable.FirstSectionTitle = 1
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1271820), 0, _reportTable)
            SolverRoutines.FillDesignMatrix(1, _modelResults)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(830729), 0, "", 0, "", 0, _reportTable)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1164128), 0, "", 0, StringTable.ReadString(822485), 0, _reportTable)
            AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(1164155), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & _modelResults.AlphaAssumptionsStr & StringTable.ReadString(244240), 0, _reportTable)
            ' This uses the same caption rule as the third table, applied to CO.DW's PosProb and
            ' NegProb against the same AlphaAssumptions.
            If _modelResults.CO.DW.PosProb < 0 Then
                _stepCaption = ""
            ElseIf _modelResults.CO.DW.PosProb < _modelResults.AlphaAssumptions Then
                _stepCaption = StringTable.ReadString(202321)
            Else
                _stepCaption = StringTable.ReadString(202328)
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(1164180), 0, ListSamples.FormatNumberValue(_modelResults.CO.DW.DW, _modelResults.FmtPr), _zeroValue, ListSamples.FormatNumberValue(_modelResults.CO.DW.PosProb, _modelResults.FmtPr), _zeroValue, _stepCaption, 0, _reportTable, "", 0)
            If _modelResults.CO.DW.NegProb < 0 Then
                _stepCaption = ""
            ElseIf _modelResults.CO.DW.NegProb < _modelResults.AlphaAssumptions Then
                _stepCaption = StringTable.ReadString(202321)
            Else
                _stepCaption = StringTable.ReadString(202328)
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(1164245), 0, ListSamples.FormatNumberValue(_modelResults.CO.DW.DW, _modelResults.FmtPr), _zeroValue, ListSamples.FormatNumberValue(_modelResults.CO.DW.NegProb, _modelResults.FmtPr), _zeroValue, _stepCaption, 0, _reportTable, "", 0)
            AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, _reportTable)
            ' This call closes the last block, and the method ends with _stepCaption holding the
            ' caption chosen for CO.DW.NegProb.
            AutoReportModule.ApplyKeepTogetherLayout(_reportTable, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
