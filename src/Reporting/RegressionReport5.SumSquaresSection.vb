' Three report sections for this class are written here, and each follows the same pattern. It
' adds a line to the notes box, sends header rows through AutoReportModule into _reportState when
' HeaderCount is zero, appends one row per item and ends with a keep-together layout call.
' WriteSumSquaresSection lists the _model.PS rows with R² and the change in R². BuildPoissonTable
' lists the _model.PD rows with the terms that enter and leave. WriteBetaNotes builds an equation
' from _model.Mat.Beta. All three share _rowValues, RowIndex, HeaderCount and _reportState, so
' each call overwrites what the previous call left in them.
Namespace Reporting

    Partial Friend NotInheritable Class RegressionReport5

        Private Sub WriteSumSquaresSection()

            Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1267981))
            HeaderCount = 0
            Call AutoReportModule.WriteSectionList(211, 211, SectionIndex, _sectionLists)
            ' Resetting _previousR2 makes the first row's change equal to its own R². Without the
            ' reset, a value left by an earlier call would be subtracted from it.
            _previousR2 = 0
            For RowIndex = 1 To _model.SSMaxVars
                ' HeaderCount only goes up inside the loop and is reset only before it, so the
                ' header rows are written once, before the first data row.
                If HeaderCount = 0 Then
                    Call ChartHelpers.PollForCancel()
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659230), 0, _reportState)
                    Call AutoReportModule.Invoke(StringTable.ReadString(834490), 0, StringTable.ReadString(834490), 0, StringTable.ReadString(653860), 0, StringTable.ReadString(653860), 0, _reportState)
                    Call AutoReportModule.Invoke(StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(259411), 0, _reportState)
                End If
                HeaderCount = HeaderCount + 1
                ' ReDim without Preserve clears every slot, so no value from the previous row can
                ' carry over.
                ReDim _rowValues(5)
                _rowValues(1) = _model.PS(RowIndex).NumTerms
                _rowValues(2) = _model.PS(RowIndex).NumXs
                _rowValues(3) = ListSamples.FormatNumberValue(_model.PS(RowIndex).R2, _model.Fmt(2))
                ' The change is taken before _previousR2 moves to this row's R², so each row shows
                ' its gain over the previous size. For example, R² values 0.40 and 0.55 give
                ' changes 0.40 and 0.15.
                _r2Change = _model.PS(RowIndex).R2 - _previousR2
                _previousR2 = _model.PS(RowIndex).R2
                _rowValues(4) = ListSamples.FormatNumberValue(_r2Change, _model.Fmt(2))
                ' Only slots 1 to 4 are sent, and both R² cells use the format in _model.Fmt(2).
                Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), DefaultInt, _rowValues(4), DefaultInt, _reportState, "", 0)
            Next
            Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        Private Sub BuildPoissonTable()

            Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1268024))
            HeaderCount = 0
            Call AutoReportModule.WriteSectionList(210, 210, SectionIndex, _sectionLists)
            For RowIndex = 1 To _model.iPD
                If HeaderCount = 0 Then
                    Call ChartHelpers.PollForCancel()
                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(659279), 0, _reportState)
                    Call AutoReportModule.Invoke("", 0, "", 0, StringTable.ReadString(834537), 0, StringTable.ReadString(834537), 0, "", 0, StringTable.ReadString(825464), 0, StringTable.ReadString(825464), 0, _reportState)
                    Call AutoReportModule.Invoke(StringTable.ReadString(829292), 0, StringTable.ReadString(856164), 0, StringTable.ReadString(980053), 0, StringTable.ReadString(980064), 0, StringTable.ReadString(656345), 0, StringTable.ReadString(856239), 0, StringTable.ReadString(856254), 0, _reportState)
                End If
                HeaderCount = HeaderCount + 1
                ' The array is cleared on each row, so slot 7 stays empty when Action is 1 and
                ' slot 5 stays empty when SSTotal is not positive.
                ReDim _rowValues(7)
                ' The step number is the row index shifted by the intercept. For example, with
                ' Intercept equal to 1, row 1 shows step 0 and row 2 shows step 1.
                _rowValues(1) = RowIndex - _model.Mdl.Intercept
                If _model.PD(RowIndex).Varin > 0 Then
                    _rowValues(6) = _model.Mdl.Terms(_model.PD(RowIndex).Varin).NameCase
                    ' On step zero the term and MX columns are forced to "0" instead of taking the
                    ' row's own NumTerms and MX.
                    If RowIndex - _model.Mdl.Intercept = 0 Then
                        _rowValues(3) = CStr(0)
                        _rowValues(4) = CStr(0)
                    Else
                        _rowValues(3) = _model.PD(RowIndex).NumTerms
                        _rowValues(4) = _model.PD(RowIndex).MX
                    End If
                Else
                    ' When Varin is not positive there is no term to name, so a fixed label is
                    ' used and columns 3 and 4 become 1 and 0.
                    _rowValues(6) = StringTable.ReadString(341265)
                    _rowValues(3) = 1
                    _rowValues(4) = 0
                End If
                ' Only rows whose Action is not 1 name a removed term in column 7, taken through
                ' VarOut.
                If _model.PD(RowIndex).Action = 1 Then
                    _rowValues(2) = StringTable.ReadString(490193)
                Else
                    _rowValues(2) = StringTable.ReadString(980071)
                    _rowValues(7) = _model.Mdl.Terms(_model.PD(RowIndex).VarOut).NameCase
                End If
                ' The R² cell is left blank unless SSTotal is positive.
                If _model.SSTotal > 0 Then
                    _rowValues(5) = ListSamples.FormatNumberValue(_model.PD(RowIndex).R2, _model.Fmt(2))
                End If
                Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), DefaultInt, _rowValues(3), DefaultInt, _rowValues(4), DefaultInt, _rowValues(5), 0, _rowValues(6), DefaultInt, _rowValues(7), DefaultInt, _reportState, "", 0)
            Next
            Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        Private Sub WriteBetaNotes()

            ' _modelName must start empty, because the Len test below uses an empty string to find
            ' the first labelled term, which is written without a leading sign.
            _modelName = ""
            Dim noteTitle As String
            ' Positions from NoInt to NAX are mapped through Indices. Index 0 sets the string to
            ' the bare coefficient with no label. Later terms add a sign string, then the absolute
            ' coefficient and the XLab label. For example, betas 2, 3 and −1.5 give "2", then the
            ' first joining string followed by 3, then the other joining string followed by 1.5.
            For _loopIndex = _model.Mdl.NoInt To _model.NAX
                RowIndex = _model.Indices(_loopIndex)
                If RowIndex = 0 Then
                    _modelName = ListSamples.FormatNumberValue(_model.Mat.Beta(RowIndex), _titleText)
                ElseIf Len(_modelName) = 0 Then
                    _modelName = ListSamples.FormatNumberValue(_model.Mat.Beta(RowIndex), _titleText) & StringTable.ReadString(1149670) & _model.Mdl.XLab(RowIndex)
                ElseIf _model.Mat.Beta(RowIndex) >= 0 Then
                    _modelName = _modelName & StringTable.ReadString(293499) & ListSamples.FormatNumberValue(_model.Mat.Beta(RowIndex), _titleText) & StringTable.ReadString(1149670) & _model.Mdl.XLab(RowIndex)
                Else
                    _modelName = _modelName & StringTable.ReadString(1753) & ListSamples.FormatNumberValue(Math.Abs(_model.Mat.Beta(RowIndex)), _titleText) & StringTable.ReadString(1149670) & _model.Mdl.XLab(RowIndex)
                End If
            Next
            noteTitle = StringTable.ReadString(757675)
            Call StyleMapper.AppendLine(_panel.RichTextBox_Notes, noteTitle)
            HeaderCount = 0
            Call AutoReportModule.SetReportTitleOnly(noteTitle, 0, _reportState)
            ' The block is a title followed by two single-value lines: one built around the VLab
            ' label at YPos, the other holding the equation.
            Call AutoReportModule.AppendValues(StringTable.ReadString(1270223) & _model.Mdl.VLab(_model.YPos) & StringTable.ReadString(1270284), 0, _reportState, "")
            Call AutoReportModule.AppendValues(StringTable.ReadString(1147894) & _modelName, 0, _reportState, "")
            ' The shared field is cleared so that the equation text does not stay in it after the
            ' notes are written.
            _modelName = ""
            Call AutoReportModule.ApplyKeepTogetherLayout(_reportState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class

End Namespace
