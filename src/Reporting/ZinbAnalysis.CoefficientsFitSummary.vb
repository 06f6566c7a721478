' Writes two sections of a regression report into the shared _outputDocument: a per-row
' coefficient table and a two-column fit summary. Both methods set a section title, write header
' rows through AutoReportModule, add value rows, and finish with a keep-together layout pass. They
' share class-level state: _printBuffer, _formatMasks, _precisionDigits, _displayFlags and
' _outputDocument. WriteCoefficients also reads _firstModelRows and resets _printedRowCount.
Imports ZENDEZO

Namespace Reporting
    Partial Friend NotInheritable Class ZinbAnalysis

#Region " Class Level Declarations "

#End Region


        Private Sub WriteCoefficients(ByRef D As ZINBRegSumType)

            ' When there are more rows than GlobalSettings.DefaultRowHeight, the whole table is
            ' skipped, title and layout included.
            If D.Models(0).NumRows.Total > GlobalSettings.DefaultRowHeight Then
                Return
            End If

            ' The header block is written only while this counter is zero, so it must be reset
            ' before the loop.
            _printedRowCount = 0
            For i As Integer = 1 To D.Models(0).NumRows.Total

                ' Polls for cancellation on every tenth row, for example rows 10, 20 and 30.
                If i Mod 10 = 0 Then : ChartHelpers.PollForCancel() : End If
                ' This is true only on the first pass, because the counter is incremented right
                ' after it.
                If _printedRowCount = 0 Then

                    ChartHelpers.PollForCancel()
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(14010), 0, _outputDocument)
                    AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(1123821), 0, StringTable.ReadString(1413255), 0, "", 0, _outputDocument)
                    AutoReportModule.Invoke("", 0, D.Models(0).YName, 0, StringTable.ReadString(1413138), 0, StringTable.ReadString(1113765), 0, StringTable.ReadString(828940), 0, D.Models(0).TName, 0, _outputDocument)
                    AutoReportModule.Invoke(StringTable.ReadString(525881), 0, StringTable.ReadString(1113481), 0, StringTable.ReadString(1413238), 0, StringTable.ReadString(1413288), 0, StringTable.ReadString(1413313), 0, StringTable.ReadString(1113488), 0, _outputDocument)

                End If
                _printedRowCount = _printedRowCount + 1
                ' Slots run from 0 to 7. Slot 0 is unused, and slot 7 is never assigned, so the
                ' last appended column stays Nothing.
                _printBuffer = New Object(7) {}

                ' Rows are read from 1 to Total, so _firstModelRows must hold at least Total + 1
                ' entries.
                With _firstModelRows(i)

                    _printBuffer(1) = .Level
                    ' Margin and Kappa use plain number formatting. Zeta, Rho and Gamma are scaled
                    ' with _precisionDigits, and each uses its own mask index.
                    _printBuffer(2) = ListSamples.FormatNumberValue(.Margin, _formatMasks(7))
                    _printBuffer(3) = ListSamples.FormatScaledValue(_precisionDigits, .Zeta, _formatMasks(9))
                    _printBuffer(4) = ListSamples.FormatScaledValue(_precisionDigits, .Rho, _formatMasks(2))
                    _printBuffer(5) = ListSamples.FormatScaledValue(_precisionDigits, .Gamma, _formatMasks(2))
                    _printBuffer(6) = ListSamples.FormatNumberValue(.Kappa, _formatMasks(8))
                End With


                AutoReportModule.AppendValues(_printBuffer(1), _displayFlags, _printBuffer(2), _displayFlags, _printBuffer(3), _displayFlags, _printBuffer(4), _displayFlags, _printBuffer(5), _displayFlags, _printBuffer(6), _displayFlags, _printBuffer(7), _displayFlags, _outputDocument, "", 0)

            Next i

            ' Runs after the loop. It still runs when Total is zero, which gives a layout with no
            ' title and no rows.
            AutoReportModule.ApplyKeepTogetherLayout(_outputDocument, MatrixPrintHelpers.Defaults.Center, False, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

        End Sub

        Private Sub WriteFitSummary(ByRef D As ZINBRegSumType, ByRef Rpt As ZINBSubModelType)
            ' Rpt supplies the fit statistics, and D supplies variable names and iteration
            ' settings.
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(635239), 0, _outputDocument)

            AutoReportModule.Invoke(StringTable.ReadString(449243), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(145154), 0, StringTable.ReadString(294819), 0, _outputDocument)

            Dim AIC As Double
            Dim Mask As String
            Dim ReadAns1 As String
            Dim ReadAns2 As String
            Dim NumLeft As Integer
            Dim Row As Integer
            ' Only indexes 1 and up are used. Columns 1 and 2 are the left list, and columns 3 and
            ' 4 are the right list. Each list keeps its own row counter.
            Dim Cells(11, 4) As String
            Dim i As Integer

            Row = 0
            NumLeft = 0

            Row = Row + 1
            Cells(Row, 1) = StringTable.ReadString(583102)
            Cells(Row, 2) = D.Models(0).YName

            ' Uses the first T variable's label, or a fallback string when there are none.
            ' Frequency variables below follow the same rule.
            If D.Models(0).NumTVars > 0 Then
                ReadAns1 = D.Models(0).TVars(1).VarNameLabel
            Else
                ReadAns1 = StringTable.ReadString(167297)
            End If

            Row = Row + 1
            Cells(Row, 1) = StringTable.ReadString(618397)
            Cells(Row, 2) = ReadAns1

            If D.Models(0).NumFreqs > 0 Then
                ReadAns2 = D.Models(0).FVars(1).VarNameLabel
            Else
                ReadAns2 = StringTable.ReadString(167297)
            End If

            Row = Row + 1
            Cells(Row, 1) = StringTable.ReadString(950651)
            Cells(Row, 2) = ReadAns2

            Row = Row + 1
            Cells(Row, 1) = StringTable.ReadString(1145103)
            ' The parameter count is active Xs plus one, the same k used in the AIC below.
            Cells(Row, 2) = CStr(Rpt.NumActiveXs + 1)

            Row = Row + 1
            Cells(Row, 1) = StringTable.ReadString(938607)
            Cells(Row, 2) = ListSamples.FormatNumberValue(Rpt.LogLike, _formatMasks(6))

            ' AIC = -2·LogLike + 2k. For example, LogLike −120.5 with 3 active Xs gives k = 4 and
            ' AIC = 241 + 8 = 249.
            AIC = -2 * Rpt.LogLike + 2 * (Rpt.NumActiveXs + 1)

            Row = Row + 1
            Cells(Row, 1) = StringTable.ReadString(1114741)
            Cells(Row, 2) = ListSamples.FormatNumberValue(AIC, _formatMasks(11))

            Row = Row + 1
            Cells(Row, 1) = StringTable.ReadString(989716)
            Cells(Row, 2) = Rpt.Iterations & StringTable.ReadString(278327) & D.MaxIterations

            Row = Row + 1
            Cells(Row, 1) = StringTable.ReadString(1113897)
            Cells(Row, 2) = CStr(D.MinBetaChange)

            Row = Row + 1
            Cells(Row, 1) = StringTable.ReadString(1113936)
            Cells(Row, 2) = ListSamples.FormatNumberValue(Rpt.PctDiffLL, StringTable.ReadString(181898))

            Row = Row + 1
            Cells(Row, 1) = StringTable.ReadString(1413324)
            Cells(Row, 2) = ListSamples.FormatNumberValue(Rpt.Beta(0), _formatMasks(1))

            ' Records the ten left rows. This count alone bounds the output loop.
            NumLeft = Row

            ' Restarts at row 1 so the right-hand pairs line up beside the left ones.
            Row = 0

            Row = Row + 1
            Cells(Row, 3) = StringTable.ReadString(923314)
            Cells(Row, 4) = CStr(_observationCount)

            Row = Row + 1
            Cells(Row, 3) = StringTable.ReadString(923510)
            Cells(Row, 4) = CStr(D.Models(0).N)

            ' The weight sum row appears only when frequency variables exist.
            If D.Models(0).NumFreqs > 0 Then
                Row = Row + 1
                Cells(Row, 3) = StringTable.ReadString(978941)
                Cells(Row, 4) = CStr(D.Models(0).SumWeights)
            End If

            Mask = CurveFitting.BuildNumberMask(1, 20, True)
            ' Only slot 20 is used, as scratch space for the zero-count text. If SumWeights is not
            ' positive, that slot stays Nothing.
            _printBuffer = New Object(20) {}

            If D.Models(0).SumWeights > 0.0 Then

                ' Percent = 100·PcntZero / SumWeights. For example, 30 zeros over a weight of 120
                ' gives 25.
                _printBuffer(20) = D.PcntZero.ToString() & StringTable.ReadString(49839) & ListSamples.FormatNumberValue(100.0 * D.PcntZero / D.Models(0).SumWeights, Mask) & StringTable.ReadString(946137)

            End If

            Row = Row + 1
            Cells(Row, 3) = StringTable.ReadString(1413361)
            Cells(Row, 4) = CStr(_printBuffer(20))

            ' The right list has at most four rows, which is fewer than NumLeft, so every
            ' right-hand pair is written.
            For i = 1 To NumLeft

                AutoReportModule.WriteValues(Cells(i, 1), Cells(i, 2), Cells(i, 3), Cells(i, 4), _outputDocument, "", 0)

            Next

            AutoReportModule.ScaleColumnSpacing(2, 2.0!, _outputDocument)

            ' Uses left alignment and True, where the coefficient table uses Center and False.
            AutoReportModule.ApplyKeepTogetherLayout(_outputDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

        End Sub


    End Class

End Namespace
