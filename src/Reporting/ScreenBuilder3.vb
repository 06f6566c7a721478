' Builds the control strings for one procedure screen. BuildScreen picks a layout by procedure
' number, sets the title, sizes the controls array and fills numbered slots with the strings
' returned by the caller's PanelLoader.LayoutState. Each case drives that layout object through
' sections opened by Push. It pairs SaveState and RestoreState with CaptureSnapshot and
' RestoreSnapshot, or with SavePosition and RestorePosition, to place items beside one another,
' and brackets many explicitly placed items with Deactivate and Activate. The slot numbers, the
' AddExtra lists and the numbers passed to BuildPlotCommand form one numbering that must stay
' consistent. AddColumnLabels lays a row of captions at running-total x positions, using the same
' Deactivate and Activate convention.
Namespace Reporting
    ''' <summary>
    ''' The module declares no fields, so neither routine keeps anything between calls. Everything
    ''' they read or change comes through their parameters, StringTable and ProcDataHelpers.
    ''' </summary>
    Module ScreenBuilder3

        ''' <summary>
        ''' Fills title, controlCount and the controls array for one procedure number. Each control
        ''' string goes into a fixed slot of the array. Those slot numbers are named again in the
        ''' AddExtra lists and passed to BuildPlotCommand, so a control moved to another slot has to
        ''' be renumbered there too. For a procedure number with no Case, nothing is assigned, and
        ''' the caller's title, count and array stay as they were.
        ''' </summary>
        Public Sub BuildScreen( _
         ByRef procedureId As Integer, _
         ByRef title As String, _
         ByRef controlCount As Integer, _
         ByRef controls() As String, _
         ByRef layout As PanelLoader.LayoutState)

            ' Only Case 393 sets and reads these locals. Cases 397 to 426 pass literal numbers or,
            ' for label 68, the layout's own Padding and LabelWidth. All are Integers, so every
            ' derived coordinate, such as rowLeft + 225, is a whole number.
            Dim xPos, columnOffset, margin, labelIndex, boxHeight, rowLeft, _
             rightEdge, columnCount, rowCount, boxWidth, textWidth, listWidth, _
             row, col As Integer

            Dim selected As Integer
            ' procedureId is passed ByRef but is only read here, never written.
            selected = procedureId
            ' Each Case is self-contained: it sets title and controlCount, re-dimensions controls
            ' and builds all of its own controls, so adding or removing a case leaves the others
            ' unchanged. Cases 397, 424, 425 and 426 repeat large identical blocks, so a change to
            ' a panel they share has to be made in every case that builds it.
            Select Case selected
                ' Case 393 is the only case that computes coordinates from locals. It builds a
                ' variable section whose fields have lists beside them at x = rightEdge, a 6 x 6
                ' label grid, several headed panels and two checkbox and plot-button pairs. It
                ' calls AddExtra three times and is the only case that calls
                ' ProcDataHelpers.FillHeaderLabels.
                Case 393
                    ' title is assigned before controlCount and the ReDim. If ReadString raises an
                    ' exception, the caller's count and array are therefore left as they were.
                    title = StringTable.ReadString(776574)

                    ' controlCount 220 gives slots 0 to 220. The highest slot written in this case
                    ' is 196, the last cell of the 6 x 6 label grid (161 + 36 - 1).
                    controlCount = 220
                    ' ReDim without Preserve discards whatever the caller's array held, so every
                    ' slot not written below is Nothing.
                    ReDim controls(controlCount)
                    ' With binds every leading-dot call below to the caller's layout argument.
                    ' Whatever these calls change in it is seen by the caller after the Sub
                    ' returns, and the next case or screen built with the same object starts from
                    ' that state.
                    With layout

                        '----- Set Sizes
                        .Push(135, 420, -3, True)

                        '----- Put Box around registration portion of screen
                        rightEdge = 548
                        ' rightEdge (548) is the x position of every right-hand list in the
                        ' variable section and of the third column heading, slot 115. margin and
                        ' listWidth are passed with those lists.
                        margin = 3
                        boxHeight = 145
                        ' listWidth 90 is the width argument of the four right-hand lists, slots
                        ' 106, 107, 109 and 111. The left-hand lists 93 and 91 pass boxWidth in
                        ' the same position.
                        listWidth = 90
                        ' boxWidth 335 is passed as the width of boxes 75, 1, 4, 6 and 9, of
                        ' checked list 129 and of lists 93 and 91. Changing it resizes all of them
                        ' at once and also changes the boxWidth - 33 passed by text boxes 3 and 8.
                        boxWidth = 335
                        ' columnOffset 140 is the offset argument of boxes 75, 4 and 9 and of
                        ' checked list 129. It also feeds heading 114 and rowLeft, so changing it
                        ' shifts the whole inner column of the variable section.
                        columnOffset = 140
                        ' Heading 105 passes zero for its three numeric arguments, as every
                        ' BuildHeadingPanel call in this file does.
                        controls(105) = .BuildHeadingPanel(StringTable.ReadString(776716), 0, 0, 0)

                        controls(113) = .BuildLabelTitle(StringTable.ReadString(776783), 0, 0, 0, 0)

                        ' Between Deactivate and Activate each heading gets an explicit x
                        ' position. Slot 114 sits at Padding + 140 - 3 and slot 115 at rightEdge.
                        ' The first heading, slot 113, is built before Deactivate with x = 0.
                        .Deactivate()
                        ' With columnOffset 140 and margin 3 this x is Padding + 137, the same
                        ' value as rowLeft - 3. Labels 95, 12, 94 and 11, list 93 and combo 5 use
                        ' rowLeft - 3, so heading 114 shares an x value with those items.
                        controls(114) = .BuildLabelTitle(StringTable.ReadString(776802), _
                         .Padding + columnOffset - margin, 0, 0, 0)

                        ' Heading 115 reads rightEdge, the x of the right-hand lists. Changing
                        ' rightEdge once therefore moves this heading and all four lists together.
                        controls(115) = .BuildLabelTitle(StringTable.ReadString(776831), _
                         rightEdge, 0, 0, 0)

                        ' Activate comes before the Header SaveState. Headings 114 and 115 are the
                        ' only items built deactivated in this stretch.
                        .Activate()

                        '----- Header
                        .SaveState()

                        '>>>>>>>>>>>>>>>>>> Container Variables
                        controls(75) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(618702), _
                         StringTable.ReadString(574220), 2340, _
                         3, boxWidth, 0, columnOffset, "", 0, 0)

                        '----------------- Grouping 1
                        .CaptureSnapshot(True)
                        ' Grouping pattern used for each variable field that has a list on its
                        ' right. State is saved before the field and a snapshot is captured after
                        ' it. RestoreState returns to the saved state, and after BuildSpacer(-1)
                        ' the list is built at x = rightEdge. RestoreSnapshot then returns to the
                        ' captured snapshot, so the next field follows the left-hand one. Keep the
                        ' calls in this order when adding a grouping.
                        .RestoreState()
                        ' Spacers also return strings and are stored in their own slots: 131, 128,
                        ' 125 and 119 in the four groupings. Their numbers are taken, and another
                        ' field must not be given any of them.
                        controls(131) = .BuildSpacer(-1)
                        ' Lists 106 and 107 pass 1707 and lists 109 and 111 pass 1708. Each of the
                        ' four passes its own number from 2342 to 2345, and they share caption
                        ' 776858.
                        controls(106) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(776858), 0, _
                         1707, 2342, listWidth, rightEdge, margin, "", 0, 0, 0)
                        ' Each CaptureSnapshot(True) in Case 393 is matched by one
                        ' RestoreSnapshot(True) in the same grouping, four pairs in all, none
                        ' nested inside another.
                        .RestoreSnapshot(True)
                        ' The spacer of 8 comes after RestoreSnapshot, so it follows box 75's
                        ' snapshot and not list 106 at rightEdge.
                        controls(32) = .BuildSpacer(8)
                        ' SaveState is called again after each grouping. The next grouping
                        ' therefore restores to its own starting point, not to the first group's.
                        .SaveState()
                        '----------------- End Grouping 1

                        '----------------- Grouping 2
                        controls(129) = .BuildButton( _
                         ZENDEZO.Enums._ButtonType.CheckedListBox_102, _
                         StringTable.ReadString(776891), _
                         StringTable.ReadString(776914), _
                         1544, 2341, 8, boxWidth, 0, columnOffset, "", 0, 0)

                        ' Same save, capture, restore, list and restore-snapshot order as Grouping
                        ' 1. List 107 differs from list 106 only in its numeric argument, 2343
                        ' instead of 2342.
                        .CaptureSnapshot(True)
                        ' This RestoreState returns to the SaveState at the end of Grouping 1,
                        ' which comes after spacer 32. List 107 therefore starts from the same
                        ' point as checked list 129.
                        .RestoreState()
                        ' Spacer 128 makes the same -1 step between the restored state and the
                        ' list as spacer 131 does in Grouping 1.
                        controls(128) = .BuildSpacer(-1)
                        controls(107) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(776858), 0, _
                         1707, 2343, listWidth, rightEdge, margin, "", 0, 0, 0)
                        ' Returns past checked list 129, so spacers 140 and 141 follow it and not
                        ' list 107.
                        .RestoreSnapshot(True)
                        ' Two spacers run back to back here, 8 then -4, each kept in its own slot.
                        ' The same back-to-back shape, 5, 5 and -4 in slots 134, 143 and 142,
                        ' closes the first checkbox block further down.
                        controls(140) = .BuildSpacer(8)
                        controls(141) = .BuildSpacer(-4)
                        '----------------- End Grouping 2

                        rowLeft = .Padding + columnOffset
                        ' rowLeft is Padding + columnOffset = Padding + 140. The labels below use
                        ' rowLeft - 3, and the small text boxes rowLeft + 118 and rowLeft + 225,
                        ' all measured from this column.
                        .SaveState()
                        ' Checkbox 2 passes x = 0 and a caption built by JoinColumnNames. Its
                        ' inner checkbox 92 passes rowLeft and a plain StringTable string in the
                        ' same two positions.
                        controls(2) = .BuildCheckBox( _
                         StringTable.ReadString(776981), _
                         0, 2350, 0, .JoinColumnNames(StringTable.ReadString(777074), ""), 0, 0)

                        ' The indented variable box passes x = Padding + 33 and offset
                        ' columnOffset - 33 = 107. The two add up to Padding + 140, the same
                        ' column as rowLeft.
                        .Deactivate()
                        ' Boxes 1 and 6 read the same caption, 777115, and the same 574220 string.
                        ' Apart from slot and the 2352 and 2353 pairing, their arguments are
                        ' identical.
                        controls(1) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(777115), _
                         StringTable.ReadString(574220), 2352, _
                         2, boxWidth, .Padding + 33, columnOffset - 33, "", 0, 0)

                        ' Activate closes a Deactivate block that holds only box 1. The same
                        ' one-item block wraps box 6 in the second checkbox block.
                        .Activate()
                        ' Same grouping pattern as above, here for the checkbox and indented
                        ' variable box, with list 109 on the right.
                        .CaptureSnapshot(True)
                        ' RestoreState returns to the SaveState taken just before checkbox 2. List
                        ' 109 therefore starts from checkbox 2's point, not from box 1's.
                        .RestoreState()
                        ' The same -1 step as spacers 131 and 128, applied between the restored
                        ' state and list 109.
                        controls(125) = .BuildSpacer(-1)
                        controls(109) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(776858), 0, _
                         1708, 2344, listWidth, rightEdge, margin, "", 0, 0, 0)
                        ' Returns past box 1, so spacer 133 and checkbox 92 continue from the
                        ' indented box and not from list 109.
                        .RestoreSnapshot(True)
                        ' Spacer 135 repeats this -5 at the same point of the second block, so
                        ' both checkbox blocks start their inner rows after the same step.
                        controls(133) = .BuildSpacer(-5)

                        ' Slots 92 through 3 are mirrored by slots 90 through 8 below, which
                        ' follow the second checkbox, slot 7. Both blocks pass the same numeric
                        ' arguments 2354, 292, 152, 154, 843, 842 and 288. Only the checkbox,
                        ' variable box and list use separate ones: 2350/2351, 2352/2353 and
                        ' 2344/2345. Keep this pairing in mind when changing either block.
                        controls(92) = .BuildCheckBox( _
                         StringTable.ReadString(777150), _
                         0, 2354, rowLeft, StringTable.ReadString(777257), 0, 0)

                        ' Label 95, label 12, list 93, combo 5 and text box 3 all pass rowLeft -
                        ' 3, that is Padding + 137 with columnOffset 140.
                        controls(95) = .BuildLabelTitle( _
                         StringTable.ReadString(777300), _
                         rowLeft - 3, 0, 0, 0)

                        ' Box 4 passes x = 0 and columnOffset as offset. It passes 1 where boxes
                        ' 75 and 1 pass 3 and 2.
                        controls(4) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(777365), _
                         StringTable.ReadString(574220), 292, _
                         1, boxWidth, 0, columnOffset, "", 0, 0)

                        ' Label 12 and its mirror label 11 read the same caption, 673469, at the
                        ' same x.
                        controls(12) = .BuildLabelTitle( _
                         StringTable.ReadString(673469), _
                         rowLeft - 3, 0, 0, 0)

                        ' List 93 passes boxWidth and rowLeft - 3 where the right-hand lists pass
                        ' listWidth and rightEdge. Unlike those lists, lists 93 and 91 pass a
                        ' StringTable string as their ninth argument, 673651 here and 674236 in
                        ' list 91.
                        controls(93) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(673552), 0, _
                         1502, 152, boxWidth, _
                         rowLeft - 3, margin, _
                         StringTable.ReadString(673651), 0, 0, 0)

                        ' Combo 5 is the last item of this stretch built active. Its rowLeft - 3
                        ' is an absolute value, and the Deactivate block starts only after it.
                        controls(5) = .BuildTextLine( _
                         ZENDEZO.Enums._ButtonType.Combo_4, _
                         StringTable.ReadString(673684), _
                         StringTable.ReadString(20641), 154, _
                         844, 50, rowLeft - 3, 60, "", 0, 0, 0)

                        ' The three fields from here to Activate are built deactivated, at rowLeft
                        ' + 118, rowLeft + 225 and rowLeft - 3.
                        .Deactivate()
                        ' textWidth is used only for the two rowLeft + 225 boxes, slots 121 and
                        ' 123. The rowLeft + 118 boxes pass a literal 35 in the same place.
                        textWidth = 50
                        ' With rowLeft = Padding + 140, box 120 lands at Padding + 258. Its eighth
                        ' argument is the literal 35.
                        controls(120) = _
                         .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(777446), _
                         "", 843, 0, 60, rowLeft + 118, 35, "", 0, 0, 0, 0)

                        ' Box 121 lands at rowLeft + 225 = Padding + 365, 107 to the right of box
                        ' 120.
                        controls(121) = _
                         .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(673752), _
                         "", 842, 0, 60, rowLeft + 225, textWidth, "", 0, 0, 0, 0)

                        ' boxWidth - 33 = 302 is passed here, where the variable boxes above pass
                        ' boxWidth itself.
                        controls(3) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(673783), _
                         StringTable.ReadString(461739), 288, 0, _
                         boxWidth - 33, rowLeft - 3, 36, "", 0, 0, 0, 0)

                        ' Activate closes the three-item block of boxes 120, 121 and 3, so the
                        ' spacers that follow are built active.
                        .Activate()
                        ' Spacers 134 and 143 each pass 5 and spacer 142 passes -4. The three of
                        ' them end the first checkbox block before the SaveState of the second.
                        controls(134) = .BuildSpacer(5)
                        controls(143) = .BuildSpacer(5)
                        controls(142) = .BuildSpacer(-4)
                        ' Fresh SaveState for the second checkbox block, so its grouping restores
                        ' to this point and not to the first block's.
                        .SaveState()
                        ' Checkbox 7 has the same form as checkbox 2: x = 0 and a JoinColumnNames
                        ' caption, built here from 777566 instead of 777074.
                        controls(7) = .BuildCheckBox( _
                         StringTable.ReadString(777473), _
                         0, 2351, 0, .JoinColumnNames(StringTable.ReadString(777566), ""), 0, 0)

                        ' Box 6 is the only item inside this Deactivate block, as box 1 is in the
                        ' first block.
                        .Deactivate()
                        controls(6) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(777115), _
                         StringTable.ReadString(574220), 2353, _
                         2, boxWidth, .Padding + 33, columnOffset - 33, "", 0, 0)

                        ' After this Activate the snapshot is taken past box 6. That is the point
                        ' RestoreSnapshot returns to after list 111.
                        .Activate()
                        ' Same grouping pattern, with list 111 (argument 2345) beside the second
                        ' indented variable box.
                        .CaptureSnapshot(True)
                        ' RestoreState returns to the SaveState taken just before checkbox 7. List
                        ' 111 therefore starts from checkbox 7's point, not from box 6's.
                        .RestoreState()
                        controls(119) = .BuildSpacer(-1)
                        controls(111) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(776858), 0, _
                         1708, 2345, listWidth, rightEdge, margin, "", 0, 0, 0)
                        ' Returns past box 6, so spacer 135 and checkbox 90 continue from the
                        ' indented box and not from list 111.
                        .RestoreSnapshot(True)
                        controls(135) = .BuildSpacer(-5)

                        ' Mirror of slot 92. It passes the same 2354 as slot 92, but with a
                        ' different caption argument.
                        controls(90) = .BuildCheckBox( _
                         StringTable.ReadString(777150), _
                         0, 2354, rowLeft, StringTable.ReadString(673956), 0, 0)

                        ' Label 94 repeats label 95 in caption and x. Only the slot number
                        ' differs.
                        controls(94) = .BuildLabelTitle( _
                         StringTable.ReadString(777300), _
                         rowLeft - 3, 0, 0, 0)

                        ' Box 9 is identical in every argument to box 4, including 292, so the
                        ' middle boxes of the two blocks differ only in slot.
                        controls(9) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(777365), _
                         StringTable.ReadString(574220), 292, _
                         1, boxWidth, 0, columnOffset, "", 0, 0)

                        ' Label 11 matches label 12 in caption 673469 and in x = rowLeft - 3.
                        controls(11) = .BuildLabelTitle( _
                         StringTable.ReadString(673469), _
                         rowLeft - 3, 0, 0, 0)

                        ' List 91 matches list 93 in every argument except the ninth, 674236
                        ' instead of 673651.
                        controls(91) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(673552), 0, _
                         1502, 152, boxWidth, _
                         rowLeft - 3, margin, _
                         StringTable.ReadString(674236), 0, 0, 0)

                        ' This combo passes rowLeft - 2 where its twin, slot 5, passes rowLeft -
                        ' 3.
                        controls(10) = .BuildTextLine( _
                         ZENDEZO.Enums._ButtonType.Combo_4, _
                         StringTable.ReadString(673684), _
                         StringTable.ReadString(20641), 154, _
                         844, 50, rowLeft - 2, 60, "", 0, 0, 0)

                        ' The second three-item Deactivate block, built from the same arguments as
                        ' boxes 120, 121 and 3 of the first block.
                        .Deactivate()
                        ' Box 122 repeats box 120 exactly: caption 777446, 843, rowLeft + 118 and
                        ' 35.
                        controls(122) = _
                         .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(777446), _
                         "", 843, 0, 60, rowLeft + 118, 35, "", 0, 0, 0, 0)

                        ' Box 123 repeats box 121. It reads textWidth, which still holds the 50
                        ' from its single assignment above.
                        controls(123) = _
                         .BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(673752), _
                         "", 842, 0, 60, rowLeft + 225, textWidth, "", 0, 0, 0, 0)
                        ' Box 8 repeats box 3 in every argument, including boxWidth - 33 and
                        ' rowLeft - 3.
                        controls(8) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(673783), _
                         StringTable.ReadString(461739), 288, 0, _
                         boxWidth - 33, rowLeft - 3, 36, "", 0, 0, 0, 0)

                        ' This Activate ends the variable section. The AddExtra call right after
                        ' it names 24 slots, and every one of them has been assigned above by
                        ' then.
                        .Activate()
                        ' Lists the input slots of the variable section in build order, with
                        ' labels and spacers left out. The list names slots by number, so a
                        ' renumbered or added field has to be changed here as well.
                        .AddExtra( _
                         {75, 106, 129, 107, 2, 1, 109, 92, 4, 93, 5, 120, 121, 3, 7, _
                          6, 111, 90, 9, 91, 10, 122, 123, 8})

                        ' Heading 149 opens the grid section. Its heading labels use slots 147,
                        ' 148 and 150 to 154, and the grid cells take 161 to 196.
                        controls(149) = .BuildHeadingPanel( _
                         StringTable.ReadString(777607), 0, 0, 0)

                        ' xPos is Padding + 10 for the heading labels. The three repeated
                        ' captions, slots 151 to 153, sit at xPos + 250, + 310 and + 350, which is
                        ' Padding + 260, 320 and 360.
                        xPos = .Padding + 10
                        ' With rowCount and columnCount both 6, the inner body runs 36 times. If
                        ' either were set below 1, the For loops would not run, no grid slot would
                        ' be written and labelIndex would stay at 161.
                        rowCount = 6
                        ' columnCount is also the column after which Activate is called. With a
                        ' columnCount of 1, Deactivate and Activate would both run after the same
                        ' cell, so every label would be built active.
                        columnCount = 6
                        ' Label 147 is built active at xPos = Padding + 10, the same x as labels
                        ' 148 and 154.
                        controls(147) = .BuildLabelTitle( _
                         StringTable.ReadString(777706), _
                         xPos, 0, 0, 0)

                        ' Only slot 150 and slots 151 to 153 are built deactivated here. Slots
                        ' 147, 148 and 154 are built active, each at xPos.
                        .Deactivate()
                        ' Label 150 is the only label in this Deactivate block. It sits at xPos
                        ' between the active labels 147 and 148.
                        controls(150) = .BuildLabelTitle( _
                         StringTable.ReadString(777731), _
                         xPos, 0, 0, 0)

                        .Activate()
                        controls(148) = .BuildLabelTitle( _
                         StringTable.ReadString(777764), _
                         xPos, 0, 0, 0)

                        ' Labels 151, 152 and 153 read caption 777789, the same caption placed in
                        ' columns 2 to 6 of the grid's first row.
                        .Deactivate()
                        controls(151) = .BuildLabelTitle( _
                         StringTable.ReadString(777789), _
                         xPos + 250, 0, 0, 0)

                        ' The gap between labels 151 and 152 is 60 (Padding + 260 to + 320), and
                        ' between 152 and 153 it is 40 (to + 360).
                        controls(152) = .BuildLabelTitle( _
                         StringTable.ReadString(777789), _
                         xPos + 310, 0, 0, 0)

                        controls(153) = .BuildLabelTitle( _
                         StringTable.ReadString(777789), _
                         xPos + 350, 0, 0, 0)

                        ' Activate ends the three-label block, so label 154 is built active.
                        .Activate()
                        ' Label 154 reads 777824, the caption also placed in column 1 of grid rows
                        ' 2 to 6.
                        controls(154) = .BuildLabelTitle( _
                         StringTable.ReadString(777824), _
                         xPos, 0, 0, 0)

                        ' The 6 x 6 label grid fills slots 161 to 196, 36 labels, inside the 220
                        ' slots sized above. Row 1 gets an empty corner cell and then five copies
                        ' of one caption. Rows 2 to 6 get a row caption in column 1 and one cell
                        ' caption in columns 2 to 6.
                        labelIndex = 161
                        ' labelIndex is not reset between rows, so row r fills slots 155 + 6r to
                        ' 160 + 6r. Row 3, for example, gets slots 173 to 178.
                        For row = 1 To rowCount

                            xPos = .Padding
                            ' Column positions: column 1 is at Padding and column 2 at Padding +
                            ' 120, then each column adds 100. Columns 3 to 6 land at Padding +
                            ' 220, 320, 420 and 520.
                            For col = 1 To columnCount

                                ' Columns after the first are placed by stepping from the previous
                                ' xPos, not by a formula on col. A change to one step therefore
                                ' moves every column to its right.
                                If col = 1 Then
                                    xPos = .Padding
                                ElseIf col = 2 Then
                                    ' Column 2 steps 120 from column 1, wider than the 100 of each
                                    ' later step.
                                    xPos = xPos + 120
                                Else
                                    ' With a larger columnCount the 100 steps simply continue, so
                                    ' a column 7 would land at Padding + 620.
                                    xPos = xPos + 100
                                End If
                                If row = 1 Then
                                    If col = 1 Then
                                        ' The corner cell still calls BuildLabelTitle and takes
                                        ' slot 161, so no slot from 161 to 196 is left unassigned.
                                        controls(labelIndex) = .BuildLabelTitle("", _
                                         xPos, 0, 0, 0)
                                    Else
                                        controls(labelIndex) = .BuildLabelTitle( _
                                         StringTable.ReadString(777789), _
                                         xPos, 0, 0, 0)
                                    End If
                                Else
                                    If col = 1 Then
                                        controls(labelIndex) = .BuildLabelTitle( _
                                         StringTable.ReadString(777824), _
                                         xPos, 0, 0, 0)
                                    Else
                                        ' The body cells read 777853. They are the 25 cells of
                                        ' rows 2 to 6 in columns 2 to 6, slots 168 to 172, 174 to
                                        ' 178 and so on up to 192 to 196.
                                        controls(labelIndex) = .BuildLabelTitle( _
                                         StringTable.ReadString(777853), _
                                         xPos, 0, 0, 0)
                                    End If
                                End If


                                ' As in the headings above, the first label of each row is built
                                ' active and the other five after Deactivate. Activate runs after
                                ' column 6, so every row starts active.
                                If col = 1 Then .Deactivate()
                                If col = columnCount Then _
                                 .Activate()
                                ' labelIndex advances once per cell, 36 times in all. Changing
                                ' rowCount or columnCount moves the last slot, 160 + rowCount *
                                ' columnCount, and it must stay within controlCount.
                                labelIndex = labelIndex + 1
                            Next
                        Next

                        ' Spacer 116 (15) follows the grid. Slots 116 and 117 lie below the grid
                        ' range, so they do not clash with it.
                        controls(116) = .BuildSpacer(15)
                        ' Label 117 is the only BuildLabel call in this file. Every other label
                        ' uses BuildLabelTitle.
                        controls(117) = .BuildLabel( _
                         StringTable.ReadString(777874), 0, _
                         0, 0, 0)

                        ' Push(135, 400) starts the next panel with two arguments, where the first
                        ' Push of this case also passed -3 and True.
                        .Push(135, 400)

                        '----- More controls on right side
                        controls(132) = .BuildHeadingPanel( _
                         StringTable.ReadString(578258), 0, 0, 0)

                        ' Box 22 repeats slot 3 of cases 397 to 426 in every argument (captions
                        ' 578311 and 574783, 140 and 200), under the same heading caption, 578258.
                        controls(22) = .BuildTextBoxLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, _
                         StringTable.ReadString(578311), _
                         StringTable.ReadString(574783), 140, _
                         200, 0, 0, "", 0, 0, 0)


                        ' Push(120, 400) keeps the 400 of the previous Push and changes only the
                        ' first argument.
                        .Push(120, 400)

                        controls(37) = .BuildHeadingPanel( _
                         StringTable.ReadString(778094), 0, 0, 0)

                        ' Slots 16, 17 and 18 are filled by this helper. No other line in this
                        ' case writes them, so those numbers must not be reused for another field
                        ' here.
                        ProcDataHelpers.FillHeaderLabels(16, 17, 18, controls, layout)

                        ' Box 14 passes a literal 400 where the variable boxes of the first
                        ' section pass boxWidth, and 0 for both position arguments.
                        controls(14) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(616920), _
                         StringTable.ReadString(599668), 2339, _
                         2, 400, 0, 0, "", 0, 0)


                        ' Push(158, 180) opens the panel that cases 397 to 426 repeat with the
                        ' same call and the same controls 23 to 28.
                        .Push(158, 180)
                        ' In this case the panel heading is slot 38. Cases 397 to 426 put the same
                        ' caption, 674756, in slot 107.
                        controls(38) = .BuildHeadingPanel( _
                         StringTable.ReadString(674756), 0, 0, 0)

                        ' List 23 passes 120 in its width position and zeros for position, in
                        ' every case that builds it.
                        controls(23) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(674799), 0, _
                         1393, 487, 120, 0, 0, "", 0, 0, 0)

                        ' Here the sub-heading takes slot 100, which cases 397 to 426 use for a
                        ' heading panel. Each case can reuse slot numbers independently because
                        ' its ReDim starts a fresh array.
                        controls(100) = .BuildSubHeadingPanel( _
                         StringTable.ReadString(674848), 0, _
                         0, 0, 0)

                        ' Boxes 24 to 28 differ only in caption. Each passes 282 and zeros for
                        ' every position argument, here and in cases 397 to 426.
                        controls(24) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674925), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(25) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674958), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(26) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674991), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(27) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(675024), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(28) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(675057), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        ' Like the first Push of this case, this Push passes True as its last
                        ' argument. The plot panel's Push(165, 80, True) does the same.
                        .Push(165, 120, True)
                        ' Heading 54 and checkbox 61 come before heading 40. Cases 397 to 426 open
                        ' the matching panel directly with heading 110.
                        controls(54) = .BuildHeadingPanel( _
                         StringTable.ReadString(778167), 0, 0, 0)

                        ' Checkbox 61 passes 1 as its second argument, where every checkbox of the
                        ' variable section passes 0.
                        controls(61) = .BuildCheckBox( _
                         StringTable.ReadString(778228), _
                         1, 2355, 0, "", 0, 0)

                        controls(40) = .BuildHeadingPanel( _
                         StringTable.ReadString(778349), 0, 0, 0)


                        ' List 66 passes 1 as its third argument and 91 and 175. The same list is
                        ' built with the same arguments in cases 397 to 426.
                        controls(66) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(623145), 1, _
                         91, 175, 0, 0, 0, "", 0, 0, 0)


                        ' List 67 passes 225 in the width position and a StringTable string,
                        ' 675175, as its ninth argument.
                        controls(67) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(675146), 1, _
                         1504, 176, 225, 0, 0, _
                         StringTable.ReadString(675175), 0, 0, 0)

                        ' Label 68 is placed at Padding + LabelWidth - 3, so its position follows
                        ' the layout's current LabelWidth, not a fixed number.
                        controls(68) = .BuildLabelTitle( _
                         StringTable.ReadString(675210), _
                         .Padding + .LabelWidth - 3, _
                         0, 0, 0)

                        ' Combo 69 passes 300 as its sixth argument and zeros for position, with
                        ' 1505 and 177.
                        controls(69) = .BuildTextLine( _
                         ZENDEZO.Enums._ButtonType.Combo_4, _
                         StringTable.ReadString(675285), _
                         StringTable.ReadString(28406), 1505, _
                         177, 300, 0, 0, "", 0, 0, 0)

                        ' Checkbox 35 passes 178, after the 175, 176 and 177 of lists 66 and 67
                        ' and combo 69. The four items use these four numbers in every case that
                        ' builds them.
                        controls(35) = .BuildCheckBox( _
                         StringTable.ReadString(675372), _
                         1, 178, 0, "", 0, 0)


                        ' Checkbox 63 passes 0 here but 1 in cases 397, 424, 425 and 426. Its
                        ' other arguments match.
                        controls(63) = .BuildCheckBox( _
                         StringTable.ReadString(778398), _
                         0, 2360, 0, "", 0, 0)

                        controls(41) = .BuildHeadingPanel( _
                         StringTable.ReadString(576931), 0, 0, 0)

                        ' Lists 44 to 56 all pass 1607 and 190. List 44 alone passes 2 as its
                        ' third argument, where the others pass 0.
                        controls(44) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(624240), 2, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        ' The slots are built in the order 44, 45, 46, 49, 50, 47, 48, 55, 56, so
                        ' the slot numbers here do not follow build order.
                        controls(45) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(778495), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(46) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(778538), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(49) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(778585), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(50) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(778638), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(47) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(664579), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(48) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(675556), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(55) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(778661), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(56) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(778680), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)


                        ' Push(165, 80, True) opens the plot panel. Cases 397 to 426 open the same
                        ' panel with the same call.
                        .Push(165, 80, True)

                        controls(101) = .BuildHeadingPanel( _
                         StringTable.ReadString(778699), 0, 0, 0)

                        ' The first checkbox and its plot button are built from the saved state.
                        ' RestoreState returns there, and SetCursorTop(250) moves the second
                        ' checkbox and its plot button to 250.
                        .SaveState()
                        ' Checkbox 102 passes 1 and 2356. Its partner in the second pair, checkbox
                        ' 103, passes 0 and 2357.
                        controls(102) = .BuildCheckBox( _
                         StringTable.ReadString(713643), _
                         1, 2356, 0, "", 0, 0)

                        ' The slot number passed here (85, and 87, 97, 99 for the other buttons)
                        ' is not assigned anywhere in this code. It is passed with the controls
                        ' array and listed in AddExtra next to the button's own slot.
                        controls(84) = .BuildPlotCommand( _
                         ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, _
                         85, controls, 0, 0, 0, 1, 1, 0, 0, 0)

                        .RestoreState()
                        .SetCursorTop(250)
                        ' The second checkbox of this pair passes 1133. The second pair's lower
                        ' checkbox, 137, passes 1134.
                        controls(136) = .BuildCheckBox( _
                         StringTable.ReadString(713732), _
                         1, 1133, 0, "", 0, 0)

                        ' Plot buttons 84 and 96 differ in the slot number passed and in their
                        ' fourth argument, 0 and 3. Buttons 86 and 98 of the second pair repeat
                        ' this pattern.
                        controls(96) = .BuildPlotCommand( _
                         ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, _
                         97, controls, 3, 0, 0, 1, 1, 0, 0, 0)

                        ' For each half this lists the checkbox, the plot button and the slot
                        ' passed to that button.
                        .AddExtra( _
                         {102, 84, 85, 136, 96, 97})

                        ' Heading 144 comes after plot button 96 with no RestorePosition in
                        ' between, so it follows whatever position the button left.
                        controls(144) = .BuildHeadingPanel( _
                         StringTable.ReadString(778794), 0, 0, 0)

                        .SaveState()
                        ' Checkbox 103 passes 0 as its second argument where checkbox 102 passes
                        ' 1, and the same caption, 713643.
                        controls(103) = .BuildCheckBox( _
                         StringTable.ReadString(713643), 0, _
                         2357, 0, "", 0, 0)

                        ' The controls array is passed into BuildPlotCommand while this case is
                        ' still filling it. At the time of the call, only the slots assigned
                        ' before it hold values.
                        controls(86) = .BuildPlotCommand( _
                         ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, _
                         87, controls, 0, 0, 0, 1, 1, 0, 0, 0)

                        .RestoreState()
                        ' Unlike the first pair, this pair saves the position before the jump to
                        ' 250 and restores it after AddExtra. The spacer and labels from slot 158
                        ' on then continue from the saved position.
                        .SavePosition()
                        .SetCursorTop(250)
                        ' Checkbox 137 uses caption 713732 and 1134, and passes 0 where checkbox
                        ' 136 passes 1.
                        controls(137) = .BuildCheckBox( _
                         StringTable.ReadString(713732), _
                         0, 1134, 0, "", 0, 0)

                        controls(98) = .BuildPlotCommand( _
                         ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, _
                         99, controls, 3, 0, 0, 1, 1, 0, 0, 0)

                        .AddExtra( _
                         {103, 86, 87, 137, 98, 99})

                        .RestorePosition()
                        ' BuildSpacer(-15) comes right after RestorePosition, before the three
                        ' labels 155 to 157.
                        controls(158) = .BuildSpacer(-15)
                        ' Labels 155, 156 and 157 pass x = 0. The last two read captions 779063
                        ' and 779285, which cases 397 to 426 also use for labels 116 and 117.
                        controls(155) = .BuildLabelTitle( _
                         StringTable.ReadString(778853), _
                         0, 0, 0, 0)

                        controls(156) = .BuildLabelTitle( _
                         StringTable.ReadString(779063), _
                         0, 0, 0, 0)

                        controls(157) = .BuildLabelTitle( _
                         StringTable.ReadString(779285), _
                         0, 0, 0, 0)

                        ' Heading 104 opens the last panel of this case. It is still inside the
                        ' Push(165, 80, True) section.
                        controls(104) = .BuildHeadingPanel( _
                         StringTable.ReadString(594797), 0, 0, 0)

                        ' Checkbox 118 passes 1 and 2358, and checkbox 52 passes 0 and 2359.
                        controls(118) = .BuildCheckBox( _
                         StringTable.ReadString(779471), _
                         1, 2358, 0, "", 0, 0)

                        ' Checkbox 52 is the last control of this case. No Deactivate call follows
                        ' the grid's last Activate, so the case ends active.
                        controls(52) = .BuildCheckBox( _
                         StringTable.ReadString(779584), 0, _
                         2359, 0, "", 0, 0)

                    End With
                ' Procedures 397, 424, 425 and 426 all use the title string 779687 and a 150-slot
                ' array (0 to 150). The highest slot written in each is 117.
                Case 397
                    title = StringTable.ReadString(779687)

                    controlCount = 150
                    ' ReDim without Preserve discards the caller's array. Every slot this case
                    ' does not write is Nothing.
                    ReDim controls(controlCount)
                    With layout
                        ' Push(140, 410) opens this case with two arguments. Cases 424 to 426 open
                        ' with Push(190, 380).
                        .Push(140, 410)

                        ' In this case headings, sub-headings and spacers take slots from 100 up,
                        ' and the input controls take slots below 100.
                        controls(100) = .BuildHeadingPanel( _
                         StringTable.ReadString(779778), 0, 0, 0)

                        ' Box 1 passes the same caption, string and 2340 as box 75 of procedure
                        ' 393, but 0 for width and for both position arguments.
                        controls(1) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(618702), _
                         StringTable.ReadString(574220), 2340, _
                         3, 0, 0, 0, "", 0, 0)

                        controls(101) = .BuildHeadingPanel( _
                         StringTable.ReadString(779849), 0, 0, 0)

                        ' Box 2 passes 2361 and 2, with the 599668 string that box 14 of procedure
                        ' 393 also uses.
                        controls(2) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(583907), _
                         StringTable.ReadString(599668), 2361, _
                         2, 0, 0, 0, "", 0, 0)

                        controls(102) = .BuildHeadingPanel( _
                         StringTable.ReadString(578258), 0, 0, 0)

                        controls(3) = .BuildTextBoxLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, _
                         StringTable.ReadString(578311), _
                         StringTable.ReadString(574783), 140, _
                         200, 0, 0, "", 0, 0, 0)

                        ' Heading 103 reads caption 383964. Only this case and 426 build a heading
                        ' in slot 103, each with its own caption.
                        controls(103) = .BuildHeadingPanel( _
                         StringTable.ReadString(383964), 0, 0, 0)

                        ' Checked list 4 matches slot 129 of procedure 393, except that it passes
                        ' 6 where 129 passes 8, and zeros for width and offset.
                        controls(4) = .BuildButton( _
                         ZENDEZO.Enums._ButtonType.CheckedListBox_102, _
                         StringTable.ReadString(776891), _
                         StringTable.ReadString(776914), _
                         1544, 2341, 6, 0, 0, 0, "", 0, 0)

                        controls(104) = .BuildHeadingPanel( _
                         StringTable.ReadString(779904), 0, 0, 0)

                        ' Checkbox 5 passes 2362 and the caption argument 780097. Cases 424 to 426
                        ' pass the same 780097 with 1053.
                        controls(5) = .BuildCheckBox( _
                         StringTable.ReadString(779945), 0, _
                         2362, 0, StringTable.ReadString(780097), _
                         0, 0)

                        ' BuildDatabaseTextBox is called only for slot 6 in cases 397 to 426. It
                        ' passes 2363 here and 1054 in the other three cases.
                        controls(6) = .BuildDatabaseTextBox( _
                         StringTable.ReadString(780138), _
                         StringTable.ReadString(697558), 2363, _
                         0, 0, 0, "", 0, 0, 0)

                        ' Spacer 105 passes 5 and is followed by sub-heading 106 with caption
                        ' 664798 in all four cases.
                        controls(105) = .BuildSpacer(5)
                        controls(106) = .BuildSubHeadingPanel( _
                         StringTable.ReadString(664798), 0, _
                         0, 0, 0)

                        ' List 7 passes 150 in its width position, in this case and in 424 to 426.
                        controls(7) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(617916), 0, _
                         1546, 2364, 150, 0, 0, "", 0, 0, 0)

                        ' Checkbox 8 passes 1 and 2366 in every case that builds it.
                        controls(8) = .BuildCheckBox( _
                         StringTable.ReadString(780173), _
                         1, 2366, 0, "", 0, 0)


                        ' From here on the layout matches procedure 393's right-hand panels (slots
                        ' 23 to 28, 66 to 69, 35, 63 and the statistics lists), with different
                        ' heading slot numbers.
                        .Push(158, 180)
                        ' The heading of this panel is slot 107 here and in 424 to 426, and slot
                        ' 38 in procedure 393.
                        controls(107) = .BuildHeadingPanel( _
                         StringTable.ReadString(674756), 0, 0, 0)

                        controls(23) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(674799), 0, _
                         1393, 487, 120, 0, 0, "", 0, 0, 0)

                        controls(108) = .BuildSubHeadingPanel( _
                         StringTable.ReadString(674848), 0, _
                         0, 0, 0)

                        controls(24) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674925), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(25) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674958), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(26) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674991), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(27) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(675024), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(28) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(675057), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        .Push(165, 120, True)
                        ' Heading 110 comes right after the Push. Procedure 393 puts heading 54
                        ' and checkbox 61 before its matching heading 40.
                        controls(110) = .BuildHeadingPanel( _
                         StringTable.ReadString(778349), 0, 0, 0)

                        controls(66) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(623145), 1, _
                         91, 175, 0, 0, 0, "", 0, 0, 0)


                        controls(67) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(675146), 1, _
                         1504, 176, 225, 0, 0, _
                         StringTable.ReadString(675175), 0, 0, 0)

                        controls(68) = .BuildLabelTitle( _
                         StringTable.ReadString(675210), _
                         .Padding + .LabelWidth - 3, _
                         0, 0, 0)

                        controls(69) = .BuildTextLine( _
                         ZENDEZO.Enums._ButtonType.Combo_4, _
                         StringTable.ReadString(675285), _
                         StringTable.ReadString(28406), 1505, _
                         177, 300, 0, 0, "", 0, 0, 0)

                        controls(35) = .BuildCheckBox( _
                         StringTable.ReadString(675372), _
                         1, 178, 0, "", 0, 0)


                        ' Checkbox 63 passes 1 here, where procedure 393 passes 0.
                        controls(63) = .BuildCheckBox( _
                         StringTable.ReadString(778398), _
                         1, 2360, 0, "", 0, 0)


                        controls(112) = .BuildHeadingPanel( _
                         StringTable.ReadString(576931), 0, 0, 0)

                        ' The nine lists here match procedure 393's slots 44 to 56 in caption,
                        ' arguments and build order.
                        controls(44) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(624240), 2, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(45) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(778495), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(46) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(778538), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(49) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(778585), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(50) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(778638), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(47) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(664579), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(48) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(675556), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(55) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(778661), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(56) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(778680), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)


                        .Push(165, 80, True)

                        ' Heading 113 reads caption 780325, the same in cases 397 to 426.
                        controls(113) = .BuildHeadingPanel( _
                         StringTable.ReadString(780325), 0, 0, 0)

                        ' The checkbox and plot button pair is built from the saved state, then
                        ' the state is restored, the position saved and the cursor moved to 250
                        ' for the second pair. This is the same pattern as the second plot pair in
                        ' procedure 393.
                        .SaveState()
                        ' Checkbox 10 passes 1 and 2365.
                        controls(10) = .BuildCheckBox( _
                         StringTable.ReadString(713643), 1, _
                         2365, 0, "", 0, 0)


                        ' The plot buttons of cases 397 to 426 are ButtonBarChart1_71, where
                        ' procedure 393's are ButtonBarChart2_72. The slot numbers passed, 85 and
                        ' 87, are the same in all four cases.
                        controls(84) = .BuildPlotCommand( _
                         ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, _
                         85, controls, 0, 0, 0, 1, 1, 0, 0, 0)

                        .RestoreState()
                        .SavePosition()
                        .SetCursorTop(250)
                        ' Both checkboxes in this pair pass 2365.
                        controls(11) = .BuildCheckBox( _
                         StringTable.ReadString(713732), _
                         1, 2365, 0, "", 0, 0)

                        ' Plot button 86 passes 3 as its fourth argument where button 84 passes 0,
                        ' the same split as in procedure 393.
                        controls(86) = .BuildPlotCommand( _
                         ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, _
                         87, controls, 3, 0, 0, 1, 1, 0, 0, 0)

                        ' The second checkbox is slot 11 in this case but slot 13 in procedures
                        ' 424 to 426, where 426 uses slot 11 for a text box. This list has to name
                        ' the slot actually built in each case.
                        .AddExtra( _
                         {10, 84, 85, 11, 86, 87})

                        ' Restores the position saved before SetCursorTop(250), so the labels from
                        ' slot 115 on follow from there.
                        .RestorePosition()
                        ' Spacer 114 passes -15, like spacer 158 of procedure 393, right after
                        ' RestorePosition.
                        controls(114) = .BuildSpacer(-15)
                        ' Label 115 reads 780356 in all four cases. The two labels after it share
                        ' their captions with labels 156 and 157 of procedure 393.
                        controls(115) = .BuildLabelTitle( _
                         StringTable.ReadString(780356), _
                         0, 0, 0, 0)

                        controls(116) = .BuildLabelTitle( _
                         StringTable.ReadString(779063), _
                         0, 0, 0, 0)

                        controls(117) = .BuildLabelTitle( _
                         StringTable.ReadString(779285), _
                         0, 0, 0, 0)

                    End With
                ' Procedure 424 uses the same layout as 425, with these differences: slot 1 passes
                ' caption 780753 and 1050, where 425 passes 781109 and 1052; slot 16 passes 1051,
                ' where 425 passes 1059; and the statistics section includes slot 47.
                Case 424

                    title = StringTable.ReadString(779687)

                    controlCount = 150
                    ReDim controls(controlCount)
                    With layout
                        ' Push(190, 380) opens 424, 425 and 426 alike, with a larger first
                        ' argument than the 140 of procedure 397.
                        .Push(190, 380)

                        ' Heading 101 reads 780564 here and in 425. Case 426 reads 781166.
                        controls(101) = .BuildHeadingPanel( _
                         StringTable.ReadString(780564), 0, 0, 0)

                        ' Box 2 passes 1048 and 2 in cases 424 to 426, where procedure 397's box 2
                        ' passes 2361.
                        controls(2) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(700415), _
                         StringTable.ReadString(574220), 1048, _
                         2, 0, 0, 0, "", 0, 0)

                        ' Box 17 passes 1049 and 200 and sits in this first panel, after box 2.
                        controls(17) = .BuildTextBoxLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, _
                         StringTable.ReadString(780599), _
                         StringTable.ReadString(574783), 1049, _
                         200, 0, 0, "", 0, 0, 0)

                        ' Heading 100 reads 780650 in 424 and 425. Case 426 reads 781221.
                        controls(100) = .BuildHeadingPanel( _
                         StringTable.ReadString(780650), 0, 0, 0)

                        controls(1) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(780753), _
                         StringTable.ReadString(574220), 1050, _
                         2, 0, 0, 0, "", 0, 0)

                        controls(16) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(577379), _
                         StringTable.ReadString(599668), 1051, _
                         3, 0, 0, 0, "", 0, 0)

                        controls(102) = .BuildHeadingPanel( _
                         StringTable.ReadString(578258), 0, 0, 0)

                        controls(3) = .BuildTextBoxLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, _
                         StringTable.ReadString(578311), _
                         StringTable.ReadString(574783), 140, _
                         200, 0, 0, "", 0, 0, 0)

                        ' Heading 104 reads 780812 in cases 424 to 426. Procedure 397 reads
                        ' 779904.
                        controls(104) = .BuildHeadingPanel( _
                         StringTable.ReadString(780812), 0, 0, 0)

                        ' Checkbox 5 passes 1053 in cases 424 to 426, with the same 780883
                        ' caption.
                        controls(5) = .BuildCheckBox( _
                         StringTable.ReadString(780883), 0, _
                         1053, 0, StringTable.ReadString(780097), _
                         0, 0)

                        ' Database text box 6 passes 1054 here, in 425 and in 426.
                        controls(6) = .BuildDatabaseTextBox( _
                         StringTable.ReadString(780138), _
                         StringTable.ReadString(697558), 1054, _
                         0, 0, 0, "", 0, 0, 0)

                        controls(105) = .BuildSpacer(5)
                        controls(106) = .BuildSubHeadingPanel( _
                         StringTable.ReadString(664798), 0, _
                         0, 0, 0)

                        ' Here the list passes caption 781045 with 1 and 1055. Procedure 397
                        ' passes 617916, 0 and 2364.
                        controls(7) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(781045), 1, _
                         1546, 1055, 150, 0, 0, "", 0, 0, 0)

                        controls(8) = .BuildCheckBox( _
                         StringTable.ReadString(780173), _
                         1, 2366, 0, "", 0, 0)


                        .Push(158, 180)
                        controls(107) = .BuildHeadingPanel( _
                         StringTable.ReadString(674756), 0, 0, 0)

                        controls(23) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(674799), 0, _
                         1393, 487, 120, 0, 0, "", 0, 0, 0)

                        controls(108) = .BuildSubHeadingPanel( _
                         StringTable.ReadString(674848), 0, _
                         0, 0, 0)

                        controls(24) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674925), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(25) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674958), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(26) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674991), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(27) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(675024), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(28) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(675057), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        .Push(165, 120, True)
                        controls(110) = .BuildHeadingPanel( _
                         StringTable.ReadString(778349), 0, 0, 0)

                        controls(66) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(623145), 1, _
                         91, 175, 0, 0, 0, "", 0, 0, 0)


                        controls(67) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(675146), 1, _
                         1504, 176, 225, 0, 0, _
                         StringTable.ReadString(675175), 0, 0, 0)

                        controls(68) = .BuildLabelTitle( _
                         StringTable.ReadString(675210), _
                         .Padding + .LabelWidth - 3, _
                         0, 0, 0)

                        controls(69) = .BuildTextLine( _
                         ZENDEZO.Enums._ButtonType.Combo_4, _
                         StringTable.ReadString(675285), _
                         StringTable.ReadString(28406), 1505, _
                         177, 300, 0, 0, "", 0, 0, 0)

                        controls(35) = .BuildCheckBox( _
                         StringTable.ReadString(675372), _
                         1, 178, 0, "", 0, 0)


                        ' Checkbox 63 passes 1 and 2360 here, as in 397, 425 and 426.
                        controls(63) = .BuildCheckBox( _
                         StringTable.ReadString(778398), _
                         1, 2360, 0, "", 0, 0)


                        ' Heading 112 keeps caption 576931, used by every statistics heading in
                        ' this file.
                        controls(112) = .BuildHeadingPanel( _
                         StringTable.ReadString(576931), 0, 0, 0)

                        ' The lists in this section of cases 424 to 426 read captions 383757,
                        ' 365139, 773984, 781100 and 781507. None of these appear in procedures
                        ' 393 and 397.
                        controls(44) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(383757), 2, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(45) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(365139), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(47) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(773984), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(48) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(781100), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        .Push(165, 80, True)
                        controls(113) = .BuildHeadingPanel( _
                         StringTable.ReadString(780325), 0, 0, 0)

                        .SaveState()
                        controls(10) = .BuildCheckBox( _
                         StringTable.ReadString(713643), 1, _
                         2365, 0, "", 0, 0)


                        controls(84) = .BuildPlotCommand( _
                         ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, _
                         85, controls, 0, 0, 0, 1, 1, 0, 0, 0)

                        .RestoreState()
                        .SavePosition()
                        .SetCursorTop(250)
                        controls(13) = .BuildCheckBox( _
                         StringTable.ReadString(713732), _
                         1, 2365, 0, "", 0, 0)

                        controls(86) = .BuildPlotCommand( _
                         ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, _
                         87, controls, 3, 0, 0, 1, 1, 0, 0, 0)

                        .AddExtra( _
                         {10, 84, 85, 13, 86, 87})

                        .RestorePosition()
                        controls(114) = .BuildSpacer(-15)
                        controls(115) = .BuildLabelTitle( _
                         StringTable.ReadString(780356), _
                         0, 0, 0, 0)

                        controls(116) = .BuildLabelTitle( _
                         StringTable.ReadString(779063), _
                         0, 0, 0, 0)

                        controls(117) = .BuildLabelTitle( _
                         StringTable.ReadString(779285), _
                         0, 0, 0, 0)

                    End With

                ' Same layout as procedure 424, except for slot 1's caption and argument, slot
                ' 16's argument, and the missing slot 47 in the statistics section.
                Case 425

                    title = StringTable.ReadString(779687)

                    controlCount = 150
                    ReDim controls(controlCount)
                    With layout
                        .Push(190, 380)

                        controls(101) = .BuildHeadingPanel( _
                         StringTable.ReadString(780564), 0, 0, 0)

                        controls(2) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(700415), _
                         StringTable.ReadString(574220), 1048, _
                         2, 0, 0, 0, "", 0, 0)

                        controls(17) = .BuildTextBoxLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, _
                         StringTable.ReadString(780599), _
                         StringTable.ReadString(574783), 1049, _
                         200, 0, 0, "", 0, 0, 0)

                        controls(100) = .BuildHeadingPanel( _
                         StringTable.ReadString(780650), 0, 0, 0)

                        controls(1) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(781109), _
                         StringTable.ReadString(574220), 1052, _
                         2, 0, 0, 0, "", 0, 0)

                        controls(16) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(577379), _
                         StringTable.ReadString(599668), 1059, _
                         3, 0, 0, 0, "", 0, 0)

                        controls(102) = .BuildHeadingPanel( _
                         StringTable.ReadString(578258), 0, 0, 0)

                        controls(3) = .BuildTextBoxLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, _
                         StringTable.ReadString(578311), _
                         StringTable.ReadString(574783), 140, _
                         200, 0, 0, "", 0, 0, 0)

                        controls(104) = .BuildHeadingPanel( _
                         StringTable.ReadString(780812), 0, 0, 0)

                        controls(5) = .BuildCheckBox( _
                         StringTable.ReadString(780883), 0, _
                         1053, 0, StringTable.ReadString(780097), _
                         0, 0)

                        controls(6) = .BuildDatabaseTextBox( _
                         StringTable.ReadString(780138), _
                         StringTable.ReadString(697558), 1054, _
                         0, 0, 0, "", 0, 0, 0)

                        controls(105) = .BuildSpacer(5)
                        controls(106) = .BuildSubHeadingPanel( _
                         StringTable.ReadString(664798), 0, _
                         0, 0, 0)

                        controls(7) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(781045), 1, _
                         1546, 1055, 150, 0, 0, "", 0, 0, 0)

                        controls(8) = .BuildCheckBox( _
                         StringTable.ReadString(780173), _
                         1, 2366, 0, "", 0, 0)


                        .Push(158, 180)
                        controls(107) = .BuildHeadingPanel( _
                         StringTable.ReadString(674756), 0, 0, 0)

                        controls(23) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(674799), 0, _
                         1393, 487, 120, 0, 0, "", 0, 0, 0)

                        controls(108) = .BuildSubHeadingPanel( _
                         StringTable.ReadString(674848), 0, _
                         0, 0, 0)

                        controls(24) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674925), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(25) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674958), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(26) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674991), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(27) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(675024), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(28) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(675057), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        .Push(165, 120, True)
                        controls(110) = .BuildHeadingPanel( _
                         StringTable.ReadString(778349), 0, 0, 0)

                        controls(66) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(623145), 1, _
                         91, 175, 0, 0, 0, "", 0, 0, 0)


                        controls(67) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(675146), 1, _
                         1504, 176, 225, 0, 0, _
                         StringTable.ReadString(675175), 0, 0, 0)

                        controls(68) = .BuildLabelTitle( _
                         StringTable.ReadString(675210), _
                         .Padding + .LabelWidth - 3, _
                         0, 0, 0)

                        controls(69) = .BuildTextLine( _
                         ZENDEZO.Enums._ButtonType.Combo_4, _
                         StringTable.ReadString(675285), _
                         StringTable.ReadString(28406), 1505, _
                         177, 300, 0, 0, "", 0, 0, 0)

                        controls(35) = .BuildCheckBox( _
                         StringTable.ReadString(675372), _
                         1, 178, 0, "", 0, 0)


                        controls(63) = .BuildCheckBox( _
                         StringTable.ReadString(778398), _
                         1, 2360, 0, "", 0, 0)


                        controls(112) = .BuildHeadingPanel( _
                         StringTable.ReadString(576931), 0, 0, 0)

                        controls(44) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(383757), 2, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(45) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(365139), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        ' List 48 comes right after list 45 here, with the same 1607 and 190 as
                        ' every list in this section.
                        controls(48) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(781100), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        .Push(165, 80, True)
                        controls(113) = .BuildHeadingPanel( _
                         StringTable.ReadString(780325), 0, 0, 0)

                        .SaveState()
                        controls(10) = .BuildCheckBox( _
                         StringTable.ReadString(713643), 1, _
                         2365, 0, "", 0, 0)


                        controls(84) = .BuildPlotCommand( _
                         ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, _
                         85, controls, 0, 0, 0, 1, 1, 0, 0, 0)

                        .RestoreState()
                        .SavePosition()
                        .SetCursorTop(250)
                        controls(13) = .BuildCheckBox( _
                         StringTable.ReadString(713732), _
                         1, 2365, 0, "", 0, 0)

                        controls(86) = .BuildPlotCommand( _
                         ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, _
                         87, controls, 3, 0, 0, 1, 1, 0, 0, 0)

                        .AddExtra( _
                         {10, 84, 85, 13, 86, 87})

                        .RestorePosition()
                        controls(114) = .BuildSpacer(-15)
                        controls(115) = .BuildLabelTitle( _
                         StringTable.ReadString(780356), _
                         0, 0, 0, 0)

                        controls(116) = .BuildLabelTitle( _
                         StringTable.ReadString(779063), _
                         0, 0, 0, 0)

                        controls(117) = .BuildLabelTitle( _
                         StringTable.ReadString(779285), _
                         0, 0, 0, 0)

                    End With

                ' Procedure 426 starts from the layout of 425 with these changes. Heading 101 uses
                ' another caption. Slot 1 is a single-variable box, followed by label 70, box 11
                ' and combo 12. Heading 103 comes before slot 16. Slot 49 is added to the
                ' statistics section.
                Case 426

                    title = StringTable.ReadString(779687)

                    controlCount = 150
                    ReDim controls(controlCount)
                    With layout
                        .Push(190, 380)

                        controls(101) = .BuildHeadingPanel( _
                         StringTable.ReadString(781166), 0, 0, 0)

                        controls(2) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(700415), _
                         StringTable.ReadString(574220), 1048, _
                         2, 0, 0, 0, "", 0, 0)

                        controls(17) = .BuildTextBoxLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, _
                         StringTable.ReadString(780599), _
                         StringTable.ReadString(574783), 1049, _
                         200, 0, 0, "", 0, 0, 0)

                        controls(100) = .BuildHeadingPanel( _
                         StringTable.ReadString(781221), 0, 0, 0)

                        ' Slot 1 here passes string 574452 and 1056 to BuildTextBoxLine. Boxes 17
                        ' and 11 pass 574783, with 1049 and 1057.
                        controls(1) = .BuildTextBoxLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, _
                         StringTable.ReadString(781250), _
                         StringTable.ReadString(574452), 1056, _
                         200, 0, 0, "", 0, 0, 0)

                        ' Label 70 and combo 12 are both placed at x = 480, built deactivated
                        ' around the single-variable box, slot 11.
                        .Deactivate()
                        controls(70) = .BuildLabelTitle( _
                         StringTable.ReadString(781297), _
                         480, 0, 0, 0)

                        .Activate()
                        ' Slot 11 is a text box in this case. The second plot checkbox therefore
                        ' uses slot 13, as in 424 and 425.
                        controls(11) = .BuildTextBoxLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, _
                         StringTable.ReadString(781334), _
                         StringTable.ReadString(574783), 1057, _
                         200, 0, 0, "", 0, 0, 0)

                        .Deactivate()
                        ' Combo 12 passes x = 480 as its seventh argument, where combos 5 and 10
                        ' of procedure 393 pass rowLeft - 3 and rowLeft - 2. It also passes 1761
                        ' and 1058.
                        controls(12) = .BuildTextLine( _
                         ZENDEZO.Enums._ButtonType.Combo_4, _
                         StringTable.ReadString(781383), _
                         StringTable.ReadString(6315), 1761, _
                         1058, 100, 480, 3, "", 0, 0, 0)

                        ' Activate ends the Deactivate block that holds only combo 12, so heading
                        ' 103 is built active.
                        .Activate()
                        ' Heading 103 reads 781432 and is built only in this case among 424 to
                        ' 426.
                        controls(103) = .BuildHeadingPanel( _
                         StringTable.ReadString(781432), 0, 0, 0)

                        controls(16) = .BuildSizedLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, _
                         StringTable.ReadString(577379), _
                         StringTable.ReadString(599668), 1059, _
                         3, 0, 0, 0, "", 0, 0)

                        controls(102) = .BuildHeadingPanel( _
                         StringTable.ReadString(578258), 0, 0, 0)

                        controls(3) = .BuildTextBoxLine( _
                         ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, _
                         StringTable.ReadString(578311), _
                         StringTable.ReadString(574783), 140, _
                         200, 0, 0, "", 0, 0, 0)

                        controls(104) = .BuildHeadingPanel( _
                         StringTable.ReadString(780812), 0, 0, 0)

                        controls(5) = .BuildCheckBox( _
                         StringTable.ReadString(780883), 0, _
                         1053, 0, StringTable.ReadString(780097), _
                         0, 0)

                        controls(6) = .BuildDatabaseTextBox( _
                         StringTable.ReadString(780138), _
                         StringTable.ReadString(697558), 1054, _
                         0, 0, 0, "", 0, 0, 0)

                        controls(105) = .BuildSpacer(5)
                        controls(106) = .BuildSubHeadingPanel( _
                         StringTable.ReadString(664798), 0, _
                         0, 0, 0)

                        controls(7) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(781045), 1, _
                         1546, 1055, 150, 0, 0, "", 0, 0, 0)

                        controls(8) = .BuildCheckBox( _
                         StringTable.ReadString(780173), _
                         1, 2366, 0, "", 0, 0)


                        .Push(158, 180)
                        controls(107) = .BuildHeadingPanel( _
                         StringTable.ReadString(674756), 0, 0, 0)

                        controls(23) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(674799), 0, _
                         1393, 487, 120, 0, 0, "", 0, 0, 0)

                        controls(108) = .BuildSubHeadingPanel( _
                         StringTable.ReadString(674848), 0, _
                         0, 0, 0)

                        controls(24) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674925), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(25) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674958), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(26) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(674991), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(27) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(675024), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        controls(28) = .BuildPositionedLine( _
                         ZENDEZO.Enums._ButtonType.TextBox_3, _
                         StringTable.ReadString(675057), _
                         "", 282, 0, 0, 0, 0, "", 0, 0, 0, 0)

                        .Push(165, 120, True)
                        controls(110) = .BuildHeadingPanel( _
                         StringTable.ReadString(778349), 0, 0, 0)

                        controls(66) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(623145), 1, _
                         91, 175, 0, 0, 0, "", 0, 0, 0)


                        controls(67) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(675146), 1, _
                         1504, 176, 225, 0, 0, _
                         StringTable.ReadString(675175), 0, 0, 0)

                        controls(68) = .BuildLabelTitle( _
                         StringTable.ReadString(675210), _
                         .Padding + .LabelWidth - 3, _
                         0, 0, 0)

                        controls(69) = .BuildTextLine( _
                         ZENDEZO.Enums._ButtonType.Combo_4, _
                         StringTable.ReadString(675285), _
                         StringTable.ReadString(28406), 1505, _
                         177, 300, 0, 0, "", 0, 0, 0)

                        controls(35) = .BuildCheckBox( _
                         StringTable.ReadString(675372), _
                         1, 178, 0, "", 0, 0)


                        controls(63) = .BuildCheckBox( _
                         StringTable.ReadString(778398), _
                         1, 2360, 0, "", 0, 0)


                        controls(112) = .BuildHeadingPanel( _
                         StringTable.ReadString(576931), 0, 0, 0)

                        controls(44) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(383757), 2, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(45) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(365139), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        ' Slot 49 is only in this procedure's statistics section among 424 to 426.
                        ' It passes 3 where the neighbouring lists pass 0 or 2.
                        controls(49) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(781507), 3, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        controls(48) = .BuildNumericLine( _
                         ZENDEZO.Enums._ButtonType.List_1, _
                         StringTable.ReadString(781100), 0, _
                         1607, 190, 0, 0, 0, "", 0, 0, 0)

                        .Push(165, 80, True)
                        controls(113) = .BuildHeadingPanel( _
                         StringTable.ReadString(780325), 0, 0, 0)

                        .SaveState()
                        controls(10) = .BuildCheckBox( _
                         StringTable.ReadString(713643), 1, _
                         2365, 0, "", 0, 0)


                        controls(84) = .BuildPlotCommand( _
                         ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, _
                         85, controls, 0, 0, 0, 1, 1, 0, 0, 0)

                        .RestoreState()
                        .SavePosition()
                        .SetCursorTop(250)
                        controls(13) = .BuildCheckBox( _
                         StringTable.ReadString(713732), _
                         1, 2365, 0, "", 0, 0)

                        controls(86) = .BuildPlotCommand( _
                         ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, _
                         87, controls, 3, 0, 0, 1, 1, 0, 0, 0)

                        ' Names slot 13 for the second checkbox, matching the line that builds it
                        ' above.
                        .AddExtra( _
                         {10, 84, 85, 13, 86, 87})

                        ' Restores the position saved before SetCursorTop(250), so the spacer and
                        ' labels from slot 114 on follow from there.
                        .RestorePosition()
                        controls(114) = .BuildSpacer(-15)
                        controls(115) = .BuildLabelTitle( _
                         StringTable.ReadString(780356), _
                         0, 0, 0, 0)

                        controls(116) = .BuildLabelTitle( _
                         StringTable.ReadString(779063), _
                         0, 0, 0, 0)

                        controls(117) = .BuildLabelTitle( _
                         StringTable.ReadString(779285), _
                         0, 0, 0, 0)

                    End With


            End Select
        End Sub

        ''' <summary>
        ''' Places one title label per caption, left to right, starting at controls(startIndex), and
        ''' returns through startIndex the first slot after the last label written. widths must hold
        ''' at least as many entries as captions, and controls must reach slot startIndex +
        ''' captions.Length - 1.
        ''' </summary>
        Private Sub AddColumnLabels(ByRef startIndex As Integer, _
         ByVal widths() As Integer, _
         ByVal captions() As String, _
         ByRef layout As PanelLoader.LayoutState, _
         ByRef controls() As String)
            ' suffix is read once before the loop, so StringTable is called once per call of this
            ' Sub and not once per caption.
            Dim suffix As String
            ' The same suffix text is appended to every caption.
            suffix = _
             StringTable.ReadString(678884)
            ' controlIndex starts at 0 and is overwritten on each pass of the second loop. After
            ' the loop it holds the last slot written.
            Dim captionCount, controlIndex As Integer
            Dim positions As Integer()

            ' captions.Length bounds both loops. widths is read only up to the same index, so
            ' entries of widths beyond the caption count are ignored.
            captionCount = captions.Length
            controlIndex = 0
            ReDim positions(captionCount)
            ' Each label's x position is the running total of the widths up to and including its
            ' own, so the first label sits at widths(0), not at zero. With widths {100, 80, 60}
            ' the three labels go to x = 100, 180 and 240.
            positions(0) = widths(0)

            ' Starting at 1 lets each position add its own width to the one before. With three
            ' captions, this loop runs for indexes 1 and 2 only.
            For index As Integer = 1 To captionCount - 1
                ' Plain Integer addition, so a negative width places that label to the left of the
                ' one before it.
                positions(index) = positions(index - 1) _
                 + widths(index)

            Next

            ' Slots startIndex to startIndex + captionCount - 1 are written in order. With
            ' startIndex 20 and three captions, slots 20, 21 and 22 are written and startIndex
            ' ends as 23.
            For index As Integer = 0 To captionCount - 1
                controlIndex = startIndex + index

                ' Only the first label is built while the layout is active. Deactivate is called
                ' before the second, so the second and later labels are built deactivated, each at
                ' its own explicit x position.
                If index = 1 Then
                    ' Deactivate runs once, on the second caption, and not again for later
                    ' captions. With a single caption it is never called.
                    layout.Deactivate()

                End If
                ' Each label's text is its caption with suffix appended, and its x is the running
                ' total stored in positions for the same index.
                controls(controlIndex) = _
                 layout.BuildLabelTitle(captions(index) _
                 + suffix, _
                 positions(index), 0, 0, 0)

            Next

            ' Activate runs once after the loop, so even a single caption leaves the layout active
            ' for the caller.
            layout.Activate()
            ' controlIndex holds the slot of the last label written. startIndex moves one past it,
            ' so the caller can keep numbering from there.
            startIndex = controlIndex + 1

        End Sub


    End Module
End Namespace
