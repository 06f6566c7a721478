' Writes one report table for member d: a header block printed once, then one line per row from
' Delay+1 through Mode. Each line holds six formatted values taken from one element of that row's
' member d. Version chooses which element feeds the values, and Decimals chooses between six
' columns and seven columns with a leading description column. _headerState and _rowValues are
' class state that this method resets on each call, and the layout call at the end runs every
' time, even when no line was written.
Namespace Reporting
    Partial Friend NotInheritable Class ConfidenceLimitCalculator

        ''' <summary>
        ''' Scratch buffer rebuilt for each row: slot 1 holds the row description and slots 2 to 7
        ''' hold the six formatted values, while the other slots stay empty.
        ''' </summary>
        Private _rowValues As Object()

        Private Sub WriteRecord(ByVal d As Integer)
            ' Resetting here makes the header print once per call, on the first qualifying row,
            ' rather than once per object.
            _headerState = 0
            Dim factorLabel As String = ""
            Dim rowIndex As Integer
            Dim blankText, projectText, groupTitle, colLabel5, colLabel6, colLabel4, colLabel2, colLabel3, colLabel1, titleRight, titleLeft As String

            ' If Delay is not below Mode, the loop does nothing; with Delay = 0 and Mode = 3, rows
            ' 1, 2 and 3 are written.
            For rowIndex = _options.Delay + 1 To _options.Mode
                ' Indices(d) does not change inside the loop, so a zero here skips every row and
                ' leaves only the final layout call.
                If _options.Indices(d) <> 0 Then
                    If _headerState = 0 Then
                        _headerState = 1
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(820974), 0, _writer)
                        ' Versions 0 and 1 pick different subtitle strings, and any other value
                        ' writes no subtitle.
                        Select Case _options.Version
                            Case 0
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1224881), 0, StringTable.ReadString(1224900), 0, _writer, 3)
                            Case 1
                                AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1224881), 0, StringTable.ReadString(1224933), 0, _writer, 3)
                        End Select
                        blankText = ""
                        projectText = StringTable.ReadString(982811) & _options.ProjectName & StringTable.ReadString(1224976)
                        titleRight = StringTable.ReadString(1225018)
                        ' colLabel2/colLabel5 and colLabel3/colLabel6 read the same entries, so
                        ' both three-column groups carry matching sub-labels.
                        colLabel4 = StringTable.ReadString(560042)
                        colLabel5 = StringTable.ReadString(85551)
                        colLabel6 = StringTable.ReadString(85614)
                        titleLeft = StringTable.ReadString(1225049)
                        colLabel1 = StringTable.ReadString(1225082)
                        colLabel2 = StringTable.ReadString(85551)
                        colLabel3 = StringTable.ReadString(85614)
                        groupTitle = StringTable.ReadString(1225087)
                        ' In the six-column layout, titleLeft sits over column 1 and titleRight
                        ' over column 4, with the project text under columns 2 and 5.
                        If _options.Decimals <= 1 Then
                            AutoReportModule.Invoke(titleLeft, 0, blankText, 0, blankText, 0, titleRight, 0, blankText, 0, blankText, 0, _writer)
                            AutoReportModule.Invoke(blankText, 0, projectText, 0, blankText, 0, blankText, 0, projectText, 0, blankText, 0, _writer)
                            AutoReportModule.Invoke(colLabel1, 0, colLabel2, 0, colLabel3, 0, colLabel4, 0, colLabel5, 0, colLabel6, 0, _writer)
                        Else
                            ' The seven-column layout shifts every header cell one column right,
                            ' and the new first column takes the display name of Factors(Periods)
                            ' as its label, with groupTitle above it.
                            factorLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
                            AutoReportModule.Invoke(blankText, 0, titleLeft, 0, blankText, 0, blankText, 0, titleRight, 0, blankText, 0, blankText, 0, _writer)
                            AutoReportModule.Invoke(groupTitle, 0, blankText, 0, projectText, 0, blankText, 0, blankText, 0, projectText, 0, blankText, 0, _writer)
                            AutoReportModule.Invoke(factorLabel, 0, colLabel1, 0, colLabel2, 0, colLabel3, 0, colLabel4, 0, colLabel5, 0, colLabel6, 0, _writer)
                        End If
                    End If

                    _rowValues = New Object(20) {}
                    With _rows(rowIndex).Members(d)
                        _rowValues(1) = _rows(rowIndex).Description
                        ' Version 1 reads element 0 and Version 0 reads element 2; for any other
                        ' version, slots 2 to 7 stay Nothing.
                        Select Case _options.Version
                            Case 1
                                _rowValues(2) = ListSamples.FormatNumberValue(.Elements(0).Moment, _options.Region)
                                _rowValues(3) = ListSamples.FormatNumberValue(.Elements(0).Shear, _options.Region)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Elements(0).Axial, _options.Region)
                                _rowValues(5) = ListSamples.FormatNumberValue(.Elements(0).Width, _options.Region)
                                _rowValues(6) = ListSamples.FormatNumberValue(.Elements(0).Stress, _options.Region)
                                _rowValues(7) = ListSamples.FormatNumberValue(.Elements(0).Strain, _options.Region)
                            Case 0
                                _rowValues(2) = ListSamples.FormatNumberValue(.Elements(2).Moment, _options.Region)
                                _rowValues(3) = ListSamples.FormatNumberValue(.Elements(2).Shear, _options.Region)
                                _rowValues(4) = ListSamples.FormatNumberValue(.Elements(2).Axial, _options.Region)
                                _rowValues(5) = ListSamples.FormatNumberValue(.Elements(2).Width, _options.Region)
                                _rowValues(6) = ListSamples.FormatNumberValue(.Elements(2).Stress, _options.Region)
                                _rowValues(7) = ListSamples.FormatNumberValue(.Elements(2).Strain, _options.Region)
                        End Select
                    End With

                    ' Six-column rows omit the description in slot 1, and each value is passed
                    ' with _options.Rows as its companion argument.
                    If _options.Decimals <= 1 Then
                        AutoReportModule.AppendValues(_rowValues(2), _options.Rows, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _rowValues(5), _options.Rows, _rowValues(6), _options.Rows, _rowValues(7), _options.Rows, _writer, "", 0)
                    Else
                        ' An extra row is appended just before the last row's values, for example
                        ' before row 3 when Mode = 3.
                        If rowIndex = _options.Mode Then
                            AutoReportModule.AppendRow(_writer)
                        End If
                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _options.Rows, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _rowValues(5), _options.Rows, _rowValues(6), _options.Rows, _rowValues(7), _options.Rows, _writer, "", 0)
                    End If
                End If
            Next

            ' Runs after the loop no matter how many rows were written, including none.
            AutoReportModule.ApplyKeepTogetherLayout(_writer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class
End Namespace
