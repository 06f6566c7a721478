Namespace Reporting
Partial Module ListSamples

    ''' <summary>The vertical bar that separates the fields of a saved settings line.</summary>
    Public Const cVBar As String = "|"

End Module
End Namespace
