' Writes one factor's table into the report at _outputHandle, covering rows Delay+1 through Mode,
' and only when _options.Indices marks that factor as enabled. The first qualifying row emits a
' title and two heading lines. Each row then appends the first element's impedance and admittance,
' formatted with _options.Tag. The row description is added only when Decimals exceeds 1. A
' keep-together layout is applied afterwards in every case.
Namespace Reporting
    Partial Friend NotInheritable Class FactorTableWriter

        Private Sub WriteFactorRows(ByVal factorIndex As Integer)

            Dim caption As String
            ' Resetting to 0 on each call makes the header print once per factor table, just
            ' before its first row.
            _headerWritten = 0
            caption = ""
            Dim row As Integer
            ' The loop is empty when Mode <= Delay; for example, Delay 2 and Mode 5 visit rows 3,
            ' 4 and 5.
            For row = _options.Delay + 1 To _options.Mode

                If _options.Indices(factorIndex) Then

                    If _headerWritten = 0 Then
                        _headerWritten = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(820878), 0, _outputHandle)
                        If (_options.Decimals <= 1) Then caption = StringTable.ReadString(145154)
                        Dim heading1 As String = StringTable.ReadString(1225345)
                        Dim heading2 As String = StringTable.ReadString(1225386)
                        Dim heading3 As String = StringTable.ReadString(423052)
                        Dim heading4 As String = StringTable.ReadString(1225397)
                        Dim heading5 As String = StringTable.ReadString(875981)
                        Dim heading6 As String = StringTable.ReadString(864055)
                        Dim heading7 As String = StringTable.ReadString(306723)
                        Dim heading8 As String = StringTable.ReadString(1225087)
                        ' Decimals <= 1 gives two columns (impedance, admittance); otherwise a
                        ' leading description column is added, headed by a caption built from
                        ' Factors(Periods) and Exponent.
                        If (_options.Decimals <= 1) Then
                            AutoReportModule.Invoke(heading3, 0, heading6, 0, _outputHandle)
                            AutoReportModule.Invoke(heading4, 0, heading7, 0, _outputHandle)
                        Else
                            caption = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
                            AutoReportModule.Invoke(heading8, 0, heading3, 0, heading6, 0, _outputHandle)
                            AutoReportModule.Invoke(caption, 0, heading4, 0, heading7, 0, _outputHandle)
                        End If

                    End If

                    ' ReDim clears earlier values each row; only slots 1, 8 and 9 are filled here.
                    ReDim _rowValues(20)
                    _rowValues(1) = _rows(row).Description
                    _rowValues(8) = ListSamples.FormatNumberValue(_rows(row).Members(factorIndex).Elements(0).Impedance, _options.Tag)
                    _rowValues(9) = ListSamples.FormatNumberValue(_rows(row).Members(factorIndex).Elements(0).Admittance, _options.Tag)
                    If (_options.Decimals <= 1) Then
                        AutoReportModule.AppendValues(_rowValues(8), _options.Rows, _rowValues(9), _options.Rows, _outputHandle, "", 0)
                    Else
                        ' In the wider layout an extra row is appended just before the last row.
                        If row = _options.Mode Then
                            AutoReportModule.AppendRow(_outputHandle)
                        End If
                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(8), _options.Rows, _rowValues(9), _options.Rows, _outputHandle, "", 0)
                    End If
                End If

            Next

            ' This runs even when no row was written.
            AutoReportModule.ApplyKeepTogetherLayout(_outputHandle, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End Sub
    End Class

End Namespace
