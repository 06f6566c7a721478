' Moves value/label pairs between a value-label list structure and the form's two-column data
' sheet, and switches the form between its screen layouts. SetValueLabelTable writes a list into
' the sheet. GetValueLabelTable reads it back, skipping blank rows and packing the arrays.
' EditValueLabelList opens a second instance of this form as a dialog, stores its edited list in
' the active form's export options on OK, and shows it here. SetScreenInputState sets panel and
' button visibility for each mode and calls SetSpreadInputState to make the sheet editable or
' read-only.
#Region "Imports"

Imports FarPoint.Win.Spread
Imports Reporting

#End Region ' Imports


Namespace ZENDEZO

Partial Public NotInheritable Class ValueLabelFrm
	Inherits Form

#Region "Class Level Variables"

#End Region ' Class Level Variables

#Region "Edit Value Label List"
	''' <summary>
	''' Clears the whole sheet and reapplies the coding format first, so rows from a longer earlier
	''' list do not remain. Entry i goes to row i, with the value in column 1 and the label in
	''' column 2. The arrays are used from index 1, so element 0 and row 0 are never written. With
	''' NumValueLabels 0 the sheet is left cleared and formatted.
	''' </summary>
	Private Sub SetValueLabelTable(ByVal inTable As AppEnums.ValueLabelListType)

		Dim sheet As SheetView = DataSheet()
		ProcDataHelpers.ClearSheetRange(sheet, 0, 0, DataSheet().RowCount, DataSheet().ColumnCount, True)
		FormatCodingSheet(sheet)

		For i As Integer = 1 To inTable.NumValueLabels
			ProcDataHelpers.WriteCellValue(DataSheet(), i, 1, inTable.Values(i))
			ProcDataHelpers.WriteCellValue(DataSheet(), i, 2, inTable.Labels(i))
		Next i

	End Sub

	''' <summary>
	''' Scans sheet rows 1 to NonEmptyRowCount of columns 1 and 2, trimmed, and packs kept rows into
	''' slots 1..NumValueLabels. Example: NonEmptyRowCount 4 gives maxRow 3 and arrays of upper
	''' bound 4, and rows 1 to 4 are read. If only rows 1 and 3 hold text, NumValueLabels ends at 2
	''' and both arrays are cut to upper bound 2.
	''' </summary>
	Private Sub GetValueLabelTable(ByRef inTable As AppEnums.ValueLabelListType)

		Dim tempValue As String
		Dim tempLabel As String

		Dim maxRow As Integer = DataSheet().NonEmptyRowCount - 1

		' Upper bound maxRow + 1 holds every scanned row at a 1-based index even if none is blank.
		' Slot 0 stays unused.
		ReDim inTable.Values(maxRow + 1)
		ReDim inTable.Labels(maxRow + 1)

		inTable.NumValueLabels = 0

		For row As Integer = 0 To maxRow
			tempValue = Trim(ProcDataHelpers.GetCellValue(DataSheet(), row + 1, 1))
			tempLabel = Trim(ProcDataHelpers.GetCellValue(DataSheet(), row + 1, 2))

			' A row counts if either cell has text, so a value with a blank label, or a label with
			' a blank value, is kept.
			If tempValue <> "" Or tempLabel <> "" Then
				inTable.NumValueLabels += 1
				inTable.Values(inTable.NumValueLabels) = tempValue
				inTable.Labels(inTable.NumValueLabels) = tempLabel
			End If
		Next row

		' Shorten the lengths
		ReDim Preserve inTable.Values(inTable.NumValueLabels)
		' Because slot 0 is unused, an upper bound equal to the count keeps exactly the filled
		' entries.
		ReDim Preserve inTable.Labels(inTable.NumValueLabels)

	End Sub

	''' <summary>
	''' Index selects the source list in the active form's Worksheet.ValueLabels and the destination
	''' slot in its _exportOptions.ValueLabels. On any result other than OK nothing is stored, and
	''' the dialog is disposed either way.
	''' </summary>
	Public Sub EditValueLabelList(ByVal Index As Integer)

		Dim hForm As New ValueLabelFrm(_valueLabelCount, AppHost.Forms.GetActiveForm().Worksheet.ValueLabels(Index), Me)

		If hForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
			' Stores a clone of the dialog's list rather than the dialog's own object, and does so
			' before the dialog is disposed below.
			AppHost.Forms.GetActiveForm()._exportOptions.ValueLabels(Index) = DirectCast(hForm._namedList.Clone, AppEnums.ValueLabelListType)

			SetValueLabelTable(hForm._namedList)

			AppHost.Forms.GetActiveForm()._exportOptions.Modified = True
		End If

		hForm.Dispose()

	End Sub

#End Region ' Edit Value Label List

#Region "Input Type Routines"
	''' <summary>
	''' Types 0 and 3 are editable layouts, and 1 and 4 are read-only layouts whose title names the
	''' selected item. Type 2 shows only SecondPanel, and any other value changes nothing. Case 3
	''' widens column 1 by 30 on every call, and case 4 adds height and removes width on every call,
	''' so repeated calls add up.
	''' </summary>
	Public Sub SetScreenInputState(ByVal Type As Integer)

		Select Case Type
			Case 0
				FooterPanel.Visible = True
				BottomUnderline.Visible = True
				TitleLabel.Text = StringTable.ReadString(481505)
				ApplyButton.Visible = True
				SixthButton.Visible = True
				FifthButton.Visible = True
				SixthPanel.Visible = True
				SetSpreadInputState(0)
				FirstPanel.Visible = False
				SecondPanel.Visible = False
				ValuePanel.Visible = True
			Case 1
				FooterPanel.Visible = True
				BottomUnderline.Visible = False
				If ItemList.SelectedIndex >= 0 Then
					TitleLabel.Text = StringTable.ReadString(434299) & ListSamples.Quote(CStr(ItemList.SelectedItem), False) & StringTable.ReadString(244243)
				Else
					TitleLabel.Text = StringTable.ReadString(483266)
				End If
				ApplyButton.Visible = False
				SixthButton.Visible = False
				FifthButton.Visible = False
				SixthPanel.Visible = False
				SetSpreadInputState(1)
				SecondPanel.Visible = False
				ValuePanel.Visible = True
				FirstPanel.Visible = True
			Case 2
				FooterPanel.Visible = True
				ValuePanel.Visible = False
				FirstPanel.Visible = False
				SecondPanel.Visible = True
			Case 3
				FooterPanel.Visible = False
				FirstPanel.Visible = False
				SecondPanel.Visible = False
				ValuePanel.Visible = True
				SetSpreadInputState(0)
				DataSheet().Columns(1).Width += 30
				BottomUnderline.Visible = True
				TitleLabel.Text = StringTable.ReadString(481505)
				ApplyButton.Visible = True
				SixthButton.Visible = True
				FifthButton.Visible = False
				SixthPanel.Visible = True
			Case 4
				FirstPanel.Height += ImageFactory.Get(15)
				FooterPanel.Visible = False
				BottomUnderline.Visible = False
				Me.Width = Width - ImageFactory.GetScaled(30)
				SecondButton.Left = FirstButton.Left
				SecondButton.Text = StringTable.ReadString(1564)
				FirstButton.Visible = False
				MiddleUnderline.LabelText = StringTable.ReadString(486925) & ListSamples.Quote(GlobalSettings.CurrentFileInfoType.Name(4), False)
				SecondLabel.Text = StringTable.ReadString(486972)
				If ItemList.SelectedIndex >= 0 Then
					TitleLabel.Text = StringTable.ReadString(434299) & ListSamples.Quote(CStr(ItemList.SelectedItem), False) & StringTable.ReadString(244243)
				Else
					TitleLabel.Text = StringTable.ReadString(483266)
				End If
				ApplyButton.Visible = False
				SixthButton.Visible = False
				FifthButton.Visible = False
				SixthPanel.Visible = False
				SetSpreadInputState(1)
				SecondPanel.Visible = False
				ValuePanel.Visible = True
				FirstPanel.Visible = True
		End Select

	End Sub

	''' <summary>
	''' Type 0 unlocks and whitens columns 0 and 1 and enables block selection, undo, the context
	''' menu and tab stop. It also copies the skin of the active form's spread. Type 1 turns these
	''' off and shows a no-entry cursor over locked cells. Both reset the active cell to 0,0 and
	''' scroll it to the top left.
	''' </summary>
	Public Sub SetSpreadInputState(ByVal Type As Integer)

		Select Case Type
			Case 0
				DataSpread.SelectionBlockOptions = SelectionBlockOptions.Cells Or SelectionBlockOptions.Columns Or SelectionBlockOptions.Rows Or SelectionBlockOptions.Sheet
				DataSheet().Columns(0).BackColor = Color.White
				DataSheet().Columns(1).BackColor = Color.White
				DataSheet().Columns(0).Locked = False
				DataSheet().Columns(1).Locked = False
				DataSpread.Skin = AppHost.Forms.GetActiveForm().GetSpread().Skin
				DataSpread.SetCursor(CursorType.Normal, Nothing)
				DataSheet().ActiveColumnIndex = 0
				DataSheet().ActiveRowIndex = 0
				DataSpread.ShowActiveCell(VerticalPosition.Top, HorizontalPosition.Left)
				DataSpread.TabStop = True
				DataSpread.ContextMenuStrip = OptionsMenu
				DataSpread.AllowUndo = True
			Case 1
				DataSpread.SelectionBlockOptions = SelectionBlockOptions.None
				DataSheet().Columns(0).BackColor = Color.WhiteSmoke
				DataSheet().Columns(1).BackColor = Color.WhiteSmoke
				DataSheet().Columns(0).Locked = True
				DataSheet().Columns(1).Locked = True
				DataSpread.InterfaceRenderer = Nothing
				DataSheet().GrayAreaBackColor = Color.LightGray
				DataSpread.SetCursor(CursorType.LockedCell, Cursors.No)
				DataSheet().ActiveColumnIndex = 0
				DataSheet().ActiveRowIndex = 0
				DataSpread.ShowActiveCell(VerticalPosition.Top, HorizontalPosition.Left)
				DataSpread.TabStop = False
				DataSpread.ContextMenuStrip = Nothing
				DataSpread.AllowUndo = False
		End Select

	End Sub

#End Region ' Input Type Routines

#Region "Enable-Disable"
	Private Sub MasterEnableDisable()
		' And evaluates both sides. The threshold moves with _indexOffset: with 1, index 0
		' qualifies; with 0, index 1 is needed.
		If AppHost.Forms.GetActiveForm().Worksheet.VariableCount >= 1 And ItemList.SelectedIndex >= 1 - _indexOffset Then
			CloseButton.Enabled = True
			SaveButton.Enabled = True
			SecondListButton.Enabled = True
			CancelButton().Enabled = True
		Else
			CloseButton.Enabled = False
			SaveButton.Enabled = False
			SecondListButton.Enabled = False
			CancelButton().Enabled = False
		End If
	End Sub

#End Region

#Region "Lookup Selected Variable"
	''' <summary>
	''' Trimming first means an all-space name reaches the empty branch unless IsEmptyName returns
	''' nonzero for it. The first and last branches build the same title from the subscript part;
	''' only the first fills the entry box from LabelFormatter.
	''' </summary>
	Private Sub LookupSelectedVar(ByVal VarName As String)

		VarName = Trim(VarName)

		Dim Base As String
		Dim Subscript As String
		Dim Base1 As String
		Dim Subscript1 As String

		If PathHelper.IsEmptyName(VarName) <> 0 Then
			PathHelper.ParseSubscriptedVariable(VarName, Base, Subscript)
			FirstLabel.Text = StringTable.ReadString(434299) & ListSamples.Quote(Subscript, False) & StringTable.ReadString(244243)
			SecondEntryBox.Text = LabelFormatter.ReadFileText(VarName, False)
		ElseIf VarName = "" Then
			FirstLabel.Text = StringTable.ReadString(483266)
			SecondEntryBox.Text = ""
		Else
			PathHelper.ParseSubscriptedVariable(VarName, Base1, Subscript1)
			FirstLabel.Text = StringTable.ReadString(434299) & ListSamples.Quote(Subscript1, False) & StringTable.ReadString(244243)
			SecondEntryBox.Text = StringTable.ReadString(487009)
		End If

	End Sub
#End Region

End Class

End Namespace
