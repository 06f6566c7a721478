' Builds the control descriptions for one dialog page, chosen by form index, onto a layout state
' passed in by the caller. Each of the four handled indexes sets a page name from the string
' table, sizes a string array, and fills chosen slots with strings returned by builder calls on
' that layout state. Every builder call runs against the state left by the calls before it, so the
' order of Push, SaveState/RestoreState, SetCursorTop and Deactivate/Activate calls decides where
' each control lands. Some slots are handed, together with the array, to command builders and to
' helpers in ReportPages and ProcDataHelpers. The caller then reads back the name, the count and
' the filled array.
Namespace Reporting
Module DialogPages
    ''' <summary>
    ''' _Button is ByRef because each case ReDims it; passed ByVal, the caller would keep its old
    ''' array and never see the new controls. The other arguments are ByRef as well, but only _name,
    ''' _totalNumberOfButtons and _Button are assigned here.
    ''' </summary>
    Public Sub FillDialogPage(ByRef _formIndex As Integer, ByRef _name As String, ByRef _totalNumberOfButtons As Integer, ByRef _Button() As String, ByRef b As PanelLoader.LayoutState)
        ' There is no Case Else. For any index other than 330, 331, 333 or 334 nothing is
        ' assigned, so _name, the count and the caller's array come back unchanged and b is not
        ' touched.
        Select Case _formIndex
            ' Index 330 builds the largest page. Its upper bound of 268 gives slots 0 to 268, and
            ' 268 is the highest slot written, at the end of this case.
            Case 330
                ' The page name is set before the array is resized. Each of the four cases sets
                ' the name first, then the count, then the array.
                _name = StringTable.ReadString(726184)
                _totalNumberOfButtons = 268
                ' ReDim without Preserve drops the array the caller passed in. Every slot starts
                ' as Nothing, and any slot no line or helper writes stays Nothing.
                ReDim _Button(_totalNumberOfButtons)
                ' Push calls mark the start of each group of controls. This one, like those for
                ' the groups at 55, 88, 178 and 204, passes True as a third argument; the others
                ' pass two arguments only.
                b.Push(160, 110, True)
                ' BuildRow takes two string table entries and five numbers. In case 334 it is
                ' called the same way, but with 0 in place of 1 as its second argument.
                _Button(207) = b.BuildRow(StringTable.ReadString(579527), 1, 1640, 2663, StringTable.ReadString(726297), 95, 380)
                _Button(167) = b.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                _Button(1) = b.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(617916), StringTable.ReadString(574220), 2811, 6, 420, 0, 0, "", 0, 0)
                _Button(208) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(598336), StringTable.ReadString(574452), 2664, 240, 0, 0, "", 0, 0, 0)
                _Button(214) = b.BuildHeadingPanel(StringTable.ReadString(721940), 0, 0, 0)
                ' BuildNumericLine takes a number as its third argument, 0 here, where the
                ' text-box and text-line builders take a second string table entry.
                _Button(225) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(721975), 0, 1618, 2572, 300, 0, 0, "", 0, 0, 0)
                _Button(209) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722042), StringTable.ReadString(574452), 2574, 240, 0, 0, "", 0, 0, 0)
                _Button(211) = b.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(722085), StringTable.ReadString(20641), 1626, 2575, 0, 0, 0, "", 0, 0, 0)
                _Button(3) = b.BuildHeadingPanel(StringTable.ReadString(618146), 0, 0, 0)
                ' These six locals are read only to build TEMP_STRING below and are not used after
                ' it.
                Dim String1 As String = StringTable.ReadString(722323)
                Dim String2 As String = StringTable.ReadString(722370)
                Dim String3 As String = StringTable.ReadString(722409)
                Dim String4 As String = StringTable.ReadString(722409)
                Dim String5 As String = StringTable.ReadString(722448)
                Dim String6 As String = StringTable.ReadString(722479)
                ' The six entries are joined in this fixed order with the same separator entry
                ' between each pair. The result goes through JoinColumnNames and is appended to
                ' the list label on the next line.
                Dim TEMP_STRING As String = String1 & StringTable.ReadString(37484) & String2 & StringTable.ReadString(37484) & String3 & StringTable.ReadString(37484) & String4 & StringTable.ReadString(37484) & String5 & StringTable.ReadString(37484) & String6
                ' The list label is the string table entry with JoinColumnNames's result appended.
                ' With two String operands, + concatenates just as & does.
                _Button(4) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(618191) + b.JoinColumnNames(TEMP_STRING, ""), 0, 1617, 2665, 200, 0, 0, "", 0, 0, 0)
                _Button(5) = b.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(468986), StringTable.ReadString(28406), 1627, 2666, 0, 0, 0, "", 0, 0, 0)
                _Button(6) = b.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(469126), StringTable.ReadString(5938), 1628, 2667, 0, 0, 0, "", 0, 0, 0)
                ' Slot 163 uses the same second string entry and the same 1628 as slot 6 on the
                ' previous line, and differs only in 2668 against 2667 and in its label.
                _Button(163) = b.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(123742), StringTable.ReadString(5938), 1628, 2668, 0, 0, 0, "", 0, 0, 0)
                ' The state is saved here and restored right after 217 is built, so 218 starts
                ' from the saved state rather than from whatever 217 left behind. 219 and 220
                ' repeat the pattern, with 250 and 480 in place of 180 and 410.
                b.SaveState()
                _Button(217) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2669, 150, 0, 180, "", 0, 0, 0)
                b.RestoreState()
                ' 218 and 220 use the same label entry and differ only in the 2627 and 2629
                ' arguments and in 410 and 480.
                _Button(218) = b.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2627, 100, 410, 60, "", 0, 0, 0)
                b.SaveState()
                _Button(219) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2628, 150, 0, 250, "", 0, 0, 0)
                b.RestoreState()
                _Button(220) = b.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2629, 100, 480, 60, "", 0, 0, 0)
                ' This Push opens the next group after the second RestoreState, so it starts from
                ' the state restored there plus whatever building 220 changed.
                b.Push(180, 110, True)
                _Button(181) = b.BuildHeadingPanel(StringTable.ReadString(621842), 0, 0, 0)
                ' Positioned lines pass "" as their third argument where text-box lines pass a
                ' string table entry. Their argument list is the longest of the line builders,
                ' thirteen in all.
                _Button(33) = b.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(723299), "", 2801, 0, 0, 0, 0, "", 0, 0, 0, 0)
                _Button(34) = b.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(723324), "", 2802, 0, 0, 0, 0, "", 0, 0, 0, 0)
                _Button(35) = b.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(726422), "", 2803, 0, 0, 0, 0, "", 0, 0, 0, 0)
                _Button(230) = b.BuildHeadingPanel(StringTable.ReadString(726477), 0, 0, 0)
                ' Here, as at 65, the ninth argument is a string table entry rather than the ""
                ' passed by the other numeric lines in this case.
                _Button(36) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(726514), 0, 1642, 2804, 270, 0, 0, StringTable.ReadString(693097), 0, 0, 0)
                _Button(37) = b.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(726559), "", 2805, 0, 200, 0, 0, "", 0, 0, 0, 0)
                _Button(38) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(726582), StringTable.ReadString(574452), 2806, 200, 0, 0, "", 0, 0, 0)
                _Button(177) = b.BuildHeadingPanel(StringTable.ReadString(723349), 0, 0, 0)
                _Button(15) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(726623), 0, 1641, 2807, 250, 0, 0, StringTable.ReadString(726658), 0, 0, 0)
                _Button(40) = b.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(726729), "", 2808, 0, 250, 0, 0, "", 0, 0, 0, 0)
                _Button(41) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(723470), StringTable.ReadString(574452), 2809, 200, 0, 0, "", 0, 0, 0)
                _Button(14) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(724269), 0, 1633, 2810, 0, 0, 0, "", 0, 0, 0)
                ' This Push and the one at 80 pass only two arguments, without the True flag used
                ' by the Push calls at 18, 55 and 88.
                b.Push(95, 110)
                _Button(182) = b.BuildHeadingPanel(StringTable.ReadString(622055), 0, 0, 0)
                ' The three check boxes pass the same 1 and 226 and differ only in their label.
                ' The same 1 and 226 recur at 82 and in case 331.
                _Button(46) = b.BuildCheckBox(StringTable.ReadString(726754), 1, 226, 0, "", 0, 0)
                _Button(47) = b.BuildCheckBox(StringTable.ReadString(726807), 1, 226, 0, "", 0, 0)
                _Button(253) = b.BuildCheckBox(StringTable.ReadString(726862), 1, 226, 0, "", 0, 0)
                ' BuildSubHeadingPanel takes four numeric arguments, one more than
                ' BuildHeadingPanel.
                _Button(180) = b.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
                _Button(19) = b.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(575861), 9, 1185, 0, 0, 0, "", 0, 0, 0)
                _Button(184) = b.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' The heading at 76 and this numeric line match those at 125 and 127 in case 331:
                ' the same entries, and the same 3 and 207.
                _Button(45) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                _Button(42) = b.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(605131), "", 1189, 0, 400, 0, 0, "", 0, 0, 0, 0)
                _Button(43) = b.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(723804), "", 1190, 0, 400, 0, 0, "", 0, 0, 0, 0)
                b.Push(120, 80)
                ' The heading entry 577167 also opens the histogram group in case 331, at 134.
                _Button(206) = b.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                _Button(55) = b.BuildCheckBox(StringTable.ReadString(726909), 1, 226, 0, "", 0, 0)
                ' The histogram command is handed the array and slot 21, which no other line in
                ' this case assigns; keep it free when adding controls.
                _Button(20) = b.BuildHistogramCommand(ZENDEZO.Enums._HistoPlotSubType.XGridValues, 21, _Button, 0)
                ' The spacer gets a negative value here. Case 334 passes 5 to the same builder.
                _Button(91) = b.BuildSpacer(-15)
                ' This check box passes 336 where the others in this case before it pass 226.
                _Button(203) = b.BuildCheckBox(StringTable.ReadString(726950), 1, 336, 0, "", 0, 0)
                b.Push(120, 220, True)
                _Button(202) = b.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' The two check boxes pass 0 as their second argument and share 1361.
                _Button(267) = b.BuildCheckBox(StringTable.ReadString(108516), 0, 1361, 0, "", 0, 0)
                _Button(268) = b.BuildCheckBox(StringTable.ReadString(725848), 0, 1361, 0, "", 0, 0)
                ' BuildSection receives the array and thirteen consecutive slots, 254 to 266,
                ' which no other line in this case assigns; that is why the two check boxes above
                ' take 267 and 268. Slot numbers do not follow call order, so a control's number
                ' says nothing about where it sits in the sequence.
                ReportPages.BuildSection(254, 255, 256, 257, 258, 259, 260, 261, 262, 263, 264, 265, 266, _Button, b, False, False)
            ' Index 331 sets the upper bound to 50.
            Case 331
                _name = StringTable.ReadString(597328)
                _totalNumberOfButtons = 50
                ' An upper bound of 50 gives slots 0 to 50. The highest slot written directly is
                ' 49, so slot 50 stays Nothing unless a helper that receives the array fills it.
                ReDim _Button(_totalNumberOfButtons)
                ' This Push and the one at 110 pass 200 as the second argument. The groups at 120
                ' and 133 pass 110.
                b.Push(140, 200)
                _Button(35) = b.BuildHeadingPanel(StringTable.ReadString(201744), 0, 0, 0)
                _Button(1) = b.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(618702), StringTable.ReadString(574220), 58, 3, 420, 0, 0, "", 0, 0)
                _Button(9) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 140, 0, 0, 0, "", 0, 0, 0)
                _Button(33) = b.BuildHeadingPanel(StringTable.ReadString(727017), 0, 0, 0)
                _Button(2) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(597465), 0, 70, 201, 110, 0, 0, "", 0, 0, 0)
                _Button(3) = b.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(597484), "", 202, 0, 110, 0, 0, "", 0, 0, 0, 0)
                b.Push(120, 200)
                _Button(34) = b.BuildHeadingPanel(StringTable.ReadString(616788), 0, 0, 0)
                ' Slots 20, 21 and 22 go to FillHeaderLabels together with the array; no other
                ' line in this case writes them.
                ProcDataHelpers.FillHeaderLabels(20, 21, 22, _Button, b)
                ' The five text-box lines from here to slot 8 share 574783 and 139 and differ only
                ' in their label entry.
                _Button(4) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721428), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                _Button(5) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721507), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                _Button(6) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721554), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                _Button(7) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721601), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                _Button(8) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(721648), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                b.Push(135, 110)
                _Button(32) = b.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                _Button(16) = b.BuildCheckBox(StringTable.ReadString(597775), 1, 226, 0, "", 0, 0)
                _Button(17) = b.BuildCheckBox(StringTable.ReadString(597806), 1, 226, 0, "", 0, 0)
                _Button(45) = b.BuildCheckBox(StringTable.ReadString(597025), 1, 226, 0, "", 0, 0)
                _Button(36) = b.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' SetPosition2 is called once, between heading 36 and the numeric line in slot 15.
                ' Moving it changes what the state is when slot 15 is built.
                b.SetPosition2(75)
                _Button(15) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                _Button(37) = b.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                ' These four numeric lines share 244 and 901. Their third arguments are 0, 5, 4
                ' and 0, so slots 41 and 40 differ only in their label.
                _Button(41) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(727076), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                _Button(42) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(598150), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                _Button(43) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577101), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
                _Button(40) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(727107), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                b.Push(110, 110)
                _Button(30) = b.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' The histogram group is built between SaveState and RestoreState. After the
                ' restore, SetCursorTop sets 328 before the probability group is built.
                b.SaveState()
                _Button(48) = b.BuildCheckBox(StringTable.ReadString(39448), 1, 226, 0, "", 0, 0)
                ' The histogram command uses the Regular subtype and reserves slot 29, where case
                ' 330 uses XGridValues and slot 21. Slot 28 holds its result.
                _Button(28) = b.BuildHistogramCommand(ZENDEZO.Enums._HistoPlotSubType.Regular, 29, _Button, 0)
                b.RestoreState()
                ' SetCursorTop runs after RestoreState, so the fixed value 328 replaces whatever
                ' cursor position the restore brought back.
                b.SetCursorTop(328)
                _Button(49) = b.BuildCheckBox(StringTable.ReadString(320319), 1, 226, 0, "", 0, 0)
                ' BuildProbCommand takes one more trailing number than the histogram command. It
                ' is handed slot 25 with the array, and no other line in this case writes slot 25.
                _Button(24) = b.BuildProbCommand(ZENDEZO.Enums._ProbPlotSubType.ManyGroups, 25, _Button, 0, 0)
            ' Index 333 has an upper bound of 13. The name and the first heading both use entry
            ' 145225, which also heads slot 167 in case 330 and slot 51 in case 334.
            Case 333
                _name = StringTable.ReadString(145225)
                _totalNumberOfButtons = 13
                ReDim _Button(_totalNumberOfButtons)
                ' This case has a single group, so one Push comes before all its controls.
                b.Push(153, 200)
                _Button(10) = b.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                ' This sized line takes 3 and 390, the same values as slot 2 at 166 in case 334.
                ' Both also read label entry 709128.
                _Button(1) = b.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(709128), StringTable.ReadString(574220), 2274, 3, 390, 0, 0, "", 0, 0)
                ' Only this line uses the TextBoxSingleVar_13 type. The other single-variable text
                ' boxes in the file use TextBoxSingleVar_5.
                _Button(2) = b.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_13, StringTable.ReadString(594658), StringTable.ReadString(574783), 1154, 0, 0, 0, "", 0, 0, 0)
                _Button(11) = b.BuildHeadingPanel(StringTable.ReadString(727132), 0, 0, 0)
                _Button(3) = b.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(727141), StringTable.ReadString(28406), 1373, 2275, 110, 0, 0, "", 0, 0, 0)
                _Button(4) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(727182), 0, 1364, 2276, 228, 0, 0, "", 0, 0, 0)
                _Button(13) = b.BuildHeadingPanel(StringTable.ReadString(727207), 0, 0, 0)
                ' Slot 7 is handed to the scatter command with the array. Slots 0, 5, 8, 9 and 12
                ' are written by no line in this case.
                _Button(6) = b.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.LagPlot, 7, _Button, 0, 1, 1, 1)
            ' Index 334 has an upper bound of 63. Slot 63, written at 176, is the highest slot
            ' this case fills.
            Case 334
                _name = StringTable.ReadString(574063)
                _totalNumberOfButtons = 63
                ReDim _Button(_totalNumberOfButtons)
                b.Push(122, 200)
                _Button(1) = b.BuildRow(StringTable.ReadString(612846), 0, 1366, 2280, StringTable.ReadString(727238), 130, 200)
                _Button(51) = b.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                _Button(2) = b.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(709128), StringTable.ReadString(574220), 2281, 3, 390, 0, 0, "", 0, 0)
                ' As at 207, the third argument is 1 and the ninth is a string table entry.
                _Button(3) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(454863), 1, 1365, 2282, 150, 0, 0, StringTable.ReadString(727384), 0, 0, 0)
                ' Only _Button(4) is built between Deactivate and Activate. A control added inside
                ' this pair is built under the same call sequence, so place new ones outside it
                ' unless they belong with this one.
                b.Deactivate()
                _Button(4) = b.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(244290), "", 2283, 0, 110, 315, 50, "", 0, 0, 0, 0)
                b.Activate()
                _Button(62) = b.BuildHeadingPanel(StringTable.ReadString(727405), 0, 0, 0)
                ' Slots 5 and 6 share 228 and 280 and differ in their label and in the 1369/2284
                ' against 1370/2285 pairs.
                _Button(5) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(727524), 0, 1369, 2284, 228, 0, 280, "", 0, 0, 0)
                _Button(63) = b.BuildHeadingPanel(StringTable.ReadString(727613), 0, 0, 0)
                _Button(6) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(727688), 0, 1370, 2285, 228, 0, 280, "", 0, 0, 0)
                b.Push(175, 90, True)
                _Button(52) = b.BuildHeadingPanel(StringTable.ReadString(639284), 0, 0, 0)
                _Button(8) = b.BuildCheckBox(StringTable.ReadString(626544), 1, 2286, 0, "", 0, 0)
                _Button(9) = b.BuildCheckBox(StringTable.ReadString(727777), 1, 2287, 0, "", 0, 0)
                ' int2 reads b.Padding at this point, after the check boxes in slots 8 and 9. A
                ' change to Padding made later does not reach int2. With a Padding of 8, int2 is 8
                ' + 27 = 35, and the four check boxes below all receive 35.
                Dim int2 As Integer = b.Padding + 27
                ' Only this check box passes a string table entry as its fifth argument; the
                ' others in the file pass "".
                _Button(10) = b.BuildCheckBox(StringTable.ReadString(727802), 1, 2288, 0, StringTable.ReadString(727847), 0, 0)
                _Button(40) = b.BuildSpacer(5)
                ' The four boxes share 2289 and int2; only the first passes 1 as its second
                ' argument, the others pass 0.
                _Button(41) = b.BuildCheckBox(StringTable.ReadString(727890), 1, 2289, int2, "", 0, 0)
                _Button(42) = b.BuildCheckBox(StringTable.ReadString(727933), 0, 2289, int2, "", 0, 0)
                _Button(43) = b.BuildCheckBox(StringTable.ReadString(728018), 0, 2289, int2, "", 0, 0)
                _Button(44) = b.BuildCheckBox(StringTable.ReadString(728105), 0, 2289, int2, "", 0, 0)
                _Button(53) = b.BuildHeadingPanel(StringTable.ReadString(728170), 0, 0, 0)
                _Button(54) = b.BuildHeadingPanel(StringTable.ReadString(728271), 0, 0, 0)
                ' Two groups of three check boxes follow, each under its own heading. Labels
                ' 728462 and 728497 appear in both groups, and each box has its own number, from
                ' 2290 to 2295.
                _Button(11) = b.BuildCheckBox(StringTable.ReadString(728441), 1, 2290, 0, "", 0, 0)
                _Button(12) = b.BuildCheckBox(StringTable.ReadString(728462), 0, 2291, 0, "", 0, 0)
                _Button(13) = b.BuildCheckBox(StringTable.ReadString(728497), 1, 2292, 0, "", 0, 0)
                _Button(55) = b.BuildHeadingPanel(StringTable.ReadString(728586), 0, 0, 0)
                _Button(14) = b.BuildCheckBox(StringTable.ReadString(728756), 1, 2293, 0, "", 0, 0)
                _Button(15) = b.BuildCheckBox(StringTable.ReadString(728462), 0, 2294, 0, "", 0, 0)
                _Button(16) = b.BuildCheckBox(StringTable.ReadString(728497), 1, 2295, 0, "", 0, 0)
                _Button(56) = b.BuildHeadingPanel(StringTable.ReadString(728833), 0, 0, 0)
                ' This text line passes 90 and 50 where most text lines in the file pass zeros in
                ' those places.
                _Button(17) = b.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 51, 52, 90, 0, 50, "", 0, 0, 0)
                ' Heading 57 reuses entry 728441, the label of the check box in slot 11.
                _Button(57) = b.BuildHeadingPanel(StringTable.ReadString(728441), 0, 0, 0)
                _Button(18) = b.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(728864), StringTable.ReadString(371963), 1367, 2277, 0, 0, 0, "", 0, 0, 0)
                b.Push(140, 110, True)
                _Button(59) = b.BuildHeadingPanel(StringTable.ReadString(728917), 0, 0, 0)
                ' Slots 45 and 46 pass 1 as the third argument. Only slot 46 also passes a string
                ' table entry as the ninth.
                _Button(45) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(623145), 1, 91, 175, 0, 0, 0, "", 0, 0, 0)
                _Button(46) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(675146), 1, 1504, 176, 225, 0, 0, StringTable.ReadString(728978), 0, 0, 0)
                ' This argument is derived from b at this call. With a Padding of 8 and a
                ' LabelWidth of 120 it is 8 + 120 - 3 = 125.
                _Button(47) = b.BuildLabelTitle(StringTable.ReadString(675210), b.Padding + b.LabelWidth - 3, 0, 0, 0)
                ' This text line passes 300 where the text lines in the group at 178 pass zeros or
                ' 90.
                _Button(48) = b.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(675285), StringTable.ReadString(28406), 1505, 177, 300, 0, 0, "", 0, 0, 0)
                _Button(49) = b.BuildCheckBox(StringTable.ReadString(675372), 1, 178, 0, "", 0, 0)
                ' Slot 50 passes 0 and 483, where slot 49 before it passes 1 and 178.
                _Button(50) = b.BuildCheckBox(StringTable.ReadString(729013), 0, 483, 0, "", 0, 0)
                _Button(60) = b.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                ' These six numeric lines share 1607 and 190. Their third arguments are 0, 5, 6,
                ' 7, 0 and 3, so slots 21 and 25 differ only in their label.
                _Button(21) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(729084), 0, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                _Button(22) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(657359), 5, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                _Button(23) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(729113), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                _Button(24) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(638789), 7, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                _Button(25) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(729154), 0, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                _Button(26) = b.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(626984), 3, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                b.Push(110, 110)
                _Button(61) = b.BuildHeadingPanel(StringTable.ReadString(729193), 0, 0, 0)
                ' Heading 61 and check box 30 read the same entry, 729193.
                _Button(30) = b.BuildCheckBox(StringTable.ReadString(729193), 1, 226, 0, "", 0, 0)
                ' Slot 32 is handed to the line command with the array and is assigned nowhere
                ' else in this case.
                _Button(31) = b.BuildLineCommand(KMPlotFileModule.PlotKind.AnnotationElement, 32, _Button, 0)
        End Select
    End Sub

End Module
End Namespace
