' Writes one member's rows of a factor table to the report output, printing a header block once
' before the first row it writes. For each row from just after Delay up to Mode, it reads six
' numbers from one element of the member, formats them for the region and appends them as one
' table row. The layout is applied once after the loop, even when no row was written. Version
' picks both the header strings and which element supplies the values. Decimals picks a six-column
' table or a seven-column table whose extra first column holds the row description.
Namespace Reporting

    Partial Friend NotInheritable Class FactorTableWriter

        ''' <summary>
        ''' Takes the member to report by its position in each row's Members array and in the
        ''' Indices option.
        ''' </summary>
        Private Sub WriteRows(ByVal memberIndex As Integer)

            ' Resetting the flag on entry lets each call print its own header, and lets it print
            ' only once within this call.
            _headerWritten = 0
            Dim factorName As String = ""
            Dim rowIndex As Integer
            Dim emptyText, projectLine, firstColTitle, colE, colF, colD, colB, colC, colA, titleB, titleA, noteText As String

            ' With Delay 2 and Mode 5, rows 3, 4 and 5 are visited. With Delay at or above Mode
            ' the body never runs.
            For rowIndex = _options.Delay + 1 To _options.Mode

                ' This test does not depend on rowIndex, so either every row in the range is
                ' written or none is.
                If _options.Indices(memberIndex) <> 0 Then

                    If _headerWritten = 0 Then

                        'Print the header
                        _headerWritten = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(820974), 0, _outputHandle)
                        ' A Version other than 0 or 1 matches neither case, so no extra header
                        ' lines are printed.
                        Select Case _options.Version
                            Case 0
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1224881), 0, StringTable.ReadString(1224900), 0, _outputHandle, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1228202), 0, StringTable.ReadString(1228251), 0, _outputHandle, 3)
                            Case 1
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1224881), 0, StringTable.ReadString(1224933), 0, _outputHandle, 3)
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1228202), 0, StringTable.ReadString(1228270), 0, _outputHandle, 3)
                        End Select

                        'Get the column titles
                        emptyText = ""
                        ' The project name is wrapped between two table strings, and the result is
                        ' placed above both column groups.
                        projectLine = StringTable.ReadString(982811) & _options.ProjectName & StringTable.ReadString(1224976)
                        noteText = StringTable.ReadString(1224983)
                        titleB = StringTable.ReadString(1225018)
                        colD = StringTable.ReadString(560042)
                        colE = StringTable.ReadString(85551)
                        colF = StringTable.ReadString(85614)
                        titleA = StringTable.ReadString(1225049)
                        colA = StringTable.ReadString(1225082)
                        ' colB and colC read the same entries as colE and colF, so both groups of
                        ' three columns share their subtitles.
                        colB = StringTable.ReadString(85551)
                        colC = StringTable.ReadString(85614)
                        firstColTitle = StringTable.ReadString(1225087)

                        'Print the column titles
                        If _options.Decimals <= 1 Then
                            ' In this layout there are six value columns in two groups of three,
                            ' and titleA and titleB head the first and fourth columns.
                            AutoReportModule.Invoke(titleA, 0, emptyText, 0, emptyText, 0, titleB, 0, emptyText, 0, emptyText, 0, _outputHandle)
                            AutoReportModule.Invoke(emptyText, 0, projectLine, 0, emptyText, 0, emptyText, 0, projectLine, 0, emptyText, 0, _outputHandle)
                            AutoReportModule.Invoke(colA, 0, colB, 0, colC, 0, colD, 0, colE, 0, colF, 0, _outputHandle)
                        Else
                            ' Here a seventh, leading column is added. It is headed by
                            ' firstColTitle and by the display name of the factor at index
                            ' Periods, and it holds the row descriptions.
                            factorName = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
                            AutoReportModule.Invoke(emptyText, 0, titleA, 0, emptyText, 0, emptyText, 0, titleB, 0, emptyText, 0, emptyText, 0, _outputHandle)
                            AutoReportModule.Invoke(firstColTitle, 0, emptyText, 0, projectLine, 0, emptyText, 0, emptyText, 0, projectLine, 0, emptyText, 0, _outputHandle)
                            AutoReportModule.Invoke(factorName, 0, colA, 0, colB, 0, colC, 0, colD, 0, colE, 0, colF, 0, _outputHandle)
                        End If

                    End If

                    'Gather the values of the row
                    ReDim _rowValues(20)
                    ' The array is rebuilt for every row, and only indices 1 to 7 are filled
                    ' below.
                    With _rows(rowIndex).Members(memberIndex)
                        _rowValues(1) = _rows(rowIndex).Description
                        Select Case _options.Version
                            Case 1
                                ' Version 1 takes its values from element 0 of the member.
                                _rowValues(2) = ListSamples.FormatNumberValue(.Elements(0).Moment, _options.Region)
                                _rowValues(3) = ListSamples.FormatNumberValue(.Elements(0).Shear, _options.Region)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Elements(0).Axial, _options.Region)
                                _rowValues(5) = ListSamples.FormatNumberValue(.Elements(0).Width, _options.Region)
                                _rowValues(6) = ListSamples.FormatNumberValue(.Elements(0).Stress, _options.Region)
                                _rowValues(7) = ListSamples.FormatNumberValue(.Elements(0).Strain, _options.Region)
                            Case 0
                                ' Version 0 takes its values from element 2 of the member.
                                _rowValues(2) = ListSamples.FormatNumberValue(.Elements(2).Moment, _options.Region)
                                _rowValues(3) = ListSamples.FormatNumberValue(.Elements(2).Shear, _options.Region)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Elements(2).Axial, _options.Region)
                                _rowValues(5) = ListSamples.FormatNumberValue(.Elements(2).Width, _options.Region)
                                _rowValues(6) = ListSamples.FormatNumberValue(.Elements(2).Stress, _options.Region)
                                _rowValues(7) = ListSamples.FormatNumberValue(.Elements(2).Strain, _options.Region)
                        End Select
                    End With

                    'Print the values
                    If _options.Decimals <= 1 Then
                        ' The description is left out here, and each value is passed with
                        ' _options.Rows as its companion argument.
                        AutoReportModule.AppendValues(_rowValues(2), _options.Rows, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _rowValues(5), _options.Rows, _rowValues(6), _options.Rows, _rowValues(7), _options.Rows, _outputHandle, "", 0)
                    Else
                        ' Only in the seven-column layout, an extra row is appended just before
                        ' the last row of the range, where rowIndex equals Mode.
                        If rowIndex = _options.Mode Then
                            AutoReportModule.AppendRow(_outputHandle)
                        End If
                        ' The description is passed with 0 instead of _options.Rows, unlike the
                        ' six numeric values.
                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _options.Rows, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _rowValues(5), _options.Rows, _rowValues(6), _options.Rows, _rowValues(7), _options.Rows, _outputHandle, "", 0)
                    End If

                End If

            Next rowIndex

            'Lay out the table
            AutoReportModule.ApplyKeepTogetherLayout(_outputHandle, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

    End Class

End Namespace
