Namespace ZENDEZO
    Public Module Enums

        Public Enum _DeletionTreatment
            EMPTY_CELL
            MOVE_UP
        End Enum

        ''' <summary>
        ''' Values follow declaration order, not name suffixes: List_1 is 5.
        ''' </summary>
        Public Enum _ButtonType
            TextBoxVarsMultiLine_0
            Label_2
            TextBox_3
            Combo_4
            TextBoxSingleVar_5
            List_1
        End Enum

    End Module
End Namespace
