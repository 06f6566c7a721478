' Builds one of three fixed string arrays, chosen by table id 201, 202 or 203, by reading numbered
' entries through StringTable.ReadString into slots 1 to 16. The array comes back through the
' ByRef parameter, so the caller's variable is replaced with a new array rather than filled in
' place.
Namespace Reporting
Module ResourceTableTwo
''' <summary>
''' tableId is ByRef but never assigned here. An id other than 201 to 203 matches no Case, so
''' strings keeps whatever the caller passed in, including Nothing.
''' </summary>
Public Sub LoadSecondStringBlock(ByRef tableId As Integer, ByRef strings As String())
Select Case tableId
' Tables 201 to 203 differ only in slot 1 and, for 201, slot 4. Editing a shared entry changes all
' three.
Case 201
' New String(20) allocates indices 0 through 20, which is 21 elements. Slot 0 is never assigned in
' any case and stays Nothing.
strings = New String(20) {}
strings(1) = StringTable.ReadString(899714)
strings(2) = StringTable.ReadString(635239)
strings(3) = StringTable.ReadString(899793)
strings(4) = StringTable.ReadString(622111)
strings(5) = StringTable.ReadString(899888)
strings(6) = StringTable.ReadString(899961)
strings(7) = StringTable.ReadString(900052)
strings(8) = StringTable.ReadString(622408)
strings(9) = StringTable.ReadString(697276)
strings(10) = StringTable.ReadString(900113)
strings(11) = StringTable.ReadString(900166)
strings(12) = StringTable.ReadString(900285)
strings(13) = StringTable.ReadString(900358)
' Slots 13 and 14 deliberately read the same entry, 900358.
strings(14) = StringTable.ReadString(900358)
strings(15) = StringTable.ReadString(900383)
strings(16) = StringTable.ReadString(900422)
Case 202
strings = New String(20) {}
strings(1) = StringTable.ReadString(900481)
strings(2) = StringTable.ReadString(635239)
strings(3) = StringTable.ReadString(899793)
' Slot 4 reads 900556, the same key as table 203, while table 201 reads 622111 here.
strings(4) = StringTable.ReadString(900556)
strings(5) = StringTable.ReadString(899888)
strings(6) = StringTable.ReadString(899961)
strings(7) = StringTable.ReadString(900052)
strings(8) = StringTable.ReadString(622408)
strings(9) = StringTable.ReadString(697276)
strings(10) = StringTable.ReadString(900113)
strings(11) = StringTable.ReadString(900166)
strings(12) = StringTable.ReadString(900285)
strings(13) = StringTable.ReadString(900358)
strings(14) = StringTable.ReadString(900358)
strings(15) = StringTable.ReadString(900383)
strings(16) = StringTable.ReadString(900422)
Case 203
' Size 20 leaves slots 17 to 20 as Nothing.
strings = New String(20) {}
strings(1) = StringTable.ReadString(900655)
strings(2) = StringTable.ReadString(635239)
strings(3) = StringTable.ReadString(899793)
strings(4) = StringTable.ReadString(900556)
strings(5) = StringTable.ReadString(899888)
strings(6) = StringTable.ReadString(899961)
strings(7) = StringTable.ReadString(900052)
strings(8) = StringTable.ReadString(622408)
strings(9) = StringTable.ReadString(697276)
strings(10) = StringTable.ReadString(900113)
strings(11) = StringTable.ReadString(900166)
strings(12) = StringTable.ReadString(900285)
strings(13) = StringTable.ReadString(900358)
strings(14) = StringTable.ReadString(900358)
strings(15) = StringTable.ReadString(900383)
strings(16) = StringTable.ReadString(900422)
End Select
End Sub
End Module
End Namespace
