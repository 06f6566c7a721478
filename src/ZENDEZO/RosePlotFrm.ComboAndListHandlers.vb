' Two handlers copy edits from the form's combo boxes and checked lists into the _rosePlot model
' and then call StartPlotWorker to redraw. The combo handler finds its sender by comparing its
' Name with each control's Name, copies label text as typed, and converts numeric settings with
' ListSamples helpers. The checked-list handler turns the zero-based item index into a one-based
' model index, sets Show or Active to 0 or 1, and enables or disables the matching editing panel.
' Only the combo handler is gated by _handlersActive.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
	Inherits Form

	Private Sub OnSettingComboChanged(sender As Object, e As System.EventArgs)
		' While _handlersActive is False the edit is dropped entirely, including the redraw.
		If Not _handlersActive Then Exit Sub
		' Controls are matched by Name, so if two controls shared a Name, the first matching Case
		' would win.
		Select Case CType(sender, ComboBox).Name
			'Labels
			Case GetComboBoxSlot08().Name
				' The legend text label is picked from the selected row of GetCheckedListBox1,
				' shifted by one into _groupIds; with no selection SelectedIndex is -1, so
				' _groupIds(0) is used.
				_rosePlot.Legend.TextLabels(_groupIds(GetCheckedListBox1().SelectedIndex + 1)).TxT.Text = GetComboBoxSlot08().Text
			Case GetComboBoxSlot048().Name
				' Title1 and Title2 are both addressed at indexes 0 to 3, and a separate combo box
				' sets each of the eight entries.
				_rosePlot.Labs.Title1(2).Text = GetComboBoxSlot048().Text
			Case ComboBoxSlot042.Name
				_rosePlot.Labs.Title2(2).Text = ComboBoxSlot042.Text
			Case ComboBoxSlot040.Name
				_rosePlot.Labs.Title1(3).Text = ComboBoxSlot040.Text
			Case ComboBoxSlot036.Name
				_rosePlot.Labs.Title2(3).Text = ComboBoxSlot036.Text
			Case ComboBoxNC2.Name
				_rosePlot.Labs.Title1(0).Text = ComboBoxNC2.Text
			Case ComboBoxNC1.Name
				_rosePlot.Labs.Title2(0).Text = ComboBoxNC1.Text
			Case ComboBoxSlot106.Name
				_rosePlot.Labs.Title1(1).Text = ComboBoxSlot106.Text
			Case ComboBoxSlot100.Name
				_rosePlot.Labs.Title2(1).Text = ComboBoxSlot100.Text
			Case ComboBoxSlot022.Name
				_rosePlot.Legend.Label.Text = ComboBoxSlot022.Text
			Case ComboBox94.Name
				_rosePlot.Legend.Label2.Text = ComboBox94.Text
			'Control
			Case ScaleComboBox.Name
				If IsNumeric(ScaleComboBox.Text) Then
					' _axisRangeChanged is set to 1 so later code can tell that a y extent came
					' from the user.
					_axisRangeChanged = 1
					' Text that isn't a number is skipped, and the flag is set only with the value.
					_rosePlot.Extents.YMin = CDbl(ScaleComboBox.Text)
				End If
			Case SeriesComboBox2.Name
				If IsNumeric(SeriesComboBox2.Text) Then
					_axisRangeChanged = 1
					_rosePlot.Extents.YMax = CDbl(SeriesComboBox2.Text)
				End If
			Case SeriesComboBox.Name
				' Each numeric setting from here on passes the text to ListSamples.ClampAbsInteger
				' with a lower and an upper bound, here 0 and 360; radius-like settings use 1 and
				' 500.
				_rosePlot.ReferenceAngle = ListSamples.ClampAbsInteger(SeriesComboBox.Text, 0, 360)
			Case ScaleComboBox2.Name
				_rosePlot.InteriorObjectsRadius = ListSamples.ClampAbsInteger(ScaleComboBox2.Text, 1, 500)
			Case SeriesSelector.Name
				_rosePlot.InteriorObjectsBins = ListSamples.ClampAbsInteger(SeriesSelector.Text, 0, 720)
			Case ComboBox7.Name
				_rosePlot.InteriorObjectsMax = ListSamples.ClampAbsInteger(ComboBox7.Text, 0, 10000000)
			Case ComboBox6.Name
				_rosePlot.RawDataBins = ListSamples.ClampAbsInteger(ComboBox6.Text, 0, 720)
			Case ComboBox5.Name
				_rosePlot.RawDataRadius = ListSamples.ClampAbsInteger(ComboBox5.Text, 1, 500)
			Case ComboBox4.Name
				_rosePlot.RawDataWidth = ListSamples.ClampAbsInteger(ComboBox4.Text, 1, 500)
			Case ComboBox11.Name
				_rosePlot.ReferenceCircleRadius = ListSamples.ClampAbsInteger(ComboBox11.Text, 1, 500)
			Case ComboBox2.Name
				_rosePlot.MeanSymbolRadius = ListSamples.ClampAbsInteger(ComboBox2.Text, 1, 500)
			Case ComboBox1.Name
				_rosePlot.MeanLineRadius = ListSamples.ClampAbsInteger(ComboBox1.Text, 1, 500)
			Case ValueComboBox.Name
				_rosePlot.RosePetalWidth = ListSamples.ClampAbsInteger(ValueComboBox.Text, 1, 100)
			Case UnitComboBox2.Name
				_rosePlot.HistogramBasePercent = ListSamples.ClampAbsInteger(UnitComboBox2.Text, 1, 100)
			Case ComboBox51.Name
				_rosePlot.NumMagnitudeCircles = ListSamples.ClampAbsInteger(ComboBox51.Text, 0, 100)
			Case NoteComboBox.Name
				_rosePlot.NumRadialAxes = ListSamples.ClampAbsInteger(NoteComboBox.Text, 0, 100)
			Case ComboBox45.Name
				_rosePlot.MagnitudeLabelAngle = ListSamples.ClampAbsInteger(ComboBox45.Text, 0, 360)
			Case ComboBox25.Name
				_rosePlot.ReferenceCircleNumMajorTicks = ListSamples.ClampAbsInteger(ComboBox25.Text, 0, 360)
			Case ComboBox23.Name
				_rosePlot.ReferenceCircleNumMinorTicks = ListSamples.ClampAbsInteger(ComboBox23.Text, 0, 360)
			Case ComboBox27.Name
				' This is the only setting in this handler whose lower bound is negative, so the
				' label can be pulled inward as well as pushed out.
				_rosePlot.ReferenceCircleLabelRadiusAdd = ListSamples.ClampAbsInteger(ComboBox27.Text, -500, 500)
			Case ComboBox31.Name
				' The two bin offsets go through ListSamples.NormalizeAngle instead of a bounded
				' clamp.
				_rosePlot.BinOffset = ListSamples.NormalizeAngle(ComboBox31.Text)
			Case ComboBox3.Name
				_rosePlot.BinOffsetData = ListSamples.NormalizeAngle(ComboBox3.Text)
		End Select

		' The redraw runs after every combo change that gets past the gate, even when non-numeric
		' text left the model unchanged.
		StartPlotWorker()
	End Sub

	''' <summary>
	''' During ItemCheck the list still holds the old state, so each branch reads the pending state
	''' from e.NewValue; this handler ignores _handlersActive.
	''' </summary>
	Private Sub OnLegendItemChecked(sender As Object, e As ItemCheckEventArgs)
		Dim TextID, VarID, SymID As Integer
		Select Case CType(sender, CheckedListBox).Name
			Case GetCheckedList1().Name
				' The row number plus one goes through GroupOrder to find which group label to
				' show or hide.
				If (e.NewValue = CheckState.Unchecked) Then _rosePlot.Legend.GroupLabels(_rosePlot.Legend.GroupOrder(e.Index + 1)).Show = CLng(0) : GetPanel09().Enabled = False Else _rosePlot.Legend.GroupLabels(_rosePlot.Legend.GroupOrder(e.Index + 1)).Show = CLng(1) : GetPanel09().Enabled = True
				StartPlotWorker()
			Case GetCheckedListBox1().Name
				TextID = _groupIds(e.Index + 1)
				' Ids outside 1 to NumTLab skip both the change and the redraw, for example an id
				' of 0 in _groupIds.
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
				If (e.NewValue = CheckState.Unchecked) Then _rosePlot.Line(e.Index + 1).Active = CLng(0) : EighthPanel.Enabled = False Else _rosePlot.Line(e.Index + 1).Active = CLng(1) : EighthPanel.Enabled = True
				' After a line is toggled, the legend list is rebuilt with NumLines - 1 before the
				' redraw.
				PopulateLegendList(_rosePlot.NumLines - 1)
				StartPlotWorker()
			Case GetCheckedList3().Name
				If (e.NewValue = CheckState.Unchecked) Then _rosePlot.ExtraSymbols.Ref(e.Index + 1).Active = CLng(0) : Panel03.Enabled = False Else _rosePlot.ExtraSymbols.Ref(e.Index + 1).Active = CLng(1) : Panel03.Enabled = True
				' The legend symbols are refreshed before the redraw so they match the new active
				' state.
				UpdateLegendSymbols()
				StartPlotWorker()
			Case GetCheckedList4().Name
				If (e.NewValue = CheckState.Unchecked) Then _rosePlot.Labs.Comments(e.Index + 1).Active = CLng(0) : Panel02.Enabled = False Else _rosePlot.Labs.Comments(e.Index + 1).Active = CLng(1) : Panel02.Enabled = True
				StartPlotWorker()
		End Select
	End Sub

End Class
End Namespace
