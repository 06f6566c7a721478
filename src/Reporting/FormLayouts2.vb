' Fills a caller's string array with the results of one of four closely matching panel layouts,
' chosen by the integer d (352 to 355). Each case writes a title into e and sets g to the array's
' upper bound. It then re-dimensions i to that bound and drives the LayoutState j through a fixed
' sequence of Push, SetGap, SaveState, RestoreState and Build calls, storing each returned string
' in a chosen slot of i. The order of the calls matters because j carries its state from one call
' to the next. BuildQCCommand and ReportPages.BuildSection also receive the partly filled array
' itself. Any other value of d changes nothing.
Imports ZENDEZO.Enums

Namespace Reporting
Module FormLayouts2
''' <summary>
''' All five parameters are ByRef. d is only read, as the Select selector. e, g and i are
''' overwritten by the matching case, so the caller sees the new title, bound and array. j is
''' changed by every builder call, and because it is passed ByRef those changes reach the caller
''' whether LayoutState is a class or a structure.
''' </summary>
Public Sub BuildFormLayout(ByRef d As Integer, ByRef e As String, ByRef g As Integer, ByRef i As String(), ByRef j As PanelLoader.LayoutState)
    ' These are scratch strings shared by every name group. Each group assigns the names it joins
    ' before joining them. A three-name group leaves name4 to name6 holding the earlier six-name
    ' values, but its join does not read them.
    Dim nameList, name1, name2, name3, name4, name5, name6 As String
    ' Only 352, 353, 354 and 355 have a branch, and there is no Case Else. Any other value returns
    ' with e, g, i and j exactly as the caller passed them, and i keeps its old length and
    ' contents.
    Select Case d
        Case 352
' The title is the only output that is not produced by j. Its key differs in each case: 739933,
' 740822, 740966 and 741297.
e = StringTable.ReadString(739933)
' g is the upper bound, not the count. ReDim i(266) makes 267 slots, indexed 0 to 266. 266 is also
' the last of the thirteen numbers passed to ReportPages.BuildSection at the end of this case.
g = 266
' ReDim without Preserve discards whatever the caller's array held, and because i is ByRef the
' caller's variable now refers to the new array. Every slot starts as Nothing. A slot not assigned
' below stays Nothing unless a call that receives i fills it.
ReDim i(g)
' This is the first of five Push calls in this case, with (210,200,True) here, then
' (170,110,True), (95,110), (110,110) and (120,220,True). Each Push is followed directly by a
' heading panel, so these calls split the controls into five groups.
j.Push(210, 200, True)
' The slot each result lands in is set per statement and does not follow the call order (82, then
' 1, 2, 226, 239 and so on). Reordering statements changes the sequence of calls on j but not
' where each result is stored. Changing an index moves a result without changing the call order.
i(82) = j.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
' This text box and the next share the type and the second text (574452) and differ only in label
' and number (2816 and 2817). Case 355 passes 2857 and 2858 here, and case 354 builds only the
' second of the pair.
i(1) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(740042), StringTable.ReadString(574452), 2816, 0, 0, 0, "", 0, 0, 0)
i(2) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(740085), StringTable.ReadString(574452), 2817, 0, 0, 0, "", 0, 0, 0)
i(226) = j.BuildHeadingPanel(StringTable.ReadString(722114), 0, 0, 0)
' The numbers 2816 to 2820 used from i(1) through i(227) run consecutively in call order. The two
' lists pass 130 and 200 where the text boxes above pass 0.
i(239) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(740146), 0, 1622, 2818, 130, 0, 0, "", 0, 0, 0)
i(240) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(722204), 0, 1623, 2819, 200, 0, 0, "", 0, 0, 0)
i(227) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722265), StringTable.ReadString(574452), 2820, 200, 0, 0, "", 0, 0, 0)
' SetGap(110) is chained after the positioned line, so it runs only once i(166) has been built. It
' is called once per case, always at this point, so only the calls that follow it can see what it
' changes in j.
i(166) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(722296), StringTable.ReadString(692515), 2566, 0, 300, 0, 0, "", 0, 0, 0, 0) : j.SetGap(110)
i(252) = j.BuildHeadingPanel(StringTable.ReadString(692270), 0, 0, 0)
' The third and fourth names read the same key, so that text occupies two positions in the joined
' list. The second six-name group under the heading at i(8) has the same shape.
name1 = StringTable.ReadString(740223) : name2 = StringTable.ReadString(740268) : name3 = StringTable.ReadString(740305) : name4 = StringTable.ReadString(740305) : name5 = StringTable.ReadString(740344) : name6 = StringTable.ReadString(740373)
' The string at key 37484 goes between neighbouring names, giving five separators for six names
' and none at either end. With names A to F and separator s the result is A s B s C s D s E s F.
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3 & StringTable.ReadString(37484) & name4 & StringTable.ReadString(37484) & name5 & StringTable.ReadString(37484) & name6
' The label is the text at 618191 followed by JoinColumnNames applied to the joined list with an
' empty second argument. The same prefix and call shape recur at i(241), i(9) and i(246), each
' with its own list.
i(5) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1617, 2828, 200, 0, 0, "", 0, 0, 0)
' These three combo lines reappear unchanged as i(10), i(11) and i(74) under the second heading,
' with the same numbers 2821 to 2823. Only case 354 replaces 2821 and 2822 with 2854 and 2855, in
' both places.
i(6) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(468986), StringTable.ReadString(28406), 1627, 2821, 0, 0, 0, "", 0, 0, 0)
i(7) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(469126), StringTable.ReadString(5938), 1628, 2822, 0, 0, 0, "", 0, 0, 0)
i(73) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(123742), StringTable.ReadString(5938), 1628, 2823, 0, 0, 0, "", 0, 0, 0)
' SaveState here and RestoreState chained after the text box bracket exactly one build call, and
' the same pattern brackets every such text box in this method. Keep the pair together and keep
' nothing between the text box and RestoreState. The combo line after it is then built from the
' state j had before the text box.
j.SaveState()
' The text box passes 150 and 180, and its combo passes 100, 410 and 60. In the second pair the
' text box passes 250 and the combo 480, so within each pair the combo's value is 230 above the
' text box's (410 − 180 = 230, 480 − 250 = 230).
i(217) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2824, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
' Both combos in this sub-block use label 722565, text 28406 and the number 120. They differ only
' in 2583 versus 2585 and 410 versus 480.
i(218) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2583, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(219) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2825, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(220) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2585, 100, 480, 60, "", 0, 0, 0)
' Three names with two separators. The sub-block under this list, i(242) to i(245), repeats the
' text-box and combo pairs above with the same numbers 2824, 2583, 2825 and 2585. Only the list
' before it changes, passing 1624 and 2826 instead of 1617 and 2828.
name1 = StringTable.ReadString(722673) : name2 = StringTable.ReadString(722704) : name3 = StringTable.ReadString(722719)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3
i(241) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1624, 2826, 200, 0, 0, "", 0, 0, 0)
j.SaveState()
i(242) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2824, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(243) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2583, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(244) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2825, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(245) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2585, 100, 480, 60, "", 0, 0, 0)
' This second heading group has the same structure as the first, from i(5) to i(245). The lists
' pass 2829 and 2827 instead of 2828 and 2826. The text-box pairs pass 2830, 2588, 2831 and 2590
' instead of 2824, 2583, 2825 and 2585. The list labels come from their own name keys.
i(8) = j.BuildHeadingPanel(StringTable.ReadString(692528), 0, 0, 0)
name1 = StringTable.ReadString(740402) : name2 = StringTable.ReadString(740451) : name3 = StringTable.ReadString(740488) : name4 = StringTable.ReadString(740488) : name5 = StringTable.ReadString(740531) : name6 = StringTable.ReadString(740564)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3 & StringTable.ReadString(37484) & name4 & StringTable.ReadString(37484) & name5 & StringTable.ReadString(37484) & name6
' Same prefix, 1617 and 200 as i(5). Only the name list and 2829 differ.
i(9) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1617, 2829, 200, 0, 0, "", 0, 0, 0)
i(10) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(468986), StringTable.ReadString(28406), 1627, 2821, 0, 0, 0, "", 0, 0, 0)
i(11) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(469126), StringTable.ReadString(5938), 1628, 2822, 0, 0, 0, "", 0, 0, 0)
i(74) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(123742), StringTable.ReadString(5938), 1628, 2823, 0, 0, 0, "", 0, 0, 0)
j.SaveState()
' The bracketing and the 180 and 410 offsets match i(217) and i(218) exactly, so a layout change
' in one group has to be made in the other to keep them alike.
i(221) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2830, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(222) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2588, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(223) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2831, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(224) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2590, 100, 480, 60, "", 0, 0, 0)
' The second three-name list, with its own keys. Its sub-block i(247) to i(250) repeats the pairs
' of i(221) to i(224) number for number.
name1 = StringTable.ReadString(722929) : name2 = StringTable.ReadString(722960) : name3 = StringTable.ReadString(722975)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3
i(246) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1624, 2827, 200, 0, 0, "", 0, 0, 0)
j.SaveState()
i(247) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2830, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(248) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2588, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(249) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2831, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(250) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2590, 100, 480, 60, "", 0, 0, 0)
' i(3) uses key 740597 and 2832 in cases 352, 353 and 355, and 741130 with 2856 in case 354.
' i(228) is the same in all four cases.
i(216) = j.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
i(3) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(740597), StringTable.ReadString(574783), 2832, 200, 0, 0, "", 0, 0, 0)
i(228) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(723039), StringTable.ReadString(574783), 2833, 200, 0, 0, "", 0, 0, 0)
' This Push starts the block that differs between the cases. The heading i(85), the list i(33) and
' the lines i(34), i(35), i(31) and i(32) take case-specific keys and numbers: 2834 to 2838 here,
' 2841 to 2844 in 353 (with i(35) keeping 2836), 2845 to 2849 in 354, and 2859 to 2863 in 355.
j.Push(170, 110, True)
i(85) = j.BuildHeadingPanel(StringTable.ReadString(740642), 0, 0, 0)
' Every case passes a non-empty ninth argument here (key 740706) and 270 where the other lists
' pass 130 or 200. The fourth number is 1643 in cases 352 and 353, 1644 in 354 and 1645 in 355.
i(33) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(740673), 0, 1643, 2834, 270, 0, 0, StringTable.ReadString(740706), 0, 0, 0)
' The positioned line passes 350, and i(31) and i(32) below pass zeros in that place. i(35) passes
' an empty second text in cases 352 and 353 but 574452 in 354 and 355.
i(34) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(740737), "", 2835, 0, 350, 0, 0, "", 0, 0, 0, 0)
i(35) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(740766), "", 2836, 200, 0, 0, "", 0, 0, 0)
i(86) = j.BuildHeadingPanel(StringTable.ReadString(621842), 0, 0, 0)
i(31) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(723299), "", 2837, 0, 0, 0, 0, "", 0, 0, 0, 0)
i(32) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(723324), "", 2838, 0, 0, 0, 0, "", 0, 0, 0, 0)
i(84) = j.BuildHeadingPanel(StringTable.ReadString(723501), 0, 0, 0)
' These two combos, like the heading i(84), are the same in all four cases. Both pass 184, and
' they differ in label, second text and 2839 versus 2840.
i(13) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(723536), StringTable.ReadString(612262), 184, 2839, 0, 0, 0, "", 0, 0, 0)
i(14) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(723587), StringTable.ReadString(119942), 184, 2840, 0, 0, 0, "", 0, 0, 0)
' This is the only Push in the method besides Push(110,110) that passes no third argument. Cases
' 353 to 355 write the same call with the Call keyword, which changes nothing about how it runs.
j.Push(95, 110)
i(87) = j.BuildHeadingPanel(StringTable.ReadString(622055), 0, 0, 0)
' Both check boxes pass 1 and 226. The check box i(62) below uses the same pair, while i(253)
' passes 0 and 1361.
i(40) = j.BuildCheckBox(StringTable.ReadString(723642), 1, 226, 0, "", 0, 0)
i(61) = j.BuildCheckBox(StringTable.ReadString(723749), 1, 226, 0, "", 0, 0)
i(89) = j.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
' This list and the two positioned lines after it (1189 and 1190, each with 400) are the same in
' all four cases. The list passes 0 where the others pass a width.
i(39) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
i(36) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(605131), "", 1189, 0, 400, 0, 0, "", 0, 0, 0, 0)
i(37) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(723804), "", 1190, 0, 400, 0, 0, "", 0, 0, 0, 0)
' Three statements chained so they run in this order: Push, the heading and a check box that both
' use key 327906, then BuildQCCommand. The heading and check box key is 328096, 328113 and 328128
' in the other cases. BuildQCCommand gets the array itself, 45 and the chart kind of this case
' (RunRuleNine). No statement here writes i(45) directly. Moved earlier, the call would receive i
' with i(46) and i(62) still Nothing.
j.Push(110, 110) : i(46) = j.BuildHeadingPanel(StringTable.ReadString(327906), 0, 0, 0) : i(62) = j.BuildCheckBox(StringTable.ReadString(327906), 1, 226, 0, "", 0, 0) : i(44) = j.BuildQCCommand(ChartPresets.ChartKind.RunRuleNine, 45, i, 0)
' The last group appears in cases 352, 353 and 355 only. Case 354 stops before it.
j.Push(120, 220, True)
i(96) = j.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
' This check box uses key 740799 in cases 352 and 353, and 741532 in case 355.
i(253) = j.BuildCheckBox(StringTable.ReadString(740799), 0, 1361, 0, "", 0, 0)
' The call receives thirteen consecutive numbers, 254 to 266, then i, j, True and False. 254 is
' the first number above i(253), the highest slot set directly here, and 266 equals g. If
' BuildSection uses these numbers as indices into i, they fit only while g stays at least 266.
Call ReportPages.BuildSection(254, 255, 256, 257, 258, 259, 260, 261, 262, 263, 264, 265, 266, i, j, True, False)
        ' This case repeats 352 call for call. It differs in the title key, the i(85) heading
        ' (740933), the numbers for i(33), i(34), i(31) and i(32) (2841 to 2844), the key shared
        ' by i(46) and i(62) (328096) and the chart kind RunRuleTen.
        Case 353
e = StringTable.ReadString(740822)
' 266 for the same reason as in case 352: the case ends with the same BuildSection call, whose
' last number is 266.
g = 266
ReDim i(g)
j.Push(210, 200, True)
i(82) = j.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
i(1) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(740042), StringTable.ReadString(574452), 2816, 0, 0, 0, "", 0, 0, 0)
i(2) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(740085), StringTable.ReadString(574452), 2817, 0, 0, 0, "", 0, 0, 0)
i(226) = j.BuildHeadingPanel(StringTable.ReadString(722114), 0, 0, 0)
i(239) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(740146), 0, 1622, 2818, 130, 0, 0, "", 0, 0, 0)
i(240) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(722204), 0, 1623, 2819, 200, 0, 0, "", 0, 0, 0)
i(227) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722265), StringTable.ReadString(574452), 2820, 200, 0, 0, "", 0, 0, 0)
i(166) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(722296), StringTable.ReadString(692515), 2566, 0, 300, 0, 0, "", 0, 0, 0, 0) : j.SetGap(110)
i(252) = j.BuildHeadingPanel(StringTable.ReadString(692270), 0, 0, 0)
name1 = StringTable.ReadString(740223) : name2 = StringTable.ReadString(740268) : name3 = StringTable.ReadString(740305) : name4 = StringTable.ReadString(740305) : name5 = StringTable.ReadString(740344) : name6 = StringTable.ReadString(740373)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3 & StringTable.ReadString(37484) & name4 & StringTable.ReadString(37484) & name5 & StringTable.ReadString(37484) & name6
i(5) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1617, 2828, 200, 0, 0, "", 0, 0, 0)
i(6) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(468986), StringTable.ReadString(28406), 1627, 2821, 0, 0, 0, "", 0, 0, 0)
i(7) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(469126), StringTable.ReadString(5938), 1628, 2822, 0, 0, 0, "", 0, 0, 0)
i(73) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(123742), StringTable.ReadString(5938), 1628, 2823, 0, 0, 0, "", 0, 0, 0)
j.SaveState()
i(217) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2824, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(218) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2583, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(219) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2825, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(220) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2585, 100, 480, 60, "", 0, 0, 0)
name1 = StringTable.ReadString(722673) : name2 = StringTable.ReadString(722704) : name3 = StringTable.ReadString(722719)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3
i(241) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1624, 2826, 200, 0, 0, "", 0, 0, 0)
j.SaveState()
i(242) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2824, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(243) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2583, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(244) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2825, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(245) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2585, 100, 480, 60, "", 0, 0, 0)
i(8) = j.BuildHeadingPanel(StringTable.ReadString(692528), 0, 0, 0)
name1 = StringTable.ReadString(740402) : name2 = StringTable.ReadString(740451) : name3 = StringTable.ReadString(740488) : name4 = StringTable.ReadString(740488) : name5 = StringTable.ReadString(740531) : name6 = StringTable.ReadString(740564)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3 & StringTable.ReadString(37484) & name4 & StringTable.ReadString(37484) & name5 & StringTable.ReadString(37484) & name6
i(9) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1617, 2829, 200, 0, 0, "", 0, 0, 0)
i(10) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(468986), StringTable.ReadString(28406), 1627, 2821, 0, 0, 0, "", 0, 0, 0)
i(11) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(469126), StringTable.ReadString(5938), 1628, 2822, 0, 0, 0, "", 0, 0, 0)
i(74) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(123742), StringTable.ReadString(5938), 1628, 2823, 0, 0, 0, "", 0, 0, 0)
j.SaveState()
i(221) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2830, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(222) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2588, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(223) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2831, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(224) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2590, 100, 480, 60, "", 0, 0, 0)
name1 = StringTable.ReadString(722929) : name2 = StringTable.ReadString(722960) : name3 = StringTable.ReadString(722975)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3
i(246) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1624, 2827, 200, 0, 0, "", 0, 0, 0)
j.SaveState()
i(247) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2830, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(248) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2588, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(249) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2831, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(250) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2590, 100, 480, 60, "", 0, 0, 0)
i(216) = j.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
i(3) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(740597), StringTable.ReadString(574783), 2832, 200, 0, 0, "", 0, 0, 0)
i(228) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(723039), StringTable.ReadString(574783), 2833, 200, 0, 0, "", 0, 0, 0)
' The only differences from case 352 are here: the i(85) heading key and the numbers 2841, 2842,
' 2843 and 2844. i(35) still passes 2836.
j.Push(170, 110, True)
i(85) = j.BuildHeadingPanel(StringTable.ReadString(740933), 0, 0, 0)
i(33) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(740673), 0, 1643, 2841, 270, 0, 0, StringTable.ReadString(740706), 0, 0, 0)
i(34) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(740737), "", 2842, 0, 350, 0, 0, "", 0, 0, 0, 0)
i(35) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(740766), "", 2836, 200, 0, 0, "", 0, 0, 0)
i(86) = j.BuildHeadingPanel(StringTable.ReadString(621842), 0, 0, 0)
i(31) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(723299), "", 2843, 0, 0, 0, 0, "", 0, 0, 0, 0)
i(32) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(723324), "", 2844, 0, 0, 0, 0, "", 0, 0, 0, 0)
i(84) = j.BuildHeadingPanel(StringTable.ReadString(723501), 0, 0, 0)
i(13) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(723536), StringTable.ReadString(612262), 184, 2839, 0, 0, 0, "", 0, 0, 0)
i(14) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(723587), StringTable.ReadString(119942), 184, 2840, 0, 0, 0, "", 0, 0, 0)
Call j.Push(95, 110)
i(87) = j.BuildHeadingPanel(StringTable.ReadString(622055), 0, 0, 0)
i(40) = j.BuildCheckBox(StringTable.ReadString(723642), 1, 226, 0, "", 0, 0)
i(61) = j.BuildCheckBox(StringTable.ReadString(723749), 1, 226, 0, "", 0, 0)
i(89) = j.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
i(39) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
i(36) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(605131), "", 1189, 0, 400, 0, 0, "", 0, 0, 0, 0)
i(37) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(723804), "", 1190, 0, 400, 0, 0, "", 0, 0, 0, 0)
' The heading and check box share key 328096, and BuildQCCommand gets RunRuleTen. 45 and the array
' are passed exactly as in case 352.
j.Push(110, 110) : i(46) = j.BuildHeadingPanel(StringTable.ReadString(328096), 0, 0, 0) : i(62) = j.BuildCheckBox(StringTable.ReadString(328096), 1, 226, 0, "", 0, 0) : i(44) = j.BuildQCCommand(ChartPresets.ChartKind.RunRuleTen, 45, i, 0)
j.Push(120, 220, True)
i(96) = j.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
i(253) = j.BuildCheckBox(StringTable.ReadString(740799), 0, 1361, 0, "", 0, 0)
' This call is identical to the one in case 352, so the same numbers 254 to 266 are handed over
' with the same flags.
Call ReportPages.BuildSection(254, 255, 256, 257, 258, 259, 260, 261, 262, 263, 264, 265, 266, i, j, True, False)
        ' This variant is shorter. It has no i(1), its first Push passes 230 instead of 210, and
        ' it stops after BuildQCCommand, with no final Push, i(96), i(253) or BuildSection call.
        Case 354
e = StringTable.ReadString(740966)
' g is 252 because i(252), the heading set below, is the highest slot this case writes. ReDim
' i(252) gives 253 slots, 0 to 252. Writing any higher index here, such as adding the closing
' BuildSection block of the other cases, needs g raised first, or the assignment throws
' IndexOutOfRangeException.
g = 252
ReDim i(g)
' Only this case and 355 start with 230. The 200 and True match the other cases.
j.Push(230, 200, True)
i(82) = j.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
' The numbers 2850 to 2853, from i(2) through i(227), take the place of 2817 to 2820 in case 352.
' The label 741059 is shared with i(2) of case 355.
i(2) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(741059), StringTable.ReadString(574452), 2850, 0, 0, 0, "", 0, 0, 0)
i(226) = j.BuildHeadingPanel(StringTable.ReadString(722114), 0, 0, 0)
i(239) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(740146), 0, 1622, 2851, 130, 0, 0, "", 0, 0, 0)
i(240) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(722204), 0, 1623, 2852, 200, 0, 0, "", 0, 0, 0)
i(227) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722265), StringTable.ReadString(574452), 2853, 200, 0, 0, "", 0, 0, 0)
i(166) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(722296), StringTable.ReadString(692515), 2566, 0, 300, 0, 0, "", 0, 0, 0, 0) : j.SetGap(110)
i(252) = j.BuildHeadingPanel(StringTable.ReadString(692270), 0, 0, 0)
name1 = StringTable.ReadString(740223) : name2 = StringTable.ReadString(740268) : name3 = StringTable.ReadString(740305) : name4 = StringTable.ReadString(740305) : name5 = StringTable.ReadString(740344) : name6 = StringTable.ReadString(740373)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3 & StringTable.ReadString(37484) & name4 & StringTable.ReadString(37484) & name5 & StringTable.ReadString(37484) & name6
i(5) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1617, 2828, 200, 0, 0, "", 0, 0, 0)
' 2854 and 2855 replace 2821 and 2822 of the other cases, here and again at i(10) and i(11). i(73)
' and i(74) keep 2823.
i(6) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(468986), StringTable.ReadString(28406), 1627, 2854, 0, 0, 0, "", 0, 0, 0)
i(7) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(469126), StringTable.ReadString(5938), 1628, 2855, 0, 0, 0, "", 0, 0, 0)
i(73) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(123742), StringTable.ReadString(5938), 1628, 2823, 0, 0, 0, "", 0, 0, 0)
j.SaveState()
i(217) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2824, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(218) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2583, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(219) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2825, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(220) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2585, 100, 480, 60, "", 0, 0, 0)
name1 = StringTable.ReadString(722673) : name2 = StringTable.ReadString(722704) : name3 = StringTable.ReadString(722719)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3
i(241) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1624, 2826, 200, 0, 0, "", 0, 0, 0)
j.SaveState()
i(242) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2824, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(243) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2583, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(244) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2825, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(245) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2585, 100, 480, 60, "", 0, 0, 0)
i(8) = j.BuildHeadingPanel(StringTable.ReadString(692528), 0, 0, 0)
name1 = StringTable.ReadString(740402) : name2 = StringTable.ReadString(740451) : name3 = StringTable.ReadString(740488) : name4 = StringTable.ReadString(740488) : name5 = StringTable.ReadString(740531) : name6 = StringTable.ReadString(740564)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3 & StringTable.ReadString(37484) & name4 & StringTable.ReadString(37484) & name5 & StringTable.ReadString(37484) & name6
i(9) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1617, 2829, 200, 0, 0, "", 0, 0, 0)
i(10) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(468986), StringTable.ReadString(28406), 1627, 2854, 0, 0, 0, "", 0, 0, 0)
i(11) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(469126), StringTable.ReadString(5938), 1628, 2855, 0, 0, 0, "", 0, 0, 0)
i(74) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(123742), StringTable.ReadString(5938), 1628, 2823, 0, 0, 0, "", 0, 0, 0)
j.SaveState()
i(221) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2830, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(222) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2588, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(223) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2831, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(224) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2590, 100, 480, 60, "", 0, 0, 0)
name1 = StringTable.ReadString(722929) : name2 = StringTable.ReadString(722960) : name3 = StringTable.ReadString(722975)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3
i(246) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1624, 2827, 200, 0, 0, "", 0, 0, 0)
j.SaveState()
i(247) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2830, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(248) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2588, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(249) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2831, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(250) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2590, 100, 480, 60, "", 0, 0, 0)
i(216) = j.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
' This is the only case that gives i(3) key 741130 and 2856. i(228) stays as in the others.
i(3) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(741130), StringTable.ReadString(574783), 2856, 200, 0, 0, "", 0, 0, 0)
i(228) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(723039), StringTable.ReadString(574783), 2833, 200, 0, 0, "", 0, 0, 0)
j.Push(170, 110, True)
' This block uses its own keys from 741171 on, with 1644 and the numbers 2845 to 2849. The ninth
' list argument 740706 is shared with the other cases.
i(85) = j.BuildHeadingPanel(StringTable.ReadString(741171), 0, 0, 0)
i(33) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(741202), 0, 1644, 2845, 270, 0, 0, StringTable.ReadString(740706), 0, 0, 0)
i(34) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(741235), "", 2846, 0, 350, 0, 0, "", 0, 0, 0, 0)
' Unlike cases 352 and 353, this text box passes 574452 as its second text, as case 355 does.
i(35) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(741264), StringTable.ReadString(574452), 2847, 200, 0, 0, "", 0, 0, 0)
i(86) = j.BuildHeadingPanel(StringTable.ReadString(621842), 0, 0, 0)
i(31) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(723299), "", 2848, 0, 0, 0, 0, "", 0, 0, 0, 0)
i(32) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(723324), "", 2849, 0, 0, 0, 0, "", 0, 0, 0, 0)
i(84) = j.BuildHeadingPanel(StringTable.ReadString(723501), 0, 0, 0)
i(13) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(723536), StringTable.ReadString(612262), 184, 2839, 0, 0, 0, "", 0, 0, 0)
i(14) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(723587), StringTable.ReadString(119942), 184, 2840, 0, 0, 0, "", 0, 0, 0)
Call j.Push(95, 110)
i(87) = j.BuildHeadingPanel(StringTable.ReadString(622055), 0, 0, 0)
i(40) = j.BuildCheckBox(StringTable.ReadString(723642), 1, 226, 0, "", 0, 0)
i(61) = j.BuildCheckBox(StringTable.ReadString(723749), 1, 226, 0, "", 0, 0)
i(89) = j.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
i(39) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
i(36) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(605131), "", 1189, 0, 400, 0, 0, "", 0, 0, 0, 0)
i(37) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(723804), "", 1190, 0, 400, 0, 0, "", 0, 0, 0, 0)
' This is the last statement of the case. After BuildQCCommand returns, control leaves the Select,
' so j ends without the final Push(120,220,True) the other cases make. The heading and check box
' key is 328113, and the chart kind is RunRuleEleven.
j.Push(110, 110) : i(46) = j.BuildHeadingPanel(StringTable.ReadString(328113), 0, 0, 0) : i(62) = j.BuildCheckBox(StringTable.ReadString(328113), 1, 226, 0, "", 0, 0) : i(44) = j.BuildQCCommand(ChartPresets.ChartKind.RunRuleEleven, 45, i, 0)
        ' This case follows 352 except in these ways. The first Push passes 230 as in 354, i(1)
        ' and i(2) pass 2857 and 2858, and i(2) takes the 741059 label. The i(85) block uses keys
        ' from 741406 on with 1645 and 2859 to 2863. It uses key 328128 with RunRuleTwelve and
        ' reads 741532 for i(253).
        Case 355
e = StringTable.ReadString(741297)
' Back to 266 because this case, unlike 354, ends with the BuildSection call whose last number is
' 266.
g = 266
ReDim i(g)
j.Push(230, 200, True)
i(82) = j.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
' These are the only two text boxes of this heading where case 355 passes its own numbers. The
' lists and text box after them keep 2818 to 2820 from case 352.
i(1) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(740042), StringTable.ReadString(574452), 2857, 0, 0, 0, "", 0, 0, 0)
i(2) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(741059), StringTable.ReadString(574452), 2858, 0, 0, 0, "", 0, 0, 0)
i(226) = j.BuildHeadingPanel(StringTable.ReadString(722114), 0, 0, 0)
i(239) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(740146), 0, 1622, 2818, 130, 0, 0, "", 0, 0, 0)
i(240) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(722204), 0, 1623, 2819, 200, 0, 0, "", 0, 0, 0)
i(227) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722265), StringTable.ReadString(574452), 2820, 200, 0, 0, "", 0, 0, 0)
i(166) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(722296), StringTable.ReadString(692515), 2566, 0, 300, 0, 0, "", 0, 0, 0, 0) : j.SetGap(110)
i(252) = j.BuildHeadingPanel(StringTable.ReadString(692270), 0, 0, 0)
name1 = StringTable.ReadString(740223) : name2 = StringTable.ReadString(740268) : name3 = StringTable.ReadString(740305) : name4 = StringTable.ReadString(740305) : name5 = StringTable.ReadString(740344) : name6 = StringTable.ReadString(740373)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3 & StringTable.ReadString(37484) & name4 & StringTable.ReadString(37484) & name5 & StringTable.ReadString(37484) & name6
i(5) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1617, 2828, 200, 0, 0, "", 0, 0, 0)
i(6) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(468986), StringTable.ReadString(28406), 1627, 2821, 0, 0, 0, "", 0, 0, 0)
i(7) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(469126), StringTable.ReadString(5938), 1628, 2822, 0, 0, 0, "", 0, 0, 0)
i(73) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(123742), StringTable.ReadString(5938), 1628, 2823, 0, 0, 0, "", 0, 0, 0)
j.SaveState()
i(217) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2824, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(218) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2583, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(219) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2825, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(220) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2585, 100, 480, 60, "", 0, 0, 0)
name1 = StringTable.ReadString(722673) : name2 = StringTable.ReadString(722704) : name3 = StringTable.ReadString(722719)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3
i(241) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1624, 2826, 200, 0, 0, "", 0, 0, 0)
j.SaveState()
i(242) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2824, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(243) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2583, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(244) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2825, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(245) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2585, 100, 480, 60, "", 0, 0, 0)
i(8) = j.BuildHeadingPanel(StringTable.ReadString(692528), 0, 0, 0)
name1 = StringTable.ReadString(740402) : name2 = StringTable.ReadString(740451) : name3 = StringTable.ReadString(740488) : name4 = StringTable.ReadString(740488) : name5 = StringTable.ReadString(740531) : name6 = StringTable.ReadString(740564)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3 & StringTable.ReadString(37484) & name4 & StringTable.ReadString(37484) & name5 & StringTable.ReadString(37484) & name6
i(9) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1617, 2829, 200, 0, 0, "", 0, 0, 0)
i(10) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(468986), StringTable.ReadString(28406), 1627, 2821, 0, 0, 0, "", 0, 0, 0)
i(11) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(469126), StringTable.ReadString(5938), 1628, 2822, 0, 0, 0, "", 0, 0, 0)
i(74) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(123742), StringTable.ReadString(5938), 1628, 2823, 0, 0, 0, "", 0, 0, 0)
j.SaveState()
i(221) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2830, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(222) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2588, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(223) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2831, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(224) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2590, 100, 480, 60, "", 0, 0, 0)
name1 = StringTable.ReadString(722929) : name2 = StringTable.ReadString(722960) : name3 = StringTable.ReadString(722975)
nameList = name1 & StringTable.ReadString(37484) & name2 & StringTable.ReadString(37484) & name3
i(246) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & j.JoinColumnNames(nameList, ""), 0, 1624, 2827, 200, 0, 0, "", 0, 0, 0)
j.SaveState()
i(247) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722510), StringTable.ReadString(574452), 2830, 150, 0, 180, "", 0, 0, 0) : j.RestoreState()
i(248) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2588, 100, 410, 60, "", 0, 0, 0)
j.SaveState()
i(249) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(722594), StringTable.ReadString(574452), 2831, 150, 0, 250, "", 0, 0, 0) : j.RestoreState()
i(250) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(722565), StringTable.ReadString(28406), 120, 2590, 100, 480, 60, "", 0, 0, 0)
i(216) = j.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
i(3) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(740597), StringTable.ReadString(574783), 2832, 200, 0, 0, "", 0, 0, 0)
i(228) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(723039), StringTable.ReadString(574783), 2833, 200, 0, 0, "", 0, 0, 0)
' The case-specific block: the keys from 741406 on, 1645 for the list and the consecutive numbers
' 2859 to 2863 in call order.
j.Push(170, 110, True)
i(85) = j.BuildHeadingPanel(StringTable.ReadString(741406), 0, 0, 0)
i(33) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(741437), 0, 1645, 2859, 270, 0, 0, StringTable.ReadString(740706), 0, 0, 0)
i(34) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(741470), "", 2860, 0, 350, 0, 0, "", 0, 0, 0, 0)
' The second text is 574452, as in case 354. Cases 352 and 353 pass an empty string here.
i(35) = j.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(741499), StringTable.ReadString(574452), 2861, 200, 0, 0, "", 0, 0, 0)
i(86) = j.BuildHeadingPanel(StringTable.ReadString(621842), 0, 0, 0)
i(31) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(723299), "", 2862, 0, 0, 0, 0, "", 0, 0, 0, 0)
i(32) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(723324), "", 2863, 0, 0, 0, 0, "", 0, 0, 0, 0)
i(84) = j.BuildHeadingPanel(StringTable.ReadString(723501), 0, 0, 0)
i(13) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(723536), StringTable.ReadString(612262), 184, 2839, 0, 0, 0, "", 0, 0, 0)
i(14) = j.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(723587), StringTable.ReadString(119942), 184, 2840, 0, 0, 0, "", 0, 0, 0)
Call j.Push(95, 110)
i(87) = j.BuildHeadingPanel(StringTable.ReadString(622055), 0, 0, 0)
i(40) = j.BuildCheckBox(StringTable.ReadString(723642), 1, 226, 0, "", 0, 0)
i(61) = j.BuildCheckBox(StringTable.ReadString(723749), 1, 226, 0, "", 0, 0)
i(89) = j.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
i(39) = j.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
i(36) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(605131), "", 1189, 0, 400, 0, 0, "", 0, 0, 0, 0)
i(37) = j.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(723804), "", 1190, 0, 400, 0, 0, "", 0, 0, 0, 0)
' The heading and check box share key 328128, and BuildQCCommand gets RunRuleTwelve. The chained
' order is the same as in the other cases.
j.Push(110, 110) : i(46) = j.BuildHeadingPanel(StringTable.ReadString(328128), 0, 0, 0) : i(62) = j.BuildCheckBox(StringTable.ReadString(328128), 1, 226, 0, "", 0, 0) : i(44) = j.BuildQCCommand(ChartPresets.ChartKind.RunRuleTwelve, 45, i, 0)
j.Push(120, 220, True)
i(96) = j.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
' This is the only case whose i(253) label key is not 740799. Its other arguments, 0 and 1361,
' match cases 352 and 353.
i(253) = j.BuildCheckBox(StringTable.ReadString(741532), 0, 1361, 0, "", 0, 0)
' This call is identical to the one in cases 352 and 353. Slots 254 to 266 exist because g was set
' to 266 at the start of this case.
Call ReportPages.BuildSection(254, 255, 256, 257, 258, 259, 260, 261, 262, 263, 264, 265, 266, i, j, True, False)
    End Select
End Sub
End Module
End Namespace
