Namespace Reporting
''' <summary>
''' Holds one routine that turns a table number into an array of message strings indexed by message
''' number. Callers look messages up by that number, so the index positions are the contract, not
''' the order of the statements.
''' </summary>
Module MessageTables2
    ''' <summary>
    ''' The result comes back through messages, which is overwritten with a new array for each
    ''' recognised table. For an unrecognised tableNumber there is no Case Else, so messages is left
    ''' exactly as the caller passed it in, whether that is a previous table or Nothing. tableNumber
    ''' is only read here.
    ''' </summary>
    Public Sub LoadTable(ByRef tableNumber As Integer, ByRef messages As String())
        ' Each Case allocates an array whose upper bound is the highest message number that table
        ' can be asked for. It then fills chosen slots with the string StringTable.ReadString
        ' returns for a fixed ID. Slot 0 is never assigned in any table, so numbering starts at 1.
        Select Case tableNumber
            Case 61
                ' New String(77) makes 78 elements, 0 through 77. Of slots 1 to 77, this table
                ' fills 41, so 36 of them stay Nothing, along with slot 0. A caller indexing a gap
                ' gets Nothing rather than an exception, while an index above 77 throws.
                messages = New String(77) {}
                messages(1) = StringTable.ReadString(867141)
                messages(2) = StringTable.ReadString(824021)
                messages(3) = StringTable.ReadString(857813)
                messages(4) = StringTable.ReadString(835205)
                messages(5) = StringTable.ReadString(863980)
                messages(6) = StringTable.ReadString(843241)
                messages(7) = StringTable.ReadString(294197)
                messages(8) = StringTable.ReadString(39371)
                messages(9) = StringTable.ReadString(623568)
                ' Slots 10 and 11 are skipped here and stay Nothing. The gaps in this table are
                ' deliberate positions, so inserting an entry must keep the existing numbers where
                ' they are.
                messages(12) = StringTable.ReadString(864092)
                messages(18) = StringTable.ReadString(207229)
                messages(20) = StringTable.ReadString(837615)
                messages(21) = StringTable.ReadString(838095)
                messages(22) = StringTable.ReadString(837840)
                messages(25) = StringTable.ReadString(826559)
                messages(27) = StringTable.ReadString(825938)
                messages(28) = StringTable.ReadString(825929)
                messages(29) = StringTable.ReadString(856076)
                messages(30) = StringTable.ReadString(653860)
                messages(31) = StringTable.ReadString(867194)
                messages(32) = StringTable.ReadString(341265)
                messages(35) = StringTable.ReadString(867213)
                messages(43) = StringTable.ReadString(847827)
                messages(46) = StringTable.ReadString(108516)
                messages(48) = StringTable.ReadString(867234)
                messages(49) = StringTable.ReadString(834550)
                messages(50) = StringTable.ReadString(202321)
                messages(51) = StringTable.ReadString(202328)
                messages(52) = StringTable.ReadString(867253)
                messages(53) = StringTable.ReadString(867272)
                messages(54) = StringTable.ReadString(867291)
                messages(55) = StringTable.ReadString(856254)
                messages(56) = StringTable.ReadString(867302)
                ' Slot 57 is not assigned, so message 57 of this table reads as Nothing between
                ' two filled neighbours.
                messages(58) = StringTable.ReadString(867329)
                messages(59) = StringTable.ReadString(867340)
                messages(61) = StringTable.ReadString(867365)
                messages(70) = StringTable.ReadString(836034)
                messages(74) = StringTable.ReadString(834490)
                messages(75) = StringTable.ReadString(867388)
                messages(76) = StringTable.ReadString(856164)
                messages(77) = StringTable.ReadString(130270)
            Case 63
                ' Upper bound 26 matches the last slot filled below. Every slot 1 through 26 is
                ' assigned, so this table has no Nothing entries apart from slot 0.
                messages = New String(26) {}
                messages(1) = StringTable.ReadString(867415)
                messages(2) = StringTable.ReadString(145225)
                messages(3) = StringTable.ReadString(525881)
                messages(4) = StringTable.ReadString(525888)
                messages(5) = StringTable.ReadString(181901)
                messages(6) = StringTable.ReadString(867454)
                ' The same string ID can back different slots in different tables. 824021 is slot
                ' 2 of table 61, slot 7 here and slot 34 of table 67, so a text shared across
                ' tables has to be changed at its ID, not per table.
                messages(7) = StringTable.ReadString(824021)
                messages(8) = StringTable.ReadString(867600)
                messages(9) = StringTable.ReadString(835609)
                messages(10) = StringTable.ReadString(867677)
                messages(11) = StringTable.ReadString(867704)
                messages(12) = StringTable.ReadString(835070)
                messages(13) = StringTable.ReadString(867719)
                messages(14) = StringTable.ReadString(867762)
                messages(15) = StringTable.ReadString(867861)
                messages(16) = StringTable.ReadString(867882)
                messages(17) = StringTable.ReadString(300050)
                messages(18) = StringTable.ReadString(828412)
                messages(19) = StringTable.ReadString(830375)
                messages(20) = StringTable.ReadString(294819)
                messages(21) = StringTable.ReadString(294197)
                messages(22) = StringTable.ReadString(867899)
                messages(23) = StringTable.ReadString(867954)
                messages(24) = StringTable.ReadString(868023)
                messages(25) = StringTable.ReadString(306796)
                messages(26) = StringTable.ReadString(618263)
            Case 66
                ' Only 5 of the 36 numbered slots are filled (1, 2, 4, 11 and 36). The array is
                ' still sized to 36 so that message 36 can be indexed, and the other 31 slots stay
                ' Nothing.
                messages = New String(36) {}
                messages(1) = StringTable.ReadString(670131)
                messages(2) = StringTable.ReadString(868050)
                messages(4) = StringTable.ReadString(868081)
                messages(11) = StringTable.ReadString(868140)
                messages(36) = StringTable.ReadString(868173)
            Case 67
                ' All 84 slots from 1 to 84 are assigned in order, making this the largest dense
                ' table here.
                messages = New String(84) {}
                messages(1) = StringTable.ReadString(868230)
                messages(2) = StringTable.ReadString(830213)
                messages(3) = StringTable.ReadString(868279)
                messages(4) = StringTable.ReadString(868294)
                messages(5) = StringTable.ReadString(623568)
                messages(6) = StringTable.ReadString(83264)
                messages(7) = StringTable.ReadString(83279)
                messages(8) = StringTable.ReadString(181901)
                messages(9) = StringTable.ReadString(868317)
                messages(10) = StringTable.ReadString(868330)
                messages(11) = StringTable.ReadString(525888)
                messages(12) = StringTable.ReadString(868347)
                messages(13) = StringTable.ReadString(868384)
                messages(14) = StringTable.ReadString(868431)
                messages(15) = StringTable.ReadString(868444)
                messages(16) = StringTable.ReadString(318360)
                messages(17) = StringTable.ReadString(835720)
                messages(18) = StringTable.ReadString(866020)
                messages(19) = StringTable.ReadString(868459)
                messages(20) = StringTable.ReadString(868466)
                messages(21) = StringTable.ReadString(868487)
                messages(22) = StringTable.ReadString(837840)
                messages(23) = StringTable.ReadString(130270)
                messages(24) = StringTable.ReadString(294830)
                messages(25) = StringTable.ReadString(570298)
                messages(26) = StringTable.ReadString(317151)
                messages(27) = StringTable.ReadString(868512)
                ' ID 229366 is loaded again at slot 42 of this same table, so two message numbers
                ' return equal text. Changing one slot's ID does not affect the other.
                messages(28) = StringTable.ReadString(229366)
                messages(29) = StringTable.ReadString(205124)
                messages(30) = StringTable.ReadString(834795)
                messages(31) = StringTable.ReadString(834920)
                messages(32) = StringTable.ReadString(868529)
                messages(33) = StringTable.ReadString(835070)
                messages(34) = StringTable.ReadString(824021)
                messages(35) = StringTable.ReadString(868550)
                messages(36) = StringTable.ReadString(822308)
                messages(37) = StringTable.ReadString(835158)
                messages(38) = StringTable.ReadString(868573)
                messages(39) = StringTable.ReadString(167297)
                messages(40) = StringTable.ReadString(822346)
                messages(41) = StringTable.ReadString(838411)
                messages(42) = StringTable.ReadString(229366)
                messages(43) = StringTable.ReadString(868626)
                messages(44) = StringTable.ReadString(867600)
                messages(45) = StringTable.ReadString(868637)
                messages(46) = StringTable.ReadString(835609)
                messages(47) = StringTable.ReadString(868656)
                messages(48) = StringTable.ReadString(868667)
                messages(49) = StringTable.ReadString(112786)
                messages(50) = StringTable.ReadString(868827)
                messages(51) = StringTable.ReadString(825778)
                messages(52) = StringTable.ReadString(868864)
                messages(53) = StringTable.ReadString(868969)
                messages(54) = StringTable.ReadString(869022)
                messages(55) = StringTable.ReadString(867704)
                messages(56) = StringTable.ReadString(626166)
                messages(57) = StringTable.ReadString(626053)
                messages(58) = StringTable.ReadString(608312)
                messages(59) = StringTable.ReadString(831508)
                messages(60) = StringTable.ReadString(193483)
                messages(61) = StringTable.ReadString(869065)
                messages(62) = StringTable.ReadString(672916)
                messages(63) = StringTable.ReadString(869090)
                messages(64) = StringTable.ReadString(869105)
                messages(65) = StringTable.ReadString(869114)
                messages(66) = StringTable.ReadString(869133)
                messages(67) = StringTable.ReadString(869164)
                messages(68) = StringTable.ReadString(626695)
                messages(69) = StringTable.ReadString(869179)
                messages(70) = StringTable.ReadString(148695)
                messages(71) = StringTable.ReadString(869228)
                messages(72) = StringTable.ReadString(869273)
                messages(73) = StringTable.ReadString(869306)
                messages(74) = StringTable.ReadString(869331)
                messages(75) = StringTable.ReadString(869358)
                messages(76) = StringTable.ReadString(869379)
                messages(77) = StringTable.ReadString(869410)
                messages(78) = StringTable.ReadString(865845)
                messages(79) = StringTable.ReadString(86279)
                messages(80) = StringTable.ReadString(11844)
                messages(81) = StringTable.ReadString(869433)
                messages(82) = StringTable.ReadString(869472)
                messages(83) = StringTable.ReadString(869509)
                messages(84) = StringTable.ReadString(306785)
            Case 70
                ' Upper bound 29 equals the last slot filled, and every slot 1 to 29 receives a
                ' value.
                messages = New String(29) {}
                ' Slots 1 through 9 are set to the empty string rather than left unassigned. A
                ' caller can concatenate or measure them without a null check, unlike the gaps in
                ' tables 61, 66 and 73.
                messages(1) = ""
                messages(2) = ""
                messages(3) = ""
                messages(4) = ""
                messages(5) = ""
                messages(6) = ""
                messages(7) = ""
                messages(8) = ""
                messages(9) = ""
                ' Real text for this table starts at message 10, which keeps the numbering aligned
                ' with how callers index it.
                messages(10) = StringTable.ReadString(869534)
                messages(11) = StringTable.ReadString(869547)
                messages(12) = StringTable.ReadString(247848)
                messages(13) = StringTable.ReadString(869588)
                messages(14) = StringTable.ReadString(85551)
                messages(15) = StringTable.ReadString(85614)
                messages(16) = StringTable.ReadString(869631)
                messages(17) = StringTable.ReadString(733450)
                messages(18) = StringTable.ReadString(230634)
                messages(19) = StringTable.ReadString(301959)
                messages(20) = StringTable.ReadString(707017)
                messages(21) = StringTable.ReadString(869658)
                messages(22) = StringTable.ReadString(869675)
                messages(23) = StringTable.ReadString(869712)
                messages(24) = StringTable.ReadString(869781)
                messages(25) = StringTable.ReadString(826040)
                ' Slots 26 and 27 use the same two IDs as slots 28 and 27 of table 61, but in
                ' swapped order. Each table's position-to-ID mapping must be kept as written.
                messages(26) = StringTable.ReadString(825929)
                messages(27) = StringTable.ReadString(825938)
                messages(28) = StringTable.ReadString(294819)
                messages(29) = StringTable.ReadString(316863)
            Case 73
                ' The array is sized to 70, although the highest slot filled is 42. Slots 43 to 70
                ' can be indexed without error but hold Nothing.
                messages = New String(70) {}
                messages(1) = StringTable.ReadString(869800)
                ' Slot 2 is an explicit empty string, while slot 8 is never assigned and stays
                ' Nothing. A caller sees different values for these two blank messages.
                messages(2) = ""
                messages(3) = StringTable.ReadString(869845)
                messages(4) = StringTable.ReadString(864382)
                messages(5) = StringTable.ReadString(864989)
                messages(6) = StringTable.ReadString(869924)
                messages(7) = StringTable.ReadString(869979)
                messages(9) = StringTable.ReadString(865489)
                ' Slots 32 and 42 are the only entries above 9. Slots 10 to 31 and 33 to 41 are
                ' gaps that return Nothing.
                messages(32) = StringTable.ReadString(865964)
                messages(42) = StringTable.ReadString(870006)
            Case 74
                ' Tables 74 through 79 share one shape: New String(2) gives elements 0 to 2, with
                ' messages 1 and 2 filled and slot 0 unused. An index of 3 or more throws
                ' IndexOutOfRangeException.
                messages = New String(2) {}
                messages(1) = StringTable.ReadString(832478)
                messages(2) = StringTable.ReadString(826526)
            Case 75
                messages = New String(2) {}
                ' Each of these small tables draws its own pair of IDs, so no two of tables 74 to
                ' 79 share a string.
                messages(1) = StringTable.ReadString(601337)
                messages(2) = StringTable.ReadString(870051)
            Case 76
                messages = New String(2) {}
                messages(1) = StringTable.ReadString(183653)
                messages(2) = StringTable.ReadString(870092)
            Case 77
                messages = New String(2) {}
                messages(1) = StringTable.ReadString(870125)
                messages(2) = StringTable.ReadString(870146)
            Case 78
                messages = New String(2) {}
                messages(1) = StringTable.ReadString(750657)
                messages(2) = StringTable.ReadString(870181)
            Case 79
                messages = New String(2) {}
                ' Table 79 is the last recognised number. Any value after it, or between the
                ' listed numbers such as 62, 64, 65, 68, 69, 71 or 72, falls through the Select
                ' and leaves messages untouched.
                messages(1) = StringTable.ReadString(870216)
                messages(2) = StringTable.ReadString(870249)
        End Select
    End Sub
End Module
End Namespace
