' Keeps the Pareto form's legend, axis and list controls in step with the settings held in
' _barChart and its Legend, and starts chart redraws. Event handlers are attached only while
' _eventsWired is false, so the setup routines are meant to run during initial loading; later
' calls only push values into the controls. Redraw requests go through StartBackgroundRedraw,
' which passes _barChart and BoxPlot to a BackgroundWorker and turns requests made while busy into
' a _pendingRefresh flag. The list builders turn stored order codes into display names read from
' StringTable.
Imports RenlevoControls
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports TXTextControl
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
	Inherits Form

#Region " Argument Functions PC "
	
	'Sets the appropriate radio button as checked.
	Private Sub InitializeLegendOptions()
		' Handlers are added only before wiring completes; calling this again after that only
		' syncs the buttons and does not stack duplicate OnLegendPositionChanged subscriptions.
		If Not _eventsWired Then
			AddHandler RadioButton13.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton12.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton11.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton4.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton1.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton21.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton20.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton7.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton3.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton19.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton18.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton17.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton6.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton2.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton16.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton15.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton14.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton5.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton10.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton9.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton8.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler GetRadioButton4().CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler GetRadioButton3().CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler GetRadioButton2().CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler GetRadioButton1().CheckedChanged, AddressOf OnLegendPositionChanged
		End If
		
		' Inside picks the button group (0 for outside, 1 for inside) and Position picks the
		' button, e.g. Inside 1 with Position 7 checks RadioButton19. Positions not listed, and
		' Inside values other than 0 or 1, leave every button as it was.
		Select Case _barChart.Legend.Inside 'R53 plot
			Case 0 'Outside of graph.
				Select Case _barChart.Legend.Position
					Case 0
						RadioButton13.Checked = True
					Case 1
						RadioButton12.Checked = True
					Case 2
						RadioButton11.Checked = True
					Case 3
						RadioButton10.Checked = True
					Case 4
						RadioButton9.Checked = True
					Case 5
						RadioButton8.Checked = True
					Case 6
						RadioButton4.Checked = True
					Case 7
						RadioButton3.Checked = True
					Case 8
						RadioButton2.Checked = True
					Case 9
						RadioButton7.Checked = True
					Case 10
						RadioButton6.Checked = True
					Case 11
						RadioButton5.Checked = True
					Case 12
					Case 13
						GetRadioButton4().Checked = True
					Case 14
						GetRadioButton3().Checked = True
					Case 15
						GetRadioButton2().Checked = True
					Case 16
						GetRadioButton1().Checked = True
				End Select
			Case 1 'Inside graph.
				Select Case _barChart.Legend.Position
					Case 0
						RadioButton1.Checked = True
					Case 1
						RadioButton21.Checked = True
					Case 2
						RadioButton20.Checked = True
					Case 3
						RadioButton16.Checked = True
					Case 4
						RadioButton15.Checked = True
					Case 5
						RadioButton14.Checked = True
					Case 7
						RadioButton19.Checked = True
					Case 10
						RadioButton17.Checked = True
					Case 12
						RadioButton18.Checked = True
				End Select
		End Select
	End Sub
	
	'Used to set a text box value. This allows one to use the same code whether or not
	'  the text box is a RENLEVO text box.
	Private Sub SetTextBoxText(ByVal ReadFromTextbox As Integer, ByRef TextBox As TextBoxNC, ByVal TextBoxValue As String)
		
		' Mode 0 reports edits when focus leaves the box and mode 1 on every text change; any
		' other mode wires nothing. Because wiring happens before the assignment below, mode 1
		' also raises TextBoxModified for this initial value when it differs from the current
		' text.
		If Not _eventsWired Then
			Select Case ReadFromTextbox
				Case 0
					AddHandler TextBox.Leave, AddressOf TextBoxModified
				Case 1
					AddHandler TextBox.TextChanged, AddressOf TextBoxModified
			End Select
		End If
		'  Set the value
		TextBox.Text = TextBoxValue
		
	End Sub
	
	''' <summary>
	''' Index 0 means vertical: it returns Orientation 0 and shows only the vertical combo. Any
	''' other index, including -1 when nothing is selected, returns 1 and shows only the horizontal
	''' combo.
	''' </summary>
	Private Sub ToggleVisibilityByIndex(ByRef XAxisCombo As ComboBox, ByRef VertComboBox As ComboBox, ByRef HorzComboBox As ComboBox, ByRef Orientation As Integer)
		Dim Index As Integer
		
		Index = XAxisCombo.SelectedIndex
		If Index = 0 Then 'Vertical.
			Orientation = 0
			VertComboBox.Visible = True
			HorzComboBox.Visible = False
		Else
			Orientation = 1
			VertComboBox.Visible = False
			HorzComboBox.Visible = True
		End If
		
	End Sub
	
	''' <summary>
	''' Index 0 returns Title 0 and disables the title box; any other index, including -1, returns 1
	''' and enables it.
	''' </summary>
	Private Sub ToggleEnabledByIndex(ByRef TitleCombo As ComboBox, ByRef TitleTextBox As ComboBox, ByRef Title As Integer)
		Dim Index As Integer
		
		Index = TitleCombo.SelectedIndex
		If Index = 0 Then
			Title = 0
			TitleTextBox.Enabled = False
		Else
			Title = 1
			TitleTextBox.Enabled = True
		End If
		
	End Sub
	
	''' <summary>
	''' Chart 0 changes nothing but still refreshes the dependent option states through
	''' UpdateAxisOptionStates.
	''' </summary>
	Private Sub ApplyAxisScale(ByVal ChartNumber As Integer)
		
		Select Case ChartNumber
			Case 0
			Case 1
				' Both axes get the same scale, the combo index plus one, so index 0 gives 1
				' (normal) and index 1 gives 2 (log). Log enables Panel042 and disables the two
				' buttons, normal does the reverse, and any other scale leaves their states
				' unchanged.
				_barChart.Axis(0).Scale = GetComboBox013().SelectedIndex + 1
				_barChart.Axis(1).Scale = GetComboBox013().SelectedIndex + 1
				Select Case _barChart.Axis(1).Scale
					Case 1 'Normal
						Panel042.Enabled = False
						ButtonNC6.Enabled = True
						ButtonNC5.Enabled = True
					Case 2 'Log.
						Panel042.Enabled = True
						ButtonNC6.Enabled = False
						ButtonNC5.Enabled = False
				End Select
		End Select
		
		Call UpdateAxisOptionStates()
	End Sub
	
	Private Sub FillNumOrderList(ByVal Index As Integer)
		
		GetListBox02().Items.Clear()
		Dim NumOrder As Integer
		NumOrder = _barChart.NumOrder
		' The names array is indexed by order code, not by row. The fixed entries need NumOrder of
		' at least 19, and each Order value must lie in 0 to 19.
		Dim LName(_barChart.NumOrder) As String
		LName(0) = StringTable.ReadString(16507)
		LName(1) = StringTable.ReadString(8223)
		LName(2) = StringTable.ReadString(89958)
		LName(3) = StringTable.ReadString(90011)
		LName(4) = StringTable.ReadString(90068)
		LName(5) = StringTable.ReadString(90099)
		LName(6) = StringTable.ReadString(90134)
		LName(7) = StringTable.ReadString(90167)
		LName(8) = StringTable.ReadString(90202)
		LName(9) = StringTable.ReadString(90241)
		LName(10) = StringTable.ReadString(185447)
		LName(11) = StringTable.ReadString(78172)
		LName(12) = StringTable.ReadString(78149)
		LName(13) = StringTable.ReadString(297686)
		LName(14) = StringTable.ReadString(298304)
		LName(15) = StringTable.ReadString(65665)
		LName(16) = StringTable.ReadString(26792)
		LName(17) = StringTable.ReadString(26815)
		LName(18) = StringTable.ReadString(38132)
		LName(19) = StringTable.ReadString(24508)
		Dim i As Integer
		' Rows follow _barChart.Order, e.g. Order(0) = 2 makes the first row LName(2). Index then
		' reselects a row after the refill; -1 clears the selection.
		For i = 0 To NumOrder
			Dim item As Integer = GetListBox02().Items.Add(LName(_barChart.Order(i)))
		Next i
		GetListBox02().SelectedIndex = Index
	End Sub
	
	Private Sub FillLegendEntryList(ByVal Index As Integer)
		GetListBox01().Items.Clear()
		' Same scheme with three names, so NumEntryOrder must be at least 2 and each EntryOrder
		' value must be 0, 1 or 2.
		Dim LName(_barChart.Legend.NumEntryOrder) As String
		LName(0) = StringTable.ReadString(26756)
		LName(1) = StringTable.ReadString(26792)
		LName(2) = StringTable.ReadString(26815)
		Dim i As Integer
		For i = 0 To _barChart.Legend.NumEntryOrder
			Dim item As Integer = GetListBox01().Items.Add(LName(_barChart.Legend.EntryOrder(i)))
		Next i
		GetListBox01().SelectedIndex = Index
	End Sub
	
	Private Sub EmptyHandler()
	End Sub
	
	Private Sub DisableControl()
		GetPanel09().Enabled = False
	End Sub
	
	Private Sub ApplyLegendSymbols() 'R130 plot
		Dim ComboIndex As Integer
		' Adding one turns "no selection" (-1) into 0, which skips the _intArray3 lookup.
		' Otherwise the 1-based position is mapped, e.g. SelectedIndex 2 reads _intArray3(3).
		ComboIndex = ParetoCheckedList01.SelectedIndex + 1
		If ComboIndex > 0 Then ComboIndex = _intArray3(ComboIndex)
		
		GetPanel13().Enabled = False
		_barChart.Legend.NumSLab = _barChart.ExtraSymbols.NumRefs
		
		' Preserve keeps existing symbol labels while the upper bound follows the reference count
		' set on the line above.
		ReDim Preserve _barChart.Legend.SymbolLabels(_barChart.ExtraSymbols.NumRefs) 'R136 plot
		Call FillExtraSymbolList(ComboIndex)
	End Sub
	
	Private Sub StartBackgroundRedraw()
		
		' Requests made before wiring is done, i.e. during loading, are dropped.
		If Not _eventsWired Then Exit Sub
		
		' _busyState or _isLoading marks a redraw as busy. A request made while busy only sets
		' _pendingRefresh instead of calling RunWorkerAsync again, which would throw while the worker
		' is still running.
		If _busyState = 0 And _isLoading = 0 Then
			
			_busyState = 1
			
			' Box plot data is refilled only for init type 1 after a group count change; the flag
			' is cleared so the following redraws skip the refill.
			If BoxPlot.SPL.GraphicsInitType = 1 Then
				If _groupCountChanged = 1 Then 'R72 plot
					BarChartRenderer.FillBoxPlotData(_barChart.AxisLimits, BoxPlot, BarChartRenderer.PlotKind.First)
					_groupCountChanged = 0
				End If
			End If
			
			_pendingRefresh = 0
			' Both objects go to the worker as one array argument, and _pendingRefresh is cleared
			' first because this run covers any earlier request.
			BackgroundWorker.RunWorkerAsync(New Object() {_barChart, BoxPlot})
		Else
			_pendingRefresh = 1
		End If
		
	End Sub
	
	Private Sub RebuildVerticalLabels()
		Dim I, J, K As Integer
		Dim LabelWas As String
		Dim FoundLabel As Integer
		Dim TempNumVertSlabs As Integer
		Dim TempVertSlab() As LegendGroupType
		
		' Old labels are cloned first because the ReDim below discards the array contents.
		TempNumVertSlabs = _barChart.Legend.NumVLab
		ReDim TempVertSlab(TempNumVertSlabs)
		
		For I = 0 To _barChart.Legend.NumVLab
			TempVertSlab(I) = _barChart.Legend.ValueLabels2(I).Clone
		Next I
		
		_barChart.Legend.NumVLab = _barChart.NumLines + _barChart.NumExtraLines
		
		ReDim _barChart.Legend.ValueLabels2(_barChart.Legend.NumVLab)
		' Entries 0 to NumLines are kept by position, which requires the old NumVLab to be at
		' least NumLines.
		For I = 0 To _barChart.NumLines
			_barChart.Legend.ValueLabels2(I) = TempVertSlab(I).Clone
		Next I
		
		J = _barChart.NumLines
		
		' Each extra line keeps the old label whose RefLineLabel matches its text, searched only
		' past the first NumLines entries; if several match, the last one wins. Example: with
		' NumLines 2 and extra lines "A" and "B", where old entry 3 is "B", slot 3 gets defaults
		' for "A" and slot 4 gets the clone of old entry 3.
		For K = 1 To _barChart.NumExtraLines
			LabelWas = _barChart.ExtraLines(K).Label
			FoundLabel = 0
			
			For I = _barChart.NumLines + 1 To TempNumVertSlabs
				If LabelWas = TempVertSlab(I).RefLineLabel Then
					FoundLabel = I
				End If
			Next I
			
			J = J + 1
			
			If FoundLabel > 0 Then
				_barChart.Legend.ValueLabels2(J) = TempVertSlab(FoundLabel).Clone
			Else
				'R307 plot
				With _barChart.Legend.ValueLabels2(J)
					' An unmatched line gets default text and layout, is hidden (Show 0), and
					' records its label so later rebuilds can match it.
					.TxT.SetText(1, LabelWas)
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
					.RefLineLabel = LabelWas
				End With
			End If
		Next K
		
		Call FillLegendList(_barChart.Legend.NumVLab - 1)
		
	End Sub
	
	Private Sub MoveTabControlsToPanel() 'R374 plot
		Dim TabPage As TabPage
		Dim ctl As Control
		
		For Each TabPage In MainTabControl.TabPages
			' The controls are copied into an ArrayList first, because adding a control to another
			' parent removes it from TabPage.Controls, and changing that collection while
			' enumerating it would throw.
			For Each ctl In New System.Collections.ArrayList(TabPage.Controls)
				GetSidebarBorderPanel().Controls.Add(ctl)
			Next ctl
		Next TabPage
		
		Dim ctrlT As Control
		' Each orange footer button is counted in _pendingCount and wired to OnButtonMouseDown.
		For Each ctrlT In GetFooterPanel().Controls
			If TypeOf ctrlT Is RenlevoControls.ButtonOrange Then
				_pendingCount = _pendingCount + 1
				AddHandler ctrlT.MouseDown, AddressOf OnButtonMouseDown
			End If
		Next ctrlT
		
		' Calls the handler directly with a synthetic left click so ButtonOrange3's state applies
		' when the form opens.
		Call OnButtonMouseDown(ButtonOrange3, New System.Windows.Forms.MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
		
	End Sub
	
#End Region
End Class
End Namespace
