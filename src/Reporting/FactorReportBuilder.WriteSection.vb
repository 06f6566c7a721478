' Writes one report section for the column given by columnIndex, covering rows Delay+1 through
' Mode of _cells and printing six formatted values per row from one element of that column's
' member. A header block is written once, before the first included row. _analysis.Decimals picks
' between a six-column layout and a seven-column one that adds a factor label and row
' descriptions. All output goes through AutoReportModule into the shared _writerState, and the
' section ends with a keep-together layout call.
Namespace Reporting
Partial Friend NotInheritable Class FactorReportBuilder
    Private Sub WriteSection(ByVal columnIndex As Integer)

        Dim blankText, titleText As String
        Dim I As Integer

        ' Reset on entry so each call writes its own header, once only, on the first included row;
        ' it is set to 1 as soon as that header is written.
        _headerWritten = 0

        Dim factorLabel As String
        factorLabel = ""

        ' Rows run from Delay+1 to Mode inclusive: Delay 2 and Mode 5 print rows 3, 4 and 5. The
        ' inclusion test below does not depend on I, so either every row in the range is written
        ' or none is. If Delay is not below Mode the body never runs.
        For I = _analysis.Delay + 1 To _analysis.Mode
            'go through all the rows that you are printing
            If _analysis.Indices(columnIndex) <> 0 Then
                'if this column is being included in the report
                If _headerWritten = 0 Then
                    'row not started then start it
                    _headerWritten = 1
                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(820825), 0, _writerState)
                    'add effect window title
                    Select Case _analysis.Dimension
                        'show what type of data is being shown
                        Case 0
                            'case for combined tables like the Anova table print row totals
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225165), 0, StringTable.ReadString(1224900), 0, _writerState, 3)
                        ' A Dimension other than 0 or 1 adds no subtitle here and fills no values
                        ' below.
                        Case 1
                            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225165), 0, StringTable.ReadString(1224933), 0, _writerState, 3)
                    End Select

                    If _analysis.Decimals <= 1 Then
                        factorLabel = StringTable.ReadString(145154)
                    End If
                    blankText = ""
                    ' This title appears twice in the second header row, once over each group of
                    ' columns.
                    titleText = StringTable.ReadString(982811) + _analysis.ProjectName + StringTable.ReadString(1224976)
                    Dim RMSE, DFE, SS, MS As String
                    RMSE = StringTable.ReadString(1225184)
                    DFE = StringTable.ReadString(1225227)

                    SS = StringTable.ReadString(1225260)
                    MS = StringTable.ReadString(1225287)
                    Dim headingA, headingB As String
                    headingA = StringTable.ReadString(85551)
                    headingB = StringTable.ReadString(85614)
                    Dim G3 As String
                    G3 = StringTable.ReadString(1225292)
                    Dim headingC, headingD As String
                    Dim headingE As String
                    Dim DF1 As String
                    headingC = StringTable.ReadString(1154335)
                    ' These reuse the keys of headingA and headingB, so the last header row shows
                    ' those two headings twice.
                    headingD = StringTable.ReadString(85551)
                    headingE = StringTable.ReadString(85614)
                    DF1 = StringTable.ReadString(1225087)
                    ' Decimals of 1 or less gives six header columns. Otherwise a leading seventh
                    ' column carries the display name of the factor at index Periods, and every
                    ' other heading shifts right by one.
                    If _analysis.Decimals <= 1 Then
                        AutoReportModule.Invoke(DFE, 0, blankText, 0, blankText, 0, G3, 0, blankText, 0, blankText, 0, _writerState)
                        AutoReportModule.Invoke(blankText, 0, titleText, 0, blankText, 0, blankText, 0, titleText, 0, blankText, 0, _writerState)
                        AutoReportModule.Invoke(MS, 0, headingA, 0, headingB, 0, headingC, 0, headingD, 0, headingE, 0, _writerState)
                    Else
                        factorLabel = ProcDataHelpers.GetVarDisplayName(_analysis.Factors(_analysis.Periods), _analysis.Exponent, 0)
                        AutoReportModule.Invoke(blankText, 0, DFE, 0, blankText, 0, blankText, 0, G3, 0, blankText, 0, blankText, 0, _writerState)
                        AutoReportModule.Invoke(DF1, 0, blankText, 0, titleText, 0, blankText, 0, blankText, 0, titleText, 0, blankText, 0, _writerState)
                        AutoReportModule.Invoke(factorLabel, 0, MS, 0, headingA, 0, headingB, 0, headingC, 0, headingD, 0, headingE, 0, _writerState)
                    End If
                End If

                ' Recreated for each row so no value carries over from the previous row. Only
                ' slots 1 to 7 are filled, and with a Dimension other than 0 or 1 slots 2 to 7
                ' stay Nothing.
                ReDim _rowValues(20)
                With _cells(I).Members(columnIndex)
                    'put the name of the item being printed in _rowValues
                    _rowValues(1) = _cells(I).Description
                    Select Case _analysis.Dimension
                        ' Dimension 1 reads element 0 of the member and Dimension 0 reads element
                        ' 2, the same two cases that chose the subtitle.
                        Case 1
                            'effects
                            _rowValues(2) = ListSamples.FormatNumberValue(.Elements(0).Velocity, _analysis.Tag)
                            _rowValues(3) = ListSamples.FormatNumberValue(.Elements(0).Acceleration, _analysis.Tag)
                            _rowValues(4) = ListSamples.FormatNumberValue(.Elements(0).Force, _analysis.Tag)
                            _rowValues(5) = ListSamples.FormatNumberValue(.Elements(0).Momentum, _analysis.Tag)
                            _rowValues(6) = ListSamples.FormatNumberValue(.Elements(0).Impulse, _analysis.Tag)
                            _rowValues(7) = ListSamples.FormatNumberValue(.Elements(0).Density, _analysis.Tag)

                        Case 0
                            'totals
                            _rowValues(2) = ListSamples.FormatNumberValue(.Elements(2).Velocity, _analysis.Tag)
                            _rowValues(3) = ListSamples.FormatNumberValue(.Elements(2).Acceleration, _analysis.Tag)
                            _rowValues(4) = ListSamples.FormatNumberValue(.Elements(2).Force, _analysis.Tag)
                            _rowValues(5) = ListSamples.FormatNumberValue(.Elements(2).Momentum, _analysis.Tag)
                            _rowValues(6) = ListSamples.FormatNumberValue(.Elements(2).Impulse, _analysis.Tag)
                            _rowValues(7) = ListSamples.FormatNumberValue(.Elements(2).Density, _analysis.Tag)

                    End Select
                    If _analysis.Decimals <= 1 Then
                        ' In this layout the description in slot 1 is not written. Each numeric
                        ' value is paired with _analysis.Rows, while text labels elsewhere are
                        ' paired with 0.
                        AutoReportModule.AppendValues(_rowValues(2), _analysis.Rows, _rowValues(3), _analysis.Rows, _rowValues(4), _analysis.Rows, _rowValues(5), _analysis.Rows, _rowValues(6), _analysis.Rows, _rowValues(7), _analysis.Rows, _writerState, "", 0)
                    Else
                        ' On the last row an extra row is appended first; with Mode 5 it comes
                        ' just before row 5.
                        If I = _analysis.Mode Then
                            AutoReportModule.AppendRow(_writerState)
                        End If

                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _analysis.Rows, _rowValues(3), _analysis.Rows, _rowValues(4), _analysis.Rows, _rowValues(5), _analysis.Rows, _rowValues(6), _analysis.Rows, _rowValues(7), _analysis.Rows, _writerState, "", 0)

                    End If

                End With
            End If
        Next

        If _analysis.Sweeps <> 0 Then
        End If

        ' Runs even when no row was written, applying the keep-together layout to whatever
        ' _writerState holds.
        AutoReportModule.ApplyKeepTogetherLayout(_writerState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0!, 0.25!, 0.5!, 1, 0.5!, 0.5!, 0.5!, 0.5!, 0.25!, 0.25!, 0.25!, 0.5!, 0.5!)

    End Sub

End Class
End Namespace
