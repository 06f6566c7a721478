' Writes three report sections, each by appending a note line to the panel's RichTextBox_Notes and
' then building a table or text block through AutoReportModule on _reportState, closed by
' ApplyKeepTogetherLayout. Each routine walks _model.Indices from _model.Mdl.NoInt to _model.NAX
' and maps each loop position to a coefficient row through RowIndex. The class fields _loopIndex,
' RowIndex, HeaderCount, _modelName and _rowValues are reused by each routine, so each one resets
' the fields it depends on before its loop.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport5

    Private Sub WriteCoefficientSummary()

        Dim S As String

        _modelName = ""
        ' Builds the fitted equation as text. Row 0 contributes only its Beta value, while every
        ' other row adds its coefficient, the text from string 195739 and its XLab label.
        For _loopIndex = _model.Mdl.NoInt To _model.NAX
            RowIndex = _model.Indices(_loopIndex)
            If RowIndex = 0 Then
                _modelName = _model.Mat.Beta(RowIndex)
            ElseIf Len(_modelName) = 0 Then
                _modelName = _model.Mat.Beta(RowIndex).ToString() & StringTable.ReadString(195739) & _model.Mdl.XLab(RowIndex)
            Else
                ' The sign goes into the joining text rather than the number. A Beta of -2.5
                ' appends string 295317 and then 2.5 from Math.Abs, while 2.5 would append string
                ' 393449 and 2.5.
                If _model.Mat.Beta(RowIndex) >= 0 Then
                    _modelName = _modelName & StringTable.ReadString(393449) & _model.Mat.Beta(RowIndex).ToString() & StringTable.ReadString(195739) & _model.Mdl.XLab(RowIndex)
                Else
                    _modelName = _modelName & StringTable.ReadString(295317) & Math.Abs(_model.Mat.Beta(RowIndex)).ToString() & StringTable.ReadString(195739) & _model.Mdl.XLab(RowIndex)
                End If
            End If
        Next _loopIndex

        S = StringTable.ReadString(757790)

        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, S)
        End With

        ' Reset so the text block starts with fresh header handling, and the note text S doubles
        ' as the block title.
        HeaderCount = 0
        AutoReportModule.SetReportTitleOnly(S, 0, _reportState)

        AutoReportModule.AddFooterText(StringTable.ReadString(1270291), 0, _reportState, 0)
        ' The response label is taken from VLab at YPos, placed between two table strings, and
        ' followed by the equation built above.
        AutoReportModule.AppendValues(StringTable.ReadString(1270223) & _model.Mdl.VLab(_model.YPos) & StringTable.ReadString(1270284), 0, _reportState, "")
        AutoReportModule.AppendValues(_modelName, 0, _reportState, "")
        ' Cleared once its text has been written.
        _modelName = ""

        AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Sub WriteAlphaSummary()
        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1268065))
        End With

        HeaderCount = 0
        ' Sets df to DFe before ComputeRangeProbability reads _model.df below.
        _model.df = _model.DFe
        _modelName = ""
        For _loopIndex = _model.Mdl.NoInt To _model.NAX
            RowIndex = _model.Indices(_loopIndex)
            ' HeaderCount is zero only on the first pass, so the title and the three Invoke header
            ' rows are written once, above the first data row. The last header cell embeds
            ' AlphaTestsStr.
            If HeaderCount = 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1268140), 0, _reportState)

                AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(1270563), 0, "", 0, "", 0, _reportState)
                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, "", 0, "", 0, StringTable.ReadString(822485), 0, _reportState)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(918874) & _model.AlphaTestsStr & StringTable.ReadString(244240), 0, _reportState)
            End If

            HeaderCount = HeaderCount + 1

            _axisLabel = ""

            ' Rows whose t-value equals -1.7E+308 skip the probability call, take that same value
            ' for ContributionOmega and keep an empty label.
            If _model.Mat.TvBeta(RowIndex) <> -1.7E+308 Then
                ContributionOmega = DistributionFunctions.ComputeRangeProbability(0, _model.Mat.TvBeta(RowIndex), _model.df, _model.AlphaTests)

                ' Compares the p-value with AlphaTests. With AlphaTests 0.05, a TpBeta of 0.03
                ' picks string 202321 and 0.2 picks string 202328.
                If _model.Mat.TpBeta(RowIndex) <= _model.AlphaTests Then
                    _axisLabel = StringTable.ReadString(202321)
                Else
                    _axisLabel = StringTable.ReadString(202328)
                End If
            Else
                ContributionOmega = -1.7E+308
            End If
            ' ReDim clears the row each pass. Slots 1 to 6 are filled, matching the 6 columns
            ' passed to AddModelRow.
            ReDim _rowValues(8)
            _rowValues(1) = _model.Mdl.XLab(RowIndex)
            _rowValues(2) = ListSamples.FormatNumberValue(_model.Mat.Beta(RowIndex), _model.Fmt(1))
            _rowValues(3) = ListSamples.FormatNumberValue(_model.Mat.SeBeta(RowIndex), _model.Fmt(10))
            _rowValues(4) = ListSamples.FormatNumberValue(_model.Mat.TvBeta(RowIndex), _model.Fmt(12))
            _rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.TpBeta(RowIndex), _model.Fmt(8))
            _rowValues(6) = _axisLabel
            AutoReportModule.AddModelRow(6, _model.SkipChars, _rowValues, DefaultInt, _reportState)
        Next _loopIndex
        ' Only the sixth column, which holds the text label, is left-justified. The other columns
        ' keep the centred layout.
        AutoReportModule.SetColumnJustificationAt(6, MatrixPrintHelpers.Defaults.Left, _reportState)

        AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

    Private Sub WriteConfidenceSummary()
        Dim S As String

        With _panel
            StyleMapper.AppendLine(.RichTextBox_Notes, StringTable.ReadString(1268498))
        End With

        HeaderCount = 0
        For _loopIndex = _model.Mdl.NoInt To _model.NAX
            RowIndex = _model.Indices(_loopIndex)
            If HeaderCount = 0 Then
                S = StringTable.ReadString(1268599)
                AutoReportModule.SetReportTitleOnly(S, 0, _reportState)

                AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _model.ConfLevelStr & StringTable.ReadString(991125), 0, _reportState)
                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(1114863), 0, _reportState)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportState)
            End If
            HeaderCount = HeaderCount + 1

            ' Slots 4 and 5 hold the interval bounds. They stay at their ReDim default when SeBeta
            ' is not positive, so those rows print without bounds.
            ReDim _rowValues(5)
            _rowValues(1) = _model.Mdl.XLab(RowIndex)
            _rowValues(2) = ListSamples.FormatNumberValue(_model.Mat.Beta(RowIndex), _model.Fmt(1))
            _rowValues(3) = ListSamples.FormatNumberValue(_model.Mat.SeBeta(RowIndex), _model.Fmt(10))
            If _model.Mat.SeBeta(RowIndex) > 0 Then
                ' The bounds are Beta ± TTValue × SeBeta. With Beta 2, SeBeta 0.5 and TTValue 2,
                ' the bounds are 1 and 3, both formatted with Fmt(1) like Beta.
                _rowValues(4) = ListSamples.FormatNumberValue(_model.Mat.Beta(RowIndex) - _model.TTValue * _model.Mat.SeBeta(RowIndex), _model.Fmt(1))
                _rowValues(5) = ListSamples.FormatNumberValue(_model.Mat.Beta(RowIndex) + _model.TTValue * _model.Mat.SeBeta(RowIndex), _model.Fmt(1))
            End If
            AutoReportModule.AddModelRow(5, _model.SkipChars, _rowValues, DefaultInt, _reportState)
            ' The footer is added once, after the row for the last index NAX. It reports the
            ' critical value TTValue formatted with Fmt(12).
            If _loopIndex = _model.NAX Then
                AutoReportModule.AddFooterText(StringTable.ReadString(1268686) & ListSamples.FormatNumberValue(_model.TTValue, _model.Fmt(12)) & StringTable.ReadString(201514), DefaultInt, _reportState, 0)
            End If
        Next _loopIndex

        AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
