' Handles the CheckedChanged event shared by the histogram form's checkboxes, turning each click
' into a change on the _histogram model and then starting a background redraw. The sender's Name
' picks one case, and most cases pass the checkbox, its companion panel and the model flag it
' governs to a PlotRenderer3 helper; a few pass only the checkbox and flag, or two panels. Some
' cases then keep dependent state in step by refreshing the line list, updating the axis controls,
' recomputing extra grid lines or copying one flag onto another. Legend label cases first map the
' variable chosen in a combo box to a label slot. Nothing is changed or redrawn until _initialized
' is set.
Imports Reporting


Namespace ZENDEZO
Partial Public NotInheritable Class HistogramFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The signature fits the standard EventHandler shape so one handler can be wired to many
    ''' checkboxes. d is the sender and must be a CheckBox, because the CType below throws
    ''' InvalidCastException for any other type; e is never read. Setting Checked from code also
    ''' raises CheckedChanged, so while _initialized is False the guard returns before any model
    ''' field changes or a redraw starts.
    ''' </summary>
    Private Sub OnOptionCheckedChanged(d As Object, e As EventArgs)
        'Updates the options and the user interface based upon changes in the specified checkbox.

        If Not _initialized Then Exit Sub

        ' Each index local is assigned only in its own case and read once right afterwards, so
        ' none of them carries a value from one event to the next.
        Dim CurrentComponentName As String
        Dim TNewColumnIndex As Integer
        Dim VNewColumnIndex As Integer
        Dim TVertSpaceIndex As Integer
        Dim VVertSpaceIndex As Integer
        Dim TCustomTitleIndex As Integer
        Dim VCustomTitleIndex As Integer
        Dim TCustomFontIndex As Integer
        Dim TByGroupsIndex As Integer
        Dim TCustomLayoutIndex As Integer
        Dim TCustomWidthIndex As Integer
        Dim TCustomLengthIndex As Integer
        Dim VCustomFontIndex As Integer
        Dim VCustomLayoutIndex As Integer
        Dim VCustomWidthIndex As Integer
        Dim VCustomLengthIndex As Integer

        ' Dispatch goes by Name rather than by reference. Select Case takes the first case whose
        ' Name equals this one. A checkbox whose Name matches no case changes nothing in the model
        ' but still reaches the redraw at the end.
        CurrentComponentName = CType(d, CheckBox).Name

        Select Case CurrentComponentName
            Case CheckBoxHist_Cumulative.Name
                ' Cumulative scaling uses SetFlagFromCheckBox, which takes no panel, so only the
                ' checkbox and the HistoParameters flag are passed and no follow-up call is made.
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxHist_Cumulative, _histogram.HistoParameters.CumulativeScale)

            Case CheckBoxHist_ActiveFill.Name
                ' Line and fill toggles for the plotted series (the histogram bars, DTraceLine,
                ' FreqPoly, Normal and the horizontal mean line) are each followed by
                ' RefreshLineList. The call comes after the toggle so that it sees the new
                ' ActiveLine or ActiveFill value.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHist_ActiveFill, PanelHist_ActiveFill, _histogram.HistoParameters.Histo.ActiveFill)
                RefreshLineList()

            Case CheckBoxHist_ActiveLine.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHist_ActiveLine, PanelHist_ActiveLine, _histogram.HistoParameters.Histo.ActiveLine)
                RefreshLineList()

            Case CheckBoxHor_InteriorLines.Name
                ' Interior lines are a plain HistoParameters flag set from the checkbox, with no
                ' companion panel and no follow-up call.
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxHor_InteriorLines, _histogram.HistoParameters.InteriorLines)

            Case CheckBoxVert_ActiveLine.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_ActiveLine, PanelVert_ActiveLine, _histogram.DTraceLine.ActiveLine)
                RefreshLineList()

            Case CheckBoxVert_ActiveFill.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_ActiveFill, PanelVert_ActiveFill, _histogram.DTraceLine.ActiveFill)
                RefreshLineList()

            Case CheckBoxFreq_ActiveLine.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxFreq_ActiveLine, PanelFreq_ActiveLine, _histogram.FreqPoly.ActiveLine)
                RefreshLineList()

            Case CheckBoxFreq_ActiveFill.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxFreq_ActiveFill, PanelFreq_ActiveFill, _histogram.FreqPoly.ActiveFill)
                RefreshLineList()

            Case CheckBoxNorm_ActiveLine.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNorm_ActiveLine, PanelNorm_ActiveLine, _histogram.Normal.ActiveLine)
                RefreshLineList()

            Case CheckBoxNorm_ActiveFill.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxNorm_ActiveFill, PanelNorm_ActiveFill, _histogram.Normal.ActiveFill)
                RefreshLineList()

            Case CheckBoxHor_MeanLine.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_MeanLine, PanelHor_MeanLine, _histogram.MeanLineHort.ActiveLine)
                RefreshLineList()

            Case CheckBoxPnt_ShowBackgroundFrame.Name
                ' The three background and interior flags live on PlotDataSet, and the only work
                ' after the toggle is the shared redraw at the end.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxPnt_ShowBackgroundFrame, PanelPnt_ShowBackgroundFrame, _histogram.PlotDataSet.ShowBackgroundFrame)

            Case CheckBoxPnt_ShowBackgroundFill.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxPnt_ShowBackgroundFill, PanelPnt_ShowBackgroundFill, _histogram.PlotDataSet.ShowBackgroundFill)

            Case CheckBoxPnt_ShowInteriorFill.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxPnt_ShowInteriorFill, PanelPnt_ShowInteriorFill, _histogram.PlotDataSet.ShowInteriorFill)

            Case CheckBoxHor_LabelsActive.Name
                ' For the label, axis, axis line, reference line, reference area, label name and
                ' tick cases, Hor checkboxes use Axis entries 0 and 2 and Vert checkboxes use
                ' entries 1 and 3. For example, CheckBoxHor_LabelsActive sets Axis(0).Label.Active
                ' and CheckBoxHor_AxisActive sets Axis(2).Label.Active.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_LabelsActive, PanelHor_LabelsActive, _histogram.Axis(0).Label.Active)

            Case CheckBoxVert_LabelsActive.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_LabelsActive, PanelVert_LabelsActive, _histogram.Axis(1).Label.Active)

            Case CheckBoxHor_AxisActive.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_AxisActive, PanelHor_AxisActive, _histogram.Axis(2).Label.Active)

            Case CheckBoxVert_AxisActive.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_AxisActive, PanelVert_AxisActive, _histogram.Axis(3).Label.Active)

            Case CheckBoxHor_AxisLineActive.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_AxisLineActive, PanelHor_AxisLineActive, _histogram.Axis(0).Line.Active)

            Case CheckBoxVert_AxisLineActive.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_AxisLineActive, PanelVert_AxisLineActive, _histogram.Axis(1).Line.Active)

            Case CheckBoxHor_RefLinesActive.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_RefLinesActive, PanelHor_RefLinesActive, _histogram.Axis(2).Line.Active)

            Case CheckBoxVert_RefLinesActive.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_RefLinesActive, PanelVert_RefLinesActive, _histogram.Axis(3).Line.Active)

            Case CheckBoxHor_AxisRefArea.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_AxisRefArea, PanelHor_AxisRefArea, _histogram.Axis(0).Ref.Active)
                ' Ref.Label.Active is copied from Ref.Active only after the toggle, so the
                ' reference label follows the area's new state. If these two lines were swapped,
                ' the label would take the old value.
                _histogram.Axis(0).Ref.Label.Active = _histogram.Axis(0).Ref.Active
                ' Reference, tick and grid changes on the Axis entries are followed by
                ' UpdateAxisControls, after the flag has been written.
                UpdateAxisControls()

            Case CheckBoxVert_AxisRefArea.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_AxisRefArea, PanelVert_AxisRefArea, _histogram.Axis(1).Ref.Active)
                _histogram.Axis(1).Ref.Label.Active = _histogram.Axis(1).Ref.Active
                UpdateAxisControls()

            Case CheckBoxHor_LabelNames.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_LabelNames, PanelHor_LabelNames, _histogram.Axis(2).Ref.Active)
                ' Same pairing as the reference area cases, applied to Axis entry 2 for the
                ' horizontal label names.
                _histogram.Axis(2).Ref.Label.Active = _histogram.Axis(2).Ref.Active
                UpdateAxisControls()

            Case CheckBoxVert_LabelNames.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_LabelNames, PanelVert_LabelNames, _histogram.Axis(3).Ref.Active)
                _histogram.Axis(3).Ref.Label.Active = _histogram.Axis(3).Ref.Active
                UpdateAxisControls()

            Case CheckBoxHor_AxisTicksMajor.Name
                ' Major ticks use Axis entries 0 and 1 and tick lines use entries 2 and 3. The
                ' minor tick cases further down follow the same split on TickMinor.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_AxisTicksMajor, PanelHor_AxisTicksMajor, _histogram.Axis(0).TickMajor.Active)
                UpdateAxisControls()

            Case CheckBoxVert_AxisTicksMajor.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_AxisTicksMajor, PanelVert_AxisTicksMajor, _histogram.Axis(1).TickMajor.Active)
                UpdateAxisControls()

            Case CheckBoxHor_TickLine.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_TickLine, PanelHor_TickLine, _histogram.Axis(2).TickMajor.Active)
                UpdateAxisControls()

            Case CheckBoxVert_TickLine.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_TickLine, PanelVert_TickLine, _histogram.Axis(3).TickMajor.Active)
                UpdateAxisControls()

            Case CheckBoxHor_AxisTicksMinor.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_AxisTicksMinor, PanelHor_AxisTicksMinor, _histogram.Axis(0).TickMinor.Active)
                UpdateAxisControls()

            Case CheckBoxVert_AxisTicksMinor.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_AxisTicksMinor, PanelVert_AxisTicksMinor, _histogram.Axis(1).TickMinor.Active)
                UpdateAxisControls()

            Case CheckBoxHor_TickLineMinor.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_TickLineMinor, PanelHor_TickLineMinor, _histogram.Axis(2).TickMinor.Active)
                UpdateAxisControls()

            Case CheckBoxVert_TickLineMinor.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_TickLineMinor, PanelVert_TickLineMinor, _histogram.Axis(3).TickMinor.Active)
                UpdateAxisControls()

            Case CheckBoxHor_Grid_Hort.Name
                ' These two cases call ToggleControlFlag, a different PlotRenderer3 helper from
                ' ToggleControlAndFlag. They act on the BorderBoxHort and BorderDotHort objects
                ' rather than on an Axis entry, and no follow-up call is made.
                PlotRenderer3.ToggleControlFlag(CheckBoxHor_Grid_Hort, PanelHor_Grid_Hort, _histogram.BorderBoxHort.Active)

            Case CheckBoxVert_Grid_Hort.Name
                PlotRenderer3.ToggleControlFlag(CheckBoxVert_Grid_Hort, PanelVert_Grid_Hort, _histogram.BorderDotHort.Active)

            Case CheckBoxHor_GridMajorLines.Name
                ' Each grid line case names its own Axis entry and GridMajor or GridMinor flag, so
                ' check the exact pair here before changing one; they do not follow the 0/1 and
                ' 2/3 split used above.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_GridMajorLines, PanelHor_GridMajorLines, _histogram.Axis(3).GridMajor.Active)
                UpdateAxisControls()

            Case CheckBoxVert_GridMajorLines.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_GridMajorLines, PanelVert_GridMajorLines, _histogram.Axis(3).GridMinor.Active)
                UpdateAxisControls()

            Case CheckBoxHor_GridMinorLines.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_GridMinorLines, PanelHor_GridMinorLines, _histogram.Axis(0).GridMajor.Active)
                UpdateAxisControls()

            Case CheckBoxVert_GridMinorLines.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_GridMinorLines, PanelVert_GridMinorLines, _histogram.Axis(0).GridMinor.Active)
                UpdateAxisControls()

            Case CheckBoxHor_AddRefLine.Name
                ' The reference line checkboxes drive slot 1 of GridLine1 (Hor) and GridLine2
                ' (Vert), and the dot line checkboxes below drive slot 0.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_AddRefLine, PanelHor_AddRefLine, _histogram.GridLine1(1).Active)
                ' After any of the four grid line flags changes, BuildExtraLines is given all four
                ' lines together with NumExtraLines, ExtraLines and ExtraLineAddEnds. It therefore
                ' works from the flag just toggled along with the current state of the other
                ' three, and it has to follow the toggle to see the new value.
                PlotFormFactory.BuildExtraLines(_histogram.NumExtraLines, _histogram.ExtraLines, _histogram.ExtraLineAddEnds, _histogram.GridLine1(0), _histogram.GridLine2(0), _histogram.GridLine1(1), _histogram.GridLine2(1))

            Case CheckBoxVert_AddRefLine.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_AddRefLine, PanelVert_AddRefLine, _histogram.GridLine2(1).Active)
                PlotFormFactory.BuildExtraLines(_histogram.NumExtraLines, _histogram.ExtraLines, _histogram.ExtraLineAddEnds, _histogram.GridLine1(0), _histogram.GridLine2(0), _histogram.GridLine1(1), _histogram.GridLine2(1))

            Case CheckBoxHor_GridDotLineActive.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_GridDotLineActive, PanelHor_GridDotLineActive, _histogram.GridLine1(0).Active)
                PlotFormFactory.BuildExtraLines(_histogram.NumExtraLines, _histogram.ExtraLines, _histogram.ExtraLineAddEnds, _histogram.GridLine1(0), _histogram.GridLine2(0), _histogram.GridLine1(1), _histogram.GridLine2(1))

            Case CheckBoxVert_GridDotLineActive.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_GridDotLineActive, PanelVert_GridDotLineActive, _histogram.GridLine2(0).Active)
                PlotFormFactory.BuildExtraLines(_histogram.NumExtraLines, _histogram.ExtraLines, _histogram.ExtraLineAddEnds, _histogram.GridLine1(0), _histogram.GridLine2(0), _histogram.GridLine1(1), _histogram.GridLine2(1))

            Case CheckBoxShowLegend.Name
                ' Showing the legend as a whole is a plain flag with no panel. The legend's label,
                ' second label, frame and fill cases below each also toggle a companion panel.
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxShowLegend, _histogram.Legend.Active)

            Case CheckBoxLegendLabelsActive.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxLegendLabelsActive, PanelLegendLabelsActive, _histogram.Legend.Label.Active)

            Case CheckBoxShowLegendLabel2.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxShowLegendLabel2, PanelShowLegendLabel2, _histogram.Legend.Label2.Active)

            Case CheckBoxShowLegendFrame.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxShowLegendFrame, PanelShowLegendFrame, _histogram.Legend.ShowFrame)

            Case CheckBoxShowLegendFill.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxShowLegendFill, PanelShowLegendFill, _histogram.Legend.ShowFill)

            Case CheckBoxHor_NewRows.Name
                ' The combo box position is shifted by one before it indexes _tLabIndexes, and the
                ' stored value is then used as the TextLabels slot. For example, with the third
                ' item selected, SelectedIndex is 2, so slot _tLabIndexes(3) is used. With nothing
                ' selected, SelectedIndex is -1 and _tLabIndexes(0) is read.
                TNewColumnIndex = _tLabIndexes(ComboBoxHor_VarsIndex.SelectedIndex + 1)
                ' Only the NewColumn flag of the currently selected text label changes. Other
                ' labels keep their own settings until they are selected and toggled.
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxHor_NewRows, _histogram.Legend.TextLabels(TNewColumnIndex).NewColumn)

            Case CheckBoxVert_NewRows.Name
                ' Vert legend cases use the same shift-by-one lookup, but through _vLabIndexes and
                ' ComboBoxVert_VarsIndex, and they write into ValueLabels2 instead of TextLabels.
                VNewColumnIndex = _vLabIndexes(ComboBoxVert_VarsIndex.SelectedIndex + 1)
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxVert_NewRows, _histogram.Legend.ValueLabels2(VNewColumnIndex).NewColumn)

            Case CheckBoxHor_ShowVertSpace.Name
                TVertSpaceIndex = _tLabIndexes(ComboBoxHor_VarsIndex.SelectedIndex + 1)
                ' From here on, each per-label case repeats the lookup from its combo box at the
                ' moment of the click, so the label changed is whichever one is selected when the
                ' box is checked.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_ShowVertSpace, PanelHor_ShowVertSpace, _histogram.Legend.TextLabels(TVertSpaceIndex).ShowVertSpace)

            Case CheckBoxVert_ShowVertSpace.Name
                VVertSpaceIndex = _vLabIndexes(ComboBoxVert_VarsIndex.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_ShowVertSpace, PanelVert_ShowVertSpace, _histogram.Legend.ValueLabels2(VVertSpaceIndex).ShowVertSpace)

            Case CheckBoxHor_CustomTitle.Name
                TCustomTitleIndex = _tLabIndexes(ComboBoxHor_VarsIndex.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_CustomTitle, PanelHor_CustomTitle, _histogram.Legend.TextLabels(TCustomTitleIndex).CustomTitle)

            Case CheckBoxVert_CustomTitle.Name
                VCustomTitleIndex = _vLabIndexes(ComboBoxVert_VarsIndex.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_CustomTitle, PanelVert_CustomTitle, _histogram.Legend.ValueLabels2(VCustomTitleIndex).CustomTitle)

            Case CheckBoxHor_ShowGroups.Name
                ' Show groups is the one case that passes two panels, PanelHor_ShowGroups and
                ' PanelHor_ShowGroupsLabelDist, to SetDualControlsEnabled along with the
                ' Legend.ShowGroups flag. It uses no label index.
                PlotRenderer3.SetDualControlsEnabled(CheckBoxHor_ShowGroups, PanelHor_ShowGroups, PanelHor_ShowGroupsLabelDist, _histogram.Legend.ShowGroups)

            Case CheckBoxHor_CustomFont.Name
                TCustomFontIndex = _tLabIndexes(ComboBoxHor_VarsIndex.SelectedIndex + 1)
                ' The custom font, by groups, layout, width and length flags are per label. Hor
                ' cases index TextLabels through _tLabIndexes, and the Vert cases further down
                ' index ValueLabels2 through _vLabIndexes.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_CustomFont, PanelHor_CustomFont, _histogram.Legend.TextLabels(TCustomFontIndex).CustomFont)

            Case CheckBoxHor_ShowByGroups.Name
                TByGroupsIndex = _tLabIndexes(ComboBoxHor_VarsIndex.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_ShowByGroups, PanelHor_ShowByGroups, _histogram.Legend.TextLabels(TByGroupsIndex).ShowByGroups)

            Case CheckBoxHor_CustomLayout.Name
                TCustomLayoutIndex = _tLabIndexes(ComboBoxHor_VarsIndex.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_CustomLayout, PanelHor_CustomLayout, _histogram.Legend.TextLabels(TCustomLayoutIndex).CustomLayout)

            Case CheckBoxHor_CustomWidth.Name
                TCustomWidthIndex = _tLabIndexes(ComboBoxHor_VarsIndex.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_CustomWidth, PanelHor_CustomWidth, _histogram.Legend.TextLabels(TCustomWidthIndex).CustomWidth)

            Case CheckBoxHor_CustomLength.Name
                TCustomLengthIndex = _tLabIndexes(ComboBoxHor_VarsIndex.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_CustomLength, PanelHor_CustomLength, _histogram.Legend.TextLabels(TCustomLengthIndex).CustomLength)

            Case CheckBoxVert_CustomFont.Name
                VCustomFontIndex = _vLabIndexes(ComboBoxVert_VarsIndex.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_CustomFont, PanelVert_CustomFont, _histogram.Legend.ValueLabels2(VCustomFontIndex).CustomFont)

            Case CheckBoxVert_CustomLayout.Name
                VCustomLayoutIndex = _vLabIndexes(ComboBoxVert_VarsIndex.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_CustomLayout, PanelVert_CustomLayout, _histogram.Legend.ValueLabels2(VCustomLayoutIndex).CustomLayout)

            Case CheckBoxVert_CustomWidth.Name
                VCustomWidthIndex = _vLabIndexes(ComboBoxVert_VarsIndex.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_CustomWidth, PanelVert_CustomWidth, _histogram.Legend.ValueLabels2(VCustomWidthIndex).CustomWidth)

            Case CheckBoxVert_CustomLength.Name
                VCustomLengthIndex = _vLabIndexes(ComboBoxVert_VarsIndex.SelectedIndex + 1)
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_CustomLength, PanelVert_CustomLength, _histogram.Legend.ValueLabels2(VCustomLengthIndex).CustomLength)

            Case CheckBoxHor_Title.Name
                ' Title1 holds the Hor titles and Title2 the Vert ones. In these cases slot 2 is
                ' toggled by the title checkbox, slot 3 by the title font checkbox, slot 0 by the
                ' group title checkbox and slot 1 by the group font checkbox.
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_Title, PanelHor_Title, _histogram.Labs.Title1(2).Active)

            Case CheckBoxVert_Title.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_Title, PanelVert_Title, _histogram.Labs.Title2(2).Active)

            Case CheckBoxHor_Title_Font.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_Title_Font, PanelHor_Title_Font, _histogram.Labs.Title1(3).Active)

            Case CheckBoxVert_Title_Font.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_Title_Font, PanelVert_Title_Font, _histogram.Labs.Title2(3).Active)

            Case CheckBoxHor_GroupTitle.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_GroupTitle, PanelHor_GroupTitle, _histogram.Labs.Title1(0).Active)

            Case CheckBoxVert_GroupTitle.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_GroupTitle, PanelVert_GroupTitle, _histogram.Labs.Title2(0).Active)

            Case CheckBoxHor_Group_Font.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxHor_Group_Font, PanelHor_Group_Font, _histogram.Labs.Title1(1).Active)

            Case CheckBoxVert_Group_Font.Name
                PlotRenderer3.ToggleControlAndFlag(CheckBoxVert_Group_Font, PanelVert_Group_Font, _histogram.Labs.Title2(1).Active)

            Case CheckBoxExtBound1.Name
                ' _exGroupsChanged is set to 1 before XIntsOnly is written, recording that the
                ' extent settings were touched. The field is not reset anywhere in this method.
                _exGroupsChanged = 1
                PlotRenderer3.SetFlagFromCheckBox(CheckBoxExtBound1, _histogram.ExtentLimits.XIntsOnly)

        End Select

        ' Every event that passes the initialization guard reaches this call, whichever case ran
        ' or if none matched. As a result, each model change above is followed by one background
        ' redraw, started only after any follow-up call has finished.
        StartBackgroundRedraw()

    End Sub

End Class
End Namespace
