Namespace Reporting
Module PageOneFactory

    ''' <summary>
    ''' Only code 121 builds anything. Codes 122 to 130 have empty bodies and leave e, g and i as
    ''' passed in.
    ''' </summary>
    Public Sub ConfigureFormPageOne(ByRef d As Integer, ByRef e As String, ByRef g As Integer, ByRef i() As String, ByRef j As PanelLoader.LayoutState)

        Select Case d
            Case 121
                e = StringTable.ReadString(577831) 'IncludeFile (Group Means)
                g = 88
                ' g = 88 gives slots 0 to 88. i(88) is written at the end, so lowering g causes an
                ' index error. Most slots stay Nothing.
                ReDim i(g)
                j.Push(220, 110)

                i(10) = j.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0) 'Analysis of Variance: One-Way
                i(1) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635055), StringTable.ReadString(574452), 1611, 200, 0, 0, "", 0, 0, 0) 'Label of Y V (Factor)|ParentsQ
                i(2) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635116), StringTable.ReadString(574452), 1612, 200, 0, 0, "", 0, 0, 0) 'Y Units Variable|ParentsQ
                i(3) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(578311), StringTable.ReadString(574783), 140, 200, 0, 0, "", 0, 0, 0) 'Title of Y Variable (Factor)|ParentsQ
                i(13) = j.BuildHeadingPanel(StringTable.ReadString(635179), 0, 0, 0) 'Standard Deviation Limits (vertical bars) =|
                i(8) = j.BuildTextLine(ZENDEZO.Enums._ButtonType.Combo_4, StringTable.ReadString(635204), StringTable.ReadString(578558), 9, 1613, 0, 0, 110, "", 0, 0, 0) 'Standard Deviations Multiplier
                j.Push(140, 110)

                i(22) = j.BuildHeadingPanel(StringTable.ReadString(575602), 0, 0, 0) 'Symbol & Lines|
                ' Check boxes 16 and 19 are built from this saved point. After the snapshot, the
                ' state is restored and the cursor top is set to 200 for 18 and 21. AddExtra then
                ' lists all four.
                j.SaveState()
                i(16) = j.BuildCheckBox(StringTable.ReadString(635239), 1, 1614, 0, "", 0, 0) 'Z axis
                i(19) = j.BuildCheckBox(StringTable.ReadString(635262), 1, 1614, 0, "", 0, 0) 'X= Trellis ROW factor
                j.CaptureSnapshot(True)
                j.RestoreState()
                j.SetCursorTop(200)
                i(18) = j.BuildCheckBox(StringTable.ReadString(203830), 1, 1614, 0, "", 0, 0) 'X Variable
                i(21) = j.BuildCheckBox(StringTable.ReadString(13675), 1, 1614, 0, "", 0, 0) 'Trellis Plot Variable(s) of X or Y variable
                j.AddExtra(16, 19, 18, 21)
                i(23) = j.BuildHeadingPanel(StringTable.ReadString(284789), 0, 0, 0) 'Titles & Labels|
                j.SetPosition2(75)
                i(69) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(578896), 0, 3, 207, 0, 0, 0, "", 0, 0, 0) 'Trellis Plotting Variable Values
                j.SetPositions(45, 80, 80)
                i(24) = j.BuildSubHeadingPanel(StringTable.ReadString(576931), 0, 0, 0, 0) 'Fonts "Profile Plot Fonts"
                ' RestoreState runs before the second and third reference groups, so all three
                ' start from the state saved here. They differ only in their first SetPositions
                ' value: 45, 240 and 390. The snapshot is taken after the first group and brought
                ' back only after the third, so moving any of these calls changes where later
                ' controls land.
                j.SaveState()
                j.SetPositions(45, 95, 60)
                i(77) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(632189), 5, 132, 1568, 0, 0, 0, "", 0, 0, 0) 'Reference Line 1 Value
                i(78) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(635281), 5, 132, 1568, 0, 0, 0, "", 0, 0, 0) 'Reference Line 2 Value
                j.CaptureSnapshot(True)
                j.RestoreState()
                j.SetPositions(240, 40, 60)
                i(79) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(635304), 5, 132, 1568, 0, 0, 0, "", 0, 0, 0) 'Reference Area 1 Start Value
                i(80) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(635311), 5, 132, 1568, 0, 0, 0, "", 0, 0, 0) 'Reference Area 1 End Value
                j.RestoreState()
                j.SetPositions(390, 50, 60)
                i(81) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(635316), 5, 132, 1568, 0, 0, 0, "", 0, 0, 0) 'Reference Area 2 Start Value
                i(86) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(635329), 0, 132, 1568, 0, 0, 0, "", 0, 0, 0) 'Reference Area 2 End Value
                j.RestoreSnapshot(True)
                j.AddExtra(77, 78, 79, 80, 81, 86)
                i(51) = j.BuildHeadingPanel(StringTable.ReadString(577167), 0, 0, 0) 'Axes|
                i(41) = j.BuildCheckBox(StringTable.ReadString(635338), 1, 1615, 0, "", 0, 0) 'Options for Trellis Grouping Variable (Factor B) Plots
                i(71) = j.BuildScatterCommand(ZENDEZO.Enums._PlotSubType.L_Abbe, 72, i, 0, 0, 0, 0)
                i(88) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(607422), 1, 27, 635, 80, 0, 80, "", 0, 0, 0) 'Options "List items"

            Case 122
            Case 123
            Case 124
            Case 125
            Case 126
            Case 127
            Case 128
            Case 129
            Case 130


        End Select

    End Sub

End Module
End Namespace
