' Writes one item's table into the report. For each row index from Delay+1 through Mode, it emits
' a two-line heading once and then one line of values taken from the first cell of that item's
' member in the row, but only when the item's Indices entry is nonzero. Footnotes follow when
' Sweeps is nonzero. A keep-together layout is then applied to _outputHandle. The state it shares
' with the rest of the class is _options, _rows, _rowValues, _headerWritten and _outputHandle.
Namespace Reporting

    Friend NotInheritable Partial Class FactorTableWriter

        Private Sub WriteRow(ByVal itemIndex As Integer)

            ' Resetting the field at the start makes each call print its own heading before its
            ' first row.
            _headerWritten = 0
            Dim factorLabel As String = ""
            Dim rowIndex As Integer
            Dim blank, group1Title, group2Title, group3Title As String
            Dim col1Title, col2Title, col3Title As String
            Dim col4Title, col5Title, col6Title As String
            Dim col7Title, col8Title, col9Title As String
            Dim note As String

            ' When Delay is at least Mode, the body never runs, so no heading or rows are written,
            ' yet the footnotes and layout still apply. For example, Delay 2 and Mode 5 visit rows
            ' 3, 4 and 5.
            For rowIndex = _options.Delay + 1 To _options.Mode
                ' The test does not depend on rowIndex, so it holds for every row in the range or
                ' for none of them.
                If _options.Indices(itemIndex) <> 0 Then

                    'Write the heading and the column titles once
                    If _headerWritten = 0 Then
                        _headerWritten = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(685718), 0, _outputHandle)
                        ' When Decimals is 1 or less, a fixed label heads the first column.
                        ' Otherwise the label is the display name of Factors(Periods), built with
                        ' Exponent.
                        If _options.Decimals <= 1 Then
                            factorLabel = StringTable.ReadString(145154)
                        Else
                            factorLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
                        End If
                        blank = ""
                        group1Title = StringTable.ReadString(1223282)
                        col1Title = StringTable.ReadString(453503)
                        col2Title = StringTable.ReadString(818300)
                        col3Title = StringTable.ReadString(828110)
                        group2Title = StringTable.ReadString(1223327)
                        col4Title = StringTable.ReadString(1223376)
                        col5Title = StringTable.ReadString(818300)
                        col6Title = StringTable.ReadString(828110)
                        group3Title = StringTable.ReadString(1223383)
                        col7Title = StringTable.ReadString(1223438)
                        col8Title = StringTable.ReadString(818300)
                        col9Title = StringTable.ReadString(828110)
                        If _options.Decimals <= 1 Then
                            factorLabel = StringTable.ReadString(145154)
                        Else
                            factorLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
                        End If
                        ' This heading line has ten cells: blank, group1, blank, blank, group2,
                        ' blank, blank, group3, blank, blank. Each group title therefore sits
                        ' above the first of its three value columns (columns 2, 5 and 8).
                        AutoReportModule.InvokeWithArguments(blank, 0, group1Title, 0, blank, 0, blank, 0, group2Title, 0, blank, 0, blank, 0, group3Title, 0, blank, 0, blank, 0, _outputHandle)
                        ' The second heading line lines up with the ten cells passed to
                        ' AppendValues. Within each group, the second and third titles repeat,
                        ' just as the value formats do.
                        AutoReportModule.InvokeWithArguments(factorLabel, 0, col1Title, 0, col2Title, 0, col3Title, 0, col4Title, 0, col5Title, 0, col6Title, 0, col7Title, 0, col8Title, 0, col9Title, 0, _outputHandle)
                    End If

                    'Format the values of this row
                    _rowValues = New Object(20) {}
                    ' Slots 0 and 12 to 20 stay empty. Slots 3 to 11 come from Cells(0) only. In
                    ' every group, the second value is formatted with string 5922 and the third
                    ' with Summary.
                    With _rows(rowIndex)
                        _rowValues(1) = .Description
                        _rowValues(2) = _options.Keywords(itemIndex)
                        _rowValues(3) = ListSamples.FormatNumberValue(.Members(itemIndex).Cells(0).Deflection, _options.Footer)
                        _rowValues(4) = ListSamples.FormatNumberValue(.Members(itemIndex).Cells(0).Area, StringTable.ReadString(5922))
                        _rowValues(5) = ListSamples.FormatNumberValue(.Members(itemIndex).Cells(0).Ordinate, _options.Summary)
                        _rowValues(6) = ListSamples.FormatNumberValue(.Members(itemIndex).Cells(0).Curvature, _options.Code)
                        _rowValues(7) = ListSamples.FormatNumberValue(.Members(itemIndex).Cells(0).Inertia, StringTable.ReadString(5922))
                        _rowValues(8) = ListSamples.FormatNumberValue(.Members(itemIndex).Cells(0).Abscissa, _options.Summary)
                        _rowValues(9) = ListSamples.FormatNumberValue(.Members(itemIndex).Cells(0).Energy, _options.Code)
                        _rowValues(10) = ListSamples.FormatNumberValue(.Members(itemIndex).Cells(0).Depth, StringTable.ReadString(5922))
                        _rowValues(11) = ListSamples.FormatNumberValue(.Members(itemIndex).Cells(0).Elevation, _options.Summary)
                    End With

                    ' When Decimals is above 1, an extra row is appended before the last row of
                    ' the range (rowIndex = Mode).
                    If _options.Decimals > 1 And rowIndex = _options.Mode Then
                        AutoReportModule.AppendRow(_outputHandle)
                    End If
                    ' The description fills the label column with 0. Each of the nine values is
                    ' paired with _options.Rows, giving ten cells to match the heading.
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _rowValues(5), _options.Rows, _rowValues(6), _options.Rows, _rowValues(7), _options.Rows, _rowValues(8), _options.Rows, _rowValues(9), _options.Rows, _rowValues(10), _options.Rows, _rowValues(11), _options.Rows, _outputHandle, "", 0)
                End If
            Next

            'Footnotes
            If _options.Sweeps <> 0 Then
                note = ""
                ' This first note is added only when Decimals is above 1, the same case in which
                ' the label column shows the factor's display name.
                If _options.Decimals > 1 Then
                    note = StringTable.ReadString(1223447)
                    AutoReportModule.AddFooterText(note, 0, _outputHandle, 0)
                End If
                ' The three second-level footer notes are always added, in this order, whenever
                ' Sweeps is nonzero.
                note = StringTable.ReadString(1223765)
                AutoReportModule.AddFooter2Text(note, 0, _outputHandle, 0)
                note = StringTable.ReadString(1224231)
                AutoReportModule.AddFooter2Text(note, 0, _outputHandle, 0)
                note = StringTable.ReadString(1224613)
                AutoReportModule.AddFooter2Text(note, 0, _outputHandle, 0)
            End If

            ' The layout runs last, after all rows and footers have been added to the output, and
            ' it runs even when no row was written.
            AutoReportModule.ApplyKeepTogetherLayout(_outputHandle, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class

End Namespace
