Namespace Reporting
Partial Module LegendStructures

    Partial Public Structure TextLineStructure
        ''' <summary>
        ''' Starts a line the way the legend labels are started (AllocateArrays, switch n, text s,
        ''' black plain 8-point font); the caller then chooses the layout with ApplyLayoutPreset.
        ''' </summary>
        Friend Sub SetText(ByVal n As Integer, ByVal s As String)
            InitPlainText8(n, s)
        End Sub
    End Structure

End Module
End Namespace
