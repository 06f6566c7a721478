' Builds the option panel for one analysis dialog. For ids 11 to 20 it sets the title from
' StringTable and sizes the command array to pcount + 1 slots. It then stores, in chosen slots,
' the values returned by builder calls on the shared LayoutState gb. gb carries layout state from
' one call to the next, and Push, Deactivate/Activate, SaveState/RestoreState, SetPosition2 and
' SetCursorTop calls sit between the builds, so moving a line changes where later controls land.
' Several dialogs repeat the same blocks with equal strings and numbers. Any other id is passed in
' turn to a fixed list of other layout modules.
Imports ZENDEZO.Enums

Namespace Reporting
''' <summary>
''' Builds the option panels of several analysis dialogs. Each Case fills one dialog: its title, its
''' highest slot index and one command string per slot. Controls are laid out through the shared
''' layout state gb.
''' </summary>
Module LayoutBuilder

    ''' <summary>
    ''' p11 selects the dialog (11 to 20). p2 receives the title, pcount the highest slot index, and
    ''' p4 the command strings by slot. gb is advanced as each control is built, so call order is
    ''' layout order. Any other p11 is handed on to the other panel layout builders; for an id
    ''' none of them holds nothing is assigned, and the caller keeps the values it passed in.
    ''' </summary>
    Public Sub BuildLayout(ByRef p11 As Integer, ByRef p2 As String, ByRef pcount As Integer, ByRef p4() As String, ByRef gb As PanelLoader.LayoutState)

        ' In every Case, pcount must be at least the highest slot written. That count includes the
        ' slots handed to the Build...Command calls and to ReportPages.BuildSection. A lower value
        ' makes an assignment throw IndexOutOfRangeException.
        Select Case p11

            ' Case 11 sizes the array to slots 0 to 9. Its own lines write slots 1 to 5, 7 and 8,
            ' slot 6 goes to BuildLineCommand, and no line here writes slot 0 or slot 9.
            Case 11
                ' This title string, 583595, is also the heading string of slot 92 in case 13,
                ' slot 132 in case 15, slot 21 in case 17 and slot 144 in case 20.
                p2 = StringTable.ReadString(583595)
                ' Slots 7 and 8 hold the two headings, above control slots 1 to 5 and the
                ' handed-over slot 6, so 9 leaves one slot above the highest one used.
                pcount = 9
                ' ReDim without Preserve replaces the caller's array with pcount + 1 empty slots,
                ' here 0 to 9. Any slot this Case does not fill stays Nothing.
                ReDim p4(pcount)

                'XFORM SELECTION
                gb.Push(140, 110)
                ' Slot numbers here do not follow build order. The heading built first takes slot
                ' 7, and the four controls built after it take 1 to 4.
                p4(7) = gb.BuildHeadingPanel(StringTable.ReadString(231059), 0, 0, 0)
                ' The empty fifth argument compiles only because that parameter of
                ' BuildPositionedLine is Optional, so it takes the declared default. 420 is the
                ' last value passed.
                p4(1) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(583606), StringTable.ReadString(583623), 554, , 420)
                ' Slots 2 to 4 are combos that all pass 40 as the fourth argument and differ in
                ' the fifth: 545 here, then 1156 and 1157.
                p4(2) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(583636), StringTable.ReadString(6215), 40, 545)
                p4(3) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(583679), StringTable.ReadString(583706), 40, 1156)
                p4(4) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(583711), StringTable.ReadString(20641), 40, 1157)
                ' After this heading, BuildLineCommand fills slot 5 and is handed slot 6 together
                ' with p4. No other line of this Case writes slot 6.
                p4(8) = gb.BuildHeadingPanel(StringTable.ReadString(583738), 0, 0, 0)

                'RESIDUAL PLOTS
                p4(5) = gb.BuildLineCommand(KMPlotFileModule.PlotKind.ReferenceLine, 6, p4)

            ' Case 12 fills slots 0 to 156. Many of its option lines come back in case 16 with the
            ' same label strings and several of the same numbers, so a change to one is often
            ' wanted in the other.
            Case 12
                p2 = StringTable.ReadString(574063)
                ' Slot 156 is written by the last of the two checkboxes after slot 108's line
                ' pair, so 156 is exactly the top slot used, with none spare.
                pcount = 156
                ReDim p4(pcount)

                'PROCEDURE
                gb.Push(145, 220, True)
                ' Slot 122 passes 1601. The values 1601 to 1609 each appear once or more in the
                ' combo and numeric lines of cases 12 and 16, one value to a line.
                p4(122) = gb.BuildRow(StringTable.ReadString(583779), 0, 1601, 63, StringTable.ReadString(583812), 130, 400)
                ' Heading string 145225 also opens case 13 at slot 91, case 14 at slot 101, case
                ' 17 at slot 20 and case 20 at slot 143.
                p4(81) = gb.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                ' Slots 63 and 126 share the second string 574220 and pass 5, 2, 320 and 6, 2,
                ' 320. Slot 125 below passes 10, 3, 320, so 320 is common to all three multi-line
                ' boxes.
                p4(63) = gb.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(574177), StringTable.ReadString(574220), 5, 2, 320)
                p4(126) = gb.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(583907), StringTable.ReadString(574220), 6, 2, 320)
                ' Second string 574452 also goes with single-variable text boxes in cases 13 to 15
                ' and 17 to 20. Case 16 builds no such box.
                p4(123) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(583944), StringTable.ReadString(574452), 8, , )
                p4(124) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(583979), StringTable.ReadString(574452), 9, , )
                p4(125) = gb.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(578964), StringTable.ReadString(579571), 10, 3, 320)

                'OPTIONS
                gb.Push(115, 110, True)

                ' This heading follows Push(115, 110, True). The same three values come again
                ' before slot 150, while the residual heading at slot 83 follows Push(115, 110)
                ' with no third argument.
                p4(82) = gb.BuildHeadingPanel(StringTable.ReadString(584014), 0, 0, 0)

                ' Slot 142 passes 1602, 50, 60 and 118. Case 16 builds the same label and second
                ' string at slot 20 with 1606, 69, 65 and 120, and each is followed by the label
                ' 29421.
                p4(142) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 50, 60, , 118)
                ' Every Deactivate in this Case is closed by an Activate before the next control
                ' built outside the pair. Keep them paired when moving lines.
                gb.Deactivate()
                ' The trailing label sits at 215 here. Case 16's matching label, slot 28, passes
                ' 225.
                p4(143) = gb.BuildLabel(StringTable.ReadString(29421), 215)
                gb.Activate()

                'X VARS
                p4(127) = gb.BuildCheckBox(StringTable.ReadString(584144), 1, 11, )
                ' Slot 128 has the same label and passes 1 and 14 like case 16 slot 30. Only the
                ' trailing string differs: 584328 here, 593247 there.
                p4(128) = gb.BuildCheckBox(StringTable.ReadString(584267), 1, 14, , StringTable.ReadString(584328))

                ' The numeric line for slot 146 and the checkbox for slot 102 sit on either side
                ' of this pair. Slot 102 is built while active, 110 and 147 while deactivated.
                gb.Deactivate()
                'TRANSFORMS, X-VARS, ROW LABELS, etc.
                p4(146) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(584341), 0, 1604, 36, 140, 270, 55)

                gb.Activate()
                ' Slot 102's label string 584370 is reused for the sub-heading at slot 136, which
                ' opens the last residual group after SetCursorTop(35).
                p4(102) = gb.BuildCheckBox(StringTable.ReadString(584370), 0, 18, , StringTable.ReadString(584431))
                ' Two controls, slot 110 and its label at slot 147, are built between this
                ' Deactivate and the next Activate.
                gb.Deactivate()

                ' The label at 520 repeats the string used at 215 for slot 143, so both option
                ' rows end with the same trailing label.
                p4(110) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584494), StringTable.ReadString(584545), 1605, 51, 123, 271, 124)
                p4(147) = gb.BuildLabel(StringTable.ReadString(29421), 520)
                gb.Activate()

                ' Slots 105/109 and 107/108 follow one pattern: a combo built while active, then a
                ' numeric line between Deactivate and Activate with offsets 120, 271, 124.
                p4(105) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584562), StringTable.ReadString(584601), 645, 1560, 90, 58, 95)
                gb.Deactivate()
                ' Slot 109 passes 1 as its third argument where slot 108 below passes 0. The tail
                ' 120, 271, 124 is the same in both.
                p4(109) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(584610), 1, 647, 1563, 120, 271, 124)
                gb.Activate()

                ' Slot 107 keeps slot 105's tail 90, 58, 95 and differs in its strings and in 69
                ' and 1561, against 645 and 1560 there.
                p4(107) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584649), StringTable.ReadString(5938), 69, 1561, 90, 58, 95)
                gb.Deactivate()
                ' Slot 108 passes 89 and 141 where slot 109 passed 647 and 1563.
                p4(108) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(584680), 0, 89, 141, 120, 271, 124)
                gb.Activate()


                ' Slots 155 and 156 pass 0 with 67 and 68 and use the same labels as case 16 slots
                ' 32 and 33, which pass the same numbers.
                p4(155) = gb.BuildCheckBox(StringTable.ReadString(584727), 0, 67, , )
                p4(156) = gb.BuildCheckBox(StringTable.ReadString(584834), 0, 68, , )

                ' Heading 134 uses the string of case 16's heading at slot 34. In both Cases the
                ' weights combo with label 13457 comes straight after it.
                p4(134) = gb.BuildHeadingPanel(StringTable.ReadString(584891), 0, 0, 0)

                'WEIGHTS
                p4(70) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 52, 90, , 50)

                gb.Deactivate()
                ' Slots 69 and 145 share one Deactivate/Activate pair. They sit beside the combo
                ' at slot 70 at offsets 195 and 395.
                p4(69) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(584902), StringTable.ReadString(119942), 1203, , 90, 195, 92)
                ' Slot 145 passes 1603, 35, 215, 395 and 35. Case 16 slot 36 has the same label
                ' and passes 1603, 70, 215, 235 and 35.
                p4(145) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(584929), 0, 1603, 35, 215, 395, 35)
                gb.Activate()


                'OPTIONS
                p4(118) = gb.BuildSubHeadingPanel(StringTable.ReadString(584936), , , , )
                ' Slots 129 and 130 are built while active. Their partners 137 and 138 are built
                ' deactivated at 300. Slots 140 and 141 follow 139 at offsets 125 and 260.
                p4(129) = gb.BuildCheckBox(StringTable.ReadString(584957), 1, 19, , )
                gb.Deactivate()
                ' Slot 137 passes 29 with offset 300. Its counterpart in case 16, slot 38, keeps
                ' 300 but passes 71.
                p4(137) = gb.BuildCheckBox(StringTable.ReadString(585000), 0, 29, 300, )
                gb.Activate()

                ' Slot 130 passes 1 and 21, the same as case 16 slot 39 with the same label.
                p4(130) = gb.BuildCheckBox(StringTable.ReadString(585077), 1, 21, , )
                gb.Deactivate()
                ' Slot 138 passes 30 here. Case 16 slot 40 passes 72 with the same label and
                ' offset 300.
                p4(138) = gb.BuildCheckBox(StringTable.ReadString(585124), 0, 30, 300, )
                gb.Activate()

                ' Slot 139 passes 0 and 32 and a trailing string. Case 16 slot 41 has the same
                ' label, passes 73 and has no trailing string.
                p4(139) = gb.BuildCheckBox(StringTable.ReadString(585205), 0, 32, , StringTable.ReadString(585218))
                gb.Deactivate()
                ' Slots 140 and 141 share the second string 102438 and the values 90 and 30, and
                ' pass 33 and 34. Only the offset changes, 125 then 260, which is 135 apart.
                p4(140) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(585251), StringTable.ReadString(102438), 33, , 90, 125, 30)
                p4(141) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(585272), StringTable.ReadString(102438), 34, , 90, 260, 30)
                gb.Activate()
                ' Names the seven slots built since the sub-heading at slot 118: 129, 130 and 137
                ' to 141. The list order is not the build order.
                gb.AddExtra(New Integer() {129, 130, 139, 140, 141, 137, 138})
                ' Slot 144 is not one of the slots listed in the AddExtra call just before it.
                p4(144) = gb.BuildSubHeadingPanel(StringTable.ReadString(204259), , , , )


                'TITLE
                p4(103) = gb.BuildCheckBox(StringTable.ReadString(585293), 0, 23, , StringTable.ReadString(585330))
                gb.Deactivate()

                ' Slot 104 is the only control between this Deactivate and the Activate below. It
                ' takes offsets 240 and 146.
                p4(104) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(585343), StringTable.ReadString(585398), 651, 37, , 240, 146)

                gb.Activate()

                ' In build order the checkboxes at slots 129, 130, 103, 75, 132 and 131 pass 19,
                ' 21, 23, 24, 25 and 26. Slot 75's 24 sits in that run.
                p4(75) = gb.BuildCheckBox(StringTable.ReadString(585409), 1, 24, , StringTable.ReadString(585498))


                'TEXT BOX 
                p4(30) = gb.BuildCheckBox(StringTable.ReadString(585525), 1, 343, gb.Padding + 27, )
                ' Slots 30 and 31 both pass gb.Padding + 27, so their value follows Padding. Slot
                ' 32 passes Padding + 250, which is 223 more.
                p4(31) = gb.BuildCheckBox(StringTable.ReadString(585560), 1, 194, gb.Padding + 27, )
                gb.Deactivate()
                p4(32) = gb.BuildCheckBox(StringTable.ReadString(585625), 1, 195, gb.Padding + 250, )
                gb.Activate()
                p4(132) = gb.BuildCheckBox(StringTable.ReadString(585744), 1, 25, , )

                ' Heading 135 uses string 585791, which case 16 uses for its sub-heading at slot
                ' 13.
                p4(135) = gb.BuildHeadingPanel(StringTable.ReadString(585791), 0, 0, 0)

                p4(131) = gb.BuildCheckBox(StringTable.ReadString(585814), 1, 26, , StringTable.ReadString(585855))

                gb.Deactivate()
                ' Slot 149 reuses the string and id 9 of the weights combo at slot 70, with id 54
                ' instead of 52.
                p4(149) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(585868), StringTable.ReadString(575861), 9, 54, 90, 240, 130)
                gb.Activate()

                p4(38) = gb.BuildHeadingPanel(StringTable.ReadString(585919), 0, 0, 0)
                ' Slot 39 passes 1583 and 2371, leaves the next two arguments empty, and ends with
                ' 100.
                p4(39) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, , , 100)

                'prob plot 1
                gb.Push(115, 110, True)
                ' The four numeric lines below all pass 1607, 76, 120 and 260. Only the label
                ' string and the third argument (0, 0, 7, 6) differ.
                p4(150) = gb.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)

                ' These four numeric lines pass 76. Case 16 builds the same four labels at slots
                ' 17, 44, 18 and 19 with 65 in that place, and the same third arguments 0, 0, 7
                ' and 6.
                p4(151) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586073), 0, 1607, 76, 120, , 260)
                p4(152) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586146), 0, 1607, 76, 120, , 260)
                p4(153) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586227), 7, 1607, 76, 120, , 260)
                p4(154) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(577101), 6, 1607, 76, 120, , 260)

                ' Every Push before this one in Case 12 passed True as a third argument. This one
                ' opens the residual section without it.
                gb.Push(115, 110)
                ' Heading string 577167 also heads the residual groups of cases 13, 15, 17, 18 and
                ' 20, at slots 95, 145, 25, 37 and 148.
                p4(83) = gb.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' This state is restored at 166 and again at 173, with no SaveState in between.
                ' Both restores return to this point, and SetCursorTop then moves to 230 and 440.
                gb.SaveState()
                ' RESIDUAL statistic
                p4(76) = gb.BuildCheckBox(StringTable.ReadString(39448), 1, 108, , )

                ' RESIDUAL plot
                p4(24) = gb.BuildHistogramCommand(_HistoPlotSubType.Regular, 25, p4)
                ' Slot 25, handed over above with p4, is written by no other line of this Case.
                ' The same holds for slots 29, 36 and 45 below.
                gb.RestoreState()

                ' The residual groups start at cursor tops 230 and 440, so they are 210 apart.
                gb.SetCursorTop(230)
                ' Slot 77's label 320319 is also slot 99's in case 15. There too it is followed by
                ' a BuildProbCommand call.
                p4(77) = gb.BuildCheckBox(StringTable.ReadString(320319), 1, 108, , )

                ' RESIDUAL plot
                p4(28) = gb.BuildProbCommand(_ProbPlotSubType.ManyGroups, 29, p4, )
                gb.RestoreState()

                gb.SetCursorTop(440)
                ' Slot 78 is followed by a box-plot command that leaves three optional arguments
                ' empty and passes 1 last.
                p4(78) = gb.BuildCheckBox(StringTable.ReadString(39289), 1, 108, , )

                ' RESIDUAL plot
                p4(35) = gb.BuildPlotCommand(_ButtonType.ButtonBoxPlot1_61, 36, p4, , , , 1)

                ' SetCursorTop(35) follows the 440 group without a RestoreState.
                gb.SetCursorTop(35)
                p4(136) = gb.BuildSubHeadingPanel(StringTable.ReadString(584370), 0, , , )
                ' Slots 76, 77, 78 and 43 all pass 1 and 108, so the four residual checkboxes of
                ' this Case share that pair.
                p4(43) = gb.BuildCheckBox(StringTable.ReadString(586268), 1, 108, , )

                ' Slot 44 repeats the first group's histogram command with the same subtype. Slot
                ' 45 is handed over where slot 25 was.
                p4(44) = gb.BuildHistogramCommand(_HistoPlotSubType.Regular, 45, p4)


            ' Cases 13, 17 and 20 share title string 586349. They also share the weights block,
            ' the X variables checkboxes, the residual checkboxes and the four 1361 option
            ' checkboxes, though the option and command slots differ.
            Case 13
                p2 = StringTable.ReadString(586349)
                ' ReportPages.BuildSection at the end takes slots 116 to 128, thirteen consecutive
                ' slots ending at pcount. Adding slots before it means moving that range and
                ' raising pcount together.
                pcount = 128
                ReDim p4(pcount)

                'XFORM SELECTION
                gb.Push(40, 200)

                ' Heading 91 and sub-heading 109 are built first but take high slots. The controls
                ' under them start at slot 1.
                p4(91) = gb.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                ' All four trailing arguments are 0 here, as in case 14's sub-heading at slot 117
                ' with the same string.
                p4(109) = gb.BuildSubHeadingPanel(StringTable.ReadString(583102), 0, 0, 0, 0)

                'PRC NAME HERE
                p4(20) = gb.BuildLabelTitle(StringTable.ReadString(586428), 73)
                ' Labels 20 and 108 head the two columns, at 73 and 319. Slot 108 is built
                ' deactivated.
                gb.Deactivate()
                ' The string of label 108 also heads the right column at case 17 slot 91 and case
                ' 20 slot 166, at 400 there against 319 here.
                p4(108) = gb.BuildLabelTitle(StringTable.ReadString(586447), 319)
                gb.Activate()
                ' Slot 1 passes 563. The three later text box lines pass 1238 and a sixth string
                ' argument.
                p4(1) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586478), StringTable.ReadString(574452), 563, , )
                gb.Deactivate()
                ' Each text box line is followed by a numeric line built deactivated with the same
                ' arguments (5, 143, 538, 110, 292). The pairs are 1/2, 3/4, 5/6, 7/8 and 9/10.
                p4(2) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586517), 5, 143, 538, 110, 292, )
                gb.Activate()

                ' Sub-heading 110 comes after the pair 1 and 2. Rows 3 to 10 come below it, under
                ' column labels built again as slots 21 and 111.
                p4(110) = gb.BuildSubHeadingPanel(StringTable.ReadString(586564), 0, , , )

                ' Labels 21 and 111 repeat the strings and the values 73 and 319 of labels 20 and
                ' 108.
                p4(21) = gb.BuildLabelTitle(StringTable.ReadString(586428), 73)
                gb.Deactivate()
                p4(111) = gb.BuildLabelTitle(StringTable.ReadString(586447), 319)
                gb.Activate()
                ' Slots 3, 5, 7 and 9 have the labels of case 14 slots 2, 3, 4 and 5 and pass 1238
                ' like them. Case 14 ends each with gb.JoinColumnNames, this Case with a
                ' StringTable string.
                p4(3) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586611), StringTable.ReadString(574452), 1238, , , , StringTable.ReadString(586650))
                gb.Deactivate()
                p4(4) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586517), 5, 143, 538, 110, 292, )
                gb.Activate()
                ' From slot 5 on the second string changes to 574783, as it does from case 14 slot
                ' 3 on.
                p4(5) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586659), StringTable.ReadString(574783), 1238, , , , StringTable.ReadString(574846))
                gb.Deactivate()
                p4(6) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586517), 5, 143, 538, 110, 292, )
                gb.Activate()
                p4(7) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586698), StringTable.ReadString(574783), 1238, , , , StringTable.ReadString(586737))
                gb.Deactivate()
                p4(8) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586517), 5, 143, 538, 110, 292, )
                gb.Activate()
                p4(9) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586746), StringTable.ReadString(574783), 1238, , , , StringTable.ReadString(586785))
                gb.Deactivate()
                p4(10) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586517), 5, 143, 538, 110, 292, )
                gb.Activate()


                ' Heading 92 uses string 583595, the same one case 11 uses as its dialog title.
                p4(92) = gb.BuildHeadingPanel(StringTable.ReadString(583595), 0, 0, 0)

                'OPTIONS
                gb.SetBoundaries(140, 420)
                ' SetBoundaries(140, 420) is the only layout call before slots 13 and 14. Both
                ' pass 151 and 565 with second string 586829, and their labels are the two column
                ' headings case 14 builds at slots 115 and 116.
                p4(13) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(586796), StringTable.ReadString(586829), 151, 565)
                p4(14) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(586834), StringTable.ReadString(586829), 151, 565)
                ' Slot 11 passes 0 and 543. Case 17 builds the same checkbox at slot 5 and case 20
                ' at slot 4.
                p4(11) = gb.BuildCheckBox(StringTable.ReadString(586871), 0, 543, , )

                'WEIGHTS
                gb.Push(105, 120)
                ' Weights heading string 47435 comes before the same six lines in cases 15, 17 and
                ' 20. Case 15 uses it twice, at slots 131 and 143.
                p4(93) = gb.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)


                ' The weights block is repeated with the same ids in cases 15, 17 and 20. Here and
                ' in 17 and 20 it uses slots 46 to 51 in the order 46, 49, 47, 48, 50, 51.
                p4(46) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(586917), 131, 528)
                ' Slot 49 is built second but takes the highest of the three text-box slots. It
                ' passes 531, and slots 47 and 48 then pass 529 and 530.
                p4(49) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586930), StringTable.ReadString(28406), 531, , )
                p4(47) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586949), StringTable.ReadString(20647), 529, , )
                p4(48) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586974), StringTable.ReadString(28409), 530, , )
                p4(50) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(6315), 129, 532)
                ' Slot 51's label, its second string and the values 140 and 542 come back in case
                ' 14 slot 66. Case 18 slot 17 passes the same with an extra 120.
                p4(51) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542)


                'X VARS
                gb.Push(90, 110)
                p4(94) = gb.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' The three checkboxes pass 226 with 1, 1 and 0. Case 15 has the first two labels
                ' at slots 93 and 94 but gives its third box, slot 95, a different label.
                p4(56) = gb.BuildCheckBox(StringTable.ReadString(582387), 1, 226, , )
                p4(57) = gb.BuildCheckBox(StringTable.ReadString(587010), 1, 226, , )
                p4(58) = gb.BuildCheckBox(StringTable.ReadString(587069), 0, 226, , )

                ' In cases 13, 15, 17 and 20 the heading built between the X variables and
                ' residual headings takes the slot two above the X variables heading, and the
                ' residual heading built after it takes the slot between them: 94, 96, 95 here.
                p4(96) = gb.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' The combo at slot 54 is built before the numeric line at slot 53, so here too
                ' slot order runs opposite to build order.
                p4(54) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(575861), 9, 142)
                p4(53) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, , , )

                gb.Push(110, 110)
                p4(95) = gb.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' Restored at 277. SetCursorTop(328) then starts the second group. Cases 15, 17,
                ' 18 and 20 use the same cursor top.
                gb.SaveState()

                ' Checkboxes 87, 89, 88 and 90 and their strings are the same in cases 17 and 20.
                ' There a CF command comes before slot 87 in each group.
                p4(87) = gb.BuildCheckBox(StringTable.ReadString(587125), 1, 226, , )

                ' Slots 72, 74, 102 and 106 are handed to the command builders with p4 and are
                ' assigned nowhere else in this Case.
                p4(71) = gb.BuildScatterCommand(_PlotSubType.ResidvsX, 72, p4, , , 1, 1)
                ' The odd checkbox slots 87 and 89 belong to the group before SetCursorTop(328),
                ' and the even slots 88 and 90 to the group after it.
                p4(89) = gb.BuildCheckBox(StringTable.ReadString(587180), 1, 226, , )


                ' Prob plot
                p4(73) = gb.BuildProbCommand(_ProbPlotSubType.FromProcedure, 74, p4, , )
                gb.RestoreState()

                gb.SetCursorTop(328)
                ' The second group has the same shape as the first, checkbox, scatter command,
                ' checkbox, prob command, on slots 88, 101/102, 90 and 105/106.
                p4(88) = gb.BuildCheckBox(StringTable.ReadString(587241), 1, 226, , )

                p4(101) = gb.BuildScatterCommand(_PlotSubType.ResidvsX, 102, p4, , , 1, 1)
                p4(90) = gb.BuildCheckBox(StringTable.ReadString(587306), 1, 226, , )

                p4(105) = gb.BuildProbCommand(_ProbPlotSubType.FromProcedure, 106, p4, , )

                'OPTIONS
                gb.Push(120, 220, True)
                ' Push(120, 220, True) comes before the options heading in each Case that ends
                ' with ReportPages.BuildSection: 13, 15, 17 and 20.
                p4(97) = gb.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' These four checkboxes share id 1361 and the same strings in cases 15, 17 and 20.
                p4(112) = gb.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, , )
                p4(113) = gb.BuildCheckBox(StringTable.ReadString(587410), 0, 1361, , )
                p4(114) = gb.BuildCheckBox(StringTable.ReadString(587457), 0, 1361, , )
                ' After slot 115, BuildSection takes the next thirteen numbers, 116 to 128, with
                ' p4 and gb. The option checkboxes therefore end right below the section's range.
                p4(115) = gb.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, , )

                ' grouping options
                ReportPages.BuildSection(116, 117, 118, 119, 120, 121, 122, 123, 124, 125, 126, 127, 128, p4, gb)

            ' Case 14 lays out five variable blocks, each one text box and seven checkboxes, then
            ' three print columns of numeric lines and two ten-row combo columns.
            Case 14
                p2 = StringTable.ReadString(587504)
                ' 117 is also the slot of the sub-heading built at 307.
                pcount = 117
                ' No line of this Case writes slots 0, 41, 60 to 64 or 92 to 96, so they stay as
                ' ReDim left them.
                ReDim p4(pcount)

                'XFORM SELECTION
                gb.Push(40, 200)
                p4(101) = gb.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                p4(117) = gb.BuildSubHeadingPanel(StringTable.ReadString(583102), 0, 0, 0, 0)

                'PRC NAME HERE
                gb.SaveState()
                ' Label 109 and text box 1 are the only controls between this SaveState and the
                ' RestoreState after them. Each later block wraps its text box line the same way.
                p4(109) = gb.BuildLabelTitle(StringTable.ReadString(586428), 73)
                ' Slot 1 passes 1239, while the other four blocks' text boxes pass 1238. Case 13
                ' builds the same label at slot 1 with 563.
                p4(1) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586478), StringTable.ReadString(574452), 1239, , )
                gb.RestoreState()

                ' y1, y2 and y3 are shared by all five variable blocks below. The labels sit at y1
                ' - 3, which is 332, so changing y1 moves every block together.
                Dim y1 As Integer = 335
                ' y2 - y1 is 120 and y3 - y2 is 110, so the three checkbox positions are not
                ' evenly spaced.
                Dim y2 As Integer = 455
                Dim y3 As Integer = 565

                ' Only blocks 1 and 2 build this label and the -2 spacer. Blocks 3 to 5 go from
                ' the text box straight to a 4 * 2 spacer.
                p4(103) = gb.BuildLabelTitle(StringTable.ReadString(587563), y1 - 3)
                p4(97) = gb.BuildSpacer(-2)
                ' In each block the checkboxes at y1 are built while active, and those at y2 and
                ' y3 are built deactivated. The y1 and y2 columns each hold three boxes, y3 holds
                ' one. Slots 11, 18, 25, 32 and 39 pass 1 as the second argument and the rest pass
                ' 0.
                p4(6) = gb.BuildCheckBox(StringTable.ReadString(587596), 0, 549, y1, )

                ' Rows are built left to right: 6, 9, 12, then 7, 10, then 8, 11. So slot n at y1
                ' has n + 3 at y2 and, in the first row only, n + 6 at y3.
                gb.Deactivate()
                p4(9) = gb.BuildCheckBox(StringTable.ReadString(587621), 0, 549, y2, )

                p4(12) = gb.BuildCheckBox(StringTable.ReadString(587646), 0, 549, y3, )

                gb.Activate()
                p4(7) = gb.BuildCheckBox(StringTable.ReadString(587667), 0, 549, y1, )

                gb.Deactivate()
                p4(10) = gb.BuildCheckBox(StringTable.ReadString(587688), 0, 549, y2, )

                gb.Activate()
                p4(8) = gb.BuildCheckBox(StringTable.ReadString(587717), 0, 549, y1, )

                gb.Deactivate()
                p4(11) = gb.BuildCheckBox(StringTable.ReadString(587750), 1, 549, y2, )

                gb.Activate()

                ' The list starts with the block's text box slot, followed by its seven checkbox
                ' slots. The later blocks use {2, 13..19}, {3, 20..26}, {4, 27..33} and {5,
                ' 34..40}.
                gb.AddExtra(New Integer() {1, 6, 7, 8, 9, 10, 11, 12})

                ' Sub-heading 102 opens block 2 with string 583184. Block 1 opened with
                ' sub-heading 117's string 583102.
                p4(102) = gb.BuildSubHeadingPanel(StringTable.ReadString(583184), 0, 0, 0, 0)

                ' Each later block repeats this shape: SaveState, text box line, RestoreState,
                ' spacer, then checkboxes at y1, y2 and y3 with id 549.
                gb.SaveState()
                ' Label 110 repeats label 109's string and value 73, inside block 2's own
                ' SaveState/RestoreState pair.
                p4(110) = gb.BuildLabelTitle(StringTable.ReadString(586428), 73)

                ' s1 is reused for each block's string before it is passed to JoinColumnNames with
                ' an empty second argument.
                Dim s1 As String = StringTable.ReadString(587767)
                ' From block 2 on, the last argument is gb.JoinColumnNames(s1, ""). s1 is read
                ' anew before each block's call, so each block passes its own string.
                p4(2) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586611), StringTable.ReadString(574452), 1238, , , , gb.JoinColumnNames(s1, ""))
                gb.RestoreState()

                p4(108) = gb.BuildLabelTitle(StringTable.ReadString(587563), y1 - 3)
                p4(98) = gb.BuildSpacer(-2)

                ' Block 2 keeps block 1's build order with every slot 7 higher: 13, 16, 19, 14,
                ' 17, 15, 18.
                p4(13) = gb.BuildCheckBox(StringTable.ReadString(587812), 0, 549, y1, )
                gb.Deactivate()
                p4(16) = gb.BuildCheckBox(StringTable.ReadString(587837), 0, 549, y2, )
                p4(19) = gb.BuildCheckBox(StringTable.ReadString(587862), 0, 549, y3, )
                gb.Activate()
                p4(14) = gb.BuildCheckBox(StringTable.ReadString(587883), 0, 549, y1, )
                gb.Deactivate()
                p4(17) = gb.BuildCheckBox(StringTable.ReadString(587904), 0, 549, y2, )
                gb.Activate()
                p4(15) = gb.BuildCheckBox(StringTable.ReadString(587933), 0, 549, y1, )
                gb.Deactivate()
                p4(18) = gb.BuildCheckBox(StringTable.ReadString(587966), 1, 549, y2, )
                gb.Activate()

                ' BuildSpacer(5 * 2) is 10 after each block, and the spacer before each block's
                ' checkboxes is 4 * 2, which is 8.
                p4(87) = gb.BuildSpacer(5 * 2)
                gb.AddExtra(New Integer() {2, 13, 14, 15, 16, 17, 18, 19})


                ' Block 3 has no label and no -2 spacer. Its text box line is the only control
                ' between SaveState and RestoreState.
                gb.SaveState()
                s1 = StringTable.ReadString(587983)
                p4(3) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586659), StringTable.ReadString(574783), 1238, , , , gb.JoinColumnNames(s1, ""))
                gb.RestoreState()

                ' The spacer is 4 * 2 = 8. Blocks 4 and 5 use slots 100 and 111 for the same
                ' spacer.
                p4(99) = gb.BuildSpacer(4 * 2)

                ' Block 3's checkboxes are slots 20 to 26, built in the order 20, 23, 26, 21, 24,
                ' 22, 25.
                p4(20) = gb.BuildCheckBox(StringTable.ReadString(588028), 0, 549, y1, )
                gb.Deactivate()
                p4(23) = gb.BuildCheckBox(StringTable.ReadString(588053), 0, 549, y2, )
                p4(26) = gb.BuildCheckBox(StringTable.ReadString(588078), 0, 549, y3, )
                gb.Activate()
                p4(21) = gb.BuildCheckBox(StringTable.ReadString(588099), 0, 549, y1, )
                gb.Deactivate()
                p4(24) = gb.BuildCheckBox(StringTable.ReadString(588120), 0, 549, y2, )
                gb.Activate()
                p4(22) = gb.BuildCheckBox(StringTable.ReadString(588149), 0, 549, y1, )
                gb.Deactivate()
                p4(25) = gb.BuildCheckBox(StringTable.ReadString(588182), 1, 549, y2, )
                gb.Activate()

                ' Slots 87, 88 and 89 hold the 5 * 2 = 10 spacers after blocks 2, 3 and 4. Block 1
                ' ends with sub-heading 102 and block 5 with RestoreState instead.
                p4(88) = gb.BuildSpacer(5 * 2)
                gb.AddExtra(New Integer() {3, 20, 21, 22, 23, 24, 25, 26})

                gb.SaveState()
                s1 = StringTable.ReadString(588199)
                p4(4) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586698), StringTable.ReadString(574783), 1238, , , , gb.JoinColumnNames(s1, ""))
                gb.RestoreState()

                p4(100) = gb.BuildSpacer(4 * 2)

                ' Block 4 takes slots 27 to 33 in the same order, 7 above block 3.
                p4(27) = gb.BuildCheckBox(StringTable.ReadString(588244), 0, 549, y1, )
                gb.Deactivate()
                p4(30) = gb.BuildCheckBox(StringTable.ReadString(588269), 0, 549, y2, )
                p4(33) = gb.BuildCheckBox(StringTable.ReadString(588294), 0, 549, y3, )
                gb.Activate()
                p4(28) = gb.BuildCheckBox(StringTable.ReadString(588315), 0, 549, y1, )
                gb.Deactivate()
                p4(31) = gb.BuildCheckBox(StringTable.ReadString(588336), 0, 549, y2, )
                gb.Activate()
                p4(29) = gb.BuildCheckBox(StringTable.ReadString(588365), 0, 549, y1, )
                gb.Deactivate()
                p4(32) = gb.BuildCheckBox(StringTable.ReadString(588398), 1, 549, y2, )
                gb.Activate()

                p4(89) = gb.BuildSpacer(5 * 2)
                gb.AddExtra(New Integer() {4, 27, 28, 29, 30, 31, 32, 33})

                gb.SaveState()
                s1 = StringTable.ReadString(588415)
                p4(5) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586746), StringTable.ReadString(574783), 1238, , , , gb.JoinColumnNames(s1, ""))
                gb.RestoreState()

                ' This spacer takes slot 111 because slots 101 to 110 hold this Case's headings,
                ' sub-headings and labels.
                p4(111) = gb.BuildSpacer(4 * 2)

                ' Block 5 takes slots 34 to 40. Slot 39 is again the only one passing 1.
                p4(34) = gb.BuildCheckBox(StringTable.ReadString(588460), 0, 549, y1, )
                gb.Deactivate()
                p4(37) = gb.BuildCheckBox(StringTable.ReadString(588485), 0, 549, y2, )
                p4(40) = gb.BuildCheckBox(StringTable.ReadString(588510), 0, 549, y3, )
                gb.Activate()
                p4(35) = gb.BuildCheckBox(StringTable.ReadString(588531), 0, 549, y1, )
                gb.Deactivate()
                p4(38) = gb.BuildCheckBox(StringTable.ReadString(588552), 0, 549, y2, )
                gb.Activate()
                p4(36) = gb.BuildCheckBox(StringTable.ReadString(588581), 0, 549, y1, )
                gb.Deactivate()
                p4(39) = gb.BuildCheckBox(StringTable.ReadString(588614), 1, 549, y2, )
                gb.Activate()

                ' No SaveState comes between the RestoreState after slot 5's text box and this
                ' one.
                gb.RestoreState()
                gb.AddExtra(New Integer() {5, 34, 35, 36, 37, 38, 39, 40})

                ' print options
                gb.Push(68, 140)
                p4(104) = gb.BuildHeadingPanel(StringTable.ReadString(577606), 0, 0, 0)
                ' Label 105 passes no offset. The three labels after it pass 100, 270 and 440,
                ' each 170 apart.
                p4(105) = gb.BuildLabelTitle(StringTable.ReadString(12717))
                gb.Deactivate()

                p4(112) = gb.BuildLabelTitle(StringTable.ReadString(588631), 100)
                p4(113) = gb.BuildLabelTitle(StringTable.ReadString(588664), 270)
                p4(114) = gb.BuildLabelTitle(StringTable.ReadString(588691), 440)

                gb.Activate()

                ' Three columns of five numeric lines: slots 42 to 46 at the current position, 47
                ' to 51 after SetPosition2(238), and 52 to 56 after SetPosition2(408). Each column
                ' starts from a RestoreState.
                gb.SaveState()
                ' First column: slots 42 to 46 all pass 152 and 1240, with 5 for the first three
                ' and 0 for the last two.
                p4(42) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(588712), 5, 152, 1240, , , )
                p4(43) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(588775), 5, 152, 1240, , , )
                p4(44) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(588838), 5, 152, 1240, , , )
                p4(45) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(588901), 0, 152, 1240, , , )
                p4(46) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(588964), 0, 152, 1240, , , )
                gb.RestoreState()
                ' SavePosition is taken after the first column and returned to by RestorePosition
                ' at 479. That call, not RestoreState, comes before the spacer.
                gb.SavePosition()
                ' SetPosition2(238) and the later SetPosition2(408) are 170 apart, the same step
                ' as the column labels at 100, 270 and 440.
                gb.SetPosition2(238)
                ' Second column: slots 47 to 51 pass 1241, with 5 only for slots 47 and 48.
                p4(47) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589027), 5, 152, 1241, , , )
                p4(48) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589082), 5, 152, 1241, , , )
                p4(49) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589137), 0, 152, 1241, , , )
                p4(50) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589192), 0, 152, 1241, , , )
                p4(51) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589247), 0, 152, 1241, , , )
                ' The only SaveState before this call is the one before slot 42. None was taken
                ' after the second column.
                gb.RestoreState()
                gb.SetPosition2(408)
                ' Third column: slots 52 to 56 pass 1242, again with 5 only for the first two.
                p4(52) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589302), 5, 152, 1242, , , )
                p4(53) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589351), 5, 152, 1242, , , )
                p4(54) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589400), 0, 152, 1242, , , )
                p4(55) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589449), 0, 152, 1242, , , )
                p4(56) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589498), 0, 152, 1242, , , )
                ' This pairs with the SavePosition before SetPosition2(238). It is the only
                ' RestorePosition call in this file.
                gb.RestorePosition()
                ' 3 * 5 is 15. The spacer after slot 59 at 485 matches it.
                p4(90) = gb.BuildSpacer(3 * 5)
                ' SetPosition2(120) comes before the row of slots 57 to 59, which sits between two
                ' 3 * 5 spacers at slots 90 and 91.
                gb.SetPosition2(120)
                ' Slots 57 and 58 pass 1243. Slot 59 passes 1244.
                p4(57) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589547), 5, 152, 1243, , , )
                p4(58) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589568), 5, 152, 1243, , , )
                p4(59) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(589589), 0, 152, 1244, , , )
                p4(91) = gb.BuildSpacer(3 * 5)

                ' Slot 65 passes 69 and 552 with second string 93021, as case 18 slot 19 does,
                ' with 70 here against 80 there.
                p4(65) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(589616), StringTable.ReadString(93021), 69, 552, 70)
                p4(66) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542)

                ' This is the second Push with 68 in this Case. Push(68, 140) opened the print
                ' options.
                gb.Push(68, 250)
                p4(107) = gb.BuildHeadingPanel(StringTable.ReadString(589649), 0, 0, 0)
                ' The RestoreState after slot 85 pairs with this SaveState, before
                ' SetPosition2(348) and the second column.
                gb.SaveState()
                p4(106) = gb.BuildLabelTitle(StringTable.ReadString(578386))
                gb.Deactivate()
                ' Label 115's string 586796 is the label of case 13's slot 13 combo, which also
                ' passes 151.
                p4(115) = gb.BuildLabelTitle(StringTable.ReadString(586796), 100)
                gb.Activate()

                ' The left column takes odd slots 67 to 85. The right column, after
                ' SetPosition2(348), takes even slots 68 to 86, so each row pairs slot n with n +
                ' 1.
                p4(67) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(589676), "", 151, 567)
                ' All twenty combos pass 151 and 567 with an empty second string, so only their
                ' labels tell them apart.
                p4(69) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(589739), "", 151, 567)
                p4(71) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(589802), "", 151, 567)
                p4(73) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(589865), "", 151, 567)
                p4(75) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(589928), "", 151, 567)
                p4(77) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(589991), "", 151, 567)
                p4(79) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590054), "", 151, 567)
                p4(81) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590117), "", 151, 567)
                p4(83) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590180), "", 151, 567)
                p4(85) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590243), "", 151, 567)

                gb.RestoreState()
                gb.SetPosition2(348)
                ' Label 116 passes 380, where label 115 above passed 100. Its string 586834 is the
                ' label of case 13 slot 14.
                p4(116) = gb.BuildLabelTitle(StringTable.ReadString(586834), 380)

                ' Right column: even slots 68 to 86, so row k holds slots 65 + 2k and 66 + 2k.
                p4(68) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590310), "", 151, 567)
                p4(70) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590375), "", 151, 567)
                p4(72) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590440), "", 151, 567)
                p4(74) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590505), "", 151, 567)
                p4(76) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590570), "", 151, 567)
                p4(78) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590635), "", 151, 567)
                p4(80) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590700), "", 151, 567)
                p4(82) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590765), "", 151, 567)
                p4(84) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590830), "", 151, 567)
                p4(86) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(590895), "", 151, 567)


            ' Case 15 lays out two four-column combo grids. After them come the weights, X
            ' variables, residual and options blocks that cases 13, 17 and 20 also use, with
            ' shifted slots.
            Case 15
                p2 = StringTable.ReadString(590962)
                ' BuildSection at the end takes slots 170 to 182, so 182 closes the range.
                pcount = 182
                ReDim p4(pcount)

                'XFORM SELECTION
                gb.Push(150, 110)
                ' Heading 130 uses string 583102, which cases 13 and 14 use for the sub-heading
                ' under their first heading.
                p4(130) = gb.BuildHeadingPanel(StringTable.ReadString(583102), 0, 0, 0)
                ' Slot 1 passes 1236 and 200. It is the only single-variable text box in this file
                ' with a value in the fifth place.
                p4(1) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(583139), StringTable.ReadString(574452), 1236, 200, , , )
                ' Heading 131 uses the weights heading string, and heading 143 below uses it
                ' again.
                p4(131) = gb.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)

                ' Slot 92 is the combo that cases 13, 17 and 20 build as slot 54 under heading
                ' 284789.
                p4(92) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(575861), 9, 142)
                p4(132) = gb.BuildHeadingPanel(StringTable.ReadString(583595), 0, 0, 0)

                ' Slot 2 is the only TextBoxScroll_33 line here. It passes 1202, 4 and 420, and
                ' its label string is case 14's label at slot 106.
                p4(2) = gb.BuildPositionedLine(_ButtonType.TextBoxScroll_33, StringTable.ReadString(578386), StringTable.ReadString(591069), 1202, 4, 420, , )
                p4(133) = gb.BuildHeadingPanel(StringTable.ReadString(591080), 0, 0, 0)
                ' The RestoreState calls at 554, 564, 575 and 603 onward return here. SaveState is
                ' called again only at 591.
                gb.SaveState()


                ' Label 134 passes no offset. The grid's other three labels pass 155, 350 and 470.
                p4(134) = gb.BuildLabelTitle(StringTable.ReadString(591113))

                ' In the first grid the left columns take odd slots 3 to 29 and the right columns
                ' even slots 4 to 30. Boundaries pair (3, 110) with (123, 170), and (318, 110)
                ' with (438, 170). The second half is shifted 315 across: 3 + 315 = 318, 123 + 315
                ' = 438, and label 155 + 315 = 470.
                gb.SetBoundaries(3, 110)
                ' Only slots 3 and 5 carry a second string. Slots 7 to 15 pass an empty one.
                p4(3) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591134), StringTable.ReadString(2962), 145, 533)
                p4(5) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591171), StringTable.ReadString(2942), 145, 533)
                p4(7) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591208), "", 145, 533)
                p4(9) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591245), "", 145, 533)
                p4(11) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591282), "", 145, 533)
                p4(13) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591319), "", 145, 533)
                p4(15) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591356), "", 145, 533)
                ' Each RestoreState of this grid follows the one SaveState taken before label 134.
                gb.RestoreState()
                p4(135) = gb.BuildLabelTitle(StringTable.ReadString(591393), 155)
                ' 123 is 120 more than 3, and 170 is 60 more than 110, so the right columns take a
                ' larger second value than the left.
                gb.SetBoundaries(123, 170)
                ' Every right-column combo passes the same two strings and 146, 534, so its rows
                ' differ only in slot.
                p4(4) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(6) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(8) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(10) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(12) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(14) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(16) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                gb.RestoreState()
                p4(136) = gb.BuildLabelTitle(StringTable.ReadString(591113), 350)

                gb.SetBoundaries(318, 110)
                p4(17) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591488), "", 145, 533)
                p4(19) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591525), "", 145, 533)
                p4(21) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591562), "", 145, 533)
                p4(23) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591601), "", 145, 533)
                p4(25) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591640), "", 145, 533)
                p4(27) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591679), "", 145, 533)
                p4(29) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591718), "", 145, 533)
                gb.RestoreState()
                p4(137) = gb.BuildLabelTitle(StringTable.ReadString(591393), 470)
                gb.SetBoundaries(438, 170)
                p4(18) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(20) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(22) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(24) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(26) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(28) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(30) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)

                ' Enumerable.Range takes a start and a count, not an end. Range(3, (30 - 3) + 1)
                ' has count 28 and yields 3 to 30, every slot of the grid above.
                gb.AddExtra(Enumerable.Range(3, (30 - 3) + 1).ToArray)

                ' The second grid opens with Push(150, 110), the same Push that started this Case.
                gb.Push(150, 110)
                p4(138) = gb.BuildHeadingPanel(StringTable.ReadString(591757), 0, 0, 0)

                ' The three RestoreState calls of the second grid all come after this SaveState
                ' and no other.
                gb.SaveState()

                ' The second grid has eight rows per column, against seven in the first. It covers
                ' odd slots 31 to 61 and even slots 32 to 62.
                p4(139) = gb.BuildLabelTitle(StringTable.ReadString(591113), 0, 0, 0, 0)
                ' Left column of the second grid: odd slots 31 to 45, eight rows.
                gb.SetBoundaries(3, 110)
                p4(31) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591814), "", 145, 533)
                p4(33) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591853), "", 145, 533)
                p4(35) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591892), "", 145, 533)
                p4(37) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591931), "", 145, 533)
                p4(39) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591970), "", 145, 533)
                p4(41) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(592009), "", 145, 533)
                p4(43) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(592048), "", 145, 533)
                p4(45) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(592087), "", 145, 533)
                gb.RestoreState()
                p4(140) = gb.BuildLabelTitle(StringTable.ReadString(591393), 155)
                gb.SetBoundaries(123, 170)
                p4(32) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(34) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(36) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(38) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(40) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(42) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(44) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(46) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                gb.RestoreState()
                p4(141) = gb.BuildLabelTitle(StringTable.ReadString(591113), 350)
                gb.SetBoundaries(318, 110)
                p4(47) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(592126), "", 145, 533)
                p4(49) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(592165), "", 145, 533)
                p4(51) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(592204), "", 145, 533)
                p4(53) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(592243), "", 145, 533)
                p4(55) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(592282), "", 145, 533)
                p4(57) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(592321), "", 145, 533)
                p4(59) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(592360), "", 145, 533)
                p4(61) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(592399), "", 145, 533)
                gb.RestoreState()
                p4(142) = gb.BuildLabelTitle(StringTable.ReadString(591393), 470)
                gb.SetBoundaries(438, 170)
                p4(48) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(50) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(52) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(54) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(56) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(58) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(60) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)
                p4(62) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(591422), StringTable.ReadString(591467), 146, 534)

                ' Range(31, 32) yields 31 to 62.
                gb.AddExtra(Enumerable.Range(31, (62 - 31) + 1).ToArray)

                ' Push(105, 120) is also the weights Push of cases 13, 17 and 20.
                gb.Push(105, 120)
                p4(143) = gb.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                p4(63) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(586917), 131, 528)
                ' Slots 63, 66, 64 and 65 follow the order of slots 46, 49, 47 and 48 in cases 13,
                ' 17 and 20, offset by 17.
                p4(66) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586930), StringTable.ReadString(28406), 531, , )
                p4(64) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586949), StringTable.ReadString(20647), 529, , )
                p4(65) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586974), StringTable.ReadString(28409), 530, , )
                p4(67) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(6315), 129, 532)
                p4(68) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542)
                ' Cases 13, 17 and 20 push (90, 110) at this point. This Case pushes (80, 110) and
                ' uses a different heading string.
                gb.Push(80, 110)
                p4(144) = gb.BuildHeadingPanel(StringTable.ReadString(592438), 0, 0, 0)

                p4(93) = gb.BuildCheckBox(StringTable.ReadString(582387), 1, 226, , )
                p4(94) = gb.BuildCheckBox(StringTable.ReadString(587010), 1, 226, , )
                p4(95) = gb.BuildCheckBox(StringTable.ReadString(592489), 0, 226, , )

                ' Heading 146 and numeric slot 70 match heading 96 and slot 53 of case 13. The
                ' combo that comes between them there is slot 92 at the top of this Case.
                p4(146) = gb.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                p4(70) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, , , )

                ' Push(110, 110) comes before the residual heading in cases 13, 15, 17 and 20.
                gb.Push(110, 110)
                p4(145) = gb.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                gb.SaveState()
                ' The first group holds checkbox 99 with a FromProcedure prob command and checkbox
                ' 98 with a ResidvsRow scatter. The second holds 97 and 96, each with a ResidvsX
                ' scatter.
                p4(99) = gb.BuildCheckBox(StringTable.ReadString(320319), 1, 226, , )
                ' Slots 152, 156, 160 and 164 are handed over with p4 and are assigned nowhere
                ' else in this Case.
                p4(151) = gb.BuildProbCommand(_ProbPlotSubType.FromProcedure, 152, p4)

                p4(98) = gb.BuildCheckBox(StringTable.ReadString(592560), 1, 226, , )
                p4(155) = gb.BuildScatterCommand(_PlotSubType.ResidvsRow, 156, p4, , , 1, 1)
                gb.RestoreState()
                gb.SetCursorTop(328)
                p4(97) = gb.BuildCheckBox(StringTable.ReadString(592593), 1, 226, , )
                p4(159) = gb.BuildScatterCommand(_PlotSubType.ResidvsX, 160, p4, , , 1, 1)

                p4(96) = gb.BuildCheckBox(StringTable.ReadString(592628), 1, 226, , )
                p4(163) = gb.BuildScatterCommand(_PlotSubType.ResidvsX, 164, p4, , , 1, 1)

                'OPTIONS
                gb.Push(120, 220, True)
                p4(147) = gb.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' The four 1361 checkboxes take slots 166 to 169, right below BuildSection's 170
                ' to 182.
                p4(166) = gb.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, , )
                p4(167) = gb.BuildCheckBox(StringTable.ReadString(587410), 0, 1361, , )
                p4(168) = gb.BuildCheckBox(StringTable.ReadString(587457), 0, 1361, , )
                p4(169) = gb.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, , )

                ' grouping options
                ReportPages.BuildSection(170, 171, 172, 173, 174, 175, 176, 177, 178, 179, 180, 181, 182, p4, gb)


            ' Case 16 builds three pairs of text boxes, then option lines that case 12 also has
            ' with the same strings, and ends with four numeric lines.
            Case 16
                'one way
                p2 = StringTable.ReadString(592657)
                ' 44 is also the slot of the last numeric line at 766.
                pcount = 44
                ' No line of this Case writes slots 0, 4, 8, 14, 23, 24, 27 or 35.
                ReDim p4(pcount)

                gb.Push(135, 140)
                p4(22) = gb.BuildHeadingPanel(StringTable.ReadString(592682), 0, 0, 0)

                ' Column labels sit at 210 and 383. The right-hand text boxes 5, 6 and 7 are built
                ' deactivated at 210, each beside slot 1, 2 or 3.
                p4(15) = gb.BuildLabel(StringTable.ReadString(121486), 210, 0, 0, 0)
                gb.Deactivate()
                p4(16) = gb.BuildLabel(StringTable.ReadString(121501), 383, 0, 0, 0)
                gb.Activate()

                ' The left column passes 55, 57 and 64 for slots 1, 2 and 3.
                p4(1) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(592723), StringTable.ReadString(20647), 55, , )
                gb.Deactivate()
                ' Slot 5 passes 56 where slot 1 passes 55. Slots 2/6 and 3/7 share their ids, 57
                ' and 64.
                p4(5) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(592800), StringTable.ReadString(20647), 56, , , 210, )
                gb.Activate()

                p4(2) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(592853), StringTable.ReadString(20632), 57, , )
                gb.Deactivate()
                p4(6) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(592902), StringTable.ReadString(20638), 57, , , 210, )
                gb.Activate()

                p4(3) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(592941), StringTable.ReadString(593046), 64, , )
                gb.Deactivate()
                p4(7) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(593053), StringTable.ReadString(593120), 64, , , 210, )
                gb.Activate()


                ' The list names the left column 1, 2, 3 first, then the right column 5, 6, 7.
                gb.AddExtra(New Integer() {1, 2, 3, 5, 6, 7})

                ' Case 12 pushes (115, 110, True) before its options heading. This Case pushes
                ' (130, 110, True).
                gb.Push(130, 110, True)
                p4(25) = gb.BuildHeadingPanel(StringTable.ReadString(593127), 0, 0, 0)

                p4(20) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1606, 69, 65, , 120)
                gb.Deactivate()
                p4(28) = gb.BuildLabel(StringTable.ReadString(29421), 225, 0, 0, 0)

                gb.Activate()
                p4(29) = gb.BuildCheckBox(StringTable.ReadString(593168), 1, 66, , )
                p4(30) = gb.BuildCheckBox(StringTable.ReadString(584267), 1, 14, , StringTable.ReadString(593247))

                gb.Deactivate()
                ' Slot 31 passes every argument equal to case 12 slot 146: List_1, 584341, 0,
                ' 1604, 36, 140, 270 and 55.
                p4(31) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(584341), 0, 1604, 36, 140, 270, 55)

                gb.Activate()
                p4(32) = gb.BuildCheckBox(StringTable.ReadString(584727), 0, 67, , )
                p4(33) = gb.BuildCheckBox(StringTable.ReadString(584834), 0, 68, , )
                p4(34) = gb.BuildHeadingPanel(StringTable.ReadString(584891), 0, 0, 0)

                ' Slots 21 and 9 both pass 90 and 92, so the two combos line up.
                p4(21) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 51, 52, 90, , 92)
                ' Slot 9 passes 816 and 1203. Case 12 builds this label at slot 69 as a positioned
                ' text box passing 1203.
                p4(9) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584902), StringTable.ReadString(119942), 816, 1203, 90, , 92)
                ' Only slot 36 is built before the next Activate. Slot 9, unlike case 12's slot
                ' 69, is built before this Deactivate.
                gb.Deactivate()


                p4(36) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(584929), 0, 1603, 70, 215, 235, 35)

                gb.Activate()
                ' Sub-heading 12 and checkboxes 37 to 41 mirror case 12's slots 118, 129, 137,
                ' 130, 138 and 139, with the same labels.
                p4(12) = gb.BuildSubHeadingPanel(StringTable.ReadString(584936), , , , )
                p4(37) = gb.BuildCheckBox(StringTable.ReadString(584957), 1, 19, , )
                gb.Deactivate()
                p4(38) = gb.BuildCheckBox(StringTable.ReadString(585000), 0, 71, 300, )
                gb.Activate()

                p4(39) = gb.BuildCheckBox(StringTable.ReadString(585077), 1, 21, , )
                gb.Deactivate()
                p4(40) = gb.BuildCheckBox(StringTable.ReadString(585124), 0, 72, 300, )
                gb.Activate()
                p4(41) = gb.BuildCheckBox(StringTable.ReadString(585205), 0, 73, , )
                ' Slot 42 is the only checkbox in this group with a trailing string.
                p4(42) = gb.BuildCheckBox(StringTable.ReadString(593258), 0, 74, , StringTable.ReadString(593291))

                ' Slots 10 and 11 pass 1608/1893 and 1609/1894, leave the sixth argument empty,
                ' and share 58 and 170.
                p4(10) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(593310), StringTable.ReadString(20632), 1608, 1893, , 58, 170)
                p4(11) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(593373), StringTable.ReadString(593436), 1609, 1894, , 58, 170)
                ' Lists the option slots 37 to 42 together with the combos at 10 and 11 built in
                ' the same group.
                gb.AddExtra(New Integer() {37, 39, 41, 42, 10, 11, 38, 40})

                p4(13) = gb.BuildSubHeadingPanel(StringTable.ReadString(585791), , , , )
                p4(43) = gb.BuildCheckBox(StringTable.ReadString(593441), 0, 75, , )

                p4(26) = gb.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                p4(17) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586073), 0, 1607, 65, 120, , 260)
                ' Slot 44 is the second of the four lines, built between slots 17 and 18. It is
                ' also the value of pcount.
                p4(44) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586146), 0, 1607, 65, 120, , 260)
                p4(18) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586227), 7, 1607, 65, 120, , 260)
                p4(19) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(577101), 6, 1607, 65, 120, , 260)


            ' Case 17 shares its title with cases 13 and 20. Like case 20, it opens with two text
            ' boxes under labels at 153 and 400, then sub-headings 593662 and 593758.
            Case 17
                p2 = StringTable.ReadString(586349)
                ' BuildSection at the end takes slots 96 to 108, so 108 closes the range.
                pcount = 108
                ReDim p4(pcount)

                'XFORM SELECTION
                gb.Push(120, 200)

                p4(20) = gb.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                ' The labels pass 153 and 400 here against 73 and 319 in case 13. The numeric
                ' lines pass 283 here against 292 there.
                p4(7) = gb.BuildLabelTitle(StringTable.ReadString(586428), 153)
                gb.Deactivate()
                p4(91) = gb.BuildLabelTitle(StringTable.ReadString(586447), 400)
                gb.Activate()

                ' Slot 1 passes 537 and slot 3 passes 539. The numeric lines at 2 and 4 share 143
                ' and 538.
                p4(1) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(593480), StringTable.ReadString(574452), 537)
                gb.Deactivate()
                p4(2) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586517), 5, 143, 538, 110, 283, )
                gb.Activate()
                ' Slots 1 and 3 pass 537 and 539, the same values as case 18's text boxes at slots
                ' 1 and 2 and case 20's at slots 1 and 3.
                p4(3) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(593567), StringTable.ReadString(574452), 539)
                gb.Deactivate()
                p4(4) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586517), 5, 143, 538, 110, 283, )
                gb.Activate()

                p4(21) = gb.BuildHeadingPanel(StringTable.ReadString(583595), 0, 0, 0)

                p4(5) = gb.BuildCheckBox(StringTable.ReadString(586871), 0, 543, , )
                ' Sub-headings 22 and 6 use the strings that case 20 gives its sub-headings at
                ' slots 5 and 6.
                p4(22) = gb.BuildSubHeadingPanel(StringTable.ReadString(593662), , , , )

                ' weights
                p4(8) = gb.BuildCheckBox(StringTable.ReadString(593693), 1, 548, , )
                ' The two groups of five checkboxes share id 548. The first two of each group pass
                ' 1 and the other three pass 0.
                p4(9) = gb.BuildCheckBox(StringTable.ReadString(593706), 1, 548, , )
                ' Both five-box groups pass 548. In each, the first two boxes pass 1 and the other
                ' three pass 0.
                p4(10) = gb.BuildCheckBox(StringTable.ReadString(593719), 0, 548, , )
                p4(11) = gb.BuildCheckBox(StringTable.ReadString(593732), 0, 548, , )
                p4(12) = gb.BuildCheckBox(StringTable.ReadString(593745), 0, 548, , )
                p4(6) = gb.BuildSubHeadingPanel(StringTable.ReadString(593758), , , , )
                p4(13) = gb.BuildCheckBox(StringTable.ReadString(593793), 1, 548, , )
                p4(14) = gb.BuildCheckBox(StringTable.ReadString(593806), 1, 548, , )
                p4(15) = gb.BuildCheckBox(StringTable.ReadString(593819), 0, 548, , )
                p4(16) = gb.BuildCheckBox(StringTable.ReadString(593832), 0, 548, , )
                p4(17) = gb.BuildCheckBox(StringTable.ReadString(593845), 0, 548, , )

                'OPTIONS
                gb.Push(105, 120)
                p4(23) = gb.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                p4(46) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(586917), 131, 528)
                p4(49) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586930), StringTable.ReadString(28406), 531, , )
                p4(47) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586949), StringTable.ReadString(20647), 529, , )
                p4(48) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586974), StringTable.ReadString(28409), 530, , )
                p4(50) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(6315), 129, 532)
                p4(51) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542)

                gb.Push(90, 110)
                p4(24) = gb.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                p4(56) = gb.BuildCheckBox(StringTable.ReadString(582387), 1, 226, , )
                p4(57) = gb.BuildCheckBox(StringTable.ReadString(587010), 1, 226, , )
                p4(58) = gb.BuildCheckBox(StringTable.ReadString(587069), 0, 226, , )

                p4(26) = gb.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                p4(54) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(575861), 9, 142)
                p4(53) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, , , )

                gb.Push(110, 110)
                p4(25) = gb.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' Restored at 849. Slots 35, 39, 65, 69, 73 and 77 are handed to the command
                ' builders below and are assigned nowhere else in this Case.
                gb.SaveState()
                ' Label 593858 opens the first residual group here and in cases 18 and 20, each
                ' time followed by a OneGroup BuildCFCommand.
                p4(59) = gb.BuildCheckBox(StringTable.ReadString(593858), 1, 226, , )

                ' Order plot
                p4(34) = gb.BuildCFCommand(_PlotSubType.OneGroup, 35, p4, , , )

                ' Checkbox 87 comes between the CF command and the scatter command, with the same
                ' label as in case 13's first group.
                p4(87) = gb.BuildCheckBox(StringTable.ReadString(587125), 1, 226, , )

                ' RESIDUAL plot
                p4(38) = gb.BuildScatterCommand(_PlotSubType.ResidvsX, 39, p4, , , 1, 1)
                p4(89) = gb.BuildCheckBox(StringTable.ReadString(587180), 1, 226, , )

                ' Prob plot
                p4(64) = gb.BuildProbCommand(_ProbPlotSubType.FromProcedure, 65, p4, , )
                gb.RestoreState()

                gb.SetCursorTop(328)
                ' Label 593913 opens the second group here and in cases 18 and 20, again followed
                ' by a OneGroup CF command.
                p4(60) = gb.BuildCheckBox(StringTable.ReadString(593913), 1, 226, , )

                ' The second group's slot pairs 68/69, 72/73 and 76/77 are the same in case 20.
                p4(68) = gb.BuildCFCommand(_PlotSubType.OneGroup, 69, p4, , , )

                p4(88) = gb.BuildCheckBox(StringTable.ReadString(587241), 1, 226, , )

                p4(72) = gb.BuildScatterCommand(_PlotSubType.ResidvsX, 73, p4, , , 1, 1)
                p4(90) = gb.BuildCheckBox(StringTable.ReadString(587306), 1, 226, , )

                p4(76) = gb.BuildProbCommand(_ProbPlotSubType.FromProcedure, 77, p4, , )

                'OPTIONS
                gb.Push(120, 220, True)
                p4(55) = gb.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' Options checkboxes take 92 to 95, between residual checkboxes 87 to 90 and
                ' BuildSection's 96 to 108.
                p4(92) = gb.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, , )
                p4(93) = gb.BuildCheckBox(StringTable.ReadString(587410), 0, 1361, , )
                p4(94) = gb.BuildCheckBox(StringTable.ReadString(587457), 0, 1361, , )
                p4(95) = gb.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, , )

                ' As in cases 13, 15 and 20, BuildSection is the last call of the Case and comes
                ' right after the four 1361 checkboxes.
                ReportPages.BuildSection(96, 97, 98, 99, 100, 101, 102, 103, 104, 105, 106, 107, 108, p4, gb)



            ' Case 18 has two variable sections, each one text box and seven checkboxes, then a
            ' short options part and a residual part with two CF commands.
            Case 18
                p2 = StringTable.ReadString(578917)
                ' pcount 37 is also the slot of the last heading, 37.
                pcount = 37
                ReDim p4(pcount)

                'XFORM SELECTION

                gb.Push(70, 200)

                p4(30) = gb.BuildHeadingPanel(StringTable.ReadString(593978), 0, 0, 0)

                ' Slot 1's label 586428 is used as a column label in cases 13, 14, 17 and 20.
                p4(1) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586428), StringTable.ReadString(574452), 537, , )
                ' A Case block is its own scope in Visual Basic, so cases 18, 19 and 20 can each
                ' declare y1 and y2. Here they are 165 and 285.
                Dim y1 As Integer = 165
                ' y2 - y1 is 120, the same gap as y1 and y2 in case 14. Case 19 reuses 165 and
                ' 285.
                Dim y2 As Integer = 285

                p4(31) = gb.BuildSubHeadingPanel(StringTable.ReadString(594023), , , , )

                ' Checkboxes 3, 4 and 5 take the default position. 6, 7 and 8 at y1 and 9 at y2
                ' are built deactivated. Slots 10 to 16 below repeat the layout with id 550.
                p4(3) = gb.BuildCheckBox(StringTable.ReadString(594072), 0, 549, , )
                ' Build order is 3, 6, 9, 4, 7, 5, 8. The default column holds 3 to 5, y1 holds 6
                ' to 8 and y2 only 9, so slot n has n + 3 beside it and, in the first row, n + 6.
                gb.Deactivate()
                ' Slots 6 and 8 pass 1 and the other five pass 0.
                p4(6) = gb.BuildCheckBox(StringTable.ReadString(594083), 1, 549, y1, )
                p4(9) = gb.BuildCheckBox(StringTable.ReadString(594094), 0, 549, y2, )
                gb.Activate()

                p4(4) = gb.BuildCheckBox(StringTable.ReadString(594101), 0, 549, , )
                gb.Deactivate()
                p4(7) = gb.BuildCheckBox(StringTable.ReadString(594108), 0, 549, y1, )
                gb.Activate()

                p4(5) = gb.BuildCheckBox(StringTable.ReadString(594123), 0, 549, , )
                gb.Deactivate()
                p4(8) = gb.BuildCheckBox(StringTable.ReadString(594142), 1, 549, y1, )
                gb.Activate()

                ' The list is in slot order, 3 to 9, not build order.
                gb.AddExtra(New Integer() {3, 4, 5, 6, 7, 8, 9})


                p4(32) = gb.BuildHeadingPanel(StringTable.ReadString(594159), 0, 0, 0)

                p4(2) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586428), StringTable.ReadString(574452), 539, , )
                p4(33) = gb.BuildSubHeadingPanel(StringTable.ReadString(594208), 0, 0, 0, 0)

                'X VARS

                p4(10) = gb.BuildCheckBox(StringTable.ReadString(594257), 0, 550, , )
                ' Slots 10 to 16 are built in the order 10, 13, 16, 11, 14, 12, 15, the first
                ' group's order with 7 added.
                gb.Deactivate()

                ' Slots 13 and 15 pass 1, the same places as slots 6 and 8 in the first group.
                p4(13) = gb.BuildCheckBox(StringTable.ReadString(594268), 1, 550, y1, )
                p4(16) = gb.BuildCheckBox(StringTable.ReadString(594279), 0, 550, y2, )
                gb.Activate()

                p4(11) = gb.BuildCheckBox(StringTable.ReadString(594286), 0, 550, , )
                gb.Deactivate()
                p4(14) = gb.BuildCheckBox(StringTable.ReadString(594293), 0, 550, y1, )
                gb.Activate()

                p4(12) = gb.BuildCheckBox(StringTable.ReadString(594308), 0, 550, , )
                gb.Deactivate()
                p4(15) = gb.BuildCheckBox(StringTable.ReadString(594327), 1, 550, y1, )
                gb.Activate()

                gb.AddExtra(New Integer() {10, 11, 12, 13, 14, 15, 16})

                p4(34) = gb.BuildHeadingPanel(StringTable.ReadString(594344), 0, 0, 0)
                ' SetPosition2(50) is set right before slot 17. The other SetPosition2 in this
                ' Case is 75, before slot 23.
                gb.SetPosition2(50)
                ' Slot 17 repeats the weights block's last line, 379845, 586999, 140, 542, and
                ' adds 120.
                p4(17) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542, 120)

                gb.Push(145, 110)
                p4(35) = gb.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                p4(19) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(594367), StringTable.ReadString(93021), 69, 552, 80)
                p4(36) = gb.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' SetPosition2(75) comes before slot 23, the numeric line that cases 13, 17 and 20
                ' build as slot 53 without one.
                gb.SetPosition2(75)
                p4(23) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, , , )

                ' The residual heading follows Push(130, 80) here, against Push(110, 110) in cases
                ' 13, 15, 17 and 20.
                gb.Push(130, 80)
                p4(37) = gb.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' Slot 20 is a combo built between the residual heading and SaveState. The Cases
                ' that push (110, 110) go straight from the heading to SaveState.
                p4(20) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(594410), StringTable.ReadString(20638), 135, 553)
                gb.SaveState()
                p4(24) = gb.BuildCheckBox(StringTable.ReadString(593858), 1, 226, , )

                ' Order plot
                p4(26) = gb.BuildCFCommand(_PlotSubType.OneGroup, 27, p4, , , )

                ' The first group here holds only checkbox 24 and the CF command at 26 with slot
                ' 27 handed over.
                gb.RestoreState()

                gb.SetCursorTop(328)
                p4(25) = gb.BuildCheckBox(StringTable.ReadString(593913), 1, 226, , )

                ' Slot 18 is handed slot 21, not 19. Slot 19 is written at 943, and 21 by no other
                ' line.
                p4(18) = gb.BuildCFCommand(_PlotSubType.OneGroup, 21, p4, , , )

            ' After its two variable sections, Case 19 adds four single-variable text boxes, a
            ' numeric line, a sub-heading and a scatter command.
            Case 19
                p2 = StringTable.ReadString(594451)
                ' The highest slot written is 38, so slots 39 to 43 are left as ReDim made them.
                pcount = 43
                ReDim p4(pcount)

                'XFORM SELECTION

                gb.Push(70, 200)

                p4(20) = gb.BuildHeadingPanel(StringTable.ReadString(594482), 0, 0, 0)

                ' Case 19 repeats case 18's layout with ids 560 and 561 in place of 549 and 550,
                ' and 2615 and 2616 in place of 537 and 539.
                p4(1) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586428), StringTable.ReadString(574452), 2615, , )
                Dim y1 As Integer = 165
                Dim y2 As Integer = 285

                p4(21) = gb.BuildSubHeadingPanel(StringTable.ReadString(594023), , , , )

                p4(3) = gb.BuildCheckBox(StringTable.ReadString(594072), 0, 560, , )
                gb.Deactivate()
                p4(6) = gb.BuildCheckBox(StringTable.ReadString(594083), 1, 560, y1, )
                p4(9) = gb.BuildCheckBox(StringTable.ReadString(594094), 0, 560, y2, )
                gb.Activate()

                ' Unlike case 18, slots 4, 7, 11 and 14 pass 1 here.
                p4(4) = gb.BuildCheckBox(StringTable.ReadString(594101), 1, 560, , )
                gb.Deactivate()
                p4(7) = gb.BuildCheckBox(StringTable.ReadString(594108), 1, 560, y1, )
                gb.Activate()

                p4(5) = gb.BuildCheckBox(StringTable.ReadString(594123), 0, 560, , )
                gb.Deactivate()
                p4(8) = gb.BuildCheckBox(StringTable.ReadString(594142), 1, 560, y1, )
                gb.Activate()

                gb.AddExtra(New Integer() {3, 4, 5, 6, 7, 8, 9})


                p4(22) = gb.BuildHeadingPanel(StringTable.ReadString(594525), 0, 0, 0)

                p4(2) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(586428), StringTable.ReadString(574452), 2616, , )
                ' The fourth argument is left empty here, where case 18 passes 0 for the same
                ' sub-heading.
                p4(23) = gb.BuildSubHeadingPanel(StringTable.ReadString(594208), 0, 0, _
                    , 0)

                'X VARS
                p4(10) = gb.BuildCheckBox(StringTable.ReadString(594257), 0, 561, , )
                gb.Deactivate()

                p4(13) = gb.BuildCheckBox(StringTable.ReadString(594268), 1, 561, y1, )
                p4(16) = gb.BuildCheckBox(StringTable.ReadString(594279), 0, 561, y2, )
                gb.Activate()

                p4(11) = gb.BuildCheckBox(StringTable.ReadString(594286), 1, 561, , )
                gb.Deactivate()
                p4(14) = gb.BuildCheckBox(StringTable.ReadString(594293), 1, 561, y1, )
                gb.Activate()

                ' This call goes onto a second line with a line continuation and leaves both
                ' optional trailing arguments empty.
                p4(12) = gb.BuildCheckBox(StringTable.ReadString(594308), 0, 561, _
                    , )
                gb.Deactivate()
                p4(15) = gb.BuildCheckBox(StringTable.ReadString(594327), 1, 561, y1, )
                gb.Activate()

                gb.AddExtra(New Integer() {10, 11, 12, 13, 14, 15, 16})

                p4(24) = gb.BuildHeadingPanel(StringTable.ReadString(594572), 0, 0, 0)
                ' SetPosition2(180) comes before the four text boxes, built in the order 33, 38,
                ' 36, 35.
                gb.SetPosition2(180)
                ' 0 + 167 is evaluated before the call, so 167 is passed.
                p4(33) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594603), StringTable.ReadString(574783), 0 + 167, , )
                ' Slot 38 is the only TextBoxSingleVar_13 line in this file.
                p4(38) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_13, StringTable.ReadString(594658), StringTable.ReadString(574783), 1154, , )
                p4(36) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594699), StringTable.ReadString(574783), 140, , )

                p4(35) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594754), StringTable.ReadString(574783), 472, , )

                gb.Push(165, 80)
                p4(26) = gb.BuildHeadingPanel(StringTable.ReadString(594797), 0, 0, 0)
                ' Slot 17 passes 2, 1353 and 562. 562 follows the 560 and 561 passed by the two
                ' checkbox sections above.
                p4(17) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(594822), 2, 1353, 562, , , )
                p4(18) = gb.BuildSubHeadingPanel(StringTable.ReadString(594871), 0, 0, 0, 0)
                ' This builder is handed slot 0, the only use of slot 0 in this Case. Every other
                ' slot starts at 1.
                p4(19) = gb.BuildScatterCommand(_PlotSubType.OneGroup, 0, p4, , , 1, 1)

            ' Case 20 shares its title with cases 13 and 17, and the weights, X variables,
            ' residual and options blocks. Its own part is two groups of five rows, each a numeric
            ' line and two positioned text boxes.
            Case 20

                p2 = StringTable.ReadString(586349)
                pcount = 183
                ' BuildSection at the end takes slots 171 to 183, so 183 closes the range.
                ReDim p4(pcount)

                'XFORM SELECTION
                gb.Push(120, 200)

                p4(143) = gb.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                p4(158) = gb.BuildLabelTitle(StringTable.ReadString(586428), 153)
                gb.Deactivate()
                p4(166) = gb.BuildLabelTitle(StringTable.ReadString(586447), 400)
                gb.Activate()

                p4(1) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594894), StringTable.ReadString(574452), 537)
                gb.Deactivate()
                p4(2) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586517), 5, 143, 538, 110, 283, )
                gb.Activate()
                ' Slot 3 has no numeric partner here, unlike case 17 slot 4. Slot 4 of this Case
                ' is the checkbox below.
                p4(3) = gb.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594923), StringTable.ReadString(574452), 539)

                p4(144) = gb.BuildHeadingPanel(StringTable.ReadString(583595), 0, 0, 0)

                p4(4) = gb.BuildCheckBox(StringTable.ReadString(586871), 0, 543, , )
                ' The labels at 161/162 and 164/165 use y1 = 210 and y2 = 380, the same offsets as
                ' the positioned lines under them.
                Dim y1 As Integer = 210
                ' y2 - y1 is 170.
                Dim y2 As Integer = 380
                p4(5) = gb.BuildSubHeadingPanel(StringTable.ReadString(593662), , , , )

                ' Label 160 passes only its string and leaves all four trailing arguments empty.
                p4(160) = gb.BuildLabelTitle(StringTable.ReadString(397717), , , , )
                gb.Deactivate()
                p4(161) = gb.BuildLabelTitle(StringTable.ReadString(594956), y1)
                p4(162) = gb.BuildLabelTitle(StringTable.ReadString(594973), y2)
                gb.Activate()
                ' SetBoundaries(2, 150) is applied again at 1109 before the second group.
                gb.SetBoundaries(2, 150)
                ' Five rows per group, three slots per row. The numeric line is built while
                ' active, then two positioned lines at y1 and y2 are built deactivated. The first
                ' group uses slots 7 to 21, the second 22 to 36.
                p4(7) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(595000), 6, 147, 555, , , , StringTable.ReadString(595035))
                gb.Deactivate()
                ' In both groups every y1 line passes 5922 and 556 and every y2 line passes 28406
                ' and 557.
                p4(8) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595118), StringTable.ReadString(5922), 556, , , y1, )
                p4(9) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595151), StringTable.ReadString(28406), 557, , , y2, )
                gb.Activate()
                ' The five row labels are 595000, 595192, 595314, 595436 and 595558, the same in
                ' both groups. Only the trailing string changes.
                p4(10) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(595192), 0, 147, 555, , , , StringTable.ReadString(595227))
                gb.Deactivate()
                p4(11) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595118), StringTable.ReadString(5922), 556, , , y1, )
                p4(12) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595151), StringTable.ReadString(28406), 557, , , y2, )
                gb.Activate()
                p4(13) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(595314), 0, 147, 555, , , , StringTable.ReadString(595349))
                gb.Deactivate()
                p4(14) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595118), StringTable.ReadString(5922), 556, , , y1, )
                p4(15) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595151), StringTable.ReadString(28406), 557, , , y2, )
                gb.Activate()
                p4(16) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(595436), 0, 147, 555, , , , StringTable.ReadString(595471))
                gb.Deactivate()
                p4(17) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595118), StringTable.ReadString(5922), 556, , , y1, )
                p4(18) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595151), StringTable.ReadString(28406), 557, , , y2, )
                gb.Activate()
                p4(19) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(595558), 0, 147, 555, , , , StringTable.ReadString(595593))
                gb.Deactivate()
                p4(20) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595118), StringTable.ReadString(5922), 556, , , y1, )
                p4(21) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595151), StringTable.ReadString(28406), 557, , , y2, )
                gb.Activate()

                ' Sub-heading 6 starts the second group, slots 22 to 36, 15 above the first
                ' group's 7 to 21.
                p4(6) = gb.BuildSubHeadingPanel(StringTable.ReadString(593758), , , , )

                ' Labels 163 to 165 repeat the strings and offsets of labels 160 to 162.
                p4(163) = gb.BuildLabelTitle(StringTable.ReadString(397717), , , , )
                gb.Deactivate()
                p4(164) = gb.BuildLabelTitle(StringTable.ReadString(594956), y1)
                p4(165) = gb.BuildLabelTitle(StringTable.ReadString(594973), y2)
                gb.Activate()
                gb.SetBoundaries(2, 150)
                ' In the first group only slot 7 passes 6 as third argument. In this group all
                ' five rows pass 0.
                p4(22) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(595000), 0, 147, 555, , , , StringTable.ReadString(595680))
                gb.Deactivate()
                p4(23) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595118), StringTable.ReadString(5922), 556, , , y1, )
                p4(24) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595151), StringTable.ReadString(28406), 557, , , y2, )
                gb.Activate()
                p4(25) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(595192), 0, 147, 555, , , , StringTable.ReadString(595767))
                gb.Deactivate()
                p4(26) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595118), StringTable.ReadString(5922), 556, , , y1, )
                p4(27) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595151), StringTable.ReadString(28406), 557, , , y2, )
                gb.Activate()
                p4(28) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(595314), 0, 147, 555, , , , StringTable.ReadString(595854))
                gb.Deactivate()
                p4(29) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595118), StringTable.ReadString(5922), 556, , , y1, )
                p4(30) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595151), StringTable.ReadString(28406), 557, , , y2, )
                gb.Activate()
                p4(31) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(595436), 0, 147, 555, , , , StringTable.ReadString(595941))
                gb.Deactivate()
                p4(32) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595118), StringTable.ReadString(5922), 556, , , y1, )
                p4(33) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595151), StringTable.ReadString(28406), 557, , , y2, )
                gb.Activate()
                p4(34) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(595558), 0, 147, 555, , , , StringTable.ReadString(596028))
                gb.Deactivate()
                p4(35) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595118), StringTable.ReadString(5922), 556, , , y1, )
                p4(36) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(595151), StringTable.ReadString(28406), 557, , , y2, )
                gb.Activate()
                ' Push(105, 120) and heading 146 open the weights block, slots 46 to 51 as in
                ' cases 13 and 17.
                gb.Push(105, 120)
                p4(146) = gb.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                p4(46) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(586917), 131, 528)

                p4(49) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586930), StringTable.ReadString(28406), 531, , )
                p4(47) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586949), StringTable.ReadString(20647), 529, , )
                p4(48) = gb.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(586974), StringTable.ReadString(28409), 530, , )
                p4(50) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(6315), 129, 532)
                p4(51) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 542)

                gb.Push(90, 110)
                p4(147) = gb.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                p4(56) = gb.BuildCheckBox(StringTable.ReadString(582387), 1, 226, , )
                p4(57) = gb.BuildCheckBox(StringTable.ReadString(587010), 1, 226, , )
                p4(58) = gb.BuildCheckBox(StringTable.ReadString(587069), 0, 226, , )

                p4(149) = gb.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                p4(54) = gb.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(575861), 9, 142)
                p4(53) = gb.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, , , )

                gb.Push(110, 110)
                p4(148) = gb.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                gb.SaveState()
                p4(59) = gb.BuildCheckBox(StringTable.ReadString(593858), 1, 226, , )

                ' Order plot
                p4(124) = gb.BuildCFCommand(_PlotSubType.OneGroup, 125, p4, , , )

                ' Slots 125, 129, 95, 69, 73 and 77 are handed to the command builders in this
                ' group and are assigned nowhere else in this Case.
                p4(87) = gb.BuildCheckBox(StringTable.ReadString(587125), 1, 226, , )

                ' The first group's command slots 124, 128 and 94 differ from case 17's 34, 38 and
                ' 64. The checkbox slots 59, 87 and 89 are the same.
                p4(128) = gb.BuildScatterCommand(_PlotSubType.ResidvsX, 129, p4, , , 1, 1)
                p4(89) = gb.BuildCheckBox(StringTable.ReadString(587180), 1, 226, , )
                p4(94) = gb.BuildProbCommand(_ProbPlotSubType.FromProcedure, 95, p4, , )

                gb.RestoreState()

                gb.SetCursorTop(328)
                p4(60) = gb.BuildCheckBox(StringTable.ReadString(593913), 1, 226, , )

                p4(68) = gb.BuildCFCommand(_PlotSubType.OneGroup, 69, p4, , , )

                p4(88) = gb.BuildCheckBox(StringTable.ReadString(587241), 1, 226, , )

                p4(72) = gb.BuildScatterCommand(_PlotSubType.ResidvsX, 73, p4, , , 1, 1)
                p4(90) = gb.BuildCheckBox(StringTable.ReadString(587306), 1, 226, , )

                p4(76) = gb.BuildProbCommand(_ProbPlotSubType.FromProcedure, 77, p4, , )

                ' OPTIONS

                gb.Push(120, 220, True)
                ' Options heading 159 and checkboxes 167 to 170 come before BuildSection's 171 to
                ' 183.
                p4(159) = gb.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                p4(167) = gb.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, , )
                p4(168) = gb.BuildCheckBox(StringTable.ReadString(587410), 0, 1361, , )
                p4(169) = gb.BuildCheckBox(StringTable.ReadString(587457), 0, 1361, , )
                p4(170) = gb.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, , )


                'grouping options
                ReportPages.BuildSection(171, 172, 173, 174, 175, 176, 177, 178, 179, 180, 181, 182, 183, p4, gb)


            Case Else
                ' The other panels stand in layout builders of their own, each filling ids that no other
                ' builder fills (an empty Case, as 120 in BuildEarlyLayout and 162 in PageLayouts3.BuildPage,
                ' leaves the id to the builder that fills it), and each leaves its arguments as they are
                ' for an id it does not hold.
                ScreenLayouts.BuildScreen(p11, p2, pcount, p4, gb)
                ' Each builder gets the same five ByRef arguments, so a builder later in this list
                ' sees p11, p2, pcount, p4 and gb as the earlier ones left them.
                ControlLayoutBuilder.BuildDialogPage(p11, p2, pcount, p4, gb)
                ScreenLayouts3.BuildScreenLayout(p11, p2, pcount, p4, gb)
                PageLayouts2.BuildPageLayout(p11, p2, pcount, p4, gb)
                DialogLayouts4.BuildLayout(p11, p2, pcount, p4, gb)
                PageLayouts4.FillPageLayout(p11, p2, pcount, p4, gb)
                PlotButtonLayout.ConfigureDialogStep(p11, p2, pcount, p4, gb)
                DialogLayouts3.FillLayout(p11, p2, pcount, p4, gb)
                DialogBuilder2.FillDialog(p11, p2, pcount, p4, gb)
                PageLayoutBuilder.LoadPageLayout(p11, p2, pcount, p4, gb)
                PrimaryLayoutBuilder.BuildEarlyLayout(p11, p2, pcount, p4, gb)
                SecondaryLayoutBuilder.BuildLateLayout(p11, p2, pcount, p4, gb)
                PageOneFactory.ConfigureFormPageOne(p11, p2, pcount, p4, gb)
                PageTwoFactory.ConfigureFormPageTwo(p11, p2, pcount, p4, gb)
                ControlLayoutBuilder2.BuildLayout(p11, p2, pcount, p4, gb)
                PageLayouts3.BuildPage(p11, p2, pcount, p4, gb)
                DialogBuilder.BuildDialogControls(p11, p2, pcount, p4, gb)
                ScreenLayouts2.BuildScreen(p11, p2, pcount, p4, gb)
                FormLayouts.BuildFormControls(p11, p2, pcount, p4, gb)
                ScreenModule.BuildScreenLayout(p11, p2, pcount, p4, gb)
                FormLayoutBuilder.BuildFormLayout(p11, p2, pcount, p4, gb)
                ScreenBuilder.BuildControlLayout(p11, p2, pcount, p4, gb)
                FormControlFactory.BuildFormControls(p11, p2, pcount, p4, gb)
                FormLayouts3.BuildPageControls(p11, p2, pcount, p4, gb)
                PageBuilder.BuildPage(p11, p2, pcount, p4, gb)
                DialogLayouts2.FillControls(p11, p2, pcount, p4, gb)
                PageBuilder2.BuildPage(p11, p2, pcount, p4, gb)
                DialogPages.FillDialogPage(p11, p2, pcount, p4, gb)
                PageLayouts.BuildPageLayout(p11, p2, pcount, p4, gb)
                ScreenBuilder2.BuildScreen(p11, p2, pcount, p4, gb)
                ProbPlotLayout.DispatchProbPlotSubType(p11, p2, pcount, p4, gb)
                FormLayouts2.BuildFormLayout(p11, p2, pcount, p4, gb)
                ReportPageModule.BuildReportPages(p11, p2, pcount, p4, gb)
                FormLayouts4.BuildFormLayout(p11, p2, pcount, p4, gb)
                LayoutBuilder2.BuildLayout(p11, p2, pcount, p4, gb)
                DialogLayouts.BuildDialogControls(p11, p2, pcount, p4, gb)
                ScreenBuilder3.BuildScreen(p11, p2, pcount, p4, gb)
                DialogLayoutBuilder.BuildLayout(p11, p2, pcount, p4, gb)
                ReportLayout.BuildReportLayout(p11, p2, pcount, p4, gb)
                ' This is the last call. The list runs in this fixed order for every id that
                ' reaches Case Else, with no Exit or test between the calls.
                ReportLayouts.BuildDialog(p11, p2, pcount, p4, gb)

        End Select

    End Sub

End Module
End Namespace
