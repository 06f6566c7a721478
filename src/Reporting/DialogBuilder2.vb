' Fills in the contents of one numbered dialog. For each dialog id it handles, it sets the title,
' picks an array size, reallocates the items array and assigns each used slot the value returned
' by a layout builder call. Every builder runs on the single layout object passed in, interleaved
' with Push, SaveState, RestoreState, SetCursorTop and snapshot calls, so each builder sees
' whatever those earlier calls left and call order matters. Slot numbers are fixed per dialog
' rather than sequential, and they reappear in the AddExtra lists, in the index arguments of the
' command builders and in ReportPages.BuildSection. Ids without a matching case leave every ByRef
' argument untouched.
Imports ZENDEZO

Namespace Reporting
''' <summary>
''' Holds one procedure and no fields, so it keeps no state between calls; everything it changes
''' lives in the ByRef arguments.
''' </summary>
Module DialogBuilder2
    ''' <summary>
    ''' Results come back only through the ByRef parameters: title and upperBound are overwritten,
    ''' items is replaced by a new array of upperBound + 1 elements (indices 0 to upperBound), and
    ''' layout is changed by the calls made on it. dialogId is only read. Because ReDim runs without
    ''' Preserve, any array the caller passed in is discarded in each case that allocates one, and
    ''' slots a case never assigns stay Nothing.
    ''' </summary>
    Public Sub FillDialog(ByRef dialogId As Integer, ByRef title As String, ByRef upperBound As Integer, ByRef items() As String, ByRef layout As PanelLoader.LayoutState)
        ' There is no Case Else, so an id outside 91 to 100 passes through without touching any
        ' output.
        Select Case dialogId
            Case 91
                title = StringTable.ReadString(145225)
                upperBound = 21
                ' With upperBound = 21 the array has 22 slots, 0 to 21; this case's own lines
                ' assign only slots 1 to 5, 9, 10 and 19.
                ReDim items(upperBound)

                ' Push runs before the first builder in every non-empty case, and each later Push
                ' inside a case is immediately followed by a BuildHeadingPanel call, so headings
                ' and Push calls move together when rows are reordered.
                layout.Push(180, 200)
                items(10) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                ' The five text-box rows differ only in label id, second string id and fourth
                ' argument (1207, 1206, 1208, 167, 1154); their slots 1 to 5 follow call order,
                ' unlike the heading slots 10 and 19.
                items(1) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619919), StringTable.ReadString(574452), 1207, 0, 0, 0, "", 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619874), StringTable.ReadString(574452), 1206, 0, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(623106), StringTable.ReadString(574452), 1208, 0, 0, 0, "", 0, 0, 0)
                items(4) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594603), StringTable.ReadString(574783), 167, 0, 0, 0, "", 0, 0, 0)
                items(5) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_13, StringTable.ReadString(594658), StringTable.ReadString(574783), 1154, 0, 0, 0, "", 0, 0, 0)

                items(19) = layout.BuildHeadingPanel(StringTable.ReadString(344227), 0, 0, 0)
                ' BuildPlotCommand receives the whole items array and the index 21, which equals
                ' upperBound, while its own return value goes to slot 9.
                items(9) = layout.BuildPlotCommand(Enums._ButtonType.ButtonScatterPlot3D_52, 21, items, 0, 0, 0, 1, 1, 0, 0, 0)

            ' Same shape as case 91 with a smaller array: upperBound 9 gives slots 0 to 9, and
            ' slot 9, the top one, takes the second heading. Any slot above 9 would raise an
            ' IndexOutOfRangeException unless upperBound is raised first.
            Case 92
                title = StringTable.ReadString(145225)
                upperBound = 9
                ReDim items(upperBound)

                layout.Push(150, 200)
                items(8) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                items(1) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619919), StringTable.ReadString(574452), 1286, 0, 0, 0, "", 0, 0, 0)
                items(2) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619874), StringTable.ReadString(574452), 1287, 0, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(623106), StringTable.ReadString(574452), 1288, 0, 0, 0, "", 0, 0, 0)

                items(9) = layout.BuildHeadingPanel(StringTable.ReadString(495451), 0, 0, 0)
                ' The index given here is 7 and the result goes to slot 6; the plot type is the
                ' surface variant instead of the scatter one used in case 91.
                items(6) = layout.BuildPlotCommand(Enums._ButtonType.ButtonSurfacePlot3D_53, 7, items, 0, 0, 0, 1, 1, 0, 0, 0)

            ' Case 93 keeps the shared title string but uses another heading, and mixes five kinds
            ' of builders; slots 0, 3, 4, 7, 9 to 15 and 18 are not assigned and stay Nothing.
            Case 93
                title = StringTable.ReadString(145225)
                upperBound = 18
                ReDim items(upperBound)

                layout.Push(138, 110)
                items(16) = layout.BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)

                items(1) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(617916), StringTable.ReadString(574220), 1170, 3, 420, 0, 0, "", 0, 0)
                items(17) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)

                items(2) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(381721), "", 700, 0, 320, 0, 0, "", 0, 0, 0, 0)

                ' Slot 5 here, slot 211 in cases 97 and 98 and slot 19 in case 100 are built with
                ' identical arguments: string 578896 with 0, 3 and 207.
                items(5) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(6) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(623145), 1, 91, 1122, 0, 0, 0, "", 0, 0, 0)

                items(8) = layout.BuildCheckBox(StringTable.ReadString(623188), 0, 279, 0, "", 0, 0)

            ' Dialogs 94 and 95 match but assign nothing, so the caller gets back its own title,
            ' upperBound and items unchanged.
            Case 94

            Case 95

            Case 96
                title = StringTable.ReadString(623231)
                ' upperBound 63 gives slots 0 to 63. Heading and subheading panels take 55 and 58
                ' to 63, with 63 exactly at the bound, while the controls use lower slots.
                upperBound = 63
                ReDim items(upperBound)

                layout.Push(145, 200)
                items(58) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                items(1) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(623286), StringTable.ReadString(574220), 853, 3, 420, 0, 0, "", 0, 0)
                items(2) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(623327), StringTable.ReadString(574220), 854, 3, 420, 0, 0, "", 0, 0)
                items(3) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(623372), StringTable.ReadString(574783), 855, 0, 0, 0, "", 0, 0, 0)
                items(4) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(623403), StringTable.ReadString(574783), 856, 0, 0, 0, "", 0, 0, 0)
                items(5) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(623438), "", 857, 0, 300, 0, 0, "", 0, 0, 0, 0)

                items(59) = layout.BuildHeadingPanel(StringTable.ReadString(623471), 0, 0, 0)

                ' Slots 10 and 11 share the numbers 861 and 110 and differ only in their two
                ' strings.
                items(10) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(623506), StringTable.ReadString(5938), 861, 0, 110, 0, 0, "", 0, 0, 0, 0)
                items(11) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(623537), StringTable.ReadString(9783), 861, 0, 110, 0, 0, "", 0, 0, 0, 0)

                ' A second Push, now with 150 and 110, comes before the heading that opens the
                ' checkbox block; the block's Save and Restore calls all run after it.
                layout.Push(150, 110)
                items(60) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)


                ' This single SaveState is followed by two RestoreState calls with no SaveState
                ' between them, each one followed by SetCursorTop with a different value (243,
                ' then 370). Both restores pair with this one call, so it has to stay before the
                ' first checkbox.
                layout.SaveState()

                items(14) = layout.BuildCheckBox(StringTable.ReadString(623568), 1, 226, 0, "", 0, 0)
                items(15) = layout.BuildCheckBox(StringTable.ReadString(11769), 1, 226, 0, "", 0, 0)
                items(16) = layout.BuildCheckBox(StringTable.ReadString(623579), 0, 226, 0, "", 0, 0)
                items(17) = layout.BuildCheckBox(StringTable.ReadString(207229), 1, 226, 0, "", 0, 0)
                items(18) = layout.BuildCheckBox(StringTable.ReadString(623628), 0, 226, 0, "", 0, 0)

                ' CaptureSnapshot(True) runs after the first checkbox run and before RestoreState.
                ' Its counterpart RestoreSnapshot(True) runs only after the last run of this
                ' block, and AddExtra follows it.
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(243)

                items(19) = layout.BuildCheckBox(StringTable.ReadString(623673), 1, 226, 0, "", 0, 0)

                items(20) = layout.BuildCheckBox(StringTable.ReadString(623686), 1, 226, 0, "", 0, 0)
                items(21) = layout.BuildCheckBox(StringTable.ReadString(423327), 1, 226, 0, "", 0, 0)

                items(23) = layout.BuildCheckBox(StringTable.ReadString(367712), 0, 226, 0, "", 0, 0)
                items(28) = layout.BuildCheckBox(StringTable.ReadString(623693), 0, 226, 0, "", 0, 0)

                ' The second RestoreState pairs with the same SaveState as the first; only the
                ' SetCursorTop value changes, here to 370.
                layout.RestoreState()
                layout.SetCursorTop(370)

                items(24) = layout.BuildCheckBox(StringTable.ReadString(623702), 0, 226, 0, "", 0, 0)
                ' Slots 25 and 57 pass 1574 and 2108 where the other checkboxes of this block pass
                ' 226.
                items(25) = layout.BuildCheckBox(StringTable.ReadString(623731), 0, 1574, 0, "", 0, 0)

                items(57) = layout.BuildCheckBox(StringTable.ReadString(623790), 1, 2108, 0, "", 0, 0)

                ' The spacer and the three label titles are built inside the snapshot window but
                ' are left out of the AddExtra list below, which names only checkbox slots.
                items(40) = layout.BuildSpacer(-5)
                items(50) = layout.BuildLabelTitle(StringTable.ReadString(623825), 0, 0, 0, 0)
                items(51) = layout.BuildLabelTitle(StringTable.ReadString(623920), 0, 0, 0, 0)
                items(52) = layout.BuildLabelTitle(StringTable.ReadString(624019), 0, 0, 0, 0)

                layout.RestoreSnapshot(True)

                With layout
                    ' AddExtra receives slot numbers, not controls: the thirteen checkboxes built
                    ' since SaveState, in build order, so 28 comes before 24. A checkbox added to
                    ' this block without its slot listed here is not part of what AddExtra
                    ' receives.
                    .AddExtra(
                    14, 15, 16, 17, 18, 19, 20, 21, 23, 28, 24, 25, 57)
                End With

                ' Built after RestoreSnapshot and AddExtra, so this heading falls outside the list
                ' above.
                items(61) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)

                ' A second Save, Capture, Restore and RestoreSnapshot round for the next block.
                ' This time there is one RestoreState, and SetPositions and SetPosition2 adjust it
                ' instead of SetCursorTop.
                layout.SaveState()

                items(27) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(597241), StringTable.ReadString(608761), 650, 1571, 0, 0, 0, "", 0, 0, 0)
                items(26) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(624120), StringTable.ReadString(624167), 649, 1570, 0, 0, 0, "", 0, 0, 0)
                items(35) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(624176), StringTable.ReadString(6104), 298, 1000, 0, 0, 0, "", 0, 0, 0)

                ' Spacer slot 41 lies inside this window but, like the spacer above, is not named
                ' in the AddExtra list.
                items(41) = layout.BuildSpacer(5)

                items(29) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(605131), "", 346, 0, 450, 0, 0, "", 0, 0, 0, 0)

                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetPositions(350, 110, 110)
                layout.SetPosition2(90)
                items(33) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(624211), 1, 91, 1569, 0, 0, 0, "", 0, 0, 0)
                With layout
                    ' This list does not follow build order: 33, built after RestoreState, comes
                    ' before 29, and spacer 41 is left out.
                    .AddExtra(
                    27, 26, 35, 33, 29)
                End With

                layout.RestoreSnapshot(True)

                ' Built after RestoreSnapshot, so slots 62 and 44 to 47 fall outside both AddExtra
                ' lists.
                items(62) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                items(44) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(624240), 1, 132, 284, 0, 0, 0, "", 0, 0, 0)
                ' Rows 45 to 47 pass 3 where row 44 passes 1; all four share 132 and 284.
                items(45) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(624255), 3, 132, 284, 0, 0, 0, "", 0, 0, 0)
                items(46) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(624270), 3, 132, 284, 0, 0, 0, "", 0, 0, 0)
                items(47) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(624279), 3, 132, 284, 0, 0, 0, "", 0, 0, 0)

                layout.Push(210, 110)
                items(63) = layout.BuildHeadingPanel(StringTable.ReadString(624300), 0, 0, 0)

                ' Slots 6 to 9 are filled long after slots 10 to 29, which shows that slot numbers
                ' here do not follow the order in which rows are built.
                items(6) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(624347), StringTable.ReadString(574783), 858, 200, 0, 0, "", 0, 0, 0)
                items(7) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(624386), 0, 239, 859, 180, 0, 0, "", 0, 0, 0)
                ' Slots 8 and 9 share 860 and every numeric argument, differing only in their
                ' label string.
                items(8) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(624411), "", 860, 0, 0, 0, 0, "", 0, 0, 0, 0)
                items(9) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(624448), "", 860, 0, 0, 0, 0, "", 0, 0, 0, 0)
                items(55) = layout.BuildHeadingPanel(StringTable.ReadString(624485), 0, 0, 0)

                ' Slots 22 and 12 close case 96 under the heading in slot 55, the only heading
                ' panel of this case below 58.
                items(22) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(624536), StringTable.ReadString(624591), 565, 864, 0, 0, 0, "", 0, 0, 0)
                items(12) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(624606), StringTable.ReadString(119942), 564, 863, 0, 0, 0, "", 0, 0, 0)

            ' Case 97 uses a 309-slot array (upperBound 308) so that the thirteen slots 296 to 308
            ' handed to ReportPages.BuildSection at the end fit, with 308 at the very top.
            Case 97
                title = StringTable.ReadString(580629)
                upperBound = 308
                ReDim items(upperBound)

                layout.Push(175, 390)
                items(242) = layout.BuildHeadingPanel(StringTable.ReadString(583102), 0, 0, 0)

                ' The opening rows, slots 242, 204, 243, 206, 244 and 205, match case 98 exactly,
                ' down to every string id and number.
                items(204) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(583139), StringTable.ReadString(574452), 1163, 200, 0, 0, "", 0, 0, 0)
                items(243) = layout.BuildHeadingPanel(StringTable.ReadString(614229), 0, 0, 0)
                items(206) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(614260), StringTable.ReadString(574783), 224, 200, 0, 0, "", 0, 0, 0)
                items(244) = layout.BuildHeadingPanel(StringTable.ReadString(583184), 0, 0, 0)
                items(205) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(583227), StringTable.ReadString(574220), 223, 5, 0, 0, 0, "", 0, 0)

                items(245) = layout.BuildHeadingPanel(StringTable.ReadString(624671), 0, 0, 0)
                items(237) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(624714), StringTable.ReadString(624757), 243, 900, 110, 0, 0, "", 0, 0, 0)

                items(246) = layout.BuildSubHeadingPanel(StringTable.ReadString(624768), 0, 0, 0, 0)

                ' SaveState, the seven checkboxes, CaptureSnapshot, RestoreState and
                ' SetPositions(255, 80, 110) follow the same sequence as case 96. Here the second
                ' run holds a spacer and three text boxes instead of more checkboxes.
                layout.SaveState()

                ' All seven checkboxes share 896; the second argument is 0 for the first four and
                ' 1 for the last three.
                items(207) = layout.BuildCheckBox(StringTable.ReadString(624797), 0, 896, 0, "", 0, 0)
                items(208) = layout.BuildCheckBox(StringTable.ReadString(624842), 0, 896, 0, "", 0, 0)
                items(217) = layout.BuildCheckBox(StringTable.ReadString(624883), 0, 896, 0, "", 0, 0)
                items(218) = layout.BuildCheckBox(StringTable.ReadString(624920), 0, 896, 0, "", 0, 0)
                items(219) = layout.BuildCheckBox(StringTable.ReadString(624953), 1, 896, 0, "", 0, 0)
                items(220) = layout.BuildCheckBox(StringTable.ReadString(624982), 1, 896, 0, "", 0, 0)
                items(221) = layout.BuildCheckBox(StringTable.ReadString(625007), 1, 896, 0, "", 0, 0)

                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetPositions(255, 80, 110)

                ' Spacer slot 30 is a low number among slots in the 200s and is not named in the
                ' AddExtra list below.
                items(30) = layout.BuildSpacer(2)
                ' The three text boxes share 898 and all numbers, differing only in label string.
                items(235) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(75779), "", 898, 0, 0, 0, 0, "", 0, 0, 0, 0)
                items(236) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(75762), "", 898, 0, 0, 0, 0, "", 0, 0, 0, 0)
                items(229) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(625028), "", 898, 0, 0, 0, 0, "", 0, 0, 0, 0)


                layout.RestoreSnapshot(True)
                With layout
                    ' Ten slots: the seven checkboxes and then the three text boxes, in build
                    ' order.
                    .AddExtra(
                    207, 208, 217, 218, 219, 220, 221, 235, 236, 229)
                End With

                items(247) = layout.BuildSubHeadingPanel(StringTable.ReadString(625049), 0, 0, 0, 0)
                ' The subheading and this checkbox use the same string id 625049. The checkbox
                ' also gets a string in its fifth argument, which no other checkbox in this case
                ' has.
                items(238) = layout.BuildCheckBox(StringTable.ReadString(625049), 0, 899, 0, StringTable.ReadString(625066), 0, 0)

                items(184) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(625079), StringTable.ReadString(93021), 242, 897, 0, 0, 100, "", 0, 0, 0)

                ' Same Push values and the same heading string 575602 as the options block of case
                ' 96; case 98 uses 135 in place of 150 here.
                layout.Push(150, 110)
                items(248) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)

                ' Opens a checkbox block laid out with the same Save, Capture, Restore,
                ' SetCursorTop(270) and RestoreSnapshot sequence that case 98 repeats.
                layout.SaveState()

                items(212) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                items(213) = layout.BuildCheckBox(StringTable.ReadString(611462), 1, 226, 0, "", 0, 0)
                items(225) = layout.BuildCheckBox(StringTable.ReadString(625124), 1, 226, 0, "", 0, 0)
                items(226) = layout.BuildCheckBox(StringTable.ReadString(625159), 1, 226, 0, "", 0, 0)
                items(227) = layout.BuildCheckBox(StringTable.ReadString(625182), 1, 226, 0, "", 0, 0)
                items(230) = layout.BuildCheckBox(StringTable.ReadString(625205), 1, 226, 0, "", 0, 0)
                items(224) = layout.BuildCheckBox(StringTable.ReadString(625256), 1, 226, 0, "", 0, 0)

                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(270)

                items(239) = layout.BuildCheckBox(StringTable.ReadString(625307), 1, 226, 0, "", 0, 0)

                items(214) = layout.BuildCheckBox(StringTable.ReadString(625328), 1, 226, 0, "", 0, 0)
                items(215) = layout.BuildCheckBox(StringTable.ReadString(609123), 1, 226, 0, "", 0, 0)
                ' Slot 223 is the only checkbox in this block that passes 931 instead of 226; case
                ' 98 builds this row with identical arguments.
                items(223) = layout.BuildCheckBox(StringTable.ReadString(601249), 0, 931, 0, "", 0, 0)
                items(216) = layout.BuildCheckBox(StringTable.ReadString(203591), 1, 226, 0, "", 0, 0)
                items(222) = layout.BuildCheckBox(StringTable.ReadString(625373), 0, 226, 0, "", 0, 0)

                layout.RestoreSnapshot(True)
                ' Same thirteen slots in the same order as the list in case 98, so both lists
                ' depend on these thirteen checkboxes being built first.
                With layout
                    .AddExtra(
                    212, 213, 225, 226, 227, 230, 224, 239, 214, 215, 223, 216, 222)
                End With

                items(250) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' SetPosition2(75) runs just before the numeric rows; case 98 calls it at the same
                ' point.
                layout.SetPosition2(75)

                items(211) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(251) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)

                ' Rows 190 to 195 share 244 and 901 and pass 5 or 7 in the third position; case 98
                ' builds the same rows except 191.
                items(190) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625432), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(195) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625473), 7, 244, 901, 0, 0, 0, "", 0, 0, 0)

                items(191) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625498), 7, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(192) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625503), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(193) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625524), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(194) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625537), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)

                ' Push(110, 110) opens the block where each checkbox is paired with a plot
                ' command.
                layout.Push(110, 110)
                items(249) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)

                ' This block pairs SaveState with a single RestoreState and has no snapshot or
                ' AddExtra calls, unlike the checkbox blocks above.
                layout.SaveState()

                items(141) = layout.BuildCheckBox(StringTable.ReadString(625546), 1, 226, 0, "", 0, 0)
                ' Each command builder receives the items array and an index one above its own
                ' slot: 44 and 45, 52 and 53, 254 and 255, 258 and 259. Renumbering one of the
                ' pair without the other breaks the offset that every such call in this module
                ' keeps.
                items(44) = layout.BuildScatterCommand(Enums._PlotSubType.RidgeReg, 45, items, 0, 0, 1, 1)

                items(142) = layout.BuildCheckBox(StringTable.ReadString(625569), 1, 226, 0, "", 0, 0)
                items(52) = layout.BuildScatterCommand(Enums._PlotSubType.VIF, 53, items, 0, 0, 1, 1)

                items(232) = layout.BuildCheckBox(StringTable.ReadString(39448), 1, 226, 0, "", 0, 0)
                items(254) = layout.BuildHistogramCommand(Enums._HistoPlotSubType.Regular, 255, items, 0)

                ' The second run starts after RestoreState at cursor top 328, the same value used
                ' in cases 98 and 100.
                layout.RestoreState()
                layout.SetCursorTop(328)

                items(231) = layout.BuildCheckBox(StringTable.ReadString(320319), 1, 226, 0, "", 0, 0)
                items(258) = layout.BuildProbCommand(Enums._ProbPlotSubType.ManyGroups, 259, items, 0, 0)

                items(233) = layout.BuildCheckBox(StringTable.ReadString(592593), 0, 226, 0, "", 0, 0)
                ' Slots 124 and 24 both use the ResidvsX subtype and differ only in slot pair and
                ' checkbox string.
                items(124) = layout.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 125, items, 0, 0, 1, 1)

                items(234) = layout.BuildCheckBox(StringTable.ReadString(625586), 0, 226, 0, "", 0, 0)
                items(24) = layout.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 25, items, 0, 0, 1, 1)

                ' This Push passes a third argument, True, as in cases 98 and 99, and each time it
                ' comes before the group that ends with ReportPages.BuildSection.
                layout.Push(120, 220, True)
                items(293) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' The two checkboxes share 1361 and every other argument except the label string.
                items(294) = layout.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, 0, "", 0, 0)
                items(295) = layout.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)

                ' BuildSection gets the thirteen consecutive slots 296 to 308 plus items and
                ' layout. These are the last thirteen slots of the 309-slot array, so upperBound
                ' has to stay at least 308 while these numbers stand.
                ReportPages.BuildSection(296, 297, 298, 299, 300, 301, 302, 303, 304, 305, 306, 307, 308, items, layout, False, False)

            ' Case 98 keeps case 97's array size and slot numbers but changes the fourth heading
            ' and combo, drops slots 246, 207 to 221, 30, 235, 236, 229, 247, 238, 184 and 191,
            ' and uses Push(135, 110). The shared rows are written out twice, so a change to one
            ' case does not reach the other.
            Case 98
                title = StringTable.ReadString(580629)
                upperBound = 308
                ReDim items(upperBound)

                layout.Push(175, 390)
                items(242) = layout.BuildHeadingPanel(StringTable.ReadString(583102), 0, 0, 0)

                items(204) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(583139), StringTable.ReadString(574452), 1163, 200, 0, 0, "", 0, 0, 0)
                items(243) = layout.BuildHeadingPanel(StringTable.ReadString(614229), 0, 0, 0)
                items(206) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(614260), StringTable.ReadString(574783), 224, 200, 0, 0, "", 0, 0, 0)
                items(244) = layout.BuildHeadingPanel(StringTable.ReadString(583184), 0, 0, 0)
                items(205) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(583227), StringTable.ReadString(574220), 223, 5, 0, 0, 0, "", 0, 0)

                items(245) = layout.BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)
                ' The combo in slot 237 keeps case 97's slot but takes a different label, string
                ' and numbers (111, 904).
                items(237) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(625619), StringTable.ReadString(28406), 111, 904, 110, 0, 0, "", 0, 0, 0)

                layout.Push(135, 110)
                items(248) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)

                layout.SaveState()

                items(212) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                items(213) = layout.BuildCheckBox(StringTable.ReadString(611462), 1, 226, 0, "", 0, 0)
                items(225) = layout.BuildCheckBox(StringTable.ReadString(625124), 1, 226, 0, "", 0, 0)
                items(226) = layout.BuildCheckBox(StringTable.ReadString(625159), 1, 226, 0, "", 0, 0)
                items(227) = layout.BuildCheckBox(StringTable.ReadString(625182), 1, 226, 0, "", 0, 0)
                items(230) = layout.BuildCheckBox(StringTable.ReadString(625205), 1, 226, 0, "", 0, 0)
                items(224) = layout.BuildCheckBox(StringTable.ReadString(625256), 1, 226, 0, "", 0, 0)

                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(270)

                items(239) = layout.BuildCheckBox(StringTable.ReadString(625646), 1, 226, 0, "", 0, 0)

                ' Slots 239, 214 and 215 keep case 97's slot numbers and arguments but use
                ' different label strings.
                items(214) = layout.BuildCheckBox(StringTable.ReadString(625683), 1, 226, 0, "", 0, 0)
                items(215) = layout.BuildCheckBox(StringTable.ReadString(625722), 1, 226, 0, "", 0, 0)
                items(223) = layout.BuildCheckBox(StringTable.ReadString(601249), 0, 931, 0, "", 0, 0)


                items(216) = layout.BuildCheckBox(StringTable.ReadString(203591), 1, 226, 0, "", 0, 0)
                items(222) = layout.BuildCheckBox(StringTable.ReadString(625373), 0, 226, 0, "", 0, 0)


                layout.RestoreSnapshot(True)
                With layout
                    .AddExtra(
                    212, 213, 225, 226, 227, 230, 224, 239, 214, 215, 223, 216, 222)
                End With

                items(250) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                layout.SetPosition2(75)

                items(211) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                items(251) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)

                items(190) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625432), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(195) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625473), 7, 244, 901, 0, 0, 0, "", 0, 0, 0)

                items(192) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625503), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(193) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625524), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                items(194) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625537), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)

                layout.Push(110, 110)
                items(249) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)

                layout.SaveState()

                items(141) = layout.BuildCheckBox(StringTable.ReadString(625753), 1, 226, 0, "", 0, 0)
                ' Both scatter commands here use ManyGroups where case 97 passes RidgeReg and VIF,
                ' and slot 141 takes a different label.
                items(44) = layout.BuildScatterCommand(Enums._PlotSubType.ManyGroups, 45, items, 0, 0, 1, 1)

                items(142) = layout.BuildCheckBox(StringTable.ReadString(625569), 1, 226, 0, "", 0, 0)
                items(52) = layout.BuildScatterCommand(Enums._PlotSubType.ManyGroups, 53, items, 0, 0, 1, 1)


                items(232) = layout.BuildCheckBox(StringTable.ReadString(39448), 1, 226, 0, "", 0, 0)
                items(254) = layout.BuildHistogramCommand(Enums._HistoPlotSubType.Regular, 255, items, 0)

                layout.RestoreState()
                layout.SetCursorTop(328)

                items(231) = layout.BuildCheckBox(StringTable.ReadString(320319), 1, 226, 0, "", 0, 0)
                items(258) = layout.BuildProbCommand(Enums._ProbPlotSubType.ManyGroups, 259, items, 0, 0)

                items(233) = layout.BuildCheckBox(StringTable.ReadString(592593), 0, 226, 0, "", 0, 0)
                items(124) = layout.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 125, items, 0, 0, 1, 1)

                items(234) = layout.BuildCheckBox(StringTable.ReadString(625586), 0, 226, 0, "", 0, 0)
                items(24) = layout.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 25, items, 0, 0, 1, 1)

                layout.Push(120, 220, True)
                items(293) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                items(294) = layout.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, 0, "", 0, 0)
                items(295) = layout.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)

                ' Identical to the BuildSection call in case 97, so it relies on the same
                ' upperBound of 308.
                ReportPages.BuildSection(296, 297, 298, 299, 300, 301, 302, 303, 304, 305, 306, 307, 308, items, layout, False, False)

            ' Case 99 has 34 slots. Its own lines assign 3 to 12, the section slots passed below
            ' end at 33, the array's top index, and slots 0 to 2 and 13 to 20 are not assigned by
            ' the lines shown here.
            Case 99
                title = StringTable.ReadString(602227)
                upperBound = 33
                ReDim items(upperBound)

                ' Here the Push with True comes first, before any heading, unlike cases 97 and 98
                ' where it only opens the final section group.
                layout.Push(195, 200, True)

                items(9) = layout.BuildHeadingPanel(StringTable.ReadString(601532), 0, 0, 0)

                ' All four combos share 284 and 972; the first three pass string 622617 and the
                ' fourth passes an empty string.
                items(3) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(625774), StringTable.ReadString(622617), 284, 972, 0, 0, 0, "", 0, 0, 0)
                items(4) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(625797), StringTable.ReadString(622617), 284, 972, 0, 0, 0, "", 0, 0, 0)

                items(5) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(625826), StringTable.ReadString(622617), 284, 972, 0, 0, 0, "", 0, 0, 0)
                items(6) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(625865), "", 284, 972, 0, 0, 0, "", 0, 0, 0)

                items(11) = layout.BuildSubHeadingPanel(StringTable.ReadString(625904), 0, 0, 0, 0)

                ' The two numeric rows share 285 and 110 and differ in 0 against 1 and in 974
                ' against 975.
                items(7) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625941), 0, 285, 974, 110, 0, 0, "", 0, 0, 0)
                items(8) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(625996), 1, 285, 975, 110, 0, 0, "", 0, 0, 0)

                items(10) = layout.BuildHeadingPanel(StringTable.ReadString(601991), 0, 0, 0)

                ' Like slot 238 in case 97, this checkbox carries a second string in its fifth
                ' argument.
                items(12) = layout.BuildCheckBox(StringTable.ReadString(602030), 0, 1174, 0, StringTable.ReadString(602858), 0, 0)

                ReportPages.BuildSection(21, 22, 23, 24, 25, 26, 27, 0, 29, 30, 31, 32, 33, items, layout, False, False)

            ' Case 100 uses 194 slots (0 to 193). Heading panels take 151 to 163 and the top slot
            ' 193, while the controls sit in low slots.
            Case 100
                title = StringTable.ReadString(578917)
                upperBound = 193
                ReDim items(upperBound)

                layout.Push(210, 200)
                items(151) = layout.BuildHeadingPanel(StringTable.ReadString(626053), 0, 0, 0)

                items(1) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(626080), StringTable.ReadString(574452), 1265, 0, 0, 0, "", 0, 0, 0)
                items(2) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(626109), StringTable.ReadString(600962), 361, 0, 110, 0, 0, "", 0, 0, 0, 0)

                items(154) = layout.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
                items(5) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 1266, 0, 0, 0, "", 0, 0, 0)

                items(152) = layout.BuildHeadingPanel(StringTable.ReadString(626166), 0, 0, 0)
                items(3) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(626197), StringTable.ReadString(574783), 358, 0, 0, 0, "", 0, 0, 0)

                items(153) = layout.BuildHeadingPanel(StringTable.ReadString(608312), 0, 0, 0)
                items(4) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), 1267, 0, 0, 0, "", 0, 0, 0)

                items(155) = layout.BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)
                items(7) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(626230), StringTable.ReadString(5922), 250, 920, 110, 0, 0, "", 0, 0, 0)
                ' Slot 69 sits among single-digit slots, another sign that numbering does not
                ' track row order.
                items(69) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(626263), 0, 249, 915, 220, 0, 0, "", 0, 0, 0)

                items(156) = layout.BuildSubHeadingPanel(StringTable.ReadString(320319), 0, 0, 0, 0)
                items(6) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(626328), 0, 245, 2446, 385, 0, 0, "", 0, 0, 0)

                items(15) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(626377), 0, 252, 922, 140, 0, 0, "", 0, 0, 0)

                items(9) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(626418), StringTable.ReadString(626445), 253, 923, 220, 0, 0, "", 0, 0, 0)
                items(41) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(626458), StringTable.ReadString(102445), 254, 924, 110, 0, 0, "", 0, 0, 0)

                items(157) = layout.BuildSubHeadingPanel(StringTable.ReadString(301081), 0, 0, 0, 0)
                items(12) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(6104), 69, 16, 110, 0, 0, "", 0, 0, 0)

                items(13) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(626495), StringTable.ReadString(603623), 14, 360, 110, 0, 0, "", 0, 0, 0)

                ' Push(95, 110) comes before the options heading, with a smaller first value than
                ' the 150 and 135 used for the same heading in cases 96 to 98.
                layout.Push(95, 110)
                items(162) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)

                ' These six checkboxes share 1 and 226, and no SaveState, snapshot or AddExtra
                ' call surrounds them, unlike the options blocks of cases 96 to 98.
                items(66) = layout.BuildCheckBox(StringTable.ReadString(626544), 1, 226, 0, "", 0, 0)
                items(59) = layout.BuildCheckBox(StringTable.ReadString(626569), 1, 226, 0, "", 0, 0)
                items(68) = layout.BuildCheckBox(StringTable.ReadString(626622), 1, 226, 0, "", 0, 0)
                items(60) = layout.BuildCheckBox(StringTable.ReadString(626695), 1, 226, 0, "", 0, 0)
                items(62) = layout.BuildCheckBox(StringTable.ReadString(626792), 1, 226, 0, "", 0, 0)
                items(61) = layout.BuildCheckBox(StringTable.ReadString(626827), 1, 226, 0, "", 0, 0)

                items(193) = layout.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
                items(8) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(578558), 9, 142, 0, 0, 0, "", 0, 0, 0)

                items(158) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                items(19) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

                items(160) = layout.BuildSubHeadingPanel(StringTable.ReadString(626862), 0, 0, 0, 0)
                items(10) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(119981), StringTable.ReadString(626947), 247, 913, 240, 0, 0, "", 0, 0, 0)
                items(11) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(626962), StringTable.ReadString(626975), 248, 914, 240, 0, 0, "", 0, 0, 0)

                items(161) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                ' The three combos share 72, 1518 and 265. Slots 18 and 51 also share string
                ' 28406, while 173 uses 28409; slot 18's label id 626962 is also used by slot 11.
                items(18) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(626962), StringTable.ReadString(28406), 72, 1518, 0, 0, 265, "", 0, 0, 0)
                items(51) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(626984), StringTable.ReadString(28406), 72, 1518, 0, 0, 265, "", 0, 0, 0)
                items(173) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(627009), StringTable.ReadString(28409), 72, 1518, 0, 0, 265, "", 0, 0, 0)

                layout.Push(110, 110)
                items(163) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)

                ' SaveState pairs with the single RestoreState below; as in case 97's plot block,
                ' there is no snapshot or AddExtra call.
                layout.SaveState()

                items(63) = layout.BuildCheckBox(StringTable.ReadString(627098), 1, 226, 0, "", 0, 0)
                ' BuildLineCommand takes a KMPlotFileModule.PlotKind and, like the other command
                ' builders here, an index one above its own slot: 24 and 25, 74 and 75, 28 and 29.
                items(24) = layout.BuildLineCommand(KMPlotFileModule.PlotKind.DataPoints, 25, items, 0)
                items(64) = layout.BuildCheckBox(StringTable.ReadString(627161), 1, 226, 0, "", 0, 0)
                items(74) = layout.BuildLineCommand(KMPlotFileModule.PlotKind.SurvivalCurve, 75, items, 0)

                ' The spacer and combo slot 17 are built before RestoreState, so they belong to
                ' the first run, after the two line commands.
                items(50) = layout.BuildSpacer(-10)
                items(17) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(11698), StringTable.ReadString(6155), 66, 918, 0, 0, 0, "", 0, 0, 0)

                ' The second run restarts from the saved point at cursor top 328.
                layout.RestoreState()
                layout.SetCursorTop(328)

                items(65) = layout.BuildCheckBox(StringTable.ReadString(627206), 1, 226, 0, "", 0, 0)
                items(28) = layout.BuildLineCommand(KMPlotFileModule.PlotKind.CensorMarks, 29, items, 0)
                items(70) = layout.BuildCheckBox(StringTable.ReadString(627247), 1, 226, 0, "", 0, 0)
                ' The last pair, 78 and 79, is a scatter command with ManyGroupsTrendLine. Case
                ' 100 ends here without a BuildSection call, unlike cases 97, 98 and 99.
                items(78) = layout.BuildScatterCommand(Enums._PlotSubType.ManyGroupsTrendLine, 79, items, 0, 0, 1, 1)
        End Select
    End Sub
End Module
End Namespace
