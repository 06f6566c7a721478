Namespace Reporting
Partial Module MixedModelData

    Partial Public Structure MxM_GrType

        ''' <summary>
        ''' The items of the group that the mixed model's group and term scatter plots
        ''' (PlotBuilder) draw: how many, each one's X value, its place in the group's sequence and
        ''' its position in the model's rows, each indexed from 1 to NumItems.
        ''' </summary>
        Public NumItems As Integer
        Public X() As Double
        Public Seq() As Double
        Public RowIndex() As Integer

    End Structure

End Module
End Namespace
