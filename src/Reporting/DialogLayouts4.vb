' Builds the option panel for one of several graph procedures, chosen by procedureId in a single
' Select Case. Every case that has statements reads the window title from StringTable and resizes
' items with ReDim to lastIndex + 1 elements. It then calls builder methods on the shared layout
' in a fixed order and stores each returned control at a hard-coded slot. Plot commands,
' ReportPages.BuildSection and ProcDataHelpers.FillHeaderLabels receive the items array itself
' along with extra slot numbers, so they may fill slots besides the one assigned from their return
' value. The layout object sees only the sequence of calls, including the Push, SaveState,
' RestoreState, SetCursorTop, Activate and Deactivate calls around each builder. Slot numbers only
' decide where each result is stored.
Namespace Reporting
''' <summary>
''' Being a Module, its members are shared, so BuildLayout is called without creating an instance.
''' It declares no fields, so all state lives in the ByRef arguments and the layout object.
''' </summary>
Module DialogLayouts4
    ''' <summary>
    ''' Fills in the option panel for one graph procedure. It sets windowTitle, sizes items to
    ''' lastIndex + 1 slots and stores each built control at a fixed slot number. Those slot numbers
    ''' are referred to again in AddExtra lists and in the second slot passed to each plot command.
    ''' The same layout object is used throughout, and the order of its SaveState, RestoreState,
    ''' SetCursorTop and Push calls matters to the controls built after them.
    ''' </summary>
    Public Sub BuildLayout(ByRef procedureId As Integer, ByRef windowTitle As String, ByRef lastIndex As Integer, ByRef items As String(), ByRef layout As PanelLoader.LayoutState)
        ' An id that matches no case leaves windowTitle, lastIndex and items exactly as the caller
        ' passed them.
        Select Case procedureId
            ' This is the largest case. Its slots are scattered between 24 and 179, and 0 to 23
            ' and many numbers in between are never assigned here, so slot numbers say nothing
            ' about build order.
            Case 51 'Scatterplot
                ' windowTitle is ByRef, so the caller sees this string once the call returns.
                windowTitle = StringTable.ReadString(574063) 'Scatter Plot
                ' 179 is the highest slot written below (items(179)). ReDim items(179) gives 180
                ' elements, 0 to 179, and any higher slot would throw IndexOutOfRangeException.
                lastIndex = 179
                ' ReDim without Preserve replaces whatever array the caller passed in. Slots that
                ' no builder writes stay Nothing.
                ReDim items(lastIndex)
                ' Push appears in this case in two-, three- and four-argument forms. Each one sits
                ' right before a BuildHeadingPanel call, so moving a Push past its heading changes
                ' what that heading is built after.
                layout.Push(145, 110)

                ' Heading 102 is stored above the variable box at 85 in slot number but is built
                ' first. Only the order of these calls matters to the layout, not the slot
                ' numbers.
                items(102) = layout.BuildHeadingPanel(StringTable.ReadString(574140), 0, 0, 0)
                items(85) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(574177), StringTable.ReadString(574220), 77, 3, 400, 0, 0, "", 0, 0)
                ' This is the only four-argument Push in the file, and its third argument is
                ' negative. It follows the variable box and comes before heading 151.
                layout.Push(110, 110, -3, True)

                items(151) = layout.BuildHeadingPanel(StringTable.ReadString(203830), 0, 0, 0)
                ' Heading 151 and check box 175 are built from the same string 203830. The same
                ' string also labels check box 16 in procedure 53 and check box 6 in procedure 54.
                items(175) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 78, 0, "", 0, 0)
                items(174) = layout.BuildHeadingPanel(StringTable.ReadString(593127), 0, 0, 0)
                ' The arguments 584109, 6084, 1602, 60, 0 and 118 recur on combo 4 of the panel
                ' shared by procedures 57, 418, 419 and 420, which passes 2518 where this passes
                ' 79. That panel also reuses heading string 593127.
                items(152) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 79, 60, 0, 118, "", 0, 0, 0)
                ' From here to the Activate just before heading 38, Deactivate and Activate
                ' strictly alternate, and each pair encloses one to three builders. Moving a
                ' builder across one of these calls puts it on the other side of the pair.
                layout.Deactivate()

                ' Labels 153 and 156 use the same string 29421 but pass 215 and 520 as the second
                ' argument. Label 34 of the shared panel for procedures 57 to 420 repeats the 215
                ' form.
                items(153) = layout.BuildLabel(StringTable.ReadString(29421), 215, 0, 0, 0)
                items(155) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(612393), 0, 1604, 80, 140, 270, 55, "", 0, 0, 0)

                layout.Activate()
                items(154) = layout.BuildCheckBox(StringTable.ReadString(612408), 1, 81, 0, "", 0, 0)
                ' Check box 176 passes a trailing string, 612562, where 154 passes an empty one.
                ' The same trailing-string form appears on check boxes 132, 160, 133, 93, 166 and
                ' 164.
                items(176) = layout.BuildCheckBox(StringTable.ReadString(612487), 0, 82, 0, StringTable.ReadString(612562), 0, 0)
                layout.Deactivate()
                ' Title boxes 177 and 161 use the same two strings, 612575 and 102438, but differ
                ' in their numbers (83 and 340 against 96 and 125). Editing one does not change
                ' the other.
                items(177) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(612575), StringTable.ReadString(102438), 83, 0, 90, 340, 30, "", 0, 0, 0, 0) 'Title:

                layout.Activate()
                items(179) = layout.BuildCheckBox(StringTable.ReadString(612594), 0, 84, 0, "", 0, 0)
                items(132) = layout.BuildCheckBox(StringTable.ReadString(612661), 0, 85, 0, StringTable.ReadString(596286), 0, 0)
                layout.Deactivate()
                items(140) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(584494), StringTable.ReadString(584545), 1605, 51, 123, 271, 124, "", 0, 0, 0)
                items(156) = layout.BuildLabel(StringTable.ReadString(29421), 520, 0, 0, 0)
                layout.Activate()
                items(135) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(584562), StringTable.ReadString(584601), 645, 1560, 90, 58, 95, "", 0, 0, 0)
                layout.Deactivate()
                items(139) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(584610), 1, 647, 1563, 120, 271, 124, "", 0, 0, 0)
                layout.Activate()
                items(137) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(584649), StringTable.ReadString(5938), 69, 1561, 90, 58, 95, "", 0, 0, 0)
                layout.Deactivate()
                items(138) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(584680), 0, 89, 141, 120, 271, 124, "", 0, 0, 0)
                layout.Activate()
                ' Check box 178, heading 105 and combo 89 form the only run of three builders
                ' inside one Activate/Deactivate pair in this case.
                items(178) = layout.BuildCheckBox(StringTable.ReadString(612736), 0, 86, 0, "", 0, 0)
                items(105) = layout.BuildHeadingPanel(StringTable.ReadString(584891), 0, 0, 0)
                ' Combo 165 later reuses this combo's 575861 and 9, with 54 in place of 52. The
                ' shared panel's combo 5 uses the same two strings but passes 51 and 2520.
                items(89) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 52, 90, 0, 50, "", 0, 0, 0)
                layout.Deactivate()
                items(87) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(612785), StringTable.ReadString(119942), 87, 0, 90, 210, 60, "", 0, 0, 0, 0)
                items(157) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(584929), 0, 1610, 88, 215, 390, 35, "", 0, 0, 0)
                layout.Activate()
                ' Sub-heading 158 is followed by check box 159, check box 167, check box 160 and
                ' title box 161. They are built in that order even though 167 is numbered after
                ' 160 and 161.
                items(158) = layout.BuildSubHeadingPanel(StringTable.ReadString(584936), 0, 0, 0, 0)
                items(159) = layout.BuildCheckBox(StringTable.ReadString(301191), 1, 90, 0, "", 0, 0)
                layout.Deactivate()
                ' Check box 167 passes 155 as its fourth argument, where check boxes 159 and 160
                ' pass 0. It is the only builder between this Deactivate and the next Activate.
                items(167) = layout.BuildCheckBox(StringTable.ReadString(596349), 0, 92, 155, "", 0, 0)
                layout.Activate()
                items(160) = layout.BuildCheckBox(StringTable.ReadString(585205), 0, 95, 0, StringTable.ReadString(612800), 0, 0)
                layout.Deactivate()

                items(161) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(612575), StringTable.ReadString(102438), 96, 0, 90, 125, 30, "", 0, 0, 0, 0) 'Title:

                ' The list holds the sub-heading's check boxes and the title box at 161, but not
                ' the sub-heading 158 itself. The entries are slot numbers, so they must follow
                ' any renumbering.
                layout.AddExtra(New Integer() {159, 160, 161, 167})

                layout.Activate()
                ' Sub-heading 162 starts another run of controls. Nothing built after it in this
                ' case appears in an AddExtra list.
                items(162) = layout.BuildSubHeadingPanel(StringTable.ReadString(204259), 0, 0, 0, 0)
                items(133) = layout.BuildCheckBox(StringTable.ReadString(585293), 0, 97, 0, StringTable.ReadString(596396), 0, 0)
                layout.Deactivate()
                ' Combos 134 and 88 share 0, 240 and differ in their last number, 145 against 165,
                ' as well as in strings and ids. Each is built alone between a Deactivate and an
                ' Activate.
                items(134) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(585343), StringTable.ReadString(585398), 651, 37, 0, 240, 145, "", 0, 0, 0)
                layout.Activate()
                items(93) = layout.BuildCheckBox(StringTable.ReadString(596409), 0, 98, 0, StringTable.ReadString(596450), 0, 0)
                layout.Deactivate()
                items(88) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(596461), StringTable.ReadString(102431), 97, 99, 0, 240, 165, "", 0, 0, 0)
                layout.Activate()
                ' Check box 166 is built while active together with 30 and 31, so the Deactivate
                ' after them leaves only check box 32 on the other side.
                items(166) = layout.BuildCheckBox(StringTable.ReadString(596526), 1, 271, 0, StringTable.ReadString(585498), 0, 0)
                ' Slots 30 and 31 sit 27 past layout.Padding, and slot 32 below sits 250 past it.
                ' Because these offsets are computed from Padding, they move when Padding changes.
                items(30) = layout.BuildCheckBox(StringTable.ReadString(585525), 1, 185, layout.Padding + 27, "", 0, 0)
                items(31) = layout.BuildCheckBox(StringTable.ReadString(585560), 1, 194, layout.Padding + 27, "", 0, 0)
                layout.Deactivate()
                items(32) = layout.BuildCheckBox(StringTable.ReadString(585625), 1, 195, layout.Padding + 250, "", 0, 0)
                layout.Activate()
                ' Heading 163 and check box 164 are built while active. Combo 165 is built after
                ' the Deactivate and reuses 575861 and 9 from combo 89, passing 54 where 89 passes
                ' 52.
                items(163) = layout.BuildHeadingPanel(StringTable.ReadString(585791), 0, 0, 0)
                items(164) = layout.BuildCheckBox(StringTable.ReadString(585814), 1, 105, 0, StringTable.ReadString(596577), 0, 0)
                layout.Deactivate()
                items(165) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(585868), StringTable.ReadString(575861), 9, 54, 90, 240, 130, "", 0, 0, 0)
                layout.Activate()
                ' Heading 38 and combo 39 follow the last Activate. Nothing after this point in
                ' the case calls Activate or Deactivate.
                items(38) = layout.BuildHeadingPanel(StringTable.ReadString(585919), 0, 0, 0)
                items(39) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 100, "", 0, 0, 0)
                ' This three-argument Push with True comes right before heading 168 and the four
                ' numeric lines after it.
                layout.Push(115, 110, True)
                items(168) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                items(169) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(576960), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(170) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(586146), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(171) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(586227), 7, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(172) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577101), 6, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                ' This Push and heading 106 both come before the SaveState, so the saved point
                ' already follows them. Each RestoreState in this block returns to a point after
                ' this Push.
                layout.Push(115, 110)

                items(106) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' This one SaveState is restored twice, after the histogram and after the
                ' probability plot. Both later blocks start from this saved point before their own
                ' SetCursorTop.
                layout.SaveState()
                ' Check boxes 94, 95, 97 and 120 each pass 108 and are each built immediately
                ' before a plot command. When a block is moved, keep the check box next to its
                ' command.
                items(94) = layout.BuildCheckBox(StringTable.ReadString(39448), 1, 108, 0, "", 0, 0)
                ' The slot after the command's own slot (25 here) is passed in with the items
                ' array, so the command may write that slot as well and it must stay free. Every
                ' plot command in this file is paired this way, for example 24/25, 28/29, 147/148
                ' and 121/122.
                items(24) = layout.BuildHistogramCommand(ZENDEZO.Enums._HistoPlotSubType.Regular, 25, items, 0)
                ' This returns to the state saved after heading 106, before check box 94 and the
                ' histogram command were built.
                layout.RestoreState()

                ' Tops 230 and 440 place the probability block and the scatter block 210 apart. If
                ' a block above changes height, these two values need checking.
                layout.SetCursorTop(230)
                items(95) = layout.BuildCheckBox(StringTable.ReadString(320319), 1, 108, 0, "", 0, 0)
                ' The probability command takes one more trailing 0 than the histogram command,
                ' and 29 is its second slot.
                items(28) = layout.BuildProbCommand(ZENDEZO.Enums._ProbPlotSubType.FromProcedure, 29, items, 0, 0) 'Probability Plot
                layout.RestoreState()
                layout.SetCursorTop(440)
                items(97) = layout.BuildCheckBox(StringTable.ReadString(596590), 0, 108, 0, "", 0, 0)
                ' Every scatter command in the file passes 0, 0, 1, 1 after the items array. The
                ' subtype here is OneGroup, while procedures 52 and 53 use CorrEigen and 54 and 58
                ' use ManyGroups.
                items(147) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.OneGroup, 148, items, 0, 0, 1, 1)
                ' No RestoreState comes before this, so top 35 is set on the state the scatter
                ' command left behind, not on the saved state.
                layout.SetCursorTop(35)
                ' Sub-heading 173 and check box 120 start the last block of this case, which ends
                ' with the second histogram command.
                items(173) = layout.BuildSubHeadingPanel(StringTable.ReadString(596637), 0, 0, 0, 0)
                items(120) = layout.BuildCheckBox(StringTable.ReadString(586268), 0, 108, 0, "", 0, 0)
                ' This command uses the Regular subtype like the first histogram command. Its pair
                ' is 121/122, apart from 24/25, so the two commands never share a slot.
                items(121) = layout.BuildHistogramCommand(ZENDEZO.Enums._HistoPlotSubType.Regular, 122, items, 0)
            ' Slots 1 to 39 here hold controls, 82 to 89 hold headings and sub-headings, and 108
            ' to 122 belong to the closing section. Slot numbers are per case, because ReDim
            ' replaces items in each case.
            Case 52 'Multiple plots of one variable vs. others
                windowTitle = StringTable.ReadString(580629)
                ' 122 is the last slot handed to ReportPages.BuildSection at the end of this case,
                ' so lastIndex cannot go lower.
                lastIndex = 122
                ReDim items(lastIndex)
                ' Push(130, 110) comes before the first heading, just as Push(145, 110) does in
                ' procedure 51.
                layout.Push(130, 110)
                items(82) = layout.BuildHeadingPanel(StringTable.ReadString(610268), 0, 0, 0)
                ' This multi-line variable box takes 624, 3 and 420. Procedure 53's slot 1 is the
                ' same kind of box with the same string 579571 and takes 2279, 3 and 410.
                items(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(612813), StringTable.ReadString(579571), 624, 3, 420, 0, 0, "", 0, 0)
                items(2) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(612846), 0, 174, 623, 155, 0, 0, "", 0, 0, 0)
                items(83) = layout.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                items(3) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(612879), 0, 175, 625, 0, 0, 0, StringTable.ReadString(612908), 0, 0, 0)
                items(85) = layout.BuildSubHeadingPanel(StringTable.ReadString(612961), 0, 0, 0, 0)
                ' Combos 5, 6 and 7 all pass 69 and zero for the remaining numbers. Combos 5 and 6
                ' both pass 627, while combo 7 passes 626.
                items(5) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(613000), StringTable.ReadString(28406), 69, 627, 0, 0, 0, "", 0, 0, 0)
                items(6) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(613031), StringTable.ReadString(28409), 69, 627, 0, 0, 0, "", 0, 0, 0)
                items(7) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(613062), StringTable.ReadString(20632), 69, 626, 0, 0, 0, "", 0, 0, 0)
                items(84) = layout.BuildSubHeadingPanel(StringTable.ReadString(613095), 0, 0, 0, 0)
                layout.SetPosition2(174)
                ' Slot 4 is built after slots 5 to 7 even though its number is lower. Reading
                ' items by slot is not affected by this order.
                items(4) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(613140), 1, 176, 630, 140, 0, 0, "", 0, 0, 0)
                items(8) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(613185), StringTable.ReadString(6104), 69, 628, 0, 0, 0, "", 0, 0, 0)
                items(9) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(613236), StringTable.ReadString(5938), 69, 629, 0, 0, 0, "", 0, 0, 0)
                ' Combos 10, 11 and 12 pass 177 with consecutive ids 631, 632 and 633, and combos
                ' 11 and 12 also share string 581744.
                items(10) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(613287), StringTable.ReadString(603623), 177, 631, 0, 0, 0, "", 0, 0, 0)
                items(11) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(613322), StringTable.ReadString(581744), 177, 632, 0, 0, 0, "", 0, 0, 0)
                items(12) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(613359), StringTable.ReadString(581744), 177, 633, 0, 0, 0, "", 0, 0, 0)
                ' Push(75, 110) starts the check-box group under heading 88. The same call starts
                ' the matching group in procedures 54 and 58.
                layout.Push(75, 110)
                items(88) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' Check boxes 17 to 20 pass identical arguments 1, 226, 0 and differ only in
                ' label. The value 226 recurs on most check boxes in procedures 52, 53, 54 and 58.
                items(17) = layout.BuildCheckBox(StringTable.ReadString(608128), 1, 226, 0, "", 0, 0)
                items(18) = layout.BuildCheckBox(StringTable.ReadString(613394), 1, 226, 0, "", 0, 0)
                items(19) = layout.BuildCheckBox(StringTable.ReadString(582063), 1, 226, 0, "", 0, 0)
                items(20) = layout.BuildCheckBox(StringTable.ReadString(613425), 1, 226, 0, "", 0, 0)
                items(87) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' This numeric line, with string 578896 and arguments 0, 3, 207, appears again as
                ' slot 12 of procedure 53, slot 11 of procedure 54 and slot 6 of procedure 58.
                items(15) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                ' Push(90, 110) and heading 86 come before the SaveState, so the saved point
                ' already follows both of them.
                layout.Push(90, 110)
                items(86) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' RestoreState below returns to this point, and SetCursorTop(328) then moves the
                ' second check box and scatter command lower down.
                layout.SaveState()
                items(21) = layout.BuildCheckBox(StringTable.ReadString(613466), 1, 226, 0, "", 0, 0)
                ' The first CorrEigen scatter command uses slots 34/35 and the second uses 38/39.
                ' Slots 36 and 37 are not assigned anywhere in this case.
                items(34) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.CorrEigen, 35, items, 0, 0, 1, 1)
                layout.RestoreState()
                layout.SetCursorTop(328)
                items(22) = layout.BuildCheckBox(StringTable.ReadString(613481), 1, 226, 0, "", 0, 0)
                items(38) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.CorrEigen, 39, items, 0, 0, 1, 1)
                items(89) = layout.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                items(16) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(608283), 1, 27, 635, 0, 0, 0, "", 0, 0, 0)
                ' Push(120, 220, True), a heading with string 580513 and then check boxes come
                ' before ReportPages.BuildSection both here and in procedure 53.
                layout.Push(120, 220, True)
                items(108) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' Check box 109 is the only check box in this case that does not pass 226. It
                ' passes 1368, where procedure 53's check boxes before its section pass 1361 and
                ' 1367.
                items(109) = layout.BuildCheckBox(StringTable.ReadString(613518), 0, 1368, 0, "", 0, 0)
                ' Takes thirteen consecutive slots, 110 to 122, together with the shared items
                ' array and layout. The heading and check box just above use slots 108 and 109.
                ReportPages.BuildSection(110, 111, 112, 113, 114, 115, 116, 117, 118, 119, 120, 121, 122, items, layout, False, False)

            ' The highest slot this case writes directly is 201. Slots 202 to 214 are left to
            ' ReportPages.BuildSection.
            Case 53 'Plot matrix
                windowTitle = StringTable.ReadString(610185)
                ' 214 is the last of the thirteen slots, 202 to 214, given to
                ' ReportPages.BuildSection.
                lastIndex = 214
                ReDim items(lastIndex)
                ' This case opens with a three-argument Push, unlike procedures 51, 52, 54 and 58,
                ' which open with two arguments.
                layout.Push(165, 110, True)
                items(94) = layout.BuildHeadingPanel(StringTable.ReadString(610268), 0, 0, 0)
                items(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(597389), StringTable.ReadString(579571), 2279, 3, 410, 0, 0, "", 0, 0)
                items(2) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(610299), 0, 33, 306, 160, 0, 0, "", 0, 0, 0)
                ' Slot 10 is a single-variable box of type TextBoxSingleVar_13. Procedure 54 and
                ' the shared panel for procedures 57 to 420 use TextBoxSingleVar_5 for theirs.
                items(10) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_13, StringTable.ReadString(594658), StringTable.ReadString(574783), 1154, 180, 0, 0, "", 0, 0, 0)
                items(95) = layout.BuildHeadingPanel(StringTable.ReadString(610336), 0, 0, 0)
                ' Under heading 95 the build order is 5, 4, 9, 8, which does not follow the slot
                ' numbers.
                items(5) = layout.BuildCheckBox(StringTable.ReadString(610395), 0, 2553, 0, "", 0, 0)
                items(4) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(596807), 0, 35, 311, 160, 0, 0, "", 0, 0, 0)
                items(9) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(610466), StringTable.ReadString(610495), 314, 0, 0, 0, 0, "", 0, 0, 0, 0)
                items(8) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(28412), 236, 313, 0, 0, 0, "", 0, 0, 0)
                items(96) = layout.BuildHeadingPanel(StringTable.ReadString(613553), 0, 0, 0)
                items(37) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(613616), 0, 41, 307, 160, 0, 0, "", 0, 0, 0)
                items(97) = layout.BuildHeadingPanel(StringTable.ReadString(613641), 0, 0, 0)
                items(3) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(45725), 0, 34, 1116, 110, 0, 0, "", 0, 0, 0)
                items(50) = layout.BuildSubHeadingPanel(StringTable.ReadString(613696), 0, 0, 0, 0)
                items(6) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(613753), 0, 1775, 1114, 180, 0, 0, StringTable.ReadString(613788), 0, 0, 0)
                items(7) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(613831), StringTable.ReadString(6028), 43, 1115, 0, 0, 0, "", 0, 0, 0)
                items(53) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(613878), StringTable.ReadString(28409), 43, 1117, 0, 0, 0, "", 0, 0, 0)
                items(54) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(613921), StringTable.ReadString(102438), 43, 1118, 0, 0, 0, "", 0, 0, 0)
                layout.Push(125, 110)
                items(99) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' This SaveState marks the point after heading 99 where the first column begins.
                ' The RestoreState after CaptureSnapshot brings the second column back to this
                ' point.
                layout.SaveState()
                ' Check boxes 16 to 23 make up the first column, and each passes 1, 226, 0.
                items(16) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                items(17) = layout.BuildCheckBox(StringTable.ReadString(579195), 1, 226, 0, "", 0, 0)
                items(18) = layout.BuildCheckBox(StringTable.ReadString(610687), 1, 226, 0, "", 0, 0)
                items(19) = layout.BuildCheckBox(StringTable.ReadString(610720), 1, 226, 0, "", 0, 0)
                items(20) = layout.BuildCheckBox(StringTable.ReadString(610757), 1, 226, 0, "", 0, 0)
                items(21) = layout.BuildCheckBox(StringTable.ReadString(610794), 1, 226, 0, "", 0, 0)
                items(22) = layout.BuildCheckBox(StringTable.ReadString(610827), 1, 226, 0, "", 0, 0)
                items(23) = layout.BuildCheckBox(StringTable.ReadString(610858), 1, 226, 0, "", 0, 0)

                ' The snapshot is taken after the first column of check boxes and restored at
                ' RestoreSnapshot(True) below. The RestoreState and SetCursorTop(250) for the
                ' second column therefore sit inside that bracket.
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(250)
                items(26) = layout.BuildCheckBox(StringTable.ReadString(610885), 1, 226, 0, "", 0, 0)
                items(27) = layout.BuildCheckBox(StringTable.ReadString(610922), 1, 226, 0, "", 0, 0)
                items(28) = layout.BuildCheckBox(StringTable.ReadString(610955), 1, 226, 0, "", 0, 0)
                ' Check box 29 passes 0 as its second argument, while every other check box in
                ' both columns passes 1.
                items(29) = layout.BuildCheckBox(StringTable.ReadString(610982), 0, 226, 0, "", 0, 0)

                items(30) = layout.BuildCheckBox(StringTable.ReadString(582387), 1, 226, 0, "", 0, 0)
                items(31) = layout.BuildCheckBox(StringTable.ReadString(611019), 1, 226, 0, "", 0, 0)
                items(34) = layout.BuildCheckBox(StringTable.ReadString(613958), 1, 226, 0, "", 0, 0)
                ' BuildSpacer gets -8 here, while every other spacer in the file gets 10.
                items(40) = layout.BuildSpacer(-8)
                items(92) = layout.BuildLabel(StringTable.ReadString(613999), 0, 0, 0, 0)
                ' Lists the fifteen check boxes of both columns, 16 to 23 plus 26 to 31 and 34,
                ' but not the spacer 40 or the label 92. A renumbered check box must be updated
                ' here as well.
                layout.AddExtra(New Integer() {16, 17, 18, 19, 20, 21, 22, 23, 26, 27, 28, 29, 30, 31, 34})
                ' AddExtra is called before RestoreSnapshot(True), inside the bracket opened by
                ' CaptureSnapshot(True). Keep it inside that bracket when editing.
                layout.RestoreSnapshot(True)
                items(117) = layout.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
                ' Combo 13 passes 55 as its last number, where the other combos around it pass 0.
                items(13) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(578558), 9, 304, 0, 0, 55, "", 0, 0, 0)
                items(101) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                items(14) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(611044), StringTable.ReadString(611077), 237, 305, 0, 0, 0, "", 0, 0, 0)
                items(12) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                ' This graph block follows Push(200, 110), where procedure 52's graph block
                ' follows Push(90, 110).
                layout.Push(200, 110)
                items(100) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' Same pattern: the second scatter block returns to this point and then moves to
                ' top 220.
                layout.SaveState()
                items(32) = layout.BuildCheckBox(StringTable.ReadString(611088), 1, 226, 0, "", 0, 0)
                ' Scatter commands 44/45 and 74/75 both use the CorrEigen subtype. Slots between
                ' 46 and 73 are either written by other builders in this case, such as 47, 50, 53
                ' and 54, or left as Nothing.
                items(44) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.CorrEigen, 45, items, 0, 0, 1, 1)
                layout.RestoreState()
                layout.SetCursorTop(220)
                items(24) = layout.BuildCheckBox(StringTable.ReadString(611111), 1, 226, 0, "", 0, 0)
                items(74) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.CorrEigen, 75, items, 0, 0, 1, 1)
                ' Heading 102 and combo 15 follow the second scatter block with no RestoreState,
                ' as in procedure 52.
                items(102) = layout.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                items(15) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(614072), StringTable.ReadString(20638), 236, 1100, 0, 0, 0, "", 0, 0, 0)
                layout.Push(140, 110, True)

                ' Combo 116 shares string 20638 with combo 15 just above it but passes 238 and
                ' 1092 where combo 15 passes 236 and 1100.
                items(196) = layout.BuildHeadingPanel(StringTable.ReadString(581251), 0, 0, 0)
                items(116) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(611191), StringTable.ReadString(20638), 238, 1092, 110, 0, 0, "", 0, 0, 0)
                Dim kpp As String = ""

                ' The same string is appended a fixed eight times, whatever the data. kpp is then
                ' only passed through JoinColumnNames.
                For k As Integer = 1 To 8
                    ' &= creates a new string on each pass. After eight passes kpp holds string
                    ' 611218 repeated eight times, so a three-character string would give a kpp of
                    ' 24 characters.
                    kpp &= StringTable.ReadString(611218)
                Next
                items(131) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(611251), 4, 1769, 1093, 300, 0, 0, layout.JoinColumnNames(kpp, ""), 0, 0, 0)
                items(198) = layout.BuildSubHeadingPanel(StringTable.ReadString(581152), 0, 0, 0, 0)
                ' Combos 121, 122 and 123 pass 164 and 100 with consecutive ids 672, 673 and 674.
                ' Combos 121 and 122 also share string 581209.
                items(121) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(581209), 164, 672, 100, 0, 0, "", 0, 0, 0)
                items(122) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581218), StringTable.ReadString(581209), 164, 673, 100, 0, 0, "", 0, 0, 0)
                items(123) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581229), StringTable.ReadString(581242), 164, 674, 100, 0, 0, "", 0, 0, 0)
                ' Heading 162, sub-heading 161 and then sub-heading 160 are built in descending
                ' slot order.
                items(162) = layout.BuildHeadingPanel(StringTable.ReadString(611288), 0, 0, 0)
                items(161) = layout.BuildSubHeadingPanel(StringTable.ReadString(611307), 0, 0, 0, 0)

                ' Slot 179 holds a numeric line here. It has nothing to do with slot 179 of
                ' procedure 51, because ReDim gives each case a fresh array.
                items(179) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(611342), 0, 1772, 1101, 150, 0, 0, "", 0, 0, 0)
                items(160) = layout.BuildSubHeadingPanel(StringTable.ReadString(611379), 0, 0, 0, 0)

                ' Horizontal offsets of the three dendrogram columns: ucw = 45 + 180 = 225 and
                ' lowerwp = 225 + 180 = 405. The first column is built at offset 0, and nc is used
                ' only to derive ucw.
                Dim nc As Integer = 45

                Dim ucw As Integer = nc + 180

                Dim lowerwp As Integer = ucw + 180

                ' One SaveState serves all three columns. RestoreState runs before the second and
                ' the third, so each starts from the same saved point and they differ only by
                ' offset 0, 225 or 405.
                layout.SaveState()
                ' Check boxes 141 and 144 pass 0 as their second argument and check box 142 passes
                ' 1. Their third arguments run consecutively from 1110 to 1112.
                items(141) = layout.BuildCheckBox(StringTable.ReadString(611462), 0, 1110, 0, "", 0, 0)
                ' Each dendrogram command gets the offset of its own check box (0, ucw, lowerwp)
                ' and its own second slot, 146, 149 or 177.
                items(145) = layout.BuildDendroCommand(ZENDEZO.Enums._DDenSubType.Blue_to_Red_neg1_to_1, 146, items, 0)
                layout.RestoreState()
                items(142) = layout.BuildCheckBox(StringTable.ReadString(611487), 1, 1111, ucw, "", 0, 0)
                items(148) = layout.BuildDendroCommand(ZENDEZO.Enums._DDenSubType.White_to_Red_0_to_1, 149, items, ucw)
                layout.RestoreState()
                items(144) = layout.BuildCheckBox(StringTable.ReadString(611516), 0, 1112, lowerwp, "", 0, 0)
                items(176) = layout.BuildDendroCommand(ZENDEZO.Enums._DDenSubType.White_to_Red_0_to_1, 177, items, lowerwp)
                ' This list names slots by number: the column sub-heading, the three check boxes
                ' and both slots of each dendrogram command (145/146, 148/149, 176/177).
                ' Renumbering any of them means changing this list too.
                layout.AddExtra(New Integer() {160, 141, 145, 146, 142, 148, 149, 144, 176, 177})
                ' Sub-heading 181 follows the third dendrogram command with no RestoreState, so it
                ' is built from the state that command leaves.
                items(181) = layout.BuildSubHeadingPanel(StringTable.ReadString(611557), 0, 0, 0, 0)
                items(119) = layout.BuildCheckBox(StringTable.ReadString(581470), 0, 226, 0, "", 0, 0)
                ' Check boxes 120 and 140 each carry a trailing string, and each is followed by a
                ' combo built while deactivated, 47 and 43. Both combos pass 0, 190, 200.
                items(120) = layout.BuildCheckBox(StringTable.ReadString(581499), 0, 226, 0, StringTable.ReadString(611660), 0, 0)
                layout.Deactivate()
                items(47) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(611671), StringTable.ReadString(93021), 238, 2461, 0, 190, 200, "", 0, 0, 0)
                layout.Activate()
                items(140) = layout.BuildCheckBox(StringTable.ReadString(581528), 0, 226, 0, StringTable.ReadString(611732), 0, 0)
                layout.Deactivate()
                items(43) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581559), StringTable.ReadString(6315), 829, 1900, 0, 190, 200, "", 0, 0, 0)
                layout.Activate()
                layout.Push(120, 220, True)

                items(115) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' Check boxes 200 and 201 take the two slots just below 202, the first slot given
                ' to ReportPages.BuildSection.
                items(200) = layout.BuildCheckBox(StringTable.ReadString(614131), 0, 1361, 0, "", 0, 0)
                items(201) = layout.BuildCheckBox(StringTable.ReadString(614164), 0, 1367, 0, "", 0, 0)
                ' The two trailing False arguments match procedure 52's call, so only the slot
                ' numbers differ.
                ReportPages.BuildSection(202, 203, 204, 205, 206, 207, 208, 209, 210, 211, 212, 213, 214, items, layout, False, False)

            ' The highest slot assigned in this case is 113, the second slot of the third scatter
            ' command. Slots 114 to 128 stay Nothing unless a builder fills them.
            Case 54 'Multiple scatter plot
                windowTitle = StringTable.ReadString(578917)
                lastIndex = 128
                ReDim items(lastIndex)
                ' This case opens with Push(176, 200), while procedure 58 opens with Push(176,
                ' 390).
                layout.Push(176, 200)
                items(104) = layout.BuildHeadingPanel(StringTable.ReadString(583102), 0, 0, 0)
                ' Slots 1 and 2 are single-variable boxes of type TextBoxSingleVar_5, and slot 3
                ' is a multi-line box. They are built in the order 1, 3, 2.
                items(1) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(583139), StringTable.ReadString(574452), 1171, 0, 0, 0, "", 0, 0, 0)
                items(106) = layout.BuildHeadingPanel(StringTable.ReadString(583184), 0, 0, 0)
                ' This box uses the same strings and the same 223, 4 as slot 2 of procedure 58,
                ' but passes 400 where procedure 58 passes 0. Heading 106's string 583184 is also
                ' procedure 58's heading 36.
                items(3) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(583227), StringTable.ReadString(579571), 223, 4, 400, 0, 0, "", 0, 0)
                items(105) = layout.BuildHeadingPanel(StringTable.ReadString(614229), 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(614260), StringTable.ReadString(574783), 224, 0, 0, 0, "", 0, 0, 0)
                items(107) = layout.BuildHeadingPanel(StringTable.ReadString(600837), 0, 0, 0)
                items(5) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(614293), 0, 138, 236, 110, 0, 0, "", 0, 0, 0)
                ' Combo 4 passes 20647, 69 and 110 like combo 4 of procedure 58. Heading 107's
                ' string 600837 is reused by heading 37 there.
                items(4) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(614336), StringTable.ReadString(20647), 69, 22, 110, 0, 0, "", 0, 0, 0)
                layout.Push(75, 110)
                items(108) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' Check boxes 6 and 103 pass 0 as their second argument, where the check boxes of
                ' procedure 52's matching group pass 1.
                items(6) = layout.BuildCheckBox(StringTable.ReadString(203830), 0, 226, 0, "", 0, 0)
                items(103) = layout.BuildCheckBox(StringTable.ReadString(614375), 0, 226, 0, "", 0, 0)
                items(110) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                items(11) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                layout.Push(120, 110)
                items(109) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' There is no RestoreState between the first two scatter commands below, so the
                ' second follows the first. Only the third returns to the saved point.
                layout.SaveState()
                items(7) = layout.BuildCheckBox(StringTable.ReadString(614426), 1, 226, 0, "", 0, 0)
                items(24) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroups, 25, items, 0, 0, 1, 1)
                items(8) = layout.BuildCheckBox(StringTable.ReadString(614455), 1, 226, 0, "", 0, 0)
                items(28) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroups, 29, items, 0, 0, 1, 1)
                layout.RestoreState()
                ' 328 is the same top used for the second graph block of procedure 52.
                layout.SetCursorTop(328)
                items(9) = layout.BuildCheckBox(StringTable.ReadString(614482), 1, 226, 0, "", 0, 0)
                ' The third scatter command stores its result at 112 and passes 113 as its second
                ' slot. This is the only pair in this case above 100.
                items(112) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroups, 113, items, 0, 0, 1, 1)

            ' These four ids share one panel, one window title and one slot range of 0 to 54. Only
            ' the two inner Select blocks differ between them.
            Case 57, 418, 419, 420 'Scatter plot variants: bag plot, biplot, correlation plot
                ' Window title 614497 is read once for all four ids, before either inner Select
                ' runs.
                windowTitle = StringTable.ReadString(614497)
                ' 54 is the label slot written right after FillHeaderLabels fills slots 51 to 53.
                lastIndex = 54
                ReDim items(lastIndex)
                ' This case opens with a three-argument Push, as procedure 53 does.
                layout.Push(150, 110, True)
                ' BuildRow is used only in this case, and its result goes to slot 7.
                items(7) = layout.BuildRow(StringTable.ReadString(614566), 0, 1541, 2336, StringTable.ReadString(614605), 145, 470)
                items(29) = layout.BuildHeadingPanel(StringTable.ReadString(614718), 0, 0, 0)
                ' Text boxes 2 and 1 are built in that order. Both pass 178 as their last number,
                ' as does each text and numeric line in the inner Select below.
                items(2) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(614743), StringTable.ReadString(99238), 2516, 0, 0, 0, 178, "", 0, 0, 0, 0)
                items(1) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(614796), StringTable.ReadString(6104), 2515, 0, 0, 0, 178, "", 0, 0, 0, 0)
                ' A spacer of 10 followed by a label recurs three times in this panel: slots
                ' 43/37, slots 38/39 and slots 46/47 inside the inner Select.
                items(43) = layout.BuildSpacer(10)
                items(37) = layout.BuildLabel(StringTable.ReadString(614829), 0, 0, 0, 0)
                items(28) = layout.BuildHeadingPanel(StringTable.ReadString(614985), 0, 0, 0)
                items(30) = layout.BuildSubHeadingPanel(StringTable.ReadString(615014), 0, 0, 0, 0)
                items(10) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(615109), StringTable.ReadString(574220), 2337, 2, 400, 0, 0, "", 0, 0)
                ' Slots 7, 10, 17 and 8 pass the ids 2336, 2337, 2338 and 2339, which follow their
                ' build order.
                items(17) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(615150), StringTable.ReadString(28406), 1542, 2338, 0, 0, 0, "", 0, 0, 0)
                items(38) = layout.BuildSpacer(10)
                items(39) = layout.BuildLabel(StringTable.ReadString(615183), 0, 0, 0, 0)
                items(31) = layout.BuildSubHeadingPanel(StringTable.ReadString(578258), 0, 0, 0, 0)
                ' Slot 11 uses TextBoxSingleVar_5 and string 574783, as slot 2 of procedure 54
                ' does.
                items(11) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 1491, 200, 0, 0, "", 0, 0, 0)
                ' Only 418, 419 and 420 match here. Procedure 57 gets no slots 44 to 48 and fills
                ' slots 3 and 18 in the second Select further down, so each procedure writes those
                ' two slots exactly once.
                Select Case procedureId
                    Case 418 'Bag Plot

                        items(44) = layout.BuildHeadingPanel(StringTable.ReadString(615359), 0, 0, 0)
                        items(18) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(615416), 1, 1441, 544, 0, 0, 178, StringTable.ReadString(615461), 0, 0, 0)
                        items(45) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(615480), StringTable.ReadString(581209), 39, 546, 0, 0, 178, "", 0, 0, 0)
                        ' Combo 3 for 418 and 419 shares string 608761 and 39 but differs in label
                        ' string and id (547 against 579).
                        items(3) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(615521), StringTable.ReadString(608761), 39, 547, 0, 0, 178, "", 0, 0, 0)
                        items(46) = layout.BuildSpacer(10)
                        items(47) = layout.BuildLabel(StringTable.ReadString(615568), 0, 0, 0, 0)
                        items(48) = layout.BuildLabel(StringTable.ReadString(615691), 0, 0, 0, 0)
                    Case 419 'Biplot

                        items(44) = layout.BuildHeadingPanel(StringTable.ReadString(615814), 0, 0, 0)
                        items(18) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(615416), 1, 1441, 588, 0, 0, 178, StringTable.ReadString(615461), 0, 0, 0)
                        items(45) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(615480), StringTable.ReadString(581209), 39, 546, 0, 0, 178, "", 0, 0, 0)
                        items(3) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(615887), StringTable.ReadString(608761), 39, 579, 0, 0, 178, "", 0, 0, 0)
                        items(46) = layout.BuildSpacer(10)
                        items(47) = layout.BuildLabel(StringTable.ReadString(615926), 0, 0, 0, 0)
                        items(48) = layout.BuildLabel(StringTable.ReadString(616041), 0, 0, 0, 0)
                    Case 420 'Correlation plot
                        items(44) = layout.BuildHeadingPanel(StringTable.ReadString(616156), 0, 0, 0)
                        items(18) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(616205), 0, 1451, 601, 0, 0, 178, StringTable.ReadString(616244), 0, 0, 0)
                        ' Combo 45 keeps the strings 615480 and 581209 and id 546 from the other
                        ' two branches but passes 1547 in place of 39.
                        items(45) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(615480), StringTable.ReadString(581209), 1547, 546, 0, 0, 178, "", 0, 0, 0)
                        items(3) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(616289), StringTable.ReadString(608761), 1444, 605, 0, 0, 178, "", 0, 0, 0)
                        ' Slots 49 and 50 are written only for 420. They stay Nothing for 57, 418
                        ' and 419, even though lastIndex is 54 for all four.
                        items(49) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(616328), StringTable.ReadString(616377), 1547, 606, 0, 0, 178, "", 0, 0, 0)
                        items(50) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(616386), StringTable.ReadString(616435), 1547, 607, 0, 0, 178, "", 0, 0, 0)
                        items(46) = layout.BuildSpacer(10)
                        items(47) = layout.BuildLabel(StringTable.ReadString(616444), 0, 0, 0, 0)
                        items(48) = layout.BuildLabel(StringTable.ReadString(616654), 0, 0, 0, 0)
                End Select
                ' This Push runs for all four ids after the inner Select, so whatever that Select
                ' built comes before it.
                layout.Push(125, 200)
                items(35) = layout.BuildHeadingPanel(StringTable.ReadString(616788), 0, 0, 0)
                ' Writes into slots 51 to 53. The label on the next line takes 54, which is the
                ' last slot allowed by lastIndex.
                ProcDataHelpers.FillHeaderLabels(51, 52, 53, items, layout)
                items(54) = layout.BuildLabel(StringTable.ReadString(616819), 0, 0, 0, 0)
                ' Deactivate is called here and again after combo 4, with no Activate between
                ' them. The next Activate comes after label 34, so box 8, the Push, heading 32,
                ' check box 12, heading 33 and combo 4 all follow this Deactivate.
                layout.Deactivate()
                items(8) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(616920), StringTable.ReadString(599668), 2339, 2, 400, 0, 0, "", 0, 0)
                layout.Push(61, 110)
                ' Heading 32 and check box 12 share string 616957. Heading 33, combo 4 and label
                ' 34 repeat the strings and most arguments of slots 174, 152 and 153 in procedure
                ' 51.
                items(32) = layout.BuildHeadingPanel(StringTable.ReadString(616957), 0, 0, 0)
                items(12) = layout.BuildCheckBox(StringTable.ReadString(616957), 1, 2517, 0, "", 0, 0)
                items(33) = layout.BuildHeadingPanel(StringTable.ReadString(593127), 0, 0, 0)
                items(4) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 2518, 60, 0, 118, "", 0, 0, 0)
                layout.Deactivate()

                items(34) = layout.BuildLabel(StringTable.ReadString(29421), 215, 0, 0, 0)
                layout.Activate()
                ' Check boxes 13 to 16 all pass 2519. Check boxes 13 and 14 pass 1 as their second
                ' argument, and 15 and 16 pass 0.
                items(13) = layout.BuildCheckBox(StringTable.ReadString(616980), 1, 2519, 0, "", 0, 0)
                items(14) = layout.BuildCheckBox(StringTable.ReadString(617013), 1, 2519, 0, "", 0, 0)
                items(15) = layout.BuildCheckBox(StringTable.ReadString(617030), 0, 2519, 0, "", 0, 0)
                items(16) = layout.BuildCheckBox(StringTable.ReadString(617101), 0, 2519, 0, "", 0, 0)

                ' Heading string 584891 is also procedure 51's heading 105. Combo 5 mirrors that
                ' case's combo 89, with 51 and 2520 in place of 9 and 52.
                items(36) = layout.BuildHeadingPanel(StringTable.ReadString(584891), 0, 0, 0)
                items(5) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 51, 2520, 0, 0, 0, "", 0, 0, 0)
                ' Procedure 57 only. The other three ids already wrote slots 3 and 18 in the first
                ' Select, and writing them here as well would overwrite those items.
                Select Case procedureId
                    Case 57
                        items(3) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(617126), StringTable.ReadString(581209), 39, 2521, 0, 0, 0, "", 0, 0, 0)
                        layout.Deactivate()
                        ' This line reuses label 584929 and the 0, 215 and 35 of slot 157 in
                        ' procedure 51, with 1615, 2522 and 230 in place of 1610, 88 and 390.
                        items(18) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(584929), 0, 1615, 2522, 215, 230, 35, "", 0, 0, 0)
                        layout.Activate()
                End Select
                ' Check boxes 19, 20, 21 and 27 all pass 2523. The first two pass 1 as their
                ' second argument and the last two pass 0.
                items(19) = layout.BuildCheckBox(StringTable.ReadString(617141), 1, 2523, 0, "", 0, 0)
                items(20) = layout.BuildCheckBox(StringTable.ReadString(617184), 1, 2523, 0, "", 0, 0)
                items(21) = layout.BuildCheckBox(StringTable.ReadString(617211), 0, 2523, 0, "", 0, 0)
                items(27) = layout.BuildCheckBox(StringTable.ReadString(617270), 0, 2523, 0, "", 0, 0)

                ' Push(120, 130) opens the final group, which holds six numeric lines.
                layout.Push(120, 130)
                items(42) = layout.BuildHeadingPanel(StringTable.ReadString(617327), 0, 0, 0)
                ' Slots 6 and 22 to 26 all pass 1607 and 2514. Only 25 and 26 pass 7 as the third
                ' argument, just as slot 171 of procedure 51 does with the same 1607.
                items(6) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(617370), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
                items(22) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(383757), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
                items(23) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(13457), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
                items(24) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(584109), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
                items(25) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(617395), 7, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
                items(26) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(617412), 7, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
            ' The highest slot assigned here is 40, below the lastIndex of 46, and the only plot
            ' command is the single scatter command at 14/15.
            Case 58
                ' Uses the same window title string as procedure 54.
                windowTitle = StringTable.ReadString(578917)
                lastIndex = 46
                ReDim items(lastIndex)
                ' This case opens with Push(176, 390), which has the same first number as
                ' procedure 54's Push(176, 200).
                layout.Push(176, 390)
                items(34) = layout.BuildHeadingPanel(StringTable.ReadString(617449), 0, 0, 0)
                ' Multi-line boxes 1, 2 and 3 each pass 4 and then 0, where procedure 54's box
                ' passes 4 and then 400.
                items(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(617488), StringTable.ReadString(574220), 1194, 4, 0, 0, 0, "", 0, 0)
                items(36) = layout.BuildHeadingPanel(StringTable.ReadString(583184), 0, 0, 0)
                items(2) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(583227), StringTable.ReadString(579571), 223, 4, 0, 0, 0, "", 0, 0)
                items(3) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(617539), StringTable.ReadString(599668), 238, 4, 0, 0, 0, "", 0, 0)
                items(37) = layout.BuildHeadingPanel(StringTable.ReadString(600837), 0, 0, 0)
                items(4) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(617578), StringTable.ReadString(20647), 69, 269, 110, 0, 0, "", 0, 0, 0)
                layout.Push(75, 110)
                ' Check boxes 32 and 33 come after heading 592438, where procedure 54 uses 575602
                ' for its matching heading.
                items(38) = layout.BuildHeadingPanel(StringTable.ReadString(592438), 0, 0, 0)
                items(32) = layout.BuildCheckBox(StringTable.ReadString(617615), 1, 226, 0, "", 0, 0)
                items(33) = layout.BuildCheckBox(StringTable.ReadString(617640), 0, 226, 0, "", 0, 0)
                items(40) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                items(6) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                layout.Push(110, 110)
                items(39) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' Unlike procedure 54, no SaveState is taken here, since this panel has a single
                ' plot command.
                items(7) = layout.BuildCheckBox(StringTable.ReadString(614426), 1, 226, 0, "", 0, 0)
                ' This command repeats the arguments of procedure 54's first scatter command, and
                ' check box 7 here uses the same string 614426 as check box 7 there.
                items(14) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroups, 15, items, 0, 0, 1, 1)
            ' Case 60 matches but runs no statements, so windowTitle, lastIndex and items come
            ' back exactly as the caller passed them.
            Case 60
        End Select
    End Sub
End Module
End Namespace
