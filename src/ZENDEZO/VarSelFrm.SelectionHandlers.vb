' Handles the variable-selection form's View menu and its options, hover styling and collapse
' clicks for two panel buttons, and list-box keys (Delete and Space). It also builds a read-only
' spreadsheet copied from the active form's data sheet, loads variable names from a file, and maps
' the selected list items to column indices. The handlers share state through GlobalSettings,
' _allowCheckAll, IsInitialized, CleanNames and ColumnTotal. The values that OnMenuItemClicked
' stores are read back by OnViewModeChanged the next time the menu opens.
Option Strict Off
Option Explicit On

Imports FarPoint.Win.Spread
Imports System.IO
Imports Reporting
Imports RenlevoControls
Namespace ZENDEZO
Partial Public NotInheritable Class VarSelFrm
	Inherits Form
#Region "Designer Code"
	'number of rows in spread
#End Region
#Region "Form Code"
	''' <summary>
	''' Runs as the View menu drops down, so the check marks always show the current settings. When
	''' IsInitialized is set, the Zoom and Help items act as a pair that mirrors ShowZeroValues, so
	''' exactly one of them is checked. Otherwise they are hidden with their separator, and the
	''' other two items get different texts.
	''' </summary>
	Private Sub OnViewModeChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ViewMenu.DropDownOpening
		If IsInitialized Then

			ZoomMenuItem.Checked = Not GlobalSettings.ShowZeroValues

			HelpMenuItem.Checked = GlobalSettings.ShowZeroValues

			SecondaryMenuItem.Text = StringTable.ReadString(493000)
			TertiaryMenuItem.Text = StringTable.ReadString(493069)

		Else
			'menu items only had text and not checkbox and are always off, and so invisible
			ZoomMenuItem.Text = ""
			HelpMenuItem.Text = ""
			ZoomMenuItem.Visible = False
			HelpMenuItem.Visible = False
			PrimarySeparator.Visible = False
			SecondaryMenuItem.Text = StringTable.ReadString(493136)
			TertiaryMenuItem.Text = StringTable.ReadString(493187)
		End If
		' In both modes the Secondary and Tertiary items form a pair that mirrors _allowCheckAll.
		SecondaryMenuItem.Checked = Not _allowCheckAll
		TertiaryMenuItem.Checked = _allowCheckAll

	End Sub
	'Changes the selected view option
	Private Sub OnMenuItemClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ZoomMenuItem.Click, HelpMenuItem.Click, SecondaryMenuItem.Click, TertiaryMenuItem.Click
		Dim vname As String
		' The sender's Name picks the branch, so the cast requires a ToolStripMenuItem sender.
		vname = CType(eventSender, System.Windows.Forms.ToolStripMenuItem).Name
		If vname = ZoomMenuItem.Name Then
			GlobalSettings.ShowZeroValues = False
		ElseIf vname = HelpMenuItem.Name Then
			GlobalSettings.ShowZeroValues = True
		ElseIf vname = SecondaryMenuItem.Name Then
			_allowCheckAll = False
			' SecondaryListBox is repainted after the flag changes.
			SecondaryListBox.Refresh()
		ElseIf vname = TertiaryMenuItem.Name Then
			_allowCheckAll = True
			SecondaryListBox.Refresh()
		End If
	End Sub

	Private Sub OnSelectAllClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FirstButton.MouseEnter
		' The button and panel are copied to locals and passed to ApplyToggleStyle with True on
		' mouse enter. They are then assigned back, so whatever the call leaves in the locals
		' becomes the field values.
		Dim button As ButtonNC = FirstButton
		Dim panel As PanelCurvedNC = SecondaryCurvedPanel
		ApplyToggleStyle(button, panel, True)
		SecondaryCurvedPanel = panel
		FirstButton = button
	End Sub

	''' <summary>
	''' Mouse-leave twin of the handler above; it passes False to undo the hover style.
	''' </summary>
	Private Sub OnDeselectAllClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles FirstButton.MouseLeave
		Dim button As ButtonNC = FirstButton
		Dim panel As PanelCurvedNC = SecondaryCurvedPanel
		ApplyToggleStyle(button, panel, False)
		SecondaryCurvedPanel = panel
		FirstButton = button
	End Sub

	''' <summary>
	''' Only a left click counts; FirstButton expands the panel with False, and SecondButton
	''' collapses it with True.
	''' </summary>
	Private Sub OnDeselectMouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles FirstButton.MouseClick
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
			SetPanelCollapsed(False)
		End If
	End Sub

	Private Sub OnDeselectKeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles FirstButton.KeyDown
		' KeyData must equal Space or Enter exactly, so a key with a modifier such as Shift+Space
		' does not match. A matching key is replayed as a one-click left press at (0,0), so
		' keyboard and mouse share one path.
		If (eventArgs.KeyData = System.Windows.Forms.Keys.Space) Or (eventArgs.KeyData = System.Windows.Forms.Keys.Enter) Then
			OnDeselectMouseClick(eventSender, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
		End If
	End Sub

	''' <summary>
	''' Same hover pattern as FirstButton, but it styles CurvedPanel.
	''' </summary>
	Private Sub OnSelectAllTargetClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SecondButton.MouseEnter
		Dim button As ButtonNC = SecondButton
		Dim panel As PanelCurvedNC = CurvedPanel
		ApplyToggleStyle(button, panel, True)
		CurvedPanel = panel
		SecondButton = button
	End Sub

	Private Sub OnDeselectAllTargetClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SecondButton.MouseLeave
		Dim button As ButtonNC = SecondButton
		Dim panel As PanelCurvedNC = CurvedPanel
		ApplyToggleStyle(button, panel, False)
		CurvedPanel = panel
		SecondButton = button
	End Sub

	''' <summary>
	''' A left click collapses the panel, the opposite of FirstButton.
	''' </summary>
	Private Sub OnSelectMouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles SecondButton.MouseClick
		If eventArgs.Button = System.Windows.Forms.MouseButtons.Left Then
			SetPanelCollapsed(True)
		End If
	End Sub

	Private Sub OnSelectKeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles SecondButton.KeyDown
		If (eventArgs.KeyData = System.Windows.Forms.Keys.Space) Or (eventArgs.KeyData = System.Windows.Forms.Keys.Enter) Then
			OnSelectMouseClick(eventSender, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
		End If
	End Sub

	''' <summary>
	''' Runs before the focused control's own key handling, and returning True consumes the key.
	''' Delete in SecondaryListBox removes the selected entries; Space in SelectionListBox either
	''' focuses the selection or clicks SecondaryButton, depending on IsInitialized. Every other key
	''' goes to the base class.
	''' </summary>
	Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
		'Check to see if the delete key was pressed then call the unselect routine

		If SecondaryListBox.Focused Then
			If keyData = Keys.Delete Then
				RemoveSelected()
				' Focus is requested again after the removal; the returned value is not used.
				Dim focusRetVal As Boolean = SecondaryListBox.Focus()
				Return True
			Else
				'Call base class version of key down event
				Return MyBase.ProcessCmdKey(msg, keyData)
			End If
		ElseIf SelectionListBox.Focused Then
			If keyData = Keys.Space Then
				If IsInitialized Then
					FocusSelected()
				Else
					SecondaryButton.PerformClick()
				End If
				Return True
			Else
				'Call base class version of key down event
				Return MyBase.ProcessCmdKey(msg, keyData)
			End If
		Else
			Return MyBase.ProcessCmdKey(msg, keyData)
		End If

	End Function
	''' <summary>
	''' Does nothing while IsUpdating is set. Row height, fonts, renderers, alignment and widths are
	''' copied from the active form's DataSheetView, so that form must be the active one and must
	''' have that view.
	''' </summary>
	Private Sub InitializeSpreadSheet()
		If IsUpdating Then Exit Sub

		Dim ActionMap As ActionMap
		Dim userVarcnt As Integer

		Dim spread As FpSpread = SpreadSheet
		' The spread goes through a local and back, the same copy-in, copy-out pattern as the
		' button handlers.
		ProcDataHelpers.ConfigureSpread(spread, False, True, True)
		SpreadSheet = spread
		ActionMap = SpreadSheet.GetActionMap
		' Removes one keyboard action, keyed by a table string, from the spread's action map.
		ActionMap.Remove(StringTable.ReadString(493240))
		'Set selection block options
		SpreadSheet.SelectionBlockOptions = SelectionBlockOptions.None
		SpreadSheet.SetCursor(CursorType.ColumnResize, System.Windows.Forms.Cursors.Default)

		ProcDataHelpers.ConfigureSheetView(SelectionSheet)

		With SelectionSheet
			'Set data sheet options

			.OperationMode = OperationMode.ReadOnly

			.DefaultStyle.BackColor = Color.WhiteSmoke
			.RowCount = DefaultRowCount
			.Rows.Default.Height = My.Forms.GetActiveForm.DataSheetView.Rows.Default.Height

			'The following changes the row header
			.RowHeader.DefaultStyle.Renderer = My.Forms.GetActiveForm.ECRHR2
			'Change the font in the column and row areas
			.RowHeader.Columns(0).Font = New Font(My.Forms.GetActiveForm.HeaderSample.Font, FontStyle.Regular)
			.RowHeader.Columns(0).Width = My.Forms.GetActiveForm.FindRowLabelWidth()
			.ColumnCount = ColumnTotal
			.Columns.Default.Width = My.Forms.GetActiveForm.DataSheetView.Columns.Default.Width

			' Header row 0 holds column numbers and row 1 holds cleaned names.
			.ColumnHeader.RowCount = 2
			.ColumnHeader.Rows(0).Height = My.Forms.GetActiveForm.DataSheetView.ColumnHeader.Rows(0).Height
			.ColumnHeader.Rows(0).Font = New Font(My.Forms.GetActiveForm.DataSheetView.ColumnHeader.Rows(0).Font, FontStyle.Regular)
			.ColumnHeader.Rows(0).HorizontalAlignment = CellHorizontalAlignment.Center
			' The number row is shown only when editing is allowed.
			.ColumnHeader.Rows(0).Visible = GlobalSettings.AllowEditing

			.ColumnHeader.Rows(1).Height = My.Forms.GetActiveForm.DataSheetView.ColumnHeader.Rows(0).Height
			.ColumnHeader.Rows(1).Font = My.Forms.GetActiveForm.DataSheetView.ColumnHeader.Rows(0).Font
			.ColumnHeader.DefaultStyle.Renderer = My.Forms.GetActiveForm.ECRHR2
			.ColumnHeader.DefaultStyle.HorizontalAlignment = My.Forms.GetActiveForm.DataSheetView.ColumnHeader.DefaultStyle.HorizontalAlignment
			.DefaultStyle.VerticalAlignment = My.Forms.GetActiveForm.DataSheetView.DefaultStyle.VerticalAlignment
			.SelectionPolicy = My.Forms.GetActiveForm.DataSheetView.SelectionPolicy

			.DefaultStyle.Font = My.Forms.GetActiveForm.DataSheetView.DefaultStyle.Font
			.DefaultStyle.ForeColor = My.Forms.GetActiveForm.DataSheetView.DefaultStyle.ForeColor

			Dim ctr As Integer
			' Columns are counted from 1 here but the sheet is 0-based; for example, ctr = 3
			' configures sheet column 2 and labels it "3" and the trimmed CleanNames(3).
			For ctr = 1 To ColumnTotal
				ConfigureColumn(ctr)

				.SetColumnLabel(0, ctr - 1, CStr(ctr))
				.SetColumnLabel(1, ctr - 1, Trim(CleanNames(ctr)))

				' Each width starts from the matching source column and goes through
				' LimitFontWidth with DefaultPanelHeight.
				.SetColumnWidth(ctr - 1, SpecialFunctions.LimitFontWidth(CInt(My.Forms.GetActiveForm.DataSheetView.Columns(ctr - 1).Width), DefaultPanelHeight))
				.Columns(ctr - 1).Locked = True
			Next

			'Set data sheet column header font and other properties
			'have been copied from an existing data sheet to speed this up

			'Fill data sheet with file data.

			userVarcnt = ProcDataHelpers.GetNonEmptyColumnCount()

			Dim xRow, xcol As Integer
			Dim numRows As Integer
			' SetValue takes the row first, so the outer loop walks columns and the inner loop
			' walks rows. For example, a second column whose last filled row is 5 fills sheet rows
			' 0 to 4 of sheet column 1.
			For xRow = 1 To userVarcnt
				numRows = ProcDataHelpers.FindLastFilledRow(xRow, DefaultRowCount)
				For xcol = 1 To numRows
					.SetValue(xcol - 1, xRow - 1, ProcDataHelpers.GetCellValue(My.Forms.GetActiveForm.DataSheetView, xcol, xRow))

				Next
			Next
		End With
	End Sub

	'Sets the column cell type for the data sheet
	Private Sub ConfigureColumn(ByVal ColumnNumber As Integer)
		Dim vLabel As String
		' The label is read once and used only by the Primary and Tertiary cell types.
		vLabel = CStr(ProcDataHelpers.GetActiveCellValue(AppEnums.SettingKey.Three, ColumnNumber))

		' The column's data kind picks its cell type and its editor from the active form; any
		' other kind leaves the column unchanged.
		Select Case ProcDataHelpers.ToDataType(ColumnNumber)

			Case Values.DataKind.Primary

				Dim cellType As New Values.FormattedCellType(vLabel, ColumnNumber)
				SelectionSheet.Columns(ColumnNumber - 1).CellType = cellType
				SelectionSheet.Columns(ColumnNumber - 1).Editor = My.Forms.GetActiveForm.PrimaryEditor

			Case Values.DataKind.Secondary
				Dim cellType As New AppEnums.FilterState(ColumnNumber)
				SelectionSheet.Columns(ColumnNumber - 1).CellType = cellType
				SelectionSheet.Columns(ColumnNumber - 1).Editor = My.Forms.GetActiveForm.SecondaryEditor

			Case Values.DataKind.Tertiary

				Dim cellType As New AppEnums.TransformationStore(vLabel, ColumnNumber)
				SelectionSheet.Columns(ColumnNumber - 1).CellType = cellType
				SelectionSheet.Columns(ColumnNumber - 1).Editor = My.Forms.GetActiveForm.TertiaryEditor
		End Select
	End Sub

	Private Sub ScrollToColumn(ByVal columnNumber As Integer, ByVal Position As HorizontalPosition)
		' No scrolling while only selected items are shown; otherwise the column is brought into
		' view in viewport 0 at the given position.
		If _showSelectedOnly Then Exit Sub
		SpreadSheet.ShowColumn(0, columnNumber, Position)
	End Sub


	''' <summary>
	''' Gives the ItemKeys position of the list's top item minus one. For example, a top item at
	''' ItemKeys index 4 gives 3, and an item not in ItemKeys gives -2. An empty list, or a TopIndex
	''' past the last item, gives -1.
	''' </summary>
	Private Function GetTopItemIndex(ByVal listBox As System.Windows.Forms.ListBox) As Integer

		If listBox.Items.Count > 0 Then
			If listBox.TopIndex <= listBox.Items.Count - 1 Then
				GetTopItemIndex = Array.IndexOf(ItemKeys, listBox.Items(listBox.TopIndex)) - 1
			Else
				GetTopItemIndex = -1
			End If
		Else
			GetTopItemIndex = -1
		End If
	End Function

	''' <summary>
	''' Returns the number of variables loaded and fills both arrays from index 1. The function
	''' returns 0 when the path does not end in the expected four-character suffix (compared in
	''' upper case), when the file is missing, when InData comes back True, or when any exception is
	''' thrown. In the first two cases a message is shown first.
	''' </summary>
	Private Function LoadVarFile(ByVal VarName As String, ByRef varIndex() As String, ByRef VarLabel() As String) As Integer
		Dim InType() As AppEnums.VarInfoType
		Dim cnt As Integer
		Dim InData As Boolean
		Try
			VarName = StoragePaths.RewritePathPrefix(0, VarName)
			If Microsoft.VisualBasic.Strings.Right(UCase(VarName), 4) = StringTable.ReadString(385320) Then
				If File.Exists(VarName) Then
					ProcDataHelpers.ImportSheetVars(InType, VarName, InData)
					If InData Then Return 0
					' Element 0 is not used, so the upper bound is the count; for example, InType
					' with bounds 0 to 3 returns 3 and fills entries 1 to 3.
					LoadVarFile = InType.GetUpperBound(0)
					ReDim varIndex(LoadVarFile)
					ReDim VarLabel(LoadVarFile)
					For cnt = 1 To LoadVarFile
						varIndex(cnt) = SeriesModule.TrimSurroundingChars(InType(cnt).Name)
						VarLabel(cnt) = SeriesModule.TrimSurroundingChars(InType(cnt).Label)
					Next cnt
					Exit Function
				Else
					Dim result As DialogResult = MessageBox.Show(StringTable.ReadString(493261) & VarName & StringTable.ReadString(493282))
				End If
			Else
				Dim result As DialogResult = MessageBox.Show(StringTable.ReadString(493325) & VarName & StringTable.ReadString(493346))
			End If

		Catch ex As System.Exception
			LoadVarFile = 0
		End Try

	End Function

	''' <summary>
	''' Returns the selection count. The array is sized one slot larger than the count, and that
	''' spare slot is left out of the sort.
	''' </summary>
	Private Function GetSelectedVarIndices(ByRef indexes() As Integer) As Integer

		Dim varcnt As Integer
		Dim xvar As Integer
		varcnt = SelectionListBox.SelectedItems.Count

		ReDim indexes(varcnt)
		Dim varName As Object
		Dim ctr As Integer
		Dim xObs As Integer
		' Without the separator setting, list positions are taken as column indices directly. With
		' it, each item's text has a table substring removed and is then matched to CleanNames
		' without regard to case, and the 0-based column is stored. An item that matches no name
		' leaves its slot at 0.
		If Not GlobalSettings.UseThousandSeparator Then
			For xvar = 0 To varcnt - 1
				indexes(xvar) = SelectionListBox.SelectedIndices(xvar)
			Next
		Else
			For ctr = 0 To varcnt - 1
				For xObs = 1 To ColumnTotal
					varName = SelectionListBox.SelectedItems(ctr)
					varName = Replace(CStr(varName), StringTable.ReadString(195739), "")
					If UCase(varName) = UCase(CleanNames(xObs)) Then
						indexes(ctr) = xObs - 1
						Exit For
					End If
				Next xObs
			Next ctr
			Array.Sort(indexes, 0, varcnt)
		End If

		GetSelectedVarIndices = varcnt

	End Function

	''' <summary>
	''' Each output array gets its own clone, so sorting mVarNames does not reorder varNames. If
	''' newNames is Nothing, both arrays keep their contents and mVarNames is still sorted.
	''' </summary>
	Friend Shared Sub InitVarArrays(ByRef varNames() As String, ByRef mVarNames() As String, ByVal newNames() As String)
		If newNames Is Nothing = False Then
			varNames = CType(newNames.Clone, String())
			mVarNames = CType(newNames.Clone, String())
		End If
		Array.Sort(mVarNames)
	End Sub

	''' <summary>
	''' _isAddingVars and the wait cursor cover the view-state update and the selection sync. Unless
	''' refreshList is False, the SecondaryListBox selection is cleared first.
	''' </summary>
	Private Sub RefreshVarList(Optional ByVal refreshList As Boolean = True)

		_isAddingVars = True
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		SetVarListBoxViewState(GlobalSettings.UseThousandSeparator, _canRedo, _canUndo, _isFiltering)
		If refreshList Then
			SecondaryListBox.ClearSelected()
		End If
		SyncSelectionModel(SelectionListBox)

		Me.Cursor = System.Windows.Forms.Cursors.Default
		_isAddingVars = False
	End Sub

#End Region

End Class
End Namespace
