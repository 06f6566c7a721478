' Writes the confidence-limit table to _writer. It writes a title and two header rows once, then
' data rows taken from _rows grouped into pages by each row's Revision, then an optional ratio
' footnote and the closing table layout. The outer loop runs page numbers 1 to _options.Decimals,
' and the inner loop visits every row on each page but prints only rows whose Revision equals the
' current page. The factor label and caption are kept in class fields, and _headerState lets the
' header block run only on the first inner pass.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ConfidenceLimitCalculator

#Region "Class Scope Variables"

#End Region

#Region "Report"
    Private Sub WriteReport()
        Dim totalCount As Double
        Dim ratioText As String
        Dim blankText As String
        Dim firstGroupTitle As String
        Dim secondGroupTitle As String
        Dim totalTitle As String
        Dim countTitle1 As String
        Dim firstValueTitle1 As String
        Dim secondValueTitle1 As String
        Dim countTitle2 As String
        Dim firstValueTitle2 As String
        Dim secondValueTitle2 As String
        Dim totalCountTitle As String
        Dim estimateTitle As String
        Dim weightTitle As String

        ' Reset so the header block below runs once per call. If either loop bound is zero or
        ' less, no row is visited and no header is written, but the footnote and layout are still
        ' applied.
        _headerState = 0

        For _pageNumber = 1 To _options.Decimals

            ' PanelIndex lets the per-page subheading below appear at most once per page, just
            ' before that page's first matching row.
            PanelIndex = 0

            For _columnIndex = 1 To _options.Mode

                If _headerState = 0 Then

                    _headerState = 1

                    AutoReportModule.SetReportTitleOnly(StringTable.ReadString(626544), 0, _writer)

                    ratioText = ""
                    ' ratioText stays empty for any Multiplier value other than the two handled
                    ' cases, so the title line then carries an empty ratio name.
                    Select Case _options.Multiplier
                        Case _OddsRatio.Odds_Ratio
                            ratioText = StringTable.ReadString(837569)
                        Case _OddsRatio.Ratio_of_Proportions
                            ratioText = StringTable.ReadString(837536)
                    End Select
                    AutoReportModule.AppendFormattedNumber(StringTable.ReadString(822132), 0, ratioText, 0, _writer, 1)

                    If _options.Sections > 0 Then
                        _factorLabel = ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Sections), _options.Exponent, 0)
                    Else
                        _factorLabel = StringTable.ReadString(525881)
                    End If

                    ' A caption naming the Periods factor is only built when rows are spread over
                    ' more than one page.
                    If _options.Decimals <= 1 Then
                        _captionText = ""
                    Else
                        _captionText = StringTable.ReadString(424612) & ProcDataHelpers.GetVarDisplayName(_options.Factors(_options.Periods), _options.Exponent, 0) & StringTable.ReadString(279562)
                    End If

                    countTitle1 = StringTable.ReadString(193410)
                    firstValueTitle1 = StringTable.ReadString(207229)
                    secondValueTitle1 = StringTable.ReadString(291203)
                    countTitle2 = StringTable.ReadString(193410)
                    firstValueTitle2 = StringTable.ReadString(207229)
                    secondValueTitle2 = StringTable.ReadString(291203)
                    estimateTitle = StringTable.ReadString(834020)
                    weightTitle = StringTable.ReadString(1222901)
                    blankText = StringTable.ReadString(50523)
                    firstGroupTitle = StringTable.ReadString(1024818)
                    secondGroupTitle = StringTable.ReadString(1222908)
                    totalTitle = StringTable.ReadString(1222939)
                    totalCountTitle = StringTable.ReadString(193410)
                    AutoReportModule.InvokeWithArguments(_captionText, 0, firstGroupTitle, 0, blankText, 0, blankText, 0, secondGroupTitle, 0, blankText, 0, blankText, 0, totalTitle, 0, blankText, 0, blankText, 0, _writer)

                    AutoReportModule.InvokeWithArguments(_factorLabel, 0, countTitle1, 0, firstValueTitle1, 0, secondValueTitle1, 0, countTitle2, 0, firstValueTitle2, 0, secondValueTitle2, 0, totalCountTitle, 0, estimateTitle, 0, weightTitle, 0, _writer)

                End If
                ' Reallocating each pass clears every slot, so values from the previous row never
                ' carry into this one.
                ReDim _rowValues(20)

                With _rows(_columnIndex)

                    ' Rows are filtered by page here. With Decimals = 2 and row Revisions 1, 2, 1,
                    ' page 1 prints rows 1 and 3 and page 2 prints row 2. A row whose Revision
                    ' lies outside 1 to Decimals is never printed.
                    If _pageNumber = .Revision Then

                        If PanelIndex = 0 And _options.Decimals > 1 Then
                            PanelIndex = 1
                            AutoReportModule.WriteCell(StringTable.ReadString(424612) & _options.Aliases(_pageNumber) & StringTable.ReadString(279562), 0, _writer, 1, True, True, "", StringTable.ReadString(50523), 0)
                        End If

                        _rowValues(1) = .Description

                        _rowValues(2) = .EndData.EndRelease.Count
                        _rowValues(3) = ListSamples.FormatNumberValue(.EndData.EndRelease.Mean, _options.Combination)
                        _rowValues(4) = ListSamples.FormatNumberValue(.EndData.EndRelease.StdDev, _options.Suffix)
                        _rowValues(5) = .EndData.StartRelease.Count

                        _rowValues(6) = ListSamples.FormatNumberValue(.EndData.StartRelease.Mean, _options.Combination)
                        _rowValues(7) = ListSamples.FormatNumberValue(.EndData.StartRelease.StdDev, _options.Suffix)

                        ' -1.7E+308 marks a missing value, and the total is only summed when both
                        ' counts are present. For example, counts 12 and 15 give 27, while a
                        ' missing count leaves the sentinel in column 8.
                        totalCount = -1.7E+308

                        If (.EndData.EndRelease.Count <> -1.7E+308) And (.EndData.StartRelease.Count <> -1.7E+308) Then
                            totalCount = .EndData.EndRelease.Count + .EndData.StartRelease.Count
                        End If

                        _rowValues(8) = totalCount

                        _rowValues(9) = ListSamples.FormatNumberValue(.EndData.Distance, _options.CodeEdition)

                        _rowValues(10) = ListSamples.FormatNumberValue(.EndData.Weight, _options.Comment)

                        ' For the row with Index 1, the first group's count, mean and standard
                        ' deviation and the second group's mean are blanked. Column 5 instead
                        ' shows the first restraint value formatted with the Header setting, and
                        ' the description becomes a fixed label. Columns 7 to 10 keep their
                        ' computed values.
                        If .Index = 1 Then
                            _rowValues(2) = ""
                            _rowValues(3) = ""
                            _rowValues(4) = ""
                            _rowValues(6) = ""

                            _rowValues(5) = ListSamples.FormatNumberValue(.Restraints(1).Value, _options.Header)

                            _rowValues(1) = StringTable.ReadString(181901)
                        End If
                        ' Column 1 is written with format 0, while columns 2 to 10 all use the
                        ' _options.Rows setting.
                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), _options.Rows, _rowValues(3), _options.Rows, _rowValues(4), _options.Rows, _rowValues(5), _options.Rows, _rowValues(6), _options.Rows, _rowValues(7), _options.Rows, _rowValues(8), _options.Rows, _rowValues(9), _options.Rows, _rowValues(10), _options.Rows, _writer, "", 0)
                    End If

                End With

            Next

        Next

        ' Add a footnote for the ratio type if required.
        If (_options.Sweeps <> 0) Then
            ' Any other Multiplier value adds no footnote, even when Sweeps is nonzero.
            Select Case _options.Multiplier
                Case _OddsRatio.Odds_Ratio
                    AutoReportModule.AddFooterText(StringTable.ReadString(1222966), 0, _writer, 0)
                Case _OddsRatio.Ratio_of_Proportions
                    AutoReportModule.AddFooterText(StringTable.ReadString(1223126), 0, _writer, 0)
            End Select
        End If

        ' Finish the table
        AutoReportModule.ApplyKeepTogetherLayout(_writer, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, _Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub

#End Region

End Class
End Namespace
