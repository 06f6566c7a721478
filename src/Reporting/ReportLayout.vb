' Fills the HelpText array for procedure number 431 by calling builder methods on the shared
' layout state T, with each result stored in a fixed slot. Control runs strictly top to bottom,
' and each Push call is followed by a heading panel that opens the next group.
' SaveState/RestoreState, CaptureSnapshot/RestoreSnapshot and SetCursorTop bracket groups of check
' boxes that are built side by side at computed vertical offsets. AddExtra is then given the exact
' slot numbers of each such group. Once all slots are filled, the array and T go to
' ReportPages.BuildSection along with the slot numbers 112 to 124, except 119, which is passed as
' 0. Any value of Pn other than 431 leaves every ByRef argument unchanged.
Imports ZENDEZO.Enums

Namespace Reporting
Module ReportLayout
    ''' <summary>
    ''' Builds the help text for the procedure.
    ''' </summary>
    Public Sub BuildReportLayout(
                                        ByRef Pn As Integer,
                                        ByRef HelpTitle As String,
                                        ByRef NumData As Integer,
                                        ByRef HelpText() As String,
                                        ByRef T As PanelLoader.LayoutState
                                                    )
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        Select Case Pn


            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
            'BEGIN HELP TEXT
            '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++


            Case 431

                ' Only case 431 is handled here; the title and every label below come from
                ' StringTable by numeric key, so wording lives in the table rather than in this
                ' routine.
                HelpTitle = StringTable.ReadString(782857)
                NumData = 124
                ' A NumData of 124 gives HelpText 125 elements, indices 0 to 124; slots this
                ' routine never assigns, such as 0, 3, 5 and 119, stay Nothing unless a called
                ' method writes them.
                ReDim HelpText(NumData)
                '                 ...+....1....+....2....+....3....+....4....+....5....+....6....+....7....+....8
                T.Push(155, 420)
                ' Slot numbers are not in build order (11 is written before 1), so the index fixes
                ' each entry's place in the array, while the statement order fixes the order in
                ' which builders are called on T.
                HelpText(11) = T.BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)
                HelpText(1) = T.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(782984), StringTable.ReadString(579571), 1173, 3, 0, 0, 0, "", 0, 0)
                HelpText(2) = T.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(606985), StringTable.ReadString(599668), 240, 3, 0, 0, 0, "", 0, 0)
                HelpText(12) = T.BuildHeadingPanel(StringTable.ReadString(620025), 0, 0, 0)
                HelpText(4) = T.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(783029), 0, 45, 241, 110, 0, 0, "", 0, 0, 0)
                ' This Push takes four arguments where the later ones take three; in every case
                ' the call comes right before the heading panel of a new group.
                T.Push(110, 110, -3, True)
                HelpText(13) = T.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                HelpText(80) = T.BuildSubHeadingPanel(StringTable.ReadString(783074), 0, 0, 0, 0)
                ' _UseErrorBars is the spacer size placed before both hypothesis check-box blocks,
                ' in slots 101 and 102.
                Dim _UseErrorBars As Integer = 5
                Dim Combo4W As Integer = 23
                HelpText(51) = T.BuildCheckBox(StringTable.ReadString(713190), 1, 1047, 0, T.JoinColumnNames(StringTable.ReadString(783115), ""), 0, 0)
                ' The offsets are chained from T.Padding: with a Padding of 10, HypothesisTopLoc
                ' is 37, PooledTopLoc 217, UnpooledTopLoc 352 and RandomizationTopLoc 502.
                Dim HypothesisTopLoc As Integer = T.Padding + 27
                Dim PooledTopLoc As Integer = HypothesisTopLoc + 180
                Dim UnpooledTopLoc As Integer = PooledTopLoc + 135
                Dim RandomizationTopLoc As Integer = UnpooledTopLoc + 150
                HelpText(101) = T.BuildSpacer(_UseErrorBars)
                ' The state saved here is restored after the first four boxes, so the second four
                ' start from the same saved state, with the top then moved to PooledTopLoc by
                ' SetCursorTop.
                T.SaveState()
                HelpText(52) = T.BuildCheckBox(StringTable.ReadString(783182), 1, 162, HypothesisTopLoc, "", 0, 0)
                HelpText(53) = T.BuildCheckBox(StringTable.ReadString(783237), 0, 162, HypothesisTopLoc, "", 0, 0)
                HelpText(54) = T.BuildCheckBox(StringTable.ReadString(783294), 0, 162, HypothesisTopLoc, "", 0, 0)
                HelpText(55) = T.BuildCheckBox(StringTable.ReadString(783329), 0, 162, HypothesisTopLoc, "", 0, 0)
                ' CaptureSnapshot is taken once the first column is built, and the RestoreSnapshot
                ' call after the second column pairs with it.
                T.CaptureSnapshot(True)
                T.RestoreState()
                T.SetCursorTop(PooledTopLoc)
                HelpText(56) = T.BuildCheckBox(StringTable.ReadString(783388), 0, 162, 0, "", 0, 0)
                HelpText(57) = T.BuildCheckBox(StringTable.ReadString(783449), 0, 162, 0, "", 0, 0)
                HelpText(58) = T.BuildCheckBox(StringTable.ReadString(783520), 0, 162, 0, "", 0, 0)
                HelpText(59) = T.BuildCheckBox(StringTable.ReadString(783593), 0, 162, 0, "", 0, 0)
                T.RestoreSnapshot(True)
                T.RestorePosition()
                ' The slot list passed to AddExtra is exactly the eight check boxes built in this
                ' block, 52 to 59, so adding or removing a box above means updating this list as
                ' well.
                T.AddExtra(New Integer() {52, 53, 54, 55, 56, 57, 58, 59})
                HelpText(104) = T.BuildSpacer(10)
                HelpText(64) = T.BuildCheckBox(StringTable.ReadString(677810), 0, 1086, 0, T.JoinColumnNames(StringTable.ReadString(783618), ""), 0, 0)

                ' The second block repeats the same pattern with five boxes per column and no
                ' RestorePosition after its RestoreSnapshot; keys 783182 to 783593 are reused from
                ' the first block, with 783689 and 783734 added.
                HelpText(102) = T.BuildSpacer(_UseErrorBars)
                T.SaveState()
                HelpText(66) = T.BuildCheckBox(StringTable.ReadString(783182), 1, 174, HypothesisTopLoc, "", 0, 0)
                HelpText(67) = T.BuildCheckBox(StringTable.ReadString(783237), 0, 174, HypothesisTopLoc, "", 0, 0)
                HelpText(68) = T.BuildCheckBox(StringTable.ReadString(783294), 0, 174, HypothesisTopLoc, "", 0, 0)
                HelpText(69) = T.BuildCheckBox(StringTable.ReadString(783329), 0, 174, HypothesisTopLoc, "", 0, 0)
                HelpText(70) = T.BuildCheckBox(StringTable.ReadString(783388), 0, 174, HypothesisTopLoc, "", 0, 0)
                T.CaptureSnapshot(True)
                T.RestoreState()
                T.SetCursorTop(PooledTopLoc)
                HelpText(71) = T.BuildCheckBox(StringTable.ReadString(783449), 0, 174, 0, "", 0, 0)
                HelpText(72) = T.BuildCheckBox(StringTable.ReadString(783520), 0, 174, 0, "", 0, 0)
                HelpText(73) = T.BuildCheckBox(StringTable.ReadString(783689), 1, 174, 0, "", 0, 0)
                HelpText(74) = T.BuildCheckBox(StringTable.ReadString(783734), 0, 174, 0, "", 0, 0)
                HelpText(75) = T.BuildCheckBox(StringTable.ReadString(783593), 1, 174, 0, "", 0, 0)
                T.RestoreSnapshot(True)
                ' Ten slots, 66 to 75, matching the two columns of boxes just built.
                T.AddExtra(New Integer() {66, 67, 68, 69, 70, 71, 72, 73, 74, 75})
                HelpText(84) = T.BuildSubHeadingPanel(StringTable.ReadString(783781), 0, 0, 0, 0)
                HelpText(8) = T.BuildCheckBox(StringTable.ReadString(783814), 1, 1087, 0, "", 0, 0)
                T.Push(206, 125, True)
                HelpText(14) = T.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                HelpText(18) = T.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                HelpText(43) = T.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(581559), StringTable.ReadString(6315), 829, 1900, 0, 0, 0, "", 0, 0, 0)
                HelpText(47) = T.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(611671), StringTable.ReadString(93021), 238, 2461, 0, 0, 0, "", 0, 0, 0)
                HelpText(25) = T.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                HelpText(26) = T.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(652374), 6, 1607, 1088, 0, 0, 0, "", 0, 0, 0)
                HelpText(27) = T.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(760426), 6, 1607, 1088, 0, 0, 0, "", 0, 0, 0)
                HelpText(28) = T.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(783933), 6, 1607, 1088, 0, 0, 0, "", 0, 0, 0)
                HelpText(92) = T.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(652342), 8, 1607, 1088, 0, 0, 0, "", 0, 0, 0)
                HelpText(93) = T.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(657571), 6, 1607, 1088, 0, 0, 0, "", 0, 0, 0)
                HelpText(94) = T.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(626984), 4, 1607, 1088, 0, 0, 0, "", 0, 0, 0)
                HelpText(30) = T.BuildHeadingPanel(StringTable.ReadString(675113), 0, 0, 0)
                HelpText(33) = T.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(623145), 1, 91, 1089, 0, 0, 0, "", 0, 0, 0)
                HelpText(34) = T.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(675146), 0, 1504, 1090, 225, 0, 0, StringTable.ReadString(713587), 0, 0, 0)
                ' The title is placed at T.Padding + T.LabelWidth - 3, so it moves with any change
                ' to the padding or the label width.
                HelpText(38) = T.BuildLabelTitle(StringTable.ReadString(675210), T.Padding + T.LabelWidth - 3, 0, 0, 0)
                HelpText(39) = T.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(675285), StringTable.ReadString(28406), 1505, 1091, 300, 0, 0, "", 0, 0, 0)
                HelpText(35) = T.BuildCheckBox(StringTable.ReadString(675372), 1, 178, 0, "", 0, 0)
                T.Push(140, 110, True)
                HelpText(96) = T.BuildHeadingPanel(StringTable.ReadString(581251), 0, 0, 0)
                HelpText(16) = T.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(611191), StringTable.ReadString(20638), 238, 1092, 110, 0, 0, "", 0, 0, 0)
                ' The joined list given to slot 31 is made of eight copies of the same table
                ' entry, appended one per loop pass.
                Dim xRounded As String = ""
                For I As Integer = 1 To 8
                    xRounded += StringTable.ReadString(700656)
                Next
                HelpText(31) = T.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(611251), 4, 1769, 1093, 300, 0, 0, T.JoinColumnNames(xRounded, ""), 0, 0, 0)
                HelpText(98) = T.BuildSubHeadingPanel(StringTable.ReadString(581152), 0, 0, 0, 0)
                HelpText(21) = T.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(581209), 164, 672, 100, 0, 0, "", 0, 0, 0)
                HelpText(22) = T.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(581218), StringTable.ReadString(581209), 164, 673, 100, 0, 0, "", 0, 0, 0)
                HelpText(23) = T.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(581229), StringTable.ReadString(581242), 164, 674, 100, 0, 0, "", 0, 0, 0)
                HelpText(62) = T.BuildHeadingPanel(StringTable.ReadString(611288), 0, 0, 0)
                HelpText(61) = T.BuildSubHeadingPanel(StringTable.ReadString(611307), 0, 0, 0, 0)
                HelpText(79) = T.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(611342), 0, 1772, 1101, 180, 0, 0, "", 0, 0, 0)
                HelpText(60) = T.BuildSubHeadingPanel(StringTable.ReadString(611379), 0, 0, 0, 0)
                ' The randomization columns are offset from 45: TTest2Loc is 225 and WilcoxonLoc
                ' 425, and these values are passed as the fourth argument to the boxes and dendro
                ' commands of the second and third groups.
                Dim T2Loc As Integer = 45
                Dim TTest2Loc As Integer = T2Loc + 180
                Dim WilcoxonLoc As Integer = TTest2Loc + 200
                ' This single SaveState is restored twice, after the first and after the second
                ' group, so all three groups start from the same saved state of T.
                T.SaveState()
                HelpText(41) = T.BuildCheckBox(StringTable.ReadString(783966), 1, 1096, 0, "", 0, 0)
                HelpText(85) = T.BuildCheckBox(StringTable.ReadString(784007), 0, 1125, 0, "", 0, 0)
                ' BuildDendroCommand receives the HelpText array itself plus the next slot number
                ' (46 here, 49 and 77 below); those slots are never assigned in this routine, but
                ' because an array is passed by reference, the callee can write them.
                HelpText(45) = T.BuildDendroCommand(_DDenSubType.Blue_to_Red_neg1_to_1, 46, HelpText, 0)
                T.RestoreState()
                HelpText(42) = T.BuildCheckBox(StringTable.ReadString(784050), 0, 1127, TTest2Loc, "", 0, 0)
                HelpText(86) = T.BuildCheckBox(StringTable.ReadString(784095), 0, 1124, TTest2Loc, "", 0, 0)
                HelpText(48) = T.BuildDendroCommand(_DDenSubType.White_to_Red_0_to_1, 49, HelpText, TTest2Loc)
                T.RestoreState()
                HelpText(44) = T.BuildCheckBox(StringTable.ReadString(784142), 0, 1126, WilcoxonLoc, "", 0, 0)
                HelpText(87) = T.BuildCheckBox(StringTable.ReadString(784199), 0, 1128, WilcoxonLoc, "", 0, 0)
                HelpText(76) = T.BuildDendroCommand(_DDenSubType.White_to_Red_0_to_1, 77, HelpText, WilcoxonLoc)
                ' Besides the check boxes and dendro slots, this list holds the subheading slot 60
                ' and the companion slots 46, 49 and 77, in the order the entries were built.
                T.AddExtra(New Integer() {60, 41, 85, 45, 46, 42, 86, 48, 49, 44, 87, 76, 77})
                HelpText(81) = T.BuildSubHeadingPanel(StringTable.ReadString(611557), 0, 0, 0, 0)
                HelpText(19) = T.BuildCheckBox(StringTable.ReadString(581470), 0, 226, 0, "", 0, 0)
                HelpText(20) = T.BuildCheckBox(StringTable.ReadString(581499), 0, 226, 0, "", 0, 0)
                HelpText(40) = T.BuildCheckBox(StringTable.ReadString(581528), 0, 226, 0, "", 0, 0)
                T.Push(175, 110, True)
                HelpText(95) = T.BuildHeadingPanel(StringTable.ReadString(784258), 0, 0, 0)

                HelpText(97) = T.BuildSubHeadingPanel(StringTable.ReadString(784361), 0, 0, 0, 0)
                ' These two text lines pass 156 as their eighth argument, where every other text
                ' line here passes 0.
                HelpText(91) = T.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(784392), StringTable.ReadString(20632), 1773, 1104, 110, 0, 156, "", 0, 0, 0)
                HelpText(99) = T.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(784439), StringTable.ReadString(565938), 1774, 1105, 110, 0, 156, "", 0, 0, 0)
                HelpText(105) = T.BuildSubHeadingPanel(StringTable.ReadString(784476), 0, 0, 0, 0)
                HelpText(106) = T.BuildCheckBox(StringTable.ReadString(784511), 1, 226, 0, "", 0, 0)
                HelpText(107) = T.BuildCheckBox(StringTable.ReadString(784566), 0, 226, 0, "", 0, 0)
                HelpText(103) = T.BuildCheckBox(StringTable.ReadString(784623), 1, 1106, 0, "", 0, 0)

                ' As with the dendro commands, slot 109 is handed over with the array for
                ' BuildScatterCommand's own use; only slot 108 is assigned here.
                HelpText(108) = T.BuildScatterCommand(_PlotSubType.CorrEigen, 109, HelpText, 0, 0, 1, 1)

                HelpText(88) = T.BuildSubHeadingPanel(StringTable.ReadString(784736), 0, 0, 0, 0)
                HelpText(89) = T.BuildCheckBox(StringTable.ReadString(784805), 0, 1102, 0, "", 0, 0)
                HelpText(90) = T.BuildCheckBox(StringTable.ReadString(784995), 0, 1103, 0, "", 0, 0)
                T.Push(120, 220, True)
                HelpText(15) = T.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                ' Both final check boxes pass the same value, 1365, as their third argument, just
                ' as the boxes within each group above share one value.
                HelpText(110) = T.BuildCheckBox(StringTable.ReadString(785122), 0, 1365, 0, "", 0, 0)
                HelpText(111) = T.BuildCheckBox(StringTable.ReadString(785175), 0, 1365, 0, "", 0, 0)
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                'END OF HELP TEXT
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                ReportPages.BuildSection(112, 113, 114, 115, 116, 117, 118, 0, 120, 121, 122, 123, 124, HelpText, T, False, False)
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++

        End Select
    End Sub

End Module
End Namespace
