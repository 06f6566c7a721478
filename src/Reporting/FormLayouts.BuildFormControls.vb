' Builds the controls for one form, picked by the selector value, and stores each builder's string
' result at a hand-chosen index of efc. Each filled case sets strDesc from the string table,
' re-creates efc with ReDim to slots 0..efc_cnt, and then makes a fixed sequence of Push, heading
' and control calls on efh, so the one efh object receives every call in order. Groups of controls
' are bracketed by SaveState/RestoreState and, in case 182, by CaptureSnapshot/RestoreSnapshot,
' and AddExtra is then handed the indices of those controls. Cases 181 and 184 end by passing a
' block of index numbers, efc and efh to ReportPages.BuildSection. Cases 188 to 190, and any
' unlisted value, leave every argument as it came in.
Imports ZENDEZO.Enums

Namespace Reporting
Module FormLayouts

    ''' <summary>
    ''' Every parameter is ByRef, so changes to strDesc, efc_cnt, efc and efh reach the caller;
    ''' selAna is only read. efc_cnt is set to the highest index, not to the number of controls, and
    ''' each filled case replaces the caller's array with a new one.
    ''' </summary>
    Public Sub BuildFormControls(ByRef selAna As Integer, ByRef strDesc As String, ByRef efc_cnt As Integer, ByRef efc() As String, ByRef efh As PanelLoader.LayoutState)

        ' tempStr and s1 to s5 are assigned only in case 187, where they assemble extra label text
        ' for two numeric lines; no other case touches them.
        Dim tempStr As String
        Dim s1 As String
        Dim s2 As String
        Dim s3 As String
        Dim s4 As String
        Dim s5 As String

        ' There is no Case Else, so an unlisted selector value returns with strDesc, efc_cnt and
        ' efc exactly as passed, and efh receives no calls.
        Select Case selAna
            Case 181
                ' Cases 181 and 182 read the same string id for the description, so both forms get
                ' the same text.
                strDesc = StringTable.ReadString(580629)

                ' efc_cnt is the top index, not a count: 148 gives ReDim efc(148), which is 149
                ' slots numbered 0 to 148. The last thirteen of these, 136 to 148, are exactly the
                ' ones handed to BuildSection at the end of this case.
                efc_cnt = 148
                ' ReDim without Preserve discards whatever efc held, so every slot starts as
                ' Nothing. Only the indices assigned below, or written by calls that receive efc,
                ' get values, and none of the assignments here use slot 0.
                ReDim efc(efc_cnt)

                ' Every builder call below goes to the caller's efh, so the order of lines in this
                ' block is the order efh sees them in; moving a line changes where its control is
                ' built relative to the others.
                With efh
                    ' Each Push in this case is followed directly by a heading panel. The number
                    ' pairs differ per group: 205,200 here, then 135,110, then 110,110, then
                    ' 120,220 with a third True argument.
                    .Push(205, 200)
                    ' Slots are chosen by hand rather than by call order: headings take high
                    ' indices (117 to 123, 133, 135) and inputs take low ones. Every index in a
                    ' case must therefore be unique, because assigning one twice overwrites the
                    ' earlier control's result.
                    efc(117) = .BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    efc(1) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(688527), StringTable.ReadString(574452), 1835, 0, 0, 0, "", 0, 0, 0)
                    efc(2) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(688582), StringTable.ReadString(574452), 1836, 0, 0, 0, "", 0, 0, 0)
                    efc(118) = .BuildSubHeadingPanel(StringTable.ReadString(685320), 0, 0, 0, 0)
                    efc(3) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 1816, 0, 0, 0, "", 0, 0, 0)
                    efc(4) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), 1817, 0, 0, 0, "", 0, 0, 0)
                    efc(119) = .BuildHeadingPanel(StringTable.ReadString(685357), 0, 0, 0)
                    efc(5) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(685402), 1, 809, 1820, 180, 0, 0, "", 0, 0, 0)
                    .Push(135, 110)
                    efc(120) = .BuildHeadingPanel(StringTable.ReadString(251297), 0, 0, 0)
                    ' The three check boxes share the arguments 1 and 226 and differ only in label
                    ' id; they are stored out of order, at 16, 13 and 17.
                    efc(16) = .BuildCheckBox(StringTable.ReadString(582063), 1, 226, 0, "", 0, 0)
                    efc(13) = .BuildCheckBox(StringTable.ReadString(685718), 1, 226, 0, "", 0, 0)
                    efc(17) = .BuildCheckBox(StringTable.ReadString(685757), 1, 226, 0, "", 0, 0)
                    efc(121) = .BuildSubHeadingPanel(StringTable.ReadString(579400), 0, 0, 0, 0)
                    efc(12) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(578558), 9, 142, 0, 0, 0, "", 0, 0, 0)
                    efc(122) = .BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    efc(20) = .BuildCheckBox(StringTable.ReadString(576910), 1, 1553, 0, "", 0, 0)
                    efc(22) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                    efc(123) = .BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                    ' Three numeric lines with identical arguments (6, 50, 1169) occupy
                    ' consecutive slots 84 to 86 and differ only in label id.
                    efc(84) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(685802), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                    efc(85) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(688647), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                    efc(86) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(688678), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                    .Push(110, 110)
                    efc(135) = .BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    ' SaveState and RestoreState bracket check box 9 and its forest command. The
                    ' second pair, check box 44 and the radial scatter command, is built only
                    ' after RestoreState and SetCursorTop(328), not straight after the forest
                    ' command.
                    .SaveState()
                    efc(9) = .BuildCheckBox(StringTable.ReadString(181224), 0, 226, 0, "", 0, 0)
                    ' The forest command receives the whole efc array together with index 72,
                    ' which no line in this case assigns; the scatter command below gets index 76
                    ' in the same way.
                    efc(71) = .BuildForestCommand(_ForestSubType.HazardRatios, 72, efc, 0)
                    .RestoreState()
                    .SetCursorTop(328)
                    efc(44) = .BuildCheckBox(StringTable.ReadString(686068), 1, 226, 0, "", 0, 0)
                    efc(75) = .BuildScatterCommand(_PlotSubType.Radial, 76, efc, 0, 0, 1, 1)
                    ' This last Push passes True as a third argument, as does the first Push of
                    ' case 184 and two pushes in case 187. The five check boxes after it share
                    ' 1361 and sit at consecutive slots 110 to 114.
                    .Push(120, 220, True)
                    efc(133) = .BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    efc(110) = .BuildCheckBox(StringTable.ReadString(688697), 0, 1361, 0, "", 0, 0)
                    efc(111) = .BuildCheckBox(StringTable.ReadString(688712), 0, 1361, 0, "", 0, 0)
                    efc(112) = .BuildCheckBox(StringTable.ReadString(688763), 0, 1361, 0, "", 0, 0)
                    efc(113) = .BuildCheckBox(StringTable.ReadString(688832), 0, 1361, 0, "", 0, 0)
                    efc(114) = .BuildCheckBox(StringTable.ReadString(688512), 0, 1361, 0, "", 0, 0)
                End With

                ' The call comes after End With and passes thirteen consecutive indices, 136 to
                ' 148, along with the array and efh. Any index above efc_cnt would name a slot
                ' that the ReDim above did not create.
                Call ReportPages.BuildSection(136, 137, 138, 139, 140, 141, 142, 143, 144, 145, 146, 147, 148, efc, efh, False, False)

            Case 182
                strDesc = StringTable.ReadString(580629)

                ' 103 is both efc_cnt and the highest slot written, the heading at efc(103), so
                ' the ReDim creates exactly slots 0 to 103; this case makes no BuildSection call.
                efc_cnt = 103
                ReDim efc(efc_cnt)

                With efh
                    .Push(180, 110)
                    efc(92) = .BuildHeadingPanel(StringTable.ReadString(688901), 0, 0, 0)
                    efc(1) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(688954), StringTable.ReadString(574452), 1772, 200, 0, 0, "", 0, 0, 0)
                    efc(2) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(689007), StringTable.ReadString(28406), 797, 1773, 0, 0, 0, "", 0, 0, 0)
                    efc(9) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(689058), StringTable.ReadString(608761), 97, 1788, 0, 0, 0, "", 0, 0, 0)
                    efc(11) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(689115), StringTable.ReadString(28406), 800, 1784, 0, 0, 0, "", 0, 0, 0)
                    efc(93) = .BuildHeadingPanel(StringTable.ReadString(594572), 0, 0, 0)
                    efc(6) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(594699), StringTable.ReadString(574783), 140, 200, 0, 0, "", 0, 0, 0)
                    efc(5) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), 1776, 200, 0, 0, "", 0, 0, 0)
                    efc(94) = .BuildHeadingPanel(StringTable.ReadString(689160), 0, 0, 0)
                    efc(3) = .BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(689179), StringTable.ReadString(574220), 1774, 3, 400, 0, 0, "", 0, 0)
                    efc(4) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(689224), 1, 179, 1775, 150, 0, 0, "", 0, 0, 0)
                    efc(77) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(689255), StringTable.ReadString(201744), 798, 1780, 200, 0, 0, "", 0, 0, 0)
                    efc(95) = .BuildHeadingPanel(StringTable.ReadString(683469), 0, 0, 0)
                    efc(76) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(682982), StringTable.ReadString(575861), 789, 1779, 0, 0, 0, "", 0, 0, 0)
                    efc(96) = .BuildHeadingPanel(StringTable.ReadString(689286), 0, 0, 0)
                    efc(85) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(689355), StringTable.ReadString(689368), 801, 1786, 0, 0, 0, "", 0, 0, 0)
                    efc(84) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(689377), StringTable.ReadString(560258), 801, 1785, 0, 0, 0, "", 0, 0, 0)
                    .Push(133, 110)
                    efc(86) = .BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    ' From SaveState to RestoreSnapshot, nine check boxes are built in two runs.
                    ' Six, with spacers 25 and 26 between pairs, come before CaptureSnapshot;
                    ' three come after RestoreState and SetCursorTop(285). The snapshot is
                    ' restored only after AddExtra has all nine indices, so heading 88 is built
                    ' from that restored snapshot.
                    .SaveState()
                    efc(17) = .BuildCheckBox(StringTable.ReadString(689390), 1, 226, 0, "", 0, 0)
                    efc(12) = .BuildCheckBox(StringTable.ReadString(689445), 1, 226, 0, "", 0, 0)
                    ' Spacers also take efc slots (25, 26) but are left out of the AddExtra list
                    ' below.
                    efc(25) = .BuildSpacer(8)
                    efc(10) = .BuildCheckBox(StringTable.ReadString(689498), 1, 226, 0, "", 0, 0)
                    efc(80) = .BuildCheckBox(StringTable.ReadString(689561), 1, 226, 0, "", 0, 0)
                    efc(26) = .BuildSpacer(8)
                    efc(18) = .BuildCheckBox(StringTable.ReadString(689622), 1, 226, 0, "", 0, 0)
                    efc(81) = .BuildCheckBox(StringTable.ReadString(689693), 1, 226, 0, "", 0, 0)
                    .CaptureSnapshot(True)
                    .RestoreState()
                    .SetCursorTop(285)
                    efc(19) = .BuildCheckBox(StringTable.ReadString(689762), 1, 226, 0, "", 0, 0)
                    efc(82) = .BuildCheckBox(StringTable.ReadString(689849), 1, 226, 0, "", 0, 0)
                    efc(83) = .BuildCheckBox(StringTable.ReadString(689952), 1, 226, 0, "", 0, 0)
                    ' The array lists exactly the nine check box indices of this group in build
                    ' order, 17, 12, 10, 80, 18, 81, 19, 82, 83, and no other controls.
                    .AddExtra({17, 12, 10, 80, 18, 81, 19, 82, 83})
                    .RestoreSnapshot(True)
                    efc(88) = .BuildHeadingPanel(StringTable.ReadString(579400), 0, 0, 0)
                    efc(71) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(690061), StringTable.ReadString(575861), 51, 1733, 0, 0, 0, "", 0, 0, 0)
                    efc(72) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(690104), StringTable.ReadString(575861), 51, 1734, 0, 0, 0, "", 0, 0, 0)
                    efc(89) = .BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    efc(73) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(654694), StringTable.ReadString(93016), 627, 1504, 0, 0, 0, "", 0, 0, 0)
                    efc(74) = .BuildCheckBox(StringTable.ReadString(576910), 1, 1778, 0, "", 0, 0)
                    efc(15) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                    efc(90) = .BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                    ' This follows the same two-run pattern as above, but uses SetPositions(325,
                    ' 63, 110) instead of SetCursorTop. Here RestoreSnapshot comes before AddExtra
                    ' receives the four numeric-line indices 13, 75, 69 and 70.
                    .SaveState()
                    efc(13) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(690139), 4, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                    efc(75) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(690160), 7, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                    .CaptureSnapshot(True)
                    .RestoreState()
                    .SetPositions(325, 63, 110)
                    efc(69) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(684597), 6, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                    efc(70) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(617395), 4, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                    .RestoreSnapshot(True)
                    .AddExtra({13, 75, 69, 70})
                    efc(91) = .BuildSubHeadingPanel(StringTable.ReadString(618292), 0, 0, 0, 0)
                    ' This positioned line passes an empty second string and the values 346 and
                    ' 420, and it is the last control before the next Push.
                    efc(20) = .BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(690169), "", 346, 0, 420, 0, 0, "", 0, 0, 0, 0)
                    .Push(167, 110)
                    efc(87) = .BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    efc(16) = .BuildCheckBox(StringTable.ReadString(690206), 1, 226, 0, "", 0, 0)
                    ' The snapshot is taken right after check box 16. The three labels and two
                    ' spacers after it are followed by RestoreSnapshot, so the line command at
                    ' efc(45) is built from the snapshot state. Only label 100 is built between
                    ' Deactivate and Activate.
                    .CaptureSnapshot(True)
                    .Deactivate()
                    efc(100) = .BuildLabel(StringTable.ReadString(690223), 180, 0, 0, 0)
                    .Activate()
                    ' The spacers between the labels take negative amounts (-17, -12, and -10 at
                    ' efc(30) below), unlike the positive spacers elsewhere in this method. The
                    ' slots here also run out of order: 100, 99, 101, 98, 97.
                    efc(99) = .BuildSpacer(-17)
                    efc(101) = .BuildLabel(StringTable.ReadString(690367), 180, 0, 0, 0)
                    efc(98) = .BuildSpacer(-12)
                    efc(97) = .BuildLabel(StringTable.ReadString(690515), 180, 0, 0, 0)
                    .RestoreSnapshot(True)
                    ' Like the other command builders, this call receives efc and an index, 46,
                    ' which no line in this case assigns.
                    efc(45) = .BuildLineCommand(KMPlotFileModule.PlotKind.ConfidenceBand, 46, efc, 0)
                    efc(30) = .BuildSpacer(-10)
                    efc(8) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(690612), StringTable.ReadString(6155), 66, 918, 0, 0, 0, "", 0, 0, 0)
                    .Push(158, 200)
                    efc(102) = .BuildHeadingPanel(StringTable.ReadString(690663), 0, 0, 0)
                    efc(78) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(690720), StringTable.ReadString(201744), 798, 1781, 0, 0, 0, "", 0, 0, 0)
                    efc(103) = .BuildHeadingPanel(StringTable.ReadString(690763), 0, 0, 0)
                    ' Eleven output text boxes share type id 227 and the same second string id,
                    ' differing only in label id; their slots are 67, 68, 41 and then 59 to 66.
                    efc(67) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(690798), StringTable.ReadString(574783), 227, 0, 0, 0, "", 0, 0, 0)
                    efc(68) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(690845), StringTable.ReadString(574783), 227, 0, 0, 0, "", 0, 0, 0)
                    efc(41) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(690886), StringTable.ReadString(574783), 227, 0, 0, 0, "", 0, 0, 0)
                    efc(59) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(690937), StringTable.ReadString(574783), 227, 0, 0, 0, "", 0, 0, 0)
                    efc(60) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(690980), StringTable.ReadString(574783), 227, 0, 0, 0, "", 0, 0, 0)
                    efc(61) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(691023), StringTable.ReadString(574783), 227, 0, 0, 0, "", 0, 0, 0)
                    efc(62) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(691054), StringTable.ReadString(574783), 227, 0, 0, 0, "", 0, 0, 0)
                    efc(63) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(691085), StringTable.ReadString(574783), 227, 0, 0, 0, "", 0, 0, 0)
                    efc(64) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(691116), StringTable.ReadString(574783), 227, 0, 0, 0, "", 0, 0, 0)
                    efc(65) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(691147), StringTable.ReadString(574783), 227, 0, 0, 0, "", 0, 0, 0)
                    efc(66) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(691178), StringTable.ReadString(574783), 227, 0, 0, 0, "", 0, 0, 0)
                End With

            Case 184
                strDesc = StringTable.ReadString(201744)

                ' ReDim efc(30) gives slots 0 to 30. Controls take 1 to 5, 8 to 12 and 14 to 17,
                ' and BuildSection is given 18 to 30 except 25.
                efc_cnt = 30
                ReDim efc(efc_cnt)

                With efh
                    .Push(193, 200, True)
                    efc(9) = .BuildHeadingPanel(StringTable.ReadString(691209), 0, 0, 0)
                    efc(1) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(691264), StringTable.ReadString(574783), 1877, 0, 0, 0, "", 0, 0, 0)
                    efc(2) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(691325), StringTable.ReadString(574452), 1881, 0, 0, 0, "", 0, 0, 0)
                    efc(3) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(691384), StringTable.ReadString(574452), 1880, 0, 0, 0, "", 0, 0, 0)
                    efc(14) = .BuildHeadingPanel(StringTable.ReadString(691441), 0, 0, 0)
                    efc(4) = .BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(691490), "", 1878, 0, 110, 0, 0, "", 0, 0, 0, 0)
                    efc(5) = .BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(691525), "", 1879, 0, 110, 0, 0, "", 0, 0, 0, 0)
                    efc(15) = .BuildHeadingPanel(StringTable.ReadString(580513), 0, 0, 0)
                    ' Two label titles and a spacer of 10 come between heading 15 and the check
                    ' boxes. Those check boxes pass 1165 and 1167 where most others in this method
                    ' pass 226.
                    efc(10) = .BuildLabelTitle(StringTable.ReadString(691556), 0, 0, 0, 0)
                    efc(11) = .BuildLabelTitle(StringTable.ReadString(691758), 0, 0, 0, 0)
                    efc(12) = .BuildSpacer(10)
                    efc(16) = .BuildCheckBox(StringTable.ReadString(691841), 1, 1165, 0, "", 0, 0)
                    efc(17) = .BuildCheckBox(StringTable.ReadString(691866), 1, 1167, 0, "", 0, 0)
                    efc(8) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(691899), 0, 818, 1884, 120, 0, 85, "", 0, 0, 0)
                    ' These two settings are applied after every control in this case is built, so
                    ' they change efh only as BuildSection sees it, not for the lines above.
                    .SetPosition2(120)
                    .ButtonWidth = .LabelWidth
                    ' Unlike case 181, this call sits inside the With block. Its eighth index is 0
                    ' instead of 25, so slots 18 to 24 and 26 to 30 are passed but 25 is not.
                    Call ReportPages.BuildSection(18, 19, 20, 21, 22, 23, 24, 0, 26, 27, 28, 29, 30, efc, efh, False, False)
                End With

            Case 186
                strDesc = StringTable.ReadString(578917)

                ' efc(101), the label title, is the top slot of ReDim efc(101). The other controls
                ' stay at or below 79, and 25 and 29 go to the command builders.
                efc_cnt = 101
                ReDim efc(efc_cnt)

                With efh
                    .Push(135, 200)
                    efc(72) = .BuildHeadingPanel(StringTable.ReadString(596696), 0, 0, 0)
                    efc(1) = .BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(597389), StringTable.ReadString(574220), 58, 3, 380, 0, 0, "", 0, 0)
                    efc(2) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(620913), StringTable.ReadString(574783), 1890, 0, 0, 0, "", 0, 0, 0)
                    efc(73) = .BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0)
                    efc(3) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 140, 0, 0, 0, "", 0, 0, 0)
                    efc(74) = .BuildHeadingPanel(StringTable.ReadString(691922), 0, 0, 0)
                    efc(101) = .BuildLabelTitle(StringTable.ReadString(691967), 0, 0, 0, 0)
                    ' This combo passes 500 and 2 where most combo lines in this method pass 0 and
                    ' 0.
                    efc(6) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(692044), StringTable.ReadString(692133), 819, 1891, 500, 0, 2, "", 0, 0, 0)
                    efc(75) = .BuildHeadingPanel(StringTable.ReadString(597410), 0, 0, 0)
                    efc(4) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(597465), 0, 70, 201, 110, 0, 0, "", 0, 0, 0)
                    efc(5) = .BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(597484), "", 202, 0, 110, 0, 0, "", 0, 0, 0, 0)
                    .Push(110, 110)
                    efc(76) = .BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0)
                    efc(15) = .BuildCheckBox(StringTable.ReadString(203830), 1, 226, 0, "", 0, 0)
                    efc(16) = .BuildCheckBox(StringTable.ReadString(692168), 1, 226, 0, "", 0, 0)
                    efc(17) = .BuildCheckBox(StringTable.ReadString(597025), 1, 226, 0, "", 0, 0)
                    efc(78) = .BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    ' These two lines repeat case 181's combo at efc(12) and numeric line at
                    ' efc(22) with identical arguments, but here they sit under heading 78 at
                    ' slots 8 and 9.
                    efc(8) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(587100), StringTable.ReadString(578558), 9, 142, 0, 0, 0, "", 0, 0, 0)
                    efc(9) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                    efc(79) = .BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0)
                    ' Three numeric lines share 0, 244 and 901 and differ only in label id; they
                    ' are stored at 14, 12 and 13, in that order.
                    efc(14) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598122), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    efc(12) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598137), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    efc(13) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(598150), 0, 244, 901, 0, 0, 0, "", 0, 0, 0)
                    .Push(110, 110)
                    efc(77) = .BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0)
                    ' This is the same bracket as in case 181: histogram check box and command,
                    ' RestoreState, SetCursorTop(328), then the probability check box and command.
                    ' The 328 is a fixed number and is not derived from the first pair.
                    .SaveState()
                    efc(18) = .BuildCheckBox(StringTable.ReadString(39448), 1, 226, 0, "", 0, 0)
                    efc(28) = .BuildHistogramCommand(_HistoPlotSubType.Regular, 29, efc, 0)
                    .RestoreState()
                    .SetCursorTop(328)
                    efc(19) = .BuildCheckBox(StringTable.ReadString(320319), 1, 226, 0, "", 0, 0)
                    efc(24) = .BuildProbCommand(_ProbPlotSubType.ManyGroups, 25, efc, 0, 0)
                End With

            Case 187
                strDesc = StringTable.ReadString(692207)

                ' efc_cnt of 185 makes slots 0 to 185, but the highest slot assigned in this case
                ' is 180, so no line here writes slots 181 to 185.
                efc_cnt = 185
                ReDim efc(efc_cnt)

                With efh
                    .Push(150, 110, True)
                    efc(173) = .BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0)
                    ' This multi-line box passes 6 and 410, where the multi-line boxes in cases
                    ' 182 and 186 pass 3 with 400 and 3 with 380.
                    efc(1) = .BuildSizedLine(_ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(617916), StringTable.ReadString(574220), 1925, 6, 410, 0, 0, "", 0, 0)
                    efc(2) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 353, 200, 0, 0, "", 0, 0, 0)
                    ' Unlike most headings in this method, this one and heading 7 take low slots
                    ' next to the input lines.
                    efc(3) = .BuildHeadingPanel(StringTable.ReadString(692270), 0, 0, 0)
                    ' The label suffix joins five strings with the separator read from id 37484:
                    ' s1, sep, s2, sep, s3, sep, s4, sep, s5, which is four separators. s3 and s4
                    ' read the same id, so that text appears twice in a row.
                    s1 = StringTable.ReadString(692327)
                    s2 = StringTable.ReadString(692350)
                    s3 = StringTable.ReadString(692365)
                    s4 = StringTable.ReadString(692365)
                    s5 = StringTable.ReadString(692380)
                    tempStr = s1 & StringTable.ReadString(37484) & s2 & StringTable.ReadString(37484) & s3 & StringTable.ReadString(37484) & s4 & StringTable.ReadString(37484) & s5
                    ' The assembled text goes through JoinColumnNames with an empty second
                    ' argument and is appended to the label read from 618191. tempStr is
                    ' overwritten before the second such line.
                    efc(4) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & .JoinColumnNames(tempStr, ""), 0, 241, 1183, 200, 0, 0, "", 0, 0, 0)
                    efc(5) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(692395), StringTable.ReadString(28406), 120, 328, 0, 0, 0, "", 0, 0, 0)
                    efc(6) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(692430), StringTable.ReadString(5938), 120, 340, 0, 0, 0, "", 0, 0, 0)
                    efc(163) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(692463), StringTable.ReadString(5938), 120, 17, 0, 0, 0, "", 0, 0, 0)
                    efc(166) = .BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(692482), StringTable.ReadString(692515), 465, 0, 300, 0, 0, "", 0, 0, 0, 0)
                    efc(7) = .BuildHeadingPanel(StringTable.ReadString(692528), 0, 0, 0)
                    ' The second suffix has four parts and three separators, with s3 and s4 again
                    ' reading one id. s5 keeps its earlier value but is not part of this join.
                    s1 = StringTable.ReadString(692573)
                    s2 = StringTable.ReadString(26749)
                    s3 = StringTable.ReadString(692590)
                    s4 = StringTable.ReadString(692590)
                    tempStr = s1 & StringTable.ReadString(37484) & s2 & StringTable.ReadString(37484) & s3 & StringTable.ReadString(37484) & s4
                    efc(8) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(618191) & .JoinColumnNames(tempStr, ""), 0, 182, 694, 200, 0, 0, "", 0, 0, 0)
                    efc(9) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(692395), StringTable.ReadString(28406), 231, 328, 0, 0, 0, "", 0, 0, 0)
                    efc(10) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(692430), StringTable.ReadString(5938), 231, 340, 0, 0, 0, "", 0, 0, 0)
                    efc(164) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(692463), StringTable.ReadString(5938), 231, 17, 0, 0, 0, "", 0, 0, 0)
                    efc(172) = .BuildHeadingPanel(StringTable.ReadString(692599), 0, 0, 0)
                    ' Five check boxes are built in two runs, bracketed by SaveState/RestoreState
                    ' and SetCursorTop(260). Unlike case 182 there is no snapshot, and AddExtra
                    ' receives all five indices right after.
                    .SaveState()
                    efc(26) = .BuildCheckBox(StringTable.ReadString(692646), 1, 1934, 0, "", 0, 0)
                    efc(27) = .BuildCheckBox(StringTable.ReadString(692695), 1, 1934, 0, "", 0, 0)
                    efc(28) = .BuildCheckBox(StringTable.ReadString(692744), 1, 1934, 0, "", 0, 0)
                    .RestoreState()
                    .SetCursorTop(260)
                    efc(31) = .BuildCheckBox(StringTable.ReadString(692793), 1, 1934, 0, "", 0, 0)
                    efc(32) = .BuildCheckBox(StringTable.ReadString(692842), 1, 1934, 0, "", 0, 0)
                    .AddExtra({26, 27, 28, 31, 32})
                    .Push(130, 110, True)
                    efc(174) = .BuildHeadingPanel(StringTable.ReadString(692891), 0, 0, 0)
                    efc(15) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(692934), StringTable.ReadString(28406), 184, 1926, 0, 0, 0, "", 0, 0, 0)
                    efc(13) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(692973), StringTable.ReadString(20632), 184, 1926, 0, 0, 0, "", 0, 0, 0)
                    efc(12) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(693012), StringTable.ReadString(20638), 184, 1926, 0, 0, 0, "", 0, 0, 0)
                    efc(175) = .BuildHeadingPanel(StringTable.ReadString(693051), 0, 0, 0)
                    efc(36) = .BuildTextLine(_ButtonType.List_1, StringTable.ReadString(693076), StringTable.ReadString(5922), 848, 1928, 0, 0, 0, StringTable.ReadString(693097), 0, 0, 0)
                    efc(37) = .BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(693128), "", 1930, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    efc(38) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(693171), StringTable.ReadString(574452), 1932, 200, 0, 0, "", 0, 0, 0)
                    efc(176) = .BuildHeadingPanel(StringTable.ReadString(693214), 0, 0, 0)
                    efc(39) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(693241), 0, 848, 1929, 0, 0, 0, StringTable.ReadString(693264), 0, 0, 0)
                    efc(40) = .BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(693295), "", 1931, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    efc(41) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVar_5, StringTable.ReadString(693340), StringTable.ReadString(574452), 1933, 200, 0, 0, "", 0, 0, 0)
                    efc(177) = .BuildHeadingPanel(StringTable.ReadString(621842), 0, 0, 0)
                    efc(33) = .BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(621883), "", 1927, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    efc(34) = .BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(621918), "", 1927, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    efc(35) = .BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(621953), "", 1927, 0, 0, 0, 0, "", 0, 0, 0, 0)
                    .Push(110, 110)
                    efc(178) = .BuildHeadingPanel(StringTable.ReadString(622055), 0, 0, 0)
                    efc(46) = .BuildCheckBox(StringTable.ReadString(693385), 1, 226, 0, "", 0, 0)
                    efc(48) = .BuildCheckBox(StringTable.ReadString(693416), 1, 226, 0, "", 0, 0)
                    efc(180) = .BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0)
                    efc(45) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0)
                    efc(54) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(693455), 4, 50, 1169, 0, 0, 0, "", 0, 0, 0)
                    efc(42) = .BuildPositionedLine(_ButtonType.TextBox_3, StringTable.ReadString(605131), "", 1189, 0, 400, 0, 0, "", 0, 0, 0, 0)
                    .Push(110, 110)
                    ' Heading 66 and check box 49 read the same string id, so both show the same
                    ' text.
                    efc(66) = .BuildHeadingPanel(StringTable.ReadString(693488), 0, 0, 0)
                    efc(49) = .BuildCheckBox(StringTable.ReadString(693488), 1, 226, 0, "", 0, 0)
                    ' The QC chart command receives efc and index 65, which no line in this case
                    ' assigns; case 187 makes no BuildSection call.
                    efc(64) = .BuildQCCommand(ChartPresets.ChartKind.RunRuleSeven, 65, efc, 0)
                End With

            ' Cases 188, 189 and 190 have no statements. They return without changing strDesc,
            ' efc_cnt or efc and without calling efh, just like an unlisted value.
            Case 188

            Case 189

            Case 190

        End Select
    End Sub

End Module
End Namespace
