' Writes one factor's table to the report output: a title and header block emitted once, then one
' value line per row from just after the delay up to the mode, then a layout pass over the block.
' The class fields _options, _rows, _outputHandle, _headerWritten and _rowValues carry the
' settings, row data, output target and working buffer that the method reads and reuses. Decimals
' decides between a three-column layout and a four-column layout that adds a description column
' and a transformed-factor header.
Namespace Reporting
    Partial Friend NotInheritable Class FactorTableWriter

        ''' <summary>
        ''' The Indices(factorIndex) test inside the loop does not depend on jj, so either every row
        ''' in range is written or none is; the layout call at the end runs in both cases.
        ''' </summary>
        Private Sub WriteFactorTable(ByVal factorIndex As Integer)

            Dim InteractionText As String
            Dim ICategory As String
            Dim ICategory0 As String
            Dim ILeftCategory As String
            Dim IRightCategory As String
            Dim NCells As String
            Dim IRowData As String

            ' Reset on each call so the header block is emitted only once, just before the first
            ' row this call writes.
            _headerWritten = 0

            Dim TransformedFactor As String = ""

            ' For example, Delay = 2 and Mode = 5 visit rows 3, 4 and 5; if Delay is not below
            ' Mode, the loop body never runs.
            For jj As Integer = _options.Delay + 1 To _options.Mode

                If _options.Indices(factorIndex) <> 0 Then

                    If _headerWritten = 0 Then

                        _headerWritten = 1

                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(820929), 0, _outputHandle)

                        ' Only Version 0 or 1 adds these two lines; any other version writes the
                        ' title alone.
                        Select Case _options.Version
                            Case 0
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225108), 0, StringTable.ReadString(1224900), 0, _outputHandle, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1228202), 0, StringTable.ReadString(1228251), 0, _outputHandle, 3)
                            Case 1
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225108), 0, StringTable.ReadString(1224933), 0, _outputHandle, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1228202), 0, StringTable.ReadString(1228270), 0, _outputHandle, 3)
                        End Select

                        ICategory = ""
                        ICategory0 = StringTable.ReadString(982811) & _options.ProjectName & StringTable.ReadString(1224976)
                        ILeftCategory = StringTable.ReadString(1225127)
                        IRightCategory = StringTable.ReadString(1225160)
                        NCells = StringTable.ReadString(85551)
                        IRowData = StringTable.ReadString(85614)
                        InteractionText = StringTable.ReadString(1225087)

                        ' The header cell count must match the value lines written below: three
                        ' cells per line when Decimals is at most 1, four otherwise.
                        If _options.Decimals <= 1 Then
                            AutoReportModule.Invoke(ILeftCategory, 0, ICategory, 0, ICategory, 0, _outputHandle)
                            AutoReportModule.Invoke(ICategory, 0, ICategory0, 0, ICategory, 0, _outputHandle)
                            AutoReportModule.Invoke(IRightCategory, 0, NCells, 0, IRowData, 0, _outputHandle)
                        Else
                            ' In the four-column layout, this name heads the first column and is
                            ' taken from the factor that Periods selects.
                            TransformedFactor = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)

                            AutoReportModule.Invoke(ICategory, 0, ILeftCategory, 0, ICategory, 0, ICategory, 0, _outputHandle)
                            AutoReportModule.Invoke(InteractionText, 0, ICategory, 0, ICategory0, 0, ICategory, 0, _outputHandle)
                            AutoReportModule.Invoke(TransformedFactor, 0, IRightCategory, 0, NCells, 0, IRowData, 0, _outputHandle)
                        End If

                    End If

                    ' ReDim without Preserve clears the buffer, so a Version other than 0 or 1
                    ' leaves columns 2 to 4 as Nothing instead of the previous row's values.
                    ReDim _rowValues(20)

                    With _rows(jj).Members(factorIndex)
                        _rowValues(1) = _rows(jj).Description

                        ' Version 1 reads element 0 of this factor's member and version 0 reads
                        ' element 2.
                        Select Case _options.Version
                            Case 1
                                _rowValues(2) = ListSamples.FormatNumberValue(.Elements(0).Ratio, _options.Unit)
                                _rowValues(3) = ListSamples.FormatNumberValue(.Elements(0).Angle, _options.Unit)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Elements(0).Offset, _options.Unit)
                            Case 0
                                _rowValues(2) = ListSamples.FormatNumberValue(.Elements(2).Ratio, _options.Unit)
                                _rowValues(3) = ListSamples.FormatNumberValue(.Elements(2).Angle, _options.Unit)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Elements(2).Offset, _options.Unit)
                        End Select
                    End With

                    If _options.Decimals <= 1 Then
                        AutoReportModule.AppendValues(_rowValues(2), _options.Rows, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _outputHandle, "", 0)
                    Else
                        ' In the four-column layout, the last row (jj = Mode) gets an extra row
                        ' before it; with Mode = 5, that row falls between rows 4 and 5.
                        If jj = _options.Mode Then
                            AutoReportModule.AppendRow(_outputHandle)
                        End If

                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _options.Rows, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _outputHandle, "", 0)
                    End If

                End If

            Next jj

            ' Runs once after the loop, applying a centered keep-together layout to everything
            ' written to the handle.
            AutoReportModule.ApplyKeepTogetherLayout(_outputHandle, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 1 / 4, 1 / 2, 1, 1 / 2, 1 / 2, 1 / 2, 1 / 2, 1 / 4, 1 / 4, 1 / 4, 1 / 2, 1 / 2)

        End Sub
    End Class

End Namespace
