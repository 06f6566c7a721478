' Implements the handlers and list builders of a dendrogram settings form that share
' `_dendroStructure` as their single source of data. Symbol buttons store an action code and a row
' number in `_ghostAction` and `_heatmapRowCount` before calling `StartBackgroundWork`. The Fill
' methods rebuild checked list boxes from the structure. Two of them also fill `_vLabIndexMap` and
' `_rowClusterIds`, which map a 1-based visible row back to the structure's own 1-based index,
' because inactive entries are skipped. `UpdateGridControlStates` derives button enablement from
' the axis flags, and the closing and resize handlers save layout and splitter state.
Imports RenlevoControls
Imports Reporting
Imports Reporting.PlotStructures

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Both branches set `_ghostAction` (46 or 47) and `_heatmapRowCount` first, so these values
	''' are in place when `StartBackgroundWork` is called at the end.
	''' </summary>
	Private Sub OnSymbolButtonClick(sender As Object, e As EventArgs)

		Dim number, j As Integer
		Dim buttonName As String
		Dim label As String
		Dim button As SplitButton

		button = CType(sender, SplitButton)
		buttonName = button.Name

		If buttonName = GetSplitButton54.Name Then
			' List rows are 0-based and symbol groups are 1-based, so a selected row of 2 edits
			' group 3.
			number = GetCheckedListBox24.SelectedIndex + 1
			_ghostAction = 46
			_heatmapRowCount = number
			PlotRenderer3.EditSymbol(_dendroStructure.ExtraSymbols.Group(number), StringTable.ReadString(56079) & number.ToString, _formType)
			PlotFormFactory.DrawSymbolImage(3, _dendroStructure.ExtraSymbols.Group(number), GetSplitButton54.Image)
		Else
			' `j` is the integer that `SplitTrailingInteger` takes from the button name. Zero
			' picks the generic label, and any other value is appended to the numbered label and
			' stored as the row count.
			Call SeriesModule.SplitTrailingInteger(button.Name, label, j)
			If j = 0 Then
				label = StringTable.ReadString(89365)
			Else
				label = StringTable.ReadString(89408) & j.ToString
			End If
			_ghostAction = 47
			_heatmapRowCount = j
		End If

		Call StartBackgroundWork()

	End Sub

	Private Sub OnPickerButtonClick(sender As Object, e As EventArgs)
		Dim button As SplitButton
		button = CType(sender, SplitButton)
		Call PlotRenderer3.LoadExtendedButtons(button)
	End Sub

	Private Sub OnPreviewCheckChanged(sender As Object, e As EventArgs) Handles OptionCheckBox.CheckedChanged
		If _isInitialized Then
			' The picture box goes through a local variable and is assigned back, cast to
			' `PictureBoxNC`, so the property follows the helper if it replaces the instance
			' through a by-reference argument.
			Dim pictureBox As PictureBox = PreviewPictureBox
			Call ChartHelpers.ApplyPictureDisplayMode(OptionCheckBox.Checked, pictureBox, 0)
			PreviewPictureBox = CType(pictureBox, PictureBoxNC)
		End If
	End Sub

	''' <summary>
	''' Computes 0/1 flags for two axis pairs. Any active tick, grid or reference feature on axes 0
	''' and 1 sets `_clusterCount` or `_minorAxis01Used`, and on axes 2 and 3 sets
	''' `_dendroLeafCount` or `_minorAxis23Used`. The scale checks then override these flags before
	''' the buttons are enabled from them.
	''' </summary>
	Private Sub UpdateGridControlStates()

		_dendroLeafCount = 0
		_minorAxis23Used = 0
		_clusterCount = 0
		_minorAxis01Used = 0
		If _dendroStructure.Axis(2).TickMinor.Active Then
			_minorAxis23Used = 1
		End If
		If _dendroStructure.Axis(3).TickMinor.Active Then
			_minorAxis23Used = 1
		End If
		If _dendroStructure.Axis(2).GridMinor.Active Then
			_minorAxis23Used = 1
		End If
		If _dendroStructure.Axis(3).GridMinor.Active Then
			_minorAxis23Used = 1
		End If
		If _dendroStructure.Axis(0).TickMinor.Active Then
			_minorAxis01Used = 1
		End If
		If _dendroStructure.Axis(1).TickMinor.Active Then
			_minorAxis01Used = 1
		End If
		If _dendroStructure.Axis(0).GridMinor.Active Then
			_minorAxis01Used = 1
		End If
		If _dendroStructure.Axis(1).GridMinor.Active Then
			_minorAxis01Used = 1
		End If
		If _dendroStructure.Axis(2).TickMajor.Active Then
			_dendroLeafCount = 1
		End If
		If _dendroStructure.Axis(2).GridMajor.Active Then
			_dendroLeafCount = 1
		End If
		If _dendroStructure.Axis(2).Ref.Active Then
			_dendroLeafCount = 1
		End If
		If _dendroStructure.Axis(3).TickMajor.Active Then
			_dendroLeafCount = 1
		End If
		If _dendroStructure.Axis(3).GridMajor.Active Then
			_dendroLeafCount = 1
		End If
		If _dendroStructure.Axis(3).Ref.Active Then
			_dendroLeafCount = 1
		End If
		If _dendroStructure.Axis(0).TickMajor.Active Then
			_clusterCount = 1
		End If
		If _dendroStructure.Axis(0).GridMajor.Active Then
			_clusterCount = 1
		End If
		If _dendroStructure.Axis(0).Ref.Active Then
			_clusterCount = 1
		End If
		If _dendroStructure.Axis(1).TickMajor.Active Then
			_clusterCount = 1
		End If
		If _dendroStructure.Axis(1).GridMajor.Active Then
			_clusterCount = 1
		End If
		If _dendroStructure.Axis(1).Ref.Active = 1 Then
			_clusterCount = 1
		End If
		' Take `Axis(1).Scale` = 2 with `Axis(0).TickMajor` active: `_clusterCount` becomes 1
		' above, is cleared here, and `GetButton042` ends up disabled. For `Axis(2)`, scale 1
		' forces the leaf flag on, scale 2 clears it, and any other value keeps it.
		Select Case _dendroStructure.Axis(1).Scale
		Case 1
		Case 2
			_clusterCount = 0
			_minorAxis01Used = 0
		End Select
		Select Case _dendroStructure.Axis(2).Scale
		Case 1
			_dendroLeafCount = 1
		Case 2
			_dendroLeafCount = 0
			_minorAxis23Used = 0
		End Select
		If _dendroLeafCount = 0 Then
			GetButtonNC6.Enabled = False
		Else
			GetButtonNC6.Enabled = True
		End If
		If _clusterCount = 0 Then
			GetButton042.Enabled = False
		Else
			GetButton042.Enabled = True
		End If
		If _minorAxis01Used = 0 Then
			GetButtonNC2.Enabled = False
		Else
			GetButtonNC2.Enabled = True
		End If
	End Sub

	''' <summary>
	''' Several `NumericUpDown` controls can share this menu, and `SourceControl` identifies the one
	''' that opened it. `CInt` throws on non-numeric item text, and setting `Value` outside
	''' `Minimum`..`Maximum` throws `ArgumentOutOfRangeException`.
	''' </summary>
	Private Sub OnPresetMenuClick(sender As Object, e As EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
		Dim menu As ContextMenuStrip
		Dim item As ToolStripMenuItem
		Dim upDown As NumericUpDown
		item = CType(sender, ToolStripMenuItem)
		menu = CType(item.Owner, ContextMenuStrip)
		upDown = CType(menu.SourceControl, NumericUpDown)
		upDown.Value = CInt(item.Text)
	End Sub

	''' <summary>
	''' Same behaviour as `OnPresetMenuClick`, for the second set of preset items.
	''' </summary>
	Private Sub OnPresetMenuItemClick(sender As Object, e As EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
		Dim menu As ContextMenuStrip
		Dim item As ToolStripMenuItem
		Dim upDown As NumericUpDown
		item = CType(sender, ToolStripMenuItem)
		menu = CType(item.Owner, ContextMenuStrip)
		upDown = CType(menu.SourceControl, NumericUpDown)
		upDown.Value = CInt(item.Text)
	End Sub

	Private Sub ReadPreviewFlag()
		If _isInitialized Then
		End If
	End Sub

	''' <summary>
	''' Lists every line, so row r always corresponds to line r+1, checked when its `Active` value
	''' is nonzero.
	''' </summary>
	Private Sub FillLineList(selectedIndex As Integer)

		Dim i As Integer
		Dim isChecked As Boolean

		GetCheckedListBox23.Items.Clear()
		For i = 1 To _dendroStructure.NumLines
			If _dendroStructure.Line(i).Active = 0 Then
				isChecked = False
			Else
				isChecked = True
			End If
			GetCheckedListBox23.Items.Add(StringTable.ReadString(62018) & i.ToString, isChecked)
		Next i
		' `_isColumnsFlipped` is true only while the selection is set from code.
		_isColumnsFlipped = True
		GetCheckedListBox23.SelectedIndex = selectedIndex
		_isColumnsFlipped = False

	End Sub

	Private Sub FillLegendLabels(selectedIndex As Integer)

		Dim count As Integer
		Dim i As Integer
		Dim isChecked As Boolean

		GetCheckedListBox20.Items.Clear()
		count = 0
		ReDim Preserve _vLabIndexMap(_dendroStructure.Legend.NumVLab)
		For i = 1 To _dendroStructure.NumLines
			If _dendroStructure.Line(i).Active = 1 Then
				count += 1
				_vLabIndexMap(count) = i
				If _dendroStructure.Legend.ValueLabels2(i).Show = 0 Then
					isChecked = False
				Else
					isChecked = True
				End If
				GetCheckedListBox20.Items.Add(StringTable.ReadString(62018) & i.ToString, isChecked)
			End If
		Next i
		For i = _dendroStructure.NumLines + 1 To _dendroStructure.Legend.NumVLab
			count = count + 1
			_vLabIndexMap(count) = i
			If _dendroStructure.Legend.ValueLabels2(i).Show = 0 Then
				isChecked = False
			Else
				isChecked = True
			End If
			GetCheckedListBox20.Items.Add(_dendroStructure.Legend.ValueLabels2(i).RefLineLabel, isChecked)
		Next i
		' The first row is selected whenever any row was added.
		If count > 0 Then
			GetCheckedListBox20.SelectedIndex = 0
		End If

	End Sub

	Private Sub FillCommentList(selectedIndex As Integer)

		Dim i As Integer
		Dim isChecked As Boolean

		GetCheckedListBox25.Items.Clear()
		For i = 1 To _dendroStructure.Labs.NumComments
			' `Active` is used directly as the checked state.
			isChecked = _dendroStructure.Labs.Comments(i).Active
			GetCheckedListBox25.Items.Add(_dendroStructure.Labs.Comments(i).Text, isChecked)
		Next i
		selectedIndex = SpecialFunctions.CountCombinations(selectedIndex, _dendroStructure.Labs.NumComments - 1)
		GetCheckedListBox25.SelectedIndex = selectedIndex

	End Sub

	Private Sub FillGroupList(selectedIndex As Integer)

		Dim prefix As String
		Dim label As String
		Dim i As Integer
		Dim isChecked As Boolean

		GetCheckedListBox21.Items.Clear()
		prefix = StringTable.ReadString(153863)
		' Rows follow `GroupOrder`, and the check state is looked up by group number rather than
		' position. If `GroupOrder(1)` is 4, the first row is labelled with 4 and checked from
		' `GroupLabels(4)`.
		For i = 1 To _dendroStructure.Legend.NumGLab
			label = prefix & _dendroStructure.Legend.GroupOrder(i).ToString
			isChecked = True
			If _dendroStructure.Legend.GroupLabels(_dendroStructure.Legend.GroupOrder(i)).Show = 0 Then
				isChecked = False
			End If
			GetCheckedListBox21.Items.Add(label, isChecked)
		Next i
		' Assigning a selection to an empty list is skipped.
		If _dendroStructure.Legend.NumGLab > 0 Then
			GetCheckedListBox21.SelectedIndex = selectedIndex
		End If

	End Sub

	Private Sub FillSymbolGroupList(selectedIndex As Integer)

		Dim i, index As Integer
		Dim isChecked As Boolean

		GetCheckedListBox24.Items.Clear()
		For i = 1 To _dendroStructure.ExtraSymbols.NumGroups
			isChecked = _dendroStructure.ExtraSymbols.Ref(i).Active
			GetCheckedListBox24.Items.Add(StringTable.ReadString(62054) & i.ToString, isChecked)
		Next i
		' `selectedIndex` arrives 1-based; one is subtracted before it is applied as a row.
		index = SpecialFunctions.Add(selectedIndex - 1, 0)
		GetCheckedListBox24.SelectedIndex = index

	End Sub

	''' <summary>
	''' Only active references get rows, and `_rowClusterIds` records which reference each row
	''' shows. With references 1, 3 and 4 active and `selectedRef` 3, `_rowClusterIds(2)` matches,
	''' so row 1 is selected. For `selectedRef` 2, no row matches and row 0 is used.
	''' </summary>
	Private Sub FillSymbolRefList(selectedRef As Integer)

		Dim isChecked As Boolean
		Dim i, count, found As Integer

		count = 0
		GetCheckedListBox19.Items.Clear()
		ReDim Preserve _rowClusterIds(_dendroStructure.ExtraSymbols.NumRefs)
		For i = 1 To _dendroStructure.ExtraSymbols.NumRefs
			If _dendroStructure.ExtraSymbols.Ref(i).Active Then
				count = count + 1
				_rowClusterIds(count) = i
				If _dendroStructure.Legend.SymbolLabels(i).Show = 0 Then
					isChecked = False
				Else
					isChecked = True
				End If
				GetCheckedListBox19.Items.Add(StringTable.ReadString(62054) & i.ToString, isChecked)
			End If
		Next i
		If count > 0 Then
			' `_isRowsFlipped` stays true only while the selection is set from code.
			_isRowsFlipped = True
			found = 0
			For i = 1 To count
				If _rowClusterIds(i) = selectedRef Then
					GetCheckedListBox19.SelectedIndex = i - 1
					found = 1
					Exit For
				End If
			Next i
			If found = 0 Then
				' Any exception from this fallback selection is swallowed, and the list keeps
				' whatever state it has.
				Try
					GetCheckedListBox19.SelectedIndex = 0
				Catch
				End Try
			End If
			_isRowsFlipped = False
		End If

	End Sub

	''' <summary>
	''' The form is hidden and pending messages are processed before saving. `PlotHeight` is read
	''' before the status form closes and written back afterwards, so the closing cannot change the
	''' value that is then persisted.
	''' </summary>
	Private Sub OnCloseButtonClick(sender As Object, e As EventArgs) Handles Me.FormClosing

		Dim savedHeight As Integer

		Me.Hide()
		Application.DoEvents()
		savedHeight = GlobalSettings.PlotHeight
		Call AppHost.Forms.StatusForm().Close()
		GlobalSettings.PlotHeight = savedHeight
		ImageFactory.SaveFormLayout(Me, GetContentSplitter.SplitterDistance)
		Call ImageFactory.WriteSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(47450), GlobalSettings.PlotHeight, True)
		_isRedrawing = True
		' `CancelAsync` throws `InvalidOperationException` unless the worker has
		' `WorkerSupportsCancellation` set.
		If _step = 1 Then
			DataWorker.CancelAsync()
		End If
		' The meta file is removed only when `IsEmptyName` returns true for its name and `_step`
		' is 0.
		If PathHelper.IsEmptyName(DendroInput.SPL.MetaFileName) Then
			If _step = 0 Then
				PathHelper.RemoveFile(DendroInput.SPL.MetaFileName)
			End If
		End If

	End Sub

	''' <summary>
	''' Runs on every resize. Each splitter goes through a local variable and is assigned back after
	''' its helper runs.
	''' </summary>
	Private Sub OnSplitterMoved(sender As Object, e As EventArgs) Handles Me.Resize

		Dim splitter As SplitContainer

		splitter = MainSplitter
		ChartHelpers.SetSplitPanelCollapse(_legendIndex, splitter)
		MainSplitter = splitter
		splitter = GetContentSplitter()
		ChartHelpers.UpdateSplitFixedPanel(splitter)
		ContentSplitter = splitter

	End Sub

End Class
End Namespace
