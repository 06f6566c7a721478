' Writes two regression tables through the shared report writer and mirrors each table's title
' into the notes text box. WriteRegressionTable prints one row per robust iteration, with the
' largest change and up to four coefficients, and then a final row with the model's final
' coefficients. WriteCoefficientSection prints each coefficient with its standard error and
' confidence bounds. Section 0 takes standard errors from the model, and section 1 takes them from
' the alternate result. Both methods reset the shared TableRowCount so that the header is written
' only before the first row, and both reuse the _rowIndex and _rowValues2 fields as working state.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6

    Private Sub WriteRegressionTable()

        Dim headerOffset As Integer
        Dim column As Integer
        Dim rowOffset As Integer

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1327029))

        ' Resetting to zero makes the header block below run once, before the first data row.
        TableRowCount = 0
        ' The upper bound is inclusive, so there are iter + 1 rows. Rows 0 to iter - 1 show the
        ' robust iterations, and row iter shows the final coefficients.
        For _rowIndex = 0 To _model.Rob.iter
            If (TableRowCount = 0) Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1327029), 0, _reportWriter)
                _rowValues2 = New Object(4) {}
                ' The offset adds one extra coefficient column unless NoInt is 1.
                If (_model.Mdl.NoInt = 1) Then headerOffset = 0 Else headerOffset = 1
                For column = 1 To _model.NX + headerOffset
                    ' Only four header slots exist. For example, with NoInt = 0 and NX = 2,
                    ' columns 1 to 3 get the numbers 0, 1 and 2. With NoInt = 1, columns 1 and 2
                    ' get the numbers 1 and 2.
                    If (column <= 4) Then _rowValues2(column) = StringTable.ReadString(1214543) & CStr(column - 1 + _model.Mdl.NoInt) & StringTable.ReadString(37224)
                Next
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1214307), 0, _reportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(1211438), 0, StringTable.ReadString(1214330), 0, _reportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(834550), 0, StringTable.ReadString(847802), 0, _rowValues2(1), 0, _rowValues2(2), 0, _rowValues2(3), 0, _rowValues2(4), 0, _reportWriter)
            End If

            TableRowCount = TableRowCount + 1
            ' The array is rebuilt for each row, so slots that are not filled stay Nothing. Index
            ' 0 is never used.
            _rowValues2 = New Object(6) {}
            _rowValues2(1) = _rowIndex
            ' The final row, where _rowIndex equals iter, leaves the max-change cell blank.
            If (_rowIndex < _model.Rob.iter) Then _rowValues2(2) = ListSamples.FormatNumberValue(_model.Rob.MaxChange(_rowIndex), _model.Fmt(7))

            If (_model.Mdl.NoInt = 1) Then rowOffset = 0 Else rowOffset = 1
            ' Indices maps each table position to a data column. Only the first four positions
            ' fill slots 3 to 6, and any extra coefficients are dropped.
            For RowIndex = 1 To _model.NAX + rowOffset
                DataIndex = _model.Indices(RowIndex)

                If (RowIndex <= 4) Then

                    If (_rowIndex < _model.Rob.iter) Then
                        _rowValues2(RowIndex + 2) = ListSamples.FormatNumberValue(_model.Rob.Beta(_rowIndex, DataIndex - 1 + _model.Mdl.NoInt), _model.Fmt(1))
                    Else
                        _rowValues2(RowIndex + 2) = ListSamples.FormatNumberValue(_model.Mat.Beta(DataIndex - 1 + _model.Mdl.NoInt), _model.Fmt(1))
                    End If

                End If
            Next
            AutoReportModule.AppendValues(_rowValues2(1), ZeroPad, _rowValues2(2), ZeroPad, _rowValues2(3), ZeroPad, _rowValues2(4), ZeroPad, _rowValues2(5), ZeroPad, _rowValues2(6), ZeroPad, _reportWriter, "", 0)
        Next


        ' Automatic decimals are applied only to the first two columns, which hold the row number
        ' and the max change.
        AutoReportModule.SetColumnFormats(New Integer() {1, 2}, AutoReportModule.AutoDecimalFormatSpec.Automatic, _reportWriter)
        AutoReportModule.ApplyReportLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.None2, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    Private Sub WriteCoefficientSection(section As Integer)
        Dim s As String = Nothing

        ' A section value other than 0 or 1 leaves s as Nothing, which is then used as the title.
        Select Case section
            Case 0
                s = StringTable.ReadString(1327094)
            Case 1
                s = StringTable.ReadString(1327228)
        End Select

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, s)

        TableRowCount = 0
        ' The loop starts at NoInt, so when NoInt is 1 position 0 is skipped.
        For _blockIndex = _model.Mdl.NoInt To _model.NAX
            _rowIndex = _model.Indices(_blockIndex)

            If (TableRowCount = 0) Then
                AutoReportModule.SetReportTitleOnly(s, 0, _reportWriter)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(130270), 0, StringTable.ReadString(991094) & _model.ConfLevelStr & StringTable.ReadString(991125), 0, _reportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(1114863), 0, _reportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(85551), 0, StringTable.ReadString(85614), 0, _reportWriter)
            End If

            TableRowCount = TableRowCount + 1
            _rowValues2 = New Object(5) {}
            _rowValues2(1) = _model.Mdl.XLab(_rowIndex)
            _rowValues2(2) = ListSamples.FormatNumberValue(_model.Mat.Beta(_rowIndex), _model.Fmt(1))

            Select Case section
                Case 0
                    _rowValues2(3) = ListSamples.FormatNumberValue(_model.Mat.SeBeta(_rowIndex), _model.Fmt(10))
                    ' Bounds are written only for a positive standard error. For example, with
                    ' Beta = 2, TTValue = 2 and SeBeta = 0.5, the bounds are 1 and 3.
                    If _model.Mat.SeBeta(_rowIndex) > 0.0 Then
                        _rowValues2(4) = ListSamples.FormatNumberValue(_model.Mat.Beta(_rowIndex) - _model.TTValue * _model.Mat.SeBeta(_rowIndex), _model.Fmt(1))
                        _rowValues2(5) = ListSamples.FormatNumberValue(_model.Mat.Beta(_rowIndex) + _model.TTValue * _model.Mat.SeBeta(_rowIndex), _model.Fmt(1))
                    End If
                Case 1
                    _rowValues2(3) = ListSamples.FormatNumberValue(_alternateResult.Mat.SeBeta(_rowIndex), _model.Fmt(10))
                    ' The positivity test uses the model's standard error even though the bounds
                    ' use the alternate one.
                    If _model.Mat.SeBeta(_rowIndex) > 0.0 Then
                        _rowValues2(4) = ListSamples.FormatNumberValue(_model.Mat.Beta(_rowIndex) - _model.TTValue * _alternateResult.Mat.SeBeta(_rowIndex), _model.Fmt(1))
                        _rowValues2(5) = ListSamples.FormatNumberValue(_model.Mat.Beta(_rowIndex) + _model.TTValue * _alternateResult.Mat.SeBeta(_rowIndex), _model.Fmt(1))
                    End If
            End Select

            AutoReportModule.AddModelRow(5, _model.SkipChars, _rowValues2, ZeroPad, _reportWriter)
            ' The footer with the critical value is attached after the row for the last position,
            ' NAX.
            If _blockIndex = _model.NAX Then AutoReportModule.AddFooterText(StringTable.ReadString(924682) & ListSamples.FormatNumberValue(_model.TTValue, _model.Fmt(12)) & StringTable.ReadString(201514), ZeroPad, _reportWriter, 0)

        Next

        ' The table is laid out to keep together once all rows and the footer have been added.
        AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)


    End Sub

End Class
End Namespace
