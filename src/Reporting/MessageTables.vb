' Builds one numbered table of strings on request. The caller passes a table number and an array,
' and gets back that same variable pointing at a newly sized array. Each numbered branch sizes the
' array to the highest slot it uses, then fills chosen slots with the result of
' StringTable.ReadString for a fixed number. Slot numbers are fixed positions that other code
' reads back by index, so a slot must not move within a table. Several tables reuse the same
' lookups, and some branches duplicate others, so a change to one table often has to be repeated
' elsewhere.
Namespace Reporting
Module MessageTables
    ''' <summary>
    ''' Returns its result only through entries. That parameter must stay ByRef, because ReDim
    ''' creates a new array, and only a ByRef parameter carries that new array back to the caller.
    ''' tableNumber is only read, never changed. If no Case matches, nothing runs and the caller's
    ''' array comes back exactly as passed, whether Nothing or an older table. Every branch starts
    ''' with ReDim and no branch writes index 0, so entries(0) is always Nothing on return and the
    ''' tables are used from index 1.
    ''' </summary>
    Sub LoadMessages(ByRef tableNumber As Integer, ByRef entries As String())
        ' Matching is on the exact integer. One branch serves four numbers (84, 361, 362, 363),
        ' and two separate branches (88 and 391) hold the same content. To change what one number
        ' returns, check whether another number shares or copies that branch.
        Select Case tableNumber
            Case 81
                ' ReDim without Preserve drops whatever entries held before. entries(2) gives
                ' indices 0 to 2, three elements, with only 1 and 2 filled here.
                ReDim entries(2)
                entries(1) = StringTable.ReadString(870296) 'filtre entete
                ' The lookup 870323 also fills slot 2 of tables 387 and 388, so tables 81, 387 and
                ' 388 differ only in slot 1.
                entries(2) = StringTable.ReadString(870323)
            Case 387
                ReDim entries(2)
                entries(1) = StringTable.ReadString(870364)
                entries(2) = StringTable.ReadString(870323)
            Case 388
                ReDim entries(2)
                ' Table 388 has the same two-slot shape as 81 and 387: its own slot-1 lookup and
                ' the shared 870323 in slot 2.
                entries(1) = StringTable.ReadString(870423)
                entries(2) = StringTable.ReadString(870323)
            Case 82
                ReDim entries(2)
                entries(1) = StringTable.ReadString(870518) 'gestion de l'enteteau format donnees importées
                ' Unlike tables 81, 387 and 388, table 82 uses its own lookup in slot 2, not the
                ' shared 870323.
                entries(2) = StringTable.ReadString(870543)
            Case 83
                ' The upper bound is 51, but only slots 1 to 30 and 51 are filled. Slots 31 to 50
                ' stay Nothing, so code that walks this table in order meets twenty Nothing
                ' entries before slot 51.
                ReDim entries(51)
                entries(1) = StringTable.ReadString(870582) 'vider table temporaire
                entries(2) = StringTable.ReadString(608312) 'vider table filtree
                entries(3) = StringTable.ReadString(870627) 'recuperer l entete
                ' Slot 4's lookup 822346 is unique to this table. Slot 5's 837840 also appears at
                ' slot 22 of table 100.
                entries(4) = StringTable.ReadString(822346)
                entries(5) = StringTable.ReadString(837840)
                entries(6) = StringTable.ReadString(830390) 'INT (1212)
                entries(7) = StringTable.ReadString(870678)
                entries(8) = StringTable.ReadString(870721)
                entries(9) = StringTable.ReadString(830486) 'string (1214)
                entries(10) = StringTable.ReadString(830375)
                entries(11) = StringTable.ReadString(870730) 'int 1216
                entries(12) = StringTable.ReadString(834020) 'gestion ügrade
                entries(13) = StringTable.ReadString(316863)
                entries(14) = StringTable.ReadString(870743) 'filtre sur granddomaine
                entries(15) = StringTable.ReadString(870776)
                entries(16) = StringTable.ReadString(870809) 'filtre sur gede grade
                entries(17) = StringTable.ReadString(847127)
                entries(18) = StringTable.ReadString(870830) 'filtre sur type
                entries(19) = StringTable.ReadString(579400)
                entries(20) = StringTable.ReadString(228046)
                entries(21) = StringTable.ReadString(870839) 'filtre sur compte : actif
                entries(22) = StringTable.ReadString(870848)
                entries(23) = StringTable.ReadString(870911)
                entries(24) = StringTable.ReadString(870924)
                entries(25) = StringTable.ReadString(148695) 'filtre sur datedebut
                entries(26) = StringTable.ReadString(870971)
                ' Slot 27 repeats lookup 870721, already used for slot 8, so the same string sits
                ' at both positions. Changing one does not change the other.
                entries(27) = StringTable.ReadString(870721)
                entries(28) = StringTable.ReadString(838114) 'filtre sur matricule
                entries(29) = StringTable.ReadString(870990)
                entries(30) = StringTable.ReadString(871023)
                ' Slot 51 is set on its own, far from the filled run 1 to 30. Its position is what
                ' the ReDim bound of 51 was sized to hold.
                entries(51) = StringTable.ReadString(871056)
            Case 84, 361, 362, 363
                ' All four numbers get identical arrays of 24 elements. Slots 1 to 23 are all
                ' filled, so only slot 0 is Nothing. To give one of the four numbers different
                ' text, it must get its own Case first.
                ReDim entries(23)
                entries(1) = StringTable.ReadString(871107) 'vider table temporaire
                entries(2) = StringTable.ReadString(824048) 'vider table filtree
                entries(3) = StringTable.ReadString(871184) 'sans
                entries(4) = StringTable.ReadString(871227)
                entries(5) = StringTable.ReadString(871274)
                entries(6) = StringTable.ReadString(871349)
                entries(7) = StringTable.ReadString(871424) 'int
                entries(8) = StringTable.ReadString(871501) 'filtre sur granddomaine
                entries(9) = StringTable.ReadString(871588)
                entries(10) = StringTable.ReadString(871629)
                entries(11) = StringTable.ReadString(871694)
                entries(12) = StringTable.ReadString(871773)
                entries(13) = StringTable.ReadString(863685)
                entries(14) = StringTable.ReadString(871822)
                entries(15) = StringTable.ReadString(871839)
                ' Lookup 294197 also fills slot 7 of tables 97 and 98.
                entries(16) = StringTable.ReadString(294197) 'intervalledates
                ' Lookup 294819 also fills slot 13 of table 85.
                entries(17) = StringTable.ReadString(294819) 'NOMBRE
                entries(18) = StringTable.ReadString(871854) 'filtre activite
                entries(19) = StringTable.ReadString(856050)
                entries(20) = StringTable.ReadString(871863)
                entries(21) = StringTable.ReadString(871930)
                entries(22) = StringTable.ReadString(871997)
                entries(23) = StringTable.ReadString(872034)
            Case 85
                ' The bound is 123 but the highest slot written is 113. Slots 39–42, 44–49, 61–65,
                ' 68, 70–71, 73–75, 83–88, 91–110 and 114–123 are never assigned and stay Nothing.
                ReDim entries(123)
                entries(1) = StringTable.ReadString(872055) 'vider table temporaire
                entries(2) = StringTable.ReadString(872080) 'vider table filtree
                entries(3) = StringTable.ReadString(872165) 'O_SANS
                entries(4) = StringTable.ReadString(872198)
                ' Lookup 283687 also fills slot 5 of table 96.
                entries(5) = StringTable.ReadString(283687)
                entries(6) = StringTable.ReadString(872241)
                entries(7) = StringTable.ReadString(699675) 'date(272)
                entries(8) = StringTable.ReadString(872310) 'filtre sur entite
                entries(9) = StringTable.ReadString(824620)
                entries(10) = StringTable.ReadString(872413)
                entries(11) = StringTable.ReadString(449252)
                entries(12) = StringTable.ReadString(872436)
                ' Slot 13 reuses lookup 294819 from table 84's slot 17, so both tables return the
                ' same string at their own positions.
                entries(13) = StringTable.ReadString(294819)
                entries(14) = StringTable.ReadString(872493) 'filtre par
                entries(15) = StringTable.ReadString(872538) 'filtre sur la date
                entries(16) = StringTable.ReadString(872690)
                entries(17) = StringTable.ReadString(825010)
                entries(18) = StringTable.ReadString(872763)
                entries(19) = StringTable.ReadString(872909) 'filtre par Age
                entries(20) = StringTable.ReadString(825203)
                ' Lookup 818300 also fills slot 17 of tables 97 and 98.
                entries(21) = StringTable.ReadString(818300)
                entries(22) = StringTable.ReadString(825216)
                entries(23) = StringTable.ReadString(872994)
                entries(24) = StringTable.ReadString(873140)
                entries(25) = StringTable.ReadString(873161)
                entries(26) = StringTable.ReadString(825390)
                entries(27) = StringTable.ReadString(825413)
                entries(28) = StringTable.ReadString(825929)
                entries(29) = StringTable.ReadString(873266)
                entries(30) = StringTable.ReadString(825464)
                entries(31) = StringTable.ReadString(873309) 'default=1221
                entries(32) = StringTable.ReadString(825473)
                entries(33) = StringTable.ReadString(623568)
                entries(34) = StringTable.ReadString(837615)
                entries(35) = StringTable.ReadString(873455)
                entries(36) = StringTable.ReadString(873478)
                ' Lookup 207229 fills both slot 37 and slot 80 of this table. It is also one of
                ' the most reused lookups across tables 88, 96, 97 and 98.
                entries(37) = StringTable.ReadString(207229)
                entries(38) = StringTable.ReadString(680633)
                ' Slot 43 sits alone between the filled run ending at 38 and the run starting at
                ' 50, with Nothing on both sides.
                entries(43) = StringTable.ReadString(525888)
                entries(50) = StringTable.ReadString(873595) 'Larges
                entries(51) = StringTable.ReadString(873749) 'repetitions
                entries(52) = StringTable.ReadString(873917) 'filtre pond
                entries(53) = StringTable.ReadString(874107) 'filtre sur compte actif au lieu de passif
                entries(54) = StringTable.ReadString(874277)
                entries(55) = StringTable.ReadString(874380)
                entries(56) = StringTable.ReadString(874397)
                entries(57) = StringTable.ReadString(874533)
                entries(58) = StringTable.ReadString(874677)
                entries(59) = StringTable.ReadString(874821)
                entries(60) = StringTable.ReadString(874965)
                entries(66) = StringTable.ReadString(827385) 'rien
                entries(67) = StringTable.ReadString(827458)
                entries(69) = StringTable.ReadString(827681)
                entries(72) = StringTable.ReadString(827794) 'date(372)
                ' Lookup 306785 is shared with table 88 slot 33 and table 97 and 98 slot 139.
                entries(76) = StringTable.ReadString(306785) 'croissant
                entries(77) = StringTable.ReadString(822308)
                entries(78) = StringTable.ReadString(825901) 'décroissant
                entries(79) = StringTable.ReadString(825914)
                entries(80) = StringTable.ReadString(207229)
                entries(81) = StringTable.ReadString(825938)
                entries(82) = StringTable.ReadString(825771)
                entries(89) = StringTable.ReadString(203591)
                entries(90) = StringTable.ReadString(825996)
                ' Slots 111 to 113 are the highest filled in this table. Slots 114 to 123 stay
                ' Nothing despite the bound of 123.
                entries(111) = StringTable.ReadString(875092) 'exterieure
                entries(112) = StringTable.ReadString(875159)
                entries(113) = StringTable.ReadString(825659)
            Case 86
                ' ReDim entries(1) gives two elements, and only slot 1 is filled.
                ReDim entries(1)
                entries(1) = StringTable.ReadString(875280)
            Case 87
                ' Tables 87 and 89 have the same seven-slot shape. Slots 2, 3, 5 and 7 use the
                ' same lookups, and only slots 1, 4 and 6 differ.
                ReDim entries(7)
                entries(1) = StringTable.ReadString(875313) 'vider table temporaire
                entries(2) = StringTable.ReadString(835158) 'vider table filtree
                ' Lookup 525881 in slot 3 is shared with tables 89, 91, 92 and 93, and with slot
                ' 101 of tables 97 and 98.
                entries(3) = StringTable.ReadString(525881) 'filtres sur formation
                entries(4) = StringTable.ReadString(875346)
                entries(5) = StringTable.ReadString(824021) 'f diplome
                entries(6) = StringTable.ReadString(875381)
                entries(7) = StringTable.ReadString(875410)
            Case 88
                ' The bound is 33, but only slots 1, 4, 6, 7, 8, 10, 24, 26, 28, 32 and 33 are
                ' filled. Every other index, such as 2, 3, 5 and 9, stays Nothing, so code reading
                ' this table has to allow for Nothing in those positions.
                ReDim entries(33)
                entries(1) = StringTable.ReadString(875435) 'vider table temporaire
                entries(4) = StringTable.ReadString(568275) 'vider table filtree
                entries(6) = StringTable.ReadString(822335) 'filtre sur matricule
                entries(7) = StringTable.ReadString(145225)
                entries(8) = StringTable.ReadString(388165)
                entries(10) = StringTable.ReadString(875480) 'filtre sur greffe
                entries(24) = StringTable.ReadString(623568) 'filtre sur gede grade
                entries(26) = StringTable.ReadString(207229)
                entries(28) = StringTable.ReadString(864055) 'NUM FORMATION
                entries(32) = StringTable.ReadString(838114) 'NUM ENSEIGNANT
                entries(33) = StringTable.ReadString(306785) 'O_CROISSANT
            Case 391
                ' Fills exactly the same slots with exactly the same lookups as table 88. A change
                ' to either table has to be copied to the other to keep them in step.
                ReDim entries(33)
                entries(1) = StringTable.ReadString(875435) 'vider table temporaire
                entries(4) = StringTable.ReadString(568275) 'vider table filtree
                entries(6) = StringTable.ReadString(822335) 'filtre sur matricule
                entries(7) = StringTable.ReadString(145225)
                entries(8) = StringTable.ReadString(388165)
                entries(10) = StringTable.ReadString(875480) 'filtre sur greffe
                entries(24) = StringTable.ReadString(623568) 'filtre sur gede grade
                entries(26) = StringTable.ReadString(207229)
                entries(28) = StringTable.ReadString(864055) 'NUM FORMATION
                entries(32) = StringTable.ReadString(838114) 'NUM ENSEIGNANT
                entries(33) = StringTable.ReadString(306785) 'O_CROISSANT
            Case 89
                ' Differs from table 87 only at slots 1, 4 and 6. Slot 7's 875410 is the same in
                ' 87, 89, 91 and 92.
                ReDim entries(7)
                entries(1) = StringTable.ReadString(875561) 'vider table temporaire
                entries(2) = StringTable.ReadString(835158) 'vider table filtree
                entries(3) = StringTable.ReadString(525881) 'filtres sur formation
                entries(4) = StringTable.ReadString(875594)
                entries(5) = StringTable.ReadString(824021) 'f diplome
                entries(6) = StringTable.ReadString(862299)
                entries(7) = StringTable.ReadString(875410)
            Case 91
                ' Table 92 extends this layout. Slots 2 to 9 use the same lookups in both tables,
                ' slot 1 differs (341104 here, 493847 there), and 92 adds slots 10 to 12. Slots 3,
                ' 5, 6 and 7 here also match table 87.
                ReDim entries(9)
                entries(1) = StringTable.ReadString(341104) 'vider table temporaire
                entries(2) = StringTable.ReadString(875629) 'vider table filtree
                entries(3) = StringTable.ReadString(525881) 'filtres sur formation
                entries(4) = StringTable.ReadString(838114)
                entries(5) = StringTable.ReadString(824021) 'f diplome
                entries(6) = StringTable.ReadString(875381)
                entries(7) = StringTable.ReadString(875410)
                entries(8) = StringTable.ReadString(875680)
                entries(9) = StringTable.ReadString(875731)
            Case 92
                ' Twelve slots, all filled. Changing slots 2 to 9 here without doing the same in
                ' table 91 breaks their shared layout.
                ReDim entries(12)
                entries(1) = StringTable.ReadString(493847) 'vider table temporaire
                entries(2) = StringTable.ReadString(875629) 'vider table filtree
                entries(3) = StringTable.ReadString(525881) 'filtres sur formation
                entries(4) = StringTable.ReadString(838114)
                entries(5) = StringTable.ReadString(824021) 'f diplome
                entries(6) = StringTable.ReadString(875381)
                entries(7) = StringTable.ReadString(875410)
                entries(8) = StringTable.ReadString(875680)
                entries(9) = StringTable.ReadString(875731) 'n ORD enseignant
                entries(10) = StringTable.ReadString(875782)
                entries(11) = StringTable.ReadString(875821)
                entries(12) = StringTable.ReadString(875852)
            Case 93
                ' Slots 2 and 3 use the same lookups as tables 87 and 89, and slot 4 is unique to
                ' this table.
                ReDim entries(4)
                entries(1) = StringTable.ReadString(616957) 'vider table temporaire
                entries(2) = StringTable.ReadString(835158) 'vider table filtree
                entries(3) = StringTable.ReadString(525881) 'filtres sur formation
                entries(4) = StringTable.ReadString(875885)
            Case 96
                ' The bound is 53. Slots 9, 11–19, 21–22, 25 and 28–31 are set to the empty string
                ' literal. Slots 34–37, 39 and 40 are never assigned and stay Nothing. A test with
                ' Is Nothing tells these two groups apart, while String.IsNullOrEmpty treats them
                ' alike.
                ReDim entries(53)
                entries(1) = StringTable.ReadString(875920) 'vider table temporaire
                entries(2) = StringTable.ReadString(824379) 'bareme concours
                entries(3) = StringTable.ReadString(824394)
                entries(4) = StringTable.ReadString(568275) 'vider table filtree
                ' Slots 4, 6, 7, 8 and 10 use the same lookups as slots 4, 6, 7, 8 and 10 of
                ' tables 88 and 391.
                entries(5) = StringTable.ReadString(283687)
                entries(6) = StringTable.ReadString(822335) 'filtre sur matricule
                entries(7) = StringTable.ReadString(145225)
                entries(8) = StringTable.ReadString(388165) 'intervallesDates
                entries(9) = ""
                entries(10) = StringTable.ReadString(875480) 'filtre sur greffe
                entries(11) = ""
                entries(12) = ""
                entries(13) = ""
                entries(14) = ""
                entries(15) = ""
                entries(16) = ""
                entries(17) = ""
                entries(18) = ""
                entries(19) = ""
                entries(20) = StringTable.ReadString(724123)
                entries(21) = ""
                entries(22) = ""
                ' Slots 23–24 and 26–27 get the same pair of lookups (875967, 875974), so the same
                ' two strings appear twice with an empty slot 25 between them.
                entries(23) = StringTable.ReadString(875967)
                entries(24) = StringTable.ReadString(875974)
                entries(25) = ""
                entries(26) = StringTable.ReadString(875967)
                entries(27) = StringTable.ReadString(875974)
                entries(28) = ""
                entries(29) = ""
                entries(30) = ""
                entries(31) = ""
                ' Lookup 205124 in slot 32 also fills slot 170 of tables 97 and 98.
                entries(32) = StringTable.ReadString(205124)
                entries(33) = StringTable.ReadString(875981)
                entries(38) = StringTable.ReadString(875988) 'nbre effectif premier
                entries(41) = StringTable.ReadString(623568) 'degrade
                ' Slots 42, 43 and 44 all read lookup 11769, so the three positions hold the same
                ' string even though their trailing comments differ.
                entries(42) = StringTable.ReadString(11769) 'date DB
                entries(43) = StringTable.ReadString(11769) 'rang
                entries(44) = StringTable.ReadString(11769)
                ' Slots 45, 46 and 47 all read lookup 207229, so they also hold one repeated
                ' string.
                entries(45) = StringTable.ReadString(207229) 'num formation bareme
                entries(46) = StringTable.ReadString(207229) 'num formation age
                entries(47) = StringTable.ReadString(207229) 'num formation filedauditoire
                entries(48) = StringTable.ReadString(623673) 'note declaree 310
                entries(49) = StringTable.ReadString(623686) 'note diplome  311
                entries(50) = StringTable.ReadString(423327) 'nessieq
                entries(51) = StringTable.ReadString(367712)
                ' Lookup 825929 also fills slot 28 of table 85 and slot 161 of tables 97 and 98.
                entries(52) = StringTable.ReadString(825929) 'compte date
                entries(53) = StringTable.ReadString(876015) 'registre 322
            Case 97 'classement
                ' The bound is 170 and slot 170 is filled, but the table is sparse. Slots 53, 54,
                ' 57, 60–62, 64–72, 80, 84–96, 99, 100, 102–104, 106–114, 116–131, 133, 135, 136,
                ' 142, 144–160, 162, 166 and 167 stay Nothing. Table 98 fills some of these.
                ReDim entries(170)
                entries(1) = StringTable.ReadString(876022) 'vider table temporaire
                entries(2) = StringTable.ReadString(872436) 'vider table filtree
                ' Slot 3 is one of the eight slots where table 97 and table 98 use different
                ' lookups. The others are 13, 29, 41, 50, 79, 115 and 137.
                entries(3) = StringTable.ReadString(876069)
                entries(4) = StringTable.ReadString(835205) 'filtres sur ordre
                entries(5) = StringTable.ReadString(586428)
                entries(6) = StringTable.ReadString(843241)
                entries(7) = StringTable.ReadString(294197) 'NBdemoisiles en cours ou pas du semestre en cours
                entries(8) = StringTable.ReadString(864092)
                entries(9) = StringTable.ReadString(623568) 'Parcours
                entries(10) = StringTable.ReadString(825203) 'insertion 2021
                entries(11) = StringTable.ReadString(856006) 'CONCOURS
                entries(12) = StringTable.ReadString(876142) 'grade groupement
                entries(13) = StringTable.ReadString(876195) 'correspondance diplome/classification
                entries(14) = StringTable.ReadString(863980) 'étatone
                entries(15) = StringTable.ReadString(672916) 'note declaree
                entries(16) = StringTable.ReadString(876280) 'note ponderee
                entries(17) = StringTable.ReadString(818300) 'Actif
                entries(18) = StringTable.ReadString(207229) 'activite
                entries(19) = StringTable.ReadString(583595) 'possède matricule
                entries(20) = StringTable.ReadString(837615) 'NUM FORMATION
                entries(21) = StringTable.ReadString(838095) 'DUREE FORMATION
                entries(22) = StringTable.ReadString(876325) 'num formation
                ' Lookups 130270 and 294830 fill slots 23–24 and again 45–46, so the same pair of
                ' strings appears twice.
                entries(23) = StringTable.ReadString(130270) 'classer par
                entries(24) = StringTable.ReadString(294830) 'valeur croissant et décroissant
                entries(25) = StringTable.ReadString(826559) 'champL
                entries(26) = StringTable.ReadString(876392)
                entries(27) = StringTable.ReadString(534953) 'classerpar champ no,nom,prenom= 2,1,0
                entries(28) = StringTable.ReadString(825938)
                entries(29) = StringTable.ReadString(876461) 'view="choix avance ou non avance
                entries(30) = StringTable.ReadString(653860) 'critere position
                entries(31) = StringTable.ReadString(145225) 'filtre sur matricule
                entries(32) = StringTable.ReadString(341265) 'num enseignant
                entries(33) = StringTable.ReadString(825413) 'filtre entite
                entries(34) = StringTable.ReadString(876498) 'filtre corps
                entries(35) = StringTable.ReadString(848852) 'GRADE
                entries(36) = StringTable.ReadString(853738) 'BESOIN_
                entries(37) = StringTable.ReadString(876557)
                entries(38) = StringTable.ReadString(876588) 'filtre sur type de campagne d'election
                entries(39) = StringTable.ReadString(876633)
                entries(40) = StringTable.ReadString(876668)
                entries(41) = StringTable.ReadString(876717)
                entries(42) = StringTable.ReadString(204492)
                entries(43) = StringTable.ReadString(847827) 'GROUPE
                entries(44) = StringTable.ReadString(876728)
                entries(45) = StringTable.ReadString(130270)
                entries(46) = StringTable.ReadString(294830)
                entries(47) = StringTable.ReadString(876743) 'valeur=to,cc,cp,c0,c
                entries(48) = StringTable.ReadString(876883) 'filtre principal sur N_ECT
                entries(49) = StringTable.ReadString(847127) 'grade
                ' Slot 50 uses 838018. Table 98 puts that lookup in slot 64 and uses a different
                ' one in slot 50, so the same string sits at different positions in the two
                ' tables.
                entries(50) = StringTable.ReadString(838018) 'gedegrade
                entries(51) = StringTable.ReadString(828412) 'gedegrade
                entries(52) = StringTable.ReadString(877023) 'objectif caracteristique=83,120,111
                entries(55) = StringTable.ReadString(423052)
                entries(56) = StringTable.ReadString(877102) 'Other_by
                entries(58) = StringTable.ReadString(877121) 'label caract
                entries(59) = StringTable.ReadString(877146)
                entries(63) = StringTable.ReadString(877165) 'carateristique P
                entries(73) = StringTable.ReadString(877232) 'F_ABSENCE
                entries(74) = StringTable.ReadString(834490)
                entries(75) = StringTable.ReadString(877287)
                entries(76) = StringTable.ReadString(132686) 'matricule en chaine
                entries(77) = StringTable.ReadString(830955) 'EMPLOIDESTINATION
                entries(78) = StringTable.ReadString(830375) 'Creationge
                entries(79) = StringTable.ReadString(877306) 'tuple piece
                entries(81) = StringTable.ReadString(877361) 'repertoire
                entries(82) = StringTable.ReadString(877507) 'repertoire
                entries(83) = StringTable.ReadString(877663) 'piecejointe=10,4,5,6
                ' Lookup 830486 in slot 97 also fills slot 9 of table 83.
                entries(97) = StringTable.ReadString(830486) 'string="MATRICULE"
                entries(98) = StringTable.ReadString(567592) 'filtre102=104,4,8,
                entries(101) = StringTable.ReadString(525881)
                entries(105) = StringTable.ReadString(58383) 'objectif prioritaire
                entries(115) = StringTable.ReadString(877825)
                entries(132) = StringTable.ReadString(838532) 'Gestionfiltre calcule tableaudebord
                entries(134) = StringTable.ReadString(14010)
                entries(137) = StringTable.ReadString(877926) 'filtre categoriesdeservices,courteduree,longuedurée
                entries(138) = StringTable.ReadString(877965) 'entitefonctionelle
                ' Slots 163, 164 and 165 below reuse lookups from table 85 (slots 78, 79 and 90),
                ' in the same order.
                entries(139) = StringTable.ReadString(306785) 'criteres/critere croissant
                entries(140) = StringTable.ReadString(835070)
                entries(141) = StringTable.ReadString(878010) 'classercomme=1,3,2
                entries(143) = StringTable.ReadString(878049)
                entries(161) = StringTable.ReadString(825929)
                entries(163) = StringTable.ReadString(825901)
                entries(164) = StringTable.ReadString(825914)
                entries(165) = StringTable.ReadString(825996)
                ' Slots 168 and 169 use the same two lookups (83264, 83279) that table 100 puts in
                ' slots 6 and 7.
                entries(168) = StringTable.ReadString(83264) 'ORDRE(685)
                entries(169) = StringTable.ReadString(83279)
                entries(170) = StringTable.ReadString(205124)
            Case 98
                ' Shares table 97's bound and most of its slots. It differs at slots 3, 13, 29,
                ' 41, 50, 79, 115 and 137, and also fills slots 53, 54, 57, 60, 61, 62 and 64,
                ' which table 97 leaves as Nothing. A change to any shared slot has to be made in
                ' both branches.
                ReDim entries(170)
                entries(1) = StringTable.ReadString(878096) 'vider table temporaire
                entries(2) = StringTable.ReadString(872436) 'vider table filtree
                entries(3) = StringTable.ReadString(836465) 'filtre 101 si entite
                entries(4) = StringTable.ReadString(835205) 'filtres sur ordre
                entries(5) = StringTable.ReadString(586428)
                entries(6) = StringTable.ReadString(843241)
                entries(7) = StringTable.ReadString(294197)
                entries(8) = StringTable.ReadString(864092)
                entries(9) = StringTable.ReadString(623568) 'Parcours
                entries(10) = StringTable.ReadString(825203) 'FILIERE
                entries(11) = StringTable.ReadString(856006) 'CONCOURS
                entries(12) = StringTable.ReadString(876142) 'grade groupement
                entries(13) = StringTable.ReadString(878173) 'diplome groupement
                entries(14) = StringTable.ReadString(863980) 'étatone
                entries(15) = StringTable.ReadString(672916) 'note declaree
                entries(16) = StringTable.ReadString(876280) 'note ponderee
                entries(17) = StringTable.ReadString(818300) 'Actif
                entries(18) = StringTable.ReadString(207229) 'activite
                entries(19) = StringTable.ReadString(583595) 'possède matricule
                entries(20) = StringTable.ReadString(837615) 'NUM FORMATION
                entries(21) = StringTable.ReadString(838095) 'DUREE FORMATION
                entries(22) = StringTable.ReadString(876325) 'num formation
                entries(23) = StringTable.ReadString(130270) 'classer par
                entries(24) = StringTable.ReadString(294830) 'valeur croissant et décroissant
                entries(25) = StringTable.ReadString(826559) 'champL
                entries(26) = StringTable.ReadString(876392)
                entries(27) = StringTable.ReadString(534953) 'classerpar champ no,nom,prenom= 2,1,0
                entries(28) = StringTable.ReadString(825938)
                entries(29) = StringTable.ReadString(878244) 'view="choix avance ou non avance
                entries(30) = StringTable.ReadString(653860) 'critere position
                entries(31) = StringTable.ReadString(145225) 'filtre sur matricule
                entries(32) = StringTable.ReadString(341265) 'num enseignant
                entries(33) = StringTable.ReadString(825413) 'filtre entite
                entries(34) = StringTable.ReadString(876498) 'filtre corps
                entries(35) = StringTable.ReadString(848852) 'GRADE
                entries(36) = StringTable.ReadString(853738) 'BESOIN_
                entries(37) = StringTable.ReadString(876557)
                entries(38) = StringTable.ReadString(876588) 'filtre sur type de campagne d'election
                entries(39) = StringTable.ReadString(876633)
                entries(40) = StringTable.ReadString(876668)
                entries(41) = StringTable.ReadString(878299) 'AVANCEMENT DE GRADE
                entries(42) = StringTable.ReadString(204492)
                entries(43) = StringTable.ReadString(847827) 'GROUPE
                entries(44) = StringTable.ReadString(876728)
                entries(45) = StringTable.ReadString(130270)
                entries(46) = StringTable.ReadString(294830)
                entries(47) = StringTable.ReadString(876743) 'valeur=to,cc,cp,c0,c
                entries(48) = StringTable.ReadString(876883) 'filtre principal sur N_ECT
                entries(49) = StringTable.ReadString(847127) 'grade
                ' Slot 50 here differs from table 97. The lookup table 97 uses at slot 50 (838018)
                ' moves to slot 64 below.
                entries(50) = StringTable.ReadString(878318) 'gegedeberad
                entries(51) = StringTable.ReadString(828412) 'gedegrade
                entries(52) = StringTable.ReadString(877023) 'objectif caracteristique=83,120,111
                ' Slots 53 and 54 are filled only in table 98. Table 97 leaves them Nothing at the
                ' same indices.
                entries(53) = StringTable.ReadString(878363) 'filtre FORMATION
                entries(54) = StringTable.ReadString(878398) 'filtre FORMATIONandpond
                entries(55) = StringTable.ReadString(423052)
                entries(56) = StringTable.ReadString(877102) 'Other_by
                entries(57) = StringTable.ReadString(878435) 'filtre sur num formation lorsque param=1
                entries(58) = StringTable.ReadString(877121) 'label caract
                entries(59) = StringTable.ReadString(877146)
                entries(60) = StringTable.ReadString(878450)
                entries(61) = StringTable.ReadString(878469) 'filtre sur num formation lorsque param=1
                ' Slots 57 and 60 to 62 are also filled only in this table. Slot 62's lookup
                ' 828391 appears nowhere else in this module.
                entries(62) = StringTable.ReadString(828391) 'NUM ORD
                entries(63) = StringTable.ReadString(877165) 'carateristique P
                entries(64) = StringTable.ReadString(838018) 'grade
                entries(73) = StringTable.ReadString(877232) 'F_ABSENCE
                entries(74) = StringTable.ReadString(834490)
                entries(75) = StringTable.ReadString(877287)
                entries(76) = StringTable.ReadString(132686) 'matricule en chaine
                entries(77) = StringTable.ReadString(830955) 'EMPLOIDESTINATION
                entries(78) = StringTable.ReadString(830375) 'Creationge
                entries(79) = StringTable.ReadString(878478) 'tuple piece
                entries(81) = StringTable.ReadString(877361) 'repertoire
                entries(82) = StringTable.ReadString(877507) 'repertoire
                entries(83) = StringTable.ReadString(877663) 'piecejointe=10,4,5,6
                entries(97) = StringTable.ReadString(830486) 'string="MATRICULE"
                entries(98) = StringTable.ReadString(567592) 'filtre102=104,4,8,
                entries(101) = StringTable.ReadString(525881)
                entries(105) = StringTable.ReadString(58383) 'objectif prioritaire
                ' Slot 115 and slot 137 below use lookups different from table 97. The slots
                ' around them match.
                entries(115) = StringTable.ReadString(878535)
                entries(132) = StringTable.ReadString(838532) 'Gestionfiltre calcule tableaudebord
                entries(134) = StringTable.ReadString(14010)
                entries(137) = StringTable.ReadString(878624) 'filtre categoriesdeservices,courteduree,longuedurée
                entries(138) = StringTable.ReadString(877965) 'entitefonctionelle
                entries(139) = StringTable.ReadString(306785) 'criteres/critere croissant
                entries(140) = StringTable.ReadString(835070)
                entries(141) = StringTable.ReadString(878010) 'classercomme=1,3,2
                entries(143) = StringTable.ReadString(878049)
                entries(161) = StringTable.ReadString(825929)
                entries(163) = StringTable.ReadString(825901)
                entries(164) = StringTable.ReadString(825914)
                entries(165) = StringTable.ReadString(825996)
                entries(168) = StringTable.ReadString(83264) 'ORDRE(685)
                entries(169) = StringTable.ReadString(83279)
                entries(170) = StringTable.ReadString(205124)
            Case 99
                ' Same one-slot shape as table 86: two elements, with only index 1 filled.
                ReDim entries(1)
                entries(1) = StringTable.ReadString(878661) 'filtre critere
            Case 100
                ' The bound is 100 but the highest slot written is 88, so slots 89 to 100 stay
                ' Nothing. Slot 72 is set to the empty string literal, while unassigned gaps such
                ' as 15–21 and 60–64 stay Nothing.
                ReDim entries(100)
                entries(1) = StringTable.ReadString(878700) 'structureadm
                entries(2) = StringTable.ReadString(626569)
                entries(3) = StringTable.ReadString(868279)
                entries(4) = StringTable.ReadString(868294)
                entries(5) = StringTable.ReadString(623568)
                ' Slots 6 and 7 share lookups 83264 and 83279 with slots 168 and 169 of tables 97
                ' and 98.
                entries(6) = StringTable.ReadString(83264)
                entries(7) = StringTable.ReadString(83279)
                entries(8) = StringTable.ReadString(181901)
                entries(9) = StringTable.ReadString(868317)
                entries(10) = StringTable.ReadString(868330)
                entries(11) = StringTable.ReadString(525888)
                entries(12) = StringTable.ReadString(868347)
                entries(13) = StringTable.ReadString(868384)
                entries(14) = StringTable.ReadString(868431)
                entries(22) = StringTable.ReadString(837840)
                entries(33) = StringTable.ReadString(835070)
                ' Lookup 822308 also fills slot 77 of table 85.
                entries(36) = StringTable.ReadString(822308) 'critere 2
                entries(39) = StringTable.ReadString(167297)
                entries(46) = StringTable.ReadString(835609) 'nombre
                entries(50) = StringTable.ReadString(868827) 'critere 4
                entries(51) = StringTable.ReadString(825778)
                entries(52) = StringTable.ReadString(868864)
                entries(53) = StringTable.ReadString(868969)
                entries(54) = StringTable.ReadString(869022)
                entries(55) = StringTable.ReadString(867704)
                entries(56) = StringTable.ReadString(626166)
                entries(57) = StringTable.ReadString(626053)
                ' Lookup 608312 also fills slot 2 of table 83.
                entries(58) = StringTable.ReadString(608312)
                entries(59) = StringTable.ReadString(831508)
                entries(65) = StringTable.ReadString(869114) 'filtre diplome
                entries(68) = StringTable.ReadString(626695)
                entries(71) = StringTable.ReadString(869228)
                entries(72) = ""
                entries(73) = StringTable.ReadString(869358)
                ' Slots 74 to 77 come right after the empty slot 72 and slot 73, and this table
                ' uses these lookups nowhere else.
                entries(74) = StringTable.ReadString(878767)
                entries(75) = StringTable.ReadString(878856)
                entries(76) = StringTable.ReadString(878947)
                entries(77) = StringTable.ReadString(879060)
                ' Slots 85 to 88 are the last filled in this table. Slot 88 is the highest index
                ' any caller finds filled here.
                entries(85) = StringTable.ReadString(626792)
                entries(86) = StringTable.ReadString(626827)
                entries(87) = StringTable.ReadString(626622)
                entries(88) = StringTable.ReadString(626544)
        End Select
    End Sub

End Module
End Namespace
