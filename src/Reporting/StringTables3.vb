' Builds a message array for a numeric table ID, filling each slot with either the value
' StringTable.ReadString returns for a fixed argument or an empty string. The caller passes an ID
' and an array variable, and receives a freshly sized and filled array back through the ByRef
' parameter.
Namespace Reporting
Friend Module StringTables3
''' <summary>
''' Because messages is ByRef, the ReDim in each case replaces the caller's array outright rather
''' than filling the one passed in. tableId is only read here.
''' </summary>
Public Sub FillMessageTable(ByRef tableId As Integer, ByRef messages As String())
' An ID other than 121 or 136 matches no case, so the caller's array comes back exactly as it went
' in.
Select Case tableId
Case 121
' ReDim messages(62) gives indices 0 through 62. Slots 0 and 62 are never assigned, so they stay
' Nothing.
ReDim messages(62)
 ' Slots 1 to 61 are filled in order, and slots 49 to 52 hold empty strings rather than Nothing.
 messages(1) = StringTable.ReadString(881696):messages(2) = StringTable.ReadString(872436):messages(3) = StringTable.ReadString(881793):messages(4) = StringTable.ReadString(822308):messages(5) = StringTable.ReadString(881892):messages(6) = StringTable.ReadString(843241):messages(7) = StringTable.ReadString(881943):messages(8) = StringTable.ReadString(881982):messages(9) = StringTable.ReadString(882049):messages(10) = StringTable.ReadString(826255):messages(11) = StringTable.ReadString(649956):messages(12) = StringTable.ReadString(650003):messages(13) = StringTable.ReadString(882076):messages(14) = StringTable.ReadString(882131):messages(15) = StringTable.ReadString(882182):messages(16) = StringTable.ReadString(649143):messages(17) = StringTable.ReadString(847708):messages(18) = StringTable.ReadString(882239):messages(19) = StringTable.ReadString(882334):messages(20) = StringTable.ReadString(882411):messages(21) = StringTable.ReadString(882462):messages(22) = StringTable.ReadString(882515):messages(23) = StringTable.ReadString(882574):messages(24) = StringTable.ReadString(882645):messages(25) = StringTable.ReadString(647756):messages(26) = StringTable.ReadString(882738):messages(27) = StringTable.ReadString(882777):messages(28) = StringTable.ReadString(882812):messages(29) = StringTable.ReadString(882847):messages(30) = StringTable.ReadString(882888):messages(31) = StringTable.ReadString(882925):messages(32) = StringTable.ReadString(651194):messages(33) = StringTable.ReadString(882962):messages(34) = StringTable.ReadString(883003):messages(35) = StringTable.ReadString(883044):messages(36) = StringTable.ReadString(883087):messages(37) = StringTable.ReadString(58383):messages(38) = StringTable.ReadString(648305):messages(39) = StringTable.ReadString(648322):messages(40) = StringTable.ReadString(648349):messages(41) = StringTable.ReadString(651526):messages(42) = StringTable.ReadString(648438):messages(43) = StringTable.ReadString(648379):messages(44) = StringTable.ReadString(648392):messages(45) = StringTable.ReadString(883130):messages(46) = StringTable.ReadString(883161):messages(47) = StringTable.ReadString(883194):messages(48) = StringTable.ReadString(883227):messages(49) = "":messages(50) = "":messages(51) = "":messages(52) = "":messages(53) = StringTable.ReadString(883250):messages(54) = StringTable.ReadString(883301):messages(55) = StringTable.ReadString(883344):messages(56) = StringTable.ReadString(838532):messages(57) = StringTable.ReadString(883393):messages(58) = StringTable.ReadString(883428):messages(59) = StringTable.ReadString(883485):messages(60) = StringTable.ReadString(883578):messages(61) = StringTable.ReadString(883671)
Case 136
' ReDim messages(51) gives indices 0 through 51. Only slots 1 to 10 are assigned, so 0 and 11 to
' 51 stay Nothing.
ReDim messages(51)
 ' Slot 9 holds an empty string rather than a ReadString result.
 messages(1) = StringTable.ReadString(883772):messages(2) = StringTable.ReadString(824379):messages(3) = StringTable.ReadString(824394):messages(4) = StringTable.ReadString(568275):messages(5) = StringTable.ReadString(283687):messages(6) = StringTable.ReadString(822335):messages(7) = StringTable.ReadString(145225):messages(8) = StringTable.ReadString(388165):messages(9) = "":messages(10) = StringTable.ReadString(875480)
End Select
End Sub
End Module
End Namespace
