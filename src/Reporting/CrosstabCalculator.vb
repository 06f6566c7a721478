' Draws random samples of sheet rows, optionally split into break groups and spread over weighted
' label columns, and writes them back to the sheet as new columns. The caller fills a
' CrosstabState, and the procedures work on it in turn. ComputeTable sizes each break's sample,
' draws it and stores the chosen row numbers in CellCounts. WriteCellsToGrid lays those numbers
' out from column NumOutputColumns onward. BuildNotes and ValidateDataTypes then read the counts
' and percentages that ComputeTable left in the state to describe and type each output variable.
' Most arrays are used from index 1, with element 0 left empty.
Imports ZENDEZO.Enums

Namespace Reporting
Friend Module CrosstabCalculator
    Friend Enum AdjustMode : None : Percentage : End Enum
    Friend Enum LabelMode : Index2 : Text : End Enum
    ''' <summary>
    ''' Chooses how the total sample is shared among break groups: Equal2 gives every break the same
    ''' share, Proportional2 follows break sizes, and Custom reads shares from CustomWeightsSpec.
    ''' </summary>
    Friend Enum WeightingMethod : Equal2 : Proportional2 : Custom : End Enum
    ''' <summary>
    ''' Keys used to order each break's sample before it is written. ByPercent and Combined sort by
    ''' column label, so they take effect only when a column factor exists.
    ''' </summary>
    Friend Enum SortMode : Label : Frequency : ByPercent : Combined : End Enum
    Friend Enum WeightSource : Fixed : FromField : End Enum
    Friend Enum StatisticKind : Row : Column : Total : Percent : End Enum
    ''' <summary>
    ''' Multiple treats a row as valid when any non-empty column has a value. Single looks only at
    ''' the variable SingleVarIndex.
    ''' </summary>
    Friend Enum InputSource : Multiple : [Single] : End Enum
    ''' <summary>
    ''' Totals packs the sampled rows into output rows 1..GrandTotal. Counts and Suppressed write
    ''' each sampled value at its own source row number.
    ''' </summary>
    Friend Enum ValueKind : Suppressed : Counts : Totals : End Enum
    Friend Enum TableKind : Simple : WithBreaks : End Enum
    ''' <summary>
    ''' Shared input and result record passed ByRef through every procedure here. ComputeTable fills
    ''' the Break*, Cross*, Cell*, GrandTotal and percentage fields that the later procedures read.
    ''' </summary>
    Friend Structure CrosstabState
        Dim VariableMode As InputSource
        ''' <summary>
        ''' Column number of the variable read when VariableMode is Single; it is also used in notes
        ''' and data-type checks.
        ''' </summary>
        Dim SingleVarIndex As Integer
        Dim Mode As TableKind
        Dim NumFactors As Integer
        ''' <summary>
        ''' Maps factor position 1..NumFactors to a sheet column number, used for row-header values,
        ''' column names and data types.
        ''' </summary>
        Dim FactorOrder() As Integer
        Dim HasColumnFactor As Boolean
        Dim NumColumns As Integer
        Dim ColumnLabelSource As LabelMode
        Dim ColumnRangeText As String
        Dim RowWeightSource As WeightSource
        Dim RowWeightText As String
        Dim IsFiltered As Boolean
        ''' <summary>
        ''' Indexed (column label, output row), it sums each label column's share of the sample
        ''' across all breaks.
        ''' </summary>
        Dim CrossCounts(,) As Integer
        Dim ColumnLabels() As String
        Dim NumRowCategories As Integer
        Dim LevelCount As Integer
        Dim BreakParams As Reporting2.BreakParmType
        Dim Factors() As Factors.FactorType
        ''' <summary>
        ''' Indexed (break variable, break), it holds the value that defines each break. It is
        ''' copied into factorRows and quoted in the header note.
        ''' </summary>
        Dim FactorValues(,) As Object
        ''' <summary>
        ''' Share of TotalCount given to each break; all shares sum to 1 when they come from the
        ''' weighting schemes.
        ''' </summary>
        Dim BreakProportions() As Double
        ''' <summary>
        ''' Sample size per break. ComputeTable later clamps it to the break's valid-row count, so
        ''' it never exceeds the rows available.
        ''' </summary>
        Dim BreakCounts() As Integer
        Dim WeightingMode As AdjustMode
        ''' <summary>
        ''' Requested sample size. It is used as given in count mode and recomputed from
        ''' PercentValue in percentage mode.
        ''' </summary>
        Dim TotalCount As Integer
        Dim PercentValue As Double
        Dim WeightScheme As WeightingMethod
        Dim CustomWeightsSpec As String
        ''' <summary>
        ''' When set, each break takes its full size from ComputeBreaks, and TotalCount and
        ''' proportions are ignored.
        ''' </summary>
        Dim RoundCounts As Boolean
        Dim ValidCount As Integer
        ''' <summary>
        ''' Valid rows per break, the denominator of BreakPercents.
        ''' </summary>
        Dim BreakValidCounts() As Integer
        ''' <summary>
        ''' Sum of the clamped BreakCounts. It is the number of cells each output row holds.
        ''' </summary>
        Dim GrandTotal As Integer
        Dim OverallPercent As Double
        Dim BreakPercents() As Double
        Dim CellDisplay As ValueKind
        Dim TotalLabel As String
        Dim SuppressedLabel As String
        Dim SortEnabled As Boolean
        Dim SortKey As SortMode
        Dim ShowRowHeaders As Boolean
        Dim ShowColumnHeaders As Boolean
        ''' <summary>
        ''' Number of independent samples drawn. Each output row gets a fresh random order.
        ''' </summary>
        Dim NumRows As Integer
        ''' <summary>
        ''' First sheet column that receives output.
        ''' </summary>
        Dim NumOutputColumns As Integer
        Dim ShowNotes As Boolean
        Dim ShowHeader As Boolean
        Dim NumVariables As Integer
        ''' <summary>
        ''' ItemKinds, ItemIndices and VarHandles run in parallel over 1..NumVariables and describe
        ''' each output column: its kind, its factor or output-row index, and its sheet variable.
        ''' </summary>
        Dim ItemKinds() As StatisticKind
        Dim ItemIndices() As Integer
        Dim VarHandles() As Integer
        Dim NumCases As Integer
        ''' <summary>
        ''' Number of slots in the valid-row list. The list is resized to numRows inside the main
        ''' loop.
        ''' </summary>
        Dim NumDisplayColumns As Integer
        ''' <summary>
        ''' Indexed (output row, cell), it holds source row numbers. Breaks follow one another, in
        ''' break order, within each output row.
        ''' </summary>
        Dim CellCounts(,) As Integer
        ''' <summary>
        ''' Column label given to each cell of CellCounts; it is filled only when HasColumnFactor is
        ''' set.
        ''' </summary>
        Dim CellValues(,) As Object
        ''' <summary>
        ''' Indexed by source row number, it marks every valid row of every break when CellDisplay
        ''' is Suppressed.
        ''' </summary>
        Dim SuppressFlags() As Boolean
        ''' <summary>
        ''' Passed to TextBuilder.InitializeRandom and printed in the header note.
        ''' </summary>
        Dim Weight As Double
        ''' <summary>
        ''' On entry, a nonzero value asks for useSeed. After ComputeTable it holds CDbl(useSeed),
        ''' which is -1 for True and 0 for False, and BuildNotes tests it against zero.
        ''' </summary>
        Dim RandomState As Double
    End Structure
    ''' <summary>
    ''' Lays out output slots: first rowCount Row slots, then for each item an optional Column slot,
    ''' a Total slot and an optional Percent slot. For example, itemCount 2 with all options on and
    ''' rowCount 1 gives seven slots: Row1, Column1, Total1, Percent1, Column2, Total2, Percent2.
    ''' The arrays are sized slotCount+1 and filled from index 1, and the return value is the slot
    ''' count. WriteCellsToGrid writes its columns in this same order.
    ''' </summary>
    Public Function BuildCellMap(ByVal itemCount As Integer, ByVal includeColumns As Boolean, ByVal includePercents As Boolean, ByVal includeRows As Boolean, ByVal rowCount As Integer, ByRef kinds() As StatisticKind, ByRef indices() As Integer) As Integer
        ' Starts at 0, so the first slot filled is index 1.
        Dim position As Integer
        Dim slotCount As Integer = 0
        Dim k As Integer

        If includeRows Then
            slotCount = slotCount + rowCount
        End If
        If includeColumns Then
            slotCount = slotCount + itemCount
        End If
        slotCount = slotCount + itemCount
        If includePercents Then
            slotCount = slotCount + itemCount
        End If
        kinds = New StatisticKind(slotCount) {}
        indices = New Integer(slotCount) {}
        If includeRows Then
            For k = 1 To rowCount
                position = position + 1
                kinds(position) = StatisticKind.Row
                indices(position) = k
            Next k
        End If
        ' Column, Total and Percent slots for one item stay next to each other rather than being
        ' grouped by kind.
        For k = 1 To itemCount
            If includeColumns Then
                position = position + 1
                kinds(position) = StatisticKind.Column
                indices(position) = k
            End If
            position = position + 1
            kinds(position) = StatisticKind.Total
            indices(position) = k
            If includePercents Then
                position = position + 1
                kinds(position) = StatisticKind.Percent
                indices(position) = k
            End If
        Next k
        Return slotCount
    End Function
    'MAIN CODE
    Friend Sub ComputeTable(ByRef state As CrosstabState)
        Dim numVars As Integer
        Dim numRows As Integer
        Dim missingCount As Integer
        Dim breakTotals() As Double
        Dim breakValues(,) As Object
        Dim proportionTotal As Integer
        Dim weights(0) As Double
        Dim weightSum As Double
        Dim weightTexts(0) As String
        Dim rowBreak(0) As Integer
        Dim varDataKind As Values.DataKind
        Dim startColumn As Integer
        Dim cellIndex As Integer
        Dim columnAlloc(0) As Integer
        Dim allocTotal As Integer
        ' Sized from NumCases here, but resized to numRows for each break in the main loop.
        Dim validRows(state.NumCases) As Integer
        Dim weightCount As Integer = 0
        Dim validCount As Integer = 0
        Dim randomKeys(0) As Double
        Dim rowIds(0) As Object
        Dim labels(0) As Object
        Dim rowValues(0) As Object
        Dim factorRows(0, 0) As Object
        Dim order(0) As Integer
        Dim valueInfo(0) As Values.ValueType
        Dim rowData(0) As Object

        Dim row, col, brk, k, outRow, factorVar, labelIndex, labelCount As Integer
        Dim allocated As Integer
        Dim attempts As Integer
        Dim cumulative As Double
        Dim draw As Double

        Dim useSeed As Boolean
        Dim seedText As String = ""

        ' A nonzero RandomState asks InitializeRandom to use seeding; the call receives useSeed
        ' and may set seedText.
        useSeed = (state.RandomState <> 0)
        Call TextBuilder.InitializeRandom(state.Weight, useSeed, seedText)
        state.RandomState = CDbl(useSeed)

        Select Case state.Mode
            Case TableKind.Simple
                With state
                    ' Simple mode treats every included row as one break, numbered 1.
                    .BreakParams.NumBreaks = 1
                End With

                numRows = ProcDataHelpers.GetNonEmptyRowCount()
                ' rowBreak maps each source row to its break number, and 0 means the row is left
                ' out. Here the active filter takes precedence over grouping when both apply.
                ReDim rowBreak(numRows)
                If state.IsFiltered And AppHost.Forms.GetActiveForm().FilterState.Enabled Then
                    For row = 1 To numRows
                        If FilterEvaluator.CanShowRow(row, True) = True Then
                            rowBreak(row) = 1
                        Else
                            rowBreak(row) = 0
                        End If
                    Next row
                ElseIf AppHost.Forms.GetActiveForm().GroupSettings.GroupByON And AppHost.Forms.GetActiveForm().GroupSettings.Active > 0 Then
                    For row = 1 To numRows
                        If CellClassifier.IsRowIncluded(row) Then
                            rowBreak(row) = 1
                        Else
                            rowBreak(row) = 0
                        End If
                    Next row
                Else
                    For row = 1 To numRows
                        rowBreak(row) = 1
                    Next row
                End If
                ' Upper bound 1 so that index 1, the only break, can be used.
                state.BreakProportions = New Double(1) {}
                state.BreakCounts = New Integer(1) {}

                state.BreakProportions(1) = 1.0#
                state.ValidCount = 0
                Select Case state.VariableMode
                    Case InputSource.Multiple
                        numVars = ProcDataHelpers.GetNonEmptyColumnCount()
                        numRows = ProcDataHelpers.GetNonEmptyRowCount()
                        ReDim rowData(numVars), valueInfo(numVars)
                        For col = 1 To numVars
                            valueInfo(col).VarNo = col
                            valueInfo(col).InternalType = _InternalType.TextOrNumeric
                        Next col
                        ' A row counts as valid when at least one of its numVars columns is not
                        ' missing, that is, when missingCount is below numVars.
                        For row = 1 To numRows
                            If rowBreak(row) = 1 Then
                                Call ProcDataHelpers.LoadRowValuesOrBlank(row, numVars, valueInfo, rowData, missingCount)
                                If missingCount < numVars Then
                                    state.ValidCount = state.ValidCount + 1
                                End If
                            End If
                        Next row
                    Case InputSource.Single
                        numRows = state.NumRowCategories

                        ReDim rowData(numRows)
                        valueInfo(0).VarNo = state.SingleVarIndex
                        valueInfo(0).InternalType = _InternalType.TextOrNumeric
                        For row = 1 To numRows
                            If rowBreak(row) = 1 Then
                                rowData(row) = ProcDataHelpers.GetRowValue(row, valueInfo(0))
                                If Not valueInfo(0).IsMissing Then
                                    state.ValidCount = state.ValidCount + 1
                                End If
                            End If
                        Next row
                End Select
                state.BreakValidCounts = New Integer(state.BreakParams.NumBreaks) {}

                state.BreakValidCounts(1) = state.ValidCount
                ' In percentage mode, for example, PercentValue 25 with ValidCount 80 gives
                ' TotalCount 20. Count mode keeps TotalCount as supplied.
                Select Case state.WeightingMode
                    Case AdjustMode.None
                        'Using count to define break
                    Case AdjustMode.Percentage
                        'Using percent to define break
                        state.TotalCount = _
                        SpecialFunctions.RoundToInt(state.PercentValue / 100.0# * state.ValidCount)
                End Select
                ' In Simple mode the single break gets the whole TotalCount. It is clamped to the
                ' valid rows later.
                state.BreakCounts(1) = state.TotalCount
            Case TableKind.WithBreaks
                ' ComputeBreaks fills breakTotals (rows per break), breakValues and rowBreak with
                ' break numbers. The negated filter flag is passed so that it accounts for rows
                ' the filter hides only when filtering is not requested.
                Call StatisticsCalculator.ComputeBreaks(state.BreakParams, state.Factors, state.FactorValues, breakTotals, breakValues, rowBreak, Nothing, Not (state.IsFiltered And AppHost.Forms.GetActiveForm().FilterState.Enabled), True)

                state.BreakProportions = New Double(state.BreakParams.NumBreaks) {}

                state.BreakCounts = New Integer(state.BreakParams.NumBreaks) {}
                Select Case state.WeightScheme
                    Case WeightingMethod.Equal2
                        ' Equal shares, for example 4 breaks each get 0.25.
                        For brk = 1 To state.BreakParams.NumBreaks
                            state.BreakProportions(brk) = 1 / CDbl(state.BreakParams.NumBreaks)
                        Next brk
                    Case WeightingMethod.Proportional2
                        For brk = 1 To state.BreakParams.NumBreaks
                            ' Proportional shares, for example totals 30 and 10 give 0.75 and
                            ' 0.25.
                            proportionTotal += breakTotals(brk)
                        Next brk
                        For brk = 1 To state.BreakParams.NumBreaks
                            state.BreakProportions(brk) = breakTotals(brk) / proportionTotal
                        Next brk
                    Case WeightingMethod.Custom
                        ' Custom weights are read by position. Breaks beyond the supplied list get
                        ' weight 0, so "1,3" over three breaks gives 0.25, 0.75 and 0.
                        weightCount = SeriesModule.NormalizeAndSplit(state.CustomWeightsSpec, weightTexts)
                        ReDim weights(state.BreakParams.NumBreaks)
                        weightSum = 0.0#
                        For brk = 1 To state.BreakParams.NumBreaks
                            If brk <= weightCount Then
                                weights(brk) = SpecialFunctions.ToDouble2(weightTexts(brk))
                            Else
                                weights(brk) = 0.0#
                            End If
                            weightSum = weightSum + weights(brk)
                        Next brk
                        ' When all weights are zero or the sum is not positive, the shares fall
                        ' back to equal so that the later division has a positive denominator.
                        If weightSum > 0.0# Then
                            For brk = 1 To state.BreakParams.NumBreaks
                                state.BreakProportions(brk) = weights(brk) / weightSum
                            Next brk
                        Else
                            For brk = 1 To state.BreakParams.NumBreaks
                                state.BreakProportions(brk) = 1 / CDbl(state.BreakParams.NumBreaks)
                            Next brk
                        End If
                End Select
                state.ValidCount = 0
                state.BreakValidCounts = New Integer(state.BreakParams.NumBreaks) {}

                Select Case state.VariableMode
                    Case InputSource.Multiple
                        numVars = ProcDataHelpers.GetNonEmptyColumnCount()
                        numRows = ProcDataHelpers.GetNonEmptyRowCount()
                        ReDim rowData(numVars), valueInfo(numVars)
                        For col = 1 To numVars
                            valueInfo(col).VarNo = col
                            valueInfo(col).InternalType = _InternalType.TextOrNumeric
                        Next col
                        ' Breaks form the outer loop so that each break's valid count builds up
                        ' separately. A row is counted once, because rowBreak holds a single break
                        ' number.
                        For brk = 1 To state.BreakParams.NumBreaks
                            For row = 1 To numRows
                                If rowBreak(row) = brk Then
                                    Call ProcDataHelpers.LoadRowValuesOrBlank(row, numVars, valueInfo, rowData, missingCount)
                                    If missingCount < numVars Then
                                        state.ValidCount = state.ValidCount + 1
                                        state.BreakValidCounts(brk) = state.BreakValidCounts(brk) + 1
                                    End If
                                End If
                            Next row
                        Next brk
                    Case InputSource.Single
                        numRows = state.NumRowCategories

                        ReDim rowData(numRows)
                        valueInfo(0).VarNo = state.SingleVarIndex
                        valueInfo(0).InternalType = _InternalType.TextOrNumeric
                        For brk = 1 To state.BreakParams.NumBreaks
                            For row = 1 To numRows
                                If rowBreak(row) = brk Then
                                    rowData(row) = ProcDataHelpers.GetRowValue(row, valueInfo(0))
                                    If Not valueInfo(0).IsMissing Then
                                        state.ValidCount = _
                                        state.ValidCount + 1
                                        state.BreakValidCounts(brk) = state.BreakValidCounts(brk) + 1
                                    End If
                                End If
                            Next row
                        Next brk
                End Select
                Select Case state.WeightingMode
                    Case AdjustMode.None
                        'Using count to define break
                    Case AdjustMode.Percentage
                        'Using percent to define break
                        state.TotalCount = _
                        SpecialFunctions.RoundToInt(state.PercentValue / 100.0# * state.ValidCount)
                End Select
                ' With RoundCounts, each break takes all its rows; otherwise TotalCount is split
                ' by the proportions.
                If state.RoundCounts Then
                    For brk = 1 To state.BreakParams.NumBreaks
                        state.BreakCounts(brk) = CInt(breakTotals(brk))
                    Next brk
                Else
                    allocated = 0
                    For brk = 1 To state.BreakParams.NumBreaks
                        If state.BreakProportions(brk) <> 0 Then
                            ' The floor of TotalCount times the share goes into MeasureWidth. For
                            ' example, TotalCount 10 with shares 0.25 and 0.75 gives Int values 2
                            ' and 7.
                            state.BreakCounts(brk) = SpecialFunctions.MeasureWidth(CInt(Int(state.TotalCount * state.BreakProportions(brk))), 1)
                            allocated = allocated + state.BreakCounts(brk)
                        Else
                            state.BreakCounts(brk) = 0
                        End If
                    Next
                    ' Units still missing are handed out one at a time by lottery. A uniform draw
                    ' picks the break whose running share first reaches it, and that break gains
                    ' one only while it is below its break total.
                    If allocated < state.TotalCount Then
                        attempts = 0
                        While allocated < state.TotalCount
                            attempts = attempts + 1
                            cumulative = 0.0#
                            draw = TextBuilder.NextDouble()
                            For brk = 1 To state.BreakParams.NumBreaks
                                cumulative = cumulative + state.BreakProportions(brk)
                                If draw <= cumulative Then
                                    If state.BreakCounts(brk) < breakTotals(brk) Then
                                        state.BreakCounts(brk) = _
                                        state.BreakCounts(brk) + 1
                                        allocated = allocated + 1
                                    End If
                                    Exit For
                                End If
                            Next brk
                            ' Stops after 10000 draws, since full breaks can reject every draw and
                            ' the shortfall could then never be met.
                            If attempts = 10000 Then
                                Exit While
                            End If
                        End While
                    End If
                End If
        End Select

        ' Sets up numVars, numRows, rowData and valueInfo again for the main sampling loop below,
        ' in the same way for both table kinds.
        Select Case state.VariableMode
            Case InputSource.Multiple
                numVars = ProcDataHelpers.GetNonEmptyColumnCount()
                numRows = ProcDataHelpers.GetNonEmptyRowCount()
                ReDim rowData(numVars), valueInfo(numVars)
                For col = 1 To numVars
                    valueInfo(col).VarNo = col
                    valueInfo(col).InternalType = _InternalType.TextOrNumeric
                Next col
            Case InputSource.Single
                numRows = state.NumRowCategories

                ReDim rowData(numRows)
                valueInfo(0).VarNo = state.SingleVarIndex
                valueInfo(0).InternalType = _InternalType.TextOrNumeric
        End Select

        If state.HasColumnFactor Then
            Select Case state.ColumnLabelSource
                Case LabelMode.Index2
                    state.ColumnLabels = New String(state.NumColumns) {}
                    For col = 1 To state.NumColumns
                        state.ColumnLabels(col) = CStr(col)
                    Next col
                Case LabelMode.Text
                    ' Parses labels from ColumnRangeText. Then Preserve resizes the array to
                    ' NumColumns, and any missing labels get their column number, so two parsed
                    ' labels over four columns give labels 3 and 4 as "3" and "4".
                    labelCount = SeriesModule.SplitTopLevelGroups(state.ColumnRangeText, state.ColumnLabels, True)

                    ReDim Preserve state.ColumnLabels(state.NumColumns)
                    If labelCount < state.NumColumns Then
                        For col = labelCount + 1 To state.NumColumns
                            state.ColumnLabels(col) = CStr(col)
                        Next col
                    End If
            End Select
            weightCount = 0
            Select Case state.RowWeightSource
                ' Fixed weighting gives every column weight 1, which normalizes to equal shares.
                Case WeightSource.Fixed
                    weightCount = state.NumColumns

                    ReDim weightTexts(weightCount)
                    For col = 1 To state.NumColumns
                        weightTexts(col) = CStr(1)
                    Next col
                Case WeightSource.FromField
                    weightCount = SeriesModule.NormalizeAndSplit(state.RowWeightText, weightTexts)
            End Select
            weights = New Double(state.NumColumns) {}

            weightSum = 0.0#
            For col = 1 To state.NumColumns
                If col <= weightCount Then
                    weights(col) = SpecialFunctions.ToDouble2(weightTexts(col))
                Else
                    weights(col) = 0.0#
                End If
                weightSum = weightSum + weights(col)
            Next col
            ' Weights are normalized to shares, for example "2,1,1" becomes 0.5, 0.25 and 0.25. A
            ' non-positive sum falls back to 1/NumColumns each.
            If weightSum > 0.0# Then
                For col = 1 To state.NumColumns
                    weights(col) = weights(col) / weightSum
                Next col
            Else
                For col = 1 To state.NumColumns
                    weights(col) = 1 / CDbl(state.NumColumns)
                Next col
            End If
            ' Created once per call, so the per-break sums added in the main loop start from zero.
            state.CrossCounts = New Integer(state.NumColumns, state.NumRows) {}
        End If
        ' Sized by numRows because it is indexed by source row number, not by sample position.
        state.SuppressFlags = New Boolean(numRows) {}
        state.BreakPercents = New Double(state.BreakParams.NumBreaks) {}
        startColumn = state.NumOutputColumns
        ' Every output row draws its own random sample. Break sizes and GrandTotal are fixed
        ' during output row 1 and reused afterwards.
        For outRow = 1 To state.NumRows
            If outRow = 1 Then
                state.GrandTotal = 0
            End If
            ' cellIndex runs across all breaks of an output row, so break 2's cells follow break
            ' 1's.
            cellIndex = 0
            For brk = 1 To state.BreakParams.NumBreaks
                validCount = 0
                ' validRows(1..validCount) lists the source rows of this break that have data. It
                ' is rebuilt for each break and output row.
                ReDim validRows(numRows)
                Select Case state.VariableMode
                    Case InputSource.Multiple
                        For row = 1 To numRows
                            If rowBreak(row) = brk Then
                                Call ProcDataHelpers.LoadRowValuesOrBlank(row, numVars, valueInfo, rowData, missingCount)
                                If missingCount < numVars Then
                                    validCount = validCount + 1
                                    validRows(validCount) = row
                                End If
                            End If
                        Next row
                    Case InputSource.Single
                        For row = 1 To numRows
                            If rowBreak(row) = brk Then
                                rowData(row) = ProcDataHelpers.GetRowValue(row, valueInfo(0))
                                If Not valueInfo(0).IsMissing Then
                                    validCount = validCount + 1
                                    validRows(validCount) = row
                                End If
                            End If
                        Next row
                        varDataKind = ProcDataHelpers.GetDataType(state.SingleVarIndex)
                End Select
                ReDim randomKeys(validCount)

                If outRow = 1 Then
                    ' Only the first output row clamps BreakCounts to the rows actually available
                    ' and adds them into GrandTotal. For example, a break asked for 12 with 9
                    ' valid rows gets 9.
                    state.BreakCounts(brk) = Math.Min(state.BreakCounts(brk), validCount)
                    state.GrandTotal = state.GrandTotal + state.BreakCounts(brk)
                End If
                ' Random keys are sorted by argsort, which gives a random permutation in order.
                ' Its first BreakCounts entries then choose distinct rows, a sample without
                ' replacement.
                For k = 1 To validCount
                    randomKeys(k) = TextBuilder.NextDouble()
                Next k
                ArraySorter.ArgSortDoubles(validCount, randomKeys, order)
                If state.HasColumnFactor Then
                    allocTotal = 0
                    ReDim columnAlloc(state.NumColumns)
                    For col = 1 To state.NumColumns
                        ' Splits this break's sample over the label columns by floor of share
                        ' times count. For example, a count of 5 with shares 0.5 and 0.5 gives 2
                        ' and 2, and the lottery below adds the fifth.
                        columnAlloc(col) = CInt(Int(weights(col) * state.BreakCounts(brk)))
                        allocTotal = allocTotal + columnAlloc(col)
                    Next col
                    If allocTotal < state.BreakCounts(brk) Then
                        ' Each pass adds one unit to the column whose running share first reaches
                        ' the draw. A pass that lands on no column adds nothing and the loop draws
                        ' again.
                        While allocTotal < state.BreakCounts(brk)
                            cumulative = 0.0#
                            draw = TextBuilder.NextDouble()
                            For col = 1 To state.NumColumns
                                cumulative = cumulative + weights(col)
                                If draw <= cumulative Then
                                    columnAlloc(col) = columnAlloc(col) + 1
                                    allocTotal = allocTotal + 1
                                    Exit For
                                End If
                            Next col
                        End While
                    End If
                    For col = 1 To state.NumColumns
                        ' Adds this break's allocation into the per-output-row totals later quoted
                        ' in the header note.
                        state.CrossCounts(col, outRow) = state.CrossCounts(col, outRow) + columnAlloc(col)
                    Next col
                End If

                ReDim rowValues(state.BreakCounts(brk))

                ReDim rowIds(state.BreakCounts(brk))
                Select Case state.VariableMode
                    Case InputSource.Multiple
                        ' In Multiple mode rowValues also holds the row number, so a Frequency
                        ' sort orders by row number there.
                        For k = 1 To state.BreakCounts(brk)
                            rowValues(k) = validRows(order(k))
                            rowIds(k) = validRows(order(k))
                        Next k
                    Case InputSource.Single
                        For k = 1 To state.BreakCounts(brk)
                            ' In Single mode rowValues holds the variable's value, which Frequency
                            ' sorting uses as its first key.
                            rowValues(k) = rowData(validRows(order(k)))
                            rowIds(k) = validRows(order(k))
                        Next k
                End Select

                'rearrange in order
                If state.HasColumnFactor Then
                    ' Labels go out in draw order. The first columnAlloc(1) sampled rows get label
                    ' 1, the next get label 2, and so on, so the label a row receives depends on
                    ' the random draw.
                    ReDim Preserve labels(state.BreakCounts(brk))
                    labelIndex = 0
                    For col = 1 To state.NumColumns
                        For k = 1 To columnAlloc(col)
                            labelIndex = labelIndex + 1
                            labels(labelIndex) = state.ColumnLabels(col)
                        Next k
                    Next col
                End If
                'prepare BY variables
                If state.NumFactors > 0 Then
                    ' Each sampled row gets the factor values that define its break.
                    ReDim factorRows(state.BreakCounts(brk), state.NumFactors)
                    For k = 1 To state.BreakCounts(brk)
                        For factorVar = 1 To state.BreakParams.NumBreakVars
                            factorRows(k, factorVar) = state.FactorValues(factorVar, brk)
                        Next factorVar
                    Next k
                End If


                ' During output row 1 GrandTotal grows with each break, so the arrays widen as
                ' breaks are added. Preserve keeps the cells already written, which VB allows
                ' because only the last dimension changes.
                ReDim Preserve state.CellCounts(state.NumRows, state.GrandTotal)
                If state.HasColumnFactor Then
                    ReDim Preserve state.CellValues(state.NumRows, state.GrandTotal)
                End If
                'Sort the data if by variables exist or value label are used
                If state.SortEnabled Then
                    If state.HasColumnFactor Then
                        ' Label sorts by row number; Frequency sorts by value, then row. ByPercent
                        ' sorts by column label, then row; Combined sorts by column label, then
                        ' value. The ranking replaces order, which indexes this break's sample
                        ' positions.
                        Select Case state.SortKey
                            Case SortMode.Label
                                ArraySorter.RankObjectCore(1, state.BreakCounts(brk), rowIds, order, Values.DataKind.Primary)
                            Case SortMode.Frequency
                                ArraySorter.RankByTwoObjectKeys(_SortOrder.Ascending, _SortOrder.Ascending, 1, state.BreakCounts(brk), rowValues, rowIds, order)
                            Case SortMode.ByPercent
                                ArraySorter.RankByTwoObjectKeys(_SortOrder.Ascending, _SortOrder.Ascending, 1, state.BreakCounts(brk), labels, rowIds, order)
                            Case SortMode.Combined
                                ArraySorter.RankByTwoObjectKeys(_SortOrder.Ascending, _SortOrder.Ascending, 1, state.BreakCounts(brk), labels, rowValues, order)
                        End Select
                    Else
                        ' Without a column factor there are no labels, so only Label and Frequency
                        ' sort here; other keys keep the drawn order.
                        Select Case state.SortKey
                            Case SortMode.Label
                                ArraySorter.RankObjectCore(1, state.BreakCounts(brk), rowIds, order, Values.DataKind.Primary)
                            Case SortMode.Frequency
                                ArraySorter.RankByTwoObjectKeys(_SortOrder.Ascending, _SortOrder.Ascending, 1, state.BreakCounts(brk), rowValues, rowIds, order)
                            Case Else
                                ' An identity order keeps the sample in its random draw order.
                                ReDim order(state.BreakCounts(brk))
                                For k = 1 To state.BreakCounts(brk)
                                    order(k) = k
                                Next k
                        End Select
                    End If
                Else
                    'This is to put the data in original order
                    ReDim order(state.BreakCounts(brk))
                    ' With sorting off, the identity order leaves the sample in the sequence it
                    ' was drawn.
                    For k = 1 To state.BreakCounts(brk)
                        order(k) = k
                    Next k
                End If
                ' Stores source row numbers, not values. WriteCellsToGrid reads the sheet again
                ' through these numbers.
                For k = 1 To state.BreakCounts(brk)
                    cellIndex = cellIndex + 1
                    state.CellCounts(outRow, cellIndex) = rowIds(order(k))
                    If state.HasColumnFactor Then
                        state.CellValues(outRow, cellIndex) = labels(order(k))
                    End If
                Next k
                ' Totals packs GrandTotal cells into output rows. The other modes address rows by
                ' source number, so they span NumRowCategories rows.
                Select Case state.CellDisplay
                    Case ValueKind.Totals
                        state.NumDisplayColumns = state.GrandTotal
                    Case ValueKind.Counts
                        state.NumDisplayColumns = state.NumRowCategories
                    Case ValueKind.Suppressed
                        state.NumDisplayColumns = state.NumRowCategories
                        ' Marks every valid row of the break, sampled or not. WriteCellsToGrid
                        ' later overwrites the sampled ones.
                        For k = 1 To validCount
                            state.SuppressFlags(validRows(k)) = True
                        Next k
                End Select
                If outRow = 1 Then
                    ' Percent of valid rows sampled, for example 20 of 80 gives 25. When a break
                    ' has no valid rows, the Double division yields NaN rather than raising an
                    ' error.
                    state.BreakPercents(brk) = (CDbl(state.BreakCounts(brk)) / CDbl(state.BreakValidCounts(brk))) * 100.0#
                End If
            Next brk
            If outRow = 1 Then
                ' Same ratio over all breaks: GrandTotal against ValidCount.
                state.OverallPercent = (CDbl(state.GrandTotal) / CDbl(state.ValidCount)) * 100.0#
            End If
        Next outRow
    End Sub
    'SHOW Results
    Friend Sub WriteCellsToGrid(ByRef state As CrosstabState)
        Dim colPos As Integer
        Dim rowPos As Integer
        Dim cellValue As Object
        Dim outRow, factor, cell, flagIndex As Integer

        ' Cleared while cells are written and set again once writing ends.
        AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = False

        ' Starts one column early because every column block increments colPos before writing.
        colPos = state.NumOutputColumns - 1
        For outRow = 1 To state.NumRows
            If outRow = 1 Then
                If state.ShowRowHeaders Then
                    ' Factor columns are written only once, on output row 1. Each gets one column,
                    ' filled from the sampled rows of output row 1.
                    For factor = 1 To state.NumFactors
                        colPos = colPos + 1
                        For cell = 1 To state.GrandTotal
                            rowPos = cell
                            ' Reads the factor variable's value from the sampled source row named
                            ' by CellCounts.
                            cellValue = ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm().GetActiveSheet(), state.CellCounts(outRow, cell), state.FactorOrder(factor))
                            ProcDataHelpers.WriteCellValue(AppHost.Forms.GetActiveForm().GetActiveSheet(), rowPos, colPos, cellValue)
                        Next cell
                    Next factor
                End If
            End If


            ' Writes the sampled source row numbers themselves, packed into rows 1..GrandTotal.
            If state.ShowColumnHeaders Then
                colPos = colPos + 1
                For cell = 1 To state.GrandTotal
                    rowPos = cell
                    cellValue = state.CellCounts(outRow, cell)
                    ProcDataHelpers.WriteCellValue(AppHost.Forms.GetActiveForm().GetActiveSheet(), rowPos, colPos, cellValue)
                Next cell
            End If
            colPos = colPos + 1
            ' First marks every flagged valid row with SuppressedLabel. The loop below then writes
            ' TotalLabel at the sampled rows, so SuppressedLabel stays only on rows that were
            ' valid but not drawn.
            If state.CellDisplay = ValueKind.Suppressed Then
                cellValue = state.SuppressedLabel
                For flagIndex = 1 To state.NumDisplayColumns
                    If state.SuppressFlags(flagIndex) = True Then
                        rowPos = flagIndex
                        ProcDataHelpers.WriteCellValue(AppHost.Forms.GetActiveForm().GetActiveSheet(), rowPos, colPos, cellValue)
                    End If
                Next flagIndex
            End If
            For cell = 1 To state.GrandTotal
                Select Case state.CellDisplay
                    ' Totals packs values into rows 1..GrandTotal. In Single mode it shows the
                    ' variable's value, and in Multiple mode the row number.
                    Case ValueKind.Totals
                        rowPos = cell

                        Select Case state.VariableMode
                            Case InputSource.Multiple
                                cellValue = state.CellCounts(outRow, cell)
                            Case InputSource.Single
                                cellValue = ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm().GetActiveSheet(), state.CellCounts(outRow, cell), state.SingleVarIndex)
                        End Select
                    Case ValueKind.Counts
                        ' Counts places each value on its own source row, leaving rows that were
                        ' not sampled blank.
                        rowPos = state.CellCounts(outRow, cell)

                        Select Case state.VariableMode
                            Case InputSource.Multiple
                                cellValue = state.CellCounts(outRow, cell)
                            Case InputSource.Single
                                cellValue = ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm().GetActiveSheet(), state.CellCounts(outRow, cell), state.SingleVarIndex)
                        End Select
                    Case ValueKind.Suppressed
                        rowPos = state.CellCounts(outRow, cell)
                        cellValue = state.TotalLabel
                End Select
                ProcDataHelpers.WriteCellValue(AppHost.Forms.GetActiveForm().GetActiveSheet(), rowPos, colPos, cellValue)

            Next cell

            ' The label column uses the same row placement as the value column, so each label sits
            ' beside its value.
            If state.HasColumnFactor Then
                colPos = colPos + 1
                For cell = 1 To state.GrandTotal
                    Select Case state.CellDisplay
                        Case ValueKind.Totals
                            rowPos = cell
                        Case ValueKind.Suppressed, ValueKind.Counts
                            rowPos = state.CellCounts(outRow, cell)
                    End Select

                    cellValue = state.CellValues(outRow, cell)
                    ProcDataHelpers.WriteCellValue(AppHost.Forms.GetActiveForm().GetActiveSheet(), rowPos, colPos, cellValue)
                Next cell
            End If
        Next outRow
        AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = True

        ' When a filter is on or column info has changed, it runs TryApplyRowChanges over rows
        ' 1..NumDisplayColumns and the NumVariables output columns.
        If AppHost.Forms.GetActiveForm().FilterState.Enabled _
        Or AppHost.Forms.GetActiveForm().ColumnInfoTable.IsModified Then
            Call FilterEvaluator.TryApplyRowChanges(1, state.NumDisplayColumns, state.NumOutputColumns, state.NumOutputColumns + state.NumVariables - 1, False, True)
        End If
    End Sub
    'SAVE PROCEDURE
    Friend Sub BuildNotes(ByRef state As CrosstabState)
        Dim info As AppEnums.VarInfoType

        Dim loadedFlag As Boolean, item As Integer, noteText As String, modeText As String
        Dim factor As Integer, brk As Integer, factorVar As Integer, col As Integer
        ' Saves the flag, since each note block sets it to True while writing and puts it back
        ' afterwards.
        loadedFlag = AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag
        If state.ShowNotes Then
            AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = True

            ' Short notes: a Row item names its factor's source column, found through FactorOrder.
            ' Other kinds quote only their output-row index.
            For item = 1 To state.NumVariables
                Select Case state.ItemKinds(item)
                    Case StatisticKind.Row

                        noteText = StringTable.ReadString(1322379) & state.ItemIndices(item) & StringTable.ReadString(78470) & GlobalSettings.ColumnNames(state.FactorOrder(state.ItemIndices(item)))
                    Case StatisticKind.Column
                        noteText = StringTable.ReadString(1322400) & state.ItemIndices(item)
                    Case StatisticKind.Total

                        noteText = StringTable.ReadString(1322409) & state.ItemIndices(item)
                    Case StatisticKind.Percent

                        noteText = StringTable.ReadString(1322424) & state.ItemIndices(item)
                End Select
                Call ProcDataHelpers.UpdateVariableCell(state.VarHandles(item), True, False, noteText, True, True)
            Next item

            AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = loadedFlag
        End If

        ' Auto-fitting happens whether or not notes or headers are shown.
        For item = 1 To state.NumVariables
            Call ProcDataHelpers.AutoFitColumn(state.VarHandles(item), False)
        Next item
        ' The long header note is built in sections: what the column holds, the overall sample
        ' size and percent, the data source, filter use, random seeding, breaks and column labels.
        ' modeText comes from the table kind.
        If state.ShowHeader Then
            AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = True
            Select Case state.Mode
                Case TableKind.Simple
                    modeText = StringTable.ReadString(736004)
                Case TableKind.WithBreaks
                    modeText = StringTable.ReadString(1322437)
            End Select
            For item = 1 To state.NumVariables
                Select Case state.ItemKinds(item)
                    Case StatisticKind.Row

                        info.Note = StringTable.ReadString(1322458) & state.ItemIndices(item) & StringTable.ReadString(278327) & state.NumFactors & StringTable.ReadString(199251)
                        info.Note = info.Note & StringTable.ReadString(1322531)
                        info.Note = info.Note & StringTable.ReadString(1322729) & GlobalSettings.ColumnNames(state.FactorOrder(state.ItemIndices(item))) & StringTable.ReadString(199251)
                    Case StatisticKind.Column

                        info.Note = StringTable.ReadString(1322808) & modeText & StringTable.ReadString(1322859) & state.ItemIndices(item) & StringTable.ReadString(278327) & state.NumRows & StringTable.ReadString(199251)
                    Case StatisticKind.Total

                        info.Note = modeText & StringTable.ReadString(1322890) & state.ItemIndices(item) & StringTable.ReadString(278327) & state.NumRows & StringTable.ReadString(199251)
                    Case StatisticKind.Percent

                        info.Note = StringTable.ReadString(1322951) & modeText & StringTable.ReadString(1322859) & state.ItemIndices(item) & StringTable.ReadString(278327) & state.NumRows & StringTable.ReadString(199251)
                End Select
                info.Note = info.Note & StringTable.ReadString(1322531)
                info.Note = info.Note & StringTable.ReadString(947067) & If(state.VariableMode = InputSource.Multiple, StringTable.ReadString(145154), StringTable.ReadString(83442)) & StringTable.ReadString(1322996) & state.GrandTotal & StringTable.ReadString(278327) & state.ValidCount & StringTable.ReadString(49839) & Format(state.OverallPercent, StringTable.ReadString(1320715)) & StringTable.ReadString(1323019)
                If state.VariableMode = InputSource.Multiple Then
                    info.Note = info.Note & StringTable.ReadString(1323028)
                Else
                    info.Note = info.Note & StringTable.ReadString(1323119) & GlobalSettings.ColumnNames(state.SingleVarIndex)
                End If
                If AppHost.Forms.GetActiveForm().FilterState.Enabled = True Then
                    If state.IsFiltered Then
                        info.Note = info.Note & StringTable.ReadString(1320920)
                    Else
                        info.Note = info.Note & StringTable.ReadString(1320949)
                    End If
                End If
                info.Note = info.Note & StringTable.ReadString(199251)
                ' RandomState is the seeding flag that ComputeTable stored, and the text changes
                ' with it.
                If state.RandomState <> 0.0# Then
                    info.Note = info.Note & StringTable.ReadString(1323226) & state.Weight & StringTable.ReadString(199251)
                Else
                    info.Note = info.Note & StringTable.ReadString(1323293) & state.Weight & StringTable.ReadString(199251)
                End If
                ' Break details appear only when factors exist. The text lists the factor names,
                ' the break count, the weighting scheme and each break's defining values with its
                ' sample count, valid count and percent.
                If state.NumFactors > 0 Then
                    info.Note = info.Note & StringTable.ReadString(199251)
                    If state.NumFactors > 1 Then
                        info.Note = info.Note & StringTable.ReadString(1323348)
                    Else
                        info.Note = info.Note & StringTable.ReadString(1323397)
                    End If
                    For factor = 1 To state.NumFactors
                        info.Note = info.Note & GlobalSettings.ColumnNames(state.FactorOrder(factor)) & If(factor <> state.NumFactors, Values.PrimaryText & StringTable.ReadString(50523), "")
                    Next factor
                    info.Note = info.Note & StringTable.ReadString(199251)
                    info.Note = info.Note & StringTable.ReadString(1323444) & state.BreakParams.NumBreaks & StringTable.ReadString(199251)
                    info.Note = info.Note & StringTable.ReadString(1323481)
                    Select Case state.WeightScheme
                        Case WeightingMethod.Equal2

                            info.Note = info.Note & StringTable.ReadString(1323546)
                        Case WeightingMethod.Proportional2

                            info.Note = info.Note & StringTable.ReadString(1323561)
                        Case WeightingMethod.Custom

                            info.Note = info.Note & StringTable.ReadString(1321329) & state.CustomWeightsSpec & StringTable.ReadString(1323622)
                    End Select
                    info.Note = info.Note & StringTable.ReadString(947067) & If(state.VariableMode = InputSource.Multiple, StringTable.ReadString(145154), StringTable.ReadString(83442)) & StringTable.ReadString(1323629)
                    For brk = 1 To state.BreakParams.NumBreaks
                        For factorVar = 1 To state.BreakParams.NumBreakVars
                            info.Note = info.Note & state.Factors(factorVar).VarName & StringTable.ReadString(241810) & ListSamples.Quote(CStr(state.FactorValues(factorVar, brk)), False) & If(factorVar <> state.BreakParams.NumBreakVars, Values.PrimaryText & StringTable.ReadString(50523), "")
                        Next factorVar
                        ' Uses the clamped BreakCounts and BreakPercents from output row 1 of
                        ' ComputeTable.
                        info.Note = info.Note & StringTable.ReadString(437982) & state.BreakCounts(brk) & StringTable.ReadString(278327) & state.BreakValidCounts(brk) & StringTable.ReadString(49839) & Format(state.BreakPercents(brk), StringTable.ReadString(1320715)) & StringTable.ReadString(946137)
                        If brk < state.BreakParams.NumBreaks Then
                            info.Note = info.Note & Values.SecondaryText & StringTable.ReadString(50523)
                        End If
                    Next brk
                    info.Note = info.Note & StringTable.ReadString(199251)
                End If
                info.Note = info.Note & StringTable.ReadString(199251)
                If state.HasColumnFactor Then
                    ' Column-label details go only on Percent and Total items, which both carry an
                    ' output-row index.
                    If state.ItemKinds(item) = StatisticKind.Percent Or state.ItemKinds(item) = StatisticKind.Total Then
                        info.Note = info.Note & StringTable.ReadString(1323674) & state.NumColumns & StringTable.ReadString(199251)
                        info.Note = info.Note & StringTable.ReadString(1323729)

                        Select Case state.RowWeightSource
                            Case WeightSource.Fixed

                                info.Note = info.Note & StringTable.ReadString(1323546)
                            Case WeightSource.FromField

                                info.Note = info.Note & StringTable.ReadString(1321329) & state.RowWeightText & StringTable.ReadString(1323622)
                        End Select

                        info.Note = info.Note & StringTable.ReadString(947067) & If(state.VariableMode = InputSource.Multiple, StringTable.ReadString(145154), StringTable.ReadString(83442)) & StringTable.ReadString(1323794)
                        For col = 1 To state.NumColumns

                            ' ItemIndices serves as the output-row index into CrossCounts, so each
                            ' item reports the label totals of its own sample.
                            info.Note = info.Note & ListSamples.Quote(state.ColumnLabels(col), False) & StringTable.ReadString(49839) & state.CrossCounts(col, state.ItemIndices(item)) & StringTable.ReadString(37224) & If(col <> state.NumColumns, Values.PrimaryText & StringTable.ReadString(50523), "")
                        Next col
                        info.Note = info.Note & StringTable.ReadString(199251)
                        info.Note = info.Note & StringTable.ReadString(199251)
                    End If
                End If
                info.Note = info.Note & StringTable.ReadString(1323845)
                ' The finished note is applied to the variable through SettingKey.Seven.
                Call ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Seven, state.VarHandles(item), info)
            Next item
            AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = loadedFlag
        End If
    End Sub
    'CHECK FOR ERRORS
    Friend Sub ValidateDataTypes(ByRef state As CrosstabState, ByRef hasErrors As Boolean)
        Dim currentType As _DataType
        Dim info As AppEnums.VarInfoType
        Dim item As Integer

        Dim loadedFlag As Boolean
        loadedFlag = AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag
        ' Both flags stay set while types are changed and are restored or cleared at the end.
        AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = True
        AppHost.Forms.GetActiveForm().ChangingDataType = True

        For item = 1 To state.NumVariables

            currentType = ProcDataHelpers.GetDataType(state.VarHandles(item))

            Select Case state.ItemKinds(item)
                Case StatisticKind.Total
                    If state.VariableMode = InputSource.Single Then
                        info.DataType = ProcDataHelpers.GetDataType(state.SingleVarIndex)
                    Else
                        info.DataType = Values.DataKind.Primary
                    End If
                Case StatisticKind.Row

                    info.DataType = ProcDataHelpers.GetDataType(state.FactorOrder(state.ItemIndices(item)))
                Case Else

                    info.DataType = Values.DataKind.Primary
            End Select
            If currentType <> info.DataType Then

                Call ProcDataHelpers.ApplyVarInfoField(AppEnums.SettingKey.Two, state.VarHandles(item), info)
                ' Reports that at least one type had to be changed.
                hasErrors = True
            End If
        Next item
        AppHost.Forms.GetActiveForm().ChangingDataType = False
        AppHost.Forms.GetActiveForm().GrdFrmLoadedFlag = loadedFlag
    End Sub

End Module
End Namespace
