' Builds the input window for five procedure ids as an array of layout strings, each stored at a
' fixed slot, by driving one PanelLoader.LayoutState through a long, ordered run of build calls.
' After the title and array are set, shared sections are built in sequence: two combo blocks, each
' followed by a four-column grid, then variable boxes, option sections, three two-column option
' groups, numeric lists and two plot groups. Procedure-specific blocks are inserted at three
' points between the shared option groups. All positional state lives in layout, so
' Deactivate/Activate, SaveState/RestoreState, snapshots and Push calls set the state each later
' line is built under.
Imports ZENDEZO.Enums

Namespace Reporting
    ''' <summary>
    ''' The module declares no fields, so nothing persists between calls. Every result leaves
    ''' through the ByRef arguments windowTitle, lastLine and lines, and through the state held by
    ''' layout. procedureId is only read, never assigned.
    ''' </summary>
    Module PageLayouts
        ''' <summary>
        ''' Fills lines with the input window layout for procedureId, putting each line at a fixed
        ''' slot, and sets windowTitle and lastLine. Every build call goes through layout, so the
        ''' order of the calls matters even where the slot numbers look unrelated. If a slot is
        ''' assigned twice on one path, only the later line is kept.
        ''' </summary>
        Public Sub BuildPageLayout(ByRef procedureId As Integer, ByRef windowTitle As String, ByRef lastLine As Integer, ByRef lines As String(), ByRef layout As PanelLoader.LayoutState)
            ' Only ids 332, 335, 336, 337 and 338 are handled. For any other id the method returns
            ' without touching windowTitle, lastLine, lines or layout, so the caller keeps
            ' whatever it passed in.
            Select Case procedureId
                ' A new procedure id has to be added to this Case and to each of the four inner
                ' Select blocks (the title and the three per-procedure option points). Otherwise
                ' it would get the shared sections with no block of its own between the shared
                ' option groups.
                Case 332, 335, 336, 337, 338
                    Select Case procedureId
                        Case 332
                            ' All five ids read the same entry 729214. Because each id has its own
                            ' branch, one procedure's title can change without affecting the
                            ' others.
                            windowTitle = StringTable.ReadString(729214)
                        Case 335
                            windowTitle = StringTable.ReadString(729214)
                        Case 336
                            windowTitle = StringTable.ReadString(729214)
                        Case 337
                            windowTitle = StringTable.ReadString(729214)
                        Case 338
                            windowTitle = StringTable.ReadString(729214)
                    End Select
                    ' lastLine is returned to the caller as 500, and the array built from it has
                    ' 501 slots (0 to 500).
                    lastLine = 500
                    ' ReDim without Preserve replaces whatever array the caller passed in, so
                    ' every slot starts as Nothing and any earlier content is dropped. With
                    ' lastLine = 500 the valid indices are 0 to 500. The highest slot written here
                    ' is 494, so a new line needs an index no higher than lastLine, or the
                    ' assignment throws IndexOutOfRangeException.
                    ReDim lines(lastLine)
                    ' Width of the full-width rules in both grids (slots 173, 161, 79 and 142).
                    Dim ruleWidth As Integer = 605
                    ' The shared part of the method calls Push nine times with different argument
                    ' sets. This first call comes before everything up to the Push(115, 200) that
                    ' precedes heading slot 446, so it covers both combo blocks and both grids.
                    layout.Push(110, 110, True)
                    ' varLeft (135) is the left offset passed to both multi-line variable boxes
                    ' and to the single-variable box at slot 442. varWidth (210) is passed only to
                    ' that single-variable box.
                    Dim varLeft As Integer = 135
                    Dim varWidth As Integer = 210
                    ' Each of the three joined name sets is used twice below. firstNames goes into
                    ' firstList and combinedList, secondNames into secondList and combinedList,
                    ' and extraNames into firstList and secondList only.
                    Dim firstNames As String = layout.JoinColumnNames(StringTable.ReadString(729454), "")
                    Dim secondNames As String = layout.JoinColumnNames(StringTable.ReadString(729770), "")
                    Dim extraNames As String = layout.JoinColumnNames(StringTable.ReadString(730120), "")
                    Dim firstList As String = firstNames + extraNames
                    Dim secondList As String = secondNames + extraNames
                    Dim combinedList As String = firstNames + secondNames + StringTable.ReadString(730211)
                    ' Worked layout: firstNames + extraNames, then the entry 37484, then
                    ' secondNames + extraNames, then 37484 again, then firstNames + secondNames
                    ' followed by entry 730211. extraNames appears only in the first two parts.
                    Dim columnList As String = firstList + StringTable.ReadString(37484) + secondList + StringTable.ReadString(37484) + combinedList
                    ' Slot numbers do not follow build order; this line is built first but stored
                    ' at 108. The index decides where a line lands in lines, while the position of
                    ' the call decides which layout state it is built under.
                    lines(108) = layout.BuildRow(StringTable.ReadString(614566), 1, 1460, 1690, columnList, 150, 450)
                    ' The key is read once and held so that slot 60, the heading of the second
                    ' combo block, receives the same entry without a second lookup.
                    Dim headingKey As String = StringTable.ReadString(730222)
                    lines(41) = layout.BuildHeadingPanel(headingKey, 0, 0, 0)
                    ' comboWidth is the width of all six combos in a block and also sets the gap
                    ' between left1, left2 and left3. listExtent (80) goes only to the two combos
                    ' built at offset 0, and listRows (3) to the four built at left2 and left3.
                    Dim comboWidth As Integer = 140
                    Dim listExtent As Integer = 80
                    Dim listRows As Integer = 3
                    Dim left1 As Integer = 125
                    ' Worked values: left1 = 125, left2 = 125 + 140 + 20 = 285, left3 = 285 + 140
                    ' + 15 = 440. The titles below sit at left1 - 11 = 114, left2 + 1 = 286 and
                    ' left3 + 1 = 441.
                    Dim left2 As Integer = left1 + comboWidth + 20
                    Dim left3 As Integer = left2 + comboWidth + 15
                    lines(42) = layout.BuildLabelTitle(StringTable.ReadString(730261), left1 - 11, 0, 0, 0)
                    ' Throughout this method, lines built between Deactivate and Activate carry
                    ' explicit left offsets (here left2 and left3), while the line just before
                    ' Deactivate is placed at 0. Moving a call across either bracket changes the
                    ' state it is built under.
                    layout.Deactivate()
                    lines(45) = layout.BuildLabelTitle(StringTable.ReadString(730278), left2 + 1, 0, 0, 0)
                    lines(47) = layout.BuildLabelTitle(StringTable.ReadString(730317), left3 + 1, 0, 0, 0)
                    layout.Activate()
                    ' Each combo row is built as one combo at offset 0 after Activate, followed by
                    ' two combos at left2 and left3 between Deactivate and Activate. The first row
                    ' uses the id pairs 1477/1676, 1479/1678 and 1480/1679, the second row
                    ' 1478/1677, 1481/1680 and 1482/1681. The ids therefore run down the columns:
                    ' 1477 and 1478 in column one, 1479 and 1481 in column two.
                    lines(48) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(730356), StringTable.ReadString(112786), 1477, 1676, comboWidth, 0, listExtent, "", 0, 0, 0)
                    layout.Deactivate()
                    lines(59) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(730409), StringTable.ReadString(730472), 1479, 1678, comboWidth, left2, listRows, "", 0, 0, 0)
                    lines(82) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(730477), StringTable.ReadString(730540), 1480, 1679, comboWidth, left3, listRows, "", 0, 0, 0)
                    layout.Activate()
                    lines(83) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(730545), StringTable.ReadString(730606), 1478, 1677, comboWidth, 0, listExtent, "", 0, 0, 0)
                    layout.Deactivate()
                    lines(85) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(730621), StringTable.ReadString(671654), 1481, 1680, comboWidth, left2, listRows, "", 0, 0, 0)
                    lines(86) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(730688), StringTable.ReadString(671681), 1482, 1681, comboWidth, left3, listRows, "", 0, 0, 0)
                    layout.Activate()
                    ' A spacer of 10 separates each combo block from the grid that follows it. The
                    ' second combo block uses the same value at slot 29.
                    lines(32) = layout.BuildSpacer(10)
                    lines(87) = layout.BuildHeadingPanel(StringTable.ReadString(730755), 0, 0, 0)
                    left1 = 160
                    left2 = left1 + 124
                    left3 = left2 + 124
                    ' Worked values: left1 = 160, left2 = 284, left3 = 408, left4 = 408 + 119 =
                    ' 527. The titles, rules, boxes and labels of this grid all take their left
                    ' offset from these four values.
                    Dim left4 As Integer = left3 + 119
                    layout.SaveState()
                    ' In this grid the title at 109 and the 223-wide line at 110 take left2 (284).
                    ' The second grid places its counterparts at slots 14 and 93 at left1 (164)
                    ' with the same entry and width.
                    lines(109) = layout.BuildLabelTitle(StringTable.ReadString(730858), left2, 0, 0, 0)
                    lines(110) = layout.BuildLine(223, left2, 0, 0)
                    lines(111) = layout.BuildLabelTitle(StringTable.ReadString(730885), 0, 0, 0, 0)
                    layout.Deactivate()
                    ' The column titles here use entries 730906, 730927, 730956 and 730993 from
                    ' left1 to left4. The second grid reorders the first three (730927, 730956,
                    ' 730906), so the two grids are not copies of each other.
                    lines(112) = layout.BuildLabelTitle(StringTable.ReadString(730906), left1, 0, 0, 0)
                    lines(113) = layout.BuildLabelTitle(StringTable.ReadString(730927), left2, 0, 0, 0)
                    lines(132) = layout.BuildLabelTitle(StringTable.ReadString(730956), left3, 0, 0, 0)
                    lines(133) = layout.BuildLabelTitle(StringTable.ReadString(730993), left4, 0, 0, 0)
                    layout.Activate()
                    ' This rule sits under the row-label column and is built after Activate at
                    ' offset 0. The column rules that follow are each preceded by their own
                    ' Deactivate.
                    lines(114) = layout.BuildLine(100, 0, 0, 0)
                    layout.Deactivate()
                    ' Each rule at slots 115, 116 and 134 is preceded by its own Deactivate, and a
                    ' single Activate follows slot 135. Keep that sequence when adding a column
                    ' rule to this grid.
                    lines(115) = layout.BuildLine(100, left1, 0, 0)
                    layout.Deactivate()
                    lines(116) = layout.BuildLine(100, left2, 0, 0)
                    layout.Deactivate()
                    lines(134) = layout.BuildLine(100, left3, 0, 0)
                    layout.Deactivate()
                    ' The last column rule is 104 wide, while the three before it are 100 wide. In
                    ' the second grid the two right-hand rules are 50 and 156.
                    lines(135) = layout.BuildLine(104, left4, 0, 0)
                    layout.Activate()
                    ' SetPosition2 is called only twice in the method, each time with 2, right
                    ' after a grid's column rules and before its first row label.
                    layout.SetPosition2(2)
                    ' textWidth (100) is the width of every text box in both grids and equals the
                    ' width of the 100-wide column rules over the first two columns.
                    Dim textWidth As Integer = 100
                    ' Each grid row is one label at offset 0 built after Activate, followed by
                    ' four cells after Deactivate: text boxes at left1 and left2 and labels at
                    ' left3 and left4. Here row one uses ids 1688 and 1686, and row two uses 1689
                    ' and 1687.
                    lines(118) = layout.BuildLabel(StringTable.ReadString(731024), 0, 0, 0, 0)
                    layout.Deactivate()
                    lines(119) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(731037), StringTable.ReadString(99454), 1688, 0, textWidth, left1, 0, "", 0, 0, 0, 0)
                    lines(120) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(731078), StringTable.ReadString(95152), 1686, 0, textWidth, left2, 0, "", 0, 0, 0, 0)
                    ' The third-column label sits at left3 exactly (408) and the fourth at left4
                    ' (527). The second grid shifts its third-column labels 4 units right, to
                    ' left3 + 4 = 416.
                    lines(121) = layout.BuildLabel(StringTable.ReadString(731141), left3, 0, 0, 0)
                    lines(138) = layout.BuildLabel(StringTable.ReadString(731158), left4, 0, 0, 0)
                    layout.Activate()
                    lines(124) = layout.BuildLabel(StringTable.ReadString(731173), 0, 0, 0, 0)
                    layout.Deactivate()
                    lines(125) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(731186), StringTable.ReadString(108511), 1689, 0, textWidth, left1, 0, "", 0, 0, 0, 0)
                    lines(126) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(731227), StringTable.ReadString(95559), 1687, 0, textWidth, left2, 0, "", 0, 0, 0, 0)
                    lines(127) = layout.BuildLabel(StringTable.ReadString(731290), left3, 0, 0, 0)
                    lines(139) = layout.BuildLabel(StringTable.ReadString(731307), left4, 0, 0, 0)
                    layout.Activate()
                    ' Both grids close with the same -5 spacer, full-width rule and -5 spacer.
                    ' After the footer labels comes a 2 spacer, a second rule and a 0 spacer.
                    lines(117) = layout.BuildSpacer(-5)
                    lines(173) = layout.BuildLine(ruleWidth, 0, 0, 0)
                    lines(123) = layout.BuildSpacer(-5)
                    ' The footer row title reuses entry 730906, which in this grid is also the
                    ' first column title, at slot 112. It is built at offset 0 after Activate.
                    lines(146) = layout.BuildLabelTitle(StringTable.ReadString(730906), 0, 0, 0, 0)
                    layout.Deactivate()
                    ' The footer labels sit 5 units right of their columns: 165, 289 and 413 for
                    ' left1 to left3. The fourth column has no footer label.
                    lines(73) = layout.BuildLabel(StringTable.ReadString(731322), left1 + 5, 0, 0, 0)
                    lines(74) = layout.BuildLabel(StringTable.ReadString(731337), left2 + 5, 0, 0, 0)
                    lines(81) = layout.BuildLabel(StringTable.ReadString(731352), left3 + 5, 0, 0, 0)
                    layout.Activate()
                    ' The spacers around this second rule are 2 and 0, not the -5 used around the
                    ' first rule of the grid.
                    lines(145) = layout.BuildSpacer(2)
                    lines(161) = layout.BuildLine(ruleWidth, 0, 0, 0)
                    lines(147) = layout.BuildSpacer(0)
                    ' The two closing labels use the fixed offsets 250 and 420 rather than the
                    ' left variables, so changes to left1 through left4 do not move them. The
                    ' second grid builds the same two entries at slots 223 and 224 with the same
                    ' offsets.
                    lines(144) = layout.BuildLabel(StringTable.ReadString(731367), 0, 0, 0, 0)
                    layout.Deactivate()
                    lines(225) = layout.BuildLabel(StringTable.ReadString(731420), 250, 0, 0, 0)
                    lines(226) = layout.BuildLabel(StringTable.ReadString(731459), 420, 0, 0, 0)
                    layout.Activate()
                    ' Reuses headingKey, so this heading and the one at slot 41 always show the
                    ' same entry.
                    lines(60) = layout.BuildHeadingPanel(headingKey, 0, 0, 0)
                    ' These resets are needed because left1 to left4 were reassigned for the first
                    ' grid. Without them, the second copy of the combo block would be placed at
                    ' 160, 284 and 408 instead of 125, 285 and 440.
                    comboWidth = 140
                    listExtent = 80
                    listRows = 3
                    left1 = 125
                    left2 = left1 + comboWidth + 20
                    left3 = left2 + comboWidth + 15
                    lines(70) = layout.BuildLabelTitle(StringTable.ReadString(730261), left1 - 11, 0, 0, 0)
                    layout.Deactivate()
                    lines(71) = layout.BuildLabelTitle(StringTable.ReadString(730278), left2 + 1, 0, 0, 0)
                    lines(72) = layout.BuildLabelTitle(StringTable.ReadString(730317), left3 + 1, 0, 0, 0)
                    layout.Activate()
                    ' This block repeats the first combo block with the same StringTable entries
                    ' and the same numeric arguments (1477 to 1482 and 1676 to 1681). Only the
                    ' slots differ (64 to 72). Editing one copy does not change the other.
                    lines(65) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(730356), StringTable.ReadString(112786), 1477, 1676, comboWidth, 0, listExtent, "", 0, 0, 0)
                    layout.Deactivate()
                    lines(68) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(730409), StringTable.ReadString(730472), 1479, 1678, comboWidth, left2, listRows, "", 0, 0, 0)
                    lines(69) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(730477), StringTable.ReadString(730540), 1480, 1679, comboWidth, left3, listRows, "", 0, 0, 0)
                    layout.Activate()
                    lines(64) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(730545), StringTable.ReadString(730606), 1478, 1677, comboWidth, 0, listExtent, "", 0, 0, 0)
                    layout.Deactivate()
                    lines(66) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(730621), StringTable.ReadString(671654), 1481, 1680, comboWidth, left2, listRows, "", 0, 0, 0)
                    lines(67) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(730688), StringTable.ReadString(671681), 1482, 1681, comboWidth, left3, listRows, "", 0, 0, 0)
                    layout.Activate()
                    lines(29) = layout.BuildSpacer(10)
                    lines(75) = layout.BuildHeadingPanel(StringTable.ReadString(731508), 0, 0, 0)
                    left1 = 164
                    left2 = left1 + 124
                    left3 = left2 + 124
                    ' Worked values: left1 = 164, left2 = 288, left3 = 412, left4 = 412 + 70 =
                    ' 482. The last step is 70 rather than 124, so column four sits closer to
                    ' column three than in the first grid.
                    left4 = left3 + 70
                    layout.SaveState()
                    ' Both the title and the 223-wide line here take left1 (164). Moving them to
                    ' another column means changing both arguments together.
                    lines(14) = layout.BuildLabelTitle(StringTable.ReadString(730858), left1, 0, 0, 0)
                    lines(93) = layout.BuildLine(223, left1, 0, 0)
                    lines(16) = layout.BuildLabelTitle(StringTable.ReadString(730885), 0, 0, 0, 0)
                    layout.Deactivate()
                    lines(8) = layout.BuildLabelTitle(StringTable.ReadString(730927), left1, 0, 0, 0)
                    lines(9) = layout.BuildLabelTitle(StringTable.ReadString(730956), left2, 0, 0, 0)
                    lines(130) = layout.BuildLabelTitle(StringTable.ReadString(730906), left3, 0, 0, 0)
                    lines(131) = layout.BuildLabelTitle(StringTable.ReadString(730993), left4, 0, 0, 0)
                    layout.Activate()
                    lines(76) = layout.BuildLine(100, 0, 0, 0)
                    layout.Deactivate()
                    ' All four column rules of this grid share one Deactivate/Activate bracket.
                    ' The first grid brackets each rule separately. The widths here are 100, 100,
                    ' 50 and 156.
                    lines(49) = layout.BuildLine(100, left1, 0, 0)
                    lines(94) = layout.BuildLine(100, left2, 0, 0)
                    lines(136) = layout.BuildLine(50, left3, 0, 0)
                    lines(137) = layout.BuildLine(156, left4, 0, 0)
                    layout.Activate()
                    layout.SetPosition2(2)
                    textWidth = 100
                    lines(10) = layout.BuildLabel(StringTable.ReadString(731024), 0, 0, 0, 0)
                    layout.Deactivate()
                    ' This grid's text boxes use ids 1682 to 1685, while the first grid uses 1686
                    ' to 1689. The row labels (entries 731024 and 731173) are shared by both
                    ' grids.
                    lines(1) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(731078), StringTable.ReadString(95152), 1682, 0, textWidth, left1, 0, "", 0, 0, 0, 0)
                    lines(2) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(731579), StringTable.ReadString(93026), 1683, 0, textWidth, left2, 0, "", 0, 0, 0, 0)
                    ' With left3 = 412 and left4 = 482, these two labels land at 416 and 482. The
                    ' matching labels in row two (slots 13 and 141) use the same offsets.
                    lines(12) = layout.BuildLabel(StringTable.ReadString(731642), left3 + 4, 0, 0, 0)
                    lines(140) = layout.BuildLabel(StringTable.ReadString(731657), left4, 0, 0, 0)
                    layout.Activate()
                    lines(11) = layout.BuildLabel(StringTable.ReadString(731173), 0, 0, 0, 0)
                    layout.Deactivate()
                    lines(3) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(731227), StringTable.ReadString(95559), 1684, 0, textWidth, left1, 0, "", 0, 0, 0, 0)
                    lines(4) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(731694), StringTable.ReadString(92501), 1685, 0, textWidth, left2, 0, "", 0, 0, 0, 0)
                    lines(13) = layout.BuildLabel(StringTable.ReadString(731757), left3 + 4, 0, 0, 0)
                    lines(141) = layout.BuildLabel(StringTable.ReadString(731772), left4, 0, 0, 0)
                    layout.Activate()
                    lines(78) = layout.BuildSpacer(-5)
                    lines(79) = layout.BuildLine(ruleWidth, 0, 0, 0)
                    lines(80) = layout.BuildSpacer(-5)
                    ' The footer title again reuses entry 730906, which in this grid is the third
                    ' column title (slot 130).
                    lines(17) = layout.BuildLabelTitle(StringTable.ReadString(730906), 0, 0, 0, 0)
                    layout.Deactivate()
                    ' The footer entries shift one column relative to the first grid. 731337 and
                    ' 731352 were in columns two and three there and are in columns one and two
                    ' here, and 731809 takes column three. The offsets work out to 169, 293 and
                    ' 417.
                    lines(27) = layout.BuildLabel(StringTable.ReadString(731337), left1 + 5, 0, 0, 0)
                    lines(37) = layout.BuildLabel(StringTable.ReadString(731352), left2 + 5, 0, 0, 0)
                    lines(38) = layout.BuildLabel(StringTable.ReadString(731809), left3 + 5, 0, 0, 0)
                    layout.Activate()
                    lines(143) = layout.BuildSpacer(2)
                    lines(142) = layout.BuildLine(ruleWidth, 0, 0, 0)
                    lines(129) = layout.BuildSpacer(0)
                    lines(128) = layout.BuildLabel(StringTable.ReadString(731367), 0, 0, 0, 0)
                    layout.Deactivate()
                    lines(223) = layout.BuildLabel(StringTable.ReadString(731420), 250, 0, 0, 0)
                    lines(224) = layout.BuildLabel(StringTable.ReadString(731459), 420, 0, 0, 0)
                    layout.Activate()
                    ' From this heading on, the lines belong to the variable and option sections.
                    ' The values comboWidth, listExtent, listRows, left2 to left4 and textWidth
                    ' are not read again.
                    lines(107) = layout.BuildHeadingPanel(StringTable.ReadString(614985), 0, 0, 0)
                    lines(448) = layout.BuildSubHeadingPanel(StringTable.ReadString(731822), 0, 0, 0, 0)
                    ' Both multi-line variable boxes share entry 574220, the arguments 2 and 400,
                    ' and the left offset varLeft (135). They differ only in ids 1691 and 1692.
                    lines(426) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(583907), StringTable.ReadString(574220), 1691, 2, 400, 0, varLeft, "", 0, 0)
                    lines(421) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(615109), StringTable.ReadString(574220), 1692, 2, 400, 0, varLeft, "", 0, 0)
                    ' The sub-heading at slot 447 groups only the single-variable box that
                    ' follows. The two multi-line boxes belong to the sub-heading at slot 448.
                    lines(447) = layout.BuildSubHeadingPanel(StringTable.ReadString(578258), 0, 0, 0, 0)
                    ' Id 1491 occurs only on this line. The five single-variable boxes below all
                    ' use 1693 and pass 0 for width and left offset, not varWidth and varLeft.
                    lines(442) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 1491, varWidth, 0, varLeft, "", 0, 0, 0)
                    ' Section of one checkbox, one list and one combo. Ids 131, 132 and 133 run in
                    ' sequence across the three lines.
                    lines(432) = layout.BuildHeadingPanel(StringTable.ReadString(731897), 0, 0, 0)
                    ' A few checkboxes pass a second text entry in the fifth argument: here
                    ' 732029, and later the ones at slots 422 and 430. The rest leave that
                    ' argument empty.
                    lines(91) = layout.BuildCheckBox(StringTable.ReadString(731940), 0, 131, 0, StringTable.ReadString(732029), 0, 0)
                    ' The list and the combo that follows both pass 68 and 200 after their width
                    ' argument. The list passes width 190 and the combo passes 0.
                    lines(43) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(732048), 0, 1612, 132, 190, 68, 200, "", 0, 0, 0)
                    lines(44) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(732121), StringTable.ReadString(119942), 814, 133, 0, 68, 200, "", 0, 0, 0)
                    layout.Push(115, 200)
                    lines(446) = layout.BuildHeadingPanel(StringTable.ReadString(616788), 0, 0, 0)
                    ' The helper receives slots 491, 492 and 493 together with lines. lines(494)
                    ' is set right after, so these four slots belong to this group and must not be
                    ' reused.
                    ProcDataHelpers.FillHeaderLabels(491, 492, 493, lines, layout)
                    lines(494) = layout.BuildLabel(StringTable.ReadString(732192), 0, 0, 0, 0)
                    layout.Deactivate()
                    ' All five single-variable boxes share id 1693 and entry 574783. Only the
                    ' first one is built between Deactivate and Activate.
                    lines(434) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721428), StringTable.ReadString(574783), 1693, 0, 0, 0, "", 0, 0, 0)
                    layout.Activate()
                    lines(435) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721507), StringTable.ReadString(574783), 1693, 0, 0, 0, "", 0, 0, 0)
                    lines(436) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721554), StringTable.ReadString(574783), 1693, 0, 0, 0, "", 0, 0, 0)
                    lines(437) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721601), StringTable.ReadString(574783), 1693, 0, 0, 0, "", 0, 0, 0)
                    lines(438) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721648), StringTable.ReadString(574783), 1693, 0, 0, 0, "", 0, 0, 0)
                    ' Push(180, 120, True) comes before two sections, slots 222 to 26 and 217 to
                    ' 219. The next Push follows only after the second section.
                    layout.Push(180, 120, True)
                    lines(222) = layout.BuildHeadingPanel(StringTable.ReadString(732295), 0, 0, 0)
                    ' All five lines of this section pass 0 for width, left offset and extent. Id
                    ' 69 appears here and again at slot 219, and item entry 5938 here and again at
                    ' slot 218.
                    lines(23) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(732370), StringTable.ReadString(585398), 645, 1560, 0, 0, 0, "", 0, 0, 0)
                    lines(24) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(646104), StringTable.ReadString(5938), 69, 1561, 0, 0, 0, "", 0, 0, 0)
                    lines(35) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)
                    lines(25) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(646121), 1, 647, 1563, 0, 0, 0, "", 0, 0, 0)
                    lines(26) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598179), 0, 89, 141, 0, 0, 0, "", 0, 0, 0)
                    ' Both combos in this section pass width 60 and take offset and extent 0.
                    lines(217) = layout.BuildHeadingPanel(StringTable.ReadString(732407), 0, 0, 0)
                    lines(218) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(732504), StringTable.ReadString(5938), 813, 135, 60, 0, 0, "", 0, 0, 0)
                    lines(219) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(732525), StringTable.ReadString(93026), 69, 137, 60, 0, 0, "", 0, 0, 0)
                    ' This Push covers the combo section at slot 84 and the checkbox section at
                    ' slot 77, up to the Push(170, 110) before the first shared option group.
                    layout.Push(88, 110, True)
                    lines(84) = layout.BuildHeadingPanel(StringTable.ReadString(732580), 0, 0, 0)
                    ' Both combos pass width 90 and extent 118 and are built after Activate. Only
                    ' the label after them is built between Deactivate and Activate.
                    lines(6) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(732643), StringTable.ReadString(575861), 51, 134, 90, 0, 118, "", 0, 0, 0)
                    lines(5) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1606, 147, 90, 0, 118, "", 0, 0, 0)
                    ' The label at fixed offset 247 is the only line in this section placed
                    ' between Deactivate and Activate.
                    layout.Deactivate()
                    lines(221) = layout.BuildLabel(StringTable.ReadString(29421), 247, 0, 0, 0)
                    layout.Activate()
                    ' The checkbox ids 1325 to 1328 in this section run in sequence. The last one
                    ' is built after the two indented groups (ids 162 and 174).
                    lines(77) = layout.BuildHeadingPanel(StringTable.ReadString(732676), 0, 0, 0)
                    lines(207) = layout.BuildCheckBox(StringTable.ReadString(732717), 1, 1325, 0, "", 0, 0)
                    lines(220) = layout.BuildCheckBox(StringTable.ReadString(732762), 0, 1326, 0, "", 0, 0)
                    lines(422) = layout.BuildCheckBox(StringTable.ReadString(713190), 0, 1327, 0, StringTable.ReadString(732803), 0, 0)
                    ' Padding + 27 indents the two checkbox groups (ids 162 and 174) relative to
                    ' the checkboxes built at 0. For example, Padding 10 gives 37.
                    left1 = layout.Padding + 27
                    ' Spacers of 5 before each indented group and 10 between the first group and
                    ' checkbox 1328 separate the groups.
                    lines(423) = layout.BuildSpacer(5)
                    ' The build order here (425, 428, 429, 427) differs from the slot order. The
                    ' second group puts the same four entries, in the same order, at slots 433,
                    ' 440, 441 and 439.
                    lines(425) = layout.BuildCheckBox(StringTable.ReadString(712962), 1, 162, left1, "", 0, 0)
                    lines(428) = layout.BuildCheckBox(StringTable.ReadString(732854), 0, 162, left1, "", 0, 0)
                    lines(429) = layout.BuildCheckBox(StringTable.ReadString(732899), 0, 162, left1, "", 0, 0)
                    lines(427) = layout.BuildCheckBox(StringTable.ReadString(732950), 0, 162, left1, "", 0, 0)
                    lines(424) = layout.BuildSpacer(10)
                    lines(430) = layout.BuildCheckBox(StringTable.ReadString(677810), 0, 1328, 0, StringTable.ReadString(732999), 0, 0)
                    lines(431) = layout.BuildSpacer(5)
                    ' In the group with id 174, all four boxes pass 1 as second argument. In the
                    ' group with id 162, only the first does. Both groups use the same four text
                    ' entries.
                    lines(433) = layout.BuildCheckBox(StringTable.ReadString(712962), 1, 174, left1, "", 0, 0)
                    lines(440) = layout.BuildCheckBox(StringTable.ReadString(732854), 1, 174, left1, "", 0, 0)
                    lines(441) = layout.BuildCheckBox(StringTable.ReadString(732899), 1, 174, left1, "", 0, 0)
                    lines(439) = layout.BuildCheckBox(StringTable.ReadString(732950), 1, 174, left1, "", 0, 0)
                    ' These variables feed the shared groups and the 332 branches only. The
                    ' branches for 335 to 338 pass the literals 290, 350 and 360, which equal
                    ' panelWidth, rightColumn and rightColumn + 10. Changing these variables does
                    ' not move those panels.
                    Dim zonePanelWidth As Integer = 160
                    Dim listBoxHeight As Integer = 150
                    Dim panelWidth As Integer = 290
                    Dim listBoxWidth As Integer = 400
                    Dim rightColumn As Integer = 350
                    layout.Push(170, 110)
                    ' This is the first of three shared option groups. Each has a heading, a left
                    ' column under panelWidth (290) at offset 0, and a right column at rightColumn
                    ' (350) with its checkboxes at 360.
                    lines(95) = layout.BuildHeadingPanel(StringTable.ReadString(733042), 0, 0, 0)
                    layout.SaveState()
                    ' The left sub-heading passes panelWidth and offset 0. The right sub-heading
                    ' passes panelWidth and rightColumn, so the two panels have the same width and
                    ' differ only in left offset.
                    lines(150) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), panelWidth, 0, 0, 0)
                    ' Id 1694 covers two boxes, 148 covers four and 1695 covers one. Id 148 is
                    ' also used by every left-column box in the two later shared groups.
                    lines(159) = layout.BuildCheckBox(StringTable.ReadString(733164), 0, 1694, 0, "", 0, 0)
                    lines(158) = layout.BuildCheckBox(StringTable.ReadString(733177), 1, 1694, 0, "", 0, 0)
                    lines(153) = layout.BuildCheckBox(StringTable.ReadString(617101), 0, 148, 0, "", 0, 0)
                    lines(154) = layout.BuildCheckBox(StringTable.ReadString(733244), 1, 1695, 0, "", 0, 0)
                    lines(155) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 148, 0, "", 0, 0)
                    lines(156) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 148, 0, "", 0, 0)
                    lines(157) = layout.BuildCheckBox(StringTable.ReadString(733421), 0, 148, 0, "", 0, 0)
                    ' Two-column pattern used in every option group. SaveState is taken before the
                    ' left column, and CaptureSnapshot(True) records the state once the left
                    ' column is built. RestoreState then goes back to the saved state, so the
                    ' right column starts from the same point as the left one but at rightColumn.
                    ' RestoreSnapshot(True) finally brings back the state recorded after the left
                    ' column. Keep these four calls in this order.
                    layout.CaptureSnapshot(True)
                    layout.RestoreState()
                    lines(151) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), panelWidth, rightColumn, 0, 0)
                    ' rightColumn + 10 = 360 places these checkboxes 10 units right of the
                    ' sub-heading panel that starts at rightColumn (350).
                    lines(22) = layout.BuildCheckBox(StringTable.ReadString(733450), 0, 149, rightColumn + 10, "", 0, 0)
                    lines(160) = layout.BuildCheckBox(StringTable.ReadString(733461), 0, 149, rightColumn + 10, "", 0, 0)
                    ' This right-hand panel uses zonePanelWidth (160) instead of panelWidth (290)
                    ' and passes 2 as its last argument. The same panel, followed by a checkbox
                    ' with id 1870, closes the right column of the first and third shared groups
                    ' and also appears in the second.
                    lines(152) = layout.BuildSubHeadingPanel(StringTable.ReadString(733498), zonePanelWidth, rightColumn, 0, 2)
                    lines(21) = layout.BuildCheckBox(StringTable.ReadString(733498), 0, 1870, rightColumn + 10, "", 0, 0)
                    layout.RestoreSnapshot(True)
                    ' The list names exactly the slots built in this group after its heading, in
                    ' build order: 150 to 21, without heading 95. A line added to or removed from
                    ' the group needs the same change here.
                    layout.AddExtra(New Integer() {150, 159, 158, 153, 154, 155, 156, 157, 151, 22, 160, 152, 21})
                    ' One block per procedure id, placed between the shared option groups. The
                    ' outer Select has already limited procedureId to the five ids, so every value
                    ' reaching this point matches one Case.
                    Select Case procedureId
                        Case 332
                            Dim selectKey As String = StringTable.ReadString(733517)
                            ' Each per-procedure branch starts with its own heading. Because the
                            ' slots of each branch are separate, only one heading is filled per
                            ' call.
                            lines(412) = layout.BuildHeadingPanel(StringTable.ReadString(733568), 0, 0, 0)
                            ' The list text is entry 733657, then selectKey, then the entry 37484,
                            ' then selectKey again.
                            lines(413) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(689224), 0, 1461, 2537, 330, 0, 105, StringTable.ReadString(733657) + selectKey + StringTable.ReadString(37484) + selectKey, 0, 0, 0)
                            ' In this 332 block all six left boxes use id 2503 and only the first
                            ' passes 1. On the right, five boxes use 2500 and the last uses 2504,
                            ' with slot 184 built before slot 178.
                            layout.SaveState()
                            lines(163) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), panelWidth, 0, 0, 0)
                            lines(167) = layout.BuildCheckBox(StringTable.ReadString(733164), 1, 2503, 0, "", 0, 0)
                            lines(168) = layout.BuildCheckBox(StringTable.ReadString(733177), 0, 2503, 0, "", 0, 0)
                            lines(169) = layout.BuildCheckBox(StringTable.ReadString(733668), 0, 2503, 0, "", 0, 0)
                            lines(170) = layout.BuildCheckBox(StringTable.ReadString(733699), 0, 2503, 0, "", 0, 0)
                            lines(171) = layout.BuildCheckBox(StringTable.ReadString(733784), 0, 2503, 0, "", 0, 0)
                            lines(172) = layout.BuildCheckBox(StringTable.ReadString(733815), 0, 2503, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(164) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), panelWidth, rightColumn, 0, 0)
                            lines(174) = layout.BuildCheckBox(StringTable.ReadString(733848), 0, 2500, rightColumn + 10, "", 0, 0)
                            lines(175) = layout.BuildCheckBox(StringTable.ReadString(733877), 0, 2500, rightColumn + 10, "", 0, 0)
                            lines(176) = layout.BuildCheckBox(StringTable.ReadString(733926), 0, 2500, rightColumn + 10, "", 0, 0)
                            lines(177) = layout.BuildCheckBox(StringTable.ReadString(733977), 0, 2500, rightColumn + 10, "", 0, 0)
                            lines(184) = layout.BuildCheckBox(StringTable.ReadString(734046), 0, 2500, rightColumn + 10, "", 0, 0)
                            lines(178) = layout.BuildCheckBox(StringTable.ReadString(734101), 0, 2504, rightColumn + 10, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {163, 167, 168, 169, 170, 171, 172, 164, 174, 175, 176, 177, 184, 178})
                        ' Branch 335 builds a list with width listBoxWidth (400) and extent
                        ' listBoxHeight (150). It then builds a pair of combos, the second placed
                        ' between Deactivate and Activate, and finally a two-column group.
                        Case 335
                            lines(414) = layout.BuildHeadingPanel(StringTable.ReadString(734160), 0, 0, 0)
                            lines(415) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(734259), 1, 1465, 1696, listBoxWidth, 0, listBoxHeight, StringTable.ReadString(734304), 0, 0, 0)
                            ' comboLeft1 is read from Padding at this point in the build and is
                            ' passed as the left offset of the first combo only. The combo built
                            ' between Deactivate and Activate passes 0.
                            Dim comboLeft1 As Integer = layout.Padding
                            ' Both combos share label entry 734329 and extent 180. They differ in
                            ' item entry and in the id pairs 1471/1704 and 1472/1702.
                            lines(341) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(734329), StringTable.ReadString(102424), 1471, 1704, 0, comboLeft1, 180, "", 0, 0, 0)
                            layout.Deactivate()
                            lines(369) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(734329), StringTable.ReadString(734388), 1472, 1702, 0, 0, 180, "", 0, 0, 0)
                            layout.Activate()
                            layout.SaveState()
                            lines(342) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), 290, 0, 0, 0)
                            ' The 335 and 336 branches share ids 2508 (left) and 2509 (right) in
                            ' all three blocks. Branch 337 uses 2506 and 2507, and branch 338 uses
                            ' 2512 and 2513. In this first block the third left box passes 1, and
                            ' every box in the later blocks passes 0.
                            lines(344) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 2508, 0, "", 0, 0)
                            lines(345) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 2508, 0, "", 0, 0)
                            lines(346) = layout.BuildCheckBox(StringTable.ReadString(733421), 1, 2508, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(343) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), 290, 350, 0, 0)
                            lines(347) = layout.BuildCheckBox(StringTable.ReadString(734397), 0, 2509, 360, "", 0, 0)
                            lines(348) = layout.BuildCheckBox(StringTable.ReadString(734446), 0, 2509, 360, "", 0, 0)
                            lines(349) = layout.BuildCheckBox(StringTable.ReadString(734495), 0, 2509, 360, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {342, 344, 345, 346, 343, 347, 348, 349})
                        ' Branch 336 has the same structure as 335, but its list and both combos
                        ' take listBoxHeight + 10 = 160 as extent. Its first combo passes offset 0
                        ' instead of Padding.
                        Case 336
                            lines(416) = layout.BuildHeadingPanel(StringTable.ReadString(734524), 0, 0, 0)
                            ' listBoxHeight + 10 = 160 is used for the list and for both combos
                            ' that follow. The 335 branch uses 150 for its list and 180 for its
                            ' combos.
                            lines(417) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(734259), 1, 1468, 1697, listBoxWidth, 0, listBoxHeight + 10, StringTable.ReadString(734615), 0, 0, 0)
                            ' The id order is reversed from the 335 branch. Here 1472 is built
                            ' after Activate and 1471 between Deactivate and Activate.
                            lines(302) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(734634), StringTable.ReadString(734388), 1472, 1703, 0, 0, listBoxHeight + 10, "", 0, 0, 0)
                            layout.Deactivate()
                            lines(339) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(734634), StringTable.ReadString(102424), 1471, 1705, 0, 0, listBoxHeight + 10, "", 0, 0, 0)
                            layout.Activate()
                            layout.SaveState()
                            lines(101) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), 290, 0, 0, 0)
                            lines(196) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 2508, 0, "", 0, 0)
                            lines(197) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 2508, 0, "", 0, 0)
                            lines(198) = layout.BuildCheckBox(StringTable.ReadString(733421), 1, 2508, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(100) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), 290, 350, 0, 0)
                            lines(199) = layout.BuildCheckBox(StringTable.ReadString(734397), 0, 2509, 360, "", 0, 0)
                            lines(200) = layout.BuildCheckBox(StringTable.ReadString(734446), 0, 2509, 360, "", 0, 0)
                            lines(201) = layout.BuildCheckBox(StringTable.ReadString(734495), 0, 2509, 360, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {101, 196, 197, 198, 100, 199, 200, 201})
                        ' Branch 337 has no list and a single combo (ids 1476 and 1715, extent
                        ' 157), so its block has no Deactivate/Activate bracket before the
                        ' two-column group.
                        Case 337
                            lines(99) = layout.BuildHeadingPanel(StringTable.ReadString(734683), 0, 0, 0)
                            lines(28) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(734827), StringTable.ReadString(102424), 1476, 1715, 0, 0, 157, "", 0, 0, 0)
                            layout.SaveState()
                            lines(33) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), 290, 0, 0, 0)
                            lines(193) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 2506, 0, "", 0, 0)
                            lines(194) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 2506, 0, "", 0, 0)
                            lines(195) = layout.BuildCheckBox(StringTable.ReadString(733421), 1, 2506, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(40) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), 290, 350, 0, 0)
                            lines(61) = layout.BuildCheckBox(StringTable.ReadString(734397), 0, 2507, 360, "", 0, 0)
                            lines(62) = layout.BuildCheckBox(StringTable.ReadString(734446), 0, 2507, 360, "", 0, 0)
                            lines(63) = layout.BuildCheckBox(StringTable.ReadString(734495), 0, 2507, 360, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {33, 193, 194, 195, 40, 61, 62, 63})
                        ' Branch 338 builds two combos, both after Activate and both with extent
                        ' 170, with no Deactivate between them. Label entries 616328 and 616386
                        ' recur in all three 338 blocks.
                        Case 338
                            lines(208) = layout.BuildHeadingPanel(StringTable.ReadString(734874), 0, 0, 0)
                            lines(53) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(616328), StringTable.ReadString(575861), 1471, 2511, 0, 0, 170, "", 0, 0, 0)
                            lines(56) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(616386), StringTable.ReadString(734957), 1472, 2510, 0, 0, 170, "", 0, 0, 0)
                            layout.SaveState()
                            lines(209) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), 290, 0, 0, 0)
                            lines(210) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 2512, 0, "", 0, 0)
                            lines(211) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 2512, 0, "", 0, 0)
                            lines(212) = layout.BuildCheckBox(StringTable.ReadString(733421), 1, 2512, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(213) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), 290, 350, 0, 0)
                            lines(214) = layout.BuildCheckBox(StringTable.ReadString(734397), 0, 2513, 360, "", 0, 0)
                            lines(215) = layout.BuildCheckBox(StringTable.ReadString(734446), 0, 2513, 360, "", 0, 0)
                            lines(216) = layout.BuildCheckBox(StringTable.ReadString(734495), 0, 2513, 360, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {209, 210, 211, 212, 213, 214, 215, 216})
                    End Select
                    ' The same Push(170, 110) precedes each of the three shared option groups, so
                    ' their headings start under identical settings.
                    layout.Push(170, 110)
                    lines(227) = layout.BuildHeadingPanel(StringTable.ReadString(734968), 0, 0, 0)
                    layout.SaveState()
                    lines(228) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), panelWidth, 0, 0, 0)
                    lines(230) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 148, 0, "", 0, 0)
                    lines(231) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 148, 0, "", 0, 0)
                    lines(232) = layout.BuildCheckBox(StringTable.ReadString(733421), 0, 148, 0, "", 0, 0)
                    lines(233) = layout.BuildCheckBox(StringTable.ReadString(735051), 0, 148, 0, "", 0, 0)
                    lines(234) = layout.BuildCheckBox(StringTable.ReadString(735080), 0, 148, 0, "", 0, 0)
                    lines(235) = layout.BuildCheckBox(StringTable.ReadString(735127), 0, 148, 0, "", 0, 0)
                    layout.CaptureSnapshot(True)
                    layout.RestoreState()
                    ' The right column repeats the first shared group. Entries 733450 and 733461
                    ' use id 149, and the zone panel is followed by a checkbox with id 1870. Only
                    ' the slots differ.
                    lines(229) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), panelWidth, rightColumn, 0, 0)
                    lines(236) = layout.BuildCheckBox(StringTable.ReadString(733450), 0, 149, rightColumn + 10, "", 0, 0)
                    lines(237) = layout.BuildCheckBox(StringTable.ReadString(733461), 0, 149, rightColumn + 10, "", 0, 0)
                    lines(239) = layout.BuildSubHeadingPanel(StringTable.ReadString(733498), zonePanelWidth, rightColumn, 0, 2)
                    lines(238) = layout.BuildCheckBox(StringTable.ReadString(733498), 0, 1870, rightColumn + 10, "", 0, 0)
                    layout.RestoreSnapshot(True)
                    ' Slot 239 comes before 238 because the panel is built before its checkbox.
                    ' The list follows build order, not slot order.
                    layout.AddExtra(New Integer() {228, 230, 231, 232, 233, 234, 235, 229, 236, 237, 239, 238})
                    ' This is the second per-procedure point. Each branch builds a heading, then a
                    ' list and/or combos, then a two-column group.
                    Select Case procedureId
                        Case 332
                            lines(96) = layout.BuildHeadingPanel(StringTable.ReadString(735140), 0, 0, 0)
                            lines(98) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(689224), 0, 1462, 2537, 350, 0, 105, "", 0, 0, 0)
                            layout.SaveState()
                            ' Each column here has a single checkbox. Ids 2503 and 2504 are the
                            ' same as in the first 332 block.
                            lines(254) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), panelWidth, 0, 0, 0)
                            lines(256) = layout.BuildCheckBox(StringTable.ReadString(733164), 0, 2503, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(255) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), panelWidth, rightColumn, 0, 0)
                            lines(257) = layout.BuildCheckBox(StringTable.ReadString(735215), 0, 2504, rightColumn + 10, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {254, 256, 255, 257})
                        ' The list uses ids 1466 and 1698 with listBoxHeight (150) as extent. The
                        ' two combos use 1474/1707 and 1473/1706 with extent 170.
                        Case 335
                            lines(460) = layout.BuildHeadingPanel(StringTable.ReadString(735242), 0, 0, 0)
                            lines(461) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(734259), 1, 1466, 1698, listBoxWidth, 0, listBoxHeight, StringTable.ReadString(735327), 0, 0, 0)
                            Dim comboLeft2 As Integer = layout.Padding
                            ' comboLeft2 is read from Padding and passed to both combos in this
                            ' row, the one built after Activate and the one built between
                            ' Deactivate and Activate.
                            lines(464) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(735352), StringTable.ReadString(667746), 1474, 1707, 0, comboLeft2, 170, "", 0, 0, 0)
                            layout.Deactivate()
                            lines(379) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(735352), StringTable.ReadString(735409), 1473, 1706, 0, comboLeft2, 170, "", 0, 0, 0)
                            layout.Activate()
                            layout.SaveState()
                            lines(465) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), 290, 0, 0, 0)
                            lines(354) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 2508, 0, "", 0, 0)
                            lines(355) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 2508, 0, "", 0, 0)
                            lines(356) = layout.BuildCheckBox(StringTable.ReadString(733421), 0, 2508, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(466) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), 290, 350, 0, 0)
                            lines(357) = layout.BuildCheckBox(StringTable.ReadString(734397), 0, 2509, 360, "", 0, 0)
                            lines(358) = layout.BuildCheckBox(StringTable.ReadString(734446), 0, 2509, 360, "", 0, 0)
                            lines(359) = layout.BuildCheckBox(StringTable.ReadString(734495), 0, 2509, 360, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {465, 354, 355, 356, 466, 357, 358, 359})
                        ' The list here uses listBoxHeight (150) directly, not the +10 of the
                        ' first 336 block. Both combos pass extent 148, with ids 1473/1709 built
                        ' first and 1474/1708 second.
                        Case 336
                            lines(303) = layout.BuildHeadingPanel(StringTable.ReadString(735416), 0, 0, 0)
                            lines(467) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(734259), 1, 1469, 1699, listBoxWidth, 0, listBoxHeight, StringTable.ReadString(735493), 0, 0, 0)
                            lines(304) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(735512), StringTable.ReadString(668159), 1473, 1709, 0, 0, 148, "", 0, 0, 0)
                            layout.Deactivate()
                            lines(322) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(735512), StringTable.ReadString(667746), 1474, 1708, 0, 0, 148, "", 0, 0, 0)
                            layout.Activate()
                            layout.SaveState()
                            lines(305) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), 290, 0, 0, 0)
                            lines(307) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 2508, 0, "", 0, 0)
                            lines(308) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 2508, 0, "", 0, 0)
                            lines(309) = layout.BuildCheckBox(StringTable.ReadString(733421), 0, 2508, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(306) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), 290, 350, 0, 0)
                            lines(310) = layout.BuildCheckBox(StringTable.ReadString(734397), 0, 2509, 360, "", 0, 0)
                            lines(311) = layout.BuildCheckBox(StringTable.ReadString(734446), 0, 2509, 360, "", 0, 0)
                            lines(312) = layout.BuildCheckBox(StringTable.ReadString(734495), 0, 2509, 360, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {305, 307, 308, 309, 306, 310, 311, 312})
                        ' A single combo (ids 1475 and 1714, extent 120) at slot 30, placed
                        ' between the heading and the two-column group.
                        Case 337
                            lines(286) = layout.BuildHeadingPanel(StringTable.ReadString(735559), 0, 0, 0)
                            lines(30) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(735703), StringTable.ReadString(667746), 1475, 1714, 0, 0, 120, "", 0, 0, 0)
                            layout.SaveState()
                            lines(287) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), 290, 0, 0, 0)
                            lines(289) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 2506, 0, "", 0, 0)
                            lines(290) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 2506, 0, "", 0, 0)
                            lines(291) = layout.BuildCheckBox(StringTable.ReadString(733421), 0, 2506, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(288) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), 290, 350, 0, 0)
                            lines(292) = layout.BuildCheckBox(StringTable.ReadString(734397), 0, 2507, 360, "", 0, 0)
                            lines(293) = layout.BuildCheckBox(StringTable.ReadString(734446), 0, 2507, 360, "", 0, 0)
                            lines(294) = layout.BuildCheckBox(StringTable.ReadString(734495), 0, 2507, 360, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {287, 289, 290, 291, 288, 292, 293, 294})
                        ' Same two-combo arrangement as the first 338 block, with ids 1474/1724
                        ' and 1473/1723 and extent 170.
                        Case 338
                            lines(396) = layout.BuildHeadingPanel(StringTable.ReadString(735738), 0, 0, 0)
                            lines(54) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(616328), StringTable.ReadString(735811), 1474, 1724, 0, 0, 170, "", 0, 0, 0)
                            lines(57) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(616386), "", 1473, 1723, 0, 0, 170, "", 0, 0, 0)
                            layout.SaveState()
                            lines(408) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), 290, 0, 0, 0)
                            lines(398) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 2512, 0, "", 0, 0)
                            lines(399) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 2512, 0, "", 0, 0)
                            lines(400) = layout.BuildCheckBox(StringTable.ReadString(733421), 0, 2512, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(409) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), 290, 350, 0, 0)
                            lines(401) = layout.BuildCheckBox(StringTable.ReadString(734397), 0, 2513, 360, "", 0, 0)
                            lines(402) = layout.BuildCheckBox(StringTable.ReadString(734446), 0, 2513, 360, "", 0, 0)
                            lines(403) = layout.BuildCheckBox(StringTable.ReadString(734495), 0, 2513, 360, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {408, 398, 399, 400, 409, 401, 402, 403})
                    End Select
                    ' This is the third shared option group, built under the same Push(170, 110)
                    ' as the other two.
                    layout.Push(170, 110)
                    lines(240) = layout.BuildHeadingPanel(StringTable.ReadString(735818), 0, 0, 0)
                    layout.SaveState()
                    lines(241) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), panelWidth, 0, 0, 0)
                    lines(243) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 148, 0, "", 0, 0)
                    lines(244) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 148, 0, "", 0, 0)
                    lines(245) = layout.BuildCheckBox(StringTable.ReadString(735911), 0, 148, 0, "", 0, 0)
                    ' Slot 420 is built among 243 to 249, and the AddExtra list below keeps it in
                    ' that same position.
                    lines(420) = layout.BuildCheckBox(StringTable.ReadString(735946), 0, 148, 0, "", 0, 0)
                    lines(246) = layout.BuildCheckBox(StringTable.ReadString(735969), 0, 148, 0, "", 0, 0)
                    lines(247) = layout.BuildCheckBox(StringTable.ReadString(733784), 0, 148, 0, "", 0, 0)
                    lines(248) = layout.BuildCheckBox(StringTable.ReadString(736004), 0, 148, 0, "", 0, 0)
                    lines(249) = layout.BuildCheckBox(StringTable.ReadString(736017), 0, 148, 0, "", 0, 0)
                    layout.CaptureSnapshot(True)
                    layout.RestoreState()
                    lines(242) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), panelWidth, rightColumn, 0, 0)
                    ' Id 2499 occurs only on this checkbox. The zone panel and the checkbox with
                    ' id 1870 follow it as in the first shared group.
                    lines(250) = layout.BuildCheckBox(StringTable.ReadString(736042), 0, 2499, rightColumn + 10, "", 0, 0)
                    lines(252) = layout.BuildSubHeadingPanel(StringTable.ReadString(733498), zonePanelWidth, rightColumn, 0, 2)
                    lines(251) = layout.BuildCheckBox(StringTable.ReadString(733498), 0, 1870, rightColumn + 10, "", 0, 0)
                    layout.RestoreSnapshot(True)
                    layout.AddExtra(New Integer() {241, 243, 244, 245, 420, 246, 247, 248, 249, 242, 250, 252, 251})
                    ' This is the third per-procedure point. In every branch each column has at
                    ' most two checkboxes, and the AddExtra lists have five or six slots.
                    Select Case procedureId
                        Case 332
                            lines(102) = layout.BuildHeadingPanel(StringTable.ReadString(736077), 0, 0, 0)
                            lines(103) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(689224), 0, 1463, 2537, 350, 0, 105, "", 0, 0, 0)
                            layout.SaveState()
                            lines(259) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), panelWidth, 0, 0, 0)
                            ' Left column: two boxes with id 2503. Right column: one box with id
                            ' 2500, which reuses entry 733450, the same entry as its sub-heading.
                            lines(261) = layout.BuildCheckBox(StringTable.ReadString(736162), 0, 2503, 0, "", 0, 0)
                            lines(262) = layout.BuildCheckBox(StringTable.ReadString(733784), 0, 2503, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(260) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), panelWidth, rightColumn, 0, 0)
                            lines(263) = layout.BuildCheckBox(StringTable.ReadString(733450), 0, 2500, rightColumn + 10, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {259, 261, 262, 260, 263})
                        Case 335
                            lines(470) = layout.BuildHeadingPanel(StringTable.ReadString(736203), 0, 0, 0)
                            ' listBoxHeight - 35 = 115, so this list is shorter than the 150 used
                            ' in the earlier 335 block.
                            lines(471) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(736298), 1, 1467, 1700, listBoxWidth, 0, listBoxHeight - 35, StringTable.ReadString(736329), 0, 0, 0)
                            ' comboLeft3 is read from Padding and passed to both combos. Both
                            ' combos pass extent 215 and use ids 1474/1713 and 1473/1712.
                            Dim comboLeft3 As Integer = layout.Padding
                            lines(361) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(736356), StringTable.ReadString(667746), 1474, 1713, 0, comboLeft3, 215, "", 0, 0, 0)
                            layout.Deactivate()
                            lines(389) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(736356), StringTable.ReadString(735409), 1473, 1712, 0, comboLeft3, 215, "", 0, 0, 0)
                            layout.Activate()
                            layout.SaveState()
                            ' Compared with the earlier 335 blocks, entries 733421 (left) and
                            ' 734495 (right) are absent, which leaves two boxes per column. The
                            ' 336, 337 and 338 branches of this block drop the same two entries.
                            lines(362) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), 290, 0, 0, 0)
                            lines(364) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 2508, 0, "", 0, 0)
                            lines(365) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 2508, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(363) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), 290, 350, 0, 0)
                            lines(366) = layout.BuildCheckBox(StringTable.ReadString(734397), 0, 2509, 360, "", 0, 0)
                            lines(367) = layout.BuildCheckBox(StringTable.ReadString(734446), 0, 2509, 360, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {362, 364, 365, 363, 366, 367})
                        Case 336
                            ' The list uses listBoxHeight - 35 = 115, like the 335 list in this
                            ' block. The combos pass extent 190 and use ids 1473/1710 and
                            ' 1474/1711.
                            lines(313) = layout.BuildHeadingPanel(StringTable.ReadString(736423), 0, 0, 0)
                            lines(473) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(736298), 1, 1470, 1701, listBoxWidth, 0, listBoxHeight - 35, StringTable.ReadString(736510), 0, 0, 0)
                            lines(314) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(736529), StringTable.ReadString(668159), 1473, 1710, 0, 0, 190, "", 0, 0, 0)
                            layout.Deactivate()
                            lines(332) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(736529), StringTable.ReadString(667746), 1474, 1711, 0, 0, 190, "", 0, 0, 0)
                            layout.Activate()
                            layout.SaveState()
                            lines(315) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), 290, 0, 0, 0)
                            lines(317) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 2508, 0, "", 0, 0)
                            lines(318) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 2508, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(316) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), 290, 350, 0, 0)
                            lines(319) = layout.BuildCheckBox(StringTable.ReadString(734397), 0, 2509, 360, "", 0, 0)
                            lines(320) = layout.BuildCheckBox(StringTable.ReadString(734446), 0, 2509, 360, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {315, 317, 318, 316, 319, 320})
                        Case 337
                            ' A single combo with ids 1475 and 1722 and extent 162. Its first id
                            ' matches the one at slot 30.
                            lines(295) = layout.BuildHeadingPanel(StringTable.ReadString(736588), 0, 0, 0)
                            lines(31) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(736736), StringTable.ReadString(667746), 1475, 1722, 0, 0, 162, "", 0, 0, 0)
                            layout.SaveState()
                            lines(296) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), 290, 0, 0, 0)
                            lines(298) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 2506, 0, "", 0, 0)
                            lines(299) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 2506, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(297) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), 290, 350, 0, 0)
                            lines(300) = layout.BuildCheckBox(StringTable.ReadString(734397), 0, 2507, 360, "", 0, 0)
                            lines(301) = layout.BuildCheckBox(StringTable.ReadString(734446), 0, 2507, 360, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {296, 298, 299, 297, 300, 301})
                        Case 338
                            ' The second ids here are 1430 and 1429, built in that order. The
                            ' first ids 1474 and 1473 match the earlier 338 blocks.
                            lines(397) = layout.BuildHeadingPanel(StringTable.ReadString(736783), 0, 0, 0)
                            lines(55) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(616328), StringTable.ReadString(735811), 1474, 1430, 0, 0, 170, "", 0, 0, 0)
                            lines(58) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(616386), "", 1473, 1429, 0, 0, 170, "", 0, 0, 0)
                            layout.SaveState()
                            lines(410) = layout.BuildSubHeadingPanel(StringTable.ReadString(733139), 290, 0, 0, 0)
                            lines(404) = layout.BuildCheckBox(StringTable.ReadString(733323), 0, 2512, 0, "", 0, 0)
                            lines(405) = layout.BuildCheckBox(StringTable.ReadString(733372), 0, 2512, 0, "", 0, 0)
                            layout.CaptureSnapshot(True)
                            layout.RestoreState()
                            lines(411) = layout.BuildSubHeadingPanel(StringTable.ReadString(733450), 290, 350, 0, 0)
                            lines(406) = layout.BuildCheckBox(StringTable.ReadString(734397), 0, 2513, 360, "", 0, 0)
                            lines(407) = layout.BuildCheckBox(StringTable.ReadString(734446), 0, 2513, 360, "", 0, 0)
                            layout.RestoreSnapshot(True)
                            layout.AddExtra(New Integer() {410, 404, 405, 411, 406, 407})
                    End Select
                    ' Push(160, 115, True) comes before the numeric-list section and also the
                    ' section at heading 444. The next Push comes just before the plot groups.
                    layout.Push(160, 115, True)
                    lines(92) = layout.BuildHeadingPanel(StringTable.ReadString(617327), 0, 0, 0)
                    ' All six numeric lines share ids 1607 and 2514. They differ in label entry
                    ' and third argument (2, 6, 6, 4, 5, 3), with two lines passing 6.
                    lines(457) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(624240), 2, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
                    lines(7) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(617370), 6, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
                    lines(19) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(736866), 6, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
                    lines(15) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(736905), 4, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
                    lines(20) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(696422), 5, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
                    lines(456) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(626984), 3, 1607, 2514, 0, 0, 0, "", 0, 0, 0)
                    ' The checkbox is placed at the fixed offset 330 between Deactivate and
                    ' Activate. Its id 483 occurs only here.
                    layout.Deactivate()
                    lines(88) = layout.BuildCheckBox(StringTable.ReadString(678084), 0, 483, 330, "", 0, 0)
                    layout.Activate()
                    ' The ids 175, 176 and 177 on this section's list and combo lines run in
                    ' sequence, as do 1504 and 1505 on the last two.
                    lines(444) = layout.BuildHeadingPanel(StringTable.ReadString(675113), 0, 0, 0)
                    lines(453) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(623145), 1, 91, 175, 0, 0, 0, "", 0, 0, 0)
                    lines(454) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(675146), 1, 1504, 176, 225, 0, 0, StringTable.ReadString(736952), 0, 0, 0)
                    ' Placed at Padding + LabelWidth - 3. For example, Padding 10 and LabelWidth
                    ' 150 give 157.
                    lines(458) = layout.BuildLabelTitle(StringTable.ReadString(675210), layout.Padding + layout.LabelWidth - 3, 0, 0, 0)
                    ' The combo passes width 300. The list at slot 454 passes 225 and item entry
                    ' 736952.
                    lines(459) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(675285), StringTable.ReadString(28406), 1505, 177, 300, 0, 0, "", 0, 0, 0)
                    ' Push(165, 80, True) is the last Push. Both plot groups and the final heading
                    ' and checkbox are built after it.
                    layout.Push(165, 80, True)
                    lines(265) = layout.BuildHeadingPanel(StringTable.ReadString(713622), 0, 0, 0)
                    ' SaveState is taken before the first checkbox. Every RestoreState below
                    ' returns to it, so each of the four checkbox-and-command pairs starts from
                    ' the same state and differs only by its left offset.
                    layout.SaveState()
                    ' In each plot group the first two checkboxes pass 1 and the last two pass 0.
                    ' The lower group keeps this pattern.
                    lines(268) = layout.BuildCheckBox(StringTable.ReadString(365605), 1, 184, 0, "", 0, 0)
                    ' SavePosition is called only in the two plot groups, each time after
                    ' SaveState and the first checkbox and before that checkbox's plot command.
                    layout.SavePosition()
                    ' BuildPlotCommand receives the whole lines array and the slot after its own
                    ' (274). That slot is not assigned anywhere else here, so leave it free.
                    lines(273) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 274, lines, 0, 0, 0, 1, 1, 0, 0, 0)
                    ' scroll1Left = Padding + 160, scroll2Left = Padding + 320, scroll3Left =
                    ' Padding + 480. With Padding 10 these are 170, 330 and 490. Each plot command
                    ' is placed one unit left of its checkbox.
                    Dim scroll1Left As Integer = layout.Padding + 160
                    Dim scroll2Left As Integer = scroll1Left + 160
                    Dim scroll3Left As Integer = scroll2Left + 160
                    layout.RestoreState()
                    lines(269) = layout.BuildCheckBox(StringTable.ReadString(677923), 1, 184, scroll1Left, "", 0, 0)
                    ' Each plot command is stored at slot N and receives N + 1: 273/274, 277/278,
                    ' 279/280, 281/282 here, and 323/324 to 329/330 in the lower group.
                    lines(277) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 278, lines, 0, scroll1Left - 1, 0, 1, 1, 0, 0, 0)
                    layout.RestoreState()
                    lines(270) = layout.BuildCheckBox(StringTable.ReadString(677954), 0, 184, scroll2Left, "", 0, 0)
                    lines(279) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 280, lines, 0, scroll2Left - 1, 0, 1, 1, 0, 0, 0)
                    layout.RestoreState()
                    lines(271) = layout.BuildCheckBox(StringTable.ReadString(677991), 0, 184, scroll3Left, "", 0, 0)
                    lines(281) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 282, lines, 0, scroll3Left - 1, 0, 1, 1, 0, 0, 0)
                    ' Unlike the other lists, this one includes the group heading 265. It also
                    ' carries slots 274, 278, 280 and 282, which are only handed to
                    ' BuildPlotCommand with lines and are never assigned directly in this method.
                    layout.AddExtra(New Integer() {265, 268, 273, 274, 269, 277, 278, 270, 279, 280, 271, 281, 282})
                    ' No Push comes before this heading, so the lower plot group is built after
                    ' the same Push(165, 80, True) as the upper group.
                    lines(333) = layout.BuildHeadingPanel(StringTable.ReadString(713709), 0, 0, 0)
                    ' Same arrangement as the group above, with its own slots 323 to 337. Here the
                    ' plot commands pass 3 as fourth argument where the upper group passes 0.
                    layout.SaveState()
                    lines(334) = layout.BuildCheckBox(StringTable.ReadString(365605), 1, 184, 0, "", 0, 0)
                    layout.SavePosition()
                    lines(323) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 324, lines, 3, 0, 0, 1, 1, 0, 0, 0)
                    layout.RestoreState()
                    lines(335) = layout.BuildCheckBox(StringTable.ReadString(677923), 1, 184, scroll1Left, "", 0, 0)
                    lines(325) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 326, lines, 3, scroll1Left - 1, 0, 1, 1, 0, 0, 0)
                    layout.RestoreState()
                    lines(336) = layout.BuildCheckBox(StringTable.ReadString(677954), 0, 184, scroll2Left, "", 0, 0)
                    lines(327) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 328, lines, 3, scroll2Left - 1, 0, 1, 1, 0, 0, 0)
                    layout.RestoreState()
                    lines(337) = layout.BuildCheckBox(StringTable.ReadString(677991), 0, 184, scroll3Left, "", 0, 0)
                    lines(329) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 330, lines, 3, scroll3Left - 1, 0, 1, 1, 0, 0, 0)
                    ' This list starts at checkbox 334 and leaves out heading 333. It carries the
                    ' slots 324, 326, 328 and 330 handed to BuildPlotCommand.
                    layout.AddExtra(New Integer() {334, 323, 324, 335, 325, 326, 336, 327, 328, 337, 329, 330})
                    ' This heading and the checkbox after it (id 297) close the window and are not
                    ' listed in any AddExtra call.
                    lines(275) = layout.BuildHeadingPanel(StringTable.ReadString(678843), 0, 0, 0)
                    ' Last line built. Any slot not assigned on the current procedure's path stays
                    ' Nothing up to lastLine.
                    lines(276) = layout.BuildCheckBox(StringTable.ReadString(675695), 1, 297, 0, "", 0, 0)
            End Select
        End Sub
    End Module
End Namespace
