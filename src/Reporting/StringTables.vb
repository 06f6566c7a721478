' Fills a caller's string array with the entries for one numbered table, using the number as a
' selector. Each recognised selector allocates a fresh array of a fixed size for that table and
' fills some of its slots with text fetched from StringTable.ReadString, keyed by the numeric
' literals shown. Slot 0 is never filled, so callers index from 1. Slots a case does not assign
' stay Nothing, while slots assigned [String].Empty hold a real empty string. The routine keeps no
' state, so calls can come in any order and repeated calls for one selector rebuild a new array
' each time.
Namespace Reporting
''' <summary>
''' A standard module, so LoadStringTable is callable without qualification inside the namespace and
''' shares no fields between calls.
''' </summary>
Module StringTables
    ''' <summary>
    ''' Both arguments are ByRef, but d is only read and is never written back. e is replaced by a
    ''' newly allocated array whenever d matches a case, so any array the caller held in that
    ''' variable is discarded rather than reused or resized.
    ''' </summary>
    Public Sub LoadStringTable(ByRef d As Integer, ByRef e As String())
        ' Only the values 261 to 280 are handled. For any other value, for example 260 or 281, no
        ' branch runs and e comes back exactly as passed in, which may be Nothing. Callers cannot
        ' tell a missed selector from a match except by inspecting e.
        Select Case d
            Case 261
                ' In Visual Basic the number in New String(n) {} is the upper bound, not the
                ' length. New String(2) {} therefore yields three slots, indices 0 to 2, and only
                ' 1 and 2 are filled here.
                e = New String(2) {}
                e(1) = StringTable.ReadString(331339)
                e(2) = StringTable.ReadString(900771)
            Case 262
                ' This gives 101 slots, indices 0 to 100, but the highest one assigned below is
                ' 88. Indices 89 to 100, the run 18 to 28, and several other gaps such as 34, 35
                ' and 37 stay Nothing.
                e = New String(100) {}
                e(1) = StringTable.ReadString(642765)
                e(2) = StringTable.ReadString(642794)
                e(3) = StringTable.ReadString(642821)
                e(4) = StringTable.ReadString(885042)
                e(5) = StringTable.ReadString(885069)
                e(6) = StringTable.ReadString(885094)
                e(7) = StringTable.ReadString(885119)
                e(8) = StringTable.ReadString(885154)
                e(9) = StringTable.ReadString(885187)
                e(10) = StringTable.ReadString(885218)
                e(11) = StringTable.ReadString(643356)
                e(12) = StringTable.ReadString(643321)
                e(13) = StringTable.ReadString(643389)
                e(14) = StringTable.ReadString(885249)
                e(15) = StringTable.ReadString(885282)
                e(16) = StringTable.ReadString(885313)
                e(17) = StringTable.ReadString(883250)
                ' The numbering jumps from 17 to 29 here. The slots in between are never assigned
                ' in this case and hold Nothing.
                e(29) = StringTable.ReadString(885344)
                e(30) = StringTable.ReadString(885399)
                e(31) = StringTable.ReadString(885480)
                e(32) = StringTable.ReadString(885549)
                e(33) = StringTable.ReadString(885606)
                e(36) = StringTable.ReadString(822308)
                ' Slots 39 and 40 are set to an empty string on purpose. Code reading them gets ""
                ' rather than Nothing, which matters for checks such as Is Nothing.
                e(39) = [String].Empty
                e(40) = [String].Empty
                e(41) = StringTable.ReadString(885661)
                e(42) = StringTable.ReadString(885676)
                e(43) = StringTable.ReadString(885705)
                e(44) = StringTable.ReadString(885728)
                e(45) = StringTable.ReadString(885747)
                ' Assignments below are not in index order: 49 comes before 46, 48 and 47, and 59
                ' before 56. Each statement writes its own slot, so the final array content does
                ' not depend on this ordering.
                e(49) = StringTable.ReadString(885784)
                e(46) = StringTable.ReadString(885805)
                e(48) = StringTable.ReadString(885826)
                e(47) = StringTable.ReadString(900804)
                e(50) = StringTable.ReadString(900829)
                e(51) = StringTable.ReadString(837536)
                e(52) = StringTable.ReadString(900852)
                e(53) = StringTable.ReadString(885901)
                ' Slots 54 and 55 are read with the same key, as are 58 and 59 further down, so
                ' those pairs get the same text.
                e(54) = StringTable.ReadString(900883)
                e(55) = StringTable.ReadString(900883)
                e(59) = StringTable.ReadString(885924)
                e(56) = StringTable.ReadString(900910)
                e(58) = StringTable.ReadString(885924)
                e(57) = StringTable.ReadString(900935)
                e(60) = StringTable.ReadString(900962)
                e(65) = StringTable.ReadString(869114)
                e(68) = StringTable.ReadString(885984)
                e(71) = StringTable.ReadString(869228)
                e(72) = StringTable.ReadString(879545)
                e(73) = StringTable.ReadString(869105)
                e(74) = StringTable.ReadString(900993)
                e(75) = StringTable.ReadString(901086)
                e(76) = StringTable.ReadString(901169)
                e(81) = StringTable.ReadString(886434)
                e(82) = StringTable.ReadString(886473)
                e(83) = StringTable.ReadString(886524)
                e(84) = StringTable.ReadString(886567)
                e(85) = StringTable.ReadString(861607)
                e(86) = StringTable.ReadString(598039)
                e(87) = StringTable.ReadString(628746)
                e(88) = StringTable.ReadString(699675)
            Case 263
                ' This is the same 101-slot layout as the previous case, with 0 and 89 to 100
                ' unassigned.
                e = New String(100) {}
                e(1) = StringTable.ReadString(879648)
                e(2) = StringTable.ReadString(879699)
                e(3) = StringTable.ReadString(868279)
                e(4) = StringTable.ReadString(868294)
                e(5) = StringTable.ReadString(623568)
                e(6) = StringTable.ReadString(83264)
                e(7) = StringTable.ReadString(83279)
                e(8) = StringTable.ReadString(181901)
                e(9) = StringTable.ReadString(567550)
                e(10) = StringTable.ReadString(567567)
                e(11) = StringTable.ReadString(879794)
                e(12) = StringTable.ReadString(868347)
                e(13) = StringTable.ReadString(868384)
                e(14) = StringTable.ReadString(868431)
                e(15) = StringTable.ReadString(879831)
                e(16) = StringTable.ReadString(879888)
                e(17) = StringTable.ReadString(847708)
                e(18) = StringTable.ReadString(567567)
                e(22) = StringTable.ReadString(879937)
                e(23) = StringTable.ReadString(879996)
                e(24) = StringTable.ReadString(879888)
                e(25) = StringTable.ReadString(880051)
                e(26) = StringTable.ReadString(880110)
                e(27) = StringTable.ReadString(880173)
                e(28) = StringTable.ReadString(880234)
                e(33) = StringTable.ReadString(835070)
                ' Keys 822308 here, and 869228, 628746 and 699675 below, are the same ones the
                ' previous case uses at the same indices, 36, 71, 87 and 88. Those slots receive
                ' the same text in both tables.
                e(36) = StringTable.ReadString(822308)
                e(39) = StringTable.ReadString(167297)
                e(44) = StringTable.ReadString(867600)
                e(46) = StringTable.ReadString(835609)
                e(50) = StringTable.ReadString(868827)
                e(51) = StringTable.ReadString(825778)
                ' Here many slots that the previous case fills with fetched text (52, 58, 59, 65,
                ' 68, 72, 74 to 76) are set to an empty string instead. Slot 77 is also set empty,
                ' though the previous case leaves it Nothing.
                e(52) = [String].Empty
                e(53) = StringTable.ReadString(868969)
                e(54) = StringTable.ReadString(869022)
                e(55) = StringTable.ReadString(867704)
                e(56) = StringTable.ReadString(626166)
                e(57) = StringTable.ReadString(598301)
                e(58) = [String].Empty
                e(59) = [String].Empty
                e(65) = [String].Empty
                e(68) = [String].Empty
                e(71) = StringTable.ReadString(869228)
                e(72) = [String].Empty
                e(73) = StringTable.ReadString(869358)
                e(74) = [String].Empty
                e(75) = [String].Empty
                e(76) = [String].Empty
                e(77) = [String].Empty
                ' After 77 the slots jump to 85. Slots 78 to 84 and 89 to 100 are left Nothing.
                e(85) = StringTable.ReadString(880287)
                e(86) = StringTable.ReadString(880334)
                e(87) = StringTable.ReadString(628746)
                e(88) = StringTable.ReadString(699675)
            Case 264
                ' This gives 63 slots, indices 0 to 62, of which only 1 to 9 are filled. Slots 2
                ' and 4 to 9 share key 901329 and slot 3 uses 901406. This pattern is repeated
                ' exactly by cases 277 and 278, which differ only in slot 1.
                e = New String(62) {}
                e(1) = StringTable.ReadString(901264)
                e(2) = StringTable.ReadString(901329)
                e(3) = StringTable.ReadString(901406)
                e(4) = StringTable.ReadString(901329)
                e(5) = StringTable.ReadString(901329)
                e(6) = StringTable.ReadString(901329)
                e(7) = StringTable.ReadString(901329)
                e(8) = StringTable.ReadString(901329)
                e(9) = StringTable.ReadString(901329)
            Case 265
                e = New String(62) {}
                ' Only slot 1 is filled in this 63-slot array. Indices 2 to 62 stay Nothing, and
                ' cases 266, 279 and 280 follow the same shape with a different key.
                e(1) = StringTable.ReadString(901459)
            Case 266
                e = New String(62) {}
                e(1) = StringTable.ReadString(901516)
            Case 267
                ' This gives 124 slots, indices 0 to 123, with only slots 1, 2, 3, 5, 12 and 77
                ' filled. Case 268 is identical except for the key in slot 1.
                e = New String(123) {}
                e(1) = StringTable.ReadString(901573)
                e(2) = StringTable.ReadString(824379)
                e(3) = StringTable.ReadString(824394)
                e(5) = StringTable.ReadString(283687)
                e(12) = StringTable.ReadString(575676)
                e(77) = StringTable.ReadString(822308)
            Case 268
                e = New String(123) {}
                e(1) = StringTable.ReadString(901636)
                e(2) = StringTable.ReadString(824379)
                e(3) = StringTable.ReadString(824394)
                e(5) = StringTable.ReadString(283687)
                e(12) = StringTable.ReadString(575676)
                e(77) = StringTable.ReadString(822308)
            Case 269
                e = New String(123) {}
                ' This case has the same 124-slot array and the same slots 2, 3 and 5 as cases 267
                ' and 268. Slots 12 and 77 are not filled here, so readers of those slots get
                ' Nothing for this selector only.
                e(1) = StringTable.ReadString(901693)
                e(2) = StringTable.ReadString(824379)
                e(3) = StringTable.ReadString(824394)
                e(5) = StringTable.ReadString(283687)
            Case 270
                ' This gives six slots, indices 0 to 5, and every index from 1 to 5 is filled.
                ' Case 276 fills slots 2 to 5 with the same keys and differs only in slot 1.
                e = New String(5) {}
                e(1) = StringTable.ReadString(901772)
                e(2) = StringTable.ReadString(901859)
                e(3) = StringTable.ReadString(901898)
                e(4) = StringTable.ReadString(901959)
                e(5) = StringTable.ReadString(902000)
            Case 271
                ' This case allocates 214 slots, indices 0 to 213, yet fills only slots 1 to 6, 52
                ' and 63. Everything else is Nothing.
                e = New String(213) {}
                e(1) = StringTable.ReadString(890503)
                e(2) = StringTable.ReadString(872436)
                e(3) = StringTable.ReadString(836465)
                e(4) = StringTable.ReadString(887144)
                e(5) = StringTable.ReadString(890556)
                e(6) = StringTable.ReadString(843241)
                e(52) = StringTable.ReadString(890591)
                e(63) = StringTable.ReadString(890642)
            Case 273
                ' This gives 44 slots, indices 0 to 43, and every index from 1 to 43 is filled
                ' with fetched text, with no gaps. Case 273 is listed before 272, but Select Case
                ' compares each value directly, so the source order of distinct cases has no
                ' effect.
                e = New String(43) {}
                e(1) = StringTable.ReadString(902327)
                e(2) = StringTable.ReadString(902378)
                e(3) = StringTable.ReadString(902451)
                e(4) = StringTable.ReadString(902522)
                e(5) = StringTable.ReadString(881943)
                e(6) = StringTable.ReadString(902561)
                e(7) = StringTable.ReadString(891674)
                e(8) = StringTable.ReadString(902612)
                e(9) = StringTable.ReadString(856845)
                e(10) = StringTable.ReadString(902665)
                e(11) = StringTable.ReadString(775078)
                e(12) = StringTable.ReadString(892042)
                e(13) = StringTable.ReadString(892107)
                e(14) = StringTable.ReadString(902776)
                e(15) = StringTable.ReadString(587069)
                e(16) = StringTable.ReadString(892267)
                e(17) = StringTable.ReadString(670537)
                e(18) = StringTable.ReadString(649880)
                e(19) = StringTable.ReadString(892296)
                e(20) = StringTable.ReadString(671195)
                e(21) = StringTable.ReadString(671230)
                e(22) = StringTable.ReadString(316586)
                e(23) = StringTable.ReadString(671261)
                e(24) = StringTable.ReadString(671296)
                e(25) = StringTable.ReadString(607337)
                e(26) = StringTable.ReadString(671331)
                e(27) = StringTable.ReadString(671368)
                e(28) = StringTable.ReadString(14010)
                e(29) = StringTable.ReadString(660667)
                e(30) = StringTable.ReadString(660632)
                e(31) = StringTable.ReadString(648322)
                e(32) = StringTable.ReadString(671405)
                e(33) = StringTable.ReadString(671412)
                e(34) = StringTable.ReadString(892329)
                e(35) = StringTable.ReadString(671438)
                e(36) = StringTable.ReadString(368778)
                e(37) = StringTable.ReadString(891731)
                e(38) = StringTable.ReadString(892395)
                e(39) = StringTable.ReadString(670131)
                e(40) = StringTable.ReadString(889878)
                e(41) = StringTable.ReadString(892474)
                e(42) = StringTable.ReadString(889941)
                e(43) = StringTable.ReadString(892523)
            Case 272
                ' This gives 58 slots, indices 0 to 57. Indices 3, 5, 10, 12 and 17 to 34 are
                ' never assigned and stay Nothing. Several keys repeat ones used elsewhere, such
                ' as 889941 (also slot 42 of case 273) and 822308.
                e = New String(57) {}
                e(1) = StringTable.ReadString(892596)
                e(2) = StringTable.ReadString(666423)
                e(4) = StringTable.ReadString(891163)
                e(6) = StringTable.ReadString(889941)
                e(7) = StringTable.ReadString(864938)
                e(8) = StringTable.ReadString(891302)
                e(9) = StringTable.ReadString(891337)
                e(11) = StringTable.ReadString(579115)
                e(13) = StringTable.ReadString(822308)
                e(14) = StringTable.ReadString(902051)
                e(15) = StringTable.ReadString(889878)
                e(16) = StringTable.ReadString(881943)
                e(35) = StringTable.ReadString(883250)
                e(36) = StringTable.ReadString(891674)
                e(37) = StringTable.ReadString(891731)
                e(38) = StringTable.ReadString(902142)
                e(39) = StringTable.ReadString(891302)
                e(40) = StringTable.ReadString(902199)
                e(41) = StringTable.ReadString(902256)
                e(42) = StringTable.ReadString(891514)
                e(43) = StringTable.ReadString(667385)
                e(44) = StringTable.ReadString(667390)
                e(45) = StringTable.ReadString(667405)
                e(46) = StringTable.ReadString(667430)
                e(47) = StringTable.ReadString(305367)
                e(48) = StringTable.ReadString(428508)
                e(49) = StringTable.ReadString(667435)
                e(50) = StringTable.ReadString(667474)
                e(51) = StringTable.ReadString(666608)
                e(52) = StringTable.ReadString(667513)
                e(53) = StringTable.ReadString(660667)
                e(54) = StringTable.ReadString(666649)
                e(55) = StringTable.ReadString(892844)
                e(56) = StringTable.ReadString(667564)
                e(57) = StringTable.ReadString(368778)
            Case 274
                ' This gives 81 slots, indices 0 to 80, and every index from 1 to 80 is assigned.
                ' Slots without fetched text are set explicitly to an empty string, so no slot in
                ' 1 to 80 is Nothing.
                e = New String(80) {}
                e(1) = StringTable.ReadString(902885)
                e(2) = StringTable.ReadString(843241)
                e(3) = [String].Empty
                e(4) = [String].Empty
                e(5) = [String].Empty
                e(6) = [String].Empty
                e(7) = [String].Empty
                e(8) = StringTable.ReadString(853824)
                e(9) = StringTable.ReadString(859223)
                e(10) = StringTable.ReadString(859278)
                e(11) = StringTable.ReadString(859287)
                e(12) = StringTable.ReadString(859312)
                e(13) = [String].Empty
                e(14) = StringTable.ReadString(859341)
                e(15) = StringTable.ReadString(825722)
                e(16) = [String].Empty
                e(17) = [String].Empty
                e(18) = [String].Empty
                e(19) = [String].Empty
                e(20) = [String].Empty
                e(21) = [String].Empty
                e(22) = StringTable.ReadString(625159)
                e(23) = [String].Empty
                e(24) = [String].Empty
                e(25) = StringTable.ReadString(859467)
                e(26) = StringTable.ReadString(843851)
                e(27) = StringTable.ReadString(633319)
                e(28) = StringTable.ReadString(859492)
                e(29) = StringTable.ReadString(859523)
                e(30) = StringTable.ReadString(834795)
                e(31) = StringTable.ReadString(834920)
                e(32) = StringTable.ReadString(859566)
                e(33) = StringTable.ReadString(859615)
                e(34) = StringTable.ReadString(610982)
                e(35) = StringTable.ReadString(847708)
                e(36) = StringTable.ReadString(859642)
                e(37) = StringTable.ReadString(859647)
                e(38) = StringTable.ReadString(835205)
                e(39) = StringTable.ReadString(525881)
                e(40) = StringTable.ReadString(859662)
                e(41) = StringTable.ReadString(859687)
                ' Slots 42 to 45 and 51 below are set to an empty string rather than fetched,
                ' keeping the no-Nothing rule for indices 1 to 80.
                e(42) = [String].Empty
                e(43) = [String].Empty
                e(44) = [String].Empty
                e(45) = [String].Empty
                e(46) = StringTable.ReadString(835609)
                e(47) = StringTable.ReadString(835642)
                e(48) = StringTable.ReadString(835653)
                e(49) = StringTable.ReadString(835668)
                e(50) = StringTable.ReadString(835158)
                e(51) = [String].Empty
                e(52) = StringTable.ReadString(822308)
                e(53) = StringTable.ReadString(859959)
                e(54) = StringTable.ReadString(860022)
                e(55) = StringTable.ReadString(860087)
                e(56) = StringTable.ReadString(860170)
                e(57) = StringTable.ReadString(860211)
                e(58) = StringTable.ReadString(860232)
                e(59) = StringTable.ReadString(860285)
                e(60) = StringTable.ReadString(860390)
                e(61) = StringTable.ReadString(860441)
                e(62) = StringTable.ReadString(860520)
                e(63) = StringTable.ReadString(860607)
                e(64) = StringTable.ReadString(824021)
                e(65) = StringTable.ReadString(860700)
                e(66) = StringTable.ReadString(860741)
                e(67) = StringTable.ReadString(860784)
                e(68) = StringTable.ReadString(860831)
                e(69) = StringTable.ReadString(860878)
                e(70) = StringTable.ReadString(835070)
                e(71) = StringTable.ReadString(860925)
                e(72) = StringTable.ReadString(306785)
                e(73) = StringTable.ReadString(14010)
                e(74) = StringTable.ReadString(835720)
                e(75) = StringTable.ReadString(108516)
                e(76) = StringTable.ReadString(611462)
                e(77) = StringTable.ReadString(697328)
                e(78) = StringTable.ReadString(860950)
                e(79) = StringTable.ReadString(607337)
                e(80) = StringTable.ReadString(860983)
            Case 275
                ' This gives 50 slots, indices 0 to 49, with only 20, 22, 31 and 43 filled. Unlike
                ' the other cases, slot 1 is Nothing here, so code that assumes slot 1 always
                ' holds text would get Nothing for selector 275.
                e = New String(49) {}
                e(20) = StringTable.ReadString(833494)
                e(22) = StringTable.ReadString(833562)
                e(31) = StringTable.ReadString(833817)
                e(43) = StringTable.ReadString(833974)
            Case 276
                e = New String(5) {}
                ' This has the same six-slot layout as case 270. Slots 2 to 5 reuse keys 901859,
                ' 901898, 901959 and 902000, and only slot 1 uses a different key.
                e(1) = StringTable.ReadString(902950)
                e(2) = StringTable.ReadString(901859)
                e(3) = StringTable.ReadString(901898)
                e(4) = StringTable.ReadString(901959)
                e(5) = StringTable.ReadString(902000)
            Case 277
                e = New String(62) {}
                ' This case follows the layout of 264 exactly: 63 slots, with slots 2 and 4 to 9
                ' from key 901329 and slot 3 from 901406. Only the key for slot 1 differs. Case
                ' 278 below does the same.
                e(1) = StringTable.ReadString(903029)
                e(2) = StringTable.ReadString(901329)
                e(3) = StringTable.ReadString(901406)
                e(4) = StringTable.ReadString(901329)
                e(5) = StringTable.ReadString(901329)
                e(6) = StringTable.ReadString(901329)
                e(7) = StringTable.ReadString(901329)
                e(8) = StringTable.ReadString(901329)
                e(9) = StringTable.ReadString(901329)
            Case 278
                e = New String(62) {}
                e(1) = StringTable.ReadString(903100)
                e(2) = StringTable.ReadString(901329)
                e(3) = StringTable.ReadString(901406)
                e(4) = StringTable.ReadString(901329)
                e(5) = StringTable.ReadString(901329)
                e(6) = StringTable.ReadString(901329)
                e(7) = StringTable.ReadString(901329)
                e(8) = StringTable.ReadString(901329)
                e(9) = StringTable.ReadString(901329)
            Case 279
                e = New String(62) {}
                ' This case and the next follow the single-entry shape of 265 and 266: 63 slots,
                ' with only slot 1 filled and indices 2 to 62 left Nothing.
                e(1) = StringTable.ReadString(903179)
            Case 280
                e = New String(62) {}
                e(1) = StringTable.ReadString(903224)
        End Select
    End Sub
End Module
End Namespace
