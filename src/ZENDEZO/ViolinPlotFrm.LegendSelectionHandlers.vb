' Event handlers for the violin plot form that load the settings of the selected legend entry,
' reference line, comment or label from _violinPlot into the editing controls and write the
' entry's checked state back as its Show or Active flag. Each handler turns a zero-based list
' selection into an index of a one-based model array, either by adding 1 or through the maps
' _tLabIndexMap, _bpLabIndexMap, _vLabIndexMap or Legend.GroupOrder. Most handlers end by calling
' RunPlotWorker so the preview reflects the stored change. Two context-menu handlers set a spin
' box from the text of the chosen menu item.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
	Inherits System.Windows.Forms.Form

#Region "Form Initialization Code"

	''' <summary>
	''' Finds the NumericUpDown that opened the context menu through the menu's SourceControl and
	''' sets it to the menu item's text parsed as an integer, so an item reading "5" sets the box to
	''' 5. CInt fails on non-numeric text, and NumericUpDown.Value raises an exception for numbers
	''' outside the box's Minimum and Maximum.
	''' </summary>
	Private Sub OnSpinMenuItemClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles TMS6_1.Click, TMS6_2.Click, TMS6_3.Click, TMS6_4.Click, TMS6_5.Click, TMS6_6.Click, TMS6_7.Click, TMS6_8.Click, TMS6_9.Click, TMS6_10.Click, TMS6_11.Click
		Dim NumPoints As Integer
		Dim mctx As System.Windows.Forms.ContextMenuStrip = CType(CType(Sender, System.Windows.Forms.ToolStripMenuItem).Owner, System.Windows.Forms.ContextMenuStrip)
		Dim ctlTxt As NumericUpDown = CType(mctx.SourceControl, NumericUpDown)

		NumPoints = CInt(CType(Sender, System.Windows.Forms.ToolStripMenuItem).Text)
		ctlTxt.Value = NumPoints

	End Sub

	''' <summary>
	''' Same logic as OnSpinMenuItemClick, bound to the TSM2 menu items instead of the TMS6 ones.
	''' </summary>
	Private Sub OnSpinMenuItemClickCopy(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles TSM2_1.Click, TSM2_2.Click, TSM2_3.Click, TSM2_4.Click, TSM2_5.Click, TSM2_6.Click, TSM2_7.Click, TSM2_8.Click, TSM2_9.Click, TSM2_10.Click, TSM2_11.Click
		Dim NumPoints As Integer
		Dim mctx As System.Windows.Forms.ContextMenuStrip = CType(CType(Sender, System.Windows.Forms.ToolStripMenuItem).Owner, System.Windows.Forms.ContextMenuStrip)
		Dim ctlTxt As NumericUpDown = CType(mctx.SourceControl, NumericUpDown)


		NumPoints = CInt(CType(Sender, System.Windows.Forms.ToolStripMenuItem).Text)
		ctlTxt.Value = NumPoints


	End Sub

	Private Sub OnLegendGroupIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		Dim Item As Integer

		Dim Checked As Boolean

		' GroupOrder takes the one-based list position and returns the group label index, so list
		' row 0 reads GroupOrder(1); list order and storage order can therefore differ.
		Item = _violinPlot.Legend.GroupOrder(CheckList1.SelectedIndex + 1)
		Checked = CheckList1.GetItemChecked(CheckList1.SelectedIndex)
		' The checked state is stored as Show 1 or 0 and also enables or disables Panel4, so the
		' detail controls are editable only for shown groups.
		With _violinPlot.Legend.GroupLabels(Item)
			If Checked = False Then
				.Show = 0
				Me.Panel4.Enabled = False
			Else
				.Show = 1
				Me.Panel4.Enabled = True
			End If
			' The model keeps these options as integers; 0 clears a checkbox and any other value
			' checks it.
			If .CustomFont = 0 Then CheckBox113.Checked = False Else CheckBox113.Checked = True
			If .CustomLabel = 0 Then CheckBox93.Checked = False Else CheckBox93.Checked = True
			If .CustomLayout = 0 Then CheckBox10.Checked = False Else CheckBox10.Checked = True
			If .CustomTitle = 0 Then CheckBox54.Checked = False Else CheckBox54.Checked = True
			If .CustomSize = 0 Then CheckBox8.Checked = False Else CheckBox8.Checked = True
			If .NewColumn = 0 Then Me.CheckBox7.Checked = False Else Me.CheckBox7.Checked = True
			If .ShowVertSpace = 0 Then Me.CheckBox6.Checked = False Else Me.CheckBox6.Checked = True

			Me.TextBox1.Text = .TxT.Text
			Me.TextBox2.Text = .Title.Text
			' Setting a spin box Value outside its Minimum and Maximum raises an exception, so
			' stored sizes must fit the control ranges.
			Me.SpinBox27.Value = CType(.SymbolSize, Decimal)
			Me.SpinBox1.Value = CType(.VerticalSpace, Decimal)
		End With

	End Sub

	Private Sub OnLineIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)

		Dim Item As Integer
		Dim Checked As Boolean
		Dim MyLine() As LegendStructures.ActiveLineStructure

		' The list index is used unshifted for GetItemChecked and then incremented below because
		' the Line array is one-based.
		Item = Me.LabelListBox.SelectedIndex
		Checked = LabelListBox.GetItemChecked(Item)
		' MyLine refers to the same array as _violinPlot.Line, so assigning Active on an element
		' changes the plot's line in place.
		MyLine = _violinPlot.Line
		Item = Item + 1

		If Checked = False Then
			MyLine(Item).Active = 0
			ToolbarPanel.Enabled = False
		Else
			MyLine(Item).Active = 1
			ToolbarPanel.Enabled = True
		End If
		Me.UnitTextBox.Text = MyLine(Item).X12
		Me.LabelTextBox1.Text = MyLine(Item).X22
		Me.ValueTextBox.Text = MyLine(Item).Y12
		Me.TitleTextBox1.Text = MyLine(Item).Y22

		' The preview is drawn onto LineButton from the selected line's Line setting, then the
		' reference label combo is rebuilt from NumLines - 1, the legend box is disabled and the
		' plot is re-rendered, in that order.
		Dim LItem As Integer = 0
		PlotRenderer3.DrawLinePreview(LItem, Me.LineButton, MyLine(Item).Line)
		BuildRefVLabCombo(_violinPlot.NumLines - 1)
		DisableLegendBox()
		RunPlotWorker()

	End Sub

	Private Sub OnCommentIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		Dim Selected As Integer
		Dim Lab() As LegendStructures.TextLineStructure

		Selected = Me.CheckedList04.SelectedIndex
		' SelectedIndex is -1 when nothing is selected; the guard skips loading and redrawing in
		' that case.
		If Selected > -1 Then
			Lab = _violinPlot.Labs.Comments
			Selected = CheckedList04.SelectedIndex + 1

			If Lab(Selected).Active = 0 Then Me.Panel18.Enabled = False Else Me.Panel18.Enabled = True
			Me.TextBox22.Text = Lab(Selected).Text
			' Location, rotation and shift values are stored per layout type, so the boxes show
			' the values for the comment's current LayType.
			Me.TextBox26.Text = Lab(Selected).LocationV(Lab(Selected).LayType)
			Me.TextBox24.Text = Lab(Selected).LocationH(Lab(Selected).LayType)
			Me.SpinBox28.Value = CType(Lab(Selected).Rotation(Lab(Selected).LayType), Decimal)
			Me.SpinBox322.Value = CType(Lab(Selected).ShiftV(Lab(Selected).LayType), Decimal)
			Me.SpinBox34.Value = CType(Lab(Selected).ShiftH(Lab(Selected).LayType), Decimal)
			RunPlotWorker()
		End If

	End Sub

	Private Sub OnLegendItemSelected(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		Dim ItemS() As String
		Dim Item, Which As Integer
		Dim Checked As Boolean

		' Builds the candidate label strings for the text legend: summary, means and difference
		' inputs share one set whose second entry depends on the input type, and every other input
		' type uses a second set.
		Select Case DataInputType
			Case Enums._ProcDataInputType.Summary, Enums._ProcDataInputType.MeansPlot, Enums._ProcDataInputType.DiffsPlot, Enums._ProcDataInputType.DiffsPlot1
				Dim MeanFormat As String = ""
				Select Case DataInputType
					Case Enums._ProcDataInputType.Summary : MeanFormat = StringTable.ReadString(114834)
					Case Enums._ProcDataInputType.MeansPlot : MeanFormat = StringTable.ReadString(114867)
					Case Enums._ProcDataInputType.DiffsPlot : MeanFormat = StringTable.ReadString(114888)
					Case Enums._ProcDataInputType.DiffsPlot1 : MeanFormat = StringTable.ReadString(114888)
				End Select
				' One factor yields four entries (indices 0 to 3); more than one factor yields
				' eight (0 to 7).
				If _violinPlot.NumFactors = 1 Then
					ReDim ItemS(3)
					ItemS(0) = StringTable.ReadString(114933)
					ItemS(1) = MeanFormat
					ItemS(2) = StringTable.ReadString(114994)
					ItemS(3) = StringTable.ReadString(115055)
				Else
					ReDim ItemS(7)
					ItemS(0) = StringTable.ReadString(114933)
					ItemS(1) = MeanFormat
					ItemS(2) = StringTable.ReadString(114994)
					ItemS(3) = StringTable.ReadString(114933)
					ItemS(4) = MeanFormat
					ItemS(5) = StringTable.ReadString(114994)
					ItemS(6) = StringTable.ReadString(115055)
					ItemS(7) = StringTable.ReadString(115055)
				End If
			Case Else
				If _violinPlot.NumFactors = 1 Then
					ReDim ItemS(3)
					ItemS(0) = StringTable.ReadString(115110)
					ItemS(1) = StringTable.ReadString(115165)
					ItemS(2) = StringTable.ReadString(115250)
					ItemS(3) = StringTable.ReadString(115055)
				Else
					ReDim ItemS(7)
					ItemS(0) = StringTable.ReadString(115305)
					ItemS(1) = StringTable.ReadString(115408)
					ItemS(2) = StringTable.ReadString(115582)
					ItemS(3) = StringTable.ReadString(115685)
					ItemS(4) = StringTable.ReadString(115782)
					ItemS(5) = StringTable.ReadString(115944)
					ItemS(6) = StringTable.ReadString(115055)
					ItemS(7) = StringTable.ReadString(115055)
				End If
		End Select

		' _tLabIndexMap turns the one-based list position into a TextLabels index; a mapped value
		' of 0 means no label, and then nothing is loaded and no redraw happens.
		Item = _tLabIndexMap(GroupCheckedListBox.SelectedIndex + 1)
		Checked = GroupCheckedListBox.GetItemChecked(GroupCheckedListBox.SelectedIndex)

		If Item > 0 Then
			' The label index is one-based while ItemS is zero-based, so label 2 fills the combo
			' from ItemS(1), which for the summary, means and difference inputs is the MeanFormat
			' string.
			ChartHelpers.FillComboFromDelimited(Me.LabelComboBox, ItemS(Item - 1))

			Which = Item
			With _violinPlot.Legend.TextLabels(Which)

				' The checked state becomes Show 1 or 0 and enables or disables both detail panels
				' together.
				If Checked = False Then
					.Show = 0
					Me.PanelSlot25.Enabled = False
					Me.PanelSlot15.Enabled = False
				Else
					.Show = 1
					Me.PanelSlot25.Enabled = True
					Me.PanelSlot15.Enabled = True
				End If
				If .ShowByGroups = 0 Then Me.CheckBoxSlot23.Checked = False Else Me.CheckBoxSlot23.Checked = True
				If .CustomFont = 0 Then Me.CheckBoxSlot43.Checked = False Else Me.CheckBoxSlot43.Checked = True
				If .CustomLayout = 0 Then Me.CheckBoxSlot42.Checked = False Else Me.CheckBoxSlot42.Checked = True
				If .CustomWidth = 0 Then Me.CheckBoxSlot41.Checked = False Else Me.CheckBoxSlot41.Checked = True
				If .CustomLength = 0 Then Me.CheckBoxSlot40.Checked = False Else Me.CheckBoxSlot40.Checked = True
				If .CustomTitle = 0 Then Me.CheckBoxSlot30.Checked = False Else Me.CheckBoxSlot30.Checked = True
				' ShowSymbols and LabelOrder are used directly as combo indices, so stored values
				' must lie within each combo's item count.
				Me.ComboBoxSlot17.SelectedIndex = .ShowSymbols
				Me.ComboBoxSlot21.SelectedIndex = .LabelOrder
				Me.TextBoxSlot19.Text = .CombiningText
				Me.LabelComboBox.Text = .TxT.Text
				If .NewColumn = 0 Then Me.CheckBoxSlot33.Checked = False Else Me.CheckBoxSlot33.Checked = True
				If .ShowVertSpace = 0 Then Me.CheckBoxSlot32.Checked = False Else Me.CheckBoxSlot32.Checked = True
				Me.TextBoxSlot29.Text = .Title.Text
				Me.LabelComboBox.Text = .TxT.Text
				Me.SpinBoxSlot35.Value = CType(.Width, Decimal)
				Me.SpinBoxSlot34.Value = CType(.Length, Decimal)
				Me.SpinBoxSlot31.Value = CType(.VerticalSpace, Decimal)
				RunPlotWorker()
			End With
		End If


	End Sub

	Private Sub OnBoxPlotLabelIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)
		Dim Item, Which As Integer
		Dim Checked As Boolean
		Dim ItemS(3) As String


		ItemS(0) = StringTable.ReadString(116041)
		ItemS(1) = StringTable.ReadString(116072)
		ItemS(2) = StringTable.ReadString(116117)
		ItemS(3) = StringTable.ReadString(116148)
		' _bpLabIndexMap maps the one-based list position to a LegendBP.Lab index; only positive
		' indices are loaded.
		Item = _bpLabIndexMap(GroupsListBox.SelectedIndex + 1)
		Checked = GroupsListBox.GetItemChecked(GroupsListBox.SelectedIndex)

		If Item > 0 Then
			Which = Item
			With _violinPlot.LegendBP.Lab(Which)
				If Checked = False Then
					.Show = 0
					Me.ResultsPanel.Enabled = False
					Me.OptionsPanel.Enabled = False
				Else
					.Show = 1
					Me.ResultsPanel.Enabled = True
					Me.OptionsPanel.Enabled = True
				End If

				' Each stored flag drives the checkbox on its line, and the pairing exists only
				' here, so moving a flag to a different control means editing the matching line.
				If .ShowByGroups = 0 Then Me.ShowOutliersCheckBox.Checked = False Else Me.ShowOutliersCheckBox.Checked = True
				If .CustomLabel = 0 Then Me.UseLogScaleCheckBox.Checked = False Else Me.UseLogScaleCheckBox.Checked = True
				If .CustomFont = 0 Then Me.NormalizeCheckBox.Checked = False Else Me.NormalizeCheckBox.Checked = True
				If .CustomLayout = 0 Then Me.ShowBoxesCheckBox.Checked = False Else Me.ShowBoxesCheckBox.Checked = True
				If .CustomSize = 0 Then Me.ShowJitterCheckBox.Checked = False Else Me.ShowJitterCheckBox.Checked = True
				If .NewColumn = 0 Then Me.ShowLegendCheckBox2.Checked = False Else Me.ShowLegendCheckBox2.Checked = True
				If .ShowVertSpace = 0 Then Me.ShowGridCheckBox.Checked = False Else Me.ShowGridCheckBox.Checked = True
				If .CustomTitle = 0 Then Me.ShowMeanCheckBox.Checked = False Else Me.ShowMeanCheckBox.Checked = True
				' As in the text legend handler, ShowSymbols and LabelOrder select combo items by
				' position and must be valid indices.
				Me.MethodComboBox.SelectedIndex = .ShowSymbols
				Me.ColorComboBox.SelectedIndex = .LabelOrder
				Me.TitleTextBox.Text = .CombiningText
				Me.SearchTextBox.Text = .TxT.Text
				Me.LabelTextBox.Text = .Title.Text
				Me.LabelTextBox.Text = .Title.Text
				Me.HeightSpinBox.Value = CType(.SymbolSize, Decimal)
				Me.BinCountSpinBox.Value = CType(.VerticalSpace, Decimal)
				RunPlotWorker()
			End With
		End If

	End Sub

	''' <summary>
	''' Hides Label482 and ComboBox47, moves Label74, SpinBox76 and Label722 to fixed left offsets
	''' in pixels, and puts string table entries into the Tag of ComboBox49 and ComboBox47.
	''' </summary>
	Private Sub ResetLayout()

		Me.Label482.Visible = False
		Me.ComboBox47.Visible = False
		Me.Label74.Left = 5
		Me.SpinBox76.Left = 132
		Me.Label722.Left = 180
		Me.ComboBox49.Tag = StringTable.ReadString(116173)
		Me.ComboBox47.Tag = StringTable.ReadString(116180)
	End Sub

	Private Sub OnVertLabelIndexChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs)

		Dim Item, Which As Integer
		Dim Checked As Boolean

		' The raw selected index is used for GetItemChecked, while the model index comes from
		' _vLabIndexMap at the one-based position.
		Item = CheckedList01.SelectedIndex
		Checked = CheckedList01.GetItemChecked(Item)
		Which = _vLabIndexMap(Item + 1)

		' Loads only when the mapped index lies between 1 and NumVLab; this handler does not call
		' RunPlotWorker, so the plot is not redrawn here.
		If Which <= _violinPlot.Legend.NumVLab And Which > 0 Then
			With _violinPlot.Legend.ValueLabels2(Which)
				If Checked = False Then
					.Show = 0
					Me.Panel73.Enabled = False
				Else
					.Show = 1
					Me.Panel73.Enabled = True
				End If


				' As in the other handlers, 0 clears each checkbox and any other stored value
				' checks it.
				If .CustomFont = 0 Then Me.CheckBox06.Checked = False Else Me.CheckBox06.Checked = True
				If .CustomLayout = 0 Then Me.CheckBox05.Checked = False Else Me.CheckBox05.Checked = True
				If .CustomTitle = 0 Then Me.CheckBox124.Checked = False Else Me.CheckBox124.Checked = True
				If .CustomWidth = 0 Then Me.CheckBox04.Checked = False Else Me.CheckBox04.Checked = True
				If .CustomLength = 0 Then Me.CheckBox03.Checked = False Else Me.CheckBox03.Checked = True
				If .NewColumn = 0 Then Me.CheckBox022.Checked = False Else Me.CheckBox022.Checked = True
				If .ShowVertSpace = 0 Then Me.CheckBox01.Checked = False Else Me.CheckBox01.Checked = True

				Me.TextBox01.Text = .TxT.Text
				Me.TextBox3.Text = .Title.Text
				Me.SpinBox5.Value = CType(.Width, Decimal)
				Me.SpinBox45.Value = CType(.Length, Decimal)
				Me.SpinBox38.Value = CType(.VerticalSpace, Decimal)
			End With

		End If
	End Sub

#End Region

End Class
End Namespace
