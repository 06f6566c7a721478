' Builds the dialog pages for two procedure ids by filling a string array of built items, slot by
' slot, through calls on a shared layout object. For ids 394 and 356 it sets the caption, sizes
' the items array, then walks the layout through a start page and later panels, and finishes by
' handing the last thirteen slots to ReportPages.BuildSection. The layout is stateful: Push opens
' a new panel, Deactivate and Activate bracket single items, and SaveState/RestoreState let
' several columns of checkboxes begin from one saved point. AddExtra is called after each group
' with the slot indices that group filled.
Namespace Reporting
	Module ReportPageModule
		''' <summary>
		''' caption, lastIndex and items are outputs written through ByRef; layout is mutated in
		''' place by every builder call. Each builder returns a string that is stored at a fixed
		''' slot, and later calls (AddExtra, the plot commands, BuildSection) refer to items only by
		''' these slot numbers. So moving an item to another index means updating every array that
		''' lists it. An id other than 394 or 356 matches no Case, so caption, lastIndex, items and
		''' layout are all left exactly as the caller passed them.
		''' </summary>
		Public Sub BuildReportPages(ByRef procedureId As Integer, ByRef caption As String, ByRef lastIndex As Integer, ByRef items As String(), ByRef layout As PanelLoader.LayoutState)
			Dim listRows As Integer
			Dim listWidth As Integer
			Dim columnLefts() As Integer
			Dim reportColumns As String
			' There is no Case Else, so unsupported ids fall through silently rather than raising
			' an error.
			Select Case procedureId
				Case 394
					caption = StringTable.ReadString(741555)
					' lastIndex must equal the highest slot written in this case, which is 182,
					' the last index passed to BuildSection. Adding a slot above it would throw an
					' IndexOutOfRangeException.
					lastIndex = 182
					' ReDim without Preserve replaces any array the caller passed in with a new
					' one of lastIndex + 1 slots, all Nothing. Slots that no builder below fills,
					' such as 0 and 4, stay Nothing.
					ReDim items(lastIndex)
					listWidth = 370
					Dim listHeight As Integer = 110
					listRows = 3
					'StartPage Code---------------------------------------------------------
					layout.Push(105, 180, True)
					' The widths become absolute left edges by running sums. {144, 125, 125, 125}
					' turns into {144, 269, 394, 519}, one left edge for each of the four checkbox
					' columns used below.
					columnLefts = New Integer() {144, 125, 125, 125}
					Dim k As Integer
					For k = 1 To 3
						' Each entry adds the already-summed previous entry. This works only
						' because k rises from 1, so index 0 must hold the first absolute left,
						' not a width.
						columnLefts(k) += columnLefts(k - 1)
					Next
					' Slots are not filled in ascending order; the order of calls fixes placement
					' on the page, while the slot number is only the handle that later code uses.
					items(143) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
					items(82) = layout.BuildLabelTitle(StringTable.ReadString(586428), 140, 0, 0, 0)
					' A single builder call is wrapped in Deactivate and then Activate, and the
					' pattern recurs around items 2, 5, 158 and 36. Whatever Deactivate switches
					' off is restored before the next item, so deleting one half of a pair changes
					' every item that follows.
					layout.Deactivate()
					items(81) = layout.BuildLabelTitle(StringTable.ReadString(586447), 370, 0, 0, 0)
					layout.Activate()

					' Items 1 and 3 differ only in their label string and the fourth numeric
					' argument (536 against 535); the type and the second string are shared.
					items(1) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(741664), StringTable.ReadString(574452), 536, 0, 0, 0, "", 0, 0, 0)
					layout.Deactivate()
					' This is the one list on the start page that is sized from the locals:
					' listHeight 110, a literal 370 and listRows 3 are passed in that order after
					' the two numeric arguments.
					items(2) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(684093), 5, 1488, 540, listHeight, 370, listRows, "", 0, 0, 0)
					layout.Activate()
					items(3) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(741691), StringTable.ReadString(574452), 535, 0, 0, 0, "", 0, 0, 0)
					' Both name lists are joined with an empty second argument, and the results
					' are only used to build the column string below.
					Dim firstNames As String = layout.JoinColumnNames(StringTable.ReadString(741720), "")
					Dim secondNames As String = layout.JoinColumnNames(StringTable.ReadString(741850), "")
					' With A as firstNames, B as secondNames and S as the table string read at
					' 37484, the result is A & B & S & B & S & A. That gives three segments, AB
					' then B then A, separated by S.
					reportColumns = firstNames & secondNames & StringTable.ReadString(37484) & secondNames & StringTable.ReadString(37484) & firstNames
					layout.Activate()
					items(145) = layout.BuildHeadingPanel(StringTable.ReadString(741951), 0, 0, 0)
					items(144) = layout.BuildSubHeadingPanel(StringTable.ReadString(741964), 0, 0, 0, 0)
					' Item 45 is the only list in this case that receives a non-empty column
					' string, so reportColumns must be complete before this call.
					items(45) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(742039), 0, 1710, 559, 300, 0, 0, reportColumns, 0, 0, 0)
					Dim rowSpacing As Integer
					' Positions are set once here, before the label row and the checkbox grids
					' that follow; later grids inherit them rather than setting their own.
					layout.SetPositions(0, 30, 80)
					rowSpacing = 60
					' Column titles sit 6 units left of their column. Here that is 144 - 6 = 138
					' for item 14, and 394 - 6 = 388 for item 5 over the third column.
					items(14) = layout.BuildLabelTitle(StringTable.ReadString(742062), columnLefts(0) - 6, 0, 0, 0)
					layout.Deactivate()
					items(5) = layout.BuildLabelTitle(StringTable.ReadString(742127), columnLefts(2) - 6, 0, 0, 0)
					layout.Activate()
					' One snapshot is taken before the first column. Each later RestoreState
					' returns to this same point, so all four columns of four checkboxes start
					' level, shifted only by the left edge passed in.
					layout.SaveState()

					' The grid is four columns of four checkboxes. The second argument is 1 only
					' on the first box of columns 0 and 2 (items 42 and 11) and 0 elsewhere, and
					' columns 0 and 2 reuse the same third-argument sequence as columns 1 and 3.
					items(42) = layout.BuildCheckBox(StringTable.ReadString(742196), 1, 570, columnLefts(0), "", 0, 0)
					items(43) = layout.BuildCheckBox(StringTable.ReadString(742233), 0, 571, columnLefts(0), "", 0, 0)
					items(44) = layout.BuildCheckBox(StringTable.ReadString(742274), 0, 572, columnLefts(0), "", 0, 0)
					items(40) = layout.BuildCheckBox(StringTable.ReadString(742315), 0, 573, columnLefts(0), "", 0, 0)
					' Without this restore the second column would continue from where the first
					' column ended instead of starting beside it.
					layout.RestoreState()
					items(41) = layout.BuildCheckBox(StringTable.ReadString(742368), 0, 574, columnLefts(1), "", 0, 0)
					items(38) = layout.BuildCheckBox(StringTable.ReadString(742409), 0, 575, columnLefts(1), "", 0, 0)
					items(39) = layout.BuildCheckBox(StringTable.ReadString(742454), 0, 566, columnLefts(1), "", 0, 0)
					items(37) = layout.BuildCheckBox(StringTable.ReadString(742503), 0, 564, columnLefts(1), "", 0, 0)
					layout.RestoreState()
					items(11) = layout.BuildCheckBox(StringTable.ReadString(742552), 1, 570, columnLefts(2), "", 0, 0)
					items(12) = layout.BuildCheckBox(StringTable.ReadString(742593), 0, 571, columnLefts(2), "", 0, 0)
					items(13) = layout.BuildCheckBox(StringTable.ReadString(742638), 0, 572, columnLefts(2), "", 0, 0)
					items(9) = layout.BuildCheckBox(StringTable.ReadString(742683), 0, 573, columnLefts(2), "", 0, 0)
					layout.RestoreState()
					items(10) = layout.BuildCheckBox(StringTable.ReadString(742740), 0, 574, columnLefts(3), "", 0, 0)
					items(7) = layout.BuildCheckBox(StringTable.ReadString(742785), 0, 575, columnLefts(3), "", 0, 0)
					items(8) = layout.BuildCheckBox(StringTable.ReadString(742834), 0, 566, columnLefts(3), "", 0, 0)
					items(6) = layout.BuildCheckBox(StringTable.ReadString(742887), 0, 564, columnLefts(3), "", 0, 0)
					' AddExtra gets the sixteen slots of this grid in exactly the order they were
					' created. If a box is added, removed or renumbered above, this array must
					' change with it.
					layout.AddExtra(New Integer() {42, 43, 44, 40, 41, 38, 39, 37, 11, 12, 13, 9, 10, 7, 8, 6})
					items(23) = layout.BuildLabelTitle(StringTable.ReadString(742940), columnLefts(0) - 6, 0, 0, 0)
					layout.Deactivate()
					' An empty-text label is still built at the third column's title position, and
					' only while deactivated.
					items(158) = layout.BuildLabelTitle("", columnLefts(2) - 6, 0, 0, 0)
					layout.Activate()
					' This is a fresh snapshot for the second grid, taken after the new title row
					' rather than reusing the first grid's saved point.
					layout.SaveState()
					' Columns 0 and 1 reuse the third-argument values 570 to 575, 566 and 564 from
					' the first grid, with a new set of label strings.
					items(20) = layout.BuildCheckBox(StringTable.ReadString(295249), 1, 570, columnLefts(0), "", 0, 0)
					items(21) = layout.BuildCheckBox(StringTable.ReadString(742985), 0, 571, columnLefts(0), "", 0, 0)
					items(22) = layout.BuildCheckBox(StringTable.ReadString(742990), 0, 572, columnLefts(0), "", 0, 0)
					items(18) = layout.BuildCheckBox(StringTable.ReadString(742995), 0, 573, columnLefts(0), "", 0, 0)
					layout.RestoreState()
					items(19) = layout.BuildCheckBox(StringTable.ReadString(743006), 0, 574, columnLefts(1), "", 0, 0)
					items(16) = layout.BuildCheckBox(StringTable.ReadString(743011), 0, 575, columnLefts(1), "", 0, 0)
					items(17) = layout.BuildCheckBox(StringTable.ReadString(743018), 0, 566, columnLefts(1), "", 0, 0)
					items(15) = layout.BuildCheckBox(StringTable.ReadString(743027), 0, 564, columnLefts(1), "", 0, 0)
					layout.RestoreState()

					' Columns 2 and 3 of this grid switch to the consecutive values 1440 to 1447
					' and get their own strings. All eight boxes pass 0 as the second argument.
					items(110) = layout.BuildCheckBox(StringTable.ReadString(743036), 0, 1440, columnLefts(2), "", 0, 0)
					items(111) = layout.BuildCheckBox(StringTable.ReadString(743053), 0, 1441, columnLefts(2), "", 0, 0)
					items(112) = layout.BuildCheckBox(StringTable.ReadString(743072), 0, 1442, columnLefts(2), "", 0, 0)
					items(113) = layout.BuildCheckBox(StringTable.ReadString(743091), 0, 1443, columnLefts(2), "", 0, 0)
					layout.RestoreState()
					items(114) = layout.BuildCheckBox(StringTable.ReadString(743104), 0, 1444, columnLefts(3), "", 0, 0)
					items(115) = layout.BuildCheckBox(StringTable.ReadString(743125), 0, 1445, columnLefts(3), "", 0, 0)
					items(116) = layout.BuildCheckBox(StringTable.ReadString(743146), 0, 1446, columnLefts(3), "", 0, 0)
					items(117) = layout.BuildCheckBox(StringTable.ReadString(743169), 0, 1447, columnLefts(3), "", 0, 0)
					' This lists the second grid's sixteen slots in creation order, matching the
					' calls above.
					layout.AddExtra(New Integer() {20, 21, 22, 18, 19, 16, 17, 15, 110, 111, 112, 113, 114, 115, 116, 117})
					' In case 394 item 24 is a sub-heading; the third grid beneath it has only two
					' columns.
					items(24) = layout.BuildSubHeadingPanel(StringTable.ReadString(743192), 0, 0, 0, 0)
					' This title reuses the same string as item 23, so both two-column groups
					' share one heading text.
					items(25) = layout.BuildLabelTitle(StringTable.ReadString(742940), columnLefts(0) - 6, 0, 0, 0)
					layout.SaveState()
					' The strings and numeric arguments are identical to the first two columns of
					' the second grid; only the slots differ (31 to 26 here against 20 to 15).
					items(31) = layout.BuildCheckBox(StringTable.ReadString(295249), 1, 570, columnLefts(0), "", 0, 0)
					items(32) = layout.BuildCheckBox(StringTable.ReadString(742985), 0, 571, columnLefts(0), "", 0, 0)
					items(33) = layout.BuildCheckBox(StringTable.ReadString(742990), 0, 572, columnLefts(0), "", 0, 0)
					items(29) = layout.BuildCheckBox(StringTable.ReadString(742995), 0, 573, columnLefts(0), "", 0, 0)
					layout.RestoreState()
					items(30) = layout.BuildCheckBox(StringTable.ReadString(743006), 0, 574, columnLefts(1), "", 0, 0)
					items(27) = layout.BuildCheckBox(StringTable.ReadString(743011), 0, 575, columnLefts(1), "", 0, 0)
					items(28) = layout.BuildCheckBox(StringTable.ReadString(743018), 0, 566, columnLefts(1), "", 0, 0)
					items(26) = layout.BuildCheckBox(StringTable.ReadString(743027), 0, 564, columnLefts(1), "", 0, 0)
					' This grid has only two columns, so AddExtra gets eight slots instead of
					' sixteen.
					layout.AddExtra(New Integer() {31, 32, 33, 29, 30, 27, 28, 26})
					' This heading and the six labels after it exist only in case 394. All the
					' labels pass 0 for every offset, so they follow the layout's current position
					' rather than a column edge.
					items(155) = layout.BuildHeadingPanel(StringTable.ReadString(743295), 0, 0, 0)
					items(150) = layout.BuildLabelTitle(StringTable.ReadString(743340), 0, 0, 0, 0)
					items(156) = layout.BuildLabelTitle(StringTable.ReadString(743439), 0, 0, 0, 0)
					items(152) = layout.BuildLabelTitle(StringTable.ReadString(743488), 0, 0, 0, 0)
					items(153) = layout.BuildLabelTitle(StringTable.ReadString(743499), 0, 0, 0, 0)
					items(154) = layout.BuildLabelTitle(StringTable.ReadString(743558), 0, 0, 0, 0)
					items(151) = layout.BuildLabelTitle(StringTable.ReadString(743702), 0, 0, 0, 0)
					' Push moves to a new panel. The two-argument form is used for the inner
					' panels, while only the start page and the page after the NewTab marker pass
					' a third argument of True.
					layout.Push(160, 120)
					items(146) = layout.BuildHeadingPanel(StringTable.ReadString(679381), 0, 0, 0)
					' Combo and text lines here each pair a label string with a second string and
					' one or two numeric arguments. The BuildPositionedLine calls take one extra
					' trailing zero compared with BuildTextLine.
					items(46) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(586917), 131, 528, 0, 0, 0, "", 0, 0, 0)
					items(49) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(586930), StringTable.ReadString(28406), 531, 0, 0, 0, 0, "", 0, 0, 0, 0)
					items(47) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(586949), StringTable.ReadString(20647), 529, 0, 0, 0, 0, "", 0, 0, 0, 0)
					items(48) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(586974), StringTable.ReadString(28409), 530, 0, 0, 0, 0, "", 0, 0, 0, 0)
					items(50) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(93021), 129, 1438, 0, 0, 0, "", 0, 0, 0)
					items(51) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542, 0, 0, 0, "", 0, 0, 0)
					items(70) = layout.BuildHeadingPanel(StringTable.ReadString(743731), 0, 0, 0)
					items(71) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(743784), StringTable.ReadString(743833), 1490, 1439, 0, 0, 0, "", 0, 0, 0)
					layout.Push(160, 130)
					items(147) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
					' Nine checkboxes all pass 1437 and a left of 0. Only item 65 also passes a
					' non-empty trailing string.
					items(167) = layout.BuildCheckBox(StringTable.ReadString(743848), 1, 1437, 0, "", 0, 0)
					items(55) = layout.BuildCheckBox(StringTable.ReadString(582063), 1, 1437, 0, "", 0, 0)
					items(56) = layout.BuildCheckBox(StringTable.ReadString(743927), 0, 1437, 0, "", 0, 0)
					items(53) = layout.BuildCheckBox(StringTable.ReadString(743964), 1, 1437, 0, "", 0, 0)
					items(62) = layout.BuildCheckBox(StringTable.ReadString(744025), 0, 1437, 0, "", 0, 0)
					items(61) = layout.BuildCheckBox(StringTable.ReadString(744122), 0, 1437, 0, "", 0, 0)
					items(57) = layout.BuildCheckBox(StringTable.ReadString(744177), 0, 1437, 0, "", 0, 0)
					items(64) = layout.BuildCheckBox(StringTable.ReadString(623702), 0, 1437, 0, "", 0, 0)
					items(65) = layout.BuildCheckBox(StringTable.ReadString(744238), 1, 1437, 0, StringTable.ReadString(744273), 0, 0)
					' Items 66 and 67 are the only combos in this panel with non-zero layout
					' arguments (320, 59, 86).
					items(66) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(744288), StringTable.ReadString(744327), 247, 1435, 320, 59, 86, "", 0, 0, 0)
					items(67) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(744374), StringTable.ReadString(632064), 248, 1436, 320, 59, 86, "", 0, 0, 0)
					items(58) = layout.BuildCheckBox(StringTable.ReadString(744395), 0, 1437, 0, "", 0, 0)
					layout.Push(160, 130)
					items(149) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
					items(54) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1606, 217, 0, 0, 0, "", 0, 0, 0)
					items(96) = layout.BuildHeadingPanel(StringTable.ReadString(617327), 0, 0, 0)
					' Eleven list lines share the numeric pair 1607 and 2514. They differ in their
					' label and in the small third argument (0, 3, 4, 5, 6 or 8).
					items(97) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(37311), 5, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(98) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(37316), 5, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(99) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(657149), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(100) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(646932), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(101) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(625503), 8, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(102) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577101), 4, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(106) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(632189), 6, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(103) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(739521), 3, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(104) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(744428), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(105) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(586902), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(126) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(744471), 3, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					' This push passes -5 as its third argument, unlike the True used for the
					' start page.
					layout.Push(110, 110, -5)
					items(34) = layout.BuildHeadingPanel(StringTable.ReadString(744494), 0, 0, 0)
					items(35) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(744583), StringTable.ReadString(593046), 1491, 1434, 0, 0, 0, "", 0, 0, 0)
					layout.Deactivate()
					' Item 36 is built while deactivated and passes 328. The plot section below
					' also resets the cursor top to 328.
					items(36) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(744618), StringTable.ReadString(744653), 1492, 1433, 0, 328, 0, "", 0, 0, 0)
					layout.Activate()
					items(148) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
					' This snapshot is taken before the first four checkbox-and-plot pairs so that
					' the second four can restart from it.
					layout.SaveState()
					items(59) = layout.BuildCheckBox(StringTable.ReadString(744662), 1, 226, 0, "", 0, 0)

					' Each plot command receives the whole items array and a second slot one above
					' its own (124 and 125 here). That partner slot is listed in AddExtra beside
					' the command's own slot, so the pairs must stay consecutive and unused by
					' other builders.
					items(124) = layout.BuildCFCommand(ZENDEZO.Enums._PlotSubType.ReferencePlot, 125, items, 0, 0, 0)
					items(60) = layout.BuildCheckBox(StringTable.ReadString(744695), 1, 226, 0, "", 0, 0)

					items(68) = layout.BuildCFCommand(ZENDEZO.Enums._PlotSubType.ReferencePlot, 69, items, 0, 0, 0)
					items(107) = layout.BuildCheckBox(StringTable.ReadString(744742), 1, 226, 0, "", 0, 0)

					items(108) = layout.BuildCFCommand(ZENDEZO.Enums._PlotSubType.ReferencePlotNoCILines, 109, items, 0, 0, 0)
					items(90) = layout.BuildCheckBox(StringTable.ReadString(744789), 1, 226, 0, "", 0, 0)

					' The scatter commands take two more trailing arguments than BuildCFCommand,
					' both passed as 1.
					items(76) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsXwLoess, 77, items, 0, 0, 1, 1)
					' After restoring the snapshot, the cursor top is forced to 328 so that the
					' second set of four pairs starts level with that position instead of at the
					' saved one.
					layout.RestoreState()
					layout.SetCursorTop(328)
					items(87) = layout.BuildCheckBox(StringTable.ReadString(744816), 1, 226, 0, "", 0, 0)

					items(128) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsXwMdlwLoess, 129, items, 0, 0, 1, 1)
					items(88) = layout.BuildCheckBox(StringTable.ReadString(744855), 1, 226, 0, "", 0, 0)

					items(72) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsXwMdlwLoess, 73, items, 0, 0, 1, 1)
					items(89) = layout.BuildCheckBox(StringTable.ReadString(744908), 1, 226, 0, "", 0, 0)

					items(94) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsXwLoess, 95, items, 0, 0, 1, 1)
					items(91) = layout.BuildCheckBox(StringTable.ReadString(744981), 1, 226, 0, "", 0, 0)

					' The probability command follows the same pattern with partner slot 93 but
					' takes one fewer trailing argument than BuildCFCommand.
					items(92) = layout.BuildProbCommand(ZENDEZO.Enums._ProbPlotSubType.FromProcedure, 93, items, 0, 0)
					' The 24 slots are the eight checkboxes, the eight commands and the eight
					' partner slots, in creation order with each partner right after its command.
					layout.AddExtra(New Integer() {59, 124, 125, 60, 68, 69, 107, 108, 109, 90, 76, 77, 87, 128, 129, 88, 72, 73, 89, 94, 95, 91, 92, 93})
					'NewTab
					layout.Push(120, 220, True)
					' This heading opens the page started by the Push after the NewTab marker.
					items(159) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
					' Items 168 and 169 both pass 1361 and differ only in their label string.
					items(168) = layout.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, 0, "", 0, 0)

					items(169) = layout.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)

					' BuildSection receives thirteen consecutive slots, 170 to 182, along with the
					' array and the layout. The last of them must equal lastIndex, otherwise the
					' ReDim above is too small, or leaves unused slots.
					ReportPages.BuildSection(170, 171, 172, 173, 174, 175, 176, 177, 178, 179, 180, 181, 182, items, layout, False, False)

				' This case builds the same pages as case 394 with these differences: a first
				' column at 45, no item 145 and no label block of items 150 to 156, headings
				' instead of sub-headings for items 144 and 24, other title strings, other
				' arguments for item 45, and one extra checkbox at slot 170.
				Case 356
					caption = StringTable.ReadString(741555)

					' One more slot than case 394 is needed, because item 170 is a checkbox here
					' and BuildSection therefore starts one slot later and ends at 183.
					lastIndex = 183
					ReDim items(lastIndex)
					Dim panelWidth As Integer = 370
					Dim panelHeight As Integer = 110
					Dim panelRows As Integer = 3
					'StartPage Code---------------------------------------------------------
					layout.Push(105, 180, True)
					' With 45 as the first left, the running sums below give {45, 170, 295, 420},
					' so the column titles land at 39 and 289.
					Dim panelLefts() As Integer = New Integer() {45, 125, 125, 125}
					Dim col As Integer
					For col = 1 To 3
						' This is the same running-sum step as in case 394, and it likewise
						' requires panelLefts(0) to be an absolute position.
						panelLefts(col) += panelLefts(col - 1)
					Next
					items(143) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
					items(82) = layout.BuildLabelTitle(StringTable.ReadString(586428), 140, 0, 0, 0)
					layout.Deactivate()
					items(81) = layout.BuildLabelTitle(StringTable.ReadString(586447), 370, 0, 0, 0)
					layout.Activate()

					items(1) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(741664), StringTable.ReadString(574452), 536, 0, 0, 0, "", 0, 0, 0)
					layout.Deactivate()
					items(2) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(684093), 5, 1488, 540, panelHeight, 370, panelRows, "", 0, 0, 0)
					layout.Activate()
					items(3) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(741691), StringTable.ReadString(574452), 535, 0, 0, 0, "", 0, 0, 0)
					Dim firstList As String = layout.JoinColumnNames(StringTable.ReadString(741720), "")
					Dim secondList As String = layout.JoinColumnNames(StringTable.ReadString(741850), "")
					Dim panelColumns As String = firstList & secondList & StringTable.ReadString(37484) & secondList & StringTable.ReadString(37484) & firstList
					layout.Activate()
					' Only one heading is built before the column list here, where case 394 uses a
					' heading at 145 followed by a sub-heading at 144.
					items(144) = layout.BuildHeadingPanel(StringTable.ReadString(745038), 0, 0, 0)
					' Item 45 gets the joined column string as in case 394, but with 1486, 551 and
					' 410 in place of 1710, 559 and 300.
					items(45) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(742039), 0, 1486, 551, 410, 0, 0, panelColumns, 0, 0, 0)
					Dim spacing As Integer
					layout.SetPositions(0, 30, 80)

					spacing = 60
					' The titles here use their own strings and are offset by 6 from the narrower
					' column edges, so item 14 sits at 39.
					items(14) = layout.BuildLabelTitle(StringTable.ReadString(745121), panelLefts(0) - 6, 0, 0, 0)
					layout.Deactivate()
					items(5) = layout.BuildLabelTitle(StringTable.ReadString(745176), panelLefts(2) - 6, 0, 0, 0)
					layout.Activate()
					layout.SaveState()

					items(42) = layout.BuildCheckBox(StringTable.ReadString(742196), 1, 570, panelLefts(0), "", 0, 0)
					items(43) = layout.BuildCheckBox(StringTable.ReadString(742233), 0, 571, panelLefts(0), "", 0, 0)
					items(44) = layout.BuildCheckBox(StringTable.ReadString(742274), 0, 572, panelLefts(0), "", 0, 0)
					items(40) = layout.BuildCheckBox(StringTable.ReadString(742315), 0, 573, panelLefts(0), "", 0, 0)
					layout.RestoreState()
					items(41) = layout.BuildCheckBox(StringTable.ReadString(742368), 0, 574, panelLefts(1), "", 0, 0)
					items(38) = layout.BuildCheckBox(StringTable.ReadString(742409), 0, 575, panelLefts(1), "", 0, 0)
					items(39) = layout.BuildCheckBox(StringTable.ReadString(742454), 0, 566, panelLefts(1), "", 0, 0)
					items(37) = layout.BuildCheckBox(StringTable.ReadString(742503), 0, 564, panelLefts(1), "", 0, 0)
					layout.RestoreState()
					items(11) = layout.BuildCheckBox(StringTable.ReadString(742552), 1, 570, panelLefts(2), "", 0, 0)
					items(12) = layout.BuildCheckBox(StringTable.ReadString(742593), 0, 571, panelLefts(2), "", 0, 0)
					items(13) = layout.BuildCheckBox(StringTable.ReadString(742638), 0, 572, panelLefts(2), "", 0, 0)
					items(9) = layout.BuildCheckBox(StringTable.ReadString(742683), 0, 573, panelLefts(2), "", 0, 0)
					layout.RestoreState()
					items(10) = layout.BuildCheckBox(StringTable.ReadString(742740), 0, 574, panelLefts(3), "", 0, 0)
					items(7) = layout.BuildCheckBox(StringTable.ReadString(742785), 0, 575, panelLefts(3), "", 0, 0)
					items(8) = layout.BuildCheckBox(StringTable.ReadString(742834), 0, 566, panelLefts(3), "", 0, 0)
					items(6) = layout.BuildCheckBox(StringTable.ReadString(742887), 0, 564, panelLefts(3), "", 0, 0)
					layout.AddExtra(New Integer() {42, 43, 44, 40, 41, 38, 39, 37, 11, 12, 13, 9, 10, 7, 8, 6})
					' Items 23 and 25 share one title string in this case, matching the pattern in
					' case 394.
					items(23) = layout.BuildLabelTitle(StringTable.ReadString(745235), panelLefts(0) - 6, 0, 0, 0)
					layout.Deactivate()
					items(158) = layout.BuildLabelTitle("", panelLefts(2) - 6, 0, 0, 0)
					layout.Activate()
					layout.SaveState()
					items(20) = layout.BuildCheckBox(StringTable.ReadString(295249), 1, 570, panelLefts(0), "", 0, 0)
					items(21) = layout.BuildCheckBox(StringTable.ReadString(742985), 0, 571, panelLefts(0), "", 0, 0)
					items(22) = layout.BuildCheckBox(StringTable.ReadString(742990), 0, 572, panelLefts(0), "", 0, 0)
					items(18) = layout.BuildCheckBox(StringTable.ReadString(742995), 0, 573, panelLefts(0), "", 0, 0)
					layout.RestoreState()
					items(19) = layout.BuildCheckBox(StringTable.ReadString(743006), 0, 574, panelLefts(1), "", 0, 0)
					items(16) = layout.BuildCheckBox(StringTable.ReadString(743011), 0, 575, panelLefts(1), "", 0, 0)
					items(17) = layout.BuildCheckBox(StringTable.ReadString(743018), 0, 566, panelLefts(1), "", 0, 0)
					items(15) = layout.BuildCheckBox(StringTable.ReadString(743027), 0, 564, panelLefts(1), "", 0, 0)
					layout.RestoreState()

					items(110) = layout.BuildCheckBox(StringTable.ReadString(743036), 0, 1440, panelLefts(2), "", 0, 0)
					items(111) = layout.BuildCheckBox(StringTable.ReadString(743053), 0, 1441, panelLefts(2), "", 0, 0)
					items(112) = layout.BuildCheckBox(StringTable.ReadString(743072), 0, 1442, panelLefts(2), "", 0, 0)
					items(113) = layout.BuildCheckBox(StringTable.ReadString(743091), 0, 1443, panelLefts(2), "", 0, 0)
					layout.RestoreState()
					items(114) = layout.BuildCheckBox(StringTable.ReadString(743104), 0, 1444, panelLefts(3), "", 0, 0)
					items(115) = layout.BuildCheckBox(StringTable.ReadString(743125), 0, 1445, panelLefts(3), "", 0, 0)
					items(116) = layout.BuildCheckBox(StringTable.ReadString(743146), 0, 1446, panelLefts(3), "", 0, 0)
					items(117) = layout.BuildCheckBox(StringTable.ReadString(743169), 0, 1447, panelLefts(3), "", 0, 0)
					layout.AddExtra(New Integer() {20, 21, 22, 18, 19, 16, 17, 15, 110, 111, 112, 113, 114, 115, 116, 117})
					' Item 24 is a full heading here rather than the sub-heading used in case 394.
					items(24) = layout.BuildHeadingPanel(StringTable.ReadString(745296), 0, 0, 0)
					items(25) = layout.BuildLabelTitle(StringTable.ReadString(745235), panelLefts(0) - 6, 0, 0, 0)
					layout.SaveState()
					items(31) = layout.BuildCheckBox(StringTable.ReadString(295249), 1, 570, panelLefts(0), "", 0, 0)
					items(32) = layout.BuildCheckBox(StringTable.ReadString(742985), 0, 571, panelLefts(0), "", 0, 0)
					items(33) = layout.BuildCheckBox(StringTable.ReadString(742990), 0, 572, panelLefts(0), "", 0, 0)
					items(29) = layout.BuildCheckBox(StringTable.ReadString(742995), 0, 573, panelLefts(0), "", 0, 0)
					layout.RestoreState()
					items(30) = layout.BuildCheckBox(StringTable.ReadString(743006), 0, 574, panelLefts(1), "", 0, 0)
					items(27) = layout.BuildCheckBox(StringTable.ReadString(743011), 0, 575, panelLefts(1), "", 0, 0)
					items(28) = layout.BuildCheckBox(StringTable.ReadString(743018), 0, 566, panelLefts(1), "", 0, 0)
					items(26) = layout.BuildCheckBox(StringTable.ReadString(743027), 0, 564, panelLefts(1), "", 0, 0)
					layout.AddExtra(New Integer() {31, 32, 33, 29, 30, 27, 28, 26})

					' Case 394 builds a heading and six labels before this point; this case goes
					' straight to the next panel.
					layout.Push(160, 120)
					items(146) = layout.BuildHeadingPanel(StringTable.ReadString(679381), 0, 0, 0)
					items(46) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(586917), 131, 528, 0, 0, 0, "", 0, 0, 0)
					items(49) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(586930), StringTable.ReadString(28406), 531, 0, 0, 0, 0, "", 0, 0, 0, 0)
					items(47) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(586949), StringTable.ReadString(20647), 529, 0, 0, 0, 0, "", 0, 0, 0, 0)
					items(48) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(586974), StringTable.ReadString(28409), 530, 0, 0, 0, 0, "", 0, 0, 0, 0)
					items(50) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(93021), 129, 1438, 0, 0, 0, "", 0, 0, 0)
					items(51) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542, 0, 0, 0, "", 0, 0, 0)
					items(70) = layout.BuildHeadingPanel(StringTable.ReadString(743731), 0, 0, 0)
					items(71) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(743784), StringTable.ReadString(743833), 1490, 1439, 0, 0, 0, "", 0, 0, 0)
					layout.Push(160, 130)
					items(147) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
					items(167) = layout.BuildCheckBox(StringTable.ReadString(743848), 1, 1437, 0, "", 0, 0)
					items(55) = layout.BuildCheckBox(StringTable.ReadString(582063), 1, 1437, 0, "", 0, 0)
					items(56) = layout.BuildCheckBox(StringTable.ReadString(743927), 0, 1437, 0, "", 0, 0)
					items(53) = layout.BuildCheckBox(StringTable.ReadString(743964), 1, 1437, 0, "", 0, 0)
					items(62) = layout.BuildCheckBox(StringTable.ReadString(744025), 0, 1437, 0, "", 0, 0)
					items(61) = layout.BuildCheckBox(StringTable.ReadString(744122), 0, 1437, 0, "", 0, 0)
					items(57) = layout.BuildCheckBox(StringTable.ReadString(744177), 0, 1437, 0, "", 0, 0)
					items(64) = layout.BuildCheckBox(StringTable.ReadString(623702), 0, 1437, 0, "", 0, 0)
					items(65) = layout.BuildCheckBox(StringTable.ReadString(744238), 1, 1437, 0, StringTable.ReadString(744273), 0, 0)
					items(66) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(744288), StringTable.ReadString(744327), 247, 1435, 320, 59, 86, "", 0, 0, 0)
					items(67) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(744374), StringTable.ReadString(632064), 248, 1436, 320, 59, 86, "", 0, 0, 0)
					items(58) = layout.BuildCheckBox(StringTable.ReadString(744395), 0, 1437, 0, "", 0, 0)
					layout.Push(160, 130)
					items(149) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
					items(54) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1606, 217, 0, 0, 0, "", 0, 0, 0)
					items(96) = layout.BuildHeadingPanel(StringTable.ReadString(617327), 0, 0, 0)
					items(97) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(37311), 5, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(98) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(37316), 5, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(99) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(657149), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(100) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(646932), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(101) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(625503), 8, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(102) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577101), 4, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(106) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(632189), 6, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(103) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(739521), 3, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(104) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(744428), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(105) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(586902), 0, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					items(126) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(744471), 3, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
					layout.Push(110, 110, -5)
					items(34) = layout.BuildHeadingPanel(StringTable.ReadString(744494), 0, 0, 0)
					items(35) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(744583), StringTable.ReadString(593046), 1491, 1434, 0, 0, 0, "", 0, 0, 0)
					layout.Deactivate()
					items(36) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(744618), StringTable.ReadString(744653), 1492, 1433, 0, 328, 0, "", 0, 0, 0)
					layout.Activate()
					items(148) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
					' The plot section matches case 394 slot for slot, so the same partner-slot
					' and AddExtra rules apply.
					layout.SaveState()
					items(59) = layout.BuildCheckBox(StringTable.ReadString(744662), 1, 226, 0, "", 0, 0)

					items(124) = layout.BuildCFCommand(ZENDEZO.Enums._PlotSubType.ReferencePlot, 125, items, 0, 0, 0)
					items(60) = layout.BuildCheckBox(StringTable.ReadString(744695), 1, 226, 0, "", 0, 0)

					items(68) = layout.BuildCFCommand(ZENDEZO.Enums._PlotSubType.ReferencePlot, 69, items, 0, 0, 0)
					items(107) = layout.BuildCheckBox(StringTable.ReadString(744742), 1, 226, 0, "", 0, 0)

					items(108) = layout.BuildCFCommand(ZENDEZO.Enums._PlotSubType.ReferencePlotNoCILines, 109, items, 0, 0, 0)
					items(90) = layout.BuildCheckBox(StringTable.ReadString(744789), 1, 226, 0, "", 0, 0)

					items(76) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsXwLoess, 77, items, 0, 0, 1, 1)
					layout.RestoreState()
					' As in case 394, the second four pairs restart from the snapshot with the
					' cursor top set to 328.
					layout.SetCursorTop(328)
					items(87) = layout.BuildCheckBox(StringTable.ReadString(744816), 1, 226, 0, "", 0, 0)

					items(128) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsXwMdlwLoess, 129, items, 0, 0, 1, 1)
					items(88) = layout.BuildCheckBox(StringTable.ReadString(744855), 1, 226, 0, "", 0, 0)

					items(72) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsXwMdlwLoess, 73, items, 0, 0, 1, 1)
					items(89) = layout.BuildCheckBox(StringTable.ReadString(744908), 1, 226, 0, "", 0, 0)

					items(94) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsXwLoess, 95, items, 0, 0, 1, 1)
					items(91) = layout.BuildCheckBox(StringTable.ReadString(744981), 1, 226, 0, "", 0, 0)

					items(92) = layout.BuildProbCommand(ZENDEZO.Enums._ProbPlotSubType.FromProcedure, 93, items, 0, 0)
					' The plot slots listed here are identical to those in case 394.
					layout.AddExtra(New Integer() {59, 124, 125, 60, 68, 69, 107, 108, 109, 90, 76, 77, 87, 128, 129, 88, 72, 73, 89, 94, 95, 91, 92, 93})

					'NewTab
					layout.Push(120, 220, True)
					items(159) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)

					items(168) = layout.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, 0, "", 0, 0)

					items(169) = layout.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)

					' This third checkbox takes slot 170, which shifts the section below up by one
					' slot compared with case 394.
					items(170) = layout.BuildCheckBox(StringTable.ReadString(745407), 0, 1361, 0, "", 0, 0)

					' The thirteen slots run from 171 to 183, ending at this case's lastIndex of
					' 183, so the array sized above holds every slot the section is given.
					ReportPages.BuildSection(171, 172, 173, 174, 175, 176, 177, 178, 179, 180, 181, 182, 183, items, layout, False, False)
			End Select
		End Sub

	End Module
End Namespace
