' Loads a chart calculation's settings from the numbered panel objects into the shared fields of
' ChartCalculator, then turns them into the factor and term selections that later steps read.
' ReadSettings registers factor variables, checks the response and column counts, picks the model
' text and loads the report options. SelectFixedFactors marks fixed factors and adds an extra one.
' BuildSegmentText and ParseSelection build or parse the model text into include flags,
' WriteCaptions sets the report titles, and CollectSelectedSegments resolves labels for included
' terms. A step that finds a problem sets _errorMessage from Aliases and exits early.
Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator
    Private Sub ReadSettings()
        ' Upper bound 10 gives eleven slots (0 to 10), whatever the factor count.
        ReDim FactorBase(10), ExponentRow(10)
        ReDim Rank(10), Heights(10)
        ' Each pass registers one slot pair: Brightness 1 to 3 gives (2,3), (5,6) and (8,9). The
        ' loop at 13 gives (14,15), (17,18) and (20,21), and the pair (11,12) is registered at 11.
        For Brightness = 1 To 3
            CellClassifier.AddFactorVariable(FactorKinds, (Brightness - 1) * 3 + 2, Brightness * 3, AxisSetup.ColumnIndex, _panelObjects)
        Next
        ' Slot 12 must hold its value before the pair (11,12) is registered just below.
        If AxisSetup.ColumnIndex >= 1 Then _panelObjects(12).V(0) = 2 Else _panelObjects(12).V(0) = 1
        CellClassifier.AddFactorVariable(FactorKinds, 11, 12, AxisSetup.ColumnIndex, _panelObjects)
        AxisSetup.Seed = AxisSetup.ColumnIndex
        For Brightness = 5 To 7
            CellClassifier.AddFactorVariable(FactorKinds, (Brightness - 1) * 3 + 2, Brightness * 3, AxisSetup.ColumnIndex, _panelObjects)
        Next
        ' These checks come after registration, so the AddFactorVariable calls run even for a run
        ' that is then rejected.
        If Me.ResponseCount = 0 Then
            Me._errorMessage = Me.Aliases(4)
            Exit Sub
        End If
        If (AxisSetup.ColumnIndex) < 1 Then
            Me._errorMessage = Me.Aliases(6)
            Exit Sub
        End If
        ' Choices 0 and 1 take fixed table strings, which ParseSelection matches again. Any other
        ' value uses the text typed into slot 132.
        Me.ModelChoice = _panelObjects(131).V(0)
        Select Case Me.ModelChoice
            Case 0
                Me.ModelString = StringTable.ReadString(639277)
            Case 1
                Me.ModelString = StringTable.ReadString(932617)
            Case Else
                Me.ModelString = _panelObjects(132).V(0)
        End Select
        SourceRange.Rank = Me._panelObjects(74).V(0)
        ' A panel value of 1 becomes Rank 0. Every other value becomes 2, and that Rank is passed
        ' on to the reporter below.
        If SourceRange.Rank = 1 Then
            SourceRange.Rank = 0
        Else
            SourceRange.Rank = 2
        End If
        ' Passes panel slot numbers, not their values, together with the shared panel objects.
        Call StatTestReporter.LoadParametersFromPanel(141, 140, 89, 7, 134, 82, 83, 84, 135, 136, 137, 138, 85, 86, 87, 88, _
        0, 0, 121, _decimalFormat, SourceRange.Rank, False, Me._panelObjects, Me.ColorScheme)
        ScatterBuilder.VertAxisScaling = Me._panelObjects(128).V(0)
        ReportWanted = Me._panelObjects(77).V(0)
        Lookup = Me._panelObjects(57).V(0)
        Quantity = Me._panelObjects(93).V(0)
        Tally = Me._panelObjects(81).V(0)
        InteractionReportWanted = Me._panelObjects(78).V(0)
        PowerWanted = Me._panelObjects(120).V(0)
        MainEffectsReportWanted = Me._panelObjects(23).V(0)
        ResidualReportWanted = Me._panelObjects(24).V(0)
        DescriptiveReportWanted = Me._panelObjects(25).V(0)
        CrossTabReportWanted = Me._panelObjects(26).V(0)
        Gain = Me._panelObjects(80).V(0)
        TermListOnly = Me._panelObjects(133).V(0)
        ' The observation range covers every non-empty row, from 1 to TotalRows.
        TotalRows = ProcDataHelpers.GetNonEmptyRowCount()
        FirstObs = 1
        ObsCount = TotalRows
        SourceRange.LowerLimit = SpecialFunctions.ToDouble2(Me._panelObjects(72).V(0))
        SourceRange.UpperLimit = SpecialFunctions.ToDouble2(Me._panelObjects(73).V(0))
        With SourceRange
            ' Prefix shows the upper limit and Suffix the lower one.
            .Prefix = ListSamples.FormatNumberValue(.UpperLimit, Me._decimalFormat.AlphaTitle)
            .Suffix = ListSamples.FormatNumberValue(.LowerLimit, Me._decimalFormat.AlphaTitle)
        End With
    End Sub
    Private Sub SelectFixedFactors()
        'Perform any actions to turn on specific factors here (set .Fixed to -1)
        ExtraFactor = AxisSetup.ColumnIndex + 1
        ReDim FixedFactors(3)
        FixedFactorCount = 0
        ' Collects the indices of factors already marked -1, in ascending order.
        For Brightness = 1 To AxisSetup.ColumnIndex
            If FactorKinds(Brightness).Fixed = -1 Then
                FixedFactorCount = FixedFactorCount + 1
                FixedFactors(FixedFactorCount) = Brightness
            End If
        Next Brightness
        ' Allows at most two fixed factors, so with ExtraFactor added they fill the three slots of FixedFactors.
        If (FixedFactorCount > 2) Then
            Me._errorMessage = Me.Aliases(68)
            Exit Sub
        End If
        ' The extra factor is always fixed and always stored last in FixedFactors.
        FactorKinds(ExtraFactor).Fixed = -1
        FixedFactorCount = FixedFactorCount + 1
        FixedFactors(FixedFactorCount) = ExtraFactor
    End Sub
    Private Sub BuildSegmentText()
        ModelString = ""
        ' Joins the labels with a separator between them and none after the last. Three labels A,
        ' B and C give A, B and C joined by two separators. No labels give an empty ModelString.
        For RelationIndex = 1 To AxisSetup.StartIndex
            ' Column 0 of TermNames holds the term's name. Terms 1 to StartIndex are joined, and
            ' the term at EndIndex is left out.
            FormatText = TermNames(RelationIndex, 0)
            If RelationIndex < AxisSetup.StartIndex Then
                FormatText = FormatText & StringTable.ReadString(293499)
            End If
            ModelString = ModelString & FormatText
        Next RelationIndex
    End Sub
    Private Sub ParseSelection()
        'Put together the variable list
        IncludedCount = 0
        ' Strips every copy of this table string before upper-casing. Cursor keeps the cleaned
        ' length for the character scan below.
        ListSamples.RemoveAllOccurrences(ModelString, StringTable.ReadString(50523))
        ModelString = UCase(ModelString)
        Cursor = Len(ModelString)
        If ModelString <= StringTable.ReadString(50523) Then
            _errorMessage = Me.Aliases(69)
            Exit Sub
        End If
        ' Each branch sets _includeFlags at EndIndex, so the last term is always included.
        ReDim _includeFlags(AxisSetup.EndIndex)
        Select Case ModelString
            ' Matches the text from ModelChoice 0 and includes every term, so IncludedCount
            ' becomes EndIndex.
            Case StringTable.ReadString(639277)
                For Brightness = 1 To AxisSetup.EndIndex
                    _includeFlags(Brightness) = 1
                Next Brightness
                IncludedCount = AxisSetup.EndIndex
            Case StringTable.ReadString(932617)
                ' ReadSettings copied ColumnIndex into Seed, so this branch runs for a single
                ' column. One-character names are kept, and longer names are kept only if they
                ' lack the table string.
                If AxisSetup.Seed = 1 Then
                    For Brightness = 1 To AxisSetup.StartIndex
                        If Len(TermNames(Brightness, 0)) = 1 Then
                            _includeFlags(Brightness) = 1
                            IncludedCount = IncludedCount + 1
                        Else
                            If InStr(TermNames(Brightness, 0), StringTable.ReadString(2962)) = 0 Then
                                _includeFlags(Brightness) = 1
                                IncludedCount = IncludedCount + 1
                            End If
                        End If
                    Next Brightness
                Else
                    For Brightness = 1 To AxisSetup.StartIndex
                        ' Keeps a term when the table string is absent, or when it first appears
                        ' at position 2.
                        If InStr(TermNames(Brightness, 0), StringTable.ReadString(37525)) = 0 Then
                            _includeFlags(Brightness) = 1
                            IncludedCount = IncludedCount + 1
                        Else
                            If InStr(TermNames(Brightness, 0), StringTable.ReadString(37525)) = 2 Then
                                _includeFlags(Brightness) = 1
                                IncludedCount = IncludedCount + 1
                            End If
                        End If
                    Next Brightness
                End If
                IncludedCount = IncludedCount + 1
                _includeFlags(AxisSetup.EndIndex) = 1
            Case Else
                CurrentTerm = ""
                IncludedCount = 0
                ' Builds one term per separator. With the separator written as S, "ASB" closes A
                ' at character 2 and B at the last character, which also ends a term.
                For Brightness = 1 To Cursor
                    CurrentChar = Mid(ModelString, Brightness, 1)
                    If CurrentChar <> StringTable.ReadString(393449) Then
                        CurrentTerm = CurrentTerm & CurrentChar
                    End If
                    If CurrentChar = StringTable.ReadString(393449) Or Brightness = Cursor Then
                        For InnerIndex = 1 To AxisSetup.EndIndex
                            If CurrentTerm = TermNames(InnerIndex, 0) Then
                                _includeFlags(InnerIndex) = 1
                                ' A match ends the loop with InnerIndex at EndIndex + 11, while no
                                ' match leaves it at EndIndex + 1. The test below compares that
                                ' value with StartIndex + 4.
                                InnerIndex = AxisSetup.EndIndex + 10  'End The loop
                                ' Clearing the term on a match means only an unmatched name
                                ' reaches the error text.
                                CurrentTerm = "" 'so end of line is detected
                                IncludedCount = IncludedCount + 1
                            End If
                        Next InnerIndex
                        If InnerIndex < AxisSetup.StartIndex + 4 Then
                            _errorMessage = Me.Aliases(70) _
                            & CurrentTerm & Me.Aliases(71)
                            Exit Sub
                        End If
                    End If
                Next Brightness
                _includeFlags(AxisSetup.EndIndex) = 1
        End Select
        ' Clears the shared scratch fields so later scans start empty.
        CurrentTerm = ""
        CurrentChar = ""
    End Sub
    Private Sub WriteCaptions()
        ' Sets the tree title and two header rows, all tagged with ChartKind.
        AutoReportModule.SetTreeReportTitle(Me.Aliases(8), Me.Aliases(8), 0, ChartKind)
        AutoReportModule.Invoke("", 0, "", 0, Me.Aliases(30), 0, Me.Aliases(29), 0, Me.Aliases(22), 0, ChartKind)
        AutoReportModule.Invoke(StringTable.ReadString(920000), 0, Me.Aliases(21), 0, Me.Aliases(45), 0, Me.Aliases(30), 0, Me.Aliases(26), 0, ChartKind)
    End Sub
    Private Sub CollectSelectedSegments()
        ' Reads _wasIncluded, not _includeFlags, and resolves labels only for flagged terms 1 to
        ' StartIndex.
        ReDim Flags(AxisSetup.EndIndex)
        For Brightness = 1 To AxisSetup.StartIndex
            If _wasIncluded(Brightness) = 1 Then PatternTables.ResolveLabel(Brightness, AxisSetup.EndIndex, LabelNames, TermNames, Flags(Brightness), FooterText)
        Next Brightness
    End Sub
End Class
End Namespace
