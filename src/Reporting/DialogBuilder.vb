' Builds the description of a dialog for a given id: a caption, a slot count and a string array of
' control definitions, each produced by a builder call on the shared layout state. Only ids 162,
' 421, 422 and 423 are handled, and 421 to 423 share one branch with nested Select blocks for the
' parts that differ. In both branches each Push is followed at once by a heading panel, and
' controls are stored at fixed slot numbers, not in build order. SaveState/RestoreState,
' SavePosition/RestorePosition and CaptureSnapshot/RestoreSnapshot pairs bracket groups so that
' later controls start from an earlier point of the layout. The slot numbers of those groups are
' then handed to lay.AddExtra, and ReportPages.BuildSection fills the last slots, 255 to 267.
Imports ZENDEZO.Enums

Namespace Reporting
Module DialogBuilder
    ''' <summary>
    ''' All five parameters are ByRef. caption, count and items are outputs that this method
    ''' overwrites, and lay is the layout state that every builder call below works on. An id with
    ''' no matching Case leaves every argument as the caller passed it, because the Select has no
    ''' Case Else.
    ''' </summary>
    Public Sub BuildDialogControls(ByRef id As Integer, ByRef caption As String, ByRef count As Integer, ByRef items As String(), ByRef lay As PanelLoader.LayoutState)
        Select Case id
            ' Id 162 has its own branch. Many slots match the 421 to 423 branch, but the strings,
            ' numbers and groups differ in places.
            Case 162
                caption = StringTable.ReadString(658867)
                count = 267
                ' ReDim without Preserve discards any array the caller passed and creates 268
                ' slots, indices 0 to 267. Every slot starts as Nothing, so a slot that no builder
                ' call assigns stays Nothing. The size must cover index 267, the last slot handed
                ' to ReportPages.BuildSection.
                ReDim items(count)

                ' Each Push in this method is followed directly by a BuildHeadingPanel call, so
                ' each pushed section opens with its heading. The calls take two, three or four
                ' values.
                lay.Push(110, 120, 0, True)
                ' These are the left offsets and widths passed to the same-row controls below. The
                ' unit list ends at unitLeft + unitWidth = 424 + 91 = 515.
                Dim firstLeft As Integer = 143
                Dim unitLeft As Integer = 424
                Dim unitWidth As Integer = 91
                Dim labelWidth As Integer = 90

                ' Slots are fixed numbers, not a running index. The heading goes to 221, and the
                ' next builders fill 1, 3, 2 and 4 in that order, so array order does not follow
                ' build order.
                items(221) = lay.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                items(1) = lay.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(632178), StringTable.ReadString(574452), 1534, 200, 0, 0, "", 0, 0, 0)
                ' Only items(3) is built between this Deactivate and the next Activate. It is also
                ' the only control in this group given an explicit left offset (unitLeft) and
                ' width, where items(1) and items(2) pass zeros.
                lay.Deactivate()
                items(3) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(665882), 1, 634, 1535, labelWidth, unitLeft, unitWidth, "", 0, 0, 0)
                lay.Activate()
                items(2) = lay.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(665921), StringTable.ReadString(574783), 1533, 200, 0, 0, "", 0, 0, 0)

                ' fieldWidth is the width shared by the two combo lines below.
                Dim fieldWidth As Integer = 60
                items(4) = lay.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(665944), StringTable.ReadString(574783), 1531, 200, 0, 0, "", 0, 0, 0)

                ' The label's left is read from lay.Padding at call time and placed 15 units past
                ' it.
                items(12) = lay.BuildLabel(StringTable.ReadString(598122), lay.Padding + 15, 0, 0, 0)
                ' The three controls built before the next Activate each get an explicit left:
                ' firstLeft = 143, firstLeft + 160 = 303 and firstLeft + 322 = 465, with widths
                ' 60, 60 and 50.
                lay.Deactivate()
                items(5) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(665959), StringTable.ReadString(28406), 264, 302, labelWidth, firstLeft, fieldWidth, "", 0, 0, 0)
                items(6) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(665990), StringTable.ReadString(5922), 264, 303, labelWidth, firstLeft + 160, fieldWidth, "", 0, 0, 0)
                items(7) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(666019), 0, 633, 301, labelWidth, firstLeft + 322, 50, "", 0, 0, 0)
                lay.Activate()
                items(8) = lay.BuildSpacer(3)

                ' items(9) and items(10) differ in label and text. items(10) also passes a table
                ' string in the position where items(9) passes an empty string.
                items(9) = lay.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655891), StringTable.ReadString(631288), 220, 2, 460, 0, 0, "", 0, 0)
                items(10) = lay.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655916), StringTable.ReadString(655949), 219, 2, 460, 0, 0, StringTable.ReadString(666046), 0, 0)

                ' listItems is two table strings joined by separator, followed by eleven more
                ' separators, twelve in all. The 421 to 423 branch builds the same string.
                Dim separator As String = StringTable.ReadString(666069)
                Dim listItems As String = StringTable.ReadString(5922) & separator & StringTable.ReadString(535946) & separator & separator & separator & separator & separator & separator & separator & separator & separator & separator & separator

                Dim listWidth As Integer = 168
                ' Only items(226) receives listItems. items(225) uses the same left and width,
                ' passes an empty string in that position and passes 160 where items(226) passes
                ' 250.
                items(226) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(644744), 0, 1376, 214, 250, firstLeft, listWidth, listItems, 0, 0, 0)
                items(225) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(644807), 0, 1377, 213, 160, firstLeft, listWidth, "", 0, 0, 0)

                items(11) = lay.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635005), StringTable.ReadString(574783), 1491, 200, 0, 0, "", 0, 0, 0)

                ' items(80) and items(230) are two heading panels built back to back with nothing
                ' between them. Only id 162 builds items(80).
                items(80) = lay.BuildHeadingPanel(StringTable.ReadString(658554), 0, 0, 0)
                items(230) = lay.BuildHeadingPanel(StringTable.ReadString(656093), 0, 0, 0)
                Dim part As String = StringTable.ReadString(659079)
                ' choices is part repeated five times, followed by one other table string.
                Dim choices As String = part & part & part & part & part & StringTable.ReadString(659102)
                ' items(110) gets choices as its list text, with 150 and 60 as its label and field
                ' widths.
                items(110) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(644983), 0, 1371, 203, 150, 0, 60, choices, 0, 0, 0)
                ' This Deactivate spans items(128) and items(66). items(128) sits at lay.Padding +
                ' 320 with width 220.
                lay.Deactivate()
                items(128) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(644996), StringTable.ReadString(20632), 1373, 1523, 50, lay.Padding + 320, 220, "", 0, 0, 0)
                ' TrialUsageCount only picks which caption string items(66) gets. The other
                ' arguments (409, 567, 0, 60) are the same in both branches of the If.
                If GlobalSettings.TrialUsageCount = 0 Then
                    items(66) = lay.BuildActionCommand(StringTable.ReadString(132623), 409, 567, 0, 60, 0, 0)
                Else
                    items(66) = lay.BuildActionCommand(StringTable.ReadString(28476), 409, 567, 0, 60, 0, 0)
                End If

                lay.Activate()

                ' The two scroll lines differ only in label, in the 1498/408 value and in the
                ' next-to-last argument, which is 0 for items(148) and 1 for items(67).
                items(148) = lay.BuildPositionedLine(_ButtonType.TextBoxScroll_33, StringTable.ReadString(645071), "", 1498, 8, 530, lay.Padding, 60, "", 0, 0, 0, 1)
                items(67) = lay.BuildPositionedLine(_ButtonType.TextBoxScroll_33, StringTable.ReadString(483266), "", 408, 8, 530, lay.Padding, 60, "", 0, 0, 1, 1)

                items(17) = lay.BuildCheckBox(StringTable.ReadString(666080), 1, 706, 0, "", 0, 0)

                lay.Deactivate()
                ' items(191) is built alone inside its own Deactivate/Activate pair.
                items(191) = lay.BuildActionCommand(StringTable.ReadString(645126), 200, 362, 0, 0, 0, 0)
                lay.Activate()

                items(229) = lay.BuildHeadingPanel(StringTable.ReadString(653339), 0, 0, 0)
                ' items(211) and items(212) are the only controls under heading 229, and only id
                ' 162 builds this heading group.
                items(211) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(605454), 0, 622, 1483, 250, 0, 110, StringTable.ReadString(666101), 0, 0, 0)
                items(212) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(658770), StringTable.ReadString(28409), 1374, 1512, 60, 0, 274, "", 0, 0, 0)

                lay.Push(140, 120, True)
                items(232) = lay.BuildHeadingPanel(StringTable.ReadString(666158), 0, 0, 0)
                ' items(210) and items(209) pass zero for all three layout numbers, unlike most
                ' text lines in this method.
                items(210) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(93021), 40, 1539, 0, 0, 0, "", 0, 0, 0)
                items(209) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(659186), StringTable.ReadString(659221), 618, 1538, 0, 0, 0, "", 0, 0, 0)
                items(251) = lay.BuildHeadingPanel(StringTable.ReadString(666193), 0, 0, 0)
                ' items(252) takes its list text from the table. items(253) after it uses a label
                ' width of 400.
                items(252) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(666270), 0, 1424, 187, 80, 0, 90, StringTable.ReadString(666297), 0, 0, 0)
                items(253) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(666350), StringTable.ReadString(666393), 1425, 188, 400, 0, 0, "", 0, 0, 0)

                lay.Push(90, 110)
                items(233) = lay.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' This section is laid out in two passes. The state is saved after heading 233 and
                ' the first group of sub-headings and checkboxes is built. The state is then
                ' restored, and the second group is built from cursor top 310.
                lay.SaveState()
                ' sectionTop is passed as the second argument of each sub-heading. It is 260 for
                ' the first group and is set to 310 for the second.
                Dim sectionTop As Integer = 260
                items(235) = lay.BuildSubHeadingPanel(StringTable.ReadString(666408), sectionTop, 0, 0, 0)
                items(196) = lay.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                items(236) = lay.BuildSubHeadingPanel(StringTable.ReadString(653339), sectionTop, 0, 0, 0)
                items(30) = lay.BuildCheckBox(StringTable.ReadString(653597), 1, 226, 0, "", 0, 0)
                items(31) = lay.BuildCheckBox(StringTable.ReadString(653626), 1, 226, 0, "", 0, 0)
                items(237) = lay.BuildSubHeadingPanel(StringTable.ReadString(11844), sectionTop, 0, 0, 0)
                items(23) = lay.BuildCheckBox(StringTable.ReadString(609123), 1, 226, 0, "", 0, 0)
                ' items(25) differs from its neighbours: it passes 0 and 1410 where they pass 1
                ' and 226.
                items(25) = lay.BuildCheckBox(StringTable.ReadString(666423), 0, 1410, 0, "", 0, 0)
                items(24) = lay.BuildCheckBox(StringTable.ReadString(666484), 1, 226, 0, "", 0, 0)
                items(238) = lay.BuildSubHeadingPanel(StringTable.ReadString(659349), sectionTop, 0, 0, 0)
                items(197) = lay.BuildCheckBox(StringTable.ReadString(659415), 1, 226, 0, "", 0, 0)
                items(198) = lay.BuildCheckBox(StringTable.ReadString(659456), 1, 226, 0, "", 0, 0)
                ' items(19) closes the first group and passes 0 as its second argument, where the
                ' checkboxes above it pass 1.
                items(19) = lay.BuildCheckBox(StringTable.ReadString(666551), 0, 226, 0, "", 0, 0)

                ' This CaptureSnapshot(True) pairs with the RestoreSnapshot(True) after AddExtra
                ' below, which brackets the second group.
                lay.CaptureSnapshot(True)

                ' RestoreState returns to the point saved after heading 233. The cursor top is
                ' then set to 310 for the second group.
                lay.RestoreState()
                lay.SetCursorTop(310)
                sectionTop = 310
                ' commandWidth is 140, the width of the three commands in this group. It is reused
                ' for items(75) and items(76) further down.
                Dim commandWidth As Integer = 140
                items(70) = lay.BuildSubHeadingPanel(StringTable.ReadString(647405), sectionTop, 0, 0, 0)
                items(71) = lay.BuildActionCommand(StringTable.ReadString(647468), 204, 0, 0, commandWidth, 0, 0)
                items(72) = lay.BuildActionCommand(StringTable.ReadString(647491), 205, 0, 0, commandWidth, 0, 0)
                items(73) = lay.BuildActionCommand(StringTable.ReadString(647510), 206, 0, 0, commandWidth, 0, 0)
                items(239) = lay.BuildSubHeadingPanel(StringTable.ReadString(646586), sectionTop, 0, 0, 0)
                ' Checkboxes 26, 29, 27, 34 and 28 are not built in slot order. The AddExtra list
                ' below follows this build order, not the numbers.
                items(26) = lay.BuildCheckBox(StringTable.ReadString(14010), 0, 226, 0, "", 0, 0)
                items(29) = lay.BuildCheckBox(StringTable.ReadString(666608), 0, 226, 0, "", 0, 0)
                items(27) = lay.BuildCheckBox(StringTable.ReadString(666649), 0, 226, 0, "", 0, 0)
                items(34) = lay.BuildCheckBox(StringTable.ReadString(666690), 0, 226, 0, "", 0, 0)
                items(28) = lay.BuildCheckBox(StringTable.ReadString(587377), 0, 226, 0, "", 0, 0)
                ' items(20) is the only list in this group and passes 1 where the checkboxes above
                ' pass 0.
                items(20) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(666745), 1, 636, 1537, 135, 0, 145, "", 0, 0, 0)

                ' The 24 slot numbers are exactly the controls built from items(235) to items(20),
                ' in build order. Heading 233 is not in the list.
                lay.AddExtra(New Integer() {235, 196, 236, 30, 31, 237, 23, 25, 24, 238, 197, 198, 19, 70, 71, 72, 73, 239, 26, 29, 27, 34, 28, 20})
                lay.RestoreSnapshot(True)

                items(130) = lay.BuildHeadingPanel(StringTable.ReadString(659738), 0, 0, 0)

                ' ratioLabelWidth and ratioWidth size items(206) and also set where the items(207)
                ' label goes.
                Dim ratioLabelWidth As Integer = 90
                Dim ratioWidth As Integer = 120
                items(206) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 412, ratioLabelWidth, 0, ratioWidth, "", 0, 0, 0)

                lay.Deactivate()
                ' The label's left is lay.Padding + 90 + 120 + 2 = Padding + 212, just past the
                ' end of the items(206) field. Changing either width moves the label too.
                items(207) = lay.BuildLabel(StringTable.ReadString(29421), lay.Padding + ratioLabelWidth + ratioWidth + 2, 0, 0, 0)
                lay.Activate()

                lay.Push(150, 70)
                items(240) = lay.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
                items(188) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(646806), StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)

                items(241) = lay.BuildHeadingPanel(StringTable.ReadString(657114), 0, 0, 0)
                items(15) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 90, 0, 75, "", 0, 0, 0)
                ' Sub-heading 242 is followed by ten decimal-format lines. They all pass 132 and
                ' 1602 and differ only in label and in the _Decimals value (All, Four or Six).
                items(242) = lay.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)

                ' FORMATS
                items(47) = lay.BuildDecimalLine(StringTable.ReadString(632178), _Decimals.All, 132, 1602, 0, 0, 0)
                items(41) = lay.BuildDecimalLine(StringTable.ReadString(650108), _Decimals.Four, 132, 1602, 0, 0, 0)
                items(39) = lay.BuildDecimalLine(StringTable.ReadString(666788), _Decimals.All, 132, 1602, 0, 0, 0)
                items(46) = lay.BuildDecimalLine(StringTable.ReadString(666805), _Decimals.Four, 132, 1602, 0, 0, 0)
                items(40) = lay.BuildDecimalLine(StringTable.ReadString(625432), _Decimals.Six, 132, 1602, 0, 0, 0)
                items(43) = lay.BuildDecimalLine(StringTable.ReadString(659850), _Decimals.Six, 132, 1602, 0, 0, 0)
                items(44) = lay.BuildDecimalLine(StringTable.ReadString(666820), _Decimals.Four, 132, 1602, 0, 0, 0)
                items(45) = lay.BuildDecimalLine(StringTable.ReadString(666859), _Decimals.Four, 132, 1602, 0, 0, 0)
                items(107) = lay.BuildDecimalLine(StringTable.ReadString(660005), _Decimals.Four, 132, 1602, 0, 0, 0)
                items(42) = lay.BuildDecimalLine(StringTable.ReadString(666890), _Decimals.Four, 132, 1602, 0, 0, 0)


                lay.Push(110, 110)
                ' The column values are cursor tops derived from one another: 35, 45, 235 and 455.
                ' Below, column3 + 20 = 475 and column3 - 30 = 425 are also used.
                Dim column0 As Integer = 35
                Dim column1 As Integer = column0 + 10
                Dim column2 As Integer = column1 + 190
                Dim column3 As Integer = column2 + 220

                items(234) = lay.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                lay.SavePosition()
                lay.SaveState()
                ' Sub-heading 77 passes 410 as its second argument, where the later sub-headings
                ' in this section pass 160 or 0.
                items(77) = lay.BuildSubHeadingPanel(StringTable.ReadString(666913), 410, 0, 0, 0)

                ' column3 is 455 here.
                lay.SetCursorTop(column3)
                lay.RestoreState()
                items(74) = lay.BuildSubHeadingPanel(StringTable.ReadString(647405), 160, 0, 0, 0)

                ' Each row of this grid builds a checkbox and then a scatter command, first at
                ' column1 (45) and then at column2 (235). RestoreState between the two columns
                ' returns to the state saved before the row.
                lay.SaveState()
                lay.SetCursorTop(column1)
                items(33) = lay.BuildCheckBox(StringTable.ReadString(666964), 0, 226, 0, "", 0, 0)
                ' BuildScatterCommand receives the items array and the next slot number, 85. This
                ' method never assigns slot 85 itself, yet 85 is in the AddExtra list. The same n
                ' and n + 1 pairing holds for 88/89, 243/244, 64/65, 68/69, 249/250 and 114/115.
                items(84) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 85, items, 0, 0, 1, 1)

                lay.RestoreState()
                lay.SetCursorTop(column2)
                items(35) = lay.BuildCheckBox(StringTable.ReadString(667007), 0, 226, 0, "", 0, 0)
                items(88) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 89, items, 0, 0, 1, 1)

                ' items(75) and items(76) are built inside a CaptureSnapshot/RestoreSnapshot
                ' bracket at cursor top column3 + 20 = 475. The next row then sets its top back to
                ' column1 explicitly.
                lay.CaptureSnapshot(True)
                lay.RestoreState()
                lay.SetCursorTop(column3 + 20)
                items(75) = lay.BuildActionCommand(StringTable.ReadString(647468), 2488, 0, 0, commandWidth, 0, 0)
                items(76) = lay.BuildActionCommand(StringTable.ReadString(647491), 2489, 0, 0, commandWidth, 0, 0)
                lay.RestoreSnapshot(True)

                lay.SetCursorTop(column1)
                ' Each following row sets the cursor to column1 before its sub-heading.
                items(78) = lay.BuildSubHeadingPanel(StringTable.ReadString(667064), 0, 0, 0, 0)

                lay.SaveState()
                items(37) = lay.BuildCheckBox(StringTable.ReadString(667113), 0, 226, 0, "", 0, 0)
                items(243) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 244, items, 0, 0, 1, 1)

                lay.RestoreState()
                lay.SetCursorTop(column2)
                items(48) = lay.BuildCheckBox(StringTable.ReadString(667150), 0, 226, 0, "", 0, 0)
                items(64) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 65, items, 0, 0, 1, 1)

                lay.SetCursorTop(column1)
                items(79) = lay.BuildSubHeadingPanel(StringTable.ReadString(667189), 0, 0, 0, 0)

                lay.SaveState()
                items(32) = lay.BuildCheckBox(StringTable.ReadString(667242), 0, 226, 0, "", 0, 0)
                items(68) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 69, items, 0, 0, 1, 1)

                lay.RestoreState()
                lay.SetCursorTop(column2)
                items(36) = lay.BuildCheckBox(StringTable.ReadString(667293), 0, 226, 0, "", 0, 0)
                items(249) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 250, items, 0, 0, 1, 1)

                lay.RestoreState()
                ' The last checkbox and scatter pair go to column3 - 30 = 425.
                lay.SetCursorTop(column3 - 30)
                items(16) = lay.BuildCheckBox(StringTable.ReadString(667338), 0, 226, 0, "", 0, 0)
                items(114) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 115, items, 0, 0, 1, 1)

                ' These are 26 slot numbers: every control built in this section after heading
                ' 234, including the n + 1 scatter slots, except sub-heading 74.
                lay.AddExtra(New Integer() {77, 33, 84, 85, 35, 88, 89, 78, 37, 243, 244, 48, 64, 65, 79, 32, 68, 69, 36, 249, 250, 16, 114, 115, 75, 76})
                lay.Push(120, 220, True)

                items(22) = lay.BuildHeadingPanel(StringTable.ReadString(660221), 0, 0, 0)
                items(21) = lay.BuildSubHeadingPanel(StringTable.ReadString(647723), 0, 0, 0, 0)

                ' The first column holds checkboxes 53 to 59. The state is then restored, and the
                ' second column, 171 to 177, starts at cursor top 270.
                lay.SaveState()
                ' Every checkbox in this section passes 0 as its second argument. The third is
                ' 1361, except items(56), which passes 1510.
                items(53) = lay.BuildCheckBox(StringTable.ReadString(667385), 0, 1361, 0, "", 0, 0)
                items(54) = lay.BuildCheckBox(StringTable.ReadString(667390), 0, 1361, 0, "", 0, 0)
                items(55) = lay.BuildCheckBox(StringTable.ReadString(667405), 0, 1361, 0, "", 0, 0)
                items(56) = lay.BuildCheckBox(StringTable.ReadString(667430), 0, 1510, 0, "", 0, 0)

                items(57) = lay.BuildCheckBox(StringTable.ReadString(305367), 0, 1361, 0, "", 0, 0)
                items(58) = lay.BuildCheckBox(StringTable.ReadString(428508), 0, 1361, 0, "", 0, 0)

                items(59) = lay.BuildCheckBox(StringTable.ReadString(667435), 0, 1361, 0, "", 0, 0)

                lay.RestoreState()
                ' SavePosition comes after RestoreState and before the second column is built. The
                ' RestorePosition after AddExtra goes back to it for sub-heading 254.
                lay.SavePosition()
                lay.SetCursorTop(270)

                items(171) = lay.BuildCheckBox(StringTable.ReadString(667474), 0, 1361, 0, "", 0, 0)
                items(172) = lay.BuildCheckBox(StringTable.ReadString(666608), 0, 1361, 0, "", 0, 0)
                items(173) = lay.BuildCheckBox(StringTable.ReadString(667513), 0, 1361, 0, "", 0, 0)
                items(174) = lay.BuildCheckBox(StringTable.ReadString(660667), 0, 1361, 0, "", 0, 0)
                items(175) = lay.BuildCheckBox(StringTable.ReadString(666649), 0, 1361, 0, "", 0, 0)
                items(176) = lay.BuildCheckBox(StringTable.ReadString(666690), 0, 1361, 0, "", 0, 0)
                items(177) = lay.BuildCheckBox(StringTable.ReadString(667564), 0, 1361, 0, "", 0, 0)

                ' These are 14 slot numbers: both checkbox columns, without heading 22 or
                ' sub-heading 21.
                lay.AddExtra(New Integer() {53, 54, 55, 56, 57, 58, 59, 171, 172, 173, 174, 175, 176, 177})
                lay.RestorePosition()

                ' Sub-heading 254 and checkbox 52 follow the restored position and are not in the
                ' AddExtra list above.
                items(254) = lay.BuildSubHeadingPanel(StringTable.ReadString(667577), 0, 0, 0, 0)
                items(52) = lay.BuildCheckBox(StringTable.ReadString(648540), 0, 1355, 0, "", 0, 0)
                ' BuildSection gets the thirteen slot numbers 255 to 267 plus the array and the
                ' layout. 267 equals count, so this is the last slot in the array.
                ReportPages.BuildSection(255, 256, 257, 258, 259, 260, 261, 262, 263, 264, 265, 266, 267, items, lay, False, False)

            ' Ids 421, 422 and 423 share this branch. The nested Select Case id blocks build only
            ' the parts that differ between them.
            Case 421, 422, 423

                caption = StringTable.ReadString(658867)
                count = 267
                ReDim items(count)

                lay.Push(110, 120, 0, True)

                ' The names match the 162 branch, but unitLeft is 398 and unitWidth is 117, which
                ' still end at 398 + 117 = 515.
                Dim firstLeft As Integer = 143 : Dim unitLeft As Integer = 398 : Dim unitWidth As Integer = 117 : Dim labelWidth As Integer = 90
                items(221) = lay.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                items(1) = lay.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(632178), StringTable.ReadString(574452), 1534, 200, 0, 0, "", 0, 0, 0)
                lay.Deactivate()
                items(3) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(665882), 1, 634, 1535, labelWidth, unitLeft, unitWidth, "", 0, 0, 0)
                lay.Activate()

                ' items(90) and items(99) are built only in this branch. items(99) passes an empty
                ' string where the other combo lines pass a table string.
                items(90) = lay.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(667604), StringTable.ReadString(574452), 608, 200, 0, 0, "", 0, 0, 0)

                lay.Deactivate()
                items(99) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(663040), "", 1551, 649, labelWidth, unitLeft, unitWidth, "", 0, 0, 0)
                lay.Activate()

                items(2) = lay.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(665921), StringTable.ReadString(574783), 1533, 200, 0, 0, "", 0, 0, 0)

                Dim fieldWidth As Integer = 60
                items(4) = lay.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(665944), StringTable.ReadString(574783), 1531, 200, 0, 0, "", 0, 0, 0)

                items(12) = lay.BuildLabel(StringTable.ReadString(598122), lay.Padding + 15, 0, 0, 0)

                lay.Deactivate()
                items(5) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(665959), StringTable.ReadString(28406), 264, 302, labelWidth, firstLeft, fieldWidth, "", 0, 0, 0)
                items(6) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(665990), StringTable.ReadString(5922), 264, 303, labelWidth, firstLeft + 160, fieldWidth, "", 0, 0, 0)
                items(7) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(666019), 0, 633, 301, labelWidth, firstLeft + 322, 50, "", 0, 0, 0)
                lay.Activate()


                ' Here the spacer and items(11) come right after the row group. The 162 branch
                ' builds items(9), items(10) and the two lists between them.
                items(8) = lay.BuildSpacer(3)
                items(11) = lay.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635005), StringTable.ReadString(574783), 1491, 200, 0, 0, "", 0, 0, 0)

                ' Each id gets its own heading and two input lines in slots 93 to 95, a spacer in
                ' 96 and labels in 102, 97 and 98. Id 423 uses combo lines for both inputs and
                ' never assigns items(98), so it stays Nothing.
                Select Case id
                    Case 421

                        items(93) = lay.BuildHeadingPanel(StringTable.ReadString(615359), 0, 0, 0)
                        items(94) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(667617), 1, 1441, 651, 110, 0, 225, StringTable.ReadString(667656), 0, 0, 0)
                        items(95) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(667675), StringTable.ReadString(667746), 1548, 668, 110, 0, 225, "", 0, 0, 0)

                        items(96) = lay.BuildSpacer(10)
                        items(102) = lay.BuildLabel(StringTable.ReadString(667755), 0, 0, 0, 0)

                        items(97) = lay.BuildLabel(StringTable.ReadString(667905), 0, 0, 0, 0)
                        items(98) = lay.BuildLabel(StringTable.ReadString(667976), 0, 0, 0, 0)
                    Case 422

                        items(93) = lay.BuildHeadingPanel(StringTable.ReadString(668047), 0, 0, 0)
                        ' Id 422 differs from 421 in the heading, in the fifth argument of
                        ' items(94) (666 against 651) and in the texts and numbers of items(95).
                        items(94) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(667617), 1, 1441, 666, 110, 0, 225, StringTable.ReadString(667656), 0, 0, 0)
                        items(95) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(668096), StringTable.ReadString(668159), 1548, 669, 110, 0, 225, "", 0, 0, 0)

                        items(96) = lay.BuildSpacer(10)
                        items(102) = lay.BuildLabel(StringTable.ReadString(667755), 0, 0, 0, 0)

                        items(97) = lay.BuildLabel(StringTable.ReadString(668168), 0, 0, 0, 0)
                        items(98) = lay.BuildLabel(StringTable.ReadString(668231), 0, 0, 0, 0)
                    Case 423

                        items(93) = lay.BuildHeadingPanel(StringTable.ReadString(616156), 0, 0, 0)
                        items(94) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(668294), StringTable.ReadString(667746), 1550, 677, 110, 0, 245, "", 0, 0, 0)
                        items(95) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(668369), StringTable.ReadString(668159), 1549, 678, 110, 0, 245, "", 0, 0, 0)

                        items(96) = lay.BuildSpacer(10)
                        items(102) = lay.BuildLabel(StringTable.ReadString(667755), 0, 0, 0, 0)

                        items(97) = lay.BuildLabel(StringTable.ReadString(668444), 0, 0, 0, 0)

                End Select
                ' Checkbox items(91) passes a table string in the fifth position, which the other
                ' checkboxes leave empty.
                items(92) = lay.BuildHeadingPanel(StringTable.ReadString(668571), 0, 0, 0)
                items(91) = lay.BuildCheckBox(StringTable.ReadString(668614), 0, 699, 0, StringTable.ReadString(668657), 0, 0)

                ' Both multi-line boxes pass the same text string here, and their labels differ
                ' from the 162 branch.
                items(9) = lay.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(668702), StringTable.ReadString(599668), 220, 2, 460, 0, 0, "", 0, 0)
                items(10) = lay.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(668741), StringTable.ReadString(599668), 219, 2, 460, 0, 0, StringTable.ReadString(666046), 0, 0)

                Dim separator As String = StringTable.ReadString(666069)
                Dim listItems As String = StringTable.ReadString(5922) & separator & StringTable.ReadString(535946) & separator & separator & separator & separator & separator & separator & separator & separator & separator & separator & separator
                Dim listWidth As Integer = 168
                items(226) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(668788), 0, 1376, 214, 250, firstLeft, listWidth, listItems, 0, 0, 0)
                items(225) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(668853), 0, 1377, 213, 160, firstLeft, listWidth, "", 0, 0, 0)

                ' items(80) is not built in this branch, so heading 230 follows the lists
                ' directly.
                items(230) = lay.BuildHeadingPanel(StringTable.ReadString(656093), 0, 0, 0)
                Dim part As String = StringTable.ReadString(659079)
                Dim choices As String = part & part & part & part & part & StringTable.ReadString(659102)
                items(110) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(644983), 0, 1371, 203, 150, 0, 60, choices, 0, 0, 0)
                lay.Deactivate()
                items(128) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(644996), StringTable.ReadString(20632), 1373, 1523, 50, lay.Padding + 320, 220, "", 0, 0, 0)
                ' This is the same trial-count choice of caption as in the 162 branch.
                If GlobalSettings.TrialUsageCount = 0 Then
                    items(66) = lay.BuildActionCommand(StringTable.ReadString(132623), 409, 567, 0, 60, 0, 0)
                Else
                    items(66) = lay.BuildActionCommand(StringTable.ReadString(28476), 409, 567, 0, 60, 0, 0)
                End If
                lay.Activate()
                items(148) = lay.BuildPositionedLine(_ButtonType.TextBoxScroll_33, StringTable.ReadString(645071), "", 1498, 8, 530, lay.Padding, 60, "", 0, 0, 0, 1)
                items(67) = lay.BuildPositionedLine(_ButtonType.TextBoxScroll_33, StringTable.ReadString(483266), "", 408, 8, 530, lay.Padding, 60, "", 0, 0, 1, 1)
                items(17) = lay.BuildCheckBox(StringTable.ReadString(666080), 1, 706, 0, "", 0, 0)
                lay.Deactivate()
                items(191) = lay.BuildActionCommand(StringTable.ReadString(645126), 200, 362, 0, 0, 0, 0)
                lay.Activate()

                ' Headings 232 and 251 match the 162 branch, but no heading 229 group comes before
                ' them.
                lay.Push(140, 120, True)
                items(232) = lay.BuildHeadingPanel(StringTable.ReadString(666158), 0, 0, 0)
                items(210) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(93021), 40, 1539, 0, 0, 0, "", 0, 0, 0)
                items(209) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(659186), StringTable.ReadString(659221), 618, 1538, 0, 0, 0, "", 0, 0, 0)
                items(251) = lay.BuildHeadingPanel(StringTable.ReadString(666193), 0, 0, 0)
                items(252) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(666270), 0, 1424, 187, 80, 0, 90, StringTable.ReadString(666297), 0, 0, 0)
                items(253) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(666350), StringTable.ReadString(666393), 1425, 188, 400, 0, 0, "", 0, 0, 0)

                ' This Push passes -2 as its third value, the only negative Push argument in this
                ' method.
                lay.Push(120, 90, -2)
                items(233) = lay.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lay.SaveState()
                ' sectionTop is 425 for the first group and is set to 150 for the second, which
                ' starts at cursor top 470.
                Dim sectionTop As Integer = 425
                items(235) = lay.BuildSubHeadingPanel(StringTable.ReadString(666408), sectionTop, 0, 0, 0)
                items(196) = lay.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                ' Where the 162 branch builds sub-heading 236 with checkboxes 30 and 31, this
                ' branch builds sub-heading 100 and a single checkbox 101 whose text depends on
                ' the id.
                items(100) = lay.BuildSubHeadingPanel(StringTable.ReadString(301959), sectionTop, 0, 0, 0)
                Select Case id
                    Case 421
                        items(101) = lay.BuildCheckBox(StringTable.ReadString(668918), 1, 226, 0, "", 0, 0)
                    Case 422
                        items(101) = lay.BuildCheckBox(StringTable.ReadString(669058), 1, 226, 0, "", 0, 0)
                    Case 423
                        items(101) = lay.BuildCheckBox(StringTable.ReadString(669190), 1, 226, 0, "", 0, 0)
                End Select
                items(237) = lay.BuildSubHeadingPanel(StringTable.ReadString(11844), sectionTop, 0, 0, 0)
                ' items(23) passes 0 here but 1 in the 162 branch, and items(24) uses a different
                ' text.
                items(23) = lay.BuildCheckBox(StringTable.ReadString(609123), 0, 226, 0, "", 0, 0)
                items(25) = lay.BuildCheckBox(StringTable.ReadString(666423), 0, 1410, 0, "", 0, 0)
                items(24) = lay.BuildCheckBox(StringTable.ReadString(669322), 0, 226, 0, "", 0, 0)
                items(238) = lay.BuildSubHeadingPanel(StringTable.ReadString(659349), sectionTop, 0, 0, 0)
                items(197) = lay.BuildCheckBox(StringTable.ReadString(659415), 1, 226, 0, "", 0, 0)
                items(198) = lay.BuildCheckBox(StringTable.ReadString(659456), 1, 226, 0, "", 0, 0)
                items(19) = lay.BuildCheckBox(StringTable.ReadString(666551), 0, 226, 0, "", 0, 0)
                ' The 239 group, which the 162 branch builds after the restore, is built before
                ' CaptureSnapshot here. That leaves only sub-heading 70 and its three commands in
                ' the second group.
                items(239) = lay.BuildSubHeadingPanel(StringTable.ReadString(646586), sectionTop, 0, 0, 0)
                items(26) = lay.BuildCheckBox(StringTable.ReadString(14010), 0, 226, 0, "", 0, 0)
                items(29) = lay.BuildCheckBox(StringTable.ReadString(666608), 0, 226, 0, "", 0, 0)
                items(27) = lay.BuildCheckBox(StringTable.ReadString(666649), 0, 226, 0, "", 0, 0)
                items(34) = lay.BuildCheckBox(StringTable.ReadString(666690), 0, 226, 0, "", 0, 0)
                items(28) = lay.BuildCheckBox(StringTable.ReadString(587377), 0, 226, 0, "", 0, 0)
                items(20) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(666745), 1, 636, 1537, 135, 0, 145, "", 0, 0, 0)

                lay.CaptureSnapshot(True)
                lay.RestoreState()
                lay.SetCursorTop(470)
                sectionTop = 150
                Dim commandWidth As Integer = 140
                items(70) = lay.BuildSubHeadingPanel(StringTable.ReadString(647405), sectionTop, 0, 0, 0)
                items(71) = lay.BuildActionCommand(StringTable.ReadString(647468), 204, 0, 0, commandWidth, 0, 0)
                items(72) = lay.BuildActionCommand(StringTable.ReadString(647491), 205, 0, 0, commandWidth, 0, 0)
                items(73) = lay.BuildActionCommand(StringTable.ReadString(647510), 206, 0, 0, commandWidth, 0, 0)

                ' These are 23 slot numbers, again exactly the controls built since heading 233,
                ' in build order.
                lay.AddExtra(New Integer() {235, 196, 100, 101, 237, 23, 25, 24, 238, 197, 198, 19, 239, 26, 29, 27, 34, 28, 20, 70, 71, 72, 73})
                lay.RestoreSnapshot(True)

                items(130) = lay.BuildHeadingPanel(StringTable.ReadString(661309), 0, 0, 0)
                ' items(205) is built only in this branch. items(206) passes zeros for its layout
                ' numbers instead of ratioLabelWidth and ratioWidth.
                items(205) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(575836), StringTable.ReadString(575861), 9, 411, 0, 0, 0, "", 0, 0, 0)
                items(206) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 412, 0, 0, 0, "", 0, 0, 0)

                lay.Deactivate()
                ' The fixed 212 equals the 90 + 120 + 2 that the 162 branch computes for the same
                ' label.
                items(207) = lay.BuildLabel(StringTable.ReadString(29421), lay.Padding + 212, 0, 0, 0)
                lay.Activate()

                lay.Push(150, 70)
                items(240) = lay.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
                items(188) = lay.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(646806), StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)

                items(241) = lay.BuildHeadingPanel(StringTable.ReadString(657114), 0, 0, 0)
                items(15) = lay.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 90, 0, 75, "", 0, 0, 0)
                items(242) = lay.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)

                ' FORMATS
                items(47) = lay.BuildDecimalLine(StringTable.ReadString(632178), _Decimals.All, 132, 1602, 0, 0, 0)
                items(41) = lay.BuildDecimalLine(StringTable.ReadString(650108), _Decimals.Four, 132, 1602, 0, 0, 0)
                items(39) = lay.BuildDecimalLine(StringTable.ReadString(666788), _Decimals.All, 132, 1602, 0, 0, 0)
                items(46) = lay.BuildDecimalLine(StringTable.ReadString(666805), _Decimals.Four, 132, 1602, 0, 0, 0)
                items(40) = lay.BuildDecimalLine(StringTable.ReadString(625432), _Decimals.Six, 132, 1602, 0, 0, 0)
                items(43) = lay.BuildDecimalLine(StringTable.ReadString(659850), _Decimals.Six, 132, 1602, 0, 0, 0)
                items(44) = lay.BuildDecimalLine(StringTable.ReadString(666820), _Decimals.Four, 132, 1602, 0, 0, 0)
                items(45) = lay.BuildDecimalLine(StringTable.ReadString(666859), _Decimals.Four, 132, 1602, 0, 0, 0)
                items(107) = lay.BuildDecimalLine(StringTable.ReadString(660005), _Decimals.Four, 132, 1602, 0, 0, 0)
                items(42) = lay.BuildDecimalLine(StringTable.ReadString(666890), _Decimals.Four, 132, 1602, 0, 0, 0)

                ' This AddExtra covers list items(15) and the ten decimal lines. The 162 branch
                ' has no matching call, so these slots reach AddExtra only for ids 421 to 423.
                lay.AddExtra(New Integer() {15, 47, 41, 39, 46, 40, 43, 44, 45, 107, 42})

                lay.Push(110, 110)
                ' From here to BuildSection the code builds the same slots as the 162 branch, with
                ' the same column tops 35, 45, 235 and 455.
                Dim column0 As Integer = 35
                Dim column1 As Integer = column0 + 10
                Dim column2 As Integer = column1 + 190
                Dim column3 As Integer = column2 + 220

                items(234) = lay.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                lay.SavePosition()
                lay.SaveState()
                items(77) = lay.BuildSubHeadingPanel(StringTable.ReadString(666913), 410, 0, 0, 0)

                lay.SetCursorTop(column3)
                lay.RestoreState()
                items(74) = lay.BuildSubHeadingPanel(StringTable.ReadString(647405), 160, 0, 0, 0)
                lay.SaveState()
                lay.SetCursorTop(column1)

                items(33) = lay.BuildCheckBox(StringTable.ReadString(666964), 0, 226, 0, "", 0, 0)
                ' As in the 162 branch, the scatter command is passed the array and slot 85, which
                ' only the AddExtra list below names.
                items(84) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 85, items, 0, 0, 1, 1)

                lay.RestoreState()
                lay.SetCursorTop(column2)

                items(35) = lay.BuildCheckBox(StringTable.ReadString(667007), 0, 226, 0, "", 0, 0)
                items(88) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 89, items, 0, 0, 1, 1)

                lay.CaptureSnapshot(True)
                lay.RestoreState()
                ' The two commands go to cursor top 455 + 20 = 475 inside the snapshot bracket.
                lay.SetCursorTop(column3 + 20)
                items(75) = lay.BuildActionCommand(StringTable.ReadString(647468), 2488, 0, 0, commandWidth, 0, 0)
                items(76) = lay.BuildActionCommand(StringTable.ReadString(647491), 2489, 0, 0, commandWidth, 0, 0)
                lay.RestoreSnapshot(True)

                lay.SetCursorTop(column1)
                items(78) = lay.BuildSubHeadingPanel(StringTable.ReadString(667064), 0, 0, 0, 0)

                lay.SaveState()
                items(37) = lay.BuildCheckBox(StringTable.ReadString(667113), 0, 226, 0, "", 0, 0)
                items(243) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 244, items, 0, 0, 1, 1)

                lay.RestoreState()
                lay.SetCursorTop(column2)
                items(48) = lay.BuildCheckBox(StringTable.ReadString(667150), 0, 226, 0, "", 0, 0)
                items(64) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 65, items, 0, 0, 1, 1)

                lay.SetCursorTop(column1)
                items(79) = lay.BuildSubHeadingPanel(StringTable.ReadString(667189), 0, 0, 0, 0)

                lay.SaveState()
                items(32) = lay.BuildCheckBox(StringTable.ReadString(667242), 0, 226, 0, "", 0, 0)
                items(68) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 69, items, 0, 0, 1, 1)

                lay.RestoreState()
                lay.SetCursorTop(column2)
                items(36) = lay.BuildCheckBox(StringTable.ReadString(667293), 0, 226, 0, "", 0, 0)
                items(249) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 250, items, 0, 0, 1, 1)

                lay.RestoreState()
                ' The last pair goes to 455 - 30 = 425.
                lay.SetCursorTop(column3 - 30)
                items(16) = lay.BuildCheckBox(StringTable.ReadString(667338), 0, 226, 0, "", 0, 0)
                items(114) = lay.BuildScatterCommand(_PlotSubType.ResidvsX, 115, items, 0, 0, 1, 1)

                ' This is the same 26-slot list as in the 162 branch, again without sub-heading
                ' 74.
                lay.AddExtra(New Integer() {77, 33, 84, 85, 35, 88, 89, 78, 37, 243, 244, 48, 64, 65, 79, 32, 68, 69, 36, 249, 250, 16, 114, 115, 75, 76})
                lay.Push(120, 220, True)

                items(22) = lay.BuildHeadingPanel(StringTable.ReadString(660221), 0, 0, 0)
                items(21) = lay.BuildSubHeadingPanel(StringTable.ReadString(647723), 0, 0, 0, 0)

                lay.SaveState()
                items(53) = lay.BuildCheckBox(StringTable.ReadString(667385), 0, 1361, 0, "", 0, 0)
                items(54) = lay.BuildCheckBox(StringTable.ReadString(667390), 0, 1361, 0, "", 0, 0)
                items(55) = lay.BuildCheckBox(StringTable.ReadString(667405), 0, 1361, 0, "", 0, 0)
                items(56) = lay.BuildCheckBox(StringTable.ReadString(667430), 0, 1510, 0, "", 0, 0)

                items(57) = lay.BuildCheckBox(StringTable.ReadString(305367), 0, 1361, 0, "", 0, 0)
                items(58) = lay.BuildCheckBox(StringTable.ReadString(428508), 0, 1361, 0, "", 0, 0)

                items(59) = lay.BuildCheckBox(StringTable.ReadString(667435), 0, 1361, 0, "", 0, 0)

                lay.RestoreState()
                lay.SavePosition()
                ' The second checkbox column starts at cursor top 270, as in the 162 branch.
                lay.SetCursorTop(270)

                items(171) = lay.BuildCheckBox(StringTable.ReadString(667474), 0, 1361, 0, "", 0, 0)
                items(172) = lay.BuildCheckBox(StringTable.ReadString(666608), 0, 1361, 0, "", 0, 0)

                items(173) = lay.BuildCheckBox(StringTable.ReadString(667513), 0, 1361, 0, "", 0, 0)

                items(174) = lay.BuildCheckBox(StringTable.ReadString(660667), 0, 1361, 0, "", 0, 0)
                items(175) = lay.BuildCheckBox(StringTable.ReadString(666649), 0, 1361, 0, "", 0, 0)
                items(176) = lay.BuildCheckBox(StringTable.ReadString(666690), 0, 1361, 0, "", 0, 0)
                items(177) = lay.BuildCheckBox(StringTable.ReadString(667564), 0, 1361, 0, "", 0, 0)

                lay.AddExtra(New Integer() {53, 54, 55, 56, 57, 58, 59, 171, 172, 173, 174, 175, 176, 177})
                lay.RestorePosition()

                items(254) = lay.BuildSubHeadingPanel(StringTable.ReadString(667577), 0, 0, 0, 0)
                items(52) = lay.BuildCheckBox(StringTable.ReadString(648540), 0, 1355, 0, "", 0, 0)
                ' As in the 162 branch, slots 255 to 267 are filled last, ending at index 267 =
                ' count.
                ReportPages.BuildSection(255, 256, 257, 258, 259, 260, 261, 262, 263, 264, 265, 266, 267, items, lay, False, False)

        End Select

    End Sub
End Module
End Namespace
