' Fills the caller's array of slot strings for one of ten screen layouts, and sets the window
' title and top slot index to match. Each Case reads its title from StringTable by numeric key and
' sizes the array with ReDim. It then calls settings methods and Build methods on the same
' PanelLoader.LayoutState object, and stores each Build result at a fixed slot. Settings calls
' such as Push, SaveState, RestoreState, SetCursorTop and SetPosition2 sit between the Build
' calls, and each Build call runs under whatever calls came before it. Every case ends by passing
' thirteen slot indices, the array and the state to ReportPages.BuildSection.
Namespace Reporting
''' <summary>
''' Builds screen layouts 31 to 40. Each case sets the window title, the highest slot index and the
''' filled line array for one screen.
''' </summary>
Module ScreenLayouts3
    ''' <summary>
    ''' All four parameters are ByRef, so the caller gets the new title, lastLine and array, and any
    ''' change made to state. A layoutId outside 31 to 40 matches no Case, so every argument comes
    ''' back as it was passed.
    ''' </summary>
    Public Sub BuildScreenLayout(ByRef layoutId As Integer, ByRef title As String, ByRef lastLine As Integer, ByRef lines As String(), ByRef state As PanelLoader.LayoutState)
        ' There is no Case Else. An unknown layoutId is not reported and lines keeps whatever
        ' array the caller passed in.
        Select Case layoutId
            ' Slot indices are fixed per layout and are not assigned in numeric order. A slot that
            ' is never assigned stays Nothing; slot 0 is never assigned in any case here.
            Case 31
                ' Case 31 is the only case that reads its title from key 602274, so changing this
                ' key affects no other layout.
                title = StringTable.ReadString(602274)
                ' The caller gets 54 back through the ByRef parameter. Of slots 0 to 54, this case
                ' assigns nothing directly to 0, 3, 4 and 38, besides the slot 49 noted at the
                ' section call.
                lastLine = 54
                ' ReDim without Preserve makes a new array with slots 0 to lastLine, so 55 slots
                ' here. Every index written below must be at most lastLine, or the assignment
                ' throws IndexOutOfRangeException.
                ReDim lines(lastLine)
                ' This is the first settings call of the case. The heading in slot 39 and every
                ' line up to SaveState are built after it, with True as its third value.
                state.Push(105, 110, True)
                ' The slot index does not follow call order: slot 39 is built first and slot 36
                ' comes right after slot 2. Calls on state run in the order written, so reordering
                ' lines can change what each one is built under, even when the indices stay the
                ' same.
                lines(39) = state.BuildHeadingPanel(StringTable.ReadString(601532), 0, 0, 0)
                ' Slot 1 is a List_1 numeric line that passes 3, 24, 466 and 110 after its label.
                ' Its ninth argument is an empty string, while slot 2 passes a looked-up string
                ' there.
                lines(1) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(601569), 3, 24, 466, 110, 0, 0, "", 0, 0, 0)
                ' This has the same shape as slot 1, with 0, 21, 506 and 110. Case 33 builds a
                ' line from the same label key 601603 with 0, 21 and 506, but passes 0 where this
                ' passes 110 and uses a different trailing string.
                lines(2) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(601603), 0, 21, 506, 110, 0, 0, StringTable.ReadString(602303), 0, 0, 0)
                ' This drop-down passes codes 1583 and 2371 and then 110. Case 33 repeats it in
                ' slot 4 with 0 in place of 110.
                lines(36) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 110, 0, 0, "", 0, 0, 0)
                ' BuildSubHeadingPanel takes four zeros after its text, one more than
                ' BuildHeadingPanel takes. Case 33 builds the same sub-heading text 601637 in its
                ' slot 18.
                lines(40) = state.BuildSubHeadingPanel(StringTable.ReadString(601637), 0, 0, 0, 0)
                ' The sixteen drop-downs in slots 5 to 20 are built between SaveState and
                ' RestoreState. Only the first six pass a second text (601683); slots 11 to 20
                ' pass "".
                state.SaveState()
                ' This call comes after SaveState, so it falls between that save and the
                ' RestoreState further down. Moving it above SaveState would take it out of that
                ' pair.
                state.SetBoundaries(90, 200)
                ' Every drop-down from slot 5 to slot 35 passes 22 and 511 as its two codes.
                ' Changing those codes means editing all thirty-one lines and keeping the AddExtra
                ' list in step.
                lines(5) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601664), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(6) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601692), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(7) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601711), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                ' Case 33 builds its slots 7 to 13 from the same label keys, 601664 to 601787,
                ' with the same codes. There, only the first three carry 601683 as second text.
                lines(8) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601730), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(9) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601749), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(10) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601768), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(11) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601787), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(12) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601806), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(13) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601825), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(14) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601844), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(15) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601865), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(16) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601886), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(17) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601907), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(18) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601928), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(19) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601949), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                ' Slot 20 is the last line built before RestoreState. Its label, 601970, ends the
                ' run that starts at 601664.
                lines(20) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601970), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                ' Slots 21 to 35 are built after RestoreState and SetPositions(350, 75, 0), not
                ' under SetBoundaries(90, 200). Moving a line across these calls changes the state
                ' it is built under.
                state.RestoreState()
                ' SetPositions, with three values, is called only here in this file. It follows
                ' RestoreState directly, so it applies to everything built after the restore.
                state.SetPositions(350, 75, 0)
                ' The fifteen drop-downs in slots 21 to 35 all pass an empty second text. Their
                ' label keys run from 602314 to 602608 in steps of 21, one key per slot.
                lines(21) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602314), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(22) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602335), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(23) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602356), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(24) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602377), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(25) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602398), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(26) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602419), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(27) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602440), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(28) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602461), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(29) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602482), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(30) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602503), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(31) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602524), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(32) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602545), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(33) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602566), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(34) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602587), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                ' Slot 35 is the last drop-down and the highest index in the AddExtra list that
                ' follows.
                lines(35) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602608), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                ' This list must name exactly the slots built as drop-downs above: 5 to 35, 31
                ' entries. Add or remove a drop-down and this list has to change with it.
                state.AddExtra({5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 30, 31, 32, 33, 34, 35})
                ' Every case calls Push(120, 220, True) just before its last heading, check boxes
                ' and BuildSection.
                state.Push(120, 220, True)
                ' Heading 601991 opens the last group in cases 31, 32 and 33. Each of them follows
                ' it with a check box labelled 602030 that passes 0, 1174 and 0.
                lines(37) = state.BuildHeadingPanel(StringTable.ReadString(601991), 0, 0, 0)
                ' Here the check box passes a second text, 602629, in its fifth place. Cases 32
                ' and 33 pass 602796 and 602858 there with the same label. Every check box in
                ' cases 34 to 40 passes an empty string in that place.
                lines(41) = state.BuildCheckBox(StringTable.ReadString(602030), 0, 1174, 0, StringTable.ReadString(602629), 0, 0)

                ' The thirteen indices end at lastLine (54), so they are the highest slots of the
                ' array. The eighth is passed as 0, and slot 49 is never filled. Raising lastLine
                ' means moving these indices with it.
                ReportPages.BuildSection(42, 43, 44, 45, 46, 47, 48, 0, 50, 51, 52, 53, 54, lines, state, False, False)

            ' Case 32 is the smallest layout. It has one numeric line, four drop-downs, one check
            ' box, three heading panels and the closing section.
            Case 32
                ' Cases 32 and 33 use the same title string.
                title = StringTable.ReadString(602227)
                ' 24 gives 25 slots. The controls and panels use slots 1 and 4 to 11, and the
                ' section takes 12 to 24, so no spare slot lies between them.
                lastLine = 24
                ReDim lines(lastLine)
                ' 100 as the second value appears in no other Push in this file. The True flag
                ' matches the other Push calls in cases 31 to 33.
                state.Push(120, 100, True)
                ' As in cases 31 and 33, the first heading built is 601532. Here it goes in slot 9
                ' instead of slot 39 or 16.
                lines(9) = state.BuildHeadingPanel(StringTable.ReadString(601532), 0, 0, 0)
                ' This numeric line passes 0, 1350, 3 and 150. Its label key, 602240, is used only
                ' in this case.
                lines(1) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(602240), 0, 1350, 3, 150, 0, 0, "", 0, 0, 0)
                ' The sub-heading is built before the drop-downs but placed in slot 10, above them
                ' in slot order. Build order and slot order are independent.
                lines(10) = state.BuildSubHeadingPanel(StringTable.ReadString(574283), 0, 0, 0, 0)
                ' The four drop-downs pass 232 to 235 in turn, each with 4. The first two take
                ' 20632 as their second text and the last two take 5922. Slots 2 and 3 are never
                ' filled.
                lines(4) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602664), StringTable.ReadString(20632), 232, 4, 0, 0, 0, "", 0, 0, 0)
                lines(5) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602697), StringTable.ReadString(20632), 233, 4, 0, 0, 0, "", 0, 0, 0)
                lines(6) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602730), StringTable.ReadString(5922), 234, 4, 0, 0, 0, "", 0, 0, 0)
                lines(7) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(602763), StringTable.ReadString(5922), 235, 4, 0, 0, 0, "", 0, 0, 0)
                ' Heading 601991 is built after the four drop-downs. Its slot, 8, places it
                ' between them and the sub-heading in slot 10.
                lines(8) = state.BuildHeadingPanel(StringTable.ReadString(601991), 0, 0, 0)
                ' This is the only check box in case 32. The same label as cases 31 and 33 is
                ' paired with a different second text, 602796.
                lines(11) = state.BuildCheckBox(StringTable.ReadString(602030), 0, 1174, 0, StringTable.ReadString(602796), 0, 0)

                ' The eighth index is 0 here as well, so slot 19 stays Nothing. The last index,
                ' 24, equals lastLine.
                ReportPages.BuildSection(12, 13, 14, 15, 16, 17, 18, 0, 20, 21, 22, 23, 24, lines, state, False, False)

            ' Case 33 shares its title with case 32 but reuses content from case 31. It has the
            ' same heading 601532, the label 601603, the 1583/2371 drop-down and the start of the
            ' drop-down run from 601664.
            Case 33
                title = StringTable.ReadString(602227)
                ' 33 gives 34 slots. Besides slot 28, this case assigns nothing directly to slots
                ' 0, 5, 6, 14, 15 and 19.
                lastLine = 33
                ReDim lines(lastLine)
                state.Push(110, 110, True)
                lines(16) = state.BuildHeadingPanel(StringTable.ReadString(601532), 0, 0, 0)
                ' BuildPositionedLine takes one more trailing argument than BuildNumericLine or
                ' BuildTextLine. This TextBox_3 line passes code 504 and second text 28406, and
                ' zeros elsewhere.
                lines(1) = state.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(602831), StringTable.ReadString(28406), 504, 0, 0, 0, 0, "", 0, 0, 0, 0)
                ' Label 601580 with 2, 25 and 505 appears only here. Case 31's slot 1 uses a
                ' different label with 3, 24 and 466.
                lines(2) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(601580), 2, 25, 505, 0, 0, 0, "", 0, 0, 0)
                lines(3) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(601603), 0, 21, 506, 0, 0, 0, StringTable.ReadString(574529), 0, 0, 0)
                lines(4) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)
                ' This is the same sub-heading text that case 31 places in slot 40 ahead of its
                ' drop-down group.
                lines(18) = state.BuildSubHeadingPanel(StringTable.ReadString(601637), 0, 0, 0, 0)
                ' Unlike case 31, no SaveState or RestoreState surrounds these drop-downs, and no
                ' later call undoes SetBoundaries(85, 200) within this case.
                state.SetBoundaries(85, 200)
                lines(7) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601664), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(8) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601692), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(9) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601711), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                ' From slot 10 the second text is empty. In case 31, 601683 runs through slot 10,
                ' three lines longer than here.
                lines(10) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601730), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(11) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601749), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(12) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601768), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                lines(13) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601787), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                ' Built after the drop-downs, this heading takes slot 17, between the 601532
                ' heading in slot 16 and the sub-heading in slot 18.
                lines(17) = state.BuildHeadingPanel(StringTable.ReadString(601991), 0, 0, 0)
                ' The check box passes second text 602858 where cases 31 and 32 pass 602629 and
                ' 602796.
                lines(20) = state.BuildCheckBox(StringTable.ReadString(602030), 0, 1174, 0, StringTable.ReadString(602858), 0, 0)

                ' The eighth index is 0, so slot 28 stays Nothing. The run 21 to 33 ends at
                ' lastLine, 33.
                ReportPages.BuildSection(21, 22, 23, 24, 25, 26, 27, 0, 29, 30, 31, 32, 33, lines, state, False, False)

            ' Case 34 shares the largest lastLine with case 36. It is the only case with two
            ' Deactivate/Activate pairs and with AddExtra on a partial list of slots.
            Case 34
                ' Cases 34 to 40 all use this title. They share most strings and codes, so a
                ' change to one often belongs in the others too.
                title = StringTable.ReadString(580629)
                ' 120 gives 121 slots. Controls use the low slots up to 50 plus 78, most heading
                ' panels use 80 to 89, heading 102 and sub-heading 103 sit just below the check
                ' boxes at 104 to 107, and the section takes 108 to 120.
                lastLine = 120
                ReDim lines(lastLine)
                ' In cases 34 to 40, Push takes two arguments everywhere except the final
                ' Push(120, 220, True). Cases 31 to 33 pass True every time.
                state.Push(150, 110)
                ' Heading 602893 opens cases 34, 35, 36 and 38. Cases 37, 39 and 40 open with
                ' 604728 instead.
                lines(80) = state.BuildHeadingPanel(StringTable.ReadString(602893), 0, 0, 0)
                ' BuildTextBoxLine takes eleven arguments, one fewer than BuildTextLine. Its empty
                ' string comes eighth rather than ninth.
                lines(1) = state.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(602934), StringTable.ReadString(574452), 1246, 200, 0, 0, "", 0, 0, 0)
                ' Only the check box in slot 2 is built between Deactivate and Activate. Cases 35,
                ' 36, 38, 39 and 40 build a check box from the same string with no such pair, and
                ' they pass 0 in place of 460.
                state.Deactivate()
                lines(2) = state.BuildCheckBox(StringTable.ReadString(602977), 0, 581, 460, "", 0, 0)
                ' Activate follows straight after the single check box, so the numeric line in
                ' slot 30 is built after the pair has closed.
                state.Activate()
                ' This numeric line, label 603006 with 0, 1711, 614 and 250, is built unchanged in
                ' every case from 34 to 40, always in slot 30.
                lines(30) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603006), 0, 1711, 614, 250, 0, 0, "", 0, 0, 0)
                ' Heading 603037 and drop-down 603076 (codes 125 and 584) recur in cases 36, 38,
                ' 39 and 40. Cases 38 to 40 pass 95152 as the second text where this case and case
                ' 36 pass 92010.
                lines(85) = state.BuildHeadingPanel(StringTable.ReadString(603037), 0, 0, 0)
                lines(18) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603076), StringTable.ReadString(92010), 125, 584, 0, 0, 0, "", 0, 0, 0)
                ' The two check boxes under this heading differ in their second and third
                ' arguments: slot 3 passes 1 and 589, and slot 4 passes 0 and 1247.
                lines(81) = state.BuildHeadingPanel(StringTable.ReadString(603117), 0, 0, 0)
                lines(3) = state.BuildCheckBox(StringTable.ReadString(603164), 1, 589, 0, "", 0, 0)
                lines(4) = state.BuildCheckBox(StringTable.ReadString(603187), 0, 1247, 0, "", 0, 0)
                ' The same sequence repeats through the rest of this case. First SaveState, then
                ' the first column, then CaptureSnapshot(True), RestoreState and
                ' SetCursorTop(328), then the second column, which starts again from the saved
                ' state. The value 328 is the same at every use.
                state.SaveState()
                ' CInt converts the text of string 5922 to a number. If that text is not numeric,
                ' the conversion throws InvalidCastException and the layout is not built.
                lines(6) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603212), CInt(StringTable.ReadString(5922)), 128, 590, 0, 0, 0, "", 0, 0, 0)
                ' This runs after the first column and before RestoreState, so it is called on the
                ' state left by building slot 6 and not on the saved state.
                state.CaptureSnapshot(True)
                state.RestoreState()
                state.SetCursorTop(328)
                ' The control built after SetCursorTop(328) passes 145 as the eighth argument,
                ' where its partner in the first column passes 0. Slots 8 and 10 below follow the
                ' same pattern.
                lines(9) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603255), 0, 128, 590, 0, 0, 145, "", 0, 0, 0)
                ' Case 36 builds heading 603300 too. There its four drop-downs follow one after
                ' another, with no save, snapshot or cursor reset between them.
                lines(82) = state.BuildHeadingPanel(StringTable.ReadString(603300), 0, 0, 0)
                ' This second SaveState starts the next two-column pair. Slots 5 and 7 form its
                ' first column.
                state.SaveState()
                ' Slots 5, 7, 8 and 10 all pass codes 130 and 599. Only the label, the second text
                ' and the 145 in the second column differ.
                lines(5) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603339), StringTable.ReadString(20632), 130, 599, 0, 0, 0, "", 0, 0, 0)
                lines(7) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603362), StringTable.ReadString(28406), 130, 599, 0, 0, 0, "", 0, 0, 0)
                ' This is the same three-step turn between columns as after slot 6. Dropping any
                ' step would build slots 8 and 10 under the first column's state.
                state.CaptureSnapshot(True)
                state.RestoreState()
                state.SetCursorTop(328)
                lines(8) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603385), StringTable.ReadString(5922), 130, 599, 0, 0, 145, "", 0, 0, 0)
                lines(10) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603410), StringTable.ReadString(5922), 130, 599, 0, 0, 145, "", 0, 0, 0)
                ' This list names the four drop-downs built in the two columns above: 5 and 7,
                ' then 8 and 10. Slot 6 is a numeric line from the earlier pair and is left out.
                state.AddExtra({5, 7, 8, 10})
                ' Heading 603435 and its three drop-downs (1359/580, 122/583, 120/586) recur in
                ' case 36 slots 9 to 11. Case 38 builds them in slots 5 to 7 with 121/580 and
                ' 95152 for the first, and case 35 builds only the first, with 121/582.
                lines(83) = state.BuildHeadingPanel(StringTable.ReadString(603435), 0, 0, 0)
                lines(11) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603474), StringTable.ReadString(28406), 1359, 580, 0, 0, 0, "", 0, 0, 0)
                lines(12) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603511), StringTable.ReadString(28406), 122, 583, 0, 0, 0, "", 0, 0, 0)
                lines(13) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603538), StringTable.ReadString(28406), 120, 586, 0, 0, 0, "", 0, 0, 0)
                lines(84) = state.BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)
                ' After codes 129 and 532, slot 14 passes 100, 0 and 98, where most drop-downs
                ' pass three zeros.
                lines(14) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(93021), 129, 532, 100, 0, 98, "", 0, 0, 0)
                ' Slots 15 and 16 are built between Deactivate and Activate. They pass non-zero
                ' values in the sixth and seventh arguments, 245 and 465, which no other drop-down
                ' here does.
                state.Deactivate()
                lines(15) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603598), StringTable.ReadString(603623), 14, 600, 110, 245, 93, "", 0, 0, 0)
                ' The second text 102417 is also used by case 39's drop-down in slot 8.
                lines(16) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(102417), 131, 528, 110, 465, 64, "", 0, 0, 0)
                ' Activate closes the second pair before the next Push, so everything from slot 20
                ' on is built outside it.
                state.Activate()
                ' Push(110, 110), without True, opens the check-box group in cases 36, 38, 39 and
                ' 40 as well.
                state.Push(110, 110)
                lines(86) = state.BuildHeadingPanel(StringTable.ReadString(592438), 0, 0, 0)
                ' All four check boxes in this group pass 1 and 226. The check boxes built under
                ' heading 577167 in every case from 34 to 40 use the same pair.
                lines(20) = state.BuildCheckBox(StringTable.ReadString(603638), 1, 226, 0, "", 0, 0)
                lines(43) = state.BuildCheckBox(StringTable.ReadString(603677), 1, 226, 0, "", 0, 0)
                lines(45) = state.BuildCheckBox(StringTable.ReadString(603734), 1, 226, 0, "", 0, 0)
                lines(47) = state.BuildCheckBox(StringTable.ReadString(603779), 1, 226, 0, "", 0, 0)
                lines(17) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603826), 2, 126, 568, 150, 0, 0, "", 0, 0, 0)
                ' Built in the middle of the case, this sub-heading sits in slot 103, between
                ' heading 102 and the check boxes from 104.
                lines(103) = state.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
                lines(19) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(575861), 9, 142, 0, 0, 0, "", 0, 0, 0)
                ' Heading 284789 appears in every case from 34 to 40. Only cases 34, 36, 38, 39
                ' and 40 call SetPosition2 after it.
                lines(88) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' Cases 34 to 37 pass 75 to SetPosition2 under heading 284789; cases 38 to 40 pass
                ' 80.
                state.SetPosition2(75)
                lines(50) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                ' Slot 78's numeric line (189821 with 2, 132 and 7) is built only in cases 34 and
                ' 36.
                lines(78) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(189821), 2, 132, 7, 0, 0, 0, "", 0, 0, 0)
                ' Push(135, 110) opens the group under heading 577167 in cases 34 to 37. Cases 38
                ' to 40 use 130 or 140 as the first value.
                state.Push(135, 110)
                lines(87) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' RestoreState returns to this save before the second column of the group is
                ' built.
                state.SaveState()
                ' Check box 603859 is built in cases 34, 36, 38, 39 and 40, always as the first
                ' control of this group.
                lines(44) = state.BuildCheckBox(StringTable.ReadString(603859), 1, 226, 0, "", 0, 0)
                ' BuildLineCommand gets the next slot number, 25, together with the lines array
                ' itself. No case assigns slot 25 or slot 29 directly, so those two slots must
                ' stay free for these calls.
                lines(24) = state.BuildLineCommand(KMPlotFileModule.PlotKind.LegendBox, 25, lines, 0)
                ' Only cases 34 and 36 call CaptureSnapshot between the two columns of this group.
                ' The other cases go straight from the command to RestoreState.
                state.CaptureSnapshot(True)
                state.RestoreState()
                state.SetCursorTop(328)
                ' Check box 603886 also appears in case 35, slot 16, and case 36, slot 46.
                lines(46) = state.BuildCheckBox(StringTable.ReadString(603886), 1, 226, 0, "", 0, 0)
                lines(28) = state.BuildLineCommand(KMPlotFileModule.PlotKind.StepLine, 29, lines, 0)
                ' RestoreSnapshot(True) follows only the second column of this plot group. Cases
                ' 34 and 36 are the only ones that call it.
                state.RestoreSnapshot(True)
                ' Heading 594797 and its check box 603927 (0, 973) are built only in cases 34 and
                ' 36.
                lines(89) = state.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                lines(48) = state.BuildCheckBox(StringTable.ReadString(603927), 0, 973, 0, "", 0, 0)
                lines(31) = state.BuildHeadingPanel(StringTable.ReadString(603950), 0, 0, 0)
                lines(32) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603999), 1, 1713, 822, 170, 0, 0, "", 0, 0, 0)
                state.Push(120, 220, True)
                ' Heading 580513 opens the closing check boxes in every case from 34 to 40, in the
                ' slot just below them.
                lines(102) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' The closing check boxes pass 0 and 1361 here and in cases 36, 38, 39 and 40.
                ' Cases 35 and 37 pass 1365.
                lines(104) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                lines(105) = state.BuildCheckBox(StringTable.ReadString(604040), 0, 1361, 0, "", 0, 0)
                lines(106) = state.BuildCheckBox(StringTable.ReadString(587410), 0, 1361, 0, "", 0, 0)
                lines(107) = state.BuildCheckBox(StringTable.ReadString(587457), 0, 1361, 0, "", 0, 0)

                ' From case 34 on, all thirteen indices are passed with no 0 in the eighth place.
                ' The run 108 to 120 ends at lastLine, 120.
                ReportPages.BuildSection(108, 109, 110, 111, 112, 113, 114, 115, 116, 117, 118, 119, 120, lines, state, False, False)

            ' Case 35 has no CaptureSnapshot or RestoreSnapshot. Its plot group calls SaveState
            ' twice and RestoreState once.
            Case 35
                title = StringTable.ReadString(580629)
                ' 106 gives 107 slots. Controls use 1 to 32, most heading panels 73 to 78, and the
                ' closing block 91 to 106.
                lastLine = 106
                ReDim lines(lastLine)
                ' This case keeps the first part of case 34 with fewer controls. The numeric lines
                ' in slots 5 and 6 pass 590 and 1254, and lastLine is 106.
                state.Push(150, 110)
                lines(73) = state.BuildHeadingPanel(StringTable.ReadString(602893), 0, 0, 0)
                lines(1) = state.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(602934), StringTable.ReadString(574452), 1246, 200, 0, 0, "", 0, 0, 0)
                lines(2) = state.BuildCheckBox(StringTable.ReadString(602977), 0, 581, 0, "", 0, 0)
                lines(30) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603006), 0, 1711, 614, 250, 0, 0, "", 0, 0, 0)
                lines(74) = state.BuildHeadingPanel(StringTable.ReadString(603117), 0, 0, 0)
                lines(3) = state.BuildCheckBox(StringTable.ReadString(603164), 1, 589, 0, "", 0, 0)
                lines(4) = state.BuildCheckBox(StringTable.ReadString(603187), 0, 1247, 0, "", 0, 0)
                lines(5) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603212), 0, 128, 590, 0, 0, 0, "", 0, 0, 0)
                lines(6) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603255), 0, 128, 1254, 0, 0, 0, "", 0, 0, 0)
                lines(75) = state.BuildHeadingPanel(StringTable.ReadString(603435), 0, 0, 0)
                ' This is the only drop-down with label 603474 that passes 582 as its second code;
                ' cases 34, 36 and 38 pass 580.
                lines(7) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603474), StringTable.ReadString(95152), 121, 582, 0, 0, 0, "", 0, 0, 0)
                ' 215 is the largest first value of any Push in this file.
                state.Push(215, 110)
                lines(76) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lines(15) = state.BuildCheckBox(StringTable.ReadString(603734), 1, 226, 0, "", 0, 0)
                lines(17) = state.BuildCheckBox(StringTable.ReadString(604059), 1, 226, 0, "", 0, 0)
                ' Heading 604120 and its two drop-downs (93026, 129, 591) are built only in this
                ' case. Case 37 builds a similar drop-down with a different label under heading
                ' 284789.
                lines(78) = state.BuildHeadingPanel(StringTable.ReadString(604120), 0, 0, 0)
                lines(12) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(604163), StringTable.ReadString(93026), 129, 591, 0, 0, 0, "", 0, 0, 0)
                lines(13) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(604218), StringTable.ReadString(93026), 129, 591, 0, 0, 0, "", 0, 0, 0)
                lines(20) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                state.Push(135, 110)
                lines(77) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                state.SaveState()
                lines(16) = state.BuildCheckBox(StringTable.ReadString(603886), 1, 226, 0, "", 0, 0)
                ' A second SaveState follows, with only slot 16 between the two saves. A single
                ' RestoreState comes after both, before SetCursorTop.
                state.SaveState()
                lines(18) = state.BuildCheckBox(StringTable.ReadString(604289), 1, 226, 0, "", 0, 0)
                ' This case has no LegendBox command. Its first command is StepLine, in slot 24,
                ' the kind case 34 builds in slot 28.
                lines(24) = state.BuildLineCommand(KMPlotFileModule.PlotKind.StepLine, 25, lines, 0)
                state.RestoreState()
                state.SetCursorTop(328)
                lines(14) = state.BuildCheckBox(StringTable.ReadString(604346), 1, 226, 0, "", 0, 0)
                ' Here the second column ends with the AtRiskItems command in slot 28, which takes
                ' slot 29.
                lines(28) = state.BuildLineCommand(KMPlotFileModule.PlotKind.AtRiskItems, 29, lines, 0)
                lines(31) = state.BuildHeadingPanel(StringTable.ReadString(604365), 0, 0, 0)
                lines(32) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603999), 1, 1712, 823, 170, 0, 0, "", 0, 0, 0)
                state.Push(120, 220, True)
                lines(91) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' Check boxes 604495 and 604528 are built only in this case.
                lines(92) = state.BuildCheckBox(StringTable.ReadString(604495), 0, 1365, 0, "", 0, 0)
                lines(93) = state.BuildCheckBox(StringTable.ReadString(604528), 0, 1365, 0, "", 0, 0)

                ' The section runs from 94 to 106, thirteen indices in a row ending at lastLine.
                ReportPages.BuildSection(94, 95, 96, 97, 98, 99, 100, 101, 102, 103, 104, 105, 106, lines, state, False, False)

            Case 36
                ' This case follows case 34 almost line for line, with three differences. It has
                ' no Deactivate/Activate pairs, no second heading column for slots 5 to 8, and no
                ' AddExtra call.
                title = StringTable.ReadString(580629)
                lastLine = 120
                ReDim lines(lastLine)
                ' The opening value is 140, where case 34 passes 150. The heading slots from 81 on
                ' are numbered differently from case 34, so a shared heading text can sit in a
                ' different slot.
                state.Push(140, 110)
                lines(80) = state.BuildHeadingPanel(StringTable.ReadString(602893), 0, 0, 0)
                lines(1) = state.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(602934), StringTable.ReadString(574452), 1246, 200, 0, 0, "", 0, 0, 0)
                lines(2) = state.BuildCheckBox(StringTable.ReadString(602977), 0, 581, 0, "", 0, 0)
                lines(30) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603006), 0, 1711, 614, 250, 0, 0, "", 0, 0, 0)
                lines(81) = state.BuildHeadingPanel(StringTable.ReadString(603037), 0, 0, 0)
                lines(18) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603076), StringTable.ReadString(92010), 125, 584, 0, 0, 0, "", 0, 0, 0)
                lines(82) = state.BuildHeadingPanel(StringTable.ReadString(603117), 0, 0, 0)
                lines(3) = state.BuildCheckBox(StringTable.ReadString(603164), 1, 589, 0, "", 0, 0)
                lines(4) = state.BuildCheckBox(StringTable.ReadString(603187), 0, 1247, 0, "", 0, 0)
                lines(83) = state.BuildHeadingPanel(StringTable.ReadString(603300), 0, 0, 0)
                ' The drop-downs in slots 5 to 8 (codes 133 to 135, with 602 to 604) are built
                ' only in this case. Slots 7 and 8 share 135 and 602.
                lines(5) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(604577), StringTable.ReadString(20644), 133, 603, 0, 0, 0, "", 0, 0, 0)
                lines(6) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(604606), StringTable.ReadString(20641), 134, 604, 0, 0, 0, "", 0, 0, 0)
                lines(7) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(604639), StringTable.ReadString(5922), 135, 602, 0, 0, 0, "", 0, 0, 0)
                lines(8) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(604670), StringTable.ReadString(5922), 135, 602, 0, 0, 0, "", 0, 0, 0)
                lines(84) = state.BuildHeadingPanel(StringTable.ReadString(603435), 0, 0, 0)
                lines(9) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603474), StringTable.ReadString(28406), 1359, 580, 0, 0, 0, "", 0, 0, 0)
                lines(10) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603511), StringTable.ReadString(28406), 122, 583, 0, 0, 0, "", 0, 0, 0)
                lines(11) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603538), StringTable.ReadString(28406), 120, 586, 0, 0, 0, "", 0, 0, 0)
                state.Push(110, 110)
                lines(85) = state.BuildHeadingPanel(StringTable.ReadString(592438), 0, 0, 0)
                ' Check box 604701 takes slot 20, where case 34 has 603638. This case builds
                ' nothing in slot 43.
                lines(20) = state.BuildCheckBox(StringTable.ReadString(604701), 1, 226, 0, "", 0, 0)
                lines(45) = state.BuildCheckBox(StringTable.ReadString(603734), 1, 226, 0, "", 0, 0)
                lines(47) = state.BuildCheckBox(StringTable.ReadString(603779), 1, 226, 0, "", 0, 0)
                lines(17) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603826), 2, 126, 568, 150, 0, 0, "", 0, 0, 0)
                lines(103) = state.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
                lines(19) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(575861), 9, 142, 0, 0, 0, "", 0, 0, 0)
                lines(87) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                state.SetPosition2(75)
                lines(50) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                lines(78) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(189821), 2, 132, 7, 0, 0, 0, "", 0, 0, 0)
                state.Push(135, 110)
                lines(86) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                state.SaveState()
                lines(44) = state.BuildCheckBox(StringTable.ReadString(603859), 1, 226, 0, "", 0, 0)
                ' This is the same LegendBox and StepLine pair as case 34, in slots 24 and 28,
                ' reserving 25 and 29.
                lines(24) = state.BuildLineCommand(KMPlotFileModule.PlotKind.LegendBox, 25, lines, 0)
                state.CaptureSnapshot(True)
                state.RestoreState()
                state.SetCursorTop(328)
                lines(46) = state.BuildCheckBox(StringTable.ReadString(603886), 1, 226, 0, "", 0, 0)
                lines(28) = state.BuildLineCommand(KMPlotFileModule.PlotKind.StepLine, 29, lines, 0)
                state.RestoreSnapshot(True)
                lines(88) = state.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                lines(48) = state.BuildCheckBox(StringTable.ReadString(603927), 0, 973, 0, "", 0, 0)
                lines(31) = state.BuildHeadingPanel(StringTable.ReadString(603950), 0, 0, 0)
                lines(32) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603999), 1, 1713, 822, 170, 0, 0, "", 0, 0, 0)
                state.Push(120, 220, True)
                lines(102) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                lines(104) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                lines(105) = state.BuildCheckBox(StringTable.ReadString(604040), 0, 1361, 0, "", 0, 0)
                lines(106) = state.BuildCheckBox(StringTable.ReadString(587410), 0, 1361, 0, "", 0, 0)
                lines(107) = state.BuildCheckBox(StringTable.ReadString(587457), 0, 1361, 0, "", 0, 0)

                ReportPages.BuildSection(108, 109, 110, 111, 112, 113, 114, 115, 116, 117, 118, 119, 120, lines, state, False, False)

            ' Case 37 has no heading 603435 group and no SetPosition2. It builds two text boxes
            ' and pairs a MedianMarker command with AtRiskItems.
            Case 37
                title = StringTable.ReadString(580629)
                ' 103 gives 104 slots. Most heading panels use 73 to 76, and the closing block
                ' runs from 89 to 103.
                lastLine = 103
                ReDim lines(lastLine)
                ' 200 as the second value of a Push appears only here and in case 38's opening
                ' Push(140, 200).
                state.Push(120, 200)
                lines(73) = state.BuildHeadingPanel(StringTable.ReadString(604728), 0, 0, 0)
                ' Two single-variable text boxes fill slots 1 and 2. Both pass 1246 and 0 in the
                ' fourth and fifth arguments, where cases 34 to 36 pass 1246 and 200.
                lines(1) = state.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604771), StringTable.ReadString(574452), 1246, 0, 0, 0, "", 0, 0, 0)
                lines(2) = state.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604794), StringTable.ReadString(574452), 1246, 0, 0, 0, "", 0, 0, 0)
                lines(30) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603006), 0, 1711, 614, 250, 0, 0, "", 0, 0, 0)
                ' Push(195, 110) comes before the check-box group. Case 35 uses 215 there.
                state.Push(195, 110)
                lines(74) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lines(15) = state.BuildCheckBox(StringTable.ReadString(604817), 1, 226, 0, "", 0, 0)
                ' Under heading 284789 this case builds a drop-down and a numeric line without
                ' calling SetPosition2 first.
                lines(76) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                lines(12) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(604866), StringTable.ReadString(93026), 129, 591, 0, 0, 0, "", 0, 0, 0)
                lines(20) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                state.Push(135, 110)
                lines(75) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                state.SaveState()
                lines(16) = state.BuildCheckBox(StringTable.ReadString(604925), 1, 226, 0, "", 0, 0)
                ' MedianMarker is built only in this case, and it takes slot 25 together with slot
                ' 24.
                lines(24) = state.BuildLineCommand(KMPlotFileModule.PlotKind.MedianMarker, 25, lines, 0)
                state.RestoreState()
                state.SetCursorTop(328)
                lines(14) = state.BuildCheckBox(StringTable.ReadString(604970), 1, 226, 0, "", 0, 0)
                ' AtRiskItems also ends the second column in case 35, again in slot 28 with slot
                ' 29.
                lines(28) = state.BuildLineCommand(KMPlotFileModule.PlotKind.AtRiskItems, 29, lines, 0)
                lines(31) = state.BuildHeadingPanel(StringTable.ReadString(604365), 0, 0, 0)
                lines(32) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603999), 1, 1712, 823, 170, 0, 0, "", 0, 0, 0)
                state.Push(120, 220, True)
                lines(89) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' Check box 604991 is built only here and passes 1365, like case 35's closing
                ' check boxes.
                lines(90) = state.BuildCheckBox(StringTable.ReadString(604991), 0, 1365, 0, "", 0, 0)

                ReportPages.BuildSection(91, 92, 93, 94, 95, 96, 97, 98, 99, 100, 101, 102, 103, lines, state, False, False)

            ' Case 38 is the only case that calls SetGap or BuildSpacer, and the only one that
            ' puts a check box in slot 73.
            Case 38
                title = StringTable.ReadString(580629)
                ' 118 gives 119 slots. The closing check boxes take 100 to 105, and the section
                ' takes 106 to 118.
                lastLine = 118
                ReDim lines(lastLine)
                ' Case 38 adds a second text box (slot 3, code 1251) under its own heading. Its
                ' first text box passes 1250 where the other cases pass 1246.
                state.Push(140, 200)
                lines(80) = state.BuildHeadingPanel(StringTable.ReadString(602893), 0, 0, 0)
                lines(1) = state.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(602934), StringTable.ReadString(574452), 1250, 0, 0, 0, "", 0, 0, 0)
                lines(2) = state.BuildCheckBox(StringTable.ReadString(602977), 0, 581, 0, "", 0, 0)
                lines(30) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603006), 0, 1711, 614, 250, 0, 0, "", 0, 0, 0)
                lines(81) = state.BuildHeadingPanel(StringTable.ReadString(605028), 0, 0, 0)
                lines(3) = state.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(605069), StringTable.ReadString(574783), 1251, 0, 0, 0, "", 0, 0, 0)
                ' Check box 605112 (1, 585) appears only in this case.
                lines(4) = state.BuildCheckBox(StringTable.ReadString(605112), 1, 585, 0, "", 0, 0)
                ' SetGap(110) is called only here. It applies to everything built after it in this
                ' case.
                state.SetGap(110)
                ' Heading 603037 is the first line built after SetGap(110).
                lines(82) = state.BuildHeadingPanel(StringTable.ReadString(603037), 0, 0, 0)
                lines(8) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603076), StringTable.ReadString(95152), 125, 584, 0, 0, 0, "", 0, 0, 0)
                lines(83) = state.BuildHeadingPanel(StringTable.ReadString(603435), 0, 0, 0)
                lines(5) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603474), StringTable.ReadString(95152), 121, 580, 0, 0, 0, "", 0, 0, 0)
                lines(6) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603511), StringTable.ReadString(28406), 122, 583, 0, 0, 0, "", 0, 0, 0)
                lines(7) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603538), StringTable.ReadString(28406), 120, 586, 0, 0, 0, "", 0, 0, 0)
                state.Push(110, 110)
                lines(84) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' Check box 582063 goes in slot 13 here and in cases 39 and 40.
                lines(13) = state.BuildCheckBox(StringTable.ReadString(582063), 1, 226, 0, "", 0, 0)
                lines(12) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603826), 2, 126, 568, 150, 0, 0, "", 0, 0, 0)
                lines(86) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                state.SetPosition2(80)
                lines(17) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                ' This TextBox_3 line passes 346 and 420 and an empty second text. Cases 39 and 40
                ' repeat it unchanged in slot 18.
                lines(18) = state.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(605131), "", 346, 0, 420, 0, 0, "", 0, 0, 0, 0)
                state.Push(130, 110)
                lines(85) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                state.SaveState()
                lines(14) = state.BuildCheckBox(StringTable.ReadString(603859), 1, 226, 0, "", 0, 0)
                ' This case pairs ScaleElement with ZoomElement. ZoomElement is built only here,
                ' and cases 39 and 40 pair ScaleElement with CaptionElement.
                lines(24) = state.BuildLineCommand(KMPlotFileModule.PlotKind.ScaleElement, 25, lines, 0)
                state.RestoreState()
                state.SetCursorTop(328)
                lines(15) = state.BuildCheckBox(StringTable.ReadString(605154), 1, 226, 0, "", 0, 0)
                lines(28) = state.BuildLineCommand(KMPlotFileModule.PlotKind.ZoomElement, 29, lines, 0)
                ' BuildSpacer is called once in this file, with a negative value, and fills slot
                ' 40 between the plot commands and slot 73.
                lines(40) = state.BuildSpacer(-15)
                ' Slot 73 holds this check box, built after the spacer. In cases 35, 37, 39 and
                ' 40, slot 73 holds the opening heading.
                lines(73) = state.BuildCheckBox(StringTable.ReadString(605205), 1, 587, 0, "", 0, 0)
                lines(31) = state.BuildHeadingPanel(StringTable.ReadString(603950), 0, 0, 0)
                lines(32) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603999), 1, 1713, 822, 170, 0, 0, "", 0, 0, 0)
                state.Push(120, 220, True)
                lines(99) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' Keys 604040 and 14010 come here in the opposite order to cases 34 and 36. Cases
                ' 39 and 40 use this order.
                lines(100) = state.BuildCheckBox(StringTable.ReadString(604040), 0, 1361, 0, "", 0, 0)
                lines(101) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                ' The check boxes 605236 to 605313 in slots 102 to 105 are built only in this
                ' case.
                lines(102) = state.BuildCheckBox(StringTable.ReadString(605236), 0, 1361, 0, "", 0, 0)
                lines(103) = state.BuildCheckBox(StringTable.ReadString(605261), 0, 1361, 0, "", 0, 0)
                lines(104) = state.BuildCheckBox(StringTable.ReadString(605286), 0, 1361, 0, "", 0, 0)
                lines(105) = state.BuildCheckBox(StringTable.ReadString(605313), 0, 1361, 0, "", 0, 0)

                ReportPages.BuildSection(106, 107, 108, 109, 110, 111, 112, 113, 114, 115, 116, 117, 118, lines, state, False, False)

            Case 39
                title = StringTable.ReadString(580629)
                lastLine = 107
                ' The size is written as 107 rather than lastLine. Both values are the same now,
                ' and if lastLine changes this literal must change with it. The same applies in
                ' case 40.
                ReDim lines(107)
                ' Push(155, 110) opens both case 39 and case 40.
                state.Push(155, 110)
                lines(73) = state.BuildHeadingPanel(StringTable.ReadString(604728), 0, 0, 0)
                ' The multi-line variable box passes 824 here and 1252 in case 40. Otherwise the
                ' two calls match.
                lines(1) = state.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(605338), StringTable.ReadString(574220), 824, 3, 420, 0, 0, "", 0, 0)
                ' Check box 602977 (0, 581) is built in slot 2 in every case from 34 to 40 except
                ' 37.
                lines(2) = state.BuildCheckBox(StringTable.ReadString(602977), 0, 581, 0, "", 0, 0)
                lines(30) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603006), 0, 1711, 614, 250, 0, 0, "", 0, 0, 0)

                lines(74) = state.BuildHeadingPanel(StringTable.ReadString(603037), 0, 0, 0)
                lines(11) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603076), StringTable.ReadString(95152), 125, 584, 0, 0, 0, "", 0, 0, 0)
                ' Built early, heading 605387 takes slot 92, between the closing heading in 91 and
                ' the check box in 93.
                lines(92) = state.BuildHeadingPanel(StringTable.ReadString(605387), 0, 0, 0)
                ' This numeric line passes 1, 123, 610 and 150 and a trailing string, 605483. Case
                ' 40 passes 605704 there.
                lines(7) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(605454), 1, 123, 610, 150, 0, 0, StringTable.ReadString(605483), 0, 0, 0)
                lines(75) = state.BuildSubHeadingPanel(StringTable.ReadString(605528), 0, 0, 0, 0)
                ' After codes 124 and 609 this drop-down passes 0, 0 and 175.
                lines(8) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(605593), StringTable.ReadString(102417), 124, 609, 0, 0, 175, "", 0, 0, 0)
                state.Push(110, 110)
                lines(76) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lines(13) = state.BuildCheckBox(StringTable.ReadString(582063), 1, 226, 0, "", 0, 0)
                lines(12) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603826), 2, 126, 568, 150, 0, 0, "", 0, 0, 0)
                lines(78) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                state.SetPosition2(80)
                lines(17) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                lines(18) = state.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(605131), "", 346, 0, 420, 0, 0, "", 0, 0, 0, 0)
                ' Push(140, 110) opens the plot group here and in case 40.
                state.Push(140, 110)
                lines(77) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                state.SaveState()
                lines(14) = state.BuildCheckBox(StringTable.ReadString(603859), 1, 226, 0, "", 0, 0)
                lines(24) = state.BuildLineCommand(KMPlotFileModule.PlotKind.ScaleElement, 25, lines, 0)
                state.RestoreState()
                state.SetCursorTop(328)
                ' Check box 605644 is built only in cases 39 and 40, both times in slot 15.
                lines(15) = state.BuildCheckBox(StringTable.ReadString(605644), 1, 226, 0, "", 0, 0)
                lines(28) = state.BuildLineCommand(KMPlotFileModule.PlotKind.CaptionElement, 29, lines, 0)
                lines(31) = state.BuildHeadingPanel(StringTable.ReadString(604365), 0, 0, 0)
                lines(32) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603999), 1, 1712, 823, 170, 0, 0, "", 0, 0, 0)
                state.Push(120, 220, True)
                lines(91) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                lines(93) = state.BuildCheckBox(StringTable.ReadString(604040), 0, 1361, 0, "", 0, 0)
                ' The closing check boxes take slots 93 and 94, so they fit between heading 92 and
                ' the section starting at 95.
                lines(94) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)

                ' The section's indices 95 to 107 end at 107, the bound written literally in the
                ' ReDim above.
                ReportPages.BuildSection(95, 96, 97, 98, 99, 100, 101, 102, 103, 104, 105, 106, 107, lines, state, False, False)

            ' Every control case 40 shares with case 39 sits in the same slot, so the two cases
            ' can be compared slot by slot.
            Case 40
                title = StringTable.ReadString(580629)
                lastLine = 107
                ReDim lines(107)
                state.Push(155, 110)
                lines(73) = state.BuildHeadingPanel(StringTable.ReadString(604728), 0, 0, 0)
                ' BuildSizedLine takes eleven arguments and ends with the empty string and two
                ' zeros.
                lines(1) = state.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(605338), StringTable.ReadString(574220), 1252, 3, 420, 0, 0, "", 0, 0)
                lines(2) = state.BuildCheckBox(StringTable.ReadString(602977), 0, 581, 0, "", 0, 0)
                lines(30) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603006), 0, 1711, 614, 250, 0, 0, "", 0, 0, 0)

                lines(74) = state.BuildHeadingPanel(StringTable.ReadString(603037), 0, 0, 0)
                ' Case 40 differs from case 39 in three places. It adds the numeric line in slot 4
                ' and the drop-down in slot 9, and it uses different strings for the slot 7
                ' suffix, the sub-heading and the slot 8 second text.
                lines(4) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(605671), 1, 127, 611, 200, 0, 0, "", 0, 0, 0)
                lines(11) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(603076), StringTable.ReadString(95152), 125, 584, 0, 0, 0, "", 0, 0, 0)
                lines(92) = state.BuildHeadingPanel(StringTable.ReadString(605387), 0, 0, 0)
                lines(7) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(605454), 1, 123, 610, 150, 0, 0, StringTable.ReadString(605704), 0, 0, 0)
                lines(75) = state.BuildSubHeadingPanel(StringTable.ReadString(605767), 0, 0, 0, 0)
                lines(8) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(605593), StringTable.ReadString(605834), 124, 609, 0, 0, 175, "", 0, 0, 0)
                ' The slot 9 drop-down passes 124 like slot 8, but 612 in place of 609, followed
                ' by the same 0, 0 and 175.
                lines(9) = state.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(605841), StringTable.ReadString(102431), 124, 612, 0, 0, 175, "", 0, 0, 0)
                state.Push(110, 110)
                lines(76) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lines(13) = state.BuildCheckBox(StringTable.ReadString(582063), 1, 226, 0, "", 0, 0)
                lines(12) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603826), 2, 126, 568, 150, 0, 0, "", 0, 0, 0)
                lines(78) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                state.SetPosition2(80)
                lines(17) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                lines(18) = state.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(605131), "", 346, 0, 420, 0, 0, "", 0, 0, 0, 0)
                state.Push(140, 110)
                lines(77) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                state.SaveState()
                lines(14) = state.BuildCheckBox(StringTable.ReadString(603859), 1, 226, 0, "", 0, 0)
                lines(24) = state.BuildLineCommand(KMPlotFileModule.PlotKind.ScaleElement, 25, lines, 0)
                state.RestoreState()
                state.SetCursorTop(328)
                lines(15) = state.BuildCheckBox(StringTable.ReadString(605644), 1, 226, 0, "", 0, 0)
                lines(28) = state.BuildLineCommand(KMPlotFileModule.PlotKind.CaptionElement, 29, lines, 0)
                lines(31) = state.BuildHeadingPanel(StringTable.ReadString(604365), 0, 0, 0)
                lines(32) = state.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(603999), 1, 1712, 823, 170, 0, 0, "", 0, 0, 0)
                state.Push(120, 220, True)
                lines(91) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                lines(93) = state.BuildCheckBox(StringTable.ReadString(604040), 0, 1361, 0, "", 0, 0)
                ' Slot 94 is the last check box, so slots 95 to 107 remain for the section.
                lines(94) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)

                ReportPages.BuildSection(95, 96, 97, 98, 99, 100, 101, 102, 103, 104, 105, 106, 107, lines, state, False, False)
        End Select
    End Sub
End Module
End Namespace
