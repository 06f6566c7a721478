' Loads the mosaic plot form's legend, line, symbol, text-box and axis-scale controls from the
' MosaicPlot settings and wires them to their handlers. Each setup routine attaches handlers only
' while _eventsEnabled is False, so the same routine can be called again later just to refresh
' values. RequestPlot hands MosaicPlot and InStructure to the background worker, or sets
' _legendCount when a run is already counted in _tickCount or _frameCount. The list fillers turn
' stored index arrays into localized names, and RebuildLegendLines resizes the legend line labels
' to the current line counts.
Imports RenlevoControls
Imports Reporting
Imports Reporting.LegendStructures
Imports Reporting.MosaicPlotting

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

	Private Sub InitLineGroupButton(ByRef button As RenlevoControls.SplitButton, ByRef lineGroup As LineGroupsStructure)
		' All three AddHandler statements sit inside the single-line If, so they attach only once;
		' the preview is redrawn on every call.
		If Not _eventsEnabled Then AddHandler button.GetWindowReady, AddressOf Me.ClearFillSelection : AddHandler button.ButtonClicked, AddressOf Me.LineStyleChanged : AddHandler button.CustomButtonClicked, AddressOf Me.SplitButtonClick
		PlotRenderer3.DrawLinePreview(0, button, lineGroup)
	End Sub

	Private Sub InitSymbolButton(ByRef button As RenlevoControls.SplitButton, ByRef symbol As SymbolStructure)
		If Not _eventsEnabled Then AddHandler button.ButtonClicked, AddressOf Me.SetSymbolImage : AddHandler button.CustomButtonClicked, AddressOf Me.RenameSymbolGroup : AddHandler button.GetWindowReady, AddressOf Me.ToggleSymbolSelection
		Dim symbolSize As Integer = 3
		' The symbol is drawn at a fixed size of 3 directly into the button's existing Image.
		PlotFormFactory.DrawSymbolImage(symbolSize, symbol, button.Image)
	End Sub

	''' <summary>
	''' Every position radio button shares LegendPositionChecked, so that handler must tell the
	''' buttons apart by sender.
	''' </summary>
	Private Sub SetupLegendRadioButtons()
		If Not _eventsEnabled Then
			AddHandler GetRadioButton13().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton12().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton11().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton42().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton14().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton21().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton20().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton7().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton32().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton19().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton18().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton17().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton6().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton2().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton16().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton15().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton142().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton5().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton10().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton9().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton8().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton4().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton3().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton22().CheckedChanged, AddressOf Me.LegendPositionChecked
			AddHandler GetRadioButton1().CheckedChanged, AddressOf Me.LegendPositionChecked
		End If

		' Inside values 0 and 1 choose separate button sets, and the same Position can map to
		' different buttons; for example, Position 12 checks GetRadioButton18 when Inside is 1 but
		' no button when Inside is 0. Any unlisted value leaves the current checks unchanged.
		Select Case MosaicPlot.Legend.Inside
			Case 0
				Select Case MosaicPlot.Legend.Position
					Case 0
						GetRadioButton13().Checked = True
					Case 1
						GetRadioButton12().Checked = True
					Case 2
						GetRadioButton11().Checked = True
					Case 3
						GetRadioButton10().Checked = True
					Case 4
						GetRadioButton9().Checked = True

					Case 5
						GetRadioButton8().Checked = True
					Case 6
						GetRadioButton42().Checked = True
					Case 7
						GetRadioButton32().Checked = True
					Case 8
						GetRadioButton2().Checked = True
					Case 9
						GetRadioButton7().Checked = True
					Case 10
						GetRadioButton6().Checked = True
					Case 11
						GetRadioButton5().Checked = True

					Case 13
						GetRadioButton4().Checked = True
					Case 14
						GetRadioButton3().Checked = True
					Case 15
						GetRadioButton22().Checked = True

					Case 16
						GetRadioButton1().Checked = True
					Case 12
				End Select
			Case 1
				Select Case MosaicPlot.Legend.Position
					Case 0
						GetRadioButton14().Checked = True
					Case 1
						GetRadioButton21().Checked = True
					Case 2
						GetRadioButton20().Checked = True
					Case 3
						GetRadioButton16().Checked = True
					Case 4
						GetRadioButton15().Checked = True
					Case 5
						GetRadioButton142().Checked = True
					Case 7
						GetRadioButton19().Checked = True
					Case 12
						GetRadioButton18().Checked = True
					Case 10
						GetRadioButton17().Checked = True
				End Select
		End Select
	End Sub

	''' <summary>
	''' eventMode 0 commits edits on Leave and 1 on every TextChanged; any other value attaches
	''' nothing.
	''' </summary>
	Private Sub SetTextBoxValue(ByVal eventMode As Integer, ByRef textBox As RenlevoControls.TextBoxNC, ByVal value As String)

		If Not _eventsEnabled Then

			Select Case eventMode
				Case 0
					AddHandler textBox.Leave, AddressOf Me.OnEditorTextChanged

				Case 1
					AddHandler textBox.TextChanged, AddressOf Me.OnEditorTextChanged

			End Select
		End If


		' When TextChanged was just attached, this assignment can already raise
		' OnEditorTextChanged if the text differs.
		textBox.Text = value


	End Sub

	''' <summary>
	''' Only index 0 gives mode 0 and shows firstCombo; any other index, including -1 for no
	''' selection, gives mode 1 and shows secondCombo.
	''' </summary>
	Private Sub ToggleComboVisibility(ByRef selector As System.Windows.Forms.ComboBox, ByRef firstCombo As System.Windows.Forms.ComboBox, ByRef secondCombo As System.Windows.Forms.ComboBox, ByRef mode As Integer)
		Dim selectedIndex As Integer
		selectedIndex = selector.SelectedIndex
		If selectedIndex = 0 Then
			mode = 0
			firstCombo.Visible = True
			secondCombo.Visible = False
		Else
			mode = 1
			firstCombo.Visible = False
			secondCombo.Visible = True

		End If
	End Sub


	Private Sub ToggleComboEnabled(ByRef selector As System.Windows.Forms.ComboBox, ByRef dependentCombo As System.Windows.Forms.ComboBox, ByRef mode As Integer)
		Dim selectedIndex As Integer

		selectedIndex = selector.SelectedIndex
		' As with visibility, only index 0 disables the dependent combo; -1 counts as "else" and
		' enables it.
		If selectedIndex = 0 Then
			mode = 0
			dependentCombo.Enabled = False
		Else
			mode = 1
			dependentCombo.Enabled = True
		End If
	End Sub

	Private Sub ApplyAxisScale(ByVal [option] As Integer)
		' Option 0 changes no scale but still refreshes control states below.
		Select Case [option]

           Case 0

           Case 1
				' Both axes get the same scale; combo index 1 gives scale 2, which enables Panel64
				' and disables both buttons, while index -1 gives scale 0 and matches no case.
				MosaicPlot.Axis(0).Scale = GetComboBox15().SelectedIndex + 1
				MosaicPlot.Axis(1).Scale = GetComboBox15().SelectedIndex + 1

				Select Case MosaicPlot.Axis(1).Scale
					Case 1

						Panel64.Enabled = False

						Button56.Enabled = True

						Button68.Enabled = True


					Case 2
						Panel64.Enabled = True

						Button56.Enabled = False

						Button68.Enabled = False

				End Select
		End Select
		UpdateControlStates()
	End Sub

	Private Sub FillOrderList(ByVal selectedIndex As Integer)
		GetListBox2().Items.Clear()
		' VB array bounds are inclusive, so the array holds NumOrder + 1 slots; the eight fixed
		' names need NumOrder of at least 7.
		Dim orderCount As Integer, orderNames(MosaicPlot.NumOrder) As String
		orderCount = MosaicPlot.NumOrder
		orderNames(0) = StringTable.ReadString(16507)
		orderNames(1) = StringTable.ReadString(8223)
		orderNames(2) = StringTable.ReadString(246815)
		orderNames(3) = StringTable.ReadString(246716)
		orderNames(4) = StringTable.ReadString(247736)
		orderNames(5) = StringTable.ReadString(247767)
		orderNames(6) = StringTable.ReadString(65665)
		orderNames(7) = StringTable.ReadString(24508)
		' Each row shows the name picked by Order(i), so Order values must lie in 0 to 7; for
		' example, Order(0) = 2 puts the third name first.
		For i = 0 To orderCount
			GetListBox2().Items.Add(orderNames(MosaicPlot.Order(i)))
		Next i
		GetListBox2().SelectedIndex = selectedIndex
	End Sub

	Private Sub FillLegendEntries(ByVal selectedIndex As Integer)
		GetListBox1().Items.Clear()
		' Only the first entry name depends on the factor count; EntryOrder values must lie in 0
		' to 2 to index these three names.
		Dim entryNames(MosaicPlot.Legend.NumEntryOrder) As String
		If MosaicPlot.NumFactors = 1 Then
			entryNames(0) = StringTable.ReadString(26756)
			entryNames(1) = StringTable.ReadString(26792)
			entryNames(2) = StringTable.ReadString(26815)
		Else
			entryNames(0) = StringTable.ReadString(89439)
			entryNames(1) = StringTable.ReadString(26792)
			entryNames(2) = StringTable.ReadString(26815)
		End If
		For i = 0 To MosaicPlot.Legend.NumEntryOrder
			GetListBox1().Items.Add(entryNames(MosaicPlot.Legend.EntryOrder(i)))
		Next i
		GetListBox1().SelectedIndex = selectedIndex
	End Sub

	Private Sub DisableOptionsPanel()
		GetControlsPanel().Enabled = False
	End Sub


	Private Sub UpdateLegendSymbols()
		' Adding 1 turns "no selection" (-1) into 0, which skips the _sLabIndexMap lookup.
		Dim symbolIndex As Integer = GetCheckedListBox28().SelectedIndex + 1
		If symbolIndex > 0 Then symbolIndex = _sLabIndexMap(symbolIndex)
		GetStatusPanel().Enabled = False
		MosaicPlot.Legend.NumSLab = MosaicPlot.ExtraSymbols.NumRefs
		' Preserve keeps existing symbol labels while the array grows or shrinks to the
		' ExtraSymbols count.
		ReDim Preserve MosaicPlot.Legend.SymbolLabels(MosaicPlot.ExtraSymbols.NumRefs)
		LoadExtraSymbolItems(symbolIndex)
	End Sub

	Private Sub RequestPlot()
		' Setup routines run with _eventsEnabled False, so no plot starts while controls are being
		' loaded.
		If Not _eventsEnabled Then Exit Sub
		If _tickCount = 0 And _frameCount = 0 Then
			_tickCount = 1
			' Nested single-line Ifs: the layout is rebuilt only when GraphicsInitType and
			' _exFactorChanged are both 1, and the flag is cleared only in that branch.
			If InStructure.SPL.GraphicsInitType = 1 Then If _exFactorChanged = 1 Then MosaicPlotting.SetupMosaicLayout(MosaicPlot.Ex, InStructure, MosaicPlot.PlotType) : _exFactorChanged = 0
			_legendCount = 0
			GetWorker().RunWorkerAsync(New Object() {MosaicPlot, InStructure})

		Else
			' A request that arrives during a running plot is only recorded here instead of
			' starting a second run.
			_legendCount = 1
		End If
	End Sub


	Private Sub RebuildLegendLines()
		Dim matchIndex, lineIndex As Integer

		Dim oldCount As Integer = MosaicPlot.Legend.NumVLab
		' Old labels are cloned before the ReDim below, which discards the array contents.
		Dim oldLabels(oldCount) As LegendGroupType
		For i = 0 To MosaicPlot.Legend.NumVLab
			oldLabels(i) = CType(MosaicPlot.Legend.ValueLabels2(i).Clone, LegendGroupType)
		Next i

		MosaicPlot.Legend.NumVLab = MosaicPlot.NumLines + MosaicPlot.NumExtraLines


		ReDim MosaicPlot.Legend.ValueLabels2(MosaicPlot.Legend.NumVLab)
		' Regular lines are copied by position, so this relies on the old count being at least
		' NumLines.
		For i = 0 To MosaicPlot.NumLines
			MosaicPlot.Legend.ValueLabels2(i) = CType(oldLabels(i).Clone, LegendGroupType)
		Next i
		lineIndex = MosaicPlot.NumLines
		For extraLine = 1 To MosaicPlot.NumExtraLines
			Dim label As String = MosaicPlot.ExtraLines(extraLine).Label
			matchIndex = 0
			' Extra lines are matched by RefLineLabel rather than position; if labels repeat, the
			' last match wins. For example, with NumLines 2 and old extra slots 3 "A" and 4 "B",
			' new extras "B" and "C" give slot 3 a clone of old slot 4 and give slot 4 defaults.
			For i = MosaicPlot.NumLines + 1 To oldCount
				If label = oldLabels(i).RefLineLabel Then matchIndex = i
			Next i
			lineIndex += 1

			If matchIndex > 0 Then
				MosaicPlot.Legend.ValueLabels2(lineIndex) = CType(oldLabels(matchIndex).Clone, LegendGroupType)
			Else
				' A new entry starts hidden, with length 20 and width 1, and stores its label in
				' RefLineLabel so later rebuilds can match it.
				With MosaicPlot.Legend.ValueLabels2(lineIndex)
					.TxT.SetText(1, label)
					.TxT.ApplyLayoutPreset(1)
					.Title.SetText(1, StringTable.ReadString(50523))
					.Title.ApplyLayoutPreset(1)
					.CustomFont = 0
					.CustomFont = 0
					.CustomLabel = 0
					.CustomLayout = 0
					.Length = 20
					.Show = 0
					.Width = 1
					.RefLineLabel = label

				End With
			End If
		Next extraLine
		' The list reloads with the index of the next-to-last label selected.
		LoadLegendItems(MosaicPlot.Legend.NumVLab - 1)

	End Sub

	Private Sub ArrangeControls()
		For Each page As TabPage In MainTabControl.TabPages
			' The controls are copied into an ArrayList first, because adding a control to a new
			' parent removes it from page.Controls during the loop.
			For Each pageControl As Control In New System.Collections.ArrayList(page.Controls)
				BlueBorderPanelSecondary.Controls.Add(pageControl)
			Next
		Next
		' Each ButtonOrange increments _pageIndex and selects its page on MouseDown.
		For Each panelControl As Control In NcPanelPrimary.Controls
			If TypeOf panelControl Is ButtonOrange Then
				_pageIndex += 1
				AddHandler panelControl.MouseDown, AddressOf Me.SelectButton
			End If
		Next panelControl
		HelpButton.Text = _axisTitleBottom
		' A simulated left click selects HelpButton's page at startup.
		SelectButton(HelpButton, New MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
	End Sub


End Class
End Namespace
