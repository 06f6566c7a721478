' Resizes the caller's chart-group array, then redimensions each group's Runs array to eleven
' slots.
Namespace Reporting
Module RunBuffers
    Public Sub AllocateRuns(ByRef groupCount As Integer, ByRef groups() As ChartParameterTypes.Xbartype)
        'Allocate arrays
        ReDim groups(groupCount)

        ' Upper bounds are inclusive, so a groupCount of 3 covers groups 0 to 3, each with Runs 0
        ' to 10.
        For g As Integer = 0 To groupCount
            ReDim groups(g).Runs(10)
        Next g
    End Sub
End Module
End Namespace
