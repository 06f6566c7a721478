' Loads plot settings into this form's controls and wires their change handlers. Legend position
' radios are checked from the legend's Inside and Position values. Scale combos are turned into a
' 0/1 scale type that shows, hides or enables companion combos. Axis scale choices are written
' into paired Plot axes. Ordered list boxes are rebuilt from the Plot's order arrays and labels
' read from StringTable. Handlers are attached only while _eventsEnabled is False, and each such
' run adds them again.
Imports Reporting

Namespace ZENDEZO
Partial Public Class DemingRegPlotFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Selects one legend position radio button from Plot.Legend, after optionally subscribing all
	''' twenty-five radios to the shared OnLegendPositionChanged handler.
	''' </summary>
	Private Sub InitializeLegendRadios()
		'Legend Position Radio Events
		If Not _eventsEnabled Then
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
			AddHandler RadioButton47.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton46.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton45.CheckedChanged, AddressOf OnLegendPositionChanged
			AddHandler RadioButton44.CheckedChanged, AddressOf OnLegendPositionChanged
		End If
		'Set Legend Position Radio Button
		Select Case Plot.Legend.Inside
			' Outside placement (Inside = 0) maps sixteen Position values to radios, for example
			' Position 9 checks RadioButton7. Position 12 and any unlisted value check nothing, so
			' the radios keep their current state. When the handlers are attached, setting Checked
			' raises CheckedChanged.
			Case 0
				Select Case Plot.Legend.Position
					Case 0 : RadioButton13.Checked = True
					Case 1 : RadioButton12.Checked = True
					Case 2 : RadioButton11.Checked = True
					Case 3 : RadioButton10.Checked = True
					Case 4 : RadioButton9.Checked = True
					Case 5 : RadioButton8.Checked = True
					Case 6 : RadioButton4.Checked = True
					Case 7 : RadioButton3.Checked = True
					Case 8 : RadioButton2.Checked = True
					Case 9 : RadioButton7.Checked = True
					Case 10 : RadioButton6.Checked = True
					Case 11 : RadioButton5.Checked = True
					Case 13 : RadioButton47.Checked = True
					Case 14 : RadioButton46.Checked = True
					Case 15 : RadioButton45.Checked = True
					Case 16 : RadioButton44.Checked = True
					Case 12
				End Select
			' Inside placement (Inside = 1) supports only Positions 0 to 5, 7, 10 and 12. Any
			' other Position, or any Inside value other than 0 or 1, leaves every radio unchanged.
			Case 1
				Select Case Plot.Legend.Position
					Case 0 : RadioButton1.Checked = True
					Case 1 : RadioButton21.Checked = True
					Case 2 : RadioButton20.Checked = True
					Case 3 : RadioButton16.Checked = True
					Case 4 : RadioButton15.Checked = True
					Case 5 : RadioButton14.Checked = True
					Case 7 : RadioButton19.Checked = True
					Case 12 : RadioButton18.Checked = True
					Case 10 : RadioButton17.Checked = True
				End Select
		End Select
	End Sub

	''' <summary>
	''' Index picks the event to hook: 0 subscribes to Leave and 1 to TextChanged. Any other Index
	''' adds no handler.
	''' </summary>
	Private Sub SetTextBoxValue(ByVal Index As Integer, ByRef SSP As RenlevoControls.TextBoxNC, ByVal Value As String)
		If Not _eventsEnabled Then
			Select Case Index
				Case 0 : AddHandler SSP.Leave, AddressOf OnTextBoxModified
				Case 1 : AddHandler SSP.TextChanged, AddressOf OnTextBoxModified
			End Select
		End If
		' The text is assigned after wiring, so with Index 1 this assignment itself raises
		' TextChanged into OnTextBoxModified.
		SSP.Text = Value
	End Sub

	''' <summary>
	''' Converts the scale combo's selection into a scale type and returns it through the ByRef
	''' ScaleType. Index 0 gives type 0 and shows the choices combo instead of the auto combo. Every
	''' other index, including -1 when nothing is selected, gives type 1 and the reverse visibility.
	''' </summary>
	Private Sub ApplyComboVisibility(ByRef ComboScale As System.Windows.Forms.ComboBox, ByRef ComboChoices As System.Windows.Forms.ComboBox, ByRef ComboAuto As System.Windows.Forms.ComboBox, ByRef ScaleType As Integer)
		Dim ChoicesType As Integer 'Temporary Variable
		ChoicesType = ComboScale.SelectedIndex()
		Select Case ChoicesType
			Case 0
				ScaleType = 0
				ComboChoices.Visible = True
				ComboAuto.Visible = False
			Case Else
				ScaleType = 1
				ComboChoices.Visible = False
				ComboAuto.Visible = True
		End Select
	End Sub
	''' <summary>
	''' Same index-to-type rule as ApplyComboVisibility, but toggles Enabled instead of Visible:
	''' type 0 disables the choices combo and type 1 enables it.
	''' </summary>
	Private Sub ApplyComboEnabled(ByRef ComboScale As System.Windows.Forms.ComboBox, ByRef ComboChoices As System.Windows.Forms.ComboBox, ByRef ScaleType As Integer)
		Dim ChoicesType As Integer 'Temporary Variable
		ChoicesType = ComboScale.SelectedIndex
		Select Case ChoicesType
			Case 0
				ScaleType = 0
				ComboChoices.Enabled = False
			Case Else
				ScaleType = 1
				ComboChoices.Enabled = True
		End Select
	End Sub
	''' <summary>
	''' Index 0 drives axes 3 and 2 from ComboBox1, and Index 1 drives axes 0 and 1 from ComboBox05.
	''' The scale is SelectedIndex + 1, so the first item gives 1 and the second gives 2.
	''' </summary>
	Private Sub ApplyAxisScale(ByVal Index As Integer)
		Select Case Index
			Case 0 'Y-Axis Scale
				Plot.Axis(3).Scale = ComboBox1().SelectedIndex + 1
				Plot.Axis(2).Scale = ComboBox1().SelectedIndex + 1
				'Reset fields (since it is a combo box)
				Select Case Plot.Axis(2).Scale
					' Scale 1 disables the panel and enables the two buttons, and scale 2 reverses
					' both. Any other result, such as 0 from no selection, leaves all four
					' controls as they were.
					Case 1
						Panel6().Enabled = False
						ExportButton.Enabled = True
						PrintButton.Enabled = True
					Case 2
						Panel6().Enabled = True
						ExportButton.Enabled = False
						PrintButton.Enabled = False
				End Select
			Case 1 'X-Axis Scale
				Plot.Axis(0).Scale = ComboBox05.SelectedIndex + 1
				Plot.Axis(1).Scale = ComboBox05.SelectedIndex + 1
				'Reset Fields (since it is a combo box)
				Select Case Plot.Axis(1).Scale
					Case 1
						Panel062.Enabled = False
						ClearButton.Enabled = True
						ResetButton.Enabled = True
					Case 2
						Panel062.Enabled = True
						ClearButton.Enabled = False
						ResetButton.Enabled = False
				End Select
		End Select
		' Runs for every Index, so dependent axis options are refreshed after either axis pair
		' changes.
		UpdateAxisOptionStates()
	End Sub
	''' <summary>
	''' NumPaintListBoxOrder is an upper bound, not a count, so FillLabels holds 53 entries, indexes
	''' 0 through 52.
	''' </summary>
	Private Sub PopulatePaintOrderList(ByVal CurIndex As Integer)
		Plot.NumPaintListBoxOrder = 52
		Dim FillLabels(Plot.NumPaintListBoxOrder) As String
		FillLabels(0) = StringTable.ReadString(16507)
		FillLabels(1) = StringTable.ReadString(8223)
		FillLabels(2) = StringTable.ReadString(62069)
		FillLabels(3) = StringTable.ReadString(62114)
		FillLabels(4) = StringTable.ReadString(62159)
		FillLabels(5) = StringTable.ReadString(62182)
		FillLabels(6) = StringTable.ReadString(62209)
		FillLabels(7) = StringTable.ReadString(62234)
		FillLabels(8) = StringTable.ReadString(62257)
		FillLabels(9) = StringTable.ReadString(62284)
		FillLabels(10) = StringTable.ReadString(160836)
		FillLabels(11) = StringTable.ReadString(62336)
		FillLabels(12) = StringTable.ReadString(62367)
		FillLabels(13) = StringTable.ReadString(160875)
		FillLabels(14) = StringTable.ReadString(160924)
		FillLabels(15) = StringTable.ReadString(160971)
		FillLabels(16) = StringTable.ReadString(161022)
		FillLabels(17) = StringTable.ReadString(62590)
		FillLabels(18) = StringTable.ReadString(62633)
		FillLabels(19) = StringTable.ReadString(62668)
		FillLabels(20) = StringTable.ReadString(62705)
		FillLabels(21) = StringTable.ReadString(156074)
		FillLabels(22) = StringTable.ReadString(42458)
		FillLabels(23) = StringTable.ReadString(62742)
		FillLabels(24) = StringTable.ReadString(62773)
		FillLabels(25) = StringTable.ReadString(62792)
		FillLabels(26) = StringTable.ReadString(62813)
		FillLabels(27) = StringTable.ReadString(14010)
		FillLabels(28) = StringTable.ReadString(62834)
		FillLabels(29) = StringTable.ReadString(62879)
		FillLabels(30) = StringTable.ReadString(62924)
		FillLabels(31) = StringTable.ReadString(62973)
		FillLabels(32) = StringTable.ReadString(63014)
		FillLabels(33) = StringTable.ReadString(161077)
		FillLabels(34) = StringTable.ReadString(161128)
		FillLabels(35) = StringTable.ReadString(157751)
		FillLabels(36) = StringTable.ReadString(161177)
		FillLabels(37) = StringTable.ReadString(9382)
		FillLabels(38) = StringTable.ReadString(63194)
		FillLabels(39) = StringTable.ReadString(63209)
		FillLabels(40) = StringTable.ReadString(63224)
		FillLabels(41) = StringTable.ReadString(63267)
		FillLabels(42) = StringTable.ReadString(63302)
		FillLabels(43) = StringTable.ReadString(63339)
		FillLabels(44) = StringTable.ReadString(26792)
		FillLabels(45) = StringTable.ReadString(26815)
		FillLabels(46) = StringTable.ReadString(38132)
		FillLabels(47) = StringTable.ReadString(63376)
		FillLabels(48) = StringTable.ReadString(24508)
		' Only the last four labels depend on the plot subtype: subtypes 32 and 33 read one set of
		' strings, and every other subtype reads another.
		If _plotInput.SPL.PlotSubType = 32 Or _plotInput.SPL.PlotSubType = 33 Then
			FillLabels(49) = StringTable.ReadString(161232)
			FillLabels(50) = StringTable.ReadString(161293)
			FillLabels(51) = StringTable.ReadString(161356)
			FillLabels(52) = StringTable.ReadString(161421)
		Else
			FillLabels(49) = StringTable.ReadString(161482)
			FillLabels(50) = StringTable.ReadString(161527)
			FillLabels(51) = StringTable.ReadString(161574)
			FillLabels(52) = StringTable.ReadString(156566)
		End If
		ListBox32.Items.Clear()
		'Update the Plot Result Indexing
		Dim ArrayVal As Integer
		' Extends a shorter saved order array without losing entries. For example, with an upper
		' bound of 48, slots 49 to 52 receive the values 49 to 52, so the new items appear last in
		' their default order.
		If UBound(Plot.PaintListBoxOrder) < Plot.NumPaintListBoxOrder Then
			Dim CurrentDim As Integer
			CurrentDim = UBound(Plot.PaintListBoxOrder)
			ReDim Preserve Plot.PaintListBoxOrder(Plot.NumPaintListBoxOrder)
			For ArrayVal = CurrentDim + 1 To Plot.NumPaintListBoxOrder
				Plot.PaintListBoxOrder(ArrayVal) = ArrayVal
			Next ArrayVal
		End If
		For ArrayVal = 0 To Plot.NumPaintListBoxOrder
			' PaintListBoxOrder(i) holds the label index shown in row i, so every stored value
			' must lie between 0 and 52.
			ListBox32.Items.Add(FillLabels(Plot.PaintListBoxOrder(ArrayVal)))
		Next ArrayVal
		' Restores the caller's selection after the rebuild; CurIndex must be -1 or a valid row, 0
		' to 52.
		ListBox32.SelectedIndex = CurIndex
	End Sub

	''' <summary>
	''' Rebuilds the legend entry list in the order stored in Plot.Legend.EntryOrder, with one row
	''' per index from 0 to NumEntryOrder.
	''' </summary>
	Private Sub FillLegendEntryList(ByVal CurIndex As Integer)
		Dim ArrayVal As Integer
		ListBox25.Items.Clear()
		Dim FillLabels(Plot.Legend.NumEntryOrder) As String
		'Entry Items
		FillLabels(0) = StringTable.ReadString(26756)
		' Labels are defined only for indexes 0 through 3, so EntryOrder values outside that range
		' have no text.
		FillLabels(1) = StringTable.ReadString(26769)
		FillLabels(2) = StringTable.ReadString(26792)
		FillLabels(3) = StringTable.ReadString(26815)
		For ArrayVal = 0 To Plot.Legend.NumEntryOrder
			ListBox25.Items.Add(FillLabels(Plot.Legend.EntryOrder(ArrayVal)))
		Next ArrayVal
		ListBox25.SelectedIndex = CurIndex
	End Sub

	''' <summary>
	''' Always shows four rows, each row taking its _labelTextsC label from the horizontal border
	''' order. CurIndex is then re-selected.
	''' </summary>
	Private Sub FillBorderHortList(ByVal CurIndex As Integer)
		Dim ArrayVal As Integer
		ListBox02.Items.Clear()
		For ArrayVal = 0 To 3
			ListBox02.Items.Add(_labelTextsC(Plot.BorderOrderHort(ArrayVal)))
		Next ArrayVal
		ListBox02.SelectedIndex = CurIndex
	End Sub
	''' <summary>
	''' Vertical counterpart of FillBorderHortList: it uses Plot.BorderOrderVert and fills ListBox01
	''' with the same four-row rule.
	''' </summary>
	Private Sub FillBorderVertList(ByVal CurIndex As Integer)
		Dim ArrayVal As Integer
		ListBox01.Items.Clear()
		For ArrayVal = 0 To 3
			ListBox01.Items.Add(_labelTextsC(Plot.BorderOrderVert(ArrayVal)))
		Next ArrayVal
		ListBox01.SelectedIndex = CurIndex
	End Sub
End Class
End Namespace
