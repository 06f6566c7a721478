' Reads the settings held in a panel of input objects into class-level fields and checks them. It
' builds factor groupings, works out the percentile bounds and fills a grid one cell at a time
' through PopulateArray. It then writes the optional pages and column rows and pastes the
' collected text into the output document. A validation failure sets Note and jumps to ErrorFound.
' A runtime error after error trapping is switched on goes to ErrorHandler, which resumes at
' ExitPoint.
#Region "Imports"
Imports Reporting
#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class ReferenceIntervals
#Region "Main Routine"

    ''' <summary>
    ''' Both arguments are stored in the PanelObjects and Panel fields at the start, and every later
    ''' panel read in this routine goes through those fields.
    ''' </summary>
    Friend Sub ComputeReferenceIntervals(ByRef NumLines As Integer,
                                         ByRef PasteV() As Reporting2.PanelObjType, ByRef PasteP As PanelFrm)
        '   This subroutine coordinates the analysis and the generation of the
        '   output.

        Dim NumLevels As Integer
        Dim Routine As Integer = 399

        Dim Words() As String
        Dim NumWords As Integer
        Dim TempObj1, TempObj2 As Object
        Dim Str1, Str2, Str3 As String
        Dim LabelValue, LowTail, temp1 As Double 'General purpose doubles

        PanelObjects = PasteV
        Panel = PasteP

        Call AutoReportModule.InitRuler(Document.TitleRuler)
        GlobalSettings.UpdateErrorCode = 0

        Cursor.Current = Cursors.WaitCursor
        GlobalSettings.UpdateErrorCode = 0
        ' Errors raised before this line are not caught by this handler. Any runtime error after
        ' it goes to ErrorHandler.
        On Error GoTo ErrorHandler

        Call FillLests()

        'Get Inputs
        ReportMode = PanelObjects(26).V(0)
        Call ListSamples.LoadDefaultSizes(CaptionIndex, CurrentColumn)
        PageIndex = PanelObjects(9).V(0)
        ' Maps a panel value of 1 to 0 and any other value to 2. The result is passed to
        ' BuildZeroPattern for every format mask below.
        If (PageIndex = 1) Then PageIndex = 0 Else PageIndex = 2

        Spread = SpecialFunctions.ToDoubleOrDefault(PanelObjects(53).V(0), 0.6745)
        Rank = SpecialFunctions.ToDoubleOrDefault(PanelObjects(50).V(0), 3.7)
        Tally = PanelObjects(58).V(0)
        Score = SpecialFunctions.ToDoubleOrDefault(PanelObjects(51).V(0), 205.4)
        Midpoint = SpecialFunctions.ToDoubleOrDefault(PanelObjects(55).V(0), 0.001)
        Bucket = PanelObjects(56).V(0)
        ShowDetails = PanelObjects(59).V(0)
        CodeNumber = PanelObjects(60).V(0)

        FormatMaskA = ListSamples.BuildZeroPattern(PanelObjects(12).V(0), PageIndex)
        FormatMaskB = ListSamples.BuildZeroPattern(PanelObjects(13).V(0), PageIndex)
        FormatMaskC = ListSamples.BuildZeroPattern(PanelObjects(14).V(0), PageIndex)
        FormatMaskD = ListSamples.BuildZeroPattern(PanelObjects(43).V(0), PageIndex)
        FormatMaskE = ListSamples.BuildZeroPattern(PanelObjects(44).V(0), PageIndex)
        FormatMaskF = ListSamples.BuildZeroPattern(PanelObjects(45).V(0), PageIndex)
        FormatMaskG = ListSamples.BuildZeroPattern(PanelObjects(47).V(0), PageIndex)
        PercentFormat = ListSamples.BuildZeroPattern(PanelObjects(48).V(0), PageIndex)
        FormatMaskH = ListSamples.BuildZeroPattern(PanelObjects(42).V(0), PageIndex)

        Call ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), PanelObjects(5).V(0), PanelObjects(4).V(0), GroupRowCount, FactorsA)
        ' With no group rows the routine stops here through ErrorFound, before any output is
        ' started.
        If (GroupRowCount <= 0) Then
            Note = StringTable.ReadString(1324349)
            GoTo ErrorFound
        End If

        ' The data count as grouped when panel item 4 is positive or item 5 converts to a nonzero
        ' number. The subtitle then uses item 5 as its label value, or 0 when item 5 is not
        ' numeric.
        IsGrouped = 0
        If (PanelObjects(4).V(0) > 0) Then IsGrouped = 1
        If (SpecialFunctions.ToDouble2(PanelObjects(5).V(0)) <> 0) Then IsGrouped = 1

        TempObj2 = ""
        TempObj1 = ""
        ' Makes the same call with empty objects in place of items 5 and 4. It fills NumLevels and
        ' FactorsB apart from GroupRowCount and FactorsA.
        Call ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), TempObj2, TempObj1, NumLevels, FactorsB)
        If (IsGrouped = 1) Then
            LabelValue = 0
            If IsNumeric(PanelObjects(5).V(0)) Then
                LabelValue = SpecialFunctions.ToDouble2(PanelObjects(5).V(0))
            End If
            SubtitleText = ProcDataHelpers.FormatValueLabel(-1, LabelValue, PanelObjects(4).V(0), 1)
        End If

        CurrentVar.VarNo = SpecParser.ParseSingleIndex(0, PanelObjects(3).V(0))

        Str1 = ""
        Str2 = ""
        Str3 = ""

        'Set the default percentages
        Offsets = New Double(9) {}
        ' Offsets runs from 0 to 9. Slots 2 to 8 get fixed fractions here, slots 1 and 9 are
        ' filled by the TableMode branch below, and slot 0 stays 0.
        Offsets(2) = 0.05
        Offsets(3) = 0.1
        Offsets(4) = 0.25
        Offsets(5) = 0.5
        Offsets(6) = 0.75
        Offsets(7) = 0.9
        Offsets(8) = 0.95

        TableMode = PanelObjects(46).V(0)
        ' TableMode picks how the lower and upper percentiles are found. Each branch formats
        ' Prefix while values are still percentages, then converts TotalA, TotalB and Mass to
        ' fractions.
        Select Case TableMode
            Case 0
                Select Case PanelObjects(36).V(0)
                    Case 0
                        temp1 = SpecialFunctions.ToDoubleOrDefault(PanelObjects(37).V(0), 0)
                        ' The interval width must lie strictly between 0 and 100.
                        If (temp1 <= 0 Or temp1 >= 100) Then
                            Note = StringTable.ReadString(1324438)
                            GoTo ErrorFound
                        End If
                        ' A width of 95 gives LowTail 2.5, TotalA 2.5 and TotalB 97.5. Mass is 95,
                        ' which becomes 0.95, and Offsets(1) and Offsets(9) become 0.025 and
                        ' 0.975.
                        LowTail = (100 - temp1) / 2
                        TotalA = LowTail
                        TotalB = 100 - LowTail
                    Case Else
                        TotalA = SpecialFunctions.ToDoubleOrDefault(PanelObjects(32).V(0), 0)
                        ' Out-of-range or unreadable bounds are replaced before the division by
                        ' 100 below.
                        If Not (TotalA > 0 And TotalA < 100) Then TotalA = 0.025
                        TotalB = SpecialFunctions.ToDoubleOrDefault(PanelObjects(33).V(0), 0)
                        If Not (TotalB > 0 And TotalB < 100) Then TotalB = 97.5
                End Select
                Mass = TotalB - TotalA
                Prefix = ListSamples.FormatNumberValue(Mass, PercentFormat)
                Mass = Mass / 100
                TotalA = TotalA / 100
                TotalB = TotalB / 100
                Offsets(1) = TotalA
                Offsets(9) = TotalB
            Case 1
                TotalB = SpecialFunctions.ToDoubleOrDefault(PanelObjects(63).V(0), 0)
                If Not (TotalB > 0 And TotalB < 100) Then TotalB = 97.5
                TotalA = 0.025
                ' Only the upper percentile comes from the panel. TotalA is assigned directly as a
                ' fraction and is not divided, so an input of 95 gives TotalB 0.95 and Mass 0.95.
                Mass = TotalB
                Prefix = ListSamples.FormatNumberValue(Mass, PercentFormat)
                Mass = Mass / 100
                TotalB = TotalB / 100
                Offsets(1) = TotalA
                Offsets(9) = TotalB
            Case 2
                TotalA = SpecialFunctions.ToDoubleOrDefault(PanelObjects(61).V(0), 0)
                If Not (TotalA > 0 And TotalA < 100) Then TotalA = 0.025
                ' Here Prefix formats the lower percentile itself. An input of 5 gives Mass 0.95
                ' and TotalA 0.05, while TotalB is fixed at 0.975.
                Prefix = ListSamples.FormatNumberValue(TotalA, PercentFormat)
                TotalB = 0.975
                Mass = 100 - TotalA
                Mass = Mass / 100
                TotalA = TotalA / 100
                Offsets(1) = TotalA
                Offsets(9) = TotalB
        End Select

        ' Panel item 31 is offset by one to pick its entry from the split list. The list is
        ' cleared once SectionText has been taken from it.
        Flag = CInt(PanelObjects(31).V(0) + 1)
        Words = New String(1) {}
        NumWords = SeriesModule.SplitByAnyChar(GlobalSettings.UpdateNotes(89), StringTable.ReadString(78222), Words)
        SectionText = Words(Flag)
        Array.Clear(Words, 0, Words.Length)

        SortOrder = PanelObjects(15).V(0)
        FilterCount = PanelObjects(49).V(0)
        GroupKey = PanelObjects(16).V(0)
        RepeatCount = PanelObjects(20).V(0)
        SkipCount = PanelObjects(21).V(0)
        EndCol = PanelObjects(17).V(0)
        StartCol = PanelObjects(18).V(0)
        SplitCount = PanelObjects(19).V(0)

        CellItem.NumObs = ProcDataHelpers.GetNonEmptyRowCount()
        ' With no non-empty rows the routine shows a message and leaves directly. It skips both
        ' ErrorFound and ExitPoint.
        If (CellItem.NumObs <= 0) Then
            Cursor.Current = Cursors.Default
            MsgBox(GlobalSettings.UpdateMessages(559), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' This is a bitwise And, so the seed is read only when SkipCount and ShowDetails share a
        ' set bit. A non-empty Note from the check aborts.
        If ((SkipCount And ShowDetails) <> 0) Then
            RandomSeed = SpecialFunctions.ToDouble2(PanelObjects(66).V(0))
            Call TextBuilder.ValidateLimit(RandomSeed, SeedWasGenerated, Note)
            If (Note <> "") Then GoTo ErrorFound
        End If

        PageCount = 1
        Indent = CellItem.NumObs
        Tolerance = 0.05
        UpperBound = SpecialFunctions.ToDoubleOrDefault(PanelObjects(39).V(0), 0)
        If (UpperBound <= 0 Or UpperBound >= 100) Then
            Note = StringTable.ReadString(1324535)
            GoTo ErrorFound
        End If
        Suffix = ListSamples.FormatNumberValue(UpperBound, FormatMaskG)
        ' Suffix is formatted from the percentage before the conversion. For example, 95 becomes
        ' an UpperBound of 0.05.
        UpperBound = 1 - UpperBound / 100

        Call StyleMapper.AppendLine(Panel.RichTextBox_Notes, GlobalSettings.UpdateMessages(65))
        Call AutoReportModule.ResetDocumentState(Document)
        Call InitializeRulers()

        Column2Index = 6
        ' With Column2Index at 6, LowerBounds has elements 0 to 6.
        ReDim LowerBounds(Column2Index)
        GlobalSettings.CurrentSheetFormat.Anchored = 0
        Call AutoReportModule.ResetPageTitle(Document.Ptt)

        BreakParms.MaxBreaks = 5
        Factors(1).Varin = SpecParser.ParseSingleIndex(0, PanelObjects(2).V(0))
        ' The break limit and the input variable taken from panel item 2 must be set before
        ' MLBreaks runs.
        Call CellClassifier.MLBreaks(BreakParms, Factors, ExtraCells, False, False, 0, True)

        ModeCount = 0
        ' CurrentRow and ColumnIndex are class-level fields, and PopulateArray works on the cell
        ' they name. Without break variables only column 1 is filled. Otherwise columns 0 to
        ' NumBreaks are filled, and row 0 is never visited.
        If (BreakParms.NumVars = 0) Then
            VariableCount = 1
            ColumnIndex = 1
            ReDim Grid(GroupRowCount, VariableCount)
            For CurrentRow = 1 To GroupRowCount
                Call PopulateArray()
            Next CurrentRow
        Else
            VariableCount = BreakParms.NumBreaks
            ReDim Grid(GroupRowCount, VariableCount)
            For CurrentRow = 1 To GroupRowCount
                For ColumnIndex = 0 To BreakParms.NumBreaks
                    Call PopulateArray()
                Next ColumnIndex
            Next CurrentRow
        End If

        Call ApplyTitleBlock()

        ' The pages are built in a fixed order, and each one is gated by its own panel flag.
        If (SortOrder <> 0) Then Call BuildPageOne()
        If (FilterCount <> 0) Then Call BuildPageTwo()
        If (GroupKey <> 0) Then Call BuildPageThree()

        ' TableMode 0 uses the first, third and fifth column writers, and modes 1 and 2 use the
        ' second, fourth and sixth. Each writer is called with 0 and then 1. Any other mode writes
        ' no column rows.
        Select Case TableMode

            Case 0
                If (RepeatCount <> 0) Then
                    Call WriteFirstColumnRows(0)
                    Call WriteFirstColumnRows(1)
                End If
                If (EndCol <> 0) Then
                    Call WriteThirdColumnRows(0)
                    Call WriteThirdColumnRows(1)
                End If
                If (SkipCount <> 0) Then
                    Call WriteFifthColumnRows(0)
                    Call WriteFifthColumnRows(1)
                End If
            Case 1, 2
                If (RepeatCount <> 0) Then
                    Call WriteSecondColumnRows(0)
                    Call WriteSecondColumnRows(1)
                End If
                If (EndCol <> 0) Then
                    Call WriteFourthColumnRows(0)
                    Call WriteFourthColumnRows(1)
                End If
                If (SkipCount <> 0) Then
                    Call WriteSixthColumnRows(0)
                    Call WriteSixthColumnRows(1)
                End If
        End Select

        Call ReportRowWriter.PasteText(123, 1, OutputText, Headers, "", "", Document)
        EndRow = 0

        ' ModeCount was set to 0 before the grid loop, so the sync runs only if one of the calls
        ' made since then raised it.
        If (ModeCount > 0) Then
            Document.FirstSectionTitle = 1
            Call AutoReportModule.SyncState(ModeCount, OutputText, 123, 122, 7, Captions, Orientation, Headers, Rulers, SectionLists, Document)
        End If

        Call AutoReportModule.ReadSectionList(0, Orientation, SectionLists, Headers)
        Call Panel.BuildProcSettingsReport(1, Document)

' ExitPoint is reached on normal completion and through the Resume in ErrorHandler. In both cases
' it restores the output view and the cursor.
ExitPoint:
        Call AutoReportModule.RestoreOutputView(True)
        Cursor.Current = Cursors.Default
        Exit Sub

ErrorHandler:
        Cursor.Current = Cursors.Default
        Call SeriesModule.ShowErrorMessage()
        ' Resume clears the active error and continues at ExitPoint.
        Resume ExitPoint

' ErrorFound is reached only by GoTo after a validation failure. It shows Note and ends the
' routine without restoring the output view.
ErrorFound:
        '   An error occurred during processing.

        Cursor.Current = Cursors.Default
        Call SeriesModule.ShowFatalMessage(Note)

    End Sub
#End Region

End Class
End Namespace
