' Builds the string descriptions of the dialog controls for tab numbers 410 to 414. Each matched
' case sets the procedure name, makes a fresh items array of fixed size, and then calls the
' LayoutState builders one after another, storing each returned string in a fixed slot of items.
' Calls that return nothing (Push, Deactivate, Activate, SaveState, RestoreState and SetCursorTop)
' sit between the builders, so the position of a builder call within that sequence is part of the
' layout. Results reach the caller only through the ByRef parameters, and a tab number outside 410
' to 414 leaves every argument exactly as it was passed.
Imports Microsoft.VisualBasic.ControlChars
Imports ZENDEZO.Enums

Namespace Reporting
Module DialogLayoutBuilder
    ''' <summary>
    ''' tabNumber only selects the case and is never assigned here, even though it is ByRef. When a
    ''' case matches, procedureName, itemCount and items are overwritten. ReDim binds a brand-new
    ''' array to the caller's variable, so any other reference to the old array keeps the old
    ''' contents. layout is ByRef as well, so the caller's variable receives whatever the builder
    ''' calls leave in it.
    ''' </summary>
    Sub BuildLayout(ByRef tabNumber As Integer, ByRef procedureName As String, ByRef itemCount As Integer, ByRef items As String(), ByRef layout As PanelLoader.LayoutState)
        ' There is no Case Else. Any other tab number returns at once with items, itemCount and
        ' procedureName untouched, so the caller cannot tell "unknown tab" from "nothing changed".
        Select Case tabNumber

            '##################################################################################################
            '|Tab410|
            '[bp]
            '[pn]Dot Plot
            '[pd]Description: Creates a simple dot plot when values fall into a small number of categories.
            '[sb]Analysis
            '[pl]One Group
            Case 410
                ' itemCount is the array's upper bound, not its length. ReDim items(80) gives 81
                ' slots, 0 through 80. The highest slot this case assigns is 64, plus slot 57
                ' handed to a builder. Slot 0 and every other unassigned slot stay Nothing because
                ' ReDim without Preserve starts from an empty array.
                itemCount = 80
                procedureName = "Dot Plot"
                ReDim items(itemCount)
                ' blockHeight feeds both the first Push and the Orientation line below, so one
                ' edit here keeps the two in step. Cases 411, 412 and 413 use 145, 133 and 168 in
                ' the same two places.
                Dim blockHeight As Integer = 133

                ' Three Push calls in this case pass True as the third argument. The one before
                ' Captions passes only two arguments.
                layout.Push(blockHeight, 200, True)
                items(13) = layout.BuildHeadingPanel("*** Graph ***", 0, 0, 0)
                ' Both margin boxes start with the text "=0" and differ only in name and fourth
                ' argument (751 and 752).
                items(16) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, "Graph_Margins_Top", "=0", 751, 0, 0, 0, "", 0, 0, 0)
                items(17) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, "Graph_Margins_Bottom", "=0", 752, 0, 0, 0, "", 0, 0, 0)

                items(1) = layout.BuildHeadingPanel("Plot Orientation", 0, 0, 0)
                ' The list text is two entries joined by the ControlChars newline, Horizontal
                ' first then Vertical, which is why ControlChars is imported.
                items(2) = layout.BuildNumericLine(_ButtonType.List_1, "Orientation", 0, 1441, 1296, 110, 0, blockHeight, "Horizontal" & NL & "Vertical", 0, 0, 0)
                items(45) = layout.BuildTextLine(_ButtonType.Combo_4, "Title_Frame_1", "Format...", 1444, 1298, 110, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildSpacer(10)
                items(18) = layout.BuildLabel("Axis 1", 0, 0, 0, 0)
                items(19) = layout.BuildLabel("Axis 2", 0, 0, 0, 0)
                ' The Y heading, checkbox and format line that follow are built after this
                ' narrower Push of 55 and 90.
                layout.Push(55, 90, True)

                items(20) = layout.BuildHeadingPanel("Y", 0, 0, 0)
                ' The fifth argument comes from the string table by number; the Y checkbox of
                ' cases 411 to 413 reads the same entry but passes 78 instead of 1301.
                items(21) = layout.BuildCheckBox("Y", 1, 1301, 0, StringTable.ReadString(719422), 0, 0)
                ' The Padding + 23 offset is relative to the layout's current padding, so changing
                ' Padding shifts this line together with Dots_Frequency_Format, which uses the
                ' same offset.
                items(53) = layout.BuildTextLine(_ButtonType.Combo_4, "Y_Format", "Format...", 1602, 50, 60, layout.Padding + 23, 118, "", 0, 0, 0)
                ' The Options label is the only item built between Deactivate and Activate.
                layout.Deactivate()

                items(54) = layout.BuildLabel("Options", 238, 0, 0, 0)
                ' Activate must come before the Dots heading so that every builder from here to
                ' the end runs after it; moving the label below this line would change that
                ' pairing.
                layout.Activate()
                items(34) = layout.BuildHeadingPanel("Dots", 0, 0, 0)
                ' Dots_Shape and Dots_Frequency_Format pass the same string-table entry and the
                ' same fourth argument, 9, differing in name, fifth argument and offset.
                items(46) = layout.BuildTextLine(_ButtonType.Combo_4, "Dots_Shape", StringTable.ReadString(575861), 9, 1300, 90, 0, 0, "", 0, 0, 0)
                items(47) = layout.BuildSubHeadingPanel("Dot Size (Pts)", 0, 0, 0, 0)
                ' Dots_Color sits between the two sub-heading panels. In case 414 that position
                ' holds the AddLine1 and AddLine2 checkboxes instead.
                items(22) = layout.BuildCheckBox("Dots_Color", 1, 150, 0, "", 0, 0)
                items(48) = layout.BuildSubHeadingPanel("Gap (Between Dots)", 0, 0, 0, 0)

                items(23) = layout.BuildCheckBox("Bar_Color", 1, 118, 0, StringTable.ReadString(585498), 0, 0)
                ' Mean_Data, Uncertainty_Data and Uncertainty_Type share the Padding + 27 offset,
                ' four more than the Padding + 23 used by the format lines.
                items(30) = layout.BuildCheckBox("Mean_Data", 1, 185, layout.Padding + 27, "", 0, 0)
                items(31) = layout.BuildCheckBox("Uncertainty_Data", 1, 194, layout.Padding + 27, "", 0, 0)
                items(32) = layout.BuildCheckBox("Uncertainty_Type", 1, 195, layout.Padding + 27, "", 0, 0)

                items(42) = layout.BuildHeadingPanel("Frequency Variable", 0, 0, 0)
                ' Frequency_Variable reads string-table entry 715627 in cases 410 to 413; case 414
                ' reads 585855.
                items(40) = layout.BuildCheckBox("Frequency_Variable", 1, 1308, 0, StringTable.ReadString(715627), 0, 0)
                items(41) = layout.BuildTextLine(_ButtonType.Combo_4, "Dots_Frequency_Format", StringTable.ReadString(575861), 9, 1309, 90, layout.Padding + 23, 128, "", 0, 0, 0)


                ' The four Response lines share every argument except the name and the third
                ' value, which is 0, 0, 7 and 6 in order. Editing the shared 1607, 76, 120 or 260
                ' means editing all four here and in every other case.
                layout.Push(115, 110, True)
                items(6) = layout.BuildHeadingPanel("*** Response ***", 0, 0, 0)
                items(7) = layout.BuildNumericLine(_ButtonType.List_1, "Response_Offset", 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(8) = layout.BuildNumericLine(_ButtonType.List_1, "Response_Multiplier", 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)

                items(9) = layout.BuildNumericLine(_ButtonType.List_1, "Size_Format_Factor", 7, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(10) = layout.BuildNumericLine(_ButtonType.List_1, "Showing_Format_Factor", 6, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                ' This is the only Push in the case without a third argument.
                layout.Push(110, 110)
                items(11) = layout.BuildHeadingPanel("Captions", 0, 0, 0)

                ' SaveState is called once. RestoreState follows both the first and the second
                ' caption group, so each of those groups is built from the layout as it stood
                ' here. The third and fourth groups are not followed by a restore.
                layout.SaveState()
                items(63) = layout.BuildCheckBox("Caption_Text", 1, 108, 0, "", 0, 0)
                ' The histogram builder receives the whole items array plus slot 25, the slot
                ' right after its own result in 24. No line here assigns 25, so that slot must
                ' stay free of other controls. The same pattern holds for 28 and 29, 35 and 36,
                ' and 56 and 57.
                items(24) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 25, items, 0)
                layout.RestoreState()

                ' SetCursorTop places each caption group explicitly, at 230, 440 and finally 35.
                ' Every group is one checkbox with fourth argument 108 followed by one command
                ' builder.
                layout.SetCursorTop(230)
                items(64) = layout.BuildCheckBox("Scatter_Plot(xvar)", 1, 108, 0, "", 0, 0)
                items(28) = layout.BuildProbCommand(_ProbPlotSubType.FromProcedure, 29, items, 0, 0)
                layout.RestoreState()

                layout.SetCursorTop(440)
                items(37) = layout.BuildCheckBox("Stat_Document_Text", 1, 108, 0, "", 0, 0)
                ' This ManyGroups scatter group, together with Stat_Document_Text, appears only in
                ' case 410. Cases 411 to 413 place the Data_Coded_Text group at 440 instead.
                items(35) = layout.BuildScatterCommand(_PlotSubType.ManyGroups, 36, items, 0, 0, 1, 1)

                ' The last group is placed back at 35 with no RestoreState before it, so it
                ' follows directly on the state left by the ManyGroups scatter group.
                layout.SetCursorTop(35)
                items(55) = layout.BuildCheckBox("Data_Coded_Text(txt)", 1, 108, 0, "", 0, 0)
                items(56) = layout.BuildScatterCommand(_PlotSubType.OneGroup, 57, items, 0, 0, 1, 1)


                '[ep]
            Case 411
                ' Case 411 repeats case 410's structure with blockHeight 145. Slot 16 holds
                ' Legend_Statistic_Panel_Right instead of the margin boxes, slot 17 holds a
                ' Legend_Statistic_Panel_Type combo, several fifth arguments differ, and the
                ' caption groups end with the Data_Coded_Text group at 440.
                itemCount = 80
                procedureName = "Dot Plot"
                ReDim items(itemCount)
                Dim blockHeight As Integer = 145

                layout.Push(blockHeight, 200, True)
                items(13) = layout.BuildHeadingPanel("*** Graph ***", 0, 0, 0)
                ' The single legend text box takes slot 16, and slot 17 is filled only after the
                ' Orientation line, so slot numbers do not follow build order.
                items(16) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, "Legend_Statistic_Panel_Right", "=0", 258, 0, 0, 0, "", 0, 0, 0)

                items(1) = layout.BuildHeadingPanel("Plot Orientation", 0, 0, 0)
                ' The orientation line takes 275 as its fifth argument here, against 1296 in case
                ' 410, 287 in 412 and 312 in 413.
                items(2) = layout.BuildNumericLine(_ButtonType.List_1, "Orientation", 0, 1441, 275, 110, 0, blockHeight, "Horizontal" & NL & "Vertical", 0, 0, 0)
                ' Legend_Statistic_Panel_Type uses 1547 and 289 identically in cases 411, 412 and
                ' 413.
                items(17) = layout.BuildTextLine(_ButtonType.Combo_4, "Legend_Statistic_Panel_Type", "Type...", 1547, 289, 110, 0, 0, "", 0, 0, 0)
                items(45) = layout.BuildTextLine(_ButtonType.Combo_4, "Title_Frame_1", "Format...", 1444, 1297, 110, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildSpacer(10)
                items(18) = layout.BuildLabel("Axis 1", 0, 0, 0, 0)
                items(19) = layout.BuildLabel("Axis 2", 0, 0, 0, 0)
                layout.Push(55, 90, True)

                items(20) = layout.BuildHeadingPanel("Y", 0, 0, 0)
                ' From here to the Frequency Variable block, cases 411, 412 and 413 pass the same
                ' values (78, 264, 270, 271, 1307), apart from the Dots_Shape fifth argument.
                items(21) = layout.BuildCheckBox("Y", 1, 78, 0, StringTable.ReadString(719422), 0, 0)
                items(53) = layout.BuildTextLine(_ButtonType.Combo_4, "Y_Format", "Format...", 1602, 264, 60, layout.Padding + 23, 118, "", 0, 0, 0)
                layout.Deactivate()

                items(54) = layout.BuildLabel("Options", 238, 0, 0, 0)
                layout.Activate()
                items(34) = layout.BuildHeadingPanel("Dots", 0, 0, 0)
                ' Dots_Shape's fifth argument is 1311 here, 1300 in cases 410, 412 and 414, and
                ' 1304 in 413.
                items(46) = layout.BuildTextLine(_ButtonType.Combo_4, "Dots_Shape", StringTable.ReadString(575861), 9, 1311, 90, 0, 0, "", 0, 0, 0)
                items(47) = layout.BuildSubHeadingPanel("Dot Size (Pts)", 0, 0, 0, 0)
                items(22) = layout.BuildCheckBox("Dots_Color", 1, 270, 0, "", 0, 0)
                items(48) = layout.BuildSubHeadingPanel("Gap (Between Dots)", 0, 0, 0, 0)

                items(23) = layout.BuildCheckBox("Bar_Color", 1, 271, 0, StringTable.ReadString(585498), 0, 0)
                items(30) = layout.BuildCheckBox("Mean_Data", 1, 185, layout.Padding + 27, "", 0, 0)
                items(31) = layout.BuildCheckBox("Uncertainty_Data", 1, 194, layout.Padding + 27, "", 0, 0)
                items(32) = layout.BuildCheckBox("Uncertainty_Type", 1, 195, layout.Padding + 27, "", 0, 0)

                items(42) = layout.BuildHeadingPanel("Frequency Variable", 0, 0, 0)
                items(40) = layout.BuildCheckBox("Frequency_Variable", 1, 1307, 0, StringTable.ReadString(715627), 0, 0)
                items(41) = layout.BuildTextLine(_ButtonType.Combo_4, "Dots_Frequency_Format", StringTable.ReadString(575861), 9, 1309, 90, layout.Padding + 23, 128, "", 0, 0, 0)


                ' The Response and Captions sections below match case 410 value for value up to
                ' the group at 440.
                layout.Push(115, 110, True)
                items(6) = layout.BuildHeadingPanel("*** Response ***", 0, 0, 0)
                items(7) = layout.BuildNumericLine(_ButtonType.List_1, "Response_Offset", 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(8) = layout.BuildNumericLine(_ButtonType.List_1, "Response_Multiplier", 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)

                items(9) = layout.BuildNumericLine(_ButtonType.List_1, "Size_Format_Factor", 7, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(10) = layout.BuildNumericLine(_ButtonType.List_1, "Showing_Format_Factor", 6, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                layout.Push(110, 110)
                items(11) = layout.BuildHeadingPanel("Captions", 0, 0, 0)

                ' The SaveState and RestoreState pairing is the same as in case 410: one save,
                ' with restores after the histogram group and after the probability group.
                layout.SaveState()
                items(63) = layout.BuildCheckBox("Caption_Text", 1, 108, 0, "", 0, 0)
                items(24) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 25, items, 0)
                layout.RestoreState()

                layout.SetCursorTop(230)
                items(64) = layout.BuildCheckBox("Scatter_Plot(xvar)", 1, 108, 0, "", 0, 0)
                items(28) = layout.BuildProbCommand(_ProbPlotSubType.FromProcedure, 29, items, 0, 0)
                layout.RestoreState()

                ' This group at 440 is the final one here, so nothing is built at 35 and slots 35
                ' to 37 stay Nothing.
                layout.SetCursorTop(440)
                items(55) = layout.BuildCheckBox("Data_Coded_Text(txt)", 1, 108, 0, "", 0, 0)
                items(56) = layout.BuildScatterCommand(_PlotSubType.OneGroup, 57, items, 0, 0, 1, 1)
                '[ep]

            Case 412
                ' Case 412 matches case 411 except for blockHeight 133, orientation fifth argument
                ' 287, Title_Frame_1 fifth argument 1298 and Dots_Shape fifth argument 1300.
                itemCount = 80
                procedureName = "Dot Plot"
                ReDim items(itemCount)
                Dim blockHeight As Integer = 133

                ' With blockHeight 133 this Push has the same first argument as case 410's first
                ' Push.
                layout.Push(blockHeight, 200, True)
                items(13) = layout.BuildHeadingPanel("*** Graph ***", 0, 0, 0)
                items(16) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, "Legend_Statistic_Panel_Right", "=0", 258, 0, 0, 0, "", 0, 0, 0)

                items(1) = layout.BuildHeadingPanel("Plot Orientation", 0, 0, 0)
                ' blockHeight is passed again here, so this line and the first Push both take 133.
                items(2) = layout.BuildNumericLine(_ButtonType.List_1, "Orientation", 0, 1441, 287, 110, 0, blockHeight, "Horizontal" & NL & "Vertical", 0, 0, 0)
                items(17) = layout.BuildTextLine(_ButtonType.Combo_4, "Legend_Statistic_Panel_Type", "Type...", 1547, 289, 110, 0, 0, "", 0, 0, 0)
                items(45) = layout.BuildTextLine(_ButtonType.Combo_4, "Title_Frame_1", "Format...", 1444, 1298, 110, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildSpacer(10)
                items(18) = layout.BuildLabel("Axis 1", 0, 0, 0, 0)
                items(19) = layout.BuildLabel("Axis 2", 0, 0, 0, 0)
                layout.Push(55, 90, True)

                items(20) = layout.BuildHeadingPanel("Y", 0, 0, 0)
                items(21) = layout.BuildCheckBox("Y", 1, 78, 0, StringTable.ReadString(719422), 0, 0)
                ' Padding + 23 again ties this offset to the layout's padding, as in the other
                ' cases.
                items(53) = layout.BuildTextLine(_ButtonType.Combo_4, "Y_Format", "Format...", 1602, 264, 60, layout.Padding + 23, 118, "", 0, 0, 0)
                layout.Deactivate()

                items(54) = layout.BuildLabel("Options", 238, 0, 0, 0)
                layout.Activate()
                items(34) = layout.BuildHeadingPanel("Dots", 0, 0, 0)
                items(46) = layout.BuildTextLine(_ButtonType.Combo_4, "Dots_Shape", StringTable.ReadString(575861), 9, 1300, 90, 0, 0, "", 0, 0, 0)
                items(47) = layout.BuildSubHeadingPanel("Dot Size (Pts)", 0, 0, 0, 0)
                items(22) = layout.BuildCheckBox("Dots_Color", 1, 270, 0, "", 0, 0)
                items(48) = layout.BuildSubHeadingPanel("Gap (Between Dots)", 0, 0, 0, 0)

                items(23) = layout.BuildCheckBox("Bar_Color", 1, 271, 0, StringTable.ReadString(585498), 0, 0)
                items(30) = layout.BuildCheckBox("Mean_Data", 1, 185, layout.Padding + 27, "", 0, 0)
                items(31) = layout.BuildCheckBox("Uncertainty_Data", 1, 194, layout.Padding + 27, "", 0, 0)
                items(32) = layout.BuildCheckBox("Uncertainty_Type", 1, 195, layout.Padding + 27, "", 0, 0)

                items(42) = layout.BuildHeadingPanel("Frequency Variable", 0, 0, 0)
                items(40) = layout.BuildCheckBox("Frequency_Variable", 1, 1307, 0, StringTable.ReadString(715627), 0, 0)
                items(41) = layout.BuildTextLine(_ButtonType.Combo_4, "Dots_Frequency_Format", StringTable.ReadString(575861), 9, 1309, 90, layout.Padding + 23, 128, "", 0, 0, 0)


                ' The Response block is unchanged from the earlier cases. Slots 6 to 10 hold the
                ' heading and its four lines.
                layout.Push(115, 110, True)
                items(6) = layout.BuildHeadingPanel("*** Response ***", 0, 0, 0)
                items(7) = layout.BuildNumericLine(_ButtonType.List_1, "Response_Offset", 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(8) = layout.BuildNumericLine(_ButtonType.List_1, "Response_Multiplier", 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)

                items(9) = layout.BuildNumericLine(_ButtonType.List_1, "Size_Format_Factor", 7, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(10) = layout.BuildNumericLine(_ButtonType.List_1, "Showing_Format_Factor", 6, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                layout.Push(110, 110)
                items(11) = layout.BuildHeadingPanel("Captions", 0, 0, 0)

                ' Captions again starts from a saved state that the next two RestoreState calls
                ' return to.
                layout.SaveState()
                items(63) = layout.BuildCheckBox("Caption_Text", 1, 108, 0, "", 0, 0)
                items(24) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 25, items, 0)
                layout.RestoreState()

                layout.SetCursorTop(230)
                items(64) = layout.BuildCheckBox("Scatter_Plot(xvar)", 1, 108, 0, "", 0, 0)
                items(28) = layout.BuildProbCommand(_ProbPlotSubType.FromProcedure, 29, items, 0, 0)
                layout.RestoreState()

                ' As in case 411, the 440 group ends the case and nothing is built at 35.
                layout.SetCursorTop(440)
                items(55) = layout.BuildCheckBox("Data_Coded_Text(txt)", 1, 108, 0, "", 0, 0)
                items(56) = layout.BuildScatterCommand(_PlotSubType.OneGroup, 57, items, 0, 0, 1, 1)


                '[ep]

            Case 413
                ' Case 413 follows case 412 but has a taller block, 168, an orientation line with
                ' fourth argument 1451 instead of 1441, and two extra combos in slots 58 and 59.
                itemCount = 80
                procedureName = "Dot Plot"
                ReDim items(itemCount)
                Dim blockHeight As Integer = 168

                ' The taller first block leaves room for the two extra legend combos built below.
                layout.Push(blockHeight, 200, True)
                items(13) = layout.BuildHeadingPanel("*** Graph ***", 0, 0, 0)
                items(16) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, "Legend_Statistic_Panel_Right", "=0", 258, 0, 0, 0, "", 0, 0, 0)

                items(1) = layout.BuildHeadingPanel("Plot Orientation", 0, 0, 0)
                ' Both blockHeight and the fifth argument 312 differ from case 412; the remaining
                ' orientation arguments match it.
                items(2) = layout.BuildNumericLine(_ButtonType.List_1, "Orientation", 0, 1451, 312, 110, 0, blockHeight, "Horizontal" & NL & "Vertical", 0, 0, 0)
                items(17) = layout.BuildTextLine(_ButtonType.Combo_4, "Legend_Statistic_Panel_Type", "Type...", 1547, 289, 110, 0, 0, "", 0, 0, 0)
                items(45) = layout.BuildTextLine(_ButtonType.Combo_4, "Title_Frame_1", "Format...", 1444, 325, 110, 0, 0, "", 0, 0, 0)
                ' Slots 58 and 59 are used only in this case and stay Nothing in cases 410 to 412.
                ' Both combos reuse 1547 with the Legend_Statistic_Panel_Type line and differ in
                ' fifth argument (327 and 335).
                items(58) = layout.BuildTextLine(_ButtonType.Combo_4, "Legend_Bottom_Text_Type(U_C)", "Type...", 1547, 327, 110, 0, 0, "", 0, 0, 0)
                items(59) = layout.BuildTextLine(_ButtonType.Combo_4, "Legend_Bottom_Text_Case(U_C)", "Case...", 1547, 335, 110, 0, 0, "", 0, 0, 0)
                items(3) = layout.BuildSpacer(10)
                items(18) = layout.BuildLabel("Axis 1", 0, 0, 0, 0)
                items(19) = layout.BuildLabel("Axis 2", 0, 0, 0, 0)
                layout.Push(55, 90, True)

                items(20) = layout.BuildHeadingPanel("Y", 0, 0, 0)
                items(21) = layout.BuildCheckBox("Y", 1, 78, 0, StringTable.ReadString(719422), 0, 0)
                items(53) = layout.BuildTextLine(_ButtonType.Combo_4, "Y_Format", "Format...", 1602, 264, 60, layout.Padding + 23, 118, "", 0, 0, 0)
                layout.Deactivate()

                items(54) = layout.BuildLabel("Options", 238, 0, 0, 0)
                layout.Activate()
                items(34) = layout.BuildHeadingPanel("Dots", 0, 0, 0)
                ' Dots_Shape takes 1304 here; all other Dots arguments equal case 412's.
                items(46) = layout.BuildTextLine(_ButtonType.Combo_4, "Dots_Shape", StringTable.ReadString(575861), 9, 1304, 90, 0, 0, "", 0, 0, 0)
                items(47) = layout.BuildSubHeadingPanel("Dot Size (Pts)", 0, 0, 0, 0)
                items(22) = layout.BuildCheckBox("Dots_Color", 1, 270, 0, "", 0, 0)
                items(48) = layout.BuildSubHeadingPanel("Gap (Between Dots)", 0, 0, 0, 0)

                items(23) = layout.BuildCheckBox("Bar_Color", 1, 271, 0, StringTable.ReadString(585498), 0, 0)
                items(30) = layout.BuildCheckBox("Mean_Data", 1, 185, layout.Padding + 27, "", 0, 0)
                items(31) = layout.BuildCheckBox("Uncertainty_Data", 1, 194, layout.Padding + 27, "", 0, 0)
                items(32) = layout.BuildCheckBox("Uncertainty_Type", 1, 195, layout.Padding + 27, "", 0, 0)

                items(42) = layout.BuildHeadingPanel("Frequency Variable", 0, 0, 0)
                items(40) = layout.BuildCheckBox("Frequency_Variable", 1, 1307, 0, StringTable.ReadString(715627), 0, 0)
                items(41) = layout.BuildTextLine(_ButtonType.Combo_4, "Dots_Frequency_Format", StringTable.ReadString(575861), 9, 1309, 90, layout.Padding + 23, 128, "", 0, 0, 0)


                ' Response and Captions repeat case 412 exactly, including the slot numbers.
                layout.Push(115, 110, True)
                items(6) = layout.BuildHeadingPanel("*** Response ***", 0, 0, 0)
                items(7) = layout.BuildNumericLine(_ButtonType.List_1, "Response_Offset", 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(8) = layout.BuildNumericLine(_ButtonType.List_1, "Response_Multiplier", 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)

                items(9) = layout.BuildNumericLine(_ButtonType.List_1, "Size_Format_Factor", 7, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(10) = layout.BuildNumericLine(_ButtonType.List_1, "Showing_Format_Factor", 6, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                layout.Push(110, 110)
                items(11) = layout.BuildHeadingPanel("Captions", 0, 0, 0)

                ' SaveState before the first caption group, restored after it and after the
                ' probability group, as in the earlier cases.
                layout.SaveState()
                items(63) = layout.BuildCheckBox("Caption_Text", 1, 108, 0, "", 0, 0)
                items(24) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 25, items, 0)
                layout.RestoreState()

                layout.SetCursorTop(230)
                items(64) = layout.BuildCheckBox("Scatter_Plot(xvar)", 1, 108, 0, "", 0, 0)
                items(28) = layout.BuildProbCommand(_ProbPlotSubType.FromProcedure, 29, items, 0, 0)
                layout.RestoreState()

                ' The 440 group closes this case, so slots 35 to 37 are not filled.
                layout.SetCursorTop(440)
                items(55) = layout.BuildCheckBox("Data_Coded_Text(txt)", 1, 108, 0, "", 0, 0)
                items(56) = layout.BuildScatterCommand(_PlotSubType.OneGroup, 57, items, 0, 0, 1, 1)

                '[ep]

                '##################################################################################################
                '|Tab414|
                '[bp]
                '[pn]Ternary Point Plot
                '[sb]Analysis
                '[pl]Many Groups
            Case 414
                ' Case 414 uses a larger upper bound, 156, giving slots 0 to 156. The highest slot
                ' assigned is 154, so 155 and 156 stay Nothing, as do slot 0 and every other
                ' unused slot. Slot numbers differ from the other cases throughout, so code
                ' reading items by slot must not assume case 410's numbering here.
                itemCount = 156
                procedureName = "Dot Plot"
                ReDim items(itemCount)

                ' The first Push uses the literal 133 rather than a blockHeight variable, and the
                ' Orientation line below passes 0 where the other cases pass the block height.
                layout.Push(133, 220, True)
                ' BuildRow is called only in this case, and it runs before the Graph heading, so
                ' its string is produced first even though it lands in slot 122.
                items(122) = layout.BuildRow("Length_Labels", 1, 1443, 1897, "Estimate Length", 130, 350)
                items(79) = layout.BuildHeadingPanel("*** Graph ***", 0, 0, 0)
                items(63) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, "Legend_Statistic_Panel_Right", "=0", 1895, 0, 0, 0, "", 0, 0, 0)
                ' Ternary_Sum appears only in this case and sits between the legend box and the
                ' margin boxes, which move to slots 123 and 124.
                items(126) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, "Ternary_Sum", "=0", 1896, 0, 0, 0, "", 0, 0, 0)
                items(123) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, "Graph_Margins_Top", "=0", 1903, 0, 0, 0, "", 0, 0, 0)
                items(124) = layout.BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, "Graph_Margins_Bottom", "=0", 1904, 0, 0, 0, "", 0, 0, 0)

                items(1) = layout.BuildHeadingPanel("Plot Orientation", 0, 0, 0)
                ' The eighth argument is 0 here; in cases 410 to 413 the same position carries the
                ' block height.
                items(2) = layout.BuildNumericLine(_ButtonType.List_1, "Orientation", 0, 1441, 1905, 110, 0, 0, "Horizontal" & NL & "Vertical", 0, 0, 0)
                items(69) = layout.BuildTextLine(_ButtonType.Combo_4, "Title_Frame_1", "Format...", 1444, 1298, 110, 0, 0, "", 0, 0, 0)
                ' The spacer takes slot 4 here instead of slot 3.
                items(4) = layout.BuildSpacer(10)
                items(18) = layout.BuildLabel("Axis 1", 0, 0, 0, 0)
                items(19) = layout.BuildLabel("Axis 2", 0, 0, 0, 0)
                layout.Push(55, 90, True)

                items(82) = layout.BuildHeadingPanel("Y", 0, 0, 0)
                ' The Y checkbox reads string-table entry 720132, not the 719422 used in the other
                ' cases.
                items(127) = layout.BuildCheckBox("Y", 1, 1906, 0, StringTable.ReadString(720132), 0, 0)
                items(142) = layout.BuildTextLine(_ButtonType.Combo_4, "Y_Format", "Format...", 1602, 50, 60, layout.Padding + 23, 118, "", 0, 0, 0)
                ' The Options label is again the only item built between Deactivate and Activate.
                layout.Deactivate()

                items(143) = layout.BuildLabel("Options", 238, 0, 0, 0)
                layout.Activate()
                items(37) = layout.BuildHeadingPanel("Dots", 0, 0, 0)
                items(70) = layout.BuildTextLine(_ButtonType.Combo_4, "Dots_Shape", StringTable.ReadString(575861), 9, 1300, 90, 0, 0, "", 0, 0, 0)
                items(38) = layout.BuildSubHeadingPanel("Dot Size (Pts)", 0, 0, 0, 0)
                ' AddLine1 and AddLine2 fill the position that Dots_Color holds in the other
                ' cases, between the two sub-heading panels.
                items(129) = layout.BuildCheckBox("AddLine1", 1, 19, 0, "", 0, 0)
                items(130) = layout.BuildCheckBox("AddLine2", 1, 21, 0, "", 0, 0)
                items(39) = layout.BuildSubHeadingPanel("Gap (Between Dots)", 0, 0, 0, 0)

                items(75) = layout.BuildCheckBox("Bar_Color", 1, 24, 0, StringTable.ReadString(585498), 0, 0)
                ' Mean_Data's third argument is 343 here and 185 elsewhere; the two uncertainty
                ' checkboxes keep 194 and 195.
                items(30) = layout.BuildCheckBox("Mean_Data", 1, 343, layout.Padding + 27, "", 0, 0)
                items(31) = layout.BuildCheckBox("Uncertainty_Data", 1, 194, layout.Padding + 27, "", 0, 0)
                items(32) = layout.BuildCheckBox("Uncertainty_Type", 1, 195, layout.Padding + 27, "", 0, 0)

                items(135) = layout.BuildHeadingPanel("Frequency Variable", 0, 0, 0)
                items(131) = layout.BuildCheckBox("Frequency_Variable", 1, 26, 0, StringTable.ReadString(585855), 0, 0)
                ' Unlike the other cases, Frequency_Variable and Dots_Frequency_Format take 26 and
                ' 54 as their third and fifth arguments.
                items(149) = layout.BuildTextLine(_ButtonType.Combo_4, "Dots_Frequency_Format", StringTable.ReadString(575861), 9, 54, 90, layout.Padding + 23, 128, "", 0, 0, 0)


                ' The Response lines sit in slots 150 to 154 but keep the same arguments as in the
                ' other cases.
                layout.Push(115, 110, True)
                items(150) = layout.BuildHeadingPanel("*** Response ***", 0, 0, 0)
                items(151) = layout.BuildNumericLine(_ButtonType.List_1, "Response_Offset", 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(152) = layout.BuildNumericLine(_ButtonType.List_1, "Response_Multiplier", 0, 1607, 76, 120, 0, 260, "", 0, 0, 0)

                items(153) = layout.BuildNumericLine(_ButtonType.List_1, "Size_Format_Factor", 7, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                items(154) = layout.BuildNumericLine(_ButtonType.List_1, "Showing_Format_Factor", 6, 1607, 76, 120, 0, 260, "", 0, 0, 0)
                ' This two-argument Push uses 115 instead of the 110 used by cases 410 to 413.
                layout.Push(115, 110)
                items(83) = layout.BuildHeadingPanel("Captions", 0, 0, 0)

                ' As before, one SaveState is followed by restores after the first two caption
                ' groups.
                layout.SaveState()
                items(76) = layout.BuildCheckBox("Caption_Text", 1, 108, 0, "", 0, 0)
                ' Slot 24 and its companion slot 25 are the same as in the other cases, even
                ' though most other slots are renumbered.
                items(24) = layout.BuildHistogramCommand(_HistoPlotSubType.Regular, 25, items, 0)
                layout.RestoreState()

                layout.SetCursorTop(230)
                items(77) = layout.BuildCheckBox("Scatter_Plot(xvar)", 1, 108, 0, "", 0, 0)
                ' The probability command uses the ManyGroups subtype here, where cases 410 to 413
                ' use FromProcedure.
                items(28) = layout.BuildProbCommand(_ProbPlotSubType.ManyGroups, 29, items, 0, 0)
                layout.RestoreState()

                layout.SetCursorTop(440)
                items(78) = layout.BuildCheckBox("Data_Coded_Text(txt)", 1, 108, 0, "", 0, 0)
                ' The last group uses BuildPlotCommand with the ButtonBoxPlot1_61 type and
                ' companion slot 36, instead of the scatter command used at 440 elsewhere. Slot 35
                ' holds its result.
                items(35) = layout.BuildPlotCommand(_ButtonType.ButtonBoxPlot1_61, 36, items, 0, 0, 0, 1, 1, 0, 0, 0)

                '[ep]
        End Select
    End Sub
End Module
End Namespace
