' Copies text typed into the form's edit boxes into the matching part of the Plot model, then
' redraws the chart. The sender's Name selects which plot element changes, and the selected row of
' a related checked list box selects which item. The code adds one to that zero-based row, and
' some cases pass it through a lookup array first. Edits before initialization are ignored.
Imports Reporting.ScatterPlot3DModule
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
	Inherits Form

	Private Sub OnEditorModified(ByVal d As System.Object, ByVal e As System.EventArgs)
		If Not _isInitialized Then Exit Sub
		'Still on first, can not modify

		If DirectCast(d, TextBox).Modified Then
			' Clearing the flag means a later event from this box changes nothing until the user
			' types again.
			DirectCast(d, TextBox).Modified = False
			Dim i, j, m, n As Integer

			' The sender's name is matched against each box's current Name.
			Select Case DirectCast(d, TextBox).Name
				'TEXT LINE
				Case TextBox4.Name
					Plot.Line(GetCheckedListBoxNc5().SelectedIndex + 1).X1 = TextBox4.Text
				Case TextBox2.Name
					Plot.Line(GetCheckedListBoxNc5().SelectedIndex + 1).X2 = TextBox2.Text
				Case TextBox3.Name
					Plot.Line(GetCheckedListBoxNc5().SelectedIndex + 1).Y1 = TextBox3.Text
				Case TextBox1.Name
					Plot.Line(GetCheckedListBoxNc5().SelectedIndex + 1).Y2 = TextBox1.Text

					'TEXT COMMENT
				Case TextBox5.Name
					Plot.Labs.Comments(GetCheckedListBoxNc7().SelectedIndex + 1).Text = TextBox5.Text
					' The list entry is rewritten too, so the comment list shows the new text.
					GetCheckedListBoxNc7().Items(GetCheckedListBoxNc7().SelectedIndex) = TextBox5.Text

				Case TextBox7.Name
					With Plot.Labs.Comments(GetCheckedListBoxNc7().SelectedIndex + 1)
						' The comment's LayType decides which stored vertical position is set.
						.LocationV(.LayType) = TextBox7.Text
					End With
				Case TextBox6.Name
					With Plot.Labs.Comments(GetCheckedListBoxNc7().SelectedIndex + 1)
						.LocationH(.LayType) = TextBox6.Text
					End With

					'TEXT SYMBOL
				Case TextBox9.Name
					i = GetCheckedListBoxNc6().SelectedIndex + 1
					Plot.ExtraSymbols.Ref(i).LocationX = TextBox9.Text 'Symbol Reference X Location 
				Case TextBox8.Name
					j = GetCheckedListBoxNc6().SelectedIndex + 1
					Plot.ExtraSymbols.Ref(j).LocationY = TextBox8.Text 'Symbol Reference Y Location 

					'TEXT LEGEND
				Case TextBox10.Name
					' GroupOrder maps the list row to a group number, so row 0 reads
					' GroupOrder(1).
					m = Plot.Legend.GroupOrder(GetCheckedListBoxNc4().SelectedIndex + 1)
					Plot.Legend.GroupLabels(m).TxT.Text = TextBox10.Text
				Case GetTextBoxNc1().Name
					' ItemIndexMap, _vertLabIndex and _intArray2 likewise translate list rows to
					' label indexes.
					Plot.Legend.TextLabels(ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)).CombiningText = GetTextBoxNc1().Text

				Case GetTextBox01().Name
					Plot.Legend.ValueLabels2(_vertLabIndex(GetCheckedListBoxNc3().SelectedIndex + 1)).TxT.Text = GetTextBox01().Text
				Case GetTextBox02().Name
					Plot.Legend.SymbolLabels(_intArray2(GetCheckedListBoxNc2().SelectedIndex + 1)).TxT.Text = GetTextBox02().Text

				Case GetTextBoxNc2().Name
					Plot.Legend.TextLabels(ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)).Title.Text = GetTextBoxNc2().Text '622 modified to work with new legend structure
				Case GetTextBoxNc3().Name 'Variance legend title
					Plot.Legend.ValueLabels2(_vertLabIndex(GetCheckedListBoxNc3().SelectedIndex + 1)).Title.Text = GetTextBoxNc3().Text
				Case GetTextBoxNc4().Name 'Scale legend title
					Plot.Legend.SymbolLabels(_intArray2(GetCheckedListBoxNc2().SelectedIndex + 1)).Title.Text = GetTextBoxNc4().Text
				' Any other sender refills the group list for the selected group instead of
				' storing text.
				Case Else
					n = Plot.Legend.GroupOrder(GetCheckedListBoxNc4().SelectedIndex + 1)
					FillGroupList(n)
			End Select
			' Every handled edit, including the fallback case, redraws the chart.
			RedrawChart(False)
		End If
	End Sub

End Class
End Namespace
