' Reads panel settings into shared fields, turns a term-list string into selection flags, resolves
' labels for active terms and writes one report row per index. The methods pass work through
' shared fields rather than return values. ModelString is set by InitializeSettings or
' BuildLabelText and read by ParseInput, Selected and MatchCount come out of ParseInput, and
' ValuePrecision is later used by WriteRowsToReport. Failures are reported by setting
' _errorMessage from _messages and leaving the method early.
Namespace Reporting
Partial Friend NotInheritable Class DesignBuilder
    ''' <summary>
    ''' Registers ten factor variables, checks that there is data and at least one factor, then
    ''' copies panel object values into fields.
    ''' </summary>
    Private Sub InitializeSettings()
        Dim firstColumn As Integer
        Dim secondColumn As Integer

        ReDim FirstSeen(10)
        ReDim ShiftedCounts(10)
        ReDim Mapping(10)
        ReDim _intArray07(10)

        ' Each pass passes a pair of adjacent column numbers: ColCursor 1 gives 2 and 3, and
        ' ColCursor 10 gives 20 and 21.
        For ColCursor = 1 To 10
            firstColumn = ColCursor + ColCursor
            secondColumn = ColCursor + ColCursor _
                                                + 1
            CellClassifier.AddFactorVariable(FactorTypes, firstColumn, _
                                    secondColumn, Config.FactorCount, _
                                    _panelObjects)
        Next

        ' These checks run after the factors are registered, so an early exit leaves _errorMessage
        ' set and none of the later settings read.
        If LastIndex = 0 Then
            _errorMessage = _messages(4)
            Exit Sub
        End If

        If Config.FactorCount < 1 Then
            _errorMessage = _messages(6)
            Exit Sub
        End If

        ModelChoice = _panelObjects(23).V(0)

        ' A choice of 0 uses a fixed table string. A choice from 1 to 4 puts that digit first, so
        ' 3 gives "3" followed by a table string. Any other choice takes free text from panel
        ' object 24. ParseInput's limit branch reads a leading digit back with Val.
        Select Case ModelChoice
            Case 0 : ModelString = StringTable.ReadString(639277)
            Case 1 To 4 : ModelString = Format(ModelChoice) & StringTable.ReadString(829458)
            Case Else : ModelString = _panelObjects(24).V(0)
        End Select

        TermListOnly = _panelObjects(25).V(0)
        _scatterPlotBuilder.VertAxisScaling = _panelObjects(71).V(0)
        _scatterPlotBuilder.ConnectPoints = _panelObjects(72).V(0)
        _intValue110 = _panelObjects(30).V(0)
        _intValue106 = _panelObjects(31).V(0)
        _intValue112 = _panelObjects(32).V(0)
        _intValue111 = _panelObjects(33).V(0)
        _intValue123 = _panelObjects(71).V(0)
        _intValue107 = _panelObjects(34).V(0)
        _intValue108 = _panelObjects(35).V(0)
        _intValue109 = _panelObjects(36).V(0)
        _intValue57 = _panelObjects(37).V(0)
        _intValue56 = _panelObjects(38).V(0)
        _intValue55 = _panelObjects(39).V(0)
        _intValue54 = _panelObjects(40).V(0)
        _intValue51 = _panelObjects(41).V(0)

        ' Cases start at 1, and the observation count is the number of non-empty rows.
        TotalRows = ProcDataHelpers.GetNonEmptyRowCount()
        _firstCase = 1
        ObsCount = TotalRows

        ValuePrecision = _panelObjects(27).V(0)
        ' A panel value of 1 gives precision 0 (Double); every other value gives 2 (Single), the
        ' precision of each written value.
        If ValuePrecision = 1 Then
            ValuePrecision = 0
        Else
            ValuePrecision = 2
        End If

        ' The minimum limit is converted to Double and then formatted with a table format string
        ' into Suffix.
        MinimumLimit = SpecialFunctions.ToDouble2(_panelObjects(26).V(0))
        Suffix = Format(MinimumLimit, StringTable.ReadString(1110637))
    End Sub

    ''' <summary>
    ''' Adds the factor just past the configured ones to the fixed list: FactorCount 4 makes
    ''' ExtraFactor 5.
    ''' </summary>
    Private Sub MarkFixedFactor()
        ExtraFactor = Config.FactorCount + 1

        ' ReDim without Preserve clears the array, but FixedFactorCount is not reset, so the new
        ' entry lands at the incremented count. From 0 it goes to index 1, and indices above 3 do
        ' not exist.
        ReDim FixedFactors(3)
        FactorTypes(ExtraFactor).Fixed = -1
        FixedFactorCount = FixedFactorCount + 1
        FixedFactors(FixedFactorCount) = ExtraFactor
    End Sub

    ''' <summary>
    ''' Joins TermNames(i, 0) for i from 1 to LabelCount with the separator between names but not
    ''' after the last. Names A, B and C give A, separator, B, separator, C. A LabelCount of 0
    ''' leaves ModelString empty.
    ''' </summary>
    Private Sub BuildLabelText()
        ModelString = ""

        For TokenCursor = 1 To Config.LabelCount
            _textValue05 = TermNames(TokenCursor, 0)

            If TokenCursor < Config.LabelCount Then _textValue05 = _textValue05 _
                                                                   & StringTable.ReadString(393449)

            ModelString = ModelString & _textValue05
        Next
    End Sub

    ''' <summary>
    ''' Removes a table substring, uppercases the rest, then fills Selected and MatchCount in one of
    ''' three ways chosen by the whole string.
    ''' </summary>
    Private Sub ParseInput()
        MatchCount = 0

        ListSamples.RemoveAllOccurrences(ModelString, StringTable.ReadString(50523))
        ModelString = UCase(ModelString)
        TextLength = Len(ModelString)
        If ModelString <= StringTable.ReadString(50523) Then
            _errorMessage = _messages(69)
            Exit Sub
        End If

        ' Selected runs from 0 to ErrorTerm with every entry 0, and only indices from 1 upward are
        ' set.
        ReDim Selected(ErrorTerm)

        Select Case ModelString
            Case StringTable.ReadString(639277)
                ' This form selects every term up to and including ErrorTerm.
                For ColCursor = 1 To ErrorTerm
                    Selected(ColCursor) = 1
                Next ColCursor
                MatchCount = ErrorTerm

            Case StringTable.ReadString(921160), StringTable.ReadString(921169), _
                    StringTable.ReadString(921178), StringTable.ReadString(921187)

                ' Val of the first character gives the length limit. A non-digit first character
                ' gives 0, so only empty marker-free names would pass.
                LengthLimit = Val(Mid(ModelString, 1, 1))

                For ColCursor = 1 To Config.LabelCount
                    If InStr(TermNames(ColCursor, 0), _
                             StringTable.ReadString(37525)) = 0 Then

                        ' TermNames without the marker substring must fit the limit. TermNames with it
                        ' get two extra characters, so a limit of 3 allows 5.
                        If Len(TermNames(ColCursor, 0)) <= LengthLimit Then
                            Selected(ColCursor) = 1
                            MatchCount = MatchCount + 1
                        End If
                    Else
                        If Len(TermNames(ColCursor, 0)) <= LengthLimit + 2 Then
                            Selected(ColCursor) = 1
                            MatchCount = MatchCount + 1
                        End If
                    End If
                Next ColCursor

                ' ErrorTerm is flagged and counted on top of the labels that fit the limit.
                MatchCount = MatchCount + 1
                Selected(ErrorTerm) = 1

            Case Else
                ' Any other string is read as tokens split on the separator character, and each
                ' token must match a term name.
                CurrentToken = ""
                MatchCount = 0

                For ColCursor = 1 To TextLength
                    CurrentLabel = Mid$(ModelString, _
                                        ColCursor, 1)

                    If CurrentLabel <> StringTable.ReadString(393449) Then _
                           CurrentToken = CurrentToken & _
                                          CurrentLabel

                    ' A token ends at a separator or at the last character. For A, separator, B,
                    ' the token A is looked up at the separator and B at the final character.
                    If CurrentLabel = StringTable.ReadString(393449) Or _
                           ColCursor = TextLength Then
                        For ColumnIndex3 = 1 To ErrorTerm
                            If CurrentToken = TermNames(ColumnIndex3, 0) Then
                                Selected(ColumnIndex3) = 1
                                ' Pushing the loop variable past ErrorTerm ends the search early.
                                ' A match leaves it at ErrorTerm + 11 and a miss at ErrorTerm +
                                ' 1.
                                ColumnIndex3 = ErrorTerm + 10
                                CurrentToken = ""
                                MatchCount = MatchCount + 1
                            End If
                        Next ColumnIndex3

                        ' This test separates a miss from a match only while ErrorTerm + 1 <
                        ' LabelCount + 4 <= ErrorTerm + 11.
                        If ColumnIndex3 < Config.LabelCount + 4 Then
                            _errorMessage = _messages(70) _
                                            + CurrentToken + _
                                            _messages(71)
                            Exit Sub
                        End If
                    End If
                Next ColCursor

                ' The free-text branch always flags ErrorTerm, but MatchCount grows only for
                ' tokens that matched.
                Selected(ErrorTerm) = 1
        End Select

        ' Clears the scratch fields shared with the rest of the class.
        CurrentToken = ""
        CurrentLabel = ""
    End Sub

    ''' <summary>
    ''' LinkedIndices is sized and zeroed first. Then each label whose ActiveFlags entry is 1 is
    ''' resolved against the term names and notes, and other labels keep 0.
    ''' </summary>
    Private Sub ProcessSelectedRows()
        ReDim LinkedIndices(ErrorTerm)
        For ColCursor = 1 To Config.LabelCount
            If ActiveFlags(ColCursor) = 1 Then _
                   PatternTables.ResolveLabel(ColCursor, ErrorTerm, _rowNotes, _
                       TermNames, LinkedIndices(ColCursor), _textValue04)
        Next
    End Sub

    ''' <summary>
    ''' Writes one row for each index from 1 to LastIndex. The columns are the display name, output,
    ''' index, magnitude, magnitude percentage and running percentage.
    ''' </summary>
    Private Sub WriteRowsToReport()
        ActiveCount = 0
        _realValue10 = 0

        For ColCursor = 1 To LastIndex
            ' ReDim on every pass clears Row, so Row(2) stays empty when the output falls outside
            ' the range.
            ReDim Row(6)
            Row(1) = _
                ProcDataHelpers.GetVarDisplayName(PrimaryFactors(ColCursor), VarNameMode, 0)
            Row(3) = ColCursor
            _realValue10 = _realValue10 + Magnitudes(ColCursor)

            ' The output is printed only when it lies between 0 and 1 inclusive.
            If Outputs(ColCursor) <= 1 And _
                   Outputs(ColCursor) >= 0 Then _
                   Row(2) = _
                         ListSamples.FormatNumberValue(Outputs(ColCursor), StringTable.ReadString(917582))

            Row(4) = _
                ListSamples.FormatNumberValue(Magnitudes(ColCursor), StringTable.ReadString(917582))
            ' Percentages divide by LastIndex, not by the total magnitude. With LastIndex 4 and
            ' magnitudes 2 then 1, the rows show 50 and 25, and the running column shows 50 and
            ' 75.
            Row(5) = _
                ListSamples.FormatNumberValue(Magnitudes(ColCursor) / LastIndex * 100#, _
                                              StringTable.ReadString(933700))
            Row(6) = _
                ListSamples.FormatNumberValue(_realValue10 / LastIndex * 100#, _
                                              StringTable.ReadString(933700))
            ActiveCount = ActiveCount + 1

            ' Ruler, title and the two header rows are written once, just before the first data
            ' row. A LastIndex of 0 writes no headers or rows.
            If ActiveCount = 1 Then
                Style.TitleRuler = _rulers(1)
                Call ChartHelpers.PollForCancel()
                Call AutoReportModule.ApplyRulerJustifications(_rulers(16), Style)
                Call AutoReportModule.SetReportTitleOnly(_messages(55), 0, Style)
                Call AutoReportModule.Invoke("", 0, _
                                             _messages(64), _
                                             0, _messages(57), 0, _
                                             "", 0, _messages(60), 0, _
                                             _messages(80), 0, Style)
                Call AutoReportModule.Invoke(_messages(7), 0, _
                                             _messages(56), _
                                             0, _messages(58), 0, _
                                             _messages(59), 0, _messages(79), 0, _
                                             _messages(81), 0, Style)
            End If

            Call AutoReportModule.AppendValues(Row(1), 0, Row(2), _
                                               ValuePrecision, _
                                               Row(3), _
                                               ValuePrecision, Row(4), _
                                               ValuePrecision, Row(5), ValuePrecision, _
                                               Row(6), ValuePrecision, _
                                               Style, "", 0)
        Next

        ' The keep-together layout is applied once, after all rows have been appended.
        Call AutoReportModule.ApplyKeepTogetherLayout(Style, MatrixPrintHelpers.Defaults.Left, True, "", "", _
                                                      AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], _
                                                      1, 1 / 4, 0.5, 1, 0.5, 0.5, 0.5, 0.5, 1 / 4, 1 / 4, 1 / 4, 0.5, 0.5)
    End Sub

End Class
End Namespace
