' Builds the controls for one of seven dialog screens, picked by the integer screenCode, and hands
' back the screen's title string, the highest control index and the filled labels array. Each
' screen fetches its text with StringTable.ReadString. It then drives the shared layout object pd
' through a fixed sequence of Push, Build*, Deactivate/Activate and save/restore calls, storing
' every builder's result at a chosen index of labels. Multi-column areas are made by saving pd's
' state once, then restoring it and calling SetCursorTop before each later column. Groups of built
' indices are passed to pd.AddExtra only after their controls exist. Five screens end by passing
' thirteen indices to ReportPages.BuildSection.
Imports ZENDEZO.Enums

Namespace Reporting
''' <summary>
''' The module is Friend and has no fields, so BuildDialogPage is reachable only inside this
''' assembly and all layout state it changes lives in the pd argument.
''' </summary>
Friend Module ControlLayoutBuilder
    ''' <summary>
    ''' All five parameters are ByRef. For a recognized code, screenQ, N and labels are overwritten
    ''' and pd is changed in place, and ByRef makes those changes reach the caller even if
    ''' LayoutState is a value type. screenCode is only read. For a code with no matching Case, such
    ''' as 22 or 25, nothing is assigned and pd is not touched, so the caller keeps the values it
    ''' passed in.
    ''' </summary>
    Public Sub BuildDialogPage(ByRef screenCode As Integer, ByRef screenQ As String, ByRef N As Integer, ByRef labels As String(), ByRef pd As PanelLoader.LayoutState)
        ' Column offsets read only by the screen with code 28, which sets them twice: first to
        ' 270, 370 and 470 for a three-column grid, later to 150, 250, 350, 450 and 550 for a
        ' six-column block. Every other case leaves them at 0 and never reads them.
        Dim pos1, pos2, pos3, pos4, pos5 As Integer
        ' Every Case follows the same contract: set screenQ, set N to the largest labels index the
        ' case writes or passes on, ReDim labels to that bound, then build controls in display
        ' order. There is no Case Else.
        Select Case screenCode
            ' Screen 21 has four Push blocks. The last block lays out four
            ' checkbox-plus-plot-command pairs from one saved state, then adds a trailing
            ' sub-heading and a histogram pair.
            Case 21
                screenQ = StringTable.ReadString(574063)
                ' N has to be at least the largest index used in the case; here that is 173,
                ' written by the last sub-heading. Writing an index above N without raising N
                ' throws IndexOutOfRangeException at run time.
                N = 173
                ' ReDim without Preserve drops any array the caller passed in and makes slots 0 to
                ' N, which is 174 slots here; slot 0 is never written in this case.
                ReDim labels(N)
                ' Every Push in this method is followed directly by a BuildHeadingPanel call, so
                ' each Push opens a block that starts with a heading.
                pd.Push(138, 110)
                labels(102) = pd.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                ' Results are stored at fixed, non-sequential indices: 85 and 86 come after 102 in
                ' build order. The index, not the build order, identifies a control's slot in
                ' labels.
                labels(85) = pd.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(596115), StringTable.ReadString(574220), 2750, 3, 400, 0, 0, "", 0, 0)
                labels(86) = pd.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(596158), StringTable.ReadString(574220), 2751, 3, 400, 0, 0, "", 0, 0)
                pd.Push(110, 110, True)
                labels(105) = pd.BuildHeadingPanel(StringTable.ReadString(584014), 0, 0, 0)
                labels(151) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6084), 1602, 50, 60, 0, 118, "", 0, 0, 0)
                ' Deactivate and Activate always come in pairs in this method, and each pair wraps
                ' one or more builder calls that directly follow another builder call. Here it
                ' wraps only the label at index 152, built right after the combo at 151.
                pd.Deactivate()
                labels(152) = pd.BuildLabel(StringTable.ReadString(29421), 215, 0, 0, 0)
                pd.Activate()
                labels(153) = pd.BuildCheckBox(StringTable.ReadString(584144), 1, 109, 0, "", 0, 0)
                ' This checkbox and several later ones pass a table string as their fifth argument
                ' where others pass an empty string; the number before it (109, 110, …) differs
                ' per checkbox in this block.
                labels(154) = pd.BuildCheckBox(StringTable.ReadString(596201), 1, 110, 0, StringTable.ReadString(584328), 0, 0)
                pd.Deactivate()
                labels(155) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(584341), 0, 1604, 120, 140, 330, 55, "", 0, 0, 0)
                pd.Activate()
                labels(132) = pd.BuildCheckBox(StringTable.ReadString(584370), 0, 111, 0, StringTable.ReadString(596286), 0, 0)
                pd.Deactivate()
                ' Two controls, the combo at 140 and the label at 156, sit inside this single
                ' Deactivate/Activate pair.
                labels(140) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584494), StringTable.ReadString(584545), 1605, 51, 123, 271, 124, "", 0, 0, 0)
                ' Same string id as the label at 152, with 520 in place of 215 as the second
                ' argument.
                labels(156) = pd.BuildLabel(StringTable.ReadString(29421), 520, 0, 0, 0)
                pd.Activate()
                labels(135) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584562), StringTable.ReadString(584601), 645, 1560, 90, 58, 95, "", 0, 0, 0)
                pd.Deactivate()
                labels(139) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(584610), 1, 647, 1563, 120, 271, 124, "", 0, 0, 0)
                pd.Activate()
                labels(137) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(584649), StringTable.ReadString(5938), 69, 1561, 90, 58, 95, "", 0, 0, 0)
                pd.Deactivate()
                labels(138) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(584680), 0, 89, 141, 120, 271, 124, "", 0, 0, 0)
                pd.Activate()
                labels(157) = pd.BuildHeadingPanel(StringTable.ReadString(584891), 0, 0, 0)
                labels(89) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(13457), StringTable.ReadString(575861), 9, 52, 90, 0, 92, "", 0, 0, 0)
                labels(87) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(584902), StringTable.ReadString(119942), 112, 0, 90, 0, 92, "", 0, 0, 0, 0)
                pd.Deactivate()
                labels(158) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(584929), 0, 1603, 113, 215, 230, 35, "", 0, 0, 0)
                pd.Activate()
                ' Sub-headings take five arguments where BuildHeadingPanel takes four; both are
                ' used inside one Push block here.
                labels(159) = pd.BuildSubHeadingPanel(StringTable.ReadString(584936), 0, 0, 0, 0)
                labels(160) = pd.BuildCheckBox(StringTable.ReadString(301191), 1, 114, 0, "", 0, 0)
                pd.Deactivate()
                ' The only checkbox in this block that passes a non-zero fourth argument literal
                ' (155).
                labels(161) = pd.BuildCheckBox(StringTable.ReadString(596349), 0, 115, 155, "", 0, 0)
                pd.Activate()
                labels(162) = pd.BuildSubHeadingPanel(StringTable.ReadString(204259), 0, 0, 0, 0)
                labels(133) = pd.BuildCheckBox(StringTable.ReadString(585293), 0, 116, 0, StringTable.ReadString(596396), 0, 0)
                pd.Deactivate()
                labels(134) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(585343), StringTable.ReadString(585398), 651, 37, 0, 240, 145, "", 0, 0, 0)
                pd.Activate()
                labels(93) = pd.BuildCheckBox(StringTable.ReadString(596409), 0, 117, 0, StringTable.ReadString(596450), 0, 0)
                pd.Deactivate()
                labels(88) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(596461), StringTable.ReadString(102431), 97, 121, 0, 240, 165, "", 0, 0, 0)
                pd.Activate()
                labels(166) = pd.BuildCheckBox(StringTable.ReadString(596526), 1, 118, 0, StringTable.ReadString(585498), 0, 0)
                ' These three checkboxes pass pd.Padding + 27 where every other checkbox in this
                ' case passes a literal. The value is read when the call is made, so with a
                ' Padding of 8 the argument is 35.
                labels(30) = pd.BuildCheckBox(StringTable.ReadString(585525), 1, 185, pd.Padding + 27, "", 0, 0)
                labels(31) = pd.BuildCheckBox(StringTable.ReadString(585560), 1, 194, pd.Padding + 27, "", 0, 0)
                labels(32) = pd.BuildCheckBox(StringTable.ReadString(585625), 1, 195, pd.Padding + 27, "", 0, 0)
                labels(163) = pd.BuildHeadingPanel(StringTable.ReadString(585791), 0, 0, 0)
                labels(164) = pd.BuildCheckBox(StringTable.ReadString(585814), 1, 119, 0, StringTable.ReadString(596577), 0, 0)
                pd.Deactivate()
                labels(165) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(585868), StringTable.ReadString(575861), 9, 54, 90, 240, 130, "", 0, 0, 0)
                pd.Activate()
                labels(38) = pd.BuildHeadingPanel(StringTable.ReadString(585919), 0, 0, 0)
                labels(39) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 100, "", 0, 0, 0)
                pd.Push(115, 110, True)
                labels(168) = pd.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                ' Four numeric lines share every argument except their string and the third
                ' argument (0, 0, 7, 6).
                labels(169) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586073), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                labels(170) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586146), 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                labels(171) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(586227), 7, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                labels(172) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(577101), 6, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                pd.Push(110, 110)
                labels(106) = pd.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' This SaveState pairs with the two RestoreState calls below. Each is followed by
                ' SetCursorTop (230, then 440), so the first three checkbox-plus-command pairs
                ' start from the same saved state at different tops. The fourth pair uses
                ' SetCursorTop(35) with no RestoreState first, so it continues from the state the
                ' third pair left.
                pd.SaveState()
                labels(94) = pd.BuildCheckBox(StringTable.ReadString(39448), 1, 108, 0, "", 0, 0)
                ' BuildHistogramCommand receives labels and the index 25, one above slot 24 where
                ' its return value goes. Both indices must stay within N. The same pairing recurs
                ' with each plot command in this method, e.g. 28/29, 35/36, 147/148 and 121/122 in
                ' this case.
                labels(24) = pd.BuildHistogramCommand(_HistoPlotSubType.Regular, 25, labels, 0)
                pd.RestoreState()
                pd.SetCursorTop(230)
                labels(95) = pd.BuildCheckBox(StringTable.ReadString(320319), 1, 108, 0, "", 0, 0)
                labels(28) = pd.BuildProbCommand(_ProbPlotSubType.FromProcedure, 29, labels, 0, 0)
                pd.RestoreState()
                pd.SetCursorTop(440)
                labels(96) = pd.BuildCheckBox(StringTable.ReadString(82606), 1, 108, 0, "", 0, 0)
                labels(35) = pd.BuildScatterCommand(_PlotSubType.ManyGroups, 36, labels, 0, 0, 1, 1)
                ' Unlike the two SetCursorTop calls above, this one is not preceded by
                ' RestoreState.
                pd.SetCursorTop(35)
                labels(97) = pd.BuildCheckBox(StringTable.ReadString(596590), 1, 108, 0, "", 0, 0)
                labels(147) = pd.BuildScatterCommand(_PlotSubType.OneGroup, 148, labels, 0, 0, 1, 1)
                ' Index 173 is the highest used in this case and matches N.
                labels(173) = pd.BuildSubHeadingPanel(StringTable.ReadString(596637), 0, 0, 0, 0)
                labels(120) = pd.BuildCheckBox(StringTable.ReadString(586268), 0, 108, 0, "", 0, 0)
                labels(121) = pd.BuildHistogramCommand(_HistoPlotSubType.Regular, 122, labels, 0)
            ' Screen 23 uses three Push blocks and ends with the shared BuildSection call.
            Case 23
                screenQ = StringTable.ReadString(581623)
                ' N is 42 because the BuildSection call at the end of this case is handed 42 as
                ' its last index.
                N = 42
                ReDim labels(N)
                pd.Push(200, 110)
                labels(23) = pd.BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)
                labels(1) = pd.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(596725), StringTable.ReadString(574220), 1144, 3, 370, 0, 0, "", 0, 0)
                labels(24) = pd.BuildHeadingPanel(StringTable.ReadString(47435), 0, 0, 0)
                labels(2) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(596766), StringTable.ReadString(20641), 451, 688, 0, 0, 0, "", 0, 0, 0)
                labels(3) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(596807), 0, 35, 1145, 160, 0, 0, "", 0, 0, 0)
                labels(4) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(596858), StringTable.ReadString(20638), 452, 1143, 0, 0, 0, "", 0, 0, 0)
                labels(5) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(586999), 140, 1146, 0, 0, 0, "", 0, 0, 0)
                labels(22) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(596901), 0, 652, 1582, 280, 0, 0, "", 0, 0, 0)
                labels(6) = pd.BuildCheckBox(StringTable.ReadString(596964), 0, 687, 0, "", 0, 0)
                pd.Push(140, 110)
                labels(25) = pd.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' Eight checkboxes pass the same numbers (1 and 226) and differ only in their
                ' string and their index in labels.
                labels(12) = pd.BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                labels(13) = pd.BuildCheckBox(StringTable.ReadString(597025), 1, 226, 0, "", 0, 0)
                labels(14) = pd.BuildCheckBox(StringTable.ReadString(597056), 1, 226, 0, "", 0, 0)
                labels(15) = pd.BuildCheckBox(StringTable.ReadString(597097), 1, 226, 0, "", 0, 0)
                labels(16) = pd.BuildCheckBox(StringTable.ReadString(597148), 1, 226, 0, "", 0, 0)
                labels(17) = pd.BuildCheckBox(StringTable.ReadString(92070), 1, 226, 0, "", 0, 0)
                labels(18) = pd.BuildCheckBox(StringTable.ReadString(597179), 1, 226, 0, "", 0, 0)
                labels(19) = pd.BuildCheckBox(StringTable.ReadString(582387), 1, 226, 0, "", 0, 0)
                labels(26) = pd.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                labels(8) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(597222), StringTable.ReadString(575861), 9, 689, 0, 0, 0, "", 0, 0, 0)
                labels(9) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(597241), StringTable.ReadString(575861), 9, 690, 0, 0, 0, "", 0, 0, 0)
                labels(10) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                ' A Push(120, 220, True) followed by a heading comes right before
                ' ReportPages.BuildSection here and in screens 27 and 28. Screens 29 and 30 call
                ' BuildSection without such a Push.
                pd.Push(120, 220, True)
                labels(27) = pd.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                labels(28) = pd.BuildCheckBox(StringTable.ReadString(597284), 0, 1361, 0, "", 0, 0)
                labels(29) = pd.BuildCheckBox(StringTable.ReadString(597301), 0, 1361, 0, "", 0, 0)
                ' BuildSection gets the thirteen consecutive indices 30 to 42 plus labels and pd.
                ' They are the highest indices in this case, which is why N stops at 42. Both
                ' Boolean arguments are False here.
                Call ReportPages.BuildSection(30, 31, 32, 33, 34, 35, 36, 37, 38, 39, 40, 41, 42, labels, pd, False, False)
            ' Screen 24 mixes a two-column checkbox area, whose indices go to AddExtra, with a
            ' final block of two plot pairs that are also passed to AddExtra.
            Case 24
                screenQ = StringTable.ReadString(597328)
                ' N is 98 because the sub-heading at index 98 is the highest slot written.
                N = 98
                ReDim labels(N)
                pd.Push(135, 200)
                labels(77) = pd.BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)
                labels(1) = pd.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(597389), StringTable.ReadString(574220), 58, 3, 420, 0, 0, "", 0, 0)
                labels(97) = pd.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
                labels(9) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 140, 0, 0, 0, "", 0, 0, 0)
                labels(79) = pd.BuildHeadingPanel(StringTable.ReadString(597410), 0, 0, 0)
                labels(2) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(597465), 0, 70, 201, 110, 0, 0, "", 0, 0, 0)
                labels(3) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(597484), "", 202, 0, 110, 0, 0, "", 0, 0, 0, 0)
                pd.Push(125, 200)
                labels(78) = pd.BuildHeadingPanel(StringTable.ReadString(597521), 0, 0, 0)
                ' FillHeaderLabels is given indices 60, 61 and 62 with labels and pd. No other
                ' call in this case uses those three indices.
                ProcDataHelpers.FillHeaderLabels(60, 61, 62, labels, pd)
                labels(4) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(597600), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                labels(5) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(597635), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                labels(6) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(597670), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                labels(7) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(597705), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                labels(8) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(597740), StringTable.ReadString(574783), 139, 0, 0, 0, "", 0, 0, 0)
                pd.Push(135, 115)
                labels(80) = pd.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                ' Two separate saves are taken here. RestoreState below rewinds for the second
                ' column of five checkboxes. RestorePosition runs only after both columns and
                ' AddExtra, just before the sub-heading at 98.
                pd.SaveState()
                pd.SavePosition()
                labels(16) = pd.BuildCheckBox(StringTable.ReadString(597775), 1, 226, 0, "", 0, 0)
                labels(17) = pd.BuildCheckBox(StringTable.ReadString(597806), 1, 226, 0, "", 0, 0)
                labels(18) = pd.BuildCheckBox(StringTable.ReadString(597835), 1, 226, 0, "", 0, 0)
                labels(19) = pd.BuildCheckBox(StringTable.ReadString(597862), 1, 226, 0, "", 0, 0)
                labels(20) = pd.BuildCheckBox(StringTable.ReadString(597897), 1, 226, 0, "", 0, 0)
                pd.RestoreState()
                ' Second column: after the state is restored, the cursor top is set to 230 before
                ' checkboxes 42 to 46 are built.
                pd.SetCursorTop(230)
                labels(42) = pd.BuildCheckBox(StringTable.ReadString(597930), 1, 226, 0, "", 0, 0)
                labels(43) = pd.BuildCheckBox(StringTable.ReadString(597961), 1, 226, 0, "", 0, 0)
                labels(44) = pd.BuildCheckBox(StringTable.ReadString(597994), 1, 226, 0, "", 0, 0)
                labels(45) = pd.BuildCheckBox(StringTable.ReadString(597025), 1, 226, 0, "", 0, 0)
                labels(46) = pd.BuildCheckBox(StringTable.ReadString(598039), 1, 226, 0, "", 0, 0)
                ' The list is exactly the ten checkboxes built in the two columns above, 16 to 20
                ' and 42 to 46, in build order. It must follow their creation, and it stays in
                ' step only if a checkbox added to either column is added here as well.
                pd.AddExtra({16, 17, 18, 19, 20, 42, 43, 44, 45, 46})
                pd.RestorePosition()
                labels(98) = pd.BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
                labels(12) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(578558), 9, 142, 0, 0, 0, "", 0, 0, 0)
                labels(81) = pd.BuildHeadingPanel(StringTable.ReadString(598076), 0, 0, 0)
                labels(47) = pd.BuildCheckBox(StringTable.ReadString(598103), 1, 226, 0, "", 0, 0)
                labels(82) = pd.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                labels(15) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                labels(83) = pd.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                ' Three numeric lines share 244 and 901; the screen with code 28 builds two more
                ' lines with the same pair.
                labels(76) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598122), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                labels(74) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598137), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                labels(75) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598150), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                labels(84) = pd.BuildSubHeadingPanel(StringTable.ReadString(97105), 0, 0, 0, 0)
                labels(11) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598179), 0, 89, 141, 0, 0, 0, "", 0, 0, 0)
                labels(72) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(598212), StringTable.ReadString(102438), 557, 1371, 0, 0, 0, "", 0, 0, 0)
                labels(73) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(598253), StringTable.ReadString(598292), 558, 1372, 0, 0, 0, "", 0, 0, 0)
                pd.Push(110, 110)
                labels(30) = pd.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                pd.SaveState()
                labels(48) = pd.BuildCheckBox(StringTable.ReadString(39448), 1, 226, 0, "", 0, 0)
                labels(28) = pd.BuildHistogramCommand(_HistoPlotSubType.Regular, 29, labels, 0)
                pd.RestoreState()
                ' The top 328 is also used by the screen with code 28 for its second plot pair.
                pd.SetCursorTop(328)
                labels(49) = pd.BuildCheckBox(StringTable.ReadString(320319), 1, 226, 0, "", 0, 0)
                labels(24) = pd.BuildProbCommand(_ProbPlotSubType.ManyGroups, 25, labels, 0, 0)
                ' Unlike the checkbox list above, this one also names 29 and 25, the indices
                ' passed to the histogram and probability builders. It covers the two checkboxes,
                ' the two command results and the two indices handed to those commands.
                pd.AddExtra({48, 28, 29, 49, 24, 25})
            ' Screen 27 has four Push blocks. The third one lays out two bar-chart commands side
            ' by side using SaveState and a snapshot pair.
            Case 27
                screenQ = StringTable.ReadString(580629)
                ' N is 174, the last index passed to BuildSection at the end of the case.
                N = 174
                ReDim labels(N)
                pd.Push(130, 200)
                labels(132) = pd.BuildHeadingPanel(StringTable.ReadString(598301), 0, 0, 0)
                labels(1) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(598336), StringTable.ReadString(574452), 514, 0, 0, 0, "", 0, 0, 0)
                labels(134) = pd.BuildHeadingPanel(StringTable.ReadString(574283), 0, 0, 0)
                labels(3) = pd.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(577866), StringTable.ReadString(579571), 515, 3, 440, 0, 0, "", 0, 0)
                labels(133) = pd.BuildHeadingPanel(StringTable.ReadString(598373), 0, 0, 0)
                labels(2) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(598402), StringTable.ReadString(574783), 516, 0, 0, 0, "", 0, 0, 0)
                labels(135) = pd.BuildHeadingPanel(StringTable.ReadString(598433), 0, 0, 0)
                labels(4) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(598482), "", 517, 0, 440, 0, 0, "", 0, 0, 0, 0)
                labels(5) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(598509), StringTable.ReadString(5922), 520, 0, 110, 0, 0, "", 0, 0, 0, 0)
                labels(131) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(598538), StringTable.ReadString(166162), 2539, 0, 110, 0, 0, "", 0, 0, 0, 0)
                pd.Push(125, 110)
                labels(136) = pd.BuildHeadingPanel(StringTable.ReadString(592438), 0, 0, 0)
                labels(9) = pd.BuildCheckBox(StringTable.ReadString(598557), 1, 1233, 0, "", 0, 0)
                labels(10) = pd.BuildCheckBox(StringTable.ReadString(598596), 1, 1234, 0, "", 0, 0)
                labels(138) = pd.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                labels(7) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598639), 2, 18, 518, 0, 0, 0, "", 0, 0, 0)
                labels(8) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(575861), 9, 142, 0, 0, 0, "", 0, 0, 0)
                labels(139) = pd.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                labels(12) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598137), 2, 72, 521, 0, 0, 0, "", 0, 0, 0)
                labels(13) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598674), 4, 72, 522, 0, 0, 0, "", 0, 0, 0)
                pd.Push(100, 110)
                labels(137) = pd.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                labels(11) = pd.BuildCheckBox(StringTable.ReadString(598701), 1, 1235, 0, "", 0, 0)
                labels(24) = pd.BuildProbCommand(_ProbPlotSubType.ManyGroups, 25, labels, 0, 0)
                labels(130) = pd.BuildCheckBox(StringTable.ReadString(577192), 1, 1889, 0, "", 0, 0)
                ' The state saved here is restored once, before the second bar-chart command at
                ' cursor top 210, so both chart commands start from the same state.
                pd.SaveState()
                labels(102) = pd.BuildLabelTitle(StringTable.ReadString(577219), 0, 0, 0, 0)
                ' BuildPlotCommand receives labels and 29, the index after its own slot 28; the
                ' second chart below uses 34 and 35 the same way.
                labels(28) = pd.BuildPlotCommand(_ButtonType.ButtonBarChart1_71, 29, labels, 2, 0, 0, 1, 1, 0, 0, 0)
                ' CaptureSnapshot(True) is taken after the first chart and paired with
                ' RestoreSnapshot(True) after the second. The numeric line at 37 is built after
                ' that restore, not straight after the second chart.
                pd.CaptureSnapshot(True)
                pd.RestoreState()
                pd.SetCursorTop(210)
                labels(103) = pd.BuildLabelTitle(StringTable.ReadString(577260), 0, 0, 0, 0)
                labels(34) = pd.BuildPlotCommand(_ButtonType.ButtonBarChart2_72, 35, labels, 2, 0, 0, 1, 1, 0, 0, 0)
                pd.RestoreSnapshot(True)
                labels(37) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(577301), 1, 141, 259, 0, 0, 0, "", 0, 0, 0)
                pd.Push(120, 220, True)
                labels(160) = pd.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                labels(161) = pd.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                ' This is the only BuildSection call in the method that passes True as the first
                ' Boolean.
                Call ReportPages.BuildSection(162, 163, 164, 165, 166, 167, 168, 169, 170, 171, 172, 173, 174, labels, pd, True, False)
            ' Screen 28 is the largest: a three-column grid of six rows, a six-column block of
            ' numeric lines, then checkbox, plot and BuildSection blocks.
            Case 28
                screenQ = StringTable.ReadString(598736)
                ' N is 198, the last index passed to BuildSection; the title indices in the 160s
                ' and 170s stay below it.
                N = 198
                ReDim labels(N)
                pd.Push(85, 200)
                labels(137) = pd.BuildHeadingPanel(StringTable.ReadString(583102), 0, 0, 0)
                labels(1) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(37311), StringTable.ReadString(574452), 1171, 0, 0, 0, "", 0, 0, 0)
                ' The arguments pd.Padding + 10 and pd.LabelWidth - 10 add and remove the same 10,
                ' so their sum stays Padding + LabelWidth. With Padding 5 and LabelWidth 100 they
                ' are 15 and 90, still adding to 105.
                labels(8) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(598837), "", 1196, 0, 120, pd.Padding + 10, pd.LabelWidth - 10, "", 0, 0, 0, 0)
                labels(9) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(598890), "", 1197, 0, 120, pd.Padding + 10, pd.LabelWidth - 10, "", 0, 0, 0, 0)
                labels(138) = pd.BuildHeadingPanel(StringTable.ReadString(598943), 0, 0, 0)
                ' Offsets step by 100: pos1 is 270, pos2 is 370, pos3 is 470.
                pos1 = 270
                pos2 = pos1 + 100
                pos3 = pos2 + 100
                pd.SetPosition2(25)
                ' The first title uses 32 + pd.LabelWidth, and each column title below uses its
                ' offset plus 32, giving 302, 402 and 502. The text boxes under them receive pos1
                ' to pos3 without the 32, in a later argument slot.
                labels(41) = pd.BuildLabelTitle(StringTable.ReadString(574324), 32 + pd.LabelWidth, 0, 0, 0)
                pd.Deactivate()
                labels(37) = pd.BuildLabelTitle(StringTable.ReadString(598976), pos1 + 32, 0, 0, 0)
                labels(38) = pd.BuildLabelTitle(StringTable.ReadString(598995), pos2 + 32, 0, 0, 0)
                labels(39) = pd.BuildLabelTitle(StringTable.ReadString(599014), pos3 + 32, 0, 0, 0)
                pd.Activate()
                ' The boundaries set here apply to the six grid rows that follow; SetBoundaries is
                ' called again with 163 and 110 before the later checkbox block.
                pd.SetBoundaries(0, 90)
                ' Each of the six rows is one text box built while pd is active, then three
                ' positioned lines inside a Deactivate/Activate pair. Text boxes use indices 2 to
                ' 7. The column lines use runs that step by four (11-13, 15-17, … 31-33) and pass
                ' the same strings and numbers (255, 1198, 1199) in every row.
                labels(2) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(599033), StringTable.ReadString(574452), 245, 200, 0, 0, StringTable.ReadString(599084), 0, 0, 0)
                pd.Deactivate()
                labels(11) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599111), "", 255, 0, 0, 0, pos1, "", 0, 0, 0, 0)
                labels(12) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599146), "", 1198, 0, 0, 0, pos2, "", 0, 0, 0, 0)
                labels(13) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599181), "", 1199, 0, 0, 0, pos3, "", 0, 0, 0, 0)
                pd.Activate()
                labels(3) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(599216), StringTable.ReadString(574783), 245, 200, 0, 0, StringTable.ReadString(599267), 0, 0, 0)
                pd.Deactivate()
                labels(15) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599111), "", 255, 0, 0, 0, pos1, "", 0, 0, 0, 0)
                labels(16) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599146), "", 1198, 0, 0, 0, pos2, "", 0, 0, 0, 0)
                labels(17) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599181), "", 1199, 0, 0, 0, pos3, "", 0, 0, 0, 0)
                pd.Activate()
                labels(4) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(599294), StringTable.ReadString(574783), 245, 200, 0, 0, StringTable.ReadString(599345), 0, 0, 0)
                pd.Deactivate()
                labels(19) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599111), "", 255, 0, 0, 0, pos1, "", 0, 0, 0, 0)
                labels(20) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599146), "", 1198, 0, 0, 0, pos2, "", 0, 0, 0, 0)
                labels(21) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599181), "", 1199, 0, 0, 0, pos3, "", 0, 0, 0, 0)
                pd.Activate()
                labels(5) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(599372), StringTable.ReadString(574783), 245, 200, 0, 0, StringTable.ReadString(599423), 0, 0, 0)
                pd.Deactivate()
                labels(23) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599111), "", 255, 0, 0, 0, pos1, "", 0, 0, 0, 0)
                labels(24) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599146), "", 1198, 0, 0, 0, pos2, "", 0, 0, 0, 0)
                labels(25) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599181), "", 1199, 0, 0, 0, pos3, "", 0, 0, 0, 0)
                pd.Activate()
                labels(6) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(599450), StringTable.ReadString(574783), 245, 200, 0, 0, StringTable.ReadString(599501), 0, 0, 0)
                pd.Deactivate()
                labels(27) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599111), "", 255, 0, 0, 0, pos1, "", 0, 0, 0, 0)
                labels(28) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599146), "", 1198, 0, 0, 0, pos2, "", 0, 0, 0, 0)
                labels(29) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599181), "", 1199, 0, 0, 0, pos3, "", 0, 0, 0, 0)
                pd.Activate()
                labels(7) = pd.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(599528), StringTable.ReadString(574783), 245, 200, 0, 0, StringTable.ReadString(599579), 0, 0, 0)
                pd.Deactivate()
                labels(31) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599111), "", 255, 0, 0, 0, pos1, "", 0, 0, 0, 0)
                labels(32) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599146), "", 1198, 0, 0, 0, pos2, "", 0, 0, 0, 0)
                labels(33) = pd.BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(599181), "", 1199, 0, 0, 0, pos3, "", 0, 0, 0, 0)
                pd.Activate()
                labels(139) = pd.BuildHeadingPanel(StringTable.ReadString(599606), 0, 0, 0)
                ' SetPosition2 is called with 25 before the grid, 135 here and 75 before the later
                ' numeric block.
                pd.SetPosition2(135)
                labels(35) = pd.BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(599627), StringTable.ReadString(599668), 244, 2, 420, 0, 0, "", 0, 0)
                pd.Push(2, 90)
                labels(140) = pd.BuildHeadingPanel(StringTable.ReadString(577606), 0, 0, 0)
                ' Second set of offsets, each 100 above the last: 150, 250, 350, 450, 550. pos1
                ' also positions the title at 142.
                pos1 = 150
                pos2 = pos1 + 100
                pos3 = pos2 + 100
                pos4 = pos3 + 100
                pos5 = pos4 + 100
                labels(141) = pd.BuildLabelTitle(StringTable.ReadString(42034), 0, 0, 0, 0)
                pd.Deactivate()
                labels(142) = pd.BuildLabelTitle(StringTable.ReadString(599755), pos1, 0, 0, 0)
                pd.Activate()
                labels(108) = pd.BuildSpacer(10)
                pd.SaveState()
                labels(42) = pd.BuildLabelTitle(StringTable.ReadString(599818), 0, 0, 0, 0)
                ' First-column numeric lines pass 198 and 246; those in the later columns pass 199
                ' and 247.
                labels(44) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(599823), 1, 198, 246, 0, 0, 0, "", 0, 0, 0)
                labels(43) = pd.BuildLabelTitle(StringTable.ReadString(599874), 0, 0, 0, 0)
                labels(45) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(599879), 1, 198, 246, 0, 0, 0, "", 0, 0, 0)
                labels(163) = pd.BuildLabelTitle(StringTable.ReadString(599930), 0, 0, 0, 0)
                labels(46) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(599935), 1, 198, 246, 0, 0, 0, "", 0, 0, 0)
                labels(164) = pd.BuildLabelTitle(StringTable.ReadString(599986), 0, 0, 0, 0)
                labels(47) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(599991), 1, 198, 246, 0, 0, 0, "", 0, 0, 0)
                labels(165) = pd.BuildLabelTitle(StringTable.ReadString(600042), 0, 0, 0, 0)
                labels(48) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600047), 1, 198, 246, 0, 0, 0, "", 0, 0, 0)
                labels(166) = pd.BuildLabelTitle(StringTable.ReadString(600098), 0, 0, 0, 0)
                labels(49) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600103), 1, 198, 246, 0, 0, 0, "", 0, 0, 0)
                ' The snapshot is taken after the first column and restored only after AddExtra.
                ' The heading at 143 follows that restore rather than the end of the sixth column.
                pd.CaptureSnapshot(True)
                pd.RestoreState()
                ' The later columns hold one, two, three, four and five title/numeric pairs in
                ' turn, so the count grows by one per column.
                pd.SetCursorTop(pos1)
                labels(167) = pd.BuildLabelTitle(StringTable.ReadString(600154), 0, 0, 0, 0)
                labels(50) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600161), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                pd.RestoreState()
                pd.SetCursorTop(pos2)
                labels(168) = pd.BuildLabelTitle(StringTable.ReadString(600200), 0, 0, 0, 0)
                labels(51) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600207), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                labels(173) = pd.BuildLabelTitle(StringTable.ReadString(600246), 0, 0, 0, 0)
                labels(55) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600253), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                pd.RestoreState()
                pd.SetCursorTop(pos3)
                labels(170) = pd.BuildLabelTitle(StringTable.ReadString(600292), 0, 0, 0, 0)
                labels(52) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600299), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                labels(174) = pd.BuildLabelTitle(StringTable.ReadString(600338), 0, 0, 0, 0)
                labels(56) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600345), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                labels(177) = pd.BuildLabelTitle(StringTable.ReadString(600384), 0, 0, 0, 0)
                labels(59) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600391), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                pd.RestoreState()
                pd.SetCursorTop(pos4)
                labels(171) = pd.BuildLabelTitle(StringTable.ReadString(600430), 0, 0, 0, 0)
                labels(53) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600437), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                labels(175) = pd.BuildLabelTitle(StringTable.ReadString(600476), 0, 0, 0, 0)
                labels(57) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600483), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                labels(178) = pd.BuildLabelTitle(StringTable.ReadString(600522), 0, 0, 0, 0)
                labels(60) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600529), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                labels(180) = pd.BuildLabelTitle(StringTable.ReadString(600568), 0, 0, 0, 0)
                labels(62) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600575), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                pd.RestoreState()
                pd.SetCursorTop(pos5)
                labels(172) = pd.BuildLabelTitle(StringTable.ReadString(600614), 0, 0, 0, 0)
                labels(54) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600621), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                labels(176) = pd.BuildLabelTitle(StringTable.ReadString(600660), 0, 0, 0, 0)
                labels(58) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600667), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                labels(179) = pd.BuildLabelTitle(StringTable.ReadString(600706), 0, 0, 0, 0)
                labels(61) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600713), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                labels(181) = pd.BuildLabelTitle(StringTable.ReadString(123854), 0, 0, 0, 0)
                labels(63) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600752), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                labels(182) = pd.BuildLabelTitle(StringTable.ReadString(600791), 0, 0, 0, 0)
                labels(64) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(600798), 1, 199, 247, 0, 0, 0, "", 0, 0, 0)
                ' The list is every numeric line built in the six columns, 44 to 64, twenty-one
                ' indices in all; the title labels are not included.
                pd.AddExtra({44, 45, 46, 47, 48, 49, 50, 51, 52, 53, 54, 55, 56, 57, 58, 59, 60, 61, 62, 63, 64})
                pd.RestoreSnapshot(True)
                labels(143) = pd.BuildHeadingPanel(StringTable.ReadString(600837), 0, 0, 0)
                ' The new boundaries come before the checkbox and combo that follow.
                pd.SetBoundaries(163, 110)
                labels(71) = pd.BuildCheckBox(StringTable.ReadString(600868), 0, 252, 0, "", 0, 0)
                labels(72) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(600915), StringTable.ReadString(600962), 202, 253, 0, 0, 0, "", 0, 0, 0)
                pd.Push(148, 110)
                labels(144) = pd.BuildHeadingPanel(StringTable.ReadString(600971), 0, 0, 0)
                labels(67) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(601012), 0, 200, 248, 0, 0, 0, "", 0, 0, 0)
                labels(68) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601049), StringTable.ReadString(6215), 201, 249, 0, 0, 0, "", 0, 0, 0)
                labels(69) = pd.BuildCheckBox(StringTable.ReadString(601090), 0, 250, 0, "", 0, 0)
                labels(70) = pd.BuildCheckBox(StringTable.ReadString(601157), 0, 251, 0, "", 0, 0)
                pd.Push(90, 110)
                labels(145) = pd.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                labels(75) = pd.BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                labels(76) = pd.BuildCheckBox(StringTable.ReadString(601222), 1, 226, 0, "", 0, 0)
                labels(77) = pd.BuildCheckBox(StringTable.ReadString(203591), 1, 226, 0, "", 0, 0)
                labels(78) = pd.BuildCheckBox(StringTable.ReadString(11844), 1, 226, 0, "", 0, 0)
                ' The checkbox at 134 passes 0 and 931 where its neighbours pass 1 and 226.
                labels(134) = pd.BuildCheckBox(StringTable.ReadString(601249), 0, 931, 0, "", 0, 0)
                labels(79) = pd.BuildCheckBox(StringTable.ReadString(601272), 1, 226, 0, "", 0, 0)
                labels(80) = pd.BuildCheckBox(StringTable.ReadString(14010), 1, 226, 0, "", 0, 0)
                labels(147) = pd.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                pd.SetPosition2(75)
                labels(74) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                labels(148) = pd.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                labels(135) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(601305), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                labels(136) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(601324), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                pd.Push(130, 110)
                labels(146) = pd.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                pd.SaveState()
                labels(132) = pd.BuildCheckBox(StringTable.ReadString(320319), 1, 226, 0, "", 0, 0)
                ' Receives 85 alongside its own slot 84; the contour command below pairs 88 with
                ' 89 the same way.
                labels(84) = pd.BuildProbCommand(_ProbPlotSubType.ManyGroups, 85, labels, 0, 0)
                pd.RestoreState()
                ' Same SaveState/RestoreState/SetCursorTop(328) sequence as screen 24 uses for its
                ' second plot pair.
                pd.SetCursorTop(328)
                labels(133) = pd.BuildCheckBox(StringTable.ReadString(601337), 1, 226, 0, "", 0, 0)
                labels(88) = pd.BuildContourCommand(_ContourSubType.RSRegression, 89, labels, 0)
                ' Two numeric lines share every argument except their string.
                labels(122) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(601364), 9, 1351, 1200, 60, 0, 0, "", 0, 0, 0)
                labels(123) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(601417), 9, 1351, 1200, 60, 0, 0, "", 0, 0, 0)
                pd.Push(120, 220, True)
                labels(162) = pd.BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                labels(183) = pd.BuildCheckBox(StringTable.ReadString(587377), 0, 1361, 0, "", 0, 0)
                labels(184) = pd.BuildCheckBox(StringTable.ReadString(14010), 0, 1361, 0, "", 0, 0)
                labels(185) = pd.BuildCheckBox(StringTable.ReadString(601470), 0, 1361, 0, "", 0, 0)
                ' The indices 186 to 198 are the highest in this case, so BuildSection's last
                ' index sets N.
                Call ReportPages.BuildSection(186, 187, 188, 189, 190, 191, 192, 193, 194, 195, 196, 197, 198, labels, pd, False, False)
            ' Screen 29 lays out two columns of eight combo lines, calls BuildSection, then adds a
            ' final checkbox and numeric block.
            Case 29
                screenQ = StringTable.ReadString(601503)
                ' N is 47, the last index passed to BuildSection.
                N = 47
                ReDim labels(N)
                pd.Push(105, 110, True)
                labels(26) = pd.BuildHeadingPanel(StringTable.ReadString(601532), 0, 0, 0)
                labels(1) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(601569), 2, 19, 509, 0, 0, 0, "", 0, 0, 0)
                labels(2) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(601580), 2, 20, 505, 0, 0, 0, "", 0, 0, 0)
                labels(3) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(601603), 0, 21, 506, 0, 0, 0, StringTable.ReadString(601626), 0, 0, 0)
                labels(33) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 0, 0, 0, "", 0, 0, 0)
                labels(28) = pd.BuildSubHeadingPanel(StringTable.ReadString(601637), 0, 0, 0, 0)
                ' SaveState and SetBoundaries(80, 200) open the first column of eight combos,
                ' indices 7 to 14. RestoreState then rewinds, and SetPositions(347, 80, 200)
                ' repeats 80 and 200 after a leading 347, so the second column (15 to 22) gets the
                ' same pair of values.
                pd.SaveState()
                pd.SetBoundaries(80, 200)
                ' Only the first four combos pass a second table string; the other twelve in both
                ' columns pass an empty string.
                labels(7) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601664), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(8) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601692), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(9) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601711), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(10) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601730), StringTable.ReadString(601683), 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(11) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601749), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(12) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601768), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(13) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601787), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(14) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601806), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                pd.RestoreState()
                pd.SetPositions(347, 80, 200)
                labels(15) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601825), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(16) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601844), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(17) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601865), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(18) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601886), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(19) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601907), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(20) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601928), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(21) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601949), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                labels(22) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601970), "", 22, 511, 0, 0, 0, "", 0, 0, 0)
                ' AddExtra receives all sixteen combo indices from both columns, 7 to 22, in build
                ' order, after every one of them has been built.
                pd.AddExtra({7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22})
                labels(27) = pd.BuildHeadingPanel(StringTable.ReadString(601991), 0, 0, 0)
                labels(32) = pd.BuildCheckBox(StringTable.ReadString(602030), 0, 1174, 0, StringTable.ReadString(602109), 0, 0)
                ' Passes 0 as the eighth index instead of a consecutive value, so index 42 is not
                ' handed to BuildSection in this case. The call comes before the last Push block,
                ' unlike screens 23, 27 and 28.
                Call ReportPages.BuildSection(35, 36, 37, 38, 39, 40, 41, 0, 43, 44, 45, 46, 47, labels, pd, False, False)
                ' The block after BuildSection uses only indices below 35, so none of them
                ' overlaps the indices given to BuildSection.
                pd.Push(60, 110)
                labels(30) = pd.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                labels(24) = pd.BuildCheckBox(StringTable.ReadString(602144), 1, 226, 0, "", 0, 0)
                labels(25) = pd.BuildCheckBox(StringTable.ReadString(602181), 1, 226, 0, "", 0, 0)
                labels(31) = pd.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                labels(23) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(602210), 3, 18, 518, 0, 0, 0, "", 0, 0, 0)
            ' Screen 30 is the shortest: one block of three lines and six combos, followed by the
            ' same BuildSection call as screen 29.
            Case 30
                screenQ = StringTable.ReadString(602227)
                ' N is 47 for the same BuildSection indices as screen 29, although the controls
                ' built directly in this case use only indices 1 to 15.
                N = 47
                ReDim labels(N)
                pd.Push(105, 200, True)
                labels(12) = pd.BuildHeadingPanel(StringTable.ReadString(601532), 0, 0, 0)
                ' The first three lines pass 150 as their sixth argument; the combos below pass 0
                ' there.
                labels(1) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(602240), 0, 1349, 513, 150, 0, 0, "", 0, 0, 0)
                labels(2) = pd.BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(601603), 0, 21, 506, 150, 0, 0, StringTable.ReadString(602265), 0, 0, 0)
                labels(3) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(582267), StringTable.ReadString(582292), 1583, 2371, 150, 0, 0, "", 0, 0, 0)
                labels(14) = pd.BuildSubHeadingPanel(StringTable.ReadString(601637), 0, 0, 0, 0)
                ' A single column of six combos follows, with no SaveState. Each combo passes 329
                ' where screen 29 passes 511.
                pd.SetBoundaries(85, 200)
                labels(6) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601664), StringTable.ReadString(601683), 22, 329, 0, 0, 0, "", 0, 0, 0)
                labels(7) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601692), StringTable.ReadString(601683), 22, 329, 0, 0, 0, "", 0, 0, 0)
                labels(8) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601711), StringTable.ReadString(601683), 22, 329, 0, 0, 0, "", 0, 0, 0)
                labels(9) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601730), "", 22, 329, 0, 0, 0, "", 0, 0, 0)
                labels(10) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601749), "", 22, 329, 0, 0, 0, "", 0, 0, 0)
                labels(11) = pd.BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(601768), "", 22, 329, 0, 0, 0, "", 0, 0, 0)
                labels(13) = pd.BuildHeadingPanel(StringTable.ReadString(601991), 0, 0, 0)
                labels(15) = pd.BuildCheckBox(StringTable.ReadString(602030), 0, 1174, 0, StringTable.ReadString(602109), 0, 0)
                ' Last action of this case and of the method; the arguments are identical to those
                ' used by screen 29.
                Call ReportPages.BuildSection(35, 36, 37, 38, 39, 40, 41, 0, 43, 44, 45, 46, 47, labels, pd, False, False)
        End Select
    End Sub
End Module
End Namespace
