' Writes one report section for the member at itemIndex, going through rows Delay+1 to Mode of
' _rows. The first row that qualifies triggers the title, a subtitle chosen by Dimension and three
' header rows. Every qualifying row then adds one data row of six formatted values. Decimals picks
' the layout: at 1 or below the rows have six columns and no description, while above 1 they gain
' a leading column for the variable name and description. The shared _headerState is reset on
' entry so the header appears once per call.
Namespace Reporting

    Partial Friend NotInheritable Class ConfidenceLimitCalculator

        Private Sub WriteSection(ByVal itemIndex As Integer)
            ' Clearing the flag here means every call to this method starts a fresh header, even
            ' when an earlier section already wrote one.
            _headerState = 0
            Dim firstColumn As String = ""
            Dim blank, projectHeader, label7, lowerLabel2, upperLabel2, label6, lowerLabel, upperLabel, label4, label3, label5, label2, label1 As String
            ' With Delay = 2 and Mode = 5 this visits g = 3, 4 and 5, and when Delay is at least
            ' Mode the loop body never runs.
            For g As Integer = _options.Delay + 1 To _options.Mode
                ' This test does not depend on g, so for a given itemIndex either every row in the
                ' range is written or none is.
                If _options.Indices(itemIndex) <> 0 Then
                    ' The header is written lazily, just before the first data row, so an item
                    ' with no rows gets no header.
                    If _headerState = 0 Then
                        _headerState = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(820825), 0, _writer)
                        ' A Dimension other than 0 or 1 writes no subtitle here and also leaves
                        ' the value cells empty further down.
                        Select Case _options.Dimension
                            Case 0
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225165), 0, StringTable.ReadString(1224900), 0, _writer, 3)
                            Case 1
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225165), 0, StringTable.ReadString(1224933), 0, _writer, 3)
                        End Select
                        If _options.Decimals <= 1 Then
                            firstColumn = StringTable.ReadString(145154)
                        End If
                        blank = ""
                        projectHeader = StringTable.ReadString(982811) & _options.ProjectName & StringTable.ReadString(1224976)
                        label1 = StringTable.ReadString(1225184)
                        label2 = StringTable.ReadString(1225227)
                        label3 = StringTable.ReadString(1225260)
                        label4 = StringTable.ReadString(1225287)
                        lowerLabel = StringTable.ReadString(85551)
                        upperLabel = StringTable.ReadString(85614)
                        label5 = StringTable.ReadString(1225292)
                        label6 = StringTable.ReadString(1154335)
                        lowerLabel2 = StringTable.ReadString(85551)
                        upperLabel2 = StringTable.ReadString(85614)
                        label7 = StringTable.ReadString(1225087)
                        ' In the narrow layout the header rows have six cells, which matches the
                        ' six values appended per row below.
                        If _options.Decimals <= 1 Then
                            AutoReportModule.Invoke(label2, 0, blank, 0, blank, 0, label5, 0, blank, 0, blank, 0, _writer)
                            AutoReportModule.Invoke(blank, 0, projectHeader, 0, blank, 0, blank, 0, projectHeader, 0, blank, 0, _writer)
                            AutoReportModule.Invoke(label4, 0, lowerLabel, 0, upperLabel, 0, label6, 0, lowerLabel2, 0, upperLabel2, 0, _writer)
                        Else
                            ' In the wide layout firstColumn heads the description column, so
                            ' every header row gets one extra leading cell.
                            firstColumn = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
                            AutoReportModule.Invoke(blank, 0, label2, 0, blank, 0, blank, 0, label5, 0, blank, 0, blank, 0, _writer)
                            AutoReportModule.Invoke(label7, 0, blank, 0, projectHeader, 0, blank, 0, blank, 0, projectHeader, 0, blank, 0, _writer)
                            AutoReportModule.Invoke(firstColumn, 0, label4, 0, lowerLabel, 0, upperLabel, 0, label6, 0, lowerLabel2, 0, upperLabel2, 0, _writer)
                        End If
                    End If
                    ' Resizing the array discards the previous row's values, so nothing carries
                    ' over between iterations of g.
                    ReDim _rowValues(20)
                    With _rows(g).Members(itemIndex)
                        _rowValues(1) = _rows(g).Description
                        ' Dimension 1 reads from element 0, while Dimension 0 reads from element 2
                        ' of the same member.
                        Select Case _options.Dimension
                            Case 1
                                _rowValues(2) = ListSamples.FormatNumberValue(.Elements(0).Velocity, _options.Tag)
                                _rowValues(3) = ListSamples.FormatNumberValue(.Elements(0).Acceleration, _options.Tag)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Elements(0).Force, _options.Tag)
                                _rowValues(5) = ListSamples.FormatNumberValue(.Elements(0).Momentum, _options.Tag)
                                _rowValues(6) = ListSamples.FormatNumberValue(.Elements(0).Impulse, _options.Tag)
                                _rowValues(7) = ListSamples.FormatNumberValue(.Elements(0).Density, _options.Tag)
                            Case 0
                                _rowValues(2) = ListSamples.FormatNumberValue(.Elements(2).Velocity, _options.Tag)
                                _rowValues(3) = ListSamples.FormatNumberValue(.Elements(2).Acceleration, _options.Tag)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Elements(2).Force, _options.Tag)
                                _rowValues(5) = ListSamples.FormatNumberValue(.Elements(2).Momentum, _options.Tag)
                                _rowValues(6) = ListSamples.FormatNumberValue(.Elements(2).Impulse, _options.Tag)
                                _rowValues(7) = ListSamples.FormatNumberValue(.Elements(2).Density, _options.Tag)
                        End Select
                    End With
                    If _options.Decimals <= 1 Then
                        ' Each value cell passes _options.Rows as its companion argument. The row
                        ' description in slot 1 is left out of this layout.
                        AutoReportModule.AppendValues(_rowValues(2), _options.Rows, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _rowValues(5), _options.Rows, _rowValues(6), _options.Rows, _rowValues(7), _options.Rows, _writer, "", 0)
                    Else
                        ' An extra row is appended before the last row only; with Mode = 5 it goes
                        ' just before g = 5.
                        If g = _options.Mode Then
                            AutoReportModule.AppendRow(_writer)
                        End If
                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _options.Rows, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _rowValues(5), _options.Rows, _rowValues(6), _options.Rows, _rowValues(7), _options.Rows, _writer, "", 0)
                    End If
                End If
            Next
            ' This layout call runs even when the loop wrote nothing, so it is applied to the
            ' writer in every case.
            AutoReportModule.ApplyKeepTogetherLayout(_writer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
