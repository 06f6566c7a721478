' Fills in one report dialog's controls, chosen by a procedure number. FillControls selects a
' Case, writes the caller's title, slot count and slot array, and stores in numbered slots the
' strings that LayoutState builder methods return. Every visible text comes from
' StringTable.ReadString through a numeric key, so no wording is written out here. The same layout
' object is passed to every call, and the calls placed between builders (Push, Deactivate and
' Activate, SaveState and RestoreState, SetCursorTop, CaptureSnapshot and RestoreSnapshot,
' SetBoundaries, SetPosition2) take no slot numbers, so the order of calls itself carries the
' placement. Slot numbers already built are handed back to the layout through AddExtra, and cases
' 306 and 308 pass a run of thirteen slot numbers to ReportPages.BuildSection.
Imports ZENDEZO.Enums

Namespace Reporting
''' <summary>
''' Declares no fields, so nothing is kept between calls. Everything a call produces goes out
''' through the ByRef arguments and through the layout object's own methods.
''' </summary>
Module DialogLayouts2

    ''' <summary>
    ''' Every output is a ByRef argument: title and itemCount are overwritten, items is replaced
    ''' with a new array, and layout is changed only through its methods. The slot index identifies
    ''' a control to the caller, and the same index often names the same control in related cases
    ''' (slot 10 is the first heading in 300, 301 and 302). Renumbering a slot in one case can
    ''' therefore break its agreement with sibling cases. Slots that no statement fills keep
    ''' Nothing, the default for a String array element.
    ''' </summary>
    Public Sub FillControls(ByRef procedureId As Integer, ByRef title As String, ByRef itemCount As Integer, ByRef items As String(), ByRef layout As PanelLoader.LayoutState)
        ' There is no Case Else and no Case 304. Any procedureId other than 300 to 303 or 305 to
        ' 309 leaves title, itemCount, items and layout as the caller passed them, and no error is
        ' raised. procedureId is only read, never assigned.
        Select Case procedureId
            Case 300
                ' Cases 300, 301 and 302 share this title key and the slot count of 80. Cases 303,
                ' 305 and 307 share a different title key.
                title = StringTable.ReadString(709025)
                itemCount = 80
                ' ReDim takes an upper bound, not a length, so itemCount 80 gives 81 slots
                ' numbered 0 to 80. Without Preserve the earlier contents are dropped. Because
                ' items is ByRef, the caller receives the new array.
                ReDim items(itemCount)

                ' topp is 135 and top is 135 + 80 = 215. topp goes to slot 20's seventh argument,
                ' top goes to slots 15, 16 and 14, and topp + 200 = 335 goes to the two lines
                ' built while deactivated (slots 21 and 3). Case 301 repeats this block with 145
                ' (top 225, offset 345), and Case 302 with 165 (top 225 through an offset of 60,
                ' offset 365), so a spacing change made here usually needs the same change there.
                Dim topp As Integer = 135 : Dim top As Integer = topp + 80
                ' Each Push starts a new group and takes two numbers. This case uses 135/150, then
                ' 110/110, 140/110, 115/110 and 170/250, and passes True as a third argument only
                ' on the first and the last.
                layout.Push(topp, 150, True)
                ' Slot numbers do not follow call order: slot 10 is built first, then 1, 5, 17, 18
                ' and 19. Moving a line changes the build order while its slot number stays the
                ' same, so reordering and renumbering are separate edits.
                items(10) = layout.BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)
                items(1) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(709128), StringTable.ReadString(574220), 1623, 3, 400, 0, 0, "", 0, 0)
                items(5) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(709153), 0, 1399, 1624, 300, 0, 0, "", 0, 0, 0)
                ' Slots 17 to 19 (a sub-heading, one numeric line and one text line) get identical
                ' arguments in cases 300, 301 and 302.
                items(17) = layout.BuildSubHeadingPanel(StringTable.ReadString(709192), 0, 0, 0, 0)
                items(18) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(709271), 2, 1404, 1737, 400, 0, 0, StringTable.ReadString(709294), 0, 0, 0)
                items(19) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709321), StringTable.ReadString(28406), 1405, 1637, 0, 0, 0, "", 0, 0, 0)
                items(13) = layout.BuildHeadingPanel(StringTable.ReadString(709356), 0, 0, 0)
                ' Among the text lines built while active in this group, only slot 20 passes topp
                ' as its seventh argument. The three after the next sub-heading pass top, and the
                ' others pass 0.
                items(20) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709425), StringTable.ReadString(583706), 1406, 1630, 0, 0, topp, "", 0, 0, 0)
                ' Deactivate and Activate bracket one or more builders throughout this routine,
                ' and each Deactivate here is followed by an Activate. Every builder called
                ' between them gets an explicit nonzero position argument (here topp + 200 and
                ' 30), while most builders called while active pass 0 in those places. Keep that
                ' pairing when moving or adding a deactivated control.
                layout.Deactivate()
                ' Slots 21 and 3 reuse label key 709462 with different text keys and key pairs
                ' (1407/1631 and 1397/1621). Both sit at topp + 200 with 30.
                items(21) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709462), StringTable.ReadString(20641), 1407, 1631, 0, topp + 200, 30, "", 0, 0, 0)
                layout.Activate()
                items(55) = layout.BuildSubHeadingPanel(StringTable.ReadString(709481), 0, 0, 0, 0)
                items(15) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709552), StringTable.ReadString(586917), 1403, 1628, 0, 0, top, "", 0, 0, 0)
                items(16) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709609), StringTable.ReadString(586917), 1403, 1629, 0, 0, top, "", 0, 0, 0)
                items(14) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709672), StringTable.ReadString(5938), 1402, 1627, 0, 0, top, "", 0, 0, 0)
                items(6) = layout.BuildHeadingPanel(StringTable.ReadString(709741), 0, 0, 0)
                items(9) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(709824), 1, 1400, 1625, 150, 0, 0, StringTable.ReadString(709851), 0, 0, 0)
                items(11) = layout.BuildSubHeadingPanel(StringTable.ReadString(709890), 0, 0, 0, 0)
                items(12) = layout.BuildSubHeadingPanel(StringTable.ReadString(709925), 0, 0, 0, 0)
                items(8) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(506851), StringTable.ReadString(709958), 1401, 1626, 400, 0, 0, "", 0, 0, 0)
                items(2) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(710007), StringTable.ReadString(593436), 1396, 1620, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(3) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709462), StringTable.ReadString(20632), 1397, 1621, 0, topp + 200, 30, "", 0, 0, 0)
                layout.Activate()
                items(4) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(507989), StringTable.ReadString(102431), 1398, 1622, 0, 0, 0, "", 0, 0, 0)
                ' Second group: two headings, each over its own controls. Here the Push passes no
                ' True flag; Case 302 passes True at the same point.
                layout.Push(110, 110)
                items(38) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' The three option checkboxes use consecutive keys 1633, 1634 and 1635, and each
                ' passes 1 as its second argument.
                items(37) = layout.BuildCheckBox(StringTable.ReadString(635239), 1, 1633, 0, "", 0, 0)
                items(22) = layout.BuildCheckBox(StringTable.ReadString(710044), 1, 1634, 0, "", 0, 0)
                items(23) = layout.BuildCheckBox(StringTable.ReadString(710107), 1, 1635, 0, "", 0, 0)
                items(36) = layout.BuildHeadingPanel(StringTable.ReadString(593127), 0, 0, 0)
                ' Slot 40 passes 60, 0 and 118 where most text lines pass zeros, and the label in
                ' slot 39, built right after it while deactivated, is given 215. The same
                ' text-line-plus-label pair (key 1602, text key 6084, label key 29421) appears in
                ' Case 303 (90 and 130, label at 257), Case 307 (label at 388) and Case 308 (label
                ' at 335).
                items(40) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 1636, 60, 0, 118, "", 0, 0, 0)
                layout.Deactivate()
                items(39) = layout.BuildLabel(StringTable.ReadString(29421), 215, 0, 0, 0)
                layout.Activate()
                layout.Push(140, 110)
                items(30) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                ' The six numeric lines share keys 1607 and 76 and size 120. Only the third
                ' argument varies: 0 for slot 50 and 6 for the others. Key 1607 recurs in most
                ' numeric groups of this routine.
                items(31) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710132), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(50) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710141), 0, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(35) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598137), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(32) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(657359), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(33) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710150), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(34) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(577101), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                ' SavePosition is called after the Push but before the heading. In this routine
                ' only cases 300, 301, 302 and 308 call it.
                layout.Push(115, 110)
                layout.SavePosition()
                items(44) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' SaveState comes after heading 44, so each RestoreState below brings back the
                ' state saved at this point. The first block (47, 51, 52 and the histogram
                ' command) is built from the saved state, the second (48, 53, 54 and the
                ' probability command) after restoring and moving to top 330, and the third (49
                ' and the scatter command) at top 35 with no RestoreState before it.
                layout.SaveState()
                items(47) = layout.BuildCheckBox(StringTable.ReadString(710175), 1, 108, 0, "", 0, 0)
                items(51) = layout.BuildCheckBox(StringTable.ReadString(710228), 1, 108, 0, "", 0, 0)
                items(52) = layout.BuildCheckBox(StringTable.ReadString(710281), 0, 108, 0, "", 0, 0)
                ' Each command builder receives the whole items array and a second slot number (25
                ' here, 29 and 42 below). None of those second slots is assigned by a statement in
                ' this case, yet each is listed to AddExtra next to its command slot. Changing one
                ' of the two numbers without the other breaks that pairing.
                items(24) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 25, items, 0)
                layout.RestoreState()
                layout.SetCursorTop(330)
                items(48) = layout.BuildCheckBox(StringTable.ReadString(710340), 1, 108, 0, "", 0, 0)
                items(53) = layout.BuildCheckBox(StringTable.ReadString(710407), 1, 108, 0, "", 0, 0)
                items(54) = layout.BuildCheckBox(StringTable.ReadString(710474), 0, 108, 0, "", 0, 0)
                items(28) = layout.BuildProbCommand(_ProbPlotSubType.FromProcedure, 29, items, 0, 0)
                layout.SetCursorTop(35)
                items(49) = layout.BuildCheckBox(StringTable.ReadString(710545), 1, 108, 0, "", 0, 0)
                items(41) = layout.BuildScatterCommand(_PlotSubType.BoxCoxLambda, 42, items, 0, 0, 1, 1)
                ' The list matches this group: every slot built after SaveState, in build order,
                ' with each command's second slot right after it (24 then 25, 28 then 29, 41 then
                ' 42). Heading 44, built before SaveState, is not included. A control added to or
                ' removed from the group needs the same change here for the list to keep matching.
                layout.AddExtra(New Integer() {47, 51, 52, 24, 25, 48, 53, 54, 28, 29, 49, 41, 42})

                ' Last group. Slots 57 and 58 pass 170 as their seventh argument, the same number
                ' as the first argument of this Push.
                layout.Push(170, 250, True)
                items(43) = layout.BuildHeadingPanel(StringTable.ReadString(710570), 0, 0, 0)
                items(57) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710653), 4, 1607, 76, 120, 0, 170, "", 0, 0, 0)
                items(58) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710700), 4, 1607, 76, 120, 0, 170, "", 0, 0, 0)
                items(56) = layout.BuildHeadingPanel(StringTable.ReadString(710747), 0, 0, 0)
                ' The text lines here share 1632 as their fifth argument and differ in their
                ' fourth key (1410, 1417, 1409, 1415, 1416, then 1411 to 1414). Across cases 300,
                ' 301 and 302, this group differs only in slots 59, 68, 66 and 67; slots 61 to 65
                ' are identical in all three.
                items(59) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(710800), StringTable.ReadString(710853), 1410, 1632, 400, 0, 0, "", 0, 0, 0)
                items(68) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(710910), StringTable.ReadString(710963), 1417, 1632, 400, 0, 0, "", 0, 0, 0)
                items(61) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711002), StringTable.ReadString(711029), 1409, 1632, 0, 0, 0, "", 0, 0, 0)
                items(66) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711054), StringTable.ReadString(711099), 1415, 1632, 0, 0, 0, "", 0, 0, 0)
                items(67) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711154), StringTable.ReadString(711199), 1416, 1632, 0, 0, 0, "", 0, 0, 0)
                items(62) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711266), StringTable.ReadString(573838), 1411, 1632, 0, 0, 0, "", 0, 0, 0)
                items(63) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711301), StringTable.ReadString(573792), 1412, 1632, 0, 0, 0, "", 0, 0, 0)
                items(64) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711338), StringTable.ReadString(573809), 1413, 1632, 0, 0, 0, "", 0, 0, 0)
                items(65) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711387), StringTable.ReadString(130270), 1414, 1632, 0, 0, 0, "", 0, 0, 0)

            ' Case 301 repeats Case 300 almost line for line. The differences: topp is 145 (top
            ' 225, offset 345); a BuildRow in slot 70 opens the first group; the first heading is
            ' followed by slots 71, 72, 73, 5 and 7 where 300 had slots 1 and 5; and the last
            ' group uses other keys for slots 59, 68, 66 and 67. No statement here fills slot 1.
            Case 301
                title = StringTable.ReadString(709025)
                itemCount = 80
                ReDim items(itemCount)

                Dim topp As Integer = 145 : Dim top As Integer = topp + 80
                layout.Push(topp, 150, True)
                ' BuildRow takes two strings, two numeric keys and two numbers (95 and 420 here).
                ' The same call shape opens cases 303 (95, 400), 305 (95, 420) and 307 (130, 470).
                items(70) = layout.BuildRow(StringTable.ReadString(579527), 0, 1395, 1616, StringTable.ReadString(711424), 95, 420)
                items(10) = layout.BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)
                ' Slots 71 and 73 are sized multi-line boxes at 420, and slot 72 between them is a
                ' single-variable box sized 200. Slot 5, which Case 300 builds with
                ' BuildNumericLine, is a single-variable text box here.
                items(71) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(574177), StringTable.ReadString(574220), 1618, 3, 420, 0, 0, "", 0, 0)
                items(72) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574324), StringTable.ReadString(574452), 1619, 200, 0, 0, "", 0, 0, 0)
                items(73) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(578964), StringTable.ReadString(579571), 1617, 3, 420, 0, 0, "", 0, 0)
                ' Slots 5 and 7 share the text key 574452 used by slot 72, but pass the small keys
                ' 8 and 9 where their neighbours pass keys above 1600.
                items(5) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(583944), StringTable.ReadString(574452), 8, 200, 0, 0, "", 0, 0, 0)
                items(7) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(583979), StringTable.ReadString(574452), 9, 200, 0, 0, "", 0, 0, 0)
                items(17) = layout.BuildSubHeadingPanel(StringTable.ReadString(709192), 0, 0, 0, 0)
                items(18) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(709271), 2, 1404, 1737, 400, 0, 0, StringTable.ReadString(709294), 0, 0, 0)
                items(19) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709321), StringTable.ReadString(28406), 1405, 1637, 0, 0, 0, "", 0, 0, 0)
                items(13) = layout.BuildHeadingPanel(StringTable.ReadString(709356), 0, 0, 0)
                ' From here to the end of this case, the calls match Case 300 except for the
                ' values of topp and top and the four final-group slots.
                items(20) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709425), StringTable.ReadString(583706), 1406, 1630, 0, 0, topp, "", 0, 0, 0)
                layout.Deactivate()
                items(21) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709462), StringTable.ReadString(20641), 1407, 1631, 0, topp + 200, 30, "", 0, 0, 0)
                layout.Activate()
                items(55) = layout.BuildSubHeadingPanel(StringTable.ReadString(709481), 0, 0, 0, 0)
                items(15) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709552), StringTable.ReadString(586917), 1403, 1628, 0, 0, top, "", 0, 0, 0)
                items(16) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709609), StringTable.ReadString(586917), 1403, 1629, 0, 0, top, "", 0, 0, 0)
                items(14) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709672), StringTable.ReadString(5938), 1402, 1627, 0, 0, top, "", 0, 0, 0)
                items(6) = layout.BuildHeadingPanel(StringTable.ReadString(709741), 0, 0, 0)
                items(9) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(709824), 1, 1400, 1625, 150, 0, 0, StringTable.ReadString(709851), 0, 0, 0)
                items(11) = layout.BuildSubHeadingPanel(StringTable.ReadString(709890), 0, 0, 0, 0)
                items(12) = layout.BuildSubHeadingPanel(StringTable.ReadString(709925), 0, 0, 0, 0)
                items(8) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(506851), StringTable.ReadString(709958), 1401, 1626, 400, 0, 0, "", 0, 0, 0)
                items(2) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(710007), StringTable.ReadString(593436), 1396, 1620, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(3) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709462), StringTable.ReadString(20632), 1397, 1621, 0, topp + 200, 30, "", 0, 0, 0)
                layout.Activate()
                items(4) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(507989), StringTable.ReadString(102431), 1398, 1622, 0, 0, 0, "", 0, 0, 0)
                layout.Push(110, 110)
                items(38) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                items(37) = layout.BuildCheckBox(StringTable.ReadString(635239), 1, 1633, 0, "", 0, 0)
                items(22) = layout.BuildCheckBox(StringTable.ReadString(710044), 1, 1634, 0, "", 0, 0)
                items(23) = layout.BuildCheckBox(StringTable.ReadString(710107), 1, 1635, 0, "", 0, 0)
                items(36) = layout.BuildHeadingPanel(StringTable.ReadString(593127), 0, 0, 0)
                items(40) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 1636, 60, 0, 118, "", 0, 0, 0)
                layout.Deactivate()
                items(39) = layout.BuildLabel(StringTable.ReadString(29421), 215, 0, 0, 0)
                layout.Activate()
                layout.Push(140, 110)
                items(30) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                items(31) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710132), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(50) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710141), 0, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(35) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598137), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(32) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(657359), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(33) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710150), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(34) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(577101), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                ' This plot group is identical to Case 300's, including the cursor tops 330 and 35
                ' and the AddExtra list.
                layout.Push(115, 110)
                layout.SavePosition()
                items(44) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                layout.SaveState()
                items(47) = layout.BuildCheckBox(StringTable.ReadString(710175), 1, 108, 0, "", 0, 0)
                items(51) = layout.BuildCheckBox(StringTable.ReadString(710228), 1, 108, 0, "", 0, 0)
                items(52) = layout.BuildCheckBox(StringTable.ReadString(710281), 0, 108, 0, "", 0, 0)
                items(24) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 25, items, 0)
                layout.RestoreState()
                layout.SetCursorTop(330)
                items(48) = layout.BuildCheckBox(StringTable.ReadString(710340), 1, 108, 0, "", 0, 0)
                items(53) = layout.BuildCheckBox(StringTable.ReadString(710407), 1, 108, 0, "", 0, 0)
                items(54) = layout.BuildCheckBox(StringTable.ReadString(710474), 0, 108, 0, "", 0, 0)
                items(28) = layout.BuildProbCommand(_ProbPlotSubType.FromProcedure, 29, items, 0, 0)
                layout.SetCursorTop(35)
                items(49) = layout.BuildCheckBox(StringTable.ReadString(710545), 1, 108, 0, "", 0, 0)
                items(41) = layout.BuildScatterCommand(_PlotSubType.BoxCoxLambda, 42, items, 0, 0, 1, 1)
                layout.AddExtra(New Integer() {47, 51, 52, 24, 25, 48, 53, 54, 28, 29, 49, 41, 42})

                layout.Push(170, 250, True)
                items(43) = layout.BuildHeadingPanel(StringTable.ReadString(710570), 0, 0, 0)
                items(57) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710653), 4, 1607, 76, 120, 0, 170, "", 0, 0, 0)
                items(58) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710700), 4, 1607, 76, 120, 0, 170, "", 0, 0, 0)
                items(56) = layout.BuildHeadingPanel(StringTable.ReadString(710747), 0, 0, 0)
                ' Slots 59 (key 1420), 68 (label key 711599), 66 (key 1418) and 67 (key 1419) are
                ' where this group departs from Case 300.
                items(59) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711497), StringTable.ReadString(711550), 1420, 1632, 400, 0, 0, "", 0, 0, 0)
                items(68) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711599), StringTable.ReadString(710963), 1417, 1632, 400, 0, 0, "", 0, 0, 0)
                items(61) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711002), StringTable.ReadString(711029), 1409, 1632, 0, 0, 0, "", 0, 0, 0)
                items(66) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711652), StringTable.ReadString(711697), 1418, 1632, 0, 0, 0, "", 0, 0, 0)
                items(67) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711744), StringTable.ReadString(711789), 1419, 1632, 0, 0, 0, "", 0, 0, 0)
                items(62) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711266), StringTable.ReadString(573838), 1411, 1632, 0, 0, 0, "", 0, 0, 0)
                items(63) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711301), StringTable.ReadString(573792), 1412, 1632, 0, 0, 0, "", 0, 0, 0)
                items(64) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711338), StringTable.ReadString(573809), 1413, 1632, 0, 0, 0, "", 0, 0, 0)
                items(65) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711387), StringTable.ReadString(130270), 1414, 1632, 0, 0, 0, "", 0, 0, 0)

            ' Case 302 also follows Case 300, with these changes. toppAT is 165, and the combo top
            ' is toppAT + 60 rather than + 80. Slots 1 and 5 use other builders, keys and sizes.
            ' The second group's Push passes True. Slot 49's checkbox has its own label key. The
            ' final group changes slots 59, 68, 66 and 67 again.
            Case 302
                title = StringTable.ReadString(709025)
                itemCount = 80
                ReDim items(itemCount)

                ' toppAT is 165, topAT is 165 + 60 = 225, and toppAT + 200 = 365. The combos in
                ' slots 15, 16 and 14 therefore get the same 225 as in Case 301, even though the
                ' group opens at a different top.
                Dim toppAT As Integer = 165 : Dim topAT As Integer = toppAT + 60
                layout.Push(toppAT, 150, True)
                items(10) = layout.BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)
                ' Slot 1 passes keys 222 and 0 and size 390, where Case 300 passes 1623, 3 and
                ' 400.
                items(1) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(648690), StringTable.ReadString(574220), 222, 0, 390, 0, 0, "", 0, 0)
                items(5) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(648741), StringTable.ReadString(574452), 1567, 200, 0, 0, "", 0, 0, 0)
                items(17) = layout.BuildSubHeadingPanel(StringTable.ReadString(709192), 0, 0, 0, 0)
                items(18) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(709271), 2, 1404, 1737, 400, 0, 0, StringTable.ReadString(709294), 0, 0, 0)
                items(19) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709321), StringTable.ReadString(28406), 1405, 1637, 0, 0, 0, "", 0, 0, 0)
                items(13) = layout.BuildHeadingPanel(StringTable.ReadString(709356), 0, 0, 0)
                items(20) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709425), StringTable.ReadString(583706), 1406, 1630, 0, 0, toppAT, "", 0, 0, 0)
                layout.Deactivate()
                items(21) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709462), StringTable.ReadString(20641), 1407, 1631, 0, toppAT + 200, 30, "", 0, 0, 0)
                layout.Activate()
                items(55) = layout.BuildSubHeadingPanel(StringTable.ReadString(709481), 0, 0, 0, 0)
                items(15) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709552), StringTable.ReadString(586917), 1403, 1628, 0, 0, topAT, "", 0, 0, 0)
                items(16) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709609), StringTable.ReadString(586917), 1403, 1629, 0, 0, topAT, "", 0, 0, 0)
                items(14) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709672), StringTable.ReadString(5938), 1402, 1627, 0, 0, topAT, "", 0, 0, 0)
                items(6) = layout.BuildHeadingPanel(StringTable.ReadString(709741), 0, 0, 0)
                items(9) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(709824), 1, 1400, 1625, 150, 0, 0, StringTable.ReadString(709851), 0, 0, 0)
                items(11) = layout.BuildSubHeadingPanel(StringTable.ReadString(709890), 0, 0, 0, 0)
                items(12) = layout.BuildSubHeadingPanel(StringTable.ReadString(709925), 0, 0, 0, 0)
                items(8) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(506851), StringTable.ReadString(709958), 1401, 1626, 400, 0, 0, "", 0, 0, 0)
                items(2) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(710007), StringTable.ReadString(593436), 1396, 1620, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(3) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(709462), StringTable.ReadString(20632), 1397, 1621, 0, toppAT + 200, 30, "", 0, 0, 0)
                layout.Activate()
                items(4) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(507989), StringTable.ReadString(102431), 1398, 1622, 0, 0, 0, "", 0, 0, 0)
                ' Among cases 300 to 302, only this case's Push for the options group carries
                ' True.
                layout.Push(110, 110, True)
                items(38) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                items(37) = layout.BuildCheckBox(StringTable.ReadString(635239), 1, 1633, 0, "", 0, 0)
                items(22) = layout.BuildCheckBox(StringTable.ReadString(710044), 1, 1634, 0, "", 0, 0)
                items(23) = layout.BuildCheckBox(StringTable.ReadString(710107), 1, 1635, 0, "", 0, 0)
                items(36) = layout.BuildHeadingPanel(StringTable.ReadString(593127), 0, 0, 0)
                items(40) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 1636, 60, 0, 118, "", 0, 0, 0)
                layout.Deactivate()
                items(39) = layout.BuildLabel(StringTable.ReadString(29421), 215, 0, 0, 0)
                layout.Activate()
                layout.Push(140, 110)
                items(30) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                items(31) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710132), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(50) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710141), 0, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(35) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598137), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(32) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(657359), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(33) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710150), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(34) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(577101), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                layout.Push(115, 110)
                layout.SavePosition()
                items(44) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                layout.SaveState()
                items(47) = layout.BuildCheckBox(StringTable.ReadString(710175), 1, 108, 0, "", 0, 0)
                items(51) = layout.BuildCheckBox(StringTable.ReadString(710228), 1, 108, 0, "", 0, 0)
                items(52) = layout.BuildCheckBox(StringTable.ReadString(710281), 0, 108, 0, "", 0, 0)
                items(24) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 25, items, 0)
                layout.RestoreState()
                layout.SetCursorTop(330)
                items(48) = layout.BuildCheckBox(StringTable.ReadString(710340), 1, 108, 0, "", 0, 0)
                items(53) = layout.BuildCheckBox(StringTable.ReadString(710407), 1, 108, 0, "", 0, 0)
                items(54) = layout.BuildCheckBox(StringTable.ReadString(710474), 0, 108, 0, "", 0, 0)
                items(28) = layout.BuildProbCommand(_ProbPlotSubType.FromProcedure, 29, items, 0, 0)
                layout.SetCursorTop(35)
                ' Slot 49's checkbox reads label key 711848 here, instead of the 710545 used by
                ' cases 300 and 301.
                items(49) = layout.BuildCheckBox(StringTable.ReadString(711848), 1, 108, 0, "", 0, 0)
                items(41) = layout.BuildScatterCommand(_PlotSubType.BoxCoxLambda, 42, items, 0, 0, 1, 1)
                layout.AddExtra(New Integer() {47, 51, 52, 24, 25, 48, 53, 54, 28, 29, 49, 41, 42})

                layout.Push(170, 250, True)
                items(43) = layout.BuildHeadingPanel(StringTable.ReadString(710570), 0, 0, 0)
                items(57) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710653), 4, 1607, 76, 120, 0, 170, "", 0, 0, 0)
                items(58) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710700), 4, 1607, 76, 120, 0, 170, "", 0, 0, 0)
                items(56) = layout.BuildHeadingPanel(StringTable.ReadString(710747), 0, 0, 0)
                items(59) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711497), StringTable.ReadString(711550), 1420, 1632, 400, 0, 0, "", 0, 0, 0)
                ' Slot 68 pairs key 1421 with text key 711873, and neither is used by cases 300 or
                ' 301.
                items(68) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711599), StringTable.ReadString(711873), 1421, 1632, 400, 0, 0, "", 0, 0, 0)
                items(61) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711002), StringTable.ReadString(711029), 1409, 1632, 0, 0, 0, "", 0, 0, 0)
                items(66) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711652), StringTable.ReadString(711932), 1418, 1632, 0, 0, 0, "", 0, 0, 0)
                items(67) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711744), StringTable.ReadString(711993), 1419, 1632, 0, 0, 0, "", 0, 0, 0)
                items(62) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711266), StringTable.ReadString(573838), 1411, 1632, 0, 0, 0, "", 0, 0, 0)
                items(63) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711301), StringTable.ReadString(573792), 1412, 1632, 0, 0, 0, "", 0, 0, 0)
                items(64) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711338), StringTable.ReadString(573809), 1413, 1632, 0, 0, 0, "", 0, 0, 0)
                items(65) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(711387), StringTable.ReadString(130270), 1414, 1632, 0, 0, 0, "", 0, 0, 0)

            ' Case 303 has 157 slots (0 to 156), and slot 156 is filled by the numeric group
            ' below. It builds four groups: inputs, options, numeric settings and plots.
            Case 303
                title = StringTable.ReadString(574063)
                itemCount = 156
                ReDim items(itemCount)

                ' The opening Push uses 150/220 with True, and the BuildRow in slot 122 uses sizes
                ' 95 and 400.
                layout.Push(150, 220, True)
                items(122) = layout.BuildRow(StringTable.ReadString(579527), 0, 1423, 1638, StringTable.ReadString(583812), 95, 400)
                items(81) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                items(63) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(712058), StringTable.ReadString(574220), 1642, 2, 320, 0, 0, "", 0, 0)
                items(126) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(712105), StringTable.ReadString(574452), 1643, 0, 0, 0, "", 0, 0, 0)
                ' Slots 123 and 124 pass 190 as the seventh argument, while slot 126 above passes
                ' 0 there. The sized box in slot 125 passes 140 in the same place.
                items(123) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(712138), StringTable.ReadString(574452), 1640, 0, 0, 190, "", 0, 0, 0)
                items(124) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(712197), StringTable.ReadString(574452), 1641, 0, 0, 190, "", 0, 0, 0)
                items(125) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(712256), StringTable.ReadString(579571), 1639, 3, 320, 0, 140, "", 0, 0)
                layout.Push(115, 110, True)
                items(82) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' The three option checkboxes share key 1644. Slots 128 and 131 carry a fifth
                ' string argument, and slot 127 passes an empty string there.
                items(128) = layout.BuildCheckBox(StringTable.ReadString(712299), 1, 1644, 0, StringTable.ReadString(712380), 0, 0)
                items(127) = layout.BuildCheckBox(StringTable.ReadString(712391), 1, 1644, 0, "", 0, 0)
                items(131) = layout.BuildCheckBox(StringTable.ReadString(712514), 1, 1644, 0, StringTable.ReadString(585855), 0, 0)
                items(134) = layout.BuildHeadingPanel(StringTable.ReadString(712613), 0, 0, 0)
                ' Slot 142 and the deactivated label in slot 143 (at 257) form the same pair as
                ' slots 40 and 39 in cases 300 to 302, with 90 and 130 in place of 60 and 118.
                ' Slots 70 and 149 below repeat the text-line shape with key 9 and text key
                ' 575861, but use different fifth keys (1646 and 54).
                items(142) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 1645, 90, 0, 130, "", 0, 0, 0)
                layout.Deactivate()
                items(143) = layout.BuildLabel(StringTable.ReadString(29421), 257, 0, 0, 0)
                layout.Activate()
                items(70) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(579411), StringTable.ReadString(575861), 9, 1646, 90, 0, 130, "", 0, 0, 0)
                items(149) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(580190), StringTable.ReadString(575861), 9, 54, 90, 0, 130, "", 0, 0, 0)
                ' Six numeric lines share 1607, 76 and 120. Their third arguments run 6, 0, 0, 6,
                ' 6 and 5, and slot 156, the array's last, is filled here.
                layout.Push(150, 110)
                items(150) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                items(155) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(701471), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(151) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(712668), 0, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(152) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(657359), 0, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(156) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(710150), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(153) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(617370), 6, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                items(154) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(577101), 5, 1607, 76, 120, 0, 0, "", 0, 0, 0)
                layout.Push(115, 110)
                ' Heading 83 holds one checkbox and a scatter command that receives slots 137 and
                ' 138. Heading 139 is built before SaveState, so the three blocks that follow all
                ' restore to the state saved just after it.
                items(83) = layout.BuildHeadingPanel(StringTable.ReadString(712713), 0, 0, 0)
                items(136) = layout.BuildCheckBox(StringTable.ReadString(635338), 1, 226, 0, "", 0, 0)
                items(137) = layout.BuildScatterCommand(_PlotSubType.OneGroupTrendLine, 138, items, 0, 0, 0, 0)
                items(139) = layout.BuildHeadingPanel(StringTable.ReadString(712752), 0, 0, 0)
                ' One SaveState serves two RestoreState calls. The histogram pair (76, with
                ' command 24 and slot 25) starts from the saved state, the probability pair (77,
                ' with 28 and 29) restores and moves to top 230, and the box-plot pair (78, with
                ' 35 and 36) restores again and moves to top 440.
                layout.SaveState()
                items(76) = layout.BuildCheckBox(StringTable.ReadString(39448), 1, 108, 0, "", 0, 0)
                items(24) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 25, items, 0)
                layout.RestoreState()
                layout.SetCursorTop(230)
                items(77) = layout.BuildCheckBox(StringTable.ReadString(320319), 1, 108, 0, "", 0, 0)
                items(28) = layout.BuildProbCommand(_ProbPlotSubType.ManyGroups, 29, items, 0, 0)
                layout.RestoreState()
                layout.SetCursorTop(440)
                items(78) = layout.BuildCheckBox(StringTable.ReadString(39289), 1, 108, 0, "", 0, 0)
                ' BuildPlotCommand takes a button type, a second slot (36 here), the items array
                ' and eight numbers. Cases 305 and 309 call it the same way with other button
                ' types.
                items(35) = layout.BuildPlotCommand(_ButtonType.ButtonBoxPlot1_61, 36, items, 0, 0, 0, 1, 1, 0, 0, 0)

            ' Case 305 has 152 slots (0 to 151). The highest slot it fills by statement is 145,
            ' the heading built from key 712840.
            Case 305
                title = StringTable.ReadString(574063)
                itemCount = 151
                ReDim items(itemCount)

                ' The opening Push uses 150/200 with True, and the BuildRow in slot 92 uses sizes
                ' 95 and 420, like Case 301.
                layout.Push(150, 200, True)
                items(92) = layout.BuildRow(StringTable.ReadString(579527), 0, 1520, 2236, StringTable.ReadString(712805), 95, 420)
                items(127) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                ' Slot 95 and text box 22 both pass 180 in the seventh place, while the next three
                ' input lines pass 0 there.
                items(95) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(578964), StringTable.ReadString(579571), 2237, 3, 390, 0, 180, "", 0, 0)
                items(22) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594699), StringTable.ReadString(574783), 140, 200, 0, 180, "", 0, 0, 0)
                items(6) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(574177), StringTable.ReadString(574220), 2238, 3, 390, 0, 0, "", 0, 0)
                items(7) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(618737), StringTable.ReadString(574452), 2239, 180, 0, 0, "", 0, 0, 0)
                items(1) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(633608), StringTable.ReadString(574452), 2240, 180, 0, 0, "", 0, 0, 0)
                layout.Push(120, 110, True)
                items(138) = layout.BuildHeadingPanel(StringTable.ReadString(626544), 0, 0, 0)
                items(61) = layout.BuildCheckBox(StringTable.ReadString(631762), 1, 2241, 0, "", 0, 0)
                items(145) = layout.BuildHeadingPanel(StringTable.ReadString(712840), 0, 0, 0)
                ' spacing (5) sizes the spacers placed right after the first two master checkboxes
                ' (slots 101 and 102). The other spacers in this case pass 10 directly.
                Dim spacing As Integer = 5 : Dim width As Integer = 23
                ' Each master checkbox in this case (64 here, then 74, 29 and 94) passes
                ' layout.JoinColumnNames(key, "") as its fifth argument. Each is followed by four
                ' checkboxes that share one key and are indented by column. In every such set the
                ' first two pass 1 and the last two pass 0 as their second argument, and the four
                ' label keys are always 712962, 712989, 713054 and 713125.
                items(64) = layout.BuildCheckBox(StringTable.ReadString(677810), 1, 2242, 0, layout.JoinColumnNames(StringTable.ReadString(712895), ""), 0, 0)
                ' column is layout.Padding + 27, read once at this point; with a Padding of 10 it
                ' is 37. It is the fourth argument of every indented checkbox in this case,
                ' including those built after two more Push calls. Those later checkboxes
                ' therefore use the Padding value read here, not any value a later Push might set.
                Dim column As Integer = layout.Padding + 27 : Dim buttonwidth As Integer = column + 180 : Dim secondgutter As Integer = buttonwidth + 135 : Dim secondbuttonwidth As Integer = secondgutter + 150
                items(101) = layout.BuildSpacer(spacing)
                ' This set shares key 174. The matching sets below use 162 (slots 52 to 55) and
                ' 184 (slots 76 to 79 and 96 to 99).
                items(66) = layout.BuildCheckBox(StringTable.ReadString(712962), 1, 174, column, "", 0, 0)
                items(67) = layout.BuildCheckBox(StringTable.ReadString(712989), 1, 174, column, "", 0, 0)
                items(68) = layout.BuildCheckBox(StringTable.ReadString(713054), 0, 174, column, "", 0, 0)
                items(69) = layout.BuildCheckBox(StringTable.ReadString(713125), 0, 174, column, "", 0, 0)
                items(104) = layout.BuildSpacer(10)
                ' Master checkbox 74 passes 0 as its second argument, where the other three
                ' masters pass 1.
                items(74) = layout.BuildCheckBox(StringTable.ReadString(713190), 0, 2243, 0, layout.JoinColumnNames(StringTable.ReadString(713235), ""), 0, 0)
                items(102) = layout.BuildSpacer(spacing)
                items(52) = layout.BuildCheckBox(StringTable.ReadString(712962), 1, 162, column, "", 0, 0)
                items(53) = layout.BuildCheckBox(StringTable.ReadString(712989), 1, 162, column, "", 0, 0)
                items(54) = layout.BuildCheckBox(StringTable.ReadString(713054), 0, 162, column, "", 0, 0)
                items(55) = layout.BuildCheckBox(StringTable.ReadString(713125), 0, 162, column, "", 0, 0)
                items(144) = layout.BuildHeadingPanel(StringTable.ReadString(584891), 0, 0, 0)
                items(63) = layout.BuildCheckBox(StringTable.ReadString(302706), 1, 2244, 0, "", 0, 0)
                items(62) = layout.BuildCheckBox(StringTable.ReadString(713294), 1, 2245, 0, "", 0, 0)
                items(65) = layout.BuildCheckBox(StringTable.ReadString(713421), 1, 2246, 0, "", 0, 0)
                items(105) = layout.BuildSubHeadingPanel(StringTable.ReadString(713508), 0, 0, 0, 0)
                items(4) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 51, 52, 90, 0, 50, "", 0, 0, 0)
                layout.Push(135, 120, True)
                items(136) = layout.BuildHeadingPanel(StringTable.ReadString(675113), 0, 0, 0)
                items(33) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(623145), 1, 91, 175, 0, 0, 0, "", 0, 0, 0)
                items(34) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(675146), 1, 1504, 176, 225, 0, 0, StringTable.ReadString(713587), 0, 0, 0)
                ' The x argument is Padding + LabelWidth - 3. With a Padding of 10 and a
                ' LabelWidth of 200 it is 207, three short of where the label width ends.
                items(38) = layout.BuildLabelTitle(StringTable.ReadString(675210), layout.Padding + layout.LabelWidth - 3, 0, 0, 0)
                items(39) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(675285), StringTable.ReadString(28406), 1505, 177, 300, 0, 0, "", 0, 0, 0)
                items(35) = layout.BuildCheckBox(StringTable.ReadString(675372), 1, 178, 0, "", 0, 0)
                items(137) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                layout.SaveState()
                items(45) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(626984), 4, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(43) = layout.BuildCheckBox(StringTable.ReadString(678084), 1, 483, 300, "", 0, 0)
                layout.Activate()
                items(47) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(577101), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                items(49) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(638789), 7, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                ' The Push uses 165/80 with True and opens a group with two master-checkbox sets.
                ' Each set ends with a spacer of 10 and a bar-chart command. The first command
                ' receives slots 84 and 85, the second receives 89 and 90 and passes 3 where the
                ' first passes 0.
                layout.Push(165, 80, True)
                items(88) = layout.BuildHeadingPanel(StringTable.ReadString(713622), 0, 0, 0)
                items(29) = layout.BuildCheckBox(StringTable.ReadString(713643), 1, 2247, 0, layout.JoinColumnNames(StringTable.ReadString(713674), ""), 0, 0)
                items(76) = layout.BuildCheckBox(StringTable.ReadString(712962), 1, 184, column, "", 0, 0)
                items(77) = layout.BuildCheckBox(StringTable.ReadString(712989), 1, 184, column, "", 0, 0)
                items(78) = layout.BuildCheckBox(StringTable.ReadString(713054), 0, 184, column, "", 0, 0)
                items(79) = layout.BuildCheckBox(StringTable.ReadString(713125), 0, 184, column, "", 0, 0)
                items(103) = layout.BuildSpacer(10)
                items(84) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 85, items, 0, 0, 0, 1, 1, 0, 0, 0)
                items(86) = layout.BuildHeadingPanel(StringTable.ReadString(713709), 0, 0, 0)
                items(94) = layout.BuildCheckBox(StringTable.ReadString(713732), 1, 1135, 0, layout.JoinColumnNames(StringTable.ReadString(713765), ""), 0, 0)
                items(96) = layout.BuildCheckBox(StringTable.ReadString(712962), 1, 184, column, "", 0, 0)
                items(97) = layout.BuildCheckBox(StringTable.ReadString(712989), 1, 184, column, "", 0, 0)
                items(98) = layout.BuildCheckBox(StringTable.ReadString(713054), 0, 184, column, "", 0, 0)
                items(99) = layout.BuildCheckBox(StringTable.ReadString(713125), 0, 184, column, "", 0, 0)
                items(100) = layout.BuildSpacer(10)
                items(89) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 90, items, 3, 0, 0, 1, 1, 0, 0, 0)

            ' Case 306 has 176 slots (0 to 175). Slot 175, the array's last, is the final one of
            ' the thirteen slot numbers handed to BuildSection at the end.
            Case 306
                title = StringTable.ReadString(683992)
                itemCount = 175
                ReDim items(itemCount)

                layout.Push(175, 200, True)

                Dim d3F_displaystring As String = ""
                ' top3F is 474 and width starts at 110. Both go to the two numeric lines built
                ' while deactivated (slots 2 and 4), and top3F also goes to label title 149. width
                ' is set to 70 further down before SetBoundaries, so the value a line receives
                ' depends on where it sits in the sequence.
                Dim top3F As Integer = 474
                Dim width As Integer = 110

                items(109) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                items(149) = layout.BuildLabelTitle(StringTable.ReadString(586447), top3F, 0, 0, 0)
                ' Slots 1 and 3 are single-variable boxes with consecutive keys 1898 and 1899.
                ' Each is followed by an identical deactivated numeric line (slots 2 and 4) with
                ' the key pair 143/538.
                items(1) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(713800), StringTable.ReadString(574452), 1898, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(2) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(684093), 5, 143, 538, width, top3F, 2, "", 0, 0, 0)
                layout.Activate()
                items(3) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(713837), StringTable.ReadString(574452), 1899, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(4) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(684093), 5, 143, 538, width, top3F, 2, "", 0, 0, 0)
                layout.Activate()
                items(95) = layout.BuildSpacer(10)
                ' After a spacer of 10, slots 91 and 92 share text key 574783 and pass keys 140
                ' and 1808.
                items(91) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 140, 0, 0, 0, "", 0, 0, 0)
                items(92) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), 1808, 0, 0, 0, "", 0, 0, 0)
                items(107) = layout.BuildHeadingPanel(StringTable.ReadString(583595), 0, 0, 0)
                items(96) = layout.BuildLabelTitle(StringTable.ReadString(713892), 0, 0, 0, 0)
                items(6) = layout.BuildCheckBox(StringTable.ReadString(586871), 0, 543, 0, "", 0, 0)
                items(110) = layout.BuildHeadingPanel(StringTable.ReadString(591080), 0, 0, 0)
                layout.SaveState()
                Dim nTF_top As Integer = 125
                width = 70
                Dim nTF_left As Integer = 160
                ' SetBoundaries receives 2 and the width just set to 70, and is called after the
                ' SaveState above.
                layout.SetBoundaries(2, width)
                items(32) = layout.BuildLabelTitle(StringTable.ReadString(384467), 0, 0, 0, 0)
                layout.Deactivate()
                ' left20 is 90. top1 to top4 are 115, 220 (+105), 358 (+138) and 503 (+145). These
                ' are the position arguments of both deactivated stacks below and of label title
                ' 31.
                Dim left20 As Integer = 90
                Dim top1 As Integer = 115
                Dim top2 As Integer = top1 + 105
                Dim top3 As Integer = top2 + 138
                Dim top4 As Integer = top3 + 145
                items(31) = layout.BuildLabelTitle(StringTable.ReadString(591393), top1, 0, 0, 0)
                layout.Activate()
                items(112) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(713973), StringTable.ReadString(714020), 1427, 1647, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(151) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(679321), 0, 1429, 1655, left20, top1, 2, StringTable.ReadString(714029), 0, 0, 0)
                items(152) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(714062), StringTable.ReadString(714087), 1430, 1650, left20, top2, 40, "", 0, 0, 0)
                items(153) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(714096), StringTable.ReadString(244240), 1432, 1651, left20, top3, 45, "", 0, 0, 0)
                items(154) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(714125), StringTable.ReadString(714150), 1431, 1652, left20, top4, 40, "", 0, 0, 0)
                layout.Activate()
                items(114) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(714157), StringTable.ReadString(714204), 1428, 1648, 0, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(155) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(679321), 0, 1429, 1655, left20, top1, 2, StringTable.ReadString(714209), 0, 0, 0)
                items(156) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(714062), StringTable.ReadString(714087), 1430, 1650, left20, top2, 40, "", 0, 0, 0)
                items(157) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(714096), StringTable.ReadString(244240), 1432, 1651, left20, top3, 45, "", 0, 0, 0)
                items(158) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(714125), StringTable.ReadString(714150), 1431, 1652, left20, top4, 40, "", 0, 0, 0)
                layout.Activate()
                items(111) = layout.BuildHeadingPanel(StringTable.ReadString(653318), 0, 0, 0)
                ' Heading 111 holds two checkboxes with keys 1566 and 1577, and both pass 0 as
                ' their second argument.
                items(69) = layout.BuildCheckBox(StringTable.ReadString(584370), 0, 1566, 0, "", 0, 0)
                items(45) = layout.BuildCheckBox(StringTable.ReadString(684236), 0, 1577, 0, "", 0, 0)
                ' The Push uses 105/110. Heading 41 holds a text line with keys 131 and 528, then
                ' three positioned text boxes in slots 14, 12 and 13 with keys 531, 529 and 530,
                ' then two text lines.
                layout.Push(105, 110)
                items(41) = layout.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                items(11) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(586917), 131, 528, 0, 0, 0, "", 0, 0, 0)
                items(14) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586930), StringTable.ReadString(28406), 531, 0, 0, 0, 0, "", 0, 0, 0, 0)
                items(12) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586949), StringTable.ReadString(20647), 529, 0, 0, 0, 0, "", 0, 0, 0, 0)
                items(13) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586974), StringTable.ReadString(28409), 530, 0, 0, 0, 0, "", 0, 0, 0, 0)
                items(15) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(6315), 129, 532, 0, 0, 0, "", 0, 0, 0)
                items(16) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542, 0, 0, 0, "", 0, 0, 0)
                layout.Push(110, 110)
                items(42) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' Two-column checkbox group. SaveState comes after heading 42, five checkboxes
                ' follow, and CaptureSnapshot(True) records the layout. RestoreState and
                ' SetCursorTop(320) then start a second column of five. RestoreSnapshot(True)
                ' brings back what was recorded after the first column before heading 44 is built.
                ' AddExtra then names all ten checkboxes in build order.
                layout.SaveState()
                items(7) = layout.BuildCheckBox(StringTable.ReadString(684297), 1, 226, 0, "", 0, 0)
                items(78) = layout.BuildCheckBox(StringTable.ReadString(684344), 0, 226, 0, "", 0, 0)
                items(8) = layout.BuildCheckBox(StringTable.ReadString(583485), 0, 226, 0, "", 0, 0)
                items(22) = layout.BuildCheckBox(StringTable.ReadString(583020), 0, 226, 0, "", 0, 0)
                items(5) = layout.BuildCheckBox(StringTable.ReadString(714242), 1, 226, 0, "", 0, 0)
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(320)
                items(9) = layout.BuildCheckBox(StringTable.ReadString(714315), 1, 226, 0, "", 0, 0)
                items(10) = layout.BuildCheckBox(StringTable.ReadString(684438), 0, 226, 0, "", 0, 0)
                items(23) = layout.BuildCheckBox(StringTable.ReadString(587010), 0, 226, 0, "", 0, 0)
                items(77) = layout.BuildCheckBox(StringTable.ReadString(684493), 1, 226, 0, "", 0, 0)
                items(24) = layout.BuildCheckBox(StringTable.ReadString(587069), 0, 226, 0, "", 0, 0)
                layout.RestoreSnapshot(True)
                layout.AddExtra(New Integer() {7, 78, 8, 22, 5, 9, 10, 23, 77, 24})
                items(44) = layout.BuildHeadingPanel(StringTable.ReadString(587377), 0, 0, 0)
                items(61) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(684540), "", 648, 1807, 400, 0, 180, "", 0, 0, 0)
                items(49) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                items(20) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(575861), 9, 142, 0, 0, 0, "", 0, 0, 0)
                items(19) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(80) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(654694), StringTable.ReadString(20647), 627, 1504, 0, 0, 0, "", 0, 0, 0)
                items(40) = layout.BuildSubHeadingPanel(StringTable.ReadString(184656), 0, 0, 0, 0)

                ' Five numeric lines share keys 244 and 901 and pass 6 as their third argument.
                items(68) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(599874), 6, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(67) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(684597), 6, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(66) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(37316), 6, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(65) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(37311), 6, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(64) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(684608), 6, 244, 901, 0, 0, 0, "", 0, 0, 0)
                layout.Push(110, 110)
                items(50) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' After SaveState, the first column holds three checkbox-and-command pairs (79 and
                ' 25 above a curve-fit command in 34/35, 27 with scatter 38/39, 29 with
                ' probability 132/133), then label title 135 and histogram command 51/52. After
                ' RestoreState and top 328, the second column repeats the pattern without a
                ' histogram. Its scatter command passes 137 and 139 as its slots, not consecutive
                ' numbers.
                layout.SaveState()
                items(79) = layout.BuildCheckBox(StringTable.ReadString(684627), 1, 226, 0, "", 0, 0)
                items(25) = layout.BuildCheckBox(StringTable.ReadString(684678), 0, 226, 0, "", 0, 0)
                items(34) = layout.BuildCFCommand(_PlotSubType.MichaelisMenten, 35, items, 0, 0, 0)
                items(27) = layout.BuildCheckBox(StringTable.ReadString(684735), 1, 226, 0, "", 0, 0)
                items(38) = layout.BuildScatterCommand(_PlotSubType.ResidvsX, 39, items, 0, 0, 1, 1)
                items(29) = layout.BuildCheckBox(StringTable.ReadString(684768), 0, 226, 0, "", 0, 0)
                items(132) = layout.BuildProbCommand(_ProbPlotSubType.WithDataLabels, 133, items, 0, 0)
                items(135) = layout.BuildLabelTitle(StringTable.ReadString(650295), 0, 0, 0, 0)
                items(51) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 52, items, 0)
                layout.RestoreState()
                layout.SetCursorTop(328)
                items(62) = layout.BuildCheckBox(StringTable.ReadString(684807), 0, 226, 0, "", 0, 0)
                items(26) = layout.BuildCheckBox(StringTable.ReadString(684872), 0, 226, 0, "", 0, 0)
                items(146) = layout.BuildCFCommand(_PlotSubType.MichaelisMenten, 147, items, 0, 0, 0)
                items(28) = layout.BuildCheckBox(StringTable.ReadString(684941), 0, 226, 0, "", 0, 0)
                items(137) = layout.BuildScatterCommand(_PlotSubType.ResidvsX, 139, items, 0, 0, 1, 1)
                items(30) = layout.BuildCheckBox(StringTable.ReadString(684988), 0, 226, 0, "", 0, 0)
                items(142) = layout.BuildProbCommand(_ProbPlotSubType.WithDataLabels, 143, items, 0, 0)
                ' The list names the first column's pairs, then the second column's, then
                ' histogram slots 51 and 52 last, although those were built in the first column.
                ' Label title 135 is not in the list.
                layout.AddExtra(New Integer() {79, 25, 34, 35, 27, 38, 39, 29, 132, 133, 62, 26, 146, 147, 28, 137, 139, 30, 142, 143, 51, 52})

                ' The Push uses 225/110 and opens three headings (101, 105, 106), with
                ' sub-headings 102 and 103 under the first.
                layout.Push(225, 110)
                items(101) = layout.BuildHeadingPanel(StringTable.ReadString(645956), 0, 0, 0)
                items(102) = layout.BuildSubHeadingPanel(StringTable.ReadString(650473), 0, 0, 0, 0)
                items(76) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(650490), StringTable.ReadString(584601), 645, 1560, 0, 0, 0, "", 0, 0, 0)
                items(74) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(646104), StringTable.ReadString(5938), 69, 1561, 0, 0, 0, "", 0, 0, 0)
                items(103) = layout.BuildSubHeadingPanel(StringTable.ReadString(11844), 0, 0, 0, 0)
                items(71) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598179), 0, 89, 141, 0, 0, 0, "", 0, 0, 0)
                items(72) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(646121), 1, 647, 1563, 0, 0, 0, "", 0, 0, 0)
                items(70) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(650548), StringTable.ReadString(650617), 646, 1562, 300, 0, 0, "", 0, 0, 0)
                items(105) = layout.BuildHeadingPanel(StringTable.ReadString(650646), 0, 0, 0)
                items(17) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(650699), StringTable.ReadString(6315), 651, 1576, 0, 0, 0, "", 0, 0, 0)
                items(73) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(685041), StringTable.ReadString(20647), 806, 1809, 0, 0, 0, "", 0, 0, 0)
                items(106) = layout.BuildHeadingPanel(StringTable.ReadString(585919), 0, 0, 0)
                items(63) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)

                ' The last group uses Push 120/220 with True. Its four checkboxes share key 1361
                ' and pass 0, and the same key is shared by the eleven checkboxes in Case 308's
                ' last group.
                layout.Push(120, 220, True)
                items(47) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                items(159) = layout.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, 0, "", 0, 0)
                items(160) = layout.BuildCheckBox(StringTable.ReadString(587410), 0, 1361, 0, "", 0, 0)
                items(161) = layout.BuildCheckBox(StringTable.ReadString(587457), 0, 1361, 0, "", 0, 0)
                items(162) = layout.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                ' ReportPages.BuildSection receives thirteen consecutive slot numbers (163 to
                ' 175), the items array, layout and two False flags. The last slot equals
                ' itemCount, so the ReDim above must keep an upper bound of at least 175. Case 308
                ' calls it the same way with 251 to 263.
                ReportPages.BuildSection(163, 164, 165, 166, 167, 168, 169, 170, 171, 172, 173, 174, 175, items, layout, False, False)

            ' Case 307 has 81 slots (0 to 80) and shares its title key with cases 303 and 305.
            Case 307
                title = StringTable.ReadString(574063)
                itemCount = 80
                ReDim items(itemCount)

                Dim ButtonLeft As Integer = 60
                Dim TextLeft As Integer = ButtonLeft + 15

                Dim top As Integer = 145
                layout.Push(116, 200, True)
                ' AllData joins three strings with the string read from key 193492 placed between
                ' them: A3, separator, B4, separator, D3. It becomes BuildRow's fifth argument,
                ' where the other cases pass a single string, and the row uses sizes 130 and 470.
                Dim A3 As String = StringTable.ReadString(714392)
                Dim B4 As String = StringTable.ReadString(714461)
                Dim D3 As String = StringTable.ReadString(714548)
                Dim AllData As String = A3 & StringTable.ReadString(193492) & B4 & StringTable.ReadString(193492) & D3
                items(14) = layout.BuildRow(StringTable.ReadString(583779), 0, 1436, 762, AllData, 130, 470)
                ' Three headings are built back to back (slots 1, 19 and 15) before any input
                ' line.
                items(1) = layout.BuildHeadingPanel(StringTable.ReadString(714615), 0, 0, 0)
                items(19) = layout.BuildHeadingPanel(StringTable.ReadString(714648), 0, 0, 0)
                items(15) = layout.BuildHeadingPanel(StringTable.ReadString(714723), 0, 0, 0)
                ' SetPosition2 is called here with 145 and again before the combo lines with 262.
                ' Only cases 307 and 308 call it; Case 308 passes 207.
                layout.SetPosition2(145)
                ' Slots 16/17 and 26/27 share label keys 714812 and 714849 but pass keys 763/764
                ' and 765/766.
                items(16) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(714812), StringTable.ReadString(574452), 763, 0, 0, 0, "", 0, 0, 0)
                items(17) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(714849), StringTable.ReadString(574452), 764, 0, 0, 0, "", 0, 0, 0)
                items(2) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(714886), StringTable.ReadString(579571), 768, 2, 350, 0, 0, "", 0, 0)
                items(3) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(714925), StringTable.ReadString(579571), 769, 2, 350, 0, 0, "", 0, 0)
                items(18) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(633608), StringTable.ReadString(574452), 767, 0, 0, 0, "", 0, 0, 0)
                items(26) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(714812), StringTable.ReadString(574452), 765, 0, 0, 0, "", 0, 0, 0)
                items(27) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(714849), StringTable.ReadString(574452), 766, 0, 0, 0, "", 0, 0, 0)
                ' SecondGutter is 252, so the deactivated label in slot 54 is placed at 252 + 136
                ' = 388.
                Dim SecondGutter As Integer = 252
                items(44) = layout.BuildHeadingPanel(StringTable.ReadString(641040), 0, 0, 0)
                layout.SetPosition2(262)
                items(51) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(714964), StringTable.ReadString(715041), 1435, 770, 90, 0, 0, "", 0, 0, 0)
                items(53) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(715050), StringTable.ReadString(6084), 1602, 771, 90, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(54) = layout.BuildLabel(StringTable.ReadString(29421), SecondGutter + 136, 0, 0, 0)
                layout.Activate()
                items(30) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(715133), 0, 1438, 773, 270, 0, 0, "", 0, 0, 0)
                items(31) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(715202), 0, 1439, 772, 270, 0, 0, "", 0, 0, 0)
                ' The Push uses 110/110 with True. Three sub-headings each sit over checkboxes,
                ' and slots 22 and 32 share key 1302.
                layout.Push(110, 110, True)
                items(20) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                items(34) = layout.BuildSubHeadingPanel(StringTable.ReadString(715283), 0, 0, 0, 0)
                items(21) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 1301, 0, "", 0, 0)
                items(33) = layout.BuildSubHeadingPanel(StringTable.ReadString(715342), 0, 0, 0, 0)
                items(22) = layout.BuildCheckBox(StringTable.ReadString(715383), 1, 1302, 0, "", 0, 0)
                items(32) = layout.BuildCheckBox(StringTable.ReadString(715442), 1, 1302, 0, "", 0, 0)
                items(42) = layout.BuildSubHeadingPanel(StringTable.ReadString(715521), 0, 0, 0, 0)
                items(40) = layout.BuildCheckBox(StringTable.ReadString(715570), 1, 1308, 0, StringTable.ReadString(715627), 0, 0)
                items(41) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(715638), StringTable.ReadString(575861), 9, 1309, 90, 70, 127, "", 0, 0, 0)
                ' The Push uses 115/110 with True. All four numeric lines pass 260 as their
                ' seventh argument, and their third arguments run 0, 0, 6 and 5.
                layout.Push(115, 110, True)
                items(6) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                items(7) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586073), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(8) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586146), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(9) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586227), 6, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(10) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(577101), 5, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                layout.Push(110, 110)
                items(11) = layout.BuildHeadingPanel(StringTable.ReadString(715687), 0, 0, 0)
                ' A single SaveState after heading 11 serves four blocks, each started at its own
                ' top: 35 here, then 200, 355 and 510, each after a RestoreState. Headings 73 and
                ' 72 then each get one block at top 35 with no RestoreState before it.
                layout.SaveState()
                layout.SetCursorTop(35)
                items(12) = layout.BuildCheckBox(StringTable.ReadString(64275), 1, 108, 0, "", 0, 0)
                ' The first Bland-Altman command receives slots 60 and 61 with the OneGroup
                ' subtype. The two under headings 73 and 72 use ManyGroups with slots 67/68 and
                ' 70/71. The checkboxes before all three (12, 66 and 69) share label key 64275.
                items(60) = layout.BuildBlandAltmanCommand(_PlotSubType.OneGroup, 61, items, 0, 0, 1, 1)
                layout.RestoreState()
                layout.SetCursorTop(200)
                items(63) = layout.BuildCheckBox(StringTable.ReadString(39448), 1, 108, 0, "", 0, 0)
                items(24) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 25, items, 0)
                layout.RestoreState()
                layout.SetCursorTop(355)
                items(64) = layout.BuildCheckBox(StringTable.ReadString(320319), 1, 108, 0, "", 0, 0)
                items(28) = layout.BuildProbCommand(_ProbPlotSubType.FromProcedure, 29, items, 0, 0)
                layout.RestoreState()
                layout.SetCursorTop(510)
                items(65) = layout.BuildCheckBox(StringTable.ReadString(82606), 1, 108, 0, "", 0, 0)
                items(35) = layout.BuildScatterCommand(_PlotSubType.DiagonalLine, 36, items, 0, 0, 1, 1)
                items(73) = layout.BuildHeadingPanel(StringTable.ReadString(715756), 0, 0, 0)
                layout.SetCursorTop(35)
                items(66) = layout.BuildCheckBox(StringTable.ReadString(64275), 1, 108, 0, "", 0, 0)
                items(67) = layout.BuildBlandAltmanCommand(_PlotSubType.ManyGroups, 68, items, 0, 0, 1, 1)
                items(72) = layout.BuildHeadingPanel(StringTable.ReadString(715825), 0, 0, 0)
                layout.SetCursorTop(35)
                items(69) = layout.BuildCheckBox(StringTable.ReadString(64275), 1, 108, 0, "", 0, 0)
                items(70) = layout.BuildBlandAltmanCommand(_PlotSubType.ManyGroups, 71, items, 0, 0, 1, 1)

            ' Case 308 has 264 slots (0 to 263), the largest array in this routine. Its last
            ' thirteen slots, 251 to 263, go to BuildSection.
            Case 308
                title = StringTable.ReadString(580629)
                itemCount = 263
                ReDim items(itemCount)

                layout.Push(152, 225, True)

                items(200) = layout.BuildHeadingPanel(StringTable.ReadString(715894), 0, 0, 0)
                items(1) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(715915), 0, 1527, 2248, 320, 0, 0, StringTable.ReadString(715956), 0, 0, 0)
                ' Slot 4 passes Padding + 11 and LabelWidth - 11 in the two places where its twin
                ' under heading 202 (slot 14) passes 0 and 0. With a Padding of 10 and a
                ' LabelWidth of 200 these are 21 and 189, which add up to Padding + LabelWidth.
                items(4) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(715983), 0, 1522, 2249, 208, layout.Padding + 11, layout.LabelWidth - 11, StringTable.ReadString(716020), 0, 0, 0)
                ' Four controls are built while deactivated: label 201 at 398, and three
                ' positioned boxes sharing label key 716055, positions 90 and 265, and keys 2250
                ' to 2252. Heading 202's block repeats them in slots 203 and 15 to 17 with the
                ' same keys.
                layout.Deactivate()
                items(201) = layout.BuildLabel(StringTable.ReadString(241810), 398, 0, 0, 0)
                items(5) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(716055), StringTable.ReadString(28406), 2250, 0, 90, 265, 0, "", 0, 0, 0, 0)
                items(6) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(716055), StringTable.ReadString(28406), 2251, 0, 90, 265, 0, "", 0, 0, 0, 0)
                items(7) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(716055), StringTable.ReadString(102417), 2252, 0, 90, 265, 0, "", 0, 0, 0, 0)
                layout.Activate()
                items(190) = layout.BuildSpacer(10)
                items(2) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(606935), StringTable.ReadString(579571), 2253, 2, 320, 0, 0, "", 0, 0)
                items(3) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604771), StringTable.ReadString(574452), 2255, 200, 0, 0, "", 0, 0, 0)
                items(202) = layout.BuildHeadingPanel(StringTable.ReadString(716074), 0, 0, 0)
                items(11) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(716095), 0, 1527, 2248, 320, 0, 0, StringTable.ReadString(716136), 0, 0, 0)
                items(14) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(715983), 0, 1522, 2249, 208, 0, 0, StringTable.ReadString(716169), 0, 0, 0)
                layout.Deactivate()
                items(203) = layout.BuildLabel(StringTable.ReadString(241810), 398, 0, 0, 0)
                items(15) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(716055), StringTable.ReadString(28406), 2250, 0, 90, 265, 0, "", 0, 0, 0, 0)
                items(16) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(716055), StringTable.ReadString(28406), 2251, 0, 90, 265, 0, "", 0, 0, 0, 0)
                items(17) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(716055), StringTable.ReadString(102417), 2252, 0, 90, 265, 0, "", 0, 0, 0, 0)
                layout.Activate()
                items(191) = layout.BuildSpacer(10)
                items(12) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(606960), StringTable.ReadString(579571), 2254, 2, 320, 0, 0, "", 0, 0)
                items(13) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604794), StringTable.ReadString(574452), 2256, 200, 0, 0, "", 0, 0, 0)
                items(204) = layout.BuildHeadingPanel(StringTable.ReadString(698957), 0, 0, 0)
                items(20) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(618737), StringTable.ReadString(574783), 2257, 200, 0, 0, "", 0, 0, 0)
                items(205) = layout.BuildHeadingPanel(StringTable.ReadString(11844), 0, 0, 0)
                layout.SetPosition2(207)
                items(30) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(716216), 0, 1526, 2258, 90, 0, 0, StringTable.ReadString(716263), 0, 0, 0)
                items(206) = layout.BuildLabel(StringTable.ReadString(716282), 0, 0, 0, 0)
                layout.Deactivate()
                items(207) = layout.BuildLabel(StringTable.ReadString(716345), 242, 0, 0, 0)
                layout.Activate()
                items(32) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(716364), 1, 1525, 2259, 90, 0, 0, "", 0, 0, 0)
                items(43) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 2260, 90, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                items(223) = layout.BuildLabel(StringTable.ReadString(29421), 335, 0, 0, 0)
                layout.Activate()
                items(34) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(6104), 129, 2261, 90, 0, 0, "", 0, 0, 0)
                items(35) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(659186), StringTable.ReadString(621423), 140, 2262, 90, 0, 0, "", 0, 0, 0)
                layout.Push(115, 110)
                items(220) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' Two-column options group. Here CaptureSnapshot comes after the left column, the
                ' right column starts at top 330, and AddExtra runs before RestoreSnapshot,
                ' whereas Case 306 restores the snapshot before its AddExtra.
                layout.SaveState()
                ' Sub-headings 221, 222 and 224 each pass 290 as their second argument, while most
                ' sub-headings in this routine pass 0.
                items(221) = layout.BuildSubHeadingPanel(StringTable.ReadString(646203), 290, 0, 0, 0)
                items(40) = layout.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                items(41) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                items(222) = layout.BuildSubHeadingPanel(StringTable.ReadString(11844), 290, 0, 0, 0)
                items(42) = layout.BuildCheckBox(StringTable.ReadString(716423), 1, 226, 0, "", 0, 0)
                items(44) = layout.BuildCheckBox(StringTable.ReadString(716490), 1, 226, 0, StringTable.ReadString(716539), 0, 0)
                items(226) = layout.BuildSpacer(-5)
                items(45) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(716548), StringTable.ReadString(716607), 9, 2263, 75, layout.Padding + 23, 139, "", 0, 0, 0)
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(330)
                items(224) = layout.BuildSubHeadingPanel(StringTable.ReadString(646586), 290, 0, 0, 0)
                items(46) = layout.BuildCheckBox(StringTable.ReadString(716618), 0, 226, 0, "", 0, 0)
                items(50) = layout.BuildCheckBox(StringTable.ReadString(14010), 0, 226, 0, "", 0, 0)
                items(47) = layout.BuildCheckBox(StringTable.ReadString(716637), 0, 226, 0, "", 0, 0)
                items(48) = layout.BuildCheckBox(StringTable.ReadString(716688), 0, 226, 0, StringTable.ReadString(716747), 0, 0)
                items(225) = layout.BuildSpacer(-5)
                items(49) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(716756), "", 648, 2264, 275, 0, 25, "", 0, 0, 0)
                ' The list names the three sub-headings and the controls beneath them, in build
                ' order, and leaves out spacers 226 and 225.
                layout.AddExtra(New Integer() {221, 40, 41, 222, 42, 44, 45, 224, 46, 50, 47, 48, 49})
                layout.RestoreSnapshot(True)
                items(231) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                ' The numeric columns use SetBoundaries(160, 135) for the left column and
                ' SetBoundaries(115, 135) for the right one. The right column starts at top 370
                ' after a RestoreState from the SaveState below.
                layout.SetBoundaries(160, 135)
                layout.SaveState()
                items(80) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(716779), 7, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                items(81) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(716822), 7, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                items(82) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(716867), 7, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                items(83) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(577101), 7, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                items(84) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(638789), 7, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(370)
                layout.SetBoundaries(115, 135)
                items(85) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(716892), 0, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                items(86) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(716925), 7, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                items(87) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(650108), 7, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                ' Slot 88 passes 9 as its third argument and slot 85 passes 0; the other numeric
                ' lines in this group pass 7.
                items(88) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(656076), 9, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                layout.AddExtra(New Integer() {80, 81, 82, 83, 84, 85, 86, 87, 88})
                layout.Push(115, 110)
                items(240) = layout.BuildHeadingPanel(StringTable.ReadString(716960), 0, 0, 0)
                layout.SaveState()
                items(100) = layout.BuildCheckBox(StringTable.ReadString(717007), 1, 226, 0, "", 0, 0)
                ' The Deming command receives slots 101 and 102. A -15 spacer and checkbox 106
                ' (key 2266) follow before the snapshot. The right column at top 300 holds a
                ' scatter command with slots 104 and 105 that passes 0 and 0 as its last two
                ' arguments. AddExtra lists all seven slots except spacer 116.
                items(101) = layout.BuildDemingCommand(_PlotSubType.ManyGroups, 102, items, 0, 0, 0, 0)
                items(116) = layout.BuildSpacer(-15)
                items(106) = layout.BuildCheckBox(StringTable.ReadString(717068), 1, 2266, 0, "", 0, 0)
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(300)
                items(103) = layout.BuildCheckBox(StringTable.ReadString(717181), 1, 226, 0, "", 0, 0)
                items(104) = layout.BuildScatterCommand(_PlotSubType.ResidvsX, 105, items, 0, 0, 0, 0)
                layout.RestoreSnapshot(True)
                layout.AddExtra(New Integer() {100, 101, 102, 106, 103, 104, 105})
                ' Heading 241 saves both state and position. Three checkbox-and-command pairs
                ' follow: 107 with scatter 108/109 from the saved state, 110 with histogram
                ' 111/112 at top 242, and 113 with probability 114/115 at top 450. A snapshot is
                ' recorded after the first pair and brought back after the third.
                items(241) = layout.BuildHeadingPanel(StringTable.ReadString(717236), 0, 0, 0)
                layout.SaveState()
                layout.SavePosition()
                items(107) = layout.BuildCheckBox(StringTable.ReadString(82606), 1, 226, 0, StringTable.ReadString(717287), 0, 0)
                items(108) = layout.BuildScatterCommand(_PlotSubType.ResidvsX, 109, items, 0, 0, 1, 0)
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(242)
                items(110) = layout.BuildCheckBox(StringTable.ReadString(39448), 1, 226, 0, "", 0, 0)
                items(111) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 112, items, 0)
                layout.RestoreState()
                layout.SetCursorTop(450)
                items(113) = layout.BuildCheckBox(StringTable.ReadString(701498), 1, 226, 0, "", 0, 0)
                items(114) = layout.BuildProbCommand(_ProbPlotSubType.FromProcedure, 115, items, 0, 0)
                layout.RestoreSnapshot(True)
                ' Sub-heading 243 holds four checkboxes (120 to 123). Their label keys reappear in
                ' the last group on slots 152, 150, 151 and 149.
                items(243) = layout.BuildSubHeadingPanel(StringTable.ReadString(717360), 0, 0, 0, 0)
                items(120) = layout.BuildCheckBox(StringTable.ReadString(717518), 1, 226, 0, "", 0, 0)
                items(121) = layout.BuildCheckBox(StringTable.ReadString(717557), 0, 226, 0, "", 0, 0)
                items(122) = layout.BuildCheckBox(StringTable.ReadString(717598), 0, 226, 0, "", 0, 0)
                items(123) = layout.BuildCheckBox(StringTable.ReadString(717651), 0, 226, 0, "", 0, 0)
                items(245) = layout.BuildSubHeadingPanel(StringTable.ReadString(717692), 0, 0, 0, 0)
                ' Sub-heading 245's checkboxes are split into two columns: 124 to 126 from the
                ' saved state, and 127 to 129 from top 350 after RestoreState. AddExtra lists
                ' these six only.
                layout.SaveState()
                items(124) = layout.BuildCheckBox(StringTable.ReadString(717785), 1, 226, 0, "", 0, 0)
                items(125) = layout.BuildCheckBox(StringTable.ReadString(717866), 0, 226, 0, "", 0, 0)
                items(126) = layout.BuildCheckBox(StringTable.ReadString(717923), 0, 226, 0, "", 0, 0)
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(350)
                items(127) = layout.BuildCheckBox(StringTable.ReadString(306735), 0, 226, 0, "", 0, 0)
                items(128) = layout.BuildCheckBox(StringTable.ReadString(717960), 0, 226, 0, "", 0, 0)
                items(129) = layout.BuildCheckBox(StringTable.ReadString(306732), 0, 226, 0, "", 0, 0)
                layout.AddExtra(New Integer() {124, 125, 126, 127, 128, 129})

                ' The last group mirrors Case 306's: eleven checkboxes (143 to 153) that share key
                ' 1361 and pass 0 as their second argument, then BuildSection with slots 251 to
                ' 263.
                layout.Push(120, 220, True)
                items(142) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                items(143) = layout.BuildCheckBox(StringTable.ReadString(717997), 0, 1361, 0, "", 0, 0)
                items(144) = layout.BuildCheckBox(StringTable.ReadString(718042), 0, 1361, 0, "", 0, 0)
                items(145) = layout.BuildCheckBox(StringTable.ReadString(718153), 0, 1361, 0, "", 0, 0)
                items(146) = layout.BuildCheckBox(StringTable.ReadString(718214), 0, 1361, 0, "", 0, 0)
                items(147) = layout.BuildCheckBox(StringTable.ReadString(718275), 0, 1361, 0, "", 0, 0)
                items(148) = layout.BuildCheckBox(StringTable.ReadString(718328), 0, 1361, 0, "", 0, 0)
                items(149) = layout.BuildCheckBox(StringTable.ReadString(717651), 0, 1361, 0, "", 0, 0)
                items(150) = layout.BuildCheckBox(StringTable.ReadString(717557), 0, 1361, 0, "", 0, 0)
                items(151) = layout.BuildCheckBox(StringTable.ReadString(717598), 0, 1361, 0, "", 0, 0)
                items(152) = layout.BuildCheckBox(StringTable.ReadString(717518), 0, 1361, 0, "", 0, 0)
                items(153) = layout.BuildCheckBox(StringTable.ReadString(688512), 0, 1361, 0, "", 0, 0)
                ReportPages.BuildSection(251, 252, 253, 254, 255, 256, 257, 258, 259, 260, 261, 262, 263, items, layout, False, False)

            ' Case 309 has 11 slots (0 to 10) and uses the same key for its title and its first
            ' heading. Slot 7 is filled only through BuildPlotCommand as its second slot.
            Case 309
                title = StringTable.ReadString(145225)
                itemCount = 10
                ReDim items(itemCount)
                ' This case opens with Push(120, 210) without the True flag.
                layout.Push(120, 210)
                items(8) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                items(1) = layout.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(618702), StringTable.ReadString(574220), 1226, 3, 435, 0, 0, "", 0, 0)
                items(2) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 704, 0, 0, 0, StringTable.ReadString(579003), 0, 0, 0)
                layout.Deactivate()
                ' The checkbox's x is Padding + LabelWidth + RowHeight + 45, read from the layout
                ' at this call. With a Padding of 10, a LabelWidth of 200 and a RowHeight of 25 it
                ' is 280. It is built while deactivated, like every other control given an
                ' explicit position in this routine.
                items(5) = layout.BuildCheckBox(StringTable.ReadString(623007), 0, 1228, layout.Padding + layout.LabelWidth + layout.RowHeight + 45, "", 0, 0)
                layout.Activate()
                items(9) = layout.BuildSpacer(7)
                items(3) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(623038), 1, 1905, 705, 435, 0, 0, "", 0, 0, 0)
                items(10) = layout.BuildHeadingPanel(StringTable.ReadString(623073), 0, 0, 0)
                ' The 3D bar-chart command under heading 10 receives slots 6 and 7 and the items
                ' array.
                items(6) = layout.BuildPlotCommand(_ButtonType.Button3DBarChart1_56, 7, items, 0, 0, 0, 1, 1, 0, 0, 0)

        End Select
    End Sub
End Module
End Namespace
