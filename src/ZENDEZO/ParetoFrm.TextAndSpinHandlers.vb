' Event handlers that copy edits from the form's text boxes and spin boxes into the chart object
' held in _barChart, then start a background redraw. Both handlers do nothing until _eventsWired
' is set. They pick the target by comparing the sender's Name with each control's Name, and the
' first matching Case wins. Many targets belong to the entry selected in one of the
' ParetoCheckedList controls. The zero-based SelectedIndex is raised by one, and legend entries
' are then mapped through GroupOrder, _intArray4 or _intArray3 before indexing.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
	Inherits System.Windows.Forms.Form

#Region "Global Variables"

#End Region


#Region "GetProperties"

	Private Sub TextBoxModified(ByVal d As Object, ByVal e As System.EventArgs)
		If Not _eventsWired Then Exit Sub
		' A WinForms TextBox leaves Modified false when Text is set in code, so this check lets
		' through only changes the user typed.
		If DirectCast(d, TextBox).Modified = False Then Exit Sub
		Dim g As TextBox = DirectCast(d, TextBox)
		' Modified is cleared here, so a later call acts only after the user edits the box again.
		g.Modified = False

		Dim i As Integer
		Dim j As Integer
		Dim m As Integer
		Dim n As Integer
		Dim o As Integer
		Dim r As Integer
		Dim x As Integer

		Select Case DirectCast(d, TextBox).Name

			'TextBoxes
			Case GetTextBox4().Name
				' Line entries are indexed from SelectedIndex + 1. Selecting the first list item
				' (index 0) writes Line(1), and with no selection (SelectedIndex -1) the index
				' becomes 0.
				_barChart.Line(ParetoCheckedList04.SelectedIndex + 1).X12 = GetTextBox4().Text
			Case GetTextBox22().Name
				_barChart.Line(ParetoCheckedList04.SelectedIndex + 1).X22 = GetTextBox22().Text
			Case GetTextBox3().Name
				_barChart.Line(ParetoCheckedList04.SelectedIndex + 1).Y12 = GetTextBox3().Text
			Case GetTextBox12().Name
				_barChart.Line(ParetoCheckedList04.SelectedIndex + 1).Y22 = GetTextBox12().Text

			Case GetTextBox5().Name
				_barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1).Text = GetTextBox5().Text
				' The list item is rewritten with the same text, so the comment list shows the new
				' wording at once.
				ParetoCheckedList06.Items(ParetoCheckedList06.SelectedIndex) = GetTextBox5().Text
			Case GetTextBox7().Name
				' The comment's LayType chooses which slot of LocationV receives the value, so
				' each layout type keeps its own position. LocationH below works the same way.
				i = _barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1).LayType
				_barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1).LocationV(i) = GetTextBox7().Text
			Case GetTextBox6().Name
				j = _barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1).LayType
				_barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1).LocationH(j) = GetTextBox6().Text

			Case GetTextBox9().Name
				m = ParetoCheckedList05.SelectedIndex + 1
				' Extra symbols use the same +1 offset. Selecting the third item in
				' ParetoCheckedList05 (index 2) writes Ref(3).
				_barChart.ExtraSymbols.Ref(m).LocationX = GetTextBox9().Text
			Case GetTextBox8().Name
				n = ParetoCheckedList05.SelectedIndex + 1
				_barChart.ExtraSymbols.Ref(n).LocationY = GetTextBox8().Text

				'legend text
			Case GetTextBox10().Name
				' GroupOrder maps a list position to a group label index. Selecting the second
				' item (index 1) reads GroupOrder(2) and writes the label that entry names.
				o = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1)
				_barChart.Legend.GroupLabels(o).TxT.Text = GetTextBox10().Text
			Case GetTextBox1().Name
				' _intArray4 maps positions in ParetoCheckedList02 to ValueLabels2 indexes, and
				' _intArray3 does the same for ParetoCheckedList01 and SymbolLabels.
				_barChart.Legend.ValueLabels2(_intArray4(ParetoCheckedList02.SelectedIndex + 1)).TxT.Text = GetTextBox1().Text
			Case GetTextBox2().Name
				_barChart.Legend.SymbolLabels(_intArray3(ParetoCheckedList01.SelectedIndex + 1)).TxT.Text = GetTextBox2().Text
				'legend ttl text
			Case ParetoTextBox01.Name
				r = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1)
				_barChart.Legend.GroupLabels(r).Title.Text = ParetoTextBox01.Text
			Case ParetoTextBox02.Name
				_barChart.Legend.ValueLabels2(_intArray4(ParetoCheckedList02.SelectedIndex + 1)).Title.Text = ParetoTextBox02.Text
			Case ParetoTextBox03.Name
				_barChart.Legend.SymbolLabels(_intArray3(ParetoCheckedList01.SelectedIndex + 1)).Title.Text = ParetoTextBox03.Text
			' Any other text box writes no value and instead refills the group list for the
			' selected group's mapped index.
			Case Else
				x = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1)
				FillGroupList(x)
		End Select
		' The redraw runs after every accepted edit, including the Case Else refill.
		StartBackgroundRedraw()
	End Sub

	Private Sub OnSpinBoxValueChanged(ByVal d As Object, ByVal e As System.EventArgs)
		If Not _eventsWired Then Exit Sub
		Dim g As Integer
		Dim i As Integer
		Dim j As Integer

		' The sender must be a SpinBoxNC, or DirectCast throws an InvalidCastException.
		Select Case DirectCast(d, SpinBoxNC).Name
			'Boxes
			'Label
			Case GetSpinBox2().Name
				' As with the text boxes, the selected comment's LayType picks which Rotation,
				' ShiftV or ShiftH slot is written.
				g = _barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1).LayType
				' If Value is fractional, Convert.ToInt32 rounds it to the nearest integer, with
				' halves going to the even neighbour.
				_barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1).Rotation(g) = Convert.ToInt32(GetSpinBox2().Value)
			Case GetSpinBox32().Name
				g = _barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1).LayType
				_barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1).ShiftV(g) = Convert.ToInt32(GetSpinBox32().Value)
			Case GetSpinBox4().Name
				g = _barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1).LayType
				_barChart.Labs.Comments(ParetoCheckedList06.SelectedIndex + 1).ShiftH(g) = Convert.ToInt32(GetSpinBox4().Value)

				'Frame
			Case PrimarySpinBox.Name
				_barChart.PlotData.DataWidth = Convert.ToInt32(PrimarySpinBox.Value)
			Case SecondarySpinBox.Name
				_barChart.PlotData.DataHeight = Convert.ToInt32(SecondarySpinBox.Value)

				'Legend
			Case SpinBox10.Name
				' Each of the four MarginInside slots, 0 to 3, has its own spin box.
				_barChart.Legend.MarginInside(0) = Convert.ToInt32(SpinBox10.Value)
			Case SpinBox9.Name
				_barChart.Legend.MarginInside(1) = Convert.ToInt32(SpinBox9.Value)
			Case SpinBox8.Name
				_barChart.Legend.MarginInside(2) = Convert.ToInt32(SpinBox8.Value)
			Case SpinBox7.Name
				_barChart.Legend.MarginInside(3) = Convert.ToInt32(SpinBox7.Value)
			Case SpinBox6.Name
				_barChart.Legend.MarginInsideBetweenColumns = Convert.ToInt32(SpinBox6.Value)
			Case ParetoSpinBox06.Name
				_barChart.Legend.MarginBetweenRowSections = Convert.ToInt32(ParetoSpinBox06.Value)
			Case ParetoSpinBox02.Name
				_barChart.Legend.MarginInsideBetweenSymText = Convert.ToInt32(ParetoSpinBox02.Value)
			Case TotalSpinBox.Name
				_barChart.Legend.Margin(0) = Convert.ToInt32(TotalSpinBox.Value)
			Case SpinBox3.Name
				_barChart.Legend.Margin(1) = Convert.ToInt32(SpinBox3.Value)
			Case SpinBox42.Name
				_barChart.Legend.Margin(2) = Convert.ToInt32(SpinBox42.Value)
			Case SpinBox5.Name
				_barChart.Legend.Margin(3) = Convert.ToInt32(SpinBox5.Value)
			Case SpinBox1.Name
				_barChart.Legend.SpacingAfter = Convert.ToInt32(SpinBox1.Value)
			Case SpinBox22.Name
				_barChart.Legend.SpacingBefore = Convert.ToInt32(SpinBox22.Value)
			Case SpinBoxFifth.Name
				_barChart.Legend.ShiftV = Convert.ToInt32(SpinBoxFifth.Value)
			Case SpinBoxFourth.Name
				_barChart.Legend.ShiftH = Convert.ToInt32(SpinBoxFourth.Value)
				'Symbol Size Legend
			Case ParetoSpinBox01.Name
				' Index 0 of SymbolLabels, GroupLabels and ValueLabels2 has dedicated spin boxes
				' and is written directly, not through the selected list entry.
				_barChart.Legend.SymbolLabels(0).SymbolSize = Convert.ToInt32(ParetoSpinBox01.Value)
			Case GetSpinBox11().Name
				_barChart.Legend.SymbolLabels(_intArray3(ParetoCheckedList01.SelectedIndex + 1)).SymbolSize = Convert.ToInt32(GetSpinBox11().Value)
				'Symbol Size Group
			Case SpinBox01.Name
				_barChart.Legend.GroupLabels(0).SymbolSize = Convert.ToInt32(SpinBox01.Value)
			Case GetSpinBox12().Name
				i = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1)
				_barChart.Legend.GroupLabels(i).SymbolSize = Convert.ToInt32(GetSpinBox12().Value)
				'Vertical Spaceing Group
			Case ParetoSpinBox03.Name
				j = _barChart.Legend.GroupOrder(ParetoCheckedList03.SelectedIndex + 1)
				_barChart.Legend.GroupLabels(j).VerticalSpace = Convert.ToInt32(ParetoSpinBox03.Value)
			Case ParetoSpinBox04.Name
				_barChart.Legend.ValueLabels2(_intArray4(ParetoCheckedList02.SelectedIndex + 1)).VerticalSpace = Convert.ToInt32(ParetoSpinBox04.Value)
			Case ParetoSpinBox05.Name
				_barChart.Legend.SymbolLabels(_intArray3(ParetoCheckedList01.SelectedIndex + 1)).VerticalSpace = Convert.ToInt32(ParetoSpinBox05.Value)
				'Symbol Text Width and Length
			Case SpinBox04.Name
				_barChart.Legend.ValueLabels2(0).Width = Convert.ToInt32(SpinBox04.Value)
			Case GetSpinBox03().Name
				_barChart.Legend.ValueLabels2(_intArray4(ParetoCheckedList02.SelectedIndex + 1)).Width = Convert.ToInt32(GetSpinBox03().Value)
			Case SpinBox05.Name
				_barChart.Legend.ValueLabels2(0).Length = Convert.ToInt32(SpinBox05.Value)
			Case GetSpinBox02().Name
				_barChart.Legend.ValueLabels2(_intArray4(ParetoCheckedList02.SelectedIndex + 1)).Length = Convert.ToInt32(GetSpinBox02().Value)

				'Extra Margin
			Case SpinBoxNc1.Name
				' The four PlotData.Margin slots are fed out of name order: SpinBoxNc4 sets 0,
				' SpinBoxNc3 sets 1, SpinBoxNc1 sets 2 and SpinBoxNc2 sets 3.
				_barChart.PlotData.Margin(2) = Convert.ToInt32(SpinBoxNc1.Value)
			Case SpinBoxNc2.Name
				_barChart.PlotData.Margin(3) = Convert.ToInt32(SpinBoxNc2.Value)
			Case SpinBoxNc4.Name
				_barChart.PlotData.Margin(0) = Convert.ToInt32(SpinBoxNc4.Value)
			Case SpinBoxNc3.Name
				_barChart.PlotData.Margin(1) = Convert.ToInt32(SpinBoxNc3.Value)
				'Transaparency
			Case SpinBoxSecond.Name
				_barChart.PlotData.BackgroundTransparency = Convert.ToInt32(SpinBoxSecond.Value)
			Case SpinBoxFirst.Name
				_barChart.PlotData.InteriorTransparency = Convert.ToInt32(SpinBoxFirst.Value)
			Case SpinBoxThird.Name
				_barChart.Legend.Transparency = Convert.ToInt32(SpinBoxThird.Value)
			Case ThresholdSpinBox.Name
				' Only this case in the file sets _groupCountChanged. It is raised to 1 in the
				' same step as the new NumGroups value.
				_groupCountChanged = 1
				_barChart.AxisLimits.NumGroups = Convert.ToInt32(ThresholdSpinBox.Value)
		End Select
		' The redraw runs for every sender that passes the _eventsWired check, even when no Case
		' matched.
		StartBackgroundRedraw()
	End Sub
#End Region

End Class
End Namespace
