' Builds the control layout for one dialog, picked by the integer in pnVariablePlot. Each filled
' Case sets a title, sizes psaItems and stores the strings returned by noRENLEVO's Build methods
' into numbered slots. The slot index only names the control; placement follows the order of the
' calls and the layout settings current at each call. Push, SaveState and RestoreState,
' SetCursorTop, SetPosition2, the snapshot and position calls, and Deactivate and Activate change
' those settings between calls. Cases 82 and 88 hand all five arguments to
' PlotButtonLayout.BuildPlotControls, and case 86 ends by passing the array and layout object to
' ReportPages.BuildSection.
Imports ZENDEZO

Namespace Reporting
''' <summary>
''' Declares no fields of its own, so all state that one call to FillLayout builds up is held in the
''' caller's arguments, chiefly the noRENLEVO layout object.
''' </summary>
Module DialogLayouts3
    ''' <summary>
    ''' All five parameters are ByRef. The title, last index and array set here replace the caller's
    ''' values, and any Push, SaveState or cursor change made by the chosen Case stays on the
    ''' caller's noRENLEVO.
    ''' </summary>
    Public Sub FillLayout(ByRef pnVariablePlot As Integer, ByRef psPlotTitle As String, ByRef pnLastItem As Integer, ByRef psaItems() As String, ByRef noRENLEVO As PanelLoader.LayoutState)
        ' Only the listed ids do any work. For an id that no Case matches, and for 90, whose Case
        ' is empty, nothing is assigned, so the caller keeps its old title, bound, array and
        ' layout state.
        Select Case pnVariablePlot
            Case 81
                psPlotTitle = StringTable.ReadString(145225)
                ' pnLastItem is an upper bound, not a count: ReDim psaItems(21) makes 22 elements,
                ' indexed 0 to 21. Because ReDim has no Preserve, the caller's old contents are
                ' dropped and every element starts as Nothing.
                pnLastItem = 21
                ' Slot 0 and every index that no call below writes (here 12 to 16, 18, 20 and 21)
                ' stay Nothing, so code that reads this array has to allow for empty slots.
                ReDim psaItems(pnLastItem)

                ' The Build calls run in the written order against this one noRENLEVO. Moving a
                ' call across a Push, SaveState, RestoreState or SetCursorTop puts it under
                ' different layout settings, even if its slot number stays the same.
                noRENLEVO.Push(180, 200)
                psaItems(10) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                psaItems(2) = noRENLEVO.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(619554), StringTable.ReadString(574220), Enums._UpDownType.Residual_1153, 3, 390, 0, 0, "", 0, 0)
                psaItems(1) = noRENLEVO.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(619605), StringTable.ReadString(574220), Enums._UpDownType.Weight_1152, 3, 390, 0, 0, "", 0, 0)
                psaItems(17) = noRENLEVO.BuildSpacer(10)
                psaItems(3) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594603), StringTable.ReadString(574783), Enums._UpDownType.Degrees_Freedom_167, 0, 0, 0, "", 0, 0, 0)
                psaItems(8) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_13, StringTable.ReadString(594658), StringTable.ReadString(574783), 1154, 0, 0, 0, "", 0, 0, 0)
                psaItems(6) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594699), StringTable.ReadString(574783), Enums._UpDownType.Points_Scale_140, 0, 0, 0, "", 0, 0, 0)
                psaItems(7) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(614260), StringTable.ReadString(574783), 224, 0, 0, 0, "", 0, 0, 0)
                psaItems(4) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(619660), 0, 59, 181, 160, 0, 0, "", 0, 0, 0)
                psaItems(19) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(356486), 0, 0, 0)
                ' The command builder receives psaItems while the array is still being filled.
                ' Slots 10, 2, 1, 17, 3, 8, 6, 7, 4 and 19 are already set, but 11 and 5 are
                ' assigned after this call and are still Nothing when it runs. The 21 passed here
                ' equals pnLastItem for this Case.
                psaItems(9) = noRENLEVO.BuildScatterCommand(Enums._PlotSubType.ManyGroups, 21, psaItems, 0, 1, 1, 1)
                psaItems(11) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(619687), 0, 0, 0)
                ' The third argument is an empty string here, while the matching slot-5 lines in
                ' cases 387 and 388 pass StringTable.ReadString(574783).
                psaItems(5) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594754), "", 472, 0, 0, 0, "", 0, 0, 0)
            Case 387
                psPlotTitle = StringTable.ReadString(145225)
                pnLastItem = 30
                ' The bound of 30 gives 31 elements. The highest slot written in this Case is 26,
                ' so slots 27 to 30 stay Nothing along with the others left unset.
                ReDim psaItems(pnLastItem)

                ' This Push takes a third, Boolean argument, unlike the two-argument Push of case
                ' 81, so later calls run under different settings even where they repeat case 81's
                ' arguments.
                noRENLEVO.Push(185, 200, True)
                ' BuildRow is called before the heading, so by call order it is laid out ahead of
                ' slot 10's heading even though its slot number is higher.
                psaItems(23) = noRENLEVO.BuildRow(StringTable.ReadString(583779), 0, 1534, 2313, StringTable.ReadString(619726), 130, 470)
                psaItems(10) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                psaItems(2) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619874), StringTable.ReadString(574452), 2307, 0, 0, 0, "", 0, 0, 0)
                psaItems(1) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619919), StringTable.ReadString(574452), 2308, 0, 0, 0, "", 0, 0, 0)
                psaItems(16) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619968), StringTable.ReadString(574452), 2309, 0, 0, 0, "", 0, 0, 0)
                ' Slot 6 reuses the label key of slot 2 (619874) but passes 2303 instead of 2307.
                ' Case 388 puts the same 2303 line into slot 2, so a slot number does not mark the
                ' same control from one Case to another.
                psaItems(6) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619874), StringTable.ReadString(574452), 2303, 0, 0, 0, "", 0, 0, 0)
                psaItems(25) = noRENLEVO.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(619554), StringTable.ReadString(574220), 2311, 3, 380, 0, 0, "", 0, 0)
                psaItems(7) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619919), StringTable.ReadString(574452), 2305, 0, 0, 0, "", 0, 0, 0)
                psaItems(26) = noRENLEVO.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(619605), StringTable.ReadString(574220), 2312, 3, 380, 0, 0, "", 0, 0)
                psaItems(3) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594603), StringTable.ReadString(574783), Enums._UpDownType.Degrees_Freedom_167, 0, 0, 0, "", 0, 0, 0)
                psaItems(8) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_13, StringTable.ReadString(594658), StringTable.ReadString(574783), 1154, 0, 0, 0, "", 0, 0, 0)
                psaItems(24) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(620025), 0, 0, 0)
                psaItems(4) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(603006), 0, 1533, 2310, 265, 0, 0, "", 0, 0, 0)
                psaItems(19) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(352083), 0, 0, 0)
                ' The 21 passed here is below this Case's bound of 30. As in case 81, slots 11 and
                ' 5 are filled only after this call.
                psaItems(9) = noRENLEVO.BuildScatterErrorCommand(Enums._PlotSubType.ScatterWErrorRaw, 21, psaItems, 0, 1, 1, 1)
                psaItems(11) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(619687), 0, 0, 0)
                psaItems(5) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594754), StringTable.ReadString(574783), 472, 0, 0, 0, "", 0, 0, 0)
            Case 388
                psPlotTitle = StringTable.ReadString(145225)
                pnLastItem = 30
                ReDim psaItems(pnLastItem)

                ' This Push takes four arguments, including -3 and True, so every Build call in
                ' this Case runs under settings that differ from cases 81 and 387.
                noRENLEVO.Push(190, 200, -3, True)
                psaItems(10) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                psaItems(2) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619874), StringTable.ReadString(574452), 2303, 0, 0, 0, "", 0, 0, 0)
                psaItems(1) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(619919), StringTable.ReadString(574452), 2305, 0, 0, 0, "", 0, 0, 0)
                ' Spacers also take a slot and a returned string, so the array holds spacer and
                ' heading entries as well as input controls.
                psaItems(16) = noRENLEVO.BuildSpacer(10)
                psaItems(3) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594603), StringTable.ReadString(574783), Enums._UpDownType.Degrees_Freedom_167, 0, 0, 0, "", 0, 0, 0)
                psaItems(8) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_13, StringTable.ReadString(594658), StringTable.ReadString(574783), 1154, 0, 0, 0, "", 0, 0, 0)
                psaItems(6) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594699), StringTable.ReadString(574783), Enums._UpDownType.Points_Scale_140, 0, 0, 0, "", 0, 0, 0)
                psaItems(7) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(614260), StringTable.ReadString(574783), 224, 0, 0, 0, "", 0, 0, 0)
                psaItems(28) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(620054), 0, 0, 0)
                ' Unlike most lines, this numeric line passes a non-empty StringTable string as
                ' its ninth argument. The matching line for slot 22 further down does the same
                ' with a different key.
                psaItems(20) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(620105), 1, 1535, 2316, 330, 0, 0, StringTable.ReadString(620144), 0, 0, 0)
                psaItems(14) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620199), StringTable.ReadString(574783), 2317, 0, 0, 0, "", 0, 0, 0)
                psaItems(24) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620258), StringTable.ReadString(574783), 2319, 0, 0, 0, "", 0, 0, 0)
                psaItems(23) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620331), StringTable.ReadString(574783), 2318, 0, 0, 0, "", 0, 0, 0)
                psaItems(17) = noRENLEVO.BuildSpacer(10)
                psaItems(22) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(620404), 0, 1536, 2320, 330, 0, 0, StringTable.ReadString(620443), 0, 0, 0)
                psaItems(15) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620490), StringTable.ReadString(574783), 2321, 0, 0, 0, "", 0, 0, 0)
                psaItems(27) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620549), StringTable.ReadString(574783), 2323, 0, 0, 0, "", 0, 0, 0)
                psaItems(26) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620622), StringTable.ReadString(574783), 2322, 0, 0, 0, "", 0, 0, 0)
                psaItems(19) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(352083), 0, 0, 0)
                ' This Case differs from 387 in the subtype passed (summary rather than raw) and
                ' in the controls built before it. The argument 21 and the final 0, 1, 1, 1 are
                ' the same in both.
                psaItems(9) = noRENLEVO.BuildScatterErrorCommand(Enums._PlotSubType.ScatterWErrorSummary, 21, psaItems, 0, 1, 1, 1)
                psaItems(11) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(619687), 0, 0, 0)
                psaItems(5) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594754), StringTable.ReadString(574783), 472, 0, 0, 0, "", 0, 0, 0)
            Case 82
                ' Passes the caller's arguments straight on and sets nothing itself. Whatever the
                ' title, bound, array and layout hold afterwards comes from BuildPlotControls.
                PlotButtonLayout.BuildPlotControls(pnVariablePlot, psPlotTitle, pnLastItem, psaItems, noRENLEVO)
            Case 83
                psPlotTitle = StringTable.ReadString(578917)
                ' A bound of 128 gives 129 elements, but the highest slot written below is 107.
                ' The slots between that and 128, and any unlisted lower ones, stay Nothing.
                pnLastItem = 128
                ReDim psaItems(pnLastItem)
                noRENLEVO.Push(164, 200)
                psaItems(101) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(620695), 0, 0, 0)
                psaItems(3) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620724), StringTable.ReadString(574452), Enums._UpDownType.Maximum_Lag_850, 0, 0, 0, "", 0, 0, 0)
                psaItems(102) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(620761), 0, 0, 0)
                psaItems(2) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620802), StringTable.ReadString(574452), Enums._UpDownType.Minimum_Lag_849, 0, 0, 0, "", 0, 0, 0)
                psaItems(103) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(620851), 0, 0, 0)
                psaItems(1) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620878), StringTable.ReadString(574452), Enums._UpDownType.Maximum_Lag_848, 0, 0, 0, "", 0, 0, 0)
                psaItems(104) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(608312), 0, 0, 0)
                psaItems(4) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), Enums._UpDownType.Points_Scale_139, 0, 0, 0, "", 0, 0, 0)
                ' A second Push partway through: the four text-box lines above were placed under
                ' (164, 200), and everything from here on runs under (85, 110) until the next
                ' Push.
                noRENLEVO.Push(85, 110)
                psaItems(105) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                psaItems(10) = noRENLEVO.BuildCheckBox(StringTable.ReadString(620944), 1, 226, 0, "", 0, 0)
                psaItems(11) = noRENLEVO.BuildCheckBox(StringTable.ReadString(620993), 1, 226, 0, "", 0, 0)
                psaItems(12) = noRENLEVO.BuildCheckBox(StringTable.ReadString(621034), 1, 226, 0, "", 0, 0)
                psaItems(9) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(119981), StringTable.ReadString(621081), 230, 847, 440, 0, 0, "", 0, 0, 0)
                psaItems(107) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                ' SetPosition2(75) comes directly before the slot-7 numeric line. Case 84 puts the
                ' same call before an identical numeric line (578896, 3, 207), so if it moves,
                ' that line is placed differently.
                noRENLEVO.SetPosition2(75)
                psaItems(7) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                noRENLEVO.Push(110, 110)
                psaItems(106) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                ' The state is saved right after heading 106. Slots 13, 24, 14 and 28 are built
                ' from it, then RestoreState and SetCursorTop(328) start slots 15 and 33 again
                ' from that saved state rather than below slot 28.
                noRENLEVO.SaveState()
                psaItems(13) = noRENLEVO.BuildCheckBox(StringTable.ReadString(621166), 1, 226, 0, "", 0, 0)
                ' The count passed is one more than the slot that takes the result: 25 for slot
                ' 24, 29 for slot 28 and 34 for slot 33. The BuildPlotCommand calls in cases 85,
                ' 87 and 89 follow the same pattern.
                psaItems(24) = noRENLEVO.BuildScatterCommand(Enums._PlotSubType.ManyGroupsConnected, 25, psaItems, 0, 0, 1, 1)
                psaItems(14) = noRENLEVO.BuildCheckBox(StringTable.ReadString(621207), 1, 226, 0, "", 0, 0)
                psaItems(28) = noRENLEVO.BuildScatterCommand(Enums._PlotSubType.ManyGroupsConnected, 29, psaItems, 0, 0, 1, 1)
                noRENLEVO.RestoreState()
                noRENLEVO.SetCursorTop(328)
                psaItems(15) = noRENLEVO.BuildCheckBox(StringTable.ReadString(621258), 1, 226, 0, "", 0, 0)
                psaItems(33) = noRENLEVO.BuildScatterCommand(Enums._PlotSubType.ManyGroupsConnected, 34, psaItems, 0, 0, 1, 1)
                ' AddExtra gets only the three check-box slots 13, 14 and 15, not the
                ' scatter-command slots 24, 28 and 33 built next to them.
                noRENLEVO.AddExtra(New Integer() {13, 14, 15})
            Case 84
                psPlotTitle = StringTable.ReadString(577831)
                ' A bound of 20 gives 21 elements, and slot 20, the sub-heading, is the highest
                ' one written, so only slots 0, 4 and 5 stay Nothing.
                pnLastItem = 20
                ReDim psaItems(pnLastItem)
                noRENLEVO.Push(160, 200)
                psaItems(16) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                psaItems(1) = noRENLEVO.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(621281), StringTable.ReadString(579571), Enums._UpDownType.Time_Series_Plot_Title_905, 3, 420, 0, 0, "", 0, 0)
                psaItems(2) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(621332), StringTable.ReadString(574452), Enums._UpDownType.Time_Series_Y_Label_907, 0, 0, 0, "", 0, 0, 0)
                psaItems(3) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(621363), StringTable.ReadString(574452), Enums._UpDownType.Time_Series_X_Label_906, 0, 0, 0, "", 0, 0, 0)
                psaItems(17) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(621414), 0, 0, 0)
                psaItems(15) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(379845), StringTable.ReadString(621423), 140, 542, 110, 0, 0, "", 0, 0, 0)
                ' Switches settings from (160, 200) to (135, 110). The heading at slot 18 and
                ' every control after it use the new settings.
                noRENLEVO.Push(135, 110)
                psaItems(18) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                psaItems(13) = noRENLEVO.BuildCheckBox(StringTable.ReadString(621432), 1, 226, 0, "", 0, 0)
                psaItems(14) = noRENLEVO.BuildCheckBox(StringTable.ReadString(613394), 1, 226, 0, "", 0, 0)
                psaItems(10) = noRENLEVO.BuildCheckBox(StringTable.ReadString(621477), 1, 226, 0, "", 0, 0)
                psaItems(11) = noRENLEVO.BuildCheckBox(StringTable.ReadString(621512), 1, 226, 0, "", 0, 0)
                psaItems(19) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                noRENLEVO.SetPosition2(75)
                psaItems(12) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                ' The sub-heading builder takes five numeric arguments where BuildHeadingPanel
                ' takes three after its text.
                psaItems(20) = noRENLEVO.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                ' The four numeric lines for slots 6 to 9 pass the same 5, 244 and 901 and differ
                ' only in their label key.
                psaItems(6) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(621553), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                psaItems(7) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(621586), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                psaItems(8) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(621619), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                psaItems(9) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(621656), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
            Case 85
                psPlotTitle = StringTable.ReadString(578917)
                ' A bound of 66 gives 67 elements. The last heading written goes into slot 66, so
                ' no slot past the bound is ever targeted.
                pnLastItem = 66
                ReDim psaItems(pnLastItem)
                noRENLEVO.Push(195, 110)
                psaItems(60) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                ' These two text-box lines pass 200 as their fifth argument, where every other
                ' BuildTextBoxLine call in this document passes 0.
                psaItems(2) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(621685), StringTable.ReadString(574452), 967, 200, 0, 0, "", 0, 0, 0)
                psaItems(6) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(621732), StringTable.ReadString(574783), 998, 200, 0, 0, "", 0, 0, 0)
                psaItems(1) = noRENLEVO.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(621793), StringTable.ReadString(574220), 966, 3, 360, 0, 0, "", 0, 0)
                psaItems(61) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(621842), 0, 0, 0)
                ' Slots 3 and 4 pass the same 1263 and differ only in their label key. Slot 5
                ' passes 1264.
                psaItems(3) = noRENLEVO.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(621883), "", 1263, 0, 0, 0, 0, "", 0, 0, 0, 0)
                psaItems(4) = noRENLEVO.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(621918), "", 1263, 0, 0, 0, 0, "", 0, 0, 0, 0)
                psaItems(5) = noRENLEVO.BuildPositionedLine(Enums._ButtonType.TextBox_3, StringTable.ReadString(621953), "", 1264, 0, 0, 0, 0, "", 0, 0, 0, 0)
                psaItems(62) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(621978), 0, 0, 0)
                psaItems(23) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622011), StringTable.ReadString(622046), 282, 970, 0, 0, 0, "", 0, 0, 0)
                noRENLEVO.Push(115, 110)
                psaItems(63) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(622055), 0, 0, 0)
                ' Saves the state after heading 63. The four check boxes that follow are built
                ' from it before it is restored at RestoreState below.
                noRENLEVO.SaveState()
                psaItems(20) = noRENLEVO.BuildCheckBox(StringTable.ReadString(579065), 1, 226, 0, "", 0, 0)
                psaItems(19) = noRENLEVO.BuildCheckBox(StringTable.ReadString(622086), 1, 226, 0, "", 0, 0)
                psaItems(18) = noRENLEVO.BuildCheckBox(StringTable.ReadString(622111), 1, 226, 0, "", 0, 0)
                psaItems(16) = noRENLEVO.BuildCheckBox(StringTable.ReadString(622142), 1, 226, 0, "", 0, 0)
                ' The snapshot is taken after the first four check boxes and before RestoreState.
                ' RestoreSnapshot(True) comes after the last three, so the heading at slot 64 is
                ' built under what RestoreSnapshot sets, not under the state those three left.
                noRENLEVO.CaptureSnapshot(True)
                noRENLEVO.RestoreState()
                ' SetCursorTop(290) places slots 17, 15 and 21 from that vertical position,
                ' starting from the state restored from SaveState, not below slot 16.
                noRENLEVO.SetCursorTop(290)
                psaItems(17) = noRENLEVO.BuildCheckBox(StringTable.ReadString(622205), 1, 226, 0, "", 0, 0)
                psaItems(15) = noRENLEVO.BuildCheckBox(StringTable.ReadString(622252), 1, 226, 0, "", 0, 0)
                psaItems(21) = noRENLEVO.BuildCheckBox(StringTable.ReadString(579115), 1, 226, 0, "", 0, 0)
                noRENLEVO.RestoreSnapshot(True)
                ' AddExtra lists all seven check-box slots from both runs, in the order they were
                ' built, including slot 21.
                noRENLEVO.AddExtra(New Integer() {20, 19, 18, 16, 17, 15, 21})
                psaItems(64) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                psaItems(7) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(584109), StringTable.ReadString(6064), 281, 969, 0, 0, 0, "", 0, 0, 0)
                psaItems(8) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                psaItems(24) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622295), StringTable.ReadString(622328), 297, 999, 0, 0, 0, "", 0, 0, 0)
                psaItems(65) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(576931), 0, 0, 0)
                psaItems(10) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(622347), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                psaItems(12) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(598137), 4, 244, 901, 0, 0, 0, "", 0, 0, 0)
                psaItems(9) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(622366), 5, 244, 901, 0, 0, 0, "", 0, 0, 0)
                psaItems(11) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(622387), 7, 244, 901, 0, 0, 0, "", 0, 0, 0)
                ' A third Push, (100, 110), applies to the three grouped sections that fill slots
                ' 30 to 57.
                noRENLEVO.Push(100, 110)
                psaItems(66) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                psaItems(30) = noRENLEVO.BuildCheckBox(StringTable.ReadString(622408), 1, 226, 0, "", 0, 0)
                ' Each of the three groups below repeats one sequence: check box, SaveState, label
                ' and plot command, SavePosition, RestoreState, SetCursorTop(230), label, plot
                ' command, spacer and numeric line, then RestorePosition. Moving a call out of
                ' this sequence changes where the rest of the group lands.
                noRENLEVO.SaveState()
                psaItems(31) = noRENLEVO.BuildLabelTitle(StringTable.ReadString(622431), 0, 0, 0, 0)
                psaItems(33) = noRENLEVO.BuildPlotCommand(Enums._ButtonType.ButtonBarChart2_72, 34, psaItems, 2, 0, 0, 1, 1, 0, 0, 0)
                ' The position is recorded after the first plot command but before RestoreState,
                ' and RestorePosition below returns to it. Between the two calls,
                ' SetCursorTop(230) places the second label, command, spacer and numeric line.
                noRENLEVO.SavePosition()
                noRENLEVO.RestoreState()
                noRENLEVO.SetCursorTop(230)
                psaItems(32) = noRENLEVO.BuildLabelTitle(StringTable.ReadString(622448), 0, 0, 0, 0)
                psaItems(35) = noRENLEVO.BuildPlotCommand(Enums._ButtonType.ButtonBarChart1_71, 36, psaItems, 2, 0, 0, 1, 1, 0, 0, 0)
                ' The spacer height is -10 here, against positive heights elsewhere, and it sits
                ' just before the numeric line in slot 37.
                psaItems(25) = noRENLEVO.BuildSpacer(-10)
                psaItems(37) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(577301), 1, 141, 259, 0, 0, 0, "", 0, 0, 0)
                ' Pairs with SavePosition above, so check box 40 is laid out from the saved
                ' position and not below slot 37.
                noRENLEVO.RestorePosition()

                psaItems(40) = noRENLEVO.BuildCheckBox(StringTable.ReadString(604970), 1, 226, 0, "", 0, 0)
                noRENLEVO.SaveState()
                psaItems(41) = noRENLEVO.BuildLabelTitle(StringTable.ReadString(622431), 0, 0, 0, 0)
                ' Unlike the matching call in the first group, this command passes 1 rather than 2
                ' as its fourth argument. The second command of each group keeps 2.
                psaItems(43) = noRENLEVO.BuildPlotCommand(Enums._ButtonType.ButtonBarChart2_72, 44, psaItems, 1, 0, 0, 1, 1, 0, 0, 0)
                noRENLEVO.SavePosition()
                noRENLEVO.RestoreState()
                noRENLEVO.SetCursorTop(230)
                psaItems(42) = noRENLEVO.BuildLabelTitle(StringTable.ReadString(622448), 0, 0, 0, 0)
                psaItems(45) = noRENLEVO.BuildPlotCommand(Enums._ButtonType.ButtonBarChart1_71, 46, psaItems, 2, 0, 0, 1, 1, 0, 0, 0)
                psaItems(26) = noRENLEVO.BuildSpacer(-10)
                psaItems(47) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(577301), 1, 141, 259, 0, 0, 0, "", 0, 0, 0)
                noRENLEVO.RestorePosition()

                ' The third group repeats the second. After its numeric line in slot 57 no
                ' RestorePosition follows, and the Case ends.
                psaItems(50) = noRENLEVO.BuildCheckBox(StringTable.ReadString(622465), 1, 226, 0, "", 0, 0)
                noRENLEVO.SaveState()
                psaItems(51) = noRENLEVO.BuildLabelTitle(StringTable.ReadString(622431), 0, 0, 0, 0)
                psaItems(53) = noRENLEVO.BuildPlotCommand(Enums._ButtonType.ButtonBarChart2_72, 54, psaItems, 1, 0, 0, 1, 1, 0, 0, 0)
                noRENLEVO.SavePosition()
                noRENLEVO.RestoreState()
                noRENLEVO.SetCursorTop(230)
                psaItems(52) = noRENLEVO.BuildLabelTitle(StringTable.ReadString(622448), 0, 0, 0, 0)
                psaItems(55) = noRENLEVO.BuildPlotCommand(Enums._ButtonType.ButtonBarChart1_71, 56, psaItems, 2, 0, 0, 1, 1, 0, 0, 0)
                psaItems(27) = noRENLEVO.BuildSpacer(-10)
                psaItems(57) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(577301), 1, 141, 259, 0, 0, 0, "", 0, 0, 0)

            Case 86
                psPlotTitle = StringTable.ReadString(602227)
                ' A bound of 33 gives 34 elements, and 33 is also the last slot number passed to
                ' ReportPages.BuildSection below.
                pnLastItem = 33
                ReDim psaItems(pnLastItem)
                noRENLEVO.Push(142, 400, True)
                psaItems(18) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(601532), 0, 0, 0)
                ' Twelve combo lines fill slots 3 to 14, all with 283 and 971. Only the first
                ' three pass a second StringTable text. The rest pass an empty string.
                psaItems(3) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622494), StringTable.ReadString(461739), 283, 971, 0, 0, 0, "", 0, 0, 0)
                psaItems(4) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622535), StringTable.ReadString(461746), 283, 971, 0, 0, 0, "", 0, 0, 0)
                psaItems(5) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622576), StringTable.ReadString(622617), 283, 971, 0, 0, 0, "", 0, 0, 0)
                psaItems(6) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622632), "", 283, 971, 0, 0, 0, "", 0, 0, 0)
                psaItems(7) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622673), "", 283, 971, 0, 0, 0, "", 0, 0, 0)
                psaItems(8) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622714), "", 283, 971, 0, 0, 0, "", 0, 0, 0)
                psaItems(9) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622755), "", 283, 971, 0, 0, 0, "", 0, 0, 0)
                psaItems(10) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622796), "", 283, 971, 0, 0, 0, "", 0, 0, 0)
                psaItems(11) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622837), "", 283, 971, 0, 0, 0, "", 0, 0, 0)
                psaItems(12) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622878), "", 283, 971, 0, 0, 0, "", 0, 0, 0)
                psaItems(13) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622921), "", 283, 971, 0, 0, 0, "", 0, 0, 0)
                psaItems(14) = noRENLEVO.BuildTextLine(Enums._ButtonType.Combo_4, StringTable.ReadString(622964), "", 283, 971, 0, 0, 0, "", 0, 0, 0)
                psaItems(17) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(601991), 0, 0, 0)
                ' This check box passes 1174 and a non-empty StringTable string where most check
                ' boxes in this document pass 226 and an empty string.
                psaItems(19) = noRENLEVO.BuildCheckBox(StringTable.ReadString(602030), 1, 1174, 0, StringTable.ReadString(602858), 0, 0)
                ' BuildSection gets thirteen slot numbers, 21 to 33 in order except for 0 in the
                ' eighth place, where 28 would come. It also gets the array and this same layout
                ' object, so its controls follow slot 19 under the current settings.
                ReportPages.BuildSection(21, 22, 23, 24, 25, 26, 27, 0, 29, 30, 31, 32, 33, psaItems, noRENLEVO, False, False)
            Case 87
                psPlotTitle = StringTable.ReadString(145225)
                ' A bound of 10 gives 11 elements, and slot 10 is written, so only slot 0 stays
                ' Nothing.
                pnLastItem = 10
                ReDim psaItems(pnLastItem)

                noRENLEVO.Push(120, 210)
                psaItems(8) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                psaItems(1) = noRENLEVO.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(618702), StringTable.ReadString(574220), Enums._UpDownType.Selection_1226, 3, 435, 0, 0, "", 0, 0)
                psaItems(2) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), Enums._UpDownType.Selected_Plot_Index_704, 0, 0, 0, StringTable.ReadString(579003), 0, 0, 0)
                ' Deactivate and Activate enclose only the slot-5 check box. They must stay
                ' paired, or the spacer and every line after it would be built while the layout is
                ' deactivated.
                noRENLEVO.Deactivate()
                ' The fourth argument is an explicit offset built from three noRENLEVO members
                ' plus 45. For example, with Padding 10, LabelWidth 120 and RowHeight 20 it is 10
                ' + 120 + 20 + 45 = 195.
                psaItems(5) = noRENLEVO.BuildCheckBox(StringTable.ReadString(623007), 0, 1228, noRENLEVO.Padding + noRENLEVO.LabelWidth + noRENLEVO.RowHeight + 45, "", 0, 0)
                noRENLEVO.Activate()
                ' The spacer comes right after Activate, before the numeric line in slot 3.
                psaItems(9) = noRENLEVO.BuildSpacer(7)
                psaItems(3) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(623038), 1, 1905, 705, 435, 0, 0, "", 0, 0, 0)
                psaItems(10) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(623073), 0, 0, 0)
                ' The 7 passed is one more than slot 6, which takes the result.
                psaItems(6) = noRENLEVO.BuildPlotCommand(Enums._ButtonType.ButtonBarChart1_71, 7, psaItems, 0, 0, 0, 1, 1, 0, 0, 0)
            Case 88
                ' The same hand-off as case 82: this Sub assigns nothing for this id.
                PlotButtonLayout.BuildPlotControls(pnVariablePlot, psPlotTitle, pnLastItem, psaItems, noRENLEVO)
            Case 89
                psPlotTitle = StringTable.ReadString(145225)
                ' A bound of 9 gives 10 elements. Every slot from 1 to 9 is written, so only slot
                ' 0 stays Nothing.
                pnLastItem = 9
                ReDim psaItems(pnLastItem)

                noRENLEVO.Push(120, 210)
                psaItems(7) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                psaItems(1) = noRENLEVO.BuildSizedLine(Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(617916), StringTable.ReadString(574220), Enums._UpDownType.Selection_1225, 3, 440, 0, 0, "", 0, 0)
                psaItems(3) = noRENLEVO.BuildTextBoxLine(Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), Enums._UpDownType.Selected_Plot_Index_704, 0, 0, 0, StringTable.ReadString(574846), 0, 0, 0)
                ' Uses the same Deactivate, check box, Activate, spacer order as case 87, but the
                ' slots differ: the check box goes to 6 and the spacer to 2, so the two Cases
                ' cannot share slot indices.
                noRENLEVO.Deactivate()
                psaItems(6) = noRENLEVO.BuildCheckBox(StringTable.ReadString(623007), 0, 1228, noRENLEVO.Padding + noRENLEVO.LabelWidth + noRENLEVO.RowHeight + 45, "", 0, 0)
                noRENLEVO.Activate()
                psaItems(2) = noRENLEVO.BuildSpacer(7)
                psaItems(8) = noRENLEVO.BuildNumericLine(Enums._ButtonType.List_1, StringTable.ReadString(623038), 0, 1908, 1256, 440, 0, 0, "", 0, 0, 0)
                psaItems(9) = noRENLEVO.BuildHeadingPanel(StringTable.ReadString(313643), 0, 0, 0)
                ' The 5 passed is one more than slot 4, which takes the pie-chart command. The
                ' heading just before it is in slot 9.
                psaItems(4) = noRENLEVO.BuildPlotCommand(Enums._ButtonType.ButtonPieChart_77, 5, psaItems, 0, 0, 0, 1, 1, 0, 0, 0)
            ' Matches 90 but does nothing, so the title, bound, array and layout state reach the
            ' caller unchanged, the same as for an id with no Case.
            Case 90

        End Select
    End Sub
End Module
End Namespace
