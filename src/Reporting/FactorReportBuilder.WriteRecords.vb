' Writes one member's result table into the shared report writer state, one record per row index
' from just past Delay up to Mode. WriteRecords writes a title and three caption rows once per
' call, then a formatted line for each row cell, and finally applies a keep-together layout. The
' fields _headerWritten, _rowValues, _cells and _analysis are shared class state that this method
' reads and overwrites. Decimals picks a six-column or a seven-column layout, and Version picks
' which element of the member supplies the values.
Namespace Reporting

    Partial Friend NotInheritable Class FactorReportBuilder

        Private Sub WriteRecords(ByVal memberIndex As Integer)
            Dim varLabel, blank, projectLine, caption1, caption2, colTitle1, colTitle2, colTitle3, groupTitle, rowTitle, colTitle4, colTitle5, varTitle As String
            ' Resetting the flag at the start of each call makes the header appear before the
            ' first written row of this call, even if an earlier call already wrote one.
            _headerWritten = 0
            varLabel = ""
            ' The lower bound is Delay + 1. For example, Delay = 2 and Mode = 5 visit rows 3, 4
            ' and 5. If Delay + 1 exceeds Mode, no row is visited and only the final layout call
            ' runs.
            For rowIndex = _analysis.Delay + 1 To _analysis.Mode
                ' The test uses only memberIndex, not rowIndex, so a call writes either every row
                ' in the range or none of them.
                If _analysis.Indices(memberIndex) <> 0 Then
                    If _headerWritten = 0 Then
                        _headerWritten = 1
                        Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(820974), 0, _writerState)
                        ' A Version other than 0 or 1 writes no formatted number line after the
                        ' title.
                        Select Case _analysis.Version
                            Case 0 : Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1224881), 0, StringTable.ReadString(1224900), 0, _writerState, 3)
                            Case 1 : Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1224881), 0, StringTable.ReadString(1224933), 0, _writerState, 3)
                        End Select
                        blank = ""
                        projectLine = StringTable.ReadString(982811) + _analysis.ProjectName + StringTable.ReadString(1224976)
                        caption1 = StringTable.ReadString(1224983)
                        caption2 = StringTable.ReadString(1225018)
                        colTitle1 = StringTable.ReadString(560042)
                        colTitle2 = StringTable.ReadString(85551)
                        colTitle3 = StringTable.ReadString(85614)
                        groupTitle = StringTable.ReadString(1225049)
                        rowTitle = StringTable.ReadString(1225082)
                        colTitle4 = StringTable.ReadString(85551)
                        colTitle5 = StringTable.ReadString(85614)
                        varTitle = StringTable.ReadString(1225087)
                        ' With Decimals of 1 or less, each header row has six columns. With a
                        ' larger value, an extra first column is added, so every Invoke call
                        ' passes seven text/width pairs.
                        If _analysis.Decimals <= 1 Then
                            Call AutoReportModule.Invoke(groupTitle, 0, blank, 0, blank, 0, caption2, 0, blank, 0, blank, 0, _writerState)
                            Call AutoReportModule.Invoke(blank, 0, projectLine, 0, blank, 0, blank, 0, projectLine, 0, blank, 0, _writerState)
                            Call AutoReportModule.Invoke(rowTitle, 0, colTitle4, 0, colTitle5, 0, colTitle1, 0, colTitle2, 0, colTitle3, 0, _writerState)
                        Else
                            ' The extra column's label comes from the factor at index Periods,
                            ' shown with Exponent. It is only used by the third header row.
                            varLabel = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Periods), _analysis.Exponent, 0)
                            Call AutoReportModule.Invoke(blank, 0, groupTitle, 0, blank, 0, blank, 0, caption2, 0, blank, 0, blank, 0, _writerState)
                            Call AutoReportModule.Invoke(varTitle, 0, blank, 0, projectLine, 0, blank, 0, blank, 0, projectLine, 0, blank, 0, _writerState)
                            Call AutoReportModule.Invoke(varLabel, 0, rowTitle, 0, colTitle4, 0, colTitle5, 0, colTitle1, 0, colTitle2, 0, colTitle3, 0, _writerState)
                        End If
                    End If
                    ' ReDim without Preserve clears every slot, so no value from the previous row
                    ' can carry over into this one.
                    ReDim _rowValues(20)
                    With _cells(rowIndex)
                        _rowValues(1) = .Description
                        With .Members(memberIndex)
                            ' Version 1 reads element 0 and Version 0 reads element 2. Any other
                            ' Version leaves slots 2 to 7 at Nothing after the ReDim, and those
                            ' empty values are still appended.
                            Select Case _analysis.Version
                                Case 1
                                    _rowValues(2) = ListSamples.FormatNumberValue(.Elements(0).Moment, _analysis.Region)
                                    _rowValues(3) = ListSamples.FormatNumberValue(.Elements(0).Shear, _analysis.Region)
                                    _rowValues(4) = ListSamples.FormatNumberValue(.Elements(0).Axial, _analysis.Region)
                                    _rowValues(5) = ListSamples.FormatNumberValue(.Elements(0).Width, _analysis.Region)
                                    _rowValues(6) = ListSamples.FormatNumberValue(.Elements(0).Stress, _analysis.Region)
                                    _rowValues(7) = ListSamples.FormatNumberValue(.Elements(0).Strain, _analysis.Region)
                                Case 0
                                    _rowValues(2) = ListSamples.FormatNumberValue(.Elements(2).Moment, _analysis.Region)
                                    _rowValues(3) = ListSamples.FormatNumberValue(.Elements(2).Shear, _analysis.Region)
                                    _rowValues(4) = ListSamples.FormatNumberValue(.Elements(2).Axial, _analysis.Region)
                                    _rowValues(5) = ListSamples.FormatNumberValue(.Elements(2).Width, _analysis.Region)
                                    _rowValues(6) = ListSamples.FormatNumberValue(.Elements(2).Stress, _analysis.Region)
                                    _rowValues(7) = ListSamples.FormatNumberValue(.Elements(2).Strain, _analysis.Region)
                            End Select
                            ' In the six-column layout only the six numeric values are written,
                            ' each with the Rows width. The row description in slot 1 is not
                            ' passed.
                            If _analysis.Decimals <= 1 Then
                                Call AutoReportModule.AppendValues(_rowValues(2), _analysis.Rows, _rowValues(3), _analysis.Rows, _rowValues(4), _analysis.Rows, _rowValues(5), _analysis.Rows, _rowValues(6), _analysis.Rows, _rowValues(7), _analysis.Rows, _writerState, "", 0)
                            Else
                                ' Only the last row of the range (rowIndex = Mode) gets an extra
                                ' AppendRow before its values. With rows 3 to 5, that happens just
                                ' before row 5.
                                If rowIndex = _analysis.Mode Then
                                    Call AutoReportModule.AppendRow(_writerState)
                                End If
                                Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _analysis.Rows, _rowValues(3), _analysis.Rows, _rowValues(4), _analysis.Rows, _rowValues(5), _analysis.Rows, _rowValues(6), _analysis.Rows, _rowValues(7), _analysis.Rows, _writerState, "", 0)
                            End If
                        End With
                    End With
                End If
            Next
            ' This runs after the loop whether or not any row was written, grouping whatever the
            ' writer state holds under the fixed alignment, precision and spacing values given
            ' here.
            Call AutoReportModule.ApplyKeepTogetherLayout(_writerState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
        End Sub

    End Class

End Namespace
