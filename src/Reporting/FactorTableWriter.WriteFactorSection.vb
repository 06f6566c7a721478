' Writes one factor's section of a report table to the output handle. For each row from `Delay +
' 1` through `Mode`, the first row that passes the check writes a one-time header: a title, two
' subtitle lines chosen by `Dimension`, and three heading rows whose layout depends on `Decimals`.
' Each such row then formats six numeric quantities of its member into the shared `_rowValues`
' buffer and appends them. The shared `_headerWritten` flag is reset on entry, so each call prints
' its own header. A keep-together layout is applied at the end.
Namespace Reporting
Partial Friend NotInheritable Class FactorTableWriter

    Private Sub WriteFactorSection(ByVal factorIndex As Integer)

        Dim rowIndex As Integer

        Dim blankText, projectText, groupText As String
        Dim meanText3, meanText4, columnText2 As String
        Dim meanText1, meanText2, columnText As String
        Dim headingText3, spanText, headingText2, headingText1 As String

        ' Resetting the flag here makes each section print its header at most once, on the first
        ' row that passes the index check.
        _headerWritten = 0

        Dim rowLabel As String = ""

        ' The range is inclusive; with `Delay` 2 and `Mode` 5, rows 3, 4 and 5 are visited. If
        ' `Delay` is not below `Mode`, no row is written, but the layout call at the end still
        ' runs.
        For rowIndex = _options.Delay + 1 To _options.Mode
            ' This test depends only on `factorIndex`, not on `rowIndex`, so either every row in
            ' the range is written or none is. When none is, no header appears either.
            If _options.Indices(factorIndex) <> 0 Then

                If _headerWritten = 0 Then
                    _headerWritten = 1

                    Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(820825), 0, _outputHandle)

                    ' Only `Dimension` values 0 and 1 write subtitle lines; any other value skips
                    ' them.
                    Select Case _options.Dimension
                        Case 0
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225165), 0, _
                                 StringTable.ReadString(1224900), 0, _outputHandle, 3)
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1228202), 0, _
                                 StringTable.ReadString(1228251), 0, _outputHandle, 3)
                        Case 1
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1225165), 0, _
                                 StringTable.ReadString(1224933), 0, _outputHandle, 3)
                            Call AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1228202), 0, _
                                 StringTable.ReadString(1228270), 0, _outputHandle, 3)
                    End Select

                    ' `Decimals` of 1 or less selects the compact layout, which has six value
                    ' columns and no description. Larger values add a leading description column,
                    ' giving seven cells per row.
                    If _options.Decimals <= 1 Then
                        rowLabel = StringTable.ReadString(145154)
                    End If

                    blankText = ""
                    projectText = StringTable.ReadString(982811) & _options.ProjectName & StringTable.ReadString(1224976)
                    headingText1 = StringTable.ReadString(1225184)
                    headingText2 = StringTable.ReadString(1225227)
                    headingText3 = StringTable.ReadString(1225260)
                    columnText = StringTable.ReadString(1225287)
                    meanText1 = StringTable.ReadString(85551)
                    meanText2 = StringTable.ReadString(85614)
                    spanText = StringTable.ReadString(1225292)
                    columnText2 = StringTable.ReadString(1154335)
                    ' These repeat the strings used for `meanText1` and `meanText2`, so the second
                    ' column group carries the same sub-headings as the first.
                    meanText3 = StringTable.ReadString(85551)
                    meanText4 = StringTable.ReadString(85614)
                    groupText = StringTable.ReadString(1225087)

                    ' The wide branch passes one more leading cell than the compact one (blank,
                    ' group text, then the variable's display name). This keeps the headings
                    ' aligned with the seven-value rows written below.
                    If _options.Decimals <= 1 Then
                        Call AutoReportModule.Invoke(headingText2, 0, blankText, 0, blankText, 0, spanText, 0, _
                             blankText, 0, blankText, 0, _outputHandle)
                        Call AutoReportModule.Invoke(blankText, 0, projectText, 0, blankText, 0, blankText, 0, _
                             projectText, 0, blankText, 0, _outputHandle)
                        Call AutoReportModule.Invoke(columnText, 0, meanText1, 0, meanText2, 0, columnText2, 0, _
                             meanText3, 0, meanText4, 0, _outputHandle)
                    Else
                        ' In the wide layout, the label is the display name of the factor selected
                        ' by `_options.Periods`.
                        rowLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0)
                        Call AutoReportModule.Invoke(blankText, 0, headingText2, 0, blankText, 0, blankText, 0, _
                             spanText, 0, blankText, 0, blankText, 0, _outputHandle)
                        Call AutoReportModule.Invoke(groupText, 0, blankText, 0, projectText, 0, blankText, 0, _
                             blankText, 0, projectText, 0, blankText, 0, _outputHandle)
                        Call AutoReportModule.Invoke(rowLabel, 0, columnText, 0, meanText1, 0, meanText2, 0, _
                             columnText2, 0, meanText3, 0, meanText4, 0, _outputHandle)
                    End If
                End If

                ' `ReDim` without `Preserve` clears the previous row's strings. Only slots 1
                ' through 7 are filled; slot 0 and slots 8 through 20 stay empty.
                ReDim _rowValues(20)
                With _rows(rowIndex).Members(factorIndex)
                    _rowValues(1) = _rows(rowIndex).Description

                    ' `Dimension` 1 reads element 0 and `Dimension` 0 reads element 2. For any
                    ' other value, slots 2 through 7 remain unset after the `ReDim`.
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

                ' Compact rows leave out the description in slot 1. Each value cell is passed
                ' `_options.Rows`, while the description cell in the wide branch is passed 0.
                If _options.Decimals <= 1 Then
                    Call AutoReportModule.AppendValues(_rowValues(2), _options.Rows, _rowValues(3), _options.Rows, _
                         _rowValues(4), _options.Rows, _rowValues(5), _options.Rows, _rowValues(6), _options.Rows, _
                         _rowValues(7), _options.Rows, _outputHandle, "", 0)
                Else
                    ' In the wide layout, an extra row is appended just before the last row of the
                    ' range; with `Mode` 5, it comes before row 5's values.
                    If rowIndex = _options.Mode Then
                        Call AutoReportModule.AppendRow(_outputHandle)
                    End If
                    Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _options.Rows, _
                         _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _rowValues(5), _options.Rows, _
                         _rowValues(6), _options.Rows, _rowValues(7), _options.Rows, _outputHandle, "", 0)
                End If
            End If
        Next

        ' This runs after the loop even when nothing was written, applying fixed alignment,
        ' precision and spacing parameters to the output.
        Call AutoReportModule.ApplyKeepTogetherLayout(_outputHandle, MatrixPrintHelpers.Defaults.Center, True, "", "", _
             AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, _
             0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

End Class
End Namespace
