Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DataTypeFormatFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Shows only the option panel that fits the chosen format and remembers that format index per
	''' kind: slot 0 for RadioButton3, 1 for RadioButton2, 2 for RadioButton1, so _lastListIndices
	''' needs at least three slots.
	''' </summary>
	Private Sub HandleSelectionChanged(sender As Object, e As EventArgs)
		' Hide everything first so that switching formats never leaves an earlier format's options
		' showing.
		GetPanel2().Visible = False : GetCheckBox1().Visible = False : GetPanel1().Visible = False : GetPanel3().Visible = False : GetCheckBox3().Visible = False
		GetCheckBox4().Visible = False : GetPanel4().Visible = False : GetPanel5().Visible = False : get_formatDatePanel().Visible = False : GetLabel5().Visible = False
		Dim i As ListBox
		Dim j As ListView
		If GetRadioButton3().Checked Then
			_lastListIndices(0) = GetListBox2().SelectedIndex
			Select Case GetListBox2().SelectedIndex
				Case 0
					GetLabel5().Location = GetPanel2().Location : GetLabel5().Text = StringTable.ReadString(380468) : GetLabel5().Visible = True
				Case 1
					GetPanel2().Visible = True : GetCheckBox1().Visible = True : GetPanel1().Visible = True
				Case 2
					GetPanel3().Location = GetCheckBox1().Location : GetPanel3().Top -= 4 : GetPanel2().Visible = True : GetPanel1().Visible = True : GetPanel3().Visible = True
				Case 3
					GetCheckBox3().Left = GetCheckBox1().Left : GetPanel2().Visible = True : GetPanel1().Visible = True : GetCheckBox3().Visible = True
				Case 4
					GetCheckBox4().Left = GetCheckBox1().Left : GetPanel2().Visible = True : GetPanel1().Visible = True : GetCheckBox4().Visible = True
				Case 5
					GetPanel4().Top = GetLabel1().Top : GetPanel4().Left = GetPanel2().Left : GetPanel4().Visible = True
				Case 6
					' The list is filled through a local and stored back, and the cast requires it
					' to be a ListBoxNC.
					GetPanel5().Top = GetLabel1().Top : GetPanel5().Left = GetPanel2().Left : i = GetListBox1() : ListSamples.FillListBox(0, True, i) : SetListBox1(CType(i, RenlevoControls.ListBoxNC)) : GetPanel5().Visible = True
			End Select

		ElseIf GetRadioButton2().Checked Then
			_lastListIndices(1) = GetListBox2().SelectedIndex
			GetLabel5().Location = GetPanel2().Location : GetLabel5().Text = StringTable.ReadString(382540) : GetLabel5().Visible = True

		ElseIf GetRadioButton1().Checked Then
			_lastListIndices(2) = GetListBox2().SelectedIndex
			Select Case GetListBox2().SelectedIndex
				Case 0
					GetLabel5().Location = GetPanel2().Location : GetLabel5().Text = StringTable.ReadString(382692) : GetLabel5().Visible = True
				Case 1
					' Cases 1 to 3 share one date panel and differ only in the kind passed to
					' FillListView (1, 2 or 3).
					get_formatDatePanel().Top = GetLabel1().Top : get_formatDatePanel().Left = GetPanel2().Left : j = get_listViewFormatDate() : ListSamples.FillListView(1, j) : set_listViewFormatDate(j) : get_formatDatePanel().Visible = True
				Case 2
					get_formatDatePanel().Top = GetLabel1().Top : get_formatDatePanel().Left = GetPanel2().Left : j = get_listViewFormatDate() : ListSamples.FillListView(2, j) : set_listViewFormatDate(j) : get_formatDatePanel().Visible = True
				Case 3
					get_formatDatePanel().Top = GetLabel1().Top : get_formatDatePanel().Left = GetPanel2().Left : j = get_listViewFormatDate() : ListSamples.FillListView(3, j) : set_listViewFormatDate(j) : get_formatDatePanel().Visible = True
				Case 4
					GetPanel5().Top = GetLabel1().Top : GetPanel5().Left = GetPanel2().Left : i = GetListBox1() : ListSamples.FillListBox(1, True, i) : SetListBox1(CType(i, RenlevoControls.ListBoxNC)) : GetPanel5().Visible = True
			End Select
		End If
		UpdateSamples()
	End Sub

	Private Sub ShowSelectedValue(sender As Object, e As EventArgs)
		Dim parts As String() : If GetRadioButton3().Checked Then
			GetTextBox1().Text = CStr(GetListBox1().SelectedItem) : Exit Sub
		End If
		If GetRadioButton2().Checked Then Exit Sub
		' The selected item must split into at least two parts, since the second part goes into
		' the text box.
		If GetRadioButton1().Checked Then SeriesModule.SplitByAnyChar(CStr(GetListBox1().SelectedItem), StringTable.ReadString(279731), parts) : GetTextBox1().Text = parts(1)
	End Sub

	Private Sub ListViewSelectionChanged(sender As Object, e As EventArgs)
		If get_listViewFormatDate().SelectedIndices Is Nothing Then Exit Sub
		' Only a single selected row updates the label; none or several leave it unchanged.
		If get_listViewFormatDate().SelectedIndices.Count <> 1 Then Exit Sub
		Dim firstText, secondText, itemText As String : If GetListBox2().SelectedIndex = 1 Then
			firstText = StringTable.ReadString(383032) : secondText = StringTable.ReadString(2885)
			If get_listViewFormatDate().SelectedIndices(0) = 0 Then
				get_formatNewLabel().Text = firstText
			ElseIf get_listViewFormatDate().SelectedIndices(0) = 1 Then
				get_formatNewLabel().Text = secondText
			Else
				GoTo L0
			End If
		ElseIf GetListBox2().SelectedIndex = 2 Then
			firstText = StringTable.ReadString(383035) : secondText = StringTable.ReadString(306726)
			If get_listViewFormatDate().SelectedIndices(0) = 0 Then
				get_formatNewLabel().Text = firstText
			ElseIf get_listViewFormatDate().SelectedIndices(0) = 1 Then
				get_formatNewLabel().Text = secondText
			Else
				GoTo L0
			End If
		ElseIf GetListBox2().SelectedIndex = 3 Then
			If get_listViewFormatDate().SelectedIndices(0) = 0 Then
				get_formatNewLabel().Text = StringTable.ReadString(383038)
			ElseIf get_listViewFormatDate().SelectedIndices(0) = 1 Then
				get_formatNewLabel().Text = StringTable.ReadString(372941)
			ElseIf get_listViewFormatDate().SelectedIndices(0) = 2 Then
				get_formatNewLabel().Text = StringTable.ReadString(383041)
			ElseIf get_listViewFormatDate().SelectedIndices(0) = 3 Then
				get_formatNewLabel().Text = StringTable.ReadString(306711)
			Else
				GoTo L0
			End If
		End If
		UpdateSamples() : Exit Sub
' Rows without fixed text show their own text as the label.
L0:
		itemText = get_listViewFormatDate().SelectedItems(0).Text : get_formatNewLabel().Text = itemText : UpdateSamples()
	End Sub

	Private Sub OnRadioCheckedChanged(sender As Object, e As EventArgs)
		' Samples are refreshed only while _isUpdating is True. For radio buttons only the newly
		' checked one refreshes, so one switch refreshes once, not twice.
		If _isUpdating = False Then Exit Sub
		If TypeOf sender Is RadioButton Then
			If CType(sender, RadioButton).Checked Then UpdateSamples()
		Else
			UpdateSamples()
		End If
	End Sub

	Private Sub OnCancelClicked(sender As Object, e As EventArgs)
		HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Templates)
	End Sub

	Private Sub InitializeOptionControls()
		Dim specialListView As ListView = get_formatSpecialListView()
		ListSamples.SetupTwoColumnListView(specialListView)
		set_formatSpecialListView(specialListView)
		Dim currencyCombo As ComboBox = GetComboBox1()
		ListSamples.FillCurrencyCombo(currencyCombo)
		SetComboBox1(CType(currencyCombo, RenlevoControls.ComboBoxNC))
		LoadFormatIntoControls()
		' The group separator is read once here, so a later change to Values.NumberFormat does not
		' reach this caption.
		GetCheckBox1().Text = StringTable.ReadString(383044) + Values.NumberFormat.NumberGroupSeparator + StringTable.ReadString(37224)
	End Sub

	''' <summary>
	''' Item order here must match the Select Case indices in HandleSelectionChanged: type 0 gives
	''' indices 0 to 6, type 2 gives 0 to 4. Any other dataType leaves the list empty.
	''' </summary>
	Private Sub PopulateListBox(ByVal dataType As Integer)
		GetListBox2().Items.Clear()
		Select Case dataType
			Case 0
				GetListBox2().Items.Add(StringTable.ReadString(24607)) : GetListBox2().Items.Add(StringTable.ReadString(132686)) : GetListBox2().Items.Add(StringTable.ReadString(363929)) : GetListBox2().Items.Add(StringTable.ReadString(383095)) : GetListBox2().Items.Add(StringTable.ReadString(383116)) : GetListBox2().Items.Add(StringTable.ReadString(383137)) : GetListBox2().Items.Add(StringTable.ReadString(65200))
			Case 1
				GetListBox2().Items.Add(StringTable.ReadString(24607))
			Case 2
				GetListBox2().Items.Add(StringTable.ReadString(24607)) : GetListBox2().Items.Add(StringTable.ReadString(383152)) : GetListBox2().Items.Add(StringTable.ReadString(193483)) : GetListBox2().Items.Add(StringTable.ReadString(383161)) : GetListBox2().Items.Add(StringTable.ReadString(65200))
		End Select
	End Sub

End Class
End Namespace
