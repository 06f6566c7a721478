' Fills one option screen for a procedure id from 310 to 319. The Select Case picks the screen and
' reads its title through StringTable.ReadString. It then sizes items to itemCount + 1 slots and
' makes a fixed run of builder calls on layout, storing each returned value in a numbered slot.
' Push, Deactivate, Activate, SaveState, RestoreState, SetCursorTop and the snapshot calls sit
' between specific builders, so each Case depends on that exact order. Several Cases also pass the
' items array itself, with a spare index, to a plot command or helper, so the slot numbering is
' shared with those callees.
Namespace Reporting
    ''' <summary>
    ''' Each Case builds one option screen. It fills the caller's title, control count and control
    ''' array, and places every control through the shared layout state.
    ''' </summary>
    Module PageBuilder2
        ''' <summary>
        ''' Only title, itemCount, items and layout are written to; procedureId is read but never
        ''' assigned. An id with no matching Case leaves all four outputs exactly as the caller
        ''' passed them.
        ''' </summary>
        Public Sub BuildPage(ByRef procedureId As Integer, ByRef title As String, ByRef itemCount As Integer, ByRef items As String(), ByRef layout As PanelLoader.LayoutState)
            ' Each scratch value belongs to one Case. plotListWidth is set only in 311,
            ' predictedWidth only in 312 and explanatoryWidth only in 313. titleWidth and
            ' secondColumnLeft are set only in 318, and extraIndices in 318 and 319.
            Dim plotListWidth As Integer
            Dim predictedWidth As Integer
            Dim explanatoryWidth As Integer
            Dim titleWidth As Integer
            Dim secondColumnLeft As Integer
            ' Every AddExtra call is preceded by a New Integer() literal, so each call receives an
            ' array holding just the indices listed right before it.
            Dim extraIndices As Integer()
            ' Screen ids 310 to 319. Cases that look alike differ in a few string ids and control
            ' ids, so compare each argument before merging or copying one.
            Select Case procedureId
                ' Besides the slots already noted as left unset, slot 4 is never written in 310.
                ' The eight filled slots are 1, 2, 3, 5, 6, 8, 9 and 10.
                Case 310
                    ' The title and the first heading panel read the same string id, 145225, so
                    ' the screen title and its first heading show the same text. 314 and 315 do
                    ' the same.
                    title = StringTable.ReadString(145225)
                    itemCount = 10
                    ' ReDim items(10) makes slots 0 to 10. Every index used below must not exceed
                    ' itemCount, or the assignment throws IndexOutOfRangeException. Slot 0 is
                    ' never filled in any Case.
                    ReDim items(itemCount)
                    ' Push gets only two arguments here, unlike the True-flagged Pushes that open
                    ' 311, 312 and 313. The slot 5 check box further down reads layout.Padding,
                    ' LabelWidth and RowHeight after this call, so its offset depends on this
                    ' Push.
                    layout.Push(120, 210)
                    ' Slot 8 holds the heading even though it is built first. Slot numbers here do
                    ' not follow build order, so walking items by index visits controls in a
                    ' different order from the one in which they were placed.
                    items(8) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    ' The sized multi-line box passes 3 and 435 after control id 1232. 319 builds
                    ' a box with the same two captions but passes 2 and 390 in those positions.
                    items(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(618702), StringTable.ReadString(574220), 1232, 3, 435, 0, 0, "", 0, 0)
                    ' This text box is the only builder in 310 whose string argument after the
                    ' numbers is filled, with the text read from 579003. The other builders in
                    ' this Case pass an empty string there.
                    items(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 704, 0, 0, 0, StringTable.ReadString(579003), 0, 0, 0)
                    ' Every Deactivate in this method is followed by Activate after exactly one
                    ' control. Keep each pair around its single control.
                    layout.Deactivate()
                    ' The left edge is computed from the layout's values at this moment, after the
                    ' Push above. For example, Padding 8, LabelWidth 120 and RowHeight 22 give 8 +
                    ' 120 + 22 + 45 = 195.
                    items(5) = layout.BuildCheckBox(StringTable.ReadString(623007), 0, 1228, layout.Padding + layout.LabelWidth + layout.RowHeight + 45, "", 0, 0)
                    layout.Activate()
                    ' BuildSpacer takes a single size argument. 310, 314 and 315 pass 7, while
                    ' 312, 313, 316 and 317 pass 10.
                    items(9) = layout.BuildSpacer(7)
                    ' Control ids 1232, 1228 and 1231 in this Case are repeated by hand in 315,
                    ' and 314 shares 1228. Changing one here does not change the others, which
                    ' each need their own edit if the change applies to them.
                    items(3) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(623038), 0, 1907, 1231, 435, 0, 0, "", 0, 0, 0)
                    ' The closing heading in slot 10 reads 623073. Both 314 and 315 read 634878 at
                    ' this point.
                    items(10) = layout.BuildHeadingPanel(StringTable.ReadString(623073), 0, 0, 0)
                    ' The plot command goes in slot 6 and is handed index 7 and the array. No
                    ' other control in this Case uses slot 7, so keep it free.
                    items(6) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.Button3DBarChart2_57, 7, items, 0, 0, 0, 1, 1, 0, 0, 0)
                ' 311 places its controls through four Pushes. Each later Push is followed by a
                ' heading panel before any other control, and the last Push is the only one in
                ' this Case without True.
                Case 311
                    ' 311, 312, 313, 316 and 317 all take their title from string id 574063.
                    title = StringTable.ReadString(574063)
                    itemCount = 50
                    ' The highest slot filled here is 48, below itemCount 50.
                    ReDim items(itemCount)
                    plotListWidth = 135
                    ' The width is held in plotListWidth before the Push. It is used nowhere else
                    ' in this Case.
                    layout.Push(plotListWidth, 150, True)
                    ' BuildRow gets a caption, 0, ids 1361 and 774, a second caption and the sizes
                    ' 130 and 340. 316 and 317 call it with 1, 1443, 1897 and 350 instead.
                    items(1) = layout.BuildRow(StringTable.ReadString(583779), 0, 1361, 774, StringTable.ReadString(718381), 130, 340)
                    items(10) = layout.BuildHeadingPanel(StringTable.ReadString(718476), 0, 0, 0)
                    ' The text boxes in slots 5, 7 and 4 all pass 200 as their fifth argument,
                    ' while the similar boxes in 312, 313, 316 and 317 pass 0 there.
                    items(5) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(598336), StringTable.ReadString(574452), 775, 200, 0, 0, "", 0, 0, 0)
                    ' This matches slot 5 in every argument except control id 776.
                    items(7) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(598336), StringTable.ReadString(574452), 776, 200, 0, 0, "", 0, 0, 0)
                    items(4) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574452), 777, 200, 0, 0, "", 0, 0, 0)
                    items(3) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(578964), StringTable.ReadString(574220), 778, 3, 420, 0, 0, "", 0, 0)
                    ' This matches slot 3 in every argument except control id 779.
                    items(2) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(578964), StringTable.ReadString(574220), 779, 3, 420, 0, 0, "", 0, 0)
                    items(17) = layout.BuildHeadingPanel(StringTable.ReadString(718499), 0, 0, 0)
                    ' The third argument of a numeric line is written as a literal each time. It
                    ' is 0 here, while the plot-option lines later in 311 pass 6.
                    items(18) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(718540), 0, 1360, 780, 160, 0, 0, "", 0, 0, 0)
                    items(14) = layout.BuildHeadingPanel(StringTable.ReadString(718573), 0, 0, 0)
                    ' The two combos use control ids 1362 and 1363 and second ids 696 and 697.
                    ' These consecutive pairs keep the two combos distinct.
                    items(15) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(383672), StringTable.ReadString(20647), 1362, 696, 60, 0, 0, "", 0, 0, 0)
                    layout.Deactivate()
                    ' The label passes 233 for caption id 29421. 312, 313, 316 and 317 pass 238
                    ' with the same caption, and 318 passes 265.
                    items(11) = layout.BuildLabel(StringTable.ReadString(29421), 233, 0, 0, 0)
                    layout.Activate()
                    items(16) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(383757), StringTable.ReadString(20641), 1363, 697, 60, 0, 0, "", 0, 0, 0)
                    ' Push(110, 110, True) starts the group headed by slot 38. Both of its check
                    ' boxes, in slots 37 and 22, pass 1 as their second argument and 0 as their
                    ' offset.
                    layout.Push(110, 110, True)
                    items(38) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    items(37) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 1649, 0, "", 0, 0)
                    items(22) = layout.BuildCheckBox(StringTable.ReadString(718684), 1, 698, 0, "", 0, 0)
                    items(36) = layout.BuildHeadingPanel(StringTable.ReadString(718795), 0, 0, 0)
                    ' The combo in slot 40 passes 55 as its eighth argument, where the other
                    ' combos in 311 pass 0.
                    items(40) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 1440, 734, 80, 0, 55, "", 0, 0, 0)
                    layout.Push(140, 120, True)
                    items(30) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                    ' Slots 35, 32, 34 and 33 differ only in their caption id. All four pass 6,
                    ' 1607, 76 and zeros, while the matching lines in 312 and 313 also pass 120
                    ' and 260 further along.
                    items(35) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(718860), 6, 1607, 76, 0, 0, 0, "", 0, 0, 0)
                    items(32) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(657359), 6, 1607, 76, 0, 0, 0, "", 0, 0, 0)
                    items(34) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(718891), 6, 1607, 76, 0, 0, 0, "", 0, 0, 0)
                    items(33) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(710150), 6, 1607, 76, 0, 0, 0, "", 0, 0, 0)
                    layout.Push(115, 110)
                    layout.SavePosition()
                    items(44) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    layout.SaveState()
                    ' Control id 108 on this check box is also used by every plot check box in
                    ' 312, 313, 316 and 317. 318 uses 226 for its plot check boxes instead.
                    items(48) = layout.BuildCheckBox(StringTable.ReadString(320319), 1, 108, 0, "", 0, 0)
                    ' The probability-plot command takes slot 28 and is handed 29. Slot 29 is not
                    ' assigned elsewhere in this Case.
                    items(28) = layout.BuildProbCommand(ZENDEZO.Enums._ProbPlotSubType.FromProcedure, 29, items, 0, 0)
                ' 312 and 313 follow the same sequence from the heading in slot 13 to the end.
                ' They differ in the Push width, in the controls of slots 1, 2 and 45, in the
                ' captions of labels 18 and 19, in id 1304 versus 1311 in slot 46, and in the
                ' combos of slots 58 and 59, which only 312 builds.
                Case 312
                    title = StringTable.ReadString(574063)
                    itemCount = 80
                    ' The slots used here run up to 64, within itemCount 80. Many lower slots,
                    ' including 0, stay empty.
                    ReDim items(itemCount)
                    predictedWidth = 168
                    ' predictedWidth is also passed to the numeric line in slot 2. The Push width
                    ' and that argument come from the same variable.
                    layout.Push(predictedWidth, 200, True)
                    ' The two text boxes under this heading use control ids 751 and 752, and 313
                    ' reuses both. 316 gives the same captions ids 1901 and 1902, and 317 gives
                    ' them 1907 and 1908.
                    items(13) = layout.BuildHeadingPanel(StringTable.ReadString(718900), 0, 0, 0)
                    items(16) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(718947), StringTable.ReadString(574452), 751, 0, 0, 0, "", 0, 0, 0)
                    items(17) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(718986), StringTable.ReadString(574452), 752, 0, 0, 0, "", 0, 0, 0)
                    ' Slot 1 is a heading built after slots 13, 16 and 17, so a low slot number
                    ' does not mean the control is near the top of the screen.
                    items(1) = layout.BuildHeadingPanel(StringTable.ReadString(616156), 0, 0, 0)
                    ' Besides predictedWidth in its eighth position, this line passes a caption
                    ' read from 719021 in its ninth. 317 passes 0 and a caption from 720155 in
                    ' those two positions.
                    items(2) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(616205), 0, 1451, 196, 110, 0, predictedWidth, StringTable.ReadString(719021), 0, 0, 0)
                    ' The combos in slots 45, 58 and 59 all pass 110 as their sixth argument. Slot
                    ' 58 shares 1444 with slot 45 but has second id 197 instead of 1305.
                    items(45) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(616289), StringTable.ReadString(28406), 1444, 1305, 110, 0, 0, "", 0, 0, 0)
                    items(58) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(616328), StringTable.ReadString(20632), 1444, 197, 110, 0, 0, "", 0, 0, 0)
                    items(59) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(616386), StringTable.ReadString(461979), 1483, 229, 110, 0, 0, "", 0, 0, 0)
                    ' The spacer in slot 3 is built between the predictor combos and the two
                    ' labels in slots 18 and 19.
                    items(3) = layout.BuildSpacer(10)
                    items(18) = layout.BuildLabel(StringTable.ReadString(719060), 0, 0, 0, 0)
                    items(19) = layout.BuildLabel(StringTable.ReadString(719232), 0, 0, 0, 0)
                    ' Push(55, 90, True) opens the group in which slot 53 and slots 30 to 32
                    ' compute their offsets from layout.Padding. Those offsets therefore use
                    ' whatever Padding the layout holds when each builder is called.
                    layout.Push(55, 90, True)
                    items(20) = layout.BuildHeadingPanel(StringTable.ReadString(584014), 0, 0, 0)
                    ' The check box passes a caption from 719422 as its fifth argument and uses
                    ' control id 1301. 316 and 317 pass 720132 and 1906 for this check box.
                    items(21) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 1301, 0, StringTable.ReadString(719422), 0, 0)
                    ' The left offset is Padding + 23 and the next argument is 118. With Padding 8
                    ' the left edge is 31.
                    items(53) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(719441), StringTable.ReadString(6084), 1602, 50, 60, layout.Padding + 23, 118, "", 0, 0, 0)
                    layout.Deactivate()
                    items(54) = layout.BuildLabel(StringTable.ReadString(29421), 238, 0, 0, 0)
                    layout.Activate()
                    items(34) = layout.BuildHeadingPanel(StringTable.ReadString(584891), 0, 0, 0)
                    ' The combo passes 9 as its fourth argument, as does the combo in slot 41
                    ' below, while the other combos in 312 pass 1444, 1483 or 1602.
                    items(46) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 1304, 90, 0, 0, "", 0, 0, 0)
                    ' Sub-heading panels take one more zero argument than heading panels. Slots 47
                    ' and 48 each come directly before one check box.
                    items(47) = layout.BuildSubHeadingPanel(StringTable.ReadString(584936), 0, 0, 0, 0)
                    items(22) = layout.BuildCheckBox(StringTable.ReadString(719490), 1, 150, 0, "", 0, 0)
                    items(48) = layout.BuildSubHeadingPanel(StringTable.ReadString(204259), 0, 0, 0, 0)
                    items(23) = layout.BuildCheckBox(StringTable.ReadString(596526), 1, 118, 0, StringTable.ReadString(585498), 0, 0)
                    ' These three check boxes share the offset Padding + 27, four more than the
                    ' combo above. With Padding 8 they start at 35.
                    items(30) = layout.BuildCheckBox(StringTable.ReadString(585525), 1, 185, layout.Padding + 27, "", 0, 0)
                    items(31) = layout.BuildCheckBox(StringTable.ReadString(585560), 1, 194, layout.Padding + 27, "", 0, 0)
                    items(32) = layout.BuildCheckBox(StringTable.ReadString(585625), 1, 195, layout.Padding + 27, "", 0, 0)
                    ' Under the heading in slot 42, a check box with id 1308 is built before a
                    ' combo with id 1309. The combo is offset by Padding + 23 with 128, ten more
                    ' than the 118 used in slot 53.
                    items(42) = layout.BuildHeadingPanel(StringTable.ReadString(585791), 0, 0, 0)
                    items(40) = layout.BuildCheckBox(StringTable.ReadString(719517), 1, 1308, 0, StringTable.ReadString(715627), 0, 0)
                    items(41) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(585868), StringTable.ReadString(575861), 9, 1309, 90, layout.Padding + 23, 128, "", 0, 0, 0)
                    ' This Push precedes slots 7 to 10. Those four lines pass 120 sixth and 260
                    ' eighth, and differ only in caption and in the third argument, which runs 0,
                    ' 0, 7 and 6.
                    layout.Push(115, 110, True)
                    items(6) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                    items(7) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(586073), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    items(8) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(586146), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    items(9) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(638789), 7, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    items(10) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577101), 6, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    ' Like the last Push of 311, this one has no True argument. It is followed
                    ' directly by the plot heading in slot 11.
                    layout.Push(110, 110)
                    items(11) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    ' This state is saved once and restored twice below, once before the
                    ' probability-plot group and once before the scatter group. Both groups
                    ' therefore start from the same saved state.
                    layout.SaveState()
                    ' The histogram pair is built first from the saved state, with its check box
                    ' in slot 63 and its command in slot 24.
                    items(63) = layout.BuildCheckBox(StringTable.ReadString(39448), 1, 108, 0, "", 0, 0)
                    ' Slots 25, 29, 36 and 57 are handed to the commands in this block. None of
                    ' them is assigned anywhere else in this Case.
                    items(24) = layout.BuildHistogramCommand(ZENDEZO.Enums._HistoPlotSubType.Regular, 25, items, 0)
                    layout.RestoreState()
                    ' After the restore, only the top is moved, to 230. The 440 below applies the
                    ' same way to the third group.
                    layout.SetCursorTop(230)
                    items(64) = layout.BuildCheckBox(StringTable.ReadString(320319), 1, 108, 0, "", 0, 0)
                    ' FromProcedure is the probability subtype in 311, 312, 313 and 318.
                    items(28) = layout.BuildProbCommand(ZENDEZO.Enums._ProbPlotSubType.FromProcedure, 29, items, 0, 0)
                    layout.RestoreState()
                    layout.SetCursorTop(440)
                    ' Slot 37 is the check box for the ManyGroups scatter in slot 35. 316 and 317
                    ' put a box-plot command in slot 35 instead.
                    items(37) = layout.BuildCheckBox(StringTable.ReadString(82606), 1, 108, 0, "", 0, 0)
                    items(35) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroups, 36, items, 0, 0, 1, 1)
                    ' No RestoreState comes before this. Only the top is reset, to 35, for the
                    ' last check box and scatter command pair.
                    layout.SetCursorTop(35)
                    items(55) = layout.BuildCheckBox(StringTable.ReadString(596590), 1, 108, 0, "", 0, 0)
                    ' Apart from its subtype and slots, the OneGroup scatter takes the same
                    ' trailing arguments as the ManyGroups scatter above: 0, 0, 1, 1.
                    items(56) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.OneGroup, 57, items, 0, 0, 1, 1)
                ' Like 312, 313 sizes items to 81 slots and fills none above 64, so most indices
                ' stay empty.
                Case 313
                    title = StringTable.ReadString(574063)
                    itemCount = 80
                    ReDim items(itemCount)
                    explanatoryWidth = 145
                    ' explanatoryWidth feeds both this Push and the numeric line in slot 2, as
                    ' predictedWidth does in 312.
                    layout.Push(explanatoryWidth, 200, True)
                    items(13) = layout.BuildHeadingPanel(StringTable.ReadString(718900), 0, 0, 0)
                    items(16) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(718947), StringTable.ReadString(574452), 751, 0, 0, 0, "", 0, 0, 0)
                    items(17) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(718986), StringTable.ReadString(574452), 752, 0, 0, 0, "", 0, 0, 0)
                    ' This heading reads 615359, and the numeric line below reads 636999 with ids
                    ' 1441 and 1295. 316 keeps both captions but changes the second id to 1310.
                    items(1) = layout.BuildHeadingPanel(StringTable.ReadString(615359), 0, 0, 0)
                    items(2) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(636999), 0, 1441, 1295, 110, 0, explanatoryWidth, StringTable.ReadString(719618), 0, 0, 0)
                    ' Only one combo follows here, in slot 45 with id 1297. 313 builds nothing in
                    ' slots 58 and 59.
                    items(45) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(615521), StringTable.ReadString(28406), 1444, 1297, 110, 0, 0, "", 0, 0, 0)
                    items(3) = layout.BuildSpacer(10)
                    ' The two labels read 719637 and 719771. Their texts differ from those of
                    ' 312's labels in the same slots.
                    items(18) = layout.BuildLabel(StringTable.ReadString(719637), 0, 0, 0, 0)
                    items(19) = layout.BuildLabel(StringTable.ReadString(719771), 0, 0, 0, 0)
                    layout.Push(55, 90, True)
                    items(20) = layout.BuildHeadingPanel(StringTable.ReadString(584014), 0, 0, 0)
                    items(21) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 1301, 0, StringTable.ReadString(719422), 0, 0)
                    items(53) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(719441), StringTable.ReadString(6084), 1602, 50, 60, layout.Padding + 23, 118, "", 0, 0, 0)
                    layout.Deactivate()
                    items(54) = layout.BuildLabel(StringTable.ReadString(29421), 238, 0, 0, 0)
                    layout.Activate()
                    items(34) = layout.BuildHeadingPanel(StringTable.ReadString(584891), 0, 0, 0)
                    ' The control id here is 1311. Case 312 uses 1304 at the same place.
                    items(46) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 1311, 90, 0, 0, "", 0, 0, 0)
                    items(47) = layout.BuildSubHeadingPanel(StringTable.ReadString(584936), 0, 0, 0, 0)
                    items(22) = layout.BuildCheckBox(StringTable.ReadString(719490), 1, 150, 0, "", 0, 0)
                    items(48) = layout.BuildSubHeadingPanel(StringTable.ReadString(204259), 0, 0, 0, 0)
                    items(23) = layout.BuildCheckBox(StringTable.ReadString(596526), 1, 118, 0, StringTable.ReadString(585498), 0, 0)
                    items(30) = layout.BuildCheckBox(StringTable.ReadString(585525), 1, 185, layout.Padding + 27, "", 0, 0)
                    items(31) = layout.BuildCheckBox(StringTable.ReadString(585560), 1, 194, layout.Padding + 27, "", 0, 0)
                    items(32) = layout.BuildCheckBox(StringTable.ReadString(585625), 1, 195, layout.Padding + 27, "", 0, 0)
                    items(42) = layout.BuildHeadingPanel(StringTable.ReadString(585791), 0, 0, 0)
                    items(40) = layout.BuildCheckBox(StringTable.ReadString(719517), 1, 1308, 0, StringTable.ReadString(715627), 0, 0)
                    items(41) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(585868), StringTable.ReadString(575861), 9, 1309, 90, layout.Padding + 23, 128, "", 0, 0, 0)
                    layout.Push(115, 110, True)
                    items(6) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                    items(7) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(586073), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    items(8) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(586146), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    items(9) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(638789), 7, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    items(10) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577101), 6, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    layout.Push(110, 110)
                    items(11) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    ' The save comes after the heading in slot 11. That heading is therefore built
                    ' once, outside the stretch that the two restores below return to.
                    layout.SaveState()
                    items(63) = layout.BuildCheckBox(StringTable.ReadString(39448), 1, 108, 0, "", 0, 0)
                    items(24) = layout.BuildHistogramCommand(ZENDEZO.Enums._HistoPlotSubType.Regular, 25, items, 0)
                    layout.RestoreState()
                    layout.SetCursorTop(230)
                    items(64) = layout.BuildCheckBox(StringTable.ReadString(320319), 1, 108, 0, "", 0, 0)
                    items(28) = layout.BuildProbCommand(ZENDEZO.Enums._ProbPlotSubType.FromProcedure, 29, items, 0, 0)
                    layout.RestoreState()
                    layout.SetCursorTop(440)
                    items(37) = layout.BuildCheckBox(StringTable.ReadString(82606), 1, 108, 0, "", 0, 0)
                    items(35) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroups, 36, items, 0, 0, 1, 1)
                    ' The top of 35 lies far above the 230 and 440 used before it. Changing it
                    ' moves only the OneGroup scatter pair built next.
                    layout.SetCursorTop(35)
                    items(55) = layout.BuildCheckBox(StringTable.ReadString(596590), 1, 108, 0, "", 0, 0)
                    items(56) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.OneGroup, 57, items, 0, 0, 1, 1)
                ' The same as 310 except for these: the multi-line box id is 1226 instead of 1232,
                ' and the numeric line passes 1 with ids 1905 and 705 instead of 0 with 1907 and
                ' 1231. The second heading is 634878, and the plot command uses
                ' Button3DBarChart1_56 with 2 as its fourth argument.
                Case 314
                    ' 314 sizes the same eleven slots as 310 and fills the same eight, so slots 0,
                    ' 4 and 7 are unset here as well.
                    title = StringTable.ReadString(145225)
                    itemCount = 10
                    ReDim items(itemCount)
                    layout.Push(120, 210)
                    items(8) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    items(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(618702), StringTable.ReadString(574220), 1226, 3, 435, 0, 0, "", 0, 0)
                    items(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 704, 0, 0, 0, StringTable.ReadString(579003), 0, 0, 0)
                    layout.Deactivate()
                    items(5) = layout.BuildCheckBox(StringTable.ReadString(623007), 0, 1228, layout.Padding + layout.LabelWidth + layout.RowHeight + 45, "", 0, 0)
                    layout.Activate()
                    items(9) = layout.BuildSpacer(7)
                    items(3) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(623038), 1, 1905, 705, 435, 0, 0, "", 0, 0, 0)
                    items(10) = layout.BuildHeadingPanel(StringTable.ReadString(634878), 0, 0, 0)
                    items(6) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.Button3DBarChart1_56, 7, items, 2, 0, 0, 1, 1, 0, 0, 0)
                ' The same as 310 except for these: the second heading is 634878, and the plot
                ' command's fourth argument is 2 instead of 0.
                Case 315
                    ' 315 keeps 310's chart button Button3DBarChart2_57 and ids 1232 and 1231. 314
                    ' is the screen that switches both.
                    title = StringTable.ReadString(145225)
                    itemCount = 10
                    ReDim items(itemCount)
                    layout.Push(120, 210)
                    items(8) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    items(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(618702), StringTable.ReadString(574220), 1232, 3, 435, 0, 0, "", 0, 0)
                    items(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 704, 0, 0, 0, StringTable.ReadString(579003), 0, 0, 0)
                    layout.Deactivate()
                    items(5) = layout.BuildCheckBox(StringTable.ReadString(623007), 0, 1228, layout.Padding + layout.LabelWidth + layout.RowHeight + 45, "", 0, 0)
                    layout.Activate()
                    items(9) = layout.BuildSpacer(7)
                    items(3) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(623038), 0, 1907, 1231, 435, 0, 0, "", 0, 0, 0)
                    items(10) = layout.BuildHeadingPanel(StringTable.ReadString(634878), 0, 0, 0)
                    items(6) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.Button3DBarChart2_57, 7, items, 2, 0, 0, 1, 1, 0, 0, 0)
                ' The highest slot filled is 154, within itemCount 156. Most of the layout follows
                ' 313, with different slot numbers and the row in slot 122 added.
                Case 316
                    title = StringTable.ReadString(574063)
                    itemCount = 156
                    ReDim items(itemCount)
                    ' 145 is written as a literal here. It is the same value that 313 holds in
                    ' explanatoryWidth.
                    layout.Push(145, 220, True)
                    ' The row in slot 122 is the first control built after the Push, ahead of the
                    ' heading in slot 79.
                    items(122) = layout.BuildRow(StringTable.ReadString(583779), 1, 1443, 1897, StringTable.ReadString(719903), 130, 350)
                    items(79) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    ' Slots 63 and 126 reuse the captions of 311's text boxes in slots 5 and 4.
                    ' They use new ids 1895 and 1896 and pass 0 instead of 200 as the fifth
                    ' argument.
                    items(63) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(598336), StringTable.ReadString(574452), 1895, 0, 0, 0, "", 0, 0, 0)
                    items(126) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574452), 1896, 0, 0, 0, "", 0, 0, 0)
                    items(123) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(718947), StringTable.ReadString(574452), 1901, 0, 0, 0, "", 0, 0, 0)
                    items(124) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(718986), StringTable.ReadString(574452), 1902, 0, 0, 0, "", 0, 0, 0)
                    items(1) = layout.BuildHeadingPanel(StringTable.ReadString(615359), 0, 0, 0)
                    ' The eighth argument is 0 here, where 313 passes explanatoryWidth.
                    items(2) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(636999), 0, 1441, 1310, 110, 0, 0, StringTable.ReadString(719618), 0, 0, 0)
                    ' The combo in slot 69 keeps 313's captions and 1444, but uses id 1312 where
                    ' 313's slot 45 uses 1297.
                    items(69) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(615521), StringTable.ReadString(28406), 1444, 1312, 110, 0, 0, "", 0, 0, 0)
                    ' The spacer goes in slot 4 here, where 312, 313 and 317 put it in slot 3.
                    items(4) = layout.BuildSpacer(10)
                    items(18) = layout.BuildLabel(StringTable.ReadString(719942), 0, 0, 0, 0)
                    items(19) = layout.BuildLabel(StringTable.ReadString(720037), 0, 0, 0, 0)
                    layout.Push(55, 90, True)
                    items(82) = layout.BuildHeadingPanel(StringTable.ReadString(584014), 0, 0, 0)
                    items(127) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 1906, 0, StringTable.ReadString(720132), 0, 0)
                    ' The same offset rule as in 312 applies: Padding + 23 with 118.
                    items(142) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(719441), StringTable.ReadString(6084), 1602, 50, 60, layout.Padding + 23, 118, "", 0, 0, 0)
                    layout.Deactivate()
                    items(143) = layout.BuildLabel(StringTable.ReadString(29421), 238, 0, 0, 0)
                    layout.Activate()
                    items(37) = layout.BuildHeadingPanel(StringTable.ReadString(584891), 0, 0, 0)
                    items(70) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 1311, 90, 0, 0, "", 0, 0, 0)
                    items(38) = layout.BuildSubHeadingPanel(StringTable.ReadString(584936), 0, 0, 0, 0)
                    ' Slots 129 and 130 are two check boxes with ids 19 and 21 under this
                    ' sub-heading. At the same place, 312 and 313 build a single check box with id
                    ' 150.
                    items(129) = layout.BuildCheckBox(StringTable.ReadString(584957), 1, 19, 0, "", 0, 0)
                    items(130) = layout.BuildCheckBox(StringTable.ReadString(585077), 1, 21, 0, "", 0, 0)
                    items(39) = layout.BuildSubHeadingPanel(StringTable.ReadString(204259), 0, 0, 0, 0)
                    ' Slot 75 uses caption 585409 and id 24, where 312 uses 596526 and 118. It
                    ' keeps the extra caption from 585498.
                    items(75) = layout.BuildCheckBox(StringTable.ReadString(585409), 1, 24, 0, StringTable.ReadString(585498), 0, 0)
                    ' The first offset check box uses id 343 here and in 317, against 185 in 312
                    ' and 313. Slots 31 and 32 keep 194 and 195.
                    items(30) = layout.BuildCheckBox(StringTable.ReadString(585525), 1, 343, layout.Padding + 27, "", 0, 0)
                    items(31) = layout.BuildCheckBox(StringTable.ReadString(585560), 1, 194, layout.Padding + 27, "", 0, 0)
                    items(32) = layout.BuildCheckBox(StringTable.ReadString(585625), 1, 195, layout.Padding + 27, "", 0, 0)
                    items(135) = layout.BuildHeadingPanel(StringTable.ReadString(585791), 0, 0, 0)
                    ' Slot 131's check box has id 26 and the extra caption 585855. The combo in
                    ' slot 149 uses id 54 with the same Padding + 23 and 128 pair as 312's slot
                    ' 41.
                    items(131) = layout.BuildCheckBox(StringTable.ReadString(585814), 1, 26, 0, StringTable.ReadString(585855), 0, 0)
                    items(149) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(585868), StringTable.ReadString(575861), 9, 54, 90, layout.Padding + 23, 128, "", 0, 0, 0)
                    layout.Push(115, 110, True)
                    ' Slots 151 to 154 repeat 312's slots 7 to 10 argument for argument, under a
                    ' heading in slot 150.
                    items(150) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                    items(151) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(586073), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    items(152) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(586146), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    items(153) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(638789), 7, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    items(154) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577101), 6, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    ' Push(115, 110) has no True flag here. 312 and 313 pass 110 and 110 at the
                    ' same point.
                    layout.Push(115, 110)
                    items(83) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    ' This saved state is restored twice: before the probability pair at 230 and
                    ' before the box-plot pair at 440. 316 has three plot pairs, where 312 has
                    ' four.
                    layout.SaveState()
                    ' The plot check boxes here sit in adjacent slots 76, 77 and 78, unlike 312's
                    ' 63, 64 and 37.
                    items(76) = layout.BuildCheckBox(StringTable.ReadString(39448), 1, 108, 0, "", 0, 0)
                    items(24) = layout.BuildHistogramCommand(ZENDEZO.Enums._HistoPlotSubType.Regular, 25, items, 0)
                    layout.RestoreState()
                    layout.SetCursorTop(230)
                    items(77) = layout.BuildCheckBox(StringTable.ReadString(320319), 1, 108, 0, "", 0, 0)
                    ' This uses ManyGroups, where 312 and 313 use FromProcedure.
                    items(28) = layout.BuildProbCommand(ZENDEZO.Enums._ProbPlotSubType.ManyGroups, 29, items, 0, 0)
                    layout.RestoreState()
                    layout.SetCursorTop(440)
                    ' This check box reads caption 39289 for the box-plot pair. 312 uses 82606 for
                    ' its scatter pair at the same top.
                    items(78) = layout.BuildCheckBox(StringTable.ReadString(39289), 1, 108, 0, "", 0, 0)
                    ' The box-plot command takes slot 35 and is handed 36. Slots 25, 29 and 36 are
                    ' left unassigned in this Case.
                    items(35) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBoxPlot1_61, 36, items, 0, 0, 0, 1, 1, 0, 0, 0)
                ' The same as 316 except for these: the Push width is 168, matching predictedWidth
                ' in 312, and slots 123 and 124 use ids 1907 and 1908. The predicted-value heading
                ' and numeric line come from 312, slots 58 and 59 are added, and slot 70 uses
                ' 1304.
                Case 317
                    title = StringTable.ReadString(574063)
                    itemCount = 156
                    ReDim items(itemCount)
                    ' 168 is written as a literal here. It is the same value that 312 holds in
                    ' predictedWidth.
                    layout.Push(168, 220, True)
                    items(122) = layout.BuildRow(StringTable.ReadString(583779), 1, 1443, 1897, StringTable.ReadString(719903), 130, 350)
                    items(79) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    items(63) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(598336), StringTable.ReadString(574452), 1895, 0, 0, 0, "", 0, 0, 0)
                    items(126) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574452), 1896, 0, 0, 0, "", 0, 0, 0)
                    items(123) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(718947), StringTable.ReadString(574452), 1907, 0, 0, 0, "", 0, 0, 0)
                    items(124) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(718986), StringTable.ReadString(574452), 1908, 0, 0, 0, "", 0, 0, 0)
                    items(1) = layout.BuildHeadingPanel(StringTable.ReadString(616156), 0, 0, 0)
                    ' This numeric line passes 0 in its eighth position and a caption from 720155
                    ' in its ninth, where 312 passes predictedWidth and 719021.
                    items(2) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(616205), 0, 1451, 196, 110, 0, 0, StringTable.ReadString(720155), 0, 0, 0)
                    ' Slot 69 here holds 312's slot 45 combo, with captions 616289 and 28406 and
                    ' id 1305. 316's slot 69 uses 615521 and 1312.
                    items(69) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(616289), StringTable.ReadString(28406), 1444, 1305, 110, 0, 0, "", 0, 0, 0)
                    items(58) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(616328), StringTable.ReadString(20632), 1444, 197, 110, 0, 0, "", 0, 0, 0)
                    items(59) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(616386), StringTable.ReadString(461979), 1483, 229, 110, 0, 0, "", 0, 0, 0)
                    items(3) = layout.BuildSpacer(10)
                    ' The labels in slots 18 and 19 read 720194 and 720326. No other Case uses
                    ' these two texts.
                    items(18) = layout.BuildLabel(StringTable.ReadString(720194), 0, 0, 0, 0)
                    items(19) = layout.BuildLabel(StringTable.ReadString(720326), 0, 0, 0, 0)
                    layout.Push(55, 90, True)
                    items(82) = layout.BuildHeadingPanel(StringTable.ReadString(584014), 0, 0, 0)
                    items(127) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 1906, 0, StringTable.ReadString(720132), 0, 0)
                    items(142) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(719441), StringTable.ReadString(6084), 1602, 50, 60, layout.Padding + 23, 118, "", 0, 0, 0)
                    layout.Deactivate()
                    items(143) = layout.BuildLabel(StringTable.ReadString(29421), 238, 0, 0, 0)
                    layout.Activate()
                    items(37) = layout.BuildHeadingPanel(StringTable.ReadString(584891), 0, 0, 0)
                    items(70) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 1304, 90, 0, 0, "", 0, 0, 0)
                    items(38) = layout.BuildSubHeadingPanel(StringTable.ReadString(584936), 0, 0, 0, 0)
                    items(129) = layout.BuildCheckBox(StringTable.ReadString(584957), 1, 19, 0, "", 0, 0)
                    items(130) = layout.BuildCheckBox(StringTable.ReadString(585077), 1, 21, 0, "", 0, 0)
                    items(39) = layout.BuildSubHeadingPanel(StringTable.ReadString(204259), 0, 0, 0, 0)
                    items(75) = layout.BuildCheckBox(StringTable.ReadString(585409), 1, 24, 0, StringTable.ReadString(585498), 0, 0)
                    items(30) = layout.BuildCheckBox(StringTable.ReadString(585525), 1, 343, layout.Padding + 27, "", 0, 0)
                    items(31) = layout.BuildCheckBox(StringTable.ReadString(585560), 1, 194, layout.Padding + 27, "", 0, 0)
                    items(32) = layout.BuildCheckBox(StringTable.ReadString(585625), 1, 195, layout.Padding + 27, "", 0, 0)
                    items(135) = layout.BuildHeadingPanel(StringTable.ReadString(585791), 0, 0, 0)
                    items(131) = layout.BuildCheckBox(StringTable.ReadString(585814), 1, 26, 0, StringTable.ReadString(585855), 0, 0)
                    items(149) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(585868), StringTable.ReadString(575861), 9, 54, 90, layout.Padding + 23, 128, "", 0, 0, 0)
                    layout.Push(115, 110, True)
                    items(150) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                    items(151) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(586073), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    items(152) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(586146), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    items(153) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(638789), 7, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    items(154) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577101), 6, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                    layout.Push(115, 110)
                    items(83) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    ' From here to the end, 317 repeats 316 call for call, ending with the
                    ' box-plot command in slot 35.
                    layout.SaveState()
                    items(76) = layout.BuildCheckBox(StringTable.ReadString(39448), 1, 108, 0, "", 0, 0)
                    items(24) = layout.BuildHistogramCommand(ZENDEZO.Enums._HistoPlotSubType.Regular, 25, items, 0)
                    layout.RestoreState()
                    layout.SetCursorTop(230)
                    items(77) = layout.BuildCheckBox(StringTable.ReadString(320319), 1, 108, 0, "", 0, 0)
                    items(28) = layout.BuildProbCommand(ZENDEZO.Enums._ProbPlotSubType.ManyGroups, 29, items, 0, 0)
                    layout.RestoreState()
                    layout.SetCursorTop(440)
                    items(78) = layout.BuildCheckBox(StringTable.ReadString(39289), 1, 108, 0, "", 0, 0)
                    items(35) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBoxPlot1_61, 36, items, 0, 0, 0, 1, 1, 0, 0, 0)
                ' 318 first builds string settings, then an eight-control option group and a
                ' twelve-line numeric group, each registered through AddExtra. It follows with two
                ' runs of three plot pairs and four check boxes, and ends with a section built by
                ' ReportPages.BuildSection.
                Case 318
                    ' The title reads 586349, while the first heading reads 145225, the title text
                    ' of 310, 314 and 315.
                    title = StringTable.ReadString(586349)
                    itemCount = 183
                    ' itemCount must stay at 183 at least. BuildSection below is handed slots up
                    ' to 183.
                    ReDim items(itemCount)
                    ' Of the five Pushes in 318, only the ones before the check-box group and
                    ' before the final section pass True.
                    layout.Push(120, 200)
                    items(143) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    ' BuildLabelTitle is used only in 318. Slot 158 passes 153, and slot 166,
                    ' built between Deactivate and Activate, passes 400.
                    items(158) = layout.BuildLabelTitle(StringTable.ReadString(586428), 153, 0, 0, 0)
                    layout.Deactivate()
                    items(166) = layout.BuildLabelTitle(StringTable.ReadString(586447), 400, 0, 0, 0)
                    layout.Activate()
                    ' The text box in slot 1 uses id 537. The numeric line below uses 538, with
                    ' 143 before it.
                    items(1) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594894), StringTable.ReadString(574452), 537, 0, 0, 0, "", 0, 0, 0)
                    ' Only the numeric line in slot 2 is built between this pair. It is given its
                    ' own offset of 283.
                    layout.Deactivate()
                    items(2) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(684093), 5, 143, 538, 110, 283, 0, "", 0, 0, 0)
                    layout.Activate()
                    ' Slot 3 uses id 1314. The check box and combo under the next heading continue
                    ' the sequence with 1315 and 1316.
                    items(3) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(720476), StringTable.ReadString(574452), 1314, 0, 0, 0, "", 0, 0, 0)
                    items(144) = layout.BuildHeadingPanel(StringTable.ReadString(583595), 0, 0, 0)
                    items(40) = layout.BuildCheckBox(StringTable.ReadString(720495), 1, 1315, 0, "", 0, 0)
                    ' The combo passes 450 as its sixth argument, the same value as the combo in
                    ' slot 45 further down.
                    items(41) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(720524), StringTable.ReadString(720549), 1447, 1316, 450, 0, 0, "", 0, 0, 0)
                    ' Push(105, 120) starts the group of six settings in slots 46 to 51, which
                    ' mixes combos with BuildPositionedLine text boxes.
                    layout.Push(105, 120)
                    items(146) = layout.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                    items(46) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(586917), 131, 528, 0, 0, 0, "", 0, 0, 0)
                    ' BuildPositionedLine is used only in 318 and takes one more trailing argument
                    ' than BuildTextLine. Slots 49, 47 and 48 are built in that order.
                    items(49) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(586930), StringTable.ReadString(28406), 531, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    items(47) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(586949), StringTable.ReadString(20647), 529, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    items(48) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(586974), StringTable.ReadString(28409), 530, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    items(50) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(6315), 129, 532, 0, 0, 0, "", 0, 0, 0)
                    items(51) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542, 0, 0, 0, "", 0, 0, 0)
                    layout.Push(110, 110, True)
                    items(147) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    ' The state is saved before the left column of check boxes, so it can be
                    ' restored before the right column.
                    layout.SaveState()
                    ' Every check box in this group uses id 226, as do the plot check boxes later
                    ' in 318. They differ only by caption and slot.
                    items(56) = layout.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                    items(55) = layout.BuildCheckBox(StringTable.ReadString(609123), 1, 226, 0, "", 0, 0)
                    items(53) = layout.BuildCheckBox(StringTable.ReadString(720564), 1, 226, 0, "", 0, 0)
                    ' After the restore, the next three check boxes pass secondColumnLeft as their
                    ' left offset. Check box 44 and combo 45 then go back to offset 0 and 55.
                    layout.RestoreState()
                    secondColumnLeft = 330
                    ' The second-column check boxes pass 0 as their second argument, where the
                    ' first column passes 1.
                    items(61) = layout.BuildCheckBox(StringTable.ReadString(575676), 0, 226, secondColumnLeft, "", 0, 0)
                    items(57) = layout.BuildCheckBox(StringTable.ReadString(720599), 0, 226, secondColumnLeft, "", 0, 0)
                    items(58) = layout.BuildCheckBox(StringTable.ReadString(720644), 0, 226, secondColumnLeft, "", 0, 0)
                    ' Slot 44 goes back to the first column's 1 as its second argument and adds an
                    ' extra caption from 720774.
                    items(44) = layout.BuildCheckBox(StringTable.ReadString(720705), 1, 226, 0, StringTable.ReadString(720774), 0, 0)
                    items(45) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(720785), StringTable.ReadString(720824), 1448, 1317, 450, 55, 95, "", 0, 0, 0)
                    ' These are exactly the eight slots filled since the heading in slot 147. A
                    ' control added to this group needs its index added here as well.
                    extraIndices = New Integer() {56, 55, 53, 44, 45, 61, 57, 58}
                    ' The list gives the first column in build order, 56, 55 and 53, then 44 and
                    ' 45. It ends with the second-column slots 61, 57 and 58, although those were
                    ' built before 44.
                    layout.AddExtra(extraIndices)
                    items(149) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    ' titleWidth is passed to the combo in slot 4 and to all twelve numeric lines
                    ' below.
                    titleWidth = 120
                    ' The combo uses 1602, like the offset combos of 312 and 316, but passes 0 as
                    ' its offset and titleWidth, 120, where 312 passes 118.
                    items(4) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 1318, 0, 0, titleWidth, "", 0, 0, 0)
                    layout.Deactivate()
                    items(5) = layout.BuildLabel(StringTable.ReadString(29421), 265, 0, 0, 0)
                    layout.Activate()
                    items(10) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                    ' This state is restored after the first six numeric lines. The next six then
                    ' pass secondColumnLeft, 330.
                    layout.SaveState()
                    ' The third arguments of the twelve lines run 0, 0, 7, 7, 4 and 6 in the first
                    ' column, then 6, 2, 3, 6, 6 and 6. Apart from the seventh argument, every
                    ' other number is the same across the group.
                    items(11) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(37311), 0, 1607, 76, 120, 0, titleWidth, "", 0, 0, 0)
                    items(12) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(635311), 0, 1607, 76, 120, 0, titleWidth, "", 0, 0, 0)
                    items(13) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(635281), 7, 1607, 76, 120, 0, titleWidth, "", 0, 0, 0)
                    items(14) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(720843), 7, 1607, 76, 120, 0, titleWidth, "", 0, 0, 0)
                    items(15) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(720864), 4, 1607, 76, 120, 0, titleWidth, "", 0, 0, 0)
                    items(16) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(123894), 6, 1607, 76, 120, 0, titleWidth, "", 0, 0, 0)
                    layout.RestoreState()
                    items(17) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(660005), 6, 1607, 76, 120, secondColumnLeft, titleWidth, "", 0, 0, 0)
                    items(18) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(13457), 2, 1607, 76, 120, secondColumnLeft, titleWidth, "", 0, 0, 0)
                    items(19) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(720895), 3, 1607, 76, 120, secondColumnLeft, titleWidth, "", 0, 0, 0)
                    ' Slot 22 is built before slots 20 and 21, and the AddExtra list below keeps
                    ' that order.
                    items(22) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(720920), 6, 1607, 76, 120, secondColumnLeft, titleWidth, "", 0, 0, 0)
                    items(20) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(720941), 6, 1607, 76, 120, secondColumnLeft, titleWidth, "", 0, 0, 0)
                    items(21) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(598674), 6, 1607, 76, 120, secondColumnLeft, titleWidth, "", 0, 0, 0)
                    ' These are the twelve numeric-line slots of both columns, in build order.
                    extraIndices = New Integer() {11, 12, 13, 14, 15, 16, 17, 18, 19, 22, 20, 21}
                    layout.AddExtra(extraIndices)
                    ' Push(110, 110) comes before the plot heading, with the same values that 312
                    ' and 313 pass before theirs.
                    layout.Push(110, 110)
                    items(148) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    ' One saved state serves two groups of three plots each. The second group
                    ' starts after a restore, with its top set to 328.
                    layout.SaveState()
                    ' Each pair here is a check box followed by its command: a CF command, then a
                    ' scatter with ResidvsX, then a probability plot.
                    items(59) = layout.BuildCheckBox(StringTable.ReadString(593858), 1, 226, 0, "", 0, 0)
                    ' The commands in this block take slots 124, 128 and 94 and are handed 125,
                    ' 129 and 95. The second group is handed 69, 73 and 77. None of these handed
                    ' slots is assigned elsewhere in this Case.
                    items(124) = layout.BuildCFCommand(ZENDEZO.Enums._PlotSubType.OneGroup, 125, items, 0, 0, 0)
                    items(87) = layout.BuildCheckBox(StringTable.ReadString(587125), 1, 226, 0, "", 0, 0)
                    items(128) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsX, 129, items, 0, 0, 1, 1)
                    items(89) = layout.BuildCheckBox(StringTable.ReadString(587180), 1, 226, 0, "", 0, 0)
                    items(94) = layout.BuildProbCommand(ZENDEZO.Enums._ProbPlotSubType.FromProcedure, 95, items, 0, 0)
                    layout.RestoreState()
                    layout.SetCursorTop(328)
                    ' The second group's check boxes read 593913, 587241 and 587306. They sit in
                    ' slots 60, 88 and 90, one above the first group's 59, 87 and 89.
                    items(60) = layout.BuildCheckBox(StringTable.ReadString(593913), 1, 226, 0, "", 0, 0)
                    ' The second group's commands take slots 68, 72 and 76, and each is handed the
                    ' next slot up, following the same pattern as the first group.
                    items(68) = layout.BuildCFCommand(ZENDEZO.Enums._PlotSubType.OneGroup, 69, items, 0, 0, 0)
                    items(88) = layout.BuildCheckBox(StringTable.ReadString(587241), 1, 226, 0, "", 0, 0)
                    items(72) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsX, 73, items, 0, 0, 1, 1)
                    items(90) = layout.BuildCheckBox(StringTable.ReadString(587306), 1, 226, 0, "", 0, 0)
                    items(76) = layout.BuildProbCommand(ZENDEZO.Enums._ProbPlotSubType.FromProcedure, 77, items, 0, 0)
                    ' This Push with True starts the last section. The four check boxes below all
                    ' pass 0 as their second argument and 1361 as their control id.
                    layout.Push(120, 220, True)
                    items(159) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    items(167) = layout.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, 0, "", 0, 0)
                    items(168) = layout.BuildCheckBox(StringTable.ReadString(587410), 0, 1361, 0, "", 0, 0)
                    items(169) = layout.BuildCheckBox(StringTable.ReadString(587457), 0, 1361, 0, "", 0, 0)
                    items(170) = layout.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                    ' The helper receives thirteen consecutive slots, 171 to 183, plus the array
                    ' and layout. It runs last, after all other controls are placed.
                    ReportPages.BuildSection(171, 172, 173, 174, 175, 176, 177, 178, 179, 180, 181, 182, 183, items, layout, False, False)
                ' 319 builds a two-column block of nine options between the saves and
                ' RestoreSnapshot. After that come four check boxes, a heading, three header
                ' labels and five text boxes.
                Case 319
                    title = StringTable.ReadString(618853)
                    itemCount = 35
                    ' The highest slot used is 32, within itemCount 35. Slots 28, 29 and 31 are
                    ' filled by FillHeaderLabels.
                    ReDim items(itemCount)
                    ' At 180, this Push's first argument is the largest first value passed to any
                    ' Push in this method.
                    layout.Push(180, 200, True)
                    items(30) = layout.BuildHeadingPanel(StringTable.ReadString(201744), 0, 0, 0)
                    ' The sized line passes 2 and 390, where 310, 314 and 315 pass 3 and 435 for
                    ' the same two captions.
                    items(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(618702), StringTable.ReadString(574220), 1658, 2, 390, 0, 0, "", 0, 0)
                    items(9) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594699), StringTable.ReadString(574783), 140, 0, 0, 0, "", 0, 0, 0)
                    items(20) = layout.BuildHeadingPanel(StringTable.ReadString(720972), 0, 0, 0)
                    ' Both the state and the position are saved before the option block, so that
                    ' both can be returned to after its two columns.
                    layout.SaveState()
                    layout.SavePosition()
                    ' SetPositions is called once, after both saves. The second column does not
                    ' call it again and changes only the top and SetPosition2.
                    layout.SetPositions(0, 145, 120)
                    ' The first column holds slots 24, 21, 23, 25 and 22, with control ids 1659 to
                    ' 1663 in build order.
                    items(24) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(721015), StringTable.ReadString(721050), 1454, 1659, 0, 0, 0, "", 0, 0, 0)
                    items(21) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(721057), StringTable.ReadString(28397), 1426, 1660, 0, 0, 0, "", 0, 0, 0)
                    items(23) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(721100), 0, 1453, 1661, 0, 0, 0, "", 0, 0, 0)
                    items(25) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(721137), StringTable.ReadString(5992), 1455, 1662, 0, 0, 0, "", 0, 0, 0)
                    items(22) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(721178), 0, 1456, 1663, 0, 0, 0, "", 0, 0, 0)
                    ' The snapshot is taken after the first five option controls, before the state
                    ' is restored for the second column.
                    layout.CaptureSnapshot(True)
                    layout.RestoreState()
                    ' The second column of options restarts at top 360, with SetPosition2 set to
                    ' 120.
                    layout.SetCursorTop(360)
                    layout.SetPosition2(120)
                    ' The second column takes ids 1664, 1665 and 1670. Slot 18 repeats the 1607
                    ' and 76 pair found in the plot-option lines of other screens.
                    items(26) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(135018), 1, 1457, 1664, 0, 0, 0, "", 0, 0, 0)
                    items(27) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(721205), StringTable.ReadString(244252), 1458, 1665, 0, 0, 0, "", 0, 0, 0)
                    items(11) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(721228), StringTable.ReadString(295249), 1459, 1670, 0, 0, 0, "", 0, 0, 0)
                    items(18) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(721259), 0, 1607, 76, 0, 0, 0, "", 0, 0, 0)
                    ' These are the nine option slots from both columns, in build order.
                    extraIndices = New Integer() {24, 21, 23, 25, 22, 26, 27, 11, 18}
                    layout.AddExtra(extraIndices)
                    ' The position is restored before the snapshot. Together they undo the
                    ' second-column moves before the four check boxes are built.
                    layout.RestorePosition()
                    layout.RestoreSnapshot(True)
                    ' The check boxes use ids 1666 to 1669, the numbers between the second
                    ' column's 1665 and 1670. Slot 3 is the only one that passes 0 as its second
                    ' argument.
                    items(2) = layout.BuildCheckBox(StringTable.ReadString(721294), 1, 1666, 0, "", 0, 0)
                    items(3) = layout.BuildCheckBox(StringTable.ReadString(721317), 0, 1667, 0, "", 0, 0)
                    items(12) = layout.BuildCheckBox(StringTable.ReadString(721352), 1, 1668, 0, "", 0, 0)
                    items(15) = layout.BuildCheckBox(StringTable.ReadString(721379), 1, 1669, 0, "", 0, 0)
                    ' This is the last Push in 319. Unlike the first Push in this Case, it has no
                    ' True flag, and it is followed by the heading in slot 32.
                    layout.Push(115, 200)
                    items(32) = layout.BuildHeadingPanel(StringTable.ReadString(616788), 0, 0, 0)
                    ' Slots 28, 29 and 31 are set by this helper and nowhere else here. Keep them
                    ' free when adding controls.
                    ProcDataHelpers.FillHeaderLabels(28, 29, 31, items, layout)
                    ' Slots 4 to 8 all use control id 139 and differ only in their caption.
                    items(4) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721428), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                    items(5) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721507), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                    items(6) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721554), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                    items(7) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721601), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                    items(8) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721648), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
            End Select
        End Sub
    End Module
End Namespace
