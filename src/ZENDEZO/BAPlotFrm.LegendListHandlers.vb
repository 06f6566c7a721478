' Event handlers for the legend, line, comment and extra-symbol lists of the plot form, plus the
' background worker that renders the plot. Each list handler turns the selected row into an index
' into a 1-based `_plot` collection, either by adding 1 or through a lookup array. Some handlers
' write the row's check state into the entry's Show or Active flag. Each handler then copies the
' entry's integer flags into checkboxes and its values into text and spin boxes, and several
' finish with `StartBackgroundRender`. The worker renders from clones of the two plot structures,
' and its completion handler loads the resulting metafile into `PictureBox78`.
Imports System.ComponentModel
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

#Region "GroupBox3 Procedures: Label/Symbol Definition"


	''' <summary>
	''' The row position is 0-based while `GroupOrder` is indexed from 1, so row 0 reads
	''' `GroupOrder(1)` to find the `GroupLabels` slot. The check state is written into `.Show`
	''' before the other controls are refreshed.
	''' </summary>
	Private Sub LegendGroupChecked(ByVal d As Object, ByVal e As System.EventArgs)
		Dim SfIndex As Integer
		Dim badState As Boolean

		SfIndex = _plot.Legend.GroupOrder(GetCheckedListBox4.SelectedIndex + 1)

		badState = GetCheckedListBox4.GetItemChecked(GetCheckedListBox4.SelectedIndex)

		With _plot.Legend.GroupLabels(SfIndex)
			If badState = False Then
				.Show = 0
				Panel17.Enabled = False
			Else
				.Show = 1
				Panel17.Enabled = True
			End If

			' The flags are integers: 0 clears the checkbox and any other value ticks it.
			If .CustomFont = 0 Then
				CheckBox26.Checked = False
			Else
				CheckBox26.Checked = True
			End If

			If .CustomLabel = 0 Then
				CheckBox15.Checked = False
			Else
				CheckBox15.Checked = True
			End If

			If .CustomLayout = 0 Then
				CheckBox32.Checked = False
			Else
				CheckBox32.Checked = True
			End If

			If .CustomTitle = 0 Then
				CheckBox9.Checked = False
			Else
				CheckBox9.Checked = True
			End If

			If .CustomSize = 0 Then
				CheckBox14.Checked = False
			Else
				CheckBox14.Checked = True
			End If

			If .NewColumn = 0 Then
				CheckBox1.Checked = False
			Else
				CheckBox1.Checked = True
			End If
			If .ShowVertSpace = 0 Then
				checkBox5.Checked = False
			Else
				checkBox5.Checked = True
			End If

			TextBox10.Text = .TxT.Text
			TextBox15.Text = .Title.Text
			MarginSpinBox.Value = .SymbolSize
			SpinBox1.Value = .VerticalSpace
		End With
	End Sub

	''' <summary>
	''' Row k edits `_plot.Line(k + 1)`; for example, the third row (k = 2) edits `Line(3)`. This
	''' handler redraws the line preview on `SplitButton12` and does not start a background render.
	''' </summary>
	Private Sub LineItemChanged(ByVal d As Object, ByVal e As System.EventArgs)
		Dim badState As Boolean
		Dim k As Integer

		k = GetCheckedListBox5.SelectedIndex
		badState = GetCheckedListBox5.GetItemChecked(k)

		With _plot.Line(k + 1)
			If badState = False Then
				.Active = 0
				GetPanel33.Enabled = False
			Else
				.Active = 1
				GetPanel33.Enabled = True
			End If

			TextBox4.Text = .X12
			TextBox23.Text = .X22
			TextBox3.Text = .Y12
			TextBox13.Text = .Y22

			Call PlotRenderer3.DrawLinePreview(0, SplitButton12, .Line)
		End With
	End Sub

	Private Sub CommentSelectionChanged(ByVal d As Object, ByVal e As System.EventArgs)
		' `SelectedIndex` is -1 when no row is selected, which skips the update. Here the check
		' state is not written back; the panel follows the stored Active flag instead.
		If GetCheckedListBox7.SelectedIndex > -1 Then
			With _plot.Labs.Comments(GetCheckedListBox7.SelectedIndex + 1)
				If .Active = 0 Then
					GetPanel52.Enabled = False
				Else
					GetPanel52.Enabled = True
				End If
				GetTextBox5.Text = .Text
				' Location, rotation and shift are indexed by the comment's own `LayType`, so the
				' boxes show the values for its current layout.
				TextBox7.Text = .LocationV(.LayType)
				TextBox6.Text = .LocationH(.LayType)
				SpinBox22.Value = .Rotation(.LayType)
				SpinBox33.Value = .ShiftV(.LayType)
				SpinBox4.Value = .ShiftH(.LayType)
				StartBackgroundRender()
			End With
		End If
	End Sub

	''' <summary>
	''' The 1-based row number is mapped through `_intArrayA` to a `TextLabels` slot sf. When sf is
	''' 0 or less, the handler changes nothing, so the controls keep showing the previous label.
	''' </summary>
	Private Sub OnLegendItemSelected(ByVal d As Object, ByVal e As System.EventArgs)
		Dim sf As Integer
		Dim Shofix As Integer
		Dim badState As Boolean
		' The array holds `_labelCount` entries and 23 are filled below, so `_labelCount` must be
		' at least 23 or these assignments raise an index error.
		Dim txtlist(_labelCount - 1) As String

		txtlist(0) = StringTable.ReadString(56122)
		txtlist(1) = StringTable.ReadString(56356)
		txtlist(2) = StringTable.ReadString(56441)
		txtlist(3) = StringTable.ReadString(56571)
		txtlist(4) = StringTable.ReadString(56648)
		txtlist(5) = StringTable.ReadString(56679)
		txtlist(6) = StringTable.ReadString(56758)
		txtlist(7) = StringTable.ReadString(56809)
		txtlist(8) = StringTable.ReadString(56894)
		txtlist(9) = StringTable.ReadString(56939)
		txtlist(10) = StringTable.ReadString(56986)
		txtlist(11) = StringTable.ReadString(57033)
		txtlist(12) = StringTable.ReadString(57080)
		txtlist(13) = StringTable.ReadString(57169)
		txtlist(14) = StringTable.ReadString(57232)
		txtlist(15) = StringTable.ReadString(57301)
		txtlist(16) = StringTable.ReadString(57372)
		txtlist(17) = StringTable.ReadString(57447)
		txtlist(18) = StringTable.ReadString(57540)
		txtlist(19) = StringTable.ReadString(57774)
		txtlist(20) = StringTable.ReadString(58008)
		txtlist(21) = StringTable.ReadString(58144)
		txtlist(22) = StringTable.ReadString(58249)

		Shofix = GetCheckedListBox1.SelectedIndex + 1
		sf = _intArrayA(Shofix)
		badState = GetCheckedListBox1.GetItemChecked(GetCheckedListBox1.SelectedIndex)
		If sf > 0 Then
			' Text label sf uses the 0-based entry sf - 1; for example, sf = 1 uses `txtlist(0)`.
			' `ComboBox4` is filled here before its Text is set further down.
			Call ChartHelpers.FillComboFromDelimited(ComboBox4, txtlist(sf - 1))

			With _plot.Legend.TextLabels(sf)
				If badState = False Then
					.Show = 0
					Panel16.Enabled = False
					GetPanel72.Enabled = False
				Else
					.Show = 1
					' Labels 2 and those above 17 stay editable whenever shown. Other labels are
					' editable only while `CombineGroups` is 0; for example, sf = 5 with
					' `CombineGroups` = 1 is shown but its panels are disabled.
					If sf <> 2 And sf <= 17 Then
						Panel16.Enabled = (_plot.CombineGroups = 0)
						GetPanel72.Enabled = (_plot.CombineGroups = 0)
					Else
						Panel16.Enabled = True
						GetPanel72.Enabled = True
					End If
				End If

				If .ShowByGroups = 0 Then
					CheckBox7.Checked = False
				Else
					CheckBox7.Checked = True
				End If

				If .CustomFont = 0 Then
					CheckBox52.Checked = False
				Else
					CheckBox52.Checked = True
				End If

				If .CustomLayout = 0 Then
					CheckBox42.Checked = False
				Else
					CheckBox42.Checked = True
				End If

				If .CustomTitle = 0 Then
					CheckBox102.Checked = False
				Else
					CheckBox102.Checked = True
				End If

				If .CustomWidth = 0 Then
					CheckBox72.Checked = False
				Else
					CheckBox72.Checked = True
				End If

				If .CustomLength = 0 Then
					CheckBox62.Checked = False
				Else
					CheckBox62.Checked = True
				End If

				' The stored values are used directly as item indexes, so `ShowSymbols` and
				' `LabelOrder` must be within the item ranges of `ComboBox6` and `ComboBox7`.
				ComboBox6.SelectedIndex = .ShowSymbols
				ComboBox7.SelectedIndex = .LabelOrder
				TextBox14.Text = .CombiningText
				If .NewColumn = 0 Then
					CheckBox45.Checked = False
				Else
					CheckBox45.Checked = True
				End If
				If .ShowVertSpace = 0 Then
					CheckBox6.Checked = False
				Else
					CheckBox6.Checked = True
				End If
				TextBox22.Text = .Title.Text
				ComboBox4.Text = .TxT.Text
				SpinBox2.Value = .Width
				SpinBox3.Value = .Length
				SpinBox23.Value = .VerticalSpace
				StartBackgroundRender()
			End With
		End If
	End Sub

	''' <summary>
	''' The row is mapped through `_intArrayC`, and the entry is used only when the index lies in
	''' 1..`NumVLab`. The panel follows the stored Show flag; the check state is not written back.
	''' </summary>
	Private Sub VerticalLabelChanged(ByVal d As Object, ByVal e As System.EventArgs)
		Dim SfIndexV As Integer
		Dim Shofix As Integer
		Dim badState As Boolean

		Shofix = GetCheckedListBox3.SelectedIndex
		badState = GetCheckedListBox3.GetItemChecked(Shofix)
		SfIndexV = _intArrayC(Shofix + 1)

		If SfIndexV <= _plot.Legend.NumVLab And SfIndexV > 0 Then
			With _plot.Legend.ValueLabels2(SfIndexV)
				If .Show = 0 Then
					GetPanel32.Enabled = False
				Else
					GetPanel32.Enabled = True
				End If

				If .CustomFont = 0 Then
					CheckBox410.Checked = False
				Else
					CheckBox410.Checked = True
				End If

				If .CustomLayout = 0 Then
					CheckBox37.Checked = False
				Else
					CheckBox37.Checked = True
				End If

				If .CustomTitle = 0 Then
					CheckBox11.Checked = False
				Else
					CheckBox11.Checked = True
				End If

				If .CustomWidth = 0 Then
					CheckBox22.Checked = False
				Else
					CheckBox22.Checked = True
				End If

				If .CustomLength = 0 Then
					CheckBox12.Checked = False
				Else
					CheckBox12.Checked = True
				End If

				If .NewColumn = 0 Then
					checkBox2.Checked = False
				Else
					checkBox2.Checked = True
				End If
				If .ShowVertSpace = 0 Then
					CheckBox72.Checked = False
				Else
					CheckBox72.Checked = True
				End If

				' No background render is started after this refresh.
				TextBox12.Text = .TxT.Text
				TextBox32.Text = .Title.Text
				SpinBox2.Value = .Width
				SpinBox15.Value = .Length
				SpinBox34.Value = .VerticalSpace
			End With
		End If
	End Sub

	''' <summary>
	''' The row is mapped through `_intArrayB`, and the entry is used only for indexes 1..`NumSLab`.
	''' The check state is written into Show.
	''' </summary>
	Private Sub SymbolLabelChanged(ByVal d As Object, ByVal e As System.EventArgs)
		Dim SfIndexS As Integer
		Dim Shofix As Integer
		Dim badState As Boolean

		Shofix = GetCheckedListBox2.SelectedIndex
		badState = GetCheckedListBox2.GetItemChecked(Shofix)
		SfIndexS = _intArrayB(Shofix + 1)

		If SfIndexS <= _plot.Legend.NumSLab And SfIndexS > 0 Then
			With _plot.Legend.SymbolLabels(SfIndexS)
				If badState = False Then
					.Show = 0
					GetPanel114.Enabled = False
				Else
					.Show = 1
					GetPanel114.Enabled = True
				End If

				If .CustomFont = 0 Then
					CheckBox63.Checked = False
				Else
					CheckBox63.Checked = True
				End If

				If .CustomLayout = 0 Then
					CheckBox55.Checked = False
				Else
					CheckBox55.Checked = True
				End If

				If .CustomTitle = 0 Then
					CheckBox13.Checked = False
				Else
					CheckBox13.Checked = True
				End If
				If .CustomSize = 0 Then
					CheckBox54.Checked = False
				Else
					CheckBox54.Checked = True
				End If

				TextBox2.Text = .TxT.Text
				TextBox1.Text = .Title.Text
				' A size of zero or less is replaced by 100 and stored in the entry, so merely
				' selecting the row can change the plot data.
				If .SymbolSize > 0 Then
					GetSpinBox11.Value = .SymbolSize
				Else
					.SymbolSize = 100
					GetSpinBox11.Value = .SymbolSize
				End If

				If .NewColumn = 0 Then
					CheckBox34.Checked = False
				Else
					CheckBox34.Checked = True
				End If
				If .ShowVertSpace = 0 Then
					CheckBox8.Checked = False
				Else
					CheckBox8.Checked = True
				End If
				SpinBox43.Value = .VerticalSpace
				' Symbol syncing is skipped while `_isLoading` is set.
				If Not _isLoading Then
					SyncLegendSymbols()
				End If
			End With
		End If
	End Sub

	''' <summary>
	''' Row k edits `ExtraSymbols.Ref(k)` with a 1-based k, and the panel follows the stored Active
	''' flag. The preview image on `SplitButton22` is drawn from `Group(k)`, not from the `Ref`
	''' entry.
	''' </summary>
	Private Sub ExtraSymbolChanged(ByVal d As Object, ByVal e As System.EventArgs)
		Dim k As Integer

		k = GetCheckedListBox6.SelectedIndex + 1
		With _plot.ExtraSymbols.Ref(k)
			If .Active = 0 Then
				GetPanel62.Enabled = False
			Else
				GetPanel62.Enabled = True
			End If

			TextBox9.Text = .LocationX
			TextBoxLocationY.Text = .LocationY
			Call PlotFormFactory.DrawSymbolImage(3, _plot.ExtraSymbols.Group(k), SplitButton22.Image)
		End With
	End Sub

#End Region

#Region "  Code  "
	''' <summary>
	''' Runs on the worker thread. `e.Argument` must carry a `BAPlotType` at position 0 and a
	''' `BAPlotInType` at position 1. Rendering uses the results of Clone rather than the passed
	''' objects, and the worker itself is passed to `Render`.
	''' </summary>
	Private Sub RunPlotWork(ByVal d As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker94.DoWork
		Dim plpIN As PlotPresets.BAPlotInType
		Dim plpIO As PlotPresets.BAPlotType
		plpIO = CType(CType(e.Argument(0), PlotPresets.BAPlotType).Clone(), PlotPresets.BAPlotType)
		plpIN = CType(CType(e.Argument(1), PlotPresets.BAPlotInType).Clone(), PlotPresets.BAPlotInType)
		Call PlotLayout.Render(plpIN, plpIO, BackgroundWorker94)
	End Sub

	''' <summary>
	''' Runs after the worker finishes. The image is loaded only when the run was not cancelled, the
	''' form is `_initialized` and the window is not minimized. `_optionCount` counts every
	''' non-cancelled completion, including ones whose image was not loaded.
	''' </summary>
	Private Sub RunPlotCompleted(ByVal d As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker94.RunWorkerCompleted
		If e.Cancelled <> True Then
			If _initialized = True Then
				If Me.WindowState <> FormWindowState.Minimized Then
					Call ChartHelpers.LoadImageFile(_plotInType.SpInParms.MetaFileName, PictureBox78)
				End If
			End If
			_optionCount = _optionCount + 1
		End If

		' `_settingD` is reset on every completion, cancelled or not, before another render is
		' started when `_settingE` is 1.
		_settingD = 0
		If _settingE = 1 Then Call StartBackgroundRender()
		If _plotEnabled Then
			' The metafile path is passed to `DelTree` only when `_plotEnabled` is set and
			' `IsEmptyName` returns a nonzero value for it.
			If PathHelper.IsEmptyName(_plotInType.SpInParms.MetaFileName) <> 0 Then
				Call PathHelper.DelTree(_plotInType.SpInParms.MetaFileName)
			End If
		End If
	End Sub
#End Region

End Class
End Namespace
