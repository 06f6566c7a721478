' Keeps a plot-settings form in step with the state held in _plot. It checks the radio button that
' matches the legend's inside/outside flag and position, fills several list boxes with labels in
' the order stored on _plot, and enables or shows controls from combo box choices. Handlers are
' attached only while _initialized is False, so calling these routines again refreshes values
' without subscribing twice. The list fillers follow one pattern: clear the box, add items in the
' stored order, then restore the selection to the given index. UpdateAxisScales writes scales back
' to paired axes and then calls UpdateControlStates.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
	Inherits System.Windows.Forms.Form


	Private Sub InitializeLegendOptions()
		' Without this guard, each repeated call would add OnLegendPositionChecked to every button
		' again, and it would then run several times for one click.
		If Not _initialized Then
			AddHandler RadioSmooth.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioRegression.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioDot.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioScatter.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioLinear.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioContour.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioRadar.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioArea.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioDate.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioFunnel.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioCandle.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioRose.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioBar.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioLog.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioViolin.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioBox.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioHistogram.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioLine.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioBubble.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioStep.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioPie.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioButton4.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioButton3.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioButton2.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
			AddHandler RadioButton1.CheckedChanged, New System.EventHandler(AddressOf OnLegendPositionChecked)
		End If

		' Inside picks which group of buttons applies (0 outside, 1 inside), and Position picks
		' the button in that group. The handlers are attached above, so whenever setting Checked
		' changes a button's state, CheckedChanged fires and OnLegendPositionChecked runs during
		' this sync.
		Select Case _plot.Legend.Inside
			Case 0 ' Outside Plot frames
				' No case handles position 12 or values above 16. For those, no button is set and
				' the previous check stays. For example, Inside 0 with Position 12 leaves the
				' buttons unchanged.
				Select Case _plot.Legend.Position
					Case 0
						RadioSmooth.Checked = True
					Case 1
						RadioRegression.Checked = True
					Case 2
						RadioDot.Checked = True
					Case 3
						RadioBubble.Checked = True
					Case 4
						RadioStep.Checked = True
					Case 5
						RadioPie.Checked = True
					Case 6
						RadioScatter.Checked = True
					Case 7
						RadioDate.Checked = True
					Case 8
						RadioLog.Checked = True
					Case 9
						RadioArea.Checked = True
					Case 10
						RadioBar.Checked = True
					Case 11
						RadioLine.Checked = True
					Case 13
						RadioButton4.Checked = True
					Case 14
						RadioButton3.Checked = True
					Case 15
						RadioButton2.Checked = True
					Case 16
						RadioButton1.Checked = True
				End Select
			Case 1 ' Inside Plot frames
				' Only positions 0 to 5, 7, 10 and 12 have a button here. Case 12 comes before
				' Case 10, which does no harm because Select matches on the value, not the order.
				Select Case _plot.Legend.Position
					Case 0
						RadioLinear.Checked = True
					Case 1
						RadioContour.Checked = True
					Case 2
						RadioRadar.Checked = True
					Case 3
						RadioViolin.Checked = True
					Case 4
						RadioBox.Checked = True
					Case 5
						RadioHistogram.Checked = True
					Case 7
						RadioFunnel.Checked = True
					Case 12
						RadioCandle.Checked = True
					Case 10
						RadioRose.Checked = True
				End Select
		End Select
	End Sub

	''' <summary>
	''' ind chooses the trigger. With 0, TextBoxModified runs when focus leaves the box. With 1, it
	''' runs on every text change. Any other value attaches nothing. The text is assigned after
	''' hooking, so on the first call with ind 1 the assignment itself runs TextBoxModified if the
	''' new text differs.
	''' </summary>
	Private Sub BindTextBox(ByVal ind As Integer, ByRef tbx As RenlevoControls.TextBoxNC, ByVal Val As String)
		If Not _initialized Then
			Select Case ind
				Case 0
					AddHandler tbx.Leave, New System.EventHandler(AddressOf TextBoxModified)
				Case 1
					AddHandler tbx.TextChanged, New System.EventHandler(AddressOf TextBoxModified)
			End Select
		End If
		tbx.Text = Val
	End Sub

	''' <summary>
	''' Shows b when a's first item is selected and c otherwise, and reports the choice through dd
	''' (0 or 1). A SelectedIndex of -1, meaning nothing is selected, falls into Case Else and gives
	''' dd = 1 with c visible.
	''' </summary>
	Private Sub UpdateVisibilityFromSelection(ByRef a As System.Windows.Forms.ComboBox, ByRef b As System.Windows.Forms.ComboBox, ByRef c As System.Windows.Forms.ComboBox, ByRef dd As Integer)
		Dim i As Integer
		i = a.SelectedIndex
		Select Case i
			Case 0
				dd = 0
				b.Visible = True
				c.Visible = False
			Case Else
				dd = 1
				b.Visible = False
				c.Visible = True
		End Select
	End Sub

	''' <summary>
	''' Disables b only when a's first item is selected and returns 0 in dd. Any other index,
	''' including -1, enables b and returns 1.
	''' </summary>
	Private Sub UpdateEnabledFromSelection(ByRef a As System.Windows.Forms.ComboBox, ByRef b As System.Windows.Forms.ComboBox, ByRef dd As Integer)
		Dim i As Integer
		i = a.SelectedIndex
		Select Case i
			Case 0
				dd = 0
				b.Enabled = False
			Case Else
				dd = 1
				b.Enabled = True
		End Select
	End Sub

	''' <summary>
	''' Ind 0 sets axes 2 and 3 from ComboBoxNc1, and Ind 1 sets axes 0 and 1 from ComboBoxSlot09.
	''' Both axes of a pair always get the same scale. SelectedIndex is zero-based, so index 1 gives
	''' Scale 2.
	''' </summary>
	Private Sub UpdateAxisScales(ByVal Ind As Integer)
		Select Case Ind
			Case 0
				_plot.Axis(3).Scale = ComboBoxNc1.SelectedIndex + 1
				_plot.Axis(2).Scale = ComboBoxNc1.SelectedIndex + 1
				' Scale 1 disables the panel and enables the two buttons, and Scale 2 does the
				' reverse. Any other scale leaves these controls as they were. This includes 0,
				' which comes from an empty selection.
				Select Case _plot.Axis(2).Scale
					Case 1
						PanelNC6.Enabled = False
						SaveButton.Enabled = True
						LoadButton.Enabled = True
					Case 2
						PanelNC6.Enabled = True
						SaveButton.Enabled = False
						LoadButton.Enabled = False
				End Select
			Case 1
				_plot.Axis(0).Scale = ComboBoxSlot09.SelectedIndex + 1
				_plot.Axis(1).Scale = ComboBoxSlot09.SelectedIndex + 1
				Select Case _plot.Axis(1).Scale
					Case 1
						PanelSlot10.Enabled = False
						ExportButton2.Enabled = True
						ImportButton.Enabled = True
					Case 2
						PanelSlot10.Enabled = True
						ExportButton2.Enabled = False
						ImportButton.Enabled = False
				End Select
		End Select
		' This runs for every Ind, including values that change no axis.
		UpdateControlStates()
	End Sub

	''' <summary>
	''' NumPaintListBoxOrder is an upper bound, not a count. Setting it to 58 means 59 entries,
	''' numbered 0 to 58.
	''' </summary>
	Private Sub PopulateOrderList(ByVal Index As Integer)
		Dim i, j, k As Integer
		_plot.NumPaintListBoxOrder = 58
		Dim List_label() As String
		' VB's ReDim takes the upper bound, so List_label has slots 0 to 58, matching the
		' assignments below.
		ReDim List_label(_plot.NumPaintListBoxOrder)

		List_label(0) = StringTable.ReadString(16507)
		List_label(1) = StringTable.ReadString(8223)
		List_label(2) = StringTable.ReadString(62069)
		List_label(3) = StringTable.ReadString(62114)
		List_label(4) = StringTable.ReadString(62159)
		List_label(5) = StringTable.ReadString(62182)
		List_label(6) = StringTable.ReadString(62209)
		List_label(7) = StringTable.ReadString(62234)
		List_label(8) = StringTable.ReadString(62257)
		List_label(9) = StringTable.ReadString(62284)
		List_label(10) = StringTable.ReadString(62309)
		List_label(11) = StringTable.ReadString(62336)
		List_label(12) = StringTable.ReadString(62367)
		List_label(13) = StringTable.ReadString(62412)
		List_label(14) = StringTable.ReadString(62455)
		List_label(15) = StringTable.ReadString(62496)
		List_label(16) = StringTable.ReadString(62541)
		List_label(17) = StringTable.ReadString(62590)
		List_label(18) = StringTable.ReadString(62633)
		List_label(19) = StringTable.ReadString(62668)
		List_label(20) = StringTable.ReadString(62705)
		List_label(21) = StringTable.ReadString(9991)
		List_label(22) = StringTable.ReadString(42458)
		List_label(23) = StringTable.ReadString(62742)
		List_label(24) = StringTable.ReadString(62773)
		List_label(25) = StringTable.ReadString(62792)
		List_label(26) = StringTable.ReadString(62813)
		List_label(27) = StringTable.ReadString(14010)
		List_label(28) = StringTable.ReadString(62834)
		List_label(29) = StringTable.ReadString(62879)
		List_label(30) = StringTable.ReadString(62924)
		List_label(31) = StringTable.ReadString(62973)
		List_label(32) = StringTable.ReadString(63014)
		List_label(33) = StringTable.ReadString(63057)
		List_label(34) = StringTable.ReadString(63102)
		List_label(35) = StringTable.ReadString(53767)
		List_label(36) = StringTable.ReadString(63145)
		List_label(37) = StringTable.ReadString(9382)
		List_label(38) = StringTable.ReadString(63194)
		List_label(39) = StringTable.ReadString(63209)
		List_label(40) = StringTable.ReadString(63224)
		List_label(41) = StringTable.ReadString(63267)
		List_label(42) = StringTable.ReadString(63302)
		List_label(43) = StringTable.ReadString(63339)
		List_label(44) = StringTable.ReadString(26792)
		List_label(45) = StringTable.ReadString(26815)
		List_label(46) = StringTable.ReadString(38132)
		List_label(47) = StringTable.ReadString(63376)
		List_label(48) = StringTable.ReadString(24508)
		List_label(49) = StringTable.ReadString(63401)
		List_label(50) = StringTable.ReadString(9191)
		List_label(51) = StringTable.ReadString(9084)
		List_label(52) = StringTable.ReadString(63420)
		List_label(53) = StringTable.ReadString(63453)
		List_label(54) = StringTable.ReadString(63488)
		List_label(55) = StringTable.ReadString(63523)
		List_label(56) = StringTable.ReadString(63546)
		List_label(57) = StringTable.ReadString(63575)
		List_label(58) = StringTable.ReadString(63606)

		ListBoxSlot36.Items.Clear()

		' When a stored order array is shorter, it is extended without disturbing the entries
		' already there. Each new slot points at its own label. For example, an upper bound of 55
		' keeps entries 0 to 55 and sets entries 56, 57 and 58 to 56, 57 and 58.
		If UBound(_plot.PaintListBoxOrder) < _plot.NumPaintListBoxOrder Then
			i = UBound(_plot.PaintListBoxOrder)
			ReDim Preserve _plot.PaintListBoxOrder(_plot.NumPaintListBoxOrder)
			For j = i + 1 To _plot.NumPaintListBoxOrder
				_plot.PaintListBoxOrder(j) = j
			Next j
		End If

		' Each order entry is an index into List_label, so row j shows the label the plot placed
		' there. An entry outside 0 to 58 would throw IndexOutOfRangeException.
		For j = 0 To _plot.NumPaintListBoxOrder
			k = ListBoxSlot36.Items.Add(List_label(_plot.PaintListBoxOrder(j)))
		Next j
		' Index must be -1 or between 0 and 58. Otherwise the ListBox throws
		' ArgumentOutOfRangeException.
		ListBoxSlot36.SelectedIndex = Index
	End Sub

	Private Sub FillLegendEntryList(ByVal Index As Integer)
		Dim i, j As Integer
		ListBoxSlot29.Items.Clear()
		' The array's upper bound comes from the legend, so the loop below stays inside it. Label
		' slots 0 to 3 are filled, and each EntryOrder value must point at one of them.
		Dim Legend_Entry(_plot.Legend.NumEntryOrder) As String
		Legend_Entry(0) = StringTable.ReadString(26756)
		Legend_Entry(1) = StringTable.ReadString(26769)
		Legend_Entry(2) = StringTable.ReadString(26792)
		Legend_Entry(3) = StringTable.ReadString(26815)

		For j = 0 To _plot.Legend.NumEntryOrder
			i = ListBoxSlot29.Items.Add(Legend_Entry(_plot.Legend.EntryOrder(j)))
		Next j
		ListBoxSlot29.SelectedIndex = Index
	End Sub

	''' <summary>
	''' Always shows exactly four rows. Each BorderOrderHort value is an index into _plotLabels, so
	''' reordering that array reorders the list.
	''' </summary>
	Private Sub FillBorderHortList(ByVal Index As Integer)
		Dim i, k As Integer
		ListBoxNc1.Items.Clear()
		For k = 0 To 3
			i = ListBoxNc1.Items.Add(_plotLabels(_plot.BorderOrderHort(k)))
		Next k
		ListBoxNc1.SelectedIndex = Index
	End Sub
	''' <summary>
	''' This is the vertical counterpart of FillBorderHortList. It uses BorderOrderVert and ListBox1
	''' and has the same four-row layout.
	''' </summary>
	Private Sub FillBorderVertList(ByVal Index As Integer)
		Dim i, k As Integer
		ListBox1.Items.Clear()
		For k = 0 To 3
			i = ListBox1.Items.Add(_plotLabels(_plot.BorderOrderVert(k)))
		Next k
		ListBox1.SelectedIndex = Index
	End Sub

End Class
End Namespace
