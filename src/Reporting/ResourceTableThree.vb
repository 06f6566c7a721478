' Replaces strings with a newly loaded block only when the table id is 260.
Namespace Reporting
Module ResourceTableThree
Public Sub LoadSmallStringBlock(ByRef tableId As Integer, ByRef strings As String())
Dim selected = tableId
Select Case selected
Case 260
' Upper bound 1 gives slots 0 and 1; slot 0 stays Nothing.
strings = New String(1) {}
strings(1) = StringTable.ReadString(900734)
End Select
End Sub
End Module
End Namespace
