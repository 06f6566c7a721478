' Builds a break-style descriptive statistics report from settings held in fixed slots of a
' panel's object array. The method stores the panel and its objects in class fields, loads
' caption, format and string tables, and then reads factor, statistic, format and layout choices
' from numbered PanelObjects slots. After it computes break groups, or a single group of showable
' rows when there are no break variables, it loops over each break. For each break it calls
' PrepareBreakPage and then one table builder chosen by ProcedureType. It finishes by appending
' notes and the procedure settings report; runtime errors go to L1 and empty input goes to L2.
Imports System.Math

Namespace Reporting

    Partial Friend NotInheritable Class CrosstabBuilder

        ''' <summary>
        ''' The objects and panel arguments are copied into the class fields PanelObjects and
        ''' ParentPanel, and every later step in this method reads them through those fields rather
        ''' than through the parameters.
        ''' </summary>
        Friend Sub BuildBreakReport(ByRef procedureId As Integer, _
ByRef objects() As Reporting2.PanelObjType, ByRef _
panel As ZENDEZO.PanelFrm)

            Dim widthParts() As String
            Dim widthCount As Integer
            Dim procedureCode As Integer = 165

            PanelObjects = objects
            ParentPanel = panel

            AutoReportModule.InitRuler(HeaderInfo.TitleRuler)

            ' LevelsTotal fixes the number of statistic levels at 17; StatCodes and StatLabels get
            ' bounds 0..17 so levels can be addressed 1..17, while Counts gets three slots (0..2).
            MatPrintExtra.Procedure = 1
            FactorEvaluator.InitializeBuffers(CalcContext)
            LevelsTotal = 17
            CalcContext.Counts = New Integer(2) {}
            CalcContext.StatCodes = New Integer(LevelsTotal) {}
            CalcContext.StatLabels = New String(LevelsTotal) {}

            ' Each caption array has 18 entries with an empty string at index 0, so entry n lines
            ' up with statistic level n; the labelling loop below picks each level's label from
            ' CaptionsFirst or CaptionsThird.
            Me.CaptionsFirst = New String() {"", StringTable.ReadString(623568), StringTable.ReadString(896194), _
StringTable.ReadString(207229), StringTable.ReadString(11769), _
StringTable.ReadString(864055), StringTable.ReadString(366056), _
StringTable.ReadString(422939), StringTable.ReadString(1033260), _
StringTable.ReadString(1033295), StringTable.ReadString(83264), _
StringTable.ReadString(83279), StringTable.ReadString(327366), _
StringTable.ReadString(1033332), StringTable.ReadString(423187), _
StringTable.ReadString(120712), StringTable.ReadString(120627), _
StringTable.ReadString(423218)}

            Me.CaptionsSecond = New String() {"", StringTable.ReadString(365605), StringTable.ReadString(896134), _
StringTable.ReadString(108516), StringTable.ReadString(108694), _
StringTable.ReadString(724123), StringTable.ReadString(896280), _
StringTable.ReadString(896163), StringTable.ReadString(1033371), _
StringTable.ReadString(1033410), StringTable.ReadString(896221), _
StringTable.ReadString(896238), StringTable.ReadString(723887), _
StringTable.ReadString(1033451), StringTable.ReadString(1033492), _
StringTable.ReadString(108618), StringTable.ReadString(108752), _
StringTable.ReadString(1033525)}

            Me.CaptionsThird = New String() {"", StringTable.ReadString(623568), StringTable.ReadString(388165), _
StringTable.ReadString(207229), StringTable.ReadString(11769), _
StringTable.ReadString(291203), StringTable.ReadString(423047), _
StringTable.ReadString(422939), StringTable.ReadString(367712), _
StringTable.ReadString(423327), StringTable.ReadString(526372), _
StringTable.ReadString(818551), StringTable.ReadString(327366), _
StringTable.ReadString(423122), StringTable.ReadString(672981), _
StringTable.ReadString(672935), StringTable.ReadString(672958), _
StringTable.ReadString(673004)}

            ' Sized like StatCodes, so FormatStrings(1) to FormatStrings(17) can each hold one
            ' level's number pattern, filled further down.
            FormatStrings = New String(LevelsTotal) {}

            GlobalSettings.UpdateErrorCode = 0

            ' The wait cursor stays on for the whole build; L0, L1 and L2 each set it back to the
            ' default before leaving.
            Cursor.Current = Cursors.WaitCursor

            GlobalSettings.UpdateErrorCode = 0

            ' Start of INIT code ..........................................................................
            Dim _
reportPanel As ZENDEZO.PanelFrm = ParentPanel
            StyleMapper.AppendLine(reportPanel.RichTextBox_Notes, _
GlobalSettings.UpdateMessages(53))


            ' From here on, any runtime error jumps to L1, which shows an error message and
            ' resumes at L0 so the output view is still restored.
            On Error GoTo L1

            ' FormatNames receives the table for procedureId here and is passed on to
            ' ReadSectionList at the end.
            StringTables2.LoadStringTable(procedureId, FormatNames)

            ChartHelpers.PollForCancel()
            ListSamples.LoadDefaultSizes(BreakParams(1).VariableNames, BreakParams(1).ValueLabels)


            ' Math.Sign reduces the slot value to -1, 0 or 1, and only zero versus non-zero
            ' matters later: for example, 4 becomes 1 and selects CaptionsThird, while 0 selects
            ' CaptionsFirst.
            DimensionCount = Math.Sign((PanelObjects(63).V(0)))
            ' ProcedureType decides both the order in which row and column variables are loaded
            ' and which table builder runs per break; values 0 to 8 are handled, and any other
            ' value loads no panel variables and runs no builder.
            ProcedureType = PanelObjects(51).V(0)

            ProcDataHelpers.InitializeFactors(PanelObjects(75).V(0), 0, 0, FactorCount, SelectedFactors)



            BreakParams(1).Freq.VarNo = SpecParser.ParseSingleIndex(0, PanelObjects(22).V(0))

            Spacing = 0
            RowHeaderCount = 0
            StepSize = 1

            ' Without at least one factor the report cannot be built, so LabelSecond gets the
            ' message text and control jumps to L2.
            If FactorCount < 1 Then

                LabelSecond = StringTable.ReadString(875480)
                GoTo L2
            End If


            ' Slots 24 to 28 are trimmed and the non-empty ones are packed into SummaryValues
            ' starting at index 1, with ColumnCountOut counting them; for example, text in 24 and
            ' 26 with 25 blank gives SummaryValues(1) from 24, SummaryValues(2) from 26 and a
            ' count of 2.
            SummaryValues = New Object(5) {}
            ColumnCountOut = 0
            For RowIndex = 1 To 5

                ScratchObject = Trim$(PanelObjects(23 + RowIndex).V(0))
                If Len(ScratchObject) > 0 Then
                    ColumnCountOut = ColumnCountOut + 1
                    SummaryValues(ColumnCountOut) = ScratchObject
                End If

            Next RowIndex



            FactorVariableBuilder.LoadBreakVariables(87, 14, 15, 16, 17, 18, 19, 20, 21, BreakParams(1), Factors, _
ColumnCountOut, _
SummaryValues, PanelObjects)


            ' BreakParams(2) starts as a Clone of the break setup just loaded into BreakParams(1),
            ' and the panel loads below then fill the row side (1) and column side (2) separately.
            BreakParams(2) = BreakParams(1).Clone
            MatPrintExtra.RowLabelPrintFlag = ProcedureType

            ' The flag assigned just above is replaced here: it ends as 1 for types 1, 2, 5 and 6
            ' and as 0 for every other type.
            Select Case ProcedureType
                Case 1, 2, 5, 6
                    MatPrintExtra.RowLabelPrintFlag = 1
                Case Else
                    MatPrintExtra.RowLabelPrintFlag = 0
            End Select

            ' Each case loads the row side (slots 90/91 into BreakParams(1), RowFactors,
            ' MissingValues(1)) and the column side (92/93 into BreakParams(2), ColumnFactors,
            ' MissingValues(2)). The cases differ in which side loads first and which side gets a
            ' non-zero triple: for example, type 2 gives the row side 6,9,9, while type 3 loads
            ' the column side first with 1,4,4.
            Select Case ProcedureType

                Case 0
                    FactorVariableBuilder.LoadPanelVariables(90, 91, 8, 122, 123, 10, 0, 0, 0, 42, BreakParams(1), RowFactors, MissingValues(1), ExtraRowCount, _
ColumnCountOut, _
SummaryValues, PanelObjects)
                    FactorVariableBuilder.LoadPanelVariables(92, 93, 3, 120, 121, 5, 0, 0, 0, 43, BreakParams(2), ColumnFactors, MissingValues(2), TableRows, _
ColumnCountOut, _
SummaryValues, PanelObjects)
                Case 1
                    FactorVariableBuilder.LoadPanelVariables(92, 93, 3, 120, 121, 5, 1, 4, 4, 43, BreakParams(2), ColumnFactors, MissingValues(2), TableRows, _
ColumnCountOut, _
SummaryValues, PanelObjects)
                    FactorVariableBuilder.LoadPanelVariables(90, 91, 8, 122, 123, 10, 0, 0, 0, 42, BreakParams(1), RowFactors, MissingValues(1), ExtraRowCount, _
ColumnCountOut, _
SummaryValues, PanelObjects)

                Case 2
                    FactorVariableBuilder.LoadPanelVariables(90, 91, 8, 122, 123, 10, 6, 9, 9, 42, BreakParams(1), RowFactors, MissingValues(1), ExtraRowCount, _
ColumnCountOut, _
SummaryValues, PanelObjects)
                    FactorVariableBuilder.LoadPanelVariables(92, 93, 3, 120, 121, 5, 0, 0, 0, 43, BreakParams(2), ColumnFactors, MissingValues(2), TableRows, _
ColumnCountOut, _
SummaryValues, PanelObjects)
                Case 3
                    FactorVariableBuilder.LoadPanelVariables(92, 93, 3, 120, 121, 5, 1, 4, 4, 43, BreakParams(2), ColumnFactors, MissingValues(2), TableRows, _
ColumnCountOut, _
SummaryValues, PanelObjects)
                    FactorVariableBuilder.LoadPanelVariables(90, 91, 8, 122, 123, 10, 0, 0, 0, 42, BreakParams(1), RowFactors, MissingValues(1), ExtraRowCount, _
ColumnCountOut, _
SummaryValues, PanelObjects)
                Case 4
                    FactorVariableBuilder.LoadPanelVariables(92, 93, 3, 120, 121, 5, 0, 0, 0, 43, BreakParams(2), ColumnFactors, MissingValues(2), TableRows, _
ColumnCountOut, _
SummaryValues, PanelObjects)
                    FactorVariableBuilder.LoadPanelVariables(90, 91, 8, 122, 123, 10, 6, 9, 9, 42, BreakParams(1), RowFactors, MissingValues(1), ExtraRowCount, _
ColumnCountOut, _
SummaryValues, PanelObjects)

                Case 5, 6, 7
                    FactorVariableBuilder.LoadPanelVariables(90, 91, 8, 122, 123, 10, 6, 9, 9, 42, BreakParams(1), RowFactors, MissingValues(1), ExtraRowCount, _
ColumnCountOut, _
SummaryValues, PanelObjects)
                    FactorVariableBuilder.LoadPanelVariables(92, 93, 3, 120, 121, 5, 1, 4, 4, 43, BreakParams(2), ColumnFactors, MissingValues(2), TableRows, _
ColumnCountOut, _
SummaryValues, PanelObjects)

                Case 8
                    FactorVariableBuilder.LoadPanelVariables(90, 91, 8, 122, 123, 10, 0, 0, 0, 42, BreakParams(1), RowFactors, MissingValues(1), ExtraRowCount, _
ColumnCountOut, _
SummaryValues, PanelObjects)
                    FactorVariableBuilder.LoadPanelVariables(92, 93, 3, 120, 121, 5, 1, 4, 4, 43, BreakParams(2), ColumnFactors, MissingValues(2), TableRows, _
ColumnCountOut, _
SummaryValues, PanelObjects)
            End Select

            ChartHelpers.PollForCancel()
            ModeFlag = PanelObjects(61).V(0)
            ' All three assignments after Then sit on the single-line If, so type 8 forces
            ' ModeFlag to 0 and also sets ExportColumn and ExportCapacity, before the Selects
            ' below read ModeFlag.
            If ProcedureType = 8 Then ModeFlag = 0 : ExportColumn = 0 : ExportCapacity = -5
            ' ExtraCount and BaseIndex must be taken from the raw ModeFlag before the third Select
            ' collapses it; for example, raw 2 gives ExtraCount 1, BaseIndex 0 and then ModeFlag
            ' 1, while raw 1 gives ExtraCount 1, BaseIndex 1 and then ModeFlag 0.
            Select Case ModeFlag
                Case 0
                    ExtraCount = 0
                Case Else
                    ExtraCount = 1
            End Select

            Select Case ModeFlag

                Case 0, 2
                    BaseIndex = 0
                Case Else
                    BaseIndex = 1
            End Select

            Select Case ModeFlag
                Case 0, 1
                    ModeFlag = 0
                Case Else
                    ModeFlag = 1
            End Select


            ' Levels 1 to 17 read their codes from slots 53, 52, 54 to 56, 126, 57 to 60, 62, 70
            ' to 73, 76 and 77, and each code is tripled when slot 103 is set. This changes the
            ' negation test below: with 103 off, a code of 1 becomes -1, but with 103 on, 1
            ' becomes 3 and then -3, and 3 becomes 9 and stays positive.
            CalcContext.StatCodes(1) = _
PanelObjects(53).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(1) = _
 CalcContext.StatCodes(1) * 3
            CalcContext.StatCodes(2) = PanelObjects(52).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(2) = _
 CalcContext.StatCodes(2) * 3
            CalcContext.StatCodes(3) = _
PanelObjects(54).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(3) = _
 CalcContext.StatCodes(3) * 3
            CalcContext.StatCodes(4) = PanelObjects(55).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(4) = _
 CalcContext.StatCodes(4) * 3
            CalcContext.StatCodes(5) = _
PanelObjects(56).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(5) = _
CalcContext.StatCodes(5) * 3
            CalcContext.StatCodes(7) = _
PanelObjects(57).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(7) = _
CalcContext.StatCodes(7) * 3
            CalcContext.StatCodes(8) = PanelObjects(58).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(8) = _
 CalcContext.StatCodes(8) * 3
            CalcContext.StatCodes(9) = _
PanelObjects(59).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(9) = _
 CalcContext.StatCodes(9) * 3
            CalcContext.StatCodes(10) = _
PanelObjects(60).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(10) = _
CalcContext.StatCodes(10) * 3
            CalcContext.StatCodes(11) = _
PanelObjects(62).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(11) = _
 CalcContext.StatCodes(11) * 3
            ' Level 6 is filled after level 11 from slot 126; only the array index ties a code to
            ' its level, so the order of these assignments does not matter.
            CalcContext.StatCodes(6) = _
PanelObjects(126).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(6) = _
 CalcContext.StatCodes(6) * 3
            CalcContext.StatCodes(12) = PanelObjects(70).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(12) = _
 CalcContext.StatCodes(12) * 3
            CalcContext.StatCodes(13) = _
PanelObjects(71).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(13) = _
 CalcContext.StatCodes(13) * 3
            CalcContext.StatCodes(14) = _
PanelObjects(72).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(14) = _
 CalcContext.StatCodes(14) * 3
            CalcContext.StatCodes(15) = PanelObjects(73).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(15) = _
 CalcContext.StatCodes(15) * 3
            CalcContext.StatCodes(16) = _
PanelObjects(76).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(16) = _
 CalcContext.StatCodes(16) * 3
            CalcContext.StatCodes(17) = _
PanelObjects(77).V(0)
            If PanelObjects(103).V(0) Then CalcContext.StatCodes(17) = _
 CalcContext.StatCodes(17) * 3

            ' NegatedCount is reset here because the loop below adds one for each code it negates.
            CalcContext.NegatedCount = 0

            For RowIndex = 1 To LevelsTotal
                If DimensionCount = 0 Then
                    CalcContext.StatLabels(RowIndex) = _
CaptionsFirst(RowIndex)
                Else
                    CalcContext.StatLabels(RowIndex) = _
CaptionsThird(RowIndex)
                End If
                ' Codes equal to 1 or 3 at this point are stored as their negatives and counted in
                ' NegatedCount, and all other codes are left unchanged.
                Select Case CalcContext.StatCodes(RowIndex)
                    Case 1, 3
                        CalcContext.StatCodes(RowIndex) = _
                            -(CalcContext.StatCodes(RowIndex))
                        CalcContext.NegatedCount = CalcContext.NegatedCount + 1
                    Case Else
                End Select

            Next RowIndex


            ' StepSize was already set to 1 during setup and is set again here, with 0 for type 8
            ' only.
            StepSize = 1
            If ProcedureType = 8 Then StepSize = 0


            ' Each level's pattern comes from one of slots 44 to 50, and several levels share a
            ' slot; for example, levels 4, 10, 11 and 14 to 17 all use slot 49.
            FormatStrings(1) = _
ListSamples.BuildPatternForLevel(PanelObjects(44).V(0), _
ColumnHeaderCount)
            FormatStrings(2) = _
ListSamples.BuildPatternForLevel(PanelObjects(44).V(0), _
ColumnHeaderCount)
            FormatStrings(3) = _
ListSamples.BuildPatternForLevel(PanelObjects(45).V(0), _
ColumnHeaderCount)
            FormatStrings(4) = _
ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), _
ColumnHeaderCount)
            FormatStrings(5) = _
ListSamples.BuildPatternForLevel(PanelObjects(46).V(0), _
ColumnHeaderCount)
            FormatStrings(6) = ListSamples.BuildPatternForLevel(PanelObjects(46).V(0), ColumnHeaderCount)
            FormatStrings(7) = _
ListSamples.BuildPatternForLevel(PanelObjects(45).V(0), _
ColumnHeaderCount)
            FormatStrings(8) = _
ListSamples.BuildPatternForLevel(PanelObjects(47).V(0), _
ColumnHeaderCount)
            FormatStrings(9) = _
ListSamples.BuildPatternForLevel(PanelObjects(48).V(0), _
ColumnHeaderCount)
            FormatStrings(10) = _
ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), _
ColumnHeaderCount)
            FormatStrings(11) = _
ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), _
ColumnHeaderCount)
            FormatStrings(12) = _
ListSamples.BuildPatternForLevel(PanelObjects(50).V(0), _
ColumnHeaderCount)
            FormatStrings(13) = ListSamples.BuildPatternForLevel(PanelObjects(50).V(0), ColumnHeaderCount)
            FormatStrings(14) = ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), ColumnHeaderCount)
            FormatStrings(15) = ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), ColumnHeaderCount)
            FormatStrings(16) = _
ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), _
ColumnHeaderCount)
            FormatStrings(17) = _
ListSamples.BuildPatternForLevel(PanelObjects(49).V(0), _
ColumnHeaderCount)

            ' Document state and rulers are reset before the layout options are read, so values
            ' from a previous run are not carried into this report.
            AutoReportModule.ResetDocumentState(HeaderInfo)

            InitializeRulers()

            SkipCount = PanelObjects(35).V(0)
            MatPrintExtra.ColumnWidthType = PanelObjects(67).V(0)
            ' The stored justify type is one above the panel value, so a panel value of 0 is
            ' stored as 1.
            MatPrintExtra.ColumnJustifyType = PanelObjects(66).V(0) + 1
            ' NormalizeAndSplit returns the part count, and the parts are read from index 1 up to
            ' that count. Each width is the absolute value of its parsed number passed through
            ' DaysToMinutes, so "-2" is converted as 2; with a count of 0 the array holds one
            ' unused slot and the loop does not run.
            widthCount = SeriesModule.NormalizeAndSplit(PanelObjects(69).V(0), widthParts)
            MatPrintExtra.CustomColumnWidths = _
New Single(widthCount) {}
            For widthIndex As Integer = 1 To widthCount
                MatPrintExtra.CustomColumnWidths(widthIndex) = ChartHelpers.DaysToMinutes(Abs(SpecialFunctions.ToDouble2(widthParts(widthIndex))))
            Next widthIndex

            ' ResponseSortCode is twice the slot 23 value, and a positive value later lets pages
            ' with BreakCount = 1 still be built.
            CalcContext.ResponseSortCode = PanelObjects(23).V(0) * 2

            ' If no rows are counted as non-empty, the report stops at L2 with its own message.
            TableColumns = ProcDataHelpers.GetNonEmptyRowCount()

            If TableColumns < 1 Then
                LabelSecond = StringTable.ReadString(1033558)
                GoTo L2
            End If

            OffsetFlag = 1
            ' StatusCode holds the row count and serves as the upper bound, with OffsetFlag as the
            ' lower bound, when rows are marked in the no-break branch below.
            StatusCode = TableColumns

            AutoReportModule.ResetPageTitle(HeaderInfo.Ptt)
            GlobalSettings.CurrentSheetFormat.ActiveFlag = 0

            ' Variable ranges are computed only for a side whose MissingValues entry is positive.
            If MissingValues(1) > 0 Then

                FactorVariableBuilder.ComputeVariableRanges(MissingValues(1), ExtraRowCount, _
RowFactors, ParentPanel)
            End If

            If MissingValues(2) > 0 Then

                FactorVariableBuilder.ComputeVariableRanges(MissingValues(2), TableRows, _
ColumnFactors, ParentPanel)
            End If

            ' With break variables, NumVars is set to the break-variable count only for the
            ' ComputeBreaks call, and the column side copies the row side's NumBreaks. Without
            ' them there is one break, and each row from 1 to StatusCode that passes CanShowRow
            ' gets FactorIndexes = 1 while the others stay 0; both branches then reset NumVars to
            ' Y plus break variables below.
            If (BreakParams(1).NumBreakVars > 0) Then
                BreakParams(1).NumVars = BreakParams(1).NumBreakVars
                BreakParams(2).NumVars = BreakParams(2).NumBreakVars
                StatisticsCalculator.ComputeBreaks(BreakParams(1), _
                 Factors, RawTable, _
Weights, CellValues, _
FactorIndexes, ParentPanel, False, False)
                BreakParams(2).NumBreaks = BreakParams(1).NumBreaks
            Else
                FactorIndexes = New Integer(StatusCode) {}
                BreakParams(1).NumBreaks = 1
                BreakParams(2).NumBreaks = 1
                For RowIndex = OffsetFlag To StatusCode
                    If FilterEvaluator.CanShowRow(RowIndex, True) Then FactorIndexes(RowIndex) = 1
                Next RowIndex

            End If

            CurrentRow = 1
            BreakParams(1).NumVars = BreakParams(1).NumYVars + BreakParams(1).NumBreakVars
            BreakParams(2).NumVars = BreakParams(2).NumYVars + BreakParams(2).NumBreakVars


            ChartHelpers.PollForCancel()

            ' Two breaks, for example, give ExtraRows = 8.
            GlobalSettings.CurrentSheetFormat.ExtraRows = BreakParams(1).NumBreaks + 6

            HeaderInfo.Ptt.Title = "SIMPLE ANALYSIS"
            ' The header lines are added only when a data variable is set and, for the break line,
            ' only when break variables exist and the type is not 8.
            If BreakParams(1).Freq.VarNo > 0 Then _
 HeaderInfo.Ptt.Line1a = "DATA VARIABLE: "
            If BreakParams(1).NumBreakVars > 0 And _
               Not (ProcedureType = 8) Then _
 HeaderInfo.Ptt.Line2a = "BREAK VARIABLE(S): "

            StartRow = 0
            PrevBase = 0


            '   LOOP SEQUENTIALLY THROUGH EACH STAT DESCRIPTIVES PAGE



            For RowCount = 1 To BreakParams(1).NumBreaks

                ' Each break page is prepared first, but a table is built only when BreakCount is
                ' 0, or when it is 1 and ResponseSortCode is positive.
                PrepareBreakPage()

                If BreakCount = 0 Or (BreakCount = 1 And _
                 CalcContext.ResponseSortCode > 0) Then
                    Select Case ProcedureType
                        Case 0
                            BuildSimpleTable() ' no break table
                        Case 1
                            GenerateReport() ' one break
                        Case 2
                            BuildFactorTableWithSums()
                        Case 3
                            BuildFactorTableWithUnitSums()
                        Case 4
                            BuildFactorTableWithUnitSumsCopy()
                        Case 5
                            BuildNestedFactorTable()
                        Case 6
                            BuildNestedFactorTableSimple()
                        Case 7
                            BuildNestedFactorTableCopy()
                        Case 8
                            ' Type 8 only accumulates during the loop, and its single report is
                            ' written once by WriteFactorReport after all breaks are processed.
                            AccumulateFactorSums()
                    End Select
                End If
            Next RowCount
            ChartHelpers.PollForCancel()
            If ProcedureType = 8 Then
                WriteFactorReport()

            End If


            ChartHelpers.PollForCancel()
            ' ********************************************************************************
            ' *-----PRINT NOTES---------------------------------------------------------------*
            ' ********************************************************************************
            AutoReportModule.ReadSectionList(0, BlockCount, _
Sections, FormatNames)


            ' *-----PRINT STATEMENT---------------------------------------------------------*
            ParentPanel.BuildProcSettingsReport _
            (1, HeaderInfo)

' The normal end of the method, also reached from the error handler through Resume L0, restores
' the output view and the cursor.
L0:
            AutoReportModule.RestoreOutputView(True)
            Cursor.Current = Cursors.Default
            Exit Sub

' Resume L0 clears the pending error and continues at L0 after the message is shown.
L1: 'error
            Cursor.Current = Cursors.Default
            SeriesModule.ShowErrorMessage()
            Resume L0
' L2 comes after Exit Sub, so it runs only through the GoTo jumps, and it shows the message put in
' LabelSecond just before each jump.
L2:
            Cursor.Current = Cursors.Default
            SeriesModule.ShowFatalMessage(LabelSecond)
        End Sub

    End Class

End Namespace
