' Writes one tier's block of the summary report through AutoReportModule. It chooses a title from
' the analysis method and tier, then writes either a single notice row, when the Shape value is
' over a limit, or a statistics table. The table is a ruler, three header rows and three data rows
' (upper, lower and probability), followed by weight lines for the Secondary and Tertiary tiers.
' The object array _rowFields is rebuilt on each call and holds the formatted cells that the data
' rows share. Every output call receives _errorState, and the block ends with a keep-together
' layout call.
Namespace Reporting
Partial Friend NotInheritable Class SummaryReport
    ''' <summary>
    ''' Writes the block for one tier, reading its figures from _resultRows(tier) and formatting
    ''' them with the class's format fields.
    ''' </summary>
    Private Sub WriteStatLine(ByVal tier As Analysis2.Tier)
        ' A row whose Code is 0 produces no output at all, not even the title or the closing
        ' layout call.
        If _resultRows(tier).Code = 0 Then Return
        Dim title As String
        ' Basic titles exist for all six tiers; the Refined and Complete methods share a single
        ' set of titles that covers only Primary, Secondary and Tertiary.
        Select Case _summaryStats.Method
            Case Analysis2.Method.Basic
                Select Case tier
                    Case Analysis2.Tier.Primary
                        title = StringTable.ReadString(1369626) + _summaryStats.LabelPrimary
                    Case Analysis2.Tier.Secondary
                        ' Secondary and Tertiary use the same prefix and LabelPrimary; Tertiary
                        ' only adds a trailing string.
                        title = StringTable.ReadString(1369705) + _summaryStats.LabelPrimary
                    Case Analysis2.Tier.Tertiary
                        title = StringTable.ReadString(1369705) + _summaryStats.LabelPrimary + StringTable.ReadString(1369798)
                    Case Analysis2.Tier.Quaternary
                        title = StringTable.ReadString(1369853)
                    Case Analysis2.Tier.Quinary
                        title = StringTable.ReadString(1369918)
                    Case Analysis2.Tier.Senary
                        title = StringTable.ReadString(1369997)
                End Select
            Case Analysis2.Method.Refined, Analysis2.Method.Complete
                Select Case tier
                    Case Analysis2.Tier.Primary
                        title = StringTable.ReadString(1370131)
                    Case Analysis2.Tier.Secondary
                        title = StringTable.ReadString(1370196)
                    Case Analysis2.Tier.Tertiary
                        title = StringTable.ReadString(1370275)
                End Select
        End Select
        ' _titleSuffix is appended to every title, and the title is written before any table
        ' content.
        AutoReportModule.SetReportTitleOnly(title & _titleSuffix, 0, _errorState)
        ' The order of these tests matters. For Quaternary, a Shape of 30 hits the fixed limit of
        ' 25 first, even when _limitValue is 40. With a Shape of 20 and a _limitValue of 15, the
        ' second branch fires instead. The plain And and Or operators evaluate both sides.
        If tier = Analysis2.Tier.Quaternary And _resultRows(tier).Shape > 25 Then
            AutoReportModule.WriteRow3(StringTable.ReadString(1370409), 0,
            _errorState, False, False, "", StringTable.ReadString(50523), 0)
        ElseIf (tier = Analysis2.Tier.Primary Or
            tier = Analysis2.Tier.Quaternary) And
            _resultRows(tier).Shape > _limitValue Then
            ' The notice embeds _limitValue between two table strings, so the reader sees the
            ' threshold that was exceeded.
            AutoReportModule.WriteRow3(StringTable.ReadString(1370528) &
            _limitValue & StringTable.ReadString(1370639), 0,
            _errorState, False, False, "", StringTable.ReadString(50523), 0)
        Else
            ' Two formatted lines come before the table; the second shows the row's Center value
            ' formatted with _numberFormat.
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1370726), 0, _errorState, 3)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(1370781) & ListSamples.FormatNumberValue(_resultRows(tier).Center, _numberFormat), 0, _errorState, 3)
            ' The array is a fresh 14-slot array (indexes 0 to 13), so cells from an earlier tier
            ' never carry over. Slot 0 is unused, slot 1 is the row label, slots 2 and 3 are
            ' weights and slots 4 to 13 are statistics.
            _rowFields = New Object(13) {}
            ' Each branch applies the ruler that matches its column count and writes three header
            ' rows with the same number of cells as its data rows. Primary has 7 cells, Secondary
            ' and Tertiary 9, Quaternary 5, and Quinary and Senary 7. Adding a column means
            ' changing the ruler, the headers and the data rows together.
            Select Case tier
                Case Analysis2.Tier.Primary
                    AutoReportModule.ApplyRulerJustifications(_rulers(2), _errorState)
                    AutoReportModule.Invoke(StringTable.ReadString(294841), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(939687), 0, _errorState)
                    AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(1370844), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(822485), 0, _errorState)
                    ' The last header cell of the third row embeds _referenceValue, and it sits
                    ' over the comparison-marker column.
                    AutoReportModule.Invoke(StringTable.ReadString(1370855), 0, StringTable.ReadString(1370878), 0, StringTable.ReadString(1370883), 0, StringTable.ReadString(761771), 0, StringTable.ReadString(1370888), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & _referenceValue & StringTable.ReadString(244240), 0, _errorState)
                    ' Only the tiers whose table has the two weight columns fill slots 2 and 3;
                    ' they use Weights(1) and Weights(2).
                    _rowFields(2) = ListSamples.FormatNumberValue(_resultRows(tier).Weights(1), 0)
                    _rowFields(3) = ListSamples.FormatNumberValue(_resultRows(tier).Weights(2), 0)
                Case Analysis2.Tier.Secondary, Analysis2.Tier.Tertiary
                    AutoReportModule.ApplyRulerJustifications(_rulers(3), _errorState)
                    ' Secondary and Tertiary add two extra header cells for the StdDeviation and
                    ' ZScore columns, which gives nine cells through InvokeWithArguments.
                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(294841), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(939687), 0, _errorState)
                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(823507), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(1370844), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(822485), 0, _errorState)
                    AutoReportModule.InvokeWithArguments(StringTable.ReadString(1370855), 0, StringTable.ReadString(1370878), 0, StringTable.ReadString(1370883), 0, StringTable.ReadString(761771), 0, StringTable.ReadString(1370888), 0, StringTable.ReadString(291203), 0, StringTable.ReadString(341204), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & _referenceValue & StringTable.ReadString(244240), 0, _errorState)
                    _rowFields(2) = ListSamples.FormatNumberValue(_resultRows(tier).Weights(1), 0)
                    _rowFields(3) = ListSamples.FormatNumberValue(_resultRows(tier).Weights(2), 0)
                Case Analysis2.Tier.Quaternary
                    AutoReportModule.ApplyRulerJustifications(_rulers(4), _errorState)
                    ' Quaternary has no weight columns, so its headers drop to five cells and
                    ' slots 2 and 3 stay empty.
                    AutoReportModule.Invoke(StringTable.ReadString(294841), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(939687), 0, _errorState)
                    AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(1370844), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(822485), 0, _errorState)
                    AutoReportModule.Invoke(StringTable.ReadString(1370855), 0, StringTable.ReadString(1370899), 0, StringTable.ReadString(1370906), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & _referenceValue & StringTable.ReadString(244240), 0, _errorState)
                Case Analysis2.Tier.Quinary, Analysis2.Tier.Senary
                    AutoReportModule.ApplyRulerJustifications(_rulers(5), _errorState)
                    ' Quinary and Senary add the StdDeviation and ZScore columns to the Quaternary
                    ' layout, for seven cells.
                    AutoReportModule.Invoke(StringTable.ReadString(294841), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(525888), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(525666), 0, StringTable.ReadString(939687), 0, _errorState)
                    AutoReportModule.Invoke(StringTable.ReadString(823507), 0, StringTable.ReadString(200780), 0, StringTable.ReadString(1370844), 0, StringTable.ReadString(121311), 0, StringTable.ReadString(50523), 0, StringTable.ReadString(976452), 0, StringTable.ReadString(822485), 0, _errorState)
                    AutoReportModule.Invoke(StringTable.ReadString(1370855), 0, StringTable.ReadString(1370899), 0, StringTable.ReadString(1370906), 0, StringTable.ReadString(291203), 0, StringTable.ReadString(341204), 0, StringTable.ReadString(825938), 0, StringTable.ReadString(918874) & _referenceValue & StringTable.ReadString(244240), 0, _errorState)
            End Select
            ' Slots 4 to 13 are filled for every tier, even when a tier's rows print only some of
            ' them.
            _rowFields(4) = ListSamples.FormatNumberValue(_resultRows(tier).Shape, 0)
            _rowFields(5) = ListSamples.FormatNumberValue(_resultRows(tier).Value, 0)
            _rowFields(6) = ListSamples.FormatNumberValue(_resultRows(tier).StdDeviation, _defaultFormat)
            _rowFields(7) = ListSamples.FormatNumberValue(_resultRows(tier).ZScore, _decimalFormat)
            ' Slot 8 holds the formatted CumulativeHigh value, with _noValueText passed as the
            ' format argument.
            _rowFields(8) = ListSamples.FormatNumberValue(_resultRows(tier).CumulativeHigh, _noValueText)
            ' The value -1.7E+308 serves as the missing-value marker; when it is present, the
            ' marker cell is left blank instead of compared.
            If _resultRows(tier).CumulativeHigh <> -1.7E+308 Then
                ' The comparison is strictly less than. A CumulativeHigh of 0.03 against a
                ' reference of 0.05 gives the first string, while 0.05 against 0.05 gives the
                ' second.
                _rowFields(9) = If(_resultRows(tier).CumulativeHigh < _referenceValue, StringTable.ReadString(202321), StringTable.ReadString(202328))
            Else
                _rowFields(9) = ""
            End If
            ' The lower value follows the same pattern as the upper one, using slots 10 and 11 and
            ' checking CumulativeLow against the marker.
            _rowFields(10) = ListSamples.FormatNumberValue(_resultRows(tier).CumulativeLow, _noValueText)
            If _resultRows(tier).CumulativeLow <> -1.7E+308 Then
                _rowFields(11) = If(_resultRows(tier).CumulativeLow < _referenceValue, StringTable.ReadString(202321), StringTable.ReadString(202328))
            Else
                _rowFields(11) = ""
            End If
            ' Slot 12 holds Probability, and its marker in slot 13 also compares against
            ' _referenceValue.
            _rowFields(12) = ListSamples.FormatNumberValue(_resultRows(tier).Probability, _noValueText)
            If _resultRows(tier).CumulativeHigh <> -1.7E+308 Then
                _rowFields(13) = If(_resultRows(tier).Probability < _referenceValue, StringTable.ReadString(202321), StringTable.ReadString(202328))
            Else
                _rowFields(13) = ""
            End If
            ' The three labels are written in turn into slot 1 before each data row. Each row
            ' therefore shares slots 2 to 7 and differs only in the label and in its value and
            ' marker pair.
            Dim upperLabel As String = StringTable.ReadString(1370917)
            Dim lowerLabel As String = StringTable.ReadString(1370952)
            Dim probabilityLabel As String = StringTable.ReadString(1370985)
            Select Case tier
                Case Analysis2.Tier.Primary
                    _rowFields(1) = upperLabel
                    ' The upper row uses slots 8 and 9, the lower row 10 and 11, and the
                    ' probability row 12 and 13.
                    AutoReportModule.AppendValues(_rowFields(1), 0, _rowFields(2), 0, _rowFields(3), 0, _rowFields(4), 0, _rowFields(5), 0, _rowFields(8), 0, _rowFields(9), 0, _errorState, "", 0)
                    _rowFields(1) = lowerLabel
                    AutoReportModule.AppendValues(_rowFields(1), 0, _rowFields(2), 0, _rowFields(3), 0, _rowFields(4), 0, _rowFields(5), 0, _rowFields(10), 0, _rowFields(11), 0, _errorState, "", 0)
                    _rowFields(1) = probabilityLabel
                    AutoReportModule.AppendValues(_rowFields(1), 0, _rowFields(2), 0, _rowFields(3), 0, _rowFields(4), 0, _rowFields(5), 0, _rowFields(12), 0, _rowFields(13), 0, _errorState, "", 0)
                Case Analysis2.Tier.Secondary, Analysis2.Tier.Tertiary
                    _rowFields(1) = upperLabel
                    AutoReportModule.AppendValues(_rowFields(1), 0, _rowFields(2), 0, _rowFields(3), 0, _rowFields(4), 0, _rowFields(5), 0, _rowFields(6), 0, _rowFields(7), 0, _rowFields(8), 0, _rowFields(9), 0, _errorState, "", 0)
                    _rowFields(1) = lowerLabel
                    AutoReportModule.AppendValues(_rowFields(1), 0, _rowFields(2), 0, _rowFields(3), 0, _rowFields(4), 0, _rowFields(5), 0, _rowFields(6), 0, _rowFields(7), 0, _rowFields(10), 0, _rowFields(11), 0, _errorState, "", 0)
                    _rowFields(1) = probabilityLabel
                    AutoReportModule.AppendValues(_rowFields(1), 0, _rowFields(2), 0, _rowFields(3), 0, _rowFields(4), 0, _rowFields(5), 0, _rowFields(6), 0, _rowFields(7), 0, _rowFields(12), 0, _rowFields(13), 0, _errorState, "", 0)
                    ' Weights 1 and 2 already appear as columns, so only weights from index 3
                    ' upward are listed, and only when Size is above 2.
                    If _resultRows(tier).Size > 2 Then
                        Dim weightsLine As String = StringTable.ReadString(1371012)
                        Dim moreWeightsLine As String = ""
                        Dim firstLimit, secondLimit As Integer
                        ' The first line covers indexes 3 to min(Size, 10), and the second covers
                        ' indexes 11 to min(Size, 20).
                        firstLimit = Math.Min(_resultRows(tier).Size, 10)
                        secondLimit = Math.Min(_resultRows(tier).Size, 20)
                        For index As Integer = 3 To firstLimit
                            ' A separator follows each entry except the last entry of the first
                            ' line. That last entry also gets one when a second line follows. With
                            ' a Size of 5, entries 3 and 4 get separators and entry 5 does not.
                            ' With a Size of 14, entry 10 also gets one because its line
                            ' continues.
                            weightsLine += StringTable.ReadString(193410) & index & StringTable.ReadString(241810) & _resultRows(tier).Weights(index) & If(index < firstLimit Or firstLimit < secondLimit, StringTable.ReadString(193492), "")
                        Next
                        ' When Size is 10 or less, secondLimit is below 11, so this loop runs zero
                        ' times and the second line stays empty.
                        For index As Integer = 11 To secondLimit
                            moreWeightsLine += StringTable.ReadString(193410) & index & StringTable.ReadString(241810) & _resultRows(tier).Weights(index) & If(index < secondLimit, StringTable.ReadString(193492), "")
                        Next
                        ' A Size of 25 prints indexes up to 20 and then appends a continuation
                        ' string to show that more weights exist.
                        If _resultRows(tier).Size > secondLimit Then moreWeightsLine += StringTable.ReadString(1371067)
                        ' An AppendRow call comes before the weight lines, which are written
                        ' outside the table's cells.
                        AutoReportModule.AppendRow(_errorState)
                        AutoReportModule.AppendValues(weightsLine, 0, _errorState, "")
                        ' The second line is written only when it holds entries, that is when Size
                        ' is 11 or more.
                        If moreWeightsLine <> "" Then AutoReportModule.AppendValues(moreWeightsLine, 0, _errorState, "")
                    End If
                Case Analysis2.Tier.Quaternary
                    _rowFields(1) = upperLabel
                    ' The Quaternary rows print only the label, Shape, Value and the value and
                    ' marker pair, which matches its five header cells.
                    AutoReportModule.AppendValues(_rowFields(1), 0, _rowFields(4), 0, _rowFields(5), 0, _rowFields(8), 0, _rowFields(9), 0, _errorState, "", 0)
                    _rowFields(1) = lowerLabel
                    AutoReportModule.AppendValues(_rowFields(1), 0, _rowFields(4), 0, _rowFields(5), 0, _rowFields(10), 0, _rowFields(11), 0, _errorState, "", 0)
                    _rowFields(1) = probabilityLabel
                    AutoReportModule.AppendValues(_rowFields(1), 0, _rowFields(4), 0, _rowFields(5), 0, _rowFields(12), 0, _rowFields(13), 0, _errorState, "", 0)
                Case Analysis2.Tier.Quinary, Analysis2.Tier.Senary
                    _rowFields(1) = upperLabel
                    ' The Quinary and Senary rows add StdDeviation and ZScore from slots 6 and 7,
                    ' which gives seven cells to match the headers.
                    AutoReportModule.AppendValues(_rowFields(1), 0, _rowFields(4), 0, _rowFields(5), 0, _rowFields(6), 0, _rowFields(7), 0, _rowFields(8), 0, _rowFields(9), 0, _errorState, "", 0)
                    _rowFields(1) = lowerLabel
                    AutoReportModule.AppendValues(_rowFields(1), 0, _rowFields(4), 0, _rowFields(5), 0, _rowFields(6), 0, _rowFields(7), 0, _rowFields(10), 0, _rowFields(11), 0, _errorState, "", 0)
                    _rowFields(1) = probabilityLabel
                    AutoReportModule.AppendValues(_rowFields(1), 0, _rowFields(4), 0, _rowFields(5), 0, _rowFields(6), 0, _rowFields(7), 0, _rowFields(12), 0, _rowFields(13), 0, _errorState, "", 0)
            End Select
        End If
        ' This call runs after the notice branch and after the table branch alike, for every tier
        ' that passes the Code check at the top.
        AutoReportModule.ApplyKeepTogetherLayout(_errorState, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
    End Sub

End Class
End Namespace
