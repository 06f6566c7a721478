' Copies user edits from the form's combo boxes and checked list boxes into the shared Plot
' object. OnComboTextChanged picks its branch by comparing the sender's name with each known combo
' box, then writes that box's text into a title, legend label, axis reference bound, axis
' crossing, data limit or grid line. OnLegendItemCheck maps the toggled item's zero-based index to
' a one-based slot and sets that entry's Show or Active flag to 0 or 1, enabling or disabling the
' panel that edits it. Both handlers call CheckFormCode after applying a change, and some branches
' first rebuild dependent lists.
Imports Reporting.LegendStructures
Imports Reporting.PlotTypes
Imports Reporting.PlotFormFactory

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Branches are tested in order and the first name match wins, so every combo box needs a
	''' distinct Name. A sender that matches no branch still reaches CheckFormCode.
	''' </summary>
	Private Sub OnComboTextChanged(d As Object, e As EventArgs)
		If _eventsEnabled Then
			Dim CtrlName As String = CType(d, ComboBox).Name
			If CtrlName = GetComboBox44().Name Then
				' The text label edited is the one for the item selected in list 01, shifted by
				' one because GroupIndexes is one-based; selected index 2 reads GroupIndexes(3).
				' With no selection, SelectedIndex is -1 and GroupIndexes(0) is read.
				Plot.Legend.TextLabels(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).TxT.Text = GetComboBox44().Text
			ElseIf CtrlName = ComboBox01.Name Then
				Plot.Axis(0).Label.Text = ComboBox01.Text
			ElseIf CtrlName = GroupComboBox().Name Then
				Plot.Axis(1).Label.Text = GroupComboBox().Text
			ElseIf CtrlName = ComboBox02.Name Then
				Plot.Axis(2).Label.Text = ComboBox02.Text
			ElseIf CtrlName = MethodComboBox().Name Then
				Plot.Axis(3).Label.Text = MethodComboBox().Text
			ElseIf CtrlName = ComboBoxSlot09.Name Then
				Plot.Labs.Title1(2).Text = ComboBoxSlot09.Text
			ElseIf CtrlName = ComboBoxSlot08.Name Then
				Plot.Labs.Title2(2).Text = ComboBoxSlot08.Text
			ElseIf CtrlName = ComboBoxSlot07.Name Then
				Plot.Labs.Title1(3).Text = ComboBoxSlot07.Text
			ElseIf CtrlName = ComboBoxSlot06.Name Then
				Plot.Labs.Title2(3).Text = ComboBoxSlot06.Text
			ElseIf CtrlName = ComboBox5.Name Then
				Plot.Labs.Title1(0).Text = ComboBox5.Text
			ElseIf CtrlName = ComboBox4.Name Then
				Plot.Labs.Title2(0).Text = ComboBox4.Text
			ElseIf CtrlName = ComboBox3.Name Then
				Plot.Labs.Title1(1).Text = ComboBox3.Text
			ElseIf CtrlName = ComboBox2.Name Then
				Plot.Labs.Title2(1).Text = ComboBox2.Text
			ElseIf CtrlName = ComboBoxSlot05.Name Then
				Plot.Legend.Label.Text = ComboBoxSlot05.Text
			ElseIf CtrlName = ComboBox012.Name Then
				Plot.Legend.Label2.Text = ComboBox012.Text
			ElseIf CtrlName = ComboBox40.Name Then
				' The value goes to axis 0 and is then copied to axis 1, so those two axes share
				' their reference bounds and line settings; axes 3 and 2 are paired the same way
				' below.
				Plot.Axis(0).Ref.MaxHold = ComboBox40.Text
				Plot.Axis(1).Ref.MaxHold = Plot.Axis(0).Ref.MaxHold
			ElseIf CtrlName = ComboBox41.Name Then
				Plot.Axis(0).Ref.MinHold = ComboBox41.Text
				Plot.Axis(1).Ref.MinHold = Plot.Axis(0).Ref.MinHold
			ElseIf CtrlName = ComboBox38.Name Then
				Plot.Axis(3).Ref.MaxHold = ComboBox38.Text
				Plot.Axis(2).Ref.MaxHold = Plot.Axis(3).Ref.MaxHold
			ElseIf CtrlName = ComboBox39.Name Then
				Plot.Axis(3).Ref.MinHold = ComboBox39.Text
				Plot.Axis(2).Ref.MinHold = Plot.Axis(3).Ref.MinHold
			ElseIf CtrlName = ComboBox442.Name Then
				Plot.Axis(0).Ref.MaxLineStr = ComboBox442.Text
				Plot.Axis(1).Ref.MaxLineStr = Plot.Axis(0).Ref.MaxLineStr
			ElseIf CtrlName = ComboBox45.Name Then
				Plot.Axis(0).Ref.MinLineStr = ComboBox45.Text
				Plot.Axis(1).Ref.MinLineStr = Plot.Axis(0).Ref.MinLineStr
			ElseIf CtrlName = ComboBox42.Name Then
				Plot.Axis(3).Ref.MaxLineStr = ComboBox42.Text
				Plot.Axis(2).Ref.MaxLineStr = Plot.Axis(3).Ref.MaxLineStr
			ElseIf CtrlName = ComboBox43.Name Then
				Plot.Axis(3).Ref.MinLineStr = ComboBox43.Text
				Plot.Axis(2).Ref.MinLineStr = Plot.Axis(3).Ref.MinLineStr
			ElseIf CtrlName = ComboBox49.Name Then
				' Unlike the reference bounds, each axis keeps its own crossing setting.
				Plot.Axis(3).CrossesAxis = ComboBox49.Text
			ElseIf CtrlName = ComboBox48.Name Then
				Plot.Axis(2).CrossesAxis = ComboBox48.Text
			ElseIf CtrlName = ComboBox46.Name Then
				Plot.Axis(0).CrossesAxis = ComboBox46.Text
			ElseIf CtrlName = ComboBox47.Name Then
				Plot.Axis(1).CrossesAxis = ComboBox47.Text
			ElseIf CtrlName = ComboBox33.Name Then
				' A flag of 1 records that the user has edited an exclusion bound. Text that is not a
				' number is skipped.
				If IsNumeric(ComboBox33.Text) Then
					_exRangeChanged = 1
					Plot.DataLimits.XMin = ComboBox33.Text
				End If
			ElseIf CtrlName = ComboBox12.Name Then
				If IsNumeric(ComboBox12.Text) Then
					_exRangeChanged = 1
					Plot.DataLimits.XMax = ComboBox12.Text
				End If
			ElseIf CtrlName = ComboBox7.Name Then
				If IsNumeric(ComboBox7.Text) Then
					_exRangeChanged = 1
					Plot.DataLimits.YMin = ComboBox7.Text
				End If
			ElseIf CtrlName = ComboBox54.Name Then
				If IsNumeric(ComboBox54.Text) Then
					_exRangeChanged = 1
					Plot.DataLimits.YMax = ComboBox54.Text
				End If
			ElseIf CtrlName = ComboBox53.Name Then
				' Editing any one of the four grid line texts rebuilds the extra lines from all
				' four grid lines, then calls FillSigLineList so its list follows the rebuilt
				' lines.
				Plot.GridLine1(0).Txt = ComboBox53.Text
				BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
				FillSigLineList()
			ElseIf CtrlName = ComboBox50.Name Then
				Plot.GridLine2(0).Txt = ComboBox50.Text
				BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
				FillSigLineList()
			ElseIf CtrlName = ComboBox52.Name Then
				Plot.GridLine1(1).Txt = ComboBox52.Text
				BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
				FillSigLineList()
			ElseIf CtrlName = ComboBox51.Name Then
				Plot.GridLine2(1).Txt = ComboBox51.Text
				BuildExtraLines(Plot.NumExtraLines, Plot.ExtraLines, Plot.ExtraLineAddEnds, Plot.GridLine1(0), Plot.GridLine2(0), Plot.GridLine1(1), Plot.GridLine2(1))
				FillSigLineList()
			End If
			' Reached after every change made while _eventsEnabled is set, whichever branch ran.
			CheckFormCode()
		End If
	End Sub

	''' <summary>
	''' Unlike the combo handler, this one has no _eventsEnabled check, so item checks made while
	''' events are disabled are still written to Plot.
	''' </summary>
	Private Sub OnLegendItemCheck(d As Object, e As System.Windows.Forms.ItemCheckEventArgs)
		Dim CtrlName As String = CType(d, CheckedListBox).Name
		If CtrlName = GetCheckedListBox04().Name Then
			With Plot
				Dim GLabs() As LegendGroupType = .Legend.GroupLabels
				' GroupOrder turns the item's one-based position into the group's slot in
				' GroupLabels; item 0 reads GroupOrder(1), and that value indexes GLabs.
				Dim indx As Integer = .Legend.GroupOrder(e.Index + 1)
				' NewValue is the state about to be applied, so any state other than Unchecked,
				' including Indeterminate, counts as shown.
				If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
					GLabs(indx).Show = 0
					GetPanel16().Enabled = False
				Else
					GLabs(indx).Show = 1
					GetPanel16().Enabled = True
				End If
			End With
			CheckFormCode()
		ElseIf CtrlName = GetCheckedListBox01().Name Then
			Dim Ta As Integer = GroupIndexes(e.Index + 1)
			' Slots outside 1 to NumTLab are ignored, and CheckFormCode is then not called for
			' this check.
			If Ta <= Plot.Legend.NumTLab And Ta > 0 Then
				With Plot
					Dim TLabs() As LegendGroupType = .Legend.TextLabels
					If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
						TLabs(Ta).Show = 0
						GetPanel154().Enabled = False
						GetPanel072().Enabled = False
					Else
						TLabs(Ta).Show = 1
						GetPanel154().Enabled = True
						GetPanel072().Enabled = True
					End If
				End With
				CheckFormCode()
			End If
		ElseIf CtrlName = GetCheckedListBox03().Name Then
			' List 03 maps through _indexArrayC and list 02 through _indexArrayB, each bounded by
			' its own label count.
			Dim vr As Integer = _indexArrayC(e.Index + 1)
			If vr <= Plot.Legend.NumVLab And vr > 0 Then
				With Plot
					Dim VLabs() As LegendGroupType = .Legend.ValueLabels2
					If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
						VLabs(vr).Show = 0
						ReadPanel05().Enabled = False
					Else
						VLabs(vr).Show = 1
						ReadPanel05().Enabled = True
					End If
				End With
				CheckFormCode()
			End If
		ElseIf CtrlName = GetCheckedListBox02().Name Then
			Dim sl As Integer = _indexArrayB(e.Index + 1)
			If sl <= Plot.Legend.NumSLab And sl > 0 Then
				With Plot
					Dim SLabs() As LegendGroupType = .Legend.SymbolLabels
					If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
						SLabs(sl).Show = 0
						ReadPanel30().Enabled = False
					Else
						SLabs(sl).Show = 1
						ReadPanel30().Enabled = True
					End If
				End With
				CheckFormCode()
			End If
		ElseIf CtrlName = GetCheckedListBox05().Name Then
			' Lines, extra symbols and comments are indexed directly at e.Index + 1, with no count
			' check, so list order must match their arrays.
			Dim ALines() As ActiveLineStructure = Plot.Line
			If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
				ALines(e.Index + 1).Active = 0
				GetPanel8().Enabled = False
			Else
				ALines(e.Index + 1).Active = 1
				GetPanel8().Enabled = True
			End If
			' After a line is switched on or off, PopulateVLabelList is refilled from NumLines -
			' 1.
			PopulateVLabelList(Plot.NumLines - 1)
			CheckFormCode()
		ElseIf CtrlName = GetCheckedListBox06().Name Then
			Dim SymRefs() As SymbolRefStructure = Plot.ExtraSymbols.Ref
			If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
				SymRefs(e.Index + 1).Active = 0
				GetPanel42().Enabled = False
			Else
				SymRefs(e.Index + 1).Active = 1
				GetPanel42().Enabled = True
			End If
			' The symbol legend is refreshed so it follows the new Active flag before the form
			' code is checked.
			UpdateSymbolLegend()
			CheckFormCode()
		ElseIf CtrlName = GetCheckedListBox07().Name Then
			Dim Comments() As TextLineStructure = Plot.Labs.Comments
			If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
				Comments(e.Index + 1).Active = 0
				GetPanel33().Enabled = False
			Else
				Comments(e.Index + 1).Active = 1
				GetPanel33().Enabled = True
			End If
			CheckFormCode()
		End If

	End Sub

End Class

End Namespace
