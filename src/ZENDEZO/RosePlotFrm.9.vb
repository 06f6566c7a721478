Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
	Inherits Form

	Private Sub OnSettingComboChanged(sender As Object, e As System.EventArgs)
		' While this is False, combo edits leave _rosePlot unchanged and start no redraw.
		If Not _handlersActive Then Exit Sub
		Select Case CType(sender, ComboBox).Name
			'Labels
			Case GetComboBoxSlot08().Name
				' List indexes start at 0 but _groupIds starts at 1. With nothing selected,
				' SelectedIndex is -1, so _groupIds(0) is read.
				_rosePlot.Legend.TextLabels(_groupIds(GetCheckedListBox1().SelectedIndex + 1)).TxT.Text = GetComboBoxSlot08().Text
			Case GetComboBoxSlot048().Name
				_rosePlot.Labs.Title1(2).Text = GetComboBoxSlot048().Text
			Case GetComboBoxSlot042().Name
				_rosePlot.Labs.Title2(2).Text = GetComboBoxSlot042().Text
			Case GetComboBoxSlot040().Name
				_rosePlot.Labs.Title1(3).Text = GetComboBoxSlot040().Text
			Case GetComboBoxSlot036().Name
				_rosePlot.Labs.Title2(3).Text = GetComboBoxSlot036().Text
			Case GetComboBoxNc2().Name
				_rosePlot.Labs.Title1(0).Text = GetComboBoxNc2().Text
			Case GetComboBoxNc1().Name
				_rosePlot.Labs.Title2(0).Text = GetComboBoxNc1().Text
			Case GetComboBoxSlot106().Name
				_rosePlot.Labs.Title1(1).Text = GetComboBoxSlot106().Text
			Case GetComboBoxSlot100().Name
				_rosePlot.Labs.Title2(1).Text = GetComboBoxSlot100().Text
			Case GetComboBoxSlot022().Name
				_rosePlot.Legend.Label.Text = GetComboBoxSlot022().Text
			Case GetComboBox94().Name
				_rosePlot.Legend.Label2.Text = GetComboBox94().Text
			'Control
			Case GetScaleComboBox().Name
				_axisRangeChanged = 1
				' CDbl throws on text that isn't a number. The flag above is already set by then,
				' and no redraw starts.
				_rosePlot.Extents.YMin = CDbl(GetScaleComboBox().Text)
			Case GetSeriesComboBox2().Name
				_axisRangeChanged = 1
				_rosePlot.Extents.YMax = CDbl(GetSeriesComboBox2().Text)
			Case GetSeriesComboBox().Name
				_rosePlot.ReferenceAngle = ListSamples.ClampAbsInteger(GetSeriesComboBox().Text, 0, 360)
			Case GetScaleComboBox2().Name
				_rosePlot.InteriorObjectsRadius = ListSamples.ClampAbsInteger(GetScaleComboBox2().Text, 1, 500)
			Case GetSeriesSelector().Name
				_rosePlot.InteriorObjectsBins = ListSamples.ClampAbsInteger(GetSeriesSelector().Text, 0, 720)
			Case GetComboBox7().Name
				_rosePlot.InteriorObjectsMax = ListSamples.ClampAbsInteger(GetComboBox7().Text, 0, 10000000)
			Case GetComboBox6().Name
				_rosePlot.RawDataBins = ListSamples.ClampAbsInteger(GetComboBox6().Text, 0, 720)
			Case GetComboBox5().Name
				_rosePlot.RawDataRadius = ListSamples.ClampAbsInteger(GetComboBox5().Text, 1, 500)
			Case GetComboBox4().Name
				_rosePlot.RawDataWidth = ListSamples.ClampAbsInteger(GetComboBox4().Text, 1, 500)
			Case GetComboBox11().Name
				_rosePlot.ReferenceCircleRadius = ListSamples.ClampAbsInteger(GetComboBox11().Text, 1, 500)
			Case GetComboBox2().Name
				_rosePlot.MeanSymbolRadius = ListSamples.ClampAbsInteger(GetComboBox2().Text, 1, 500)
			Case GetComboBox1().Name
				_rosePlot.MeanLineRadius = ListSamples.ClampAbsInteger(GetComboBox1().Text, 1, 500)
			Case GetValueComboBox().Name
				_rosePlot.RosePetalWidth = ListSamples.ClampAbsInteger(GetValueComboBox().Text, 1, 100)
			Case GetUnitComboBox2().Name
				_rosePlot.HistogramBasePercent = ListSamples.ClampAbsInteger(GetUnitComboBox2().Text, 1, 100)
			Case GetComboBox51().Name
				_rosePlot.NumMagnitudeCircles = ListSamples.ClampAbsInteger(GetComboBox51().Text, 0, 100)
			Case GetNoteComboBox().Name
				_rosePlot.NumRadialAxes = ListSamples.ClampAbsInteger(GetNoteComboBox().Text, 0, 100)
			Case GetComboBox45().Name
				_rosePlot.MagnitudeLabelAngle = ListSamples.ClampAbsInteger(GetComboBox45().Text, 0, 360)
			Case GetComboBox25().Name
				_rosePlot.ReferenceCircleNumMajorTicks = ListSamples.ClampAbsInteger(GetComboBox25().Text, 0, 360)
			Case GetComboBox23().Name
				_rosePlot.ReferenceCircleNumMinorTicks = ListSamples.ClampAbsInteger(GetComboBox23().Text, 0, 360)
			Case GetComboBox27().Name
				' This is the only setting whose range allows negative values, from -500 to 500.
				_rosePlot.ReferenceCircleLabelRadiusAdd = ListSamples.ClampAbsInteger(GetComboBox27().Text, -500, 500)
			Case GetComboBox31().Name
				_rosePlot.BinOffset = ListSamples.NormalizeAngle(GetComboBox31().Text)
			Case GetComboBox3().Name
				_rosePlot.BinOffsetData = ListSamples.NormalizeAngle(GetComboBox3().Text)
		End Select

		' Every case that matched, and any combo name that matched no case, ends in a redraw.
		StartPlotWorker()
	End Sub

	''' <summary>
	''' ItemCheck fires before the box changes its state, so e.NewValue, not the control's current
	''' state, is the state being set. This handler does not check _handlersActive, so it also runs
	''' while combo edits are being ignored.
	''' </summary>
	Private Sub OnLegendItemChecked(sender As Object, e As ItemCheckEventArgs)
		Dim TextID, VarID, SymID As Integer
		Select Case CType(sender, CheckedListBox).Name
			Case GetCheckedList1().Name
				' Group rows map to labels through GroupOrder, so the row index is not the GLab
				' index. Show holds 1 or 0, and the group's edit panel is enabled to match.
				If (e.NewValue = CheckState.Unchecked) Then _rosePlot.Legend.GroupLabels(_rosePlot.Legend.GroupOrder(e.Index + 1)).Show = CLng(0) : GetPanel09().Enabled = False Else _rosePlot.Legend.GroupLabels(_rosePlot.Legend.GroupOrder(e.Index + 1)).Show = CLng(1) : GetPanel09().Enabled = True
				StartPlotWorker()
			Case GetCheckedListBox1().Name
				TextID = _groupIds(e.Index + 1)
				' IDs outside 1 to NumTLab change nothing, leave the panels as they are and skip
				' the redraw.
				If (TextID <= _rosePlot.Legend.NumTLab) And (TextID > 0) Then
					If (e.NewValue = CheckState.Unchecked) Then _rosePlot.Legend.TextLabels(TextID).Show = CLng(0) : GetPanel92().Enabled = False : GetPanel72().Enabled = False Else _rosePlot.Legend.TextLabels(TextID).Show = CLng(1) : GetPanel92().Enabled = True : GetPanel72().Enabled = True
					StartPlotWorker()
				End If
			Case CheckedListBox2().Name
				VarID = _indexesC(e.Index + 1)
				If (VarID <= _rosePlot.Legend.NumVLab) And (VarID > 0) Then
					If (e.NewValue = CheckState.Unchecked) Then _rosePlot.Legend.ValueLabels2(VarID).Show = CLng(0) : PanelNC5().Enabled = False Else _rosePlot.Legend.ValueLabels2(VarID).Show = CLng(1) : PanelNC5().Enabled = True
					StartPlotWorker()
				End If
			Case CheckedListBox1().Name
				SymID = _indexesB(e.Index + 1)
				If (SymID <= _rosePlot.Legend.NumSLab) And (SymID > 0) Then
					If (e.NewValue = CheckState.Unchecked) Then _rosePlot.Legend.SymbolLabels(SymID).Show = CLng(0) : GetPanelSlot34().Enabled = False Else _rosePlot.Legend.SymbolLabels(SymID).Show = CLng(1) : GetPanelSlot34().Enabled = True
					StartPlotWorker()
				End If
			Case GetCheckedList2().Name
				If (e.NewValue = CheckState.Unchecked) Then _rosePlot.Line(e.Index + 1).Active = CLng(0) : GetEighthPanel().Enabled = False Else _rosePlot.Line(e.Index + 1).Active = CLng(1) : GetEighthPanel().Enabled = True
				' Rebuilds the legend list after a line is switched on or off, before the redraw.
				PopulateLegendList(_rosePlot.NumLines - 1)
				StartPlotWorker()
			Case GetCheckedList3().Name
				If (e.NewValue = CheckState.Unchecked) Then _rosePlot.ExtraSymbols.Ref(e.Index + 1).Active = CLng(0) : GetPanel03().Enabled = False Else _rosePlot.ExtraSymbols.Ref(e.Index + 1).Active = CLng(1) : GetPanel03().Enabled = True
				' Legend symbols are refreshed so they follow the reference symbols that are now
				' active.
				UpdateLegendSymbols()
				StartPlotWorker()
			Case GetCheckedList4().Name
				If (e.NewValue = CheckState.Unchecked) Then _rosePlot.Labs.Comments(e.Index + 1).Active = CLng(0) : GetPanel02().Enabled = False Else _rosePlot.Labs.Comments(e.Index + 1).Active = CLng(1) : GetPanel02().Enabled = True
				StartPlotWorker()
		End Select
	End Sub

End Class
End Namespace
