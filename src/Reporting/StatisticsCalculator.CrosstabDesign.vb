Namespace Reporting
Partial Module StatisticsCalculator

    ''' <summary>
    ''' Finds the cells of the table: each distinct combination of the values of factors(1..NumVars)
    ''' in the rows read is one cell (CellClassifier.MLBreaks), so with the row and column variables
    ''' behind the break variables each cell is one count of the cross table. breakValues(i, k)
    ''' holds the value of factor i in cell k and NumBreaks the number of cells; breakCounts(k) the
    ''' rows of cell k, each weighted by the frequency variable when one is chosen; breakLabels(i, k)
    ''' the value as the ValueLabels setting shows it; rowBreaks(row) the cell of each data row (0
    ''' for a row in no cell). With ignoreFilter every row is read, otherwise only the rows the
    ''' filter shows; includeMissing keeps rows with an empty value as the level "".
    ''' </summary>
    Public Sub ComputeBreaks(ByRef breakParms As Reporting2.BreakParmType, ByRef factors() As Factors.FactorType, ByRef breakValues(,) As Object,
                             ByRef breakCounts() As Double, ByRef breakLabels(,) As Object, ByRef rowBreaks() As Integer, ByRef panel As ZENDEZO.PanelFrm,
                             Optional ByVal ignoreFilter As Boolean = False, Optional ByVal includeMissing As Boolean = False)
        Dim i, k, row, rowCount, maxCount As Integer
        Dim weight As Double
        Dim weightValue As Object
        ' MLBreaks takes the variables from Varin and reads up to MaxBreaks of them; a copy of the
        ' settings keeps NumBreakVars and MaxBreaks of the caller.
        Dim cellParms As Reporting2.BreakParmType = CType(breakParms.Clone, Reporting2.BreakParmType)
        cellParms.MaxBreaks = Math.Min(breakParms.NumVars, UBound(factors))
        For i = 1 To cellParms.MaxBreaks
            factors(i).Varin = factors(i).Var.VarNo
        Next i
        CellClassifier.MLBreaks(cellParms, factors, breakValues, includeMissing, False, maxCount, Not ignoreFilter)
        breakParms.NumVars = cellParms.NumVars
        breakParms.NumBreaks = cellParms.NumBreaks

        rowCount = ProcDataHelpers.GetNonEmptyRowCount()
        ReDim rowBreaks(rowCount)
        ReDim breakCounts(breakParms.NumBreaks)
        ReDim breakLabels(Math.Max(breakParms.NumVars, 1), Math.Max(breakParms.NumBreaks, 1))
        For row = 1 To rowCount
            If Not ignoreFilter Then
                If Not FilterEvaluator.CanShowRow(row, True) Then Continue For
            End If
            k = CellClassifier.ClassifyRowGroup(row, breakParms, factors, breakValues)
            rowBreaks(row) = k
            If k = 0 Then Continue For
            ' Negative and missing frequencies count as zero; without a frequency variable every
            ' row counts once.
            weight = 1.0#
            If breakParms.Freq.VarNo > 0 Then
                breakParms.Freq.Row = row
                weightValue = ProcDataHelpers.GetSheetValue(breakParms.Freq)
                If breakParms.Freq.IsMissing Then weight = 0.0# Else weight = Math.Max(SpecialFunctions.ToDouble2(weightValue), 0.0#)
            End If
            breakCounts(k) = breakCounts(k) + weight
        Next row
        For k = 1 To breakParms.NumBreaks
            For i = 1 To breakParms.NumVars
                breakLabels(i, k) = FactorEvaluator.BuildFactorText(breakValues(i, k), factors(i), breakParms.ValueLabels, 0)
            Next i
        Next k
    End Sub

    ''' <summary>
    ''' Lays out the cells of a one- or two-way table over the rows of break breakNo (the rows r
    ''' with rowBreaks(r) = breakNo). The levels of levelFactors(n), n = 1..ways (ways from
    ''' design.WayCount when not given), are the distinct values of those rows in value order, with
    ''' a missing value as the first level ("") and HasMissing = 1 when any row lacks one;
    ''' levelValues(n, level) holds each level's value. Every combination of levels is one cell,
    ''' factor 1 varying slowest: design.NumRows cells, levelCodes(n, cell) the level of factor n.
    ''' records(1..design.Layer) are the rows read: RowNumber the data row, Levels(n) its level of
    ''' factor n and Levels(0) its cell.
    ''' </summary>
    Public Sub PrepareDesign(ByRef design As CrossTabHelpers.LayoutOptions, ByRef breakParms As Reporting2.BreakParmType, ByRef breakNo As Integer,
                             ByRef levelFactors() As Factors.FactorType, ByRef rowBreaks() As Integer, ByRef levelCodes(,) As Integer,
                             ByRef levelValues(,) As Object, ByRef records() As Reporting2.ConfigItem, Optional ByVal ways As Integer = 0)
        Dim n, r, k, count, cell, rest As Integer
        If ways <= 0 Then ways = Math.Max(design.WayCount, 1)
        ways = Math.Min(ways, UBound(levelFactors))

        ' The rows of the break.
        Dim rows As New List(Of Integer)
        If rowBreaks IsNot Nothing Then
            For r = 1 To UBound(rowBreaks)
                If rowBreaks(r) = breakNo Then rows.Add(r)
            Next r
        End If
        Dim values(ways, rows.Count) As Object
        Dim missing(ways, rows.Count) As Boolean

        ' The levels of each factor.
        Dim levels(ways)() As Object
        Dim maxLevels As Integer = 1
        For n = 1 To ways
            levelFactors(n).HasMissing = 0
            Dim found(rows.Count) As Object
            count = 0
            For k = 1 To rows.Count
                levelFactors(n).Var.Row = rows(k - 1)
                values(n, k) = ProcDataHelpers.GetSheetValue(levelFactors(n).Var)
                missing(n, k) = levelFactors(n).Var.IsMissing OrElse IsNothing(values(n, k))
                If missing(n, k) Then
                    levelFactors(n).HasMissing = 1
                Else
                    count = count + 1
                    found(count) = values(n, k)
                End If
            Next k
            If count > 0 Then SortVariableValues(levelFactors(n).Var.VarNo, count, found)
            Dim items(count + levelFactors(n).HasMissing) As Object
            If levelFactors(n).HasMissing = 1 Then items(1) = ""
            For k = 1 To count
                items(k + levelFactors(n).HasMissing) = found(k)
            Next k
            levels(n) = items
            levelFactors(n).NumLevels = count + levelFactors(n).HasMissing
            maxLevels = Math.Max(maxLevels, levelFactors(n).NumLevels)
        Next n

        ReDim levelValues(ways, maxLevels)
        For n = 1 To ways
            For k = 1 To levelFactors(n).NumLevels
                levelValues(n, k) = levels(n)(k)
            Next k
        Next n

        ' Every combination of levels is one cell.
        Dim cells As Integer = 1
        For n = 1 To ways
            cells = cells * Math.Max(levelFactors(n).NumLevels, 1)
        Next n
        If rows.Count = 0 Then cells = 0
        design.NumRows = cells
        ReDim levelCodes(ways, Math.Max(cells, 1))
        For cell = 1 To cells
            rest = cell - 1
            For n = ways To 1 Step -1
                levelCodes(n, cell) = (rest Mod levelFactors(n).NumLevels) + 1
                rest = rest \ levelFactors(n).NumLevels
            Next n
        Next cell

        ' Each row's levels and cell.
        design.Layer = rows.Count
        ReDim records(rows.Count)
        For k = 1 To rows.Count
            records(k).RowNumber = rows(k - 1)
            records(k).Levels = New Integer(ways) {}
            cell = 0
            For n = 1 To ways
                Dim level As Integer = 1
                If Not missing(n, k) Then
                    For level = 1 + levelFactors(n).HasMissing To levelFactors(n).NumLevels
                        If DuplicateChecker.ValuesEqual(levelFactors(n).Var.DataType, values(n, k), levels(n)(level)) Then Exit For
                    Next level
                    If level > levelFactors(n).NumLevels Then level = levelFactors(n).NumLevels
                End If
                records(k).Levels(n) = level
                cell = cell * levelFactors(n).NumLevels + (level - 1)
            Next n
            records(k).Levels(0) = cell + 1
        Next k
    End Sub

End Module
End Namespace
