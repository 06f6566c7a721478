Namespace Reporting
Partial Module Plots

    Public Sub ComputeMeanTest(ByRef means As GroupSequentialModule.MeanType, ByRef interval As GroupSequentialModule.IntervalStats, ByRef tailMode As Integer, ByRef pValue As Double, ByVal option1 As Integer, ByVal option2 As Integer)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it computes.
        Throw New NotSupportedException("Plots.ComputeMeanTest")
    End Sub

    Public Sub NormalScoreTests(ByRef means As GroupSequentialModule.MeanType, ByRef interval As GroupSequentialModule.IntervalStats, ByRef count As Integer, ByRef shift As Double, ByRef root As Double, ByRef variance As Double)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it computes.
        Throw New NotSupportedException("Plots.NormalScoreTests")
    End Sub

End Module
End Namespace
