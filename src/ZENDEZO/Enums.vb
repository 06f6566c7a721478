Namespace ZENDEZO
    Public Module Enums

        Public Enum _DeletionTreatment
            EMPTY_CELL
            MOVE_UP
        End Enum

        ''' <summary>Group numbers of a two-group plot: the first and the second group.</summary>
        Public Enum _Z3Type
            One = 1
            Two = 2
        End Enum

    End Module
End Namespace
