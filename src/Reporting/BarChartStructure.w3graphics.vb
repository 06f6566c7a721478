Namespace Reporting
Partial Module BarChartRenderer

    Partial Public Structure BarChartStructure

        Friend Sub UpdateGaps()
            ' Stand-in: the bar chart dialog calls this once both gaps are in their spin boxes, but the first commit holds no part of it and the renderer reads GapGroup and GapSubgroup as they are, so nothing says what it changes.
            Throw New NotSupportedException("BarChartStructure.UpdateGaps")
        End Sub

    End Structure

End Module
End Namespace
