Namespace RENLEVO
Public Module VS

    ''' <summary>The symbol the reports put before "-Value" for a probability level.</summary>
    Public Const Symbol_p As String = "p"

End Module
End Namespace
