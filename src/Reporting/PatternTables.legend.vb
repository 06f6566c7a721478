Namespace Reporting
    Partial Module PatternTables

        ''' <summary>
        ''' The position (1 to count) of value among the distinct values listed in row row of
        ''' distinct, compared as dataType; 0 when it is not listed yet.
        ''' </summary>
        Public Function ComputeGroupStatistic(ByVal value As Object, ByVal count As Integer, ByVal row As Integer, ByVal dataType As Values.DataKind, ByVal distinct As Array) As Integer
            Dim i As Integer
            Dim listed As Object
            If distinct Is Nothing Then Return 0
            For i = 1 To SpecialFunctions.Min(count, distinct.GetUpperBound(1))
                listed = distinct.GetValue(row, i)
                If DuplicateChecker.ValuesEqual(dataType, value, listed) Then Return i
            Next i
            Return 0
        End Function

    End Module
End Namespace
