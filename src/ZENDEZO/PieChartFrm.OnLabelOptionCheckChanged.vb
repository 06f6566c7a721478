' Handles check-box changes on the pie chart settings form by turning each check into a change on
' the `_pieChart` model. The handler finds the check box by its `Name`. It passes the box, usually
' the panel tied to it, and the chart setting it controls to a `PlotRenderer3` helper. Some
' branches then refresh dependent form state: axis controls, extra grid lines, and the legend
' label or connecting line lists. Every event that passes the `_isLoaded` guard ends by starting a
' background render, so the preview follows each click.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
    Inherits Form

#Region "Generate Settings Section"

    ''' <summary>
    ''' Shared handler for the form's option check boxes. It exits without touching the chart or
    ''' rendering until `_isLoaded` is true, so checks set while the form is still being filled are
    ''' not written back.
    ''' </summary>
    Private Sub OnLabelOptionCheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If _isLoaded Then
            Dim cb As System.Windows.Forms.CheckBox
            ' `CType` throws `InvalidCastException` if a control other than a `CheckBox` is wired
            ' to this handler.
            cb = CType(sender, System.Windows.Forms.CheckBox)

            ' Cases are matched against the controls' `Name` strings, and the first matching
            ' `Case` wins. A sender whose name matches no case changes nothing but still reaches
            ' `StartBackgroundRender` below.
            Select Case cb.Name
                Case ShowLabelsCheck.Name
                    ' Slice, background and interior display flags on `PlotData` each pair one
                    ' check box with one panel.
                    PlotRenderer3.ToggleControlAndFlag(ShowLabelsCheck, ResetButton, _pieChart.PlotData.ShowSliceFill)
                Case ShowPercentCheck.Name
                    PlotRenderer3.ToggleControlAndFlag(ShowPercentCheck, SaveButton, _pieChart.PlotData.ShowSliceBorder)
                Case CheckBoxSecond.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBoxSecond, PanelThird, _pieChart.PlotData.ShowBackgroundFrame)
                Case CheckBoxThird.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBoxThird, PanelSixth, _pieChart.PlotData.ShowBackgroundFill)
                Case CheckBoxFourth.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBoxFourth, PanelFifth, _pieChart.PlotData.ShowInteriorFill)
                Case CheckBox18.Name
                    ' Axis label toggles come first, then axis line toggles; the index in
                    ' `Axis(n)` selects one of the four axes, 0 to 3.
                    PlotRenderer3.ToggleControlAndFlag(CheckBox18, Panel012, _pieChart.Axis(0).Label.Active)
                Case CheckBox17.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox17, Panel06, _pieChart.Axis(1).Label.Active)
                Case CheckBox14.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox14, Panel03, _pieChart.Axis(2).Label.Active)
                Case CheckBox162.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox162, Panel05, _pieChart.Axis(3).Label.Active)
                Case CheckBox20.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox20, Panel02, _pieChart.Axis(0).Line.Active)
                Case CheckBox19.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox19, Panel07, _pieChart.Axis(1).Line.Active)
                Case CheckBox072.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox072, PanelNC11, _pieChart.Axis(2).Line.Active)
                Case CheckBox06.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox06, panelNC10, _pieChart.Axis(3).Line.Active)
                Case CheckBox05.Name
                    ' The reference label flag is copied from `Ref.Active` after the toggle call,
                    ' so it reads the value left by that call and the label follows the reference
                    ' line. `UpdateAxisControls` then refreshes the axis controls from the new
                    ' state.
                    PlotRenderer3.ToggleControlAndFlag(CheckBox05, Panel01, _pieChart.Axis(0).Ref.Active) : _pieChart.Axis(0).Ref.Label.Active = _pieChart.Axis(0).Ref.Active : UpdateAxisControls()
                Case CheckBox04.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox04, Panel08, _pieChart.Axis(1).Ref.Active) : _pieChart.Axis(1).Ref.Label.Active = _pieChart.Axis(1).Ref.Active : UpdateAxisControls()
                Case CheckBox09.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox09, Panel1, _pieChart.Axis(2).Ref.Active) : _pieChart.Axis(2).Ref.Label.Active = _pieChart.Axis(2).Ref.Active : UpdateAxisControls()
                Case CheckBox08.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox08, Panel022, _pieChart.Axis(3).Ref.Active) : _pieChart.Axis(3).Ref.Label.Active = _pieChart.Axis(3).Ref.Active : UpdateAxisControls()
                Case CheckBox22.Name
                    ' Major and minor tick toggles for each axis are followed by
                    ' `UpdateAxisControls`, like the reference branches.
                    PlotRenderer3.ToggleControlAndFlag(CheckBox22, PanelNc07, _pieChart.Axis(0).TickMajor.Active) : UpdateAxisControls()
                Case CheckBox21.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox21, PanelNc05, _pieChart.Axis(1).TickMajor.Active) : UpdateAxisControls()
                Case CheckBox112.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox112, panelNC15, _pieChart.Axis(2).TickMajor.Active) : UpdateAxisControls()
                Case CheckBox10.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox10, PanelNC13, _pieChart.Axis(3).TickMajor.Active) : UpdateAxisControls()
                Case CheckBox032.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox032, PanelNc06, _pieChart.Axis(0).TickMinor.Active) : UpdateAxisControls()
                Case CheckBox022.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox022, PanelNc04, _pieChart.Axis(1).TickMinor.Active) : UpdateAxisControls()
                Case CheckBox13.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox13, PanelNC14, _pieChart.Axis(2).TickMinor.Active) : UpdateAxisControls()
                Case CheckBox122.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox122, PanelNc12, _pieChart.Axis(3).TickMinor.Active) : UpdateAxisControls()
                Case CheckBox082.Name
                    ' Only `Axis(3)` and `Axis(0)` have grid major and minor toggles in this
                    ' handler.
                    PlotRenderer3.ToggleControlAndFlag(CheckBox082, PanelNC17, _pieChart.Axis(3).GridMajor.Active) : UpdateAxisControls()
                Case CheckBox092.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox092, PanelNC16, _pieChart.Axis(3).GridMinor.Active) : UpdateAxisControls()
                Case CheckBox123.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox123, PanelNc09, _pieChart.Axis(0).GridMajor.Active) : UpdateAxisControls()
                Case CheckBox142.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox142, PanelNc08, _pieChart.Axis(0).GridMinor.Active) : UpdateAxisControls()
                Case CheckBox132.Name
                    ' After any of the four grid line toggles, `BuildExtraLines` is called with
                    ' all four `GridLine1`/`GridLine2` entries plus the extra-line count, list and
                    ' end settings. Each rebuild therefore sees the current state of every grid
                    ' line, not just the one clicked.
                    PlotRenderer3.ToggleControlAndFlag(CheckBox132, PanelNC21, _pieChart.GridLine1(1).Active) : PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1))
                Case CheckBox11.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox11, PanelNC20, _pieChart.GridLine2(1).Active) : PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1))
                Case CheckBox103.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox103, PanelNC19, _pieChart.GridLine1(0).Active) : PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1))
                Case CheckBox15.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox15, PanelNC22, _pieChart.GridLine2(0).Active) : PlotFormFactory.BuildExtraLines(_pieChart.NumExtraLines, _pieChart.ExtraLines, _pieChart.ExtraLineAddEnds, _pieChart.GridLine1(0), _pieChart.GridLine2(0), _pieChart.GridLine1(1), _pieChart.GridLine2(1))
                Case CheckBox03.Name
                    ' `Legend.Active` is set with `SetFlagFromCheckBox`, which takes no panel,
                    ' unlike the legend label and frame options below.
                    PlotRenderer3.SetFlagFromCheckBox(CheckBox03, _pieChart.Legend.Active)
                Case CheckBox6.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox6, Panel92, _pieChart.Legend.Label.Active)
                Case CheckBox5.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox5, Panel10, _pieChart.Legend.Label2.Active)
                Case ShowValuesCheck.Name
                    PlotRenderer3.ToggleControlAndFlag(ShowValuesCheck, ChartPanel, _pieChart.Legend.ShowFrame)
                Case ShowLegendCheck.Name
                    PlotRenderer3.ToggleControlAndFlag(ShowLegendCheck, LegendPanel, _pieChart.Legend.ShowFill)
                Case GetCheckBox4.Name
                    ' `SelectedIndex` of `GetCheckedListBox12` is zero-based, while `GroupOrder`
                    ' is read from position 1. Selecting the first row, index 0, reads
                    ' `GroupOrder(1)`, and the value found there picks the `GroupLabels` entry.
                    ' The displayed order can therefore differ from storage order.
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.SetFlagFromCheckBox(GetCheckBox4, _pieChart.Legend.GroupLabels(G).NewColumn)
                Case GetCheckBoxNC6.Name
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBoxNC6, PanelNc2, _pieChart.Legend.GroupLabels(G).ShowVertSpace)
                Case GetCheckBoxNC28.Name
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBoxNC28, PanelNC24, _pieChart.Legend.GroupLabels(G).CustomTitle)
                Case CheckBox32.Name
                    ' `ShowGroups` for the legend governs two panels at once, so the dual-control
                    ' helper is used instead of the single-panel toggle.
                    PlotRenderer3.SetDualControlsEnabled(CheckBox32, Panel8, LegendGroupsPanel, _pieChart.Legend.ShowGroups)
                Case CheckBoxSlot53.Name
                    ' The outside labels, value labels and percent labels each have a `ShowGroups`
                    ' switch. After any of them changes, `UpdateEnabledWhenAnyChecked`
                    ' re-evaluates dependent controls, and `FillLegendLabelItems(0)` refills the
                    ' label list starting from its first entry.
                    PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot53, PanelSlot50, _pieChart.LegendLabelsOut.ShowGroups)
                    UpdateEnabledWhenAnyChecked()
                    FillLegendLabelItems(0)
                Case CheckBox60.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox60, Panel38, _pieChart.LegendLabelsValues.ShowGroups)
                    UpdateEnabledWhenAnyChecked()
                    FillLegendLabelItems(0)
                Case CheckBox62.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox62, Panel64, _pieChart.LegendLabelsPercents.ShowGroups)
                    UpdateEnabledWhenAnyChecked()
                    FillLegendLabelItems(0)
                Case CheckBoxTwo.Name
                    ' Uses the same `GroupOrder` lookup as the other group-label options, so the
                    ' custom font flag lands on the group shown at the selected row.
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(CheckBoxTwo, PanelSeven, _pieChart.Legend.GroupLabels(G).CustomFont)
                Case GetCheckBox16.Name
                    ' `GetCheckedList18` lists the labels of all three label sets in one list. The
                    ' 1-based position is handed to `ResolveLegendLabel` together with the two
                    ' locals, and the `Select` below reads `labelType` and `index` only after that
                    ' call. The label type chooses `LegendLabelsOut`, `LegendLabelsValues` or
                    ' `LegendLabelsPercents`, and `index` selects the `GLab` entry within that
                    ' set.
                    Dim iterator As Integer = GetCheckedList18.SelectedIndex + 1
                    Dim labelType As Enums._CustomLabelType
                    Dim index As Integer
                    ResolveLegendLabel(iterator, labelType, index)
                    ' A label type matching none of the three cases toggles nothing, though the
                    ' render at the end still starts.
                    Select Case labelType
                        Case Enums._CustomLabelType.Label
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox16, Panel4, _pieChart.LegendLabelsOut.GLab(index).CustomFont)
                        Case Enums._CustomLabelType.Value
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox16, Panel4, _pieChart.LegendLabelsValues.GLab(index).CustomFont)
                        Case Enums._CustomLabelType.Percent
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox16, Panel4, _pieChart.LegendLabelsPercents.GLab(index).CustomFont)
                    End Select
                Case CheckBoxOne.Name
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(CheckBoxOne, Panel22, _pieChart.Legend.GroupLabels(G).CustomLabel)
                Case GetCheckBox12.Name
                    ' The same position-to-set resolution as the custom font branch, applied here
                    ' to the `CustomLabel` flag with `Panel83`.
                    Dim iterator As Integer = GetCheckedList18.SelectedIndex + 1
                    Dim labelType As Enums._CustomLabelType
                    Dim index As Integer
                    ResolveLegendLabel(iterator, labelType, index)
                    Select Case labelType
                        Case Enums._CustomLabelType.Label
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox12, Panel83, _pieChart.LegendLabelsOut.GLab(index).CustomLabel)
                        Case Enums._CustomLabelType.Value
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox12, Panel83, _pieChart.LegendLabelsValues.GLab(index).CustomLabel)
                        Case Enums._CustomLabelType.Percent
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox12, Panel83, _pieChart.LegendLabelsPercents.GLab(index).CustomLabel)
                    End Select
                Case CheckBoxThree.Name
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(CheckBoxThree, PanelSix, _pieChart.Legend.GroupLabels(G).CustomLayout)
                Case GetCheckBox143.Name
                    ' The same resolution again, applied to the `CustomLayout` flag with `Panel2`.
                    Dim iterator As Integer = GetCheckedList18.SelectedIndex + 1
                    Dim labelType As Enums._CustomLabelType
                    Dim index As Integer
                    ResolveLegendLabel(iterator, labelType, index)
                    Select Case labelType
                        Case Enums._CustomLabelType.Label
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox143, Panel2, _pieChart.LegendLabelsOut.GLab(index).CustomLayout)
                        Case Enums._CustomLabelType.Value
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox143, Panel2, _pieChart.LegendLabelsValues.GLab(index).CustomLayout)
                        Case Enums._CustomLabelType.Percent
                            PlotRenderer3.ToggleControlAndFlag(GetCheckBox143, Panel2, _pieChart.LegendLabelsPercents.GLab(index).CustomLayout)
                    End Select
                Case GetCheckBox2.Name
                    Dim G As Integer = _pieChart.Legend.GroupOrder(GetCheckedListBox12.SelectedIndex + 1)
                    PlotRenderer3.ToggleControlAndFlag(GetCheckBox2, Panel72, _pieChart.Legend.GroupLabels(G).CustomSize)
                Case CheckShowConnectingLines.Name
                    ' After the connecting-line master switch changes, `UpdateEnabledWhenChecked`
                    ' updates the dependent controls, and `FillConnectingLineItems(0)` refills the
                    ' line list from its first entry.
                    PlotRenderer3.ToggleControlAndFlag(CheckShowConnectingLines, Panel108, _pieChart.ConnectingLines.ShowGroups)
                    UpdateEnabledWhenChecked()
                    FillConnectingLineItems(0)
                Case CheckBox92.Name
                    ' Connecting lines use the selected row plus one directly as the `GLine`
                    ' index, with no order table. Row 0 therefore edits `GLine(1)`.
                    Dim G As Integer = GetCheckedList96.SelectedIndex + 1
                    PlotRenderer3.ToggleControlAndFlag(CheckBox92, Panel90, _pieChart.ConnectingLines.GLine(G).CustomFormat)
                Case CheckBox94.Name
                    Dim G As Integer = GetCheckedList96.SelectedIndex + 1
                    PlotRenderer3.ToggleControlAndFlag(CheckBox94, Panel80, _pieChart.ConnectingLines.GLine(G).CustomStart)
                Case CheckGLineCustomEnd.Name
                    Dim G As Integer = GetCheckedList96.SelectedIndex + 1
                    PlotRenderer3.ToggleControlAndFlag(CheckGLineCustomEnd, PanelNC130, _pieChart.ConnectingLines.GLine(G).CustomEnd)
                Case CheckBox042.Name
                    ' Title toggles cover indices 0 to 3 of `Title1` and `Title2` in `Labs`, each
                    ' paired with its own panel.
                    PlotRenderer3.ToggleControlAndFlag(CheckBox042, PanelNc01, _pieChart.Labs.Title1(2).Active)
                Case CheckBox052.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox052, Panel9, _pieChart.Labs.Title2(2).Active)
                Case CheckBox07.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox07, Panel82, _pieChart.Labs.Title1(3).Active)
                Case CheckBox062.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox062, Panel7, _pieChart.Labs.Title2(3).Active)
                Case CheckBox3.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox3, Panel6, _pieChart.Labs.Title1(0).Active)
                Case CheckBox42.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox42, Panel5, _pieChart.Labs.Title2(0).Active)
                Case CheckBox1.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox1, PanelNc03, _pieChart.Labs.Title1(1).Active)
                Case CheckBox23.Name
                    PlotRenderer3.ToggleControlAndFlag(CheckBox23, PanelNc02, _pieChart.Labs.Title2(1).Active)
                Case CheckBoxFirst.Name
                    ' `_exYRangeChanged` is set to 1 before the `YIntsOnly` flag is updated.
                    _exYRangeChanged = 1
                    PlotRenderer3.SetFlagFromCheckBox(CheckBoxFirst, _pieChart.DataLimits.YIntsOnly)
            End Select
            ' Runs after every handled check change once loaded, so each click is followed by a
            ' fresh preview render.
            StartBackgroundRender()
        End If
    End Sub

#End Region

End Class
End Namespace
