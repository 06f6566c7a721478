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

End Module
End Namespace
