' Drives the option area of a data-type format dialog: three radio buttons select a data type,
' ListBox2 lists that type's format categories, and choosing a category hides every option panel
' before showing and placing only the ones that category needs. Sample lists and list views are
' filled through ListSamples, and the chosen category index is remembered per data type in
' _lastListIndices. Picking a sample copies its text into TextBox1 or FormatNewLabel. Option
' changes call UpdateSamples only while _isUpdating is True.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DataTypeFormatFrm
	Inherits System.Windows.Forms.Form

	Private Sub HandleSelectionChanged(sender As Object, e As EventArgs) Handles ListBox2.SelectedIndexChanged
		' Every optional control is hidden first so that panels from the previously chosen
		' category never stay on screen.
		Panel2.Visible = False : CheckBox1.Visible = False : optionsPanel.Visible = False : Panel3.Visible = False : CheckBox3.Visible = False
		CheckBox4.Visible = False : Panel4.Visible = False : Panel5.Visible = False : FormatDatePanel.Visible = False : Label5.Visible = False
		' The list box and list view are handed to ListSamples through these locals and assigned
		' back afterwards, with the list box cast back to RenlevoControls.ListBoxNC.
		Dim i As ListBox
		Dim j As ListView
		If RadioButton3.Checked Then
			' Slot 0 holds the index for RadioButton3, slot 1 for RadioButton2 and slot 2 for
			' RadioButton1.
			_lastListIndices(0) = ListBox2.SelectedIndex
			Select Case ListBox2.SelectedIndex
				Case 0
					Label5.Location = Panel2.Location : Label5.Text = StringTable.ReadString(380468) : Label5.Visible = True
				Case 1
					Panel2.Visible = True : CheckBox1.Visible = True : optionsPanel.Visible = True
				Case 2
					' Panel3 takes CheckBox1's place, raised 4 pixels, because CheckBox1 stays
					' hidden in this case.
					Panel3.Location = CheckBox1.Location : Panel3.Top -= 4 : Panel2.Visible = True : optionsPanel.Visible = True : Panel3.Visible = True
				Case 3
					CheckBox3.Left = CheckBox1.Left : Panel2.Visible = True : optionsPanel.Visible = True : CheckBox3.Visible = True
				Case 4
					CheckBox4.Left = CheckBox1.Left : Panel2.Visible = True : optionsPanel.Visible = True : CheckBox4.Visible = True
				Case 5
					' Panel4 and Panel5 move to Label1's row and Panel2's column, taking the space
					' Panel2 would otherwise use.
					Panel4.Top = Label1.Top : Panel4.Left = Panel2.Left : Panel4.Visible = True
				Case 6
					Panel5.Top = Label1.Top : Panel5.Left = Panel2.Left : i = ListBox1 : ListSamples.FillListBox(0, True, i) : ListBox1 = CType(i, RenlevoControls.ListBoxNC) : Panel5.Visible = True
			End Select

		ElseIf RadioButton2.Checked Then
			_lastListIndices(1) = ListBox2.SelectedIndex
			' Under RadioButton2 every category index gets the same label text.
			Label5.Location = Panel2.Location : Label5.Text = StringTable.ReadString(382540) : Label5.Visible = True

		ElseIf RadioButton1.Checked Then
			_lastListIndices(2) = ListBox2.SelectedIndex
			Select Case ListBox2.SelectedIndex
				Case 0
					Label5.Location = Panel2.Location : Label5.Text = StringTable.ReadString(382692) : Label5.Visible = True
				Case 1
					' Cases 1 to 3 share FormatDatePanel and differ only in the number passed to
					' FillListView; ListViewSelectionChanged later reads ListBox2.SelectedIndex to
					' interpret the picked row.
					FormatDatePanel.Top = Label1.Top : FormatDatePanel.Left = Panel2.Left : j = listViewFormatDate : ListSamples.FillListView(1, j) : listViewFormatDate = j : FormatDatePanel.Visible = True
				Case 2
					FormatDatePanel.Top = Label1.Top : FormatDatePanel.Left = Panel2.Left : j = listViewFormatDate : ListSamples.FillListView(2, j) : listViewFormatDate = j : FormatDatePanel.Visible = True
				Case 3
					FormatDatePanel.Top = Label1.Top : FormatDatePanel.Left = Panel2.Left : j = listViewFormatDate : ListSamples.FillListView(3, j) : listViewFormatDate = j : FormatDatePanel.Visible = True
				Case 4
					Panel5.Top = Label1.Top : Panel5.Left = Panel2.Left : i = ListBox1 : ListSamples.FillListBox(1, True, i) : ListBox1 = CType(i, RenlevoControls.ListBoxNC) : Panel5.Visible = True
			End Select
		End If
		' Also runs when the index matches no case, such as -1 after the list is cleared, which
		' leaves every panel hidden.
		UpdateSamples()
	End Sub

	Private Sub ShowSelectedValue(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
		' Under RadioButton3 the whole selected item is copied, and under RadioButton2 nothing is
		' copied.
		Dim parts As String() : If RadioButton3.Checked Then
			TextBox1.Text = CStr(ListBox1.SelectedItem) : Exit Sub
		End If
		If RadioButton2.Checked Then Exit Sub
		' The item is split by the characters of a string-table entry and the piece at index 1 is
		' shown, so each sample item needs at least one such separator.
		If RadioButton1.Checked Then SeriesModule.SplitByAnyChar(CStr(ListBox1.SelectedItem), StringTable.ReadString(279731), parts) : TextBox1.Text = parts(1)
	End Sub

	Private Sub ListViewSelectionChanged(sender As Object, e As EventArgs) Handles listViewFormatDate.SelectedIndexChanged
		' Only a single-row selection is handled; with none or several rows, the label and samples
		' stay unchanged.
		If listViewFormatDate.SelectedIndices Is Nothing Then Exit Sub
		If listViewFormatDate.SelectedIndices.Count <> 1 Then Exit Sub
		' Categories 1 and 2 map their first two rows to fixed texts, while category 3 maps four
		' rows; any later row jumps to L0.
		Dim firstText, secondText, itemText As String : If ListBox2.SelectedIndex = 1 Then
			firstText = StringTable.ReadString(383032) : secondText = StringTable.ReadString(2885)
			If listViewFormatDate.SelectedIndices(0) = 0 Then
				FormatNewLabel.Text = firstText
			ElseIf listViewFormatDate.SelectedIndices(0) = 1 Then
				FormatNewLabel.Text = secondText
			Else
				GoTo L0
			End If
		ElseIf ListBox2.SelectedIndex = 2 Then
			firstText = StringTable.ReadString(383035) : secondText = StringTable.ReadString(306726)
			If listViewFormatDate.SelectedIndices(0) = 0 Then
				FormatNewLabel.Text = firstText
			ElseIf listViewFormatDate.SelectedIndices(0) = 1 Then
				FormatNewLabel.Text = secondText
			Else
				GoTo L0
			End If
		ElseIf ListBox2.SelectedIndex = 3 Then
			If listViewFormatDate.SelectedIndices(0) = 0 Then
				FormatNewLabel.Text = StringTable.ReadString(383038)
			ElseIf listViewFormatDate.SelectedIndices(0) = 1 Then
				FormatNewLabel.Text = StringTable.ReadString(372941)
			ElseIf listViewFormatDate.SelectedIndices(0) = 2 Then
				FormatNewLabel.Text = StringTable.ReadString(383041)
			ElseIf listViewFormatDate.SelectedIndices(0) = 3 Then
				FormatNewLabel.Text = StringTable.ReadString(306711)
			Else
				GoTo L0
			End If
		End If
		' A category other than 1 to 3 reaches this line with FormatNewLabel left as it was.
		UpdateSamples() : Exit Sub
' L0 copies the row's own text into FormatNewLabel, covering rows beyond the fixed ones.
L0:
		itemText = listViewFormatDate.SelectedItems(0).Text : FormatNewLabel.Text = itemText : UpdateSamples()
	End Sub

	Private Sub OnRadioCheckedChanged(sender As Object, e As EventArgs) Handles RadioButton4.CheckedChanged, RadioButton5.CheckedChanged, RadioButton6.CheckedChanged, RadioButton7.CheckedChanged, RadioButton8.CheckedChanged, RadioButton9.CheckedChanged, CheckBox1.CheckedChanged, CheckBox2.CheckedChanged, CheckBox3.CheckedChanged, CheckBox4.CheckedChanged, SpinBox1.ValueChanged, ComboBox1.SelectedIndexChanged, TextBox1.TextChanged
		' While _isUpdating is False, the change is dropped and the samples are not recomputed.
		If _isUpdating = False Then Exit Sub
		If TypeOf sender Is RadioButton Then
			' Switching radio buttons raises CheckedChanged on both the button turning off and the
			' one turning on, so testing Checked refreshes the samples once per switch.
			If CType(sender, RadioButton).Checked Then UpdateSamples()
		Else
			UpdateSamples()
		End If
	End Sub

	Private Sub OnCancelClicked(sender As Object, e As EventArgs)
		HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Templates)
	End Sub

	Private Sub InitializeOptionControls()
		Dim specialListView As ListView = FormatSpecialListView
		ListSamples.SetupTwoColumnListView(specialListView)
		FormatSpecialListView = specialListView
		Dim currencyCombo As ComboBox = ComboBox1
		ListSamples.FillCurrencyCombo(currencyCombo)
		ComboBox1 = CType(currencyCombo, RenlevoControls.ComboBoxNC)
		LoadFormatIntoControls()
		' The caption places the current number group separator from Values.NumberFormat between
		' two string-table texts.
		CheckBox1.Text = StringTable.ReadString(383044) + Values.NumberFormat.NumberGroupSeparator + StringTable.ReadString(37224)
	End Sub

	''' <summary>
	''' dataType 0, 1 and 2 give 7, 1 and 5 categories, matching the indices HandleSelectionChanged
	''' handles under RadioButton3, RadioButton2 and RadioButton1; any other value leaves the list
	''' empty.
	''' </summary>
	Private Sub PopulateListBox(ByVal dataType As Integer)
		ListBox2.Items.Clear()
		Select Case dataType
			Case 0
				ListBox2.Items.Add(StringTable.ReadString(24607)) : ListBox2.Items.Add(StringTable.ReadString(132686)) : ListBox2.Items.Add(StringTable.ReadString(363929)) : ListBox2.Items.Add(StringTable.ReadString(383095)) : ListBox2.Items.Add(StringTable.ReadString(383116)) : ListBox2.Items.Add(StringTable.ReadString(383137)) : ListBox2.Items.Add(StringTable.ReadString(65200))
			Case 1
				ListBox2.Items.Add(StringTable.ReadString(24607))
			Case 2
				ListBox2.Items.Add(StringTable.ReadString(24607)) : ListBox2.Items.Add(StringTable.ReadString(383152)) : ListBox2.Items.Add(StringTable.ReadString(193483)) : ListBox2.Items.Add(StringTable.ReadString(383161)) : ListBox2.Items.Add(StringTable.ReadString(65200))
		End Select
	End Sub

End Class
End Namespace
