' Writes two regression-diagnostic tables and a per-variable summary table into a shared report
' state. The first table holds the residual serial correlations and the second the Durbin-Watson
' test. BuildReport and WriteVariableSummary follow the same sequence for each block: they set a
' title, append header rows, add data rows, and then close the block with ApplyKeepTogetherLayout.
' The fields _currentLine, _correlationLimitText, _rowValues, _barWidth and _columnCount act as
' class-level scratch values, overwritten each time they are used. The Durbin-Watson figures are
' read from _model only after FillDesignMatrix(0, _model) has been called.
Namespace Reporting
    Partial Friend NotInheritable Class RegressionReport5

        ''' <summary>
        ''' Writes both the serial-correlation block and the Durbin-Watson block. It returns early,
        ''' after closing the first block and a short notice, when N exceeds the Durbin-Watson row
        ''' limit.
        ''' </summary>
        Private Sub BuildReport()
            Dim Dec As Integer

            'Analysis of Serial Correlations residuals
            With Me._panel
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1270145))
                AutoReportModule.WriteSectionList(154, 129, SectionIndex, _sectionLists)
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1164065), 0, _reportState)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, "", 0, StringTable.ReadString(1160138), 0, _reportState)
                AutoReportModule.Invoke(StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(848916), 0, StringTable.ReadString(203780), 0, _reportState)
                ' Lays out 24 lags as three lag/value pairs per row, so row r shows lags r, r+8
                ' and r+16. For example, row 3 shows lags 3, 11 and 19.
                For RowIndex = 1 To 8
                    AutoReportModule.AppendValues(RowIndex, DefaultInt, ListSamples.FormatNumberValue(_model.Mat.SerialCorr(RowIndex), _model.Fmt(2)), DefaultInt, RowIndex + 8, DefaultInt, ListSamples.FormatNumberValue(_model.Mat.SerialCorr(RowIndex + 8), _model.Fmt(2)), DefaultInt, RowIndex + 16, DefaultInt, ListSamples.FormatNumberValue(_model.Mat.SerialCorr(RowIndex + 16), _model.Fmt(2)), DefaultInt, _reportState, "", 0)
                Next
                _correlationLimitText = GlobalSettings.EmptyValue
                ' The significance band is 2/sqrt(n) over the non-missing residuals, so 100
                ' residuals give 0.2. When the count is zero, the text stays EmptyValue and the
                ' division is never attempted.
                If (_model.NumNoMissResid > 0) Then _correlationLimitText = ListSamples.FormatNumberValue(2.0! / Math.Sqrt(_model.NumNoMissResid), _model.Fmt(2))
                AutoReportModule.AddBottomInfo1Parts(StringTable.ReadString(1267601) & _correlationLimitText & StringTable.ReadString(201514), 0, _reportState, 0)
                Dim columns(2) As Integer
                ' Picks one column from each of the three lag/value pairs for left justification.
                ' The other columns keep the block's centred layout.
                columns(0) = 1 : columns(1) = 3 : columns(2) = 5
                AutoReportModule.SetColumnJustifications(columns, MatrixPrintHelpers.Defaults.Left, _reportState)
                AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1267771), 0, _reportState)
                ' The row limit is copied into _model.DW.MaxN before the comparison, so the model
                ' carries the same limit that is reported in the message.
                _model.DW.MaxN = GlobalSettings.MaximumRowHeight
                If (_model.DW.MaxN < _model.N) Then ' too few obs for Durbin-Watson
                    AutoReportModule.AppendFormattedNumber("", 0, _reportState, 3)
                    ' The notice quotes both the limit and the actual N. After the notice, the
                    ' block is closed left-aligned and the method exits, so none of the
                    ' Durbin-Watson rows below are written.
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1160234) & GlobalSettings.MaximumRowHeight & StringTable.ReadString(1160339) & _model.N & StringTable.ReadString(201514), 0, _reportState, 3)
                    AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
                    Exit Sub
                End If
                'durbin-watson
                SolverRoutines.FillDesignMatrix(0, _model)
                ' Dec is 0 when either FmtV(8) or FmtV(12) is zero, and otherwise the larger of
                ' the two. For example, FmtV(8)=4 and FmtV(12)=3 give 4.
                Dec = (_model.FmtV(12))
                If ((_model.FmtV(8) = 0)) Then
                    Dec = 0
                Else
                    If ((_model.FmtV(12) = 0)) Then
                        Dec = 0
                    Else
                        Dec = (_model.FmtV(12))
                        If ((_model.FmtV(8) > _model.FmtV(12))) Then Dec = (_model.FmtV(8))
                    End If
                End If
                AutoReportModule.Invoke("", 0, StringTable.ReadString(830729), 0, StringTable.ReadString(826242), 0, _reportState)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(924443), 0, StringTable.ReadString(1213158), 0, _reportState)
                ' The third header cell embeds the alpha level as text, which keeps the column
                ' heading consistent with the threshold used for the verdicts below.
                AutoReportModule.Invoke(StringTable.ReadString(822346), 0, StringTable.ReadString(1270196), 0, (_model.AlphaAssumptionsStr) & StringTable.ReadString(923872), 0, _reportState)
                AutoReportModule.AppendValues(StringTable.ReadString(888732), 0, ListSamples.FormatNumberValue(_model.DW.DW, _model.Fmt(12)), DefaultInt, _reportState, "", 0)

                ' A negative probability marks a test that was not run, so the verdict cell is
                ' left blank. Otherwise, a probability below AlphaAssumptions selects the first
                ' verdict text. For example, with alpha 0.05, a PosProb of 0.01 gives string
                ' 202321 and 0.2 gives 202328.
                If (_model.DW.PosProb < 0.0) Then 'check for no test
                    _currentLine = ""
                Else
                    If (_model.DW.PosProb < _model.AlphaAssumptions) Then
                        _currentLine = StringTable.ReadString(202321)
                    Else
                        _currentLine = StringTable.ReadString(202328)
                    End If
                End If
                AutoReportModule.AppendValues(StringTable.ReadString(1160695), 0, ListSamples.FormatNumberValue(_model.DW.PosProb, _model.Fmt(8)), DefaultInt, _currentLine, 0, _reportState, "", 0)
                ' Uses the same negative-means-no-test rule as the positive-correlation row.
                ' _currentLine is reset here, so the earlier verdict never carries over into this
                ' row.
                If (_model.DW.NegProb < 0.0) Then 'check for no test
                    _currentLine = ""
                Else
                    ' The negative-correlation verdict is judged against AlphaAssumptions.
                    If (_model.DW.NegProb < _model.AlphaAssumptions) Then
                        _currentLine = StringTable.ReadString(202321)
                    Else
                        _currentLine = StringTable.ReadString(202328)
                    End If
                End If
                AutoReportModule.AppendValues(StringTable.ReadString(1160776), 0, ListSamples.FormatNumberValue(_model.DW.NegProb, _model.Fmt(8)), DefaultInt, _currentLine, 0, _reportState, "", 0)
                ' Left-justifies the verdict column, which holds text rather than numbers.
                AutoReportModule.SetColumnJustificationAt(3, MatrixPrintHelpers.Defaults.Left, _reportState)
                AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
            End With
        End Sub

        ''' <summary>
        ''' Adds one row per model variable, 1 to MC. HeaderCount is zero only on the first pass, so
        ''' the title and header rows are written once. When MC is below 1, no header or rows are
        ''' written, but the layout call still runs.
        ''' </summary>
        Private Sub WriteVariableSummary()
            With Me._panel
                StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(715283))
                HeaderCount = 0
                For RowIndex = 1 To (_model.MC)
                    ' A fresh array is built for each row. Index 0 is never filled, and the count
                    ' of 6 passed to AddModelRow covers slots 1 to 6.
                    _rowValues = New Object(6) {}
                    If (HeaderCount = 0) Then
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(203830), 0, _reportState)
                        AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(130270), 0, _reportState)
                        AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(623568), 0, StringTable.ReadString(207229), 0, StringTable.ReadString(837615), 0, StringTable.ReadString(83264), 0, StringTable.ReadString(83279), 0, _reportState)
                    End If

                    _rowValues(1) = ((_model.Mdl.XLab((RowIndex))))
                    _rowValues(2) = (_model.N)
                    _rowValues(3) = ListSamples.FormatNumberValue(_model.Mat.Mean((RowIndex)), _model.Fmt(5))
                    ' IR and IC map the variable to its diagonal cell in ScaledMatrix. The
                    ' standard deviation is then sqrt(|S|/(N-1)), so S=36 with N=10 gives 2.
                    _barWidth = (_model.IR(RowIndex, RowIndex)) : _columnCount = (_model.IC(RowIndex, RowIndex))
                    If ((_model.Mat.ScaledMatrix(_barWidth, _columnCount) > 0) And (_model.N > 1)) Then
                        _rowValues(4) = ListSamples.FormatNumberValue(Math.Sqrt(Math.Abs(_model.Mat.ScaledMatrix(_barWidth, _columnCount) / (_model.N - 1))), _model.Fmt(9))
                    Else
                        ' When the diagonal value is not positive or N is at most 1, the raw
                        ' sentinel -1.7E+308 is stored instead of a formatted string.
                        _rowValues(4) = (-1.7E+308)
                    End If
                    _rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.MinHold((RowIndex)), _model.Fmt(14))
                    _rowValues(6) = ListSamples.FormatNumberValue(_model.Mat.MaxHold((RowIndex)), _model.Fmt(14))
                    AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues, DefaultInt, _reportState)
                    ' Counting rows here is what stops the header block from repeating on later
                    ' iterations.
                    HeaderCount = HeaderCount + 1
                Next
                AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)
            End With
        End Sub

    End Class
End Namespace
