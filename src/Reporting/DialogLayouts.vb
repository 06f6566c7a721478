' Fills a string array that describes one dialog's controls, chosen by procedure id, using a
' shared layout object to place each entry. BuildDialogControls switches on procedureId: cases
' 399, 398, 396, 395 and 390 each set a data file name from StringTable, size controls to maxIndex
' + 1 slots, and then assign chosen slots from layout Build calls. Cases 391 and 392 pass all five
' arguments to PlotButtonLayout.BuildPlotControls. Calls such as Push, Deactivate, Activate,
' SaveState, RestoreState, CaptureSnapshot, RestoreSnapshot and SetCursorTop take no slot and
' return nothing, so their effect depends on where they sit among the Build calls.
Imports ZENDEZO

Namespace Reporting
''' <summary>
''' Has no module-level fields, so every value the routine needs arrives through its ByRef
''' parameters.
''' </summary>
Module DialogLayouts

    ''' <summary>
    ''' dataFileName, maxIndex, controls and layout are outputs. Because controls is ByRef, the
    ''' ReDim in a case replaces the caller's array itself, and slots that no Build call fills stay
    ''' Nothing. procedureId is never assigned here; it is only read and passed on.
    ''' </summary>
    Public Sub BuildDialogControls(ByRef procedureId As Integer, ByRef dataFileName As String, ByRef maxIndex As Integer, ByRef controls() As String, ByRef layout As PanelLoader.LayoutState)

        ' There is no Case Else, so an id not listed returns with every argument exactly as the
        ' caller passed it, and controls is not resized.
        Select Case procedureId

            Case 399
                ' The same key, 578917, names the data file for cases 398, 396 and 395, so those
                ' three dialogs share one file name.
                dataFileName = StringTable.ReadString(574063)

                maxIndex = 101
                ' ReDim controls(101) gives slots 0 to 101, which is 102 entries. The highest slot
                ' this case writes is 79. ReDim without Preserve discards whatever array the
                ' caller had.
                ReDim controls(maxIndex)
                ' This is the first of four Push calls in this case; each later Push begins a new
                ' section with its own pair of numbers.
                layout.Push(185, 200, True)

                ' cDL (120) goes in the same argument position of eleven text, numeric and
                ' positioned lines below, so changing it changes all of them together.
                Dim cDL As Integer = 120

                ' Slot numbers don't follow call order. Heading panels here take 72 to 78, and
                ' fields take slots from 1 to 66. A new control needs an unused slot no higher
                ' than maxIndex, not simply the next number.
                controls(72) = layout.BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)
                controls(1) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(597389) _
                                                      , StringTable.ReadString(574220), 821, 3, 380, 0, 0, "", 0, 0)
                controls(2) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913) _
                                                      , StringTable.ReadString(574783), 820, 0, 0, 0, "", 0, 0, 0)
                controls(73) = layout.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
                controls(3) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311) _
                                                      , StringTable.ReadString(574783), 140, 0, 0, 0, "", 0, 0, 0)
                controls(74) = layout.BuildHeadingPanel(StringTable.ReadString(743731), 0, 0, 0)
                controls(46) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(772132), 0, 1719, 819, 250, 0, 0, StringTable.ReadString(772167), 0, 0, 0)
                controls(36) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(772246), 0, 1717, 818, 380, 0, 0, StringTable.ReadString(772297), 0, 0, 0)
                ' cH stays 345 for the six BuildLabelTitle calls that follow, then is reused as
                ' 130 further down for unrelated offsets.
                Dim cH As Integer = 345
                controls(32) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(772346) _
                                                      , StringTable.ReadString(593046), 1715, 817, cDL, 0, 0, "", 0, 0, 0)
                ' Each combo line in this run is followed by a BuildLabelTitle built between
                ' Deactivate and Activate, all with text key 29421. Every Deactivate in this
                ' routine is matched by an Activate before the next ordinary line, and new lines
                ' added inside such a pair are affected by it too.
                layout.Deactivate()
                controls(34) = layout.BuildLabelTitle(StringTable.ReadString(29421), cH, 0, 0, 0)
                layout.Activate()
                controls(33) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(772407) _
                                                      , StringTable.ReadString(744653), 1716, 816, cDL, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                controls(35) = layout.BuildLabelTitle(StringTable.ReadString(29421), cH, 0, 0, 0)
                layout.Activate()
                controls(37) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(772468) _
                                                      , StringTable.ReadString(772529), 1716, 825, cDL, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                controls(38) = layout.BuildLabelTitle(StringTable.ReadString(29421), cH, 0, 0, 0)
                layout.Activate()
                controls(61) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(772538) _
                                                      , StringTable.ReadString(102452), 1715, 840, cDL, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                controls(62) = layout.BuildLabelTitle(StringTable.ReadString(29421), cH, 0, 0, 0)
                layout.Activate()
                controls(63) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(772599) _
                                                      , StringTable.ReadString(772529), 1716, 839, cDL, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                controls(64) = layout.BuildLabelTitle(StringTable.ReadString(29421), cH, 0, 0, 0)
                layout.Activate()
                ' Unlike the two numeric lines above, this one passes an empty string in the final
                ' text argument.
                controls(31) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(598179), 0, 89, 838, cDL, 0, 0, "", 0, 0, 0)
                controls(41) = layout.BuildSubHeadingPanel(StringTable.ReadString(772660), 0, 0, 0, 0)
                controls(39) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(624120) _
                                                      , StringTable.ReadString(772753), 1716, 837, cDL, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                controls(40) = layout.BuildLabelTitle(StringTable.ReadString(29421), cH, 0, 0, 0)
                layout.Activate()
                controls(75) = layout.BuildHeadingPanel(StringTable.ReadString(772762), 0, 0, 0)
                controls(4) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(772843), 0, 70, 841, cDL, 0, 0, "", 0, 0, 0)
                ' BuildPositionedLine takes one more integer argument than BuildTextLine.
                controls(5) = layout.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(597484), "", 202, 0, cDL, 0, 0, "", 0, 0, 0, 0)
                ' A new section starts here with a narrower Push; the heading below becomes its
                ' first entry.
                layout.Push(130, 110, True)
                controls(76) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' The first four check boxes pass 1 and the last two pass 0 in the second
                ' argument; all six share 836.
                controls(15) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 836, 0, "", 0, 0)
                controls(49) = layout.BuildCheckBox(StringTable.ReadString(772886), 1, 836, 0, "", 0, 0)
                controls(16) = layout.BuildCheckBox(StringTable.ReadString(772905), 1, 836, 0, "", 0, 0)
                controls(20) = layout.BuildCheckBox(StringTable.ReadString(772924), 1, 836, 0, "", 0, 0)

                controls(17) = layout.BuildCheckBox(StringTable.ReadString(773019), 0, 836, 0, "", 0, 0)
                controls(21) = layout.BuildCheckBox(StringTable.ReadString(773120), 0, 836, 0, StringTable.ReadString(773207), 0, 0)
                ' The cursor is set relative to layout.Padding rather than to an absolute value
                ' like the 330 and 328 used later.
                layout.SetCursorTop(layout.Padding + 23)

                ' Worked offsets: controls(54) takes cI = 59; controls(55) takes cI + 127 = 186
                ' and cH - 3 = 127; controls(56) takes cI + 415 = 474 and cH - 45 = 85. Changing
                ' cI or cH moves these three together.
                Dim cI As Integer = 59
                Dim cK As Integer = 100
                cH = 130
                controls(50) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(773282) _
                                                      , StringTable.ReadString(773333), 1720, 832, 0, 0, 0, "", 0, 0, 0)

                controls(58) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(773340), 0, 1718, 833, 0 _
                                                      , 0, 0, StringTable.ReadString(773391), 0, 0, 0)

                layout.Deactivate()
                ' This line is placed explicitly at layout.Padding + layout.LabelWidth + 110 with
                ' 5 in the next argument. That position only takes effect together with the
                ' Deactivate just above.
                controls(51) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(773402) _
                                                      , StringTable.ReadString(773443), 1721, 1025, 0, layout.Padding + layout.LabelWidth + 110, 5, "", 0, 0, 0)
                layout.Activate()
                controls(53) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(773454) _
                                                      , StringTable.ReadString(645568), 658, 419, 0, 0, 0, "", 0, 0, 0)
                controls(54) = layout.BuildLabel(StringTable.ReadString(773503), cI, 0, 0, 0)
                ' This Deactivate covers three controls: combo 55, label 57 and combo 56. All
                ' three pass explicit offsets built from cI and cH.
                layout.Deactivate()
                controls(55) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(773544) _
                                                      , StringTable.ReadString(645713), 1722, 1024, cK, cI + 127, cH - 3, "", 0, 0, 0)
                controls(57) = layout.BuildLabel(StringTable.ReadString(773669), 420, 0, 0, 0)
                controls(56) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(773682) _
                                                      , StringTable.ReadString(20647), 1383, 421, 80, cI + 415, cH - 45, "", 0, 0, 0)
                layout.Activate()
                ' A spacer still occupies an array slot (65 here), and case 396 passes a negative
                ' spacer, -15.
                controls(65) = layout.BuildSpacer(10)
                layout.SetPosition2(105)
                controls(59) = layout.BuildCheckBox(StringTable.ReadString(612661), 1, 835, 0, StringTable.ReadString(773757), 0, 0)
                controls(60) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(773776) _
                                                      , StringTable.ReadString(584601), 645, 834, 0, 0, 0, "", 0, 0, 0)
                controls(66) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(773817) _
                                                      , StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)
                ' Push opens the next section; SetPosition2 is then set to 155 twice, once before
                ' and once after the subheading panel.
                layout.Push(150, 110, True)
                controls(78) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                layout.SetPosition2(155)
                controls(9) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                controls(26) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(646806) _
                                                      , StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)

                controls(79) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                layout.SetPosition2(155)
                ' Opens a two-group block. The first group is built, then CaptureSnapshot(True)
                ' and RestoreState run, the cursor is moved to 330 with SetPosition2(75), and the
                ' second group is built. RestoreSnapshot(True) and AddExtra finish the block.
                ' Cases 396, 395 and 390 repeat this pattern.
                layout.SaveState()
                ' These five numeric lines share 244 and 901. They differ only in label key and in
                ' the third argument (4, 4, 5, 0, 5).
                controls(45) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(773858), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(14) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(598122), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(44) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(773893), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(47) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(773932), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(42) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(664579), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)

                ' CaptureSnapshot runs before RestoreState, so it is taken while the layout still
                ' holds the first group's state.
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(330)
                layout.SetPosition2(75)
                ' The second group repeats 244 and 901, with third arguments 0, 4, 5 and 5.
                controls(48) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(773967), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(12) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(598137), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(43) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(773984), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(13) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(638789), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)

                layout.RestoreSnapshot(True)
                ' Lists all nine slots of the block: 45, 14, 44, 47 and 42 from the first group
                ' and 48, 12, 43 and 13 from the second. A numeric line added to either group
                ' needs its slot added here as well.
                layout.AddExtra(New Integer() {45, 14, 44, 47, 42, 48, 12, 43, 13})
                ' This Push passes no third argument, unlike the True given in this case's earlier
                ' Push calls.
                layout.Push(110, 110)
                controls(77) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' SaveState and RestoreState surround the first check box and histogram command.
                ' The cursor is then set to 328 for the second check box and probability command.
                layout.SaveState()
                controls(18) = layout.BuildCheckBox(StringTable.ReadString(39448), 1, 226, 0, "", 0, 0)
                ' The histogram command fills slot 28 and receives 29 along with the array. Slot
                ' 29 is not assigned anywhere else in this case, so it must stay free and within
                ' maxIndex.
                controls(28) = layout.BuildHistogramCommand(Enums._HistoPlotSubType.Regular, 29, controls, 0)
                layout.RestoreState()
                layout.SetCursorTop(328)
                controls(19) = layout.BuildCheckBox(StringTable.ReadString(320319), 1, 226, 0, "", 0, 0)
                ' Follows the same pattern as above: the command fills slot 24 and receives the
                ' next slot, 25, which nothing else here assigns.
                controls(24) = layout.BuildProbCommand(Enums._ProbPlotSubType.ManyGroups, 25, controls, 0, 0)

            ' This case has no snapshot block and no AddExtra call. Its only
            ' SaveState/RestoreState pair is in the closing plot section.
            Case 398

                dataFileName = StringTable.ReadString(578917)
                ' maxIndex = 97 gives slots 0 to 97. The highest slot reached is 96, which is the
                ' index handed to the second plot command.
                maxIndex = 97
                ReDim controls(maxIndex)

                layout.Push(180, 110)
                controls(68) = layout.BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)
                controls(1) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(617916) _
                                                      , StringTable.ReadString(574220), 2140, 3, 380, 0, 0, "", 0, 0)
                controls(2) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(331459), 0, 1029, 2134, 160, 0, 0, "", 0, 0, 0)
                controls(69) = layout.BuildHeadingPanel(StringTable.ReadString(773991), 0, 0, 0)
                controls(4) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(698992) _
                                                      , StringTable.ReadString(5922), 1358, 2135, 0, 0, 0, "", 0, 0, 0)
                layout.Push(155, 110)
                controls(72) = layout.BuildHeadingPanel(StringTable.ReadString(699164), 0, 0, 0)
                controls(15) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(624120) _
                                                      , StringTable.ReadString(624167), 649, 1575, 0, 0, 0, "", 0, 0, 0)
                controls(73) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' All four check boxes pass 1 and 226; the same 226 appears in many check boxes of
                ' cases 399, 396 and 395.
                controls(8) = layout.BuildCheckBox(StringTable.ReadString(699209), 1, 226, 0, "", 0, 0)
                controls(11) = layout.BuildCheckBox(StringTable.ReadString(699240), 1, 226, 0, "", 0, 0)
                controls(10) = layout.BuildCheckBox(StringTable.ReadString(699275), 1, 226, 0, "", 0, 0)
                controls(67) = layout.BuildCheckBox(StringTable.ReadString(611462), 1, 226, 0, "", 0, 0)
                controls(75) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                controls(14) = layout.BuildCheckBox(StringTable.ReadString(576910), 1, 226, 0, "", 0, 0)
                controls(18) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                controls(76) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                ' Both numeric lines share third argument 5 and the pair 132, 1518.
                controls(16) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(365139), 5, 132, 1518, 0, 0, 0, "", 0, 0, 0)
                controls(17) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(632189), 5, 132, 1518, 0, 0, 0, "", 0, 0, 0)
                layout.Push(110, 110)
                controls(74) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' Mirrors the closing section of case 399: SaveState, a check box and a command,
                ' RestoreState, SetCursorTop(328), then a second check box and command.
                layout.SaveState()
                controls(12) = layout.BuildCheckBox(StringTable.ReadString(699318), 1, 226, 0, "", 0, 0)
                ' Writes slot 91 and passes 92; the second rose command writes 95 and passes 96.
                ' Both receive the identical trailing arguments 0, 0, 0, 1, 1, 0, 0, 0.
                controls(91) = layout.BuildPlotCommand(Enums._ButtonType.ButtonRosePlot_80, 92, controls, 0, 0, 0, 1, 1, 0, 0, 0)
                layout.RestoreState()
                layout.SetCursorTop(328)
                controls(13) = layout.BuildCheckBox(StringTable.ReadString(699401), 1, 226, 0, "", 0, 0)
                controls(95) = layout.BuildPlotCommand(Enums._ButtonType.ButtonRosePlot_80, 96, controls, 0, 0, 0, 1, 1, 0, 0, 0)

            Case 396

                dataFileName = StringTable.ReadString(578917)
                ' maxIndex = 250 gives slots 0 to 250. Heading panels sit in the 200s, and the
                ' highest slot written is 241.
                maxIndex = 250
                ReDim controls(maxIndex)
                layout.Push(130, 225, True)
                controls(200) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                ' Text boxes 3 and 13 share key 574452 and 200, and differ in 1028 versus 1029.
                ' Case 395 passes 1031 and 1032 here.
                controls(3) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604771) _
                                                      , StringTable.ReadString(574452), 1028, 200, 0, 0, "", 0, 0, 0)
                controls(13) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604794) _
                                                      , StringTable.ReadString(574452), 1029, 200, 0, 0, "", 0, 0, 0)

                controls(204) = layout.BuildHeadingPanel(StringTable.ReadString(698957), 0, 0, 0)

                controls(20) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(618737) _
                                                      , StringTable.ReadString(574783), 1027, 200, 0, 0, "", 0, 0, 0)

                layout.Push(160, 130)
                controls(224) = layout.BuildHeadingPanel(StringTable.ReadString(774022), 0, 0, 0)
                controls(43) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(584109) _
                                                      , StringTable.ReadString(6084), 1602, 1030, 90, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                ' Unlike case 399, this uses BuildLabel rather than BuildLabelTitle, still with
                ' key 29421, and passes 245.
                controls(223) = layout.BuildLabel(StringTable.ReadString(29421), 245, 0, 0, 0)
                layout.Activate()
                controls(49) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(774105) _
                                                      , StringTable.ReadString(575861), 9, 1033, 90, 0, 0, "", 0, 0, 0)
                controls(220) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                controls(40) = layout.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                controls(41) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                controls(44) = layout.BuildCheckBox(StringTable.ReadString(303041), 1, 226, 0, "", 0, 0)
                controls(42) = layout.BuildCheckBox(StringTable.ReadString(716423), 1, 226, 0, "", 0, 0)
                ' Only this last check box passes 0 in the second argument; the four above pass 1.
                controls(50) = layout.BuildCheckBox(StringTable.ReadString(14010), 0, 226, 0, "", 0, 0)
                controls(231) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)

                ' SetBoundaries(165, 120) stands where case 399 calls Push before its two-group
                ' numeric block.
                layout.SetBoundaries(165, 120)
                layout.SaveState()
                ' Every numeric line in this block shares 1607 and 190. The third argument is
                ' mostly 6, with 0 for slot 85, 2 for slot 83 and 4 for slot 84.
                controls(80) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(657149), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(81) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(675541), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(85) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(716892), 0, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(86) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(716925), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(87) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(650108), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(83) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(657077), 2, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                ' The second group starts from cursor 360 and SetPosition2(100); case 399 uses 330
                ' and 75 here.
                layout.SetCursorTop(360)
                layout.SetPosition2(100)
                controls(82) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(638789), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(84) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(13457), 4, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(88) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(774140), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(89) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(688678), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(91) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(664579), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                ' Unlike case 399, the cursor is set to 35 before the snapshot is restored.
                layout.SetCursorTop(35)
                layout.RestoreSnapshot(True)
                ' Eleven slots: 80, 81, 85, 86, 87 and 83 from the first group, and 82, 84, 88, 89
                ' and 91 from the second.
                layout.AddExtra(New Integer() {80, 81, 85, 86, 87, 83, 82, 84, 88, 89, 91})
                layout.Push(115, 110)
                controls(240) = layout.BuildHeadingPanel(StringTable.ReadString(774169), 0, 0, 0)
                ' After this SaveState come a check box, the Deming command in slot 101 with 102
                ' passed on, a -15 spacer in slot 116, and a check box with 2266 where most check
                ' boxes here pass 226.
                layout.SaveState()
                controls(100) = layout.BuildCheckBox(StringTable.ReadString(774232), 1, 226, 0, "", 0, 0)
                ' Only the subtype, PassBabRegNo45, separates this command from its counterpart in
                ' case 395.
                controls(101) = layout.BuildDemingCommand(Enums._PlotSubType.PassBabRegNo45, 102, controls, 0, 0, 0, 0)
                controls(116) = layout.BuildSpacer(-15)
                controls(106) = layout.BuildCheckBox(StringTable.ReadString(717068), 1, 2266, 0, "", 0, 0)
                layout.CaptureSnapshot(True)
                controls(241) = layout.BuildHeadingPanel(StringTable.ReadString(605644), 0, 0, 0)
                layout.SaveState()
                ' SavePosition is called right after SaveState, ahead of the final check box and
                ' the scatter command.
                layout.SavePosition()
                controls(107) = layout.BuildCheckBox(StringTable.ReadString(605644), 1, 226, 0, StringTable.ReadString(717287), 0, 0)
                ' The scatter command fills slot 108 and receives 109, mirroring the earlier
                ' command-and-next-slot pairs.
                controls(108) = layout.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 109, controls, 0, 0, 1, 0)

            Case 395

                dataFileName = StringTable.ReadString(578917)
                maxIndex = 250
                ReDim controls(maxIndex)
                layout.Push(130, 225, True)
                controls(200) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                controls(3) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604771) _
                                                      , StringTable.ReadString(574452), 1031, 200, 0, 0, "", 0, 0, 0)
                controls(13) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(604794) _
                                                      , StringTable.ReadString(574452), 1032, 200, 0, 0, "", 0, 0, 0)

                controls(204) = layout.BuildHeadingPanel(StringTable.ReadString(698957), 0, 0, 0)

                controls(20) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(618737) _
                                                      , StringTable.ReadString(574783), 1027, 200, 0, 0, "", 0, 0, 0)

                layout.Push(160, 130)
                controls(224) = layout.BuildHeadingPanel(StringTable.ReadString(774022), 0, 0, 0)
                controls(43) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(584109) _
                                                      , StringTable.ReadString(6084), 1602, 1030, 90, 0, 0, "", 0, 0, 0)
                layout.Deactivate()
                controls(223) = layout.BuildLabel(StringTable.ReadString(29421), 245, 0, 0, 0)
                layout.Activate()
                controls(49) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(774105) _
                                                      , StringTable.ReadString(575861), 9, 1033, 90, 0, 0, "", 0, 0, 0)
                controls(220) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                controls(40) = layout.BuildCheckBox(StringTable.ReadString(635239), 1, 226, 0, "", 0, 0)
                controls(41) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                controls(44) = layout.BuildCheckBox(StringTable.ReadString(303041), 1, 226, 0, "", 0, 0)
                ' Check box 45 appears only in this case, between 44 and 42.
                controls(45) = layout.BuildCheckBox(StringTable.ReadString(774309), 1, 226, 0, "", 0, 0)
                controls(42) = layout.BuildCheckBox(StringTable.ReadString(716423), 1, 226, 0, "", 0, 0)
                controls(50) = layout.BuildCheckBox(StringTable.ReadString(14010), 0, 226, 0, "", 0, 0)
                controls(231) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)

                layout.SetBoundaries(165, 120)
                layout.SaveState()
                controls(80) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(657149), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(81) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(675541), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(85) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(716892), 0, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(86) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(716925), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(87) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(650108), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(83) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(657077), 2, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                layout.CaptureSnapshot(True)
                layout.RestoreState()
                layout.SetCursorTop(360)
                layout.SetPosition2(100)
                controls(82) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(638789), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(84) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(13457), 4, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(88) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(774140), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(89) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(688678), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(90) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(774356), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                controls(91) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(664579), 6, 1607, 190, 0, 0, 0, "", 0, 0, 0)
                layout.SetCursorTop(35)
                layout.RestoreSnapshot(True)
                ' Twelve slots: six from each group, including the extra 90.
                layout.AddExtra(New Integer() {80, 81, 85, 86, 87, 83, 82, 84, 88, 89, 90, 91})
                layout.Push(115, 110)
                controls(240) = layout.BuildHeadingPanel(StringTable.ReadString(774169), 0, 0, 0)
                layout.SaveState()
                controls(100) = layout.BuildCheckBox(StringTable.ReadString(774232), 1, 226, 0, "", 0, 0)
                ' Uses subtype PassBabReg, where case 396 uses PassBabRegNo45.
                controls(101) = layout.BuildDemingCommand(Enums._PlotSubType.PassBabReg, 102, controls, 0, 0, 0, 0)
                controls(116) = layout.BuildSpacer(-15)
                controls(106) = layout.BuildCheckBox(StringTable.ReadString(717068), 1, 2266, 0, "", 0, 0)
                layout.CaptureSnapshot(True)
                controls(241) = layout.BuildHeadingPanel(StringTable.ReadString(605644), 0, 0, 0)
                layout.SaveState()
                layout.SavePosition()
                controls(107) = layout.BuildCheckBox(StringTable.ReadString(605644), 1, 226, 0, StringTable.ReadString(717287), 0, 0)
                controls(108) = layout.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 109, controls, 0, 0, 1, 0)

            Case 391

                ' All work for this id, including any ReDim and the dataFileName value, is left to
                ' PlotButtonLayout.BuildPlotControls. It receives procedureId, so it can tell 391
                ' from 392.
                PlotButtonLayout.BuildPlotControls(procedureId, dataFileName, maxIndex, controls, layout)

            Case 392

                ' Makes the identical call as case 391; the id passed along is the only
                ' difference.
                PlotButtonLayout.BuildPlotControls(procedureId, dataFileName, maxIndex, controls, layout)

            Case 390

                dataFileName = StringTable.ReadString(774369)
                ' maxIndex = 268 gives slots 0 to 268. The section built at the end uses 256
                ' through 268, so its last slot equals maxIndex exactly. Any slot added past 268
                ' needs a larger maxIndex.
                maxIndex = 268

                ReDim controls(maxIndex)

                ' vWL is used only in this Push.
                Dim vWL As Integer = 110
                layout.Push(vWL, 200, True)

                controls(196) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)

                controls(1) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(37311) _
                                                      , StringTable.ReadString(574452), 1938, 0, 0, 0, "", 0, 0, 0)

                Dim cA As Integer = 143
                Dim cI1 As Integer = 168
                controls(62) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(774533) _
                                                      , "", 1706, 1937, 160, 143, 120, "", 0, 0, 0)

                controls(3) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655891) _
                                                      , StringTable.ReadString(631288), 220, 2, 460, 0, 0, "", 0, 0)
                controls(21) = layout.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(655916) _
                                                      , StringTable.ReadString(655949), 219, 2, 460, 0, 0, StringTable.ReadString(669620), 0, 0)
                ' sList joins the text for key 5922, one sD, the text for key 535946, and eleven
                ' more sD, so sD occurs twelve times. Changing that count changes the string
                ' handed to controls(190).
                Dim sD As String = StringTable.ReadString(669643)
                Dim sList As String = StringTable.ReadString(5922) _
                     & sD _
                     & StringTable.ReadString(535946) _
                     & sD & sD & sD & sD & sD & sD & sD & sD & sD & sD & sD
                ' sList goes in the text argument where most numeric lines in this routine pass an
                ' empty string.
                controls(190) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644744), 0, 1376, 214, 250, cA, cI1, _
                     sList, 0, 0, 0)
                controls(189) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644807), 0, 1377, 213, 160, cA, cI1, "", 0, 0, 0)
                controls(2) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635005) _
                                                      , StringTable.ReadString(574783), 1491, 0, 0, 0, "", 0, 0, 0)
                controls(6) = layout.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(774580) _
                                                      , StringTable.ReadString(574783), 1941, 0, 0, 0, "", 0, 0, 0)

                controls(203) = layout.BuildHeadingPanel(StringTable.ReadString(656093), 0, 0, 0)
                Dim vH1 As Integer = 70
                ' sTop is the text for key 669677 repeated five times, followed by the text for
                ' key 669696.
                Dim s1 As String = StringTable.ReadString(669677)
                Dim [sTop] As String = s1 & s1 & s1 & s1 & s1 _
                                                      & StringTable.ReadString(669696)
                controls(22) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(644983), 0, 1371, 203, 150, 0, vH1, _
                                                      [sTop], 0, 0, 0)

                ' This Deactivate covers combo 24, placed at layout.Padding + 320 and 230, and
                ' action command 66 from the If block below.
                layout.Deactivate()
                controls(24) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(644996) _
                , StringTable.ReadString(20632) _
                   , 1373, 1523, 50, layout.Padding + 320, vH1 + 160, "", 0, 0, 0)
                ' Both branches fill slot 66 with the same 409, 577, 0 and 60. Only the caption
                ' key changes: 132623 when TrialUsageCount is zero, and 28476 otherwise.
                If GlobalSettings.TrialUsageCount = 0 Then
                    controls(66) = layout.BuildActionCommand(StringTable.ReadString(132623), 409, 577, 0, 60, 0, 0)
                Else
                    controls(66) = layout.BuildActionCommand(StringTable.ReadString(28476), 409, 577, 0, 60, 0, 0)
                End If

                layout.Activate()

                controls(23) = layout.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(645071) _
               , "", 1498, 9, 530, layout.Padding, vH1, _
                 "", 0, 0, 0, 1)
                controls(67) = layout.BuildPositionedLine(Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(483266) _
                   , "", 408, 9, 530, layout.Padding, vH1, "", 0, 0, 1, 1)
                controls(126) = layout.BuildCheckBox(StringTable.ReadString(617797), 0, 218, 0, "", 0, 0)
                ' A separate Deactivate and Activate pair surrounds action command 25, apart from
                ' check box 126 above it.
                layout.Deactivate()
                controls(25) = layout.BuildActionCommand(StringTable.ReadString(645126), 200, 372, 0, 0, 0, 0)
                layout.Activate()

                controls(201) = layout.BuildSubHeadingPanel(StringTable.ReadString(774617), 0, 0, 0, 0)
                controls(49) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(774755), 0, 1705, 1939, 200, 0, vH1 - 10 _
                , StringTable.ReadString(774770), 0, 0, 0)
                controls(53) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(774789) _
                , StringTable.ReadString(774818), 1704, 1940, 530, 0, vH1 - 10, "", 0, 0, 0)

                ' This Push repeats the widths of the case's first Push, 110 and 200 with True.
                layout.Push(110, 200, True)
                controls(202) = layout.BuildHeadingPanel(StringTable.ReadString(774829), 0, 0, 0)
                controls(8) = layout.BuildCheckBox(StringTable.ReadString(774900), 0, 786, 0, StringTable.ReadString(774979), 0, 0)
                controls(4) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(774998), 0, 1375, 788, 310, 0, 110 _
                                                  , "", 0, 0, 0)
                ' cP2 feeds only combo 125, in the position where other combos pass widths such as
                ' 90 or 50.
                Const cP2 As Integer = 60
                controls(125) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(658770) _
                                                       , StringTable.ReadString(28409), 1374, 1512, cP2, 0, 274, "", 0, 0, 0)

                layout.Push(140, 120, True)
                controls(205) = layout.BuildHeadingPanel(StringTable.ReadString(666158), 0, 0, 0)
                controls(7) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(583366) _
                                                      , StringTable.ReadString(93021), 40, 16, 0, 0, 0, "", 0, 0, 0)

                controls(169) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(669780) _
                                                      , StringTable.ReadString(631745), 529, 1525, 0, 0, 0, "", 0, 0, 0)
                ' Shares 582292, 1583 and 2371 with controls(66) in case 399; only the label key
                ' differs.
                controls(170) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(582267) _
                                                      , StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)

                layout.Push(110, 110)
                controls(207) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)

                ' Opens a two-group block. The first group has five subheadings of width vH = 280,
                ' each followed by its check boxes. After CaptureSnapshot(True), RestoreState and
                ' SetCursorTop(330), the second group uses vH = 290.
                layout.SaveState()
                Dim vH As Integer = 280
                controls(210) = layout.BuildSubHeadingPanel(StringTable.ReadString(646203), vH, 0, 0, 0)
                controls(36) = layout.BuildCheckBox(StringTable.ReadString(635239), 1, 1175, 0, "", 0, 0)
                controls(37) = layout.BuildCheckBox(StringTable.ReadString(775041), 1, 1176, 0, "", 0, 0)
                controls(211) = layout.BuildSubHeadingPanel(StringTable.ReadString(653339), vH, 0, 0, 0)
                controls(12) = layout.BuildCheckBox(StringTable.ReadString(659230), 1, 1182, 0, "", 0, 0)
                controls(127) = layout.BuildCheckBox(StringTable.ReadString(659279), 1, 1178, 0, "", 0, 0)
                controls(212) = layout.BuildSubHeadingPanel(StringTable.ReadString(11844), vH, 0, 0, 0)
                controls(33) = layout.BuildCheckBox(StringTable.ReadString(669881), 1, 1195, 0, "", 0, 0)
                controls(34) = layout.BuildCheckBox(StringTable.ReadString(701272), 1, 1237, 0, "", 0, 0)
                controls(35) = layout.BuildCheckBox(StringTable.ReadString(670001), 1, 1257, 0, "", 0, 0)
                ' Check boxes 187 and 188 pass 0 in the second argument, unlike the 1 of their
                ' neighbours.
                controls(187) = layout.BuildCheckBox(StringTable.ReadString(757675), 0, 3066, 0, "", 0, 0)
                controls(188) = layout.BuildCheckBox(StringTable.ReadString(757790), 0, 3067, 0, "", 0, 0)
                controls(213) = layout.BuildSubHeadingPanel(StringTable.ReadString(659349), vH, 0, 0, 0)
                controls(38) = layout.BuildCheckBox(StringTable.ReadString(659415), 1, 1277, 0, "", 0, 0)
                controls(168) = layout.BuildCheckBox(StringTable.ReadString(659456), 1, 1283, 0, "", 0, 0)
                controls(214) = layout.BuildSubHeadingPanel(StringTable.ReadString(670067), vH, 0, 0, 0)
                controls(20) = layout.BuildCheckBox(StringTable.ReadString(775078), 1, 1284, 0, "", 0, 0)
                controls(166) = layout.BuildCheckBox(StringTable.ReadString(775119), 1, 1324, 0, "", 0, 0)
                controls(5) = layout.BuildCheckBox(StringTable.ReadString(670131), 1, 1936, 0, "", 0, 0)
                layout.CaptureSnapshot(True)

                layout.RestoreState()
                layout.SetCursorTop(330)

                vH = 290
                ' vB3 = 140 is shared by the three action commands in slots 71 to 73.
                Dim vB3 As Integer = 140
                controls(70) = layout.BuildSubHeadingPanel(StringTable.ReadString(647405), vH, 0, 0, 0)
                controls(71) = layout.BuildActionCommand(StringTable.ReadString(647468), 204, 0, 0, vB3, 0, 0)
                controls(72) = layout.BuildActionCommand(StringTable.ReadString(647491), 205, 0, 0, vB3, 0, 0)
                controls(73) = layout.BuildActionCommand(StringTable.ReadString(647510), 206, 0, 0, vB3, 0, 0)
                controls(215) = layout.BuildSubHeadingPanel(StringTable.ReadString(646586), vH, 0, 0, 0)
                controls(251) = layout.BuildLabelTitle(StringTable.ReadString(775200), 0, 0, 0, 0)
                controls(13) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(775241), 0, 629, 1505, 200, 0, 3, "", 0, 0, 0)
                controls(252) = layout.BuildLabelTitle(StringTable.ReadString(775294), 0, 0, 0, 0)
                controls(39) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(775361), 0, 629, 1506, 200, 0, 3, "", 0, 0, 0)
                controls(253) = layout.BuildLabelTitle(StringTable.ReadString(775440), 0, 0, 0, 0)
                controls(167) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(775475), 0, 629, 1401, 200, 0, 3, "", 0, 0, 0)
                controls(42) = layout.BuildCheckBox(StringTable.ReadString(14010), 1, 1343, 0, "", 0, 0)
                controls(43) = layout.BuildCheckBox(StringTable.ReadString(775522), 0, 1398, 0, "", 0, 0)
                controls(45) = layout.BuildCheckBox(StringTable.ReadString(670537), 0, 1399, 0, "", 0, 0)
                controls(46) = layout.BuildCheckBox(StringTable.ReadString(649880), 0, 1400, 0, "", 0, 0)
                ' Lists 31 slots: 19 from the first group (210 through 5) and 12 from the second
                ' (70 through 46). Unlike cases 399, 396 and 395, AddExtra here runs before
                ' RestoreSnapshot.
                layout.AddExtra(New Integer() _
                {210, 36, 37 _
                , 211, 12, 127 _
                , 212, 33, 34, 35, 187, 188 _
                , 213, 38, 168 _
                , 214, 20, 166, 5, 70 _
                , 71, 72, 73 _
                , 215, 13, 39, 167, 42, 43, 45, 46 _
                })
                layout.RestoreSnapshot(True)

                controls(80) = layout.BuildHeadingPanel(StringTable.ReadString(659738), 0, 0, 0)

                controls(19) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(584109) _
                                                      , StringTable.ReadString(6084), 1602, 3077, 90, 0, 120 _
                                                      , "", 0, 0, 0)
                layout.Deactivate()
                controls(61) = layout.BuildLabel(StringTable.ReadString(29421), 247, 0, 0, 0)
                layout.Activate()

                ' vHD sets this Push's first value, and hM goes in the fourth argument of combo
                ' 148.
                Const vHD As Integer = 235
                Const hM As Integer = 69
                layout.Push(vHD, 70)
                controls(239) = layout.BuildHeadingPanel(StringTable.ReadString(775537), 0, 0, 0)
                controls(148) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(775650) _
                , StringTable.ReadString(92467), hM, 1484, 110, 0, 125, "", 0, 0, 0)
                controls(216) = layout.BuildHeadingPanel(StringTable.ReadString(8223), 0, 0, 0)
                controls(26) = layout.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(646806) _
                                                      , StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)
                controls(217) = layout.BuildHeadingPanel(StringTable.ReadString(657114), 0, 0, 0)
                controls(11) = layout.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 90, 0, 75, "", 0, 0, 0)
                controls(218) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)

                ' All eight decimal lines share 132. They pass Decimals.Five except slot 30
                ' (Three) and slot 186 (Two, with 3080 instead of 1602).
                controls(27) = layout.BuildDecimalLine(StringTable.ReadString(775687), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                controls(28) = layout.BuildDecimalLine(StringTable.ReadString(625432), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                controls(29) = layout.BuildDecimalLine(StringTable.ReadString(670580), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                controls(30) = layout.BuildDecimalLine(StringTable.ReadString(670599), Enums._Decimals.Three, 132, 1602, 0, 0, 0)
                controls(31) = layout.BuildDecimalLine(StringTable.ReadString(666859), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                controls(32) = layout.BuildDecimalLine(StringTable.ReadString(670604), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                controls(44) = layout.BuildDecimalLine(StringTable.ReadString(670627), Enums._Decimals.Five, 132, 1602, 0, 0, 0)
                controls(186) = layout.BuildDecimalLine(StringTable.ReadString(775752), Enums._Decimals.Two, 132, 3080, 0, 0, 0)
                layout.Push(115, 110)

                controls(208) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' The position saved here is restored later with RestorePosition, just before
                ' RestoreSnapshot(True), after all three bands below are built.
                layout.SavePosition()

                controls(220) = layout.BuildSubHeadingPanel(StringTable.ReadString(657598), 165, 0, 0, 0)
                layout.Deactivate()
                ' Subheadings 221 and 222, widths 225 and 160, are placed at layout.Padding + 190
                ' and layout.Padding + 440 while deactivated. Subheading 220, width 165, is built
                ' in the normal flow.
                controls(221) = layout.BuildSubHeadingPanel(StringTable.ReadString(647566), 225, layout.Padding + 190, 0, 0)
                controls(222) = layout.BuildSubHeadingPanel(StringTable.ReadString(647405), 160, layout.Padding + 440, 0, 0)
                layout.Activate()

                ' This SaveState anchors three bands. Band one is check box 50 and scatter
                ' 104/105, then CaptureSnapshot(True), SetCursorTop(235) and RestoreState. Band
                ' two is four check boxes and scatter 108/109, then CaptureSnapshot(False),
                ' RestoreState and SetCursorTop(485). Band three is action commands 223 and 224.
                layout.SaveState()
                controls(50) = layout.BuildCheckBox(StringTable.ReadString(657598), 1, 1402, 0, "", 0, 0)

                ' Both scatter commands in this block pass trailing 1, 1. Case 396 and case 395
                ' pass 1, 0.
                controls(104) = layout.BuildScatterCommand(Enums._PlotSubType.ManyGroups, 105, controls, 0, 0, 1, 1)

                layout.CaptureSnapshot(True)

                layout.SetCursorTop(235)

                layout.RestoreState()

                controls(47) = layout.BuildCheckBox(StringTable.ReadString(775823), 1, 1403, 0, StringTable.ReadString(670642), 0, 0)
                ' This is the only check box in the block with a non-zero fourth argument,
                ' layout.Padding + 22.
                controls(48) = layout.BuildCheckBox(StringTable.ReadString(775866), 1, 1771, layout.Padding + 22, "", 0, 0)
                controls(51) = layout.BuildCheckBox(StringTable.ReadString(670706), 1, 1404, 0, "", 0, 0)
                controls(52) = layout.BuildCheckBox(StringTable.ReadString(670753), 1, 1405, 0, "", 0, 0)
                controls(108) = layout.BuildScatterCommand(Enums._PlotSubType.ResidvsX, 109, controls, 0, 0, 1, 1)

                ' The only CaptureSnapshot in this routine that passes False; every other call
                ' passes True.
                layout.CaptureSnapshot(False)
                layout.RestoreState()
                layout.SetCursorTop(485)
                ' cM matches vB3 (140), so both rows of action commands get the same value.
                Dim cM As Integer = 140
                controls(223) = layout.BuildActionCommand(StringTable.ReadString(647468), 2488, 0, 0, cM, 0, 0)
                controls(224) = layout.BuildActionCommand(StringTable.ReadString(647491), 2489, 0, 0, cM, 0, 0)

                layout.RestorePosition()
                layout.RestoreSnapshot(True)

                controls(225) = layout.BuildSubHeadingPanel(StringTable.ReadString(204513), 0, 0, 0, 0)
                controls(128) = layout.BuildCheckBox(StringTable.ReadString(670798), 1, 1406, 0, "", 0, 0)

                controls(138) = layout.BuildCheckBox(StringTable.ReadString(775921), 1, 1407, 0, "", 0, 0)

                ' The line command fills slot 113 and receives 114. The highlight command below
                ' uses 64 and 65. AddExtra lists both slots of each pair.
                controls(113) = layout.BuildLineCommand(KMPlotFileModule.PlotKind.ShadingElement, 114, controls, 0)

                controls(226) = layout.BuildSubHeadingPanel(StringTable.ReadString(775964), 0, 0, 0, 0)
                controls(139) = layout.BuildCheckBox(StringTable.ReadString(775964), 1, 1408, 0, "", 0, 0)

                controls(64) = layout.BuildLineCommand(KMPlotFileModule.PlotKind.HighlightElement, 65, controls, 0)

                ' Lists 22 slots across the three bands and the two line-command sections,
                ' including the paired slots 105, 109, 114 and 65 that commands receive.
                layout.AddExtra(New Integer() _
                {220, 50, 104 _
                , 105, 221, 47, 48, 51, 52, 108, 109 _
                , 225, 128 _
                , 138, 113 _
                , 114, 226, 139 _
                , 64, 65, 223, 224})
                layout.Push(120, 220, True)
                controls(249) = layout.BuildHeadingPanel(StringTable.ReadString(660221), 0, 0, 0)

                controls(250) = layout.BuildSubHeadingPanel(StringTable.ReadString(647723), 0, 0, 0, 0)
                ' Seven check boxes are built from the saved state; RestoreState then returns
                ' there. SavePosition records the spot, SetCursorTop(370) starts a second run of
                ' eight, and RestorePosition comes after AddExtra. All fifteen share 0 and 1361.
                layout.SaveState()
                controls(16) = layout.BuildCheckBox(StringTable.ReadString(609250), 0, 1361, 0, "", 0, 0)
                controls(17) = layout.BuildCheckBox(StringTable.ReadString(776031), 0, 1361, 0, "", 0, 0)
                controls(18) = layout.BuildCheckBox(StringTable.ReadString(776070), 0, 1361, 0, "", 0, 0)
                controls(54) = layout.BuildCheckBox(StringTable.ReadString(776163), 0, 1361, 0, "", 0, 0)
                controls(55) = layout.BuildCheckBox(StringTable.ReadString(607337), 0, 1361, 0, "", 0, 0)
                controls(56) = layout.BuildCheckBox(StringTable.ReadString(776256), 0, 1361, 0, "", 0, 0)
                controls(57) = layout.BuildCheckBox(StringTable.ReadString(776323), 0, 1361, 0, "", 0, 0)
                layout.RestoreState()
                layout.SavePosition()
                layout.SetCursorTop(370)
                controls(58) = layout.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                controls(60) = layout.BuildCheckBox(StringTable.ReadString(660632), 0, 1361, 0, "", 0, 0)
                controls(59) = layout.BuildCheckBox(StringTable.ReadString(660667), 0, 1361, 0, "", 0, 0)
                controls(118) = layout.BuildCheckBox(StringTable.ReadString(648322), 0, 1361, 0, "", 0, 0)
                controls(121) = layout.BuildCheckBox(StringTable.ReadString(776390), 0, 1361, 0, "", 0, 0)
                controls(122) = layout.BuildCheckBox(StringTable.ReadString(776429), 0, 1361, 0, "", 0, 0)
                controls(123) = layout.BuildCheckBox(StringTable.ReadString(776474), 0, 1361, 0, "", 0, 0)
                controls(124) = layout.BuildCheckBox(StringTable.ReadString(776527), 0, 1361, 0, "", 0, 0)
                ' Fifteen slots: 16, 17, 18, 54, 55, 56 and 57, then 58, 60, 59, 118, 121, 122,
                ' 123 and 124.
                layout.AddExtra(New Integer() _
                {16, 17, 18, 54, 55, 56, 57 _
                , 58, 60, 59, 118, 121, 122, 123, 124 _
                })
                ' Restoring the position saved above lets the following subheading continue from
                ' where the first run of check boxes began.
                layout.RestorePosition()

                controls(254) = layout.BuildSubHeadingPanel(StringTable.ReadString(648453), 0, 0, 0, 0)
                controls(15) = layout.BuildCheckBox(StringTable.ReadString(648540), 0, 1355, 0, "", 0, 0)
                controls(178) = layout.BuildCheckBox(StringTable.ReadString(368778), 0, 1369, 0, "", 0, 0)

                ' BuildSection receives thirteen consecutive slot numbers, 256 to 268, together
                ' with the array and the layout. Its last slot is exactly maxIndex, so this call
                ' depends on the ReDim size set at the top of this case.
                ReportPages.BuildSection(256, 257, 258, 259, 260, 261, 262, 263, 264, 265, 266, 267, 268, controls, layout, False, False)

        End Select
    End Sub
End Module
End Namespace
