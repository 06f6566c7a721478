' Builds one layout, for code 120 only, into the by-ref arguments: e gets the title, g becomes 19
' and i is resized to indices 0 through 19. Headings, five text box lines, a checkbox, a numeric
' line, a subheading and a plot command then fill thirteen of those slots. Any other code leaves
' every argument unchanged.
Namespace Reporting
Module SecondaryLayoutBuilder
    Public Sub BuildLateLayout(ByRef d As Integer, ByRef e As String, ByRef g As Integer, ByRef i() As String, ByRef j As PanelLoader.LayoutState)

        Select Case d
            Case 120 'Test of Significance
                e = StringTable.ReadString(145225) 'Analysis of Variance: One-Way
                g = 19
                ReDim i(g)
                j.Push(90, 110)
                ' One shared value passed to all five text box lines, so changing it here alters
                ' each of them together.
                Dim yb = 200

                i(13) = j.BuildHeadingPanel(StringTable.ReadString(633319), 0, 0, 0) 'Report||
                i(1) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(634913), StringTable.ReadString(574452), 1610, yb, 0, 0, "", 0, 0, 0) '|Label|ParentsQ
                i(2) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(634936), StringTable.ReadString(574452), 1610, yb, 0, 0, "", 0, 0, 0) '|Label|ParentsQ
                i(3) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(634959), StringTable.ReadString(574783), 1610, yb, 0, 0, "", 0, 0, 0) '|Label|ParentsQ
                i(4) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(634982), StringTable.ReadString(574783), 1610, yb, 0, 0, "", 0, 0, 0) '|Label|ParentsQ
                i(8) = j.BuildHeadingPanel(StringTable.ReadString(578258), 0, 0, 0) 'Storage||
                i(5) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(635005), StringTable.ReadString(574783), 140, yb, 0, 0, "", 0, 0, 0) '|Label|ParentsQ
                i(14) = j.BuildHeadingPanel(StringTable.ReadString(527048), 0, 0, 0) 'Group Options||
                i(11) = j.BuildCheckBox(StringTable.ReadString(631762), 0, 1609, 0, "", 0, 0) 'Label1||
                i(16) = j.BuildHeadingPanel(StringTable.ReadString(306785), 0, 0, 0) 'Report||
                i(17) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(635030), 0, 1394, 1608, 330, 0, 0, "", 0, 0, 0)

                i(15) = j.BuildSubHeadingPanel(StringTable.ReadString(594871), 0, 0, 0, 0) 'Plots
                ' Kept last because the whole array i is passed in; slots 0, 7, 9, 10, 12, 18 and
                ' 19 are still Nothing when it is called.
                i(6) = j.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonMosaicPlot_86, 7, i, 0, 0, 0, 1, 1, 0, 0, 0) 'Run

        End Select

    End Sub
End Module
End Namespace
