' Builds a label array chosen by an integer index, reading each label from the string table. A
' single Select Case on the index picks a layout and its string-table ids, builds a fresh array
' and returns it through the ByRef parameter. Nearly every handled index gets a seven-slot array:
' slots 4 and 6 hold the same two entries, and slot 1 varies by index. Index 34 alone gets a
' larger array filled with eight labels in slots 1 to 8. An index with no case leaves the caller's
' array as it was.
Namespace Reporting
''' <summary>
''' The module has no access modifier, so it is Friend: usable only inside this assembly, and its
''' members can be called without the module name.
''' </summary>
Module StateLabels

    ''' <summary>
    ''' labels is replaced, not filled in place. Each matched case assigns a new array, so the
    ''' caller's previous array object is not modified, and other references to it still see the old
    ''' contents. index is ByRef but is never assigned here. Slot 0 is never set, so the labels
    ''' start at index 1, and unset slots stay Nothing.
    ''' </summary>
    Public Sub FillStateLabels(ByRef index As Integer, ByRef labels As String())
        ' The handled indices are 6 to 39, 43 to 61, 63, 64 and 145 to 155. Any other value, such
        ' as 40, 62 or 100, matches no case, so labels keeps whatever the caller passed in, which
        ' may be Nothing.
        Select Case index
            Case 6
                ' New String(6) has upper bound 6, which gives seven slots, 0 to 6. Only slots 1,
                ' 4 and 6 are filled, so slots 0, 2, 3 and 5 stay Nothing.
                labels = New String(6) {}
                ' Worked example: index 6 yields labels(1) = ReadString(1714950), labels(4) =
                ' ReadString(868023) and labels(6) = ReadString(904209). Only the slot 1 id
                ' differs between these seven-slot cases.
                labels(1) = StringTable.ReadString(1714950)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 7
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1715071)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 8
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1715138)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 9
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1715268)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 10
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1715343)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 11
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1715513)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 12
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1715628)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 13
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1715774)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 14
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1715912)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 15
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1716048)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 16
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1716194)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 17
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1716285)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 18
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1716449)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 19
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1716599)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 20
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1716704)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 21
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1716821)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 22
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1716951)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 23
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1717115)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 24
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1717222)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 25
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1717301)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 26
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1717398)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            ' Cases 27 to 33 keep the same seven-slot layout as the cases above; only their slot 1
            ' ids come from a different numeric range.
            Case 27
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1056675)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 28
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1481155)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 29
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1057214)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 30
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1064677)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 31
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1065812)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 32
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1070293)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 33
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1079282)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            ' Index 34 is the only case with a different shape.
            Case 34
                ' Upper bound 95 gives 96 slots, but only slots 1 through 8 are filled, so slot 0
                ' and slots 9 to 95 stay Nothing. Slots 4 and 6 hold their own entries here
                ' instead of the shared pair, so code that reads slot 4 or 6 gets different text
                ' for this index.
                labels = New String(95) {}
                labels(1) = StringTable.ReadString(880446)
                labels(2) = StringTable.ReadString(880495)
                labels(3) = StringTable.ReadString(880524)
                labels(4) = StringTable.ReadString(880563)
                labels(5) = StringTable.ReadString(880596)
                labels(6) = StringTable.ReadString(880645)
                labels(7) = StringTable.ReadString(880706)
                labels(8) = StringTable.ReadString(880763)
            Case 35
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(875280)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            ' Grouped cases share one slot 1 entry: 36 and 37 yield arrays with identical
            ' contents, as do 38 and 39, but each call still builds a separate array.
            Case 36, 37
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1717479)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 38, 39
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1717576)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            ' Indices 40 to 42 have no case, so they leave labels unchanged.
            Case 43
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1717675)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 44
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1717792)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 45
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1717942)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            ' Each group of four indices from 46 to 61 maps to one label. For example, 46, 47, 48
            ' and 49 all read id 1718084 into slot 1, so changing a group's id changes the label
            ' for all four indices.
            Case 46, 47, 48, 49
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1718084)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 50, 51, 52, 53
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1718214)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 54, 55, 56, 57
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1718376)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 58, 59, 60, 61
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1718534)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            ' 62 has no case between 61 and 63, so it leaves labels unchanged.
            Case 63
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1718649)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 64
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1718732)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            ' After 64 the handled range jumps to 145, so indices 65 to 144 leave labels
            ' unchanged. 145, 146 and 147 share one label.
            Case 145, 146, 147
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1718827)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            ' From 148 through 155, each index has its own slot 1 id, again with the shared slot 4
            ' and slot 6 entries.
            Case 148
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1718993)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 149
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1719090)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 150
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1719187)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 151
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1719286)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 152
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1719430)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 153
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1719566)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            Case 154
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1719732)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
            ' 155 is the highest handled index; any larger value, and any value below 6, matches
            ' no case.
            Case 155
                labels = New String(6) {}
                labels(1) = StringTable.ReadString(1719890)
                labels(4) = StringTable.ReadString(868023)
                labels(6) = StringTable.ReadString(904209)
        End Select
    End Sub

End Module
End Namespace
