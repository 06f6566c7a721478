' Handles the option check boxes of the dendrogram form. It works out which box raised the event
' from its name and writes that box's state into the matching setting of _dendroStructure, passing
' the related panel or button to PlotRenderer3 along with it. Some branches keep related state in
' step: reference-line labels follow their reference line, tick and grid toggles call
' UpdateGridControlStates, and the four grid-line toggles rebuild the extra lines. Per-item legend
' options first find the item selected in one of three list boxes through an index map. Each event
' handled after initialization ends in StartBackgroundWork.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
   Inherits Form

   ''' <summary>
   ''' Shared handler for many check boxes, so one method covers the legend, axis, title,
   ''' background, cluster and gradient-legend options. The settings live in _dendroStructure, so
   ''' that structure must be built before _isInitialized is set.
   ''' </summary>
   Private Sub HandleOptionCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs)

      ' Events raised while the form is still setting up, for example when check boxes are loaded
      ' from saved settings, are ignored. Those loads therefore do not write settings back,
      ' rebuild lines or start background work.
      If _isInitialized Then
         Dim CB As CheckBoxNC
         Dim CBName As String

         ' Dispatch goes by control name, not by reference. The cast needs sender to be a CheckBox
         ' or a type derived from it, and any other sender throws here.
         Dim senderName As String = DirectCast(sender, CheckBox).Name
         ' VB evaluates the Case names at run time, in order, and runs only the first match. Two
         ' boxes that shared a Name would both land in the earlier branch.
         Select Case senderName
            Case Check_HeatMapFrame.Name
               ' The usual pattern passes three things together: the box that changed, the panel
               ' or button whose controls belong to that option, and the setting in
               ' _dendroStructure that records the option.
               PlotRenderer3.ToggleControlAndFlag(Check_HeatMapFrame, Btn_HeatMapFrame, _dendroStructure.ShowHeatMapFrame)

            Case CheckBoxNC4.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBoxNC4, ClusterFillRowsPanel, _dendroStructure.Parms.ShowClusterFillRows)

            Case CheckBoxNC6.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBoxNC6, ClusterLineRowsPanel, _dendroStructure.Parms.ShowClusterLineRows)

            Case CheckBoxNC5.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBoxNC5, NonClusterLineRowsPanel, _dendroStructure.Parms.ShowNonClusterLineRows)

            Case CheckBoxNC3.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBoxNC3, NonClusterFillRowsPanel, _dendroStructure.Parms.ShowNonClusterFillRows)

            Case CheckBox05.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox05, Panel033, _dendroStructure.Parms.ShowClusterFillVars)

            Case CheckBox072.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox072, Panel062, _dendroStructure.Parms.ShowClusterLineVars)

            Case CheckBox06.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox06, Panel05, _dendroStructure.Parms.ShowNonClusterLineVars)

            Case CheckBox04.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox04, Panel022, _dendroStructure.Parms.ShowNonClusterFillVars)

            Case CheckBox022.Name
               ' The trunk options pass only the box and its setting, with no companion panel.
               ' SetFlagFromCheckBox is used the same way for the legend's Active setting and for
               ' the NewColumn settings further down.
               PlotRenderer3.SetFlagFromCheckBox(CheckBox022, _dendroStructure.Parms.TrunkVars)

            Case CheckBox012.Name
               PlotRenderer3.SetFlagFromCheckBox(CheckBox012, _dendroStructure.Parms.TrunkRows)

            Case EnableCheck.Name
               PlotRenderer3.ToggleControlAndFlag(EnableCheck, ContentPanel, _dendroStructure.PlotData.ShowBackgroundFrame)

            Case ShowCheck.Name
               PlotRenderer3.ToggleControlAndFlag(ShowCheck, MainPanel, _dendroStructure.PlotData.ShowBackgroundFill)

            Case FirstCheckBox.Name
               PlotRenderer3.ToggleControlAndFlag(FirstCheckBox, SidePanel2, _dendroStructure.PlotData.ShowInteriorFill)

            Case CheckBox34.Name
               ' The axis index comes from the data each box is bound to, not from its name or its
               ' place in this list. For example, CheckBox34 drives Axis(1) and CheckBox33 drives
               ' Axis(0), so check each pairing before renumbering controls.
               PlotRenderer3.ToggleControlAndFlag(CheckBox34, Panel29, _dendroStructure.Axis(1).Label.Active)

            Case CheckBox33.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox33, Axis0LabelPanel, _dendroStructure.Axis(0).Label.Active)

            Case CheckBox54.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox54, Axis3LabelPanel, _dendroStructure.Axis(3).Label.Active)

            Case CheckBox32.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox32, Axis2LabelPanel, _dendroStructure.Axis(2).Label.Active)

            Case CheckBox37.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox37, Panel35, _dendroStructure.Axis(0).Line.Active)

            Case CheckBox36.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox36, Axis1LinePanel, _dendroStructure.Axis(1).Line.Active)

            Case CheckBox50.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox50, PanelNC13, _dendroStructure.Axis(2).Line.Active)

            Case CheckBox49.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox49, PanelNC12, _dendroStructure.Axis(3).Line.Active)

            Case CheckBox47.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox47, Axis0RefPanel, _dendroStructure.Axis(0).Ref.Active)
               ' The reference label's Active value is copied from Ref.Active only after the
               ' toggle has set it, so the label takes the new value rather than the old one. If
               ' the two lines were swapped, the label would lag one click behind.
               _dendroStructure.Axis(0).Ref.Label.Active = _dendroStructure.Axis(0).Ref.Active
               ' The grid-related controls are refreshed after both the reference line and its
               ' label have been updated, so UpdateGridControlStates sees the final state of both.
               UpdateGridControlStates()

            Case CheckBox48.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox48, PanelNc1, _dendroStructure.Axis(1).Ref.Active)
               _dendroStructure.Axis(1).Ref.Label.Active = _dendroStructure.Axis(1).Ref.Active
               UpdateGridControlStates()

            Case CheckBox51.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox51, PanelNc2, _dendroStructure.Axis(2).Ref.Active)
               _dendroStructure.Axis(2).Ref.Label.Active = _dendroStructure.Axis(2).Ref.Active
               UpdateGridControlStates()

            Case CheckBox52.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox52, Axis3RefPanel, _dendroStructure.Axis(3).Ref.Active)
               _dendroStructure.Axis(3).Ref.Label.Active = _dendroStructure.Axis(3).Ref.Active
               UpdateGridControlStates()

            Case CheckBox46.Name
               ' Tick and grid toggles also call UpdateGridControlStates after their own setting
               ' changes. Other grid controls may depend on these values as well as on the box
               ' that was clicked.
               PlotRenderer3.ToggleControlAndFlag(CheckBox46, PanelNC11, _dendroStructure.Axis(0).TickMajor.Active)
               UpdateGridControlStates()

            Case CheckBox6.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox6, Panel7, _dendroStructure.Axis(1).TickMajor.Active)
               UpdateGridControlStates()

            Case CheckBox7.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox7, Panel8, _dendroStructure.Axis(2).TickMajor.Active)
               UpdateGridControlStates()

            Case CheckBox53.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox53, PanelNC14, _dendroStructure.Axis(3).TickMajor.Active)
               UpdateGridControlStates()

            Case CheckBoxNC2.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBoxNC2, Axis0TickMinorPanel, _dendroStructure.Axis(0).TickMinor.Active)
               UpdateGridControlStates()

            Case CheckBoxNC1.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBoxNC1, Panel10, _dendroStructure.Axis(1).TickMinor.Active)
               UpdateGridControlStates()

            Case CheckBox09.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox09, Axis3GridMajorPanel, _dendroStructure.Axis(3).GridMajor.Active)
               UpdateGridControlStates()

            Case CheckBox5.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox5, Panel4, _dendroStructure.Axis(3).GridMinor.Active)
               UpdateGridControlStates()

            Case CheckBox1.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox1, Panel2, _dendroStructure.Axis(0).GridMajor.Active)
               UpdateGridControlStates()

            Case CheckBox4.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox4, Panel3, _dendroStructure.Axis(0).GridMinor.Active)
               UpdateGridControlStates()

            Case CheckBox2.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox2, Panel1, _dendroStructure.GridLine1(1).Active)
               ' All four grid lines (GridLine1 and GridLine2 at indexes 0 and 1) are passed every
               ' time, together with NumExtraLines, ExtraLines and ExtraLineAddEnds. The extra
               ' lines are therefore rebuilt from the full current set, whichever of the four
               ' boxes changed. The same call follows each of the four grid-line toggles.
               PlotFormFactory.BuildExtraLines(_dendroStructure.NumExtraLines, _dendroStructure.ExtraLines, _dendroStructure.ExtraLineAddEnds, _dendroStructure.GridLine1(0), _dendroStructure.GridLine2(0), _dendroStructure.GridLine1(1), _dendroStructure.GridLine2(1))

            Case CheckBox3.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox3, Panel12, _dendroStructure.GridLine2(1).Active)
               PlotFormFactory.BuildExtraLines(_dendroStructure.NumExtraLines, _dendroStructure.ExtraLines, _dendroStructure.ExtraLineAddEnds, _dendroStructure.GridLine1(0), _dendroStructure.GridLine2(0), _dendroStructure.GridLine1(1), _dendroStructure.GridLine2(1))

            Case CheckBox08.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox08, Panel092, _dendroStructure.GridLine1(0).Active)
               PlotFormFactory.BuildExtraLines(_dendroStructure.NumExtraLines, _dendroStructure.ExtraLines, _dendroStructure.ExtraLineAddEnds, _dendroStructure.GridLine1(0), _dendroStructure.GridLine2(0), _dendroStructure.GridLine1(1), _dendroStructure.GridLine2(1))

            Case CheckBox102.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox102, Panel083, _dendroStructure.GridLine2(0).Active)
               PlotFormFactory.BuildExtraLines(_dendroStructure.NumExtraLines, _dendroStructure.ExtraLines, _dendroStructure.ExtraLineAddEnds, _dendroStructure.GridLine1(0), _dendroStructure.GridLine2(0), _dendroStructure.GridLine1(1), _dendroStructure.GridLine2(1))

            Case CheckBox15.Name
               ' Turning the whole legend on or off sets only the setting. Unlike the branches
               ' around it, no panel is passed.
               PlotRenderer3.SetFlagFromCheckBox(CheckBox15, _dendroStructure.Legend.Active)

            Case CheckBox07.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox07, PanelSlot54, _dendroStructure.Legend.Label.Active)

            Case CheckBox023.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox023, Panel032, _dendroStructure.Legend.Label2.Active)

            Case CheckBoxNc.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBoxNc, PanelNc, _dendroStructure.Legend.ShowFrame)

            Case CheckBoxNcSecond.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBoxNcSecond, PanelNcSecond, _dendroStructure.Legend.ShowFill)

            Case CheckBoxSlot52.Name
               ' The list is zero-based, but GroupOrder is read one position higher. For example,
               ' picking the third entry gives SelectedIndex 2, which reads GroupOrder(3), and the
               ' value found there picks the GroupLabels entry to change. With nothing selected,
               ' SelectedIndex is -1, so GroupOrder(0) is read.
               Dim i As Integer = _dendroStructure.Legend.GroupOrder(CheckedListBox21.SelectedIndex + 1)
               PlotRenderer3.SetFlagFromCheckBox(CheckBoxSlot52, _dendroStructure.Legend.GroupLabels(i).NewColumn)

            Case CheckBoxSlot31.Name
               ' Same lookup for value labels. The selection in CheckedListBox20, plus one,
               ' indexes _vLabIndexMap, and the result picks the entry in ValueLabels2.
               Dim i As Integer = _vLabIndexMap(CheckedListBox20.SelectedIndex + 1)
               PlotRenderer3.SetFlagFromCheckBox(CheckBoxSlot31, _dendroStructure.Legend.ValueLabels2(i).NewColumn)

            Case CheckBoxSlot32.Name
               ' Same lookup for symbol labels. The selection in CheckedListBox19, plus one,
               ' indexes _rowClusterIds, and the result picks the entry in SymbolLabels.
               Dim i As Integer = _rowClusterIds(CheckedListBox19.SelectedIndex + 1)
               PlotRenderer3.SetFlagFromCheckBox(CheckBoxSlot32, _dendroStructure.Legend.SymbolLabels(i).NewColumn)

            Case CheckBox10.Name
               Dim n As Integer = _dendroStructure.Legend.GroupOrder(CheckedListBox21.SelectedIndex + 1)
               ' Per-item legend options always change the item currently selected in the matching
               ' list box, not every item. Changing the selection before ticking a box therefore
               ' moves the setting to a different legend entry.
               PlotRenderer3.ToggleControlAndFlag(CheckBox10, Panel08, _dendroStructure.Legend.GroupLabels(n).ShowVertSpace)

            Case CheckBox13.Name
               Dim n As Integer = _vLabIndexMap(CheckedListBox20.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(CheckBox13, Panel11, _dendroStructure.Legend.ValueLabels2(n).ShowVertSpace)

            Case CheckBox16.Name
               Dim n As Integer = _rowClusterIds(CheckedListBox19.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(CheckBox16, Panel14, _dendroStructure.Legend.SymbolLabels(n).ShowVertSpace)

            Case CheckBox29.Name
               Dim n As Integer = _dendroStructure.Legend.GroupOrder(CheckedListBox21.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(CheckBox29, Panel27, _dendroStructure.Legend.GroupLabels(n).CustomTitle)

            Case CheckBox362.Name
               Dim n As Integer = _vLabIndexMap(CheckedListBox20.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(CheckBox362, Panel32, _dendroStructure.Legend.ValueLabels2(n).CustomTitle)

            Case CheckBox41.Name
               Dim n As Integer = _rowClusterIds(CheckedListBox19.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(CheckBox41, Panel37, _dendroStructure.Legend.SymbolLabels(n).CustomTitle)

            Case CheckBoxSlot33.Name
               ' ShowGroups governs two panels at once, so SetDualControlsEnabled is given both
               ' PanelSlot34 and Panel26 along with the box and the setting.
               PlotRenderer3.SetDualControlsEnabled(CheckBoxSlot33, PanelSlot34, Panel26, _dendroStructure.Legend.ShowGroups)

            Case CheckBox76.Name
               Dim n As Integer = _dendroStructure.Legend.GroupOrder(CheckedListBox21.SelectedIndex + 1)
               ' The remaining group-label options (custom font, label, layout and size) resolve
               ' their entry through GroupOrder in the same way as the branches above.
               PlotRenderer3.ToggleControlAndFlag(CheckBox76, Panel100, _dendroStructure.Legend.GroupLabels(n).CustomFont)

            Case CheckBox74.Name
               Dim n As Integer = _dendroStructure.Legend.GroupOrder(CheckedListBox21.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(CheckBox74, Panel1022, _dendroStructure.Legend.GroupLabels(n).CustomLabel)

            Case CheckBox78.Name
               Dim n As Integer = _dendroStructure.Legend.GroupOrder(CheckedListBox21.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(CheckBox78, Panel98, _dendroStructure.Legend.GroupLabels(n).CustomLayout)

            Case CheckBoxSlot29.Name
               Dim n As Integer = _dendroStructure.Legend.GroupOrder(CheckedListBox21.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot29, PanelSlot30, _dendroStructure.Legend.GroupLabels(n).CustomSize)

            Case CheckBox42.Name
               Dim n As Integer = _vLabIndexMap(CheckedListBox20.SelectedIndex + 1)
               ' The custom font, layout, width and length options for value labels resolve their
               ' entry through _vLabIndexMap.
               PlotRenderer3.ToggleControlAndFlag(CheckBox42, VLabCustomFontPanel, _dendroStructure.Legend.ValueLabels2(n).CustomFont)

            Case CheckBox35.Name
               Dim n As Integer = _vLabIndexMap(CheckedListBox20.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(CheckBox35, Panel6, _dendroStructure.Legend.ValueLabels2(n).CustomLayout)

            Case VLabCustomWidthCB.Name
               Dim n As Integer = _vLabIndexMap(CheckedListBox20.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(VLabCustomWidthCB, Panel5, _dendroStructure.Legend.ValueLabels2(n).CustomWidth)

            Case VLabCustomLengthCB.Name
               Dim n As Integer = _vLabIndexMap(CheckedListBox20.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(VLabCustomLengthCB, VLabCustomLengthPanel, _dendroStructure.Legend.ValueLabels2(n).CustomLength)

            Case SLabCustomFontCB.Name
               Dim n As Integer = _rowClusterIds(CheckedListBox19.SelectedIndex + 1)
               ' The custom font, layout and size options for symbol labels resolve their entry
               ' through _rowClusterIds.
               PlotRenderer3.ToggleControlAndFlag(SLabCustomFontCB, Panel13, _dendroStructure.Legend.SymbolLabels(n).CustomFont)

            Case SLabCustomLayoutCB.Name
               Dim n As Integer = _rowClusterIds(CheckedListBox19.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(SLabCustomLayoutCB, Panel122, _dendroStructure.Legend.SymbolLabels(n).CustomLayout)

            Case CheckBoxSlot38.Name
               Dim n As Integer = _rowClusterIds(CheckedListBox19.SelectedIndex + 1)
               PlotRenderer3.ToggleControlAndFlag(CheckBoxSlot38, PanelSlot35, _dendroStructure.Legend.SymbolLabels(n).CustomSize)

            Case CheckBox162.Name
               ' Title1 and Title2 are indexed 0 to 3, with one Active setting per slot. As with
               ' the axes, the pairing of box to index comes only from these branches.
               PlotRenderer3.ToggleControlAndFlag(CheckBox162, PanelNC8, _dendroStructure.Labs.Title1(2).Active)

            Case CheckBox20.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox20, PanelNC7, _dendroStructure.Labs.Title2(2).Active)

            Case CheckBox24.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox24, PanelNC6, _dendroStructure.Labs.Title1(3).Active)

            Case CheckBox23.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox23, PanelNC5, _dendroStructure.Labs.Title2(3).Active)

            Case Title1Item0CB.Name
               PlotRenderer3.ToggleControlAndFlag(Title1Item0CB, PanelNC4, _dendroStructure.Labs.Title1(0).Active)

            Case Title2Item0CB.Name
               PlotRenderer3.ToggleControlAndFlag(Title2Item0CB, PanelNC3, _dendroStructure.Labs.Title2(0).Active)

            Case Title1Item1CB.Name
               PlotRenderer3.ToggleControlAndFlag(Title1Item1CB, PanelNC10, _dendroStructure.Labs.Title1(1).Active)

            Case Title2Item1CB.Name
               PlotRenderer3.ToggleControlAndFlag(Title2Item1CB, PanelNC9, _dendroStructure.Labs.Title2(1).Active)

            Case CheckBox03.Name
               ' The gradient-legend options are stored on _dendroStructure.GL. The frame option
               ' is paired with SplitButton25 rather than a panel.
               PlotRenderer3.ToggleControlAndFlag(CheckBox03, PanelNc24, _dendroStructure.GL.ShowGradientLegend)

            Case CheckBox01.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox01, SplitButton25, _dendroStructure.GL.ShowFrame)

            Case CheckBoxNc46.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBoxNc46, PanelNc47, _dendroStructure.GL.ShowTitle)

            Case CheckBox02.Name
               PlotRenderer3.ToggleControlAndFlag(CheckBox02, PanelNc30, _dendroStructure.GL.ShowLabels)

            Case Else
               ' Boxes not listed above change no setting in this handler, but they still fall
               ' through to StartBackgroundWork below.
               CB = DirectCast(sender, CheckBoxNC)
               CBName = CB.Name

         End Select

         ' This call sits after the Select, inside the initialization guard, so it runs once after
         ' each handled event, whichever branch was taken.
         StartBackgroundWork()
      End If

   End Sub

End Class
End Namespace
