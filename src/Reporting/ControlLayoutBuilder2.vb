' Fills a control-description array for one report screen, picked by screen number. Each branch
' sets the screen's name and the array's upper bound, re-dimensions the array, and then stores
' each builder result in a fixed slot. Every control goes through the PanelLoader.LayoutState
' passed in, so the order of calls matters. Each Push starts a group that opens with a heading
' panel, and the save, restore, snapshot and cursor-top calls reset the builder between groups of
' controls. Screens 141–145 and 415–417 share one branch with per-screen sub-cases, while 147 and
' 150 each have their own. ComputeLayoutHeight is a standalone height formula.
Imports ZENDEZO

Namespace Reporting
''' <summary>
''' The module holds no fields. All state moves through BuildLayout's ByRef parameters and the
''' layout state object, so separate calls share nothing through this module.
''' </summary>
Module ControlLayoutBuilder2
    ' Returns the height for w rows of text boxes
    Public Function ComputeLayoutHeight(ByVal w As Integer) As Integer
        ' The row count is clamped to at least 1, so 0 or a negative w gives 18*1+6 = 24, and w =
        ' 3 gives 18*3+6 = 60. With Visual Basic's default overflow checking, a w of 119304647 or
        ' more makes the product exceed Integer and throws OverflowException.
        Return 18 * CInt(Math.Max(w, 1)) + 6
    End Function

    '***This routine makes the array of codebase screens***
    Public Sub BuildLayout(ByRef ScreenNumber As Integer, ByRef ScreenName As String, ByRef TotalButtons As Integer _
                                                 , ByRef Butt() As String, ByRef b As PanelLoader.LayoutState)

        '****SCREENS 141-145 AND 415-417***
        If (ScreenNumber = 141) OrElse (ScreenNumber = 142) OrElse (ScreenNumber = 143) OrElse (ScreenNumber = 144) OrElse (ScreenNumber = 145) _
        OrElse (ScreenNumber = 415) OrElse (ScreenNumber = 416) OrElse (ScreenNumber = 417) Then
            'These Assignments are constant. . . input the Screen Name and # of Buttons.
            ScreenName = StringTable.ReadString(574063)

            ' Only screen numbers tested by this If chain get a name, a bound and a new array. Any
            ' other number leaves ScreenName, TotalButtons, Butt and the layout state exactly as
            ' the caller passed them.
            TotalButtons = 234
            ' The bound is inclusive, so ReDim Butt(234) gives slots 0 through 234, and this
            ' branch fills nothing above 201. ReDim without Preserve drops the caller's array and
            ' starts every slot as Nothing, so any slot a given screen number skips stays Nothing.
            ReDim Butt(TotalButtons)

            ' This Push gets True as a third argument. Some later Push calls pass it and some do
            ' not, so copy the exact argument list when adding a group.
            b.Push(170, 200, True)

            ' Slot numbers are independent of build order: headings here take 191 and up while
            ' inputs take low numbers. Moving a line changes the sequence of builder calls even
            ' though its slot stays the same.
            Butt(191) = b.BuildHeadingPanel(StringTable.ReadString(636659), 0, 0, 0)

            'Block Row 5
            Butt(3) = b.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(636694), StringTable.ReadString(574452), 494, 0, 0, 0, "", 0, 0, 0)
            Butt(192) = b.BuildHeadingPanel(StringTable.ReadString(636743), 0, 0, 0)

            'Block Row 6
            Butt(1) = (b.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(636776), StringTable.ReadString(574452), 1473, 0, 0, 0, "", 0, 0, 0))
            Butt(2) = (b.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(636813), StringTable.ReadString(574452), 1474, 0, 0, 0, "", 0, 0, 0))
            Butt(193) = b.BuildHeadingPanel(StringTable.ReadString(636850), 0, 0, 0)

            'Block Row 4
            b.SetGap(160)
            ' For screens 141 to 144 none of the cases below match, so slots 4, 5, 6, 7, 28, 69 to
            ' 72, 145 and 150 get no value from this block.
            Dim h = ScreenNumber
            ' Screen 145 builds only the two combos here. Its slots 69 and 145 are filled in the
            ' second per-screen block further down, so on 145 they sit later on the screen than on
            ' 415 and 416.
            If h = 145 Then
                Butt(4) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(636883), StringTable.ReadString(306720), 615, 495, 110, 0, 0, "", 0, 0, 0)
                Butt(5) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(636900), StringTable.ReadString(306726), 615, 496, 110, 0, 0, "", 0, 0, 0)
            ElseIf h = 415 Then
                ' Screens 415, 416 and 417 use the same label IDs for slots 4 and 5, where 145
                ' uses different ones. The other arguments for these two combos are identical in
                ' all four cases.
                Butt(4) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(636917), StringTable.ReadString(306720), 615, 495, 110, 0, 0, "", 0, 0, 0)
                Butt(5) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(636958), StringTable.ReadString(306726), 615, 496, 110, 0, 0, "", 0, 0, 0)
                Butt(150) = b.BuildHeadingPanel(StringTable.ReadString(615359), 0, 0, 0)
                ' 415 and 416 differ here only in the heading text, this line's fifth argument
                ' (512 against 519), the text-box number (1312 against 1298) and the two label
                ' IDs.
                Butt(145) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(636999), 0, 1441, 512, 110, 0, 0, StringTable.ReadString(637036), 0, 0, 0)
                Butt(69) = b.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(615521), StringTable.ReadString(28406), 1312, 0, 110, 0, 0, "", 0, 0, 0, 0)
                Butt(70) = b.BuildSpacer(10) ' increment rows before getting new line label
                Butt(71) = b.BuildLabel(StringTable.ReadString(637055), 0, 0, 0, 0)
                Butt(72) = b.BuildLabel(StringTable.ReadString(637106), 0, 0, 0, 0)
            ElseIf h = 416 Then
                Butt(4) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(636917), StringTable.ReadString(306720), 615, 495, 110, 0, 0, "", 0, 0, 0)
                Butt(5) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(636958), StringTable.ReadString(306726), 615, 496, 110, 0, 0, "", 0, 0, 0)
                Butt(150) = b.BuildHeadingPanel(StringTable.ReadString(615814), 0, 0, 0)
                Butt(145) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(636999), 0, 1441, 519, 110, 0, 0, StringTable.ReadString(637036), 0, 0, 0)
                Butt(69) = b.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(615887), StringTable.ReadString(28406), 1298, 0, 110, 0, 0, "", 0, 0, 0, 0)
                Butt(70) = b.BuildSpacer(10) ' increment rows before getting new line label
                Butt(71) = b.BuildLabel(StringTable.ReadString(637157), 0, 0, 0, 0)
                Butt(72) = b.BuildLabel(StringTable.ReadString(637208), 0, 0, 0, 0)

            ElseIf h = 417 Then
                Butt(4) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(636917), StringTable.ReadString(306720), 615, 495, 110, 0, 0, "", 0, 0, 0)
                Butt(5) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(636958), StringTable.ReadString(306726), 615, 496, 110, 0, 0, "", 0, 0, 0)
                Butt(150) = b.BuildHeadingPanel(StringTable.ReadString(616156), 0, 0, 0)
                ' Screen 417 builds slots 6, 7 and 28 in place of 145 and 69, and only one label
                ' after the spacer. On 417, slots 69, 72 and 145 therefore stay unset.
                Butt(6) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(637259), StringTable.ReadString(93021), 1444, 1099, 110, 0, 0, "", 0, 0, 0)
                ' Each Deactivate in this routine is followed by Activate after exactly one
                ' control, so only that control is built between the two calls. Dropping the
                ' Activate would leave every later build call following the unmatched Deactivate.
                b.Deactivate()
                Butt(7) = b.BuildCheckBox(StringTable.ReadString(637308), 1, 1129, 320, "", 0, 0)
                b.Activate()
                Butt(28) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(637325), StringTable.ReadString(637374), 1483, 1098, 110, 0, 0, "", 0, 0, 0)
                Butt(70) = b.BuildSpacer(10) ' increment rows before getting new line label
                Butt(71) = b.BuildLabel(StringTable.ReadString(637399), 0, 0, 0, 0)
            End If

            ' This starts the second group, which every screen in this branch builds the same way
            ' apart from the per-screen blocks inside it.
            b.Push(110, 110, True)

            Butt(200) = b.BuildHeadingPanel(StringTable.ReadString(584014), 0, 0, 0)
            Butt(8) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 349, 60, 0, 118, "", 0, 0, 0)
            b.Deactivate()
            ' The label is built between Deactivate and Activate, directly after the combo in slot
            ' 8. Screen 147 repeats this pairing with the same label ID after its own slot-10
            ' combo.
            Butt(152) = b.BuildLabel(StringTable.ReadString(29421), 215, 0, 0, 0)
            b.Activate()

            Butt(12) = b.BuildCheckBox(StringTable.ReadString(637549), 1, 355, 0, "", 0, 0)
            Butt(13) = b.BuildCheckBox(StringTable.ReadString(637636), 1, 357, 0, "", 0, 0)

            Butt(196) = (b.BuildHeadingPanel(StringTable.ReadString(584891), 0, 0, 0))

            ' Slot 27's combo shares its label IDs and its first numeric argument on all four
            ' screens. Its fifth argument differs per screen: 1479 for 145, 1311 for 415, 1300 for
            ' 416 and 1304 for 417. Its eighth argument is 92 on 145 and 60 on the others.
            Dim h2 = ScreenNumber
            If h2 = 145 Then
                Butt(27) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 1479, 90, 0, 92, "", 0, 0, 0)
                Butt(69) = b.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(637703), StringTable.ReadString(119942), 508, 0, 90, 0, 92, "", 0, 0, 0, 0)

                b.Deactivate()
                ' On 145, slot 145 is built between Deactivate and Activate with different
                ' numbers. On 415 and 416 it is built earlier, without that pairing.
                Butt(145) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(637730), 0, 1600, 498, 215, 235, 35, "", 0, 0, 0)
                b.Activate()
            Else
                ' Screens 141 to 144 reach this Else but match none of the inner tests, so slot 27
                ' stays unset for them.
                If h2 = 415 Then
                    Butt(27) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 1311, 90, 0, 60, "", 0, 0, 0)
                ElseIf h2 = 416 Then
                    Butt(27) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 1300, 90, 0, 60, "", 0, 0, 0)
                ElseIf h2 = 417 Then
                    Butt(27) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 1304, 90, 0, 60, "", 0, 0, 0)
                End If
            End If
            Butt(153) = b.BuildSubHeadingPanel(StringTable.ReadString(584936), 0, 0, 0, 0)
            ' Screens 141 to 144 match neither Case, so none of slots 129, 14, 36, 15 and 37 is
            ' filled for them. Slot 130 below is built on every screen of this branch.
            Select Case ScreenNumber
                Case 145, 415, 416
                    Butt(129) = b.BuildCheckBox(StringTable.ReadString(637737), 1, 499, 0, "", 0, 0)
                Case 417
                    Butt(14) = b.BuildCheckBox(StringTable.ReadString(637792), 1, 523, 0, "", 0, 0)
                    Butt(36) = b.BuildCheckBox(StringTable.ReadString(637944), 1, 524, 0, "", 0, 0)
                    Butt(15) = b.BuildCheckBox(StringTable.ReadString(638086), 1, 525, 0, "", 0, 0)
                    Butt(37) = b.BuildCheckBox(StringTable.ReadString(638211), 1, 526, 0, "", 0, 0)
            End Select
            Butt(130) = b.BuildCheckBox(StringTable.ReadString(638286), 1, 500, 0, "", 0, 0)
            Butt(201) = b.BuildSubHeadingPanel(StringTable.ReadString(204259), 0, 0, 0, 0)
            Select Case ScreenNumber
                Case 145, 415, 416
                    ' The two Case arms differ only in slot 75's label ID and number (501 against
                    ' 541). Slots 30 to 32 are identical in both, with an offset of b.Padding + 27
                    ' read at each call.
                    Butt(75) = b.BuildCheckBox(StringTable.ReadString(638391), 1, 501, 0, StringTable.ReadString(585498), 0, 0)
                    Butt(30) = b.BuildCheckBox(StringTable.ReadString(585525), 1, 343, b.Padding + 27, "", 0, 0)
                    Butt(31) = b.BuildCheckBox(StringTable.ReadString(585560), 1, 194, b.Padding + 27, "", 0, 0)
                    Butt(32) = b.BuildCheckBox(StringTable.ReadString(585625), 1, 195, b.Padding + 27, "", 0, 0)
                Case 417
                    Butt(75) = b.BuildCheckBox(StringTable.ReadString(638523), 1, 541, 0, StringTable.ReadString(585498), 0, 0)
                    Butt(30) = b.BuildCheckBox(StringTable.ReadString(585525), 1, 343, b.Padding + 27, "", 0, 0)
                    Butt(31) = b.BuildCheckBox(StringTable.ReadString(585560), 1, 194, b.Padding + 27, "", 0, 0)
                    Butt(32) = b.BuildCheckBox(StringTable.ReadString(585625), 1, 195, b.Padding + 27, "", 0, 0)
            End Select
            Butt(163) = b.BuildHeadingPanel(StringTable.ReadString(585791), 0, 0, 0)
            Butt(164) = b.BuildCheckBox(StringTable.ReadString(585814), 1, 105, 0, StringTable.ReadString(596577), 0, 0)
            b.Deactivate()
            ' Slot 165 is the only control built between this Deactivate and Activate, right after
            ' the check box in slot 164.
            Butt(165) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(585868), StringTable.ReadString(575861), 9, 54, 90, 240, 130, "", 0, 0, 0)
            b.Activate()
            Butt(151) = b.BuildHeadingPanel(StringTable.ReadString(638693), 0, 0, 0)
            Butt(25) = b.BuildCheckBox(StringTable.ReadString(638738), 0, 493, 0, "", 0, 0)
            ' This Push passes no third argument, unlike the two before it in this branch.
            b.Push(115, 110)
            Butt(199) = b.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)

            ' Slots 19 to 22 share the numbers 50, 1169, 120 and 260 and differ only in label and
            ' third argument (5, 5, 7, 6). Slot 9 uses 0, 3 and 207 instead.
            Butt(9) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 120, 0, 260, "", 0, 0, 0)
            Butt(19) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(586073), 5, 50, 1169, 120, 0, 260, "", 0, 0, 0)
            Butt(20) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(586146), 5, 50, 1169, 120, 0, 260, "", 0, 0, 0)
            Butt(21) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(638789), 7, 50, 1169, 120, 0, 260, "", 0, 0, 0)
            Butt(22) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(577101), 6, 50, 1169, 120, 0, 260, "", 0, 0, 0)
            b.Push(110, 110)
            Butt(198) = b.BuildHeadingPanel(StringTable.ReadString(306785), 0, 0, 0)
            ' Save and restore calls here run in a fixed order. SaveState comes before slot 16,
            ' and both following RestoreState calls go back to that one save, each then given a
            ' cursor top (230, then 420). RestorePosition returns to the point recorded after the
            ' first group, and a new SaveState covers the last two groups.
            b.SaveState()
            Butt(16) = b.BuildCheckBox(StringTable.ReadString(580492), 1, 226, 0, "", 0, 0)
            ' Every command builder gets the whole array plus the slot after its own (34 with 35,
            ' 43 with 44, 52 with 53, 64 with 65, 73 with 74). Keep those following slots free of
            ' other controls.
            Butt(34) = b.BuildScatterCommand(Enums._PlotSubType.ManyGroupsConnected, 35, Butt, 0, 0, 1, 1)
            ' SavePosition runs right after the first check box and command pair, and
            ' RestorePosition is called only once, later in this group.
            b.SavePosition()
            b.RestoreState()
            b.SetCursorTop(230)
            Butt(17) = b.BuildCheckBox(StringTable.ReadString(638808), 1, 226, 0, "", 0, 0)
            Butt(43) = b.BuildScatterCommand(Enums._PlotSubType.OneGroupConnected, 44, Butt, 0, 0, 1, 1)
            ' No SaveState runs between the one before slot 16 and this call, so this RestoreState
            ' pairs with the same save as the previous one.
            b.RestoreState()
            b.SetCursorTop(420)
            Butt(18) = b.BuildCheckBox(StringTable.ReadString(638833), 1, 226, 0, "", 0, 0)
            Butt(52) = b.BuildScatterCommand(Enums._PlotSubType.ManyGroups, 53, Butt, 0, 0, 1, 1)
            ' After RestorePosition a fresh SaveState is taken, and the RestoreState after slot 64
            ' pairs with it, not with the earlier save.
            b.RestorePosition()
            b.SaveState()
            Butt(23) = b.BuildCheckBox(StringTable.ReadString(638884), 1, 226, 0, "", 0, 0)
            Butt(64) = b.BuildScatterCommand(Enums._PlotSubType.ManyGroups, 65, Butt, 0, 0, 1, 1)
            b.RestoreState()
            b.SetCursorTop(230)
            ' Slot 24 is built after the cursor top is set to 230 again, followed by the
            ' probability-plot command, which uses slot 73 and passes 74.
            Butt(24) = b.BuildCheckBox(StringTable.ReadString(598701), 1, 226, 0, "", 0, 0)
            'Prob Plot
            Butt(73) = b.BuildProbCommand(Enums._ProbPlotSubType.ManyGroups, 74, Butt, 0, 0)

            '****SCREEN 147***
        ElseIf (ScreenNumber = 147) Then
            'These Assignments are constant. . . input the Screen Name and # of Buttons.
            ScreenName = StringTable.ReadString(579434)

            ' The bound 163 equals the last slot handed to ReportPages.BuildSection at the end of
            ' this branch. Raising any slot above 163 needs a larger TotalButtons, or ReDim leaves
            ' the array too short.
            TotalButtons = 163
            ReDim Butt(TotalButtons)

            ' Unlike the first Push in the 141–145 branch, this Push passes no True argument.
            b.Push(165, 200)
            Butt(111) = b.BuildHeadingPanel(StringTable.ReadString(626053), 0, 0, 0)
            'Block Row 6
            Butt(1) = (b.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(626080), StringTable.ReadString(574452), 1499, 0, 0, 0, "", 0, 0, 0))
            Butt(9) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(638907), StringTable.ReadString(119942), 257, 361, 110, 0, 0, "", 0, 0, 0)
            Butt(112) = b.BuildHeadingPanel(StringTable.ReadString(638954), 0, 0, 0)
            Butt(2) = b.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(639011), StringTable.ReadString(574452), 1495, 0, 0, 0, "", 0, 0, 0)
            Butt(4) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(639060), StringTable.ReadString(461739), 625, 1496, 160, 0, 0, "", 0, 0, 0)
            Butt(6) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(639085), StringTable.ReadString(5922), 626, 1497, 160, 0, 0, "", 0, 0, 0)
            Butt(113) = b.BuildHeadingPanel(StringTable.ReadString(639112), 0, 0, 0)
            ' Slot 7 uses the same label ID and number 2267 as slot 7 on screen 150.
            Butt(7) = b.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), 2267, 0, 0, 0, "", 0, 0, 0)
            Butt(114) = b.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
            Butt(3) = b.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 1500, 0, 0, 0, "", 0, 0, 0)
            b.Push(135, 110, True)

            Butt(120) = b.BuildHeadingPanel(StringTable.ReadString(639205), 0, 0, 0)
            Butt(5) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(639238), StringTable.ReadString(639277), 628, 1502, 0, 0, 0, "", 0, 0, 0)
            Butt(116) = b.BuildHeadingPanel(StringTable.ReadString(639284), 0, 0, 0)
            Butt(18) = b.BuildCheckBox(StringTable.ReadString(631762), 1, 226, 0, "", 0, 0)
            Butt(19) = b.BuildCheckBox(StringTable.ReadString(639323), 1, 226, 0, "", 0, 0)
            Butt(20) = b.BuildCheckBox(StringTable.ReadString(639392), 1, 226, 0, "", 0, 0)
            Butt(21) = b.BuildCheckBox(StringTable.ReadString(639459), 1, 226, 0, "", 0, 0)
            Butt(22) = b.BuildCheckBox(StringTable.ReadString(639530), 1, 226, 0, "", 0, 0)
            Butt(8) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(639599), StringTable.ReadString(639644), 248, 1501, 320, 0, 165, "", 0, 0, 0)
            ' This combo reuses the label IDs and first number of slot 8 in the 141–145 branch but
            ' passes 2268 and 165, and its label follows in slot 100.
            Butt(10) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 2268, 60, 0, 165, "", 0, 0, 0)
            b.Deactivate()
            Butt(100) = b.BuildLabel(StringTable.ReadString(29421), 265, 0, 0, 0)
            b.Activate()
            Butt(126) = b.BuildHeadingPanel(StringTable.ReadString(639653), 0, 0, 0)
            ' Slots 12 and 30 to 32 use consecutive numbers 2269 to 2272, continuing from 2267 and
            ' 2268 above.
            Butt(12) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(578558), 9, 2269, 70, 0, 55, "", 0, 0, 0)
            Butt(127) = b.BuildSubHeadingPanel(StringTable.ReadString(639686), 0, 0, 0, 0)
            Butt(30) = b.BuildCheckBox(StringTable.ReadString(639789), 1, 2270, 0, "", 0, 0)
            Butt(31) = b.BuildCheckBox(StringTable.ReadString(639834), 1, 2271, 0, "", 0, 0)
            Butt(128) = b.BuildSubHeadingPanel(StringTable.ReadString(639897), 0, 0, 0, 0)
            Butt(32) = b.BuildCheckBox(StringTable.ReadString(639992), 0, 2272, 0, "", 0, 0)
            b.Push(125, 110)
            Butt(119) = b.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
            ' All six combos in this group pass 72 and 1518. Only their slots and label IDs
            ' differ, and slot 15 is built before slot 14.
            Butt(13) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(626962), StringTable.ReadString(28406), 72, 1518, 0, 0, 0, "", 0, 0, 0)
            Butt(15) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(626984), StringTable.ReadString(20632), 72, 1518, 0, 0, 0, "", 0, 0, 0)
            Butt(14) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(598150), StringTable.ReadString(28409), 72, 1518, 0, 0, 0, "", 0, 0, 0)
            Butt(39) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(640039), StringTable.ReadString(28409), 72, 1518, 0, 0, 0, "", 0, 0, 0)
            Butt(40) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(577101), StringTable.ReadString(28409), 72, 1518, 0, 0, 0, "", 0, 0, 0)
            Butt(41) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(638789), StringTable.ReadString(20641), 72, 1518, 0, 0, 0, "", 0, 0, 0)
            Butt(122) = b.BuildHeadingPanel(StringTable.ReadString(29079), 0, 0, 0)
            Butt(23) = b.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(640072), "", 1034, 0, 450, 0, 0, "", 0, 0, 0, 0)
            b.Push(110, 110)
            Butt(123) = b.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
            ' SaveState marks the start of two columns. The first column is built,
            ' CaptureSnapshot(True) runs, and RestoreState goes back to the save. The second
            ' column is then built after SetCursorTop(328), and RestoreSnapshot(True) ends the
            ' pair. Screen 150 follows the same sequence.
            b.SaveState()
            Butt(25) = b.BuildCheckBox(StringTable.ReadString(640099), 1, 226, 0, "", 0, 0)
            Butt(26) = b.BuildCheckBox(StringTable.ReadString(640152), 1, 226, 0, "", 0, 0)
            Butt(42) = b.BuildCheckBox(StringTable.ReadString(640223), 0, 226, 0, "", 0, 0)

            ' The line command takes slot 64 and passes 65 with the array, so slot 65 stays
            ' reserved for it.
            Butt(64) = b.BuildLineCommand(KMPlotFileModule.PlotKind.LeftLabel, 65, Butt, 0)

            b.CaptureSnapshot(True)
            b.RestoreState()
            b.SetCursorTop(328)
            Butt(27) = b.BuildCheckBox(StringTable.ReadString(640294), 1, 226, 0, "", 0, 0)
            Butt(28) = b.BuildCheckBox(StringTable.ReadString(640345), 1, 226, 0, "", 0, 0)
            Butt(43) = b.BuildCheckBox(StringTable.ReadString(640414), 0, 226, 0, "", 0, 0)
            Butt(68) = b.BuildLineCommand(KMPlotFileModule.PlotKind.RightLabel, 69, Butt, 0)
            ' The list names every slot built since SaveState, including the reserved slots 65 and
            ' 69. A control added to either column needs adding here too. This branch calls
            ' AddExtra before RestoreSnapshot, while screen 150 calls it after.
            b.AddExtra(New Integer() {25, 26, 42, 64, 65, 27, 28, 43, 68, 69})
            b.RestoreSnapshot(True)
            Butt(124) = b.BuildSubHeadingPanel(StringTable.ReadString(629789), 0, 0, 0, 0)
            Butt(29) = b.BuildCheckBox(StringTable.ReadString(629822), 0, 958, 0, "", 0, 0)
            b.Push(120, 220, True)
            Butt(140) = b.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
            ' All ten check boxes in slots 141 to 150 pass 0 and 1365 and differ only in label.
            Butt(141) = b.BuildCheckBox(StringTable.ReadString(112786), 0, 1365, 0, "", 0, 0)    'empty boxes for table
            Butt(142) = b.BuildCheckBox(StringTable.ReadString(640483), 0, 1365, 0, "", 0, 0)
            Butt(143) = b.BuildCheckBox(StringTable.ReadString(193483), 0, 1365, 0, "", 0, 0)
            Butt(144) = b.BuildCheckBox(StringTable.ReadString(640504), 0, 1365, 0, "", 0, 0)
            Butt(145) = b.BuildCheckBox(StringTable.ReadString(568670), 0, 1365, 0, "", 0, 0)
            Butt(146) = b.BuildCheckBox(StringTable.ReadString(227184), 0, 1365, 0, "", 0, 0)
            Butt(147) = b.BuildCheckBox(StringTable.ReadString(640533), 0, 1365, 0, "", 0, 0)
            Butt(148) = b.BuildCheckBox(StringTable.ReadString(640626), 0, 1365, 0, "", 0, 0)
            Butt(149) = b.BuildCheckBox(StringTable.ReadString(640719), 0, 1365, 0, "", 0, 0)
            Butt(150) = b.BuildCheckBox(StringTable.ReadString(640796), 0, 1365, 0, "", 0, 0)
            ' BuildSection receives the next thirteen consecutive slots, 151 to 163, together with
            ' the array and the layout state. The last one equals TotalButtons, so the range and
            ' the bound must change together.
            ReportPages.BuildSection(151, 152, 153, 154, 155, 156, 157, 158, 159, 160, 161, 162, 163, Butt, b, False, False)
            '**********
            'SCREEN 150
        ElseIf (ScreenNumber = 150) Then
            'These Assignments are constant. . . input the Screen Name and # of Buttons.
            ScreenName = StringTable.ReadString(579434)
            ' The screen name uses the same string ID as screen 147. The bound 221 again equals
            ' the last slot passed to BuildSection at the end.
            TotalButtons = 221
            ReDim Butt(TotalButtons)
            ' This Push takes four arguments, with -4 in third place. The later Push calls in this
            ' branch pass -2 and -1 the same way, while the rest use two arguments.
            b.Push(165, 200, -4, True)
            Butt(160) = b.BuildHeadingPanel(StringTable.ReadString(627549), 0, 0, 0)
            '
            'Block Row 4
            Butt(1) = b.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(640841), StringTable.ReadString(574452), 1534, 0, 0, 0, "", 0, 0, 0)
            Butt(2) = b.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(640890), StringTable.ReadString(574783), 1533, 0, 0, 0, "", 0, 0, 0)
            Butt(10) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(640931), StringTable.ReadString(119942), 637, 1540, 110, 0, 0, "", 0, 0, 0)
            Butt(163) = b.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
            Butt(8) = b.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 1491, 0, 0, 0, "", 0, 0, 0)

            Butt(161) = b.BuildHeadingPanel(StringTable.ReadString(626166), 0, 0, 0)

            Butt(3) = b.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(626197), StringTable.ReadString(574783), 1531, 0, 0, 0, "", 0, 0, 0)
            Butt(4) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(627619), StringTable.ReadString(28406), 264, 1530, 110, 0, 0, "", 0, 0, 0)
            Butt(5) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(640962), StringTable.ReadString(5922), 264, 1532, 110, 0, 0, "", 0, 0, 0)
            Butt(6) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(640995), 0, 633, 1529, 110, 0, 0, "", 0, 0, 0)
            Butt(162) = b.BuildHeadingPanel(StringTable.ReadString(608312), 0, 0, 0)
            Butt(7) = (b.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), 2267, 0, 0, 0, "", 0, 0, 0))
            Butt(164) = b.BuildHeadingPanel(StringTable.ReadString(641040), 0, 0, 0)
            Butt(165) = b.BuildSubHeadingPanel(StringTable.ReadString(641079), 0, 0, 0, 0)
            Butt(69) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(641166), 0, 638, 1541, 110, 0, 0, "", 0, 0, 0)
            Butt(70) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(641203), 0, 639, 1542, 110, 0, 0, "", 0, 0, 0)
            Butt(195) = b.BuildSubHeadingPanel(StringTable.ReadString(641222), 0, 0, 0, 0)
            '
            Butt(95) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(641295), 0, 1568, 2369, 360, 0, 0, StringTable.ReadString(641346), 0, 0, 0)
            ' The offset is computed from the builder's current Padding and LabelWidth plus 1. It
            ' follows any change the earlier calls made to those values.
            Butt(96) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(641373), StringTable.ReadString(20647), 66, 2370, 150, b.Padding + b.LabelWidth + 1, 75, "", 0, 0, 0)
            Butt(166) = b.BuildSubHeadingPanel(StringTable.ReadString(226861), 0, 0, 0, 0)
            '
            Butt(36) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(628499), 1, 276, 962, 170, 0, 0, "", 0, 0, 0)
            Butt(37) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(628534), StringTable.ReadString(93021), 277, 963, 110, 0, 0, "", 0, 0, 0)
            Butt(40) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(628569), 1, 275, 961, 110, 0, 0, "", 0, 0, 0)
            '
            b.Push(110, 110, -2, True)
            Butt(167) = b.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
            b.SaveState()
            ' The fourteen check boxes from here down to slot 62 all pass 1 and 226. Their slots
            ' are not consecutive, so screen order comes from call order alone.
            Butt(66) = b.BuildCheckBox(StringTable.ReadString(626544), 1, 226, 0, "", 0, 0)
            Butt(87) = b.BuildCheckBox(StringTable.ReadString(641406), 1, 226, 0, "", 0, 0)
            Butt(90) = b.BuildCheckBox(StringTable.ReadString(641449), 1, 226, 0, "", 0, 0)
            Butt(152) = b.BuildCheckBox(StringTable.ReadString(641492), 1, 226, 0, "", 0, 0)
            Butt(153) = b.BuildCheckBox(StringTable.ReadString(641533), 1, 226, 0, "", 0, 0)
            Butt(155) = b.BuildCheckBox(StringTable.ReadString(641600), 1, 226, 0, "", 0, 0)
            Butt(91) = b.BuildCheckBox(StringTable.ReadString(641653), 1, 226, 0, "", 0, 0)
            Butt(92) = b.BuildCheckBox(StringTable.ReadString(641722), 1, 226, 0, "", 0, 0)
            Butt(60) = b.BuildCheckBox(StringTable.ReadString(641801), 1, 226, 0, "", 0, 0)
            Butt(59) = b.BuildCheckBox(StringTable.ReadString(641890), 1, 226, 0, "", 0, 0)
            Butt(68) = b.BuildCheckBox(StringTable.ReadString(642015), 1, 226, 0, "", 0, 0)
            Butt(33) = b.BuildCheckBox(StringTable.ReadString(642094), 1, 226, 0, "", 0, 0)
            '
            Butt(61) = b.BuildCheckBox(StringTable.ReadString(642155), 1, 226, 0, "", 0, 0)
            Butt(62) = b.BuildCheckBox(StringTable.ReadString(642252), 1, 226, 0, "", 0, 0)
            '
            Butt(168) = b.BuildSubHeadingPanel(StringTable.ReadString(642277), 0, 0, 0, 0)
            Butt(63) = b.BuildCheckBox(StringTable.ReadString(642356), 0, 1577, 0, StringTable.ReadString(642419), 0, 0)
            ' Deactivate comes right after the slot-63 check box, so only slot 32 is built between
            ' it and Activate. Slot 39 below is built after Activate with the same offsets 300 and
            ' 145.
            b.Deactivate()
            '
            Butt(32) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(585343), StringTable.ReadString(6155), 651, 1576, 110, 300, 145, "", 0, 0, 0)
            '
            b.Activate()
            Butt(39) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(642438), StringTable.ReadString(582292), 1583, 2371, 110, 300, 145, "", 0, 0, 0)
            Butt(207) = b.BuildHeadingPanel(StringTable.ReadString(579400), 0, 0, 0)
            Butt(84) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(578558), 9, 142, 0, 0, 0, "", 0, 0, 0)
            Butt(171) = b.BuildHeadingPanel(StringTable.ReadString(642477), 0, 0, 0)
            Butt(34) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(119981), StringTable.ReadString(626947), 247, 913, 320, 0, 0, "", 0, 0, 0)
            Butt(11) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(626962), StringTable.ReadString(626975), 248, 914, 320, 0, 0, "", 0, 0, 0)
            '

            b.Push(115, 110)
            Butt(169) = b.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
            ' SetPosition2 appears only in this branch, with 75, before the slot-19 list that the
            ' 141–145 branch builds without it.
            b.SetPosition2(75)
            Butt(19) = b.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
            Butt(170) = b.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
            Butt(18) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(626962), StringTable.ReadString(28406), 72, 1518, 0, 0, 0, "", 0, 0, 0)
            Butt(35) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(598150), StringTable.ReadString(28409), 72, 1518, 0, 0, 0, "", 0, 0, 0)
            Butt(85) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(577101), StringTable.ReadString(20638), 72, 1518, 0, 0, 0, "", 0, 0, 0)
            Butt(79) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(626984), StringTable.ReadString(20632), 72, 1518, 0, 0, 0, "", 0, 0, 0)
            '**** square up last rows ****
            b.Push(110, 110)
            Butt(172) = b.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
            ' This repeats screen 147's two-column sequence with cursor top 328. The command pairs
            ' are 45 with 46, 49 with 50 and 53 with 54.
            b.SaveState()
            Butt(64) = b.BuildCheckBox(StringTable.ReadString(642592), 1, 226, 0, "", 0, 0)
            Butt(45) = b.BuildLineCommand(KMPlotFileModule.PlotKind.NoElement, 46, Butt, 0)
            Butt(65) = b.BuildCheckBox(StringTable.ReadString(642669), 0, 226, 0, "", 0, 0)
            Butt(49) = b.BuildLineCommand(KMPlotFileModule.PlotKind.HeaderText, 50, Butt, 0)
            b.CaptureSnapshot(True)
            b.RestoreState()
            b.SetCursorTop(328)
            Butt(21) = b.BuildCheckBox(StringTable.ReadString(629575), 0, 226, 0, "", 0, 0)
            Butt(53) = b.BuildLineCommand(KMPlotFileModule.PlotKind.FooterText, 54, Butt, 0)
            ' A spacer of -10 sits between the footer command and the slot-17 combo. Slot 100 is
            ' not in the AddExtra list below, while every other slot in this column is.
            Butt(100) = b.BuildSpacer(-10)
            Butt(17) = b.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(11698), StringTable.ReadString(6155), 66, 918, 0, 0, 0, "", 0, 0, 0)
            b.RestoreSnapshot(True)
            ' AddExtra runs after RestoreSnapshot here, the reverse of screen 147's order, and
            ' lists slots 64 through 17 in build order.
            b.AddExtra(New Integer() {64, 45, 46, 65, 49, 50, 21, 53, 54, 17})
            Butt(206) = b.BuildSubHeadingPanel(StringTable.ReadString(629608), 0, 0, 0, 0)
            Butt(24) = b.BuildCheckBox(StringTable.ReadString(629639), 1, 956, 0, "", 0, 0)
            Butt(25) = b.BuildCheckBox(StringTable.ReadString(642732), 1, 957, 0, "", 0, 0)
            Butt(174) = b.BuildSubHeadingPanel(StringTable.ReadString(629789), 0, 0, 0, 0)
            Butt(26) = b.BuildCheckBox(StringTable.ReadString(629822), 0, 958, 0, "", 0, 0)
            ' The last Push passes -1 and True before the table group.
            b.Push(120, 220, -1, True)
            Butt(204) = b.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
            Butt(205) = b.BuildSubHeadingPanel(StringTable.ReadString(630305), 0, 0, 0, 0)
            Butt(111) = b.BuildCheckBox(StringTable.ReadString(642765), 0, 1365, 0, "", 0, 0)    'empty boxes for table
            Butt(112) = b.BuildCheckBox(StringTable.ReadString(642794), 0, 1365, 0, "", 0, 0)
            Butt(113) = b.BuildCheckBox(StringTable.ReadString(642821), 0, 1365, 0, "", 0, 0)
            Butt(114) = b.BuildCheckBox(StringTable.ReadString(642850), 0, 1365, 0, "", 0, 0)
            Butt(115) = b.BuildCheckBox(StringTable.ReadString(642897), 0, 1365, 0, "", 0, 0)
            Butt(116) = b.BuildCheckBox(StringTable.ReadString(642966), 0, 1365, 0, "", 0, 0)
            Butt(117) = b.BuildCheckBox(StringTable.ReadString(643035), 0, 1365, 0, "", 0, 0)
            Butt(118) = b.BuildCheckBox(StringTable.ReadString(643082), 0, 1365, 0, "", 0, 0)
            Butt(119) = b.BuildCheckBox(StringTable.ReadString(643147), 0, 1365, 0, "", 0, 0)
            Butt(120) = b.BuildCheckBox(StringTable.ReadString(643234), 0, 1365, 0, "", 0, 0)
            Butt(208) = b.BuildSubHeadingPanel(StringTable.ReadString(630843), 0, 0, 0, 0)
            Butt(122) = b.BuildCheckBox(StringTable.ReadString(643321), 0, 1365, 0, "", 0, 0)
            ' Slot 122 is built before slot 121, so slot numbers do not give screen order here
            ' either.
            Butt(121) = b.BuildCheckBox(StringTable.ReadString(643356), 0, 1365, 0, "", 0, 0)
            Butt(123) = b.BuildCheckBox(StringTable.ReadString(643389), 0, 1365, 0, "", 0, 0)
            Butt(124) = b.BuildCheckBox(StringTable.ReadString(643424), 0, 1365, 0, "", 0, 0)
            Butt(125) = b.BuildCheckBox(StringTable.ReadString(643477), 0, 1365, 0, "", 0, 0)
            Butt(126) = b.BuildCheckBox(StringTable.ReadString(643552), 0, 1365, 0, "", 0, 0)
            ' BuildSection receives slots 209 to 221, and 221 matches the bound set at the top of
            ' this branch.
            ReportPages.BuildSection(209, 210, 211, 212, 213, 214, 215, 216, 217, 218, 219, 220, 221, Butt, b, False, False)
        End If

    End Sub

End Module
End Namespace
