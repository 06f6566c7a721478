Namespace Reporting
Partial Module OutputModes

    Public Sub ReadGroupDefinition(ByRef group As SampleGroup, ByRef start As Integer, ByVal valueCount As Integer, ByRef panelObjects() As Reporting2.PanelObjType, ByVal panelOffset As Integer, ByRef errorMessage As String, ByVal caption1 As String, ByVal caption2 As String, ByVal caption3 As String)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says how a group definition is read.
        Throw New NotSupportedException("OutputModes.ReadGroupDefinition")
    End Sub

End Module
End Namespace
