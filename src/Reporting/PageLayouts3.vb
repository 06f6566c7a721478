' Builds panel pages by page number. BuildPage sets the page caption in s and the highest slot
' index in G, then reallocates H. It fills H slot by slot with the strings returned by builder
' calls on d. Those builder calls are interleaved with Push, SaveState and RestoreState,
' CaptureSnapshot and RestoreSnapshot, SetCursorTop, SetPositions and Deactivate/Activate calls on
' d, so moving a line also moves it relative to those calls. Two-column groups are reported to d
' through AddExtra after both columns are built. Page 165 also builds a caption grid through
' AddCaptionRow, and its slot numbers must stay in step with list text made by BuildNegativeRange.
Namespace Reporting
''' <summary>
''' The module declares no fields. Everything a page produces goes out through the ByRef parameters
''' of BuildPage, and the only outside reads shown are StringTable.ReadString,
''' GlobalSettings.TrialUsageCount and PanelLoader.BuildGridText.
''' </summary>
Module PageLayouts3



	''' <summary>
	''' Builds the page picked by Cnt. It sets s to the page caption and G to the highest slot
	''' index, then reallocates H to G + 1 slots and stores each builder's return value in its slot.
	''' Slots no control uses stay Nothing.
	''' </summary>
	Public Sub BuildPage(ByRef Cnt As Integer, ByRef s As String, ByRef G As Integer, ByRef H As String(), ByRef d As PanelLoader.LayoutState)




		' A branch with no body returns s, G and H exactly as they were passed in.
		Select Case Cnt
			' The Select has no Case Else, so a Cnt with no Case at all, such as 164 or 170, also
			' leaves s, G and H untouched. Page 161 has four two-column groups. Each one starts
			' with SaveState, builds a first column, restores, places a second column, and ends
			' with an AddExtra call that lists both columns.
			Case 161

				s = StringTable.ReadString(669411)
				' H(253), built near the end of this branch, is the highest slot used here, so G
				' may not drop below 253.
				G = 253
				' ReDim without Preserve throws away whatever H held before. Every slot this page
				' needs must be filled after this line.
				ReDim H(G)

				' Every Push on this page comes directly before a heading panel, so each Push
				' opens a new section. Adding a section means adding its Push and heading
				' together.
				d.Push(110, 200, True)

				H(196) = d.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

				H(1) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(669538), StringTable.ReadString(574452), 1514, 0, 0, 0, "", 0, 0, 0)
				' B4 and j go into the same two argument positions of the list lines for slots
				' 195, 190 and 189, so changing either value moves all three together. The list
				' line for slot 22 below passes 0 and 60 in those positions instead.
				Dim B4 As Integer = 143
				Dim j As Integer = 168
				' H(195) and H(189) further down are built with identical arguments except for
				' their captions: 0, 1377, 213, 160, B4, j and an empty list text.
				H(195) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(669557), 0, 1377, 213, 160, B4, j, "", 0, 0, 0)
				H(3) = d.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655891), StringTable.ReadString(631288), 220, 2, 460, 0, 0, "", 0, 0)
				H(21) = d.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655916), StringTable.ReadString(655949), 219, 2, 460, 0, 0, StringTable.ReadString(669620), 0, 0)
				' m is one leading piece, then k, then a second piece, then k eleven more times,
				' which makes twelve copies of k in all. Adding or removing a copy changes the
				' list text handed to slot 190.
				Dim k As String = StringTable.ReadString(669643)

				Dim m As String = StringTable.ReadString(5922) & k & StringTable.ReadString(535946) & k & k & k & k & k & k & k & k & k & k & k
				' This uses the same numbers as slots 195 and 189 except 1376, 214 and 250 in
				' place of 1377, 213 and 160. It is the only one of the three that carries list
				' text, namely m.
				H(190) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(644744), 0, 1376, 214, 250, B4, j, m, 0, 0, 0)
				H(189) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(644807), 0, 1377, 213, 160, B4, j, "", 0, 0, 0)

				H(2) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635005), StringTable.ReadString(574783), 1491, 0, 0, 0, "", 0, 0, 0)
				H(6) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(669654), StringTable.ReadString(574783), 1513, 0, 0, 0, "", 0, 0, 0)
				H(81) = d.BuildHeadingPanel(StringTable.ReadString(658554), 0, 0, 0)
				H(203) = d.BuildHeadingPanel(StringTable.ReadString(656093), 0, 0, 0)

				' o is five copies of n followed by one closing piece, and it becomes the list
				' text of the line at slot 22.
				Dim n As String = StringTable.ReadString(669677)
				Dim o As String = n & n & n & n & n & StringTable.ReadString(669696)
				' Unlike the three list lines above, this one passes 0 and 60 where they pass B4
				' and j. Changing B4 or j therefore does not affect it.
				H(22) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(644983), 0, 1371, 203, 150, 0, 60, o, 0, 0, 0)

				' Only H(24) and the command at H(66) are built between this Deactivate and the
				' Activate below. Every Deactivate in this file is matched by an Activate before
				' the next control that should be built active, AddCaptionRow included.
				d.Deactivate()
				' d.Padding is read when this line runs. The offset of 320 is therefore measured
				' from whatever padding d reports after the Push calls made so far.
				H(24) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(644996), StringTable.ReadString(20632), 1373, 1523, 50, d.Padding + 320, 220, "", 0, 0, 0)
				' Both branches build the same command slot with the same arguments. Only the
				' caption depends on the trial count.
				If GlobalSettings.TrialUsageCount = 0 Then
					H(66) = d.BuildActionCommand(StringTable.ReadString(132623), 409, 567, 0, 60, 0, 0)
				Else
					H(66) = d.BuildActionCommand(StringTable.ReadString(28476), 409, 567, 0, 60, 0, 0)
				End If

				d.Activate()

				' The two scroll text lines differ only in caption, in 1498 versus 408, and in the
				' twelfth argument, 0 versus 1. Both take their offset from d.Padding, and both
				' pass 9, 530 and 60.
				H(23) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(645071), "", 1498, 9, 530, d.Padding, 60, "", 0, 0, 0, 1)
				H(67) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(483266), "", 408, 9, 530, d.Padding, 60, "", 0, 0, 1, 1)
				H(126) = d.BuildCheckBox(StringTable.ReadString(617797), 0, 218, 0, "", 0, 0)

				' This second Deactivate/Activate pair wraps only the action command at H(25). The
				' check box at H(126) before it and the heading at H(202) after it are built
				' active.
				d.Deactivate()
				H(25) = d.BuildActionCommand(StringTable.ReadString(645126), 200, 362, 0, 0, 0, 0)
				d.Activate()

				H(202) = d.BuildHeadingPanel(StringTable.ReadString(653339), 0, 0, 0)

				H(4) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(605454), 0, 622, 1483, 250, 0, 110, StringTable.ReadString(669723), 0, 0, 0)

				H(125) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(658770), StringTable.ReadString(28409), 1374, 1512, 60, 0, 274, "", 0, 0, 0)
				d.Push(140, 120, True)
				H(205) = d.BuildHeadingPanel(StringTable.ReadString(666158), 0, 0, 0)
				H(7) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(93021), 40, 16, 0, 0, 0, "", 0, 0, 0)
				H(169) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(669780), StringTable.ReadString(631745), 529, 1525, 0, 0, 0, "", 0, 0, 0)
				d.Push(110, 110)
				H(80) = d.BuildHeadingPanel(StringTable.ReadString(669825), 0, 0, 0)
				H(53) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(608507), "", 630, 1508, 320, 0, 125, "", 0, 0, 0)
				H(19) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(578558), 9, 142, 110, 0, 125, "", 0, 0, 0)
				H(207) = d.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
				' The mark saved here sits just after the heading at H(207). Every control from
				' H(210) to H(5) belongs to the first column, and RestoreState later returns to
				' this mark before the second column.
				d.SaveState()
				' B5 works out to 260 and is passed to all five sub-headings of the first column,
				' so they share one value. The second column's two sub-headings use B6, which is
				' 290.
				Dim B5 As Integer = 210 + 50
				H(210) = d.BuildSubHeadingPanel(StringTable.ReadString(646203), B5, 0, 0, 0)
				' Each check box in this column passes 1 and 226, except H(188), which passes 1410
				' in place of 226. The 0, "" , 0, 0 tail is the same on all of them.
				H(36) = d.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
				H(37) = d.BuildCheckBox(StringTable.ReadString(669846), 1, 226, 0, "", 0, 0)
				H(211) = d.BuildSubHeadingPanel(StringTable.ReadString(653339), B5, 0, 0, 0)
				H(12) = d.BuildCheckBox(StringTable.ReadString(653597), 1, 226, 0, "", 0, 0)
				H(127) = d.BuildCheckBox(StringTable.ReadString(653626), 1, 226, 0, "", 0, 0)
				H(212) = d.BuildSubHeadingPanel(StringTable.ReadString(11844), B5, 0, 0, 0)
				H(33) = d.BuildCheckBox(StringTable.ReadString(669881), 1, 226, 0, "", 0, 0)
				H(34) = d.BuildCheckBox(StringTable.ReadString(669942), 1, 226, 0, "", 0, 0)
				H(35) = d.BuildCheckBox(StringTable.ReadString(670001), 1, 226, 0, "", 0, 0)
				H(188) = d.BuildCheckBox(StringTable.ReadString(670024), 1, 1410, 0, "", 0, 0)
				H(213) = d.BuildSubHeadingPanel(StringTable.ReadString(659349), B5, 0, 0, 0)
				H(38) = d.BuildCheckBox(StringTable.ReadString(659415), 1, 226, 0, "", 0, 0)
				H(168) = d.BuildCheckBox(StringTable.ReadString(659456), 1, 226, 0, "", 0, 0)
				H(214) = d.BuildSubHeadingPanel(StringTable.ReadString(670067), B5, 0, 0, 0)
				H(20) = d.BuildCheckBox(StringTable.ReadString(609170), 1, 226, 0, "", 0, 0)
				H(166) = d.BuildCheckBox(StringTable.ReadString(670096), 1, 226, 0, "", 0, 0)
				H(5) = d.BuildCheckBox(StringTable.ReadString(670131), 1, 226, 0, "", 0, 0)
				' The check boxes and sub-headings from here back to SaveState make up the first
				' group. The state saved there is restored below so the next group can be placed
				' from the same starting point.
				d.CaptureSnapshot(True)
				d.RestoreState()
				' The second group starts at a fixed top of 330 instead of under the first group.
				d.SetCursorTop(330)
				' x is 140 and is passed in the same position to the three action commands. Their
				' second arguments, 204, 205 and 206, run consecutively and follow the slot order
				' 71, 72 and 73.
				Dim B6 As Integer = 290
				Dim x As Integer = 140
				H(70) = d.BuildSubHeadingPanel(StringTable.ReadString(647405), B6, 0, 0, 0)
				H(71) = d.BuildActionCommand(StringTable.ReadString(647468), 204, 0, 0, x, 0, 0)
				H(72) = d.BuildActionCommand(StringTable.ReadString(647491), 205, 0, 0, x, 0, 0)
				H(73) = d.BuildActionCommand(StringTable.ReadString(647510), 206, 0, 0, x, 0, 0)
				H(215) = d.BuildSubHeadingPanel(StringTable.ReadString(646586), B6, 0, 0, 0)
				' Three label-and-list pairs follow: labels in slots 251, 252 and 253, and lists
				' in slots 13, 39 and 167. All three lists are built with the same numbers, 629,
				' 1505, 200, 0 and 3. H(253) is the slot that fixes G at 253.
				H(251) = d.BuildLabelTitle(StringTable.ReadString(670152), 0, 0, 0, 0)
				H(13) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(670205), 0, 629, 1505, 200, 0, 3, "", 0, 0, 0)
				H(252) = d.BuildLabelTitle(StringTable.ReadString(670270), 0, 0, 0, 0)
				H(39) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(670335), 0, 629, 1505, 200, 0, 3, "", 0, 0, 0)
				H(253) = d.BuildLabelTitle(StringTable.ReadString(670412), 0, 0, 0, 0)
				H(167) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(670461), 0, 629, 1505, 200, 0, 3, "", 0, 0, 0)

				' Only the first of these four check boxes passes 1. The other three pass 0 in
				' that position, and all four pass 226.
				H(42) = d.BuildCheckBox(StringTable.ReadString(14010), 1, 226, 0, "", 0, 0)
				H(43) = d.BuildCheckBox(StringTable.ReadString(670522), 0, 226, 0, "", 0, 0)
				H(45) = d.BuildCheckBox(StringTable.ReadString(670537), 0, 226, 0, "", 0, 0)
				H(46) = d.BuildCheckBox(StringTable.ReadString(649880), 0, 226, 0, "", 0, 0)

				' Every slot filled since the first sub-heading of this group must appear in this
				' list. A control added to either group needs its index added here too.
				d.AddExtra(New Integer() {210, 36, 37, 211, 12, 127, 212, 33, 34, 35, 188, 213, 38, 168, 214, 20, 166, 5, 70, 71, 72, 73, 215,
				251, 13, 252, 39, 253, 167, 42, 43, 45, 46})

				d.Push(137, 110)
				H(216) = d.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
				H(26) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(646806), StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)
				H(217) = d.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
				H(11) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 90, 0, 0, "", 0, 0, 0)
				' SaveState is taken right after the list line at H(11), so the restore below
				' returns to the point where H(27) started. The second column is then placed with
				' SetPositions rather than SetCursorTop.
				d.SaveState()
				' The four lines of the first column share 132, 38 and 70. The third argument is 6
				' for three of them and 4 for H(30). The second column repeats the same numbers
				' with 6 for all three lines.
				H(27) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(632189), 6, 132, 38, 70, 0, 0, "", 0, 0, 0)
				H(28) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(625432), 6, 132, 38, 70, 0, 0, "", 0, 0, 0)
				H(29) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(670580), 6, 132, 38, 70, 0, 0, "", 0, 0, 0)
				H(30) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(670599), 4, 132, 38, 70, 0, 0, "", 0, 0, 0)
				d.CaptureSnapshot(True)
				d.RestoreState()
				' The second column of multipliers is placed with fixed positions after the saved
				' state is restored. The first column is closed off at CaptureSnapshot above.
				d.SetPositions(340, 105, 110)
				H(31) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(666859), 6, 132, 38, 70, 0, 0, "", 0, 0, 0)
				H(32) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(670604), 6, 132, 38, 70, 0, 0, "", 0, 0, 0)
				H(44) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(670627), 6, 132, 38, 70, 0, 0, "", 0, 0, 0)

				' Lists the seven numeric lines in both columns, 27 to 30 and 31, 32 and 44.
				d.AddExtra(New Integer() {27, 28, 29, 30, 31, 32, 44})

				d.Push(115, 110)
				H(208) = d.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
				' The mark saved here comes after the heading at H(208). The second column, which
				' starts at H(128), is placed from it after RestoreState and SetCursorTop(328).
				d.SaveState()

				H(50) = d.BuildCheckBox(StringTable.ReadString(635338), 1, 226, 0, "", 0, 0)

				' The builder also receives slot 105 and H. 105 is listed in AddExtra below with
				' 104, so no other control here may use slot 105. The same holds for 109, 114 and
				' 65.
				H(104) = d.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroups, 105, H, 0, 0, 1, 1)

				' H(47) is the only check box in this column with a fifth text argument. H(48)
				' passes 1771 and d.Padding + 22 where the others pass 226 and 0.
				H(47) = d.BuildCheckBox(StringTable.ReadString(592628), 1, 226, 0, StringTable.ReadString(670642), 0, 0)
				H(48) = d.BuildCheckBox(StringTable.ReadString(670651), 1, 1771, d.Padding + 22, "", 0, 0)
				H(51) = d.BuildCheckBox(StringTable.ReadString(670706), 1, 226, 0, "", 0, 0)
				H(52) = d.BuildCheckBox(StringTable.ReadString(670753), 1, 226, 0, "", 0, 0)
				' This is the second scatter command in this column, with slot 109 as its
				' companion. Its subtype differs from H(104), but the trailing 0, 0, 1, 1 match.
				H(108) = d.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsX, 109, H, 0, 0, 1, 1)
				d.CaptureSnapshot(True)
				d.RestoreState()
				' The second column of this group starts at a fixed top of 328. The other
				' fixed-top group on this page starts at 330.
				d.SetCursorTop(328)

				H(128) = d.BuildCheckBox(StringTable.ReadString(670798), 1, 226, 0, "", 0, 0)
				H(138) = d.BuildCheckBox(StringTable.ReadString(670841), 1, 226, 0, "", 0, 0)
				' Each line command builder takes one companion slot and a final 0: 114 here and
				' 65 below. Neither companion slot is assigned directly anywhere on this page.
				H(113) = d.BuildLineCommand(KMPlotFileModule.PlotKind.ShadingElement, 114, H, 0)

				H(139) = d.BuildCheckBox(StringTable.ReadString(670882), 1, 226, 0, "", 0, 0)
				H(64) = d.BuildLineCommand(KMPlotFileModule.PlotKind.HighlightElement, 65, H, 0)
				' Covers both columns of this group, including the second slots handed to the plot
				' and line command builders.
				d.AddExtra(New Integer() {50, 104, 105, 128, 138, 113, 114, 47, 48, 51, 52, 108, 109, 139, 64, 65})
				' Of the four two-column groups on this page, only this one is followed by
				' RestoreSnapshot before the next heading. The other three go straight from
				' AddExtra to the next Push or to the end of the branch.
				d.RestoreSnapshot(True)


				H(239) = d.BuildHeadingPanel(StringTable.ReadString(670925), 0, 0, 0)
				H(148) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(671028), StringTable.ReadString(95608), 69, 1484, 0, 0, 0, "", 0, 0, 0)
				d.Push(125, 200)
				H(249) = d.BuildHeadingPanel(StringTable.ReadString(655224), 0, 0, 0)


				H(40) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(655439), 0, 631, 1511, 0, 0, 0, StringTable.ReadString(671059), 0, 0, 0)

				H(14) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(655470), StringTable.ReadString(574783), 1509, 0, 0, 0, "", 0, 0, 0)

				' SaveState comes after the sub-heading at H(250). The RestoreState for the second
				' column therefore returns to a point below that sub-heading, not below H(14).
				H(250) = d.BuildSubHeadingPanel(StringTable.ReadString(580513), 0, 0, 0, 0)
				d.SaveState()

				' All seventeen check boxes in these two columns pass 0 and 1510, eight in the
				' first column and nine in the second. A new check box in either column belongs in
				' the AddExtra list that closes the branch.
				H(15) = d.BuildCheckBox(StringTable.ReadString(671195), 0, 1510, 0, "", 0, 0)
				H(16) = d.BuildCheckBox(StringTable.ReadString(671230), 0, 1510, 0, "", 0, 0)

				H(17) = d.BuildCheckBox(StringTable.ReadString(316586), 0, 1510, 0, "", 0, 0)
				H(18) = d.BuildCheckBox(StringTable.ReadString(671261), 0, 1510, 0, "", 0, 0)
				H(54) = d.BuildCheckBox(StringTable.ReadString(671296), 0, 1510, 0, "", 0, 0)

				H(55) = d.BuildCheckBox(StringTable.ReadString(607337), 0, 1510, 0, "", 0, 0)
				H(56) = d.BuildCheckBox(StringTable.ReadString(671331), 0, 1510, 0, "", 0, 0)
				H(57) = d.BuildCheckBox(StringTable.ReadString(671368), 0, 1510, 0, "", 0, 0)
				' The check boxes from here on form a second column that starts at a fixed top of
				' 285. They reuse the state saved before H(15).
				d.RestoreState()
				d.SetCursorTop(285)
				H(58) = d.BuildCheckBox(StringTable.ReadString(14010), 0, 1510, 0, "", 0, 0)
				H(59) = d.BuildCheckBox(StringTable.ReadString(660667), 0, 1510, 0, "", 0, 0)
				H(60) = d.BuildCheckBox(StringTable.ReadString(660632), 0, 1510, 0, "", 0, 0)

				H(118) = d.BuildCheckBox(StringTable.ReadString(648322), 0, 1510, 0, "", 0, 0)

				H(121) = d.BuildCheckBox(StringTable.ReadString(671405), 0, 1510, 0, "", 0, 0)
				H(122) = d.BuildCheckBox(StringTable.ReadString(671412), 0, 1510, 0, "", 0, 0)
				H(123) = d.BuildCheckBox(StringTable.ReadString(671425), 0, 1510, 0, "", 0, 0)
				H(124) = d.BuildCheckBox(StringTable.ReadString(671438), 0, 1510, 0, "", 0, 0)
				H(178) = d.BuildCheckBox(StringTable.ReadString(368778), 0, 1510, 0, "", 0, 0)
				' Must list every check box of both columns, 15 to 57 and 58 to 178.
				d.AddExtra(New Integer() {15, 16, 17, 18, 54, 55, 56, 57, 58, 59, 60, 118, 121, 122, 123, 124, 178})

			' Pages 162 and 163 have empty branches. Select Case runs only the first matching
			' Case, so a Cnt of 162 or 163 builds nothing and never reaches another page.
			Case 162

			Case 163

			' Page 165 builds, in this order: a long list line at H(51), the caption grid in slots
			' 132 to 446, six rows of check boxes, two nearly identical form blocks, a triangle
			' list, and several headed sections. It ends with the check box at H(118).
			Case 165
				s = StringTable.ReadString(671449)
				' The caption table below fills slots 132 to 446, and the highest one ends up
				' exactly one short of G. Each caption row takes five slots: 63 rows × 5 = 315,
				' and 132 + 315 = 447.
				G = 447
				ReDim H(G)


				' This is the only four-argument Push in the file. It passes -1 before True, where
				' the other Push calls pass either two numbers or two numbers and True.
				d.Push(135, 420, -1, True)
				H(32) = d.BuildHeadingPanel(StringTable.ReadString(671554), 0, 0, 0)

				' Nine runs of 35 values each. block1Slots covers 132..166, block2Slots covers
				' 167..201, and so on up to block9Slots, which covers 412..446. Each run matches the
				' H slots of one seven-row caption block below (7 rows × 5 cells = 35), so these
				' starts and counts must change along with the table.
				Dim block1Slots As String = BuildNegativeRange(132, 35, False)
				' Each block start is the previous start plus 35: 132, 167, 202, 237, 272, 307,
				' 342, 377 and 412. For the ninth block the last value is 412 + 35 - 1 = 446.
				' AddCaptionRow reaches these same starts after every seven rows.
				Dim block2Slots As String = BuildNegativeRange(167, 35, False)
				Dim block3Slots As String = BuildNegativeRange(202, 35, False)
				Dim block4Slots As String = BuildNegativeRange(237, 35, False)
				Dim block5Slots As String = BuildNegativeRange(272, 35, False)
				Dim block6Slots As String = BuildNegativeRange(307, 35, False)
				Dim block7Slots As String = BuildNegativeRange(342, 35, False)
				Dim block8Slots As String = BuildNegativeRange(377, 35, False)
				Dim block9Slots As String = BuildNegativeRange(412, 35, False)

				' bl and B3 are prefixes placed in front of some of the nine entries. y carries an
				' extra leading piece and then both bl and B3. Entries 3 and 5 start with bl,
				' entries 2, 4 and 9 start with B3, and entries 6, 7 and 8 begin directly with
				' their first kept run.
				Dim bl As String = StringTable.ReadString(671579)
				Dim B3 As String = StringTable.ReadString(671596)


				' Each of the nine list entries holds every run except one. y leaves out
				' block1Slots, withoutBlock2 leaves out block2Slots, and so on up to withoutBlock9,
				' which leaves out block9Slots.
				' Entry n therefore leaves out caption block n, and the order here must follow the
				' order of the blocks.
				Dim y As String = StringTable.ReadString(671613) & bl & B3 & block2Slots & block3Slots & block4Slots & block5Slots & block6Slots & block7Slots & block8Slots & block9Slots & StringTable.ReadString(37484)
				Dim withoutBlock2 As String = B3 & block1Slots & block3Slots & block4Slots & block5Slots & block6Slots & block7Slots & block8Slots & block9Slots & StringTable.ReadString(37484)
				Dim withoutBlock3 As String = bl & block1Slots & block2Slots & block4Slots & block5Slots & block6Slots & block7Slots & block8Slots & block9Slots & StringTable.ReadString(37484)
				Dim withoutBlock4 As String = B3 & block1Slots & block2Slots & block3Slots & block5Slots & block6Slots & block7Slots & block8Slots & block9Slots & StringTable.ReadString(37484)
				Dim withoutBlock5 As String = bl & block1Slots & block2Slots & block3Slots & block4Slots & block6Slots & block7Slots & block8Slots & block9Slots & StringTable.ReadString(37484)
				Dim withoutBlock6 As String = block1Slots & block2Slots & block3Slots & block4Slots & block5Slots & block7Slots & block8Slots & block9Slots & StringTable.ReadString(37484)
				Dim withoutBlock7 As String = block1Slots & block2Slots & block3Slots & block4Slots & block5Slots & block6Slots & block8Slots & block9Slots & StringTable.ReadString(37484)
				Dim withoutBlock8 As String = block1Slots & block2Slots & block3Slots & block4Slots & block5Slots & block6Slots & block7Slots & block9Slots & StringTable.ReadString(37484)
				' The last entry has no trailing row terminator. All the others end with one.
				Dim withoutBlock9 As String = B3 & block1Slots & block2Slots & block3Slots & block4Slots & block5Slots & block6Slots & block7Slots & block8Slots

				' blockList is the nine entries joined in block order, with nothing added between
				' them. Any separation between entries comes from what each entry already
				' contains.
				Dim blockList As String = y & withoutBlock2 & withoutBlock3 & withoutBlock4 & withoutBlock5 & withoutBlock6 & withoutBlock7 & withoutBlock8 & withoutBlock9

				' blockList is passed as the list text of this line. That is the same argument
				' position that carries m and o on page 161, and it is the ninth argument of
				' BuildNumericLine.
				H(51) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(671624), 0, 1392, 294, 550, 0, 60, blockList, 0, 0, 0)

				' This runs before the caption table, so slot 124 has to stay below the first
				' caption slot, 132.
				H(124) = d.BuildSpacer(-6)

				' captionWidths has upper bound 4, so it holds five widths, one per caption cell.
				' AddCaptionRow reads exactly as many widths as there are captions, so five
				' captions per row use all five.
				Dim captionWidths(4) As Integer
				captionWidths(0) = 202
				captionWidths(1) = 92
				captionWidths(2) = 75
				captionWidths(3) = 75
				captionWidths(4) = 75
				' This is the first caption slot, and AddCaptionRow advances it by five for every
				' row. Every other H index used on this page must stay below 132. The highest
				' other index here is 126.
				Dim captionSlot As Integer = 132
				Dim rowCaptions() As String
				' Each row gets a fresh five-element array from ReDim. An entry left unassigned
				' would be Nothing, and in AddCaptionRow Nothing joined with zx by & gives the
				' same text as an empty caption.
				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(294553)
				rowCaptions(1) = StringTable.ReadString(623568)
				rowCaptions(2) = StringTable.ReadString(207229)
				rowCaptions(3) = StringTable.ReadString(11769)
				rowCaptions(4) = StringTable.ReadString(671639)

				' With widths 202, 92, 75, 75, 75 the five captions sit at x = 202, 294, 369, 444
				' and 519. Each cell is placed at the running total that includes its own width.
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				' The row above moved captionSlot from 132 to 137, so this row's labels go to
				' slots 137 to 141. The first block's seven rows start at 132, 137, 142, 147, 152,
				' 157 and 162, and end at slot 166.
				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671654)
				rowCaptions(1) = StringTable.ReadString(18406)
				rowCaptions(2) = StringTable.ReadString(671659)
				rowCaptions(3) = StringTable.ReadString(95152)
				rowCaptions(4) = StringTable.ReadString(671670)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671681)
				rowCaptions(1) = StringTable.ReadString(18939)
				rowCaptions(2) = StringTable.ReadString(671686)
				rowCaptions(3) = StringTable.ReadString(92010)
				rowCaptions(4) = StringTable.ReadString(671697)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671708)
				rowCaptions(1) = StringTable.ReadString(24363)
				rowCaptions(2) = StringTable.ReadString(671713)
				rowCaptions(3) = StringTable.ReadString(94666)
				rowCaptions(4) = StringTable.ReadString(671724)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671735)
				rowCaptions(1) = StringTable.ReadString(24135)
				rowCaptions(2) = StringTable.ReadString(671740)
				rowCaptions(3) = StringTable.ReadString(3157)
				rowCaptions(4) = StringTable.ReadString(671751)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671762)
				rowCaptions(1) = StringTable.ReadString(20488)
				rowCaptions(2) = StringTable.ReadString(671767)
				rowCaptions(3) = StringTable.ReadString(99238)
				rowCaptions(4) = StringTable.ReadString(671778)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671789)
				rowCaptions(1) = StringTable.ReadString(23789)
				rowCaptions(2) = StringTable.ReadString(671794)
				rowCaptions(3) = StringTable.ReadString(98478)
				rowCaptions(4) = StringTable.ReadString(671805)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				' These lines set the widths back to 202, 92, 75, 75 and 75 before the second
				' block. The array already holds those values here, so x stays at 202, 294, 369,
				' 444 and 519.
				captionWidths(0) = 202
				captionWidths(1) = 92
				captionWidths(2) = 75
				captionWidths(3) = 75
				captionWidths(4) = 75

				' The second block starts at slot 167, which is the first value of block2Slots.
				ReDim rowCaptions(4)
				' Empty captions still build a label and use up a slot. That keeps every row at
				' five slots, and the 35-slot blocks above depend on it.
				rowCaptions(0) = ""
				rowCaptions(1) = ""
				rowCaptions(2) = StringTable.ReadString(294553)
				rowCaptions(3) = ""
				rowCaptions(4) = ""
				' This is row 8 overall, filling slots 167 to 171. Only the middle cell, slot 169,
				' gets a caption before zx is appended.
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671816)
				rowCaptions(1) = ""
				rowCaptions(2) = StringTable.ReadString(671654)
				rowCaptions(3) = StringTable.ReadString(671681)
				rowCaptions(4) = StringTable.ReadString(671708)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671841)
				rowCaptions(1) = StringTable.ReadString(207229)
				rowCaptions(2) = StringTable.ReadString(671854)
				rowCaptions(3) = StringTable.ReadString(671865)
				rowCaptions(4) = StringTable.ReadString(671876)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = StringTable.ReadString(671639)
				rowCaptions(2) = StringTable.ReadString(671887)
				rowCaptions(3) = StringTable.ReadString(671898)
				rowCaptions(4) = StringTable.ReadString(671909)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671920)
				rowCaptions(1) = StringTable.ReadString(207229)
				rowCaptions(2) = StringTable.ReadString(671933)
				rowCaptions(3) = StringTable.ReadString(671944)
				rowCaptions(4) = StringTable.ReadString(671955)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = StringTable.ReadString(671639)
				rowCaptions(2) = StringTable.ReadString(671966)
				rowCaptions(3) = StringTable.ReadString(671977)
				rowCaptions(4) = StringTable.ReadString(671988)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671999)
				rowCaptions(1) = StringTable.ReadString(207229)
				rowCaptions(2) = StringTable.ReadString(672012)
				rowCaptions(3) = StringTable.ReadString(672023)
				rowCaptions(4) = StringTable.ReadString(672034)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				' The third block starts at slot 202, matching block3Slots. The widths are again
				' set to the standard five values.
				captionWidths(0) = 202
				captionWidths(1) = 92
				captionWidths(2) = 75
				captionWidths(3) = 75
				captionWidths(4) = 75

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = ""
				rowCaptions(2) = StringTable.ReadString(672045)
				rowCaptions(3) = ""
				rowCaptions(4) = ""
				' This row fills slots 202 to 206, and only slot 204, the middle cell, carries a
				' caption.
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(294553)
				rowCaptions(1) = ""
				rowCaptions(2) = StringTable.ReadString(671841)
				rowCaptions(3) = StringTable.ReadString(671920)
				rowCaptions(4) = StringTable.ReadString(671999)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671654)
				rowCaptions(1) = StringTable.ReadString(207229)
				rowCaptions(2) = StringTable.ReadString(671854)
				rowCaptions(3) = StringTable.ReadString(671686)
				rowCaptions(4) = StringTable.ReadString(672076)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = StringTable.ReadString(671639)
				rowCaptions(2) = StringTable.ReadString(672087)
				rowCaptions(3) = StringTable.ReadString(672098)
				rowCaptions(4) = StringTable.ReadString(672109)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671681)
				rowCaptions(1) = StringTable.ReadString(207229)
				rowCaptions(2) = StringTable.ReadString(671933)
				rowCaptions(3) = StringTable.ReadString(671944)
				rowCaptions(4) = StringTable.ReadString(671955)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = StringTable.ReadString(671639)
				rowCaptions(2) = StringTable.ReadString(672120)
				rowCaptions(3) = StringTable.ReadString(672131)
				rowCaptions(4) = StringTable.ReadString(672142)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671708)
				rowCaptions(1) = StringTable.ReadString(207229)
				rowCaptions(2) = StringTable.ReadString(672012)
				rowCaptions(3) = StringTable.ReadString(672023)
				rowCaptions(4) = StringTable.ReadString(672034)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				' The fourth block starts at slot 237, matching block4Slots, and it uses the
				' standard widths.
				captionWidths(0) = 202
				captionWidths(1) = 92
				captionWidths(2) = 75
				captionWidths(3) = 75
				captionWidths(4) = 75

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672153)
				rowCaptions(1) = ""
				rowCaptions(2) = ""
				rowCaptions(3) = ""
				rowCaptions(4) = ""
				' Only the first cell, slot 237, gets caption text. Slots 238 to 241 still get
				' labels with zx alone, which keeps the row at five slots.
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = StringTable.ReadString(294553)
				rowCaptions(2) = ""
				rowCaptions(3) = ""
				rowCaptions(4) = ""
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671816)
				rowCaptions(1) = StringTable.ReadString(671654)
				rowCaptions(2) = StringTable.ReadString(671681)
				rowCaptions(3) = StringTable.ReadString(671708)
				rowCaptions(4) = StringTable.ReadString(671735)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671841)
				rowCaptions(1) = StringTable.ReadString(671854)
				rowCaptions(2) = StringTable.ReadString(671686)
				rowCaptions(3) = StringTable.ReadString(672076)
				rowCaptions(4) = StringTable.ReadString(672182)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671920)
				rowCaptions(1) = StringTable.ReadString(671933)
				rowCaptions(2) = StringTable.ReadString(671944)
				rowCaptions(3) = StringTable.ReadString(671955)
				rowCaptions(4) = StringTable.ReadString(672193)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671999)
				rowCaptions(1) = StringTable.ReadString(672087)
				rowCaptions(2) = StringTable.ReadString(672012)
				rowCaptions(3) = StringTable.ReadString(672023)
				rowCaptions(4) = StringTable.ReadString(672034)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672204)
				rowCaptions(1) = StringTable.ReadString(672217)
				rowCaptions(2) = StringTable.ReadString(672228)
				rowCaptions(3) = StringTable.ReadString(672239)
				rowCaptions(4) = StringTable.ReadString(672250)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				' The fifth block starts at slot 272, matching block5Slots.
				captionWidths(0) = 202
				captionWidths(1) = 92
				captionWidths(2) = 75
				captionWidths(3) = 75
				captionWidths(4) = 75

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672153)
				rowCaptions(1) = ""
				rowCaptions(2) = ""
				rowCaptions(3) = ""
				rowCaptions(4) = ""
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = StringTable.ReadString(672045)
				rowCaptions(2) = ""
				rowCaptions(3) = ""
				rowCaptions(4) = ""
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(294553)
				rowCaptions(1) = StringTable.ReadString(671841)
				rowCaptions(2) = StringTable.ReadString(671920)
				rowCaptions(3) = StringTable.ReadString(671999)
				rowCaptions(4) = StringTable.ReadString(672204)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671654)
				rowCaptions(1) = StringTable.ReadString(671854)
				rowCaptions(2) = StringTable.ReadString(671686)
				rowCaptions(3) = StringTable.ReadString(672076)
				rowCaptions(4) = StringTable.ReadString(672261)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671681)
				rowCaptions(1) = StringTable.ReadString(672272)
				rowCaptions(2) = StringTable.ReadString(671944)
				rowCaptions(3) = StringTable.ReadString(671955)
				rowCaptions(4) = StringTable.ReadString(672283)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671708)
				rowCaptions(1) = StringTable.ReadString(672294)
				rowCaptions(2) = StringTable.ReadString(672305)
				rowCaptions(3) = StringTable.ReadString(672316)
				rowCaptions(4) = StringTable.ReadString(672327)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671735)
				rowCaptions(1) = StringTable.ReadString(672338)
				rowCaptions(2) = StringTable.ReadString(672349)
				rowCaptions(3) = StringTable.ReadString(672360)
				rowCaptions(4) = StringTable.ReadString(672371)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				' This block widens column 2 to 92. The x positions become 202, 294, 386, 461 and
				' 536, so the cells after column 1 shift right by 17.
				captionWidths(0) = 202
				captionWidths(1) = 92
				' This is the only width that differs from the standard set in this block: 92 in
				' place of 75.
				captionWidths(2) = 92
				captionWidths(3) = 75
				captionWidths(4) = 75

				' The sixth block starts at slot 307, matching block6Slots. Its seven rows use the
				' wider spacing set just above.
				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672153)
				rowCaptions(1) = ""
				rowCaptions(2) = ""
				rowCaptions(3) = ""
				rowCaptions(4) = ""
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = ""
				rowCaptions(2) = StringTable.ReadString(672045)
				rowCaptions(3) = ""
				rowCaptions(4) = ""
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671816)
				rowCaptions(1) = StringTable.ReadString(294553)
				rowCaptions(2) = StringTable.ReadString(671841)
				rowCaptions(3) = StringTable.ReadString(671920)
				rowCaptions(4) = StringTable.ReadString(671999)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672382)
				rowCaptions(1) = StringTable.ReadString(671654)
				rowCaptions(2) = StringTable.ReadString(672395)
				rowCaptions(3) = StringTable.ReadString(672406)
				rowCaptions(4) = StringTable.ReadString(672417)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = StringTable.ReadString(671681)
				rowCaptions(2) = StringTable.ReadString(672428)
				rowCaptions(3) = StringTable.ReadString(672439)
				rowCaptions(4) = StringTable.ReadString(672450)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672461)
				rowCaptions(1) = StringTable.ReadString(671654)
				rowCaptions(2) = StringTable.ReadString(672474)
				rowCaptions(3) = StringTable.ReadString(672485)
				rowCaptions(4) = StringTable.ReadString(672496)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = StringTable.ReadString(671681)
				rowCaptions(2) = StringTable.ReadString(671933)
				rowCaptions(3) = StringTable.ReadString(671944)
				rowCaptions(4) = StringTable.ReadString(671955)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				' Column 2 goes back to 75 here. Without this the next block would keep the wider
				' spacing from the block before.
				captionWidths(0) = 202
				captionWidths(1) = 92
				captionWidths(2) = 75
				captionWidths(3) = 75
				captionWidths(4) = 75

				' The seventh block starts at slot 342, matching block7Slots, with the standard
				' widths restored.
				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672507)
				rowCaptions(1) = ""
				rowCaptions(2) = ""
				rowCaptions(3) = ""
				rowCaptions(4) = ""
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = ""
				rowCaptions(2) = StringTable.ReadString(672045)
				rowCaptions(3) = ""
				rowCaptions(4) = ""
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671816)
				rowCaptions(1) = ""
				rowCaptions(2) = StringTable.ReadString(671841)
				rowCaptions(3) = StringTable.ReadString(671920)
				rowCaptions(4) = StringTable.ReadString(671999)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672382)
				rowCaptions(1) = StringTable.ReadString(207229)
				rowCaptions(2) = StringTable.ReadString(671854)
				rowCaptions(3) = StringTable.ReadString(671686)
				rowCaptions(4) = StringTable.ReadString(672076)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = StringTable.ReadString(671639)
				rowCaptions(2) = StringTable.ReadString(672087)
				rowCaptions(3) = StringTable.ReadString(672536)
				rowCaptions(4) = StringTable.ReadString(672547)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672461)
				rowCaptions(1) = StringTable.ReadString(207229)
				rowCaptions(2) = StringTable.ReadString(671933)
				rowCaptions(3) = StringTable.ReadString(671944)
				rowCaptions(4) = StringTable.ReadString(671955)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = StringTable.ReadString(671639)
				rowCaptions(2) = StringTable.ReadString(672558)
				rowCaptions(3) = StringTable.ReadString(672569)
				rowCaptions(4) = StringTable.ReadString(672580)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				captionWidths(0) = 202
				captionWidths(1) = 92
				captionWidths(2) = 75
				captionWidths(3) = 75
				captionWidths(4) = 75

				' The eighth block starts at slot 377, matching block8Slots.
				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672591)
				rowCaptions(1) = ""
				rowCaptions(2) = ""
				rowCaptions(3) = ""
				rowCaptions(4) = ""
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = ""
				rowCaptions(1) = StringTable.ReadString(672045)
				rowCaptions(2) = ""
				rowCaptions(3) = ""
				rowCaptions(4) = ""
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(671816)
				rowCaptions(1) = StringTable.ReadString(671841)
				rowCaptions(2) = StringTable.ReadString(671920)
				rowCaptions(3) = StringTable.ReadString(671999)
				rowCaptions(4) = StringTable.ReadString(672204)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672382)
				rowCaptions(1) = StringTable.ReadString(671854)
				rowCaptions(2) = StringTable.ReadString(671686)
				rowCaptions(3) = StringTable.ReadString(672076)
				rowCaptions(4) = StringTable.ReadString(672076)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672461)
				rowCaptions(1) = StringTable.ReadString(671933)
				rowCaptions(2) = StringTable.ReadString(671944)
				rowCaptions(3) = StringTable.ReadString(671955)
				rowCaptions(4) = StringTable.ReadString(672536)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672614)
				rowCaptions(1) = StringTable.ReadString(672558)
				rowCaptions(2) = StringTable.ReadString(672569)
				rowCaptions(3) = StringTable.ReadString(672580)
				rowCaptions(4) = StringTable.ReadString(671955)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672627)
				rowCaptions(1) = StringTable.ReadString(672640)
				rowCaptions(2) = StringTable.ReadString(672651)
				rowCaptions(3) = StringTable.ReadString(672662)
				rowCaptions(4) = StringTable.ReadString(672580)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)


				' The last block uses widths 202, 85, 85, 92, 75. That gives x = 202, 287, 372,
				' 464 and 539.
				captionWidths(0) = 202
				captionWidths(1) = 85
				captionWidths(2) = 85
				captionWidths(3) = 92
				captionWidths(4) = 75
				' The ninth and last block fills slots 412 to 446. After its last row captionSlot
				' is 447, which equals G.
				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672673)
				rowCaptions(1) = StringTable.ReadString(672694)
				rowCaptions(2) = StringTable.ReadString(671816)
				rowCaptions(3) = StringTable.ReadString(207229)
				rowCaptions(4) = StringTable.ReadString(672715)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672728)
				rowCaptions(1) = StringTable.ReadString(672739)
				rowCaptions(2) = StringTable.ReadString(671841)
				rowCaptions(3) = StringTable.ReadString(671686)
				rowCaptions(4) = StringTable.ReadString(672076)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672728)
				rowCaptions(1) = StringTable.ReadString(672739)
				rowCaptions(2) = StringTable.ReadString(671920)
				rowCaptions(3) = StringTable.ReadString(671944)
				rowCaptions(4) = StringTable.ReadString(671955)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)


				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672728)
				rowCaptions(1) = StringTable.ReadString(672750)
				rowCaptions(2) = StringTable.ReadString(671841)
				rowCaptions(3) = StringTable.ReadString(672474)
				rowCaptions(4) = StringTable.ReadString(672761)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672728)
				rowCaptions(1) = StringTable.ReadString(672750)
				rowCaptions(2) = StringTable.ReadString(671920)
				rowCaptions(3) = StringTable.ReadString(671955)
				rowCaptions(4) = StringTable.ReadString(672772)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672783)
				rowCaptions(1) = StringTable.ReadString(672750)
				rowCaptions(2) = StringTable.ReadString(671841)
				rowCaptions(3) = StringTable.ReadString(672794)
				rowCaptions(4) = StringTable.ReadString(672805)
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)

				ReDim rowCaptions(4)
				rowCaptions(0) = StringTable.ReadString(672783)
				rowCaptions(1) = StringTable.ReadString(672750)
				rowCaptions(2) = StringTable.ReadString(671920)
				rowCaptions(3) = StringTable.ReadString(672816)
				rowCaptions(4) = StringTable.ReadString(672827)
				' The last row fills slots 442 to 446. H(447) exists because H was sized to G, but
				' no control uses it, so it stays Nothing.
				AddCaptionRow(captionSlot, captionWidths, rowCaptions, d, H)


				' This is the only RestorePosition call in the file, and it comes directly after
				' the caption grid.
				d.RestorePosition()
				' The spacers on this page take -6 at H(124), -10 here, 10 at H(13) and -15 at
				' H(83). The number is the builder's only argument.
				H(29) = d.BuildSpacer(-10)


				H(33) = d.BuildHeadingPanel(StringTable.ReadString(672838), 0, 0, 0)

				H(75) = d.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(617916), StringTable.ReadString(574220), 293, 1, 0, 0, 110, "", 0, 0)

				H(102) = d.BuildSubHeadingPanel(StringTable.ReadString(672883), 0, 0, 0, 0)

				' The check boxes below are laid out in rows. After each restore the cursor moves
				' down one more rowStep from B2: B2 + 95, B2 + 190, and so on up to B2 + 475 for
				' the sixth row.
				d.SaveState()
				' B2 is read once, after SaveState, so all five later tops are measured from the
				' padding held at that moment. With a padding of 10, for example, the later rows
				' start at 112, 207, 302, 397 and 492.
				Dim B2 As Integer = d.Padding + 7

				Dim rowStep As Integer = 95

				' The first row gets no SetCursorTop and starts wherever SaveState left d. Every
				' check box in the six rows passes its own number, from 410 up to 475, and none of
				' those numbers repeats.
				H(53) = d.BuildCheckBox(StringTable.ReadString(623568), 1, 410, 0, "", 0, 0)
				H(52) = d.BuildCheckBox(StringTable.ReadString(388165), 0, 455, 0, "", 0, 0)
				H(57) = d.BuildCheckBox(StringTable.ReadString(422939), 0, 456, 0, "", 0, 0)

				' CaptureSnapshot is taken after the first row only. The later rows are built
				' after RestoreState and SetCursorTop, and RestoreSnapshot comes after the
				' AddExtra for all six rows.
				d.CaptureSnapshot(True)
				d.RestoreState()
				d.SetCursorTop(B2 + rowStep)

				H(54) = d.BuildCheckBox(StringTable.ReadString(207229), 1, 457, 0, "", 0, 0)
				H(55) = d.BuildCheckBox(StringTable.ReadString(11769), 0, 458, 0, "", 0, 0)
				H(56) = d.BuildCheckBox(StringTable.ReadString(671639), 1, 459, 0, "", 0, 0)
				' Each later row calls RestoreState on the same single SaveState. SetCursorTop
				' then moves the row down by one more rowStep than the row before.
				d.RestoreState()
				d.SetCursorTop(B2 + 2 * rowStep)
				H(126) = d.BuildCheckBox(StringTable.ReadString(672916), 0, 460, 0, "", 0, 0)

				H(58) = d.BuildCheckBox(StringTable.ReadString(367712), 0, 461, 0, "", 0, 0)
				H(59) = d.BuildCheckBox(StringTable.ReadString(423327), 0, 463, 0, "", 0, 0)
				d.RestoreState()
				d.SetCursorTop(B2 + 3 * rowStep)
				H(60) = d.BuildCheckBox(StringTable.ReadString(83264), 1, 464, 0, "", 0, 0)
				H(62) = d.BuildCheckBox(StringTable.ReadString(83279), 1, 467, 0, "", 0, 0)
				H(70) = d.BuildCheckBox(StringTable.ReadString(327366), 0, 468, 0, "", 0, 0)
				d.RestoreState()
				d.SetCursorTop(B2 + 4 * rowStep)
				H(73) = d.BuildCheckBox(StringTable.ReadString(672935), 0, 469, 0, "", 0, 0)
				H(76) = d.BuildCheckBox(StringTable.ReadString(672958), 0, 470, 0, "", 0, 0)

				' H(71) is built after H(76) in the same row. The AddExtra list keeps that build
				' order, 73, 76, 71, rather than slot order.
				H(71) = d.BuildCheckBox(StringTable.ReadString(423122), 0, 475, 0, "", 0, 0)
				d.RestoreState()
				d.SetCursorTop(B2 + 5 * rowStep)
				H(72) = d.BuildCheckBox(StringTable.ReadString(672981), 0, 473, 0, "", 0, 0)
				H(77) = d.BuildCheckBox(StringTable.ReadString(673004), 0, 474, 0, "", 0, 0)

				' Lists every check box in the six rows, in the order they were built.
				d.AddExtra(New Integer() {53, 52, 57, 54, 55, 56, 126, 58, 59, 60, 62, 70, 73, 76, 71, 72, 77})

				d.RestoreSnapshot(True)
				H(34) = d.BuildHeadingPanel(StringTable.ReadString(673027), 0, 0, 0)
				d.SaveState()

				' The block from here to H(8) is built again below with its own slots (6, 90, 94,
				' 9, 11, 91, 10, 122, 123, 8) and the same help topics. Keep the two blocks in
				' step.
				H(1) = d.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(673070), StringTable.ReadString(574220), 502, 2, 0, 0, 0, "", 0, 0)
				' The check box and label offsets here use d.Padding + d.LabelWidth, with the
				' label offset 3 less. The second copy below uses the same sums, so both copies
				' move together if either value changes.
				H(92) = d.BuildCheckBox(StringTable.ReadString(673099), 0, 491, d.Padding + d.LabelWidth, StringTable.ReadString(673202), 0, 0)
				H(95) = d.BuildLabelTitle(StringTable.ReadString(673235), d.Padding + d.LabelWidth - 3, 0, 0, 0)

				H(4) = d.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(673344), StringTable.ReadString(574783), 292, 0, 0, 0, 0, "", 0, 0)

				H(12) = d.BuildLabelTitle(StringTable.ReadString(673469), d.Padding + d.LabelWidth - 3, 0, 0, 0)
				' This list line passes d.Padding + 10 and d.LabelWidth - 10 where most list lines
				' in the file pass 0. Its list text is 673651, which page 166 also passes at the
				' same place.
				H(93) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(673552), 0, 1502, 152, 330, d.Padding + 10, d.LabelWidth - 10, StringTable.ReadString(673651), 0, 0, 0)

				H(5) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(673684), StringTable.ReadString(20641), 154, 844, 50, d.Padding + d.LabelWidth - 3, 60, "", 0, 0, 0)
				d.Deactivate()
				' These two text lines pass fixed values, 291 and 471, rather than offsets built
				' from d.Padding, so they do not follow padding changes. Page 166 passes 300 and
				' 480 at the same place.
				H(120) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(673717), "", 843, 0, 100, 291, 67, "", 0, 0, 0, 0)
				H(121) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(673752), "", 842, 0, 100, 471, 48, "", 0, 0, 0, 0)
				d.Activate()

				H(3) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(673783), StringTable.ReadString(461739), 288, 0, 414, d.Padding + d.LabelWidth - 3, 36, "", 0, 0, 0, 0)

				' This second copy makes the same builder calls with mostly the same numbers. It
				' differs in the captions of the first four controls, in 503 and 492 (502 and 491
				' above), and in the list text of H(91).
				H(6) = d.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(673812), StringTable.ReadString(574220), 503, 2, 0, 0, 0, "", 0, 0)
				H(90) = d.BuildCheckBox(StringTable.ReadString(673847), 0, 492, d.Padding + d.LabelWidth, StringTable.ReadString(673956), 0, 0)
				H(94) = d.BuildLabelTitle(StringTable.ReadString(673989), d.Padding + d.LabelWidth - 3, 0, 0, 0)
				H(9) = d.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(674104), StringTable.ReadString(574783), 292, 0, 0, 0, 0, "", 0, 0)

				H(11) = d.BuildLabelTitle(StringTable.ReadString(673469), d.Padding + d.LabelWidth - 3, 0, 0, 0)
				H(91) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(673552), 0, 1502, 152, 330, d.Padding + 10, d.LabelWidth - 10, StringTable.ReadString(674236), 0, 0, 0)

				H(10) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(673684), StringTable.ReadString(20641), 154, 844, 50, d.Padding + d.LabelWidth - 3, 60, "", 0, 0, 0)
				d.Deactivate()
				H(122) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(673717), "", 843, 0, 100, 291, 67, "", 0, 0, 0, 0)
				H(123) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(673752), "", 842, 0, 100, 471, 48, "", 0, 0, 0, 0)
				d.Activate()

				H(8) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(673783), StringTable.ReadString(461739), 288, 0, 414, d.Padding + d.LabelWidth - 3, 36, "", 0, 0, 0, 0)


				H(37) = d.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
				H(22) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(674271), 140, 200, 0, 0, "", 0, 0, 0)

				d.Push(145, 420)

				' y is reused for a second list. Clearing it here drops the caption-block list
				' built above.
				y = ""

				' The elements are strings, so the integer literals are stored as the text "14" to
				' "21". That depends on implicit conversion.
				Dim dn(7) As String
				dn(0) = 14
				dn(1) = 15
				dn(2) = 16
				dn(3) = 17
				dn(4) = 18
				dn(5) = 19
				dn(6) = 20
				dn(7) = 21
				' nums and dn refer to the same array. Nothing assigns to either one after this
				' line.
				Dim nums As String() = dn

				' This builds a triangle of eight rows. Each row starts at "21" and counts down,
				' each value is followed by the separator, and each row ends with the row
				' terminator. Row lengths are 8, 7, ..., 1: the first row runs 21 down to 14, the
				' last row is just 21.
				For t As Integer = 7 To 0 Step -1
					' The inner loop runs from 7 down to 7 - t, so it visits t + 1 values: 8 when
					' t = 7 and 1 when t = 0. The rows hold 8 + 7 + ... + 1 = 36 values and 8 row
					' terminators before the final "0".
					For R As Integer = 7 To 7 - t Step -1
						' nums(R) is already text, so & joins it directly. For R = 7 it adds "21",
						' and for R = 0 it adds "14".
						y &= nums(R) & StringTable.ReadString(50523)
					Next R
					y &= StringTable.ReadString(37484)
				Next t
				' A single "0" follows the last row terminator.
				y &= CInt(0).ToString

				H(109) = d.BuildHeadingPanel(StringTable.ReadString(674316), 0, 0, 0)

				' Fills slots 110 to 112. Other controls on this page must keep out of them.
				ProcDataHelpers.FillHeaderLabels(110, 111, 112, H, d)

				' y reaches this line only through d.JoinColumnNames with an empty second
				' argument. Page 166 passes its triangle text k the same way.
				H(87) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(674369), 0, 1506, 179, 50, 0, d.LabelWidth + 60, d.JoinColumnNames(y, ""), 0, 0, 0)
				H(13) = d.BuildSpacer(10)
				' SetBoundaries is called again before later sections, with 85 and 150, then 135
				' and 110, then 100 and 120. Each section's controls are built after the most
				' recent call above them.
				d.SetBoundaries(d.LabelWidth, 200)

				' The eight text boxes for slots 14 to 21 share 574783 and 180 and differ only in
				' caption. Page 166 builds the same eight with the same captions in the same
				' slots.
				H(14) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674428), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(15) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674469), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(16) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674510), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(17) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674551), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(18) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674592), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(19) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674633), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(20) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674674), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(21) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674715), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)

				d.Push(158, 180)
				H(38) = d.BuildHeadingPanel(StringTable.ReadString(674756), 0, 0, 0)
				H(23) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(674799), 0, 1393, 487, 0, 0, 0, "", 0, 0, 0)
				H(100) = d.BuildSubHeadingPanel(StringTable.ReadString(674848), 0, 0, 0, 0)

				' These five text lines share 282 and have five different captions. Page 166
				' passes one caption, 676976, to all five.
				H(24) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(674925), "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)
				H(25) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(674958), "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)
				H(26) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(674991), "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)
				H(27) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(675024), "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)
				H(28) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(675057), "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)
				d.Push(120, 110, True)
				H(39) = d.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
				d.SetBoundaries(85, 150)
				H(61) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(675090), 1, 280, 295, 150, 0, 0, "", 0, 0, 0)

				H(40) = d.BuildHeadingPanel(StringTable.ReadString(675113), 0, 0, 0)
				d.SetBoundaries(135, 110)

				' These five controls appear again on page 166 in slots 76 to 79 and 35. The only
				' argument that differs is the list text of the second line: 678026 there in place
				' of 675175.
				H(66) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(623145), 1, 91, 175, 0, 0, 0, "", 0, 0, 0)
				H(67) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(675146), 1, 1504, 176, 225, 0, 0, StringTable.ReadString(675175), 0, 0, 0)
				H(68) = d.BuildLabelTitle(StringTable.ReadString(675210), d.Padding + d.LabelWidth - 3, 0, 0, 0)
				H(69) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(675285), StringTable.ReadString(28406), 1505, 177, 300, 0, 0, "", 0, 0, 0)
				H(35) = d.BuildCheckBox(StringTable.ReadString(675372), 1, 178, 0, "", 0, 0)


				H(63) = d.BuildCheckBox(StringTable.ReadString(675443), 0, 481, 0, "", 0, 0)

				H(41) = d.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)

				d.SetBoundaries(100, 120)
				' This SaveState comes after SetBoundaries(100, 120). The second column then calls
				' SetPositions(350, 80, 120), which keeps 120 as its last argument.
				d.SaveState()

				' The third arguments are 2, 2, 2, 0, 0 in this column and 7, 5, 0, 0 in the next.
				' All nine lines share 1607 and 190.
				H(42) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(123952), 2, 1607, 190, 0, 0, 0, "", 0, 0, 0)
				H(43) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(123747), 2, 1607, 190, 0, 0, 0, "", 0, 0, 0)
				H(44) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(383757), 2, 1607, 190, 0, 0, 0, "", 0, 0, 0)
				H(45) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(675520), 0, 1607, 190, 0, 0, 0, "", 0, 0, 0)
				H(46) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(675541), 0, 1607, 190, 0, 0, 0, "", 0, 0, 0)

				d.RestoreState()
				' The second column is placed with fixed positions, 350, 80 and 120. The
				' multiplier column on page 161 used 340, 105 and 110 in the same call.
				d.SetPositions(350, 80, 120)

				H(47) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(664579), 7, 1607, 190, 0, 0, 0, "", 0, 0, 0)
				H(48) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(675556), 5, 1607, 190, 0, 0, 0, "", 0, 0, 0)
				H(49) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(119981), 0, 1607, 190, 0, 0, 0, "", 0, 0, 0)
				H(50) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(675565), 0, 1607, 190, 0, 0, 0, "", 0, 0, 0)

				' Lists both columns of numeric lines, 42 to 46 and 47 to 50.
				d.AddExtra(New Integer() {42, 43, 44, 45, 46, 47, 48, 49, 50})


				d.Push(165, 80, True)
				H(101) = d.BuildHeadingPanel(StringTable.ReadString(306785), 0, 0, 0)

				H(103) = d.BuildCheckBox(StringTable.ReadString(675580), 1, 482, 0, "", 0, 0)
				H(86) = d.BuildHeadingPanel(StringTable.ReadString(594871), 0, 0, 0)
				' Slot 85 is handed to the plot builder along with slot 84, so no other control
				' may use it.
				H(84) = d.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 85, H, 0, 0, 0, 1, 1, 0, 0, 0)

				H(83) = d.BuildSpacer(-15)
				' This is the same check box, with the same caption, numbers and slot 118, as the
				' last control on page 166. Slot numbers are local to each page: H(83) just above
				' is a spacer here and a heading on page 166.
				H(118) = d.BuildCheckBox(StringTable.ReadString(675695), 1, 297, 0, "", 0, 0)

			' Page 166 uses slots 1 to 144. Unlike page 165, it builds a spreadsheet at H(104)
			' from grid text made by PanelLoader.BuildGridText.
			Case 166
				s = StringTable.ReadString(675734)
				' H(144), the heading built further down, is the highest slot on this page.
				G = 144
				ReDim H(G)

				d.Push(145, 420, True)
				' This y is declared inside this Case, so it is separate from the y on page 165.
				' It holds the joined names passed to the row at H(102).
				Dim y As String = d.JoinColumnNames(StringTable.ReadString(675855), "")
				H(102) = d.BuildRow(StringTable.ReadString(614566), 0, 1539, 2332, y, 153, 190)
				H(103) = d.BuildHeadingPanel(StringTable.ReadString(675974), 0, 0, 0)
				' B10 and B9 feed both the two combo lines and BuildGridText, so the combos and
				' the starting grid always get the same values.
				Dim B10 As Integer = 3
				Dim B9 As Integer = 1

				H(105) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(676005), B10, 1540, 2333, 68, 0, 0, "", 0, 0, 0)
				H(106) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(676042), B9, 1540, 2335, 68, 0, 0, "", 0, 0, 0)
				H(107) = d.BuildSpacer(10)
				H(108) = d.BuildLabelTitle(StringTable.ReadString(676083), 0, 0, 0, 0)
				d.Deactivate()
				' The label at H(109) is the only control built between this Deactivate and
				' Activate, and it passes a fixed 320.
				H(109) = d.BuildLabelTitle(StringTable.ReadString(676126), 320, 0, 0, 0)
				d.Activate()

				' Cnt is 166 in this branch, so the grid text is built for panel kind 166.
				H(104) = d.BuildSpreadsheet(StringTable.ReadString(676258), PanelLoader.BuildGridText(CType(Cnt, ZENDEZO.Enums.PanelKind), B10, B9), 2334, "", 600, 0, 3, 430, 0, 0)

				H(122) = d.BuildHeadingPanel(StringTable.ReadString(676301), 0, 0, 0)
				' This is the same form block as the first copy on page 165, with different
				' captions and some different numbers. It passes 485 and 484 in place of 502 and
				' 491, 599668 and 2 for H(4) in place of 574783 and 0, and 320 for H(3) in place
				' of 414.
				H(1) = d.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(676352), StringTable.ReadString(574220), 485, 2, 0, 0, 0, "", 0, 0)
				H(92) = d.BuildCheckBox(StringTable.ReadString(676397), 0, 484, d.Padding + d.LabelWidth, StringTable.ReadString(673202), 0, 0)
				H(95) = d.BuildLabelTitle(StringTable.ReadString(676516), d.Padding + d.LabelWidth - 3, 0, 0, 0)

				H(4) = d.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(676607), StringTable.ReadString(599668), 292, 2, 0, 0, 0, "", 0, 0)

				H(12) = d.BuildLabelTitle(StringTable.ReadString(676714), d.Padding + d.LabelWidth - 3, 0, 0, 0)
				H(93) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(676765), 0, 1502, 152, 330, d.Padding + 10, d.LabelWidth - 10, StringTable.ReadString(673651), 0, 0, 0)


				H(5) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(673684), StringTable.ReadString(20641), 154, 844, 50, d.Padding + d.LabelWidth - 3, 60, "", 0, 0, 0)
				d.Deactivate()
				' These fixed x values, 300 and 480, are nine more than the 291 and 471 that page
				' 165 uses in the same place.
				H(120) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(673717), "", 843, 0, 100, 300, 67, "", 0, 0, 0, 0)
				H(121) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(673752), "", 842, 0, 100, 480, 48, "", 0, 0, 0, 0)
				d.Activate()

				H(3) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(673783), StringTable.ReadString(461739), 288, 0, 320, d.Padding + d.LabelWidth - 3, 36, "", 0, 0, 0, 0)

				H(144) = d.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
				H(22) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 140, 200, 0, 0, "", 0, 0, 0)

				d.Push(145, 420)

				' k is declared inside this Case and starts empty, so the triangle text has
				' nothing in front of its first row. No clearing step is needed here, unlike y on
				' page 165.
				Dim k As String = ""

				' Same triangle as on page 165: eight rows starting at "21", lengths 8 down to 1,
				' then a final "0".
				Dim nums As String() = {14, 15, 16, 17, 18, 19, 20, 21}

				For t As Integer = 7 To 0 Step -1
					For R As Integer = 7 To 7 - t Step -1
						k &= nums(R) & StringTable.ReadString(50523)
					Next R
					k &= StringTable.ReadString(37484)
				Next t
				k &= CInt(0).ToString
				H(125) = d.BuildHeadingPanel(StringTable.ReadString(674316), 0, 0, 0)
				' Fills slots 37 to 39, so the other controls here skip those indices.
				ProcDataHelpers.FillHeaderLabels(37, 38, 39, H, d)

				' Unlike page 165, the list line at H(9) is built between Deactivate and Activate,
				' right after this label.
				H(62) = d.BuildLabel(StringTable.ReadString(676832), 0, 0, 0, 0)
				d.Deactivate()

				H(9) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(674369), 0, 1506, 179, 50, 0, d.LabelWidth + 60, d.JoinColumnNames(k, ""), 0, 0, 0)
				d.Activate()
				H(13) = d.BuildSpacer(10)
				d.SetBoundaries(d.LabelWidth, 200)

				H(14) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674428), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(15) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674469), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(16) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674510), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(17) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674551), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(18) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674592), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(19) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674633), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(20) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674674), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)
				H(21) = d.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(674715), StringTable.ReadString(574783), 180, 0, 0, 0, "", 0, 0, 0)

				d.Push(158, 140)
				H(126) = d.BuildHeadingPanel(StringTable.ReadString(674756), 0, 0, 0)
				H(23) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(674799), 0, 170, 280, 0, 0, 0, "", 0, 0, 0)
				H(74) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(676925), StringTable.ReadString(388165), 632, 1526, 0, 0, 0, "", 0, 0, 0)

				H(100) = d.BuildSubHeadingPanel(StringTable.ReadString(674848), 0, 0, 0, 0)

				H(24) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(676976), "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)
				H(25) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(676976), "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)
				H(26) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(676976), "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)
				H(27) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(676976), "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)
				H(28) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(676976), "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)
				d.Push(120, 110, True)
				H(130) = d.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)

				' H(48), H(57) and H(64) are the check boxes in these sections that carry a fifth
				' text argument. The others pass an empty string.
				H(48) = d.BuildCheckBox(StringTable.ReadString(677005), 1, 274, 0, StringTable.ReadString(677076), 0, 0)
				H(60) = d.BuildSpacer(-5)
				H(47) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(677095), 0, 1565, 2367, 190, d.Padding + 23, 112, "", 0, 0, 0)

				H(57) = d.BuildCheckBox(StringTable.ReadString(677126), 0, 274, 0, StringTable.ReadString(677173), 0, 0)

				H(123) = d.BuildSubHeadingPanel(StringTable.ReadString(677200), 0, 0, 0, 0)

				H(58) = d.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(677281), "", 281, 0, 420, 0, 0, "", 0, 0, 0, 0)
				H(6) = d.BuildLabel(StringTable.ReadString(677314), 0, 0, 0, 0)
				H(135) = d.BuildHeadingPanel(StringTable.ReadString(677514), 0, 0, 0)

				H(49) = d.BuildCheckBox(StringTable.ReadString(677583), 0, 274, 0, "", 0, 0)
				H(50) = d.BuildCheckBox(StringTable.ReadString(677608), 0, 274, 0, "", 0, 0)
				H(51) = d.BuildCheckBox(StringTable.ReadString(677651), 0, 274, 0, "", 0, 0)
				H(52) = d.BuildCheckBox(StringTable.ReadString(677700), 0, 274, 0, "", 0, 0)

				H(132) = d.BuildHeadingPanel(StringTable.ReadString(677747), 0, 0, 0)

				H(64) = d.BuildCheckBox(StringTable.ReadString(677810), 0, 274, 0, StringTable.ReadString(677849), 0, 0)
				H(133) = d.BuildSubHeadingPanel(StringTable.ReadString(677894), 0, 0, 0, 0)

				' These four check boxes pass 273 where the check boxes around them pass 274.
				H(66) = d.BuildCheckBox(StringTable.ReadString(365605), 1, 273, 0, "", 0, 0)
				H(67) = d.BuildCheckBox(StringTable.ReadString(677923), 0, 273, 0, "", 0, 0)
				H(68) = d.BuildCheckBox(StringTable.ReadString(677954), 0, 273, 0, "", 0, 0)
				H(69) = d.BuildCheckBox(StringTable.ReadString(677991), 0, 273, 0, "", 0, 0)
				d.Push(135, 120, True)
				H(128) = d.BuildHeadingPanel(StringTable.ReadString(675113), 0, 0, 0)
				H(76) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(623145), 1, 91, 175, 0, 0, 0, "", 0, 0, 0)
				H(77) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(675146), 1, 1504, 176, 225, 0, 0, StringTable.ReadString(678026), 0, 0, 0)
				H(78) = d.BuildLabelTitle(StringTable.ReadString(675210), d.Padding + d.LabelWidth - 3, 0, 0, 0)
				H(79) = d.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(675285), StringTable.ReadString(28406), 1505, 177, 300, 0, 0, "", 0, 0, 0)
				H(35) = d.BuildCheckBox(StringTable.ReadString(675372), 1, 178, 0, "", 0, 0)
				H(129) = d.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)

				' Only three numeric lines are built here, in slots 42, 44 and 45, all sharing
				' 1607 and 190. Page 165 builds nine in two columns at the same heading.
				H(42) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(678061), 2, 1607, 190, 0, 0, 0, "", 0, 0, 0)
				H(44) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(624240), 2, 1607, 190, 0, 0, 0, "", 0, 0, 0)
				H(45) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(626984), 3, 1607, 190, 0, 0, 0, "", 0, 0, 0)

				d.Deactivate()
				' This check box passes a fixed 310 and is built while deactivated. The heading
				' pushed next is built active.
				H(32) = d.BuildCheckBox(StringTable.ReadString(678084), 0, 483, 310, "", 0, 0)
				d.Activate()

				d.Push(112, 190)
				H(134) = d.BuildHeadingPanel(StringTable.ReadString(678169), 0, 0, 0)
				d.SaveState()

				H(87) = d.BuildCheckBox(StringTable.ReadString(678228), 1, 274, 0, "", 0, 0)
				H(89) = d.BuildCheckBox(StringTable.ReadString(678261), 0, 274, 0, "", 0, 0)

				' Every plot, scatter and line command in this file gets a companion slot one
				' above its own slot: 81 here, then 141, 71, 85 and 116. No line assigns a
				' companion slot directly, and each one is named in the AddExtra call of its
				' group.
				H(80) = d.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, 81, H, 0, 0, 0, 1, 1, 0, 0, 0)
				d.CaptureSnapshot(True)
				d.RestoreState()
				' The second and third chart groups start at fixed tops of 235 and 435. Both reuse
				' the state saved before H(87).
				d.SetCursorTop(235)

				H(137) = d.BuildCheckBox(StringTable.ReadString(678298), 1, 274, 0, "", 0, 0)
				H(139) = d.BuildCheckBox(StringTable.ReadString(678333), 0, 274, 0, "", 0, 0)
				H(140) = d.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, 141, H, 3, 0, 0, 1, 1, 0, 0, 0)
				d.RestoreState()
				d.SetCursorTop(435)

				H(97) = d.BuildCheckBox(StringTable.ReadString(678372), 1, 274, 0, "", 0, 0)
				H(99) = d.BuildCheckBox(StringTable.ReadString(678405), 0, 274, 0, "", 0, 0)
				H(70) = d.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonPieChart_77, 71, H, 0, 0, 0, 1, 1, 0, 0, 0)

				d.RestoreSnapshot(True)
				' H(91) passes the same caption as H(47) above, 677095, with 1566 and 2368 in
				' place of 1565 and 2367. It is built after RestoreSnapshot and is the last slot
				' in this group's AddExtra list.
				H(91) = d.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(677095), 0, 1566, 2368, 0, 0, 0, "", 0, 0, 0)

				' Covers the heading, all three chart groups and the numeric line after them. That
				' includes slots 81, 141 and 71, which are handed to the plot builders.
				d.AddExtra(New Integer() {134, 87, 89, 80, 81, 137, 139, 140, 141, 97, 99, 70, 71, 91})

				H(131) = d.BuildHeadingPanel(StringTable.ReadString(678442), 0, 0, 0)
				d.SaveState()
				H(53) = d.BuildCheckBox(StringTable.ReadString(678228), 0, 274, 0, "", 0, 0)
				H(54) = d.BuildCheckBox(StringTable.ReadString(678511), 0, 274, 0, "", 0, 0)
				H(55) = d.BuildCheckBox(StringTable.ReadString(678562), 0, 274, 0, "", 0, 0)
				H(56) = d.BuildCheckBox(StringTable.ReadString(678619), 0, 274, 0, "", 0, 0)

				H(84) = d.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 85, H, 0, 0, 0, 1, 1, 0, 0, 0)
				d.CaptureSnapshot(True)
				d.RestoreState()
				' The second group of this section starts at a fixed top of 300 and reuses the
				' state saved before H(53).
				d.SetCursorTop(300)

				H(111) = d.BuildCheckBox(StringTable.ReadString(678298), 0, 274, 0, "", 0, 0)
				H(112) = d.BuildCheckBox(StringTable.ReadString(678674), 0, 274, 0, "", 0, 0)
				H(113) = d.BuildCheckBox(StringTable.ReadString(678727), 0, 274, 0, "", 0, 0)
				H(114) = d.BuildCheckBox(StringTable.ReadString(678786), 0, 274, 0, "", 0, 0)

				H(115) = d.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 116, H, 3, 0, 0, 1, 1, 0, 0, 0)
				d.RestoreSnapshot(True)
				' Includes 85 and 116, the second slots handed to the two plot builders.
				d.AddExtra(New Integer() {53, 54, 55, 56, 84, 85, 111, 112, 113, 114, 115, 116})
				' The page ends with a heading at H(83) and the same check box at H(118) that also
				' closes page 165.
				H(83) = d.BuildHeadingPanel(StringTable.ReadString(678843), 0, 0, 0)
				H(118) = d.BuildCheckBox(StringTable.ReadString(675695), 1, 297, 0, "", 0, 0)

			' Pages 167, 168 and 169 have empty branches, like 162 and 163, so a Cnt of any of
			' them leaves s, G and H as passed.
			Case 167

			Case 168

			Case 169

		End Select


	End Sub

	''' <summary>
	''' Returns a leading separator followed by the negated values first .. first + count - 1, each
	''' followed by a separator. For example, first = 132 and count = 3 gives the separator, then
	''' -132, -133 and -134, each with a separator after it. With count = 0 only the leading
	''' separator is returned. addLineEnd adds a row terminator at the end.
	''' </summary>
	Public Function BuildNegativeRange(ByVal first As Integer, ByVal count As Integer, Optional ByVal addLineEnd As Boolean = False) As String
		' result starts with one separator, so even a zero count returns a non-empty string. Each
		' value then adds its text and one more separator after it.
		Dim result As String = StringTable.ReadString(50523)

		' The end bound first + count - 1 is computed once before the loop. For a count of 0 or
		' below, the bound falls under first and the body never runs. For the page's calls the
		' bound is 132 + 35 - 1 = 166, and so on.
		For value As Integer = first To first + count - 1
			' value.ToString() is turned back into a Double, negated, and turned into text again
			' by &. Whole numbers in Integer range come out with no decimal part, so 132 gives
			' "-132".
			result = result & -CDbl(value.ToString()) & StringTable.ReadString(50523)
		Next value

		' Every call in this file passes False, so no row terminator is added here. The row
		' terminators in page 165's list text come from the entries that append one themselves.
		If addLineEnd Then
			result &= StringTable.ReadString(37484)
		End If

		Return result
	End Function

	''' <summary>
	''' Builds one row of caption labels starting at slot Cnt, one slot per caption, and moves Cnt
	''' on by captions.Length. sizes must have at least as many entries as captions.
	''' </summary>
	Private Sub AddCaptionRow(ByRef Cnt As Integer, sizes() As Integer, captions() As String, ByRef d As PanelLoader.LayoutState, ByRef H As String())


		' This suffix is appended to every caption, empty ones included.
		Dim zx As String = StringTable.ReadString(678884)

		' t is the caption count and sets how many labels and slots the row uses. A captions value
		' of Nothing fails on Length here, before anything is built. Page 165 always passes five
		' captions.
		Dim t As Integer = captions.Length

		Dim temp As Integer = 0

		' rowsP has upper bound t, one more entry than there are captions. Only indices 0 to t - 1
		' are written and read.
		Dim rowsP(t) As Integer
		' Running totals of the widths. Cell R is placed at sizes(0) + ... + sizes(R). With widths
		' 202, 92, 75 that gives x = 202, 294, 369.
		rowsP(0) = sizes(0)
		' If sizes is shorter than captions, reading sizes(R) throws in this loop or on the line
		' above it. That happens before any label is built, so H and Cnt are left as they were.
		For R As Integer = 1 To t - 1

			' rowsP(R - 1) already holds the sum of widths up to R - 1, so each step adds one
			' width. For the standard row, R = 3 gives 369 + 75 = 444.
			rowsP(R) = rowsP(R - 1) + sizes(R)
		Next R

		' Slots Cnt to Cnt + t - 1 are written in order. If one falls past the end of H, the store
		' throws after the earlier labels of the row are in H, and Cnt does not move.
		For R As Integer = 0 To t - 1
			temp = Cnt + R
			' The first caption is built in the active state and the rest while deactivated.
			' Activate after the loop always runs, even when there is only one caption.
			If R = 1 Then d.Deactivate()
			' Only the x value varies from cell to cell. Cell R gets rowsP(R), and the three
			' trailing numeric arguments are always 0.
			H(temp) = d.BuildLabelTitle(captions(R) & zx, rowsP(R), 0, 0, 0)

		Next R

		d.Activate()

		' Cnt moves to the slot after the last caption. With an empty captions array the loop
		' never runs, temp stays 0 and Cnt becomes 1, so callers must pass at least one caption.
		Cnt = temp + 1
	End Sub
End Module
End Namespace
