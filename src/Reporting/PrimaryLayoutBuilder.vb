' Builds a layout chosen by d and hands results back through by-ref arguments, so the caller sees
' the new title in e, the new upper bound in g and the resized array in i. Codes 111 to 117 are
' forwarded unchanged to PlotButtonLayout.BuildPlotControls. Codes 118 and 119 build the same
' sequence on j. Code 120, or any unlisted code, leaves every argument as it was.
Namespace Reporting
Module PrimaryLayoutBuilder
    Public Sub BuildEarlyLayout(ByRef d As Integer, ByRef e As String, ByRef g As Integer, ByRef i() As String, ByRef j As PanelLoader.LayoutState)
        Select Case d
            Case 111
                ' Each of these seven cases passes all five arguments by reference, so whatever
                ' BuildPlotControls assigns reaches this method's caller.
                PlotButtonLayout.BuildPlotControls(d, e, g, i, j)
            Case 112
                PlotButtonLayout.BuildPlotControls(d, e, g, i, j)
            Case 113
                PlotButtonLayout.BuildPlotControls(d, e, g, i, j)
            Case 114
                PlotButtonLayout.BuildPlotControls(d, e, g, i, j)
            Case 115
                PlotButtonLayout.BuildPlotControls(d, e, g, i, j)
            Case 116
                PlotButtonLayout.BuildPlotControls(d, e, g, i, j)
            Case 117
                PlotButtonLayout.BuildPlotControls(d, e, g, i, j)
            Case 118
                e = StringTable.ReadString(145225) 'Analysis of Variance: One-Way
                g = 10
                ' ReDim without Preserve discards old contents; with g = 10 the array holds
                ' indices 0 to 10, and slots 0, 4 and 7 are never assigned below, so they stay
                ' Nothing.
                ReDim i(g)
                j.Push(120, 210)

                i(8) = j.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0) 'Analysis of Variance: One-Way
                i(1) = j.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(618702), StringTable.ReadString(574220), 1226, 3, 435, 0, 0, "", 0, 0) 'Y-Variable(s) (Factor)|ParentsY
                i(2) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 704, 0, 0, 0, StringTable.ReadString(579003), 0, 0, 0) 'Alpha|ParentsC
                j.Deactivate()
                ' Only this checkbox is built between Deactivate and Activate; its fourth argument
                ' is summed from j's Padding, LabelWidth and RowHeight plus 45 at call time.
                i(5) = j.BuildCheckBox(StringTable.ReadString(623007), 0, 1228, (j.Padding + j.LabelWidth + j.RowHeight + 45), "", 0, 0) 'Hypothesis Test|ParentsY+Alpha|Collapse||344
                j.Activate()
                i(9) = j.BuildSpacer(7)
                i(3) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(623038), 1, 1905, 705, 435, 0, 0, "", 0, 0, 0) 'Group Variables (Factor A)|ParentsY+Alpha
                i(10) = j.BuildHeadingPanel(StringTable.ReadString(634878), 0, 0, 0) 'Missing Value Exclusion|
                ' Built last because it receives i itself; moving it earlier would hand it an
                ' array whose later slots are still empty.
                i(6) = j.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart1_71, 7, i, 2, 0, 0, 1, 1, 0, 0, 0)
            ' Same steps as case 118 except the number given to BuildSizedLine (1230 not 1226),
            ' the flag and two numbers given to BuildNumericLine, and the ButtonBarChart2_72 type.
            Case 119
                e = StringTable.ReadString(145225) 'Analysis of Variance: One-Way
                g = 10
                ReDim i(g)
                j.Push(120, 210)

                i(8) = j.BuildHeadingPanel(StringTable.ReadString(145225), 0, 0, 0) 'Analysis of Variance: One-Way
                i(1) = j.BuildSizedLine(ZENDEZO.Enums._ButtonType.TextBoxVarsMultiLine_0, StringTable.ReadString(618702), StringTable.ReadString(574220), 1230, 3, 435, 0, 0, "", 0, 0) 'Y-Variable(s) (Factor)|ParentsY
                i(2) = j.BuildTextBoxLine(ZENDEZO.Enums._ButtonType.TextBoxSingleVar_5, StringTable.ReadString(581412), StringTable.ReadString(574783), 704, 0, 0, 0, StringTable.ReadString(579003), 0, 0, 0) 'Alpha|ParentsC
                j.Deactivate()
                i(5) = j.BuildCheckBox(StringTable.ReadString(623007), 0, 1228, (j.Padding + j.LabelWidth + j.RowHeight + 45), "", 0, 0) 'Hypothesis Test|ParentsY+Alpha|Collapse||344
                j.Activate()
                i(9) = j.BuildSpacer(7)
                i(3) = j.BuildNumericLine(ZENDEZO.Enums._ButtonType.List_1, StringTable.ReadString(623038), 0, 1906, 1229, 435, 0, 0, "", 0, 0, 0) 'Group Variables (Factor A)|ParentsY+Alpha
                i(10) = j.BuildHeadingPanel(StringTable.ReadString(634878), 0, 0, 0) 'Missing Value Exclusion|
                i(6) = j.BuildPlotCommand(ZENDEZO.Enums._ButtonType.ButtonBarChart2_72, 7, i, 2, 0, 0, 1, 1, 0, 0, 0)
            Case 120
        End Select
    End Sub
End Module
End Namespace
