Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Shared Value-changed handler for every SpinBoxNC on the form. The sender must be a SpinBoxNC,
  ''' or the cast below throws InvalidCastException. Each change writes one setting into _violinPlot
  ''' and then redraws.
  ''' </summary>
  Private Sub OnSettingValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Dim vnum As Integer
    Dim i, j As Integer
    'This event handler is called when any SpinBoxNC control's value changes.

    'If called we will now make sure we are allowed to process this event
    If _isReady = False Then Exit Sub

    ' Controls are matched by Name, so every control wired here needs a distinct Name. If two
    ' share one, only the first matching Case ever runs. A name with no Case changes nothing but
    ' still reaches the redraw at the end.
    Select Case CType(sender, RenlevoControls.SpinBoxNC).Name

      '*****************Group A
      Case SpinBox28.Name 'Group A - This control is used to set the Rotation value of the comment
        ' Rotation and both shifts are stored per layout type, so an edit applies only to the
        ' comment's current LayType. The list is 0-based and the comment index is one higher. With
        ' nothing selected, SelectedIndex is -1 and index 0 is used.
        vnum = _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).LayType
        _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).Rotation(vnum) = SpinBox28.Value

      Case SpinBox322.Name 'Group A - This control is used to set the Shift value: Vertical
        vnum = _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).LayType
        _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).ShiftV(vnum) = SpinBox322.Value

      Case SpinBox34.Name 'Group A - This control is used to set the Shift value: Horizontal
        vnum = _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).LayType
        _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).ShiftH(vnum) = SpinBox34.Value

        '******************Group B
      Case AxisMinSpinBox.Name 'Group B - This control sets the width of the plot data
        _violinPlot.PD.DataWidth = AxisMinSpinBox.Value

      Case AxisMaxSpinBox.Name 'Group B - This control sets the height of the plot data
        _violinPlot.PD.DataHeight = AxisMaxSpinBox.Value

        '******************Group C
      Case SpinBox18.Name 'Group C - This control is used to set Percent Width for Box Plots
        _violinPlot.Box.PercentWidth = SpinBox18.Value

      Case SpinBox29.Name 'Group C - This control is used to set Percent Width for Error Bars
        _violinPlot.ErrBar.PercentWidth = SpinBox29.Value

      Case SpinBox52.Name 'Group C - This control is used to set Percent Width for Crossbars
        _violinPlot.ErrBar.CrossbarPercentWidth = SpinBox52.Value

      Case SpinBox43.Name 'Group C - This control is used to set Percent Width for the Density
        _violinPlot.Density.PercentWidth = SpinBox43.Value

      Case SpinBox10.Name 'Group C - This control is used to set Percent Width for Histograms
        _violinPlot.HP.PercentWidth = SpinBox10.Value

      Case SpinBox36.Name 'Group C - This control is used to set Percent Width for PTiles
        _violinPlot.PTile.PercentWidth = SpinBox36.Value

      Case SpinBox14.Name 'Group C - This control is used to set Percent Jitter for Box plots
        _violinPlot.Box.PercentJitterWidth = SpinBox14.Value

      Case SpinBox15.Name 'Group C - This control is used to set Percent Jitter for Raw data
        _violinPlot.ErrBar.RawDataPercentJitter = SpinBox15.Value

        '**************Group D
      Case SpinBox442.Name 'Group D - This control sets the first inside margin of the legend.
        _violinPlot.Legend.MarginInside(0) = SpinBox442.Value

      Case SpinBox432.Name 'Group D - This control sets the second inside margin of the legend.
        _violinPlot.Legend.MarginInside(1) = SpinBox432.Value

      Case SpinBox422.Name 'Group D - This control sets the third inside margin of the legend.
        _violinPlot.Legend.MarginInside(2) = SpinBox422.Value

      Case SpinBox41.Name 'Group D - This control sets the fourth inside margin of the legend.
        _violinPlot.Legend.MarginInside(3) = SpinBox41.Value

      Case SpinBox40.Name 'Group D - This control sets the inside margin between columns
        _violinPlot.Legend.MarginInsideBetweenColumns = SpinBox40.Value

      Case SpinBox03.Name 'Group D - This control sets the margin between row sections
        _violinPlot.Legend.MarginBetweenRowSections = SpinBox03.Value

      Case SpinBox022.Name 'Group D - This control sets the inside margin between symbol and text
        _violinPlot.Legend.MarginInsideBetweenSymText = SpinBox022.Value

        '***************************Group E
      Case QuantitySpinBox.Name 'Group E - This control is used to set the first outside margin of the legend.
        _violinPlot.Legend.Margin(0) = QuantitySpinBox.Value

      Case SpinBox32.Name 'Group E - This control is used to set the second outside margin of the legend.
        _violinPlot.Legend.Margin(1) = SpinBox32.Value

      Case SpinBox352.Name 'Group E - This control is used to set the third outside margin of the legend.
        _violinPlot.Legend.Margin(2) = SpinBox352.Value

      Case SpinBox382.Name 'Group E - This control is used to set the fourth outside margin of the legend.
        _violinPlot.Legend.Margin(3) = SpinBox382.Value

        '***************************Group F
      Case SpinBox232.Name 'Group F - This control sets the spacing after the legend.
        _violinPlot.Legend.SpacingAfter = SpinBox232.Value

      Case SpinBox25.Name 'Group F - This control sets the spacing before the legend.
        _violinPlot.Legend.SpacingBefore = SpinBox25.Value

      Case SmoothingSpinBox.Name 'Group F - This control sets the vertical shift of the legend.
        _violinPlot.Legend.ShiftV = SmoothingSpinBox.Value

      Case KernelWidthSpinBox.Name 'Group F - This control sets the horizontal shift of the legend.
        _violinPlot.Legend.ShiftH = KernelWidthSpinBox.Value

      Case SpinBox012.Name 'Symbol legend symbol size
        ' Entry 0 is written by this control. The selected-item controls reach entries only
        ' through the index maps.
        _violinPlot.Legend.SymbolLabels(0).SymbolSize = SpinBox012.Value

      Case GetSpinBox02().Name 'Symbol legend symbol size of the selected item
        ' _sLabIndexMap turns a list position into a label index, so list order need not match
        ' label order. Index 0 here depends on the map, not on the list position.
        _violinPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox01().SelectedIndex + 1)).SymbolSize = GetSpinBox02().Value

      Case SpinBox76.Name 'Group legend symbol size
        _violinPlot.Legend.GroupLabels(0).SymbolSize = SpinBox76.Value

      Case SpinBox27.Name 'Group legend symbol size of the selected group
        ' GroupOrder turns the displayed position into the group index. Group labels are written
        ' through that index, never through the list position itself.
        i = _violinPlot.Legend.GroupOrder(GetCheckList1().SelectedIndex + 1)
        _violinPlot.Legend.GroupLabels(i).SymbolSize = SpinBox27.Value

      Case SpinBox1.Name 'Group legend vertical space of the selected group
        j = _violinPlot.Legend.GroupOrder(GetCheckList1().SelectedIndex + 1)
        _violinPlot.Legend.GroupLabels(j).VerticalSpace = SpinBox1.Value

      Case SpinBoxSlot31.Name 'Text legend vertical space of the selected item
        _violinPlot.Legend.TextLabels(_tLabIndexMap(GetCheckedListBoxSlot24().SelectedIndex + 1)).VerticalSpace = SpinBoxSlot31.Value

      Case SpinBox38.Name 'Value legend vertical space of the selected item
        _violinPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList01().SelectedIndex + 1)).VerticalSpace = SpinBox38.Value

      Case SpinBox01.Name 'Symbol legend vertical space of the selected item
        _violinPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox01().SelectedIndex + 1)).VerticalSpace = SpinBox01.Value
        '
        '**************Group G
      Case WidthSpinBox.Name 'Box plot legend symbol size
        ' _bpLabIndexMap for the selected item works the same way as the symbol and text maps
        ' above.
        _violinPlot.LegendBP.Lab(0).SymbolSize = WidthSpinBox.Value

      Case HeightSpinBox.Name 'Box plot legend line width of the selected item
        _violinPlot.LegendBP.Lab(_bpLabIndexMap(GroupsListBox.SelectedIndex + 1)).Width = HeightSpinBox.Value

      Case SpinBoxSlot47.Name 'Text legend line width
        _violinPlot.Legend.TextLabels(0).Width = SpinBoxSlot47.Value

      Case SpinBoxSlot35.Name 'Text legend line width of the selected item
        _violinPlot.Legend.TextLabels(_tLabIndexMap(GetCheckedListBoxSlot24().SelectedIndex + 1)).Width = SpinBoxSlot35.Value

      Case SpinBoxSlot49.Name 'Text legend line length
        _violinPlot.Legend.TextLabels(0).Length = SpinBoxSlot49.Value

      Case SpinBoxSlot34.Name 'Text legend line length of the selected item
        _violinPlot.Legend.TextLabels(_tLabIndexMap(GetCheckedListBoxSlot24().SelectedIndex + 1)).Length = SpinBoxSlot34.Value

      Case SpinBox92.Name 'Value legend line width
        _violinPlot.Legend.ValueLabels2(0).Width = SpinBox92.Value

      Case SpinBox5.Name 'Value legend line width of the selected item
        _violinPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList01().SelectedIndex + 1)).Width = SpinBox5.Value

      Case SpinBox11.Name 'Value legend line length
        _violinPlot.Legend.ValueLabels2(0).Length = SpinBox11.Value

      Case SpinBox45.Name 'Value legend line length of the selected item
        _violinPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList01().SelectedIndex + 1)).Length = SpinBox45.Value

      Case SpinBoxNCSlot52.Name 'Plot data margin
        ' The margin slots are not filled in control-name order. This control writes 2, the next
        ' writes 3, then 0 and 1. Keep each index with its control when renaming.
        _violinPlot.PD.Margin(2) = SpinBoxNCSlot52.Value

      Case SpinBoxNCSlot53.Name 'Plot data margin
        _violinPlot.PD.Margin(3) = SpinBoxNCSlot53.Value

      Case SpinBoxNCSlot55.Name 'Plot data margin
        _violinPlot.PD.Margin(0) = SpinBoxNCSlot55.Value

      Case SpinBoxNCSlot54.Name 'Plot data margin
        _violinPlot.PD.Margin(1) = SpinBoxNCSlot54.Value

      Case MaximumSpinBox.Name 'Plot data background transparency
        _violinPlot.PD.BackgroundTransparency = MaximumSpinBox.Value

      Case MinimumSpinBox.Name 'Plot data interior transparency
        _violinPlot.PD.InteriorTransparency = MinimumSpinBox.Value

      Case BinCountSpinBox2.Name 'Legend transparency
        _violinPlot.Legend.Transparency = BinCountSpinBox2.Value

      Case ThresholdSpinBox.Name 'Group H - The number of data groups
        ' _customErrorSet is set to 1 whenever the group count changes, before the new count is
        ' stored.
        _customErrorSet = 1
        _violinPlot.Ex.NumGroups = ThresholdSpinBox.Value
      Case GetSpinBox44().Name 'Group H - The number of data subgroups
        ' The subgroup count sets the same _customErrorSet flag as the group count.
        _customErrorSet = 1
        _violinPlot.Ex.NumSubGroups = GetSpinBox44().Value

      Case SpinBoxControl14.Name 'Percentile segment upper boundaries
        ' Segments run from 1 to 15, each with its own control. Changing an upper boundary is
        ' followed by UpdateSegmentLabels, so the labels follow the new boundaries.
        _violinPlot.PTile.Seg(1).UpperBoundary = SpinBoxControl14.Value
        ' Call this after the boundary is stored, so the labels read the new value.
        UpdateSegmentLabels()

      Case SpinBoxControl3.Name
        _violinPlot.PTile.Seg(2).UpperBoundary = SpinBoxControl3.Value
        UpdateSegmentLabels()

      Case SpinBox152.Name
        _violinPlot.PTile.Seg(3).UpperBoundary = SpinBox152.Value
        UpdateSegmentLabels()

      Case SpinBox13.Name
        _violinPlot.PTile.Seg(4).UpperBoundary = SpinBox13.Value
        UpdateSegmentLabels()

      Case SpinBox112.Name
        _violinPlot.PTile.Seg(5).UpperBoundary = SpinBox112.Value
        UpdateSegmentLabels()

      Case SpinBox9.Name
        _violinPlot.PTile.Seg(6).UpperBoundary = SpinBox9.Value
        UpdateSegmentLabels()

      Case SpinBox72.Name
        _violinPlot.PTile.Seg(7).UpperBoundary = SpinBox72.Value
        UpdateSegmentLabels()

      Case SpinBox53.Name
        _violinPlot.PTile.Seg(8).UpperBoundary = SpinBox53.Value
        UpdateSegmentLabels()

      Case SpinBox35.Name
        _violinPlot.PTile.Seg(9).UpperBoundary = SpinBox35.Value
        UpdateSegmentLabels()

      Case SpinBox122.Name
        _violinPlot.PTile.Seg(10).UpperBoundary = SpinBox122.Value
        UpdateSegmentLabels()

      Case SpinBox102.Name
        _violinPlot.PTile.Seg(11).UpperBoundary = SpinBox102.Value
        UpdateSegmentLabels()

      Case SpinBox82.Name
        _violinPlot.PTile.Seg(12).UpperBoundary = SpinBox82.Value
        UpdateSegmentLabels()

      Case SpinBox6.Name
        _violinPlot.PTile.Seg(13).UpperBoundary = SpinBox6.Value
        UpdateSegmentLabels()

      Case SpinBox42.Name
        _violinPlot.PTile.Seg(14).UpperBoundary = SpinBox42.Value
        UpdateSegmentLabels()

      Case SpinBox23.Name
        _violinPlot.PTile.Seg(15).UpperBoundary = SpinBox23.Value
        UpdateSegmentLabels()

      Case SpinBoxControl16.Name 'Percentile segment percent widths
        ' Percent widths do not call UpdateSegmentLabels. Only the boundaries above do.
        _violinPlot.PTile.Seg(1).PercentWidth = SpinBoxControl16.Value

      Case SpinBoxControl5.Name
        _violinPlot.PTile.Seg(2).PercentWidth = SpinBoxControl5.Value

      Case SpinBox16.Name
        _violinPlot.PTile.Seg(3).PercentWidth = SpinBox16.Value

      Case SpinBox142.Name
        _violinPlot.PTile.Seg(4).PercentWidth = SpinBox142.Value

      Case SpinBox12.Name
        _violinPlot.PTile.Seg(5).PercentWidth = SpinBox12.Value

      Case SpinBox103.Name
        _violinPlot.PTile.Seg(6).PercentWidth = SpinBox103.Value

      Case SpinBox8.Name
        _violinPlot.PTile.Seg(7).PercentWidth = SpinBox8.Value

      Case SpinBox63.Name
        _violinPlot.PTile.Seg(8).PercentWidth = SpinBox63.Value

      Case SpinBox4.Name
        _violinPlot.PTile.Seg(9).PercentWidth = SpinBox4.Value

      Case SpinBox2.Name
        _violinPlot.PTile.Seg(10).PercentWidth = SpinBox2.Value

      Case SpinBox113.Name
        _violinPlot.PTile.Seg(11).PercentWidth = SpinBox113.Value

      Case SpinBox93.Name
        _violinPlot.PTile.Seg(12).PercentWidth = SpinBox93.Value

      Case SpinBox7.Name
        _violinPlot.PTile.Seg(13).PercentWidth = SpinBox7.Value

      Case SpinBox54.Name
        _violinPlot.PTile.Seg(14).PercentWidth = SpinBox54.Value

      Case SpinBox3.Name
        _violinPlot.PTile.Seg(15).PercentWidth = SpinBox3.Value

      Case GetSpinBox50().Name 'Histogram maximum uniques
        ' MaxUniques and BinCountIn are passed on as entered. This handler does no range check.
        _violinPlot.HP.MaxUniques = GetSpinBox50().Value

      Case SpinBox26.Name 'Histogram bin count
        _violinPlot.HP.BinCountIn = SpinBox26.Value

    End Select

    ' Runs for every change that passes the _isReady guard, whether or not a Case matched, so each
    ' change triggers exactly one redraw.
    Call RunPlotWorker()
  End Sub

End Class
End Namespace
