' Writes three regression report tables into a shared report writer, and before each one appends
' its heading to the notes rich text box. AppendCoefficientRows writes one row per coefficient
' position chosen through _model.Indices, and tableKind selects whether standard errors and tests
' come from _model or _alternateResult. WriteBetaSummary builds a single equation string in the
' shared _fileName field, writes it under the dependent variable label, and then clears it.
' WriteRobustnessTable writes one row per robustness iteration. Each method resets TableRowCount
' so that its header rows are emitted just before its first data row, and each applies a layout to
' the rows once they are all written.
Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6
   Inherits Object

    ''' <summary>
    ''' With tableKind 0, standard errors, t values and p values come from _model.Mat. With 1 they
    ''' come from _alternateResult.Mat, while labels, coefficients and standardized coefficients
    ''' still come from _model.
    ''' </summary>
    Private Sub AppendCoefficientRows(ByVal tableKind As Integer)
        Dim Prf As String
        Select Case tableKind
            Case 0
                Prf = StringTable.ReadString(1326754)
            Case 1
                Prf = StringTable.ReadString(1326861)
        End Select
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, Prf)
        ' The header block inside the loop runs only while TableRowCount is zero, so resetting it
        ' here gives each table exactly one set of headers.
        TableRowCount = 0

        _model.df = _model.DFe

        _fileName = ""

        ' Positions run from Mdl.NoInt to NAX, and Indices maps each position to a coefficient
        ' slot. If NoInt is greater than NAX, the loop body never runs, so neither headers nor
        ' rows are written.
        For _blockIndex = _model.Mdl.NoInt To _model.NAX
            _rowIndex = _model.Indices(_blockIndex)

            If TableRowCount = 0 Then
                AutoReportModule.SetReportTitleOnly(Prf, 0, _reportWriter)
                ' Three header rows are written. The last one wraps AlphaTestsStr between two
                ' fixed strings so the significance column shows the level in use.
                AutoReportModule.Invoke("", 0, StringTable.ReadString(204492), 0, StringTable.ReadString(130270), 0, "", 0, StringTable.ReadString(1270563), 0, "", 0, "", 0, _reportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(856006), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(294830), 0, StringTable.ReadString(853738), 0, "", 0, "", 0, StringTable.ReadString(822485), 0, _reportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(924458), 0, StringTable.ReadString(924467), 0, StringTable.ReadString(847827), 0, StringTable.ReadString(924420), 0, StringTable.ReadString(828110), 0, (StringTable.ReadString(918874) + _model.AlphaTestsStr + StringTable.ReadString(244240)), 0, _reportWriter)
            End If
            TableRowCount = TableRowCount + 1

            ' The array is resized to indices 0 to 8, but only slots 1 to 7 are filled here, and
            ' AddModelRow is given a column count of 7.
            ReDim _rowValues2(8)
            _rowValues2(1) = _model.Mdl.XLab(_rowIndex)
            _rowValues2(2) = ListSamples.FormatNumberValue(_model.Mat.Beta(_rowIndex), _model.Fmt(1))
            _rowValues2(4) = ListSamples.FormatNumberValue(_model.Mat.StdBeta(_rowIndex), _model.Fmt(2))
            Select Case tableKind
                Case 0
                    _rowValues2(3) = ListSamples.FormatNumberValue(_model.Mat.SeBeta(_rowIndex), _model.Fmt(10))
                    _rowValues2(5) = ListSamples.FormatNumberValue(_model.Mat.TvBeta(_rowIndex), _model.Fmt(12))
                    _rowValues2(6) = ListSamples.FormatNumberValue(_model.Mat.TpBeta(_rowIndex), _model.Fmt(8))
                    _significanceMark = ""
                    ' A row whose t value is exactly -1.7E+308 keeps an empty significance mark.
                    ' Otherwise the p value decides the mark: with AlphaTests 0.05, p 0.03 gets
                    ' the first mark and p 0.2 gets the second.
                    If _model.Mat.TvBeta(_rowIndex) <> -1.7E+308 Then
                        ' Because the comparison is <=, a p value equal to AlphaTests gets the
                        ' first mark.
                        If _model.Mat.TpBeta(_rowIndex) <= _model.AlphaTests Then
                            _significanceMark = StringTable.ReadString(202321)
                        Else
                            _significanceMark = StringTable.ReadString(202328)
                        End If
                    End If
                Case 1
                    _rowValues2(3) = ListSamples.FormatNumberValue(_alternateResult.Mat.SeBeta(_rowIndex), _model.Fmt(10))
                    _rowValues2(5) = ListSamples.FormatNumberValue(_alternateResult.Mat.TvBeta(_rowIndex), _model.Fmt(12))
                    _rowValues2(6) = ListSamples.FormatNumberValue(_alternateResult.Mat.TpBeta(_rowIndex), _model.Fmt(8))
                    _significanceMark = ""
                    If _alternateResult.Mat.TvBeta(_rowIndex) <> -1.7E+308 Then
                        ' The alternate p values are still compared against _model.AlphaTests, so
                        ' both table kinds use the same level.
                        If _alternateResult.Mat.TpBeta(_rowIndex) <= _model.AlphaTests Then
                            _significanceMark = StringTable.ReadString(202321)
                        Else
                            _significanceMark = StringTable.ReadString(202328)
                        End If
                    End If
            End Select
            _rowValues2(7) = _significanceMark

            AutoReportModule.AddModelRow(7, _model.SkipChars, _rowValues2, ZeroPad, _reportWriter)

        Next

        ' Column 7, which holds the significance mark, is left-justified.
        AutoReportModule.SetColumnJustificationAt(7, MatrixPrintHelpers.Defaults.Left, _reportWriter)
        AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    ''' <summary>
    ''' Builds one equation line. The slot 0 coefficient is written as a bare number with no label.
    ''' Every other term is the value, a separator string and its XLab label. The sign is carried by
    ''' the joining string: a non-negative beta uses one joiner, and a negative beta uses another
    ''' joiner followed by its absolute value. For example, slot 0 at 2.5 followed by slot 3 at -1.2
    ''' gives "2.5", then the negative joiner, "1.2", the separator and the label for slot 3.
    ''' </summary>
    Private Sub WriteBetaSummary()
        Dim Prf As String = StringTable.ReadString(656202)
        StyleMapper.AppendLine(_panel.RichTextBox_Notes, Prf)
        TableRowCount = 0

        _fileName = ""

        For _blockIndex = _model.Mdl.NoInt To _model.NAX
            _rowIndex = _model.Indices(_blockIndex)

            If _rowIndex = 0 Then
                _fileName = CStr(_model.Mat.Beta(_rowIndex))
            ElseIf Len(_fileName) = 0 Then
                _fileName = (_model.Mat.Beta(_rowIndex).ToString + StringTable.ReadString(1149670) + _model.Mdl.XLab(_rowIndex))
            Else
                If _model.Mat.Beta(_rowIndex) >= 0.0 Then
                    _fileName = (_fileName + StringTable.ReadString(293499) + _model.Mat.Beta(_rowIndex).ToString + StringTable.ReadString(1149670) + _model.Mdl.XLab(_rowIndex))
                Else
                    _fileName = (_fileName + StringTable.ReadString(1753) + System.Math.Abs(_model.Mat.Beta(_rowIndex)).ToString + StringTable.ReadString(1149670) + _model.Mdl.XLab(_rowIndex))
                End If
            End If

        Next
        AutoReportModule.SetReportTitleOnly(Prf, 0, _reportWriter)

        ' The first line is the dependent variable's label, taken from VLab at YPos. The equation
        ' text follows on the next line.
        AutoReportModule.WriteRow3(_model.Mdl.VLab(_model.YPos) + StringTable.ReadString(481406), 0, _reportWriter, False, False, "", StringTable.ReadString(50523), 0)
        AutoReportModule.WriteRow3(_fileName, 0, _reportWriter, False, False, "", StringTable.ReadString(50523), 0)
        ' _fileName is shared with AppendCoefficientRows, which also clears it at its start, so it
        ' is emptied once written.
        _fileName = ""

        AutoReportModule.ApplyKeepTogetherLayout(_reportWriter, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

    Private Sub WriteRobustnessTable()

        StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(1326970))
        TableRowCount = 0

        ' Rows are written for iterations 0 to Rob.iter - 1. When iter is zero, nothing is written
        ' apart from the notes heading and the layout call.
        For _rowIndex = 0 To _model.Rob.iter - 1
            If TableRowCount = 0 Then
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1326970), 0, _reportWriter)
                AutoReportModule.Invoke("", 0, StringTable.ReadString(1214307), 0, "", 0, "", 0, "", 0, "", 0, _reportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(1211438), 0, StringTable.ReadString(1214330), 0, StringTable.ReadString(1214349), 0, _reportWriter)
                AutoReportModule.Invoke(StringTable.ReadString(834550), 0, StringTable.ReadString(847802), 0, StringTable.ReadString(1214432), 0, StringTable.ReadString(1214441), 0, StringTable.ReadString(1214450), 0, StringTable.ReadString(1214459), 0, _reportWriter)
            End If
            TableRowCount = TableRowCount + 1

            ReDim _rowValues2(6)
            ' The first column holds the raw iteration index, not a formatted value.
            _rowValues2(1) = _rowIndex
            _rowValues2(2) = ListSamples.FormatNumberValue(_model.Rob.MaxChange(_rowIndex), _model.Fmt(7))
            _rowValues2(3) = ListSamples.FormatNumberValue(_model.Rob.R25(_rowIndex), _model.Fmt(14))
            _rowValues2(4) = ListSamples.FormatNumberValue(_model.Rob.R50(_rowIndex), _model.Fmt(14))
            _rowValues2(5) = ListSamples.FormatNumberValue(_model.Rob.R75(_rowIndex), _model.Fmt(14))
            _rowValues2(6) = ListSamples.FormatNumberValue(_model.Rob.R100(_rowIndex), _model.Fmt(14))
            AutoReportModule.AppendValues(_rowValues2(1), ZeroPad, _rowValues2(2), ZeroPad, _rowValues2(3), ZeroPad, _rowValues2(4), ZeroPad, _rowValues2(5), ZeroPad, _rowValues2(6), ZeroPad, _reportWriter, "", 0)

        Next

        ' Columns 1 and 2 get automatic decimal formatting before the table layout is applied.
        AutoReportModule.SetColumnFormats(New Integer() {1, 2}, AutoReportModule.AutoDecimalFormatSpec.Automatic, _reportWriter)
        AutoReportModule.ApplyReportLayout(_reportWriter, MatrixPrintHelpers.Defaults.Center, AutoReportModule.AutoDecimalFormatSpec.None2, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
