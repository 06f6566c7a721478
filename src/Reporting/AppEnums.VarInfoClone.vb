Namespace Reporting
Partial Module AppEnums

    Partial Public Structure VarInfoType
        ''' <summary>
        ''' A copy of the information block, boxed as Object like the other Clone members the
        ''' merge calls. Every field is a string or an enum value, so the copy shares nothing.
        ''' </summary>
        Public Function Clone() As Object
            Dim copy As VarInfoType = Me
            Return copy
        End Function
    End Structure

End Module
End Namespace
