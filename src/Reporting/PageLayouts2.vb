' Builds one options page for each procedure id from 41 to 50. For each page it produces a title
' read from StringTable, the highest slot index, and a sparse string array of built lines, and
' hands all three back to the caller through ByRef parameters. Each case sizes the array first. It
' then drives the shared PanelLoader.LayoutState through a fixed sequence of Push, heading,
' control and command calls, storing each returned string in a chosen slot rather than in call
' order. Every Build call works on the same state object, so the order of the calls inside a case
' matters even where the slot numbers are out of order. Six of the cases finish by handing
' thirteen trailing slots, the array and the state to ReportPages.BuildSection.
Imports ZENDEZO.Enums

Namespace Reporting
''' <summary>
''' The module has no fields of its own, so any layout position carried between calls lives in the
''' state argument supplied by the caller.
''' </summary>
Module PageLayouts2

    ''' <summary>
    ''' Every parameter is ByRef. title, lastItem and lines are replaced, state is changed through
    ''' its methods, and procedureId is only read. An id outside 41 to 50 matches no Case, and there
    ''' is no Case Else, so in that event all outputs keep whatever the caller passed in.
    ''' </summary>
    Public Sub BuildPageLayout(ByRef procedureId As Integer, ByRef title As String, ByRef lastItem As Integer, ByRef lines As String(), ByRef state As PanelLoader.LayoutState)

        Select Case procedureId

            Case 41
                ' Cases 44 and 46 read the same title entry, as do cases 42 and 45, and cases 47
                ' and 49; the title is independent of the slot layout that follows.
                title = StringTable.ReadString(580629)
                ' lastItem is also the upper bound for the ReDim below. In this case it equals the
                ' last slot passed to BuildSection, so extending the page means raising this value
                ' and moving that thirteen-slot range together.
                lastItem = 109
                ' ReDim without Preserve gives the caller a fresh array of lastItem + 1 strings,
                ' indexes 0 to 109 here, each Nothing until assigned. No statement in this method
                ' assigns slot 0, and slots skipped by a case stay Nothing unless a callee that
                ' receives lines fills them.
                ReDim lines(lastItem)
                ' The first Push opens the case and each later Push begins the next block of
                ' calls. The heading built right after a Push takes a high slot (73 here) while
                ' the controls under it take low slots, so the slot number does not reflect
                ' position.
                state.Push(155, 110)
                ' Headings go to 73, 74, 92, 94 and 93 in that call order. The slot only names
                ' where the string is kept, while the call sequence is what advances the shared
                ' state, so reordering these calls changes the state that later lines are built
                ' from.
                lines(73) = state.BuildHeadingPanel(StringTable.ReadString(604728), 0, 0, 0)
                lines(1) = state.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(605338), StringTable.ReadString(574220), 1252, 3, 420, 0, 0, "", 0, 0)
                lines(2) = state.BuildCheckBox(StringTable.ReadString(602977), 0, 581, 0, "", 0, 0)
                ' The pair of calls for slots 2 and 30 recurs unchanged in case 42, so the two
                ' pages share this part of their layout.
                lines(30) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(603006), 0, 1711, 614, 250, 0, 0, "", 0, 0, 0)
                lines(74) = state.BuildHeadingPanel(StringTable.ReadString(603037), 0, 0, 0)
                lines(11) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(603076), StringTable.ReadString(95152), 125, 584, 0, 0, 0, "", 0, 0, 0)
                lines(92) = state.BuildHeadingPanel(StringTable.ReadString(605890), 0, 0, 0)
                lines(4) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(605935), 1, 119, 613, 140, 0, 0, "", 0, 0, 0)
                lines(94) = state.BuildHeadingPanel(StringTable.ReadString(603435), 0, 0, 0)
                lines(3) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(603474), StringTable.ReadString(95152), 121, 580, 0, 0, 0, "", 0, 0, 0)
                lines(5) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(603511), StringTable.ReadString(28406), 122, 583, 0, 0, 0, "", 0, 0, 0)
                lines(6) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(603538), StringTable.ReadString(28406), 120, 586, 0, 0, 0, "", 0, 0, 0)
                lines(93) = state.BuildHeadingPanel(StringTable.ReadString(605387), 0, 0, 0)
                ' Unlike the neighbouring numeric lines, this one passes a StringTable entry in
                ' the string parameter that the others leave as "".
                lines(7) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(605454), 1, 123, 610, 150, 0, 0, StringTable.ReadString(605976), 0, 0, 0)
                ' A sub-heading call takes one more trailing zero than BuildHeadingPanel. The
                ' three text lines after it all pass 185 in the same position, which the other
                ' text lines in this case leave at 0.
                lines(75) = state.BuildSubHeadingPanel(StringTable.ReadString(605767), 0, 0, 0, 0)
                lines(8) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(605593), StringTable.ReadString(605834), 124, 609, 0, 0, 185, "", 0, 0, 0)
                lines(9) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(605841), StringTable.ReadString(606063), 124, 612, 0, 0, 185, "", 0, 0, 0)
                lines(10) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606070), StringTable.ReadString(102431), 124, 1253, 0, 0, 185, "", 0, 0, 0)
                ' A new Push ends the first block, so every line from here on is built from the
                ' state this call sets up.
                state.Push(110, 110)
                lines(76) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lines(13) = state.BuildCheckBox(StringTable.ReadString(582063), 1, 226, 0, "", 0, 0)
                lines(12) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(603826), 2, 126, 568, 150, 0, 0, "", 0, 0, 0)
                lines(78) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' SetPosition2 sits between the heading for slot 78 and the numeric line for slot
                ' 17. Cases 42, 49 and 50 call it at the same point with 75 instead of 80.
                state.SetPosition2(80)
                lines(17) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                lines(18) = state.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(605131), "", 346, 0, 420, 0, 0, "", 0, 0, 0, 0)
                state.Push(135, 110)
                lines(77) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' SaveState records the state before the checkbox for slot 14 and its command.
                ' RestoreState and SetCursorTop(328) then put the state back and move the top
                ' before the checkbox for slot 15, so both checkbox-and-command pairs are built
                ' from the same saved point.
                state.SaveState()
                lines(14) = state.BuildCheckBox(StringTable.ReadString(603859), 1, 226, 0, "", 0, 0)
                ' The command result goes to slot 24 while 25 and the whole lines array are passed
                ' in. Every command call in this method follows that pairing: the result goes to
                ' slot k and k + 1 goes in with the array.
                lines(24) = state.BuildLineCommand(KMPlotFileModule.PlotKind.ScaleElement, 25, lines, 0)
                state.RestoreState()
                state.SetCursorTop(328)
                lines(15) = state.BuildCheckBox(StringTable.ReadString(605644), 1, 226, 0, "", 0, 0)
                lines(28) = state.BuildLineCommand(KMPlotFileModule.PlotKind.CaptionElement, 29, lines, 0)
                lines(31) = state.BuildHeadingPanel(StringTable.ReadString(603950), 0, 0, 0)
                lines(32) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(603999), 1, 1713, 822, 170, 0, 0, "", 0, 0, 0)
                ' Push(120, 220, True) comes just before the final heading and checkboxes in every
                ' case that calls BuildSection. The True third argument otherwise appears only in
                ' the first Push of case 46 and before slot 196 in case 48.
                state.Push(120, 220, True)
                lines(91) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                lines(95) = state.BuildCheckBox(StringTable.ReadString(604040), 0, 1361, 0, "", 0, 0)
                lines(96) = state.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                ' Slots 97 to 109 are thirteen consecutive indexes ending exactly at lastItem.
                ' Both Boolean flags are False here, while cases 43 and 50 pass True as the first
                ' flag.
                ReportPages.BuildSection(97, 98, 99, 100, 101, 102, 103, 104, 105, 106, 107, 108, 109, lines, state, False, False)

            Case 42
                title = StringTable.ReadString(578917)
                ' lastItem 92 is also the slot of the last heading written, and this case ends
                ' after the numeric line for slot 32 without calling BuildSection.
                lastItem = 92
                ReDim lines(lastItem)
                state.Push(145, 110)
                lines(73) = state.BuildHeadingPanel(StringTable.ReadString(602893), 0, 0, 0)
                ' BuildTextBoxLine takes one fewer argument before the string parameter than
                ' BuildTextLine; the 200 here sits where case 47 passes 0 for the same label.
                lines(1) = state.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(602934), StringTable.ReadString(574452), 1246, 200, 0, 0, "", 0, 0, 0)
                lines(2) = state.BuildCheckBox(StringTable.ReadString(602977), 0, 581, 0, "", 0, 0)
                lines(30) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(603006), 0, 1711, 614, 250, 0, 0, "", 0, 0, 0)
                lines(74) = state.BuildHeadingPanel(StringTable.ReadString(603117), 0, 0, 0)
                lines(3) = state.BuildCheckBox(StringTable.ReadString(603164), 1, 589, 0, "", 0, 0)
                lines(4) = state.BuildCheckBox(StringTable.ReadString(603187), 0, 1247, 0, "", 0, 0)
                lines(5) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(603212), 0, 128, 590, 0, 0, 0, "", 0, 0, 0)
                lines(6) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(603255), 0, 128, 1254, 0, 0, 0, "", 0, 0, 0)
                lines(92) = state.BuildHeadingPanel(StringTable.ReadString(603435), 0, 0, 0)
                lines(7) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606121), StringTable.ReadString(95152), 121, 582, 0, 0, 0, "", 0, 0, 0)
                state.Push(150, 110)
                lines(76) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lines(13) = state.BuildCheckBox(StringTable.ReadString(606138), 1, 226, 0, "", 0, 0)
                lines(78) = state.BuildHeadingPanel(StringTable.ReadString(606167), 0, 0, 0)
                lines(8) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606252), StringTable.ReadString(93026), 129, 594, 0, 0, 0, "", 0, 0, 0)
                lines(9) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606297), StringTable.ReadString(20638), 129, 592, 0, 0, 0, "", 0, 0, 0)
                lines(10) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606332), StringTable.ReadString(28406), 129, 593, 0, 0, 0, "", 0, 0, 0)
                lines(11) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606371), StringTable.ReadString(5938), 129, 593, 0, 0, 0, "", 0, 0, 0)
                lines(79) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' The same SetPosition2 placement as in case 41, with 75 in place of 80.
                state.SetPosition2(75)
                lines(17) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                state.Push(135, 110)
                lines(77) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' The same save, restore and move-to-328 sequence as in case 41 builds two command
                ' groups. The first group, slot 12 with the command at 24 and 25, starts from the
                ' saved state. The second starts from the restored state at top 328 and holds two
                ' checkboxes, slots 14 and 15, with one command at 28 and 29.
                state.SaveState()
                lines(12) = state.BuildCheckBox(StringTable.ReadString(604346), 1, 226, 0, "", 0, 0)
                lines(24) = state.BuildLineCommand(KMPlotFileModule.PlotKind.AtRiskItems, 25, lines, 0)
                state.RestoreState()
                state.SetCursorTop(328)
                lines(14) = state.BuildCheckBox(StringTable.ReadString(606410), 1, 226, 0, "", 0, 0)
                lines(15) = state.BuildCheckBox(StringTable.ReadString(606433), 1, 226, 0, "", 0, 0)
                lines(28) = state.BuildLineCommand(KMPlotFileModule.PlotKind.PValueText, 29, lines, 0)
                lines(31) = state.BuildHeadingPanel(StringTable.ReadString(604365), 0, 0, 0)
                lines(32) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(603999), 1, 1712, 823, 170, 0, 0, "", 0, 0, 0)

            Case 43
                title = StringTable.ReadString(606450)
                lastItem = 141
                ReDim lines(lastItem)
                ' This case opens with Push(178, 320). It then calls SetGap(110) instead of a
                ' second Push, so the heading for slot 104 and the lines after it continue in the
                ' block opened here.
                state.Push(178, 320)
                lines(103) = state.BuildHeadingPanel(StringTable.ReadString(606503), 0, 0, 0)
                lines(1) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606552), StringTable.ReadString(606589), 136, 595, 0, 0, 0, "", 0, 0, 0)
                lines(2) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606596), "", 136, 596, 0, 0, 0, "", 0, 0, 0)
                lines(3) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606637), "", 136, 1248, 0, 0, 0, "", 0, 0, 0)
                lines(4) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606684), "", 136, 1249, 0, 0, 0, "", 0, 0, 0)
                state.SetGap(110)
                lines(104) = state.BuildHeadingPanel(StringTable.ReadString(603435), 0, 0, 0)
                lines(7) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606121), StringTable.ReadString(95152), 121, 582, 0, 0, 0, "", 0, 0, 0)
                lines(127) = state.BuildHeadingPanel(StringTable.ReadString(606735), 0, 0, 0)
                lines(19) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606772), StringTable.ReadString(102438), 137, 598, 0, 0, 0, "", 0, 0, 0)
                lines(20) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(148065), StringTable.ReadString(6104), 120, 597, 0, 0, 0, "", 0, 0, 0)
                lines(39) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)
                ' From here the page uses slots 5, 6, 11, 12 and 13 for different controls than
                ' cases 41 and 42 do, so slot numbers are not shared meanings across cases.
                state.Push(175, 110)
                lines(105) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lines(11) = state.BuildCheckBox(StringTable.ReadString(603734), 1, 226, 0, "", 0, 0)
                lines(12) = state.BuildCheckBox(StringTable.ReadString(606805), 1, 226, 0, "", 0, 0)
                lines(107) = state.BuildHeadingPanel(StringTable.ReadString(604120), 0, 0, 0)
                lines(5) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(604163), StringTable.ReadString(93026), 69, 591, 0, 0, 0, "", 0, 0, 0)
                lines(6) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(606252), StringTable.ReadString(93026), 69, 594, 0, 0, 0, "", 0, 0, 0)
                lines(13) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                state.Push(110, 110)
                lines(106) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' Two checkbox-and-command pairs are built between SaveState and RestoreState:
                ' slot 9 with its command at 54 and 55, and slot 10 with 58 and 59. The checkbox
                ' for slot 8 and its command at 24 and 25 are then built from the restored state
                ' at top 328.
                state.SaveState()
                lines(9) = state.BuildCheckBox(StringTable.ReadString(606842), 1, 226, 0, "", 0, 0)
                lines(54) = state.BuildLineCommand(KMPlotFileModule.PlotKind.StepLine, 55, lines, 0)
                lines(10) = state.BuildCheckBox(StringTable.ReadString(606885), 1, 226, 0, "", 0, 0)
                lines(58) = state.BuildLineCommand(KMPlotFileModule.PlotKind.PValueText, 59, lines, 0)
                state.RestoreState()
                state.SetCursorTop(328)
                lines(8) = state.BuildCheckBox(StringTable.ReadString(604346), 1, 226, 0, "", 0, 0)
                lines(24) = state.BuildLineCommand(KMPlotFileModule.PlotKind.AtRiskItems, 25, lines, 0)
                state.Push(120, 220, True)
                lines(126) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                lines(128) = state.BuildCheckBox(StringTable.ReadString(606912), 0, 1365, 0, "", 0, 0)
                ' Slots 129 to 141 end at lastItem 141. The first flag is True here, unlike cases
                ' 41, 44 and 46.
                ReportPages.BuildSection(129, 130, 131, 132, 133, 134, 135, 136, 137, 138, 139, 140, 141, lines, state, True, False)

            Case 44
                title = StringTable.ReadString(580629)
                lastItem = 83
                ReDim lines(lastItem)
                ' Push(121, 420) opens with a larger second value than the 110 used to open cases
                ' 41 and 42; case 45 uses 400 in the same place.
                state.Push(121, 420)
                lines(52) = state.BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)
                lines(3) = state.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(606935), StringTable.ReadString(574220), 759, 3, 0, 0, 0, "", 0, 0)
                lines(4) = state.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(606960), StringTable.ReadString(574220), 759, 3, 0, 0, 0, "", 0, 0)
                lines(5) = state.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(606985), StringTable.ReadString(599668), 240, 3, 0, 0, 0, "", 0, 0)
                lines(53) = state.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
                ' The two positioned lines pass 220 in the same argument position where case 41
                ' passes 420 for its positioned line.
                lines(1) = state.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(607022), StringTable.ReadString(306735), 760, 0, 220, 0, 0, "", 0, 0, 0, 0)
                lines(2) = state.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(607055), StringTable.ReadString(306732), 760, 0, 220, 0, 0, "", 0, 0, 0, 0)
                lines(54) = state.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                lines(6) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(583456), StringTable.ReadString(20652), 238, 758, 110, 0, 0, "", 0, 0, 0)
                state.Push(157, 110)
                lines(55) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lines(12) = state.BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                lines(13) = state.BuildCheckBox(StringTable.ReadString(607088), 1, 226, 0, "", 0, 0)
                lines(14) = state.BuildCheckBox(StringTable.ReadString(607125), 1, 226, 0, "", 0, 0)
                lines(15) = state.BuildCheckBox(StringTable.ReadString(607170), 1, 226, 0, "", 0, 0)
                lines(16) = state.BuildCheckBox(StringTable.ReadString(607207), 1, 226, 0, "", 0, 0)
                lines(17) = state.BuildCheckBox(StringTable.ReadString(607278), 1, 226, 0, "", 0, 0)
                lines(18) = state.BuildCheckBox(StringTable.ReadString(607337), 0, 226, 0, "", 0, 0)
                lines(57) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                lines(8) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(607350), StringTable.ReadString(20632), 236, 1201, 0, 0, 0, "", 0, 0, 0)
                lines(11) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                state.Push(70, 110)
                lines(56) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                lines(19) = state.BuildCheckBox(StringTable.ReadString(607397), 1, 226, 0, "", 0, 0)
                ' Every scatter command in this method passes 0, 0, 1, 1 as its trailing
                ' arguments; only the sub type, the paired slot and the array differ.
                lines(34) = state.BuildScatterCommand(_PlotSubType.PCA, 35, lines, 0, 0, 1, 1)
                lines(58) = state.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                lines(9) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(607422), 0, 27, 635, 0, 0, 0, "", 0, 0, 0)
                state.Push(120, 220, True)
                lines(65) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                lines(69) = state.BuildCheckBox(StringTable.ReadString(607443), 0, 1361, 0, "", 0, 0)
                lines(70) = state.BuildCheckBox(StringTable.ReadString(607476), 0, 1361, 0, "", 0, 0)
                ' Slots 71 to 83 again end exactly at lastItem 83, with both flags False.
                ReportPages.BuildSection(71, 72, 73, 74, 75, 76, 77, 78, 79, 80, 81, 82, 83, lines, state, False, False)

            Case 45
                title = StringTable.ReadString(578917)
                lastItem = 67
                ReDim lines(lastItem)
                ' Case 45 has no BuildSection call, and lastItem 67 equals the last heading slot.
                state.Push(167, 400)
                lines(60) = state.BuildHeadingPanel(StringTable.ReadString(607509), 0, 0, 0)
                lines(1) = state.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(607556), StringTable.ReadString(579571), 636, 3, 0, 0, 0, "", 0, 0)
                lines(61) = state.BuildHeadingPanel(StringTable.ReadString(607589), 0, 0, 0)
                lines(2) = state.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(607706), StringTable.ReadString(599668), 637, 3, 0, 0, 0, "", 0, 0)
                lines(62) = state.BuildHeadingPanel(StringTable.ReadString(607755), 0, 0, 0)
                lines(3) = state.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(607806), StringTable.ReadString(574783), 638, 200, 0, 0, "", 0, 0, 0)
                lines(4) = state.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(607843), StringTable.ReadString(574783), 642, 200, 0, 0, "", 0, 0, 0)
                lines(63) = state.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                lines(6) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(607882), StringTable.ReadString(20632), 133, 640, 110, 0, 0, "", 0, 0, 0)
                lines(20) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(607913), StringTable.ReadString(607948), 659, 1595, 110, 0, 0, "", 0, 0, 0)
                lines(18) = state.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(607969), StringTable.ReadString(145154), 691, 0, 220, 0, 0, "", 0, 0, 0, 0)
                lines(19) = state.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(607988), StringTable.ReadString(375589), 691, 0, 220, 0, 0, "", 0, 0, 0, 0)
                state.Push(100, 110)
                lines(64) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lines(11) = state.BuildCheckBox(StringTable.ReadString(608017), 1, 226, 0, "", 0, 0)
                lines(12) = state.BuildCheckBox(StringTable.ReadString(608048), 1, 226, 0, "", 0, 0)
                lines(13) = state.BuildCheckBox(StringTable.ReadString(608085), 1, 226, 0, "", 0, 0)
                lines(14) = state.BuildCheckBox(StringTable.ReadString(608128), 1, 226, 0, "", 0, 0)
                ' Slots 15, 16 and 17 are built with identical numeric arguments (2, 172, 639) and
                ' differ only in their label entry.
                lines(15) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(608163), 2, 172, 639, 0, 0, 0, "", 0, 0, 0)
                lines(16) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(608188), 2, 172, 639, 0, 0, 0, "", 0, 0, 0)
                lines(66) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                lines(7) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(608213), 0, 173, 641, 0, 0, 0, "", 0, 0, 0)
                lines(10) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                ' Push(150, 115) is the one opening of a block in this method with 115 as its
                ' second value.
                state.Push(150, 115)
                lines(65) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                lines(17) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(608240), 2, 172, 639, 0, 0, 0, "", 0, 0, 0)
                lines(24) = state.BuildScatterCommand(_PlotSubType.ManyGroups, 25, lines, 0, 0, 1, 1)
                lines(67) = state.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                ' This numeric line sets 95 in the position that most numeric lines leave at 0.
                lines(8) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(608283), 2, 27, 635, 0, 0, 95, "", 0, 0, 0)

            Case 46
                title = StringTable.ReadString(580629)
                lastItem = 168
                ReDim lines(lastItem)
                ' Push passes True on the very first call of this case, not just before a
                ' BuildSection block.
                state.Push(176, 110, True)
                lines(121) = state.BuildHeadingPanel(StringTable.ReadString(608312), 0, 0, 0)
                lines(1) = state.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(608341), StringTable.ReadString(574452), 298, 200, 0, 0, "", 0, 0, 0)
                lines(122) = state.BuildHeadingPanel(StringTable.ReadString(583184), 0, 0, 0)
                lines(3) = state.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(583227), StringTable.ReadString(574220), 1179, 3, 400, 0, 0, "", 0, 0)
                lines(123) = state.BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)
                lines(4) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(608378), 0, 29, 300, 200, 0, 0, StringTable.ReadString(608415), 0, 0, 0)
                lines(124) = state.BuildSubHeadingPanel(StringTable.ReadString(608434), 0, 0, 0, 0)
                lines(2) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(608507), "", 28, 299, 320, 0, 0, "", 0, 0, 0)
                lines(125) = state.BuildHeadingPanel(StringTable.ReadString(608548), 0, 0, 0)
                lines(5) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(608601), 0, 30, 1177, 0, 0, 0, StringTable.ReadString(608640), 0, 0, 0)
                lines(126) = state.BuildSubHeadingPanel(StringTable.ReadString(608671), 0, 0, 0, 0)
                lines(6) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(93021), 139, 16, 0, 0, 0, "", 0, 0, 0)
                lines(7) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(608724), StringTable.ReadString(608761), 53, 232, 0, 0, 0, "", 0, 0, 0)
                lines(8) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(608770), StringTable.ReadString(608809), 53, 233, 0, 0, 0, "", 0, 0, 0)
                state.Push(110, 110)
                lines(127) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                state.SaveState()
                lines(14) = state.BuildCheckBox(StringTable.ReadString(608818), 0, 226, 0, "", 0, 0)
                lines(15) = state.BuildCheckBox(StringTable.ReadString(608841), 0, 226, 0, "", 0, 0)
                lines(16) = state.BuildCheckBox(StringTable.ReadString(608892), 0, 226, 0, "", 0, 0)
                lines(17) = state.BuildCheckBox(StringTable.ReadString(608931), 0, 226, 0, "", 0, 0)
                lines(18) = state.BuildCheckBox(StringTable.ReadString(608982), 0, 226, 0, "", 0, 0)
                lines(19) = state.BuildCheckBox(StringTable.ReadString(609031), 1, 226, 0, "", 0, 0)
                lines(20) = state.BuildCheckBox(StringTable.ReadString(609068), 1, 226, 0, "", 0, 0)
                lines(21) = state.BuildCheckBox(StringTable.ReadString(609123), 0, 226, 0, "", 0, 0)
                lines(22) = state.BuildCheckBox(StringTable.ReadString(609170), 1, 226, 0, "", 0, 0)
                lines(23) = state.BuildCheckBox(StringTable.ReadString(609213), 1, 226, 0, "", 0, 0)
                ' CaptureSnapshot(True) is taken after the first ten checkboxes, slots 14 to 23.
                ' RestoreState and SetCursorTop(270) then start a second run of nine checkboxes,
                ' slots 24 to 32, from the state saved before slot 14.
                state.CaptureSnapshot(True)
                state.RestoreState()
                state.SetCursorTop(270)
                lines(24) = state.BuildCheckBox(StringTable.ReadString(609250), 0, 226, 0, "", 0, 0)
                lines(25) = state.BuildCheckBox(StringTable.ReadString(609283), 1, 226, 0, "", 0, 0)
                lines(26) = state.BuildCheckBox(StringTable.ReadString(609336), 1, 226, 0, "", 0, 0)
                lines(27) = state.BuildCheckBox(StringTable.ReadString(609381), 0, 226, 0, "", 0, 0)
                lines(28) = state.BuildCheckBox(StringTable.ReadString(609436), 1, 226, 0, "", 0, 0)
                lines(29) = state.BuildCheckBox(StringTable.ReadString(609489), 1, 226, 0, "", 0, 0)
                lines(30) = state.BuildCheckBox(StringTable.ReadString(609546), 0, 226, 0, "", 0, 0)
                lines(31) = state.BuildCheckBox(StringTable.ReadString(609583), 0, 226, 0, "", 0, 0)
                lines(32) = state.BuildCheckBox(StringTable.ReadString(609618), 0, 226, 0, "", 0, 0)
                ' New Integer(18) holds 19 elements, indexes 0 to 18. The loop writes n - 14 so
                ' that n = 14 lands in ids(0) and n = 32 in ids(18), covering every checkbox slot
                ' from both runs with no gap.
                Dim ids As Integer() = New Integer(18) {}
                For n As Integer = 14 To 32
                    ids(n - 14) = n
                Next
                ' AddExtra gets the full list of the nineteen checkbox slots.
                ' RestoreSnapshot(True) then returns to the snapshot taken before the second run,
                ' so the heading for slot 129 is built from that point and not from after slot 32.
                state.AddExtra(ids)
                state.RestoreSnapshot(True)
                lines(129) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                lines(13) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(609651), 0, 32, 234, 0, 0, 0, "", 0, 0, 0)
                lines(12) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                state.Push(110, 110)
                lines(128) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                state.SaveState()
                lines(33) = state.BuildCheckBox(StringTable.ReadString(609680), 0, 226, 0, "", 0, 0)
                ' Two checkbox-and-command pairs (33 with 64 and 65, 34 with 68 and 69) share one
                ' SaveState. The checkbox for slot 35 and its command at 132 and 133 follow the
                ' restore at top 328.
                lines(64) = state.BuildScatterCommand(_PlotSubType.ManyGroups, 65, lines, 0, 0, 1, 1)
                lines(34) = state.BuildCheckBox(StringTable.ReadString(609709), 0, 226, 0, "", 0, 0)
                lines(68) = state.BuildScatterCommand(_PlotSubType.ManyGroups, 69, lines, 0, 0, 1, 1)
                state.RestoreState()
                state.SetCursorTop(328)
                lines(35) = state.BuildCheckBox(StringTable.ReadString(609740), 0, 226, 0, "", 0, 0)
                lines(132) = state.BuildScatterCommand(_PlotSubType.ManyGroups, 133, lines, 0, 0, 1, 1)
                state.Push(120, 220, True)
                lines(150) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' Slots 151 and 155 reuse the label entries of the checkboxes in slots 24 and 32.
                lines(151) = state.BuildCheckBox(StringTable.ReadString(609250), 0, 1361, 0, "", 0, 0)
                lines(152) = state.BuildCheckBox(StringTable.ReadString(609783), 0, 1361, 0, "", 0, 0)
                lines(153) = state.BuildCheckBox(StringTable.ReadString(609836), 0, 1361, 0, "", 0, 0)
                lines(154) = state.BuildCheckBox(StringTable.ReadString(609903), 0, 1361, 0, "", 0, 0)
                lines(155) = state.BuildCheckBox(StringTable.ReadString(609618), 0, 1361, 0, "", 0, 0)
                ' Slots 156 to 168 end at lastItem 168.
                ReportPages.BuildSection(156, 157, 158, 159, 160, 161, 162, 163, 164, 165, 166, 167, 168, lines, state, False, False)

            Case 47
                title = StringTable.ReadString(577831)
                ' Case 47 is a short page: eighteen slots, two pushed blocks and no commands or
                ' BuildSection.
                lastItem = 18
                ReDim lines(lastItem)
                state.Push(176, 200)
                lines(14) = state.BuildHeadingPanel(StringTable.ReadString(608312), 0, 0, 0)
                lines(1) = state.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(608341), StringTable.ReadString(574452), 298, 0, 0, 0, "", 0, 0, 0)
                lines(15) = state.BuildHeadingPanel(StringTable.ReadString(583184), 0, 0, 0)
                lines(2) = state.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(583227), StringTable.ReadString(574220), 223, 3, 400, 0, 0, "", 0, 0)
                state.Push(75, 110)
                lines(16) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lines(6) = state.BuildCheckBox(StringTable.ReadString(608818), 1, 226, 0, "", 0, 0)
                lines(7) = state.BuildCheckBox(StringTable.ReadString(608841), 1, 226, 0, "", 0, 0)
                lines(8) = state.BuildCheckBox(StringTable.ReadString(609962), 1, 226, 0, "", 0, 0)
                lines(9) = state.BuildCheckBox(StringTable.ReadString(610033), 1, 226, 0, "", 0, 0)
                lines(10) = state.BuildCheckBox(StringTable.ReadString(610078), 1, 226, 0, "", 0, 0)
                lines(11) = state.BuildCheckBox(StringTable.ReadString(610125), 1, 226, 0, "", 0, 0)
                lines(12) = state.BuildCheckBox(StringTable.ReadString(610160), 1, 226, 0, "", 0, 0)
                lines(18) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                lines(5) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

            Case 48
                title = StringTable.ReadString(610185)
                lastItem = 214
                ReDim lines(lastItem)
                state.Push(165, 110)
                lines(92) = state.BuildHeadingPanel(StringTable.ReadString(610268), 0, 0, 0)
                lines(1) = state.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(597389), StringTable.ReadString(579571), 1258, 3, 410, 0, 0, "", 0, 0)
                lines(2) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(610299), 0, 33, 306, 160, 0, 0, "", 0, 0, 0)
                lines(10) = state.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_13, StringTable.ReadString(594658), StringTable.ReadString(574783), 1154, 180, 0, 0, "", 0, 0, 0)
                lines(93) = state.BuildHeadingPanel(StringTable.ReadString(610336), 0, 0, 0)
                lines(5) = state.BuildCheckBox(StringTable.ReadString(610395), 0, 2553, 0, "", 0, 0)
                lines(4) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(596807), 0, 35, 311, 160, 0, 0, "", 0, 0, 0)
                lines(9) = state.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(610466), StringTable.ReadString(610495), 314, 0, 0, 0, 0, "", 0, 0, 0, 0)
                lines(8) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(28412), 236, 313, 0, 0, 0, "", 0, 0, 0)
                lines(111) = state.BuildHeadingPanel(StringTable.ReadString(610502), 0, 0, 0)
                ' CInt turns the text read from StringTable into the Integer argument. CInt raises
                ' an InvalidCastException if that text is not numeric.
                lines(3) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(610531), CInt(StringTable.ReadString(28406)), 34, 310, 0, 0, 0, "", 0, 0, 0)
                lines(6) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(610564), StringTable.ReadString(20632), 236, 316, 0, 0, 0, "", 0, 0, 0)
                lines(112) = state.BuildHeadingPanel(StringTable.ReadString(610601), 0, 0, 0)
                lines(7) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(610640), StringTable.ReadString(28412), 236, 317, 0, 0, 0, "", 0, 0, 0)
                state.Push(125, 110)
                lines(94) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                state.SaveState()
                lines(16) = state.BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                lines(17) = state.BuildCheckBox(StringTable.ReadString(579195), 1, 226, 0, "", 0, 0)
                lines(18) = state.BuildCheckBox(StringTable.ReadString(610687), 1, 226, 0, "", 0, 0)
                lines(19) = state.BuildCheckBox(StringTable.ReadString(610720), 1, 226, 0, "", 0, 0)
                lines(20) = state.BuildCheckBox(StringTable.ReadString(610757), 1, 226, 0, "", 0, 0)
                lines(21) = state.BuildCheckBox(StringTable.ReadString(610794), 1, 226, 0, "", 0, 0)
                lines(22) = state.BuildCheckBox(StringTable.ReadString(610827), 1, 226, 0, "", 0, 0)
                lines(23) = state.BuildCheckBox(StringTable.ReadString(610858), 1, 226, 0, "", 0, 0)
                ' The snapshot is taken after eight checkboxes, slots 16 to 23. The second run of
                ' six, slots 26 to 31, is built from the saved state with the top moved to 250.
                state.CaptureSnapshot(True)
                state.RestoreState()
                state.SetCursorTop(250)
                lines(26) = state.BuildCheckBox(StringTable.ReadString(610885), 1, 226, 0, "", 0, 0)
                lines(27) = state.BuildCheckBox(StringTable.ReadString(610922), 1, 226, 0, "", 0, 0)
                lines(28) = state.BuildCheckBox(StringTable.ReadString(610955), 1, 226, 0, "", 0, 0)
                lines(29) = state.BuildCheckBox(StringTable.ReadString(610982), 0, 226, 0, "", 0, 0)
                lines(30) = state.BuildCheckBox(StringTable.ReadString(582387), 1, 226, 0, "", 0, 0)
                lines(31) = state.BuildCheckBox(StringTable.ReadString(611019), 1, 226, 0, "", 0, 0)
                ' New Integer(13) holds 14 elements. The first loop fills ids(0) to ids(7) with 16
                ' to 23. The second writes n - 18, so 26 lands in ids(8) and 31 in ids(13).
                ' Together the two loops fill the array exactly; slots 24 and 25 are skipped
                ' because they are not part of these two checkbox runs.
                Dim ids As Integer() = New Integer(13) {}
                For n As Integer = 16 To 23
                    ids(n - 16) = n
                Next
                For n As Integer = 26 To 31
                    ids(n - 18) = n
                Next
                state.AddExtra(ids)
                state.RestoreSnapshot(True)
                lines(96) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                lines(14) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(611044), StringTable.ReadString(611077), 237, 305, 0, 0, 0, "", 0, 0, 0)
                lines(12) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                state.Push(173, 110)
                lines(95) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' One checkbox-and-command pair (32 with 44 and 45) is built from the saved state.
                ' After the restore the top is set to 220 rather than 328 for the pair at slot 24
                ' with 74 and 75.
                state.SaveState()
                lines(32) = state.BuildCheckBox(StringTable.ReadString(611088), 1, 226, 0, "", 0, 0)
                lines(44) = state.BuildScatterCommand(_PlotSubType.PCA, 45, lines, 0, 0, 1, 1)
                state.RestoreState()
                state.SetCursorTop(220)
                lines(24) = state.BuildCheckBox(StringTable.ReadString(611111), 1, 226, 0, "", 0, 0)
                lines(74) = state.BuildScatterCommand(_PlotSubType.PCA, 75, lines, 0, 0, 1, 1)
                lines(97) = state.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                lines(15) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(611138), StringTable.ReadString(20638), 236, 315, 0, 0, 0, "", 0, 0, 0)
                state.Push(140, 110, True)
                lines(196) = state.BuildHeadingPanel(StringTable.ReadString(581251), 0, 0, 0)
                lines(116) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(611191), StringTable.ReadString(20638), 238, 1092, 110, 0, 0, "", 0, 0, 0)
                ' The same StringTable entry is appended eight times. The joined result from
                ' JoinColumnNames is passed as the string argument of the numeric line for slot
                ' 131.
                Dim columnList As String = ""
                For k As Integer = 1 To 8
                    columnList += StringTable.ReadString(611218)
                Next
                lines(131) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(611251), 4, 1769, 1093, 300, 0, 0, state.JoinColumnNames(columnList, ""), 0, 0, 0)
                lines(198) = state.BuildSubHeadingPanel(StringTable.ReadString(581152), 0, 0, 0, 0)
                lines(121) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(581209), 164, 672, 100, 0, 0, "", 0, 0, 0)
                lines(122) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(581218), StringTable.ReadString(581209), 164, 673, 100, 0, 0, "", 0, 0, 0)
                lines(123) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(581229), StringTable.ReadString(581242), 164, 674, 100, 0, 0, "", 0, 0, 0)
                lines(162) = state.BuildHeadingPanel(StringTable.ReadString(611288), 0, 0, 0)
                lines(161) = state.BuildSubHeadingPanel(StringTable.ReadString(611307), 0, 0, 0, 0)
                lines(179) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(611342), 0, 1772, 1101, 150, 0, 0, "", 0, 0, 0)
                lines(160) = state.BuildSubHeadingPanel(StringTable.ReadString(611379), 0, 0, 0, 0)
                ' secondOffset is 45 + 180 = 225 and thirdOffset is 225 + 180 = 405. firstOffset
                ' is used only to derive those two, and the first checkbox and dendro command
                ' below are given 0.
                Dim firstOffset As Integer = 45
                Dim secondOffset As Integer = firstOffset + 180
                Dim thirdOffset As Integer = secondOffset + 180
                ' One SaveState is followed by two RestoreState calls. The second and third
                ' checkbox-and-dendro pairs therefore both start from the state saved before slot
                ' 141, and differ only by the offsets 225 and 405 passed to the checkbox and the
                ' command.
                state.SaveState()
                lines(141) = state.BuildCheckBox(StringTable.ReadString(611462), 0, 1110, 0, "", 0, 0)
                lines(145) = state.BuildDendroCommand(_DDenSubType.Blue_to_Red_neg1_to_1, 146, lines, 0)
                state.RestoreState()
                lines(142) = state.BuildCheckBox(StringTable.ReadString(611487), 1, 1111, secondOffset, "", 0, 0)
                lines(148) = state.BuildDendroCommand(_DDenSubType.White_to_Red_0_to_1, 149, lines, secondOffset)
                state.RestoreState()
                lines(144) = state.BuildCheckBox(StringTable.ReadString(611516), 0, 1112, thirdOffset, "", 0, 0)
                lines(176) = state.BuildDendroCommand(_DDenSubType.White_to_Red_0_to_1, 177, lines, thirdOffset)
                ' ids is reused for a second AddExtra call. It lists the sub-heading at 160 and
                ' the three checkbox-and-command groups, including both slots of each command pair
                ' (145 and 146, 148 and 149, 176 and 177).
                ids = New Integer() {160, 141, 145, 146, 142, 148, 149, 144, 176, 177}
                state.AddExtra(ids)
                lines(181) = state.BuildSubHeadingPanel(StringTable.ReadString(611557), 0, 0, 0, 0)
                lines(119) = state.BuildCheckBox(StringTable.ReadString(581470), 0, 226, 0, "", 0, 0)
                lines(120) = state.BuildCheckBox(StringTable.ReadString(581499), 0, 226, 0, StringTable.ReadString(611660), 0, 0)
                ' Deactivate and Activate bracket the text lines for slots 47 and 43 only. Each
                ' bracketed line follows a checkbox that passes a StringTable entry in its string
                ' argument, and each passes 190 and 200 in positions that other text lines leave
                ' at 0.
                state.Deactivate()
                lines(47) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(611671), StringTable.ReadString(93021), 238, 2461, 0, 190, 200, "", 0, 0, 0)
                state.Activate()
                lines(140) = state.BuildCheckBox(StringTable.ReadString(581528), 0, 226, 0, StringTable.ReadString(611732), 0, 0)
                state.Deactivate()
                lines(43) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(581559), StringTable.ReadString(6315), 829, 1900, 0, 190, 200, "", 0, 0, 0)
                state.Activate()
                state.Push(120, 220, True)
                lines(110) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                lines(200) = state.BuildCheckBox(StringTable.ReadString(611743), 0, 1361, 0, "", 0, 0)
                lines(201) = state.BuildCheckBox(StringTable.ReadString(607088), 0, 1366, 0, "", 0, 0)
                ' Slots 202 to 214 end at lastItem 214, with both flags False.
                ReportPages.BuildSection(202, 203, 204, 205, 206, 207, 208, 209, 210, 211, 212, 213, 214, lines, state, False, False)

            Case 49
                title = StringTable.ReadString(577831)
                lastItem = 17
                ReDim lines(lastItem)
                ' Cases 49 and 50 both open with Push(134, 200) and build the slot 1 line with the
                ' same label entry.
                state.Push(134, 200)
                lines(13) = state.BuildHeadingPanel(StringTable.ReadString(611770), 0, 0, 0)
                lines(1) = state.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(611799), StringTable.ReadString(579571), 1255, 3, 420, 0, 0, "", 0, 0)
                lines(14) = state.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
                lines(2) = state.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 140, 0, 0, 0, "", 0, 0, 0)
                lines(15) = state.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                lines(3) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542, 110, 0, 0, "", 0, 0, 0)
                state.Push(110, 110)
                lines(16) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lines(6) = state.BuildCheckBox(StringTable.ReadString(611830), 1, 226, 0, "", 0, 0)
                lines(7) = state.BuildCheckBox(StringTable.ReadString(611867), 1, 226, 0, "", 0, 0)
                lines(8) = state.BuildCheckBox(StringTable.ReadString(611894), 1, 226, 0, "", 0, 0)
                lines(9) = state.BuildCheckBox(StringTable.ReadString(611931), 1, 226, 0, "", 0, 0)
                lines(10) = state.BuildCheckBox(StringTable.ReadString(579195), 0, 226, 0, "", 0, 0)
                lines(11) = state.BuildCheckBox(StringTable.ReadString(611968), 0, 226, 0, "", 0, 0)
                lines(17) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' SetPosition2(75) is called before the numeric line for slot 5, following the
                ' same pattern as case 41.
                state.SetPosition2(75)
                lines(5) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

            Case 50
                title = StringTable.ReadString(580629)
                lastItem = 69
                ReDim lines(lastItem)
                state.Push(134, 200)
                lines(42) = state.BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)
                lines(1) = state.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(611799), StringTable.ReadString(574220), 239, 3, 420, 0, 0, "", 0, 0)
                lines(2) = state.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(612003), StringTable.ReadString(574452), 681, 0, 0, 0, "", 0, 0, 0)
                lines(43) = state.BuildHeadingPanel(StringTable.ReadString(594572), 0, 0, 0)
                lines(3) = state.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 140, 0, 0, 0, "", 0, 0, 0)
                lines(4) = state.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 353, 0, 0, 0, "", 0, 0, 0)
                lines(44) = state.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                lines(5) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(612036), StringTable.ReadString(5938), 69, 683, 110, 0, 0, "", 0, 0, 0)
                lines(6) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542, 110, 0, 0, "", 0, 0, 0)
                state.Push(110, 110)
                lines(45) = state.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                lines(10) = state.BuildCheckBox(StringTable.ReadString(611867), 1, 226, 0, "", 0, 0)
                lines(11) = state.BuildCheckBox(StringTable.ReadString(611894), 1, 226, 0, "", 0, 0)
                lines(12) = state.BuildCheckBox(StringTable.ReadString(612059), 1, 226, 0, "", 0, 0)
                lines(13) = state.BuildCheckBox(StringTable.ReadString(612098), 1, 226, 0, "", 0, 0)
                lines(14) = state.BuildCheckBox(StringTable.ReadString(612133), 1, 226, 0, "", 0, 0)
                lines(47) = state.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                state.SetPosition2(75)
                lines(9) = state.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                state.Push(125, 110)
                lines(26) = state.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                lines(15) = state.BuildCheckBox(StringTable.ReadString(612166), 1, 226, 0, "", 0, 0)
                ' BuildCFCommand takes three trailing zeros, and like the other command builders
                ' it stores its result in slot 24 and is passed 25 with the array.
                lines(24) = state.BuildCFCommand(_PlotSubType.ItemResponse, 25, lines, 0, 0, 0)
                lines(48) = state.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                ' Slots 28 and 29 pass the same 686 in the fifth argument and differ in their
                ' label, default entry and preceding number.
                lines(28) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(75779), StringTable.ReadString(612253), 1354, 686, 0, 0, 0, "", 0, 0, 0)
                lines(29) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(75762), StringTable.ReadString(612262), 1355, 686, 0, 0, 0, "", 0, 0, 0)
                lines(16) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(612269), StringTable.ReadString(102438), 178, 685, 0, 0, 0, "", 0, 0, 0)
                lines(17) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(612308), StringTable.ReadString(93021), 1357, 684, 0, 0, 0, "", 0, 0, 0)
                lines(18) = state.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(612349), StringTable.ReadString(20632), 1356, 562, 0, 0, 0, "", 0, 0, 0)
                state.Push(120, 220, True)
                lines(55) = state.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                lines(56) = state.BuildCheckBox(StringTable.ReadString(612378), 0, 1361, 0, "", 0, 0)
                ' Slots 57 to 69 end at lastItem 69. The first flag is True, as in case 43.
                ReportPages.BuildSection(57, 58, 59, 60, 61, 62, 63, 64, 65, 66, 67, 68, 69, lines, state, True, False)

        End Select

    End Sub
End Module
End Namespace
