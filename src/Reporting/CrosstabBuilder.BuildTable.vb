Namespace Reporting
Partial Friend NotInheritable Class CrosstabBuilder

    Private Sub BuildTable()
        '-------------------------------------------------------------------------------
        ' Collects the cell values of each replicate for the two factors.
        '-------------------------------------------------------------------------------

        'Anova

        StartRow = BaseIndex
        PrevBase = BaseIndex

        ' Set before PrepareDesign, which is given ModelInfo.
        ModelInfo.WayCount = 2
        StatisticsCalculator.PrepareDesign(ModelInfo,
                                           BreakParams(ActiveFactor),
                                           RowCount, LevelFactors,
                                           FactorIndexes, LevelCodes,
                                           HeaderGrid, DataVars)

        CalcContext.ModelCode = ModelInfo.ModelCode

        'Does this replicate have missing cells?

        If (CalcContext.IgnoreMissing = 0) Then

            CalcContext.FactorMissing(1) = LevelFactors(1).HasMissing
            CalcContext.FactorMissing(2) = LevelFactors(2).HasMissing

        Else

            'Missing values are not used when NewMissing({}) is set.

            CalcContext.FactorMissing(1) = 0
            CalcContext.FactorMissing(2) = 0

        End If


        'for each replication
        Select Case ProcedureType

            ' Any other ProcedureType leaves CellStride at its earlier value.
            Case 6 'rcb|bibd|latsq|model|balmodel
                CellStride = CalcContext.Flag + StepSize

            Case 5 'randomized
                CellStride = FactorCount + StepSize

            Case 7 'missing01
                CellStride = 1 'number of non-missing replicates

        End Select

        ' Set only after PrepareDesign, which was passed the factor chosen by the earlier
        ' ActiveFactor.
        ActiveFactor = 1

        'step ii: set max1() equal to the number of levels of factor A.
        'If we choose A(k,l) as the low level of factor A when there
        'is missing values this number must be adjusted. We let ahigh(k)
        'represent the highest index of the variables representing factor
        'A. ahigh(k) initially is the number of dummy variables repres-
        'enting factor A, for one row and column, but it must be adjusted
        'by 1 if a missing value exists among the first level of factor A
        'and a mv=0 has been set (mv-called usedmv in {}).

        RowsTotal = LevelFactors(1).NumLevels + ExtraCount

        If (CalcContext.FactorMissing(1) = 1) Then

            ' For example, 4 levels with ExtraCount 1 give 5, reduced to 4 when the first level is
            ' missing.
            RowsTotal = RowsTotal - 1
            'missing value on low Factor A level exists (adjust start of full model)
            FirstHasMissing = 1

        Else

            'no missing values exist on factor A
            FirstHasMissing = 0

        End If

        ColumnsTotal = LevelFactors(2).NumLevels + ExtraCount

        CellsTotal = ColumnsTotal * CellStride 'max number of dummy variable columns representing factor B/C

        If (CalcContext.FactorMissing(2) = 1) Then

            ColumnsTotal = ColumnsTotal - 1
            ' CellsTotal was taken from ColumnsTotal before this decrement, so one stride is
            ' removed here. For example, 3 levels with ExtraCount 0 and CellStride 5 give 15, then
            ' 10 with 2 columns.
            CellsTotal = CellsTotal - CellStride
            HasSecondMissing = 1

        Else

            HasSecondMissing = 0

        End If

        ' A RowsTotal of 0 still passes this test; only a negative value stops. A single
        ' second-factor level dropped as missing with ExtraCount 0 gives CellsTotal 0 and ends the
        ' table here with nothing stored.
        If (RowsTotal < 0 Or CellsTotal < 1) Then Exit Sub

        ' For the randomized type, data is gathered once for all replicates and CurrentRow follows
        ' FactorIndex. Other types gather data again for each replicate.
        If ProcedureType = 5 Then AccumulateData() 'accum_randomized

        For FactorIndex = 1 To FactorCount   'For each repl/loop thru the reps

            If ProcedureType <> 5 Then '<> randomized
                AccumulateData() 'Accum_nonrandom - Get dummy variable and response values for the current replication
            Else '=randomized
                CurrentRow = FactorIndex
            End If


            For LevelCursor = 1 To ModelInfo.NumRows  'loops through the rows in the analysis


                CalcContext.Rows = LevelCursor
                RowLevel = LevelCodes(1, LevelCursor)  'level of factor B for the current row
                RowCursor = LevelCodes(2, LevelCursor) 'level of factor C for the current row

                MissingFlag = 0 'designates if empty cell condition exists (0=no 1=yes)

                'If the row has a missing value for the first factor (the rows), the first level is an empty cell; otherwise the level is shifted down by one.
                If (CalcContext.FactorMissing(1) = 1) Then
                    ' With the first level missing, level 1 is the empty cell and level k is
                    ' stored at index k-1. Levels 2 to 4 land on 1 to 3, which fits the RowsTotal
                    ' that was reduced by one.
                    If (RowLevel = 1) Then
                        MissingFlag = 1  'empty cell
                    Else
                        RowLevel = RowLevel - 1
                    End If
                End If

                'The same condition holds true for the factor 2 (the columns).
                If (CalcContext.FactorMissing(2) = 1) Then
                    If (RowCursor = 1) Then
                        MissingFlag = 1 'empty 
                    Else
                        RowCursor = RowCursor - 1
                    End If
                End If


                If (MissingFlag = 0) Then
                    CalcContext.Offset = 0
                    AccumulateCell(DataVars, SelectedFactors(FactorIndex), BreakParams(1).Freq, CalcContext, ParentPanel)
                    ' CellStore is indexed by replicate, then second-factor level, then
                    ' first-factor level.
                    CellStore(CurrentRow, RowCursor, RowLevel) = CalcContext.Style
                End If

            Next LevelCursor

            ' The margin cells use index RowsTotal and ColumnsTotal, the last index on each
            ' factor. The corner cell is filled first, with CurrentLevel 0.
            If (ExtraCount <> 0) Then

                CalcContext.Rows = 0
                CalcContext.Offset = 0
                AccumulateCell(DataVars, SelectedFactors(FactorIndex), BreakParams(1).Freq, CalcContext, ParentPanel)
                CellStore(CurrentRow, ColumnsTotal, RowsTotal) = CalcContext.Style
                ' ResponseMode stays set for the whole loop. Mode 2 fills the last first-factor
                ' slot for each second-factor level, and mode 1 below fills the last second-factor
                ' slot for each first-factor level.
                CalcContext.Offset = 2
                For MissingCount = 1 To LevelFactors(2).NumLevels
                    RowCursor = MissingCount
                    CalcContext.Rows = RowCursor
                    MissingFlag = 0
                    If (CalcContext.FactorMissing(2) = 1) Then
                        If (RowCursor = 1) Then
                            MissingFlag = 1  'empty cell
                        Else
                            RowCursor = RowCursor - 1
                        End If
                    End If
                    If (MissingFlag = 0) Then
                        AccumulateCell(DataVars, SelectedFactors(FactorIndex), BreakParams(1).Freq, CalcContext, ParentPanel)
                        CellStore(CurrentRow, RowCursor, RowsTotal) = CalcContext.Style
                    End If
                Next MissingCount

                CalcContext.Offset = 1
                For ColumnLevel = 1 To LevelFactors(1).NumLevels
                    RowLevel = ColumnLevel
                    CalcContext.Rows = RowLevel
                    MissingFlag = 0
                    If (CalcContext.FactorMissing(1) = 1) Then
                        If (RowLevel = 1) Then
                            MissingFlag = 1 'empty cell
                        Else
                            RowLevel = RowLevel - 1
                        End If
                    End If
                    If (MissingFlag = 0) Then
                        AccumulateCell(DataVars, SelectedFactors(FactorIndex), BreakParams(1).Freq, CalcContext, ParentPanel)
                        CellStore(CurrentRow, ColumnsTotal, RowLevel) = CalcContext.Style
                    End If
                Next ColumnLevel

            End If


            ' The called methods read FactorIndex for the section title, so they must run inside
            ' this loop and must not change it. They do overwrite RowCursor, RowLevel,
            ' MissingCount and ClassIndex, which are not read again in this pass.
            Select Case ProcedureType

                Case 5 'randomized

                Case 6 'rcb|bibd|latsq|model'ball
                    ComputeBalancedEstimates()  'Do the BALmodel computations for the current replicate.

                Case 7
                    ComputeUnconstrainedEstimates()  'aovupp_replication

            End Select

        Next FactorIndex
    End Sub

    Private Sub PrintFullModelCells()
        '-------------------------------------------------------------------------------
        'Print the cell values of the full model for each dependent variable.
        '-------------------------------------------------------------------------------

        For ClassIndex = 1 To LevelsTotal	'loops through the dependent variables

            If (CalcContext.ColumnFlags(ClassIndex) < 0) Then
                MissingCount = 0
                For RowCursor = 1 To ColumnsTotal	'loop thru factor 2	 
                    For CurrentRow = 1 To FactorCount	'loop thru the reps
                        MissingCount = MissingCount + 1 'row counter

                        For RowLevel = 1 To RowsTotal	'loop thru factor 1
                            WriteCellValue()
                        Next RowLevel

                    Next CurrentRow

                    ' Each second-factor level takes FactorCount rows, plus one spacing row when
                    ' StepSize is nonzero. 3 levels and 2 replicates with spacing give 9 rows.
                    If (StepSize <> 0) Then
                        MissingCount = MissingCount + 1
                    End If

                Next RowCursor

                GlobalSettings.CurrentSheetFormat.ExtraRows = 8 + CellsTotal	'column size, set
                MatrixPrintHelpers.ResetPrintOptions(MatPrintSettings)   'Initialize
                MatPrintSettings.SectionTitle = CaptionsSecond(ClassIndex) + StringTable.ReadString(278327)

                MissingCount = 0
                For FactorIndex = 1 To FactorCount	'loop thru reps
                    MissingCount = MissingCount + 1	'count the number of reps so far

                    ' The first replicate name is joined with one string and each later one with
                    ' another, so all replicate names follow the title in order.
                    If (MissingCount = 1) Then
                        LabelFirst = StringTable.ReadString(50523)
                    Else
                        LabelFirst = StringTable.ReadString(193492)
                    End If

                    MatPrintSettings.SectionTitle = MatPrintSettings.SectionTitle + LabelFirst + ProcDataHelpers.GetVarDisplayName(SelectedFactors(FactorIndex), BreakParams(1).VariableNames, 0)
                Next FactorIndex


                MatPrintSettings.ColumnHeading = ProcDataHelpers.GetVarDisplayName(LevelFactors(2), BreakParams(1).VariableNames, 0)
                ConfigurePrint()  'set up MatPrintType Param fields

                MatPrintSettings.RowsPerCell = CountNegatives()
                MatPrintSettings.UnderlineNextToLast = 0
                MatPrintSettings.BoldRowLabels = 0
                MatPrintSettings.SectionTreeTitleAdd = HeaderInfo.Ptt.Line2b
                MatPrintSettings.DoubleSpace = StepSize

                BuildRowLabels()

                MatPrintSettings.SetLabelRuler(MatPrintExtra)
                MatrixPrintHelpers.PrintMatrix(MatPrintSettings, MatPrintExtra, OutputGrid, HeaderInfo)   'section_print_b
            End If

            ' Polled once per dependent variable, including those that are not printed.
            ChartHelpers.PollForCancel()
        Next ClassIndex
    End Sub

    Private Sub ComputeBalancedEstimates()

        '-------------------------------------------------------------------------------
        'Compute EBLUE'S for current replicate via balanced method
        '-------------------------------------------------------------------------------

        MissingCount = 0
        For RowCursor = 1 To ColumnsTotal	'For factor c
            For ClassIndex = 1 To LevelsTotal	'For the dependent variables
                If (CalcContext.ColumnFlags(ClassIndex) < 0) Then
                    MissingCount = MissingCount + 1
                    For RowLevel = 1 To RowsTotal	'For factor B
                        WriteCellValue()
                    Next RowLevel
                End If
            Next ClassIndex

            ' StepSize is added as it stands, not tested for nonzero as in PrintFullModelCells. A
            ' value of 1 leaves one spacing row after each second-factor level.
            MissingCount = MissingCount + StepSize
        Next RowCursor

        GlobalSettings.CurrentSheetFormat.ExtraRows = 8 + CellsTotal	'column size, set
        MatrixPrintHelpers.ResetPrintOptions(MatPrintSettings)   'Initialize
        ChartHelpers.PollForCancel()
        MatPrintSettings.SectionTitle = StringTable.ReadString(1033619)

        MatPrintSettings.SectionTitle = MatPrintSettings.SectionTitle + ProcDataHelpers.GetVarDisplayName(SelectedFactors(FactorIndex), BreakParams(1).VariableNames, 0)

        MatPrintSettings.RowsPerCell = CountNegatives()

        ConfigurePrint()  'set up MatPrintType Param fields
        MatPrintSettings.UnderlineNextToLast = 0
        MatPrintSettings.BoldRowLabels = 0
        MatPrintSettings.SectionTreeTitleAdd = HeaderInfo.Ptt.Line2b
        MatPrintSettings.DoubleSpace = StepSize


        BuildRowLabels()
        MatPrintSettings.SetLabelRuler(MatPrintExtra)
        MatrixPrintHelpers.PrintMatrix(MatPrintSettings, MatPrintExtra, OutputGrid, HeaderInfo)   'section_print_b

    End Sub

    Private Sub ComputeUnconstrainedEstimates()
        '-------------------------------------------------------------------------------
        'Compute unconstrained EBLUE'S for current replicate  (in terms of the cell
        'means and treatment means).
        '-------------------------------------------------------------------------------

        For ClassIndex = 1 To LevelsTotal	'loops through response variables
            ' Cells are written for any nonzero flag, even when the section is not printed. A
            ' magnitude of 2 or more also fills the output table.
            If (CalcContext.ColumnFlags(ClassIndex) <> 0) Then	'a negative value means the row is printed
                ' Only ProcedureType 7 calls this method, and there CellStride is 1, so CellsTotal
                ' equals ColumnsTotal.
                For RowCursor = 1 To CellsTotal	'loop thru factor c
                    MissingCount = RowCursor

                    For RowLevel = 1 To RowsTotal	'loop thru factor a
                        WriteCellValue()
                    Next RowLevel
                Next RowCursor

                If (CalcContext.ColumnFlags(ClassIndex) < 0) Then
                    GlobalSettings.CurrentSheetFormat.ExtraRows = 8 + CellsTotal	'column size, set
                    MatrixPrintHelpers.ResetPrintOptions(MatPrintSettings)   'Initialize

                    MatPrintSettings.SectionTitle = CaptionsSecond(ClassIndex) + StringTable.ReadString(278327)

                    MatPrintSettings.SectionTitle = MatPrintSettings.SectionTitle + ProcDataHelpers.GetVarDisplayName(SelectedFactors(FactorIndex), BreakParams(1).VariableNames, 0)

                    MatPrintSettings.SectionTreeTitleAdd = HeaderInfo.Ptt.Line2b


                    MatPrintSettings.ColumnHeading = ProcDataHelpers.GetVarDisplayName(LevelFactors(2), BreakParams(1).VariableNames, 0)

                    ConfigurePrint()  'set up MatPrintType Param fields
                    ' Unlike the other sections, this one uses one row per cell and no row labels.
                    MatPrintSettings.RowsPerCell = 1
                    MatPrintSettings.UnderlineNextToLast = 0
                    MatPrintSettings.BoldRowLabels = 0

                    MatPrintExtra.NumRowLabels = 0

                    MatPrintSettings.SetLabelRuler(MatPrintExtra)
                    MatrixPrintHelpers.PrintMatrix(MatPrintSettings, MatPrintExtra, OutputGrid, HeaderInfo) 'section_print_b
                End If

                If (Math.Abs(CalcContext.ColumnFlags(ClassIndex)) >= 2) Then
                    HeaderRowCount = 0 'zero the coefficient d.f.
                    FillOutputTable()  'Compute EBLUE for current replicate-dependent variable.
                    WriteFirstSectionLine()
                End If
            End If
        Next ClassIndex
    End Sub

End Class
End Namespace
