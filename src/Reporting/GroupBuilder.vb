Namespace Reporting
''' <summary>
''' The level lists of a grouping variable, made from the distinct values a row scan collected
''' with PatternTables.UpdateFactorsLoop.
''' </summary>
Module GroupBuilder

    ''' <summary>
    ''' Sorts the numLevels distinct values of the factor (row 1 of distinct, slots 1 to
    ''' numLevels) the way the procedures sort factor levels (ArraySorter.RankObjectCore, then the
    ''' variable's own value order), and returns them in levels(1 to numLevels) with their display
    ''' texts in labels. work is the sorted row the value order is applied to.
    ''' </summary>
    Public Sub CreateGroupingLevelsLists(ByRef numLevels As Integer, ByRef factor As Factors.FactorType, ByRef labelStyle As Integer, ByRef distinct(,) As Object, ByRef levels() As Object, ByRef labels() As Object, ByRef work(,) As Object)
        Dim values() As Object
        Dim order() As Integer = Nothing
        Dim k As Integer
        ReDim values(numLevels)
        For k = 1 To numLevels
            values(k) = distinct(1, k)
        Next k
        ArraySorter.RankObjectCore(1, numLevels, values, order, factor.Var.DataType)
        ReDim work(1, numLevels)
        For k = 1 To numLevels
            work(1, k) = values(order(k))
        Next k
        CellClassifier.ApplyValueOrder(1, numLevels, work, factor.Var)
        ReDim levels(numLevels)
        ReDim labels(numLevels)
        For k = 1 To numLevels
            levels(k) = work(1, k)
            labels(k) = ProcDataHelpers.FormatValue(work(1, k), factor, labelStyle, 0, "", "")
        Next k
    End Sub

End Module
End Namespace
