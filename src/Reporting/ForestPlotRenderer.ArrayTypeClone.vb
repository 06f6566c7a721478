' Gives the forest-plot array structure an ICloneable copy, assigning each listed field into a new
' structure value.
Namespace Reporting
Partial Module ForestPlotRenderer

    Partial Public Structure ForestPlotArrayType
        Implements System.ICloneable

        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim result As ForestPlotArrayType
            result.X = X
            result.Y = Y
            result.Z = Z
            result.YLow = YLow
            result.YHigh = YHigh
            result.Group = Group
            result.Grp1 = Grp1
            result.Grp2 = Grp2
            result.Text = Text
            result.Censor = Censor
            result.Changed = Changed
            ' Returning the structure as Object boxes it, so callers must cast the result back to
            ' ForestPlotArrayType.
            Return result
        End Function
    End Structure

End Module
End Namespace
