' Leaves the caller's strings array unchanged for every table id passed.
Namespace Reporting
Module ResourceTablePlaceholder
Public Sub LoadEmptyStringBlock(ByRef tableId As Integer, ByRef strings As String())
Select Case tableId
End Select
End Sub
End Module
End Namespace
