' Three routines each build one report table from `_modelResult`: the model steps, the
' coefficients, and the robust-regression iterations. They all follow the same order: add a note,
' reset `_headerWritten`, write a section list, fill `_rowValues2` for each row and pass it to
' `AutoReportModule` with `_headerState`, then close the block with `ApplyKeepTogetherLayout`. The
' routines share class fields such as `_termNumber`, `_rowValues2` and `_headerWritten`, so each
' one resets what it uses before its loop.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReportWriter

   Private Sub BuildPdTable()
        ' This routine writes out the notes and the table of model steps.
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1268024))
        ' `_headerWritten` counts rows written. It is zero only before the first row, so the
        ' header block below is written once per table.
        _headerWritten = 0
        AutoReportModule.WriteSectionList(210, 210, _lineCount, _sections)
        ' `_termNumber` is a class field, so it keeps its last value after the loop. If `iPD` is
        ' below 1, no rows are written but the layout call still runs.
        For _termNumber = 1 To _modelResult.iPD

            If _headerWritten = 0 Then
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(889878), 0, _headerState)
                AutoReportModule.ApplyRulerJustifications(_rulers(13), _headerState)
                ' These two `Invoke` calls write the two header lines, each with seven text/flag
                ' pairs matching the seven row columns.
                AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(834537), 0, StringTable.ReadString(834537), 0, "", 0, StringTable.ReadString(825464), 0, StringTable.ReadString(825464), 0, _headerState)
                AutoReportModule.Invoke(StringTable.ReadString(829292), 0, StringTable.ReadString(856164), 0, StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(861716), 0, StringTable.ReadString(856239), 0, StringTable.ReadString(856254), 0, _headerState)
            End If

            _headerWritten = _headerWritten + 1
            ' `ReDim` resets every element for each row, so a column not set in this pass (5 when
            ' `SSTotal` is 0, 7 when `Action` is 1) prints empty instead of keeping the previous
            ' row's value. Index 0 is unused.
            ReDim _rowValues2(7)
            ' The step number is offset by `Intercept`: with `Intercept` = 1, the first step
            ' (`_termNumber` 1) shows as 0.
            _rowValues2(1) = _termNumber - _modelResult.Mdl.Intercept

            ' A positive `Varin` is an index into `Terms` for the entered term. Otherwise the row
            ' gets a fixed label with counts 1 and 0.
            If _modelResult.PD(_termNumber).Varin > 0 Then
                'a term was entered at this step
                _rowValues2(6) = _modelResult.Mdl.Terms(_modelResult.PD(_termNumber).Varin).NameCase 'is the variable name
                ' The step that maps to 0 shows zero counts whatever `PD` holds.
                If (_termNumber - _modelResult.Mdl.Intercept) = 0 Then
                    _rowValues2(3) = "0"
                    _rowValues2(4) = "0"
                Else
                    _rowValues2(3) = _modelResult.PD(_termNumber).NumTerms
                    _rowValues2(4) = _modelResult.PD(_termNumber).MX
                End If
            Else
                _rowValues2(6) = StringTable.ReadString(341265)
                _rowValues2(3) = 1
                _rowValues2(4) = 0
            End If

            ' `Action` 1 leaves column 7 empty. Any other action reads the dropped term's name
            ' through `VarOut`, which must then be a valid `Terms` index.
            If _modelResult.PD(_termNumber).Action = 1 Then
                _rowValues2(2) = StringTable.ReadString(490193)
            Else
                _rowValues2(2) = StringTable.ReadString(980071)
                _rowValues2(7) = _modelResult.Mdl.Terms(_modelResult.PD(_termNumber).VarOut).NameCase 'is the variable that was dropped
            End If

            ' R2 is formatted only when `SSTotal` is positive; otherwise column 5 stays empty.
            If _modelResult.SSTotal > 0 Then _rowValues2(5) = ListSamples.FormatNumberValue(_modelResult.PD(_termNumber).R2, _modelResult.FmtCorr)
            'write this row
            AutoReportModule.AppendValues(_rowValues2(1), 0, _rowValues2(2), _doubleFlag, _rowValues2(3), _doubleFlag, _rowValues2(4), _doubleFlag, _rowValues2(5), 0, _rowValues2(6), _doubleFlag, _rowValues2(7), _doubleFlag, _headerState, "", 0)

        Next
        AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
    Private Sub WriteBetaSection()
        ' This routine writes out the notes and the regression coefficients
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1271076))
        _headerWritten = 0
        ' `df` is set from `DFe` before the loop because the probability call below reads
        ' `_modelResult.df`.
        _modelResult.df = _modelResult.DFe
        AutoReportModule.WriteSectionList(145, 13, _lineCount, _sections)
        _equationText = ""
        ' Positions run from `NoInt` to `NAX` and are mapped through `Indices`, so the row order
        ' follows `Indices`, not the term numbers.
        For _alphaIndex = _modelResult.Mdl.NoInt To _modelResult.NAX
            _termNumber = _modelResult.Indices(_alphaIndex)
            ' Rulers and labels are reset only before the first coefficient row.
            If _headerWritten = 0 Then ModelBuilder2.ResetRulers(5, 0, _headerState, _rulers, _labels, _modelResult)
            _headerWritten = _headerWritten + 1
            _betaSignificance = ""
            ' A t value exactly equal to -1.7E+308 skips the probability call and leaves the
            ' significance text empty. Column 7 then shows that same value formatted.
            If _modelResult.Mat.TvBeta(_termNumber) <> -1.7E+308 Then
                ' The result is stored in `_angle` and shown in column 7. It uses a lower bound of
                ' 0, the term's t value, `df` and `AlphaTests`.
                _angle = DistributionFunctions.ComputeRangeProbability(0, _modelResult.Mat.TvBeta(_termNumber), _modelResult.df, _modelResult.AlphaTests)
                ' A p-value equal to `AlphaTests` counts as the first label, since the test is
                ' `<=`.
                If _modelResult.Mat.TpBeta(_termNumber) <= _modelResult.AlphaTests Then
                    _betaSignificance = StringTable.ReadString(202321)
                Else
                    _betaSignificance = StringTable.ReadString(202328)
                End If
            Else
                _angle = -1.7E+308
            End If
            ReDim _rowValues2(7)
            _rowValues2(1) = _modelResult.Mdl.XLab(_termNumber)
            _rowValues2(2) = ListSamples.FormatNumberValue(_modelResult.Mat.Beta(_termNumber), _modelResult.FmtBeta) 'beta estimate
            _rowValues2(3) = ListSamples.FormatNumberValue(_modelResult.Mat.SeBeta(_termNumber), _modelResult.FmtBeta) 'standard error of the beta estimate
            _rowValues2(4) = ListSamples.FormatNumberValue(_modelResult.Mat.TvBeta(_termNumber), _modelResult.FmtT)
            _rowValues2(5) = ListSamples.FormatNumberValue(_modelResult.Mat.TpBeta(_termNumber), _modelResult.FmtPr)
            _rowValues2(6) = _betaSignificance
            _rowValues2(7) = ListSamples.FormatNumberValue(_angle, _modelResult.FmtPr)

            AutoReportModule.AddModelRow(7, _modelResult.SkipChars, _rowValues2, _doubleFlag, _headerState)
            ' The equation is built only when the first value of panel object 242 is nonzero; the
            ' same check guards writing it.
            If _panelObjects(242).V(0) <> 0 Then
                If _termNumber = 0 Then
                    ' Term 0 sets the text to its coefficient alone; later terms are appended
                    ' after it.
                    _equationText = _modelResult.Mat.Beta(_termNumber)
                Else
                    ' If no constant has been written, the first term starts the text without a
                    ' joining string.
                    If Len(_equationText) = 0 Then
                        _equationText = _modelResult.Mat.Beta(_termNumber) & StringTable.ReadString(195739) & _modelResult.Mdl.XLab(_termNumber)
                    Else
                        ' The joining string is added only for non-negative coefficients. A
                        ' negative coefficient carries its own minus sign when converted with `&`,
                        ' so -2.5 is appended as "-2.5".
                        If _modelResult.Mat.Beta(_termNumber) >= 0 Then _equationText = _equationText & StringTable.ReadString(393449)
                        _equationText = _equationText & _modelResult.Mat.Beta(_termNumber) & StringTable.ReadString(195739) & _modelResult.Mdl.XLab(_termNumber)
                    End If
                End If
            End If
        Next

        ' The coefficient table block is closed before the equation gets its own title and block.
        AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        If _panelObjects(242).V(0) <> 0 Then
            'write the regression equation
            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(955085), 0, _headerState)
            AutoReportModule.WriteTextLine(_equationText, 0, _headerState, False, "", StringTable.ReadString(50523), 0)
            ' The text is cleared after writing, so nothing carries into a later report.
            _equationText = ""
            AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End If
    End Sub
    Private Sub FillRobustRows()
        ' This routine writes out the robust regression iteration summary
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1271129))
        _headerWritten = 0
        AutoReportModule.WriteSectionList(8, 3, _lineCount, _sections)
        ' Iterations run from 0 to `iter` - 1, and the printed iteration number starts at 0.
        For _termNumber = 0 To _modelResult.Rob.iter - 1    ' iteration number
            If _headerWritten = 0 Then
                ModelBuilder2.ResetRulers(21, 0, _headerState, _rulers, _labels, _modelResult)
            End If
            _headerWritten = _headerWritten + 1
            ' Six columns are used here, with index 0 unused.
            ReDim _rowValues2(6)
            _rowValues2(1) = _termNumber
            ' The maximum change uses the t format, while the four R columns below use the Y
            ' format.
            _rowValues2(2) = ListSamples.FormatNumberValue(_modelResult.Rob.MaxChange(_termNumber), _modelResult.FmtT)
            _rowValues2(3) = ListSamples.FormatNumberValue(_modelResult.Rob.R25(_termNumber), _modelResult.FmtY)
            _rowValues2(4) = ListSamples.FormatNumberValue(_modelResult.Rob.R50(_termNumber), _modelResult.FmtY)
            _rowValues2(5) = ListSamples.FormatNumberValue(_modelResult.Rob.R75(_termNumber), _modelResult.FmtY)
            _rowValues2(6) = ListSamples.FormatNumberValue(_modelResult.Rob.R100(_termNumber), _modelResult.FmtY)
            ' Every column here passes `_doubleFlag`, whereas the step table passes 0 for its
            ' first and fifth columns.
            AutoReportModule.AppendValues(_rowValues2(1), _doubleFlag, _rowValues2(2), _doubleFlag, _rowValues2(3), _doubleFlag, _rowValues2(4), _doubleFlag, _rowValues2(5), _doubleFlag, _rowValues2(6), _doubleFlag, _headerState, "", 0)
        Next
        ' The same layout call closes this block as in the other two routines.
        AutoReportModule.ApplyKeepTogetherLayout(_headerState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
