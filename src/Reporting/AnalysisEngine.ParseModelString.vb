Namespace Reporting
Partial Friend NotInheritable Class AnalysisEngine

    Private Sub InitializeModel()
        Dim firstCol As Integer
        ReDim LevelsPerFactor(10)
        ReDim Levels2(10)
        ReDim Mapping(10)
        ReDim Reverse(10)
        For ColumnPos = 1 To 10
            ' Each factor takes two columns out of a block of three, skipping the first. Factor 1
            ' uses columns 2 to 3, factor 2 uses 5 to 6, and factor 10 uses 29 to 30.
            firstCol = (ColumnPos - 1) * 3 + 2
            Dim lastCol = ColumnPos * 3
            CellClassifier.AddFactorVariable(Variables, firstCol, lastCol, Data.ColumnIndex, PanelObjects)
        Next
        If ResponseCount = 0 Then
            ErrorMessage = ErrorTexts(4)
            Exit Sub
        End If
        If Data.ColumnIndex < 1 Then
            ErrorMessage = ErrorTexts(6)
            Exit Sub
        End If
        IsUnfixed = True
        For ColumnPos = 1 To Data.ColumnIndex
            ' Any nonzero Fixed clears IsUnfixed, while CollectFixedFactors counts only the value
            ' -1.
            If Variables(ColumnPos).Fixed Then IsUnfixed = False
        Next ColumnPos
        ModelChoice = PanelObjects(131).V(0)
        ' In ParseModelString the 639277 text selects every column, and in the digit cases its
        ' first character is read as a number.
        Select Case ModelChoice
            Case 0
                ModelString = StringTable.ReadString(639277)
            Case 1,2,3,4
                ModelString = Strings.Format(ModelChoice, "") & StringTable.ReadString(829458)
            Case Else
                ModelString = PanelObjects(132).V(0)
        End Select
        ValuePrecision = PanelObjects(74).V(0)
        ' A panel value of 1 gives precision 0, and any other value gives 2.
        If ValuePrecision = 1 Then
            ValuePrecision = 0
        Else
            ValuePrecision = 2
        End If
        StatTestReporter.LoadParametersFromPanel(141, 140, 89, 10, 134, 82, 83, 84, 135, 136, 137, 138, 85, 86, 87, 88, 0, 0,111, Format, ValuePrecision, False, PanelObjects, Stats)
        ' When a row variable is present, row label mode is forced to 0.
        If Data.RowIndex > 0 Then
            Stats.RowLabelMode = 0
        End If
        PlotBuilder.VertAxisScaling = PanelObjects(128).V(0)
        ReportWanted = PanelObjects(77).V(0)
        PlotsWanted = PanelObjects(81).V(0)
        ShrinkYAxis = PanelObjects(93).V(0)
        TableWanted = PanelObjects(78).V(0)
        PowerWanted = PanelObjects(110).V(0)
        EstimatesWanted = PanelObjects(80).V(0)
        PlotBuilder.ConnectPoints = PanelObjects(129).V(0)
        TermListOnly = PanelObjects(133).V(0)
        TotalRows = ProcDataHelpers.GetNonEmptyRowCount()
        FirstObs = 1
        ObsCount = TotalRows
        Alpha = SpecialFunctions.ToDouble2(PanelObjects(73).V(0))
        AlphaText = ListSamples.FormatNumberValue(Alpha, Format.AlphaTitle)
    End Sub

    Private Sub CollectFixedFactors()
        ' The extra term goes one slot past the last factor. It is always marked fixed and
        ' appended, so FixedFactors holds at most three entries at indexes 1 to 3.
        ExtraFactor = Data.ColumnIndex + 1
        ReDim FixedFactors(3)
        FixedFactorCount = 0
        For ColumnPos = 1 To Data.ColumnIndex
            If Variables(ColumnPos).Fixed = -1 Then
                FixedFactorCount = FixedFactorCount + 1
                If FixedFactorCount <= UBound(FixedFactors) Then FixedFactors(FixedFactorCount) = ColumnPos
            End If
        Next
        ' Fixed factors cannot be combined with a row variable.
        If FixedFactorCount > 0 And Data.RowIndex > 0 Then
            ErrorMessage = ErrorTexts(74)
            Exit Sub
        End If
        If FixedFactorCount > 2 Then
            ErrorMessage = ErrorTexts(68)
            Exit Sub
        End If
        Variables(ExtraFactor).Fixed = -1
        FixedFactorCount = FixedFactorCount + 1
        FixedFactors(FixedFactorCount) = ExtraFactor
    End Sub

    Private Sub BuildNameList()
        ModelString = ""
        For [Loop] = 1 To Data.StartIndex
            Remark = TermNames([Loop], 0)
            If [Loop] < Data.StartIndex Then Remark = Remark & StringTable.ReadString(393449)
            ModelString = ModelString & Remark
        Next
    End Sub

    Private Sub ParseModelString()
        IncludedCount = 0
        ListSamples.RemoveAllOccurrences(ModelString, StringTable.ReadString(50523))
        ModelString = UCase(ModelString)
        WordLength = Len(ModelString)
        If ModelString <= StringTable.ReadString(50523) Then
            ErrorMessage = ErrorTexts(69)
            Exit Sub
        Else
            ' ReDim without Preserve clears every flag left by an earlier parse.
            ReDim Included(ErrorTerm)
            Select Case ModelString
                Case StringTable.ReadString(639277)
                    For ColumnPos = 1 To ErrorTerm
                        Included(ColumnPos) = 1
                    Next ColumnPos
                    IncludedCount = ErrorTerm
                Case StringTable.ReadString(921160),StringTable.ReadString(921169),StringTable.ReadString(921178),StringTable.ReadString(921187)
                    Dim firstChar = Mid(ModelString, 1, 1)
                    ' Pos is the longest name kept. Names containing the 37525 text are allowed
                    ' two more characters, so with Pos = 2 a plain name of length 2 or a marked
                    ' name of length 4 is included.
                    Pos = SpecialFunctions.ParseDouble(firstChar)
                    For ColumnPos = 1 To Data.StartIndex
                        If InStr(TermNames(ColumnPos, 0), StringTable.ReadString(37525)) = 0 Then
                            If Len(TermNames(ColumnPos, 0)) <= Pos Then
                                Included(ColumnPos) = 1
                                IncludedCount = IncludedCount + 1
                            End If
                        Else
                            If Len(TermNames(ColumnPos, 0)) <= Pos + 2 Then
                                Included(ColumnPos) = 1
                                IncludedCount = IncludedCount + 1
                            End If
                        End If
                    Next ColumnPos
                    ' The last column is always included and counted, whatever the length limit
                    ' keeps.
                    IncludedCount = IncludedCount + 1
                    Included(ErrorTerm) = 1
                    'So if a=alpha and alpha has length 1 or 3,
                Case Else
                    'then just returns the variable names themselves in Alpha.  This lets you say alpha=abcd to get each
                    'individually, but doesn't easily let you say x1 = abcd. But, Since the case where the second letter is _ will not occur
                    'in standard varlist, you can say only x_1 is omitted, x1 gets included.
                    Word = ""
                    IncludedCount = 0
                    For ColumnPos = 1 To WordLength
                        CurrentToken = Mid(ModelString, ColumnPos, 1)
                        If CurrentToken <> StringTable.ReadString(393449) Then Word = Word & CurrentToken
                        ' The last character also ends a token, so a trailing word is checked
                        ' without a final separator.
                        If CurrentToken = StringTable.ReadString(393449) Or ColumnPos = WordLength Then
                            'evaluates everytime a space is found.
                            For CharIndex = 1 To ErrorTerm
                                If Word = TermNames(CharIndex, 0) Then
                                     'if substring in between 2 spaces is a variable.
                                    Included(CharIndex) = 1 'splits subsript into different terms.
                                    CharIndex = ErrorTerm + 10
                                    Word = ""
                                    IncludedCount = IncludedCount + 1
                                End If
                            Next
                            ' A match sets CharIndex to ErrorTerm + 10, and Next then leaves it
                            ' at ErrorTerm + 11; no match leaves ErrorTerm + 1. This test tells
                            ' the two apart only while ErrorTerm is below StartIndex + 3 and at
                            ' least StartIndex - 7. Word is cleared only on a match, so the
                            ' message shows the unmatched word.
                            If CharIndex < Data.StartIndex + 4 Then
                                ErrorMessage = ErrorTexts(70) & Word & ErrorTexts(71)
                                Exit Sub
                            End If
                        End If
                    Next
                    Included(ErrorTerm) = 1 'the new last item in subscript is always an in.
            End Select
        End If
        ' These are class fields, so they are cleared to keep the next parse from inheriting them.
        Word = ""
        CurrentToken = ""
    End Sub

    Private Sub AddHeaderRows()
        AutoReportModule.SetTreeReportTitle(ErrorTexts(8), ErrorTexts(8), 0, HeSetting)
        AutoReportModule.Invoke("", 0, "", 0, ErrorTexts(30), 0, ErrorTexts(29), 0, ErrorTexts(22), 0, HeSetting)
        AutoReportModule.Invoke(StringTable.ReadString(920000), 0, ErrorTexts(21), 0, ErrorTexts(45), 0, ErrorTexts(30), 0, ErrorTexts(26), 0, HeSetting)
    End Sub

    Private Sub ComputeResultIndices()
        ReDim Links(ErrorTerm)
        ' Only terms flagged 1 are passed to ResolveLabel. The other Links entries keep the zero
        ' from the ReDim.
        For ColumnPos = 1 To Data.StartIndex
            If UsedFlags(ColumnPos) = 1 Then
                PatternTables.ResolveLabel(ColumnPos, ErrorTerm, Messages, TermNames, Links(ColumnPos), Heading)
            End If
        Next ColumnPos
    End Sub
End Class
End Namespace
