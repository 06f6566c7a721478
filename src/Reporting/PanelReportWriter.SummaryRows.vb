' Writes two blocks of a panel report through AutoReportModule, all built on the shared
' HeaderInfo. BuildReport lists SerialCorr values for indices 1 to 24 with a reference figure,
' then reports _model.DW.DW with its two probabilities. WriteSummaryRows adds one row of
' descriptive figures for each index from 1 to _model.MC. Every block follows the same order:
' title, header rows, data rows, then ApplyKeepTogetherLayout to close it. _currentIndex,
' _rowCount, Source, StatusText, Group, ColumnCount and PassCounter are not declared here, and
' these methods reuse them as working state.
Namespace Reporting
    Partial Friend NotInheritable Class PanelReportWriter

        Private Sub BuildReport()
            Dim maxDecimals As Integer

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1267524))
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1164065), 0, HeaderInfo)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, HeaderInfo)
            AutoReportModule.Invoke(StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, HeaderInfo)

            ' Each pass writes one row holding three index/value pairs, so row 1 holds indices 1,
            ' 9 and 17 and row 8 holds 8, 16 and 24, which puts all 24 values in 8 rows.
            For _currentIndex = 1 To 8
                AutoReportModule.AppendValues(_currentIndex, _rowCount, ListSamples.FormatNumberValue(_model.Mat.SerialCorr(_currentIndex), _model.Fmt(2)), _rowCount, _currentIndex + 8, _rowCount, ListSamples.FormatNumberValue(_model.Mat.SerialCorr(_currentIndex + 8), _model.Fmt(2)), _rowCount, _currentIndex + 16, _rowCount, ListSamples.FormatNumberValue(_model.Mat.SerialCorr(_currentIndex + 16), _model.Fmt(2)), _rowCount, HeaderInfo, "", 0)
            Next

            ' Source stays EmptyValue when NumNoMissResid is zero or below, which avoids dividing
            ' by zero; with 100 the figure is 2 / 10 = 0.2.
            Source = GlobalSettings.EmptyValue
            If _model.NumNoMissResid > 0 Then
                Source = ListSamples.FormatNumberValue(2 / Math.Sqrt(_model.NumNoMissResid), _model.Fmt(2))
            End If
            AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1267601) & Source & StringTable.ReadString(201514), 0, HeaderInfo, 0)

            AutoReportModule.SetColumnJustifications(New Integer() {1, 3, 5}, MatrixPrintHelpers.Defaults.Left, HeaderInfo)
            AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1267771), 0, HeaderInfo)
            ' The limit is written into _model.DW.MaxN before the comparison, so it is set even
            ' when the block stops early.
            _model.DW.MaxN = GlobalSettings.MaximumRowHeight
            ' When N is above the limit, only a blank line and a message with the limit and N are
            ' written, the block is closed, and the method returns before FillDesignMatrix and the
            ' rows below. For example, a limit of 5000 with an N of 6000 takes this path.
            If _model.DW.MaxN < _model.N Then
                AutoReportModule.AppendFormattedNumber("", 0, HeaderInfo, 3)
                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1160234) & GlobalSettings.MaximumRowHeight & StringTable.ReadString(1160339) & _model.N & StringTable.ReadString(201514), 0, HeaderInfo, 3)
                AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
                Exit Sub
            End If

            SolverRoutines.FillDesignMatrix(0, _model)

            ' maxDecimals becomes 0 when either FmtV(8) or FmtV(12) is 0, and otherwise the larger
            ' of the two; FmtV(8) = 4 with FmtV(12) = 3 gives 4.
            maxDecimals = _model.FmtV(12)
            If _model.FmtV(8) = 0 Then
                maxDecimals = 0
            ElseIf _model.FmtV(12) = 0 Then
                maxDecimals = 0
            Else
                maxDecimals = _model.FmtV(12)
                If _model.FmtV(8) > _model.FmtV(12) Then
                    maxDecimals = _model.FmtV(8)
                End If
            End If

            AutoReportModule.Invoke("", 0, StringTable.ReadString(1267854), 0, "", 0, "", 0, HeaderInfo)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(830729), 0, "", 0, StringTable.ReadString(822485), 0, HeaderInfo)
            AutoReportModule.Invoke(StringTable.ReadString(894828), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & _model.AlphaAssumptionsStr & StringTable.ReadString(244240), 0, HeaderInfo)

            ' A negative probability gives a blank status. Otherwise, a probability below
            ' AlphaAssumptions selects the first text and any other value selects the second, so
            ' 0.03 against 0.05 selects the first.
            If _model.DW.PosProb < 0 Then
                StatusText = ""
            ElseIf _model.DW.PosProb < _model.AlphaAssumptions Then
                StatusText = StringTable.ReadString(202321)
            Else
                StatusText = StringTable.ReadString(202328)
            End If
            ' This row and the next both print _model.DW.DW with Fmt(12); they differ only in
            ' label, probability (PosProb here, NegProb below) and status.
            AutoReportModule.AppendValues(StringTable.ReadString(1164180), 0, ListSamples.FormatNumberValue(_model.DW.DW, _model.Fmt(12)), _rowCount, ListSamples.FormatNumberValue(_model.DW.PosProb, _model.Fmt(8)), _rowCount, StatusText, 0, HeaderInfo, "", 0)

            If _model.DW.NegProb < 0 Then
                StatusText = ""
            ElseIf _model.DW.NegProb < _model.AlphaAssumptions Then
                StatusText = StringTable.ReadString(202321)
            Else
                StatusText = StringTable.ReadString(202328)
            End If
            AutoReportModule.AppendValues(StringTable.ReadString(1164245), 0, ListSamples.FormatNumberValue(_model.DW.DW, _model.Fmt(12)), _rowCount, ListSamples.FormatNumberValue(_model.DW.NegProb, _model.Fmt(8)), _rowCount, StatusText, 0, HeaderInfo, "", 0)

            AutoReportModule.SetColumnJustificationAt(4, MatrixPrintHelpers.Defaults.Left, HeaderInfo)
            AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

        Private Sub WriteSummaryRows()
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(715283))
            ' Because PassCounter starts at 0, the title and both header rows are written only on
            ' the first pass. When _model.MC is below 1 the loop body never runs, and only the
            ' closing layout call is made.
            PassCounter = 0
            For _currentIndex = 1 To _model.MC
                ' A fresh seven-slot array is made on each pass so no value carries over between
                ' rows; slots 1 to 6 are filled, and 6 is passed as the count to AddModelRow.
                _rowValues = New Object(6) {}
                If PassCounter = 0 Then
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, HeaderInfo)
                    AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, HeaderInfo)
                    AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, HeaderInfo)
                End If
                _rowValues(1) = _model.Mdl.XLab(_currentIndex)
                _rowValues(2) = _model.N
                _rowValues(3) = ListSamples.FormatNumberValue(_model.Mat.Mean(_currentIndex), _model.Fmt(5))
                ' Group and ColumnCount are the row and column positions in ScaledMatrix, looked
                ' up through IR and IC at this index's diagonal.
                Group = _model.IR(_currentIndex, _currentIndex)
                ColumnCount = _model.IC(_currentIndex, _currentIndex)
                ' The figure is the square root of the entry divided by N - 1, so an entry of 36
                ' with an N of 10 gives sqrt(4) = 2. A non-positive entry, or an N of 1 or less,
                ' stores the number -1.7E+308 instead of formatted text.
                If _model.Mat.ScaledMatrix(Group, ColumnCount) > 0 And _model.N > 1 Then
                    _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(_model.Mat.ScaledMatrix(Group, ColumnCount) / (_model.N - 1))), _model.Fmt(9))
                Else
                    _rowValues(4) = -1.7E+308
                End If
                _rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.MinHold(_currentIndex), _model.Fmt(14))
                _rowValues(6) = ListSamples.FormatNumberValue(_model.Mat.MaxHold(_currentIndex), _model.Fmt(14))
                AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues, _rowCount, HeaderInfo)
                PassCounter = PassCounter + 1
            Next
            ' A single layout call closes the whole table once all the rows are added.
            AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
