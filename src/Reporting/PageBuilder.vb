' Builds the options page for one calibration-curve menu entry. BuildPage switches on its integer
' selector and sets the linked example string and the input count. It then re-sizes the caller's
' inList array and asks the shared layout object to build headings, text boxes, combos, lists,
' check boxes and plot commands, storing each returned string in a fixed slot of inList. Every
' label comes from StringTable.ReadString by numeric id, and new stretches of controls start with
' layout.Push. Groups that share a starting point are bracketed by SaveState/RestoreState and
' CaptureSnapshot/RestoreSnapshot, and six of the seven populated cases finish by handing a block
' of reserved slots, the array and the layout to ReportPages.BuildSection.
Namespace Reporting
''' <summary>
''' Holds only BuildPage and keeps nothing at module level, so every result leaves through
''' BuildPage's ByRef arguments or through the calls made on the layout object.
''' </summary>
Module PageBuilder
#Region "Section Examples"

    ''' <summary>
    ''' Reads the selector and writes the other four arguments. LinkedManualExample, NumInputs and
    ''' inList are overwritten only when the selector matches a populated case; for 289 to 296, and
    ''' for any value with no Case, all outputs keep what the caller passed in. Within a case every
    ''' inList index written must not exceed that case's NumInputs, because the array is sized to
    ''' exactly that bound and a higher index raises IndexOutOfRangeException.
    ''' </summary>
    Public Sub BuildPage(ByRef NCSSmanual_menu As Integer, ByRef LinkedManualExample As String,
                         ByRef NumInputs As Integer, ByRef inList() As String,
                         ByRef layout As PanelLoader.LayoutState)

        ' Scratch string used by case 282 to assemble the multi-piece text given to
        ' JoinColumnNames; it is emptied before each loop, otherwise the second list would receive
        ' fourteen pieces instead of seven.
        Dim ou As String

        ' Every call that begins with a dot runs on the caller's layout object, so whatever a
        ' Push, SaveState or Deactivate call leaves behind carries into the next build call of the
        ' same case.
        With layout

            ' There is no Case Else, so an unknown selector raises no error and builds nothing; a
            ' caller can tell whether anything was built by comparing NumInputs before and after
            ' the call.
            Select Case NCSSmanual_menu

                ' Builds three stretches of options, each opened by a Push, and hands slots 102 to
                ' 114 to the section builder at the end.
                Case 282

                    ' The same string id is the linked example for cases 297, 298 and 299, so
                    ' these four cases point at one example text.
                    LinkedManualExample = StringTable.ReadString(581623) 'Linear Calibration Curve
                    ' NumInputs is both the array bound and the top of the block given to
                    ' ReportPages.BuildSection: slots 102 through 114 are passed to it at the end,
                    ' so the controls built in this case stay at slot 101 or below.
                    NumInputs = 114
                    ' ReDim without Preserve creates a new array of NumInputs + 1 entries, indices
                    ' 0 to 114 here, and because inList is ByRef the caller's variable now refers
                    ' to it; nothing it held before survives. Slots this case never assigns, such
                    ' as 0, stay Nothing.
                    ReDim inList(NumInputs)

                    ' This case calls Push three times, with (175, 380, True), (200, 110, True)
                    ' and (120, 220, True). The last is the same call that every case ending with
                    ' BuildSection makes just before its final heading.
                    .Push(175, 380, True)

                    ' Slot numbers identify controls, not build order: the heading goes into slot
                    ' 92 yet is built before the control in slot 1, and the builds run in the
                    ' order the calls appear.
                    inList(92) = .BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                    'Get X value
                    inList(1) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(700415), StringTable.ReadString(579571), 2562, 3, 0, 0, 0, "", 0, 0)

                    'Get X Future variable name
                    inList(7) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(607843), StringTable.ReadString(574783), 2564, 200, 0, 0, "", 0, 0, 0)

                    'Get X scale
                    inList(99) = .BuildSubHeadingPanel(StringTable.ReadString(700456), 0, 0, 0, 0)

                    ' The X scale list and the Y scale list below share ids 1763 and 110 and
                    ' differ only in 2549 versus 2550, so the two scales are told apart by that
                    ' single id.
                    inList(25) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(700481), 0, 1763, 2549, 110, 0, 0, "", 0, 0, 0)

                    'Get Y scale
                    inList(15) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(700530), 0, 1763, 2550, 110, 0, 0, "", 0, 0, 0)

                    ou = ""
                    ' The two blocks under headings 96 and 95 build the same five controls with
                    ' identical ids (1762/1060, 164/672 to 674, 11/1061). Only the slots differ:
                    ' 30 and 21 to 24 in the first block, 10 and 11 to 14 in the second.
                    inList(96) = .BuildHeadingPanel(StringTable.ReadString(700569), 0, 0, 0)

                    ' Appends the same piece seven times; if the piece is written p, ou ends as
                    ' ppppppp, one piece per row of the list built next.
                    For row As Integer = 1 To 7
                        ou = ou & StringTable.ReadString(700656)
                    Next row
                    ' JoinColumnNames receives the seven-piece string and an empty second
                    ' argument, and its result becomes the ninth argument of the list; the 3,
                    ' 1762, 1060 and 300 are identical to the mirrored list in slot 10.
                    inList(30) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(611251), 3, 1762, 1060, 300, 0, 0, .JoinColumnNames(ou, ""), 0, 0, 0)

                    ' Subheading, three combos and a numeric list. The combos share id 164 and
                    ' step through 672, 673 and 674, and the first two also share second string
                    ' 581209.
                    inList(98) = .BuildSubHeadingPanel(StringTable.ReadString(581152), 0, 0, 0, 0)
                    inList(21) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(581209), 164, 672, 100, 0, 0, "", 0, 0, 0)
                    inList(22) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581218), StringTable.ReadString(581209), 164, 673, 100, 0, 0, "", 0, 0, 0)
                    inList(23) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581229), StringTable.ReadString(581242), 164, 674, 100, 0, 0, "", 0, 0, 0)
                    inList(24) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(581288), 0, 11, 1061, 110, 0, 0, "", 0, 0, 0)

                    inList(95) = .BuildHeadingPanel(StringTable.ReadString(700681), 0, 0, 0)

                    ' Reset before the second loop so that this list is built from seven copies of
                    ' its own piece only.
                    ou = ""
                    For row As Integer = 1 To 7
                        ou = ou & StringTable.ReadString(700758)
                    Next row
                    ' Same arguments as the list in slot 30 apart from the joined string, so the
                    ' two lists differ only in their row pieces.
                    inList(10) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(611251), 3, 1762, 1060, 300, 0, 0, .JoinColumnNames(ou, ""), 0, 0, 0)

                    ' Mirror of the block at slot 98 and slots 21 to 24, with the same strings and
                    ' ids, so both groups offer identical choices under different slots.
                    inList(94) = .BuildSubHeadingPanel(StringTable.ReadString(581152), 0, 0, 0, 0)
                    inList(11) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(581209), 164, 672, 100, 0, 0, "", 0, 0, 0)
                    inList(12) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581218), StringTable.ReadString(581209), 164, 673, 100, 0, 0, "", 0, 0, 0)
                    inList(13) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581229), StringTable.ReadString(581242), 164, 674, 100, 0, 0, "", 0, 0, 0)
                    inList(14) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(581288), 0, 11, 1061, 110, 0, 0, "", 0, 0, 0)

                    ' The string of this heading is reused as the label of the first check box in
                    ' the options stretch below.
                    inList(62) = .BuildHeadingPanel(StringTable.ReadString(700783), 0, 0, 0)

                    ' BuildDendroCommand receives the whole inList array and the index 46 in
                    ' addition to the slot its own result goes to (45); slot 46 is not assigned
                    ' anywhere else in this case.
                    inList(45) = .BuildDendroCommand(ZENDEZO.Enums._DDenSubType.General, 46, inList, 0)

                    ' Two combos sharing id 238 and second string 20638 that differ in label and
                    ' in the consecutive ids 2462 and 2463; the combo in slot 56 further down uses
                    ' 238 with 2461, completing the run.
                    inList(16) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(147866), StringTable.ReadString(20638), 238, 2462, 110, 0, 0, "", 0, 0, 0)
                    inList(26) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(148030), StringTable.ReadString(20638), 238, 2463, 110, 0, 0, "", 0, 0, 0)

                    '------------ Calibration Curve Options -------------
                    .Push(200, 110, True)

                    ' Second stretch, opened by Push(200, 110, True) just above.
                    inList(57) = .BuildHeadingPanel(StringTable.ReadString(251297), 0, 0, 0)

                    ' Four check boxes that all pass 1 and 226; id 226 also labels option boxes in
                    ' cases 287, 288, 297, 298 and 299.
                    inList(41) = .BuildCheckBox(StringTable.ReadString(700783), 1, 226, 0, "", 0, 0)
                    inList(19) = .BuildCheckBox(StringTable.ReadString(700820), 1, 226, 0, "", 0, 0)
                    inList(20) = .BuildCheckBox(StringTable.ReadString(700851), 1, 226, 0, "", 0, 0)
                    inList(40) = .BuildCheckBox(StringTable.ReadString(700882), 1, 226, 0, "", 0, 0)

                    inList(58) = .BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)

                    'Show X axis
                    inList(18) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

                    ' The combo in slot 43 uses 829/1900, and slot 56 continues the 238 family
                    ' with 2461.
                    inList(43) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581559), StringTable.ReadString(6315), 829, 1900, 110, 0, 0, "", 0, 0, 0)
                    inList(56) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(611671), StringTable.ReadString(93021), 238, 2461, 110, 0, 0, "", 0, 0, 0)

                    ' Final stretch: the switchboard heading and its single check box are built
                    ' directly before the section builder.
                    .Push(120, 220, True)

                    inList(63) = .BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0) ' Switchboard

                    'do line
                    inList(101) = .BuildCheckBox(StringTable.ReadString(581598), 0, 324, 0, "", 0, 0)

                    ' Passes the thirteen reserved slots 102 to 114 in ascending order, then the
                    ' array, the layout and two flags. The first flag is True here, as in 287,
                    ' 297, 298 and 299, and False only in 286. Because NumInputs is 114, the last
                    ' reserved slot is the top of the array, so growing the section block means
                    ' growing NumInputs too.
                    ReportPages.BuildSection(102, 103, 104, 105, 106, 107,
                                             108, 109, 110, 111, 112, 113, 114, inList, layout, True, False)


                ' NumInputs 373 leaves slots 361 to 373 for the section builder; every other slot
                ' written in this case is at most 348.
                Case 286

                    LinkedManualExample = StringTable.ReadString(700915) '(Missing Values in Linear Calibration Curves)
                    ' The bound is read from NumInputs by the ReDim right after it, so both must
                    ' change together if the reserved block moves.
                    NumInputs = 373
                    ReDim inList(NumInputs)

                    ' Push is called here with two arguments; the True third argument appears in
                    ' this case only on the Push before the final switchboard stretch.
                    .Push(243, 200)

                    ' Each of the three parts opens with a heading and a multi-line variable box.
                    ' All three boxes pass 330 as their sixth argument, and the first passes 2 as
                    ' its fifth argument where the other two pass 3.
                    inList(316) = .BuildHeadingPanel(StringTable.ReadString(617449), 0, 0, 0)

                    '=== Part 1 =============
                    inList(204) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(648690), StringTable.ReadString(574220), 222, 2, 330, 0, 0, "", 0, 0)

                    inList(317) = .BuildHeadingPanel(StringTable.ReadString(652654), 0, 0, 0)

                    '=== Part 2 =============
                    inList(205) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(652713), StringTable.ReadString(652784), 1515, 3, 330, 0, 0, "", 0, 0)

                    inList(318) = .BuildHeadingPanel(StringTable.ReadString(652883), 0, 0, 0)

                    '=== Part 3 ===========
                    inList(247) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(652950), StringTable.ReadString(653029), 2154, 3, 330, 0, 0, "", 0, 0)

                    ' The response and predictor lists use consecutive ids 1135/1136 and
                    ' 2155/2156, following the 2154 of the third-part box just above.
                    inList(314) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(653136), 0, 1135, 2155, 0, 0, 0, "", 0, 0, 0) 'response
                    inList(315) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(653185), 0, 1136, 2156, 0, 0, 0, "", 0, 0, 0) 'predictor

                    inList(319) = .BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)

                    ' The two combos differ in every id: 40/16 for slot 54 and 1181/2551 for slot
                    ' 53.
                    inList(54) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(701020), StringTable.ReadString(93021), 40, 16, 110, 0, 0, "", 0, 0, 0)
                    inList(53) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(701091), StringTable.ReadString(603623), 1181, 2551, 110, 0, 0, "", 0, 0, 0)

                    ' Push(140, 120) opens the second stretch of this case.
                    .Push(140, 120)

                    inList(321) = .BuildHeadingPanel(StringTable.ReadString(577606), 0, 0, 0)

                    ' List with 1 as its third argument, ids 161 and 1517, followed by a check box
                    ' with id 267.
                    inList(243) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577645), 1, 161, 1517, 0, 0, 0, "", 0, 0, 0)

                    inList(246) = .BuildCheckBox(StringTable.ReadString(634195), 0, 267, 0, "", 0, 0)

                    inList(322) = .BuildSubHeadingPanel(StringTable.ReadString(701130), 0, 0, 0, 0)

                    ' Combo and scroll text box: the combo passes 290/1523 and zeros, and the
                    ' scroll box passes 1498, 12 and 450.
                    inList(244) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632823), StringTable.ReadString(20632), 290, 1523, 0, 0, 0, "", 0, 0, 0)

                    inList(245) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(577682), StringTable.ReadString(653586), 1498, 12, 450, 0, 0, "", 0, 0, 0, 0)

                    ' Push(135, 110) opens the output-options stretch that holds the two grouped
                    ' blocks.
                    .Push(135, 110)

                    inList(323) = .BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)

                    ' The sequence is SaveState, first group, CaptureSnapshot(True), RestoreState,
                    ' SetCursorTop(330), second group, RestoreSnapshot(True). The second group
                    ' thus starts from the state saved before the first, moved to top 330, and
                    ' after RestoreSnapshot the builds continue from the snapshot taken when the
                    ' first group ended.
                    .SaveState()

                    ' All five subheadings in this two-group block pass 290 as their second
                    ' argument.
                    inList(326) = .BuildSubHeadingPanel(StringTable.ReadString(646203), 290, 0, 0, 0)

                    ' The first group's check box ids run 370 to 376 with 374 skipped; the first
                    ' argument is 1 or 0 per box, and the two future-x boxes start at 0.
                    inList(257) = .BuildCheckBox(StringTable.ReadString(635239), 1, 370, 0, "", 0, 0) 'x values
                    inList(212) = .BuildCheckBox(StringTable.ReadString(203830), 0, 371, 0, "", 0, 0) 'future x
                    inList(213) = .BuildCheckBox(StringTable.ReadString(607088), 0, 372, 0, "", 0, 0) 'future x point

                    inList(327) = .BuildSubHeadingPanel(StringTable.ReadString(609123), 290, 0, 0, 0)

                    inList(214) = .BuildCheckBox(StringTable.ReadString(656126), 1, 373, 0, "", 0, 0) 'y values
                    inList(215) = .BuildCheckBox(StringTable.ReadString(701272), 1, 375, 0, "", 0, 0) 'response
                    inList(242) = .BuildCheckBox(StringTable.ReadString(656202), 1, 422, 0, "", 0, 0) 'predictor

                    inList(328) = .BuildSubHeadingPanel(StringTable.ReadString(203591), 290, 0, 0, 0)

                    inList(216) = .BuildCheckBox(StringTable.ReadString(653746), 1, 376, 0, "", 0, 0)

                    ' Taken after the first group and before RestoreState rewinds, so the state
                    ' reached at the end of the first group is kept.
                    .CaptureSnapshot(True)
                    .RestoreState()
                    ' 330 is the top the second group starts from; it is a literal, not computed
                    ' from the first group's height.
                    .SetCursorTop(330)

                    inList(329) = .BuildSubHeadingPanel(StringTable.ReadString(585791), 290, 0, 0, 0)

                    inList(256) = .BuildCheckBox(StringTable.ReadString(701337), 1, 380, 0, "", 0, 0)

                    inList(330) = .BuildSubHeadingPanel(StringTable.ReadString(646586), 290, 0, 0, 0)

                    ' This list passes 150 and 50 in the sixth and eighth places, unlike the other
                    ' lists built in this case.
                    inList(106) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(535951), 1, 1381, 414, 150, 0, 50, "", 0, 0, 0)

                    inList(221) = .BuildCheckBox(StringTable.ReadString(656599), 0, 393, 0, "", 0, 0)
                    inList(222) = .BuildCheckBox(StringTable.ReadString(656652), 1, 394, 0, "", 0, 0)
                    inList(223) = .BuildCheckBox(StringTable.ReadString(14010), 0, 395, 0, "", 0, 0) 'do flags

                    ' Brings the layout back to the snapshot taken after the first group, so the
                    ' heading in slot 347 is built from that state and not from the end of the
                    ' second group.
                    .RestoreSnapshot(True)

                    ' AddExtra receives, in build order, the seventeen slots filled between
                    ' SaveState and RestoreSnapshot: five subheadings, eleven check boxes and the
                    ' list in slot 106. The list matches that block control for control.
                    .AddExtra(326, 257, 212, 213, 327, 214, 215, 242, 328, 216, 329, 256, 330, 106, 221, 222, 223)

                    inList(347) = .BuildHeadingPanel(StringTable.ReadString(701416), 0, 0, 0)

                    ' offset and ht feed the three combos as their sixth and eighth arguments and
                    ' also place the label after them: with offset 90 and ht 130 the label
                    ' receives .Padding + 90 + 130 + 2, that is .Padding + 222.
                    Dim offset As Integer = 90
                    Dim ht As Integer = 130

                    inList(207) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(575836), StringTable.ReadString(575861), 9, 411, offset, 0, ht, "", 0, 0, 0)
                    inList(100) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(580190), StringTable.ReadString(102424), 9, 1552, offset, 0, ht, "", 0, 0, 0)

                    inList(28) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 412, offset, 0, ht, "", 0, 0, 0)

                    ' Deactivate and Activate bracket a build that carries its own placement.
                    ' Throughout this method every control built between the two receives a
                    ' non-zero placement argument, either a literal or a value derived from
                    ' .Padding.
                    .Deactivate()

                    'do text
                    inList(29) = .BuildLabel(StringTable.ReadString(29421), .Padding + offset + ht + 2, 0, 0, 0)

                    .Activate()

                    ' Push(170, 70) opens the stretch with the format combo and the decimal
                    ' settings.
                    .Push(170, 70)

                    inList(325) = .BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)

                    ' Same arguments (627, 413, 50, 0, 260) as the combo in slot 259 of case 288,
                    ' so both pages build that choice the same way.
                    inList(248) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(646806), StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)

                    inList(331) = .BuildHeadingPanel(StringTable.ReadString(657114), 0, 0, 0)

                    ' Reuses string 578896 and ids 3/207, which also appear in cases 282, 287 and
                    ' 288. Here it passes 90 and 75 in the sixth and eighth places; 282 and 287
                    ' pass zeros, and 288 passes only the 75.
                    inList(211) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 90, 0, 75, "", 0, 0, 0)

                    inList(332) = .BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)

                    ' Seven decimal lines sharing 132 and 1602. The precision in build order is
                    ' All, Three, Four, Four, All, All, All, and the slots are assigned out of
                    ' numeric order (251, 252, 253, 250, 249, 259, 254).
                    inList(251) = .BuildDecimalLine(StringTable.ReadString(657149), ZENDEZO.Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    inList(252) = .BuildDecimalLine(StringTable.ReadString(577101), ZENDEZO.Enums._Decimals.Three, 132, 1602, 0, 0, 0)
                    inList(253) = .BuildDecimalLine(StringTable.ReadString(638789), ZENDEZO.Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    inList(250) = .BuildDecimalLine(StringTable.ReadString(701471), ZENDEZO.Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    inList(249) = .BuildDecimalLine(StringTable.ReadString(647153), ZENDEZO.Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    inList(259) = .BuildDecimalLine(StringTable.ReadString(647144), ZENDEZO.Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    inList(254) = .BuildDecimalLine(StringTable.ReadString(598674), ZENDEZO.Enums._Decimals.All, 132, 1602, 0, 0, 0)

                    ' Push(110, 110) opens the plot stretch.
                    .Push(110, 110)
                    inList(324) = .BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)

                    ' Paired with the RestorePosition after the axis plot groups; the pair
                    ' encloses the SaveState/RestoreState calls of those groups, so the two
                    ' mechanisms nest rather than interleave.
                    .SavePosition()

                    'Show Y axis
                    inList(41) = .BuildSubHeadingPanel(StringTable.ReadString(657598), 120, 0, 0, 0)

                    ' The X-axis subheading that follows is the partner of the Y-axis one above
                    ' and is built between Deactivate and Activate with explicit 450 and .Padding
                    ' + 145.
                    .Deactivate()

                    'Show X axis
                    inList(37) = .BuildSubHeadingPanel(StringTable.ReadString(657623), 450, .Padding + 145, 0, 0)

                    .Activate()

                    ' Saved state for three plot groups. The first starts from it directly, the
                    ' second after RestoreState plus SetCursorTop(190), and the third after
                    ' RestoreState plus SetCursorTop(335), 145 further down.
                    .SaveState()

                    inList(157) = .BuildCheckBox(StringTable.ReadString(657598), 1, 41, 0, "", 0, 0)

                    ' Each plot command receives the whole array and an extra index (62 here)
                    ' besides its own slot; that extra index is listed in AddExtra below, right
                    ' after the command's slot.
                    inList(101) = .BuildScatterCommand(ZENDEZO.Enums._PlotSubType.OneGroup, 62, inList, 0, 0, 1, 1)

                    ' Snapshot taken after the first plot group only, so the later RestoreSnapshot
                    ' returns to this point, not to the end of the third group.
                    .CaptureSnapshot(True)
                    .RestoreState()
                    .SetCursorTop(190)

                    inList(232) = .BuildCheckBox(StringTable.ReadString(39448), 1, 39, 0, "", 0, 0)
                    inList(21) = .BuildHistogramCommand(ZENDEZO.Enums._HistoPlotSubType.Regular, 2, inList, 0)

                    ' No SaveState or snapshot comes between the second and third groups, so the
                    ' third again rewinds to the state saved before the first.
                    .RestoreState()
                    .SetCursorTop(335)

                    inList(231) = .BuildCheckBox(StringTable.ReadString(701498), 1, 40, 0, "", 0, 0)
                    inList(91) = .BuildProbCommand(ZENDEZO.Enums._ProbPlotSubType.ManyGroups, 42, inList, 0, 0)

                    ' RestorePosition runs before RestoreSnapshot; swapping them changes which
                    ' saved value the layout ends on before the residual subheading.
                    .RestorePosition()
                    .RestoreSnapshot(True)

                    inList(39) = .BuildSubHeadingPanel(StringTable.ReadString(647566), 0, 0, 0, 0)

                    ' A fresh SaveState starts four residual groups: the first from the saved
                    ' state, then tops 190, 335 and 480, the last three 145 apart.
                    .SaveState()

                    inList(234) = .BuildCheckBox(StringTable.ReadString(592628), 1, 46, 0, "", 0, 0)
                    ' All four residual plots use ResidvsX with 0, 0, 1, 1 and differ only in the
                    ' extra index: 88, 333, 142 and 162.
                    inList(87) = .BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsX, 88, inList, 0, 0, 1, 1)

                    .RestoreState()
                    .SetCursorTop(190)

                    inList(233) = .BuildCheckBox(StringTable.ReadString(592593), 1, 45, 0, "", 0, 0)
                    inList(202) = .BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsX, 333, inList, 0, 0, 1, 1)

                    .RestoreState()
                    .SetCursorTop(335)

                    inList(235) = .BuildCheckBox(StringTable.ReadString(657776), 1, 43, 0, "", 0, 0)
                    inList(121) = .BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsX, 142, inList, 0, 0, 1, 1)

                    .RestoreState()
                    .SetCursorTop(480)

                    inList(239) = .BuildCheckBox(StringTable.ReadString(657803), 1, 42, 0, "", 0, 0)
                    inList(81) = .BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsX, 162, inList, 0, 0, 1, 1)

                    ' Lists twenty-four slots from the axis and residual groups, including the
                    ' axis subheadings 41 and 37 and the extra indices given to the command
                    ' builders (62, 2, 42, 88, 333, 142, 162), each next to its command's slot.
                    .AddExtra(41, 157, 101, 62, 37, 232, 21, 2, 231, 91, 42, 39, 234, 87, 88, 233, 202, 333, 235, 121, 142, 239, 81, 162)

                    .Push(120, 220, True)

                    ' Six switchboard check boxes, all starting at 0 and sharing id 1361; the box
                    ' in slot 183 uses the same string 14010 as the flags box in slot 223.
                    inList(348) = .BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0) ' Switchboard

                    inList(182) = .BuildCheckBox(StringTable.ReadString(647756), 0, 1361, 0, "", 0, 0)
                    inList(183) = .BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                    inList(185) = .BuildCheckBox(StringTable.ReadString(647852), 0, 1361, 0, "", 0, 0)
                    inList(186) = .BuildCheckBox(StringTable.ReadString(647941), 0, 1361, 0, "", 0, 0)
                    inList(188) = .BuildCheckBox(StringTable.ReadString(648111), 0, 1361, 0, "", 0, 0)
                    inList(189) = .BuildCheckBox(StringTable.ReadString(648208), 0, 1361, 0, "", 0, 0)

                    ' Reserved slots 361 to 373; both flags are False, and this is the only case
                    ' here that passes False as the first.
                    ReportPages.BuildSection(361, 362, 363, 364, 365, 366,
                                             367, 368, 369, 370, 371, 372, 373, inList, layout, False, False)


                ' NumInputs 128 puts the final check box in slot 128, above the section block that
                ' starts at 115.
                Case 287
                    LinkedManualExample = StringTable.ReadString(606450) '(Inverse Calibration Curve Prediction)
                    NumInputs = 128
                    ReDim inList(NumInputs)

                    'Summary Report Starts here

                    .Push(195, 110, -3)

                    ' The first heading goes into slot 103 and is followed by a label title and a
                    ' single text box with 1998, 5 and 590.
                    inList(103) = .BuildHeadingPanel(StringTable.ReadString(701545), 0, 0, 0)

                    inList(109) = .BuildLabelTitle(StringTable.ReadString(701576), 0, 0, 0, 0)

                    inList(1) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(701659), StringTable.ReadString(701754), 1998, 5, 590, 0, 2, "", 0, 0, 0, 0)

                    inList(104) = .BuildSubHeadingPanel(StringTable.ReadString(701767), 0, 0, 0, 0)

                    inList(3) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(701852), StringTable.ReadString(371963), 884, 1999, 0, 0, 0, "", 0, 0, 0)

                    ' The combo in slot 40 shares 1583/2371 and its strings with slot 120 of case
                    ' 288 and slot 39 of cases 297 and 299. Here it is built deactivated with 110,
                    ' 380 and 105.
                    .Deactivate()

                    '(Plot Axis 1 Title Combo Box 1 set)
                    inList(40) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 110, 380, 105, "", 0, 0, 0)

                    .Activate()

                    inList(80) = .BuildHeadingPanel(StringTable.ReadString(701907), 0, 0, 0)

                    ' siz is the position argument for each label column and is reassigned before
                    ' each column: 35, 232 and 470 in this block, 35, 162 and 405 in the next. In
                    ' these column blocks stemneg, -7, goes to every label after the first, and
                    ' the first passes 0.
                    Dim siz As Integer = 35
                    Dim stemneg As Integer = -7

                    ' Two subheadings head the label columns: the first is built normally with
                    ' 420, the second deactivated with 170 and 470.
                    inList(7) = .BuildSubHeadingPanel(StringTable.ReadString(701958), 420, 0, 0, 0)

                    .Deactivate()

                    inList(16) = .BuildSubHeadingPanel(StringTable.ReadString(702003), 170, 470, 0, 0)

                    .Activate()

                    ' Three label columns: eleven labels at 35, RestoreState, eleven at 232,
                    ' CaptureSnapshot(True), RestoreState, five at 470, RestoreSnapshot(True). The
                    ' snapshot is taken after the second column, so later builds resume from
                    ' there.
                    .SaveState()

                    inList(6) = .BuildLabel(StringTable.ReadString(702044), siz, 0, 0, 0)
                    inList(8) = .BuildLabel(StringTable.ReadString(702085), siz, 0, stemneg, 0)
                    inList(9) = .BuildLabel(StringTable.ReadString(702138), siz, 0, stemneg, 0)
                    inList(10) = .BuildLabel(StringTable.ReadString(702181), siz, 0, stemneg, 0)
                    inList(70) = .BuildLabel(StringTable.ReadString(702216), siz, 0, stemneg, 0)
                    inList(11) = .BuildLabel(StringTable.ReadString(702263), siz, 0, stemneg, 0)
                    inList(12) = .BuildLabel(StringTable.ReadString(702302), siz, 0, stemneg, 0)
                    inList(37) = .BuildLabel(StringTable.ReadString(702337), siz, 0, stemneg, 0)
                    inList(77) = .BuildLabel(StringTable.ReadString(702384), siz, 0, stemneg, 0)
                    inList(79) = .BuildLabel(StringTable.ReadString(702421), siz, 0, stemneg, 0)
                    inList(71) = .BuildLabel(StringTable.ReadString(702470), siz, 0, stemneg, 0)

                    ' Rewinds to the state saved before the first column, so the second column
                    ' starts from the same point with only siz changed.
                    .RestoreState()

                    siz = 232

                    inList(38) = .BuildLabel(StringTable.ReadString(702509), siz, 0, 0, 0)
                    inList(74) = .BuildLabel(StringTable.ReadString(702560), siz, 0, stemneg, 0)
                    inList(39) = .BuildLabel(StringTable.ReadString(702601), siz, 0, stemneg, 0)
                    inList(72) = .BuildLabel(StringTable.ReadString(702642), siz, 0, stemneg, 0)
                    inList(13) = .BuildLabel(StringTable.ReadString(702685), siz, 0, stemneg, 0)
                    inList(69) = .BuildLabel(StringTable.ReadString(702718), siz, 0, stemneg, 0)
                    inList(5) = .BuildLabel(StringTable.ReadString(702739), siz, 0, stemneg, 0)
                    inList(76) = .BuildLabel(StringTable.ReadString(702798), siz, 0, stemneg, 0)
                    inList(14) = .BuildLabel(StringTable.ReadString(702833), siz, 0, stemneg, 0)
                    inList(75) = .BuildLabel(StringTable.ReadString(702872), siz, 0, stemneg, 0)
                    inList(15) = .BuildLabel(StringTable.ReadString(702915), siz, 0, stemneg, 0)

                    ' Capture comes before the rewind, which preserves the layout reached at the
                    ' end of the second column.
                    .CaptureSnapshot(True)
                    .RestoreState()

                    siz = 470

                    inList(17) = .BuildLabel(StringTable.ReadString(702954), siz, 0, 0, 0)

                    inList(73) = .BuildLabel(StringTable.ReadString(702983), siz, 0, stemneg, 0)
                    inList(18) = .BuildLabel(StringTable.ReadString(703022), siz, 0, stemneg, 0)
                    inList(19) = .BuildLabel(StringTable.ReadString(703053), siz, 0, stemneg, 0)
                    inList(36) = .BuildLabel(StringTable.ReadString(703080), siz, 0, stemneg, 0)

                    ' Returns to the end of the second column before the analysis heading is
                    ' built.
                    .RestoreSnapshot(True)

                    '----------------- Analysis Options -----------
                    inList(20) = .BuildHeadingPanel(StringTable.ReadString(703137), 0, 0, 0) 'Old Style

                    ' Same subheading pair as above: 110 normally, then 470 and 165 between
                    ' Deactivate and Activate.
                    inList(91) = .BuildSubHeadingPanel(StringTable.ReadString(703180), 110, 0, 0, 0)

                    .Deactivate()

                    inList(78) = .BuildSubHeadingPanel(StringTable.ReadString(703213), 470, 165, 0, 0)

                    .Activate()

                    ' Same three-column pattern, with four, five and three labels at 35, 162 and
                    ' 405.
                    .SaveState()

                    siz = 35

                    inList(101) = .BuildLabel(StringTable.ReadString(703304), siz, 0, 0, 0)

                    inList(110) = .BuildLabel(StringTable.ReadString(703329), siz, 0, stemneg, 0)
                    inList(111) = .BuildLabel(StringTable.ReadString(703350), siz, 0, stemneg, 0)
                    inList(112) = .BuildLabel(StringTable.ReadString(703365), siz, 0, stemneg, 0)

                    .RestoreState()

                    siz = 162

                    inList(34) = .BuildLabel(StringTable.ReadString(703390), siz, 0, 0, 0)

                    inList(35) = .BuildLabel(StringTable.ReadString(703455), siz, 0, stemneg, 0)
                    inList(33) = .BuildLabel(StringTable.ReadString(703516), siz, 0, stemneg, 0)
                    inList(31) = .BuildLabel(StringTable.ReadString(703567), siz, 0, stemneg, 0)
                    inList(32) = .BuildLabel(StringTable.ReadString(703604), siz, 0, stemneg, 0)

                    .CaptureSnapshot(True)
                    .RestoreState()

                    siz = 405

                    inList(81) = .BuildLabel(StringTable.ReadString(703627), siz, 0, 0, 0)
                    ' The two lower labels of the third column pass stemneg - 5, that is -7 - 5 =
                    ' -12, instead of -7.
                    inList(83) = .BuildLabel(StringTable.ReadString(703718), siz, 0, stemneg - 5, 0)
                    inList(102) = .BuildLabel(StringTable.ReadString(703801), siz, 0, stemneg - 5, 0)

                    .RestoreSnapshot(True)

                    ' This block alternates: the labels in slots 85, 86 and 87 are built active
                    ' with 0 as the second argument, and after each one a label at siz 255 is
                    ' built between Deactivate and Activate (slots 90, 88, 89), giving three
                    ' pairs.
                    inList(84) = .BuildHeadingPanel(StringTable.ReadString(703890), 0, 0, 0)

                    .SaveState()

                    siz = 255

                    inList(85) = .BuildLabel(StringTable.ReadString(703981), 0, 0, 0, 0)

                    .Deactivate()

                    inList(90) = .BuildLabel(StringTable.ReadString(704036), siz, 0, 0, 0)

                    .Activate()

                    ' Second and third active labels pass stemneg as their fourth argument; their
                    ' deactivated partners pass 0 there.
                    inList(86) = .BuildLabel(StringTable.ReadString(704083), 0, 0, stemneg, 0)

                    .Deactivate()

                    inList(88) = .BuildLabel(StringTable.ReadString(704156), siz, 0, 0, 0)

                    .Activate()

                    inList(87) = .BuildLabel(StringTable.ReadString(704211), 0, 0, stemneg, 0)

                    .Deactivate()

                    inList(89) = .BuildLabel(StringTable.ReadString(704238), siz, 0, 0, 0)

                    .Activate()

                    ' Push(140, 110) opens the stretch with the options check box and the
                    ' significance lines.
                    .Push(140, 110)

                    inList(92) = .BuildHeadingPanel(StringTable.ReadString(618236), 0, 0, 0)
                    inList(28) = .BuildCheckBox(StringTable.ReadString(704317), 1, 226, 0, "", 0, 0)

                    inList(94) = .BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    ' Same list arguments as slot 18 of case 282: string 578896, ids 3 and 207,
                    ' all placement arguments 0.
                    inList(24) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

                    inList(96) = .BuildSubHeadingPanel(StringTable.ReadString(704354), 0, 0, 0, 0)

                    inList(21) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(598179), 0, 89, 141, 0, 0, 0, "", 0, 0, 0) 'Significance Line 1

                    inList(22) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(598212), StringTable.ReadString(102438), 557, 1371, 0, 0, 0, "", 0, 0, 0) 'Significance Line 2
                    inList(23) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(598253), StringTable.ReadString(598292), 558, 1372, 0, 0, 0, "", 0, 0, 0) 'Significance Line 3

                    inList(95) = .BuildSubHeadingPanel(StringTable.ReadString(617327), 0, 0, 0, 0)

                    ' Three lists sharing 244/901 with 0 as the third argument; case 288 uses the
                    ' same 244/901 pair for its eight lists with 5 or 7 there.
                    inList(25) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(704441), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    inList(26) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(704476), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    inList(27) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(704513), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)

                    .Push(110, 110)

                    inList(93) = .BuildHeadingPanel(StringTable.ReadString(704550), 0, 0, 0)

                    ' Check box with string 39448 followed by a Regular histogram command with
                    ' extra index 54, the same pairing case 286 uses for slot 21.
                    inList(29) = .BuildCheckBox(StringTable.ReadString(39448), 1, 226, 0, "", 0, 0)

                    inList(53) = .BuildHistogramCommand(ZENDEZO.Enums._HistoPlotSubType.Regular, 54, inList, 0)

                    ' Final stretch before the section builder, opened with the same Push(120,
                    ' 220, True) as the other cases.
                    .Push(120, 220, True)

                    inList(105) = .BuildHeadingPanel(StringTable.ReadString(704573), 0, 0, 0)

                    ' Unlike the other check boxes in this case, this one passes a non-empty fifth
                    ' argument, string 704709; the final check boxes of cases 297, 298 and 299 do
                    ' the same with 708139.
                    inList(128) = .BuildCheckBox(StringTable.ReadString(704620), 0, 1397, 0, StringTable.ReadString(704709), 0, 0) 'pgrp

                    ' SavePosition, ShiftOffset, the combo in slot 4 with 110 and 235, then
                    ' RestorePosition, so BuildSection starts from the position saved right after
                    ' the check box.
                    .SavePosition()

                    .ShiftOffset()

                    inList(4) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(704758), StringTable.ReadString(306738), 885, 2000, 110, 0, 235, "", 0, 0, 0)

                    .RestorePosition()

                    ' Passes the reserved slots from 115 upward, below the check box in slot 128,
                    ' with flags True and False.
                    ReportPages.BuildSection(115, 116, 117, 118, 119, 120, 121, 0, 123, 124, 125, 126, 127, inList, layout, True, False)


                ' Uses slots up to 259 and, unlike the other populated cases, ends with a scatter
                ' command instead of a call to ReportPages.BuildSection. Its layout work relies on
                ' SetBoundaries before many groups.
                Case 288

                    LinkedManualExample = StringTable.ReadString(704845) '(Calibration Curve with Replication)
                    NumInputs = 259
                    ReDim inList(NumInputs)

                    ' Push(215, 200) opens the input stretch.
                    .Push(215, 200)

                    inList(229) = .BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                    ' The three single-variable boxes use ids 2687, 1013 and 2688. The two
                    ' multi-line boxes after them use 2689 and 2690, pass 2 and 3 as the fifth
                    ' argument, and share 335.
                    inList(1) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(598336), StringTable.ReadString(574452), 2687, 0, 0, 0, "", 0, 0, 0) 'x var

                    inList(11) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(633608), StringTable.ReadString(574452), 1013, 0, 0, 0, "", 0, 0, 0)

                    inList(20) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(704989), StringTable.ReadString(574783), 2688, 0, 0, 0, "", 0, 0, 0) 'y output

                    inList(3) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(705040), StringTable.ReadString(599668), 2689, 2, 335, 0, 0, "", 0, 0) 'control label

                    inList(2) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(705103), StringTable.ReadString(599668), 2690, 3, 335, 0, 0, "", 0, 0) 'std output

                    inList(235) = .BuildHeadingPanel(StringTable.ReadString(705170), 0, 0, 0)

                    ' Each SetBoundaries follows a heading or subheading. This case uses the pairs
                    ' (60, 480), (60, 270), (110, 200), (215, 110) and (127, 420), and repeats
                    ' (60, 480) for the next heading instead of relying on the earlier call.
                    .SetBoundaries(60, 480)

                    '----- Label -----------------
                    inList(8) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(578386), "", 2693, 2, 0, 0, 0, "", 0, 0, 0, 0)

                    '----- Positions --------------
                    Const x1 As Integer = 95
                    ' x1 is 95 and is the fourth argument of all six position check boxes in this
                    ' case (slots 17, 176, 179, 182, 185, 188), so changing it moves them all
                    ' together.
                    inList(17) = .BuildCheckBox(StringTable.ReadString(341265), 1, 2552, x1, "", 0, 0)

                    inList(131) = .BuildHeadingPanel(StringTable.ReadString(705209), 0, 0, 0)

                    .SetBoundaries(60, 480)

                    '----- Label -----------------
                    inList(175) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(578386), "", 2695, 2, 0, 0, 0, "", 0, 0, 0, 0)

                    '----- Positions -----------------
                    inList(176) = .BuildCheckBox(StringTable.ReadString(705276), 0, 2614, x1, "", 0, 0)

                    '----- X Variable ---------
                    .Deactivate()

                    ' Deactivated text box with 2694, 135, 380 and 60. The same call with string
                    ' 705313 and these numbers is repeated ten times in this case, each right
                    ' after an active control.
                    inList(177) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705313), StringTable.ReadString(674271), 2694, 135, 380, 60, "", 0, 0, 0)

                    .Activate()

                    inList(146) = .BuildHeadingPanel(StringTable.ReadString(705342), 0, 0, 0)

                    .SetBoundaries(60, 270)

                    ' List with 1 as its third argument; the four later lists with 1183/2594
                    ' (slots 209, 214, 218, 222) pass 0.
                    inList(207) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(234407), 1, 1183, 2594, 0, 0, 0, "", 0, 0, 0)

                    .Deactivate()

                    inList(208) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705313), StringTable.ReadString(674271), 2694, 135, 380, 60, "", 0, 0, 0)

                    .Activate()

                    inList(234) = .BuildHeadingPanel(StringTable.ReadString(705411), 0, 0, 0)

                    .SetBoundaries(110, 200)

                    inList(12) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(695132), 1, 1184, 2595, 0, 0, 0, "", 0, 0, 0)

                    ' Push(215, 340) opens the stretch holding the flags and the six name/combo
                    ' rows.
                    .Push(215, 340)

                    inList(183) = .BuildHeadingPanel(StringTable.ReadString(705442), 0, 0, 0)

                    '----- Do Flags ----------------
                    inList(239) = .BuildSubHeadingPanel(StringTable.ReadString(705497), 0, 0, 0, 0)

                    ' The first combo uses 2704; the six deactivated combos in the rows below all
                    ' use 2703 and share 1220.
                    inList(224) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694651), StringTable.ReadString(207229), 1220, 2704, 0, 0, 0, "", 0, 0, 0)

                    inList(240) = .BuildSubHeadingPanel(StringTable.ReadString(705550), 0, 0, 0, 0)

                    ' ypos 3 and ysiz 180 serve the six rows below: each text box passes ypos as
                    ' its seventh argument and each deactivated combo passes ysiz as its eighth.
                    ' The second title is placed at .Padding + 180 - 3, that is .Padding + 177.
                    Dim ypos As Integer = 3
                    Dim ysiz As Integer = 180

                    inList(256) = .BuildLabelTitle(StringTable.ReadString(663220), 0, 0, 0, 0)

                    .Deactivate()

                    inList(257) = .BuildLabelTitle(StringTable.ReadString(694651), .Padding + ysiz - 3, 0, 0, 0)

                    .Activate()

                    ' First of six pairs (148/180, 203/204, 205/206, 211/212, 216/217, 220/221):
                    ' an active text box with 2702 and 135, then a deactivated combo with
                    ' 1220/2703.
                    inList(148) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705617), StringTable.ReadString(674271), 2702, 135, 0, ypos, "", 0, 0, 0)

                    .Deactivate()

                    inList(180) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694727), StringTable.ReadString(207229), 1220, 2703, 0, 0, ysiz, "", 0, 0, 0)

                    .Activate()

                    '= Check ====
                    inList(203) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705672), StringTable.ReadString(674271), 2702, 135, 0, ypos, "", 0, 0, 0)

                    .Deactivate()

                    inList(204) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694727), StringTable.ReadString(207229), 1220, 2703, 0, 0, ysiz, "", 0, 0, 0)

                    .Activate()

                    inList(205) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705727), StringTable.ReadString(674271), 2702, 135, 0, ypos, "", 0, 0, 0)

                    .Deactivate()

                    inList(206) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694727), StringTable.ReadString(207229), 1220, 2703, 0, 0, ysiz, "", 0, 0, 0)

                    .Activate()

                    '= Witness ========
                    inList(211) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705782), StringTable.ReadString(674271), 2702, 135, 0, ypos, "", 0, 0, 0)

                    .Deactivate()

                    inList(212) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694727), StringTable.ReadString(207229), 1220, 2703, 0, 0, ysiz, "", 0, 0, 0)

                    .Activate()

                    inList(216) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705837), StringTable.ReadString(674271), 2702, 135, 0, ypos, "", 0, 0, 0)

                    .Deactivate()

                    inList(217) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694727), StringTable.ReadString(207229), 1220, 2703, 0, 0, ysiz, "", 0, 0, 0)

                    .Activate()

                    inList(220) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705892), StringTable.ReadString(674271), 2702, 135, 0, ypos, "", 0, 0, 0)

                    .Deactivate()

                    inList(221) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694727), StringTable.ReadString(207229), 1220, 2703, 0, 0, ysiz, "", 0, 0, 0) 'do 

                    .Activate()

                    ' Push(60, 480) repeats the boundary pair used before slots 8 and 175.
                    .Push(60, 480)

                    inList(153) = .BuildHeadingPanel(StringTable.ReadString(705947), 0, 0, 0)

                    inList(178) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(578386), "", 2695, 2, 0, 0, 0, "", 0, 0, 0, 0)

                    inList(179) = .BuildCheckBox(StringTable.ReadString(705276), 0, 2614, x1, "", 0, 0)

                    .Deactivate()

                    inList(190) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705313), StringTable.ReadString(674271), 2694, 135, 380, 60, "", 0, 0, 0) 'iso

                    .Activate()

                    inList(110) = .BuildSpacer(15)

                    inList(181) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(578386), "", 2695, 2, 0, 0, 0, "", 0, 0, 0, 0)

                    inList(182) = .BuildCheckBox(StringTable.ReadString(705276), 0, 2614, x1, "", 0, 0)

                    .Deactivate()

                    inList(191) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705313), StringTable.ReadString(674271), 2694, 135, 380, 60, "", 0, 0, 0)

                    .Activate()

                    inList(111) = .BuildSpacer(15)

                    inList(184) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(578386), "", 2695, 2, 0, 0, 0, "", 0, 0, 0, 0) 'time

                    inList(185) = .BuildCheckBox(StringTable.ReadString(705276), 0, 2614, x1, "", 0, 0)

                    .Deactivate()

                    inList(189) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705313), StringTable.ReadString(674271), 2694, 135, 380, 60, "", 0, 0, 0) 'Instrument Curve

                    .Activate()

                    inList(112) = .BuildSpacer(15)

                    inList(187) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(578386), "", 2695, 2, 0, 0, 0, "", 0, 0, 0, 0)

                    inList(188) = .BuildCheckBox(StringTable.ReadString(705276), 0, 2614, x1, "", 0, 0)

                    .Deactivate()

                    inList(192) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705313), StringTable.ReadString(674271), 2694, 135, 380, 60, "", 0, 0, 0)

                    .Activate()

                    inList(226) = .BuildHeadingPanel(StringTable.ReadString(706014), 0, 0, 0)

                    ' Four list and text box pairs with identical arguments (209/210, 214/215,
                    ' 218/219, 222/223); only the slots differ.
                    .SetBoundaries(60, 270)

                    inList(209) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(234407), 0, 1183, 2594, 0, 0, 0, "", 0, 0, 0)

                    .Deactivate()

                    inList(210) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705313), StringTable.ReadString(674271), 2694, 135, 380, 60, "", 0, 0, 0)

                    .Activate()

                    inList(214) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(234407), 0, 1183, 2594, 0, 0, 0, "", 0, 0, 0)

                    .Deactivate()

                    inList(215) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705313), StringTable.ReadString(674271), 2694, 135, 380, 60, "", 0, 0, 0)

                    .Activate()

                    inList(218) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(234407), 0, 1183, 2594, 0, 0, 0, "", 0, 0, 0)

                    .Deactivate()

                    inList(219) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705313), StringTable.ReadString(674271), 2694, 135, 380, 60, "", 0, 0, 0)

                    .Activate()

                    inList(222) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(234407), 0, 1183, 2594, 0, 0, 0, "", 0, 0, 0)

                    .Deactivate()

                    inList(223) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(705313), StringTable.ReadString(674271), 2694, 135, 380, 60, "", 0, 0, 0)

                    .Activate()

                    Dim tabl As String

                    ' Push(130, 200, True) opens the tables stretch; tabl is reused for every
                    ' joined string from here on.
                    .Push(130, 200, True)

                    '---------------- Tables ----------
                    inList(258) = .BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)

                    tabl = ""

                    ' send, b020 and b040 are each read once and reused inside the concatenation
                    ' below.
                    Dim send As String = StringTable.ReadString(695041)
                    Dim b020 As String = StringTable.ReadString(706081)
                    Dim b040 As String = StringTable.ReadString(695127)

                    ' Five segments joined by four 37484 separators: b020 and b040 three times,
                    ' then send with b040, then send with b020.
                    tabl = b020 & b040 & StringTable.ReadString(37484) & b020 & b040 & StringTable.ReadString(37484) & b020 & b040 & StringTable.ReadString(37484) & send & b040 & StringTable.ReadString(37484) & send & b020

                    inList(13) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(695165), 0, 1217, 2685, 0, 0, 0, .JoinColumnNames(tabl, ""), 0, 0, 0)

                    inList(6) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(695198), StringTable.ReadString(574452), 2692, 0, 0, 0, "", 0, 0, 0) 'title
                    ' The only box in this method built with the TextBoxSingleVarOutput_49 type.
                    inList(5) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(695237), StringTable.ReadString(574783), 2691, 0, 0, 0, "", 0, 0, 0) 'crit values

                    '--------- Count ------
                    inList(225) = .BuildCheckBox(StringTable.ReadString(706128), 0, 2682, 0, "", 0, 0)

                    inList(132) = .BuildSubHeadingPanel(StringTable.ReadString(695274), 0, 0, 0, 0)

                    ' The same (215, 110) boundaries are set again before the next subheading's
                    ' combos and before the heading in slot 242.
                    .SetBoundaries(215, 110)

                    inList(49) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695353), StringTable.ReadString(20641), 69, 2722, 0, 0, 0, "", 0, 0, 0)
                    inList(200) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695414), StringTable.ReadString(93026), 69, 2723, 0, 0, 0, "", 0, 0, 0)

                    inList(198) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(28406), 1218, 2684, 0, 0, 0, "", 0, 0, 0)
                    inList(228) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695475), StringTable.ReadString(659221), 1182, 2681, 0, 0, 0, "", 0, 0, 0)

                    inList(133) = .BuildSubHeadingPanel(StringTable.ReadString(679469), 0, 0, 0, 0)

                    .SetBoundaries(215, 110)

                    inList(47) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695520), StringTable.ReadString(606589), 266, 2724, 0, 0, 0, "", 0, 0, 0)

                    inList(48) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(628139), StringTable.ReadString(606589), 267, 2679, 0, 0, 0, "", 0, 0, 0)

                    inList(53) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626495), StringTable.ReadString(695551), 1182, 2593, 0, 0, 0, "", 0, 0, 0)

                    inList(46) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695560), StringTable.ReadString(93021), 69, 2680, 0, 0, 0, "", 0, 0, 0)

                    inList(45) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(6175), 69, 950, 0, 0, 0, "", 0, 0, 0)

                    inList(120) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)

                    inList(242) = .BuildHeadingPanel(StringTable.ReadString(582211), 0, 0, 0)

                    .SetBoundaries(215, 110)

                    inList(201) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695601), StringTable.ReadString(695628), 140, 1131, 0, 0, 0, "", 0, 0, 0)
                    inList(253) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695639), StringTable.ReadString(621423), 140, 542, 0, 0, 0, "", 0, 0, 0)
                    inList(254) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695668), StringTable.ReadString(621423), 140, 542, 0, 0, 0, "", 0, 0, 0)

                    inList(199) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(695703), StringTable.ReadString(20647), 69, 2721, 0, 0, 0, "", 0, 0, 0)

                    ' Push(100, 110, True) opens the stretch of variable groups; here True appears
                    ' mid-case, not before a final heading.
                    .Push(100, 110, True)

                    inList(147) = .BuildHeadingPanel(StringTable.ReadString(662611), 0, 0, 0)

                    inList(236) = .BuildSubHeadingPanel(StringTable.ReadString(706193), 0, 0, 0, 0)

                    tabl = ""

                    ' Seven-row string: row 5 takes 706246, row 7 takes 95521, and rows 1 to 4 and
                    ' 6 take 706251. With pieces a, b and c that gives aaaabac.
                    For row As Integer = 1 To 7
                        If row = 5 Then
                            tabl = tabl & StringTable.ReadString(706246)
                        ElseIf row = 7 Then
                            tabl = tabl & StringTable.ReadString(95521)
                        Else
                            tabl = tabl & StringTable.ReadString(706251)
                        End If
                    Next

                    inList(145) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(706258), 0, 1221, 2700, 150, 0, 0, .JoinColumnNames(tabl, ""), 0, 0, 0)

                    inList(14) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(633445), "", 2701, 0, 0, 0, 0, "", 0, 0, 0, 0)

                    inList(237) = .BuildSubHeadingPanel(StringTable.ReadString(706281), 0, 0, 0, 0)

                    ' Values shared by the six variable groups. ypos becomes 45 and ysiz 223,
                    ' replacing 3 and 180; myrowstar 370 and myrowstay 505 are 135 apart, and each
                    ' group's two combos use one of them, both with 20.
                    ypos = 45
                    ysiz = 223
                    Dim myrowstar As Integer = 370
                    Dim myrowstay As Integer = 505
                    Dim myRowvars As Integer = 135
                    Dim myRowbuts As Integer = 135
                    Dim ytitle As Integer = 105
                    Dim ybutt As Integer = 105

                    ' SetPosition2(13) is called once, before the two column titles.
                    .SetPosition2(13)

                    inList(230) = .BuildLabelTitle(StringTable.ReadString(574324), 0, 0, 0, 0)

                    .Deactivate()

                    ' Uses 706258, the same string as the list label in slot 145, and receives
                    ' ysiz 223, the value each group's list also receives.
                    inList(231) = .BuildLabelTitle(StringTable.ReadString(706258), ysiz, 0, 0, 0)

                    .Activate()

                    '(Titles)
                    tabl = ""

                    ' Eight-row string: rows 1 to 4, 6 and 7 take one piece, row 5 another and row
                    ' 8 a third. Each of the six groups builds its own string this way from
                    ' different ids right before its list.
                    For row As Integer = 1 To 8
                        If row = 5 Then
                            tabl = tabl & StringTable.ReadString(706348)
                        ElseIf row = 8 Then
                            tabl = tabl & StringTable.ReadString(694113)
                        Else
                            tabl = tabl & StringTable.ReadString(706361)
                        End If
                    Next

                    inList(130) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(706382), StringTable.ReadString(674271), 2696, myRowvars, ypos, 0, "", 0, 0, 0)

                    .Deactivate()

                    inList(4) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694195), 0, 1219, 2697, myRowbuts, ysiz, 0, .JoinColumnNames(tabl, ""), 0, 0, 0)

                    inList(144) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(694232), "", 2698, 0, ytitle, myrowstar, 65, "", 0, 0, 0, 0)

                    inList(34) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694267), StringTable.ReadString(694288), 1222, 2699, ybutt, myrowstar, 20, "", 0, 0, 0)

                    ' The second combo passes an empty second string, unlike its partner at
                    ' myrowstar.
                    inList(35) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694297), "", 1222, 2699, ybutt, myrowstay, 20, "", 0, 0, 0)

                    .Activate()

                    ' Emptied before each group so a list never carries rows from the previous
                    ' group.
                    tabl = ""

                    For row As Integer = 1 To 8
                        If row = 5 Then
                            tabl = tabl & StringTable.ReadString(706431)
                        ElseIf row = 8 Then
                            tabl = tabl & StringTable.ReadString(94127)
                        Else
                            tabl = tabl & StringTable.ReadString(706444)
                        End If
                    Next

                    inList(60) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(706463), StringTable.ReadString(674271), 2696, myRowvars, ypos, 0, "", 0, 0, 0)

                    .Deactivate()

                    inList(7) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694195), 0, 1219, 2697, myRowbuts, ysiz, 0, .JoinColumnNames(tabl, ""), 0, 0, 0)

                    inList(36) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(694232), "", 2698, 0, ytitle, myrowstar, 65, "", 0, 0, 0, 0)

                    inList(38) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694267), StringTable.ReadString(694288), 1222, 2699, ybutt, myrowstar, 20, "", 0, 0, 0)

                    inList(39) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694297), "", 1222, 2699, ybutt, myrowstay, 20, "", 0, 0, 0)

                    .Activate()

                    tabl = ""

                    For row As Integer = 1 To 8
                        If row = 5 Then
                            tabl = tabl & StringTable.ReadString(706512)
                        ElseIf row = 8 Then
                            tabl = tabl & StringTable.ReadString(93026)
                        Else
                            tabl = tabl & StringTable.ReadString(706525)
                        End If
                    Next

                    inList(149) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(706544), StringTable.ReadString(674271), 2696, myRowvars, ypos, 0, "", 0, 0, 0)

                    .Deactivate()

                    inList(10) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694195), 0, 1219, 2697, myRowbuts, ysiz, 0, .JoinColumnNames(tabl, ""), 0, 0, 0)

                    inList(40) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(694232), "", 2698, 0, ytitle, myrowstar, 65, "", 0, 0, 0, 0)

                    inList(42) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694267), StringTable.ReadString(694288), 1222, 2699, ybutt, myrowstar, 20, "", 0, 0, 0)

                    inList(43) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694297), "", 1222, 2699, ybutt, myrowstay, 20, "", 0, 0, 0)

                    .Activate()

                    tabl = ""

                    For row As Integer = 1 To 8
                        If row = 5 Then
                            tabl = tabl & StringTable.ReadString(706593)
                        ElseIf row = 8 Then
                            tabl = tabl & StringTable.ReadString(95110)
                        Else
                            tabl = tabl & StringTable.ReadString(706606)
                        End If
                    Next

                    inList(150) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(706625), StringTable.ReadString(674271), 2696, myRowvars, ypos, 0, "", 0, 0, 0)

                    .Deactivate()

                    inList(16) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694195), 0, 1219, 2697, myRowbuts, ysiz, 0, .JoinColumnNames(tabl, ""), 0, 0, 0)

                    inList(44) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(694232), "", 2698, 0, ytitle, myrowstar, 65, "", 0, 0, 0, 0)

                    inList(50) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694267), StringTable.ReadString(694288), 1222, 2699, ybutt, myrowstar, 20, "", 0, 0, 0)

                    inList(51) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694297), "", 1222, 2699, ybutt, myrowstay, 20, "", 0, 0, 0)

                    .Activate()

                    tabl = ""

                    For row As Integer = 1 To 8
                        If row = 5 Then
                            tabl = tabl & StringTable.ReadString(706674)
                        ElseIf row = 8 Then
                            tabl = tabl & StringTable.ReadString(99454)
                        Else
                            tabl = tabl & StringTable.ReadString(706687)
                        End If
                    Next

                    inList(151) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(706706), StringTable.ReadString(674271), 2696, myRowvars, ypos, 0, "", 0, 0, 0)

                    .Deactivate()

                    inList(19) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694195), 0, 1219, 2697, myRowbuts, ysiz, 0, .JoinColumnNames(tabl, ""), 0, 0, 0)

                    inList(52) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(694232), "", 2698, 0, ytitle, myrowstar, 65, "", 0, 0, 0, 0)

                    inList(54) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694267), StringTable.ReadString(694288), 1222, 2699, ybutt, myrowstar, 20, "", 0, 0, 0)

                    inList(55) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694297), "", 1222, 2699, ybutt, myrowstay, 20, "", 0, 0, 0)

                    .Activate()

                    tabl = ""

                    For row As Integer = 1 To 8
                        If row = 5 Then
                            tabl = tabl & StringTable.ReadString(706755)
                        ElseIf row = 8 Then
                            tabl = tabl & StringTable.ReadString(107988)
                        Else
                            tabl = tabl & StringTable.ReadString(706768)
                        End If
                    Next

                    inList(152) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(706787), StringTable.ReadString(674271), 2696, myRowvars, ypos, 0, "", 0, 0, 0)

                    .Deactivate()

                    inList(22) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(694195), 0, 1219, 2697, myRowbuts, ysiz, 0, .JoinColumnNames(tabl, ""), 0, 0, 0)

                    inList(56) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(694232), "", 2698, 0, ytitle, myrowstar, 65, "", 0, 0, 0, 0)

                    inList(58) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694267), StringTable.ReadString(694288), 1222, 2699, ybutt, myrowstar, 20, "", 0, 0, 0)

                    inList(59) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(694297), "", 1222, 2699, ybutt, myrowstay, 20, "", 0, 0, 0)

                    .Activate()

                    inList(238) = .BuildHeadingPanel(StringTable.ReadString(706836), 0, 0, 0)

                    ' Boundaries (127, 420) set just before the multi-line control box in slot 9.
                    .SetBoundaries(127, 420)

                    inList(9) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(706945), StringTable.ReadString(599668), 2740, 2, 0, 0, 0, "", 0, 0) 'control method label

                    .Push(110, 110)

                    inList(155) = .BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)

                    ' Two groups of seven check boxes: SaveState, first group,
                    ' CaptureSnapshot(True), RestoreState, SetCursorTop(300), second group,
                    ' RestoreSnapshot(True). Boxes 25, 135 and 136 start at 0 and pass .Padding +
                    ' 22.
                    .SaveState()

                    inList(77) = .BuildCheckBox(StringTable.ReadString(635239), 1, 2705, 0, "", 0, 0) '=== X vars

                    inList(78) = .BuildCheckBox(StringTable.ReadString(695728), 1, 2706, 0, "", 0, 0) '=== Y var

                    inList(23) = .BuildCheckBox(StringTable.ReadString(639653), 1, 2707, 0, "", 0, 0) '=== X variable

                    inList(25) = .BuildCheckBox(StringTable.ReadString(695765), 0, 2715, .Padding + 22, "", 0, 0) '=== On X variable set

                    inList(57) = .BuildCheckBox(StringTable.ReadString(696941), 1, 2708, 0, "", 0, 0) 'Std Response

                    inList(86) = .BuildCheckBox(StringTable.ReadString(696998), 1, 2709, 0, "", 0, 0) '== OLS slope lines

                    inList(135) = .BuildCheckBox(StringTable.ReadString(695960), 0, 2716, .Padding + 22, "", 0, 0) 'Response Varible

                    .CaptureSnapshot(True)
                    .RestoreState()
                    .SetCursorTop(300)

                    inList(88) = .BuildCheckBox(StringTable.ReadString(697061), 1, 2711, 0, "", 0, 0) '=== Replicates ===

                    inList(26) = .BuildCheckBox(StringTable.ReadString(697106), 1, 2712, 0, "", 0, 0) '= Diff  ===

                    inList(136) = .BuildCheckBox(StringTable.ReadString(696190), 0, 2717, .Padding + 22, "", 0, 0) '== Distance = 

                    inList(24) = .BuildCheckBox(StringTable.ReadString(696247), 0, 2710, 0, "", 0, 0) '= All = 

                    inList(18) = .BuildCheckBox(StringTable.ReadString(696292), 0, 2713, 0, "", 0, 0) '= et = 

                    inList(251) = .BuildCheckBox(StringTable.ReadString(697157), 0, 2741, 0, "", 0, 0) '== X line

                    inList(21) = .BuildCheckBox(StringTable.ReadString(696333), 0, 2714, 0, "", 0, 0)

                    ' Returns to the end of the first group; the AddExtra call that follows lists
                    ' all fourteen boxes in build order.
                    .RestoreSnapshot(True)

                    '------------------------------------------

                    .AddExtra(77, 78, 23, 25, 57, 86, 135, 88, 26, 136, 24, 18, 251, 21)

                    '-------------- Control Panel ---------------
                    inList(156) = .BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)

                    ' Combo with 9/2720 and 58, the same 9 id family used by the combos in slots
                    ' 207 and 100 of case 286.
                    inList(73) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 2720, 0, 0, 58, "", 0, 0, 0)
                    inList(157) = .BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    inList(74) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 75, "", 0, 0, 0)

                    inList(259) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(646806), StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)

                    inList(252) = .BuildCheckBox(StringTable.ReadString(576910), 1, 1553, 0, "", 0, 0)

                    inList(241) = .BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)

                    ' SaveState, SetGap(70), four lists, RestoreState, then SetPositions(250, 90,
                    ' 70) before four more; 70 goes to both SetGap and SetPositions. All eight
                    ' lists share 244/901, and AddExtra then names their slots in build order.
                    .SaveState()

                    .SetGap(70)

                    inList(80) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696362), 5, 244, 901, 0, 0, 0, "", 0, 0, 0) 'Legend List
                    inList(81) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(598150), 7, 244, 901, 0, 0, 0, "", 0, 0, 0) 'least squares
                    inList(82) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(598137), 5, 244, 901, 0, 0, 0, "", 0, 0, 0) 'Confidence
                    inList(83) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696391), 5, 244, 901, 0, 0, 0, "", 0, 0, 0) 'Control

                    .RestoreState()

                    .SetPositions(250, 90, 70)

                    inList(84) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(622387), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)

                    inList(85) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696422), 5, 244, 901, 0, 0, 0, "", 0, 0, 0) 'Response data
                    inList(87) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696447), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    inList(72) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(696472), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)

                    .AddExtra(80, 81, 82, 83, 84, 85, 87, 72)

                    ' Push(100, 120) opens the last stretch, which holds the plot commands.
                    .Push(100, 120)

                    inList(96) = .BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    inList(75) = .BuildCheckBox(StringTable.ReadString(577192), 1, 226, 0, "", 0, 0)

                    ' Two label titles: one at 0 and one deactivated at 207. The bar chart
                    ' commands below follow the same split, the second at 210.
                    inList(102) = .BuildLabelTitle(StringTable.ReadString(577219), 0, 0, 0, 0)

                    .Deactivate()

                    inList(103) = .BuildLabelTitle(StringTable.ReadString(577260), 207, 0, 0, 0)

                    .Activate()

                    ' Bar chart commands receive the array with extra indices 32 and 65 and pass 2
                    ' as their fourth argument.
                    inList(31) = .BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, 32, inList, 2, 0, 0, 1, 1, 0, 0, 0)

                    .Deactivate()

                    inList(64) = .BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 65, inList, 2, 210, 0, 1, 1, 0, 0, 0) 'Graph Style Button

                    .Activate()

                    ' List with 1 and ids 141/259, followed by a 15 spacer before the last plot.
                    inList(128) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(697231), 1, 141, 259, 0, 0, 0, "", 0, 0, 0) '# of X axis numbers

                    inList(113) = .BuildSpacer(15)

                    ' Last builds of this case: a check box with 226 and a ManyGroupsConnected
                    ' scatter command with extra index 95.
                    inList(76) = .BuildCheckBox(StringTable.ReadString(697276), 1, 226, 0, "", 0, 0)
                    inList(94) = .BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroupsConnected, 95, inList, 0, 0, 1, 1)


                ' Cases 289 through 296 contain no statements: a matching selector leaves
                ' LinkedManualExample, NumInputs, inList and the layout exactly as passed in, the
                ' same result as a selector with no Case at all.
                Case 289


                Case 290


                Case 291


                Case 292


                Case 293


                Case 294


                Case 295


                Case 296


                ' Like 298 and 299, sets NumInputs to 54: slots 41 to 53 go to the section builder
                ' and slot 54 holds the last check box, just above them.
                Case 297

                    LinkedManualExample = StringTable.ReadString(581623) '(Linear Calibration Curve)
                    NumInputs = 54
                    ReDim inList(NumInputs)

                    ' Push(170, 200), the same first call as case 299; case 298 uses 180.
                    .Push(170, 200)

                    inList(25) = .BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)

                    inList(2) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(618737), StringTable.ReadString(574452), 2725, 0, 0, 0, "", 0, 0, 0)

                    inList(8) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(706984), StringTable.ReadString(707017), 2726, 0, 120, 0, 0, "", 0, 0, 0, 0)

                    inList(1) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(707032), StringTable.ReadString(574783), 2727, 0, 0, 0, "", 0, 0, 0)

                    ' Spacer of -8 built right before the check box that passes 205 as its fourth
                    ' argument.
                    inList(33) = .BuildSpacer(-8)

                    inList(10) = .BuildCheckBox(StringTable.ReadString(707085), 1, 2728, 205, "", 0, 0)

                    ' The two multi-line boxes share 3 and 410 and differ only in label string and
                    ' id (2729, 2730).
                    inList(3) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(707118), StringTable.ReadString(599668), 2729, 3, 410, 0, 0, "", 0, 0)

                    inList(4) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(577379), StringTable.ReadString(599668), 2730, 3, 410, 0, 0, "", 0, 0)

                    inList(5) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594658), StringTable.ReadString(574783), 2731, 0, 0, 0, "", 0, 0, 0)

                    inList(28) = .BuildHeadingPanel(StringTable.ReadString(707169), 0, 0, 0)

                    inList(33) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(707230), 1284, 2733, 120, 0, 0, "", 0, 0, 0) 'Alpha Significance

                    inList(29) = .BuildHeadingPanel(StringTable.ReadString(707251), 0, 0, 0)

                    inList(26) = .BuildLabelTitle(StringTable.ReadString(707284), 0, 0, 0, 0)

                    ' Significance list with 570 sixth, 2 eighth and a plain list string in the
                    ' ninth place where others pass a JoinColumnNames result; case 299 builds the
                    ' same label with 1214 and another list string.
                    inList(9) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(707341), 0, 1282, 2734, 570, 0, 2, StringTable.ReadString(707410), 0, 0, 0) 'significance

                    inList(19) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(707443), StringTable.ReadString(707488), 1281, 2737, 120, 0, 0, "", 0, 0, 0) 'line orientation

                    inList(22) = .BuildSpacer(10)

                    inList(20) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(707507), StringTable.ReadString(28406), 1279, 2735, 120, 0, 0, "", 0, 0, 0) 'Line Color

                    inList(24) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(707552), 0, 1283, 2736, 180, 0, 0, StringTable.ReadString(707591), 0, 0, 0) 'line size

                    inList(39) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 120, 0, 0, "", 0, 0, 0) 'format 2

                    ' Push(200, 110) opens the options stretch with four check boxes, the last
                    ' starting at 0.
                    .Push(200, 110)

                    inList(30) = .BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)

                    inList(12) = .BuildCheckBox(StringTable.ReadString(631762), 1, 226, 0, "", 0, 0)
                    inList(14) = .BuildCheckBox(StringTable.ReadString(707602), 1, 226, 0, "", 0, 0)
                    inList(13) = .BuildCheckBox(StringTable.ReadString(707649), 1, 226, 0, "", 0, 0)
                    inList(15) = .BuildCheckBox(StringTable.ReadString(707815), 0, 226, 0, "", 0, 0)

                    inList(32) = .BuildHeadingPanel(StringTable.ReadString(184656), 0, 0, 0)

                    ' Four lists sharing 234/1518 with third arguments 5, 5, 2 and 2; case 299
                    ' builds the same set, and case 298 uses two lists of this family.
                    inList(16) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(707860), 5, 234, 1518, 0, 0, 0, "", 0, 0, 0)
                    inList(23) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(707919), 5, 234, 1518, 0, 0, 0, "", 0, 0, 0)
                    inList(17) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(657359), 2, 234, 1518, 0, 0, 0, "", 0, 0, 0)
                    inList(21) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(707964), 2, 234, 1518, 0, 0, 0, "", 0, 0, 0)

                    .Push(120, 220, True)

                    inList(27) = .BuildHeadingPanel(StringTable.ReadString(708015), 0, 0, 0)

                    ' The final check box passes 2732 and the non-empty fifth argument 708139,
                    ' which cases 298 and 299 also pass.
                    inList(54) = .BuildCheckBox(StringTable.ReadString(708056), 0, 2732, 0, StringTable.ReadString(708139), 0, 0)

                    ' Same reserved block 41 to 53 and flags True and False as cases 298 and 299.
                    ReportPages.BuildSection(41, 42, 43, 44, 45, 46, 47, 48, 49, 50, 51, 52, 53, inList, layout, True, False)


                ' Shorter than 297 and 299: two inputs, a heading with a combo and a list string,
                ' a subheading with two more inputs, then five check boxes and two lists.
                Case 298

                    LinkedManualExample = StringTable.ReadString(581623) '(Linear Calibration Curve)
                    NumInputs = 54
                    ReDim inList(NumInputs)

                    ' Push(180, 200) here against 170 in cases 297 and 299.
                    .Push(180, 200)

                    inList(19) = .BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)

                    inList(1) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(708182), StringTable.ReadString(574452), 2670, 0, 0, 0, "", 0, 0, 0)

                    inList(8) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594658), StringTable.ReadString(574783), 2673, 0, 0, 0, "", 0, 0, 0)

                    inList(21) = .BuildHeadingPanel(StringTable.ReadString(708241), 0, 0, 0)

                    inList(5) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(708286), StringTable.ReadString(20641), 286, 2674, 110, 0, 0, "", 0, 0, 0)

                    ' List with 250 and a plain list string in the ninth place.
                    inList(3) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(708321), 0, 1209, 2675, 250, 0, 0, StringTable.ReadString(708374), 0, 0, 0)

                    inList(22) = .BuildSubHeadingPanel(StringTable.ReadString(708397), 0, 0, 0, 0)

                    inList(2) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(618737), StringTable.ReadString(574452), 2671, 0, 0, 0, "", 0, 0, 0)

                    inList(4) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(708424), "", 2672, 0, 150, 0, 0, "", 0, 0, 0, 0)

                    ' Push(95, 110) opens the options stretch of five check boxes, the last two
                    ' starting at 0.
                    .Push(95, 110)

                    inList(23) = .BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)

                    inList(12) = .BuildCheckBox(StringTable.ReadString(680020), 1, 226, 0, "", 0, 0)

                    inList(13) = .BuildCheckBox(StringTable.ReadString(708479), 1, 226, 0, "", 0, 0)
                    inList(14) = .BuildCheckBox(StringTable.ReadString(708510), 1, 226, 0, "", 0, 0)

                    inList(15) = .BuildCheckBox(StringTable.ReadString(708553), 0, 226, 0, "", 0, 0)

                    inList(18) = .BuildCheckBox(StringTable.ReadString(708626), 0, 226, 0, "", 0, 0)

                    inList(25) = .BuildHeadingPanel(StringTable.ReadString(184656), 0, 0, 0)

                    ' Two lists of the 234/1518 family, with 2 for the y labels and 5 for the X
                    ' label.
                    inList(16) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(708707), 2, 234, 1518, 0, 0, 0, "", 0, 0, 0) 'y labels
                    inList(17) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(708728), 5, 234, 1518, 0, 0, 0, "", 0, 0, 0) 'X label

                    .Push(120, 220, True)

                    inList(20) = .BuildHeadingPanel(StringTable.ReadString(708753), 0, 0, 0)

                    ' Final check box with id 1172 and the shared fifth argument 708139.
                    inList(54) = .BuildCheckBox(StringTable.ReadString(708798), 0, 1172, 0, StringTable.ReadString(708139), 0, 0) 'do Y-intercept

                    ' Same reserved block and flags as cases 297 and 299.
                    ReportPages.BuildSection(41, 42, 43, 44, 45, 46, 47, 48, 49, 50, 51, 52, 53, inList, layout, True, False)


                ' Repeats case 297 with these differences: no alpha heading and combo between the
                ' inputs and the line section, so the heading slots shift down by one (28, 29,
                ' 31). It also uses other ids for the significance list, orientation label, line
                ' color and line size, and adds a check box in slot 18.
                Case 299

                    LinkedManualExample = StringTable.ReadString(581623) '(Linear Calibration Curve)
                    NumInputs = 54
                    ReDim inList(NumInputs)

                    .Push(170, 200)

                    inList(25) = .BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)

                    inList(2) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(618737), StringTable.ReadString(574452), 2725, 0, 0, 0, "", 0, 0, 0)

                    inList(8) = .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(706984), StringTable.ReadString(707017), 2726, 0, 120, 0, 0, "", 0, 0, 0, 0)

                    inList(1) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(707032), StringTable.ReadString(574783), 2727, 0, 0, 0, "", 0, 0, 0)

                    inList(33) = .BuildSpacer(-8)

                    inList(10) = .BuildCheckBox(StringTable.ReadString(707085), 1, 2728, 205, "", 0, 0)

                    inList(3) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(707118), StringTable.ReadString(599668), 2729, 3, 410, 0, 0, "", 0, 0)

                    inList(4) = .BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(577379), StringTable.ReadString(599668), 2730, 3, 410, 0, 0, "", 0, 0)

                    inList(5) = .BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594658), StringTable.ReadString(574783), 2731, 0, 0, 0, "", 0, 0, 0)

                    inList(28) = .BuildHeadingPanel(StringTable.ReadString(707251), 0, 0, 0)

                    inList(26) = .BuildLabelTitle(StringTable.ReadString(707284), 0, 0, 0, 0)

                    ' Same label and placement as case 297's significance list but with id 1214
                    ' and list string 708885.
                    inList(9) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(707341), 0, 1214, 2734, 570, 0, 2, StringTable.ReadString(708885), 0, 0, 0) 'significance

                    inList(19) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(708922), StringTable.ReadString(707488), 1281, 2737, 120, 0, 0, "", 0, 0, 0) 'line orientation

                    inList(22) = .BuildSpacer(10)

                    ' Line color combo with 1285/2739 instead of 1279/2735.
                    inList(20) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(707507), StringTable.ReadString(28406), 1285, 2739, 120, 0, 0, "", 0, 0, 0) 'Line Color

                    ' Line size list passes 1 as its third argument with 1280/2738 and list string
                    ' 708953, where case 297 passes 0 with 1283/2736.
                    inList(24) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(707552), 1, 1280, 2738, 180, 0, 0, StringTable.ReadString(708953), 0, 0, 0) 'line size

                    inList(39) = .BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 120, 0, 0, "", 0, 0, 0) 'format 2

                    .Push(200, 110)

                    inList(29) = .BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)

                    inList(12) = .BuildCheckBox(StringTable.ReadString(631762), 1, 226, 0, "", 0, 0)
                    inList(14) = .BuildCheckBox(StringTable.ReadString(707602), 1, 226, 0, "", 0, 0)
                    inList(13) = .BuildCheckBox(StringTable.ReadString(707649), 1, 226, 0, "", 0, 0)
                    inList(15) = .BuildCheckBox(StringTable.ReadString(707815), 0, 226, 0, "", 0, 0)
                    ' Fifth check box in this group, which case 297 does not build.
                    inList(18) = .BuildCheckBox(StringTable.ReadString(708972), 0, 226, 0, "", 0, 0)

                    inList(31) = .BuildHeadingPanel(StringTable.ReadString(184656), 0, 0, 0)

                    inList(16) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(707860), 5, 234, 1518, 0, 0, 0, "", 0, 0, 0)
                    inList(23) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(707919), 5, 234, 1518, 0, 0, 0, "", 0, 0, 0)
                    inList(17) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(657359), 2, 234, 1518, 0, 0, 0, "", 0, 0, 0)
                    inList(21) = .BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(707964), 2, 234, 1518, 0, 0, 0, "", 0, 0, 0)

                    .Push(120, 220, True)

                    inList(27) = .BuildHeadingPanel(StringTable.ReadString(708015), 0, 0, 0)

                    inList(54) = .BuildCheckBox(StringTable.ReadString(708056), 0, 2732, 0, StringTable.ReadString(708139), 0, 0)

                    ' Closes the case with the same reserved slots 41 to 53 and flags True and
                    ' False.
                    ReportPages.BuildSection(41, 42, 43, 44, 45, 46, 47, 48, 49, 50, 51, 52, 53, inList, layout, True, False)


            End Select
        End With


    End Sub

#End Region

End Module
End Namespace
