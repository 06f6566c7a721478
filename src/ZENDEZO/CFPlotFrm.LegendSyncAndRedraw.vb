' Keeps a plot-options form's controls in step with the `_scatterPlot` settings object and starts
' background redraws of the plot. Radio buttons, text boxes, combo boxes and list boxes are filled
' from `_scatterPlot` fields. Event handlers are attached only while `_initialized` is False,
' while redraws start only once it is True. `PopulateSeriesList` rebuilds the line-option list and
' ends by calling `StartBackgroundRedraw`. That method uses `_minWidth` as a busy flag and
' `_minHeight` to record a redraw that was asked for while a run was already under way or loading.
Option Explicit On

Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' Handlers are attached before the selection below, so setting `Checked` raises
	''' `CheckedChanged` and reaches `LegendPositionChanged` whenever the checked state actually
	''' changes.
	''' </summary>
	Private Sub SyncLegendRadioButtons()
		If Not _initialized Then
			AddHandler BarRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler LineRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler ScatterRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler LeftRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler LinearRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler ErrorRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler MarkerRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler BottomRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler GridRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler HistogramRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler BoxRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadarRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler TopRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler LogRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler ArcRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler PieRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler AreaRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RightRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler DottedRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler DashedRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler SolidRadio.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton4.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton3.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton2.CheckedChanged, AddressOf LegendPositionChanged
			AddHandler RadioButton1.CheckedChanged, AddressOf LegendPositionChanged
		End If

		' `Inside` chooses between two groups of radios and `Position` picks one within the group;
		' for example, `Inside` = 1 and `Position` = 7 checks `HistogramRadio`. Pairs with no
		' matching case, such as `Inside` 0 with `Position` 12 or any `Inside` other than 0 or 1,
		' leave every radio as it was.
		Select Case _scatterPlot.Legend.Inside
			Case 0
				Select Case _scatterPlot.Legend.Position
					Case 0
						BarRadio.Checked = True
					Case 1
						LineRadio.Checked = True
					Case 2
						ScatterRadio.Checked = True
					Case 3
						DottedRadio.Checked = True
					Case 4
						DashedRadio.Checked = True
					Case 5
						SolidRadio.Checked = True
					Case 6
						LeftRadio.Checked = True
					Case 7
						GridRadio.Checked = True
					Case 8
						LogRadio.Checked = True
					Case 9
						BottomRadio.Checked = True
					Case 10
						TopRadio.Checked = True
					Case 11
						RightRadio.Checked = True
					Case 13
						RadioButton4.Checked = True
					Case 14
						RadioButton3.Checked = True
					Case 15
						RadioButton2.Checked = True
					Case 16
						RadioButton1.Checked = True
				End Select
			Case 1
				Select Case _scatterPlot.Legend.Position
					Case 0
						LinearRadio.Checked = True
					Case 1
						ErrorRadio.Checked = True
					Case 2
						MarkerRadio.Checked = True
					Case 3
						ArcRadio.Checked = True
					Case 4
						PieRadio.Checked = True
					Case 5
						AreaRadio.Checked = True
					Case 7
						HistogramRadio.Checked = True
					Case 12
						BoxRadio.Checked = True
					Case 10
						RadarRadio.Checked = True
				End Select
		End Select
	End Sub

	''' <summary>
	''' `VF` 0 applies the edit when focus leaves the box, `VF` 1 on every text change, and any
	''' other value attaches nothing. The text is assigned after wiring, so with `VF` 1 before
	''' initialization the assignment itself can trigger `ApplyTextBoxEdit`.
	''' </summary>
	Private Sub SetTextBoxValue(ByVal VF As Integer, ByRef CBX As RenlevoControls.TextBoxNC, ByVal ST As String)
		If Not _initialized Then
			Select Case VF
				Case 0
					AddHandler CBX.Leave, AddressOf ApplyTextBoxEdit
				Case 1
					AddHandler CBX.TextChanged, AddressOf ApplyTextBoxEdit
			End Select
		End If
		CBX.Text = ST
	End Sub

	''' <summary>
	''' Returns the choice through `ByRef Scale`: index 0 gives 0, shows `Cb2` and hides `Cb3`. Any
	''' other index, including -1 when nothing is selected, gives 1 and swaps which box is visible.
	''' </summary>
	Private Sub UpdateComboVisibility(ByRef Cb1 As ComboBox, ByRef Cb2 As ComboBox, ByRef Cb3 As ComboBox, ByRef Scale As Integer)
		Dim i As Integer
		i = Cb1.SelectedIndex
		If i = 0 Then
			Scale = 0
			Cb2.Visible = True
			Cb3.Visible = False
			Exit Sub
		End If
		Scale = 1
		Cb2.Visible = False
		Cb3.Visible = True
	End Sub

	''' <summary>
	''' Same mapping as `UpdateComboVisibility`, but index 0 disables `Cb2` instead of hiding it,
	''' and every other index enables it.
	''' </summary>
	Private Sub UpdateComboEnabled(ByRef Cb1 As ComboBox, ByRef Cb2 As ComboBox, ByRef Scale As Integer)
		Dim i As Integer
		i = Cb1.SelectedIndex
		If i = 0 Then
			Scale = 0
			Cb2.Enabled = False
			Exit Sub
		End If
		Scale = 1
		Cb2.Enabled = True
	End Sub

	''' <summary>
	''' Combo indexes are offset by one, so the first item gives `Scale` 1; for example,
	''' `ComboBox12` index 1 sets `Axis(2)` and `Axis(3)` to 2, enables `Panel92` and disables the
	''' browse and clear buttons. A scale with no case leaves these enabled states untouched, and
	''' `UpdateGridControlsState` runs for every `AxisSet`.
	''' </summary>
	Private Sub ApplyAxisScale(ByVal AxisSet As Integer)
		Select Case AxisSet
			Case 0
				_scatterPlot.Axis(3).Scale = ComboBox12.SelectedIndex + 1
				_scatterPlot.Axis(2).Scale = ComboBox12.SelectedIndex + 1
				Select Case _scatterPlot.Axis(2).Scale
					Case 1
						Panel92.Enabled = False
						BrowseButton.Enabled = True
						ClearButton.Enabled = True
					Case 2
						Panel92.Enabled = True
						BrowseButton.Enabled = False
						ClearButton.Enabled = False
				End Select
			Case 1
				_scatterPlot.Axis(0).Scale = ComboBox03.SelectedIndex + 1
				_scatterPlot.Axis(1).Scale = ComboBox03.SelectedIndex + 1
				Select Case _scatterPlot.Axis(1).Scale
					Case 1
						Panel032.Enabled = False
						SaveButton.Enabled = True
						CancelButton.Enabled = True
					Case 2
						Panel032.Enabled = True
						SaveButton.Enabled = False
						CancelButton.Enabled = False
				End Select
		End Select
		UpdateGridControlsState()
	End Sub

	Private Sub FillPaintListBox(ByVal m As Integer)
		Dim i, j As Integer

		' The count is fixed at 30, so `AxisNames` holds 31 names indexed 0 to 30.
		_scatterPlot.NumPaintListBoxOrder = 30

		Dim AxisNames(_scatterPlot.NumPaintListBoxOrder) As String
		AxisNames(0) = "Original Data"
		AxisNames(1) = "Data Exercise"
		AxisNames(2) = "X Label"
		AxisNames(3) = "Y Label"
		AxisNames(4) = "Y2 Label"
		AxisNames(5) = "Top Label"
		AxisNames(6) = "X Min/Max"
		AxisNames(7) = "Y Min/Max"
		AxisNames(8) = "Y2 Min/Max"
		AxisNames(9) = "Top Min/Max"
		AxisNames(10) = "X Labs/Ticks"
		AxisNames(11) = "Y Labs/Ticks"
		AxisNames(12) = "Y2 Labs/Ticks"
		AxisNames(13) = "Top Labs/Ticks"
		AxisNames(14) = "X axis Display"
		AxisNames(15) = "Y axis Display"
		AxisNames(16) = "Y2 axis Display"
		AxisNames(17) = "Top axis Display"
		AxisNames(18) = "X Cycles method"
		AxisNames(19) = "Y Cycles method"
		AxisNames(20) = "Y2 Cycles method"
		AxisNames(21) = "Top Cycles method"
		AxisNames(22) = "X Scale method"
		AxisNames(23) = "Y, Y Right Scale method"
		AxisNames(24) = "Y2 Scale method"
		AxisNames(25) = "Top Scale method"
		AxisNames(26) = "X Base method"
		AxisNames(27) = "Y, Y Right Base method"
		AxisNames(28) = "Y2 Base method"
		AxisNames(29) = "Top Base method"
		AxisNames(30) = "Plot Size/Location"

		ListBox02.Items.Clear()
		' A stored order array shorter than 31 entries is grown while keeping its existing order,
		' and the new slots get their own index. For example, a `UBound` of 27 sets slots 28, 29
		' and 30 to 28, 29 and 30.
		If UBound(_scatterPlot.PaintListBoxOrder) < _scatterPlot.NumPaintListBoxOrder Then
			j = UBound(_scatterPlot.PaintListBoxOrder)
			ReDim Preserve _scatterPlot.PaintListBoxOrder(_scatterPlot.NumPaintListBoxOrder)
			For i = j + 1 To _scatterPlot.NumPaintListBoxOrder
				_scatterPlot.PaintListBoxOrder(i) = i
			Next i
		End If

		' Items appear in stored order, so each `PaintListBoxOrder` value must lie between 0 and
		' 30 to index `AxisNames`.
		For i = 0 To _scatterPlot.NumPaintListBoxOrder
			j = ListBox02.Items.Add(AxisNames(_scatterPlot.PaintListBoxOrder(i)))
		Next i

		ListBox02.SelectedIndex = m

	End Sub

	Private Sub FillLegendEntryList(ByVal m As Integer)
		Dim i As Integer

		ListBox01.Items.Clear()

		' `EntryOrder(i)` gives the label shown at list position i, so each of its values must
		' index one of the four filled labels.
		Dim Lab(_scatterPlot.Legend.NumEntryOrder) As String
		Lab(0) = "First Line"
		Lab(1) = "Second Line"
		Lab(2) = "Third Line"
		Lab(3) = "Fourth Line"

		For i = 0 To _scatterPlot.Legend.NumEntryOrder
			Dim CI As Integer = ListBox01.Items.Add(Lab(_scatterPlot.Legend.EntryOrder(i)))
		Next i

		ListBox01.SelectedIndex = m

	End Sub

	Private Sub PopulateSeriesList()
		Dim T As Boolean
		Dim SaveSel As Integer
		Dim i, j, k As Integer

		' Remembers the option id selected before the list is rebuilt; with no selection,
		' `SelectedIndex` is -1 and `_groupIds(0)` is read.
		SaveSel = _groupIds(CheckedList1.SelectedIndex + 1)
		CheckedList1.Items.Clear()
		k = 0
		GetPanel35().Enabled = False
		Panel4.Enabled = False

		' Each active option gets the next position k, and `_groupIds(k)` records its id from 1 to
		' 8, so list index k-1 maps back to that id. The check mark copies that id's
		' `Legend.TextLabels(...).Show`.
		If _scatterPlot.RegLine.Active Then
			k = k + 1
			_groupIds(k) = 1
			If _scatterPlot.Legend.TextLabels(_groupIds(k)).Show Then
				T = True
			Else
				T = False
			End If
			j = CheckedList1.Items.Add("Regression Line", T)
		End If

		If _scatterPlot.ResidLine.Active Then
			k = k + 1
			_groupIds(k) = 2
			If _scatterPlot.Legend.TextLabels(_groupIds(k)).Show Then
				T = True
			Else
				T = False
			End If
			j = CheckedList1.Items.Add("Residual Line", T)
		End If

		If _scatterPlot.CLInd.Active Then
			k = k + 1
			_groupIds(k) = 3
			If _scatterPlot.Legend.TextLabels(_groupIds(k)).Show Then
				T = True
			Else
				T = False
			End If
			j = CheckedList1.Items.Add("Prediction Limits", T)
		End If

		If _scatterPlot.Loess.Active Then
			k = k + 1
			_groupIds(k) = 4
			If _scatterPlot.Legend.TextLabels(_groupIds(k)).Show Then
				T = True
			Else
				T = False
			End If
			j = CheckedList1.Items.Add("LOESS", T)
		End If

		If _scatterPlot.Spline.Active Then
			k = k + 1
			_groupIds(k) = 5
			If _scatterPlot.Legend.TextLabels(_groupIds(k)).Show Then
				T = True
			Else
				T = False
			End If
			j = CheckedList1.Items.Add("Spline", T)
		End If

		If _scatterPlot.ConnLine.Active Then
			k = k + 1
			_groupIds(k) = 6
			If _scatterPlot.Legend.TextLabels(_groupIds(k)).Show Then
				T = True
			Else
				T = False
			End If
			j = CheckedList1.Items.Add("Connect Line", T)
		End If

		If _scatterPlot.MeanLineVert.Active Then
			k = k + 1
			_groupIds(k) = 7
			If _scatterPlot.Legend.TextLabels(_groupIds(k)).Show Then
				T = True
			Else
				T = False
			End If
			j = CheckedList1.Items.Add("Vertical Mean Line", T)
		End If

		If _scatterPlot.MeanLineHort.Active Then
			k = k + 1
			_groupIds(k) = 8
			If _scatterPlot.Legend.TextLabels(_groupIds(k)).Show Then
				T = True
			Else
				T = False
			End If
			j = CheckedList1.Items.Add("Horizontal Mean Line", T)
		End If

		' The old option is reselected if it is still listed; otherwise the first item is
		' selected, with any failure ignored. For example, with regression, LOESS and spline
		' active and spline (id 5) previously selected, j reaches 3 and index 2 is selected. A
		' redraw starts only when at least one option is listed.
		If k > 0 Then
			i = 0
			For j = 1 To k
				If _groupIds(j) = SaveSel Then
					CheckedList1.SelectedIndex = j - 1
					i = 1
					Exit For
				End If
			Next j
			If i = 0 Then
				Try
					CheckedList1.SelectedIndex = 0
				Catch
				End Try
			End If
			StartBackgroundRedraw()
		End If
	End Sub

	Private Sub DisableLabelSetting()
		GetPanel50().Enabled = False
	End Sub

	Private Sub ApplyLegendSymbols()
		Dim i As Integer

		' The list position is mapped through `_sLabIndex` to a symbol reference; with nothing
		' selected, i stays 0.
		i = CheckedList2.SelectedIndex + 1
		If i > 0 Then
			i = _sLabIndex(i)
		End If
		GetPanel63().Enabled = False
		' The label array is resized to the current reference count while keeping the existing
		' labels, and then the list is refilled with i selected.
		_scatterPlot.Legend.NumSLab = _scatterPlot.ExtraSymbols.NumRefs
		ReDim Preserve _scatterPlot.Legend.SymbolLabels(_scatterPlot.ExtraSymbols.NumRefs)
		FillExtraSymbolList(i)
	End Sub

	Private Sub StartBackgroundRedraw()

		' Calls made during setup, before `_initialized` is True, never start a redraw.
		If Not _initialized Then
			Exit Sub
		End If

		' A new run starts only when no run is marked busy and nothing is loading; otherwise
		' `_minHeight` is set to 1 to record the request.
		If _minWidth = 0 And _isLoading = 0 Then
			_minWidth = 1
			' Plot data is rebuilt only when `GraphicsInitType` is 1 and `_exUpdateFlag` is 1.
			' Clearing the flag lets later redraws reuse the data until something sets the flag
			' again.
			If (_plotInput.ScatterParms.GraphicsInitType = 1) AndAlso (_exUpdateFlag = 1) Then
				CurveModels.BuildScatterPlotData(_plotInput, _scatterPlot.Ex, _scatterPlot.Axis(3), _scatterPlot.Axis(0))
				_exUpdateFlag = 0
			End If
			_minHeight = 0
			' The plot settings and input are handed to the background worker as a two-element
			' array.
			PlotWorker.RunWorkerAsync(New Object() {_scatterPlot, _plotInput})
		Else
			_minHeight = 1
		End If
	End Sub

End Class
End Namespace
