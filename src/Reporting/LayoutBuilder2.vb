' Builds the option panel for one of eight procedure ids, chosen by Select Case. Each case drives
' a PanelLoader.LayoutState object through a fixed sequence of calls and stores the value each
' Build call returns in a numbered slot of items. Each case first sets templateName from
' StringTable, sets maxIndex and gives items maxIndex + 1 slots. It then mixes Push,
' Activate/Deactivate, SaveState/RestoreState, SavePosition/RestorePosition and
' CaptureSnapshot/RestoreSnapshot with the Build calls, so state at each Build depends on every
' call before it. Slot numbers also reappear in AddExtra lists, as companion indices passed with
' items to the plot commands, and in the thirteen consecutive slots that six of the eight cases
' hand to ReportPages.BuildSection at the end. The only outside condition is
' GlobalSettings.TrialUsageCount, which picks a caption in five of the cases.
Imports ZENDEZO

Namespace Reporting
    ''' <summary>
    ''' The module holds this one Sub and no fields, so a call depends only on its arguments and on
    ''' StringTable, GlobalSettings and ReportPages. Two calls with the same procedureId issue the
    ''' same Build calls in the same order and differ at most in the captions chosen from
    ''' TrialUsageCount.
    ''' </summary>
    Module LayoutBuilder2

        ''' <summary>
        ''' Fills the option panel for one procedure. It sets templateName and maxIndex, gives items
        ''' a new array of maxIndex + 1 slots, and stores each built control in the slot named by
        ''' its index. items must stay ByRef because ReDim hands it a new array that the caller has
        ''' to receive. procedureId is only read. When procedureId matches no case, nothing is
        ''' assigned, so templateName, maxIndex, items and state come back exactly as they were
        ''' passed in.
        ''' </summary>
        Public Sub BuildLayout(ByRef procedureId As Integer, ByRef templateName As String, ByRef maxIndex As Integer, ByRef items As String(), ByRef state As PanelLoader.LayoutState)
            ' Cases 389 and 386 build nearly the same panel, and so do 384 and 383. The pairs use
            ' the same slot numbers, so a change to a shared part of one case belongs in its
            ' partner as well.
            Select Case procedureId
                ' Case 389 builds its groups in this order: an input group (202, 1, 2, 4) and two
                ' variable groups, each with a heading, two sized text boxes and two lists. Two
                ' level blocks and a settings group follow, then an options block in two columns,
                ' a combo with its label, a further combo and list, the decimal lines, a plot
                ' block, a check box group and finally the section handed to
                ' ReportPages.BuildSection.
                Case 389
                    ' Same template as case 386; cases 384 and 383 share a different one.
                    templateName = StringTable.ReadString(769208)
                    ' Must be at least the highest slot filled below. That is 293, the last slot
                    ' handed to ReportPages.BuildSection at the end of this case. A larger index
                    ' raises IndexOutOfRangeException.
                    maxIndex = 293
                    ' ReDim without Preserve discards whatever array the caller passed in. Slots
                    ' that this case does not assign stay Nothing.
                    ReDim items(maxIndex)
                    ' The first Push of the case, with 110, 200 and True. Cases 386, 384 and 383
                    ' open with the same call, so a change here usually belongs in all four.
                    state.Push(110, 200, True)
                    ' Slots are filled out of numeric order (202, then 1, 2, 4). The call order is
                    ' what state sees, while the slot number only decides where the result is
                    ' stored. Slot numbers must still match the AddExtra and BuildSection lists
                    ' further down.
                    items(202) = state.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    ' The three text box lines share one button type and differ only in their two
                    ' strings and in the number 1487, 1489 or 1491. items(2) and items(4) also
                    ' share their second string, ReadString(574783).
                    items(1) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(658997), StringTable.ReadString(574452), 1487, 0, 0, 0, "", 0, 0, 0)
                    items(2) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(659022), StringTable.ReadString(574783), 1489, 0, 0, 0, "", 0, 0, 0)
                    items(4) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635005), StringTable.ReadString(574783), 1491, 0, 0, 0, "", 0, 0, 0)
                    ' Two parallel groups follow. One uses slots 82, 3, 98, 204, 203 and the other
                    ' 83, 70, 71, 72, 73. Both take the same list numbers 1376 and 1377, but
                    ' different box numbers (812/811 here, 814/813 in the second group).
                    items(82) = state.BuildHeadingPanel(StringTable.ReadString(769338), 0, 0, 0)
                    ' items(3) and items(98) pass the same button type, the same 3 and the same
                    ' size of 460. Only items(98) passes a non-empty string, ReadString(659045),
                    ' in the position where items(3) passes "".
                    items(3) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655891), StringTable.ReadString(631288), 812, 3, 460, 0, 0, "", 0, 0)
                    items(98) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655916), StringTable.ReadString(655949), 811, 3, 460, 0, 0, StringTable.ReadString(659045), 0, 0)
                    Dim groupLabel As String
                    ' One ReadString call supplies all twelve copies concatenated below. The
                    ' stored text is built once from this value and is not tied to the variable
                    ' afterwards.
                    groupLabel = StringTable.ReadString(659068)
                    Dim groupItems As String
                    ' groupLabel appears twelve times in total: once after ReadString(5922), once
                    ' after ReadString(535946), then ten more times. The list at 204 receives the
                    ' whole string, so the copy count is part of its content.
                    groupItems = StringTable.ReadString(5922) & groupLabel & StringTable.ReadString(535946) & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel
                    Dim listLeft As Integer
                    Dim listHeight As Integer
                    ' The same listLeft of 143 and listHeight of 168 go to both lists at 204 and
                    ' 203, so the two lines of the pair share these values.
                    listLeft = 143
                    listHeight = 168
                    ' The numbers 1376, 214 and 250 here and 1377, 213 and 160 on the next list
                    ' are passed unchanged wherever this pair of lists appears: slots 72 and 73 in
                    ' this case, the same slots in cases 386, 384 and 383, and slots 226 and 225
                    ' in case 381. Keep them identical when editing one of the pairs.
                    items(204) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644744), 0, 1376, 214, 250, listLeft, listHeight, groupItems, 0, 0, 0)
                    ' The second list of the pair gets an empty string where the first gets
                    ' groupItems.
                    items(203) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644807), 0, 1377, 213, 160, listLeft, listHeight, "", 0, 0, 0)
                    ' The second variable group opens with its own heading at 83. Its text boxes
                    ' at 70 and 71 reuse the captions and second strings of items(3) and
                    ' items(98).
                    items(83) = state.BuildHeadingPanel(StringTable.ReadString(769385), 0, 0, 0)
                    items(70) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655891), StringTable.ReadString(631288), 814, 3, 460, 0, 0, "", 0, 0)
                    ' Like items(98), this line passes a non-empty string where its partner passes
                    ' "", but here the string is ReadString(769468) rather than
                    ' ReadString(659045).
                    items(71) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655916), StringTable.ReadString(655949), 813, 3, 460, 0, 0, StringTable.ReadString(769468), 0, 0)
                    ' groupItems has to be rebuilt after groupLabel changes. The earlier
                    ' concatenation was evaluated once and does not follow the new groupLabel.
                    groupLabel = StringTable.ReadString(769487)
                    groupItems = StringTable.ReadString(5922) & groupLabel & StringTable.ReadString(535946) & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel
                    ' Reset to the same 143 and 168 as the first pair, so both pairs match.
                    listLeft = 143
                    listHeight = 168
                    ' Apart from the slot numbers, these two lines repeat items(204) and
                    ' items(203) argument for argument. The only change is that groupItems now
                    ' holds the text built from the second groupLabel.
                    items(72) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644744), 0, 1376, 214, 250, listLeft, listHeight, groupItems, 0, 0, 0)
                    items(73) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644807), 0, 1377, 213, 160, listLeft, listHeight, "", 0, 0, 0)
                    ' The same Push(140, 120, True) is issued again before the settings heading at
                    ' 210. The level blocks and the settings group therefore begin after identical
                    ' Push arguments.
                    state.Push(140, 120, True)
                    ' Heading of the first level block. Its slots 208, 110, 128, 66, 148, 67, 6
                    ' and 191 map one to one, in build order, onto 160 to 167 in the second block
                    ' below.
                    items(208) = state.BuildHeadingPanel(StringTable.ReadString(769496), 0, 0, 0)
                    Dim levelText As String
                    levelText = StringTable.ReadString(659079)
                    Dim levelItems As String
                    ' Five copies of levelText followed by one closing string. The list at 110
                    ' receives the whole text.
                    levelItems = levelText & levelText & levelText & levelText & levelText & StringTable.ReadString(659102)
                    ' The list passes 1371, 203, 150, 0 and 60. items(161) passes the same values,
                    ' so the two level lists differ only in the levelItems text they receive.
                    items(110) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644983), 0, 1371, 203, 150, 0, 60, levelItems, 0, 0, 0)
                    ' Every Deactivate in this file is followed by an Activate a few lines later.
                    ' Keep each pair balanced when inserting lines between them.
                    state.Deactivate()
                    ' Padding is read when this line runs, so the position is relative to the
                    ' current value: Padding + 320.
                    items(128) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(644996), StringTable.ReadString(20632), 1373, 1523, 50, state.Padding + 320, 220, "", 0, 0, 0)
                    ' Only the caption depends on GlobalSettings.TrialUsageCount. Both branches
                    ' fill items(66) with the same command numbers and width, so slot 66 is set
                    ' either way.
                    If GlobalSettings.TrialUsageCount = 0 Then
                        items(66) = state.BuildActionCommand(StringTable.ReadString(132623), 409, 567, 0, 60, 0, 0)
                    Else
                        items(66) = state.BuildActionCommand(StringTable.ReadString(28476), 409, 567, 0, 60, 0, 0)
                    End If
                    state.Activate()
                    ' Both scroll text boxes take state.Padding with no offset and share 9, 530
                    ' and 60. They differ in their caption, in the number 1498 or 408, and in the
                    ' second-last argument, which is 0 for items(148) and 1 for items(67).
                    items(148) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(645071), "", 1498, 9, 530, state.Padding, 60, "", 0, 0, 0, 1)
                    items(67) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(483266), "", 408, 9, 530, state.Padding, 60, "", 0, 0, 1, 1)
                    ' This check box passes 0 and 218, where most check boxes in the options
                    ' blocks pass 226. items(166) in the second level block repeats it exactly.
                    items(6) = state.BuildCheckBox(StringTable.ReadString(617797), 0, 218, 0, "", 0, 0)
                    state.Deactivate()
                    ' This command is the only control built inside the second Deactivate/Activate
                    ' pair of the level block. It passes 200 and 362 and no width, while the
                    ' commands at 66 and 163 pass a width of 60.
                    items(191) = state.BuildActionCommand(StringTable.ReadString(645126), 200, 362, 0, 0, 0, 0)
                    state.Activate()
                    ' Only the heading caption and the two level strings change in the second
                    ' level block. Every other argument matches its counterpart in the first
                    ' block.
                    items(160) = state.BuildHeadingPanel(StringTable.ReadString(769545), 0, 0, 0)
                    ' The second level block repeats the 110/128/66/148/67/6/191 sequence into
                    ' slots 161 to 167, using a different levelText. The two blocks must not share
                    ' a slot.
                    levelText = StringTable.ReadString(769630)
                    levelItems = levelText & levelText & levelText & levelText & levelText & StringTable.ReadString(769653)
                    items(161) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644983), 0, 1371, 203, 150, 0, 60, levelItems, 0, 0, 0)
                    state.Deactivate()
                    items(162) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(644996), StringTable.ReadString(20632), 1373, 1523, 50, state.Padding + 320, 220, "", 0, 0, 0)
                    ' As at items(66), only the caption varies with TrialUsageCount, and slot 163
                    ' is filled in both branches.
                    If GlobalSettings.TrialUsageCount = 0 Then
                        items(163) = state.BuildActionCommand(StringTable.ReadString(132623), 409, 567, 0, 60, 0, 0)
                    Else
                        items(163) = state.BuildActionCommand(StringTable.ReadString(28476), 409, 567, 0, 60, 0, 0)
                    End If
                    state.Activate()
                    items(164) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(645071), "", 1498, 9, 530, state.Padding, 60, "", 0, 0, 0, 1)
                    items(165) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(483266), "", 408, 9, 530, state.Padding, 60, "", 0, 0, 1, 1)
                    items(166) = state.BuildCheckBox(StringTable.ReadString(617797), 0, 218, 0, "", 0, 0)
                    state.Deactivate()
                    items(167) = state.BuildActionCommand(StringTable.ReadString(645126), 200, 362, 0, 0, 0, 0)
                    state.Activate()
                    ' Starts the settings group. It holds a heading at 210 and two combos:
                    ' items(10) passes 40 and 16, and items(9) passes 618 and 1486, both with 0
                    ' for every position value.
                    state.Push(140, 120, True)
                    items(210) = state.BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)
                    items(10) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(6104), 40, 16, 0, 0, 0, "", 0, 0, 0)
                    items(9) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(769686), StringTable.ReadString(659221), 618, 1486, 0, 0, 0, "", 0, 0, 0)
                    ' Push takes two arguments here and before the headings at 240 and 212. It
                    ' takes three arguments ending in True before the input, level, settings and
                    ' check box groups.
                    state.Push(125, 110)
                    Dim panelWidth As Integer
                    ' The width of 320 applies to the three sub-headings of the first block. It is
                    ' changed to 250 before the second block.
                    panelWidth = 320
                    ' The heading at 211 is built before SaveState, so it is not part of the
                    ' two-column block and is not named in the AddExtra list below.
                    items(211) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    ' This starts a two-column block. The calls run in this order: SaveState,
                    ' first block, CaptureSnapshot, RestoreState, SetCursorTop, second block,
                    ' AddExtra, RestoreSnapshot. Cases 389, 386, 384 and 383 use the same order,
                    ' so keep it when adding controls.
                    state.SaveState()
                    items(213) = state.BuildSubHeadingPanel(StringTable.ReadString(646203), panelWidth, 0, 0, 0)
                    ' Within this block the second argument is 1 only for items(196) and items(23)
                    ' and 0 for the others. The third argument is 226 except for items(25), which
                    ' passes 1410. Cases 384 and 383 pass 1409 for their items(25), with a
                    ' different caption.
                    items(196) = state.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                    items(19) = state.BuildCheckBox(StringTable.ReadString(108516), 0, 226, 0, "", 0, 0)
                    items(215) = state.BuildSubHeadingPanel(StringTable.ReadString(11844), panelWidth, 0, 0, 0)
                    items(23) = state.BuildCheckBox(StringTable.ReadString(609123), 1, 226, 0, "", 0, 0)
                    items(25) = state.BuildCheckBox(StringTable.ReadString(769727), 0, 1410, 0, "", 0, 0)
                    items(24) = state.BuildCheckBox(StringTable.ReadString(659326), 0, 226, 0, "", 0, 0)
                    items(217) = state.BuildSubHeadingPanel(StringTable.ReadString(646586), panelWidth, 0, 0, 0)
                    items(26) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 226, 0, "", 0, 0)
                    items(27) = state.BuildCheckBox(StringTable.ReadString(769760), 0, 226, 0, "", 0, 0)
                    ' items(29) is the only check box in the block with a non-empty fifth
                    ' argument, ReadString(659518). The same line appears unchanged in cases 386,
                    ' 384 and 383.
                    items(29) = state.BuildCheckBox(StringTable.ReadString(659499), 0, 226, 0, StringTable.ReadString(659518), 0, 0)
                    ' The offset is read from state at call time: Padding + 23. The same offset is
                    ' used for items(17).
                    items(18) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(659533), StringTable.ReadString(659582), 621, 1482, 140, state.Padding + 23, 0, "", 0, 0, 0)
                    items(17) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(659601), StringTable.ReadString(102438), 620, 1481, 0, state.Padding + 23, 0, "", 0, 0, 0)
                    ' Must stay ahead of RestoreState, because RestoreSnapshot below returns to
                    ' whatever state holds at this line.
                    state.CaptureSnapshot(True)
                    state.RestoreState()
                    ' A fixed 370, not derived from panelWidth or from the first block, so it does
                    ' not move when those change.
                    state.SetCursorTop(370)
                    Dim buttonWidth As Integer
                    ' Reassigned for the second block only. The sub-headings at 213, 215 and 217
                    ' were already built with 320.
                    panelWidth = 250
                    ' buttonWidth is declared inside the case and keeps 140 for the rest of it.
                    ' The plot-block buttons at 75 and 76 therefore get the same width as 91 to
                    ' 93, and changing the value here changes both groups.
                    buttonWidth = 140
                    items(90) = state.BuildSubHeadingPanel(StringTable.ReadString(647405), panelWidth, 0, 0, 0)
                    ' The three buttons pass the command numbers 204, 205 and 206 in order. The
                    ' plot buttons at 75 and 76 reuse the first two captions with 2488 and 2489
                    ' instead.
                    items(91) = state.BuildActionCommand(StringTable.ReadString(647468), 204, 0, 0, buttonWidth, 0, 0)
                    items(92) = state.BuildActionCommand(StringTable.ReadString(647491), 205, 0, 0, buttonWidth, 0, 0)
                    items(93) = state.BuildActionCommand(StringTable.ReadString(647510), 206, 0, 0, buttonWidth, 0, 0)
                    ' Names the slots built since SaveState, in build order: 213 to 17 from the
                    ' first block, then 90 to 93 from the second. A control added to or removed
                    ' from this block needs the same change here.
                    state.AddExtra(New Integer() {213, 196, 19, 215, 23, 25, 24, 217, 26, 27, 29, 18, 17, 90, 91, 92, 93})
                    ' Ends the two-column block. The heading at 130 is built from the state
                    ' captured at CaptureSnapshot.
                    state.RestoreSnapshot(True)
                    items(130) = state.BuildHeadingPanel(StringTable.ReadString(659738), 0, 0, 0)
                    Dim comboTop As Integer
                    Dim comboHeight As Integer
                    ' comboTop and comboHeight are passed as the sixth and eighth arguments of
                    ' items(5) and then reused for the label offset. The combo and its label are
                    ' placed from this one pair of values.
                    comboTop = 90
                    comboHeight = 115
                    items(5) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 412, comboTop, 0, comboHeight, "", 0, 0, 0)
                    state.Deactivate()
                    ' The label's offset comes from the combo values: Padding + 90 + 115 + 2 =
                    ' Padding + 207. Changing comboTop or comboHeight moves the label with it.
                    items(260) = state.BuildLabel(StringTable.ReadString(29421), state.Padding + comboTop + comboHeight + 2, 0, 0, 0)
                    state.Activate()
                    ' Opens the group under headings 240 and 241, and is the only place in the
                    ' case where Push is given 185 and 70. Case 382 passes 245 and 70 before the
                    ' same heading caption.
                    state.Push(185, 70)
                    items(240) = state.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
                    ' The combo passes 627, 413, 50, 0 and 260. The same call appears at
                    ' items(188) in cases 386, 384, 383 and 381, and at items(248) in case 382.
                    items(188) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(646806), StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)
                    items(241) = state.BuildHeadingPanel(StringTable.ReadString(657114), 0, 0, 0)
                    ' The list passes 3, 207, 90, 0 and 75, and case 382 repeats it at items(211).
                    ' Case 381 keeps 90 but passes 0 in place of 75, and case 385 passes 0 for all
                    ' three sizes.
                    items(15) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 90, 0, 75, "", 0, 0, 0)
                    items(242) = state.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                    ' Each decimal line passes 132 and 1602 and differs only in caption and
                    ' Enums._Decimals value. This case builds thirteen of them, and cases 384 and
                    ' 383 add two more at 49 and 107.
                    items(46) = state.BuildDecimalLine(StringTable.ReadString(37311), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(47) = state.BuildDecimalLine(StringTable.ReadString(635311), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(48) = state.BuildDecimalLine(StringTable.ReadString(769791), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(41) = state.BuildDecimalLine(StringTable.ReadString(650108), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(38) = state.BuildDecimalLine(StringTable.ReadString(769822), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(39) = state.BuildDecimalLine(StringTable.ReadString(598137), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(63) = state.BuildDecimalLine(StringTable.ReadString(769831), Enums._Decimals.Three, 132, 1602, 0, 0, 0)
                    items(40) = state.BuildDecimalLine(StringTable.ReadString(625432), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                    items(43) = state.BuildDecimalLine(StringTable.ReadString(659850), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                    items(44) = state.BuildDecimalLine(StringTable.ReadString(659879), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(45) = state.BuildDecimalLine(StringTable.ReadString(666859), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(42) = state.BuildDecimalLine(StringTable.ReadString(670599), Enums._Decimals.Two, 132, 1602, 0, 0, 0)
                    items(68) = state.BuildDecimalLine(StringTable.ReadString(769854), Enums._Decimals.Two, 132, 1602, 0, 0, 0)
                    ' The plot group opens with Push(120, 110). The cursor offsets below come from
                    ' plotCol2 to plotCol4 and from plotCol4 - 40, all derived from plotStart.
                    state.Push(120, 110)
                    Dim plotStart As Integer
                    Dim plotCol1 As Integer
                    Dim plotCol2 As Integer
                    Dim plotCol3 As Integer
                    Dim plotCol4 As Integer
                    ' With plotStart at 35, plotCol1 is 45, plotCol2 is 195, plotCol3 is 345 and
                    ' plotCol4 is 495, each 150 apart. Changing plotStart shifts all of them.
                    plotStart = 35
                    plotCol1 = plotStart + 10
                    plotCol2 = plotCol1 + 150
                    plotCol3 = plotCol2 + 150
                    plotCol4 = plotCol3 + 150
                    ' The heading at 212 is built before SaveState and SavePosition, and it is not
                    ' named in the plot AddExtra list.
                    items(212) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    ' State and position are saved separately. RestoreState is called several
                    ' times below, but RestorePosition only once, after RestoreSnapshot.
                    state.SaveState()
                    state.SavePosition()
                    ' The sub-heading at 77 is 410 wide here and in cases 386 and 383. In case 384
                    ' it is 400 wide and has a different caption.
                    items(77) = state.BuildSubHeadingPanel(StringTable.ReadString(769887), 410, 0, 0, 0)
                    items(37) = state.BuildCheckBox(StringTable.ReadString(769932), 1, 226, 0, "", 0, 0)
                    ' The second argument is one above the slot the command is stored in
                    ' (178/179). The same pairing holds for 243/244, 114/115, 255/256 and 64/65.
                    ' None of the upper slots is filled by anything else in this case.
                    items(178) = state.BuildScatterCommand(Enums._PlotSubType.OneGroup, 179, items, 0, 0, 1, 1)
                    state.CaptureSnapshot(True)
                    state.RestoreState()
                    ' plotCol4 - 40 = 455.
                    state.SetCursorTop(plotCol4 - 40)
                    ' The button column at 74 to 76 is built after RestoreState and SetCursorTop.
                    ' Its sub-heading reuses the caption of items(90), ReadString(647405), but
                    ' with a fixed width of 165 instead of panelWidth.
                    items(74) = state.BuildSubHeadingPanel(StringTable.ReadString(647405), 165, 0, 0, 0)
                    items(75) = state.BuildActionCommand(StringTable.ReadString(647468), 2488, 0, 0, buttonWidth, 0, 0)
                    items(76) = state.BuildActionCommand(StringTable.ReadString(647491), 2489, 0, 0, buttonWidth, 0, 0)
                    state.RestoreSnapshot(True)
                    ' RestoreSnapshot runs first and RestorePosition second, so whatever
                    ' RestorePosition sets is applied after the snapshot is restored. Case 382
                    ' calls the two in the opposite order.
                    state.RestorePosition()
                    ' The sub-heading at 78 is built between RestorePosition and the next
                    ' SaveState, so that SaveState records state as it stands after this heading.
                    items(78) = state.BuildSubHeadingPanel(StringTable.ReadString(647566), 0, 0, 0, 0)
                    ' A new SaveState for the residual plots. Each RestoreState below is followed
                    ' by SetCursorTop with plotCol2, plotCol3 or plotCol4 (195, 345, 495), so the
                    ' four check box and plot pairs start from the same saved state at different
                    ' offsets.
                    state.SaveState()
                    ' The first residual pair is built straight from the saved state with no
                    ' SetCursorTop. Each of the three pairs that follow first calls RestoreState
                    ' and then moves the cursor.
                    items(33) = state.BuildCheckBox(StringTable.ReadString(660103), 1, 226, 0, "", 0, 0)
                    items(243) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 244, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(plotCol2)
                    items(32) = state.BuildCheckBox(StringTable.ReadString(592593), 1, 226, 0, "", 0, 0)
                    items(114) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 115, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(plotCol3)
                    items(34) = state.BuildCheckBox(StringTable.ReadString(769979), 1, 226, 0, "", 0, 0)
                    items(255) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 256, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(plotCol4)
                    items(35) = state.BuildCheckBox(StringTable.ReadString(592560), 1, 226, 0, "", 0, 0)
                    ' The fourth pair uses Enums._PlotSubType.ResidvsRow where the first three use
                    ' ResidvsX. Its check box sits at items(35).
                    items(64) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsRow, 65, items, 0, 0, 1, 1)
                    ' Lists the slots of the plot block, including the two buttons at 75 and 76
                    ' built before the snapshot was restored. Keep it in step with the block.
                    state.AddExtra(New Integer() {77, 37, 178, 179, 78, 33, 243, 244, 32, 114, 115, 34, 255, 256, 35, 64, 65, 75, 76})
                    ' After the plot block, the list at 16 passes 1703 and 1480. Cases 384 and 383
                    ' pass 1702 in the same position.
                    items(218) = state.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                    items(16) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(660184), 0, 1703, 1480, 0, 0, 0, "", 0, 0, 0)
                    ' Every case that ends with BuildSection issues this same Push(120, 220, True)
                    ' just before its final check box group.
                    state.Push(120, 220, True)
                    items(278) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    items(279) = state.BuildSubHeadingPanel(StringTable.ReadString(647723), 0, 0, 0, 0)
                    ' The eight check boxes under sub-heading 279 all pass 0 and 1361. The two
                    ' under 280 pass 1355 and 1369, so items(52) and items(195) are the exceptions
                    ' in this group.
                    items(53) = state.BuildCheckBox(StringTable.ReadString(769760), 0, 1361, 0, "", 0, 0)
                    items(57) = state.BuildCheckBox(StringTable.ReadString(770014), 0, 1361, 0, "", 0, 0)
                    items(55) = state.BuildCheckBox(StringTable.ReadString(770081), 0, 1361, 0, "", 0, 0)
                    items(56) = state.BuildCheckBox(StringTable.ReadString(770172), 0, 1361, 0, "", 0, 0)
                    items(59) = state.BuildCheckBox(StringTable.ReadString(770263), 0, 1361, 0, "", 0, 0)
                    items(60) = state.BuildCheckBox(StringTable.ReadString(770290), 0, 1361, 0, "", 0, 0)
                    items(54) = state.BuildCheckBox(StringTable.ReadString(770339), 0, 1361, 0, "", 0, 0)
                    items(58) = state.BuildCheckBox(StringTable.ReadString(660632), 0, 1361, 0, "", 0, 0)
                    items(280) = state.BuildSubHeadingPanel(StringTable.ReadString(648453), 0, 0, 0, 0)
                    items(52) = state.BuildCheckBox(StringTable.ReadString(770366), 0, 1355, 0, "", 0, 0)
                    items(195) = state.BuildCheckBox(StringTable.ReadString(368778), 0, 1369, 0, "", 0, 0)
                    ' Receives the last thirteen slots, 281 to 293. 293 equals maxIndex, so
                    ' raising any of these needs maxIndex raised too. items and state are passed
                    ' on so the section fills the same array.
                    ReportPages.BuildSection(281, 282, 283, 284, 285, 286, 287, 288, 289, 290, 291, 292, 293, items, state, False, False)
                ' Same slots and order as case 389, with these differences: the text boxes at 3,
                ' 98, 70 and 71 are sized 420 instead of 460 and take 807 to 810; there is an
                ' extra block at 69, 61 and 62; and a few captions differ.
                Case 386
                    templateName = StringTable.ReadString(769208)
                    ' As in case 389, 293 is the last slot given to BuildSection.
                    maxIndex = 293
                    ' Discards the array the caller passed in; slots not assigned here stay
                    ' Nothing.
                    ReDim items(maxIndex)
                    state.Push(110, 200, True)
                    items(202) = state.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    items(1) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(658997), StringTable.ReadString(574452), 1487, 0, 0, 0, "", 0, 0, 0)
                    items(2) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(659022), StringTable.ReadString(574783), 1489, 0, 0, 0, "", 0, 0, 0)
                    items(4) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635005), StringTable.ReadString(574783), 1491, 0, 0, 0, "", 0, 0, 0)
                    ' The heading at 82 uses ReadString(770471) here, where case 389 uses
                    ' ReadString(769338).
                    items(82) = state.BuildHeadingPanel(StringTable.ReadString(770471), 0, 0, 0)
                    items(3) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655891), StringTable.ReadString(631288), 808, 3, 420, 0, 0, "", 0, 0)
                    items(98) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655916), StringTable.ReadString(655949), 807, 3, 420, 0, 0, StringTable.ReadString(659045), 0, 0)
                    Dim groupLabel As String
                    groupLabel = StringTable.ReadString(659068)
                    Dim groupItems As String
                    ' Twelve copies of groupLabel, as in case 389. The list at 204 receives the
                    ' whole string.
                    groupItems = StringTable.ReadString(5922) & groupLabel & StringTable.ReadString(535946) & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel
                    Dim listLeft As Integer
                    Dim listHeight As Integer
                    listLeft = 143
                    listHeight = 168
                    items(204) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644744), 0, 1376, 214, 250, listLeft, listHeight, groupItems, 0, 0, 0)
                    items(203) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644807), 0, 1377, 213, 160, listLeft, listHeight, "", 0, 0, 0)
                    ' The block at 69, 61 and 62 has no counterpart in case 389. Case 383 builds
                    ' the same list and combo at 61 and 62, but puts the caption
                    ' ReadString(770538) in a full heading at 60 instead of a sub-heading at 69.
                    items(69) = state.BuildSubHeadingPanel(StringTable.ReadString(770538), 0, 0, 0, 0)
                    ' The list passes 1700, 617 and 200 with the non-empty text
                    ' ReadString(770614). The combo at 62 passes 1701 and 618, and case 383 uses
                    ' both lines unchanged.
                    items(61) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(770587), 0, 1700, 617, 200, 0, 0, StringTable.ReadString(770614), 0, 0, 0)
                    ' Balanced by the Activate two lines down; the combo between them gets
                    ' explicit 120, 365 and 100.
                    state.Deactivate()
                    items(62) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(770625), StringTable.ReadString(28406), 1701, 618, 120, 365, 100, "", 0, 0, 0)
                    state.Activate()
                    ' The second variable group keeps case 389's heading caption,
                    ' ReadString(769385), while its text boxes change to 810 and 809 at width 420.
                    items(83) = state.BuildHeadingPanel(StringTable.ReadString(769385), 0, 0, 0)
                    items(70) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655891), StringTable.ReadString(631288), 810, 3, 420, 0, 0, "", 0, 0)
                    items(71) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655916), StringTable.ReadString(655949), 809, 3, 420, 0, 0, StringTable.ReadString(769468), 0, 0)
                    groupLabel = StringTable.ReadString(769487)
                    ' Rebuilt because the earlier concatenation does not follow the new
                    ' groupLabel.
                    groupItems = StringTable.ReadString(5922) & groupLabel & StringTable.ReadString(535946) & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel
                    listLeft = 143
                    listHeight = 168
                    items(72) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644744), 0, 1376, 214, 250, listLeft, listHeight, groupItems, 0, 0, 0)
                    items(73) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644807), 0, 1377, 213, 160, listLeft, listHeight, "", 0, 0, 0)
                    state.Push(140, 120, True)
                    ' Heading 208 uses ReadString(770670) instead of case 389's
                    ' ReadString(769496). The rest of the first level block is unchanged.
                    items(208) = state.BuildHeadingPanel(StringTable.ReadString(770670), 0, 0, 0)
                    Dim levelText As String
                    levelText = StringTable.ReadString(659079)
                    Dim levelItems As String
                    levelItems = levelText & levelText & levelText & levelText & levelText & StringTable.ReadString(659102)
                    items(110) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644983), 0, 1371, 203, 150, 0, 60, levelItems, 0, 0, 0)
                    state.Deactivate()
                    items(128) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(644996), StringTable.ReadString(20632), 1373, 1523, 50, state.Padding + 320, 220, "", 0, 0, 0)
                    ' Only the caption depends on TrialUsageCount; slot 66 is filled with the same
                    ' command in both branches.
                    If GlobalSettings.TrialUsageCount = 0 Then
                        items(66) = state.BuildActionCommand(StringTable.ReadString(132623), 409, 567, 0, 60, 0, 0)
                    Else
                        items(66) = state.BuildActionCommand(StringTable.ReadString(28476), 409, 567, 0, 60, 0, 0)
                    End If
                    state.Activate()
                    items(148) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(645071), "", 1498, 9, 530, state.Padding, 60, "", 0, 0, 0, 1)
                    items(67) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(483266), "", 408, 9, 530, state.Padding, 60, "", 0, 0, 1, 1)
                    items(6) = state.BuildCheckBox(StringTable.ReadString(617797), 0, 218, 0, "", 0, 0)
                    state.Deactivate()
                    items(191) = state.BuildActionCommand(StringTable.ReadString(645126), 200, 362, 0, 0, 0, 0)
                    state.Activate()
                    ' The second level block matches case 389's exactly, heading and level strings
                    ' included.
                    items(160) = state.BuildHeadingPanel(StringTable.ReadString(769545), 0, 0, 0)
                    levelText = StringTable.ReadString(769630)
                    levelItems = levelText & levelText & levelText & levelText & levelText & StringTable.ReadString(769653)
                    items(161) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644983), 0, 1371, 203, 150, 0, 60, levelItems, 0, 0, 0)
                    state.Deactivate()
                    items(162) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(644996), StringTable.ReadString(20632), 1373, 1523, 50, state.Padding + 320, 220, "", 0, 0, 0)
                    ' Same as above for slot 163.
                    If GlobalSettings.TrialUsageCount = 0 Then
                        items(163) = state.BuildActionCommand(StringTable.ReadString(132623), 409, 567, 0, 60, 0, 0)
                    Else
                        items(163) = state.BuildActionCommand(StringTable.ReadString(28476), 409, 567, 0, 60, 0, 0)
                    End If
                    state.Activate()
                    items(164) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(645071), "", 1498, 9, 530, state.Padding, 60, "", 0, 0, 0, 1)
                    items(165) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(483266), "", 408, 9, 530, state.Padding, 60, "", 0, 0, 1, 1)
                    items(166) = state.BuildCheckBox(StringTable.ReadString(617797), 0, 218, 0, "", 0, 0)
                    state.Deactivate()
                    items(167) = state.BuildActionCommand(StringTable.ReadString(645126), 200, 362, 0, 0, 0, 0)
                    state.Activate()
                    state.Push(140, 120, True)
                    items(210) = state.BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)
                    items(10) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(6104), 40, 16, 0, 0, 0, "", 0, 0, 0)
                    items(9) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(769686), StringTable.ReadString(659221), 618, 1486, 0, 0, 0, "", 0, 0, 0)
                    ' As in case 389, Push(125, 110) precedes the options heading at 211, and
                    ' panelWidth starts at 320 for the first block.
                    state.Push(125, 110)
                    Dim panelWidth As Integer
                    panelWidth = 320
                    items(211) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    ' Two-column block in the same call order as case 389. The second block starts
                    ' at the fixed 370.
                    state.SaveState()
                    items(213) = state.BuildSubHeadingPanel(StringTable.ReadString(646203), panelWidth, 0, 0, 0)
                    items(196) = state.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                    items(19) = state.BuildCheckBox(StringTable.ReadString(108516), 0, 226, 0, "", 0, 0)
                    items(215) = state.BuildSubHeadingPanel(StringTable.ReadString(11844), panelWidth, 0, 0, 0)
                    items(23) = state.BuildCheckBox(StringTable.ReadString(609123), 1, 226, 0, "", 0, 0)
                    items(25) = state.BuildCheckBox(StringTable.ReadString(769727), 0, 1410, 0, "", 0, 0)
                    items(24) = state.BuildCheckBox(StringTable.ReadString(659326), 0, 226, 0, "", 0, 0)
                    items(217) = state.BuildSubHeadingPanel(StringTable.ReadString(646586), panelWidth, 0, 0, 0)
                    items(26) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 226, 0, "", 0, 0)
                    items(27) = state.BuildCheckBox(StringTable.ReadString(769760), 0, 226, 0, "", 0, 0)
                    items(29) = state.BuildCheckBox(StringTable.ReadString(659499), 0, 226, 0, StringTable.ReadString(659518), 0, 0)
                    items(18) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(659533), StringTable.ReadString(659582), 621, 1482, 140, state.Padding + 23, 0, "", 0, 0, 0)
                    items(17) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(659601), StringTable.ReadString(102438), 620, 1481, 0, state.Padding + 23, 0, "", 0, 0, 0)
                    ' Must precede RestoreState, since RestoreSnapshot returns to the state held
                    ' here.
                    state.CaptureSnapshot(True)
                    state.RestoreState()
                    state.SetCursorTop(370)
                    Dim buttonWidth As Integer
                    panelWidth = 250
                    buttonWidth = 140
                    items(90) = state.BuildSubHeadingPanel(StringTable.ReadString(647405), panelWidth, 0, 0, 0)
                    items(91) = state.BuildActionCommand(StringTable.ReadString(647468), 204, 0, 0, buttonWidth, 0, 0)
                    items(92) = state.BuildActionCommand(StringTable.ReadString(647491), 205, 0, 0, buttonWidth, 0, 0)
                    items(93) = state.BuildActionCommand(StringTable.ReadString(647510), 206, 0, 0, buttonWidth, 0, 0)
                    ' Same slot list as case 389. Keep it in step with the controls built since
                    ' SaveState.
                    state.AddExtra(New Integer() {213, 196, 19, 215, 23, 25, 24, 217, 26, 27, 29, 18, 17, 90, 91, 92, 93})
                    state.RestoreSnapshot(True)
                    items(130) = state.BuildHeadingPanel(StringTable.ReadString(659738), 0, 0, 0)
                    Dim comboTop As Integer
                    Dim comboHeight As Integer
                    comboTop = 90
                    comboHeight = 115
                    ' comboTop 90 and comboHeight 115 match case 389, so items(5) and the label at
                    ' 260 receive the same values as there.
                    items(5) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 412, comboTop, 0, comboHeight, "", 0, 0, 0)
                    state.Deactivate()
                    ' Padding + 90 + 115 + 2 = Padding + 207, following comboTop and comboHeight.
                    items(260) = state.BuildLabel(StringTable.ReadString(29421), state.Padding + comboTop + comboHeight + 2, 0, 0, 0)
                    state.Activate()
                    state.Push(185, 70)
                    items(240) = state.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
                    items(188) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(646806), StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)
                    items(241) = state.BuildHeadingPanel(StringTable.ReadString(657114), 0, 0, 0)
                    items(15) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 90, 0, 75, "", 0, 0, 0)
                    items(242) = state.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                    ' The thirteen decimal lines match case 389 in slot, caption and
                    ' Enums._Decimals value.
                    items(46) = state.BuildDecimalLine(StringTable.ReadString(37311), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(47) = state.BuildDecimalLine(StringTable.ReadString(635311), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(48) = state.BuildDecimalLine(StringTable.ReadString(769791), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(41) = state.BuildDecimalLine(StringTable.ReadString(650108), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(38) = state.BuildDecimalLine(StringTable.ReadString(769822), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(39) = state.BuildDecimalLine(StringTable.ReadString(598137), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(63) = state.BuildDecimalLine(StringTable.ReadString(769831), Enums._Decimals.Three, 132, 1602, 0, 0, 0)
                    items(40) = state.BuildDecimalLine(StringTable.ReadString(625432), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                    items(43) = state.BuildDecimalLine(StringTable.ReadString(659850), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                    items(44) = state.BuildDecimalLine(StringTable.ReadString(659879), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(45) = state.BuildDecimalLine(StringTable.ReadString(666859), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(42) = state.BuildDecimalLine(StringTable.ReadString(670599), Enums._Decimals.Two, 132, 1602, 0, 0, 0)
                    items(68) = state.BuildDecimalLine(StringTable.ReadString(769854), Enums._Decimals.Two, 132, 1602, 0, 0, 0)
                    state.Push(120, 110)
                    Dim plotStart As Integer
                    Dim plotCol1 As Integer
                    Dim plotCol2 As Integer
                    Dim plotCol3 As Integer
                    Dim plotCol4 As Integer
                    ' Gives plotCol2 195, plotCol3 345 and plotCol4 495, the same as case 389.
                    plotStart = 35
                    plotCol1 = plotStart + 10
                    plotCol2 = plotCol1 + 150
                    plotCol3 = plotCol2 + 150
                    plotCol4 = plotCol3 + 150
                    items(212) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    state.SaveState()
                    state.SavePosition()
                    ' Only the caption of the sub-heading at 77 differs from case 389; its width
                    ' stays 410.
                    items(77) = state.BuildSubHeadingPanel(StringTable.ReadString(770739), 410, 0, 0, 0)
                    items(37) = state.BuildCheckBox(StringTable.ReadString(769932), 1, 226, 0, "", 0, 0)
                    ' Companion slot 179 sits one above 178, and the same pairing applies to the
                    ' residual plots below.
                    items(178) = state.BuildScatterCommand(Enums._PlotSubType.OneGroup, 179, items, 0, 0, 1, 1)
                    state.CaptureSnapshot(True)
                    state.RestoreState()
                    ' plotCol4 - 40 = 455.
                    state.SetCursorTop(plotCol4 - 40)
                    items(74) = state.BuildSubHeadingPanel(StringTable.ReadString(647405), 165, 0, 0, 0)
                    items(75) = state.BuildActionCommand(StringTable.ReadString(647468), 2488, 0, 0, buttonWidth, 0, 0)
                    items(76) = state.BuildActionCommand(StringTable.ReadString(647491), 2489, 0, 0, buttonWidth, 0, 0)
                    state.RestoreSnapshot(True)
                    state.RestorePosition()
                    items(78) = state.BuildSubHeadingPanel(StringTable.ReadString(647566), 0, 0, 0, 0)
                    state.SaveState()
                    items(33) = state.BuildCheckBox(StringTable.ReadString(660103), 1, 226, 0, "", 0, 0)
                    items(243) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 244, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(plotCol2)
                    items(32) = state.BuildCheckBox(StringTable.ReadString(592593), 1, 226, 0, "", 0, 0)
                    items(114) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 115, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(plotCol3)
                    items(34) = state.BuildCheckBox(StringTable.ReadString(769979), 1, 226, 0, "", 0, 0)
                    items(255) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 256, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(plotCol4)
                    items(35) = state.BuildCheckBox(StringTable.ReadString(592560), 1, 226, 0, "", 0, 0)
                    items(64) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsRow, 65, items, 0, 0, 1, 1)
                    state.AddExtra(New Integer() {77, 37, 178, 179, 78, 33, 243, 244, 32, 114, 115, 34, 255, 256, 35, 64, 65, 75, 76})
                    items(218) = state.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                    items(16) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(660184), 0, 1703, 1480, 0, 0, 0, "", 0, 0, 0)
                    state.Push(120, 220, True)
                    ' The check box group matches case 389 except for the captions of items(59)
                    ' and items(52).
                    items(278) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    items(279) = state.BuildSubHeadingPanel(StringTable.ReadString(647723), 0, 0, 0, 0)
                    items(53) = state.BuildCheckBox(StringTable.ReadString(769760), 0, 1361, 0, "", 0, 0)
                    items(57) = state.BuildCheckBox(StringTable.ReadString(770014), 0, 1361, 0, "", 0, 0)
                    items(55) = state.BuildCheckBox(StringTable.ReadString(770081), 0, 1361, 0, "", 0, 0)
                    items(56) = state.BuildCheckBox(StringTable.ReadString(770172), 0, 1361, 0, "", 0, 0)
                    items(59) = state.BuildCheckBox(StringTable.ReadString(770786), 0, 1361, 0, "", 0, 0)
                    items(60) = state.BuildCheckBox(StringTable.ReadString(770290), 0, 1361, 0, "", 0, 0)
                    items(54) = state.BuildCheckBox(StringTable.ReadString(770339), 0, 1361, 0, "", 0, 0)
                    items(58) = state.BuildCheckBox(StringTable.ReadString(660632), 0, 1361, 0, "", 0, 0)
                    items(280) = state.BuildSubHeadingPanel(StringTable.ReadString(648453), 0, 0, 0, 0)
                    items(52) = state.BuildCheckBox(StringTable.ReadString(770833), 0, 1355, 0, "", 0, 0)
                    items(195) = state.BuildCheckBox(StringTable.ReadString(368778), 0, 1369, 0, "", 0, 0)
                    ' The thirteen section slots end at 293, equal to maxIndex.
                    ReportPages.BuildSection(281, 282, 283, 284, 285, 286, 287, 288, 289, 290, 291, 292, 293, items, state, False, False)
                ' Uses its own template and a larger array. Here BuildSection takes slots 296 to
                ' 308, and 308 is maxIndex.
                Case 385
                    ' Unlike the cases with maxIndex 293, this case makes no CaptureSnapshot,
                    ' RestoreSnapshot or AddExtra call, and its section starts at slot 296 rather
                    ' than 281.
                    templateName = StringTable.ReadString(580629)
                    maxIndex = 308
                    ' Discards the array passed in; unassigned slots stay Nothing.
                    ReDim items(maxIndex)
                    ' The case opens with Push(155, 390), which no other case uses. This case has
                    ' no TrialUsageCount branch.
                    state.Push(155, 390)
                    items(242) = state.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    ' items(1) is the only single-variable text box here and passes 619 and 200.
                    ' The three sized lines that follow take 620, 621 and 622 for slots 2, 3 and
                    ' 4.
                    items(1) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(770958), StringTable.ReadString(574452), 619, 200, 0, 0, "", 0, 0, 0)
                    ' These sized lines pass 0 in the position where the cases with maxIndex 293
                    ' pass a width of 460 or 420. They share 3 and the second string
                    ' ReadString(574220).
                    items(2) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(770997), StringTable.ReadString(574220), 620, 3, 0, 0, 0, "", 0, 0)
                    items(3) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(771038), StringTable.ReadString(574220), 621, 3, 0, 0, 0, "", 0, 0)
                    items(4) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(771081), StringTable.ReadString(574220), 622, 3, 0, 0, 0, "", 0, 0)
                    ' items(5) carries the check box that other cases put at items(6):
                    ' ReadString(617797) with 0 and 218.
                    items(5) = state.BuildCheckBox(StringTable.ReadString(617797), 0, 218, 0, "", 0, 0)
                    ' Push(180, 100) precedes the options heading at 248.
                    state.Push(180, 100)
                    items(248) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    state.SaveState()
                    ' Of the eight check boxes, items(223), items(225) and items(226) pass 931 and
                    ' the rest pass 226. items(223) and items(222) pass 0 as the second argument;
                    ' the others pass 1.
                    items(213) = state.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                    items(212) = state.BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                    items(215) = state.BuildCheckBox(StringTable.ReadString(771124), 1, 226, 0, "", 0, 0)
                    items(223) = state.BuildCheckBox(StringTable.ReadString(601249), 0, 931, 0, "", 0, 0)
                    items(225) = state.BuildCheckBox(StringTable.ReadString(771193), 1, 931, 0, "", 0, 0)
                    items(226) = state.BuildCheckBox(StringTable.ReadString(771290), 1, 931, 0, "", 0, 0)
                    items(216) = state.BuildCheckBox(StringTable.ReadString(203591), 1, 226, 0, "", 0, 0)
                    items(222) = state.BuildCheckBox(StringTable.ReadString(625373), 0, 226, 0, "", 0, 0)
                    items(250) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    ' The list at 211 uses the caption and the numbers 3 and 207 of items(15) in
                    ' case 389, but passes 0 for all three sizes.
                    items(211) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                    items(251) = state.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                    ' Nine lists under sub-heading 251 share 244 and 901 and differ in caption and
                    ' in the third argument, 4 or 5. They fill slots 190 to 198 in the build order
                    ' 190, 195, 191 to 194, 196 to 198.
                    items(190) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(365139), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    items(195) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(365032), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    items(191) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(771369), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    items(192) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(771408), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    items(193) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(771439), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    items(194) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(771464), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    items(196) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(771481), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    items(197) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(656345), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    items(198) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(771528), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    ' Push(110, 110) opens the plot block under heading 249.
                    state.Push(110, 110)
                    items(249) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    ' Plot block. The second pair of check box and plot starts from the state
                    ' saved here, moved to 328 after RestoreState.
                    state.SaveState()
                    items(233) = state.BuildCheckBox(StringTable.ReadString(592593), 0, 226, 0, "", 0, 0)
                    ' The companion slot is one above the stored slot. The same applies to 254/255
                    ' for the histogram, 24/25 and 258/259 for the probability plot. None of these
                    ' upper slots is filled elsewhere in this case.
                    items(124) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 125, items, 0, 0, 1, 1)
                    ' items(232) passes 1 as its second argument where items(233) passes 0. The
                    ' histogram command takes only the subtype, the companion 255, items and 0.
                    items(232) = state.BuildCheckBox(StringTable.ReadString(39448), 1, 226, 0, "", 0, 0)
                    items(254) = state.BuildHistogramCommand(Enums._HistoPlotSubType.Regular, 255, items, 0)
                    state.RestoreState()
                    state.SetCursorTop(328)
                    ' The second pair is built after RestoreState and SetCursorTop(328): a scatter
                    ' at 24 with companion 25, then a probability plot at 258 with companion 259
                    ' using Enums._ProbPlotSubType.ManyGroups.
                    items(234) = state.BuildCheckBox(StringTable.ReadString(625586), 0, 226, 0, "", 0, 0)
                    items(24) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 25, items, 0, 0, 1, 1)
                    items(231) = state.BuildCheckBox(StringTable.ReadString(320319), 1, 226, 0, "", 0, 0)
                    items(258) = state.BuildProbCommand(Enums._ProbPlotSubType.ManyGroups, 259, items, 0, 0)
                    state.Push(120, 220, True)
                    ' Slot 293 holds a heading in this case, not a section slot. The section range
                    ' 296 to 308 follows the two check boxes at 294 and 295.
                    items(293) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    items(294) = state.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, 0, "", 0, 0)
                    items(295) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                    ' Slots 296 to 308; 308 equals maxIndex.
                    ReportPages.BuildSection(296, 297, 298, 299, 300, 301, 302, 303, 304, 305, 306, 307, 308, items, state, False, False)
                ' Same template as case 383 and nearly the same panel. Case 383 adds the block at
                ' 60, 61 and 62, and differs in a few arguments of the plot block.
                Case 384
                    templateName = StringTable.ReadString(658867)
                    ' 293 is the last slot handed to BuildSection.
                    maxIndex = 293
                    ' Discards the array passed in; unassigned slots stay Nothing.
                    ReDim items(maxIndex)
                    state.Push(110, 200, True)
                    items(202) = state.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    items(1) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(658997), StringTable.ReadString(574452), 1487, 0, 0, 0, "", 0, 0, 0)
                    items(2) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(659022), StringTable.ReadString(574783), 1489, 0, 0, 0, "", 0, 0, 0)
                    ' The sized lines at 3 and 98 take 220 and 219 with width 460, and case 383
                    ' repeats them exactly.
                    items(3) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655891), StringTable.ReadString(631288), 220, 3, 460, 0, 0, "", 0, 0)
                    items(98) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655916), StringTable.ReadString(655949), 219, 3, 460, 0, 0, StringTable.ReadString(659045), 0, 0)
                    Dim groupLabel As String
                    groupLabel = StringTable.ReadString(659068)
                    Dim groupItems As String
                    ' Twelve copies of groupLabel after the two leading strings. The list at 204
                    ' receives the whole string.
                    groupItems = StringTable.ReadString(5922) & groupLabel & StringTable.ReadString(535946) & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel
                    Dim listLeft As Integer
                    Dim listHeight As Integer
                    listLeft = 143
                    listHeight = 168
                    items(204) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644744), 0, 1376, 214, 250, listLeft, listHeight, groupItems, 0, 0, 0)
                    items(203) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644807), 0, 1377, 213, 160, listLeft, listHeight, "", 0, 0, 0)
                    ' items(4) is built after the two lists here, while case 389 builds it
                    ' straight after items(2). The slot is the same; only the call order differs.
                    items(4) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635005), StringTable.ReadString(574783), 1491, 0, 0, 0, "", 0, 0, 0)
                    ' Headings 81 and 208 follow back to back. This case has no second variable
                    ' group and no second level block.
                    items(81) = state.BuildHeadingPanel(StringTable.ReadString(658554), 0, 0, 0)
                    items(208) = state.BuildHeadingPanel(StringTable.ReadString(656093), 0, 0, 0)
                    Dim levelText As String
                    levelText = StringTable.ReadString(659079)
                    Dim levelItems As String
                    levelItems = levelText & levelText & levelText & levelText & levelText & StringTable.ReadString(659102)
                    items(110) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644983), 0, 1371, 203, 150, 0, 60, levelItems, 0, 0, 0)
                    ' Balanced by the Activate after the TrialUsageCount branch.
                    state.Deactivate()
                    items(128) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(644996), StringTable.ReadString(20632), 1373, 1523, 50, state.Padding + 320, 220, "", 0, 0, 0)
                    ' Only the caption depends on TrialUsageCount; slot 66 is filled either way.
                    If GlobalSettings.TrialUsageCount = 0 Then
                        items(66) = state.BuildActionCommand(StringTable.ReadString(132623), 409, 567, 0, 60, 0, 0)
                    Else
                        items(66) = state.BuildActionCommand(StringTable.ReadString(28476), 409, 567, 0, 60, 0, 0)
                    End If
                    state.Activate()
                    items(148) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(645071), "", 1498, 9, 530, state.Padding, 60, "", 0, 0, 0, 1)
                    items(67) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(483266), "", 408, 9, 530, state.Padding, 60, "", 0, 0, 1, 1)
                    items(6) = state.BuildCheckBox(StringTable.ReadString(617797), 0, 218, 0, "", 0, 0)
                    state.Deactivate()
                    items(191) = state.BuildActionCommand(StringTable.ReadString(645126), 200, 362, 0, 0, 0, 0)
                    state.Activate()
                    ' The block at 207, 11 and 12 has no counterpart in cases 389 and 386. The
                    ' list at 11 passes 622, 1483, 250 and 110 with the text ReadString(659131),
                    ' and the combo at 12 passes 1374, 237, 60 and 274.
                    items(207) = state.BuildHeadingPanel(StringTable.ReadString(653339), 0, 0, 0)
                    items(11) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(605454), 0, 622, 1483, 250, 0, 110, StringTable.ReadString(659131), 0, 0, 0)
                    items(12) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(658770), StringTable.ReadString(28409), 1374, 237, 60, 0, 274, "", 0, 0, 0)
                    state.Push(140, 120, True)
                    items(210) = state.BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)
                    ' items(10) takes ReadString(93021) as its second string where cases 389 and
                    ' 386 take ReadString(6104).
                    items(10) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(93021), 40, 16, 0, 0, 0, "", 0, 0, 0)
                    items(9) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(769686), StringTable.ReadString(659221), 618, 1486, 0, 0, 0, "", 0, 0, 0)
                    state.Push(125, 110)
                    Dim panelWidth As Integer
                    ' 260 for the four sub-headings of the first block. It becomes 290 for the
                    ' second block.
                    panelWidth = 260
                    items(211) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    ' Two-column block: SaveState, first block, CaptureSnapshot, RestoreState,
                    ' SetCursorTop(330), second block, AddExtra, RestoreSnapshot.
                    state.SaveState()
                    ' The first block has four sub-headings (213, 214, 215, 216) at width 260. The
                    ' group under 217, which case 389 builds in the first block, moves to the
                    ' second block here.
                    items(213) = state.BuildSubHeadingPanel(StringTable.ReadString(646203), panelWidth, 0, 0, 0)
                    items(196) = state.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                    items(20) = state.BuildCheckBox(StringTable.ReadString(601222), 1, 226, 0, "", 0, 0)
                    items(19) = state.BuildCheckBox(StringTable.ReadString(108516), 0, 226, 0, "", 0, 0)
                    items(214) = state.BuildSubHeadingPanel(StringTable.ReadString(653339), panelWidth, 0, 0, 0)
                    items(30) = state.BuildCheckBox(StringTable.ReadString(659230), 1, 226, 0, "", 0, 0)
                    items(31) = state.BuildCheckBox(StringTable.ReadString(659279), 1, 226, 0, "", 0, 0)
                    items(215) = state.BuildSubHeadingPanel(StringTable.ReadString(11844), panelWidth, 0, 0, 0)
                    items(23) = state.BuildCheckBox(StringTable.ReadString(609123), 1, 226, 0, "", 0, 0)
                    items(25) = state.BuildCheckBox(StringTable.ReadString(656202), 0, 1409, 0, "", 0, 0)
                    items(24) = state.BuildCheckBox(StringTable.ReadString(659326), 0, 226, 0, "", 0, 0)
                    items(216) = state.BuildSubHeadingPanel(StringTable.ReadString(659349), panelWidth, 0, 0, 0)
                    items(21) = state.BuildCheckBox(StringTable.ReadString(771565), 1, 226, 0, "", 0, 0)
                    items(197) = state.BuildCheckBox(StringTable.ReadString(659415), 1, 226, 0, "", 0, 0)
                    items(198) = state.BuildCheckBox(StringTable.ReadString(659456), 1, 226, 0, "", 0, 0)
                    ' Must precede RestoreState; RestoreSnapshot below returns here.
                    state.CaptureSnapshot(True)
                    state.RestoreState()
                    ' A fixed 330 in this case and in case 383, against 370 in cases 389 and 386.
                    state.SetCursorTop(330)
                    Dim buttonWidth As Integer
                    panelWidth = 290
                    buttonWidth = 140
                    ' The second block starts with the buttons at 70 to 73 and then the group
                    ' under 217, with both sub-headings 290 wide. Slots 70 to 73 hold buttons here
                    ' but hold text boxes and lists in case 389.
                    items(70) = state.BuildSubHeadingPanel(StringTable.ReadString(647405), panelWidth, 0, 0, 0)
                    items(71) = state.BuildActionCommand(StringTable.ReadString(647468), 204, 0, 0, buttonWidth, 0, 0)
                    items(72) = state.BuildActionCommand(StringTable.ReadString(647491), 205, 0, 0, buttonWidth, 0, 0)
                    items(73) = state.BuildActionCommand(StringTable.ReadString(647510), 206, 0, 0, buttonWidth, 0, 0)
                    items(217) = state.BuildSubHeadingPanel(StringTable.ReadString(646586), panelWidth, 0, 0, 0)
                    items(26) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 226, 0, "", 0, 0)
                    items(27) = state.BuildCheckBox(StringTable.ReadString(769760), 0, 226, 0, "", 0, 0)
                    items(29) = state.BuildCheckBox(StringTable.ReadString(659499), 0, 226, 0, StringTable.ReadString(659518), 0, 0)
                    items(18) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(659533), StringTable.ReadString(659582), 621, 1482, 140, state.Padding + 23, 0, "", 0, 0, 0)
                    items(17) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(659601), StringTable.ReadString(102438), 620, 1481, 0, state.Padding + 23, 0, "", 0, 0, 0)
                    ' Names all 25 slots built since SaveState, in build order, across both
                    ' blocks. Keep it in step when adding or removing controls.
                    state.AddExtra(New Integer() {213, 196, 20, 19, 214, 30, 31, 215, 23, 25, 24, 216, 21, 197, 198, 70, 71, 72, 73, 217, 26, 27, 29, 18, 17})
                    state.RestoreSnapshot(True)
                    items(130) = state.BuildHeadingPanel(StringTable.ReadString(659738), 0, 0, 0)
                    Dim comboTop As Integer
                    Dim comboHeight As Integer
                    comboTop = 90
                    comboHeight = 115
                    items(5) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 412, comboTop, 0, comboHeight, "", 0, 0, 0)
                    state.Deactivate()
                    ' Padding + 90 + 115 + 2 = Padding + 207.
                    items(260) = state.BuildLabel(StringTable.ReadString(29421), state.Padding + comboTop + comboHeight + 2, 0, 0, 0)
                    state.Activate()
                    state.Push(185, 70)
                    items(240) = state.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
                    items(188) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(646806), StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)
                    items(241) = state.BuildHeadingPanel(StringTable.ReadString(657114), 0, 0, 0)
                    items(15) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 90, 0, 75, "", 0, 0, 0)
                    items(242) = state.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                    items(46) = state.BuildDecimalLine(StringTable.ReadString(37311), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(47) = state.BuildDecimalLine(StringTable.ReadString(635311), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(48) = state.BuildDecimalLine(StringTable.ReadString(769791), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(41) = state.BuildDecimalLine(StringTable.ReadString(650108), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    ' items(49) and items(107) are decimal lines not built in cases 389 and 386,
                    ' which makes fifteen in all. items(38) and items(42) also take different
                    ' captions from case 389.
                    items(49) = state.BuildDecimalLine(StringTable.ReadString(771644), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(38) = state.BuildDecimalLine(StringTable.ReadString(771663), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(39) = state.BuildDecimalLine(StringTable.ReadString(598137), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(63) = state.BuildDecimalLine(StringTable.ReadString(769831), Enums._Decimals.Three, 132, 1602, 0, 0, 0)
                    items(40) = state.BuildDecimalLine(StringTable.ReadString(625432), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                    items(43) = state.BuildDecimalLine(StringTable.ReadString(659850), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                    items(44) = state.BuildDecimalLine(StringTable.ReadString(659879), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(45) = state.BuildDecimalLine(StringTable.ReadString(666859), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(107) = state.BuildDecimalLine(StringTable.ReadString(660005), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(42) = state.BuildDecimalLine(StringTable.ReadString(666890), Enums._Decimals.Two, 132, 1602, 0, 0, 0)
                    items(68) = state.BuildDecimalLine(StringTable.ReadString(769854), Enums._Decimals.Two, 132, 1602, 0, 0, 0)
                    state.Push(120, 110)
                    Dim plotStart As Integer
                    Dim plotCol1 As Integer
                    Dim plotCol2 As Integer
                    Dim plotCol3 As Integer
                    Dim plotCol4 As Integer
                    ' plotCol2 is 195, plotCol3 345 and plotCol4 495.
                    plotStart = 35
                    plotCol1 = plotStart + 10
                    plotCol2 = plotCol1 + 150
                    plotCol3 = plotCol2 + 150
                    plotCol4 = plotCol3 + 150
                    items(212) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    state.SaveState()
                    state.SavePosition()
                    ' The sub-heading at 77 is 400 wide with the caption ReadString(660023), and
                    ' items(37) takes ReadString(660062).
                    items(77) = state.BuildSubHeadingPanel(StringTable.ReadString(660023), 400, 0, 0, 0)
                    items(37) = state.BuildCheckBox(StringTable.ReadString(660062), 1, 226, 0, "", 0, 0)
                    ' Companion 179 is one above 178. The residual plots below follow the same
                    ' pattern (244, 115, 256, 65).
                    items(178) = state.BuildScatterCommand(Enums._PlotSubType.OneGroup, 179, items, 0, 0, 1, 1)
                    state.CaptureSnapshot(True)
                    state.RestoreState()
                    ' plotCol4 - 20 = 475. Case 383 uses plotCol4 - 40 here.
                    state.SetCursorTop(plotCol4 - 20)
                    ' The button sub-heading is 160 wide here. The two buttons pass 204 and 205,
                    ' the same numbers as items(71) and items(72), instead of 2488 and 2489.
                    items(74) = state.BuildSubHeadingPanel(StringTable.ReadString(647405), 160, 0, 0, 0)
                    items(75) = state.BuildActionCommand(StringTable.ReadString(647468), 204, 0, 0, buttonWidth, 0, 0)
                    items(76) = state.BuildActionCommand(StringTable.ReadString(647491), 205, 0, 0, buttonWidth, 0, 0)
                    state.RestoreSnapshot(True)
                    state.RestorePosition()
                    items(78) = state.BuildSubHeadingPanel(StringTable.ReadString(647566), 0, 0, 0, 0)
                    state.SaveState()
                    items(33) = state.BuildCheckBox(StringTable.ReadString(660103), 1, 226, 0, "", 0, 0)
                    items(243) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 244, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(plotCol2)
                    items(32) = state.BuildCheckBox(StringTable.ReadString(592593), 1, 226, 0, "", 0, 0)
                    items(114) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 115, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(plotCol3)
                    ' items(34) uses ReadString(592628) where cases 389 and 386 use
                    ' ReadString(769979).
                    items(34) = state.BuildCheckBox(StringTable.ReadString(592628), 1, 226, 0, "", 0, 0)
                    items(255) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 256, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(plotCol4)
                    items(35) = state.BuildCheckBox(StringTable.ReadString(592560), 1, 226, 0, "", 0, 0)
                    items(64) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsRow, 65, items, 0, 0, 1, 1)
                    state.AddExtra(New Integer() {77, 37, 178, 179, 78, 33, 243, 244, 32, 114, 115, 34, 255, 256, 35, 64, 65, 75, 76})
                    items(218) = state.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                    items(16) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(660184), 0, 1702, 1480, 0, 0, 0, "", 0, 0, 0)
                    state.Push(120, 220, True)
                    ' The final heading at 278 uses ReadString(660221). Against case 389,
                    ' items(54) comes before items(58) and items(59), there is no items(60), and
                    ' items(52) uses ReadString(648540).
                    items(278) = state.BuildHeadingPanel(StringTable.ReadString(660221), 0, 0, 0)
                    items(279) = state.BuildSubHeadingPanel(StringTable.ReadString(647723), 0, 0, 0, 0)
                    items(53) = state.BuildCheckBox(StringTable.ReadString(769760), 0, 1361, 0, "", 0, 0)
                    items(57) = state.BuildCheckBox(StringTable.ReadString(770014), 0, 1361, 0, "", 0, 0)
                    items(55) = state.BuildCheckBox(StringTable.ReadString(770081), 0, 1361, 0, "", 0, 0)
                    items(56) = state.BuildCheckBox(StringTable.ReadString(770172), 0, 1361, 0, "", 0, 0)
                    items(54) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                    items(58) = state.BuildCheckBox(StringTable.ReadString(660632), 0, 1361, 0, "", 0, 0)
                    items(59) = state.BuildCheckBox(StringTable.ReadString(771688), 0, 1361, 0, "", 0, 0)
                    items(280) = state.BuildSubHeadingPanel(StringTable.ReadString(648453), 0, 0, 0, 0)
                    items(52) = state.BuildCheckBox(StringTable.ReadString(648540), 0, 1355, 0, "", 0, 0)
                    items(195) = state.BuildCheckBox(StringTable.ReadString(368778), 0, 1369, 0, "", 0, 0)
                    ' Slots 281 to 293; 293 equals maxIndex.
                    ReportPages.BuildSection(281, 282, 283, 284, 285, 286, 287, 288, 289, 290, 291, 292, 293, items, state, False, False)
                ' Same as case 384, with these additions and changes: the block at 60, 61 and 62;
                ' a first argument of 1 for items(26); a width of 410 for items(77); and the plot
                ' buttons at 74 to 76 placed at plotCol4 - 40, with width 165 and commands 2488
                ' and 2489.
                Case 383
                    templateName = StringTable.ReadString(658867)
                    ' 293 is the last slot handed to BuildSection.
                    maxIndex = 293
                    ' Discards the array passed in; unassigned slots stay Nothing.
                    ReDim items(maxIndex)
                    state.Push(110, 200, True)
                    items(202) = state.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    items(1) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(658997), StringTable.ReadString(574452), 1487, 0, 0, 0, "", 0, 0, 0)
                    items(2) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(659022), StringTable.ReadString(574783), 1489, 0, 0, 0, "", 0, 0, 0)
                    items(3) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655891), StringTable.ReadString(631288), 220, 3, 460, 0, 0, "", 0, 0)
                    items(98) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655916), StringTable.ReadString(655949), 219, 3, 460, 0, 0, StringTable.ReadString(659045), 0, 0)
                    Dim groupLabel As String
                    groupLabel = StringTable.ReadString(659068)
                    Dim groupItems As String
                    groupItems = StringTable.ReadString(5922) & groupLabel & StringTable.ReadString(535946) & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel
                    Dim listLeft As Integer
                    Dim listHeight As Integer
                    listLeft = 143
                    listHeight = 168
                    items(204) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644744), 0, 1376, 214, 250, listLeft, listHeight, groupItems, 0, 0, 0)
                    items(203) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644807), 0, 1377, 213, 160, listLeft, listHeight, "", 0, 0, 0)
                    items(4) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635005), StringTable.ReadString(574783), 1491, 0, 0, 0, "", 0, 0, 0)
                    ' The block at 60, 61 and 62 sits between items(4) and the heading at 81. Case
                    ' 384 has nothing at this point.
                    items(60) = state.BuildHeadingPanel(StringTable.ReadString(770538), 0, 0, 0)
                    items(61) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(770587), 0, 1700, 617, 200, 0, 0, StringTable.ReadString(770614), 0, 0, 0)
                    ' Balanced by the Activate two lines down.
                    state.Deactivate()
                    items(62) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(770625), StringTable.ReadString(28406), 1701, 618, 120, 365, 100, "", 0, 0, 0)
                    state.Activate()
                    items(81) = state.BuildHeadingPanel(StringTable.ReadString(658554), 0, 0, 0)
                    items(208) = state.BuildHeadingPanel(StringTable.ReadString(656093), 0, 0, 0)
                    Dim levelText As String
                    levelText = StringTable.ReadString(659079)
                    Dim levelItems As String
                    levelItems = levelText & levelText & levelText & levelText & levelText & StringTable.ReadString(659102)
                    items(110) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644983), 0, 1371, 203, 150, 0, 60, levelItems, 0, 0, 0)
                    state.Deactivate()
                    items(128) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(644996), StringTable.ReadString(20632), 1373, 1523, 50, state.Padding + 320, 220, "", 0, 0, 0)
                    ' Only the caption depends on TrialUsageCount; slot 66 is filled either way.
                    If GlobalSettings.TrialUsageCount = 0 Then
                        items(66) = state.BuildActionCommand(StringTable.ReadString(132623), 409, 567, 0, 60, 0, 0)
                    Else
                        items(66) = state.BuildActionCommand(StringTable.ReadString(28476), 409, 567, 0, 60, 0, 0)
                    End If
                    state.Activate()
                    items(148) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(645071), "", 1498, 9, 530, state.Padding, 60, "", 0, 0, 0, 1)
                    items(67) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(483266), "", 408, 9, 530, state.Padding, 60, "", 0, 0, 1, 1)
                    items(6) = state.BuildCheckBox(StringTable.ReadString(617797), 0, 218, 0, "", 0, 0)
                    state.Deactivate()
                    items(191) = state.BuildActionCommand(StringTable.ReadString(645126), 200, 362, 0, 0, 0, 0)
                    state.Activate()
                    ' The block at 207, 11 and 12 matches case 384 argument for argument.
                    items(207) = state.BuildHeadingPanel(StringTable.ReadString(653339), 0, 0, 0)
                    items(11) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(605454), 0, 622, 1483, 250, 0, 110, StringTable.ReadString(659131), 0, 0, 0)
                    items(12) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(658770), StringTable.ReadString(28409), 1374, 237, 60, 0, 274, "", 0, 0, 0)
                    state.Push(140, 120, True)
                    items(210) = state.BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)
                    items(10) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(93021), 40, 16, 0, 0, 0, "", 0, 0, 0)
                    items(9) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(769686), StringTable.ReadString(659221), 618, 1486, 0, 0, 0, "", 0, 0, 0)
                    state.Push(125, 110)
                    Dim panelWidth As Integer
                    panelWidth = 260
                    items(211) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    ' The first options block matches case 384: four sub-headings at width 260 and
                    ' the same fifteen controls in the same order.
                    state.SaveState()
                    items(213) = state.BuildSubHeadingPanel(StringTable.ReadString(646203), panelWidth, 0, 0, 0)
                    items(196) = state.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                    items(20) = state.BuildCheckBox(StringTable.ReadString(601222), 1, 226, 0, "", 0, 0)
                    items(19) = state.BuildCheckBox(StringTable.ReadString(108516), 0, 226, 0, "", 0, 0)
                    items(214) = state.BuildSubHeadingPanel(StringTable.ReadString(653339), panelWidth, 0, 0, 0)
                    items(30) = state.BuildCheckBox(StringTable.ReadString(659230), 1, 226, 0, "", 0, 0)
                    items(31) = state.BuildCheckBox(StringTable.ReadString(659279), 1, 226, 0, "", 0, 0)
                    items(215) = state.BuildSubHeadingPanel(StringTable.ReadString(11844), panelWidth, 0, 0, 0)
                    items(23) = state.BuildCheckBox(StringTable.ReadString(609123), 1, 226, 0, "", 0, 0)
                    items(25) = state.BuildCheckBox(StringTable.ReadString(656202), 0, 1409, 0, "", 0, 0)
                    items(24) = state.BuildCheckBox(StringTable.ReadString(659326), 0, 226, 0, "", 0, 0)
                    items(216) = state.BuildSubHeadingPanel(StringTable.ReadString(659349), panelWidth, 0, 0, 0)
                    items(21) = state.BuildCheckBox(StringTable.ReadString(771565), 1, 226, 0, "", 0, 0)
                    items(197) = state.BuildCheckBox(StringTable.ReadString(659415), 1, 226, 0, "", 0, 0)
                    items(198) = state.BuildCheckBox(StringTable.ReadString(659456), 1, 226, 0, "", 0, 0)
                    ' Must precede RestoreState; RestoreSnapshot below returns here.
                    state.CaptureSnapshot(True)
                    state.RestoreState()
                    state.SetCursorTop(330)
                    Dim buttonWidth As Integer
                    panelWidth = 290
                    buttonWidth = 140
                    items(70) = state.BuildSubHeadingPanel(StringTable.ReadString(647405), panelWidth, 0, 0, 0)
                    items(71) = state.BuildActionCommand(StringTable.ReadString(647468), 204, 0, 0, buttonWidth, 0, 0)
                    items(72) = state.BuildActionCommand(StringTable.ReadString(647491), 205, 0, 0, buttonWidth, 0, 0)
                    items(73) = state.BuildActionCommand(StringTable.ReadString(647510), 206, 0, 0, buttonWidth, 0, 0)
                    items(217) = state.BuildSubHeadingPanel(StringTable.ReadString(646586), panelWidth, 0, 0, 0)
                    items(26) = state.BuildCheckBox(StringTable.ReadString(14010), 1, 226, 0, "", 0, 0)
                    items(27) = state.BuildCheckBox(StringTable.ReadString(769760), 0, 226, 0, "", 0, 0)
                    items(29) = state.BuildCheckBox(StringTable.ReadString(659499), 0, 226, 0, StringTable.ReadString(659518), 0, 0)
                    items(18) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(659533), StringTable.ReadString(659582), 621, 1482, 140, state.Padding + 23, 0, "", 0, 0, 0)
                    items(17) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(659601), StringTable.ReadString(102438), 620, 1481, 0, state.Padding + 23, 0, "", 0, 0, 0)
                    ' The same 25-slot list as case 384. Keep it in step with the two blocks.
                    state.AddExtra(New Integer() {213, 196, 20, 19, 214, 30, 31, 215, 23, 25, 24, 216, 21, 197, 198, 70, 71, 72, 73, 217, 26, 27, 29, 18, 17})
                    state.RestoreSnapshot(True)
                    items(130) = state.BuildHeadingPanel(StringTable.ReadString(659738), 0, 0, 0)
                    Dim comboTop As Integer
                    Dim comboHeight As Integer
                    comboTop = 90
                    comboHeight = 115
                    items(5) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 412, comboTop, 0, comboHeight, "", 0, 0, 0)
                    state.Deactivate()
                    ' Padding + 90 + 115 + 2 = Padding + 207.
                    items(260) = state.BuildLabel(StringTable.ReadString(29421), state.Padding + comboTop + comboHeight + 2, 0, 0, 0)
                    state.Activate()
                    state.Push(185, 70)
                    items(240) = state.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
                    items(188) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(646806), StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)
                    items(241) = state.BuildHeadingPanel(StringTable.ReadString(657114), 0, 0, 0)
                    items(15) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 90, 0, 75, "", 0, 0, 0)
                    items(242) = state.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                    items(46) = state.BuildDecimalLine(StringTable.ReadString(37311), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(47) = state.BuildDecimalLine(StringTable.ReadString(635311), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(48) = state.BuildDecimalLine(StringTable.ReadString(769791), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(41) = state.BuildDecimalLine(StringTable.ReadString(650108), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(49) = state.BuildDecimalLine(StringTable.ReadString(771644), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(38) = state.BuildDecimalLine(StringTable.ReadString(771663), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(39) = state.BuildDecimalLine(StringTable.ReadString(598137), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(63) = state.BuildDecimalLine(StringTable.ReadString(769831), Enums._Decimals.Three, 132, 1602, 0, 0, 0)
                    items(40) = state.BuildDecimalLine(StringTable.ReadString(625432), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                    items(43) = state.BuildDecimalLine(StringTable.ReadString(659850), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                    items(44) = state.BuildDecimalLine(StringTable.ReadString(659879), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(45) = state.BuildDecimalLine(StringTable.ReadString(666859), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(107) = state.BuildDecimalLine(StringTable.ReadString(660005), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(42) = state.BuildDecimalLine(StringTable.ReadString(666890), Enums._Decimals.Two, 132, 1602, 0, 0, 0)
                    items(68) = state.BuildDecimalLine(StringTable.ReadString(769854), Enums._Decimals.Two, 132, 1602, 0, 0, 0)
                    state.Push(120, 110)
                    Dim plotStart As Integer
                    Dim plotCol1 As Integer
                    Dim plotCol2 As Integer
                    Dim plotCol3 As Integer
                    Dim plotCol4 As Integer
                    plotStart = 35
                    plotCol1 = plotStart + 10
                    plotCol2 = plotCol1 + 150
                    plotCol3 = plotCol2 + 150
                    plotCol4 = plotCol3 + 150
                    items(212) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    state.SaveState()
                    state.SavePosition()
                    items(77) = state.BuildSubHeadingPanel(StringTable.ReadString(660023), 410, 0, 0, 0)
                    items(37) = state.BuildCheckBox(StringTable.ReadString(660062), 1, 226, 0, "", 0, 0)
                    items(178) = state.BuildScatterCommand(Enums._PlotSubType.OneGroup, 179, items, 0, 0, 1, 1)
                    state.CaptureSnapshot(True)
                    state.RestoreState()
                    ' plotCol4 - 40 = 455.
                    state.SetCursorTop(plotCol4 - 40)
                    items(74) = state.BuildSubHeadingPanel(StringTable.ReadString(647405), 165, 0, 0, 0)
                    items(75) = state.BuildActionCommand(StringTable.ReadString(647468), 2488, 0, 0, buttonWidth, 0, 0)
                    items(76) = state.BuildActionCommand(StringTable.ReadString(647491), 2489, 0, 0, buttonWidth, 0, 0)
                    state.RestoreSnapshot(True)
                    state.RestorePosition()
                    items(78) = state.BuildSubHeadingPanel(StringTable.ReadString(647566), 0, 0, 0, 0)
                    state.SaveState()
                    items(33) = state.BuildCheckBox(StringTable.ReadString(660103), 1, 226, 0, "", 0, 0)
                    items(243) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 244, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(plotCol2)
                    items(32) = state.BuildCheckBox(StringTable.ReadString(592593), 1, 226, 0, "", 0, 0)
                    items(114) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 115, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(plotCol3)
                    items(34) = state.BuildCheckBox(StringTable.ReadString(592628), 1, 226, 0, "", 0, 0)
                    items(255) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 256, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(plotCol4)
                    items(35) = state.BuildCheckBox(StringTable.ReadString(592560), 1, 226, 0, "", 0, 0)
                    items(64) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsRow, 65, items, 0, 0, 1, 1)
                    state.AddExtra(New Integer() {77, 37, 178, 179, 78, 33, 243, 244, 32, 114, 115, 34, 255, 256, 35, 64, 65, 75, 76})
                    items(218) = state.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                    items(16) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(660184), 0, 1702, 1480, 0, 0, 0, "", 0, 0, 0)
                    state.Push(120, 220, True)
                    items(278) = state.BuildHeadingPanel(StringTable.ReadString(660221), 0, 0, 0)
                    items(279) = state.BuildSubHeadingPanel(StringTable.ReadString(647723), 0, 0, 0, 0)
                    items(53) = state.BuildCheckBox(StringTable.ReadString(769760), 0, 1361, 0, "", 0, 0)
                    items(57) = state.BuildCheckBox(StringTable.ReadString(770014), 0, 1361, 0, "", 0, 0)
                    items(55) = state.BuildCheckBox(StringTable.ReadString(770081), 0, 1361, 0, "", 0, 0)
                    items(56) = state.BuildCheckBox(StringTable.ReadString(770172), 0, 1361, 0, "", 0, 0)
                    items(54) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                    items(58) = state.BuildCheckBox(StringTable.ReadString(660632), 0, 1361, 0, "", 0, 0)
                    items(59) = state.BuildCheckBox(StringTable.ReadString(771688), 0, 1361, 0, "", 0, 0)
                    items(280) = state.BuildSubHeadingPanel(StringTable.ReadString(648453), 0, 0, 0, 0)
                    items(52) = state.BuildCheckBox(StringTable.ReadString(648540), 0, 1355, 0, "", 0, 0)
                    items(195) = state.BuildCheckBox(StringTable.ReadString(368778), 0, 1369, 0, "", 0, 0)
                    ' Slots 281 to 293; 293 equals maxIndex.
                    ReportPages.BuildSection(281, 282, 283, 284, 285, 286, 287, 288, 289, 290, 291, 292, 293, items, state, False, False)
                ' A larger array. BuildSection here takes slots 361 to 373, and 373 is maxIndex.
                Case 382
                    ' This case has the largest array, 374 slots, and places most of its controls
                    ' in slots above 200. Its plot block ends with a SerialCorr scatter.
                    templateName = StringTable.ReadString(579434)
                    maxIndex = 373
                    ' Discards the array passed in; unassigned slots stay Nothing.
                    ReDim items(maxIndex)
                    ' Push(65, 460, False) is the only Push in this file with an explicit False
                    ' third argument. The next Push passes -2 in that position.
                    state.Push(65, 460, False)
                    items(6) = state.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    ' items(204) is a single-variable text box passing 615 and 200. items(205) is
                    ' a sized line passing 616 and 3, with 0 where other cases pass 460 or 420.
                    items(204) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(37311), StringTable.ReadString(574452), 615, 200, 0, 0, "", 0, 0, 0)
                    items(205) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(647153), StringTable.ReadString(574220), 616, 3, 0, 0, 0, "", 0, 0)
                    state.Push(224, 300, -2)
                    items(325) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    Dim col1X As Integer
                    Dim col2X As Integer
                    Dim col3X As Integer
                    Dim panelWidth As Integer
                    Dim spareWidth As Integer
                    Dim boxWidth As Integer
                    panelWidth = 300
                    spareWidth = 140
                    boxWidth = 143
                    col1X = state.Padding + boxWidth + 13
                    col2X = col1X + boxWidth
                    col3X = col2X + boxWidth
                    ' Two-column block: SaveState, first block, CaptureSnapshot, RestoreState,
                    ' SetCursorTop, second block, AddExtra, RestoreSnapshot.
                    state.SaveState()
                    ' Five sub-headings in the first block (348, 350, 351, 352, 353) take
                    ' panelWidth 300. The second block's sub-heading at 355 takes 265.
                    items(348) = state.BuildSubHeadingPanel(StringTable.ReadString(646203), panelWidth, 0, 0, 0)
                    Dim col4X As Integer
                    col4X = state.Padding + 10
                    ' Each check box in this block passes its own third argument: 370 to 373, 375,
                    ' 422, 377, 379, 380 and 388 in build order, then 393 to 395 in the second
                    ' block.
                    items(257) = state.BuildCheckBox(StringTable.ReadString(635239), 1, 370, 0, "", 0, 0)
                    items(212) = state.BuildCheckBox(StringTable.ReadString(203830), 1, 371, 0, "", 0, 0)
                    items(213) = state.BuildCheckBox(StringTable.ReadString(607088), 0, 372, 0, "", 0, 0)
                    items(350) = state.BuildSubHeadingPanel(StringTable.ReadString(609123), panelWidth, 0, 0, 0)
                    items(214) = state.BuildCheckBox(StringTable.ReadString(656126), 1, 373, 0, "", 0, 0)
                    items(215) = state.BuildCheckBox(StringTable.ReadString(701272), 1, 375, 0, "", 0, 0)
                    items(242) = state.BuildCheckBox(StringTable.ReadString(656202), 1, 422, 0, "", 0, 0)
                    items(351) = state.BuildSubHeadingPanel(StringTable.ReadString(203591), panelWidth, 0, 0, 0)
                    items(288) = state.BuildCheckBox(StringTable.ReadString(203602), 1, 377, 0, "", 0, 0)
                    items(352) = state.BuildSubHeadingPanel(StringTable.ReadString(585791), panelWidth, 0, 0, 0)
                    items(255) = state.BuildCheckBox(StringTable.ReadString(656239), 1, 379, 0, "", 0, 0)
                    items(256) = state.BuildCheckBox(StringTable.ReadString(701337), 0, 380, 0, "", 0, 0)
                    items(353) = state.BuildSubHeadingPanel(StringTable.ReadString(646381), panelWidth, 0, 0, 0)
                    items(225) = state.BuildCheckBox(StringTable.ReadString(625124), 0, 388, 0, "", 0, 0)
                    ' Must precede RestoreState; RestoreSnapshot below returns here.
                    state.CaptureSnapshot(True)
                    state.RestoreState()
                    ' Unlike the other cases, the offset here is relative to Padding: Padding +
                    ' 310.
                    state.SetCursorTop(state.Padding + 310)
                    panelWidth = 265
                    items(355) = state.BuildSubHeadingPanel(StringTable.ReadString(646586), panelWidth, 0, 0, 0)
                    ' The list at 106 passes 1, 1912, 1123, 150 and 50. It is the only list named
                    ' in any AddExtra list in this file.
                    items(106) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(535951), 1, 1912, 1123, 150, 0, 50, "", 0, 0, 0)
                    items(221) = state.BuildCheckBox(StringTable.ReadString(656599), 0, 393, 0, "", 0, 0)
                    items(222) = state.BuildCheckBox(StringTable.ReadString(656652), 1, 394, 0, "", 0, 0)
                    items(223) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 395, 0, "", 0, 0)
                    ' Names the 20 slots built since SaveState, in build order, across both
                    ' blocks. Keep it in step with them.
                    state.AddExtra(New Integer() {348, 257, 212, 213, 350, 214, 215, 242, 351, 288, 352, 255, 256, 353, 225, 355, 106, 221, 222, 223})
                    state.RestoreSnapshot(True)
                    ' After RestoreSnapshot come heading 347 and three combos, 207, 100 and 28,
                    ' all passing comboTop 90 and comboHeight 130. items(207) and items(100) pass
                    ' 9 where items(28) passes 1602.
                    items(347) = state.BuildHeadingPanel(StringTable.ReadString(701416), 0, 0, 0)
                    Dim comboTop As Integer
                    comboTop = 90
                    Dim comboHeight As Integer
                    comboHeight = 130
                    items(207) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(575836), StringTable.ReadString(578558), 9, 411, comboTop, 0, comboHeight, "", 0, 0, 0)
                    items(100) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(580190), StringTable.ReadString(608809), 9, 1552, comboTop, 0, comboHeight, "", 0, 0, 0)
                    items(28) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 412, comboTop, 0, comboHeight, "", 0, 0, 0)
                    state.Deactivate()
                    ' This combo is taller, so the offset is Padding + 90 + 130 + 2 = Padding +
                    ' 222. It follows comboTop and comboHeight.
                    items(29) = state.BuildLabel(StringTable.ReadString(29421), state.Padding + comboTop + comboHeight + 2, 0, 0, 0)
                    state.Activate()
                    ' Push(245, 70) here, against Push(185, 70) before the same heading caption in
                    ' the cases with maxIndex 293.
                    state.Push(245, 70)
                    items(330) = state.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
                    items(248) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(646806), StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)
                    items(331) = state.BuildHeadingPanel(StringTable.ReadString(657114), 0, 0, 0)
                    items(211) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 90, 0, 75, "", 0, 0, 0)
                    items(332) = state.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                    ' Eleven decimal lines, all passing 132 and 1602, in slots scattered from 56
                    ' to 259.
                    items(251) = state.BuildDecimalLine(StringTable.ReadString(657149), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(60) = state.BuildDecimalLine(StringTable.ReadString(657198), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(252) = state.BuildDecimalLine(StringTable.ReadString(577101), Enums._Decimals.Three, 132, 1602, 0, 0, 0)
                    items(253) = state.BuildDecimalLine(StringTable.ReadString(638789), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(57) = state.BuildDecimalLine(StringTable.ReadString(657300), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(249) = state.BuildDecimalLine(StringTable.ReadString(598137), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(56) = state.BuildDecimalLine(StringTable.ReadString(657359), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(250) = state.BuildDecimalLine(StringTable.ReadString(657400), Enums._Decimals.Four, 132, 1602, 0, 0, 0)
                    items(254) = state.BuildDecimalLine(StringTable.ReadString(647085), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(259) = state.BuildDecimalLine(StringTable.ReadString(657477), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    items(58) = state.BuildDecimalLine(StringTable.ReadString(657530), Enums._Decimals.All, 132, 1602, 0, 0, 0)
                    ' The plot block opens with Push(137, 110) and heading 20. SavePosition comes
                    ' before the sub-headings and SaveState after them, whereas the cases with
                    ' maxIndex 293 call both together.
                    state.Push(137, 110)
                    items(20) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    state.SavePosition()
                    items(41) = state.BuildSubHeadingPanel(StringTable.ReadString(657598), 120, 0, 0, 0)
                    state.Deactivate()
                    ' Built while deactivated at an explicit Padding + 145, next to the
                    ' sub-heading at 41.
                    items(37) = state.BuildSubHeadingPanel(StringTable.ReadString(657623), 270, state.Padding + 145, 0, 0)
                    state.Activate()
                    state.SaveState()
                    ' items(157) uses the same caption as the sub-heading at 41,
                    ' ReadString(657598), and passes 0 and 41.
                    items(157) = state.BuildCheckBox(StringTable.ReadString(657598), 0, 41, 0, "", 0, 0)
                    ' The companion slot is one above the stored slot. The same applies to 84/85,
                    ' 88/89, 108/109, 303/304, 341/342 and 284/285. None of these upper slots is
                    ' filled elsewhere in this case.
                    items(273) = state.BuildScatterCommand(Enums._PlotSubType.OneGroup, 274, items, 0, 0, 1, 1)
                    state.CaptureSnapshot(True)
                    state.SetCursorTop(190)
                    state.RestoreState()
                    ' The plot check boxes in this case pass small third arguments, 41, 39, 40,
                    ' 46, 45, 43 and 42, where the other cases pass 226.
                    items(232) = state.BuildCheckBox(StringTable.ReadString(39448), 1, 39, 0, "", 0, 0)
                    items(84) = state.BuildHistogramCommand(Enums._HistoPlotSubType.Regular, 85, items, 0)
                    state.RestoreState()
                    ' Row offsets in this block step by 145: 190, 335, 480.
                    state.SetCursorTop(335)
                    items(231) = state.BuildCheckBox(StringTable.ReadString(320319), 1, 40, 0, "", 0, 0)
                    items(88) = state.BuildProbCommand(Enums._ProbPlotSubType.ManyGroups, 89, items, 0, 0)
                    ' RestorePosition runs before RestoreSnapshot here; the cases with maxIndex
                    ' 293 call RestoreSnapshot first.
                    state.RestorePosition()
                    state.RestoreSnapshot(True)
                    ' The residual block starts with items(39) and a new SaveState and
                    ' SavePosition. Its pairs then return to the saved state and step through
                    ' SetCursorTop 190, 335 and 480.
                    items(39) = state.BuildSubHeadingPanel(StringTable.ReadString(647566), 0, 0, 0, 0)
                    state.SaveState()
                    state.SavePosition()
                    items(234) = state.BuildCheckBox(StringTable.ReadString(592628), 1, 46, 0, "", 0, 0)
                    items(108) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 109, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(190)
                    items(233) = state.BuildCheckBox(StringTable.ReadString(592593), 0, 45, 0, "", 0, 0)
                    items(303) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 304, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(335)
                    items(235) = state.BuildCheckBox(StringTable.ReadString(657776), 0, 43, 0, "", 0, 0)
                    items(341) = state.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 342, items, 0, 0, 1, 1)
                    state.RestoreState()
                    state.SetCursorTop(480)
                    items(239) = state.BuildCheckBox(StringTable.ReadString(657803), 0, 42, 0, "", 0, 0)
                    ' The last pair uses Enums._PlotSubType.SerialCorr, where the other cases use
                    ' ResidvsRow for their fourth residual plot.
                    items(284) = state.BuildScatterCommand(Enums._PlotSubType.SerialCorr, 285, items, 0, 0, 1, 1)
                    ' Lists every slot of the plot block, companion slots included, in build
                    ' order.
                    state.AddExtra(New Integer() {41, 157, 273, 274, 37, 232, 84, 85, 231, 88, 89, 39, 234, 108, 109, 233, 303, 304, 235, 341, 342, 239, 284, 285})
                    state.Push(120, 220, True)
                    ' The final group has heading 263 and eight check boxes in the consecutive
                    ' slots 182 to 189, all passing 0 and 1361.
                    items(263) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    items(182) = state.BuildCheckBox(StringTable.ReadString(647756), 0, 1361, 0, "", 0, 0)
                    items(183) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                    items(184) = state.BuildCheckBox(StringTable.ReadString(647779), 0, 1361, 0, "", 0, 0)
                    items(185) = state.BuildCheckBox(StringTable.ReadString(647852), 0, 1361, 0, "", 0, 0)
                    items(186) = state.BuildCheckBox(StringTable.ReadString(647941), 0, 1361, 0, "", 0, 0)
                    items(187) = state.BuildCheckBox(StringTable.ReadString(648030), 0, 1361, 0, "", 0, 0)
                    items(188) = state.BuildCheckBox(StringTable.ReadString(648111), 0, 1361, 0, "", 0, 0)
                    items(189) = state.BuildCheckBox(StringTable.ReadString(648208), 0, 1361, 0, "", 0, 0)
                    ' Slots 361 to 373; 373 equals maxIndex.
                    ReportPages.BuildSection(361, 362, 363, 364, 365, 366, 367, 368, 369, 370, 371, 372, 373, items, state, False, False)
                ' This case builds its panel without a ReportPages.BuildSection call. Its last
                ' control is the list at items(43).
                Case 381
                    templateName = StringTable.ReadString(771725)
                    ' Equals the highest slot filled in this case, items(253). A new slot above
                    ' 253 needs maxIndex raised.
                    maxIndex = 253
                    ' Discards the array passed in; unassigned slots stay Nothing.
                    ReDim items(maxIndex)
                    ' topPos is passed as the fifth argument of the three single-variable text
                    ' boxes, at 13, 4 and 11.
                    Dim topPos As Integer
                    topPos = 200
                    ' The only four-argument Push in this file, with 0 before True.
                    state.Push(110, 120, 0, True)
                    Dim boxWidth As Integer
                    ' boxWidth 143 is both the base of the combo offsets at 5 to 7 and the
                    ' argument passed to the lists at 226 and 225.
                    boxWidth = 143
                    Dim row3 As Integer
                    ' row3 is read only by the list at items(3), through row3 - 30.
                    row3 = 424
                    Dim colBox1 As Integer
                    colBox1 = 91
                    Dim colBox2 As Integer
                    colBox2 = 90
                    items(221) = state.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    items(13) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(771826), StringTable.ReadString(574452), 692, topPos, 0, 0, "", 0, 0, 0)
                    state.Deactivate()
                    ' colBox2 + 80 = 170 and row3 - 30 = 394.
                    items(3) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(771851), 0, 1499, 61, colBox2 + 80, row3 - 30, 40, "", 0, 0, 0)
                    state.Activate()
                    Dim comboHeight As Integer
                    comboHeight = 60
                    ' items(4) passes 1528 and topPos; the label at 12 follows it before the next
                    ' Deactivate.
                    items(4) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(771876), StringTable.ReadString(574452), 1528, topPos, 0, 0, "", 0, 0, 0)
                    ' The label sits at Padding + 15.
                    items(12) = state.BuildLabel(StringTable.ReadString(771889), state.Padding + 15, 0, 0, 0)
                    state.Deactivate()
                    ' All three controls use colBox2 (90) and step across from boxWidth: 143 for
                    ' items(5), 143 + 160 = 303 for items(6), and 143 + 322 = 465 for items(7).
                    items(5) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(771916), StringTable.ReadString(28406), 1599, 365, colBox2, boxWidth, comboHeight, "", 0, 0, 0)
                    items(6) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(771941), StringTable.ReadString(5922), 1598, 366, colBox2, boxWidth + 160, comboHeight, "", 0, 0, 0)
                    items(7) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(666019), 0, 1597, 367, colBox2, boxWidth + 322, 50, "", 0, 0, 0)
                    state.Activate()
                    ' items(8) is filled by BuildSpacer(3), the only spacer in this file.
                    items(8) = state.BuildSpacer(3)
                    ' These sized lines pass 2 where other cases pass 3, keep the width 460, and
                    ' take 363 and 219.
                    items(9) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655891), StringTable.ReadString(631288), 363, 2, 460, 0, 0, "", 0, 0)
                    items(10) = state.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655916), StringTable.ReadString(655949), 219, 2, 460, 0, 0, StringTable.ReadString(666046), 0, 0)
                    Dim groupLabel As String
                    ' groupLabel is read from ReadString(666069) here instead of the
                    ' ReadString(659068) used by the other cases.
                    groupLabel = StringTable.ReadString(666069)
                    Dim groupItems As String
                    ' Twelve copies of groupLabel after the two leading strings. The list at 226
                    ' receives the whole string.
                    groupItems = StringTable.ReadString(5922) & groupLabel & StringTable.ReadString(535946) & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel & _
                                 groupLabel & groupLabel & groupLabel & groupLabel & groupLabel
                    Dim listHeight As Integer
                    listHeight = 168
                    ' boxWidth (143) is passed where the other cases pass listLeft, which is also
                    ' 143.
                    items(226) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644744), 0, 1376, 214, 250, boxWidth, listHeight, groupItems, 0, 0, 0)
                    items(225) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644807), 0, 1377, 213, 160, boxWidth, listHeight, "", 0, 0, 0)
                    ' items(11) passes 1490 and topPos, where the matching items(4) in other cases
                    ' passes 1491 and 0.
                    items(11) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635005), StringTable.ReadString(574783), 1490, topPos, 0, 0, "", 0, 0, 0)
                    items(80) = state.BuildHeadingPanel(StringTable.ReadString(658554), 0, 0, 0)
                    items(230) = state.BuildHeadingPanel(StringTable.ReadString(656093), 0, 0, 0)
                    Dim levelText As String
                    levelText = StringTable.ReadString(659079)
                    Dim levelItems As String
                    levelItems = levelText & levelText & levelText & levelText & levelText & StringTable.ReadString(659102)
                    items(110) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644983), 0, 1371, 203, 150, 0, 60, levelItems, 0, 0, 0)
                    ' Balanced by the Activate after the TrialUsageCount branch.
                    state.Deactivate()
                    items(128) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(644996), StringTable.ReadString(20632), 1373, 1523, 50, state.Padding + 320, 220, "", 0, 0, 0)
                    ' Only the caption depends on TrialUsageCount; slot 66 is filled either way.
                    If GlobalSettings.TrialUsageCount = 0 Then
                        items(66) = state.BuildActionCommand(StringTable.ReadString(132623), 409, 567, 0, 60, 0, 0)
                    Else
                        items(66) = state.BuildActionCommand(StringTable.ReadString(28476), 409, 567, 0, 60, 0, 0)
                    End If
                    state.Activate()
                    ' The scroll text boxes pass 8 here where the other cases pass 9.
                    items(148) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(645071), "", 1498, 8, 530, state.Padding, 60, "", 0, 0, 0, 1)
                    items(67) = state.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(483266), "", 408, 8, 530, state.Padding, 60, "", 0, 0, 1, 1)
                    ' items(17) takes the place of the items(6) check box in the other cases,
                    ' passing 1 and 707 with the caption ReadString(666080).
                    items(17) = state.BuildCheckBox(StringTable.ReadString(666080), 1, 707, 0, "", 0, 0)
                    state.Deactivate()
                    items(191) = state.BuildActionCommand(StringTable.ReadString(645126), 200, 362, 0, 0, 0, 0)
                    state.Activate()
                    items(229) = state.BuildHeadingPanel(StringTable.ReadString(653339), 0, 0, 0)
                    ' The list and combo at 211 and 212 correspond to items(11) and items(12) in
                    ' cases 384 and 383. They pass 1485 and 1512 instead of 1483 and 237, and the
                    ' list text is ReadString(666101).
                    items(211) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(605454), 0, 622, 1485, 250, 0, 110, StringTable.ReadString(666101), 0, 0, 0)
                    items(212) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(658770), StringTable.ReadString(28409), 1374, 1512, 60, 0, 274, "", 0, 0, 0)
                    state.Push(140, 120, True)
                    items(232) = state.BuildHeadingPanel(StringTable.ReadString(666158), 0, 0, 0)
                    ' The combos at 210 and 209 pass 1539 and 1538 where the settings combos of
                    ' other cases pass 16 and 1486.
                    items(210) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(93021), 40, 1539, 0, 0, 0, "", 0, 0, 0)
                    items(209) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(659186), StringTable.ReadString(621423), 618, 1538, 0, 0, 0, "", 0, 0, 0)
                    ' This block appears in no other case: heading 251, a list at 252 passing
                    ' 1424, 189 and 80 with the text ReadString(666297), and a combo at 253
                    ' passing 1425, 188 and 400. Slot 253 is the highest slot in the case.
                    items(251) = state.BuildHeadingPanel(StringTable.ReadString(666193), 0, 0, 0)
                    items(252) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(666270), 0, 1424, 189, 80, 0, 0, StringTable.ReadString(666297), 0, 0, 0)
                    items(253) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(666350), StringTable.ReadString(666393), 1425, 188, 400, 0, 0, "", 0, 0, 0)
                    ' Push(90, 110) opens the group with heading 130 and the combo at 205.
                    state.Push(90, 110)
                    items(130) = state.BuildHeadingPanel(StringTable.ReadString(579400), 0, 0, 0)
                    items(205) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(578558), 9, 142, 0, 0, 0, "", 0, 0, 0)
                    items(233) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    state.SaveState()
                    Dim panelWidth As Integer
                    ' The four sub-headings 235 to 238 take width 260.
                    panelWidth = 260
                    items(235) = state.BuildSubHeadingPanel(StringTable.ReadString(666408), panelWidth, 0, 0, 0)
                    items(196) = state.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                    items(236) = state.BuildSubHeadingPanel(StringTable.ReadString(653339), panelWidth, 0, 0, 0)
                    items(30) = state.BuildCheckBox(StringTable.ReadString(653597), 1, 226, 0, "", 0, 0)
                    items(31) = state.BuildCheckBox(StringTable.ReadString(653626), 1, 226, 0, "", 0, 0)
                    items(237) = state.BuildSubHeadingPanel(StringTable.ReadString(11844), panelWidth, 0, 0, 0)
                    items(23) = state.BuildCheckBox(StringTable.ReadString(609123), 1, 226, 0, "", 0, 0)
                    items(24) = state.BuildCheckBox(StringTable.ReadString(771972), 1, 226, 0, "", 0, 0)
                    items(238) = state.BuildSubHeadingPanel(StringTable.ReadString(659349), panelWidth, 0, 0, 0)
                    items(197) = state.BuildCheckBox(StringTable.ReadString(772035), 1, 226, 0, "", 0, 0)
                    ' Push(110, 110) comes straight after the check box at 197 and starts the
                    ' group under heading 240.
                    state.Push(110, 110)
                    items(240) = state.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
                    items(188) = state.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(646806), StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)
                    items(241) = state.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                    ' SetBoundaries(110, 80) is the only SetBoundaries call in this file. It runs
                    ' before the list at 15, which passes 90 and then 0 for its last two sizes.
                    state.SetBoundaries(110, 80)
                    items(15) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 90, 0, 0, "", 0, 0, 0)
                    state.SaveState()
                    ' Nine lists all pass 132, 38 and 70 and differ in caption and in their third
                    ' argument, 3, 4 or 5. They fill slots 39 to 45, 47 and 107, which hold
                    ' decimal lines in cases 384 and 383.
                    items(40) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(772094), 5, 132, 38, 70, 0, 0, "", 0, 0, 0)
                    items(42) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(617395), 4, 132, 38, 70, 0, 0, "", 0, 0, 0)
                    items(41) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(771644), 5, 132, 38, 70, 0, 0, "", 0, 0, 0)
                    items(45) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(666859), 5, 132, 38, 70, 0, 0, "", 0, 0, 0)
                    items(39) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(598137), 3, 132, 38, 70, 0, 0, "", 0, 0, 0)
                    items(47) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(670604), 4, 132, 38, 70, 0, 0, "", 0, 0, 0)
                    items(44) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(123894), 5, 132, 38, 70, 0, 0, "", 0, 0, 0)
                    items(107) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(660005), 4, 132, 38, 70, 0, 0, "", 0, 0, 0)
                    items(43) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(772105), 5, 132, 38, 70, 0, 0, "", 0, 0, 0)
                ' The smallest case: twelve controls in slots 1 to 16, with no SaveState, snapshot
                ' or AddExtra calls and no BuildSection call.
                Case 380
                    templateName = StringTable.ReadString(745424)
                    ' Leaves room above the highest slot used here, which is 16.
                    maxIndex = 20
                    ' Discards the array passed in; unassigned slots stay Nothing.
                    ReDim items(maxIndex)
                    ' Push(190, 200, True), then heading 13 and the list at 9, which passes 1493,
                    ' 1449 and 100.
                    state.Push(190, 200, True)
                    items(13) = state.BuildHeadingPanel(StringTable.ReadString(745469), 0, 0, 0)
                    items(9) = state.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(745494), 0, 1493, 1449, 100, 0, 0, "", 0, 0, 0)
                    ' The heading at 10 leads three text boxes passing 1949, 1948 and 1945, stored
                    ' out of slot order as 2, 3 and 1.
                    items(10) = state.BuildHeadingPanel(StringTable.ReadString(748432), 0, 0, 0)
                    items(2) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748441), StringTable.ReadString(574452), 1949, 0, 0, 0, "", 0, 0, 0)
                    items(3) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748500), StringTable.ReadString(574452), 1948, 0, 0, 0, "", 0, 0, 0)
                    items(1) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748555), StringTable.ReadString(574452), 1945, 0, 0, 0, "", 0, 0, 0)
                    ' Heading 14 leads two more text boxes, at 15 and 16, passing 1944 and 1943.
                    items(14) = state.BuildHeadingPanel(StringTable.ReadString(748688), 0, 0, 0)
                    items(15) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748699), StringTable.ReadString(574452), 1944, 0, 0, 0, "", 0, 0, 0)
                    items(16) = state.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(748734), StringTable.ReadString(574452), 1943, 0, 0, 0, "", 0, 0, 0)
                    ' Push(110, 110), then heading 4 with the caption used for the options heading
                    ' in other cases, and two check boxes passing 1 and 226. The case ends after
                    ' items(5).
                    state.Push(110, 110)
                    items(4) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    items(6) = state.BuildCheckBox(StringTable.ReadString(748777), 1, 226, 0, "", 0, 0)
                    items(5) = state.BuildCheckBox(StringTable.ReadString(748810), 1, 226, 0, "", 0, 0)
            End Select
        End Sub
    End Module
End Namespace
