' Loads the legend editing controls of the rose plot form from the legend entry picked in one of
' several checked lists. Each handler turns the list's zero-based selected position into a
' one-based lookup (_groupIds, _indexesC, _indexesB or the extra-symbol index). It then copies
' that entry's flags, texts and sizes into check boxes, text boxes and spin boxes, reading each
' numeric flag as false when zero and true otherwise. The group and symbol handlers also set the
' entry's Show flag from the row's checked state. The group, symbol and extra-symbol handlers then
' refresh a preview.
Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
	Inherits System.Windows.Forms.Form

	Private Sub LoadLegendGroup(ByVal d As System.Object, ByVal e As System.EventArgs)

		' Eleven slots, 0 to 10. Below, ItemNumber - 1 picks one, so item 1 uses slot 0, whose
		' string depends on the sheet-options setting.
		Dim VName() As String = New String(10) {}

		' When the setting is neither On nor Off, slot 0 is left as Nothing.
		Select Case Reporting.GlobalSettings.CurrentSheetOptions
			Case Reporting.GlobalSettings.GlobalSettingsRecord.On
				VName(0) = Reporting.StringTable.ReadString(61540)
			Case Reporting.GlobalSettings.GlobalSettingsRecord.Off
				VName(0) = Reporting.StringTable.ReadString(61786)
		End Select
		VName(1) = Reporting.StringTable.ReadString(56356)
		VName(2) = Reporting.StringTable.ReadString(56441)
		VName(3) = Reporting.StringTable.ReadString(56571)
		VName(4) = Reporting.StringTable.ReadString(56648)
		VName(5) = Reporting.StringTable.ReadString(56679)
		VName(6) = Reporting.StringTable.ReadString(56758)
		VName(7) = Reporting.StringTable.ReadString(56809)
		VName(8) = Reporting.StringTable.ReadString(56894)
		VName(9) = Reporting.StringTable.ReadString(56939)
		VName(10) = Reporting.StringTable.ReadString(56986)

		' The lookup array is one-based. Selecting the third row (index 2) reads _groupIds(3).
		Dim i = GetCheckedListBox1().SelectedIndex + 1

		' This checked state sets .Show below. Unchecking a row hides that group's text label and
		' disables both of its panels.
		Dim a_Check As Boolean = GetCheckedListBox1().GetItemChecked(GetCheckedListBox1().SelectedIndex)

		Dim ItemNumber As Integer = _groupIds(i)

		' A zero or negative item number means the row has no text label, and no control is
		' touched.
		If ItemNumber > 0 Then

			Dim targetCombo As System.Windows.Forms.ComboBox = GetComboBoxSlot08()
			' The combo's choices are loaded from the string picked by ItemNumber - 1 before its
			' text is set from the label further down.
			Reporting.ChartHelpers.FillComboFromDelimited(targetCombo, VName(ItemNumber - 1))
			' DirectCast throws if the combo returned is not a ComboBoxNC.
			ComboBoxSlot08 = DirectCast(targetCombo, RenlevoControls.ComboBoxNC)

			With _rosePlot.Legend.TextLabels(ItemNumber)
				If a_Check = False Then
					.Show = 0
					GetPanel92().Enabled = False
					GetPanel72().Enabled = False
				Else
					.Show = 1
					GetPanel92().Enabled = True
					GetPanel72().Enabled = True
				End If
				If .ShowByGroups = 0 Then
					GetCheckBox4().Checked = False
				Else
					GetCheckBox4().Checked = True
				End If
				If .CustomFont = 0 Then
					GetCheckBoxSlot13().Checked = False
				Else
					GetCheckBoxSlot13().Checked = True
				End If
				If .CustomLayout = 0 Then
					GetCheckBoxSlot12().Checked = False
				Else
					GetCheckBoxSlot12().Checked = True
				End If
				If .CustomTitle = 0 Then
					GetCheckBox5().Checked = False
				Else
					GetCheckBox5().Checked = True
				End If
				If .CustomWidth = 0 Then
					GetCheckBoxSlot11().Checked = False
				Else
					GetCheckBoxSlot11().Checked = True
				End If
				If .CustomLength = 0 Then
					GetCheckBoxSlot10().Checked = False
				Else
					GetCheckBoxSlot10().Checked = True
				End If
				' ShowSymbols and LabelOrder are used directly as list positions, so they must
				' fall within each combo's item count.
				GetComboBox8().SelectedIndex = .ShowSymbols
				GetComboBox9().SelectedIndex = .LabelOrder
				GetTextBox1().Text = .CombiningText
				If .NewColumn = 0 Then
					GetCheckBox7().Checked = False
				Else
					GetCheckBox7().Checked = True
				End If
				If .ShowVertSpace = 0 Then
					GetCheckBox6().Checked = False
				Else
					GetCheckBox6().Checked = True
				End If
				GetTextBox2().Text = .Title.Text
				GetComboBoxSlot08().Text = .TxT.Text
				GetSpinBoxSlot03().Value = .Width
				GetSpinBox2().Value = .Length
				GetSpinBox1().Value = .VerticalSpace
				' The plot worker starts only after every control holds this label's values.
				StartPlotWorker()
			End With

		End If

	End Sub

	''' <summary>
	''' Shows the settings of a value label. Unlike the other legend handlers, it reads .Show only
	''' to enable the panel and never writes it.
	''' </summary>
	Private Sub cbo_DispGrpVLabZone_SelectedIndexChanged(ByVal d As System.Object, ByVal e As System.EventArgs)

		Dim i = CheckedListBox2().SelectedIndex
		Dim a_Check As Boolean = CheckedListBox2().GetItemChecked(i)


		Dim ItemNumber As Integer = _indexesC(i + 1)
		' The item must lie between 1 and NumVLab. With NumVLab = 4 and _indexesC(i + 1) = 5,
		' nothing is shown.
		If ItemNumber <= _rosePlot.Legend.NumVLab And ItemNumber > 0 Then
			With _rosePlot.Legend.ValueLabels2(ItemNumber)
				If .Show = 0 Then
					PanelNC5().Enabled = False
				Else
					PanelNC5().Enabled = True
				End If
				If .CustomFont = 0 Then
					CheckBoxNC7().Checked = False
				Else
					CheckBoxNC7().Checked = True
				End If
				If .CustomLayout = 0 Then
					CheckBoxNC6().Checked = False
				Else
					CheckBoxNC6().Checked = True
				End If
				If .CustomTitle = 0 Then
					CheckBoxNC1().Checked = False
				Else
					CheckBoxNC1().Checked = True
				End If
				If .CustomWidth = 0 Then
					CheckBoxNC5().Checked = False
				Else
					CheckBoxNC5().Checked = True
				End If
				If .CustomLength = 0 Then
					CheckBoxNC4().Checked = False
				Else
					CheckBoxNC4().Checked = True
				End If
				If .NewColumn = 0 Then
					CheckBoxNC3().Checked = False
				Else
					CheckBoxNC3().Checked = True
				End If
				If .ShowVertSpace = 0 Then
					CheckBoxNC2().Checked = False
				Else
					CheckBoxNC2().Checked = True
				End If
				TextBoxNC2().Text = .TxT.Text
				TextBoxNC1().Text = .Title.Text
				SpinBoxNC4().Value = .Width
				SpinBoxNC3().Value = .Length
				SpinBoxNC2().Value = .VerticalSpace
			End With

		End If
	End Sub

	''' <summary>
	''' Shows a symbol label's settings and writes its Show flag from the row's checked state.
	''' </summary>
	Private Sub cbo_DispGrpSymZone_SelectedIndexChanged(ByVal d As System.Object, ByVal e As System.EventArgs)

		Dim i = CheckedListBox1().SelectedIndex
		Dim a_Check As Boolean = CheckedListBox1().GetItemChecked(i)

		Dim ItemNumber As Integer = _indexesB(i + 1)
		If ItemNumber <= _rosePlot.Legend.NumSLab And ItemNumber > 0 Then

			With _rosePlot.Legend.SymbolLabels(ItemNumber)
				If a_Check = False Then
					.Show = 0
					GetPanelSlot34().Enabled = False
				Else
					.Show = 1
					GetPanelSlot34().Enabled = True
				End If
				If .CustomFont = 0 Then
					GetCheckBoxSlot55().Checked = False
				Else
					GetCheckBoxSlot55().Checked = True
				End If
				If .CustomLayout = 0 Then
					GetCheckBoxSlot54().Checked = False
				Else
					GetCheckBoxSlot54().Checked = True
				End If
				If .CustomTitle = 0 Then
					GetCheckBoxSlot39().Checked = False
				Else
					GetCheckBoxSlot39().Checked = True
				End If
				If .CustomSize = 0 Then
					GetCheckBoxSlot47().Checked = False
				Else
					GetCheckBoxSlot47().Checked = True
				End If
				GetTextBoxSlot48().Text = .TxT.Text
				GetTextBoxSlot38().Text = .Title.Text
				' A size of zero or less is replaced with 100 in the label itself, not only in the
				' spin box.
				If .SymbolSize > 0 Then
					GetSpinBoxSlot45().Value = .SymbolSize
				Else
					.SymbolSize = 100
					GetSpinBoxSlot45().Value = .SymbolSize
				End If
				If .NewColumn = 0 Then
					GetCheckBoxSlot43().Checked = False
				Else
					GetCheckBoxSlot43().Checked = True
				End If
				If .ShowVertSpace = 0 Then
					GetCheckBoxSlot42().Checked = False
				Else
					GetCheckBoxSlot42().Checked = True
				End If
				GetSpinBoxSlot41().Value = .VerticalSpace
				' Legend symbols are redrawn here only while _isLoaded is False.
				If _isLoaded = False Then
					UpdateLegendSymbols()
				End If
			End With
		End If
	End Sub

	Private Sub cbo_ExtraSymNumber_SelectedIndexChanged(ByVal d As System.Object, ByVal e As System.EventArgs)
		' Ref is indexed from one, so the first row reads Ref(1).
		Dim nIndex As Integer = GetCheckedList3().SelectedIndex + 1

		With _rosePlot.ExtraSymbols.Ref(nIndex)
			' An inactive extra symbol keeps its location fields filled but disables its panel.
			If .Active = 0 Then
				Panel03.Enabled = False
			Else
				Panel03.Enabled = True
			End If

			GetTextBox05().Text = .LocationX
			GetTextBox04().Text = .LocationY
		End With

		' Draws the selected extra symbol's group onto the split button's image, so the preview
		' follows the selection.
		Call Reporting.PlotFormFactory.DrawSymbolImage(3, _rosePlot.ExtraSymbols.Group(nIndex), SplitButton01.Image)

	End Sub


End Class
End Namespace
