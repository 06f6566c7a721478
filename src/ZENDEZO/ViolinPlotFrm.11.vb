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
      Case GetSpinBox28().Name 'Group A - This control is used to set the Rotation value of the comment
        ' Rotation and both shifts are stored per layout type, so an edit applies only to the
        ' comment's current LayType. The list is 0-based and the comment index is one higher. With
        ' nothing selected, SelectedIndex is -1 and index 0 is used.
        vnum = _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).LayType
        _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).Rotation(vnum) = GetSpinBox28().Value

      Case GetSpinBox322().Name 'Group A - This control is used to set the Shift value: Vertical
        vnum = _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).LayType
        _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).ShiftV(vnum) = GetSpinBox322().Value

      Case GetSpinBox34().Name 'Group A - This control is used to set the Shift value: Horizontal
        vnum = _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).LayType
        _violinPlot.Labs.Comments(GetCheckedList04().SelectedIndex + 1).ShiftH(vnum) = GetSpinBox34().Value

        '******************Group B
      Case get_AxisMinSpinBox().Name 'Group B - This control sets the width of the plot data
        _violinPlot.PD.DataWidth = get_AxisMinSpinBox().Value

      Case get_AxisMaxSpinBox().Name 'Group B - This control sets the height of the plot data
        _violinPlot.PD.DataHeight = get_AxisMaxSpinBox().Value

        '******************Group C
      Case GetSpinBox18().Name 'Group C - This control is used to set Percent Width for Box Plots
        _violinPlot.Box.PercentWidth = GetSpinBox18().Value

      Case GetSpinBox29().Name 'Group C - This control is used to set Percent Width for Error Bars
        _violinPlot.ErrBar.PercentWidth = GetSpinBox29().Value

      Case GetSpinBox52().Name 'Group C - This control is used to set Percent Width for Crossbars
        _violinPlot.ErrBar.CrossbarPercentWidth = GetSpinBox52().Value

      Case GetSpinBox43().Name 'Group C - This control is used to set Percent Width for the Density
        _violinPlot.Density.PercentWidth = GetSpinBox43().Value

      Case GetSpinBox10().Name 'Group C - This control is used to set Percent Width for Histograms
        _violinPlot.HP.PercentWidth = GetSpinBox10().Value

      Case GetSpinBox36().Name 'Group C - This control is used to set Percent Width for PTiles
        _violinPlot.PTile.PercentWidth = GetSpinBox36().Value

      Case GetSpinBox14().Name 'Group C - This control is used to set Percent Jitter for Box plots
        _violinPlot.Box.PercentJitterWidth = GetSpinBox14().Value

      Case GetSpinBox15().Name 'Group C - This control is used to set Percent Jitter for Raw data
        _violinPlot.ErrBar.RawDataPercentJitter = GetSpinBox15().Value

        '**************Group D
      Case GetSpinBox442().Name 'Group D - This control sets the first inside margin of the legend.
        _violinPlot.Legend.MarginInside(0) = GetSpinBox442().Value

      Case GetSpinBox432().Name 'Group D - This control sets the second inside margin of the legend.
        _violinPlot.Legend.MarginInside(1) = GetSpinBox432().Value

      Case GetSpinBox422().Name 'Group D - This control sets the third inside margin of the legend.
        _violinPlot.Legend.MarginInside(2) = GetSpinBox422().Value

      Case GetSpinBox41().Name 'Group D - This control sets the fourth inside margin of the legend.
        _violinPlot.Legend.MarginInside(3) = GetSpinBox41().Value

      Case GetSpinBox40().Name 'Group D - This control sets the inside margin between columns
        _violinPlot.Legend.MarginInsideBetweenColumns = GetSpinBox40().Value

      Case GetSpinBox03().Name 'Group D - This control sets the margin between row sections
        _violinPlot.Legend.MarginBetweenRowSections = GetSpinBox03().Value

      Case GetSpinBox022().Name 'Group D - This control sets the inside margin between symbol and text
        _violinPlot.Legend.MarginInsideBetweenSymText = GetSpinBox022().Value

        '***************************Group E
      Case GetQuantitySpinBox().Name 'Group E - This control is used to set the first outside margin of the legend.
        _violinPlot.Legend.Margin(0) = GetQuantitySpinBox().Value

      Case GetSpinBox32().Name 'Group E - This control is used to set the second outside margin of the legend.
        _violinPlot.Legend.Margin(1) = GetSpinBox32().Value

      Case GetSpinBox352().Name 'Group E - This control is used to set the third outside margin of the legend.
        _violinPlot.Legend.Margin(2) = GetSpinBox352().Value

      Case GetSpinBox382().Name 'Group E - This control is used to set the fourth outside margin of the legend.
        _violinPlot.Legend.Margin(3) = GetSpinBox382().Value

        '***************************Group F
      Case GetSpinBox232().Name 'Group F - This control sets the spacing after the legend.
        _violinPlot.Legend.SpacingAfter = GetSpinBox232().Value

      Case GetSpinBox25().Name 'Group F - This control sets the spacing before the legend.
        _violinPlot.Legend.SpacingBefore = GetSpinBox25().Value

      Case get_SmoothingSpinBox().Name 'Group F - This control sets the vertical shift of the legend.
        _violinPlot.Legend.ShiftV = get_SmoothingSpinBox().Value

      Case get_KernelWidthSpinBox().Name 'Group F - This control sets the horizontal shift of the legend.
        _violinPlot.Legend.ShiftH = get_KernelWidthSpinBox().Value

      Case GetSpinBox012().Name 'Symbol legend symbol size
        ' Entry 0 is written by this control. The selected-item controls reach entries only
        ' through the index maps.
        _violinPlot.Legend.SymbolLabels(0).SymbolSize = GetSpinBox012().Value

      Case GetSpinBox02().Name 'Symbol legend symbol size of the selected item
        ' _sLabIndexMap turns a list position into a label index, so list order need not match
        ' label order. Index 0 here depends on the map, not on the list position.
        _violinPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox01().SelectedIndex + 1)).SymbolSize = GetSpinBox02().Value

      Case GetSpinBox76().Name 'Group legend symbol size
        _violinPlot.Legend.GroupLabels(0).SymbolSize = GetSpinBox76().Value

      Case GetSpinBox27().Name 'Group legend symbol size of the selected group
        ' GroupOrder turns the displayed position into the group index. Group labels are written
        ' through that index, never through the list position itself.
        i = _violinPlot.Legend.GroupOrder(GetCheckList1().SelectedIndex + 1)
        _violinPlot.Legend.GroupLabels(i).SymbolSize = GetSpinBox27().Value

      Case GetSpinBox1().Name 'Group legend vertical space of the selected group
        j = _violinPlot.Legend.GroupOrder(GetCheckList1().SelectedIndex + 1)
        _violinPlot.Legend.GroupLabels(j).VerticalSpace = GetSpinBox1().Value

      Case GetSpinBoxSlot31().Name 'Text legend vertical space of the selected item
        _violinPlot.Legend.TextLabels(_tLabIndexMap(GetCheckedListBoxSlot24().SelectedIndex + 1)).VerticalSpace = GetSpinBoxSlot31().Value

      Case GetSpinBox38().Name 'Value legend vertical space of the selected item
        _violinPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList01().SelectedIndex + 1)).VerticalSpace = GetSpinBox38().Value

      Case GetSpinBox01().Name 'Symbol legend vertical space of the selected item
        _violinPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox01().SelectedIndex + 1)).VerticalSpace = GetSpinBox01().Value
        '
        '**************Group G
      Case get_WidthSpinBox().Name 'Box plot legend symbol size
        ' _bpLabIndexMap for the selected item works the same way as the symbol and text maps
        ' above.
        _violinPlot.LegendBP.Lab(0).SymbolSize = get_WidthSpinBox().Value

      Case get_HeightSpinBox().Name 'Box plot legend line width of the selected item
        _violinPlot.LegendBP.Lab(_bpLabIndexMap(get_GroupsListBox().SelectedIndex + 1)).Width = get_HeightSpinBox().Value

      Case GetSpinBoxSlot47().Name 'Text legend line width
        _violinPlot.Legend.TextLabels(0).Width = GetSpinBoxSlot47().Value

      Case GetSpinBoxSlot35().Name 'Text legend line width of the selected item
        _violinPlot.Legend.TextLabels(_tLabIndexMap(GetCheckedListBoxSlot24().SelectedIndex + 1)).Width = GetSpinBoxSlot35().Value

      Case GetSpinBoxSlot49().Name 'Text legend line length
        _violinPlot.Legend.TextLabels(0).Length = GetSpinBoxSlot49().Value

      Case GetSpinBoxSlot34().Name 'Text legend line length of the selected item
        _violinPlot.Legend.TextLabels(_tLabIndexMap(GetCheckedListBoxSlot24().SelectedIndex + 1)).Length = GetSpinBoxSlot34().Value

      Case GetSpinBox92().Name 'Value legend line width
        _violinPlot.Legend.ValueLabels2(0).Width = GetSpinBox92().Value

      Case GetSpinBox5().Name 'Value legend line width of the selected item
        _violinPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList01().SelectedIndex + 1)).Width = GetSpinBox5().Value

      Case GetSpinBox11().Name 'Value legend line length
        _violinPlot.Legend.ValueLabels2(0).Length = GetSpinBox11().Value

      Case GetSpinBox45().Name 'Value legend line length of the selected item
        _violinPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList01().SelectedIndex + 1)).Length = GetSpinBox45().Value

      Case GetSpinBoxNCSlot52().Name 'Plot data margin
        ' The margin slots are not filled in control-name order. This control writes 2, the next
        ' writes 3, then 0 and 1. Keep each index with its control when renaming.
        _violinPlot.PD.Margin(2) = GetSpinBoxNCSlot52().Value

      Case GetSpinBoxNCSlot53().Name 'Plot data margin
        _violinPlot.PD.Margin(3) = GetSpinBoxNCSlot53().Value

      Case GetSpinBoxNCSlot55().Name 'Plot data margin
        _violinPlot.PD.Margin(0) = GetSpinBoxNCSlot55().Value

      Case GetSpinBoxNCSlot54().Name 'Plot data margin
        _violinPlot.PD.Margin(1) = GetSpinBoxNCSlot54().Value

      Case get_MaximumSpinBox().Name 'Plot data background transparency
        _violinPlot.PD.BackgroundTransparency = get_MaximumSpinBox().Value

      Case get_MinimumSpinBox().Name 'Plot data interior transparency
        _violinPlot.PD.InteriorTransparency = get_MinimumSpinBox().Value

      Case get_BinCountSpinBox2().Name 'Legend transparency
        _violinPlot.Legend.Transparency = get_BinCountSpinBox2().Value

      Case GetThresholdSpinBox().Name 'Group H - The number of data groups
        ' _customErrorSet is set to 1 whenever the group count changes, before the new count is
        ' stored.
        _customErrorSet = 1
        _violinPlot.Ex.NumGroups = GetThresholdSpinBox().Value
      Case GetSpinBox44().Name 'Group H - The number of data subgroups
        ' The subgroup count sets the same _customErrorSet flag as the group count.
        _customErrorSet = 1
        _violinPlot.Ex.NumSubGroups = GetSpinBox44().Value

      Case GetSpinBoxControl14().Name 'Percentile segment upper boundaries
        ' Segments run from 1 to 15, each with its own control. Changing an upper boundary is
        ' followed by UpdateSegmentLabels, so the labels follow the new boundaries.
        _violinPlot.PTile.Seg(1).UpperBoundary = GetSpinBoxControl14().Value
        ' Call this after the boundary is stored, so the labels read the new value.
        UpdateSegmentLabels()

      Case GetSpinBoxControl3().Name
        _violinPlot.PTile.Seg(2).UpperBoundary = GetSpinBoxControl3().Value
        UpdateSegmentLabels()

      Case GetSpinBox152().Name
        _violinPlot.PTile.Seg(3).UpperBoundary = GetSpinBox152().Value
        UpdateSegmentLabels()

      Case GetSpinBox13().Name
        _violinPlot.PTile.Seg(4).UpperBoundary = GetSpinBox13().Value
        UpdateSegmentLabels()

      Case GetSpinBox112().Name
        _violinPlot.PTile.Seg(5).UpperBoundary = GetSpinBox112().Value
        UpdateSegmentLabels()

      Case GetSpinBox9().Name
        _violinPlot.PTile.Seg(6).UpperBoundary = GetSpinBox9().Value
        UpdateSegmentLabels()

      Case GetSpinBox72().Name
        _violinPlot.PTile.Seg(7).UpperBoundary = GetSpinBox72().Value
        UpdateSegmentLabels()

      Case GetSpinBox53().Name
        _violinPlot.PTile.Seg(8).UpperBoundary = GetSpinBox53().Value
        UpdateSegmentLabels()

      Case GetSpinBox35().Name
        _violinPlot.PTile.Seg(9).UpperBoundary = GetSpinBox35().Value
        UpdateSegmentLabels()

      Case GetSpinBox122().Name
        _violinPlot.PTile.Seg(10).UpperBoundary = GetSpinBox122().Value
        UpdateSegmentLabels()

      Case GetSpinBox102().Name
        _violinPlot.PTile.Seg(11).UpperBoundary = GetSpinBox102().Value
        UpdateSegmentLabels()

      Case GetSpinBox82().Name
        _violinPlot.PTile.Seg(12).UpperBoundary = GetSpinBox82().Value
        UpdateSegmentLabels()

      Case GetSpinBox6().Name
        _violinPlot.PTile.Seg(13).UpperBoundary = GetSpinBox6().Value
        UpdateSegmentLabels()

      Case GetSpinBox42().Name
        _violinPlot.PTile.Seg(14).UpperBoundary = GetSpinBox42().Value
        UpdateSegmentLabels()

      Case GetSpinBox23().Name
        _violinPlot.PTile.Seg(15).UpperBoundary = GetSpinBox23().Value
        UpdateSegmentLabels()

      Case GetSpinBoxControl16().Name 'Percentile segment percent widths
        ' Percent widths do not call UpdateSegmentLabels. Only the boundaries above do.
        _violinPlot.PTile.Seg(1).PercentWidth = GetSpinBoxControl16().Value

      Case GetSpinBoxControl5().Name
        _violinPlot.PTile.Seg(2).PercentWidth = GetSpinBoxControl5().Value

      Case GetSpinBox16().Name
        _violinPlot.PTile.Seg(3).PercentWidth = GetSpinBox16().Value

      Case GetSpinBox142().Name
        _violinPlot.PTile.Seg(4).PercentWidth = GetSpinBox142().Value

      Case GetSpinBox12().Name
        _violinPlot.PTile.Seg(5).PercentWidth = GetSpinBox12().Value

      Case GetSpinBox103().Name
        _violinPlot.PTile.Seg(6).PercentWidth = GetSpinBox103().Value

      Case GetSpinBox8().Name
        _violinPlot.PTile.Seg(7).PercentWidth = GetSpinBox8().Value

      Case GetSpinBox63().Name
        _violinPlot.PTile.Seg(8).PercentWidth = GetSpinBox63().Value

      Case GetSpinBox4().Name
        _violinPlot.PTile.Seg(9).PercentWidth = GetSpinBox4().Value

      Case GetSpinBox2().Name
        _violinPlot.PTile.Seg(10).PercentWidth = GetSpinBox2().Value

      Case GetSpinBox113().Name
        _violinPlot.PTile.Seg(11).PercentWidth = GetSpinBox113().Value

      Case GetSpinBox93().Name
        _violinPlot.PTile.Seg(12).PercentWidth = GetSpinBox93().Value

      Case GetSpinBox7().Name
        _violinPlot.PTile.Seg(13).PercentWidth = GetSpinBox7().Value

      Case GetSpinBox54().Name
        _violinPlot.PTile.Seg(14).PercentWidth = GetSpinBox54().Value

      Case GetSpinBox3().Name
        _violinPlot.PTile.Seg(15).PercentWidth = GetSpinBox3().Value

      Case GetSpinBox50().Name 'Histogram maximum uniques
        ' MaxUniques and BinCountIn are passed on as entered. This handler does no range check.
        _violinPlot.HP.MaxUniques = GetSpinBox50().Value

      Case GetSpinBox26().Name 'Histogram bin count
        _violinPlot.HP.BinCountIn = GetSpinBox26().Value

    End Select

    ' Runs for every change that passes the _isReady guard, whether or not a Case matched, so each
    ' change triggers exactly one redraw.
    Call RunPlotWorker()
  End Sub

End Class
End Namespace
