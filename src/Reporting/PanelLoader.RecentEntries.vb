' Keeps a most-recent list of up to 20 names for each index. AddRecent loads the stored list,
' moves or inserts the name at slot 1, writes the count and entries back through ImageFactory,
' then refreshes the panel buttons. NormalizeEntry runs a fixed chain of StringTable
' substitutions, and CopyPanelValues copies each panel's D values into V.
Namespace Reporting
Partial Friend Module PanelLoader
    Public Sub AddRecent(ByVal name As String, ByVal index As Integer)
        Dim found As Integer
        Dim count As Integer
        If Not (name > "") Then
            Exit Sub
        End If
        ' Also stops when PathHelper.IsEmptyName returns 0.
        If PathHelper.IsEmptyName(name) = 0 Then
            Exit Sub
        End If
        Dim names(0) As String
        ' Slots are 1-based. The shifts below touch names(20), so the loaded array must reach
        ' index 20.
        LoadPanelNames(count, names, index)
        For item As Integer = 1 To count
            ' Matching ignores case. With duplicates, the last match wins.
            If UCase(names(item)) = UCase(name) Then
                found = item
            End If
        Next item
        Select Case found
            Case 0
                ' For a new name, every slot moves down one and slot 20's entry drops off. A full
                ' list's count of 21 is clamped back to 20 below.
                For l As Integer = 20 To 2 Step -1
                    names(l) = names(l - 1)
                Next l
                names(1) = name
                count = count + 1
            Case Else
                ' For an existing name, e.g. found = 4, slots 1 to 3 move to 2 to 4, overwriting
                ' the old copy. The count stays the same.
                For l As Integer = found To 2 Step -1
                    names(l) = names(l - 1)
                Next l
                names(1) = name
        End Select
        If count > 20 Then count = 20
        ImageFactory.WriteValue(ImageFactory.GridArea.User, StringTable.ReadString(1436252) & CStr(index), StringTable.ReadString(193410), CStr(count), True)
        For l As Integer = 1 To count
            ImageFactory.WriteValue(ImageFactory.GridArea.User, StringTable.ReadString(1436252) & CStr(index), StringTable.ReadString(265808) & CStr(l), names(l), True)
        Next l
        ShowPanelButtons(count, names, index)
        Array.Clear(names, 0, names.Length)
    End Sub
    Public Function NormalizeEntry(ByVal text As String) As String
        Dim result As String = text
        ' Order matters, because each Replace sees the output of the one before.
        result = Replace(result, StringTable.ReadString(163827), StringTable.ReadString(295317))
        result = Replace(result, StringTable.ReadString(244237), StringTable.ReadString(295317))
        result = Replace(result, StringTable.ReadString(201514), "")
        result = Replace(result, StringTable.ReadString(195739), "")
        result = Replace(result, StringTable.ReadString(244246), StringTable.ReadString(1436351))
        result = Replace(result, StringTable.ReadString(244249), StringTable.ReadString(1436356))
        result = Replace(result, StringTable.ReadString(244243), "")
        result = Replace(result, StringTable.ReadString(244252), StringTable.ReadString(295317))
        result = Replace(result, StringTable.ReadString(244240), StringTable.ReadString(295317))
        result = Replace(result, StringTable.ReadString(388185), StringTable.ReadString(295317))
        Return result
    End Function
    Public Sub CopyPanelValues(ByRef panels As Reporting2.PanelObjType(), ByRef count As Integer)
        On Error Resume Next
        Dim item As Integer
        Dim i As Integer
        ' Panels are read from 1 to count, and each copies elements 0 to Nd. On Error Resume Next
        ' skips any assignment that fails.
        For item = 1 To count
            With panels(item)
                For i = 0 To .Nd
                    .V(i) = .D(i)
                Next i
            End With
        Next item
    End Sub
End Module
End Namespace
