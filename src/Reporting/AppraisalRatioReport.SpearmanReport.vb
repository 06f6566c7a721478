' Writes the Spearman sections of the appraisal ratio report, one row per group, into the shared
' _outputState. Each builder sets ColumnCount and CurrentRow, sizes _rowValues, writes headings,
' calls ParseFactors, then loops GroupCount + 1 times. In that loop NextGroupIndex leaves
' _currentIndex on a group, and AdvanceCombinationInt steps the factor combination after each row.
' WriteSpearmanSection writes five columns from PredictorTypes and Communalities, and
' BuildSpearmanReport writes eight from Regressions and Scores. Both end by left-justifying their
' decision columns, applying the keep-together layout and clearing the title, subtitle and Footer.
Namespace Reporting
    Partial Friend NotInheritable Class AppraisalRatioReport

        Private Sub WriteSpearmanSection()
            'Purpose: Write the Spearman rows of the report

            ColumnCount = 10
            ' CurrentRow starts at 10, the value just given to ColumnCount. It grows by one each
            ' pass, and by one more for the extra row appended before group 0 when headings are
            ' shown.
            CurrentRow = ColumnCount
            ' The bound of 11 gives indices 0 to 11, and this section fills only 2 to 5.
            ReDim _rowValues(11)

            Call BuildAlternateHeaders()
            Call ParseFactors()

            ' The field _currentRow only counts passes, for example 4 passes when GroupCount is 3,
            ' while CurrentRow tracks the output row separately.
            For _currentRow = 1 To GroupCount + 1
                Call NextGroupIndex()
                ' _currentIndex, as NextGroupIndex leaves it, selects the group in every array
                ' read during this pass.
                ColumnCount2 = _sampleSizes(_currentIndex)
                _rowValues(2) = ColumnCount2
                _rowValues(3) = ListSamples.FormatNumberValue(PredictorTypes(_currentIndex).Spearman, _ratioFormat.Corr)
                _rowValues(4) = ListSamples.FormatNumberValue(Communalities(_currentIndex), _ratioFormat.PVals)

                ' A value below SecondValue gets string 202321 and any other value gets 202328.
                ' The -1.7E+308 marker always falls to 202328 because the first test fails for it.
                ' For example, with SecondValue 0.05, a value of 0.03 gives 202321 and 0.07 gives
                ' 202328.
                If Not (Communalities(_currentIndex) = -1.7E+308) And Communalities(_currentIndex) < SecondValue Then
                    _rowValues(5) = StringTable.ReadString(202321)
                Else
                    _rowValues(5) = StringTable.ReadString(202328)
                End If

                ' With headings on, an extra row is appended ahead of group 0's row and counted in
                ' CurrentRow.
                If _currentIndex = 0 AndAlso _showHeader Then
                    Call AutoReportModule.AppendRow(_outputState)
                    CurrentRow = CurrentRow + 1
                End If

                ' With headings off only the group 0 row is written, but every pass still advances
                ' CurrentRow and the combination.
                If _showHeader Then
                    Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), 0, _outputState, "", 0)
                ElseIf _currentIndex = 0 Then
                    Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), 0, _outputState, "", 0)
                End If

                CurrentRow = CurrentRow + 1
                ' This is called once per pass, after the row, with the shared Indices and
                ' Pagination.
                Call PatternTables.AdvanceCombinationInt(FactorEntryValue.ColumnIndex, _groupSizes, Indices, Pagination)
            Next

            ' The notes footer is added only when HasNotes is nonzero.
            If HasNotes <> 0 Then
                Call AutoReportModule.AddFooterText(StringTable.ReadString(1387299), 0, StringTable.ReadString(1387342), 0, _outputState, 0)
            End If

            ' Column 5 holds the decision strings, so only it is set to left justification before
            ' the centered keep-together layout is applied.
            Call AutoReportModule.SetColumnJustificationAt(5, MatrixPrintHelpers.Defaults.Left, _outputState)
            Call AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            ' Clearing these stops the title, subtitle and Footer from carrying into the next
            ' section written to _outputState.
            _reportSubtitle = ""
            _reportTitle = ""
            Footer = ""
        End Sub

        ''' <summary>
        ''' Writes the title and then four heading rows in order. The third and fourth rows start
        ''' with FileName and OutputPath, and the fourth wraps SeventhLabel between two fixed
        ''' strings in two of its columns.
        ''' </summary>
        Private Sub WriteSpearmanHeader()
            'Purpose: Write the title and column headings

            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1387712), 0, _outputState)
            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1387807), 0, StringTable.ReadString(826242), 0, "", 0, StringTable.ReadString(983175), 0, StringTable.ReadString(826242), 0, _outputState)
            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(203780), 0, StringTable.ReadString(84977), 0, "", 0, StringTable.ReadString(831508), 0, StringTable.ReadString(84977), 0, _outputState)
            Call AutoReportModule.Invoke(FileName, 0, "", 0, StringTable.ReadString(828940), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(1385930), 0, StringTable.ReadString(983175), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(1385930), 0, _outputState)
            Call AutoReportModule.Invoke(OutputPath, 0, StringTable.ReadString(623568), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1206740) & SeventhLabel & StringTable.ReadString(37224), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1206740) & SeventhLabel & StringTable.ReadString(37224), 0, _outputState)
        End Sub

        ''' <summary>
        ''' Follows the same row flow as WriteSpearmanSection, but its headings come from
        ''' WriteSpearmanHeader and each row carries eight columns.
        ''' </summary>
        Private Sub BuildSpearmanReport()
            'Purpose: Write the correlation and Spearman rows of the report

            ColumnCount = 10
            CurrentRow = ColumnCount
            ReDim _rowValues(11)

            Call WriteSpearmanHeader()
            Call ParseFactors()

            For _currentRow = 1 To GroupCount + 1
                Call NextGroupIndex()
                ColumnCount2 = _sampleSizes(_currentIndex)
                _rowValues(2) = ColumnCount2
                ' Columns 3 to 5 come from the group's regression as its correlation, TProb(1) and
                ' Decision(1). Columns 6 and 7 hold its Spearman value and its Scores entry.
                _rowValues(3) = ListSamples.FormatNumberValue(Regressions(_currentIndex).Corr, _ratioFormat.Corr)
                _rowValues(4) = ListSamples.FormatNumberValue(Regressions(_currentIndex).TProb(1), _ratioFormat.PVals)
                _rowValues(5) = Regressions(_currentIndex).Decision(1)
                _rowValues(6) = ListSamples.FormatNumberValue(Regressions(_currentIndex).Spearman, _ratioFormat.Corr)
                _rowValues(7) = ListSamples.FormatNumberValue(Scores(_currentIndex), _ratioFormat.PVals)

                ' Uses the same decision rule as the five-column section, here testing Scores
                ' against SixthValue.
                If Not (Scores(_currentIndex) = -1.7E+308) And Scores(_currentIndex) < SixthValue Then
                    _rowValues(8) = StringTable.ReadString(202321)
                Else
                    _rowValues(8) = StringTable.ReadString(202328)
                End If

                If _currentIndex = 0 AndAlso _showHeader Then
                    Call AutoReportModule.AppendRow(_outputState)
                    CurrentRow = CurrentRow + 1
                End If

                If _showHeader Then
                    ' Every value column, including both decision texts, is passed with
                    ' _decimalPlaces here.
                    Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), _decimalPlaces, _rowValues(6), _decimalPlaces, _rowValues(7), _decimalPlaces, _rowValues(8), _decimalPlaces, _outputState, "", 0)
                ElseIf _currentIndex = 0 Then
                    Call AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _decimalPlaces, _rowValues(3), _decimalPlaces, _rowValues(4), _decimalPlaces, _rowValues(5), _decimalPlaces, _rowValues(6), _decimalPlaces, _rowValues(7), _decimalPlaces, _rowValues(8), _decimalPlaces, _outputState, "", 0)
                End If

                CurrentRow = CurrentRow + 1
                Call PatternTables.AdvanceCombinationInt(FactorEntryValue.ColumnIndex, _groupSizes, Indices, Pagination)
            Next

            ' A bound of 1 gives two slots, one for each decision column, 5 and 8.
            Dim decisionColumns(1) As Integer
            decisionColumns(0) = 5
            decisionColumns(1) = 8
            Call AutoReportModule.SetColumnJustifications(decisionColumns, MatrixPrintHelpers.Defaults.Left, _outputState)
            Call AutoReportModule.ApplyKeepTogetherLayout(_outputState, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            _reportSubtitle = ""
            _reportTitle = ""
            Footer = ""
        End Sub

        ''' <summary>
        ''' Writes the same four heading rows as WriteSpearmanHeader, differing only in the title
        ''' string and in putting EighthLabel in the fourth row.
        ''' </summary>
        Private Sub WriteCorrelationHeader()
            'Purpose: Write the title and column headings

            Call AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1387822), 0, _outputState)
            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(1387807), 0, StringTable.ReadString(826242), 0, "", 0, StringTable.ReadString(983175), 0, StringTable.ReadString(826242), 0, _outputState)
            Call AutoReportModule.Invoke("", 0, "", 0, "", 0, StringTable.ReadString(203780), 0, StringTable.ReadString(84977), 0, "", 0, StringTable.ReadString(831508), 0, StringTable.ReadString(84977), 0, _outputState)
            Call AutoReportModule.Invoke(FileName, 0, "", 0, StringTable.ReadString(828940), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(1385930), 0, StringTable.ReadString(983175), 0, StringTable.ReadString(301959), 0, StringTable.ReadString(1385930), 0, _outputState)
            Call AutoReportModule.Invoke(OutputPath, 0, StringTable.ReadString(623568), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1206740) & EighthLabel & StringTable.ReadString(37224), 0, StringTable.ReadString(203780), 0, StringTable.ReadString(828110), 0, StringTable.ReadString(1206740) & EighthLabel & StringTable.ReadString(37224), 0, _outputState)
        End Sub

    End Class
End Namespace
