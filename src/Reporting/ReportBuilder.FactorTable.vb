' Writes two report tables through AutoReportModule calls that share Cursor and the row buffer
' _rowValues. WriteFactorRows writes one row for each flagged term up to ErrorTermIndex, emits the
' header lines just before the first counted term, and closes the block with a keep-together
' layout. WriteTable writes column headers and an overall row. It then takes terms in order of
' their letter count, writing a caption cell for each selected term and one row per combination of
' that term's factor levels, with values found through PatternTables. InitializeReport resets
' counters and arrays, then hands off to single- or multiple-factor setup depending on
' RequestedFactorCount.
Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder
        Private Sub WriteFactorRows()
            ' Resetting ActiveCount means the header check below fires for the first counted term
            ' of this call.
            ActiveCount = 0

            For Hits = 1 To ErrorTermIndex
                ' The error term is always written, even when its flag is not 1, so the headers
                ' below are always emitted when ErrorTermIndex is at least 1.
                If Flags(Hits) = 1 Or Hits = ErrorTermIndex Then
                    ActiveCount = ActiveCount + 1
                    ' The headers follow the first counted term, not the first written row, so
                    ' they still appear when that term's row is later suppressed by WriteRow.
                    If ActiveCount = 1 Then
                        AutoReportModule.ApplyRulerJustifications(Rulers(4), Cursor)
                        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(872310), 0, Cursor)
                        ' The percentage is 100 times (1 - SignificanceLevel), so a SignificanceLevel of 0.05
                        ' prints 95.
                        AutoReportModule.Invoke(Labels(20), 0, "", 0, Labels(22), 0, StringTable.ReadString(423052), 0, StringTable.ReadString(370220) + CStr(100 * (1 - SignificanceLevel)) + StringTable.ReadString(29421), 0, StringTable.ReadString(370291) + CStr(100 * (1 - SignificanceLevel)) + StringTable.ReadString(29421), 0, Cursor)
                        AutoReportModule.Invoke(Labels(30), 0, Labels(21), 0, Labels(26), 0, StringTable.ReadString(878299), 0, Labels(10), 0, Labels(10), 0, Cursor)
                    End If
                    ' ReDim without Preserve clears all slots on every pass, so columns 5 and 6
                    ' stay empty unless set below, and slot 0 is never used.
                    ReDim _rowValues(6)
                    ' WriteRow starts at 1 for each term, and only cases 2 and 3 can clear it.
                    WriteRow = 1
                    Select Case Hits
                        Case 1
                            _rowValues(1) = FirstFactorName + StringTable.ReadString(1111009)
                            If OmitSecondFactor <> 0 Then
                                ' With the second factor omitted, only the product is shown; for
                                ' example, Dimensions(2) = 4 and Dimensions(3) = 5 print 20.
                                _rowValues(3) = StringTable.ReadString(1111018) + CStr(Dimensions(2) * Dimensions(3)) + StringTable.ReadString(935506)
                            Else
                                ' Otherwise both Dimensions(3) and the product are shown, so 5 and
                                ' 20 for the same sizes.
                                _rowValues(3) = StringTable.ReadString(1111018) + CStr(Dimensions(3)) + StringTable.ReadString(1111023) + CStr(Dimensions(2) * Dimensions(3)) + StringTable.ReadString(935506)
                            End If
                        Case 2
                            ' A nonzero OmitSecondFactor suppresses this row, but it still counts toward
                            ' ActiveCount.
                            If OmitSecondFactor <> 0 Then WriteRow = 0
                            _rowValues(1) = SecondFactorName + StringTable.ReadString(1111034)
                            ' This row pairs Dimensions(3) with Dimensions(1) * Dimensions(3); for
                            ' example, 3 and 5 give 15.
                            _rowValues(3) = StringTable.ReadString(1111018) + CStr(Dimensions(3)) + StringTable.ReadString(1111023) + CStr(Dimensions(1) * Dimensions(3)) + StringTable.ReadString(1111043)
                        Case 3
                            If OmitSecondFactor <> 0 Then WriteRow = 0
                            _rowValues(1) = StringTable.ReadString(1111050)
                            _rowValues(3) = StringTable.ReadString(1111018) + CStr(Dimensions(3)) + StringTable.ReadString(1111083)
                        Case Else
                            _rowValues(1) = StringTable.ReadString(1111092)
                            _rowValues(3) = StringTable.ReadString(306720)
                    End Select
                    ' Columns 2 and 4 are filled for every counted term, but they reach the report
                    ' only when WriteRow is still nonzero.
                    _rowValues(2) = Counts(Hits)
                    _rowValues(4) = Loads(Hits)
                    If WriteRow <> 0 Then
                        ' Both values must be nonzero. If either is zero, both columns stay blank
                        ' from the ReDim above.
                        If Sigmas(Hits) <> 0 And Taus(Hits) <> 0 Then
                            _rowValues(5) = Sigmas(Hits)
                            _rowValues(6) = Taus(Hits)
                        End If
                        AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), 0, _rowValues(3), 0, _rowValues(4), ValuePrecision, _rowValues(5), ValuePrecision, _rowValues(6), ValuePrecision, Cursor, "", 0)
                    End If
                End If
            Next
            ' The layout is applied once after the loop, even when ErrorTermIndex is below 1 and
            ' no row was written.
            AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)

        End Sub

        ''' <summary>
        ''' Header for the WriteTable block: the first header line leaves three columns blank and
        ''' labels only the fourth.
        ''' </summary>
        Private Sub AddColumnHeaders()
            AutoReportModule.ApplyRulerJustifications(Rulers(7), Cursor)
            AutoReportModule.SetReportTitleOnly(Labels(14), 0, Cursor)
            AutoReportModule.Invoke("", 0, "", 0, "", 0, Labels(34), 0, Cursor)
            AutoReportModule.Invoke(Labels(30), 0, Labels(33), 0, Labels(37), 0, Labels(35), 0, Cursor)

        End Sub

        Private Sub WriteTable()
            ' Version starts at the anchored revision and goes up by one for each caption or row
            ' written below.
            Remark = Labels(14)
            Revision = GlobalSettings.CurrentSheetFormat.Anchored
            Version = Revision
            ' Pass 0 writes the headers and the overall row from index 0 of Baselines and
            ' Exponents. Passes 1 through Config.FactorCount each handle the terms with that many
            ' letters.
            For CurrentTermLength = 0 To Config.FactorCount
                If CurrentTermLength = 0 Then
                    AddColumnHeaders()
                    Version = Revision
                    Scale = Baselines(0)
                    ' Five slots are enough for this table. When Turns is False, column 4 stays
                    ' empty after the ReDim.
                    ReDim _rowValues(5)
                    _rowValues(1) = Labels(38)
                    _rowValues(2) = Exponents(0)
                    _rowValues(3) = ListSamples.FormatNumberValue(Scale, Names(4))
                    ' The fourth column is Scale minus Pitch; for example, 12.5 and 2 give 10.5
                    ' before formatting.
                    If Turns Then _rowValues(4) = ListSamples.FormatNumberValue(Scale - Pitch, Names(4))
                    AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, Cursor, "", 0)
                    Version = Version + 1
                Else

                    For FactorIndex = 1 To Config.TermCount
                        ' A term's length is the character count of its string, so "AB" has length
                        ' 2.
                        Config.TermLength = Len(FactorStrings(FactorIndex, 0))
                        ' Passes run by term length, so main effects are written first, then
                        ' two-way terms, and so on. Only terms whose Sizes entry is 1 get a block.
                        If Config.TermLength = CurrentTermLength And Sizes(FactorIndex) = 1 Then
                            Config.TermLength = Len(FactorStrings(FactorIndex, 0))

                            ' Phases and Codes are cleared for every factor, so only the letters
                            ' of the current term are marked active below.
                            For InnerIndex = 1 To Config.FactorCount
                                Phases(InnerIndex) = 0
                                Codes(InnerIndex) = 0
                            Next
                            Position = 1
                            Caption = ""
                            For InnerIndex = 1 To Config.TermLength
                                ' Factor letters map to indices by their distance from "@", so "A"
                                ' is 1 and "C" is 3. Index 2 takes SecondFactorName instead of a
                                ' looked-up variable name.
                                TotalCount = Asc(Mid(FactorStrings(FactorIndex, 0), InnerIndex, 1)) - Asc("@")
                                If TotalCount <> 2 Then
                                    Caption = Caption + ProcDataHelpers.GetVarDisplayName(FactorTypes(TotalCount), LabelSeed, 0)
                                Else
                                    Caption = Caption + SecondFactorName
                                End If
                                If InnerIndex < Config.TermLength Then
                                    ' A separator goes between names but not after the last one.
                                    Caption = Caption + StringTable.ReadString(37484)
                                End If
                                Phases(TotalCount) = 1
                                Codes(TotalCount) = 1
                                ' Position becomes the product of the level counts of the term's
                                ' factors. For "AC" with Dimensions(1) = 3 and Dimensions(3) = 4,
                                ' it is 12, so 12 rows follow.
                                Position = Position * Dimensions(TotalCount)
                            Next
                            AutoReportModule.WriteCell(Caption, 0, Cursor, Position + 2, True, True, "", StringTable.ReadString(50523), 0)
                            Version = Version + 1
                            ' Codes starts at 1 for each active factor and 0 elsewhere, so the
                            ' first row is the all-first-levels combination. AdvanceCombinationInt
                            ' steps it after each row.
                            For ColumnIndex2 = 1 To Position
                                _rowValues(1) = ""
                                ' The row label joins the active factors' level labels from
                                ' _labelMatrix in factor order, using the same separator as the
                                ' caption.
                                For LetterIndex = 1 To Config.FactorCount
                                    If Codes(LetterIndex) > 0 Then
                                        If Len(_rowValues(1)) > 0 Then
                                            _rowValues(1) = _rowValues(1) & StringTable.ReadString(37484)
                                        End If
                                        _rowValues(1) = _rowValues(1) & _labelMatrix(LetterIndex, Codes(LetterIndex))
                                    End If
                                Next
                                ' ComputeLinearSum turns the current Codes, with Levels, into
                                ' _sourceIndex, the slot read from Baselines and Exponents.
                                PatternTables.ComputeLinearSum(Config.FactorCount, Codes, Levels, _sourceIndex)
                                Scale = Baselines(_sourceIndex)
                                Serial = Exponents(_sourceIndex)
                                _rowValues(2) = Serial
                                _rowValues(3) = ListSamples.FormatNumberValue(Scale, Names(4))
                                ' Turns is checked per row; when it is False, slot 4 is not
                                ' assigned here, because _rowValues is not re-dimensioned inside
                                ' this loop.
                                If Turns Then _rowValues(4) = ListSamples.FormatNumberValue(Scale - Pitch, Names(4))
                                AutoReportModule.AppendValues(_rowValues(1), 0, _rowValues(2), ValuePrecision, _rowValues(3), ValuePrecision, _rowValues(4), ValuePrecision, Cursor, "", 0)
                                Version = Version + 1
                                ' The advance comes after the row is written, so each combination
                                ' is used before Codes moves on.
                                PatternTables.AdvanceCombinationInt(Config.FactorCount, Dimensions, Codes, Phases)
                            Next
                        End If
                    Next
                End If
            Next
            ' The block closes after all passes. The flag passed here is False, whereas
            ' WriteFactorRows passes True.
            AutoReportModule.ApplyKeepTogetherLayout(Cursor, MatrixPrintHelpers.Defaults.Left, False, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1, 0.25, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 0.25, 0.25, 0.25, 0.5, 0.5)
            ' Note, Caption and Designation are cleared once the table is complete.
            Note = ""
            Caption = ""
            Designation = ""
        End Sub

        Private Sub InitializeReport()
            ' The notes line is appended before any state is reset.
            StyleMapper.AppendLine(_panel.RichTextBox_Notes, StringTable.ReadString(825778))
            Gap = 0
            Config.RowCount = 0
            ' Exponents and Grid2 shrink to a single element, and Dimensions gets slots 0 through
            ' 10, so factor letters up to "J" can index it.
            ReDim Exponents(0)
            ReDim Grid2(0, 0)
            ReDim Dimensions(10)
            Tag = 20
            ' Only a value of exactly 1 takes the single-factor path. Any other value, including
            ' 0, goes to multiple-factor setup.
            If RequestedFactorCount = 1 Then
                SetupSingleFactor()
                If Len(Source) > 0 Then Exit Sub
            Else
                SetupMultipleFactors()
                If Len(Source) > 0 Then Exit Sub
            End If

        End Sub
    End Class
End Namespace
