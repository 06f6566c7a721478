' Maps a numeric table id to a newly allocated string array whose fixed slot positions are filled
' through StringTable.ReadString, one call per populated slot. Each Case sets the array size by
' its upper bound and assigns only some indices, so every skipped index, including 0, holds
' Nothing. Ids other than 181, 182, 186 and 187 fall through the Select Case and leave the
' caller's array as it was.
Namespace Reporting
Module StringTable2
''' <summary>
''' Only strings is reassigned: a matching id replaces the caller's array reference rather than
''' writing into the old array.
''' </summary>
Public Sub LoadStrings(ByRef tableId As Integer, ByRef strings As String())
Select Case tableId
Case 181
' Upper bound 93 gives 94 slots (0 to 93). Only slots 1, 2, 10 to 14 and 30 to 36 are set, so slot
' 0, the gaps and slots 37 to 93 read as Nothing.
strings = New String(93) {}
strings(1) = StringTable.ReadString(898853)
strings(2) = StringTable.ReadString(822308)
strings(10) = StringTable.ReadString(898928)
strings(11) = StringTable.ReadString(898939)
strings(12) = StringTable.ReadString(898968)
strings(13) = StringTable.ReadString(898987)
strings(14) = StringTable.ReadString(835205)
strings(30) = StringTable.ReadString(883250)
strings(31) = StringTable.ReadString(881943)
strings(32) = StringTable.ReadString(898236)
strings(33) = StringTable.ReadString(898283)
strings(34) = StringTable.ReadString(898314)
strings(35) = StringTable.ReadString(898377)
strings(36) = StringTable.ReadString(899006)
Case 182
' The highest filled index is 36, equal to the upper bound, so this array has no spare trailing
' slots.
strings = New String(36) {}
strings(1) = StringTable.ReadString(670131)
strings(2) = StringTable.ReadString(868050)
strings(4) = StringTable.ReadString(868081)
strings(11) = StringTable.ReadString(868140)
strings(36) = StringTable.ReadString(868173)
Case 186
' Bound 140 exceeds the last filled index, 127, so slots 128 to 140 stay Nothing, as do the gaps.
strings = New String(140) {}
strings(1) = StringTable.ReadString(899053)
strings(2) = StringTable.ReadString(824379)
strings(3) = StringTable.ReadString(824394)
strings(5) = StringTable.ReadString(283687)
strings(6) = StringTable.ReadString(822335)
strings(7) = StringTable.ReadString(294197)
strings(64) = StringTable.ReadString(598039)
strings(66) = StringTable.ReadString(842203)
strings(67) = StringTable.ReadString(842244)
strings(75) = StringTable.ReadString(75747)
strings(76) = StringTable.ReadString(842279)
strings(81) = StringTable.ReadString(566383)
strings(91) = StringTable.ReadString(203830)
strings(94) = StringTable.ReadString(842383)
strings(110) = StringTable.ReadString(842428)
strings(111) = StringTable.ReadString(666408)
strings(112) = StringTable.ReadString(365605)
strings(113) = StringTable.ReadString(108516)
strings(114) = StringTable.ReadString(834518)
strings(115) = StringTable.ReadString(423334)
strings(116) = StringTable.ReadString(842451)
strings(117) = StringTable.ReadString(842466)
strings(118) = StringTable.ReadString(842495)
strings(119) = StringTable.ReadString(597025)
strings(120) = StringTable.ReadString(97105)
strings(121) = StringTable.ReadString(842514)
strings(122) = StringTable.ReadString(306785)
' Passes the same ReadString key as slot 2 of table 181, so both slots get the result of the same
' lookup.
strings(123) = StringTable.ReadString(822308)
strings(124) = StringTable.ReadString(205124)
strings(126) = StringTable.ReadString(899106)
strings(127) = StringTable.ReadString(692168)
Case 187
' Bound 138 leaves slots 131 to 138 unfilled after the last assigned index, 130.
strings = New String(138) {}
strings(1) = StringTable.ReadString(899139)
strings(2) = StringTable.ReadString(899210)
strings(11) = StringTable.ReadString(899253)
strings(12) = StringTable.ReadString(899308)
strings(13) = StringTable.ReadString(899393)
strings(14) = StringTable.ReadString(899468)
strings(15) = StringTable.ReadString(899553)
strings(20) = StringTable.ReadString(899634)
strings(25) = StringTable.ReadString(726754)
strings(28) = StringTable.ReadString(693416)
strings(34) = StringTable.ReadString(899677)
strings(35) = StringTable.ReadString(834651)
strings(36) = StringTable.ReadString(50523)
strings(37) = StringTable.ReadString(835158)
strings(38) = StringTable.ReadString(623568)
strings(39) = StringTable.ReadString(525881)
strings(40) = StringTable.ReadString(621842)
strings(48) = StringTable.ReadString(525888)
strings(129) = StringTable.ReadString(868023)
strings(130) = StringTable.ReadString(306796)
End Select
End Sub
End Module
End Namespace
