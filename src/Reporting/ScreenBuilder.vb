' Builds the description of one screen, chosen by procedure id: it sets the caption, sizes a
' string array of control slots, and asks a PanelLoader.LayoutState to produce each control's
' text. Each result is stored at a fixed slot index. Every Build call works on the same layout
' object. Its settings are changed between calls by Push, SetBoundaries, SetGap, SetPositions, the
' SaveState/RestoreState and CaptureSnapshot/RestoreSnapshot pairs, and the Deactivate/Activate
' brackets, so the order of the calls decides how each control is built. Display text comes from
' StringTable.ReadString by numeric key, and option lists are assembled from several such strings
' before they reach the layout. The caller gets the title, the highest slot index and the filled
' array back through the ByRef parameters.
Imports ZENDEZO.Enums

Namespace Reporting
Module ScreenBuilder
    ''' <summary>
    ''' All five parameters are ByRef. title, lastIndex and controls are outputs, and layout is read
    ''' and changed as controls are built, so the caller sees its final state. Only procedureId 203
    ''' is handled; any other id falls through the Select Case and leaves every argument as it was
    ''' passed in.
    ''' </summary>
    Public Sub BuildControlLayout(
ByRef procedureId As Integer,
ByRef title As String,
ByRef lastIndex As Integer,
ByRef controls() As String,
ByRef layout As PanelLoader.LayoutState
                                                          )
        ' These locals are layout numbers for the case 203 screen. Several are derived from one
        ' another below, so changing one base value moves every control that receives a value
        ' computed from it.
        Dim MyIndex As Integer
        Dim zZ1 As Integer
        Dim zZ2 As Integer
        Dim hght2 As Integer
        Dim hght1 As Integer
        Dim width4 As Integer
        Dim MyRow As Integer
        Dim TFER_Status As Integer
        Dim CurrentIndex As Integer
        Dim XX As Integer
        Dim RRr As Integer
        Dim Lvah As Integer
        Dim Lvah2 As Integer
        Dim TempStack As String
        Select Case procedureId
            ' The only screen this routine builds; everything down to End Select belongs to it.
            Case 203
                'General Setup
                title = StringTable.ReadString(693529)
                ' lastIndex goes back to the caller as the highest slot. It must be at least the
                ' largest index assigned below, which is 259 (controls(259), the Z-axis combo near
                ' the end).
                lastIndex = 259                                              ' maximum index
                ' ReDim without Preserve gives a new array of 260 elements, indices 0 to 259, all
                ' Nothing. Slots this case never assigns, such as 0, 3 or 9, stay Nothing.
                ReDim controls(lastIndex)
                ' Push(125, 200, True) sets up the layout before the first heading. The same
                ' three-argument form, with 135, runs again before the comments section, and
                ' two-argument Push calls open later sections.
                layout.Push(125, 200, True)                          ' Standard plot variables

                width4 = 150
                MyRow = 176
                hght1 = 125
                hght2 = 350
                ' zZ1 and zZ2 are used only by the text-box/combo pairs of the second section; the
                ' six groups of the first section use HEIGHT instead.
                zZ1 = 3  ' Decimal Field Width
                zZ2 = 3
                XX = 140
                Lvah = 95
                ' Derived columns: with Lvah = 95 and XX = 140, Lvah2 = 95 + 140 + 40 = 275. The
                ' next lines give RRr = 276, TFER_Status = 276 + 25 = 301 and CurrentIndex = 301 +
                ' 125 + 5 = 431.
                Lvah2 = Lvah + XX + 40
                RRr = Lvah2 + 1
                TFER_Status = RRr + 25
                CurrentIndex = TFER_Status + hght1 + 5
                MyIndex = 130

                ' Sizing again to lastIndex, still 259, yields another empty 260-slot array.
                ' Nothing has been stored yet, so no control is lost.
                ReDim controls(lastIndex)
                ' Slots are filled out of numeric order (the first control built goes to 229), so
                ' each control is identified by its index, not by its position in the build
                ' sequence.
                controls(229) = layout.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0) '   image

                'ButtonType, title(Display Name), variable(PVR), left, top, width
                controls(1) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(601305), StringTable.ReadString(574452), 2687, width4 + 50, 0, 80, "", 0, 0, 0)              '  start freq.
                controls(11) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(696553), StringTable.ReadString(574452), 416, width4 + 50, 0, 80, "", 0, 0, 0)            '   stop freq.
                ' Every Deactivate in this case is followed by an Activate before the next section
                ' begins, so the controls built between them form a bracket. A new control must go
                ' on the same side of the bracket as its neighbours to be built the same way.
                layout.Deactivate()
                controls(2) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(697303), 1, 1388, 451, 90, 355, 85, "", 0, 0, 0)    '   file access
                controls(176) = layout.BuildCheckBox(StringTable.ReadString(697328), 1, 2614, 540, "", 0, 0)                     '   PVRArray Storage
                layout.Activate()

                layout.Activate()
                controls(243) = layout.BuildSubHeadingPanel(StringTable.ReadString(696572), 0, 0, 0, 0)
                ' Six string-table pieces, Tp1 to Tp6, that serve as building blocks for the
                ' option list assembled next.
                Dim Tp1 As String = StringTable.ReadString(693602)
                Dim Tp2 As String = StringTable.ReadString(693643)
                Dim Tp3 As String = StringTable.ReadString(693680)
                Dim Tp4 As String = StringTable.ReadString(693721)
                Dim Tp5 As String = StringTable.ReadString(693762)
                Dim Tp6 As String = StringTable.ReadString(693803)
                ' TTemp1 becomes six entries joined by the string at key 37484. Each entry starts
                ' with Tp6 and takes a shorter run of pieces: Tp6..Tp1 plus a suffix, Tp6..Tp2
                ' plus another suffix, Tp6..Tp3, Tp6..Tp4, Tp6 Tp5, and finally Tp6 plus the key
                ' 535946 string.
                Dim TTemp1 As String = Tp6 + Tp5 + Tp4 + Tp3 + Tp2 + Tp1 + StringTable.ReadString(696637)
                TTemp1 = TTemp1 + StringTable.ReadString(37484) + Tp6 + Tp5 + _
                                       Tp4 + Tp3 + Tp2 + _
                                       StringTable.ReadString(696668)
                TTemp1 = TTemp1 + StringTable.ReadString(37484) + Tp6 + Tp5 + _
                                       Tp4 + Tp3
                TTemp1 = TTemp1 + StringTable.ReadString(37484) + Tp6 + Tp5 + _
                                       Tp4
                TTemp1 = TTemp1 + StringTable.ReadString(37484) + Tp6 + Tp5
                TTemp1 = TTemp1 + StringTable.ReadString(37484) + Tp6 + StringTable.ReadString(535946)


                ' HEIGHT = 3, DWIDTH = 1 and x = 65 are passed unchanged to the matching control
                ' of each of the six groups below.
                Dim HEIGHT As Integer = 3
                Dim DWIDTH As Integer = 1
                Dim x As Integer = 65
                ' Spacers of -6 come before the label rows of both sections and -9 after them; the
                ' positive values 10 and 15 appear only in the later sections.
                controls(68) = layout.BuildSpacer(-6)
                controls(61) = layout.BuildLabelTitle(StringTable.ReadString(132686), 0, 0, 0, 0) '                     layer, % rotation, R, G, B 

                layout.Deactivate()
                ' The header labels reuse Lvah (95), RRr - 6 (270) and TFER_Status - 3 (298). The
                ' row controls below receive the same base numbers, so headings and rows move
                ' together when those values change.
                controls(230) = layout.BuildLabelTitle(StringTable.ReadString(294197), Lvah, 0, 0, 0) '   square
                controls(160) = layout.BuildLabelTitle(StringTable.ReadString(694047), RRr - 6, 0, 0, 0) '   text         
                controls(231) = layout.BuildLabelTitle(StringTable.ReadString(694054), TFER_Status - 3, 0, 0, 0)
                layout.Activate()
                ' The list gets TTemp1 through JoinColumnNames. Every JoinColumnNames call in this
                ' routine passes an empty string as the second argument.
                controls(27) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(694075), 1, 1385, 424, 42, 0, 4, _
                                        layout.JoinColumnNames(TTemp1, ""), 0, 0, 0)

                ' This starts six groups with the same shape: text box, check box, list,
                ' positioned line and two combos. Before each group, TVR_ is rebuilt by
                ' ScreenModule.Interleave from two string-table keys. The groups differ only in
                ' their slot indices, the text box title and default keys, and TVR_.
                Dim TVR_ As String = ScreenModule.Interleave(StringTable.ReadString(694102), StringTable.ReadString(694113))
                layout.Deactivate()
                'Single variable TextBox
                'ButtonType, title(Display Name), variable(PVR), left, top, width
                '   PVR      plot variable reference - if omitted use variable name for variable reference and convert code name to display name
                controls(130) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694120), StringTable.ReadString(574452), 449, XX, Lvah, HEIGHT, StringTable.ReadString(694155), 0, 0, 0)
                ' All six group check boxes share title key 694174, variable 426 and position RRr
                ' (276); only the slot differs (161 to 166).
                controls(161) = layout.BuildCheckBox(StringTable.ReadString(694174), 0, 426, RRr, "", 0, 0)                 '   string Group 1
                ' Each group list is placed with hght1 (125), TFER_Status (301) and DWIDTH (1);
                ' its options are the group's own TVR_.
                controls(4) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(694195), 0, 1219, 2697, hght1, TFER_Status, DWIDTH, layout.JoinColumnNames(TVR_, ""), 0, 0, 0)         ' variable meaningful title
                ' MyIndex (130), CurrentIndex (431) and x (65) are identical in all six groups;
                ' only the slot changes (144, 36, 40, 44, 52, 56).
                controls(144) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(694232), "", 2698, 0, MyIndex, CurrentIndex, x, "", 0, 0, 0, 0) 'RESET
                ' The first combo of a group carries key 694288 and is built inside the bracket.
                ' The second combo has an empty string there and is built after Activate.
                controls(34) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694267), StringTable.ReadString(694288), 1222, 2699, MyRow, CurrentIndex, 20, "", 0, 0, 0)             'name for individual graph
                layout.Activate()
                controls(35) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694297), "", 1222, 2699, MyRow, CurrentIndex, 20, "", 0, 0, 0)              'name for individual graph
                ' TVR_ is overwritten only after the previous group's list has consumed it. .NET
                ' strings are immutable, so the earlier call keeps the options it was given.
                TVR_ = ScreenModule.Interleave(StringTable.ReadString(694318), StringTable.ReadString(94127))
                'Single variable TextBox
                'ButtonType, title(Display Name), variable(PVR), left, top, width
                '   PVR      plot variable reference - if omitted use variable name for variable reference and convert code name to display name
                controls(60) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694329), StringTable.ReadString(574452), 449, XX, Lvah, HEIGHT, StringTable.ReadString(694364), 0, 0, 0)
                layout.Deactivate()
                controls(162) = layout.BuildCheckBox(StringTable.ReadString(694174), 0, 426, RRr, "", 0, 0)                 '   string Group 1
                controls(7) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(694195), 0, 1219, 2697, hght1, TFER_Status, DWIDTH, layout.JoinColumnNames(TVR_, ""), 0, 0, 0)         ' variable meaningful title
                controls(36) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(694232), "", 2698, 0, MyIndex, CurrentIndex, x, "", 0, 0, 0, 0) 'RESET
                controls(38) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694267), StringTable.ReadString(694288), 1222, 2699, MyRow, CurrentIndex, 20, "", 0, 0, 0)             'name for individual graph
                layout.Activate()
                controls(39) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694297), "", 1222, 2699, MyRow, CurrentIndex, 20, "", 0, 0, 0)              'name for individual graph
                TVR_ = ScreenModule.Interleave(StringTable.ReadString(694383), StringTable.ReadString(93026))
                controls(149) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694394), StringTable.ReadString(574452), 449, XX, Lvah, HEIGHT, StringTable.ReadString(694429), 0, 0, 0)
                layout.Deactivate()
                controls(163) = layout.BuildCheckBox(StringTable.ReadString(694174), 0, 426, RRr, "", 0, 0)                 '   string Group 1
                controls(10) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(694195), 0, 1219, 2697, hght1, TFER_Status, DWIDTH, layout.JoinColumnNames(TVR_, ""), 0, 0, 0)         ' variable meaningful title
                controls(40) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(694232), "", 2698, 0, MyIndex, CurrentIndex, x, "", 0, 0, 0, 0) 'RESET
                controls(42) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694267), StringTable.ReadString(694288), 1222, 2699, MyRow, CurrentIndex, 20, "", 0, 0, 0)             'name for individual graph
                layout.Activate()
                controls(43) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694297), "", 1222, 2699, MyRow, CurrentIndex, 20, "", 0, 0, 0)              'name for individual graph
                TVR_ = ScreenModule.Interleave(StringTable.ReadString(694450), StringTable.ReadString(95110))
                controls(150) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694461), StringTable.ReadString(574452), 449, XX, Lvah, HEIGHT, StringTable.ReadString(694496), 0, 0, 0)
                layout.Deactivate()
                controls(164) = layout.BuildCheckBox(StringTable.ReadString(694174), 0, 426, RRr, "", 0, 0)                 '   string Group 1
                controls(16) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(694195), 0, 1219, 2697, hght1, TFER_Status, DWIDTH, layout.JoinColumnNames(TVR_, ""), 0, 0, 0)              '   variable meaningful title
                controls(44) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(694232), "", 2698, 0, MyIndex, CurrentIndex, x, "", 0, 0, 0, 0) 'RESET
                controls(50) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694267), StringTable.ReadString(694288), 1222, 2699, MyRow, CurrentIndex, 20, "", 0, 0, 0)             'name for individual graph
                layout.Activate()
                controls(51) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694297), "", 1222, 2699, MyRow, CurrentIndex, 20, "", 0, 0, 0)              'name for individual graph
                TVR_ = ScreenModule.Interleave(StringTable.ReadString(694517), StringTable.ReadString(99454))
                controls(151) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694528), StringTable.ReadString(574452), 449, XX, Lvah, HEIGHT, StringTable.ReadString(694563), 0, 0, 0)
                layout.Deactivate()
                controls(165) = layout.BuildCheckBox(StringTable.ReadString(694174), 0, 426, RRr, "", 0, 0)                 '   string Group 1
                controls(19) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(694195), 0, 1219, 2697, hght1, TFER_Status, DWIDTH, layout.JoinColumnNames(TVR_, ""), 0, 0, 0)              '   variable meaningful title
                controls(52) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(694232), "", 2698, 0, MyIndex, CurrentIndex, x, "", 0, 0, 0, 0) 'RESET
                controls(54) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694267), StringTable.ReadString(694288), 1222, 2699, MyRow, CurrentIndex, 20, "", 0, 0, 0)             'name for individual graph
                layout.Activate()
                controls(55) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694297), "", 1222, 2699, MyRow, CurrentIndex, 20, "", 0, 0, 0)              'name for individual graph
                ' Sixth and last group. The -9 spacer after it closes the section.
                TVR_ = ScreenModule.Interleave(StringTable.ReadString(694584), StringTable.ReadString(107988))
                controls(152) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694595), StringTable.ReadString(574452), 449, XX, Lvah, HEIGHT, StringTable.ReadString(694630), 0, 0, 0)
                layout.Deactivate()
                controls(166) = layout.BuildCheckBox(StringTable.ReadString(694174), 0, 426, RRr, "", 0, 0)                 '   string Group 1
                controls(22) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(694195), 0, 1219, 2697, hght1, TFER_Status, DWIDTH, layout.JoinColumnNames(TVR_, ""), 0, 0, 0)              '   variable meaningful title
                controls(56) = layout.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(694232), "", 2698, 0, MyIndex, CurrentIndex, x, "", 0, 0, 0, 0) 'RESET
                controls(58) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694267), StringTable.ReadString(694288), 1222, 2699, MyRow, CurrentIndex, 20, "", 0, 0, 0)             'name for individual graph
                layout.Activate()
                controls(59) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694297), "", 1222, 2699, MyRow, CurrentIndex, 20, "", 0, 0, 0)              'name for individual graph
                controls(66) = layout.BuildSpacer(-9)

                ' This second section has a five-entry list and six text-box/combo pairs, one per
                ' group above, matched by the shared text box title keys.
                controls(244) = layout.BuildSubHeadingPanel(StringTable.ReadString(697351), 0, 0, 0, 0)
                ' The Tp variables take new keys here. TTemp1 has already been consumed, so
                ' reassigning them does not alter the first list.
                Tp1 = StringTable.ReadString(693869)
                Tp2 = StringTable.ReadString(693886)
                Tp3 = StringTable.ReadString(693903)
                Tp4 = StringTable.ReadString(693920)
                Tp5 = StringTable.ReadString(693937)
                Tp6 = StringTable.ReadString(693954)
                ' TTemp2 has five entries joined by key 37484: Tp6..Tp2 plus a suffix, Tp6..Tp3,
                ' Tp6..Tp4, Tp6 Tp5, and Tp6 plus the key 535946 string that also ended TTemp1.
                Dim TTemp2 As String = Tp6 + Tp5 + Tp4 + _
                         Tp3 + Tp2 + _
                         StringTable.ReadString(696698)
                TTemp2 = TTemp2 + StringTable.ReadString(37484) + Tp6 + _
                         Tp5 + Tp4 + _
                         Tp3
                TTemp2 = TTemp2 + StringTable.ReadString(37484) + Tp6 + _
                         Tp5 + Tp4
                TTemp2 = TTemp2 + StringTable.ReadString(37484) + Tp6 + _
                         Tp5
                TTemp2 = TTemp2 + StringTable.ReadString(37484) + Tp6 + _
                         StringTable.ReadString(535946)

                controls(69) = layout.BuildSpacer(-6)
                controls(62) = layout.BuildLabelTitle(StringTable.ReadString(132686), 0, 0, 0, 0) '                     layer, % rotation, R, G, B 

                layout.Deactivate()
                ' These labels sit at Lvah (95) and Lvah2 (275), the same numbers given to the
                ' text boxes and combos of the pairs below.
                controls(256) = layout.BuildLabelTitle(StringTable.ReadString(294197), Lvah, 0, 0, 0) '   Green Square
                controls(257) = layout.BuildLabelTitle(StringTable.ReadString(696705), Lvah2, 0, 0, 0)
                layout.Activate()
                controls(28) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(694075), 0, 1390, 453, 42, 0, 4, _
                                        layout.JoinColumnNames(TTemp2, ""), 0, 0, 0)
                layout.Deactivate()
                ' Each pair is a text box with XX (140), Lvah (95) and zZ2 (3), then a combo with
                ' hght2 (350), Lvah2 (275) and zZ1 (3). In all six pairs the combo is built inside
                ' a Deactivate/Activate bracket.
                controls(148) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694120), StringTable.ReadString(574452), 452, XX, Lvah, zZ2, StringTable.ReadString(694712), 0, 0, 0)
                controls(180) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694727), StringTable.ReadString(207229), 1220, 430, hght2, Lvah2, zZ1, "", 0, 0, 0)             '   name for individual graph
                layout.Activate()
                ' The pair text boxes continue in slots 203, 205, 211, 216 and 220, each followed
                ' by its combo in 204, 206, 212, 217 and 221.
                controls(203) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694329), StringTable.ReadString(574452), 448, XX, Lvah, zZ2, StringTable.ReadString(694802), 0, 0, 0)
                layout.Deactivate()
                controls(204) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694727), StringTable.ReadString(207229), 1220, 430, hght2, Lvah2, zZ1, "", 0, 0, 0)
                layout.Activate()
                controls(205) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694394), StringTable.ReadString(574452), 448, XX, Lvah, zZ2, StringTable.ReadString(694815), 0, 0, 0)
                layout.Deactivate()
                controls(206) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694727), StringTable.ReadString(207229), 1220, 430, hght2, Lvah2, zZ1, "", 0, 0, 0)
                layout.Activate()
                controls(211) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694461), StringTable.ReadString(574452), 448, XX, Lvah, zZ2, StringTable.ReadString(694828), 0, 0, 0)
                layout.Deactivate()
                controls(212) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694727), StringTable.ReadString(207229), 1220, 430, hght2, Lvah2, zZ1, "", 0, 0, 0)
                layout.Activate()
                controls(216) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694528), StringTable.ReadString(574452), 448, XX, Lvah, zZ2, StringTable.ReadString(694841), 0, 0, 0)
                layout.Deactivate()
                controls(217) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694727), StringTable.ReadString(207229), 1220, 430, hght2, Lvah2, zZ1, "", 0, 0, 0)
                layout.Activate()
                controls(220) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(694595), StringTable.ReadString(574452), 448, XX, Lvah, zZ2, StringTable.ReadString(694854), 0, 0, 0)
                layout.Deactivate()
                controls(221) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(694727), StringTable.ReadString(207229), 1220, 430, hght2, Lvah2, zZ1, "", 0, 0, 0)
                layout.Activate()
                controls(67) = layout.BuildSpacer(-9)
                controls(131) = layout.BuildHeadingPanel(StringTable.ReadString(696764), 0, 0, 0)  'traces
                ' The traces list takes no option string; its last visible numbers are 230, 0 and
                ' 62.
                controls(207) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(234407), 0, 1389, 454, 230, 0, 62, "", 0, 0, 0) 'StatGraph
                layout.Deactivate()
                controls(225) = layout.BuildCheckBox(StringTable.ReadString(696847), 0, 447, 345, "", 0, 0)   'Statistics
                layout.Activate()
                controls(235) = layout.BuildHeadingPanel(StringTable.ReadString(696902), 0, 0, 0)  'more traces statistcs
                ' TempStack is key 694886, then jg four times, then key 694897. Unlike most option
                ' lists here, it goes to the list as it is, without JoinColumnNames.
                Dim jg As String = StringTable.ReadString(694867)
                TempStack = StringTable.ReadString(694886) + jg + jg + jg + jg + StringTable.ReadString(694897)
                controls(167) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(644983), 0, 1371, 431, 150, 0, 60, _
                                                                                                                              TempStack, 0, 0, 0)

                layout.Deactivate()
                ' Positions here are computed from layout.Padding as it stands at this call:
                ' Padding + 320 for the combo and Padding + 240 for the list below.
                controls(169) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(644996), StringTable.ReadString(20632), 1373, 1523, 50, layout.Padding + 320, 220, "", 0, 0, 0)               'Individual Graph Number goes to all STRING ARRAYS
                controls(100) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(694964), 0, 1387, 1519, 42, layout.Padding + 240, 212, "", 0, 0, 0)

                ' Only the caption of slot 170 depends on GlobalSettings.TrialUsageCount: zero
                ' selects key 132623 and any other value selects key 28476. All other arguments
                ' are the same, so slot 170 is filled on both paths.
                If GlobalSettings.TrialUsageCount = 0 Then
                    controls(170) = layout.BuildActionCommand(StringTable.ReadString(132623), 409, 567, 0, 60, 0, 0) 'Check box to plot All Data Points
                Else
                    controls(170) = layout.BuildActionCommand(StringTable.ReadString(28476), 409, 567, 0, 60, 0, 0) 'Check box to plot All Data Points
                End If
                layout.Activate()
                ' The two scroll text boxes differ in title key, in variable (432 vs 408) and in
                ' the second-to-last argument (0 vs 1); both use layout.Padding as read at call
                ' time.
                controls(8) = layout.BuildPositionedLine(_ButtonType.TextBoxScroll_33, StringTable.ReadString(645071), "", 432, 10, 530, layout.Padding, 60, "", 0, 0, 0, 1) '   num cols
                controls(168) = layout.BuildPositionedLine(_ButtonType.TextBoxScroll_33, StringTable.ReadString(483266), "", 408, 10, 530, layout.Padding, 60, "", 0, 0, 1, 1) '   num cols
                controls(17) = layout.BuildCheckBox(StringTable.ReadString(341265), 1, 2552, 95, "", 0, 0)
                layout.Deactivate()
                controls(171) = layout.BuildActionCommand(StringTable.ReadString(645126), 450, 362, 0, 0, 0, 0) 'Checkbox_33 ' plot Tfer Function
                layout.Activate()
                ' The same three-argument Push used at the start, now with 135, opens the comments
                ' and plot-settings part of the screen.
                layout.Push(135, 200, True)  'plotwidth = Left position of graph
                controls(258) = layout.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0) '   comments

                ' TVR_ is cleared and rebuilt from three pieces into five entries joined by key
                ' 37484: qt13+tbt three times, then Left11+tbt, then Left11+qt13.
                TVR_ = ""
                Dim Left11 As String = StringTable.ReadString(695041)
                Dim qt13 As String = StringTable.ReadString(695080)
                Dim tbt As String = StringTable.ReadString(695127)
                TVR_ = qt13 + tbt + StringTable.ReadString(37484) + qt13 + _
                     tbt + StringTable.ReadString(37484) + qt13 + tbt + _
                     StringTable.ReadString(37484) + Left11 + tbt + StringTable.ReadString(37484) + _
                     Left11 + qt13
                ' The first list gets no option string; the second receives the five-entry TVR_
                ' through JoinColumnNames.
                controls(12) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(695132), 1, 1184, 2595, 0, 0, 0, "", 0, 0, 0)   'Starting Date
                controls(13) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(695165), 0, 1217, 2685, 0, 0, 0, layout.JoinColumnNames(TVR_, ""), 0, 0, 0)   'Stop Date
                controls(6) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(695198), StringTable.ReadString(574452), 2692, 0, 0, 0, "", 0, 0, 0)                           'Interval
                ' Unlike the text box above it, this one is built with the output button type and
                ' format key 574783.
                controls(5) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(695237), StringTable.ReadString(574783), 2691, 0, 0, 0, "", 0, 0, 0)
                controls(132) = layout.BuildSubHeadingPanel(StringTable.ReadString(695274), 0, 0, 0, 0)
                ' SetBoundaries(215, 110) is called again after each panel that heads a combo
                ' section, so each section's combos are built right after the same setting.
                layout.SetBoundaries(215, 110)
                controls(49) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(695353), StringTable.ReadString(20641), 69, 2722, 0, 0, 0, "", 0, 0, 0)          'Scatter Plot Simple Data Action
                controls(200) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(695414), StringTable.ReadString(93026), 69, 2723, 0, 0, 0, "", 0, 0, 0) '   choose variable Z-Axis
                controls(198) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(586902), StringTable.ReadString(28406), 1218, 2684, 0, 0, 0, "", 0, 0, 0)      '   choose variable X-Axis
                controls(228) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(695475), StringTable.ReadString(659221), 1182, 2681, 0, 0, 0, "", 0, 0, 0) 'choose variable Y-Axis
                controls(133) = layout.BuildSubHeadingPanel(StringTable.ReadString(679469), 0, 0, 0, 0)
                layout.SetBoundaries(215, 110)
                ' The limit combos pair a title key with a second key and two variables; x min and
                ' x max share key 606589.
                controls(47) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(695520), StringTable.ReadString(606589), 266, 2724, 0, 0, 0, "", 0, 0, 0)          'x min limit
                controls(48) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(628139), StringTable.ReadString(606589), 267, 2679, 0, 0, 0, "", 0, 0, 0)          'x max limit
                controls(53) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(626495), StringTable.ReadString(695551), 1182, 2593, 0, 0, 0, "", 0, 0, 0)        'y min limit
                controls(46) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(695560), StringTable.ReadString(93021), 69, 2680, 0, 0, 0, "", 0, 0, 0)          'y max limit

                controls(45) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(578622), StringTable.ReadString(6175), 69, 950, 0, 0, 0, "", 0, 0, 0)            'z min limit
                controls(110) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0) 'Point Marker Color
                controls(242) = layout.BuildHeadingPanel(StringTable.ReadString(582211), 0, 0, 0)
                layout.SetBoundaries(215, 110)
                controls(201) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(695601), StringTable.ReadString(695628), 140, 1131, 0, 0, 0, "", 0, 0, 0)  'traces
                controls(253) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(695639), StringTable.ReadString(621423), 140, 542, 0, 0, 0, "", 0, 0, 0)  'Point Marker Shape
                controls(254) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(695668), StringTable.ReadString(621423), 140, 542, 0, 0, 0, "", 0, 0, 0)  'Line Shape
                controls(199) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(695703), StringTable.ReadString(20647), 69, 2721, 0, 0, 0, "", 0, 0, 0)          'Animated Response Surface Graph
                ' A two-argument Push starts the check-box section; another one opens the
                ' animated-surface section later.
                layout.Push(110, 110)
                controls(155) = layout.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)  'STERGAPH X-Y DIRECTION
                ' This SaveState pairs with the RestoreState below. The seven check boxes between
                ' them form the first batch.
                layout.SaveState()
                controls(77) = layout.BuildCheckBox(StringTable.ReadString(635239), 1, 2705, 0, "", 0, 0)
                controls(78) = layout.BuildCheckBox(StringTable.ReadString(695728), 1, 2706, 0, "", 0, 0)
                controls(23) = layout.BuildCheckBox(StringTable.ReadString(639653), 1, 2707, 0, "", 0, 0)
                ' Slots 25, 135 and 136 are the only check boxes in this section given
                ' layout.Padding + 22 as a position, read at call time; the others pass 0.
                controls(25) = layout.BuildCheckBox(StringTable.ReadString(695765), 0, 2715, layout.Padding + 22, "", 0, 0)
                controls(57) = layout.BuildCheckBox(StringTable.ReadString(696941), 1, 2708, 0, "", 0, 0)
                controls(86) = layout.BuildCheckBox(StringTable.ReadString(696998), 1, 2709, 0, "", 0, 0)
                controls(135) = layout.BuildCheckBox(StringTable.ReadString(695960), 0, 2716, layout.Padding + 22, "", 0, 0)
                ' CaptureSnapshot runs before RestoreState, so it records the layout as the first
                ' batch left it. The second batch is then built from the saved state with its top
                ' set to 300, and RestoreSnapshot(True) brings back the recorded layout
                ' afterwards.
                layout.CaptureSnapshot(True)
                layout.RestoreState()  'record
                layout.SetCursorTop(300)
                controls(88) = layout.BuildCheckBox(StringTable.ReadString(697061), 1, 2711, 0, "", 0, 0)
                controls(26) = layout.BuildCheckBox(StringTable.ReadString(697106), 1, 2712, 0, "", 0, 0)
                controls(136) = layout.BuildCheckBox(StringTable.ReadString(696190), 0, 2717, layout.Padding + 22, "", 0, 0)

                ' These four check boxes belong to the second batch, built after SetCursorTop(300)
                ' and before RestoreSnapshot.
                controls(24) = layout.BuildCheckBox(StringTable.ReadString(696247), 0, 2710, 0, "", 0, 0)
                controls(18) = layout.BuildCheckBox(StringTable.ReadString(696292), 0, 2713, 0, "", 0, 0)
                controls(251) = layout.BuildCheckBox(StringTable.ReadString(697157), 0, 2741, 0, "", 0, 0)
                controls(21) = layout.BuildCheckBox(StringTable.ReadString(696333), 0, 2714, 0, "", 0, 0)
                layout.RestoreSnapshot(True)
                ' The positive spacer and check box 252 come after RestoreSnapshot, so they follow
                ' the layout recorded from the first batch.
                controls(63) = layout.BuildSpacer(10)
                controls(252) = layout.BuildCheckBox(StringTable.ReadString(696023), 1, 1553, 0, "", 0, 0)

                ' AddExtra receives the fifteen slots built in this section, in build order: 77,
                ' 78, 23, 25, 57, 86, 135, then 88, 26, 136, then 24, 18, 251, 21, then 252. A
                ' check box added here needs its slot added to this list for the list to keep
                ' matching the controls built.
                layout.AddExtra(New Integer() _
                    {77, 78, 23, 25, 57, 86, 135, 88, 26, 136, _
                     24, 18, 251, 21, 252})

                controls(156) = layout.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
                controls(73) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 2720, 0, 0, 58, "", 0, 0, 0)          'Choose how to label Graphs
                controls(157) = layout.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)                      'ALL DATA POINTS
                controls(259) = layout.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(646806), StringTable.ReadString(93026), 627, 413, 50, 0, 260, "", 0, 0, 0)       '   choose variable Z-Axis
                controls(241) = layout.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                controls(74) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)     'Plot List

                ' This second SaveState/RestoreState pair lets both groups of lists start from the
                ' same saved point. Six lists are built with gap 70, the saved state comes back,
                ' and SetPositions(280, 115, 70) places five more.
                layout.SaveState()
                layout.SetGap(70)
                ' Most of these lists pass 244 and 901. Slots 91, 89 and 90 pass 132 and 38
                ' instead, and the number after the title varies (5, 7, 9, 1, 2).
                controls(80) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(696362), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(81) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598150), 7, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(82) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598137), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(83) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(696391), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(84) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(622387), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(91) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(697214), 9, 132, 38, 0, 0, 0, "", 0, 0, 0)

                layout.RestoreState()

                layout.SetPositions(280, 115, 70) 'inner graph
                controls(85) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(696422), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(87) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(696447), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(72) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(696472), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                controls(89) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(696495), 1, 132, 38, 0, 0, 0, "", 0, 0, 0)
                controls(90) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(696522), 2, 132, 38, 0, 0, 0, "", 0, 0, 0)

                ' These eleven slots match the six lists built before RestoreState and the five
                ' after it, in build order; keep the list in step when adding or removing a list
                ' here.
                layout.AddExtra(New Integer() _
                    {80, 81, 82, 83, 84, 91, 85, 87, 72, 89, _
                     90})
                layout.Push(100, 120)
                controls(96) = layout.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)       '   Animated Response Surface Graph

                ' Check boxes 75 and 76 share variable 226 and position 0 but use different title
                ' keys.
                controls(75) = layout.BuildCheckBox(StringTable.ReadString(577192), 1, 226, 0, "", 0, 0)
                controls(102) = layout.BuildLabelTitle(StringTable.ReadString(577219), 0, 0, 0, 0) '   square
                layout.Deactivate()
                ' This label is placed at 207 inside a bracket, next to label 102 that precedes it
                ' at 0.
                controls(103) = layout.BuildLabelTitle(StringTable.ReadString(577260), 207, 0, 0, 0)
                layout.Activate()

                ' BuildPlotCommand receives the controls array while it is still being filled, so
                ' only slots assigned above are set when it runs. The number before the array is
                ' one more than the slot the result goes into (32 for 31, 65 for 64), and this
                ' method stores nothing in 32, 65 or 95.
                controls(31) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart1_71, 32, controls, 2, 0, 0, 1, 1, 0, 0, 0)                             'Bar chart showing 1,or 2 or 3 ( 9 subtypes for each graph)
                layout.Deactivate()
                ' This call matches the slot 31 command except for the second bar-chart type, the
                ' slot-plus-one value 65, and 210 in place of 0; it sits in a bracket.
                controls(64) = layout.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 65, controls, 2, 210, 0, 1, 1, 0, 0, 0)
                layout.Activate()

                ' The list passes 141 and 259 and no option string.
                controls(128) = layout.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(697231), 1, 141, 259, 0, 0, 0, "", 0, 0, 0)             'Number of previous LOAD Files to start from
                controls(113) = layout.BuildSpacer(15)
                controls(76) = layout.BuildCheckBox(StringTable.ReadString(697276), 1, 226, 0, "", 0, 0)
                ' BuildScatterCommand follows the same slot-plus-one rule, 95 for slot 94. It is
                ' the last control built, so the array it receives already holds every other
                ' control this case assigns.
                controls(94) = layout.BuildScatterCommand(_PlotSubType.ManyGroupsConnected, 95, controls, 0, 0, 1, 1)
        End Select

    End Sub
End Module
End Namespace
