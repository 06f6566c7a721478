Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
    Inherits Form

#Region "Generate Settings Section"

    ''' <summary>
    ''' Shared check-changed handler for the chart settings: each case pairs one checkbox with the
    ''' chart setting it drives and, where given, the panel holding that setting's options.
    ''' </summary>
    Private Sub OnLabelOptionCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Only acts once _isLoaded is True, so checkbox states set while it is False neither write
        ' into the chart nor start a render.
        If _isLoaded Then
            Dim cb As System.Windows.Forms.CheckBox
            ' The cast fails if a control other than a CheckBox is wired to this handler.
            cb = CType(sender, System.Windows.Forms.CheckBox)

            ' Dispatch is by control Name, so each checkbox wired to this handler needs a distinct
            ' Name; Select Case runs only the first matching Case.
            Select Case cb.Name
                Case ShowLabelsCheck.Name
                    PlotRenderer3.ToggleControlAndFlag(ShowLabelsCheck, ResetButton, _pieChart.PlotData.ShowSliceFill)
                Case ShowPercentCheck.Name
                    PlotRenderer3.ToggleControlAndFlag(ShowPercentCheck, SaveButton, _pieChart.PlotData.ShowSliceBorder)
                Case get_CheckBoxSecond.Name
                    PlotRenderer3.ToggleControlAndFlag(get_CheckBoxSecond, get_PanelThird, _pieChart.PlotData.ShowBackgroundFrame)
                Case get_CheckBoxThird.Name
                    PlotRenderer3.ToggleControlAndFlag(get_CheckBoxThird, get_PanelSixth, _pieChart.PlotData.ShowBackgroundFill)
                Case get_CheckBoxFourth.Name
                    PlotRenderer3.ToggleControlAndFlag(get_CheckBoxFourth, get_PanelFifth, _pieChart.PlotData.ShowInteriorFill)
                Case GetCheckBox18.Name
                    ' Axes are indexed 0 to 3, and each index has its own label, line, reference,
                    ' tick and grid checkboxes.
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox18, GetPanel012, _pieChart.Axis(0).Label.Active)
                Case GetCheckBox17.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox17, GetPanel06, _pieChart.Axis(1).Label.Active)
                Case GetCheckBox14.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox14, GetPanel03, _pieChart.Axis(2).Label.Active)
                Case GetCheckBox162.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox162, GetPanel05, _pieChart.Axis(3).Label.Active)
                Case GetCheckBox20.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox20, GetPanel02, _pieChart.Axis(0).Line.Active)
                Case GetCheckBox19.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox19, GetPanel07, _pieChart.Axis(1).Line.Active)
                Case GetCheckBox072.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox072, GetPanelNc11, _pieChart.Axis(2).Line.Active)
                Case GetCheckBox06.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox06, GetPanelNc10, _pieChart.Axis(3).Line.Active)
                Case GetCheckBox05.Name
                    ' The reference-line label is copied from the reference-line flag after the
                    ' toggle, so it takes the new value: turning a reference line off also hides
                    ' its label. Moving this before the toggle would copy the old state.
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox05, GetPanel01, _pieChart.Axis(0).Ref.Active) : _pieChart.Axis(0).Ref.Label.Active = _pieChart.Axis(0).Ref.Active : UpdateAxisControls()
                Case GetCheckBox04.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox04, GetPanel08, _pieChart.Axis(1).Ref.Active) : _pieChart.Axis(1).Ref.Label.Active = _pieChart.Axis(1).Ref.Active : UpdateAxisControls()
                Case GetCheckBox09.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox09, GetPanel1, _pieChart.Axis(2).Ref.Active) : _pieChart.Axis(2).Ref.Label.Active = _pieChart.Axis(2).Ref.Active : UpdateAxisControls()
                Case GetCheckBox08.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox08, GetPanel022, _pieChart.Axis(3).Ref.Active) : _pieChart.Axis(3).Ref.Label.Active = _pieChart.Axis(3).Ref.Active : UpdateAxisControls()
                Case GetCheckBox22.Name
                    ' Tick and grid flags share UpdateAxisControls, which runs after the flag is
                    ' set so it sees the new value.
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox22, GetPanelNc07, _pieChart.Axis(0).TickMajor.Active) : UpdateAxisControls()
                Case GetCheckBox21.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox21, GetPanelNc05, _pieChart.Axis(1).TickMajor.Active) : UpdateAxisControls()
                Case GetCheckBox112.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox112, GetPanelNc15, _pieChart.Axis(2).TickMajor.Active) : UpdateAxisControls()
                Case GetCheckBox10.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox10, GetPanelNc13, _pieChart.Axis(3).TickMajor.Active) : UpdateAxisControls()
                Case GetCheckBox032.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox032, GetPanelNc06, _pieChart.Axis(0).TickMinor.Active) : UpdateAxisControls()
                Case GetCheckBox022.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox022, GetPanelNc04, _pieChart.Axis(1).TickMinor.Active) : UpdateAxisControls()
                Case GetCheckBox13.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox13, GetPanelNc14, _pieChart.Axis(2).TickMinor.Active) : UpdateAxisControls()
                Case GetCheckBox122.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox122, GetPanelNc12, _pieChart.Axis(3).TickMinor.Active) : UpdateAxisControls()
                Case GetCheckBox082.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox082, GetPanelNc17, _pieChart.Axis(3).GridMajor.Active) : UpdateAxisControls()
                Case GetCheckBox092.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox092, GetPanelNc16, _pieChart.Axis(3).GridMinor.Active) : UpdateAxisControls()
                Case GetCheckBox123.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox123, GetPanelNc09, _pieChart.Axis(0).GridMajor.Active) : UpdateAxisControls()
                Case GetCheckBox142.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox142, GetPanelNc08, _pieChart.Axis(0).GridMinor.Active) : UpdateAxisControls()
                Case GetCheckBox132.Name
                    ' BuildExtraLines is rebuilt from all four grid lines after any one of them
                    ' changes, passed in the fixed order GridLine1(0), GridLine2(0), GridLine1(1),
                    ' GridLine2(1).
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox132, GetPanelNc21, _pieChart.GridLine1(1).Active) : PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1))
                Case GetCheckBox11.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox11, GetPanelNc20, _pieChart.GridLine2(1).Active) : PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1))
                Case GetCheckBox103.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox103, GetPanelNc19, _pieChart.GridLine1(0).Active) : PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1))
                Case GetCheckBox15.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox15, GetPanelNc22, _pieChart.GridLine2(0).Active) : PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1))
                Case GetCheckBox03.Name
                    ' Sets the legend flag from the checkbox but, unlike the toggles around it,
                    ' enables no panel.
                    PlotRenderer3.SetFlagFromCheckBox(GetCheckBox03, _pieChart.Legend.Active)
                Case GetCheckBox6.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox6, GetPanel92, _pieChart.Legend.Label.Active)
                Case GetCheckBox5.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox5, GetPanel10, _pieChart.Legend.Label2.Active)
                Case GetShowValuesCheck.Name
                    PlotRenderer3.ToggleControlAndFlag(GetShowValuesCheck, GetChartPanel, _pieChart.Legend.ShowFrame)
                Case GetShowLegendCheck.Name
                    PlotRenderer3.ToggleControlAndFlag(GetShowLegendCheck, GetLegendPanel, _pieChart.Legend.ShowFill)
                Case GetCheckBox4.Name
                    ' GroupOrder maps the 1-based list position to a legend group; picking the
                    ' second item gives SelectedIndex 1, so GroupOrder(2) is read. With no
                    ' selection, SelectedIndex is -1 and GroupOrder(0) is read.
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.SetFlagFromCheckBox(GetCheckBox4, _pieChart.Legend.GroupLabels(G).NewColumn)
                Case GetCheckBoxNC6.Name
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBoxNC6, GetPanelNC2, _pieChart.Legend.GroupLabels(G).ShowVertSpace)
                Case GetCheckBoxNC28.Name
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBoxNC28, GetPanelNC24, _pieChart.Legend.GroupLabels(G).CustomTitle)
                Case GetCheckBox32.Name
                    ' One checkbox drives two panels and the ShowGroups flag together.
                    PlotRenderer3.SetDualControlsEnabled(GetCheckBox32, GetPanel8, GetLegendGroupsPanel, _pieChart.Legend.ShowGroups)
                Case GetCheckBoxSlot53.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBoxSlot53, GetPanelSlot50, _pieChart.LegendLabelsOut.ShowGroups)
                    ' Showing or hiding a label group changes which items exist, so enabling is
                    ' refreshed and the item list is refilled from index 0.
                    UpdateEnabledWhenAnyChecked()
                    FillLegendLabelItems(0)
                Case GetCheckBox60.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox60, GetPanel38, _pieChart.LegendLabelsValues.ShowGroups)
                    UpdateEnabledWhenAnyChecked()
                    FillLegendLabelItems(0)
                Case GetCheckBox62.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox62, GetPanel64, _pieChart.LegendLabelsPercents.ShowGroups)
                    UpdateEnabledWhenAnyChecked()
                    FillLegendLabelItems(0)
                Case get_CheckBoxTwo.Name
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(get_CheckBoxTwo, get_PanelSeven, _pieChart.Legend.GroupLabels(G).CustomFont)
                Case GetCheckBox16.Name
                    Dim iterator As Integer = GetCheckedList18.SelectedIndex + 1
                    Dim labelType As Enums._CustomLabelType
                    Dim index As Integer
                    ' ResolveLegendLabel turns one position in the combined list into a label type
                    ' and an index within the matching collection (out labels, values or
                    ' percents).
                    ResolveLegendLabel(iterator, labelType, index)
                    ' There is no Case Else, so any other label type changes no setting, though
                    ' the chart is still re-rendered below.
                    Select Case labelType
                        Case Enums._CustomLabelType.Label
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox16, GetPanel4, _pieChart.LegendLabelsOut.GLab(index).CustomFont)
                        Case Enums._CustomLabelType.Value
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox16, GetPanel4, _pieChart.LegendLabelsValues.GLab(index).CustomFont)
                        Case Enums._CustomLabelType.Percent
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox16, GetPanel4, _pieChart.LegendLabelsPercents.GLab(index).CustomFont)
                    End Select
                Case get_CheckBoxOne.Name
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(get_CheckBoxOne, GetPanel22, _pieChart.Legend.GroupLabels(G).CustomLabel)
                Case GetCheckBox12.Name
                    Dim iterator As Integer = GetCheckedList18.SelectedIndex + 1
                    Dim labelType As Enums._CustomLabelType
                    Dim index As Integer
                    ResolveLegendLabel(iterator, labelType, index)
                    Select Case labelType
                        Case Enums._CustomLabelType.Label
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox12, GetPanel83, _pieChart.LegendLabelsOut.GLab(index).CustomLabel)
                        Case Enums._CustomLabelType.Value
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox12, GetPanel83, _pieChart.LegendLabelsValues.GLab(index).CustomLabel)
                        Case Enums._CustomLabelType.Percent
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox12, GetPanel83, _pieChart.LegendLabelsPercents.GLab(index).CustomLabel)
                    End Select
                Case get_CheckBoxThree.Name
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(get_CheckBoxThree, get_PanelSix, _pieChart.Legend.GroupLabels(G).CustomLayout)
                Case GetCheckBox143.Name
                    Dim iterator As Integer = GetCheckedList18.SelectedIndex + 1
                    Dim labelType As Enums._CustomLabelType
                    Dim index As Integer
                    ResolveLegendLabel(iterator, labelType, index)
                    Select Case labelType
                        Case Enums._CustomLabelType.Label
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox143, GetPanel2, _pieChart.LegendLabelsOut.GLab(index).CustomLayout)
                        Case Enums._CustomLabelType.Value
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox143, GetPanel2, _pieChart.LegendLabelsValues.GLab(index).CustomLayout)
                        Case Enums._CustomLabelType.Percent
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox143, GetPanel2, _pieChart.LegendLabelsPercents.GLab(index).CustomLayout)
                    End Select
                Case GetCheckBox2.Name
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox2, GetPanel72, _pieChart.Legend.GroupLabels(G).CustomSize)
                Case GetCheckShowConnectingLines.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckShowConnectingLines, GetPanel108, _pieChart.ConnectingLines.ShowGroups)
                    ' Refreshes enabling and refills the connecting-line list from index 0 after
                    ' the groups are shown or hidden.
                    UpdateEnabledWhenChecked()
                    FillConnectingLineItems(0)
                Case GetCheckBox92.Name
                    ' Connecting lines are indexed directly by the 1-based list position, without
                    ' going through GroupOrder as the legend groups do.
                    Dim G As Integer = GetCheckedList96.SelectedIndex + 1
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox92, GetPanel90, _pieChart.ConnectingLines.GLine(G).CustomFormat)
                Case GetCheckBox94.Name
                    Dim G As Integer = GetCheckedList96.SelectedIndex + 1
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox94, GetPanel80, _pieChart.ConnectingLines.GLine(G).CustomStart)
                Case GetCheckGLineCustomEnd.Name
                    Dim G As Integer = GetCheckedList96.SelectedIndex + 1
                    PlotRenderer3.ToggleControlAndFlag(GetCheckGLineCustomEnd, GetPanelNC130, _pieChart.ConnectingLines.GLine(G).CustomEnd)
                Case GetCheckBox042.Name
                    ' Title1 and Title2 are indexed 0 to 3, with one checkbox for each title slot.
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox042, GetPanelNc01, _pieChart.Labs.Title1(2).Active)
                Case GetCheckBox052.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox052, GetPanel9, _pieChart.Labs.Title2(2).Active)
                Case GetCheckBox07.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox07, GetPanel82, _pieChart.Labs.Title1(3).Active)
                Case GetCheckBox062.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox062, GetPanel7, _pieChart.Labs.Title2(3).Active)
                Case GetCheckBox3.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox3, GetPanel6, _pieChart.Labs.Title1(0).Active)
                Case GetCheckBox42.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox42, GetPanel5, _pieChart.Labs.Title2(0).Active)
                Case GetCheckBox1.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox1, GetPanelNc03, _pieChart.Labs.Title1(1).Active)
                Case GetCheckBox23.Name
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox23, GetPanelNc02, _pieChart.Labs.Title2(1).Active)
                Case get_CheckBoxFirst.Name
                    ' Marks the Y range as changed before the integers-only flag is set from the
                    ' checkbox.
                    _exYRangeChanged = 1
                    PlotRenderer3.SetFlagFromCheckBox(get_CheckBoxFirst, _pieChart.DataLimits.YIntsOnly)
            End Select
            ' Runs after every check change once loaded, including for a sender whose Name matches
            ' no Case.
            StartBackgroundRender()
        End If
    End Sub

#End Region

End Class
End Namespace
