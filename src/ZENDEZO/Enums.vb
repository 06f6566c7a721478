' Declares one enum with two members inside a partial module.
Namespace ZENDEZO
    Partial Public Module Enums

        Public Enum _DeletionTreatment
            EMPTY_CELL
            MOVE_UP
        End Enum

    End Module
End Namespace
