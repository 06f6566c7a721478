' Fills a string array with the layout commands for one of ten report screens, chosen by
' screenType, and hands back a caption and the array's upper bound with it. All the work happens
' in one Select Case inside BuildScreen. Each branch resizes the caller's array, then calls
' builder methods on the passed LayoutState in a fixed order and stores each returned string at a
' hard-coded index. The LayoutState is the only shared state, so the order of its calls is part of
' each screen's layout, and each SaveState, SavePosition, CaptureSnapshot and Deactivate in a
' branch is matched by its counterpart later in that branch. Labels and defaults come from
' StringTable by numeric id, and six branches end by passing thirteen consecutive indices to
' ReportPages.BuildSection. A screenType outside 1 to 10 leaves every argument as it was.
Namespace Reporting
    ''' <summary>
    ''' Has no fields and only one procedure, so nothing carries over between calls except what the
    ''' caller keeps in the LayoutState and in the returned array.
    ''' </summary>
    Module ScreenLayouts

        ''' <summary>
        ''' Every parameter is ByRef. screenType is only read. caption, upperBound and commands are
        ''' overwritten whenever screenType matches a case, and layout changes only through its own
        ''' methods. The procedure never creates or replaces the LayoutState, so the caller must
        ''' pass one that is ready to receive controls.
        ''' </summary>
        Public Sub BuildScreen(ByRef screenType As Integer, ByRef caption As String, ByRef upperBound As Integer, ByRef commands() As String, ByRef layout As PanelLoader.LayoutState)
            ' Scratch string for the repeated item lists. Each group sets it back to "" before its
            ' loop, so a value list never picks up entries appended for the group before it. Case
            ' 6 appends seven copies instead of nine.
            Dim columnList As String
            ' Column geometry for case 1 only. Case 2 has an identical set with a 2 suffix, so a
            ' change to one screen's column positions has to be made in both places to keep the
            ' two screens matching.
            Dim titleLeft As Integer
            Dim listLeft As Integer
            Dim valueListLeft As Integer
            Dim listTitleLeft As Integer
            Dim valueTitleLeft As Integer
            Dim listWidth As Integer
            Dim valueListWidth As Integer
            Dim comboWidth As Integer
            ' Counters for the ten repeat loops in case 1, one per axis group. Their values are
            ' not read after the loops end.
            Dim xLeftIndex As Integer
            Dim yLeftIndex As Integer
            Dim xRightIndex As Integer
            Dim yRightIndex As Integer
            Dim y2LeftIndex As Integer
            Dim y2RightIndex As Integer
            Dim y3LeftIndex As Integer
            Dim y3RightIndex As Integer
            Dim y4LeftIndex As Integer
            Dim y4RightIndex As Integer
            ' The case 2 copies of the geometry and loop counters. They are assigned the same
            ' numbers as the case 1 set.
            Dim titleLeft2 As Integer
            Dim listLeft2 As Integer
            Dim valueListLeft2 As Integer
            Dim listTitleLeft2 As Integer
            Dim valueTitleLeft2 As Integer
            Dim listWidth2 As Integer
            Dim valueListWidth2 As Integer
            Dim comboWidth2 As Integer
            Dim xLeftIndex2 As Integer
            Dim yLeftIndex2 As Integer
            Dim xRightIndex2 As Integer
            Dim yRightIndex2 As Integer
            Dim y2LeftIndex2 As Integer
            Dim y2RightIndex2 As Integer
            Dim y3LeftIndex2 As Integer
            Dim y3RightIndex2 As Integer
            Dim y4LeftIndex2 As Integer
            Dim y4RightIndex2 As Integer
            ' Counters for the single repeat loop of case 5 (nine passes) and of case 6 (seven
            ' passes).
            Dim fitIndex As Integer
            Dim axisIndex As Integer

            ' There is no Case Else, so an unknown screenType returns with caption, upperBound,
            ' commands and layout all unchanged. A caller that reuses its variables between calls
            ' would still see the previous screen's values.
            Select Case screenType
                Case 1
                    ' Cases 1 and 2 read the same caption id, so the two screens share a title and
                    ' differ only in their controls.
                    caption = StringTable.ReadString(574063)
                    ' 173 gives 174 slots, numbered 0 to 173. The highest index written in this
                    ' case is 170 (the value column title), so slots 171 to 173 stay Nothing.
                    ' Raising any hard-coded index above 173 without raising this value would
                    ' throw IndexOutOfRangeException at run time.
                    upperBound = 173
                    ' ReDim without Preserve discards the caller's array and allocates a fresh one
                    ' filled with Nothing. It must run before the first commands(i) assignment,
                    ' and this new array is the one later passed to BuildPlotCommand.
                    ReDim commands(upperBound)

                    'Sheet1 SCATTER PLOT
                    layout.Push(28, 200, True)
                    ' Left offset used only by the first of the three label titles; the other two
                    ' are derived from the list positions below.
                    titleLeft = 60
                    listLeft = 300
                    valueListLeft = 410
                    ' Each column title sits two units left of its column: 300 − 2 = 298 for the
                    ' list title and 410 − 2 = 408 for the value title.
                    listTitleLeft = listLeft - 2
                    valueTitleLeft = valueListLeft - 2
                    listWidth = 100
                    valueListWidth = 217
                    ' The combos under each value list are 217 − 17 = 200 wide. They are placed at
                    ' valueTitleLeft (408), so they line up with the value title rather than with
                    ' the list at 410.
                    comboWidth = valueListWidth - 17

                    ' Indices do not follow build order: the first heading goes to 142 and the
                    ' first input to 1. An index therefore names a control, not its position on
                    ' screen, and any lookup by index has to use these exact numbers.
                    commands(142) = layout.BuildHeadingPanel(StringTable.ReadString(574140), 0, 0, 0)
                    ' Case 2 makes this same call with 0 instead of 3 as the fifth argument; every
                    ' other argument matches.
                    commands(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(574177), StringTable.ReadString(574220), 1148, 3, 420, 0, 145, "", 0, 0)
                    commands(143) = layout.BuildHeadingPanel(StringTable.ReadString(574283), 0, 0, 0)
                    ' This title and the two built inside the Deactivate/Activate pair after it
                    ' form the header for the axis groups, at 60, 298 and 408. They occupy slots
                    ' 168 to 170 here and 171 to 173 in case 2.
                    commands(168) = layout.BuildLabelTitle(StringTable.ReadString(574324), titleLeft, 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(169) = layout.BuildLabelTitle(StringTable.ReadString(65868), listTitleLeft, 0, 0, 0)
                    commands(170) = layout.BuildLabelTitle(StringTable.ReadString(574357), valueTitleLeft, 0, 0, 0)
                    layout.Activate() 'End flow

                    'X Left Lists
                    columnList = ""
                    ' Appends the same StringTable entry nine times with no separator, so
                    ' columnList ends up as nine copies of that entry back to back; an entry of
                    ' length n gives 9n characters. Only the form produced by JoinColumnNames
                    ' reaches the value list.
                    For xLeftIndex = 1 To 9
                        columnList = columnList & StringTable.ReadString(574382)
                    Next xLeftIndex

                    ' First of ten axis groups that share one shape: a text box, then a list and a
                    ' value list built inside a Deactivate/Activate pair, then three combos. Count
                    ' the groups k = 0 to 9 in the order X Left, Y Left, X Right, Y Right, Y2
                    ' Left, Y2 Right, Y3 Left, Y3 Right, Y4 Left, Y4 Right. Group k stores its
                    ' text box at 2 + 3k, its lists at 3 + 3k and 4 + 3k, and its combos at 34 +
                    ' 4k to 36 + 4k. For k = 9 that gives 29, 30, 31 and 70 to 72.
                    commands(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574401), StringTable.ReadString(574452), 256, 0, 0, 0, StringTable.ReadString(574493), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' The narrow list takes a fixed StringTable entry as its items and uses
                    ' listWidth 100 at listLeft 300. The value list beside it takes the joined
                    ' columnList and uses 217 at 410. Both reuse the same two label ids in all ten
                    ' groups.
                    commands(3) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, listWidth, listLeft, 1, StringTable.ReadString(574529), 0, 0, 0)
                    ' JoinColumnNames receives columnList and an empty second argument. Because
                    ' columnList was rebuilt just above, this value list gets only this group's
                    ' repeats.
                    commands(4) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth, valueListLeft, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    ' Only the first combo of each trio passes a default text; the other two pass
                    ' "". The index after each trio (37, 41, 45 and so on up to 69) is never
                    ' written in this case.
                    commands(34) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(35) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(36) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)

                    'Y Left Lists
                    columnList = ""
                    For yLeftIndex = 1 To 9
                        columnList = columnList & StringTable.ReadString(574713)
                    Next yLeftIndex
                    ' Group k = 1: text box 5, lists 6 and 7, combos 38 to 40. From here on every
                    ' group's text box passes the same second id, whereas the X Left text box
                    ' passes a different one.
                    commands(5) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574732), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(574846), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' The same list call as in the X Left group except for the item string, which
                    ' changes from group to group.
                    commands(6) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, listWidth, listLeft, 1, StringTable.ReadString(574855), 0, 0, 0)
                    commands(7) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth, valueListLeft, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    ' The same combo trio as in the X Left group, moved four indices up to 38, 39
                    ' and 40.
                    commands(38) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(39) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(40) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)

                    'X Right Lists
                    columnList = ""
                    For xRightIndex = 1 To 9
                        columnList = columnList & StringTable.ReadString(574864)
                    Next xRightIndex
                    ' Group k = 2: text box 8, lists 9 and 10, combos 42 to 44.
                    commands(8) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574883), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(574934), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(9) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, listWidth, listLeft, 1, StringTable.ReadString(574943), 0, 0, 0)
                    commands(10) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth, valueListLeft, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(42) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(43) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(44) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)

                    'Y Right Lists
                    columnList = ""
                    For yRightIndex = 1 To 9
                        columnList = columnList & StringTable.ReadString(574954)
                    Next yRightIndex
                    ' Group k = 3: text box 11, lists 12 and 13, combos 46 to 48.
                    commands(11) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574973), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575024), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(12) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, listWidth, listLeft, 1, StringTable.ReadString(575035), 0, 0, 0)
                    commands(13) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth, valueListLeft, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(46) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(47) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(48) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)

                    'Y2 Left Lists
                    columnList = ""
                    For y2LeftIndex = 1 To 9
                        columnList = columnList & StringTable.ReadString(575046)
                    Next y2LeftIndex
                    ' Group k = 4: text box 14, lists 15 and 16, combos 50 to 52.
                    commands(14) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575065), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575116), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(15) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, listWidth, listLeft, 1, StringTable.ReadString(575127), 0, 0, 0)
                    commands(16) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth, valueListLeft, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(50) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(51) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(52) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)

                    'Y2 Right Lists
                    columnList = ""
                    For y2RightIndex = 1 To 9
                        columnList = columnList & StringTable.ReadString(575138)
                    Next y2RightIndex
                    ' Group k = 5: text box 17, lists 18 and 19, combos 54 to 56.
                    commands(17) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575157), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575208), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(18) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, listWidth, listLeft, 1, StringTable.ReadString(575219), 0, 0, 0)
                    commands(19) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth, valueListLeft, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(54) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(55) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(56) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)

                    'Y3 Left Lists
                    columnList = ""
                    For y3LeftIndex = 1 To 9
                        columnList = columnList & StringTable.ReadString(575230)
                    Next y3LeftIndex
                    ' Group k = 6: text box 20, lists 21 and 22, combos 58 to 60.
                    commands(20) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575249), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575300), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(21) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, listWidth, listLeft, 1, StringTable.ReadString(575311), 0, 0, 0)
                    commands(22) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth, valueListLeft, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(58) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(59) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(60) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)

                    'Y3 Right Lists
                    columnList = ""
                    For y3RightIndex = 1 To 9
                        columnList = columnList & StringTable.ReadString(575322)
                    Next y3RightIndex
                    ' Group k = 7: text box 23, lists 24 and 25, combos 62 to 64.
                    commands(23) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575341), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575392), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(24) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, listWidth, listLeft, 1, StringTable.ReadString(575403), 0, 0, 0)
                    commands(25) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth, valueListLeft, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(62) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(63) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(64) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)

                    'Y4 Left Lists
                    columnList = ""
                    For y4LeftIndex = 1 To 9
                        columnList = columnList & StringTable.ReadString(575414)
                    Next y4LeftIndex
                    ' Group k = 8: text box 26, lists 27 and 28, combos 66 to 68.
                    commands(26) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575433), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575484), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(27) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, listWidth, listLeft, 1, StringTable.ReadString(575495), 0, 0, 0)
                    commands(28) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth, valueListLeft, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(66) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(67) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(68) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)

                    'Y4 Right Lists
                    columnList = ""
                    For y4RightIndex = 1 To 9
                        columnList = columnList & StringTable.ReadString(575506)
                    Next y4RightIndex
                    ' Group k = 9, the last: text box 29, lists 30 and 31, combos 70 to 72.
                    ' Continuing the pattern would give a text box at 32 and lists at 33 and 34,
                    ' but 34 is already the X Left group's first combo, so another group would
                    ' need indices chosen by hand.
                    commands(29) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575525), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575580), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(30) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, listWidth, listLeft, 1, StringTable.ReadString(575591), 0, 0, 0)
                    commands(31) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth, valueListLeft, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(70) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(71) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)
                    commands(72) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth, valueTitleLeft, 20, "", 0, 0, 0)

                    'Sheet1 BACKGROUND
                    layout.Push(110, 110)
                    ' Background group: four checkboxes at 77 to 80 with identical numeric
                    ' arguments (1, 226) and different labels. Case 2 builds the same block
                    ' without 79.
                    commands(155) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    commands(77) = layout.BuildCheckBox(StringTable.ReadString(575631), 1, 226, 0, "", 0, 0)
                    commands(78) = layout.BuildCheckBox(StringTable.ReadString(575676), 1, 226, 0, "", 0, 0)
                    commands(79) = layout.BuildCheckBox(StringTable.ReadString(575729), 1, 226, 0, "", 0, 0)
                    commands(80) = layout.BuildCheckBox(StringTable.ReadString(575770), 1, 226, 0, "", 0, 0)

                    ' Sub heading at 156. The combo and checkbox under it are grouped by the
                    ' Deactivate/Activate pair.
                    commands(156) = layout.BuildSubHeadingPanel(StringTable.ReadString(575805), 0, 0, 0, 0)

                    'additional settings
                    commands(73) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(575836), StringTable.ReadString(575861), 9, 1017, 0, 0, 90, "", 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(110) = layout.BuildCheckBox(StringTable.ReadString(575870), 0, 1556, 290, "", 0, 0)
                    layout.Activate() 'End flow

                    'ADVANCED box
                    commands(158) = layout.BuildHeadingPanel(StringTable.ReadString(575897), 0, 0, 0)
                    ' SaveState is taken right after the heading at 158. After the seven
                    ' checkboxes of the first column (82 to 84 and 135 to 138), RestoreState
                    ' brings the layout back to this same starting state for the second column.
                    layout.SaveState()
                    commands(82) = layout.BuildCheckBox(StringTable.ReadString(575998), 0, 1344, 0, "", 0, 0)
                    commands(83) = layout.BuildCheckBox(StringTable.ReadString(576053), 0, 1345, 0, "", 0, 0)
                    commands(84) = layout.BuildCheckBox(StringTable.ReadString(576112), 0, 1346, 0, "", 0, 0)
                    commands(135) = layout.BuildCheckBox(StringTable.ReadString(576139), 0, 1596, 0, "", 0, 0)
                    commands(136) = layout.BuildCheckBox(StringTable.ReadString(576212), 0, 1597, 0, "", 0, 0)
                    commands(137) = layout.BuildCheckBox(StringTable.ReadString(576297), 0, 1598, 0, "", 0, 0)
                    commands(138) = layout.BuildCheckBox(StringTable.ReadString(576382), 0, 1599, 0, "", 0, 0)

                    ' SavePosition runs after RestoreState, so the point it records is the shared
                    ' start of both columns, not the end of the first. The RestorePosition that
                    ' follows AddExtra goes back to that recorded point.
                    layout.RestoreState()
                    layout.SavePosition()
                    ' The second column starts 330 from the restored cursor. Cases 2, 3 and 5 use
                    ' the same 330, and case 4 uses 320.
                    layout.SetCursorTop(330)
                    ' Second column of six checkboxes: 85, 140, 86, 87, 88 and 141. Their ids are
                    ' 1347 and 1349 to 1351, with 1600 and 1601 mixed in. Case 5 builds an extra
                    ' one with 1348 in this column.
                    commands(85) = layout.BuildCheckBox(StringTable.ReadString(576443), 0, 1347, 0, "", 0, 0)
                    commands(140) = layout.BuildCheckBox(StringTable.ReadString(576478), 0, 1600, 0, "", 0, 0)
                    commands(86) = layout.BuildCheckBox(StringTable.ReadString(576559), 0, 1349, 0, "", 0, 0)
                    commands(87) = layout.BuildCheckBox(StringTable.ReadString(576594), 0, 1350, 0, "", 0, 0)
                    commands(88) = layout.BuildCheckBox(StringTable.ReadString(576623), 0, 1351, 0, "", 0, 0)
                    ' After this the button goes to slot 130, and AddExtra receives the fourteen
                    ' indices built since SaveState, in build order: seven, then six, then the
                    ' button. A checkbox added to either column needs its index added to that list
                    ' as well.
                    commands(141) = layout.BuildCheckBox(StringTable.ReadString(576658), 0, 1601, 0, "", 0, 0)

                    'ADVANCED BUTTON
                    commands(130) = layout.BuildCheckBox(StringTable.ReadString(576751), 0, 28, 0, "", 0, 0)
                    'stop the new objects from overlapping
                    layout.AddExtra(New Integer() {82, 83, 84, 135, 136, 137, 138, 85, 140, 86, 87, 88, 141, 130})
                    'ADVANCED INTERVALS
                    layout.RestorePosition()

                    ' This sub heading is built after RestorePosition, so where it lands depends
                    ' on the recorded position and on what AddExtra registered for the two
                    ' columns.
                    commands(159) = layout.BuildSubHeadingPanel(StringTable.ReadString(576818), 0, 0, 0, 0)

                    'alt marker
                    commands(89) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(576891), StringTable.ReadString(575861), 9, 1018, 0, 0, 75, "", 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(111) = layout.BuildCheckBox(StringTable.ReadString(576910), 0, 1553, 275, "", 0, 0)
                    layout.Activate() 'End flow

                    'Sheet2 BACKGROUND
                    layout.Push(180, 120)
                    ' Heading 157 opens the results group after Push(180, 120).
                    commands(157) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)

                    'Sheet2 RESULTS
                    commands(122) = layout.BuildAutoDecimalLine(StringTable.ReadString(576960), ZENDEZO.Enums._DecimalsNew.Auto_Single, 1607, 76, 0, 0, 0)
                    commands(123) = layout.BuildAutoDecimalLine(StringTable.ReadString(577005), ZENDEZO.Enums._DecimalsNew.Auto_Single, 1607, 76, 0, 0, 0)
                    commands(124) = layout.BuildAutoDecimalLine(StringTable.ReadString(577062), ZENDEZO.Enums._DecimalsNew.Five, 1607, 76, 0, 0, 0)
                    commands(125) = layout.BuildAutoDecimalLine(StringTable.ReadString(577101), ZENDEZO.Enums._DecimalsNew.Four, 1607, 76, 0, 0, 0)
                    commands(126) = layout.BuildAutoDecimalLine(StringTable.ReadString(577134), ZENDEZO.Enums._DecimalsNew.Auto_Single, 1607, 76, 0, 0, 0)

                    'Sheet2 BACKGROUND
                    layout.Push(100, 120)
                    ' Heading 96 starts the final group: a checkbox, two label titles, two plot
                    ' commands and the design list.
                    commands(96) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)

                    'Sheet2 CONCLUSION
                    commands(81) = layout.BuildCheckBox(StringTable.ReadString(577192), 1, 226, 0, "", 0, 0)

                    'Sheet2 REPORT RESULT
                    commands(104) = layout.BuildLabelTitle(StringTable.ReadString(577219), 0, 0, 0, 0)

                    layout.Deactivate() 'Start flow left
                    ' The second title sits at 207 and is grouped with title 104 by the
                    ' Deactivate/Activate pair around it. The second plot command below passes 210
                    ' where the first passes 0.
                    commands(105) = layout.BuildLabelTitle(StringTable.ReadString(577260), 207, 0, 0, 0)
                    layout.Activate() 'End flow

                    'REPORT BUTTON
                    commands(94) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, 95, commands, 2, 0, 0, 1, 1, 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Each BuildPlotCommand receives the whole commands array and a second index
                    ' one above its own slot: 95 for 94 and 103 for 102. Neither 95 nor 103 is
                    ' assigned anywhere else in case 1, so those indices should stay free. The
                    ' same +1 pairing holds for every plot and scatter command in this procedure.
                    commands(102) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 103, commands, 2, 210, 0, 1, 1, 0, 0, 0)
                    layout.Activate() 'End flow

                    ' DESIGN BUTTON
                    commands(93) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577301), 1, 141, 259, 0, 0, 0, "", 0, 0, 0)

                ' Builds the same kind of screen as case 1, with these changes: an extra heading
                ' and multi-line input (144 and 130), lists with other ids and item strings, an
                ' intercepts group (145 and 131 to 133), one fewer background checkbox and one
                ' fewer result line, and shifted indices for several headings, the title row and
                ' the button. A control shared with case 1 has to be edited in both branches.
                Case 2
                    caption = StringTable.ReadString(574063)
                    ' 176 gives 177 slots. The highest index written is 173, three more than in
                    ' case 1, because the title row moved to 171 to 173.
                    upperBound = 176
                    ' As in case 1 the array is replaced outright, so no string from an earlier
                    ' build survives.
                    ReDim commands(upperBound)

                    'Sheet1 SCATTER PLOT
                    layout.Push(28, 200, True)
                    titleLeft2 = 60
                    listLeft2 = 300
                    valueListLeft2 = 410
                    listTitleLeft2 = listLeft2 - 2
                    valueTitleLeft2 = valueListLeft2 - 2
                    listWidth2 = 100
                    valueListWidth2 = 217
                    ' Same arithmetic as case 1: titles at 298 and 408, and combos 200 wide.
                    comboWidth2 = valueListWidth2 - 17

                    commands(142) = layout.BuildHeadingPanel(StringTable.ReadString(574140), 0, 0, 0)
                    ' Passes 0 as the fifth argument where case 1 passes 3.
                    commands(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(574177), StringTable.ReadString(574220), 1148, 0, 420, 0, 145, "", 0, 0)
                    commands(144) = layout.BuildHeadingPanel(StringTable.ReadString(577332), 0, 0, 0)
                    ' Takes index 130, which case 1 uses for its advanced button; this is why case
                    ' 2 stores that button at 134.
                    commands(130) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(577379), StringTable.ReadString(574783), 1299, 0, 420, 0, 145, "", 0, 0)
                    commands(143) = layout.BuildHeadingPanel(StringTable.ReadString(574283), 0, 0, 0)
                    ' The title row is at 171 to 173 instead of case 1's 168 to 170.
                    commands(171) = layout.BuildLabelTitle(StringTable.ReadString(574324), titleLeft2, 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(172) = layout.BuildLabelTitle(StringTable.ReadString(65868), listTitleLeft2, 0, 0, 0)
                    commands(173) = layout.BuildLabelTitle(StringTable.ReadString(574357), valueTitleLeft2, 0, 0, 0)
                    layout.Activate() 'End flow

                    'X Left Lists
                    columnList = ""
                    ' The same loop as case 1's X Left group, reading the same entry nine times.
                    For xLeftIndex2 = 1 To 9
                        columnList = columnList & StringTable.ReadString(574382)
                    Next xLeftIndex2

                    commands(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574401), StringTable.ReadString(574452), 256, 0, 0, 0, StringTable.ReadString(574493), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Differs from case 1's list in two numbers (162 and 965 instead of 160 and
                    ' 257) and in its item string. The value list beside it is the same call as in
                    ' case 1, apart from the variable names.
                    commands(3) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 162, 965, listWidth2, listLeft2, 1, StringTable.ReadString(577424), 0, 0, 0)
                    commands(4) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth2, valueListLeft2, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(34) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(35) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(36) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)

                    'Y Left Lists
                    columnList = ""
                    For yLeftIndex2 = 1 To 9
                        columnList = columnList & StringTable.ReadString(574713)
                    Next yLeftIndex2
                    commands(5) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574732), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(574846), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' The same 162/965 list as in the X Left group, with its own item string. The
                    ' group's indices match case 1 exactly: 5, 6, 7 and 38 to 40.
                    commands(6) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 162, 965, listWidth2, listLeft2, 1, StringTable.ReadString(577439), 0, 0, 0)
                    commands(7) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth2, valueListLeft2, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(38) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(39) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(40) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)

                    'X Right Lists
                    columnList = ""
                    For xRightIndex2 = 1 To 9
                        columnList = columnList & StringTable.ReadString(574864)
                    Next xRightIndex2
                    commands(8) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574883), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(574934), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Indices 8, 9, 10 and 42 to 44, as in case 1.
                    commands(9) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 162, 965, listWidth2, listLeft2, 1, StringTable.ReadString(577454), 0, 0, 0)
                    commands(10) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth2, valueListLeft2, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(42) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(43) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(44) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)

                    'Y Right Lists
                    columnList = ""
                    For yRightIndex2 = 1 To 9
                        columnList = columnList & StringTable.ReadString(574954)
                    Next yRightIndex2
                    commands(11) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574973), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575024), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Indices 11, 12, 13 and 46 to 48, as in case 1.
                    commands(12) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 162, 965, listWidth2, listLeft2, 1, StringTable.ReadString(577473), 0, 0, 0)
                    commands(13) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth2, valueListLeft2, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(46) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(47) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(48) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)

                    'Y2 Left Lists
                    columnList = ""
                    For y2LeftIndex2 = 1 To 9
                        columnList = columnList & StringTable.ReadString(575046)
                    Next y2LeftIndex2
                    commands(14) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575065), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575116), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Indices 14, 15, 16 and 50 to 52, as in case 1.
                    commands(15) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 162, 965, listWidth2, listLeft2, 1, StringTable.ReadString(577492), 0, 0, 0)
                    commands(16) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth2, valueListLeft2, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(50) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(51) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(52) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)

                    'Y2 Right Lists
                    columnList = ""
                    For y2RightIndex2 = 1 To 9
                        columnList = columnList & StringTable.ReadString(575138)
                    Next y2RightIndex2
                    commands(17) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575157), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575208), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Indices 17, 18, 19 and 54 to 56, as in case 1.
                    commands(18) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 162, 965, listWidth2, listLeft2, 1, StringTable.ReadString(577511), 0, 0, 0)
                    commands(19) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth2, valueListLeft2, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(54) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(55) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(56) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)

                    'Y3 Left Lists
                    columnList = ""
                    For y3LeftIndex2 = 1 To 9
                        columnList = columnList & StringTable.ReadString(575230)
                    Next y3LeftIndex2
                    commands(20) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575249), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575300), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Indices 20, 21, 22 and 58 to 60, as in case 1.
                    commands(21) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 162, 965, listWidth2, listLeft2, 1, StringTable.ReadString(577530), 0, 0, 0)
                    commands(22) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth2, valueListLeft2, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(58) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(59) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(60) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)

                    'Y3 Right Lists
                    columnList = ""
                    For y3RightIndex2 = 1 To 9
                        columnList = columnList & StringTable.ReadString(575322)
                    Next y3RightIndex2
                    commands(23) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575341), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575392), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Indices 23, 24, 25 and 62 to 64, as in case 1.
                    commands(24) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 162, 965, listWidth2, listLeft2, 1, StringTable.ReadString(577549), 0, 0, 0)
                    commands(25) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth2, valueListLeft2, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(62) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(63) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(64) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)

                    'Y4 Left Lists
                    columnList = ""
                    For y4LeftIndex2 = 1 To 9
                        columnList = columnList & StringTable.ReadString(575414)
                    Next y4LeftIndex2
                    commands(26) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575433), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575484), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Indices 26, 27, 28 and 66 to 68, as in case 1.
                    commands(27) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 162, 965, listWidth2, listLeft2, 1, StringTable.ReadString(577568), 0, 0, 0)
                    commands(28) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth2, valueListLeft2, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(66) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(67) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(68) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)

                    'Y4 Right Lists
                    columnList = ""
                    For y4RightIndex2 = 1 To 9
                        columnList = columnList & StringTable.ReadString(575506)
                    Next y4RightIndex2
                    commands(29) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575525), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575580), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Indices 29, 30, 31 and 70 to 72, the last axis group.
                    commands(30) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 162, 965, listWidth2, listLeft2, 1, StringTable.ReadString(577587), 0, 0, 0)
                    commands(31) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574538), 0, 159, 262, valueListWidth2, valueListLeft2, 1, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(70) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574579), StringTable.ReadString(574618), 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(71) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574635), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)
                    commands(72) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(574674), "", 158, 263, comboWidth2, valueTitleLeft2, 20, "", 0, 0, 0)

                    'Y2 Intercepts
                    commands(145) = layout.BuildHeadingPanel(StringTable.ReadString(577606), 0, 0, 0)
                    ' SetPosition2(145) follows heading 145. Case 4's slider group makes the same
                    ' three control calls with identical arguments, storing them at 23 to 25
                    ' instead of 131 to 133.
                    layout.SetPosition2(145)
                    commands(131) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577645), 0, 161, 265, 120, 0, 0, "", 0, 0, 0)
                    commands(132) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(577682), StringTable.ReadString(577709), 266, 2, 420, 0, 0, "", 0, 0, 0, 0)
                    commands(133) = layout.BuildCheckBox(StringTable.ReadString(577716), 0, 267, 0, "", 0, 0)

                    'Sheet1 BACKGROUND
                    layout.Push(110, 110)
                    ' The background heading is at 158, the index case 1 gives its advanced
                    ' heading. That heading moves to 161 here, and the intervals sub heading moves
                    ' from 159 to 162.
                    commands(158) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    commands(77) = layout.BuildCheckBox(StringTable.ReadString(575631), 1, 226, 0, "", 0, 0)
                    commands(78) = layout.BuildCheckBox(StringTable.ReadString(575676), 1, 226, 0, "", 0, 0)
                    ' Index 79 is skipped, so this block has three checkboxes: 77, 78 and 80.
                    commands(80) = layout.BuildCheckBox(StringTable.ReadString(575770), 1, 226, 0, "", 0, 0)

                    ' Sub heading at 159 here, versus 156 in case 1.
                    commands(159) = layout.BuildSubHeadingPanel(StringTable.ReadString(575805), 0, 0, 0, 0)

                    'additional settings
                    commands(73) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(575836), StringTable.ReadString(575861), 9, 1017, 0, 0, 90, "", 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(110) = layout.BuildCheckBox(StringTable.ReadString(575870), 0, 1556, 290, "", 0, 0)
                    layout.Activate() 'End flow

                    'ADVANCED box
                    commands(161) = layout.BuildHeadingPanel(StringTable.ReadString(575897), 0, 0, 0)
                    ' The same two-column pattern as case 1: seven checkboxes after SaveState,
                    ' then RestoreState, SavePosition and an offset of 330 for the second six.
                    layout.SaveState()
                    commands(82) = layout.BuildCheckBox(StringTable.ReadString(575998), 0, 1344, 0, "", 0, 0)
                    commands(83) = layout.BuildCheckBox(StringTable.ReadString(576053), 0, 1345, 0, "", 0, 0)
                    commands(84) = layout.BuildCheckBox(StringTable.ReadString(576112), 0, 1346, 0, "", 0, 0)
                    commands(135) = layout.BuildCheckBox(StringTable.ReadString(576139), 0, 1596, 0, "", 0, 0)
                    commands(136) = layout.BuildCheckBox(StringTable.ReadString(576212), 0, 1597, 0, "", 0, 0)
                    commands(137) = layout.BuildCheckBox(StringTable.ReadString(576297), 0, 1598, 0, "", 0, 0)
                    commands(138) = layout.BuildCheckBox(StringTable.ReadString(576382), 0, 1599, 0, "", 0, 0)

                    layout.RestoreState()
                    layout.SavePosition()
                    layout.SetCursorTop(330)
                    commands(85) = layout.BuildCheckBox(StringTable.ReadString(576443), 0, 1347, 0, "", 0, 0)
                    commands(140) = layout.BuildCheckBox(StringTable.ReadString(576478), 0, 1600, 0, "", 0, 0)
                    commands(86) = layout.BuildCheckBox(StringTable.ReadString(576559), 0, 1349, 0, "", 0, 0)
                    commands(87) = layout.BuildCheckBox(StringTable.ReadString(576594), 0, 1350, 0, "", 0, 0)
                    commands(88) = layout.BuildCheckBox(StringTable.ReadString(576623), 0, 1351, 0, "", 0, 0)
                    commands(141) = layout.BuildCheckBox(StringTable.ReadString(576658), 0, 1601, 0, "", 0, 0)

                    'WORKAROUND FOR 944!
                    commands(134) = layout.BuildCheckBox(StringTable.ReadString(576751), 0, 28, 0, "", 0, 0)
                    ' The same list as case 1's apart from the last entry, 134, where this case
                    ' stores the button because 130 is taken.
                    layout.AddExtra(New Integer() {82, 83, 84, 135, 136, 137, 138, 85, 140, 86, 87, 88, 141, 134})

                    'ADVANCED INTERVALS
                    layout.RestorePosition()

                    ' Sub heading at 162 instead of 159.
                    commands(162) = layout.BuildSubHeadingPanel(StringTable.ReadString(576818), 0, 0, 0, 0)

                    'alt marker
                    commands(89) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(576891), StringTable.ReadString(575861), 9, 1018, 0, 0, 75, "", 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' The same alt marker row as case 1, at indices 89 and 111.
                    commands(111) = layout.BuildCheckBox(StringTable.ReadString(576910), 0, 1553, 275, "", 0, 0)
                    layout.Activate() 'End flow

                    'Sheet2 BACKGROUND
                    layout.Push(180, 120)
                    ' Heading 157, the same index as in case 1.
                    commands(157) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)

                    'Sheet2 RESULTS
                    commands(122) = layout.BuildAutoDecimalLine(StringTable.ReadString(576960), ZENDEZO.Enums._DecimalsNew.Auto_Single, 1607, 76, 0, 0, 0)
                    commands(123) = layout.BuildAutoDecimalLine(StringTable.ReadString(577005), ZENDEZO.Enums._DecimalsNew.Auto_Single, 1607, 76, 0, 0, 0)
                    commands(124) = layout.BuildAutoDecimalLine(StringTable.ReadString(577062), ZENDEZO.Enums._DecimalsNew.Five, 1607, 76, 0, 0, 0)
                    ' Only four result lines; case 1's fifth, at 126, is not built here.
                    commands(125) = layout.BuildAutoDecimalLine(StringTable.ReadString(577101), ZENDEZO.Enums._DecimalsNew.Four, 1607, 76, 0, 0, 0)

                    'Sheet2 BACKGROUND
                    layout.Push(100, 120)
                    ' The final group uses the same indices as in case 1 (96, 81, 104, 105, 94,
                    ' 102 and 93), so these slots line up across the two screens.
                    commands(96) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)

                    'Sheet2 CONCLUSION
                    commands(81) = layout.BuildCheckBox(StringTable.ReadString(577192), 1, 226, 0, "", 0, 0)

                    'Sheet2 REPORT RESULT
                    commands(104) = layout.BuildLabelTitle(StringTable.ReadString(577219), 0, 0, 0, 0)

                    layout.Deactivate() 'Start flow left
                    commands(105) = layout.BuildLabelTitle(StringTable.ReadString(577260), 207, 0, 0, 0)
                    layout.Activate() 'End flow

                    'REPORT BUTTON
                    commands(94) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, 95, commands, 2, 0, 0, 1, 1, 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' The same plot command pair as case 1, with companions 95 and 103.
                    commands(102) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 103, commands, 2, 210, 0, 1, 1, 0, 0, 0)
                    layout.Activate() 'End flow

                    ' DESIGN BUTTON
                    commands(93) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577301), 1, 141, 259, 0, 0, 0, "", 0, 0, 0)

                ' A smaller screen with no Deactivate/Activate pairs. It has two columns of
                ' single-variable text boxes under one heading, then headed groups with a text
                ' box, combos, a list with a scroll box and checkboxes, a background block of six
                ' checkboxes, and the position list. No plot or section call is made.
                Case 3
                    caption = StringTable.ReadString(577831)
                    ' 46 gives 47 slots, and 46 is the highest index written (the second column's
                    ' label), so there is no spare slot at the top.
                    upperBound = 46
                    ReDim commands(upperBound)

                    ' Push(133, 120) is followed directly by heading 40.
                    layout.Push(133, 120)
                    commands(40) = layout.BuildHeadingPanel(StringTable.ReadString(574283), 0, 0, 0)

                    ' SaveState and SetBoundaries(23, 220) come before the first column.
                    ' SetBoundaries is called only in this case.
                    layout.SaveState()
                    layout.SetBoundaries(23, 220)
                    ' The first column is a label at 55 plus four text boxes at 3, 5, 7 and 9. The
                    ' second column uses the odd indices 11 to 15, with its label at 46.
                    commands(20) = layout.BuildLabelTitle(StringTable.ReadString(577866), 55, 0, 0, 0)
                    commands(3) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(577901), StringTable.ReadString(574452), 1260, 0, 0, 0, "", 0, 0, 0)
                    commands(5) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(577952), StringTable.ReadString(574783), 1260, 0, 0, 0, "", 0, 0, 0)
                    commands(7) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578003), StringTable.ReadString(574783), 1260, 0, 0, 0, "", 0, 0, 0)
                    commands(9) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578054), StringTable.ReadString(574783), 1260, 0, 0, 0, "", 0, 0, 0)
                    ' The snapshot is taken after the first column and restored only after
                    ' AddExtra. Here SetCursorTop is called before RestoreState, the reverse of
                    ' the order in cases 1, 2, 4 and 5.
                    layout.CaptureSnapshot(True)
                    layout.SetCursorTop(330)
                    layout.RestoreState()
                    ' The second column's label reuses the first column's id, at left offset 360
                    ' instead of 55.
                    commands(46) = layout.BuildLabelTitle(StringTable.ReadString(577866), 360, 0, 0, 0)
                    commands(11) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578105), StringTable.ReadString(574783), 1260, 0, 0, 0, "", 0, 0, 0)
                    commands(13) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578156), StringTable.ReadString(574783), 1260, 0, 0, 0, "", 0, 0, 0)
                    commands(15) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578207), StringTable.ReadString(574783), 1260, 0, 0, 0, "", 0, 0, 0)
                    ' Nine indices: both labels and all seven text boxes, in build order.
                    layout.AddExtra(New Integer() {20, 3, 5, 7, 9, 46, 11, 13, 15})
                    ' Pairs with the CaptureSnapshot taken after the first column; both pass True.
                    layout.RestoreSnapshot(True)
                    commands(41) = layout.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
                    ' Passes 140 and 220 where the column text boxes pass 1260 and 0.
                    commands(1) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 140, 220, 0, 0, "", 0, 0, 0)
                    ' Called once, before the remaining headed groups. Cases 7 and 9 also call
                    ' SetGap, with 110, and then with 180 and 120.
                    layout.SetGap(120)
                    commands(42) = layout.BuildHeadingPanel(StringTable.ReadString(578350), 0, 0, 0)
                    ' Heading 42 holds a single combo, stored at 17.
                    commands(17) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578361), StringTable.ReadString(119942), 7, 644, 0, 0, 0, "", 0, 0, 0)
                    ' Heading 43 is followed by list 16 and scroll box 18. The scroll box call has
                    ' the same shape as in cases 2 and 4 but uses 643 and a different default.
                    commands(43) = layout.BuildHeadingPanel(StringTable.ReadString(577606), 0, 0, 0)
                    commands(16) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578386), 0, 6, 1261, 0, 0, 0, "", 0, 0, 0)
                    commands(18) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(577682), StringTable.ReadString(578399), 643, 2, 420, 0, 0, "", 0, 0, 0, 0)
                    ' Heading 24 is followed by checkbox 29 and combos 26 and 28.
                    commands(24) = layout.BuildHeadingPanel(StringTable.ReadString(578406), 0, 0, 0)
                    commands(29) = layout.BuildCheckBox(StringTable.ReadString(578455), 1, 648, 0, "", 0, 0)
                    commands(26) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578504), StringTable.ReadString(6363), 453, 646, 0, 0, 0, "", 0, 0, 0)
                    commands(28) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578527), StringTable.ReadString(578558), 9, 647, 0, 0, 0, "", 0, 0, 0)
                    ' Heading 19 is followed by combos 21 and 23.
                    commands(19) = layout.BuildHeadingPanel(StringTable.ReadString(578569), 0, 0, 0)
                    commands(21) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(91966), 238, 1262, 0, 0, 0, "", 0, 0, 0)
                    commands(23) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578653), StringTable.ReadString(461723), 8, 645, 0, 0, 0, "", 0, 0, 0)
                    ' Push(75, 110) opens the background block: heading 44 and six checkboxes at
                    ' 34 to 39 with identical numeric arguments.
                    layout.Push(75, 110)
                    commands(44) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    commands(34) = layout.BuildCheckBox(StringTable.ReadString(578684), 1, 226, 0, "", 0, 0)
                    commands(35) = layout.BuildCheckBox(StringTable.ReadString(578719), 1, 226, 0, "", 0, 0)
                    commands(36) = layout.BuildCheckBox(StringTable.ReadString(578756), 1, 226, 0, "", 0, 0)
                    commands(37) = layout.BuildCheckBox(StringTable.ReadString(578791), 1, 226, 0, "", 0, 0)
                    commands(38) = layout.BuildCheckBox(StringTable.ReadString(578816), 1, 226, 0, "", 0, 0)
                    commands(39) = layout.BuildCheckBox(StringTable.ReadString(578871), 1, 226, 0, "", 0, 0)
                    ' Heading 45 and the position list at 33. This case builds the list without
                    ' the SetPosition2(75) call that cases 4, 7, 8, 9 and 10 make before the same
                    ' list.
                    commands(45) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    commands(33) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

                ' A screen with no value lists or combos. It has ten groups of one text box and
                ' one list, a slider group, two checkbox columns, a position list, a closing block
                ' and two plot commands. Group k (0 to 9) stores its text box at 2 + 2k and its
                ' list at 3 + 2k, ending at 20 and 21.
                Case 4
                    caption = StringTable.ReadString(578917)
                    ' 125 is exactly the highest index written, the second title.
                    upperBound = 125
                    ReDim commands(upperBound)

                    'Sheet1 SCATTER PLOT
                    layout.Push(28, 200)
                    ' The Push before this heading passes no third argument, unlike the True that
                    ' cases 1 and 2 pass for the same group.
                    commands(98) = layout.BuildHeadingPanel(StringTable.ReadString(574140), 0, 0, 0)
                    commands(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(578964), StringTable.ReadString(574220), 1149, 3, 420, 0, 145, "", 0, 0)
                    commands(99) = layout.BuildHeadingPanel(StringTable.ReadString(574283), 0, 0, 0)
                    ' Only two titles, at 60 and 300. Case 1 places its list title at 298 and also
                    ' has a value title at 408.
                    commands(124) = layout.BuildLabelTitle(StringTable.ReadString(574324), 60, 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(125) = layout.BuildLabelTitle(StringTable.ReadString(65868), 300, 0, 0, 0)
                    layout.Activate() 'End flow

                    'X Left Lists
                    commands(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574401), StringTable.ReadString(574452), 256, 0, 0, 0, StringTable.ReadString(574493), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Compared with case 1's list, this one passes 0 for the left offset, 268
                    ' where case 1 passes 1, and an empty item string; the width stays 100.
                    commands(3) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, 100, 0, 268, "", 0, 0, 0)
                    layout.Activate() 'End flow

                    'Y Left Lists
                    commands(4) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574732), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(579003), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Group k = 1: text box 4 and list 5.
                    commands(5) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, 100, 0, 268, "", 0, 0, 0)
                    layout.Activate() 'End flow

                    'X Right Lists
                    commands(6) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574883), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(579012), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Group k = 2: text box 6 and list 7.
                    commands(7) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, 100, 0, 268, "", 0, 0, 0)
                    layout.Activate() 'End flow

                    'Y Right Lists
                    commands(8) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574973), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(574934), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Group k = 3: text box 8 and list 9.
                    commands(9) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, 100, 0, 268, "", 0, 0, 0)
                    layout.Activate() 'End flow

                    ' The remaining six groups have no marker comments and keep the same two-index
                    ' step: 10/11, 12/13, 14/15, 16/17, 18/19 and 20/21.
                    commands(10) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575065), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(579021), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(11) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, 100, 0, 268, "", 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(12) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575157), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(579032), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(13) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, 100, 0, 268, "", 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(14) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575249), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575116), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(15) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, 100, 0, 268, "", 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(16) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575341), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(579043), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(17) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, 100, 0, 268, "", 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(18) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575433), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(579054), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(19) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, 100, 0, 268, "", 0, 0, 0)
                    layout.Activate() 'End flow

                    commands(20) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(575525), StringTable.ReadString(574783), 256, 0, 0, 0, StringTable.ReadString(575300), 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(21) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(574502), 0, 160, 257, 100, 0, 268, "", 0, 0, 0)
                    layout.Activate() 'End flow

                    'Graph sliders
                    commands(101) = layout.BuildHeadingPanel(StringTable.ReadString(577606), 0, 0, 0)
                    ' SetPosition2(145) and the three controls after it are the same calls as case
                    ' 2's intercepts group, stored here at 23 to 25.
                    layout.SetPosition2(145)
                    commands(23) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577645), 0, 161, 265, 120, 0, 0, "", 0, 0, 0)
                    commands(24) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBoxScroll_33, StringTable.ReadString(577682), StringTable.ReadString(577709), 266, 2, 420, 0, 0, "", 0, 0, 0, 0)
                    commands(25) = layout.BuildCheckBox(StringTable.ReadString(577716), 0, 267, 0, "", 0, 0)

                    'Sheet1 BACKGROUND
                    layout.Push(95, 110)
                    ' Heading 113 follows Push(95, 110).
                    commands(113) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)

                    ' SaveState comes before the first column of six checkboxes: 30, 31, 32, 34,
                    ' 35 and 36. Index 33 is skipped here and used later for the checkbox under
                    ' heading 114.
                    layout.SaveState()
                    commands(30) = layout.BuildCheckBox(StringTable.ReadString(579065), 1, 226, 0, "", 0, 0)
                    commands(31) = layout.BuildCheckBox(StringTable.ReadString(579086), 1, 226, 0, "", 0, 0)
                    commands(32) = layout.BuildCheckBox(StringTable.ReadString(579115), 1, 226, 0, "", 0, 0)
                    commands(34) = layout.BuildCheckBox(StringTable.ReadString(579140), 1, 226, 0, "", 0, 0)
                    commands(35) = layout.BuildCheckBox(StringTable.ReadString(579195), 1, 226, 0, "", 0, 0)
                    commands(36) = layout.BuildCheckBox(StringTable.ReadString(579232), 1, 226, 0, "", 0, 0)

                    ' Snapshot after the first column. In this case RestoreSnapshot comes after
                    ' RestorePosition, whereas case 5 restores the snapshot before AddExtra and
                    ' RestorePosition.
                    layout.CaptureSnapshot(True)
                    layout.RestoreState()
                    layout.SavePosition()
                    ' Offset 320 for the second column, ten less than the 330 used by the other
                    ' two-column blocks.
                    layout.SetCursorTop(320)
                    commands(37) = layout.BuildCheckBox(StringTable.ReadString(579259), 1, 226, 0, "", 0, 0)
                    commands(38) = layout.BuildCheckBox(StringTable.ReadString(579286), 1, 226, 0, "", 0, 0)
                    commands(39) = layout.BuildCheckBox(StringTable.ReadString(579321), 1, 226, 0, "", 0, 0)
                    commands(40) = layout.BuildCheckBox(StringTable.ReadString(579350), 1, 226, 0, "", 0, 0)
                    commands(41) = layout.BuildCheckBox(StringTable.ReadString(579371), 1, 226, 0, "", 0, 0)
                    ' Eleven indices, six from the first column and five from the second (37 to
                    ' 41), in build order.
                    layout.AddExtra(New Integer() {30, 31, 32, 34, 35, 36, 37, 38, 39, 40, 41})

                    'auto set the axis button
                    layout.RestorePosition()
                    ' Called right after RestorePosition; sub heading 53 and combo 26 are built
                    ' from the state these two calls leave.
                    layout.RestoreSnapshot(True)
                    commands(53) = layout.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)

                    ' Uses the same 9 and 1017 as case 1's additional-settings combo, but with a
                    ' different label and 0 in place of 90.
                    commands(26) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(579411), StringTable.ReadString(575861), 9, 1017, 0, 0, 0, "", 0, 0, 0)
                    commands(115) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    ' SetPosition2(75) comes before the position list, as in cases 7 to 10. Cases
                    ' 3 and 6 build that list without it.
                    layout.SetPosition2(75)
                    commands(27) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

                    'Sheet1 BACKGROUND
                    layout.Push(100, 120)
                    ' Heading 114 and checkbox 33, the index skipped in the checkbox column above.
                    ' Both reuse the ids case 1 uses at 96 and 81.
                    commands(114) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    commands(33) = layout.BuildCheckBox(StringTable.ReadString(577192), 1, 226, 0, "", 0, 0)

                    ' Titles 116 and 117, at 0 and 207, are the same pair case 1 stores at 104 and
                    ' 105.
                    commands(116) = layout.BuildLabelTitle(StringTable.ReadString(577219), 0, 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(117) = layout.BuildLabelTitle(StringTable.ReadString(577260), 207, 0, 0, 0)
                    layout.Activate() 'End flow

                    ' The plot pairs 54/55 and 62/63 follow the +1 companion rule.
                    commands(54) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, 55, commands, 2, 0, 0, 1, 1, 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(62) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 63, commands, 2, 210, 0, 1, 1, 0, 0, 0)
                    layout.Activate() 'End flow

                    ' The same design list call as in cases 1 and 2, stored at 71 instead of 93.
                    commands(71) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(577301), 1, 141, 259, 0, 0, 0, "", 0, 0, 0)

                ' This screen opens with a BuildRow instead of a heading and uses one value list
                ' and one combo trio instead of ten axis groups. It then builds a checkbox block
                ' with its own AddExtra, two checkbox columns, six result lines, two toggles each
                ' followed by a plot command, and a section handed to ReportPages.BuildSection.
                Case 5
                    caption = StringTable.ReadString(579434)
                    ' 148 is the last index passed to BuildSection, so its thirteen indices, 136
                    ' to 148, fit exactly. Anything stored above them would need a larger bound.
                    upperBound = 148
                    ReDim commands(upperBound)

                    'Sheet1 POLYNOMIAL REGRESSION
                    layout.Push(150, 200, True)
                    ' BuildRow appears only here. It takes two labels and four numbers, and its
                    ' result goes to 48, built before the heading stored at 47.
                    commands(48) = layout.BuildRow(StringTable.ReadString(579527), 0, 1422, 186, StringTable.ReadString(579550), 95, 420)

                    commands(47) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    ' Three inputs follow: a multi-line box at 1, a single-variable box at 2 and a
                    ' second multi-line box at 50. Ids 1617 to 1619 are used by no other case.
                    commands(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(574177), StringTable.ReadString(574220), 1618, 3, 420, 0, 0, "", 0, 0)
                    commands(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(574324), StringTable.ReadString(574452), 1619, 180, 0, 0, "", 0, 0, 0)
                    commands(50) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(578964), StringTable.ReadString(579571), 1617, 3, 420, 0, 0, "", 0, 0)

                    commands(89) = layout.BuildHeadingPanel(StringTable.ReadString(579634), 0, 0, 0)

                    columnList = ""
                    ' Nine repeats again. This is the only value list in the case, 150 wide at
                    ' left 0.
                    For fitIndex = 1 To 9
                        columnList = columnList & StringTable.ReadString(579657)
                    Next fitIndex
                    commands(4) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(579670), 0, 159, 262, 150, 0, 0, layout.JoinColumnNames(columnList, ""), 0, 0, 0)

                    ' The combos are 250 wide at left 182, against 200 at 408 in case 1. Only the
                    ' first passes a default.
                    commands(5) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(579711), StringTable.ReadString(574618), 158, 263, 250, 182, 20, "", 0, 0, 0)
                    commands(6) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(579748), "", 158, 263, 250, 182, 20, "", 0, 0, 0)
                    commands(7) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(579785), "", 158, 263, 250, 182, 20, "", 0, 0, 0)

                    'Sheet1 ADVANCED BACKGROUND
                    layout.Push(140, 110)
                    commands(91) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    ' Six checkboxes at 12, 13, 14, 127, 15 and 16. Because the fourth takes 127,
                    ' the sixth result line later moves to 128.
                    commands(12) = layout.BuildCheckBox(StringTable.ReadString(579822), 1, 226, 0, "", 0, 0)
                    commands(13) = layout.BuildCheckBox(StringTable.ReadString(575631), 1, 226, 0, "", 0, 0)
                    commands(14) = layout.BuildCheckBox(StringTable.ReadString(575676), 1, 226, 0, "", 0, 0)
                    commands(127) = layout.BuildCheckBox(StringTable.ReadString(579962), 1, 226, 0, "", 0, 0)
                    commands(15) = layout.BuildCheckBox(StringTable.ReadString(580067), 1, 226, 0, "", 0, 0)
                    commands(16) = layout.BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                    ' Sub heading 92 starts the block registered by the AddExtra below.
                    commands(92) = layout.BuildSubHeadingPanel(StringTable.ReadString(575805), 0, 0, 0, 0)

                    'Sheet1 ADVANCED BUTTON
                    commands(8) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(575836), StringTable.ReadString(575861), 9, 1020, 0, 0, 0, "", 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Passes 330 where cases 1 and 2 pass 290 for the same label.
                    commands(60) = layout.BuildCheckBox(StringTable.ReadString(575870), 0, 1556, 330, "", 0, 0)
                    layout.Activate() 'End flow

                    ' A second combo at 121 with the next id, 1019; case 1 has no counterpart.
                    commands(121) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(580190), StringTable.ReadString(102424), 9, 1019, 0, 0, 0, "", 0, 0, 0)
                    ' Registers the sub heading and its three controls (92, 8, 121 and 60) without
                    ' any SaveState or SavePosition around them, unlike the column blocks.
                    layout.AddExtra(New Integer() {92, 8, 121, 60})

                    'Track Options
                    commands(94) = layout.BuildHeadingPanel(StringTable.ReadString(580227), 0, 0, 0)
                    ' First column of eight checkboxes: 19, 20, 88, 21, 81, 82, 83 and 84. The one
                    ' at 88, with id 1352, has no counterpart in cases 1 and 2.
                    layout.SaveState()
                    commands(19) = layout.BuildCheckBox(StringTable.ReadString(575998), 0, 1344, 0, "", 0, 0)
                    commands(20) = layout.BuildCheckBox(StringTable.ReadString(576053), 0, 1345, 0, "", 0, 0)
                    commands(88) = layout.BuildCheckBox(StringTable.ReadString(580278), 0, 1352, 0, "", 0, 0)
                    commands(21) = layout.BuildCheckBox(StringTable.ReadString(576112), 0, 1346, 0, "", 0, 0)
                    commands(81) = layout.BuildCheckBox(StringTable.ReadString(576139), 0, 1596, 0, "", 0, 0)
                    commands(82) = layout.BuildCheckBox(StringTable.ReadString(576212), 0, 1597, 0, "", 0, 0)
                    commands(83) = layout.BuildCheckBox(StringTable.ReadString(576297), 0, 1598, 0, "", 0, 0)
                    commands(84) = layout.BuildCheckBox(StringTable.ReadString(576382), 0, 1599, 0, "", 0, 0)

                    ' Snapshot after the first column. The matching RestoreSnapshot comes after
                    ' the second column and before AddExtra.
                    layout.CaptureSnapshot(True)
                    layout.RestoreState()
                    layout.SavePosition()
                    ' The same 330 offset as in cases 1 and 2.
                    layout.SetCursorTop(330)
                    commands(22) = layout.BuildCheckBox(StringTable.ReadString(576443), 0, 1347, 0, "", 0, 0)
                    commands(86) = layout.BuildCheckBox(StringTable.ReadString(576478), 0, 1600, 0, "", 0, 0)
                    ' Extra checkbox at 23 with id 1348, the id that case 1 skips between 1347 and
                    ' 1349.
                    commands(23) = layout.BuildCheckBox(StringTable.ReadString(580347), 0, 1348, 0, "", 0, 0)
                    commands(24) = layout.BuildCheckBox(StringTable.ReadString(576559), 0, 1349, 0, "", 0, 0)
                    commands(25) = layout.BuildCheckBox(StringTable.ReadString(576594), 0, 1350, 0, "", 0, 0)
                    commands(26) = layout.BuildCheckBox(StringTable.ReadString(576623), 0, 1351, 0, "", 0, 0)
                    commands(87) = layout.BuildCheckBox(StringTable.ReadString(576658), 0, 1601, 0, "", 0, 0)

                    ' Restored before AddExtra and RestorePosition, the order that case 4
                    ' reverses.
                    layout.RestoreSnapshot(True)

                    ' Fifteen indices, eight from the first column and seven from the second, in
                    ' build order. There is no button entry because this block builds none.
                    layout.AddExtra(New Integer() {19, 20, 88, 21, 81, 82, 83, 84, 22, 86, 23, 24, 25, 26, 87})
                    'ADVANCED INTERVALS
                    layout.RestorePosition()

                    ' Sub heading at 95.
                    commands(95) = layout.BuildSubHeadingPanel(StringTable.ReadString(576818), 0, 0, 0, 0)

                    'alt marker
                    commands(27) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(576891), StringTable.ReadString(575861), 9, 1018, 110, 0, 75, "", 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    ' Passes 275 as in cases 1 and 2. The combo before it passes 110 as its sixth
                    ' argument, where those cases pass 0.
                    commands(61) = layout.BuildCheckBox(StringTable.ReadString(576910), 0, 1553, 275, "", 0, 0)
                    layout.Activate() 'End flow

                    'Sheet2 BACKGROUND
                    layout.Push(150, 120)
                    ' Heading 97 follows Push(150, 120).
                    commands(97) = layout.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)

                    'Sheet2 RESULTS
                    commands(122) = layout.BuildAutoDecimalLine(StringTable.ReadString(576960), ZENDEZO.Enums._DecimalsNew.Auto_Single, 1607, 76, 0, 0, 0)
                    ' The second result line uses its own label rather than case 1's.
                    commands(123) = layout.BuildAutoDecimalLine(StringTable.ReadString(580430), ZENDEZO.Enums._DecimalsNew.Auto_Single, 1607, 76, 0, 0, 0)
                    commands(124) = layout.BuildAutoDecimalLine(StringTable.ReadString(577062), ZENDEZO.Enums._DecimalsNew.Five, 1607, 76, 0, 0, 0)
                    commands(125) = layout.BuildAutoDecimalLine(StringTable.ReadString(577101), ZENDEZO.Enums._DecimalsNew.Four, 1607, 76, 0, 0, 0)
                    commands(126) = layout.BuildAutoDecimalLine(StringTable.ReadString(577134), ZENDEZO.Enums._DecimalsNew.Two, 1607, 76, 0, 0, 0)
                    ' The sixth result line goes to 128 because 127 is the checkbox built in the
                    ' background block. Both 126 and 128 use Two decimals.
                    commands(128) = layout.BuildAutoDecimalLine(StringTable.ReadString(580463), ZENDEZO.Enums._DecimalsNew.Two, 1607, 76, 0, 0, 0)

                    'Sheet2 BACKGROUND
                    layout.Push(100, 120)
                    ' Heading 45 opens the block with the two toggles and their plot commands.
                    commands(45) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)

                    ' Report Graphic
                    layout.SaveState()
                    ' The first toggle and its plot command are built after a SaveState.
                    ' RestoreState and SetCursorTop(250) then start the second toggle and its plot
                    ' from the same saved state. No AddExtra follows this pair.
                    commands(17) = layout.BuildCheckBox(StringTable.ReadString(580492), 1, 226, 0, "", 0, 0)
                    ' Bar chart command at 34, with companion 35.
                    commands(34) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, 35, commands, 2, 0, 0, 1, 1, 0, 0, 0)
                    layout.RestoreState()
                    layout.SetCursorTop(250)
                    commands(18) = layout.BuildCheckBox(StringTable.ReadString(39289), 1, 226, 0, "", 0, 0)
                    ' Box plot command at 43, with companion 44, passing 0 where the bar chart
                    ' passes 2.
                    commands(43) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBoxPlot1_61, 44, commands, 0, 0, 0, 1, 1, 0, 0, 0)

                    ' Push(120, 220, True), the same call that opens the section block in cases 6
                    ' to 10.
                    layout.Push(120, 220, True)
                    commands(130) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    ' Two checkboxes sharing 1361, differing only in label.
                    commands(134) = layout.BuildCheckBox(StringTable.ReadString(580590), 0, 1361, 0, "", 0, 0)
                    commands(135) = layout.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                    ' Hands over thirteen consecutive indices, 136 to 148, together with the array
                    ' and the LayoutState, and runs last in the case. Cases 5 and 7 pass False for
                    ' the first flag, and cases 6, 8, 9 and 10 pass True. All six pass False for
                    ' the second flag.
                    ReportPages.BuildSection(136, 137, 138, 139, 140, 141, 142, 143, 144, 145, 146, 147, 148, commands, layout, False, False)

                ' Shares its caption id with case 8. It builds six multi-line inputs, a
                ' seven-repeat value list, combos, lists, a text box, background and position
                ' groups, a dendrogram plot command, and a section at 60 to 72.
                Case 6
                    caption = StringTable.ReadString(580629)
                    ' 72 is the last index passed to BuildSection.
                    upperBound = 72
                    ReDim commands(upperBound)

                    'Sheet1 x-y BACKGROUND
                    layout.Push(185, 375, True)
                    ' The Push before this heading is (185, 375, True). The heading id is also
                    ' used by cases 5, 7 and 9.
                    commands(44) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    ' Six multi-line inputs share one default id and take ids 652 to 657, but
                    ' their indices run 1, 6, 2, 3, 4, 5 in build order. Cases 7 and 9 repeat this
                    ' block with the same indices.
                    commands(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580692), StringTable.ReadString(580731), 652, 0, 0, 0, 0, "", 0, 0)
                    commands(6) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580850), StringTable.ReadString(580731), 657, 0, 0, 0, 0, "", 0, 0)
                    commands(2) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580883), StringTable.ReadString(580731), 653, 0, 0, 0, 0, "", 0, 0)
                    commands(3) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580920), StringTable.ReadString(580731), 654, 0, 0, 0, 0, "", 0, 0)
                    commands(4) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580957), StringTable.ReadString(580731), 655, 0, 0, 0, 0, "", 0, 0)
                    commands(5) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(581012), StringTable.ReadString(580731), 656, 0, 0, 0, 0, "", 0, 0)

                    'Lists for y and x axes choices
                    commands(46) = layout.BuildHeadingPanel(StringTable.ReadString(581069), 0, 0, 0)

                    columnList = ""
                    ' Seven repeats here, not the nine used elsewhere.
                    For axisIndex = 1 To 7
                        columnList = columnList & StringTable.ReadString(581100)
                    Next axisIndex
                    ' The value list passes 3 as its first number and is 290 wide.
                    commands(10) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(581125), 3, 163, 675, 290, 0, 0, layout.JoinColumnNames(columnList, ""), 0, 0, 0)
                    commands(48) = layout.BuildSubHeadingPanel(StringTable.ReadString(581152), 0, 0, 0, 0)

                    ' Three combos share 164 and width 110, and the first two share a default id.
                    commands(11) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(581209), 164, 672, 110, 0, 0, "", 0, 0, 0)
                    commands(12) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581218), StringTable.ReadString(581209), 164, 673, 110, 0, 0, "", 0, 0, 0)
                    commands(13) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581229), StringTable.ReadString(581242), 164, 674, 110, 0, 0, "", 0, 0, 0)
                    commands(47) = layout.BuildHeadingPanel(StringTable.ReadString(581251), 0, 0, 0)
                    ' Lists 14 and 15, 110 and 180 wide. Cases 7 and 9 build lists with the same
                    ' labels at other indices and widths.
                    commands(14) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(581288), 0, 11, 658, 110, 0, 0, "", 0, 0, 0)
                    commands(15) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(581321), 0, 12, 659, 180, 0, 0, "", 0, 0, 0)

                    ' Text box at 16 with id 676; it passes 110 where most text boxes in this file
                    ' pass 0.
                    commands(16) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(581352), StringTable.ReadString(102438), 676, 0, 110, 0, 0, "", 0, 0, 0, 0)

                    commands(45) = layout.BuildHeadingPanel(StringTable.ReadString(581383), 0, 0, 0)
                    ' Heading 45 with text box 7 and list 8. Cases 7 and 9 repeat the text box and
                    ' list with the same indices, under a heading at 32.
                    commands(7) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 59, 200, 0, 0, "", 0, 0, 0)
                    commands(8) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(581443), 0, 10, 650, 180, 0, 0, "", 0, 0, 0)

                    'GRAPH SPECIFIC SETTINGS
                    'REMEMBER TO UPDATE ALL SHEETS USED!
                    'BACKGROUND
                    layout.Push(135, 110)
                    ' Background block at 50 with three checkboxes. The third passes 0 where the
                    ' first two pass 1.
                    commands(50) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    commands(19) = layout.BuildCheckBox(StringTable.ReadString(581470), 1, 226, 0, "", 0, 0)
                    commands(20) = layout.BuildCheckBox(StringTable.ReadString(581499), 1, 226, 0, "", 0, 0)
                    commands(40) = layout.BuildCheckBox(StringTable.ReadString(581528), 0, 226, 0, "", 0, 0)

                    'POSITION
                    commands(51) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    ' Position list at 18, built without SetPosition2.
                    commands(18) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

                    ' Combo at 43 with 829 and 1900, values no other case uses.
                    commands(43) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581559), StringTable.ReadString(371963), 829, 1900, 0, 0, 0, "", 0, 0, 0)

                    'BACKGROUND
                    layout.Push(100, 120)
                    ' Heading 37 and checkbox 41 read ids that no other case here reads.
                    commands(37) = layout.BuildHeadingPanel(StringTable.ReadString(163051), 0, 0, 0)
                    commands(41) = layout.BuildCheckBox(StringTable.ReadString(163423), 1, 226, 0, "", 0, 0)

                    ' Dendrogram plot command at 35, with companion 36 and 0 as its fourth
                    ' argument.
                    commands(35) = layout.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonDendrogram_83, 36, commands, 0, 0, 0, 1, 1, 0, 0, 0)

                    ' Section block: heading 52 and checkbox 59 with 324. Case 7 also uses 324,
                    ' and cases 8 to 10 use 1160.
                    layout.Push(120, 220, True)
                    commands(52) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    commands(59) = layout.BuildCheckBox(StringTable.ReadString(581598), 0, 324, 0, "", 0, 0)
                    ' Indices 60 to 72, with True as the first flag.
                    ReportPages.BuildSection(60, 61, 62, 63, 64, 65, 66, 67, 68, 69, 70, 71, 72, commands, layout, True, False)

                ' Shares its caption with cases 9 and 10. It reuses case 6's six inputs, then
                ' builds lists, text boxes, combos, a three-box sub group, the text box and list
                ' pair, background and position blocks, two checkboxes, and a section at 35 to 47.
                Case 7
                    caption = StringTable.ReadString(581623)
                    ' 50 is the highest index, written directly by the second section checkbox.
                    ' The section's indices, 35 to 47, sit below it.
                    upperBound = 50
                    ReDim commands(upperBound)

                    'Sheet1 BACKGROUND
                    layout.Push(185, 375)
                    ' The Push before this heading passes (185, 375) without True, unlike case 6.
                    commands(27) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    commands(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580692), StringTable.ReadString(580731), 652, 0, 0, 0, 0, "", 0, 0)
                    commands(6) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580850), StringTable.ReadString(580731), 657, 0, 0, 0, 0, "", 0, 0)
                    commands(2) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580883), StringTable.ReadString(580731), 653, 0, 0, 0, 0, "", 0, 0)
                    commands(3) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580920), StringTable.ReadString(580731), 654, 0, 0, 0, 0, "", 0, 0)
                    commands(4) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580957), StringTable.ReadString(580731), 655, 0, 0, 0, 0, "", 0, 0)
                    commands(5) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(581012), StringTable.ReadString(580731), 656, 0, 0, 0, 0, "", 0, 0)

                    ' Heading 28, then SetGap(110) before the lists.
                    commands(28) = layout.BuildHeadingPanel(StringTable.ReadString(581251), 0, 0, 0)
                    layout.SetGap(110)
                    ' This list passes width 0 where case 6's list with the same label passes 110.
                    commands(10) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(581288), 0, 11, 658, 0, 0, 0, "", 0, 0, 0)
                    commands(11) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(581321), 0, 12, 659, 180, 0, 0, "", 0, 0, 0)
                    ' Text box at 16; case 9 repeats this call with 120 in place of the first 0
                    ' after the id.
                    commands(12) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(578622), StringTable.ReadString(93016), 16, 0, 0, 0, 0, "", 0, 0, 0, 0)

                    ' Three combos at 13, 14 and 26, each with its own default id.
                    commands(13) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581674), StringTable.ReadString(102445), 13, 671, 0, 0, 0, "", 0, 0, 0)
                    commands(14) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581713), StringTable.ReadString(581744), 14, 670, 0, 0, 0, "", 0, 0, 0)
                    commands(26) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581763), StringTable.ReadString(6315), 645, 2109, 0, 0, 0, "", 0, 0, 0)
                    ' Sub heading 29 and three text boxes stored at 15, 17 and 16. Case 9 builds
                    ' the same labels at 12, 14 and 13, and case 10 at 9, 11 and 10.
                    commands(29) = layout.BuildSubHeadingPanel(StringTable.ReadString(581790), 0, 0, 0, 0)

                    commands(15) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(581829), StringTable.ReadString(20632), 660, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    commands(17) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(581864), StringTable.ReadString(20641), 661, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    commands(16) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(581899), StringTable.ReadString(20638), 320, 0, 0, 0, 0, "", 0, 0, 0, 0)

                    ' Heading 32 with text box 7 and list 8, as in cases 6 and 9.
                    commands(32) = layout.BuildHeadingPanel(StringTable.ReadString(581383), 0, 0, 0)
                    commands(7) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 59, 200, 0, 0, "", 0, 0, 0)
                    commands(8) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(581443), 0, 10, 650, 180, 0, 0, "", 0, 0, 0)

                    'GRAPH SPECIFIC SETTINGS
                    'REMEMBER TO UPDATE ALL SHEETS USED
                    'BACKGROUND
                    layout.Push(110, 110)
                    ' Heading 30 and four checkboxes, 20 to 23.
                    commands(30) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    commands(20) = layout.BuildCheckBox(StringTable.ReadString(581936), 1, 226, 0, "", 0, 0)
                    commands(21) = layout.BuildCheckBox(StringTable.ReadString(581971), 1, 226, 0, "", 0, 0)
                    commands(22) = layout.BuildCheckBox(StringTable.ReadString(582020), 1, 226, 0, "", 0, 0)
                    commands(23) = layout.BuildCheckBox(StringTable.ReadString(582063), 1, 226, 0, "", 0, 0)

                    'POSITION
                    commands(31) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    ' SetPosition2(75) before the position list at 19.
                    layout.SetPosition2(75)
                    commands(19) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

                    'BACKGROUND
                    layout.Push(120, 220, True)
                    ' Section heading 33 and checkboxes 49 and 50; 50 is the last slot in the
                    ' array.
                    commands(33) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    commands(49) = layout.BuildCheckBox(StringTable.ReadString(581598), 0, 324, 0, "", 0, 0)
                    commands(50) = layout.BuildCheckBox(StringTable.ReadString(582092), 0, 667, 0, "", 0, 0)

                    ' Indices 35 to 47, with False as the first flag, like case 5.
                    ReportPages.BuildSection(35, 36, 37, 38, 39, 40, 41, 42, 43, 44, 45, 46, 47, commands, layout, False, False)

                ' Shares its caption with case 6 but builds a different screen: inputs, two combo
                ' groups, a background block, the position list, a block with a scatter command,
                ' and a section at 75 to 87.
                Case 8
                    caption = StringTable.ReadString(580629)
                    ' 87 is the last index passed to BuildSection.
                    upperBound = 87
                    ReDim commands(upperBound)

                    'Sheet1 BACKGROUND
                    layout.Push(130, 110)
                    ' The Push before this heading is (130, 110). Heading 61 is followed by
                    ' multi-line input 1 and text box 2.
                    commands(61) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    commands(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(582143), StringTable.ReadString(574220), 527, 7, 420, 0, 0, "", 0, 0)
                    commands(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 353, 200, 0, 0, "", 0, 0, 0)
                    commands(62) = layout.BuildHeadingPanel(StringTable.ReadString(582180), 0, 0, 0)
                    ' Heading 62, then three combos stored at 3, 5 and 4; the first two share 166
                    ' and 1245.
                    commands(3) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581829), StringTable.ReadString(20632), 166, 1245, 0, 0, 0, "", 0, 0, 0)
                    commands(5) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581864), StringTable.ReadString(20641), 166, 1245, 0, 0, 0, "", 0, 0, 0)
                    commands(4) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(581899), StringTable.ReadString(20638), 166, 320, 0, 0, 0, "", 0, 0, 0)

                    commands(63) = layout.BuildHeadingPanel(StringTable.ReadString(582211), 0, 0, 0)
                    ' Heading 63 and four combos at 6, 39, 7 and 8. The one at 39 is the same call
                    ' that cases 9 and 10 store at 9 and 12.
                    commands(6) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582238), StringTable.ReadString(20638), 167, 321, 0, 0, 0, "", 0, 0, 0)
                    commands(39) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)
                    commands(7) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(91966), 40, 322, 0, 0, 0, "", 0, 0, 0)
                    commands(8) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582305), StringTable.ReadString(5938), 167, 323, 0, 0, 0, "", 0, 0, 0)

                    layout.Push(110, 110)
                    ' Seven checkboxes at 12 to 18. The last passes 0 where the rest pass 1.
                    commands(64) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    commands(12) = layout.BuildCheckBox(StringTable.ReadString(582338), 1, 226, 0, "", 0, 0)
                    commands(13) = layout.BuildCheckBox(StringTable.ReadString(582387), 1, 226, 0, "", 0, 0)
                    commands(14) = layout.BuildCheckBox(StringTable.ReadString(582420), 1, 226, 0, "", 0, 0)
                    commands(15) = layout.BuildCheckBox(StringTable.ReadString(582461), 1, 226, 0, "", 0, 0)
                    commands(16) = layout.BuildCheckBox(StringTable.ReadString(582530), 1, 226, 0, "", 0, 0)
                    commands(17) = layout.BuildCheckBox(StringTable.ReadString(581528), 1, 226, 0, "", 0, 0)
                    commands(18) = layout.BuildCheckBox(StringTable.ReadString(582559), 0, 226, 0, "", 0, 0)

                    commands(65) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    ' SetPosition2(75) before the position list at 11.
                    layout.SetPosition2(75)
                    commands(11) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

                    layout.Push(110, 110)
                    ' Heading 47, then checkbox 20.
                    commands(47) = layout.BuildHeadingPanel(StringTable.ReadString(582612), 0, 0, 0)
                    commands(20) = layout.BuildCheckBox(StringTable.ReadString(582655), 0, 226, 0, "", 0, 0)

                    ' The only BuildScatterCommand in this procedure. It takes a plot subtype
                    ' rather than a button type, is stored at 45 and gets companion 46, keeping
                    ' the +1 pairing used by the plot commands.
                    commands(45) = layout.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ManyGroups, 46, commands, 0, 0, 1, 1)
                    ' Two checkboxes at 41 and 42, after the scatter command, with 326 and 1654.
                    commands(41) = layout.BuildCheckBox(StringTable.ReadString(582686), 1, 326, 0, "", 0, 0)
                    commands(42) = layout.BuildCheckBox(StringTable.ReadString(582719), 1, 1654, 0, "", 0, 0)

                    'GRAPH SPECIFIC SETTINGS
                    'REMEMBER TO UPDATE ALL SHEETS USED!
                    'BACKGROUND
                    layout.Push(120, 220, True)
                    ' Section heading 31 and checkbox 74 with 1160.
                    commands(31) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    commands(74) = layout.BuildCheckBox(StringTable.ReadString(581598), 0, 1160, 0, "", 0, 0)
                    ' Indices 75 to 87, with True as the first flag.
                    ReportPages.BuildSection(75, 76, 77, 78, 79, 80, 81, 82, 83, 84, 85, 86, 87, commands, layout, True, False)

                ' Shares its caption with cases 7 and 10.
                Case 9
                    caption = StringTable.ReadString(581623)
                    ' 48 is the last index passed to BuildSection.
                    upperBound = 48
                    ReDim commands(upperBound)

                    'Sheet1 BACKGROUND
                    layout.Push(185, 375, -2, True)
                    ' The Push just before this heading is the only one with four arguments,
                    ' adding −2 before True.
                    commands(33) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    commands(1) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580692), StringTable.ReadString(580731), 652, 0, 0, 0, 0, "", 0, 0)
                    commands(6) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580850), StringTable.ReadString(580731), 657, 0, 0, 0, 0, "", 0, 0)
                    commands(2) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580883), StringTable.ReadString(580731), 653, 0, 0, 0, 0, "", 0, 0)
                    commands(3) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580920), StringTable.ReadString(580731), 654, 0, 0, 0, 0, "", 0, 0)
                    commands(4) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(580957), StringTable.ReadString(580731), 655, 0, 0, 0, 0, "", 0, 0)
                    commands(5) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(581012), StringTable.ReadString(580731), 656, 0, 0, 0, 0, "", 0, 0)
                    ' Heading 28, then SetGap(180) for the three lists that follow.
                    commands(28) = layout.BuildHeadingPanel(StringTable.ReadString(581251), 0, 0, 0)
                    layout.SetGap(180)
                    ' List 10 takes an item string from StringTable; it is the only list in this
                    ' block that does.
                    commands(10) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(162875), 0, 15, 663, 0, 0, 0, StringTable.ReadString(582750), 0, 0, 0)
                    commands(11) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(581288), 0, 11, 658, 120, 0, 0, "", 0, 0, 0)
                    commands(15) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(581321), 0, 12, 659, 0, 0, 0, "", 0, 0, 0)

                    ' Text box 16 passes 120 where case 7's same call passes 0, and it is followed
                    ' by sub heading 17.
                    commands(16) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(578622), StringTable.ReadString(93016), 16, 0, 120, 0, 0, "", 0, 0, 0, 0)
                    commands(17) = layout.BuildSubHeadingPanel(StringTable.ReadString(582791), 0, 0, 0, 0)
                    ' The gap is lowered to 120 for the rest of the block.
                    layout.SetGap(120)
                    commands(18) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(582848), StringTable.ReadString(20647), 664, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    ' The same combo call as case 8's at index 39.
                    commands(9) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)
                    ' Lists 19 and 20; list 19 passes 1 as its first number where list 20 passes
                    ' 0.
                    commands(19) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(582891), 1, 16, 665, 0, 0, 0, "", 0, 0, 0)
                    commands(20) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(582948), 0, 17, 662, 0, 0, 0, "", 0, 0, 0)
                    ' Sub heading 29, then three text boxes at 12, 14 and 13.
                    commands(29) = layout.BuildSubHeadingPanel(StringTable.ReadString(582983), 0, 0, 0, 0)
                    ' The three text boxes share 60 and 120 and pass 0, 240 and 440 in the same
                    ' argument. The last two are built inside a Deactivate/Activate pair, after
                    ' the first.
                    commands(12) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(581829), StringTable.ReadString(20632), 660, 0, 60, 0, 120, "", 0, 0, 0, 0)
                    layout.Deactivate() 'Start flow left
                    commands(14) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(581864), StringTable.ReadString(20641), 661, 0, 60, 240, 120, "", 0, 0, 0, 0)
                    commands(13) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(581899), StringTable.ReadString(20638), 320, 0, 60, 440, 120, "", 0, 0, 0, 0)
                    layout.Activate() 'End flow

                    ' Heading 32 with text box 7 and list 8, as in cases 6 and 7.
                    commands(32) = layout.BuildHeadingPanel(StringTable.ReadString(581383), 0, 0, 0)
                    commands(7) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 59, 200, 0, 0, "", 0, 0, 0)
                    commands(8) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(581443), 0, 10, 650, 180, 0, 0, "", 0, 0, 0)

                    'GRAPH SPECIFIC SETTINGS
                    'REMEMBER TO UPDATE ALL SHEETS USED
                    'BACKGROUND
                    layout.Push(110, 110)
                    ' Heading 30 and four checkboxes, built in the order 24, 23, 25, 26.
                    commands(30) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    commands(24) = layout.BuildCheckBox(StringTable.ReadString(582387), 1, 226, 0, "", 0, 0)
                    commands(23) = layout.BuildCheckBox(StringTable.ReadString(583020), 1, 226, 0, "", 0, 0)
                    commands(25) = layout.BuildCheckBox(StringTable.ReadString(582020), 1, 226, 0, "", 0, 0)
                    commands(26) = layout.BuildCheckBox(StringTable.ReadString(583067), 1, 226, 0, "", 0, 0)

                    'POSITION
                    commands(31) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    ' SetPosition2(75) before the position list at 22.
                    layout.SetPosition2(75)
                    commands(22) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

                    'BACKGROUND
                    layout.Push(120, 220, True)
                    ' Section heading 34 and checkbox 35 with 1160.
                    commands(34) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    commands(35) = layout.BuildCheckBox(StringTable.ReadString(581598), 0, 1160, 0, "", 0, 0)

                    ' Indices 36 to 48, with True as the first flag.
                    ReportPages.BuildSection(36, 37, 38, 39, 40, 41, 42, 43, 44, 45, 46, 47, 48, commands, layout, True, False)

                ' Shares its caption with cases 7 and 9. It builds text boxes, a multi-line input,
                ' a checkbox, a combo, a three-box sub group, background and position blocks, and
                ' a section at 29 to 41.
                Case 10
                    caption = StringTable.ReadString(581623)
                    ' 41 is the last index passed to BuildSection.
                    upperBound = 41
                    ReDim commands(upperBound)

                    'Sheet1 BACKGROUND
                    layout.Push(175, 100, True)
                    ' The Push before this heading is (175, 100, True). Heading 20 is followed by
                    ' text box 1 with id 563.
                    commands(20) = layout.BuildHeadingPanel(StringTable.ReadString(583102), 0, 0, 0)
                    commands(1) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(583139), StringTable.ReadString(574452), 563, 200, 0, 0, "", 0, 0, 0)
                    commands(21) = layout.BuildHeadingPanel(StringTable.ReadString(583184), 0, 0, 0)
                    ' Heading 21 is followed by multi-line input 3 and checkbox 4.
                    commands(3) = layout.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(583227), StringTable.ReadString(574220), 223, 6, 400, 0, 0, "", 0, 0)
                    commands(4) = layout.BuildCheckBox(StringTable.ReadString(583282), 1, 1492, 0, "", 0, 0)

                    commands(22) = layout.BuildHeadingPanel(StringTable.ReadString(581251), 0, 0, 0)
                    ' Under heading 22, text boxes go to 6, 7, 8 and 5, with combo 12 between the
                    ' first two.
                    commands(6) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(583317), StringTable.ReadString(91966), 679, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    ' The same combo call as case 8's at 39 and case 9's at 9.
                    commands(12) = layout.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)
                    commands(7) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(583366), StringTable.ReadString(91966), 16, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    commands(8) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(583405), StringTable.ReadString(28406), 680, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    commands(5) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(583456), StringTable.ReadString(20652), 758, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    ' Sub heading 23 and three text boxes at 9, 11 and 10, with the same labels as
                    ' the trios in cases 7 and 9. There is no Deactivate pair here, unlike case 9.
                    commands(23) = layout.BuildSubHeadingPanel(StringTable.ReadString(582983), 0, 0, 0, 0)
                    commands(9) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(581829), StringTable.ReadString(20632), 660, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    commands(11) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(581864), StringTable.ReadString(20641), 661, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    commands(10) = layout.BuildPositionedLine(ZENDEZO.Enums._ButtonType.TextBox_3, StringTable.ReadString(581899), StringTable.ReadString(20638), 320, 0, 0, 0, 0, "", 0, 0, 0, 0)

                    ' Heading 24 holds only text box 2; no list follows, unlike cases 6, 7 and 9.
                    commands(24) = layout.BuildHeadingPanel(StringTable.ReadString(581383), 0, 0, 0)
                    commands(2) = layout.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 59, 200, 0, 0, "", 0, 0, 0)

                    'GRAPH SPECIFIC SETTINGS
                    'REMEMBER TO UPDATE ALL SHEETS USED
                    'BACKGROUND
                    layout.Push(110, 110)
                    ' Heading 25 and four checkboxes, 15 to 18.
                    commands(25) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    commands(15) = layout.BuildCheckBox(StringTable.ReadString(583020), 1, 226, 0, "", 0, 0)
                    commands(16) = layout.BuildCheckBox(StringTable.ReadString(583485), 1, 226, 0, "", 0, 0)
                    commands(17) = layout.BuildCheckBox(StringTable.ReadString(583534), 1, 226, 0, "", 0, 0)
                    commands(18) = layout.BuildCheckBox(StringTable.ReadString(581470), 1, 226, 0, "", 0, 0)

                    'POSITION
                    commands(26) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    ' SetPosition2(75) before the position list at 14.
                    layout.SetPosition2(75)
                    commands(14) = layout.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)

                    'BACKGROUND
                    layout.Push(120, 220, True)
                    ' Section heading 27 and checkbox 28 with 1160.
                    commands(27) = layout.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    commands(28) = layout.BuildCheckBox(StringTable.ReadString(581598), 0, 1160, 0, "", 0, 0)

                    ' Indices 29 to 41, with True as the first flag. This is the last call made
                    ' for this screen.
                    ReportPages.BuildSection(29, 30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41, commands, layout, True, False)

            End Select
        End Sub

    End Module
End Namespace
