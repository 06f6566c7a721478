' Builds a factorial-design analysis report from the settings on a panel. BuildReport reads
' numbered PanelObjects entries, loads the row, column and level factor lists, and stops early if
' there is no row or column factor. It then gathers the observations and runs a fixed chain of
' compute and write steps, leaving through L9 whenever a step has set ErrorMessage. The steps
' share class fields such as the counts, SortIndexes, ValueEntries, SectionIndex and SectionNames,
' so their order matters. PrepareSecondSection and PrepareFirstSection add optional probability
' plots, and PanelObjects(130) equal to 1 adds a results table.
Imports ZENDEZO.Enums

Namespace Reporting
    Partial Friend NotInheritable Class FactorialAnalyzer


        Friend Sub BuildReport(ByRef ProcId As Integer, ByRef PanelType() As Reporting2.PanelObjType, ByRef FR As ZENDEZO.PanelFrm)
            PanelObjects = PanelType
            PanelForm = FR

            AutoReportModule.InitRuler(CurrentCell.TitleRuler)

            Cursor.Current = Cursors.WaitCursor

            GlobalSettings.UpdateErrorCode = 0
            Precision2 = 1
            StringTables2.LoadStringTable(ProcId, PageTitles)

            On Error GoTo L8

            ' The running minimum starts at the top of the Double range and the maximum at the
            ' bottom, so the first real value compared replaces each of them.
            ScatterMode.GrandMin = 1.0E+308
            ScatterMode.GrandMax = -1.0E+308

            Call ListSamples.LoadDefaultSizes(Left, LeftMargin)
            Call ProcDataHelpers.InitializeFactors(PanelObjects(1).V(0), 0, 0, FirstCount, LeftFactors)
            Call ProcDataHelpers.InitializeFactors(PanelObjects(3).V(0), 0, 0, FactorCount, ColumnFactors)
            Call ProcDataHelpers.InitializeFactors(PanelObjects(2).V(0), 0, 0, HeaderRows, LevelFactors)
            ' DisplayMode holds the variable number of the first level factor, or 0 when there is
            ' none. Later code treats 0 as "no extra sort column".
            If HeaderRows > 0 Then DisplayMode = LevelFactors(1).Var.VarNo Else DisplayMode = 0
            If FirstCount > 0 Then
                PanelIndex = LeftFactors(1).Var.VarNo
            Else
                ErrorMessage = StringTable.ReadString(1054211)
                GoTo L9
            End If

            If FactorCount > 0 Then
                ' The array has two spare slots beyond the column factors. With 3 column factors,
                ' slots 1 to 3 hold their variables, slot 4 holds PanelIndex, and slot 5 holds
                ' DisplayMode if it is set.
                ReDim SortIndexes(FactorCount + 2)
                For CharCode = 1 To FactorCount
                    SortIndexes(CharCode) = ColumnFactors(CharCode).Var.VarNo
                Next CharCode
            Else
                ErrorMessage = StringTable.ReadString(1054284)
                GoTo L9
            End If

            CaptionText = CStr(PanelObjects(4).V(0))
            MaxBarHeight = SpecialFunctions.ToDouble2(PanelObjects(5).V(0))
            ' A zero or negative value becomes 0. A positive value clears CaptionText, so at most
            ' one of the two is used.
            If MaxBarHeight <= 0.0# Then MaxBarHeight = 0
            If MaxBarHeight > 0.0# Then CaptionText = ""

            ' The value is passed to ClampValue with the bounds 0 and 1.
            MinBarHeight = RangeSolver.ClampValue(PanelObjects(8).V(0), 0.0#, 1.0#)

            DigitCount = CInt(PanelObjects(9).V(0))
            LabelCount = CInt(PanelObjects(10).V(0))
            BinWidth = CInt(PanelObjects(11).V(0))
            BinCount = CInt(SpecialFunctions.ToDouble2(PanelObjects(12).V(0)))
            BarCount = CInt(SpecialFunctions.ToDouble2(PanelObjects(13).V(0)))

            ' The pattern is nine '#' characters, then the table string, then BinCount zeros. With
            ' BinCount 3 it ends in "000".
            If BinCount > 0 Then
                Footnote = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, BinCount)
            Else
                Footnote = New String("#"c, 9) & StringTable.ReadString(5922)
            End If

            If BarCount > 0 Then
                Subtitle = New String("#"c, 9) & StringTable.ReadString(260363) & New String("0"c, BarCount)
            Else
                Subtitle = New String("#"c, 9) & StringTable.ReadString(5922)
            End If

            ChartType = CInt(PanelObjects(7).V(0))
            ' Maps panel choices 0, 1 and 2 to chart types 0, 2 and 3. Any other value becomes
            ' 100.
            Select Case ChartType
                Case 0
                    ChartType = 0
                Case 1
                    ChartType = 2
                Case 2
                    ChartType = 3
                Case Else
                    ChartType = 100
            End Select

            ' IsLocked ends as the last used SortIndexes slot: FactorCount+1, or FactorCount+2
            ' when a display variable exists.
            IsLocked = FactorCount + 1

            SortIndexes(IsLocked) = PanelIndex

            If DisplayMode > 0 Then
                IsLocked = IsLocked + 1
                SortIndexes(IsLocked) = DisplayMode
            End If

            ' RunCount starts at the non-empty row count. It is then lowered to the smallest
            ' last-filled row among all sort columns, so the shortest column limits the data. With
            ' 50 rows and columns filled to 48 and 50, RunCount becomes 48.
            IsAutoScale = ProcDataHelpers.GetNonEmptyRowCount()
            RunCount = IsAutoScale

            ReDim ValueEntries(IsLocked)
            ' The display column and the column factors are typed as text. Slot FactorCount+1
            ' keeps the row factor's own type.
            If DisplayMode > 0 Then ValueEntries(IsLocked) = LevelFactors(1).Var : ValueEntries(IsLocked).InternalType = _InternalType.Text
            ValueEntries(FactorCount + 1) = LeftFactors(1).Var

            For CharCode = 1 To IsLocked
                MinValue = ProcDataHelpers.FindLastFilledRow(SortIndexes(CharCode), IsAutoScale)
                If MinValue < RunCount Then RunCount = MinValue
                If CharCode <= FactorCount Then ValueEntries(CharCode) = ColumnFactors(CharCode).Var : ValueEntries(CharCode).InternalType = _InternalType.Text
            Next CharCode

            ' Observations are loaded, sorted, grouped, turned into effect levels and checked for
            ' a valid period before the document state is reset. ErrorMessage is checked only
            ' after the steps that can set it.
            Call LoadObservations()
            Call ChartHelpers.PollForCancel()
            Call SortValuePairs()
            If Len(ErrorMessage) > 0 Then GoTo L9
            Call ComputeGroupCount()
            If Len(ErrorMessage) > 0 Then GoTo L9
            Call BuildEffectLevels()
            If Len(ErrorMessage) > 0 Then GoTo L9
            Call ValidatePeriod()
            If Len(ErrorMessage) > 0 Then GoTo L9
            Call AutoReportModule.ResetDocumentState(CurrentCell)
            ' PollForCancel is called between the longer steps.
            Call ChartHelpers.PollForCancel()
            CurrentCell.Ptt.Title = PageTitles(1)
            Call LoadRulerData()
            Call WriteDesignSummary()
            Call ChartHelpers.PollForCancel()
            Call InitializeDesign()
            If Len(ErrorMessage) > 0 Then GoTo L9
            Call BuildLabels()
            Call ChartHelpers.PollForCancel()
            Call WriteRunInformation()
            Call ChartHelpers.PollForCancel()
            Call WriteFactorReport()
            Call ChartHelpers.PollForCancel()
            Call ComputeBaseStatistics()
            Call ChartHelpers.PollForCancel()
            Call ComputeLayout()
            If Len(ErrorMessage) > 0 Then GoTo L9
            Call WriteThirdSection()
            Call ChartHelpers.PollForCancel()
            Call WriteSummaryReport()
            Call ChartHelpers.PollForCancel()
            Call WriteVarianceTable()
            Call ChartHelpers.PollForCancel()
            ' DigitCount and LabelCount act only as switches here. Any nonzero value enables the
            ' two-factor or three-factor effect output.
            If DigitCount <> 0 Then Call WriteTwoFactorEffects()
            Call ChartHelpers.PollForCancel()
            If LabelCount <> 0 Then Call WriteThreeFactorEffects()
            Call ChartHelpers.PollForCancel()
            Call ExportResults()
            If Len(ErrorMessage) > 0 Then GoTo L9

            If BinWidth <> 0 Then
                ' PanelObjects 24 and 25 are passed to ShowProbPlot for both plots. The
                ' second-section plot is prepared before the first.
                TitleRulerIndex = 24
                BottomIndex = 25
                Call PrepareSecondSection()
                Call PrepareFirstSection()

                ' SyncState runs only when at least one section was recorded.
                If SectionIndex > 0 Then
                    CurrentCell.FirstSectionTitle = 1
                    Call AutoReportModule.SyncState(SectionIndex, StringTable.ReadString(845134), 1, 1, 1, SectionNames, FirstSectionFlags, PageTitles, Rulers, _sectionLists, CurrentCell)
                End If
            End If

            PrintMode = CInt(PanelObjects(130).V(0))
            If PrintMode = 1 Then
                MaxIndex = CInt(PanelObjects(37).V(0))
                Call BuildResultsTable()
                ReDim SectionNames(0)
                ' The section list becomes BaseSectionTitles followed by ExtraSectionTitles. With
                ' ProcessedRows 4 and ProcessedColumns 2, SectionIndex is 6, and entries 5 and 6
                ' come from ExtraSectionTitles(1) and (2).
                SectionIndex = ProcessedRows + ProcessedColumns
                SectionNames = BaseSectionTitles
                ReDim Preserve SectionNames(SectionIndex)
                Dim i As Integer
                For i = 1 To ProcessedColumns
                    SectionNames(ProcessedRows + i) = ExtraSectionTitles(i)
                Next i
                If SectionIndex > 0 Then
                    CurrentCell.FirstSectionTitle = 1
                    Call AutoReportModule.SyncState(SectionIndex, StringTable.ReadString(845645), 1, 1, 1, SectionNames, FirstSectionFlags, PageTitles, Rulers, _sectionLists, CurrentCell)
                End If
            End If

            PanelForm.BuildProcSettingsReport(1, CurrentCell)
' L7 is the shared exit. L8 resumes here, so a runtime error still restores the output view and
' the cursor.
L7:
            Call AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub
L8:
            Cursor.Current = Cursors.Default
            Call SeriesModule.ShowErrorMessage()
            Resume L7
' L9 resets the cursor, shows ErrorMessage and then reaches End Sub without calling
' RestoreOutputView.
L9:
            Cursor.Current = Cursors.Default
            Call SeriesModule.ShowFatalMessage(ErrorMessage)
        End Sub

        ''' <summary>
        ''' Fills LowerBounds with SourceValues in the order given by the index array from
        ''' ArgSortDoubles, then plots them under PageTitles(15). CategoryCounts and LowerBounds are
        ''' scratch fields shared with PrepareSecondSection, so they are erased afterwards.
        ''' </summary>
        Private Sub PrepareFirstSection()
            ReDim CategoryCounts(LevelColumnCount)
            ReDim LowerBounds(LevelColumnCount)
            Call ArraySorter.ArgSortDoubles(LevelColumnCount, SourceValues, CategoryCounts)
            For CharCode = 1 To LevelColumnCount
                LowerBounds(CharCode) = SourceValues(CategoryCounts(CharCode))
            Next CharCode
            Call PlotRenderer2.ShowProbPlot(PanelObjects(TitleRulerIndex), PanelObjects(BottomIndex), Left, SectionIndex, SectionNames, LevelColumnCount, LowerBounds, PageTitles(15), PanelForm, 1, 0, 0)
            Erase CategoryCounts
            Erase LowerBounds
        End Sub

        Private Sub PrepareSecondSection()
            ' Fewer than two replicates produces no plot. Otherwise BaseValues are reordered by
            ' ArgSortDoubles and plotted under PageTitles(14).
            If ReplicateCount < 2 Then Exit Sub
            ReDim CategoryCounts(SampleCount)
            ReDim LowerBounds(SampleCount)
            Call ArraySorter.ArgSortDoubles(SampleCount, BaseValues, CategoryCounts)
            For CharCode = 1 To SampleCount
                LowerBounds(CharCode) = BaseValues(CategoryCounts(CharCode))
            Next CharCode
            Call PlotRenderer2.ShowProbPlot(PanelObjects(TitleRulerIndex), PanelObjects(BottomIndex), Left, SectionIndex, SectionNames, SampleCount, LowerBounds, PageTitles(14), PanelForm, 1, 0, 0)
            Erase CategoryCounts
            Erase LowerBounds
        End Sub

    End Class
End Namespace
