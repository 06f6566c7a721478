' Builds one of three dialog layouts, selected by d, as numbered lines in i, by driving the layout
' state j through a fixed sequence of builder calls. Each case resizes i, then opens blocks with
' headings, most of them after a Push call, and fills the blocks with check boxes, text, numeric
' and decimal lines, labels, and plot and action commands, each stored in its own slot.
' Side-by-side columns come from SaveState, SavePosition and CaptureSnapshot calls and their
' RestoreState, RestorePosition and RestoreSnapshot counterparts, with SetCursorTop moving a
' column to its start and Deactivate and Activate bracketing controls given a fixed left. AddExtra
' receives lists of slot numbers, including companion slots handed to plot commands along with i,
' and each case ends by passing thirteen more slots, i and j to ReportPages.BuildSection. Slot
' numbers tie the calls together: a slot above g throws IndexOutOfRangeException, and a reused
' slot overwrites the earlier line.
Imports ZENDEZO.Enums

Namespace Reporting
    ''' <summary>
    ''' A Module's members are shared, so BuildDialog is called without an instance, and the module
    ''' keeps no state of its own between calls.
    ''' </summary>
    Module ReportLayouts
        ''' <summary>
        ''' Fills the dialog chosen by d. e receives the title, g the top index of i, i the built
        ''' lines, and j is the shared layout state. Any d other than 540, 541 or 542 leaves all
        ''' five arguments as they were, because the Select has no Case Else.
        ''' </summary>
        Public Sub BuildDialog(ByRef d As Integer, ByRef e As String, ByRef g As Integer, ByRef i() As String, ByRef j As PanelLoader.LayoutState)
            ' All twelve locals start at 0, as VB gives every Integer local. Each is assigned only
            ' inside the case that uses it: headingWidth, savedMargin and summaryWidth in case
            ' 540, and the column lefts, boxWidth, fieldWidth and the list values in cases 541 and
            ' 542.
            Dim headingWidth, savedMargin, summaryWidth, left1, left2, left3, boxWidth, fieldWidth, listHeight, listWidth, listId, settingId As Integer
            ' Exactly one case runs per call, and nothing carries from one case to another except
            ' through j, which the caller passes in by reference and gets back.
            Select Case d
                ' Case 540 builds nine headings in this order: 10, 11, 50, 13, 12, 99, 51, 101 and
                ' 146. Each opens the block of controls after it. Heading 50 holds three columns
                ' and heading 51 holds two groups of plot columns, and BuildSection then takes
                ' slots 160 to 172.
                Case 540
                    e = StringTable.ReadString(579434)
                    ' g is set first because it serves twice, as the upper bound handed back to
                    ' the caller and as the ReDim bound, so the two always agree.
                    g = 200
                    ' ReDim on the ByRef array hands the caller a new array of 201 empty slots, 0
                    ' to 200. Slots are filled by number, not in order, and the highest one used
                    ' in this case is 192.
                    ReDim i(g)
                    ' Push starts the first block. Each later block in this case opens with its
                    ' own Push before its heading, with the pairs 130 and 90 (plus -3), 75 and 70,
                    ' 150 and 110, and 120 and 220 (plus True).
                    j.Push(170, 110)
                    ' Heading 10 is built first but sits in slot 10, after slots 1 to 4. A
                    ' control's slot number, not the moment it is built, is how AddExtra and
                    ' BuildSection refer to it.
                    i(10) = j.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    ' The only BuildSizedLine call in the file. It takes both text keys plus 222
                    ' and 390, where the text box lines below take an id and 200.
                    i(1) = j.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(648690), StringTable.ReadString(574220), 222, 0, 390, 0, 0, "", 0, 0)
                    ' Slots 2 to 4 share the type and the 200 in the fifth argument. Slots 3 and 4
                    ' also share the second key 574783 and differ in their label key and in their
                    ' id, 140 against 224.
                    i(2) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(648741), StringTable.ReadString(574452), 1565, 200, 0, 0, "", 0, 0, 0)
                    i(3) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 140, 200, 0, 0, "", 0, 0, 0)
                    i(4) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(614260), StringTable.ReadString(574783), 224, 200, 0, 0, "", 0, 0, 0)
                    i(11) = j.BuildHeadingPanel(StringTable.ReadString(577606), 0, 0, 0)
                    ' Check box arguments run text, a 0 or 1, a number, a left, an extra text and
                    ' two zeros. Here the left is 0, so the box takes the default left from j.
                    i(5) = j.BuildCheckBox(StringTable.ReadString(617797), 0, 225, 0, "", 0, 0)
                    ' The only Push with a third number. It opens heading 50's block of three
                    ' columns.
                    j.Push(130, 90, -3)
                    i(50) = j.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    ' headingWidth is reset before each column's sub-headings: 195 here, then 215
                    ' and 152. Each value applies only to the sub-headings built after it.
                    headingWidth = 195
                    ' The state saved here is restored at two later points with no new SaveState
                    ' in between. Both later columns therefore start from this same state.
                    j.SaveState()
                    j.SavePosition()
                    savedMargin = j.Margin
                    ' First of the four sub-headings in this column (52, 53, 54 and 55) that pass
                    ' headingWidth, so all four get the same 195.
                    i(52) = j.BuildSubHeadingPanel(StringTable.ReadString(646203), headingWidth, 0, 0, 0)
                    ' The numbers in this column run 2452 to 2460 in build order, then 2464 for
                    ' slot 26. The values 2461 to 2463 appear nowhere in this file.
                    i(16) = j.BuildCheckBox(StringTable.ReadString(635239), 1, 2452, 0, "", 0, 0)
                    i(17) = j.BuildCheckBox(StringTable.ReadString(649143), 1, 2453, 0, "", 0, 0)
                    i(18) = j.BuildCheckBox(StringTable.ReadString(203830), 1, 2454, 0, "", 0, 0)
                    i(19) = j.BuildCheckBox(StringTable.ReadString(821286), 0, 2455, 0, "", 0, 0)
                    i(20) = j.BuildCheckBox(StringTable.ReadString(649229), 0, 2456, 0, "", 0, 0)
                    i(53) = j.BuildSubHeadingPanel(StringTable.ReadString(11844), headingWidth, 0, 0, 0)
                    i(21) = j.BuildCheckBox(StringTable.ReadString(649262), 1, 2457, 0, "", 0, 0)
                    i(54) = j.BuildSubHeadingPanel(StringTable.ReadString(203591), headingWidth, 0, 0, 0)
                    i(22) = j.BuildCheckBox(StringTable.ReadString(661362), 1, 2458, 0, "", 0, 0)
                    i(55) = j.BuildSubHeadingPanel(StringTable.ReadString(585791), headingWidth, 0, 0, 0)
                    ' Slot 23 is one of four check boxes in this case with a non-empty fifth
                    ' argument. The others are slots 7, 6 and 156.
                    i(23) = j.BuildCheckBox(StringTable.ReadString(585814), 1, 2459, 0, StringTable.ReadString(821323), 0, 0)
                    ' Spacers take a signed amount: -5 here, 15 at slot 175 and -4 at slot 176.
                    ' None of the three spacer slots appears in any AddExtra list.
                    i(178) = j.BuildSpacer(-5)
                    ' This left offset of j.Padding + 23 is also used by slots 92, 93 and 94 in
                    ' the storage section.
                    i(24) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(649305), 0, 640, 1551, 50, j.Padding + 23, 103, "", 0, 0, 0)
                    i(25) = j.BuildCheckBox(StringTable.ReadString(656288), 0, 2460, 0, "", 0, 0)
                    i(26) = j.BuildCheckBox(StringTable.ReadString(653798), 0, 2464, 0, "", 0, 0)
                    ' Captured once slot 26 ends the first column. The second and third columns
                    ' are both built before the matching RestoreSnapshot.
                    j.CaptureSnapshot(True)
                    ' Here the cursor top is set before RestoreState. At tops 335 and 485 in the
                    ' plot block, and at every top in cases 541 and 542, it is set after
                    ' RestoreState instead.
                    j.SetCursorTop(j.Padding + 195)
                    ' Returns to the state saved before the first column, so this column starts
                    ' where that one did.
                    j.RestoreState()
                    headingWidth = 215
                    i(56) = j.BuildSubHeadingPanel(StringTable.ReadString(821332), headingWidth, 0, 0, 0)
                    i(57) = j.BuildLabelTitle(StringTable.ReadString(649407), 0, 0, 0, 0)
                    ' Combo 91 passes 195 and 3 where most combos pass zeros. Its second text is
                    ' the empty string, while combos 8, 9 and 173 pass a second key.
                    i(91) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(649464), "", 648, 1564, 195, 0, 3, "", 0, 0, 0)
                    ' Slots 89 and 28 read the same label keys (649634 and 649669) as slots 30 and
                    ' 31 below. They pass 1 instead of 0 in the second argument, and 2465 and 2466
                    ' instead of 2468 and 2469.
                    i(89) = j.BuildCheckBox(StringTable.ReadString(649634), 1, 2465, 0, "", 0, 0)
                    i(28) = j.BuildCheckBox(StringTable.ReadString(649669), 1, 2466, 0, "", 0, 0)
                    i(175) = j.BuildSpacer(15)
                    ' This sub-heading passes the literal 385 rather than headingWidth, so
                    ' changing headingWidth leaves it as it is.
                    i(58) = j.BuildSubHeadingPanel(StringTable.ReadString(646586), 385, 0, 0, 0)
                    ' Slot 15 is built after sub-heading 58 but before the SavePosition, so it
                    ' lies outside the two-column block that SavePosition and RestorePosition
                    ' enclose.
                    i(15) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(535951), 1, 1912, 1123, 150, 0, 50, "", 0, 0, 0)
                    j.SavePosition()
                    i(177) = j.BuildLabelTitle(StringTable.ReadString(821383), 0, 0, 0, 0)
                    j.Deactivate()
                    ' Controls built between Deactivate and Activate get an explicit left
                    ' position. This title sits at j.Padding + 197, three units left of the
                    ' j.Padding + 200 used by the check boxes below it.
                    i(59) = j.BuildLabelTitle(StringTable.ReadString(821406), j.Padding + 200 - 3, 0, 0, 0)
                    j.Activate()
                    ' From here the check boxes alternate. Slots 29 to 34 take the default left
                    ' and slots 35 to 40 take j.Padding + 200. Each fixed-position box is built
                    ' right after its partner, so the order of the pairs must be kept.
                    i(29) = j.BuildCheckBox(StringTable.ReadString(821453), 0, 2467, 0, "", 0, 0)
                    j.Deactivate()
                    i(35) = j.BuildCheckBox(StringTable.ReadString(14010), 0, 2473, j.Padding + 200, "", 0, 0)
                    j.Activate()
                    i(30) = j.BuildCheckBox(StringTable.ReadString(649634), 0, 2468, 0, "", 0, 0)
                    j.Deactivate()
                    i(36) = j.BuildCheckBox(StringTable.ReadString(649880), 0, 2474, j.Padding + 200, "", 0, 0)
                    j.Activate()
                    i(31) = j.BuildCheckBox(StringTable.ReadString(649669), 0, 2469, 0, "", 0, 0)
                    j.Deactivate()
                    i(37) = j.BuildCheckBox(StringTable.ReadString(649921), 0, 2475, j.Padding + 200, "", 0, 0)
                    j.Activate()
                    i(32) = j.BuildCheckBox(StringTable.ReadString(821494), 0, 2470, 0, "", 0, 0)
                    j.Deactivate()
                    i(38) = j.BuildCheckBox(StringTable.ReadString(649956), 0, 2476, j.Padding + 200, "", 0, 0)
                    j.Activate()
                    i(33) = j.BuildCheckBox(StringTable.ReadString(649753), 0, 2471, 0, "", 0, 0)
                    j.Deactivate()
                    i(39) = j.BuildCheckBox(StringTable.ReadString(650003), 0, 2477, j.Padding + 200, "", 0, 0)
                    j.Activate()
                    i(34) = j.BuildCheckBox(StringTable.ReadString(649788), 0, 2472, 0, "", 0, 0)
                    j.Deactivate()
                    i(40) = j.BuildCheckBox(StringTable.ReadString(821543), 0, 2478, j.Padding + 200, "", 0, 0)
                    j.Activate()
                    ' Pairs with the SavePosition just before i(177), the most recent one.
                    j.RestorePosition()

                    j.SetCursorTop(j.Padding + 213)
                    headingWidth = 152
                    ' Restores the same state a second time for the third column. The cursor top
                    ' is set first to j.Padding + 213, 18 below the j.Padding + 195 used for the
                    ' second column.
                    j.RestoreState()
                    ' Sub-heading 184 reads key 647405, the same key as sub-heading 186 in the
                    ' plot block.
                    i(184) = j.BuildSubHeadingPanel(StringTable.ReadString(647405), headingWidth, 0, 0, 0)
                    ' All four summary commands in this column share width 135. The matching
                    ' commands in the plot section use 140.
                    summaryWidth = 135
                    ' These four commands read the same four keys as slots 187, 188, 190 and 191
                    ' in the plot block. Here the second argument is 204, 205, 206 and 209, and
                    ' there it is 2488 to 2491. Slot 181 is left unused here, as slot 189 is
                    ' there.
                    i(179) = j.BuildActionCommand(StringTable.ReadString(647468), 204, 0, 0, summaryWidth, 0, 0)
                    i(180) = j.BuildActionCommand(StringTable.ReadString(647491), 205, 0, 0, summaryWidth, 0, 0)
                    i(182) = j.BuildActionCommand(StringTable.ReadString(647510), 206, 0, 0, summaryWidth, 0, 0)
                    i(183) = j.BuildActionCommand(StringTable.ReadString(647531), 209, 0, 0, summaryWidth, 0, 0)

                    ' Each number must match a slot assigned in the block above. Slot 57 and the
                    ' spacer slots 175 and 178 are not in the list.
                    j.AddExtra({52, 16, 17, 18, 19, 20, 53, 21, 54, 22, 55, 23, 24, 25, 26, 56, 91, 89, 28, 58, 15, 177, 29, 30, 31, 32, 33, 34, 59, 35, 36, 37, 38, 39, 40, 179, 180, 182, 183})
                    ' Pairs with CaptureSnapshot(True) after i(26).
                    j.RestoreSnapshot(True)

                    i(13) = j.BuildHeadingPanel(StringTable.ReadString(821598), 0, 0, 0)
                    ' Restored after label 174, so check boxes 192 and 14 are laid out from the
                    ' same start as combo 8, at the literal left 375.
                    j.SaveState()
                    ' Combos 8 and 9 both pass 9 as their first number and differ in the second,
                    ' 411 against 1552.
                    i(8) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(575836), StringTable.ReadString(575861), 9, 411, 0, 0, 0, "", 0, 0, 0)
                    i(9) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(580190), StringTable.ReadString(608809), 9, 1552, 0, 0, 0, "", 0, 0, 0)
                    ' Slot 173 passes the same two keys and 1602 as combo 12 in cases 541 and 542.
                    ' In both places a label with key 29421 follows at a fixed left.
                    i(173) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 412, 0, 0, 0, "", 0, 0, 0)
                    j.Deactivate()
                    ' The left here works out to j.Padding + 90 + 130 + 2 = j.Padding + 222.
                    i(174) = j.BuildLabel(StringTable.ReadString(29421), j.Padding + 90 + 130 + 2, 0, 0, 0)
                    j.Activate()
                    ' Pairs with RestoreSnapshot after the AddExtra below.
                    j.CaptureSnapshot(True)
                    j.RestoreState()
                    ' Slots 192 and 14 pass left 375 with no surrounding Deactivate, unlike the
                    ' fixed-left check boxes 35 to 40.
                    i(192) = j.BuildCheckBox(StringTable.ReadString(575870), 0, 1555, 375, "", 0, 0)
                    i(14) = j.BuildCheckBox(StringTable.ReadString(576910), 0, 1553, 375, "", 0, 0)

                    ' Heading slot 13 is listed, but label slot 174 is not.
                    j.AddExtra({13, 8, 9, 173, 192, 14})
                    j.RestoreSnapshot(True)

                    i(12) = j.BuildHeadingPanel(StringTable.ReadString(653318), 0, 0, 0)
                    ' Combos 63 and 106 share 120 as their third number. Slot 106 adds the fixed
                    ' left j.Padding + 230, which is 8 more than label 174's j.Padding + 222.
                    i(63) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 120, 0, 100, "", 0, 0, 0)
                    i(7) = j.BuildCheckBox(StringTable.ReadString(821683), 0, 1577, 0, StringTable.ReadString(664541), 0, 0)
                    j.Deactivate()
                    i(106) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(585343), StringTable.ReadString(6315), 651, 1576, 120, j.Padding + 230, 140, "", 0, 0, 0)
                    j.Activate()

                    i(176) = j.BuildSpacer(-4)
                    i(6) = j.BuildCheckBox(StringTable.ReadString(656788), 0, 1566, 0, StringTable.ReadString(821738), 0, 0)
                    i(107) = j.BuildSubHeadingPanel(StringTable.ReadString(650414), 0, 0, 0, 0)
                    ' The only SetBoundaries call in the file. It follows sub-heading 107, so that
                    ' heading is built before the new values and combo 105 after them.
                    j.SetBoundaries(135, 110)
                    i(105) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(657077), StringTable.ReadString(584545), 1605, 423, 389, 0, 0, "", 0, 0, 0)
                    j.Deactivate()
                    ' This label's left is the literal 560, with no j.Padding term, unlike label
                    ' 174's j.Padding + 222.
                    i(108) = j.BuildLabel(StringTable.ReadString(29421), 560, 0, 0, 0)
                    j.Activate()

                    j.SaveState()
                    Dim PSM As Integer = 100
                    i(102) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(646087), StringTable.ReadString(584601), 645, 1560, 0, 0, 0, "", 0, 0, 0)
                    ' Slot 103 is a numeric line between two combos. Like 102 and 104, it passes
                    ' zeros for every size and position argument.
                    i(103) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(650515), 0, 644, 1559, 0, 0, 0, "", 0, 0, 0)
                    i(104) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(646104), StringTable.ReadString(5938), 69, 1561, 0, 0, 0, "", 0, 0, 0)
                    j.RestoreState()
                    ' Slots 97 and 98 share these three sizes: 129, 320 and 110.
                    Dim w2 As Integer = 320
                    Dim h2 As Integer = 129
                    Dim h3 As Integer = 110
                    i(97) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598179), 0, 89, 141, h2, w2, h3, "", 0, 0, 0)
                    ' Slot 98 differs from slot 97 in its key, in the 1 in its third argument, and
                    ' in its pair of numbers, 647 and 1563 against 89 and 141.
                    i(98) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(646121), 1, 647, 1563, h2, w2, h3, "", 0, 0, 0)
                    ' Slots 63, 7, 106, 6, 107 and 105 built above are not in this list. Only the
                    ' five lines from the saved-state block onward are.
                    j.AddExtra({102, 103, 104, 97, 98})

                    j.Push(75, 70)
                    i(99) = j.BuildHeadingPanel(StringTable.ReadString(657114), 0, 0, 0)
                    i(69) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 90, 0, 0, "", 0, 0, 0)
                    i(100) = j.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                    ' The twelve decimal lines that follow all pass 132 and 1602. They differ only
                    ' in their text and in whether they use _Decimals.Four or _Decimals.All.
                    j.SetPosition2(200)
                    ' Slots are filled 78, 79, 80, 77, 60, then 81 to 87. Five lines (60, 82, 83,
                    ' 86 and 87) use _Decimals.All, and the other seven use _Decimals.Four.
                    i(78) = j.BuildDecimalLine(StringTable.ReadString(625432), _Decimals.Four, 132, 1602, 0, 0, 0)
                    i(79) = j.BuildDecimalLine(StringTable.ReadString(821857), _Decimals.Four, 132, 1602, 0, 0, 0)
                    i(80) = j.BuildDecimalLine(StringTable.ReadString(657243), _Decimals.Four, 132, 1602, 0, 0, 0)
                    i(77) = j.BuildDecimalLine(StringTable.ReadString(577062), _Decimals.Four, 132, 1602, 0, 0, 0)
                    i(60) = j.BuildDecimalLine(StringTable.ReadString(657300), _Decimals.All, 132, 1602, 0, 0, 0)
                    i(81) = j.BuildDecimalLine(StringTable.ReadString(821906), _Decimals.Four, 132, 1602, 0, 0, 0)

                    i(82) = j.BuildDecimalLine(StringTable.ReadString(37316), _Decimals.All, 132, 1602, 0, 0, 0)
                    i(83) = j.BuildDecimalLine(StringTable.ReadString(37311), _Decimals.All, 132, 1602, 0, 0, 0)
                    i(84) = j.BuildDecimalLine(StringTable.ReadString(650108), _Decimals.Four, 132, 1602, 0, 0, 0)
                    i(85) = j.BuildDecimalLine(StringTable.ReadString(821945), _Decimals.Four, 132, 1602, 0, 0, 0)
                    i(86) = j.BuildDecimalLine(StringTable.ReadString(821992), _Decimals.All, 132, 1602, 0, 0, 0)
                    i(87) = j.BuildDecimalLine(StringTable.ReadString(650183), _Decimals.All, 132, 1602, 0, 0, 0)
                    ' Opens heading 51's plot block. The check boxes here take the unbroken run
                    ' 2479 to 2487 and the four commands take 2488 to 2491, though the commands
                    ' are built before check box 42.
                    j.Push(150, 110)
                    i(51) = j.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    j.SavePosition()
                    ' Sub-heading 128 reads the same key, 822039, as check box 41 beneath it.
                    i(128) = j.BuildSubHeadingPanel(StringTable.ReadString(822039), 120, 0, 0, 0)
                    j.Deactivate()
                    ' These two sub-headings get fixed lefts of j.Padding + 145 and j.Padding +
                    ' 440. The second shares both its left and its width of 160 with i(130)
                    ' further down.
                    i(185) = j.BuildSubHeadingPanel(StringTable.ReadString(657623), 270, j.Padding + 145, 0, 0)
                    i(186) = j.BuildSubHeadingPanel(StringTable.ReadString(647405), 160, j.Padding + 440, 0, 0)
                    j.Activate()
                    ' Restored three times below, before tops 190, 335 and 485, so each of those
                    ' rows starts from this one saved state until the SaveState after sub-heading
                    ' 130 takes over.
                    j.SaveState()
                    i(41) = j.BuildCheckBox(StringTable.ReadString(822039), 1, 2479, 0, "", 0, 0)
                    ' The 72 is a slot number passed together with the array i. No line here
                    ' assigns slot 72, yet AddExtra lists it right after 71, so it must not be
                    ' given to any other control.
                    i(71) = j.BuildScatterCommand(_PlotSubType.OneGroupTrendLine, 72, i, 0, 0, 0, 0)
                    j.CaptureSnapshot(True)
                    ' The plot checks in this column start at the default top and then at tops 190
                    ' and 335. The four action commands start at 485, giving gaps of 145 and 150.
                    j.SetCursorTop(190)
                    j.RestoreState()
                    i(47) = j.BuildCheckBox(StringTable.ReadString(39448), 1, 2480, 0, "", 0, 0)
                    ' Histogram and probability commands also get a companion slot with i: 123
                    ' here and 127 for slot 126. Both are one above their own slot, as 72 is for
                    ' 71.
                    i(122) = j.BuildHistogramCommand(_HistoPlotSubType.Regular, 123, i, 0)
                    j.RestoreState()
                    j.SetCursorTop(335)
                    i(48) = j.BuildCheckBox(StringTable.ReadString(320319), 1, 2481, 0, "", 0, 0)
                    i(126) = j.BuildProbCommand(_ProbPlotSubType.ManyGroups, 127, i, 0, 0)
                    j.RestoreState()
                    j.SetCursorTop(485)
                    Dim actionWidth As Integer = 140
                    i(187) = j.BuildActionCommand(StringTable.ReadString(647468), 2488, 0, 0, actionWidth, 0, 0)
                    i(188) = j.BuildActionCommand(StringTable.ReadString(647491), 2489, 0, 0, actionWidth, 0, 0)
                    i(190) = j.BuildActionCommand(StringTable.ReadString(647510), 2490, 0, 0, actionWidth, 0, 0)
                    i(191) = j.BuildActionCommand(StringTable.ReadString(647531), 2491, 0, 0, actionWidth, 0, 0)

                    ' Undoes the SavePosition taken after heading i(51). RestoreSnapshot then
                    ' pairs with the CaptureSnapshot after i(71).
                    j.RestorePosition()
                    j.RestoreSnapshot(True)
                    ' Sub-heading 129 passes 415, where sub-heading 128 passes 120. Only
                    ' sub-heading 130 repeats the first group's fixed left, j.Padding + 440,
                    ' together with 160.
                    i(129) = j.BuildSubHeadingPanel(StringTable.ReadString(647566), 415, 0, 0, 0)
                    j.Deactivate()
                    i(130) = j.BuildSubHeadingPanel(StringTable.ReadString(657678), 160, j.Padding + 440, 0, 0)
                    j.Activate()
                    ' This SaveState takes over from the one after sub-heading 186 for the
                    ' RestoreState calls that precede tops 190, 335 and 485 in this group.
                    j.SaveState() : j.SavePosition()
                    i(42) = j.BuildCheckBox(StringTable.ReadString(592628), 1, 2482, 0, "", 0, 0)
                    ' The second group's scatter commands pass 0, 0, 1, 0 in their last four
                    ' arguments, where slot 71 passes four zeros.
                    i(75) = j.BuildScatterCommand(_PlotSubType.ResidvsX, 76, i, 0, 0, 1, 0)
                    j.CaptureSnapshot(True)
                    j.RestoreState()
                    ' The second plot group uses the same tops, 190, 335 and 485, as the first
                    ' group, so a change to one group's spacing belongs in both.
                    j.SetCursorTop(190)
                    i(43) = j.BuildCheckBox(StringTable.ReadString(650198), 0, 2483, 0, "", 0, 0)
                    i(64) = j.BuildScatterCommand(_PlotSubType.AbsResidvsX, 65, i, 0, 0, 1, 0)
                    j.RestoreState()
                    j.SetCursorTop(335)
                    i(44) = j.BuildCheckBox(StringTable.ReadString(650231), 0, 2484, 0, "", 0, 0)
                    ' The companion here is 111, not 69 as the one-above pattern would give. Slot
                    ' 69 already holds the numeric line under heading 99.
                    i(68) = j.BuildScatterCommand(_PlotSubType.RStudentvsX, 111, i, 0, 0, 1, 0)
                    j.RestoreState()
                    j.SetCursorTop(485)
                    i(157) = j.BuildCheckBox(StringTable.ReadString(657735), 0, 2485, 0, "", 0, 0)
                    i(158) = j.BuildHistogramCommand(_HistoPlotSubType.Regular, 159, i, 0)
                    ' Returns to the position saved after i(130). The SaveState right after it
                    ' makes this point the state restored before i(46).
                    j.RestorePosition() : j.SaveState()
                    ' Slots 45 and 46 follow the default-then-190 pattern of the other columns but
                    ' stop after two rows.
                    i(45) = j.BuildCheckBox(StringTable.ReadString(657776), 0, 2486, 0, "", 0, 0)
                    i(114) = j.BuildScatterCommand(_PlotSubType.ResidvsRow, 115, i, 0, 0, 1, 0)
                    j.RestoreState()
                    j.SetCursorTop(190)
                    i(46) = j.BuildCheckBox(StringTable.ReadString(657803), 0, 2487, 0, "", 0, 0)
                    i(118) = j.BuildScatterCommand(_PlotSubType.SerialCorr, 119, i, 0, 0, 1, 0)
                    ' Every number here is a slot filled above, including the companion slots
                    ' passed to the plot commands (72, 76, 65, 111, 115, 119, 123, 127, 159).
                    ' Renumbering a control means changing it in this list as well.
                    j.AddExtra({128, 41, 71, 72, 185, 47, 122, 123, 48, 126, 127, 129, 42, 75, 76, 43, 64, 65, 44, 68, 111, 45, 114, 115, 46, 118, 119, 130, 157, 158, 159, 187, 188, 190, 191})

                    i(101) = j.BuildHeadingPanel(StringTable.ReadString(822062), 0, 0, 0)
                    i(88) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(650336), 1, 27, 635, 0, 0, 0, "", 0, 0, 0)
                    i(90) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(822083), 0, 27, 635, 0, 0, 0, "", 0, 0, 0)
                    ' The same Push(120, 220, True) comes before the storage heading, key 580513,
                    ' in all three cases.
                    j.Push(120, 220, True)
                    i(146) = j.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    j.SaveState()
                    ' Every storage check box passes 1361, so this number does not tell them
                    ' apart; only the text key and the slot do. The first column holds slots 132
                    ' to 143.
                    i(132) = j.BuildCheckBox(StringTable.ReadString(647756), 0, 1361, 0, "", 0, 0)
                    i(133) = j.BuildCheckBox(StringTable.ReadString(650740), 0, 1361, 0, "", 0, 0)
                    i(134) = j.BuildCheckBox(StringTable.ReadString(650817), 0, 1361, 0, "", 0, 0)
                    i(135) = j.BuildCheckBox(StringTable.ReadString(650886), 0, 1361, 0, "", 0, 0)
                    i(136) = j.BuildCheckBox(StringTable.ReadString(650955), 0, 1361, 0, "", 0, 0)
                    i(137) = j.BuildCheckBox(StringTable.ReadString(651040), 0, 1361, 0, "", 0, 0)
                    i(138) = j.BuildCheckBox(StringTable.ReadString(651117), 0, 1361, 0, "", 0, 0)
                    i(139) = j.BuildCheckBox(StringTable.ReadString(651194), 0, 1361, 0, "", 0, 0)
                    i(140) = j.BuildCheckBox(StringTable.ReadString(651217), 0, 1361, 0, "", 0, 0)
                    i(141) = j.BuildCheckBox(StringTable.ReadString(651286), 0, 1361, 0, "", 0, 0)
                    i(142) = j.BuildCheckBox(StringTable.ReadString(651355), 0, 1361, 0, "", 0, 0)
                    i(143) = j.BuildCheckBox(StringTable.ReadString(651432), 0, 1361, 0, "", 0, 0)
                    ' The state saved just before i(132) is restored here. SavePosition is taken
                    ' before the second column moves the cursor, and RestorePosition at the end of
                    ' the block returns to it.
                    j.RestoreState() : j.SavePosition()
                    ' The second column of storage check boxes starts at top 330. Slot 146 is
                    ' skipped in this run because heading i(146) above already uses it.
                    j.SetCursorTop(330)
                    i(144) = j.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                    i(145) = j.BuildCheckBox(StringTable.ReadString(651509), 0, 1361, 0, "", 0, 0)
                    i(147) = j.BuildCheckBox(StringTable.ReadString(648322), 0, 1361, 0, "", 0, 0)
                    i(148) = j.BuildCheckBox(StringTable.ReadString(648349), 0, 1361, 0, "", 0, 0)
                    i(149) = j.BuildCheckBox(StringTable.ReadString(651526), 0, 1361, 0, "", 0, 0)
                    i(150) = j.BuildCheckBox(StringTable.ReadString(648438), 0, 1361, 0, "", 0, 0)
                    i(151) = j.BuildCheckBox(StringTable.ReadString(648379), 0, 1361, 0, "", 0, 0)
                    i(152) = j.BuildCheckBox(StringTable.ReadString(648392), 0, 1361, 0, "", 0, 0)
                    i(153) = j.BuildCheckBox(StringTable.ReadString(651539), 0, 1361, 0, "", 0, 0)
                    i(154) = j.BuildCheckBox(StringTable.ReadString(651612), 0, 1361, 0, "", 0, 0)
                    i(155) = j.BuildCheckBox(StringTable.ReadString(651703), 0, 1361, 0, "", 0, 0)
                    i(156) = j.BuildCheckBox(StringTable.ReadString(651794), 0, 1361, 0, StringTable.ReadString(651819), 0, 0)
                    ' Slots 92 to 94 all pass 100 and 155 around the shared left. Only their keys,
                    ' their 0 or 1 and their two numbers differ.
                    i(92) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(651846), StringTable.ReadString(93026), 641, 231, 100, j.Padding + 23, 155, "", 0, 0, 0)
                    i(93) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(651905), 1, 642, 230, 100, j.Padding + 23, 155, "", 0, 0, 0)
                    i(94) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(651954), 0, 643, 254, 100, j.Padding + 23, 155, "", 0, 0, 0)
                    ' Lists all 24 check boxes from both columns plus slots 92 to 94. Heading 146
                    ' is not listed.
                    j.AddExtra({132, 133, 134, 135, 136, 137, 138, 139, 140, 141, 142, 143, 144, 145, 147, 148, 149, 150, 151, 152, 153, 154, 155, 156, 92, 93, 94})
                    j.RestorePosition()

                    ' BuildSection receives the thirteen slots 160 to 172 along with the array and
                    ' the layout state. No line above may use those numbers, and they must stay
                    ' within g (200 here).
                    ReportPages.BuildSection(160, 161, 162, 163, 164, 165, 166, 167, 168, 169, 170, 171, 172, i, j, False, False)

                ' Case 541 uses a smaller array than case 540. Its only save and restore is one
                ' SaveState with two RestoreState calls around the plot columns, and it calls
                ' AddExtra once.
                Case 541
                    ' Cases 541 and 542 read the same title key, 741555, so both dialogs get the
                    ' same title.
                    e = StringTable.ReadString(741555)
                    g = 154
                    ' g = 154 gives slots 0 to 154, and the BuildSection call at the end of this
                    ' case uses slot 154 itself. Any new slot above 154 needs g raised first.
                    ReDim i(g)
                    ' Six Push calls open this case's blocks. Heading 118 follows later without
                    ' its own Push, so it shares this first one.
                    j.Push(155, 130)
                    ' The columns are 175 apart: 125, 300 and 475. The three titles in slots 139
                    ' to 141 and both rows of text boxes use these same three values, so a change
                    ' to one column's left must be made everywhere it is used.
                    left1 = 125 : left2 = 300 : left3 = 475
                    i(117) = j.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    j.SetPosition2(2)
                    ' The first row puts title 139 at left1 while active and titles 140 and 141
                    ' deactivated. The two rows after it instead put a label (116, then 115) in
                    ' while active and all three text boxes deactivated at left1, left2 and left3.
                    i(139) = j.BuildLabelTitle(StringTable.ReadString(687728), left1, 0, 0, 0)
                    j.Deactivate()
                    i(140) = j.BuildLabelTitle(StringTable.ReadString(687753), left2, 0, 0, 0)
                    i(141) = j.BuildLabelTitle(StringTable.ReadString(687784), left3, 0, 0, 0)
                    j.Activate()
                    i(116) = j.BuildLabel(StringTable.ReadString(687815), 0, 0, 0, 0)
                    j.Deactivate()
                    ' The sixth argument carries the column left, and the fifth is 0 here where
                    ' case 540's text boxes pass 200. Ids 1829 to 1834 run across both rows in
                    ' build order.
                    i(1) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687834), StringTable.ReadString(574452), 1829, 0, left1, 0, "", 0, 0, 0)
                    i(2) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687895), StringTable.ReadString(574452), 1830, 0, left2, 0, "", 0, 0, 0)
                    i(3) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687962), StringTable.ReadString(574452), 1831, 0, left3, 0, "", 0, 0, 0)
                    j.Activate()
                    i(115) = j.BuildLabel(StringTable.ReadString(688029), 0, 0, 0, 0)
                    j.Deactivate()
                    i(4) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(688044), StringTable.ReadString(574452), 1832, 0, left1, 0, "", 0, 0, 0)
                    ' The second row fills slots 4, 18 and 19, because slots 5 and 6 go to the two
                    ' text boxes under sub-heading 119.
                    i(18) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(688101), StringTable.ReadString(574452), 1833, 0, left2, 0, "", 0, 0, 0)
                    i(19) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(688164), StringTable.ReadString(574452), 1834, 0, left3, 0, "", 0, 0, 0)
                    j.Activate()

                    boxWidth = 140 : fieldWidth = 180
                    i(119) = j.BuildSubHeadingPanel(StringTable.ReadString(685320), 0, 0, 0, 0)
                    ' Both text boxes under this sub-heading get fieldWidth - 10 = 170.
                    i(5) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(607843), StringTable.ReadString(574783), 3489, 200, 0, fieldWidth - 10, "", 0, 0, 0)
                    i(6) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(819978), StringTable.ReadString(574783), 3488, 200, 0, fieldWidth - 10, "", 0, 0, 0)
                    i(118) = j.BuildHeadingPanel(StringTable.ReadString(820015), 0, 0, 0)
                    ' These four lines pass fieldWidth, 180, in the eighth argument, 10 more than
                    ' the text boxes above. Slots 88 and 82 pass 110 before it, and slots 61 and
                    ' 62 pass 200.
                    i(88) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(822132), 0, 2004, 3502, 110, 0, fieldWidth, "", 0, 0, 0)
                    i(82) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(820188), 0, 1797, 3495, 110, 0, fieldWidth, "", 0, 0, 0)
                    ' Slots 61 and 62 share 2003. They differ in the 0 or 1 and in 3500 against
                    ' 3501.
                    i(61) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(820313), 0, 2003, 3500, 200, 0, fieldWidth, "", 0, 0, 0)
                    i(62) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(820334), 1, 2003, 3501, 200, 0, fieldWidth, "", 0, 0, 0)
                    j.Push(116, 130)
                    i(41) = j.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                    i(42) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(820577), StringTable.ReadString(581744), 2002, 3503, 0, 0, 0, "", 0, 0, 0)
                    j.Push(135, 110)
                    i(120) = j.BuildHeadingPanel(StringTable.ReadString(251297), 0, 0, 0)
                    i(25) = j.BuildSubHeadingPanel(StringTable.ReadString(820612), 200, 0, 0, 0)
                    ' Most check boxes in this case pass 226; only 20 (1553) and the storage boxes
                    ' 110 to 114 (1361) differ. Slot 28 reads the same key as slot 16 in case 540.
                    i(28) = j.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                    i(16) = j.BuildCheckBox(StringTable.ReadString(626544), 1, 226, 0, "", 0, 0)
                    i(17) = j.BuildCheckBox(StringTable.ReadString(820639), 1, 226, 0, "", 0, 0)
                    i(15) = j.BuildCheckBox(StringTable.ReadString(820688), 1, 226, 0, "", 0, 0)
                    i(30) = j.BuildSubHeadingPanel(StringTable.ReadString(820751), 250, 0, 0, 0)
                    i(31) = j.BuildCheckBox(StringTable.ReadString(820778), 1, 226, 0, "", 0, 0)
                    i(32) = j.BuildCheckBox(StringTable.ReadString(820825), 1, 226, 0, "", 0, 0)
                    i(33) = j.BuildCheckBox(StringTable.ReadString(820878), 1, 226, 0, "", 0, 0)
                    i(34) = j.BuildCheckBox(StringTable.ReadString(820929), 1, 226, 0, "", 0, 0)
                    i(35) = j.BuildCheckBox(StringTable.ReadString(820974), 1, 226, 0, "", 0, 0)
                    i(121) = j.BuildSubHeadingPanel(StringTable.ReadString(659738), 0, 0, 0, 0)
                    ' Combo 12 and label 24 repeat the combo 173 and label 174 pair from case 540,
                    ' here with 118 and the literal left 254.
                    i(12) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 3077, 90, 0, 118, "", 0, 0, 0)
                    j.Deactivate()
                    i(24) = j.BuildLabel(StringTable.ReadString(29421), 254, 0, 0, 0)
                    j.Activate()
                    j.Push(105, 110)
                    ' All twelve numeric lines below share listId 50, settingId 1169 and height
                    ' 136. Only the label text and the third argument (5, 6 or 3) differ from line
                    ' to line.
                    listHeight = 136 : listWidth = 350 : listId = 50 : settingId = 1169
                    i(122) = j.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    ' Check box 20 reuses key 576910 and number 1553 from slot 14 in case 540.
                    ' Sub-heading 123 reuses the key of sub-heading 100 there.
                    i(20) = j.BuildCheckBox(StringTable.ReadString(576910), 1, 1553, 0, "", 0, 0)
                    i(123) = j.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                    ' Slot 91 is built after slot 93, so slots 90 to 101 are not filled in order.
                    ' Only slot 94 passes 6, and only slots 95 and 101 pass 3.
                    i(90) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(822173), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(92) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(821045), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(93) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(821058), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(91) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598137), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(94) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(638789), 6, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(95) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(622347), 3, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(96) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(821080), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(97) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(773984), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(98) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(635304), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(99) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(821085), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(100) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(821110), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(101) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(821137), 3, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    j.Push(110, 110)
                    ' Heading 138 reads the same key as heading 51 in case 540.
                    i(138) = j.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    ' Restored twice, so the forest column and both scatter columns start from
                    ' here. The two later columns then move to j.Padding + 200.
                    j.SaveState()
                    i(9) = j.BuildCheckBox(StringTable.ReadString(181224), 0, 226, 0, "", 0, 0)
                    i(71) = j.BuildForestCommand(_ForestSubType.Means, 72, i, 0)
                    j.RestoreState()
                    ' Both later plot columns in this section start at j.Padding + 200. Each
                    ' begins from the state saved before i(9).
                    j.SetCursorTop(j.Padding + 200)
                    i(44) = j.BuildCheckBox(StringTable.ReadString(686068), 1, 226, 0, "", 0, 0)
                    ' Each scatter command here ends in 0, 0, 1, 1, except L_Abbe, which ends in
                    ' 0, 1, 1, 1. Case 540's scatter commands end in 0 instead.
                    i(75) = j.BuildScatterCommand(_PlotSubType.Radial, 76, i, 0, 0, 1, 1)
                    i(83) = j.BuildCheckBox(StringTable.ReadString(686091), 1, 226, 0, "", 0, 0)
                    i(64) = j.BuildScatterCommand(_PlotSubType.L_Abbe, 65, i, 0, 1, 1, 1)
                    j.RestoreState()
                    j.SetCursorTop(j.Padding + 200)
                    i(103) = j.BuildCheckBox(StringTable.ReadString(821200), 1, 226, 0, "", 0, 0)
                    ' Slots 104 and 107 both use _PlotSubType.Funnel, with companions 105 and 108.
                    ' Check box 106 passes 0 where check box 103 passes 1.
                    i(104) = j.BuildScatterCommand(_PlotSubType.Funnel, 105, i, 0, 0, 1, 1)
                    i(106) = j.BuildCheckBox(StringTable.ReadString(821245), 0, 226, 0, "", 0, 0)
                    i(107) = j.BuildScatterCommand(_PlotSubType.Funnel, 108, i, 0, 0, 1, 1)
                    ' Slots 72, 76, 65, 105 and 108 are companion slots passed to the plot
                    ' commands above. They are listed here even though no line in this case
                    ' assigns them.
                    j.AddExtra({9, 71, 72, 44, 75, 76, 83, 64, 65, 103, 104, 105, 106, 107, 108})
                    j.Push(120, 220, True)
                    i(136) = j.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    ' This case has only five storage check boxes, all passing 1361 like case
                    ' 540's, and none of them appears in an AddExtra list.
                    i(110) = j.BuildCheckBox(StringTable.ReadString(9252), 0, 1361, 0, "", 0, 0)
                    i(111) = j.BuildCheckBox(StringTable.ReadString(688281), 0, 1361, 0, "", 0, 0)
                    i(112) = j.BuildCheckBox(StringTable.ReadString(688346), 0, 1361, 0, "", 0, 0)
                    i(113) = j.BuildCheckBox(StringTable.ReadString(688429), 0, 1361, 0, "", 0, 0)
                    i(114) = j.BuildCheckBox(StringTable.ReadString(688512), 0, 1361, 0, "", 0, 0)
                    ' Slots 142 to 154 start just above titles 139 to 141, so those title slots
                    ' must stay below 142.
                    ReportPages.BuildSection(142, 143, 144, 145, 146, 147, 148, 149, 150, 151, 152, 153, 154, i, j, False, False)

                ' This case repeats case 541 line for line, with two exceptions. i(88) uses a
                ' different text and passes 1, 2005, 3504 instead of 0, 2004, 3502, and i(9)
                ' passes 1 instead of 0. Any other edit has to be made in both cases.
                Case 542
                    e = StringTable.ReadString(741555)
                    g = 154
                    ReDim i(g)
                    j.Push(155, 130)
                    left1 = 125 : left2 = 300 : left3 = 475
                    i(117) = j.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    j.SetPosition2(2)
                    i(139) = j.BuildLabelTitle(StringTable.ReadString(687728), left1, 0, 0, 0)
                    j.Deactivate()
                    i(140) = j.BuildLabelTitle(StringTable.ReadString(687753), left2, 0, 0, 0)
                    i(141) = j.BuildLabelTitle(StringTable.ReadString(687784), left3, 0, 0, 0)
                    j.Activate()
                    i(116) = j.BuildLabel(StringTable.ReadString(687815), 0, 0, 0, 0)
                    j.Deactivate()
                    i(1) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687834), StringTable.ReadString(574452), 1829, 0, left1, 0, "", 0, 0, 0)
                    i(2) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687895), StringTable.ReadString(574452), 1830, 0, left2, 0, "", 0, 0, 0)
                    i(3) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(687962), StringTable.ReadString(574452), 1831, 0, left3, 0, "", 0, 0, 0)
                    j.Activate()
                    i(115) = j.BuildLabel(StringTable.ReadString(688029), 0, 0, 0, 0)
                    j.Deactivate()
                    i(4) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(688044), StringTable.ReadString(574452), 1832, 0, left1, 0, "", 0, 0, 0)
                    i(18) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(688101), StringTable.ReadString(574452), 1833, 0, left2, 0, "", 0, 0, 0)
                    i(19) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(688164), StringTable.ReadString(574452), 1834, 0, left3, 0, "", 0, 0, 0)
                    j.Activate()

                    boxWidth = 140 : fieldWidth = 180
                    i(119) = j.BuildSubHeadingPanel(StringTable.ReadString(685320), 0, 0, 0, 0)
                    i(5) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(607843), StringTable.ReadString(574783), 3489, 200, 0, fieldWidth - 10, "", 0, 0, 0)
                    i(6) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(819978), StringTable.ReadString(574783), 3488, 200, 0, fieldWidth - 10, "", 0, 0, 0)
                    i(118) = j.BuildHeadingPanel(StringTable.ReadString(820015), 0, 0, 0)
                    i(88) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(822198), 1, 2005, 3504, 110, 0, fieldWidth, "", 0, 0, 0)
                    i(82) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(820188), 0, 1797, 3495, 110, 0, fieldWidth, "", 0, 0, 0)
                    i(61) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(820313), 0, 2003, 3500, 200, 0, fieldWidth, "", 0, 0, 0)
                    i(62) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(820334), 1, 2003, 3501, 200, 0, fieldWidth, "", 0, 0, 0)
                    j.Push(116, 130)
                    i(41) = j.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                    i(42) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(820577), StringTable.ReadString(581744), 2002, 3503, 0, 0, 0, "", 0, 0, 0)
                    j.Push(135, 110)
                    i(120) = j.BuildHeadingPanel(StringTable.ReadString(251297), 0, 0, 0)
                    i(25) = j.BuildSubHeadingPanel(StringTable.ReadString(820612), 200, 0, 0, 0)
                    i(28) = j.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                    i(16) = j.BuildCheckBox(StringTable.ReadString(626544), 1, 226, 0, "", 0, 0)
                    i(17) = j.BuildCheckBox(StringTable.ReadString(820639), 1, 226, 0, "", 0, 0)
                    i(15) = j.BuildCheckBox(StringTable.ReadString(820688), 1, 226, 0, "", 0, 0)
                    i(30) = j.BuildSubHeadingPanel(StringTable.ReadString(820751), 250, 0, 0, 0)
                    i(31) = j.BuildCheckBox(StringTable.ReadString(820778), 1, 226, 0, "", 0, 0)
                    i(32) = j.BuildCheckBox(StringTable.ReadString(820825), 1, 226, 0, "", 0, 0)
                    i(33) = j.BuildCheckBox(StringTable.ReadString(820878), 1, 226, 0, "", 0, 0)
                    i(34) = j.BuildCheckBox(StringTable.ReadString(820929), 1, 226, 0, "", 0, 0)
                    i(35) = j.BuildCheckBox(StringTable.ReadString(820974), 1, 226, 0, "", 0, 0)
                    i(121) = j.BuildSubHeadingPanel(StringTable.ReadString(659738), 0, 0, 0, 0)
                    i(12) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 3077, 90, 0, 118, "", 0, 0, 0)
                    j.Deactivate()
                    i(24) = j.BuildLabel(StringTable.ReadString(29421), 254, 0, 0, 0)
                    j.Activate()
                    j.Push(105, 110)
                    listHeight = 136 : listWidth = 350 : listId = 50 : settingId = 1169
                    i(122) = j.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    i(20) = j.BuildCheckBox(StringTable.ReadString(576910), 1, 1553, 0, "", 0, 0)
                    i(123) = j.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                    i(90) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(822173), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(92) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(821045), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(93) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(821058), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(91) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598137), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(94) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(638789), 6, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(95) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(622347), 3, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(96) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(821080), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(97) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(773984), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(98) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(635304), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(99) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(821085), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(100) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(821110), 5, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    i(101) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(821137), 3, listId, settingId, listHeight, 0, 0, "", 0, 0, 0)
                    j.Push(110, 110)
                    i(138) = j.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    j.SaveState()
                    i(9) = j.BuildCheckBox(StringTable.ReadString(181224), 1, 226, 0, "", 0, 0)
                    i(71) = j.BuildForestCommand(_ForestSubType.Means, 72, i, 0)
                    j.RestoreState()
                    j.SetCursorTop(j.Padding + 200)
                    i(44) = j.BuildCheckBox(StringTable.ReadString(686068), 1, 226, 0, "", 0, 0)
                    i(75) = j.BuildScatterCommand(_PlotSubType.Radial, 76, i, 0, 0, 1, 1)
                    i(83) = j.BuildCheckBox(StringTable.ReadString(686091), 1, 226, 0, "", 0, 0)
                    i(64) = j.BuildScatterCommand(_PlotSubType.L_Abbe, 65, i, 0, 1, 1, 1)
                    j.RestoreState()
                    j.SetCursorTop(j.Padding + 200)
                    i(103) = j.BuildCheckBox(StringTable.ReadString(821200), 1, 226, 0, "", 0, 0)
                    i(104) = j.BuildScatterCommand(_PlotSubType.Funnel, 105, i, 0, 0, 1, 1)
                    i(106) = j.BuildCheckBox(StringTable.ReadString(821245), 0, 226, 0, "", 0, 0)
                    i(107) = j.BuildScatterCommand(_PlotSubType.Funnel, 108, i, 0, 0, 1, 1)
                    ' The same fifteen slots, in the same order, as case 541's AddExtra list.
                    j.AddExtra({9, 71, 72, 44, 75, 76, 83, 64, 65, 103, 104, 105, 106, 107, 108})
                    j.Push(120, 220, True)
                    i(136) = j.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    i(110) = j.BuildCheckBox(StringTable.ReadString(9252), 0, 1361, 0, "", 0, 0)
                    i(111) = j.BuildCheckBox(StringTable.ReadString(688281), 0, 1361, 0, "", 0, 0)
                    i(112) = j.BuildCheckBox(StringTable.ReadString(688346), 0, 1361, 0, "", 0, 0)
                    i(113) = j.BuildCheckBox(StringTable.ReadString(688429), 0, 1361, 0, "", 0, 0)
                    i(114) = j.BuildCheckBox(StringTable.ReadString(688512), 0, 1361, 0, "", 0, 0)
                    ' Same thirteen slots and the same two False arguments as case 541, so both
                    ' cases end with an identical BuildSection call.
                    ReportPages.BuildSection(142, 143, 144, 145, 146, 147, 148, 149, 150, 151, 152, 153, 154, i, j, False, False)
            End Select
        End Sub
    End Module
End Namespace
