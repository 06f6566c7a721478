' Builds one report section into the caller's lines array, writing each element into the slot
' named by its matching index argument. All building goes through the shared layout state. A
' heading comes first and sets the boundaries. Then one of two element sets follows, and an
' optional third extra checkbox comes last. The two sets differ only in numeric arguments and some
' label strings.
Imports ZENDEZO.Enums
Namespace Reporting
Partial Module ReportPages

    Public Sub BuildSection(ByVal listIndex As Integer, ByVal optionIndex As Integer, ByVal comboIndex As Integer, ByVal outputIndex As Integer, ByVal outputCheckIndex As Integer, ByVal firstExtraIndex As Integer, ByVal secondExtraIndex As Integer, ByVal thirdExtraIndex As Integer, ByVal headingIndex As Integer, ByVal firstSpacerIndex As Integer, ByVal secondSpacerIndex As Integer, ByVal thirdSpacerIndex As Integer, ByVal fourthSpacerIndex As Integer, ByRef lines() As String, ByRef layout As PanelLoader.LayoutState, Optional ByVal useAlternate As Boolean = False, Optional ByVal useHeading As Boolean = False)
        With layout
            ' Joins the decimal text of five slot indexes, separated by table strings, for the
            ' list line below. For example, output 7, third spacer 8, output check 9, first spacer
            ' 3 and option 2 give "7", "8", "9", "3" and "2" in that order.
            Dim columnNames As String = .JoinColumnNames(outputIndex & StringTable.ReadString(50523) & thirdSpacerIndex & StringTable.ReadString(50523) & outputCheckIndex & StringTable.ReadString(37484) & firstSpacerIndex & StringTable.ReadString(50523) & optionIndex, "")

            ' The heading choice changes only the first boundary value, 120 for a full heading and
            ' 130 for a sub-heading.
            If useHeading = True Then
                lines(headingIndex) = .BuildHeadingPanel(StringTable.ReadString(664798), 0, 0, 0)
                .SetBoundaries(120, 220)
            Else
                lines(headingIndex) = .BuildSubHeadingPanel(StringTable.ReadString(664798), 0, 0, 0, 0)
                .SetBoundaries(130, 220)
            End If

            ' Both branches write the same slots in the same order. Each index must lie within
            ' lines, or the write throws. If two indexes are equal, the later write in this order
            ' replaces the earlier one.
            If useAlternate = True Then
                lines(listIndex) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(664829), 0, 1911, 1394, 350, 0, 0, columnNames, 0, 0, 0)
                ' Reuses columnNames for the option checkbox, this time built from the combo and
                ' second spacer indexes.
                columnNames = .JoinColumnNames(comboIndex & StringTable.ReadString(50523) & secondSpacerIndex & StringTable.ReadString(535946), "")
                lines(firstSpacerIndex) = .BuildSpacer(-5)
                lines(optionIndex) = .BuildCheckBox(StringTable.ReadString(664864), 0, 1395, .Padding + .LabelWidth, columnNames, 0, 0)
                ' Only the combo line is built while the layout is deactivated. Activate must
                ' follow it so later elements are built in the active state.
                .Deactivate()
                lines(comboIndex) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(664967), StringTable.ReadString(28406), 562, 1396, 50, .Padding + .LabelWidth + 180, 0, "", 0, 0, 0)
                .Activate()
                lines(secondSpacerIndex) = .BuildSpacer(-6)
                lines(outputIndex) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(665034), StringTable.ReadString(574452), 1373, 0, .Padding + 10, .LabelWidth - 10, "", 0, 0, 0)
                lines(thirdSpacerIndex) = .BuildSpacer(-5)
                lines(outputCheckIndex) = .BuildCheckBox(StringTable.ReadString(665049), 1, 1374, .Padding + .LabelWidth, "", 0, 0)
                lines(fourthSpacerIndex) = .BuildSpacer(10)
                lines(firstExtraIndex) = .BuildCheckBox(StringTable.ReadString(665193), 1, 1375, 0, "", 0, 0)
                lines(secondExtraIndex) = .BuildCheckBox(StringTable.ReadString(665284), 1, 1376, 0, "", 0, 0)
            Else
                ' Default branch, which mirrors the alternate branch step for step.
                lines(listIndex) = .BuildNumericLine(_ButtonType.List_1, StringTable.ReadString(664829), 0, 1910, 1362, 350, 0, 0, columnNames, 0, 0, 0)
                columnNames = .JoinColumnNames(comboIndex & StringTable.ReadString(50523) & secondSpacerIndex & StringTable.ReadString(535946), "")
                lines(firstSpacerIndex) = .BuildSpacer(-5)
                lines(optionIndex) = .BuildCheckBox(StringTable.ReadString(664864), 0, 1356, .Padding + .LabelWidth, columnNames, 0, 0)
                .Deactivate()
                lines(comboIndex) = .BuildTextLine(_ButtonType.Combo_4, StringTable.ReadString(664967), StringTable.ReadString(28406), 562, 1357, 50, .Padding + .LabelWidth + 180, 0, "", 0, 0, 0)
                .Activate()
                lines(secondSpacerIndex) = .BuildSpacer(-6)
                lines(outputIndex) = .BuildTextBoxLine(_ButtonType.TextBoxSingleVarOutput_49, StringTable.ReadString(468434), StringTable.ReadString(574452), 1363, 0, .Padding + 10, .LabelWidth - 10, "", 0, 0, 0)
                lines(thirdSpacerIndex) = .BuildSpacer(-5)
                lines(outputCheckIndex) = .BuildCheckBox(StringTable.ReadString(665399), 1, 1364, .Padding + .LabelWidth, "", 0, 0)
                lines(fourthSpacerIndex) = .BuildSpacer(10)
                lines(firstExtraIndex) = .BuildCheckBox(StringTable.ReadString(665551), 1, 1358, 0, "", 0, 0)
                lines(secondExtraIndex) = .BuildCheckBox(StringTable.ReadString(665654), 1, 1359, 0, "", 0, 0)
            End If

            ' A zero or negative index skips this checkbox, so slot 0 can never receive it. A
            ' skipped slot keeps whatever value the caller left in it.
            If thirdExtraIndex > 0 Then
                lines(thirdExtraIndex) = .BuildCheckBox(StringTable.ReadString(665771), 0, 1360, 0, "", 0, 0)
            End If

        End With
    End Sub

End Module
End Namespace
