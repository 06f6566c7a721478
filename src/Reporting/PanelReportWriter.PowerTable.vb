' Writes two coefficient tables into the report: one with significance tests and optional power,
' one with confidence intervals. Each method writes a note line to the panel's notes box, loops
' over model positions NoInt through NAX, maps each position to a coefficient through Indices, and
' emits the title and three header rows only on the first pass. Rows are built in the shared
' _rowValues array and passed to AddModelRow with _rowCount and HeaderInfo, and
' ApplyKeepTogetherLayout finishes each table. Both methods use PassCounter, _loopIndex and
' _currentIndex from the class.
Namespace Reporting
    Partial Friend NotInheritable Class PanelReportWriter

        'Produces coefficient tables.
        Private Sub WritePowerTable()
            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1268065))
            PassCounter = 0
            ' df must be set before the loop because ComputeRangeProbability reads _model.df for
            ' every row.
            _model.df = _model.DFe

            Name = ""

            '  Generate lines of regression table, one for each parameter
            For _loopIndex = _model.Mdl.NoInt To _model.NAX
                _currentIndex = _model.Indices(_loopIndex)  ' Find which coefficient this refers to
                ' PassCounter is zero only on the first pass, so the headers are written once. If
                ' NoInt exceeds NAX, no headers or rows appear, but the footer and layout below
                ' still run.
                If PassCounter = 0 Then
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1268140), 0, HeaderInfo)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(1268201), 0, "", 0, "", 0, HeaderInfo)
                    AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(853738), 0, "", 0, "", 0, StringTable.ReadString(822485), 0, HeaderInfo)
                    ' The last header cell is filled only when power is requested, which keeps the
                    ' header in step with the power column.
                    AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & _model.AlphaTestsStr & StringTable.ReadString(244240), 0, If(_model.ComputePower > 0, StringTable.ReadString(920021), ""), 0, HeaderInfo)
                End If
                PassCounter += 1
                Title = ""
                ' These are reset on every row so that values from the previous coefficient do not
                ' carry over. The -1.7E+308 marker stays in place when no power is computed.
                ComputedPower = -1.7E+308

                ' When the t value holds the -1.7E+308 marker, the label and power are both
                ' skipped.
                If _model.Mat.TvBeta(_currentIndex) <> -1.7E+308 Then
                    If _model.ComputePower > 0 Then
                        ComputedPower = DistributionFunctions.ComputeRangeProbability(0, _model.Mat.TvBeta(_currentIndex), _model.df, _model.AlphaTests)
                    End If
                    ' For example, a p value of 0.03 against an AlphaTests of 0.05 gives the first
                    ' label, and a p value of 0.08 gives the second.
                    If _model.Mat.TpBeta(_currentIndex) <= _model.AlphaTests Then
                        Title = StringTable.ReadString(202321)
                    Else
                        Title = StringTable.ReadString(202328)
                    End If
                End If

                ' ReDim on every row gives a fresh array with slots 0 to 8, of which 1 to 8 are
                ' used, and that matches the count of 8 passed to AddModelRow.
                ReDim _rowValues(8)
                _rowValues(1) = _model.Mdl.XLab(_currentIndex)
                _rowValues(2) = ListSamples.FormatNumberValue(_model.Mat.Beta(_currentIndex), _model.Fmt(1))
                _rowValues(3) = ListSamples.FormatNumberValue(_model.Mat.SeBeta(_currentIndex), _model.Fmt(10))
                _rowValues(4) = ListSamples.FormatNumberValue(_model.Mat.StdBeta(_currentIndex), _model.Fmt(2))
                _rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.TvBeta(_currentIndex), _model.Fmt(12))
                _rowValues(6) = ListSamples.FormatNumberValue(_model.Mat.TpBeta(_currentIndex), _model.Fmt(8))
                _rowValues(7) = Title
                ' The power cell is left blank whenever IsVisible is true.
                _rowValues(8) = If(IsVisible, "", ListSamples.FormatNumberValue(ComputedPower, _model.Fmt(8)))
                AutoReportModule.AddModelRow(8, _model.SkipChars, _rowValues, _rowCount, HeaderInfo)
            Next

            If _model.ComputePower > 0 Then
                ' This footer is added once, after all rows, and only when power is computed. It
                ' passes 0 where the confidence table passes _rowCount.
                AutoReportModule.AddFooterText(StringTable.ReadString(1268262) & _model.AlphaTestsStr & StringTable.ReadString(201514), 0, HeaderInfo, 0)
            End If

            ' Column 7 holds the text label, so it is left-justified while the other columns keep
            ' their default alignment.
            AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, HeaderInfo)
            AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        'Produces coefficient tables.
        Private Sub WriteConfidenceTable()
            Dim tableTitle As String

            StyleMapper.AppendLine(_panelForm.RichTextBox_Notes, StringTable.ReadString(1268498))
            PassCounter = 0

            '  Generate lines of regression table, one for each parameter
            For _loopIndex = _model.Mdl.NoInt To _model.NAX
                _currentIndex = _model.Indices(_loopIndex)  ' Find which coefficient this refers to
                If PassCounter = 0 Then
                    tableTitle = StringTable.ReadString(1268599)
                    AutoReportModule.SetReportTitleOnly(tableTitle, 0, HeaderInfo)
                    AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _model.ConfLevelStr & StringTable.ReadString(991125), 0, HeaderInfo)
                    AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(1114863), 0, HeaderInfo)
                    AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, HeaderInfo)
                End If

                PassCounter += 1

                ' Because the array is redimensioned on every row, slots 4 and 5 stay empty when
                ' the standard error is not positive. Without this, the previous row's bounds
                ' would appear again.
                ReDim _rowValues(5)
                _rowValues(1) = _model.Mdl.XLab(_currentIndex)
                _rowValues(2) = ListSamples.FormatNumberValue(_model.Mat.Beta(_currentIndex), _model.Fmt(1))
                _rowValues(3) = ListSamples.FormatNumberValue(_model.Mat.SeBeta(_currentIndex), _model.Fmt(10))
                If _model.Mat.SeBeta(_currentIndex) > 0 Then
                    ' The bounds are Beta plus or minus TTValue times SeBeta. For example, Beta
                    ' 2.0, SE 0.5 and TTValue 2.0 give 1.0 and 3.0.
                    _rowValues(4) = ListSamples.FormatNumberValue(_model.Mat.Beta(_currentIndex) - _model.TTValue * _model.Mat.SeBeta(_currentIndex), _model.Fmt(1))
                    _rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.Beta(_currentIndex) + _model.TTValue * _model.Mat.SeBeta(_currentIndex), _model.Fmt(1))
                End If
                AutoReportModule.AddModelRow(5, _model.SkipChars, _rowValues, _rowCount, HeaderInfo)

                'If this is the last line of the table create a table
                'footnote for the current confidence level.
                If _loopIndex = _model.NAX Then
                    AutoReportModule.AddFooterText(StringTable.ReadString(1268686) & ListSamples.FormatNumberValue(_model.TTValue, _model.Fmt(12)) & StringTable.ReadString(201514), _rowCount, HeaderInfo, 0)
                End If
            Next

            AutoReportModule.ApplyKeepTogetherLayout(HeaderInfo, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub
    End Class
End Namespace
