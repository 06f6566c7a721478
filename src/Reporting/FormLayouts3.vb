' Builds the control layout for one report page, chosen by the integer d. For a matched page it
' reads a string from StringTable into e and sets g to the highest slot index. It then
' re-dimensions the string array i to hold slots 0 through g and makes a fixed sequence of builder
' calls on j, storing each returned string at a fixed slot of i. Because e, g and i are ByRef, the
' caller sees their new values, while j only receives method calls. Values 264 to 270, and any d
' outside 261 to 270, leave every argument as it was.
Namespace Reporting
Module FormLayouts3
    ''' <summary>
    ''' Preconditions for a matched case: j must already be a usable LayoutState, since its methods
    ''' are called straight away. The incoming contents of i are discarded by the ReDim, so the
    ''' caller cannot pass prefilled slots in.
    ''' </summary>
    Public Sub BuildPageControls(ByRef d As Integer, ByRef e As String, ByRef g As Integer, ByRef i() As String, ByRef j As PanelLoader.LayoutState)
        ' Each Case is independent. Only the case equal to d runs, and no Case Else exists, so an
        ' unknown page number returns silently with e, g and i untouched.
        Select Case d
            Case 261
                ' e is set first, before any layout work, so it carries this page's string even
                ' though nothing later in the case reads it.
                e = StringTable.ReadString(578917)
                g = 97
                ' ReDim without Preserve makes a fresh array of g + 1 entries, indices 0 to 97
                ' here. Every slot starts as Nothing, and slots this case never writes, such as 7
                ' or 92, stay Nothing. The highest slot written below is 95, which is within the
                ' bound.
                ReDim i(g)
                j.Push(180, 110)
                ' Slot numbers do not follow call order. Heading slot 68 is filled before control
                ' slot 1, so the order of calls on j is set only by the order of these lines, not
                ' by the indices.
                i(68) = j.BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)
                i(1) = j.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(617916), StringTable.ReadString(574220), 2136, 3, 380, 0, 0, "", 0, 0)
                i(2) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(331459), 0, 1029, 2134, 160, 0, 0, "", 0, 0, 0)
                i(69) = j.BuildHeadingPanel(StringTable.ReadString(698957), 0, 0, 0)
                i(3) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(618737), StringTable.ReadString(574783), 2137, 200, 0, 0, "", 0, 0, 0)
                i(4) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(698992), StringTable.ReadString(5922), 1358, 2135, 0, 0, 0, "", 0, 0, 0)
                i(70) = j.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                i(71) = j.BuildSubHeadingPanel(StringTable.ReadString(699047), 0, 0, 0, 0)
                i(5) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(699086), StringTable.ReadString(5922), 1027, 2138, 0, 0, 0, "", 0, 0, 0)
                i(6) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(699125), StringTable.ReadString(20632), 1031, 2139, 0, 0, 0, "", 0, 0, 0)
                i(72) = j.BuildSubHeadingPanel(StringTable.ReadString(699164), 0, 0, 0, 0)
                i(15) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(624120), StringTable.ReadString(624167), 649, 1575, 0, 0, 0, "", 0, 0, 0)
                j.Push(95, 110)
                i(73) = j.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                i(8) = j.BuildCheckBox(StringTable.ReadString(699209), 1, 226, 0, "", 0, 0)
                i(11) = j.BuildCheckBox(StringTable.ReadString(699240), 1, 226, 0, "", 0, 0)
                i(9) = j.BuildCheckBox(StringTable.ReadString(639653), 1, 226, 0, "", 0, 0)
                i(10) = j.BuildCheckBox(StringTable.ReadString(699275), 1, 226, 0, "", 0, 0)
                i(67) = j.BuildCheckBox(StringTable.ReadString(611462), 1, 226, 0, "", 0, 0)
                i(75) = j.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                i(14) = j.BuildCheckBox(StringTable.ReadString(576910), 1, 226, 0, "", 0, 0)
                i(18) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                i(76) = j.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                i(16) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(365139), 5, 132, 1518, 0, 0, 0, "", 0, 0, 0)
                i(17) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(632189), 5, 132, 1518, 0, 0, 0, "", 0, 0, 0)
                j.Push(110, 110)
                i(74) = j.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' SaveState and the RestoreState below bracket a checkbox and a plot command.
                ' After restoring, SetCursorTop(328) is applied before the next checkbox, and case
                ' 263 repeats this same pattern.
                j.SaveState()
                i(12) = j.BuildCheckBox(StringTable.ReadString(699318), 1, 226, 0, "", 0, 0)
                ' The plot builder gets the whole array i plus index 92, one above the slot it is
                ' stored in (91). The same offset appears at 95 and 96 below. Slots 92 and 96 are
                ' never assigned in this case.
                i(91) = j.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonRosePlot_80, 92, i, 0, 0, 0, 1, 1, 0, 0, 0)
                j.RestoreState()
                j.SetCursorTop(328)
                i(13) = j.BuildCheckBox(StringTable.ReadString(699401), 1, 226, 0, "", 0, 0)
                i(95) = j.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonRosePlot_80, 96, i, 0, 0, 0, 1, 1, 0, 0, 0)
            ' g = 195 gives slots 0 to 195. That size is needed because BuildSection below is
            ' handed indices up to 195, which equals g exactly.
            Case 262
                e = StringTable.ReadString(580629)
                g = 195
                ReDim i(g)
                j.Push(200, 110)
                i(161) = j.BuildHeadingPanel(StringTable.ReadString(598301), 0, 0, 0)
                i(1) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(598336), StringTable.ReadString(574452), 2200, 200, 0, 0, "", 0, 0, 0)
                i(162) = j.BuildHeadingPanel(StringTable.ReadString(699492), 0, 0, 0)
                i(3) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(699535), StringTable.ReadString(574452), 2201, 200, 0, 0, "", 0, 0, 0)
                i(4) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(699598), StringTable.ReadString(5922), 1100, 2202, 0, 0, 0, "", 0, 0, 0)
                i(5) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(699617), StringTable.ReadString(28406), 1101, 2203, 0, 0, 0, "", 0, 0, 0)
                i(6) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(699644), 0, 1102, 2204, 0, 0, 0, "", 0, 0, 0)
                i(163) = j.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
                i(8) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 1491, 200, 0, 0, "", 0, 0, 0)
                i(164) = j.BuildHeadingPanel(StringTable.ReadString(608312), 0, 0, 0)
                i(7) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), 1267, 200, 0, 0, "", 0, 0, 0)
                i(165) = j.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                i(84) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(578558), 9, 2211, 0, 0, 0, "", 0, 0, 0)
                i(69) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(641166), 0, 638, 2210, 0, 0, 0, "", 0, 0, 0)
                ' This Push passes a third argument of True, unlike the two-argument Push calls in
                ' case 261. The same form is used again before slot 181.
                j.Push(95, 110, True)
                i(166) = j.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                i(66) = j.BuildCheckBox(StringTable.ReadString(699675), 1, 226, 0, "", 0, 0)
                i(59) = j.BuildCheckBox(StringTable.ReadString(699716), 1, 226, 0, StringTable.ReadString(699765), 0, 0)
                ' Spacer values can be negative (-5 here, -10 and 15 in case 263). Each spacer
                ' result is still stored in its own slot (30, 31), so those indices are used by
                ' spacers rather than by controls.
                i(30) = j.BuildSpacer(-5)
                ' Unlike most text lines, this one passes non-zero layout numbers: 160, j.Padding
                ' + 23 and 130. j.Padding is read at the moment of the call, so its value depends
                ' on the calls made on j before this line.
                i(11) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(699784), StringTable.ReadString(639644), 1103, 2206, 160, j.Padding + 23, 130, "", 0, 0, 0)
                i(68) = j.BuildCheckBox(StringTable.ReadString(699837), 1, 226, 0, StringTable.ReadString(699882), 0, 0)
                i(31) = j.BuildSpacer(-5)
                i(34) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(699901), StringTable.ReadString(626947), 247, 2205, 160, j.Padding + 23, 130, "", 0, 0, 0)
                i(60) = j.BuildCheckBox(StringTable.ReadString(699936), 1, 226, 0, "", 0, 0)
                i(87) = j.BuildCheckBox(StringTable.ReadString(699967), 1, 226, 0, "", 0, 0)
                i(90) = j.BuildCheckBox(StringTable.ReadString(700008), 1, 226, 0, "", 0, 0)
                i(168) = j.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                i(19) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                i(169) = j.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                i(18) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601305), StringTable.ReadString(20638), 72, 2207, 0, 0, 0, "", 0, 0, 0)
                i(35) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632189), StringTable.ReadString(28409), 72, 954, 0, 0, 0, "", 0, 0, 0)
                i(85) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(123758), StringTable.ReadString(20638), 72, 1603, 0, 0, 0, "", 0, 0, 0)
                j.Push(110, 110)
                i(167) = j.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                i(64) = j.BuildCheckBox(StringTable.ReadString(700047), 1, 226, 0, "", 0, 0)
                ' The border line command follows the same slot-plus-one rule as the plot
                ' commands. It is stored at 45, is given index 46 together with i, and slot 46 is
                ' not otherwise written.
                i(45) = j.BuildLineCommand(KMPlotFileModule.PlotKind.BorderElement, 46, i, 0)
                i(172) = j.BuildSubHeadingPanel(StringTable.ReadString(629608), 0, 0, 0, 0)
                i(24) = j.BuildCheckBox(StringTable.ReadString(629639), 1, 956, 0, "", 0, 0)
                i(25) = j.BuildCheckBox(StringTable.ReadString(629762), 1, 957, 0, "", 0, 0)
                i(171) = j.BuildSubHeadingPanel(StringTable.ReadString(629789), 0, 0, 0, 0)
                i(26) = j.BuildCheckBox(StringTable.ReadString(629822), 0, 958, 0, "", 0, 0)
                ' This Push takes 120, 220 and True. The six checkboxes that follow all pass 0 and
                ' 1365 as their numeric arguments, in contrast to the 1 and 226 used by the other
                ' checkbox groups.
                j.Push(120, 220, True)
                i(181) = j.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                i(111) = j.BuildCheckBox(StringTable.ReadString(112786), 0, 1365, 0, "", 0, 0)
                i(112) = j.BuildCheckBox(StringTable.ReadString(700064), 0, 1365, 0, "", 0, 0)
                i(113) = j.BuildCheckBox(StringTable.ReadString(700089), 0, 1365, 0, "", 0, 0)
                i(114) = j.BuildCheckBox(StringTable.ReadString(700146), 0, 1365, 0, "", 0, 0)
                i(115) = j.BuildCheckBox(StringTable.ReadString(700225), 0, 1365, 0, "", 0, 0)
                i(116) = j.BuildCheckBox(StringTable.ReadString(700320), 0, 1365, 0, "", 0, 0)
                ' The section builder receives thirteen consecutive indices, 183 through 195,
                ' along with i and j. Those slots are not written by this case beforehand, so with
                ' g = 195 the last of them is the array's final element.
                ReportPages.BuildSection(183, 184, 185, 186, 187, 188, 189, 190, 191, 192, 193, 194, 195, i, j, False, False)
            ' Case 263 repeats several calls from case 262 with the same string and numeric
            ' arguments, for example 598336 with 2200 and 578311 with 1491. The results go into
            ' different slots, and 200 becomes 0 in the same argument position.
            Case 263
                e = StringTable.ReadString(631184)
                g = 205
                ' g = 205 leaves room up to index 205. The highest slot this case writes or passes
                ' on is 189, from the scatter command at 188.
                ReDim i(g)
                j.Push(203, 200)
                i(174) = j.BuildHeadingPanel(StringTable.ReadString(598301), 0, 0, 0)
                i(1) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(598336), StringTable.ReadString(574452), 2200, 0, 0, 0, "", 0, 0, 0)
                i(177) = j.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
                i(5) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 1491, 0, 0, 0, "", 0, 0, 0)
                i(175) = j.BuildHeadingPanel(StringTable.ReadString(699492), 0, 0, 0)
                i(3) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(699535), StringTable.ReadString(574452), 2201, 0, 0, 0, "", 0, 0, 0)
                ' These two combo lines match case 262's slots 4 and 5 in strings and ids, but add
                ' 120 as the sixth argument and store their results at 156 and 158.
                i(156) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(699598), StringTable.ReadString(5922), 1100, 2202, 120, 0, 0, "", 0, 0, 0)
                i(158) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(699617), StringTable.ReadString(28406), 1101, 2203, 120, 0, 0, "", 0, 0, 0)
                i(176) = j.BuildHeadingPanel(StringTable.ReadString(583184), 0, 0, 0)
                i(4) = j.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(583227), StringTable.ReadString(574220), 2215, 3, 370, 0, 0, "", 0, 0)
                i(178) = j.BuildHeadingPanel(StringTable.ReadString(631599), 0, 0, 0)
                i(160) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(318456), 5, 279, 2214, 120, 0, 0, "", 0, 0, 0)
                i(179) = j.BuildHeadingPanel(StringTable.ReadString(631648), 0, 0, 0)
                i(8) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(578558), 9, 142, 0, 0, 0, "", 0, 0, 0)
                j.Push(175, 110)
                i(180) = j.BuildHeadingPanel(StringTable.ReadString(603561), 0, 0, 0)
                i(12) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(583366), StringTable.ReadString(6155), 69, 16, 0, 0, 0, "", 0, 0, 0)
                i(13) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(626495), StringTable.ReadString(603623), 14, 360, 0, 0, 0, "", 0, 0, 0)
                i(152) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(631671), StringTable.ReadString(102424), 261, 934, 0, 0, 0, "", 0, 0, 0)
                i(153) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(631714), StringTable.ReadString(201744), 262, 1274, 0, 0, 0, "", 0, 0, 0)
                i(154) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(10538), StringTable.ReadString(631745), 263, 936, 0, 0, 0, "", 0, 0, 0)
                j.Push(95, 110)
                i(181) = j.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                i(66) = j.BuildCheckBox(StringTable.ReadString(631762), 1, 226, 0, "", 0, 0)
                i(59) = j.BuildCheckBox(StringTable.ReadString(631801), 1, 226, 0, "", 0, 0)
                i(68) = j.BuildCheckBox(StringTable.ReadString(631834), 1, 226, 0, "", 0, 0)
                i(60) = j.BuildCheckBox(StringTable.ReadString(587069), 1, 226, 0, "", 0, 0)
                i(183) = j.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                i(19) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                i(185) = j.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                i(18) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(601305), StringTable.ReadString(20638), 72, 2207, 0, 0, 0, "", 0, 0, 0)
                i(173) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632189), StringTable.ReadString(28409), 72, 954, 0, 0, 0, "", 0, 0, 0)
                j.Push(125, 90)
                i(182) = j.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                j.SaveState()
                i(70) = j.BuildCheckBox(StringTable.ReadString(632313), 1, 226, 0, "", 0, 0)
                ' The scatter command uses the same slot-plus-one convention. It is stored at 94,
                ' is passed 95 and i, and two flags of 1 follow two zeros.
                i(94) = j.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.NonDetects, 95, i, 0, 0, 1, 1)
                ' A -10 spacer goes straight after the scatter command, and a 15 spacer separates
                ' the combo line at 108 from the next checkbox. The restored branch below repeats
                ' the -10 spacer but has no matching 15.
                i(30) = j.BuildSpacer(-10)
                i(108) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632336), StringTable.ReadString(5938), 81, 2557, 0, 0, 0, "", 0, 0, 0)
                i(31) = j.BuildSpacer(15)
                i(63) = j.BuildCheckBox(StringTable.ReadString(632434), 1, 226, 0, "", 0, 0)
                i(188) = j.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.ResidvsX, 189, i, 0, 0, 1, 1)
                j.RestoreState()
                ' After RestoreState, SetCursorTop(328) is applied, as in case 261, before the
                ' second checkbox and scatter pair (slots 65 and 98/99) and its combo line at 38.
                ' That line repeats the arguments used at 108.
                j.SetCursorTop(328)
                i(65) = j.BuildCheckBox(StringTable.ReadString(632385), 1, 226, 0, "", 0, 0)
                i(98) = j.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.NonDetects, 99, i, 0, 0, 1, 1)
                i(32) = j.BuildSpacer(-10)
                i(38) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(632336), StringTable.ReadString(5938), 81, 2557, 0, 0, 0, "", 0, 0, 0)
                j.AddExtra(New Integer() {70, 94, 95, 108, 65, 98, 99, 38, 63, 188, 189})
            ' Cases 264 through 270 are empty. For these values of d the Sub returns with e, g and
            ' i unchanged, the same as for an unmatched value.
            Case 264
            Case 265
            Case 266
            Case 267
            Case 268
            Case 269
            Case 270
        End Select
    End Sub

End Module
End Namespace
