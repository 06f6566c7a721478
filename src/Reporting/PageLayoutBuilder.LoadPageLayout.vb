' Builds the control layout for one report settings page chosen by pageId. It returns the page
' caption, the highest item index and an items array holding the text each builder call produces.
' Every branch except page 110 first sizes items with ReDim and then drives the shared layout
' object through a fixed sequence: Push starts a group, the heading and control builders append
' entries, and SaveState/RestoreState, CaptureSnapshot/RestoreSnapshot and Deactivate/Activate
' bracket the spots where controls are laid side by side. Label text comes from
' StringTable.ReadString by numeric id. Page 110 hands the whole job to
' PlotButtonLayout.BuildPlotControls, and a pageId that matches no Case leaves every ByRef output
' as the caller passed it.
Namespace Reporting
Module PageLayoutBuilder
	''' <summary>
	''' caption, lastIndex, items and layout are written for the caller, while pageId is only read.
	''' Inside a branch the ReDim has to come before any items assignment. Builder results are
	''' stored by slot number, so any slot above lastIndex would raise an IndexOutOfRangeException,
	''' and raising a slot number means raising lastIndex with it.
	''' </summary>
	Public Sub LoadPageLayout(ByRef pageId As Integer, ByRef caption As String, ByRef lastIndex As Integer, ByRef items() As String, ByRef layout As PanelLoader.LayoutState)

		' t1 and t2 are loop counters that only the page 102 branch uses, to build the column text
		' for its list line.
		Dim t1 As Integer
		Dim t2 As Integer

		Select Case pageId

		' Page 101: ReDim items(191) gives slots 0 to 191, and 191 is the highest slot written.
		' All heading and sub-heading panels use slots 151 and above, and most controls use low
		' slots. Item 173, a combo line, also sits in that upper range.
		Case 101
			caption = StringTable.ReadString(578917)
			lastIndex = 191
			ReDim items(lastIndex)

			' Push opens the first group with 215 and 200. Two later Push calls in this branch,
			' (95, 110) and (110, 110), start the following groups, so any control moved between
			' groups is built with the other group's numbers.
			layout.Push(215, 200)
			' The slots do not follow the call order here: 151, 1, 2, then 153, 5, 152, 4. Code
			' that walks items by index therefore sees a different sequence from the one in which
			' the controls were built.
			items(151) = layout.BuildHeadingPanel(StringTable.ReadString(626053), 0, 0, 0)
			' Text box lines take the button type, a label id, a second string id and a number
			' (1265 here). 1265, 1266 and 1267 differ between these three lines, while the
			' remaining arguments are identical.
			items(1) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(626080), _
				StringTable.ReadString(574452), 1265, 0, 0, 0, "", 0, 0, 0)
			items(2) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(626109), StringTable.ReadString(600962), 361, 0, 110, 0, 0, "", 0, 0, 0, 0)

			items(153) = layout.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
			items(5) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), _
				StringTable.ReadString(574783), 1266, 0, 0, 0, "", 0, 0, 0)
			items(152) = layout.BuildHeadingPanel(StringTable.ReadString(608312), 0, 0, 0)
			items(4) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), _
				StringTable.ReadString(574783), 1267, 0, 0, 0, "", 0, 0, 0)

			items(154) = layout.BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)
			' This numeric list line passes 0, 249, 915 and 220. Page 102 builds the same slot 69
			' with the same first numbers but 315 in the eighth position, so the two pages are not
			' interchangeable.
			items(69) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(626263), 0, 249, 915, 220, 0, 0, "", 0, 0, 0)

			items(7) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(627292), _
				StringTable.ReadString(5922), 250, 925, 110, 0, 0, "", 0, 0, 0)
			items(9) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(627319), _
				StringTable.ReadString(28406), 250, 926, 110, 0, 0, "", 0, 0, 0)
			' BuildSubHeadingPanel takes one more numeric argument than BuildHeadingPanel. All of
			' them are zero here, as for every sub heading on this page.
			items(155) = layout.BuildSubHeadingPanel(StringTable.ReadString(301081), 0, 0, 0, 0)
			items(12) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(583366), _
				StringTable.ReadString(6104), 69, 1268, 110, 0, 0, "", 0, 0, 0)
			items(13) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626495), _
				StringTable.ReadString(603623), 14, 360, 110, 0, 0, "", 0, 0, 0)

			layout.Push(95, 110)

			items(156) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
			' These six check boxes share the trailing arguments 1, 226, 0, "", 0, 0. Only the
			' label id and the slot differ, so a new box of the same kind needs a free slot and a
			' label id, nothing else.
			items(66) = layout.BuildCheckBox(StringTable.ReadString(626544), 1, 226, 0, "", 0, 0)
			items(59) = layout.BuildCheckBox(StringTable.ReadString(627346), 1, 226, 0, "", 0, 0)
			items(68) = layout.BuildCheckBox(StringTable.ReadString(626622), 1, 226, 0, "", 0, 0)
			items(60) = layout.BuildCheckBox(StringTable.ReadString(626695), 1, 226, 0, "", 0, 0)
			items(62) = layout.BuildCheckBox(StringTable.ReadString(627397), 1, 226, 0, "", 0, 0)
			items(61) = layout.BuildCheckBox(StringTable.ReadString(627430), 1, 226, 0, "", 0, 0)

			items(191) = layout.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
			items(8) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(587100), _
				StringTable.ReadString(578558), 9, 142, 0, 0, 0, "", 0, 0, 0)

			items(158) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
			items(19) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

			items(160) = layout.BuildSubHeadingPanel(StringTable.ReadString(626862), 0, 0, 0, 0)
			items(10) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(119981), _
				StringTable.ReadString(626947), 247, 913, 240, 0, 0, "", 0, 0, 0)
			items(11) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626962), _
				StringTable.ReadString(626975), 248, 914, 240, 0, 0, "", 0, 0, 0)

			items(161) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
			' Items 18, 51 and 173 pass 265 in the seventh position, where the other combo lines
			' on this page pass 0. Page 102 builds the same three slots with 0 there.
			items(18) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626962), _
				StringTable.ReadString(28406), 72, 1518, 0, 0, 265, "", 0, 0, 0)

			items(51) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626984), _
				StringTable.ReadString(28406), 72, 1518, 0, 0, 265, "", 0, 0, 0)

			items(173) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(627009), _
				StringTable.ReadString(28409), 72, 1518, 0, 0, 265, "", 0, 0, 0)

			layout.Push(110, 110)

			items(157) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
			' SaveState records the layout right after heading 157. The first column is then built
			' from it, and RestoreState further down returns to this same point to begin the
			' second column.
			layout.SaveState()
			items(63) = layout.BuildCheckBox(StringTable.ReadString(627098), 1, 226, 0, "", 0, 0)

			' Besides its own slot 24, BuildLineCommand receives the next slot 25 and the whole
			' items array. The other command calls in this branch follow the same pairing of
			' consecutive slots: 74/75, 28/29 and 78/79.
			items(24) = layout.BuildLineCommand(KMPlotFileModule.PlotKind.TopLabel, 25, items, 0)

			items(64) = layout.BuildCheckBox(StringTable.ReadString(627463), 1, 226, 0, "", 0, 0)

			items(74) = layout.BuildLineCommand(KMPlotFileModule.PlotKind.XTickMarks, 75, items, 0)

			' The -10 spacer is built straight after the last command in the first column, before
			' combo 17. A matching -10 spacer, item 52, follows the scatter command that ends the
			' second column.
			items(50) = layout.BuildSpacer(-10)

			items(17) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(11698), _
				StringTable.ReadString(6155), 66, 918, 0, 0, 0, "", 0, 0, 0)

			' RestoreState goes back to the point saved after heading 157, and SetCursorTop(328)
			' sets the top of the second column. No snapshot is captured or restored in this
			' block, so item 6 at the end of the branch is built after the second column, not
			' after the first.
			layout.RestoreState()
			layout.SetCursorTop(328)

			items(65) = layout.BuildCheckBox(StringTable.ReadString(627206), 1, 226, 0, "", 0, 0)

			items(28) = layout.BuildLineCommand(KMPlotFileModule.PlotKind.BottomLabel, 29, items, 0)

			items(70) = layout.BuildCheckBox(StringTable.ReadString(627506), 1, 226, 0, "", 0, 0)

			' BuildScatterCommand gets a plot subtype, the companion slot 79 and items, plus the
			' trailing numbers 0, 0, 1, 1. Page 102 repeats this exact call for slot 78.
			items(78) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroupsTrendLine, 79, items, 0, 0, 1, 1)

			items(52) = layout.BuildSpacer(-10)

			' The last control of the page is built after the second column. With no snapshot to
			' return to, its position depends on where the second column ended.
			items(6) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(626328), 0, 1500, 2447, 163, 0, 152, "", 0, 0, 0)

		' Page 102 is the largest page, with slots 0 to 349. Slots 337 to 349 are not assigned in
		' this branch but are handed to ReportPages.BuildSection at its end, so lastIndex must
		' stay at 349 or more while that call is kept.
		Case 102
			caption = StringTable.ReadString(586349)
			lastIndex = 349
			ReDim items(lastIndex)

			' This Push passes four arguments, 200, 200, -4 and True. Page 103 uses the
			' three-argument form (190, 110, -4), and pages 104 and 105 use (number, number,
			' True).
			layout.Push(200, 200, -4, True)

			items(242) = layout.BuildHeadingPanel(StringTable.ReadString(627549), 0, 0, 0)
			items(1) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(626080), _
				StringTable.ReadString(574452), 937, 0, 0, 0, "", 0, 0, 0)

			items(155) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(627578), _
				StringTable.ReadString(574783), 938, 0, 0, 0, "", 0, 0, 0)

			items(2) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626109), _
				StringTable.ReadString(119942), 257, 361, 120, 0, 0, "", 0, 0, 0)

			items(245) = layout.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
			items(5) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), _
				StringTable.ReadString(574783), 1270, 0, 0, 0, "", 0, 0, 0)

			items(243) = layout.BuildHeadingPanel(StringTable.ReadString(626166), 0, 0, 0)
			items(3) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(626197), _
				StringTable.ReadString(574783), 940, 0, 0, 0, "", 0, 0, 0)

			items(156) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(627619), _
				StringTable.ReadString(28406), 264, 939, 120, layout.Padding + 10, layout.LabelWidth - 10, "", 0, 0, 0)

			items(157) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(627648), _
				StringTable.ReadString(5922), 264, 941, 120, layout.Padding + 10, layout.LabelWidth - 10, "", 0, 0, 0)

			items(158) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(627675), _
				StringTable.ReadString(20632), 264, 942, 120, layout.Padding + 10, layout.LabelWidth - 10, "", 0, 0, 0)

			items(159) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(627700), _
				StringTable.ReadString(20638), 264, 943, 120, layout.Padding + 10, layout.LabelWidth - 10, "", 0, 0, 0)

			items(244) = layout.BuildHeadingPanel(StringTable.ReadString(608312), 0, 0, 0)
			items(4) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), _
				StringTable.ReadString(574783), 1267, 0, 0, 0, "", 0, 0, 0)

			items(246) = layout.BuildHeadingPanel(StringTable.ReadString(627733), 0, 0, 0)

			' s0 starts from one label. Each of the 8 passes of t2 appends one fixed string, then
			' eight pieces made of another fixed string followed by t1 converted to text ("174" up
			' to "181"). That makes 8 × (1 + 8) = 72 appends before joining. The numbers 174 to
			' 181 are also the slots of the eight check boxes built under heading 247 below.
			Dim s0 As String = StringTable.ReadString(5922)
			For t2 = 1 To 8
				s0 &= StringTable.ReadString(627772)
				For t1 = 174 To 181
					s0 &= StringTable.ReadString(50523) & t1
				Next
			Next
			' JoinColumnNames gets the accumulated string and an empty second argument. Its result
			' replaces s0 and becomes the list text of item 160, the only line on this page that
			' passes list text.
			s0 = layout.JoinColumnNames(s0, "")

			' The 8 in the third position matches the 8 passes of the t2 loop above. Page 103
			' builds the same slot 160 with 7 there and no list text.
			items(160) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(318456), 8, 265, 1269, 120, 0, 0, s0, 0, 0, 0)

			items(247) = layout.BuildSubHeadingPanel(StringTable.ReadString(627783), 0, 0, 0, 0)

			' This is a two-column block. SaveState marks the start, four boxes form the first
			' column, and CaptureSnapshot records the state after them. RestoreState with
			' SetCursorTop(233) then starts the second column from the saved point.
			' RestoreSnapshot at the end returns to the state captured after the first column, so
			' heading 250 follows from there. Calling CaptureSnapshot after RestoreState instead
			' would capture the restored start point.
			layout.SaveState()

			items(174) = layout.BuildCheckBox(StringTable.ReadString(570298), 1, 1271, 0, "", 0, 0)
			items(175) = layout.BuildCheckBox(StringTable.ReadString(627828), 1, 1271, 0, "", 0, 0)
			items(176) = layout.BuildCheckBox(StringTable.ReadString(627855), 1, 1271, 0, "", 0, 0)
			items(177) = layout.BuildCheckBox(StringTable.ReadString(627872), 1, 1271, 0, "", 0, 0)

			' The True passed here matches the True given to RestoreSnapshot further down. The
			' same pairing is used for every snapshot on this page.
			layout.CaptureSnapshot(True)

			layout.RestoreState()
			layout.SetCursorTop(233)
			items(178) = layout.BuildCheckBox(StringTable.ReadString(627895), 1, 1271, 0, "", 0, 0)
			items(179) = layout.BuildCheckBox(StringTable.ReadString(627918), 1, 1271, 0, "", 0, 0)
			items(180) = layout.BuildCheckBox(StringTable.ReadString(205124), 1, 1271, 0, "", 0, 0)
			items(181) = layout.BuildCheckBox(StringTable.ReadString(317151), 1, 1271, 0, "", 0, 0)

			layout.RestoreSnapshot(True)

			' AddExtra receives exactly the eight check box slots 174 to 181 just built, in build
			' order, across both columns.
			layout.AddExtra(New Integer() { 174, 175, 176, 177, 178, 179, 180, 181 })

			items(250) = layout.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
			items(7) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(627937), _
				StringTable.ReadString(5922), 246, 911, 120, 0, 0, "", 0, 0, 0)

			' Push(165, 120) starts the next group, and its second number matches the second
			' number later given to SetBoundaries in this group.
			layout.Push(165, 120)

			items(251) = layout.BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)
			layout.SaveState()

			' Sub headings in this block pass 290 as their second argument, where sub headings
			' elsewhere on the page pass 0.
			items(252) = layout.BuildSubHeadingPanel(StringTable.ReadString(627994), 290, 0, 0, 0)

			items(166) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628039), _
				StringTable.ReadString(6104), 69, 950, 0, 0, 0, "", 0, 0, 0)

			items(167) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628080), _
				StringTable.ReadString(93021), 69, 949, 0, 0, 0, "", 0, 0, 0)

			items(168) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628105), _
				StringTable.ReadString(628130), 266, 946, 0, 0, 0, "", 0, 0, 0)

			items(169) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628139), _
				StringTable.ReadString(605834), 267, 947, 0, 0, 0, "", 0, 0, 0)

			items(170) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628168), _
				StringTable.ReadString(28409), 268, 948, 0, 0, 0, "", 0, 0, 0)

			' The snapshot is taken after the fifth combo line of the left column (170), before
			' the second column starts at top 332.
			layout.CaptureSnapshot(True)

			layout.RestoreState()
			layout.SetCursorTop(332)

			items(253) = layout.BuildSubHeadingPanel(StringTable.ReadString(628191), 290, 0, 0, 0)

			' SetBoundaries(145, 120) is applied only after sub heading 253. Items 12, 161, 13,
			' 152 and 162 are built with it, but the left column was not. No call resets it before
			' Push(210, 110) starts the next group.
			layout.SetBoundaries(145, 120)

			items(12) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(583366), _
				StringTable.ReadString(6104), 69, 1272, 0, 0, 0, "", 0, 0, 0)

			items(161) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628222), _
				StringTable.ReadString(5938), 69, 944, 0, 0, 0, "", 0, 0, 0)

			items(13) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581713), _
				StringTable.ReadString(628257), 14, 360, 0, 0, 0, "", 0, 0, 0)

			items(152) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628280), _
				StringTable.ReadString(102424), 261, 934, 0, 0, 0, "", 0, 0, 0)

			items(162) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628313), _
				StringTable.ReadString(102431), 261, 945, 0, 0, 0, "", 0, 0, 0)

			layout.RestoreSnapshot(True)

			' AddExtra lists all 12 slots of the two columns, sub headings included. 252 and 166
			' to 170 come from the left column, and 253, 12, 161, 13, 152 and 162 from the right.
			layout.AddExtra(New Integer() { 252, 166, 167, 168, 169, 170, 253, 12, 161, 13, 152, 162 })

			items(265) = layout.BuildSubHeadingPanel(StringTable.ReadString(320319), 0, 0, 0, 0)
			items(6) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(626328), 0, 245, 2446, 395, 0, 0, "", 0, 0, 0)
			items(15) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(626377), 0, 252, 922, 140, 0, 0, "", 0, 0, 0)

			items(254) = layout.BuildSubHeadingPanel(StringTable.ReadString(628344), 0, 0, 0, 0)
			items(39) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267), _
				StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)

			items(154) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(10538), _
				StringTable.ReadString(628371), 263, 936, 0, 0, 0, "", 0, 0, 0)

			items(171) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628388), _
				StringTable.ReadString(201744), 278, 951, 0, 0, 0, "", 0, 0, 0)

			items(153) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628429), _
				StringTable.ReadString(201744), 278, 935, 0, 0, 0, "", 0, 0, 0)

			items(255) = layout.BuildHeadingPanel(StringTable.ReadString(628470), 0, 0, 0)
			items(36) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(628499), 1, 276, 962, 180, 0, 0, "", 0, 0, 0)

			items(37) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628534), _
				StringTable.ReadString(93021), 277, 963, 0, 0, 0, "", 0, 0, 0)

			items(40) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(628569), 1, 275, 961, 0, 0, 0, "", 0, 0, 0)
			' This numeric line passes 315 in the eighth position, where the other numeric lines
			' in this branch pass 0.
			items(69) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(628604), 0, 249, 915, 220, 0, 315, "", 0, 0, 0)

			layout.Push(210, 110)

			items(256) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
			' Same two-column pattern as above: five boxes, a snapshot, a second column of five
			' from the saved point at top 300, then a return to the snapshot. Item 9 is a check
			' box on this page but a combo line on page 101.
			layout.SaveState()
			items(66) = layout.BuildCheckBox(StringTable.ReadString(626544), 1, 226, 0, "", 0, 0)
			items(59) = layout.BuildCheckBox(StringTable.ReadString(628705), 1, 226, 0, "", 0, 0)
			items(68) = layout.BuildCheckBox(StringTable.ReadString(628746), 1, 226, 0, "", 0, 0)
			items(60) = layout.BuildCheckBox(StringTable.ReadString(628799), 1, 226, 0, "", 0, 0)
			items(9) = layout.BuildCheckBox(StringTable.ReadString(628868), 1, 226, 0, "", 0, 0)

			layout.CaptureSnapshot(True)

			layout.RestoreState()
			layout.SetCursorTop(300)
			items(225) = layout.BuildCheckBox(StringTable.ReadString(628919), 1, 226, 0, "", 0, 0)
			items(33) = layout.BuildCheckBox(StringTable.ReadString(628964), 1, 226, 0, "", 0, 0)
			items(62) = layout.BuildCheckBox(StringTable.ReadString(629027), 1, 226, 0, "", 0, 0)
			items(61) = layout.BuildCheckBox(StringTable.ReadString(629072), 1, 226, 0, "", 0, 0)
			items(34) = layout.BuildCheckBox(StringTable.ReadString(629117), 1, 226, 0, "", 0, 0)

			layout.RestoreSnapshot(True)

			' The ten slots are listed in build order, left column first, then right column.
			layout.AddExtra(New Integer() { 66, 59, 68, 60, 9, 225, 33, 62, 61, 34 })

			items(308) = layout.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
			items(8) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(587100), _
				StringTable.ReadString(578558), 9, 142, 0, 0, 90, "", 0, 0, 0)

			items(257) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
			items(19) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

			items(258) = layout.BuildSubHeadingPanel(StringTable.ReadString(629166), 0, 0, 0, 0)
			items(10) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(119981), _
				StringTable.ReadString(626947), 247, 913, 220, 0, 0, "", 0, 0, 0)
			items(11) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626962), _
				StringTable.ReadString(626975), 248, 914, 220, 0, 0, "", 0, 0, 0)

			items(259) = layout.BuildSubHeadingPanel(StringTable.ReadString(629279), 0, 0, 0, 0)
			items(35) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(629344), _
				StringTable.ReadString(629397), 247, 960, 220, 0, 0, "", 0, 0, 0)

			items(260) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
			items(18) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626962), _
				StringTable.ReadString(28406), 72, 1518, 0, 0, 0, "", 0, 0, 0)

			items(50) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626984), _
				StringTable.ReadString(20632), 72, 1518, 0, 0, 0, "", 0, 0, 0)

			items(173) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(629420), _
				StringTable.ReadString(28409), 72, 1518, 0, 0, 0, "", 0, 0, 0)

			layout.Push(110, 110)

			items(261) = layout.BuildHeadingPanel(StringTable.ReadString(629481), 0, 0, 0)
			' Three columns come from one SaveState. The first column ends with CaptureSnapshot.
			' RestoreState is then called twice, each time returning to the same saved point, with
			' tops 238 and 438 for the second and third columns. RestoreSnapshot finally goes back
			' to the state after the first column, not after the third.
			layout.SaveState()
			items(64) = layout.BuildCheckBox(StringTable.ReadString(629524), 1, 226, 0, "", 0, 0)

			items(134) = layout.BuildLineCommand(KMPlotFileModule.PlotKind.YTickMarks, 135, items, 0)

			layout.CaptureSnapshot(True)
			layout.RestoreState()
			layout.SetCursorTop(238)
			' This box and box 172 pass 0 as their second argument, where box 64 in the first
			' column passes 1.
			items(65) = layout.BuildCheckBox(StringTable.ReadString(627206), 0, 226, 0, "", 0, 0)

			items(138) = layout.BuildLineCommand(KMPlotFileModule.PlotKind.XGridLines, 139, items, 0)

			layout.RestoreState()
			layout.SetCursorTop(438)
			items(172) = layout.BuildCheckBox(StringTable.ReadString(629575), 0, 226, 0, "", 0, 0)

			items(74) = layout.BuildLineCommand(KMPlotFileModule.PlotKind.YGridLines, 75, items, 0)

			layout.RestoreSnapshot(True)

			items(264) = layout.BuildSubHeadingPanel(StringTable.ReadString(629608), 0, 0, 0, 0)
			' Check boxes 24 and 25 pass their own third numbers, 956 and 957, instead of the 226
			' shared by most boxes on this page.
			items(24) = layout.BuildCheckBox(StringTable.ReadString(629639), 1, 956, 0, "", 0, 0)
			items(25) = layout.BuildCheckBox(StringTable.ReadString(629684), 1, 957, 0, "", 0, 0)
			items(42) = layout.BuildHeadingPanel(StringTable.ReadString(629713), 0, 0, 0)
			items(70) = layout.BuildCheckBox(StringTable.ReadString(629639), 1, 226, 0, "", 0, 0)
			items(21) = layout.BuildCheckBox(StringTable.ReadString(629762), 1, 226, 0, "", 0, 0)

			' This is the same scatter command call as on page 101, with companion slot 79 and
			' trailing numbers 0, 0, 1, 1.
			items(78) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroupsTrendLine, 79, items, 0, 0, 1, 1)

			items(262) = layout.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
			items(17) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(11698), _
				StringTable.ReadString(5938), 81, 918, 0, 0, 0, "", 0, 0, 0)

			items(263) = layout.BuildSubHeadingPanel(StringTable.ReadString(629789), 0, 0, 0, 0)
			items(26) = layout.BuildCheckBox(StringTable.ReadString(629822), 0, 958, 0, "", 0, 0)

			' Push(120, 220, True) starts the last built group. The same call opens the final
			' group on page 105.
			layout.Push(120, 220, True)
			items(303) = layout.BuildHeadingPanel(StringTable.ReadString(629859), 0, 0, 0)
			layout.SaveState()
			' Every sub heading in this group passes 285 as its second argument, and every check
			' box here passes 0 and 1365.
			items(304) = layout.BuildSubHeadingPanel(StringTable.ReadString(630023), 285, 0, 0, 0)
			items(309) = layout.BuildCheckBox(StringTable.ReadString(630060), 0, 1365, 0, "", 0, 0)

			items(310) = layout.BuildCheckBox(StringTable.ReadString(112786), 0, 1365, 0, "", 0, 0)
			items(311) = layout.BuildCheckBox(StringTable.ReadString(630085), 0, 1365, 0, "", 0, 0)
			items(312) = layout.BuildCheckBox(StringTable.ReadString(630142), 0, 1365, 0, "", 0, 0)
			items(313) = layout.BuildCheckBox(StringTable.ReadString(630203), 0, 1365, 0, "", 0, 0)
			items(314) = layout.BuildCheckBox(StringTable.ReadString(630254), 0, 1365, 0, "", 0, 0)
			items(306) = layout.BuildSubHeadingPanel(StringTable.ReadString(630305), 285, 0, 0, 0)
			items(321) = layout.BuildCheckBox(StringTable.ReadString(630060), 0, 1365, 0, "", 0, 0)

			items(322) = layout.BuildCheckBox(StringTable.ReadString(112786), 0, 1365, 0, "", 0, 0)
			items(323) = layout.BuildCheckBox(StringTable.ReadString(225716), 0, 1365, 0, "", 0, 0)
			items(324) = layout.BuildCheckBox(StringTable.ReadString(630364), 0, 1365, 0, "", 0, 0)
			items(325) = layout.BuildCheckBox(StringTable.ReadString(630409), 0, 1365, 0, "", 0, 0)
			items(326) = layout.BuildCheckBox(StringTable.ReadString(305367), 0, 1365, 0, "", 0, 0)
			items(327) = layout.BuildCheckBox(StringTable.ReadString(630454), 0, 1365, 0, "", 0, 0)
			items(328) = layout.BuildCheckBox(StringTable.ReadString(630517), 0, 1365, 0, "", 0, 0)

			' Both CaptureSnapshot and SavePosition are taken after the left column, which holds
			' sub headings 304 and 306 and their boxes. The right column then starts from the
			' SaveState point at top 340.
			layout.CaptureSnapshot(True)

			layout.SavePosition()

			layout.RestoreState()
			layout.SetCursorTop(340)
			items(305) = layout.BuildSubHeadingPanel(StringTable.ReadString(630580), 285, 0, 0, 0)
			items(315) = layout.BuildCheckBox(StringTable.ReadString(97105), 0, 1365, 0, "", 0, 0)

			items(316) = layout.BuildCheckBox(StringTable.ReadString(112786), 0, 1365, 0, "", 0, 0)
			items(317) = layout.BuildCheckBox(StringTable.ReadString(630615), 0, 1365, 0, "", 0, 0)
			items(318) = layout.BuildCheckBox(StringTable.ReadString(630674), 0, 1365, 0, "", 0, 0)
			items(319) = layout.BuildCheckBox(StringTable.ReadString(630737), 0, 1365, 0, "", 0, 0)
			items(320) = layout.BuildCheckBox(StringTable.ReadString(630790), 0, 1365, 0, "", 0, 0)
			items(307) = layout.BuildSubHeadingPanel(StringTable.ReadString(630843), 285, 0, 0, 0)
			items(329) = layout.BuildCheckBox(StringTable.ReadString(630060), 0, 1365, 0, "", 0, 0)

			items(330) = layout.BuildCheckBox(StringTable.ReadString(112786), 0, 1365, 0, "", 0, 0)
			items(331) = layout.BuildCheckBox(StringTable.ReadString(628868), 0, 1365, 0, "", 0, 0)
			items(332) = layout.BuildCheckBox(StringTable.ReadString(630880), 0, 1365, 0, "", 0, 0)
			items(333) = layout.BuildCheckBox(StringTable.ReadString(630959), 0, 1365, 0, "", 0, 0)
			items(334) = layout.BuildCheckBox(StringTable.ReadString(628919), 0, 1365, 0, "", 0, 0)
			items(335) = layout.BuildCheckBox(StringTable.ReadString(631038), 0, 1365, 0, "", 0, 0)
			items(336) = layout.BuildCheckBox(StringTable.ReadString(631111), 0, 1365, 0, "", 0, 0)

			' AddExtra lists all 32 slots of both columns: four sub headings and 6 + 6 + 8 + 8 =
			' 28 check boxes. Each sub heading is listed right before its own boxes.
			layout.AddExtra(New Integer() { 304, 309, 310, 311, 312, 313, 314, 305, 315, 316, 317, 318, 319, 320, 306, 321, 322, 323, 324, 325, 326, 327, 328, 307, 329, 330, 331, 332, 333, 334, 335, 336 })

			' RestorePosition runs before RestoreSnapshot. Keep this order when adding to the
			' block, since both act on the layout state after the right column.
			layout.RestorePosition()

			layout.RestoreSnapshot(True)

			' BuildSection gets 13 consecutive slots, 337 to 349, together with the items and
			' layout already built. The last slot is exactly lastIndex, and both Boolean flags are
			' False here and on pages 104 and 105.
			ReportPages.BuildSection(337, 338, 339, 340, 341, 342, 343, 344, 345, 346, 347, 348, 349, items, layout, False, False)

		' Page 103: slots 0 to 212, with 189 the highest slot written in this branch.
		Case 103
			caption = StringTable.ReadString(631184)
			lastIndex = 212
			ReDim items(lastIndex)
			layout.Push(190, 110, -4)
			items(174) = layout.BuildHeadingPanel(StringTable.ReadString(627549), 0, 0, 0)
			' These text box lines pass 240 in the fifth position. Page 102 uses the same label
			' ids with 0 there.
			items(1) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(631253), _
				StringTable.ReadString(574452), 937, 240, 0, 0, "", 0, 0, 0)

			items(155) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(627578), _
				StringTable.ReadString(574783), 938, 240, 0, 0, "", 0, 0, 0)

			items(2) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626109), _
				StringTable.ReadString(119942), 257, 361, 0, 0, 0, "", 0, 0, 0)

			items(175) = layout.BuildHeadingPanel(StringTable.ReadString(626166), 0, 0, 0)
			items(3) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(626197), _
				StringTable.ReadString(574783), 940, 240, 0, 0, "", 0, 0, 0)

			items(156) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(627619), _
				StringTable.ReadString(28406), 264, 939, 0, 0, 0, "", 0, 0, 0)

			items(157) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(627648), _
				StringTable.ReadString(5922), 264, 941, 0, 0, 0, "", 0, 0, 0)

			items(158) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(627675), _
				StringTable.ReadString(20632), 264, 942, 0, 0, 0, "", 0, 0, 0)

			items(159) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(627700), _
				StringTable.ReadString(20638), 264, 943, 0, 0, 0, "", 0, 0, 0)

			items(176) = layout.BuildHeadingPanel(StringTable.ReadString(583184), 0, 0, 0)
			' Multi-line sized lines pass a small count (2 here, 3 on pages 105 to 109) and a
			' larger number, 385 here.
			items(4) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(583227), _
				StringTable.ReadString(631288), 1273, 2, 385, 0, 0, "", 0, 0)

			items(178) = layout.BuildHeadingPanel(StringTable.ReadString(631407), 0, 0, 0)
			items(15) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(631438), _
				StringTable.ReadString(631471), 933, 240, 0, 0, "", 0, 0, 0)

			items(9) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(631548), _
				StringTable.ReadString(6315), 258, 929, 0, 0, 0, "", 0, 0, 0)

			items(41) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(631567), _
				StringTable.ReadString(631586), 259, 930, 0, 0, 0, "", 0, 0, 0)

			items(177) = layout.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
			items(5) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), _
				StringTable.ReadString(574783), 1270, 240, 0, 0, "", 0, 0, 0)

			items(179) = layout.BuildHeadingPanel(StringTable.ReadString(631599), 0, 0, 0)
			' The 7 in the third position differs from the 8 page 102 passes for slot 160. No list
			' text is built for this page.
			items(160) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(318456), 7, 279, 921, 130, 0, 0, "", 0, 0, 0)
			items(180) = layout.BuildHeadingPanel(StringTable.ReadString(631648), 0, 0, 0)
			items(8) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(587100), _
				StringTable.ReadString(578558), 9, 142, 0, 0, 0, "", 0, 0, 0)

			layout.Push(172, 110)

			items(181) = layout.BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)

			items(12) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(583366), _
				StringTable.ReadString(6155), 69, 16, 0, 0, 0, "", 0, 0, 0)

			items(13) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626495), _
				StringTable.ReadString(603623), 14, 360, 0, 0, 0, "", 0, 0, 0)

			items(152) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(631671), _
				StringTable.ReadString(102424), 261, 934, 0, 0, 0, "", 0, 0, 0)

			items(153) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(631714), _
				StringTable.ReadString(201744), 262, 1274, 0, 0, 0, "", 0, 0, 0)

			items(154) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(10538), _
				StringTable.ReadString(631745), 263, 936, 0, 0, 0, "", 0, 0, 0)

			layout.Push(110, 110)

			items(182) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
			items(66) = layout.BuildCheckBox(StringTable.ReadString(631762), 1, 226, 0, "", 0, 0)
			items(59) = layout.BuildCheckBox(StringTable.ReadString(631801), 1, 226, 0, "", 0, 0)
			items(68) = layout.BuildCheckBox(StringTable.ReadString(631834), 1, 226, 0, "", 0, 0)
			items(60) = layout.BuildCheckBox(StringTable.ReadString(587069), 1, 226, 0, "", 0, 0)

			layout.SetPosition2(198)
			items(62) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(631871), _
				1, 256, 928, 0, 0, 0, "", 0, 0, 0)
			items(61) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(631918), _
				1, 256, 928, 0, 0, 0, "", 0, 0, 0)
			items(184) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
			layout.SetPosition2(110)
			items(19) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

			layout.SetBoundaries(330, 260)

			items(11) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(631981), _
				StringTable.ReadString(632064), 248, 914, 0, 0, 0, "", 0, 0, 0)
			items(10) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632071), _
				StringTable.ReadString(509025), 247, 913, 0, 0, 0, "", 0, 0, 0)

			items(186) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)

			layout.SetBoundaries(110, 110)

			items(18) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632178), _
				StringTable.ReadString(28406), 72, 953, 0, 0, 0, "", 0, 0, 0)

			items(173) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632189), _
				StringTable.ReadString(28409), 72, 954, 0, 0, 0, "", 0, 0, 0)

			items(128) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632214), _
				StringTable.ReadString(28406), 72, 955, 0, 0, 0, "", 0, 0, 0)

			layout.Push(125, 90)

			items(183) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
			' SaveState after heading 183 marks the shared start of two columns. Each column
			' alternates a check box, a scatter command with its companion slot, a -10 spacer and
			' a combo line, with a 15 spacer before the column's next check box.
			layout.SaveState()
			items(64) = layout.BuildCheckBox(StringTable.ReadString(632229), 1, 226, 0, "", 0, 0)

			items(134) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroups, 135, items, 0, 0, 1, 1)

			items(30) = layout.BuildSpacer(-10)

			items(17) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632266), _
				StringTable.ReadString(5938), 81, 2556, 0, 0, 0, "", 0, 0, 0)

			items(31) = layout.BuildSpacer(15)

			items(70) = layout.BuildCheckBox(StringTable.ReadString(632313), 1, 226, 0, "", 0, 0)

			items(138) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroups, 139, items, 0, 0, 1, 1)

			items(32) = layout.BuildSpacer(-10)
			items(108) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632336), _
				StringTable.ReadString(5938), 81, 2557, 0, 0, 0, "", 0, 0, 0)

			' The second column starts from the saved point at top 328, the same top page 101
			' uses. No snapshot is taken, so nothing after this block returns to the end of the
			' first column.
			layout.RestoreState()
			layout.SetCursorTop(328)
			items(65) = layout.BuildCheckBox(StringTable.ReadString(632385), 1, 226, 0, "", 0, 0)

			items(188) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroups, 189, items, 0, 0, 1, 1)

			items(33) = layout.BuildSpacer(-10)

			items(38) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632336), _
				StringTable.ReadString(5938), 81, 918, 0, 0, 0, "", 0, 0, 0)

			items(34) = layout.BuildSpacer(15)

			items(63) = layout.BuildCheckBox(StringTable.ReadString(632434), 1, 226, 0, "", 0, 0)

			items(94) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroups, 95, items, 0, 0, 1, 1)

			' AddExtra gets 15 slots: the four check boxes, the four commands with their companion
			' slots, and the combos 17, 38 and 108. The spacer slots 30 to 34 are not in the list.
			' The order interleaves the columns: 64, 134, 135, 17 from the left, 65, 188, 189, 38
			' from the right, then 70, 138, 139, 108 from the left, then 63, 94, 95 from the
			' right.
			layout.AddExtra(New Integer() { 64, 134, 135, 17, 65, 188, 189, 38, 70, 138, 139, 108, 63, 94, 95 })

		' Page 104: slots 0 to 24. This branch builds slots 3 to 7 itself, and BuildSection
		' receives slots from 12 up to 24, which equals lastIndex.
		Case 104
			caption = StringTable.ReadString(602227)
			lastIndex = 24
			ReDim items(lastIndex)

			layout.Push(137, 110, True)
			items(5) = layout.BuildHeadingPanel(StringTable.ReadString(601532), 0, 0, 0)
			items(3) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(601580), 1, 286, 976, 0, 0, 0, "", 0, 0, 0)

			items(4) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632471), _
				StringTable.ReadString(622617), 287, 977, 420, 0, 0, "", 0, 0, 0)

			items(6) = layout.BuildHeadingPanel(StringTable.ReadString(601991), 0, 0, 0)

			' This is the only check box in the branch with a non-empty fifth argument, a table
			' string, where other boxes pass "".
			items(7) = layout.BuildCheckBox(StringTable.ReadString(602030), 1, 1174, 0, StringTable.ReadString(602796), 0, 0)

			ReportPages.BuildSection(12, 13, 14, 15, 16, 17, 18, 0, 20, 21, 22, 23, 24, items, layout, False, False)

		' Page 105: slots 0 to 59. Controls fill the low slots, and BuildSection receives slots up
		' to 57.
		Case 105
			caption = StringTable.ReadString(632506)
			lastIndex = 59
			ReDim items(lastIndex)

			layout.Push(245, 125, True)

			items(43) = layout.BuildHeadingPanel(StringTable.ReadString(601532), 0, 0, 0)
			items(1) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632551), _
				StringTable.ReadString(20647), 293, 982, 0, 0, 0, "", 0, 0, 0)

			items(2) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(632576), _
				StringTable.ReadString(599668), 983, 3, 327, 0, 0, "", 0, 0)

			items(25) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632651), _
				StringTable.ReadString(5922), 296, 993, 0, 0, 0, "", 0, 0, 0)

			items(4) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(612846), 0, 292, 984, 0, 0, 0, "", 0, 0, 0)

			items(5) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632688), _
				StringTable.ReadString(167297), 291, 985, 0, 0, 0, "", 0, 0, 0)

			items(6) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(632717), _
				StringTable.ReadString(632788), 979, 5, 327, 0, 0, "", 0, 0, 0, 0)

			items(8) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632823), _
				StringTable.ReadString(20632), 290, 981, 0, 0, 0, "", 0, 0, 0)
			' Combo 11 passes "" as its second text, where the other combo lines here pass a table
			' string.
			items(11) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632854), _
				"", 289, 980, 327, 0, 0, "", 0, 0, 0)

			items(3) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578622), _
				StringTable.ReadString(92501), 40, 995, 0, 0, 0, "", 0, 0, 0)

			items(14) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632917), _
				StringTable.ReadString(20641), 294, 989, 0, 0, 0, "", 0, 0, 0)

			items(13) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632952), _
				StringTable.ReadString(20641), 294, 988, 0, 0, 0, "", 0, 0, 0)

			items(36) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267), _
				StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)

			items(10) = layout.BuildCheckBox(StringTable.ReadString(583282), 1, 987, 0, "", 0, 0)

			layout.Push(138, 120)
			items(34) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
			items(16) = layout.BuildCheckBox(StringTable.ReadString(632983), 1, 226, 0, "", 0, 0)
			items(17) = layout.BuildCheckBox(StringTable.ReadString(633010), 1, 226, 0, "", 0, 0)
			items(18) = layout.BuildCheckBox(StringTable.ReadString(633051), 1, 226, 0, "", 0, 0)
			items(22) = layout.BuildCheckBox(StringTable.ReadString(633098), 1, 226, 0, "", 0, 0)
			items(26) = layout.BuildCheckBox(StringTable.ReadString(633153), 1, 226, 0, "", 0, 0)
			' Boxes 19 and 20 pass 0 as their second argument, while the five boxes above pass 1.
			items(19) = layout.BuildCheckBox(StringTable.ReadString(633174), 0, 226, 0, "", 0, 0)
			items(20) = layout.BuildCheckBox(StringTable.ReadString(633221), 0, 226, 0, "", 0, 0)
			items(35) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
			items(21) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

			' BuildCountLine takes a label, a count of 3 and two ids, with none of the button type
			' or text arguments the other line builders take.
			items(15) = layout.BuildCountLine(StringTable.ReadString(633280), 3, 1747, 990, 0, 0, 0)

			layout.Push(120, 220, True)
			items(31) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
			items(58) = layout.BuildCheckBox(StringTable.ReadString(633319), 0, 986, 0, "", 0, 0)
			items(59) = layout.BuildCheckBox(StringTable.ReadString(633334), 0, 994, 0, "", 0, 0)

			' The thirteen slots passed are 45 to 48, then 24 and 23, then 51 to 57. All of them
			' lie inside 0 to 59.
			ReportPages.BuildSection(45, 46, 47, 48, 24, 23, 51, 52, 53, 54, 55, 56, 57, items, layout, False, False)

		' Page 106: slots 0 to 20. The caption uses the same string id as page 101.
		Case 106
			caption = StringTable.ReadString(578917)
			lastIndex = 20
			ReDim items(lastIndex)

			layout.Push(105, 200)
			items(12) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

			items(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(633399), _
				StringTable.ReadString(574220), 1003, 3, 420, 0, 0, "", 0, 0)

			items(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604794), _
				StringTable.ReadString(574452), 1004, 0, 0, 0, "", 0, 0, 0)

			items(3) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(623372), _
				StringTable.ReadString(574783), 1005, 0, 0, 0, "", 0, 0, 0)

			items(13) = layout.BuildHeadingPanel(StringTable.ReadString(633428), 0, 0, 0)
			items(4) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(633445), _
				StringTable.ReadString(5922), 299, 1002, 110, 0, 0, "", 0, 0, 0)

			layout.Push(110, 110)

			items(14) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
			items(9) = layout.BuildCheckBox(StringTable.ReadString(633464), 1, 226, 0, "", 0, 0)
			items(10) = layout.BuildCheckBox(StringTable.ReadString(616957), 0, 226, 0, "", 0, 0)

			items(16) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
			' SetPosition2(75) is set after heading 16 and before item 8. No call in this branch
			' resets it before the next Push.
			layout.SetPosition2(75)

			items(8) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

			layout.Push(110, 110)

			items(20) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
			items(11) = layout.BuildCheckBox(StringTable.ReadString(604346), 1, 226, 0, "", 0, 0)
			' The scatter command stores in slot 18 with companion slot 19, both within the 0 to
			' 20 range set above.
			items(18) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroupsConnected, 19, items, 0, 0, 1, 1)

		' Page 107: slots 0 to 22. The caption and heading 10 share the string id 145225.
		Case 107
			caption = StringTable.ReadString(145225)
			lastIndex = 22
			ReDim items(lastIndex)
			layout.Push(180, 200)
			items(10) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
			items(2) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(633485), _
				StringTable.ReadString(574220), 2748, 3, 400, 0, 0, "", 0, 0)

			items(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(633528), _
				StringTable.ReadString(574220), 2749, 3, 400, 0, 0, "", 0, 0)

			items(3) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594603), _
				StringTable.ReadString(574783), 167, 0, 0, 0, "", 0, 0, 0)

			' Item 8 uses the TextBoxSingleVar_13 button type, unlike the TextBoxSingleVar_5 boxes
			' around it.
			items(8) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_13, StringTable.ReadString(594658), _
				StringTable.ReadString(574783), 1154, 0, 0, 0, "", 0, 0, 0)

			items(6) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594699), _
				StringTable.ReadString(574783), 140, 0, 0, 0, "", 0, 0, 0)

			items(7) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(614260), _
				StringTable.ReadString(574783), 224, 0, 0, 0, "", 0, 0, 0)

			items(18) = layout.BuildHeadingPanel(StringTable.ReadString(581383), 0, 0, 0)
			layout.SetGap(110)
			items(22) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(594822), 6, 301, 562, 0, 0, 0, "", 0, 0, 0)
			items(19) = layout.BuildHeadingPanel(StringTable.ReadString(356486), 0, 0, 0)
			' This scatter command passes 0 as its companion slot and 0, 1, 1, 1 as its trailing
			' numbers, where other scatter calls pass 0, 0, 1, 1.
			items(9) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.OneGroup, 0, items, 0, 1, 1, 1)
			items(11) = layout.BuildHeadingPanel(StringTable.ReadString(619687), 0, 0, 0)
			layout.SetGap(200)
			items(5) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594754), _
				StringTable.ReadString(574783), 472, 0, 0, 0, "", 0, 0, 0)

		' Page 108: slots 0 to 178, with 174 the highest slot written. This branch lays out two
		' tables of three rows each, whose columns are placed at explicit x positions computed
		' below.
		Case 108

			caption = StringTable.ReadString(574063)
			lastIndex = 178
			ReDim items(lastIndex)
			Dim w1 As Integer = 100 'width of a combo box
			Dim w2 As Integer = 217 'width of the print control
			' With w2 = 217, w3 = 217 - 17 = 200, which is the width every combo line in the
			' tables receives.
			Dim w3 As Integer = w2 - 17 'reduce the combo width by 17 to accommodate the scroll bar in the list box

			Dim x1 As Integer = 60 'position of the first control
			' x_2 = 60 + 100 + 140 = 300, x_1 = 300 - 2 = 298 and x_4 = 410 - 2 = 408. Each column
			' title sits two units left of the column it heads.
			Dim x_2 As Integer = x1 + w1 + 140
			Dim x3 As Integer = 410
			Dim x_1 As Integer = x_2 - 2
			Dim x_4 As Integer = x3 - 2

			' Push receives x1 - 32 = 28.
			layout.Push((x1 - 32), 200, True)
			items(142) = layout.BuildHeadingPanel(StringTable.ReadString(574140), 0, 0, 0)
			items(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(574177), _
				StringTable.ReadString(574220), 1012, 0, 420, 0, 145, "", 0, 0)

			items(143) = layout.BuildHeadingPanel(StringTable.ReadString(633575), 0, 0, 0)
			items(11) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(633608), _
				StringTable.ReadString(574452), 1013, 0, 0, 145, "", 0, 0, 0)

			items(144) = layout.BuildHeadingPanel(StringTable.ReadString(633643), 0, 0, 0)
			' The first column title is built normally at x1 = 60. The other two are built between
			' Deactivate and Activate at x_1 = 298 and x_4 = 408, so all three share one title
			' row.
			items(110) = layout.BuildLabelTitle(StringTable.ReadString(633674), x1, 0, 0, 0)
			layout.Deactivate()
			items(111) = layout.BuildLabelTitle(StringTable.ReadString(65868), x_1, 0, 0, 0)
			items(112) = layout.BuildLabelTitle(StringTable.ReadString(574357), x_4, 0, 0, 0)
			layout.Activate()

			' Mid$ with length 0 yields a zero-length string, so mytext starts over. Nine copies
			' of one table string are then appended, and JoinColumnNames turns them into the list
			' text of item 4.
			Dim mytext As String = Mid$("    ", 1, 0)

			For p1 As Integer = 1 To 9
				mytext &= StringTable.ReadString(574382)
			Next

			' Each table row follows one pattern. A text box comes first, then, while deactivated,
			' a numeric list at x_2 = 300 with width w1 = 100 and a second list at x3 = 410 with
			' width w2 = 217. After Activate come three combo lines of width w3 = 200 at x_4 = 408
			' with 20. Rows 5/6/7 and 8/9/10 repeat it, each with its own nine-fold string.
			items(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(633723), _
				StringTable.ReadString(574783), 1014, 0, 0, 0, StringTable.ReadString(574493), 0, 0, 0)

			layout.Deactivate()
			' The first list in each row passes its own list text straight from the table, while
			' the second gets the joined nine-fold string.
			items(3) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 1011, w1, x_2, 1, StringTable.ReadString(574529), 0, 0, 0)

			items(4) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, w2, x3, 1, layout.JoinColumnNames(mytext, ""), 0, 0, 0)

			layout.Activate()
			items(34) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), _
				StringTable.ReadString(574618), 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(35) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), _
				"", 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(36) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), _
				"", 158, 263, w3, x_4, 20, "", 0, 0, 0)

			' mytext is reset before each row's accumulation. Without the reset, the next list
			' would carry the previous row's nine entries as well.
			mytext = Mid$("    ", 1, 0)

			For p1 As Integer = 1 To 9
				mytext &= StringTable.ReadString(574713)
			Next

			items(5) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(633790), _
				StringTable.ReadString(574783), 1014, 0, 0, 0, StringTable.ReadString(574846), 0, 0, 0)

			layout.Deactivate()
			items(6) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 1011, w1, x_2, 1, StringTable.ReadString(574855), 0, 0, 0)
			items(7) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, w2, x3, 1, layout.JoinColumnNames(mytext, ""), 0, 0, 0)

			layout.Activate()
			items(38) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), _
				StringTable.ReadString(574618), 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(39) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), _
				"", 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(40) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), _
				"", 158, 263, w3, x_4, 20, "", 0, 0, 0)

			mytext = Mid$("    ", 1, 0)

			For p1 As Integer = 1 To 9
				mytext &= StringTable.ReadString(574864)
			Next

			items(8) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(633857), _
				StringTable.ReadString(574783), 1014, 0, 0, 0, StringTable.ReadString(574934), 0, 0, 0)

			layout.Deactivate()
			items(9) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 1011, w1, x_2, 1, StringTable.ReadString(574943), 0, 0, 0)
			items(10) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, w2, x3, 1, layout.JoinColumnNames(mytext, ""), 0, 0, 0)

			layout.Activate()
			items(42) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), _
				StringTable.ReadString(574618), 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(43) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), _
				"", 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(44) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), _
				"", 158, 263, w3, x_4, 20, "", 0, 0, 0)

			' The second table, under heading 145, repeats the title row at the same x positions
			' with slots 113 to 115, then rows 14/15/16, 17/18/19 and 20/21/22.
			items(145) = layout.BuildHeadingPanel(StringTable.ReadString(633924), 0, 0, 0)
			items(113) = layout.BuildLabelTitle(StringTable.ReadString(633953), x1, 0, 0, 0)
			layout.Deactivate()
			items(114) = layout.BuildLabelTitle(StringTable.ReadString(65868), x_1, 0, 0, 0)
			items(115) = layout.BuildLabelTitle(StringTable.ReadString(574357), x_4, 0, 0, 0)
			layout.Activate()
			mytext = Mid$("    ", 1, 0)

			For p1 As Integer = 1 To 9
				mytext &= StringTable.ReadString(575046)
			Next

			' The text boxes of the second table pass 1015 where the first table's pass 1014. The
			' list ids 160/1011 and 159/262 stay the same.
			items(14) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(634000), _
				StringTable.ReadString(574452), 1015, 0, 0, 0, StringTable.ReadString(575116), 0, 0, 0)

			layout.Deactivate()
			items(15) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 1011, w1, x_2, 1, StringTable.ReadString(575127), 0, 0, 0)
			items(16) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, w2, x3, 1, layout.JoinColumnNames(mytext, ""), 0, 0, 0)

			layout.Activate()
			items(50) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), _
				StringTable.ReadString(574618), 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(51) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), _
				"", 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(52) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), _
				"", 158, 263, w3, x_4, 20, "", 0, 0, 0)

			mytext = Mid$("    ", 1, 0)

			For p1 As Integer = 1 To 9
				mytext &= StringTable.ReadString(575138)
			Next

			items(17) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(634065), _
				StringTable.ReadString(574783), 1015, 0, 0, 0, StringTable.ReadString(575208), 0, 0, 0)

			layout.Deactivate()
			items(18) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 1011, w1, x_2, 1, StringTable.ReadString(575219), 0, 0, 0)
			items(19) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, w2, x3, 1, layout.JoinColumnNames(mytext, ""), 0, 0, 0)

			layout.Activate()
			items(54) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), _
				StringTable.ReadString(574618), 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(55) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), _
				"", 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(56) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), _
				"", 158, 263, w3, x_4, 20, "", 0, 0, 0)

			mytext = Mid$("    ", 1, 0)

			For p1 As Integer = 1 To 9
				mytext &= StringTable.ReadString(575230)
			Next

			items(20) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(634130), _
				StringTable.ReadString(574783), 1015, 0, 0, 0, StringTable.ReadString(575300), 0, 0, 0)

			layout.Deactivate()
			items(21) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 1011, w1, x_2, 1, StringTable.ReadString(575311), 0, 0, 0)
			items(22) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, w2, x3, 1, layout.JoinColumnNames(mytext, ""), 0, 0, 0)

			layout.Activate()
			items(58) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), _
				StringTable.ReadString(574618), 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(59) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), _
				"", 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(60) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), _
				"", 158, 263, w3, x_4, 20, "", 0, 0, 0)

			items(146) = layout.BuildHeadingPanel(StringTable.ReadString(577606), 0, 0, 0)
			items(131) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577645), 0, 304, 1016, 390, 0, 145, "", 0, 0, 0)

			items(132) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(577682), _
				"", 1151, 3, 420, 0, 145, "", 0, 0, 0, 0)

			items(133) = layout.BuildCheckBox(StringTable.ReadString(634195), 0, 267, 0, "", 0, 0)

			layout.Push(110, 110)

			items(155) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
			items(77) = layout.BuildCheckBox(StringTable.ReadString(575631), 1, 226, 0, "", 0, 0)
			items(78) = layout.BuildCheckBox(StringTable.ReadString(575676), 1, 226, 0, "", 0, 0)

			items(23) = layout.BuildCheckBox(StringTable.ReadString(634310), 1, 226, 0, "", 0, 0)
			items(24) = layout.BuildCheckBox(StringTable.ReadString(634423), 0, 226, 0, "", 0, 0)
			items(25) = layout.BuildCheckBox(StringTable.ReadString(634528), 1, 226, 0, "", 0, 0)
			items(26) = layout.BuildCheckBox(StringTable.ReadString(634653), 1, 226, 0, "", 0, 0)
			items(80) = layout.BuildCheckBox(StringTable.ReadString(634712), 1, 226, 0, "", 0, 0)

			items(156) = layout.BuildSubHeadingPanel(StringTable.ReadString(634763), 0, 0, 0, 0)
			' Combo 73 is followed by check box 120, built while deactivated at 330, so the box is
			' placed beside the combo. Activate comes before combo 72.
			items(73) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(575836), _
				StringTable.ReadString(575861), 9, 1017, 0, 0, 130, "", 0, 0, 0)
			layout.Deactivate()
			items(120) = layout.BuildCheckBox(StringTable.ReadString(575870), 0, 1556, 330, "", 0, 0)

			layout.Activate()
			items(72) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(580190), _
				StringTable.ReadString(102424), 9, 1019, 0, 0, 130, "", 0, 0, 0)

			' AddExtra lists sub heading 156 with the three controls under it.
			layout.AddExtra(New Integer() { 156, 73, 72, 120 })

			items(173) = layout.BuildHeadingPanel(StringTable.ReadString(575897), 0, 0, 0)
			' The seven boxes in this column pass their own third numbers (1344 to 1346, 1596 to
			' 1599) instead of the shared 226.
			layout.SaveState()
			items(82) = layout.BuildCheckBox(StringTable.ReadString(575998), 0, 1344, 0, "", 0, 0)
			items(83) = layout.BuildCheckBox(StringTable.ReadString(576053), 0, 1345, 0, "", 0, 0)
			items(84) = layout.BuildCheckBox(StringTable.ReadString(576112), 0, 1346, 0, "", 0, 0)
			items(135) = layout.BuildCheckBox(StringTable.ReadString(576139), 0, 1596, 0, "", 0, 0)
			items(136) = layout.BuildCheckBox(StringTable.ReadString(576212), 0, 1597, 0, "", 0, 0)
			items(137) = layout.BuildCheckBox(StringTable.ReadString(576297), 0, 1598, 0, "", 0, 0)
			items(138) = layout.BuildCheckBox(StringTable.ReadString(576382), 0, 1599, 0, "", 0, 0)
			layout.RestoreState()
			' Here SavePosition is taken right after RestoreState, at the saved start point. Page
			' 102 takes it after the left column instead, so RestorePosition here returns to the
			' position in effect just after RestoreState.
			layout.SavePosition()
			layout.SetCursorTop(330)
			items(85) = layout.BuildCheckBox(StringTable.ReadString(576443), 0, 1347, 0, "", 0, 0)
			items(140) = layout.BuildCheckBox(StringTable.ReadString(576478), 0, 1600, 0, "", 0, 0)
			items(86) = layout.BuildCheckBox(StringTable.ReadString(576559), 0, 1349, 0, "", 0, 0)
			items(87) = layout.BuildCheckBox(StringTable.ReadString(576594), 0, 1350, 0, "", 0, 0)
			items(88) = layout.BuildCheckBox(StringTable.ReadString(576623), 0, 1351, 0, "", 0, 0)
			items(141) = layout.BuildCheckBox(StringTable.ReadString(576658), 0, 1601, 0, "", 0, 0)
			items(134) = layout.BuildCheckBox(StringTable.ReadString(576751), 0, 28, 0, "", 0, 0)
			' AddExtra lists the 14 boxes of both columns in build order.
			layout.AddExtra(New Integer() { 82, 83, 84, 135, 136, 137, 138, 85, 140, 86, 87, 88, 141, 134 })
			layout.RestorePosition()

			items(174) = layout.BuildSubHeadingPanel(StringTable.ReadString(576818), 0, 0, 0, 0)
			items(89) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(576891), _
				StringTable.ReadString(575861), 9, 1018, 0, 0, 75, "", 0, 0, 0)
			layout.Deactivate()
			' Check box 121 is built deactivated at 275 beside combo 89, the same way box 120 sits
			' beside combo 73.
			items(121) = layout.BuildCheckBox(StringTable.ReadString(576910), 0, 1553, 275, "", 0, 0)
			layout.Activate()

			layout.Push(180, 120)
			items(157) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
			' The five decimal lines share 1607 and 76 and differ only in label and decimals
			' setting: Auto_Single twice, then Five, Four and Two.
			items(122) = layout.BuildAutoDecimalLine(StringTable.ReadString(576960), ZENDEZO.Enums._DecimalsNew.Auto_Single, 1607, 76, 0, 0, 0)
			items(123) = layout.BuildAutoDecimalLine(StringTable.ReadString(634796), ZENDEZO.Enums._DecimalsNew.Auto_Single, 1607, 76, 0, 0, 0)
			items(124) = layout.BuildAutoDecimalLine(StringTable.ReadString(577062), ZENDEZO.Enums._DecimalsNew.Five, 1607, 76, 0, 0, 0)
			items(125) = layout.BuildAutoDecimalLine(StringTable.ReadString(577101), ZENDEZO.Enums._DecimalsNew.Four, 1607, 76, 0, 0, 0)
			items(126) = layout.BuildAutoDecimalLine(StringTable.ReadString(580463), ZENDEZO.Enums._DecimalsNew.Two, 1607, 76, 0, 0, 0)
			layout.Push(100, 120)
			items(65) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
			items(57) = layout.BuildCheckBox(StringTable.ReadString(577192), 1, 226, 0, "", 0, 0)
			' Title 102 sits at 0 and title 103, built deactivated, at 207. The commands under
			' them are placed at 0 and, deactivated, at 210, giving two side-by-side pairs.
			items(102) = layout.BuildLabelTitle(StringTable.ReadString(577219), 0, 0, 0, 0)
			layout.Deactivate()
			items(103) = layout.BuildLabelTitle(StringTable.ReadString(577260), 207, 0, 0, 0)
			layout.Activate()

			items(31) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, 32, items, 2, 0, 0, 1, 1, 0, 0, 0)

			layout.Deactivate()
			' The second bar chart command stores in slots 94 and 95 while the first uses 31 and
			' 32.
			items(94) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 95, items, 2, 210, 0, 1, 1, 0, 0, 0)
			layout.Activate()

			items(93) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577301), 1, 141, 259, 0, 0, 0, "", 0, 0, 0)
			items(116) = layout.BuildSpacer(15)
			items(81) = layout.BuildCheckBox(StringTable.ReadString(634853), 1, 226, 0, "", 0, 0)
			' Item 63 is another bar chart command with companion slot 64, built after spacer 116
			' and check box 81.
			items(63) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 64, items, 2, 0, 0, 1, 1, 0, 0, 0)

		' Page 109: slots 0 to 10. The caption and heading 8 share a string id, as on page 107.
		Case 109
			caption = StringTable.ReadString(145225)
			lastIndex = 10
			ReDim items(lastIndex)
			layout.Push(120, 210)
			items(8) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
			items(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(618702), _
				StringTable.ReadString(574220), 1230, 3, 435, 0, 0, "", 0, 0)

			items(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), _
				StringTable.ReadString(574783), 704, 0, 0, 0, StringTable.ReadString(579003), 0, 0, 0)

			layout.Deactivate()
			' The x position is computed from layout.Padding, LabelWidth and RowHeight plus 45 at
			' call time, so it follows those values. For example, 20 + 200 + 25 + 45 gives 290.
			' The box is built deactivated, beside text box 2.
			items(5) = layout.BuildCheckBox(StringTable.ReadString(623007), 0, 1228, layout.Padding + layout.LabelWidth + layout.RowHeight + 45, "", 0, 0)

			layout.Activate()
			items(9) = layout.BuildSpacer(7)
			items(3) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(623038), 0, 1906, 1229, 435, 0, 0, "", 0, 0, 0)
			items(10) = layout.BuildHeadingPanel(StringTable.ReadString(623073), 0, 0, 0)

			' The bar chart command uses companion slot 7 with a 0 where page 108 passes 2.
			items(6) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 7, items, 0, 0, 0, 1, 1, 0, 0, 0)

		Case 110
			' Page 110 passes pageId, caption, lastIndex, items and layout straight through, so
			' BuildPlotControls sees 110 and writes the outputs itself. This branch has no ReDim.
			PlotButtonLayout.BuildPlotControls(pageId, caption, lastIndex, items, layout)

		End Select
	End Sub
End Module
End Namespace
