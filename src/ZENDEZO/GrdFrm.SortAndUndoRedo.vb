' Handles import setup, file opening, row sorting and the undo/redo state shown in the form's
' menus and tool buttons. SetupRecentFileImport picks an import mode. When the answer is Yes, it
' splits an import string into tokens, builds a spec from them and loads that spec into
' _currentFile. ShowSortDialog turns dialog choices into a SortUndoAction that runs through
' PreviewSpread's UndoManager. SortExecute and CheckSortVars perform a three-key row sort on
' Sheet. After an undo, OnUndoPerformed calls RefreshState, which calls UpdateUndoRedo to rework
' the top undo and redo entries and relabel the commands. ResetUndo empties both lists and
' disables those controls.
Option Explicit On

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.UndoRedo
Imports Reporting

Namespace ZENDEZO
Partial Public Class GrdFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Permanent selects the mode. 0 asks the user through FileChoiceDialog and stores the user's
	''' choice. 1 answers Yes and 2 answers No without a dialog, and both store Permanent itself in
	''' ImportChoicePermanent. Any other value leaves the result at DialogResult.None and stores
	''' nothing, so no import options are loaded.
	''' </summary>
	Public Function SetupRecentFileImport(ImportStr As String, Permanent As Integer) As DialogResult
		Dim MD As FileChoiceDialog

		If Permanent = 0 Then
			MD = New FileChoiceDialog(_currentFile)
			SetupRecentFileImport = MD.ShowDialog()
			_currentFile.ImportChoicePermanent = MD._selectedChoice
			MD.Dispose()
		ElseIf Permanent = 1 Then
			SetupRecentFileImport = DialogResult.Yes
			_currentFile.ImportChoicePermanent = Permanent
		ElseIf Permanent = 2 Then
			SetupRecentFileImport = DialogResult.No
			_currentFile.ImportChoicePermanent = Permanent
		End If

		' The spec is only built when the answer is Yes and ImportStr is non-empty;
		' AutoImportString is set to ImportStr only in that case.
		Dim G As ImportSpecParser.SpecToken = Nothing
		If SetupRecentFileImport = Windows.Forms.DialogResult.Yes Then
			If ImportStr.Length > 0 Then
				Dim I, J As Integer
				Dim S As String = Strings.Left(ImportStr, 1)
				' When the first character matches the table string, the string is not split into
				' tokens. ArgumentIndex then stays 0, the parse loop below does not run and
				' ArgumentCount becomes -1.
				If S <> StringTable.ReadString(201028) Then
					J = 100
					' Tokens and Arguments start with 101 slots (0 to 100). Slot 0 is never
					' filled; tokens are stored from slot 1 up.
					ReDim G.Arguments(J)
					ReDim G.Tokens(J)
					G.FileName = ImportStr
					I = 1
					G.ArgumentIndex = 0
					Do While I <= ImportStr.Length
						ImportSpecParser.ReadToken(I, ImportStr, S)
						S = Trim(S)
						If Len(S) > 0 Then
							G.ArgumentIndex = G.ArgumentIndex + 1
							' The arrays grow in steps of 100. The 101st token raises J to 200,
							' and both arrays are resized with their contents kept.
							If G.ArgumentIndex > J Then
								J = J + 100
								ReDim Preserve G.Tokens(J)
								ReDim Preserve G.Arguments(J)
							End If
							G.Tokens(G.ArgumentIndex) = S
						End If
					Loop
				End If
				G.FileType = ImportSpecParser.TokenKind.Format23
				' Token 1 is not parsed. Token N lands in Arguments(N - 1), so with four tokens
				' Arguments(1) to Arguments(3) are filled and ArgumentCount is 3. R restarts at 1
				' for each token.
				For N As Integer = 2 To G.ArgumentIndex
					Dim R As Integer = 1
					ImportSpecParser.ParseCell(R, G.Tokens(N), G.Arguments(N - 1), ImportStr)
				Next
				G.ArgumentCount = G.ArgumentIndex - 1
				ImportSpecParser.LoadImportOptions(G, _currentFile)
				_currentFile.AutoImportString = ImportStr
			End If
		End If
	End Function

	Public Sub OpenFileByFileName(F As String, Optional InBackground As Boolean = False)
		' The file is opened only when ConfirmSaveChanges returns 0 and IsEmptyName returns
		' non-zero for F; otherwise nothing changes.
		If ConfirmSaveChanges() = 0 Then
			If PathHelper.IsEmptyName(F) <> 0 Then
				' _currentFile is rebuilt from _lastSavedFileInfo.Clone() before F is parsed into
				' it, so settings that F does not carry come from the last saved state.
				_currentFile = CType(_lastSavedFileInfo.Clone(), AppEnums.FileInfoType)
				Call ProcDataHelpers.ParseFileInfo(F, _currentFile, "")
				Call LoadWorkbookFile(InBackground)
				Me.Refresh()
			End If
		End If
	End Sub

	Private Sub ShowSortDialog()
		' Slots 1 to 3 hold the three sort keys; slot 0 stays unused. L gets each combo's
		' SelectedIndex, and a checked ckDesc box sets the matching Asc slot to True.
		Dim L(3) As Integer
		Dim Asc(3) As Boolean

		If ProcDataHelpers.GetNonEmptyColumnCount() > 0 Then
			If AppHost.Forms.SortSheetDlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
				Application.DoEvents()
				Dim iL As Integer
				For iL = 1 To 3
					L(iL) = AppHost.Forms.SortSheetDlg.cbo(iL - 1).SelectedIndex
					If AppHost.Forms.SortSheetDlg.ckDesc(iL - 1).Checked = True Then
						Asc(iL) = True
					End If
				Next

				' The sort runs as a SortUndoAction through PreviewSpread's UndoManager so that it
				' can be undone. Only when the action reports success are clones of both arrays
				' stored as the sheet's last sort and a status reported.
				Dim LastChoices As SortUndoAction = New SortUndoAction(L, Asc, False)

				If PreviewSpread.UndoManager.PerformUndoAction(LastChoices) Then
					GlobalSettings.CurrentSheetSettings.LastSortedColumns = CType(L.Clone, Integer())
					GlobalSettings.CurrentSheetSettings.LastSortedAscending = CType(Asc.Clone, Boolean())
					Dim StatusCode As Integer = 5008
					ImportSpecParser.ReportStatus(StatusCode)
				End If
			End If
			' The cursor reset and dialog disposal run whether or not OK was pressed.
			Cursor.Current = Cursors.Default
			AppHost.Forms.SortSheetDlg.Dispose()
		Else
			Dim Response As Windows.Forms.DialogResult = MessageBox.Show(StringTable.ReadString(428662), StringTable.ReadString(428757), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End If
	End Sub

	''' <summary>
	''' Returns True when at least one chosen key (value above 0) names a column whose last filled
	''' row is above 0. No chosen key, no data or any exception gives False.
	''' </summary>
	Public Function CheckSortVars(ByRef L() As Integer) As Boolean
		Dim SC, I As Integer
		CheckSortVars = False
		Try
			SC = 0
			For I = 1 To L.GetUpperBound(0)
				If L(I) > 0 Then
					If (ProcDataHelpers.FindLastFilledRow(Sheet, L(I)) > 0) Then SC = SC + 1
				End If
			Next I
			If (SC > 0) Then Return True
		Catch ex As Exception
		End Try
		Return False
	End Function

	Public Sub SortExecute(ByVal L() As Integer, ByVal Ascending() As Boolean)
		Dim LC, I, J As Integer
		Dim Cl(3) As Integer
		LC = 0
		If (CheckSortVars(L) = True) Then
			' Chosen keys are packed to the front of Cl and made zero-based. For example, L = {_,
			' 3, 0, 5} gives Cl(1) = 2, Cl(2) = 4, and Cl(3) is left at 0. Ascending is still read
			' by each key's original slot position.
			For J = 1 To 3
				If (L(J) > 0) Then
					LC = LC + 1
					Cl(LC) = L(J) - 1
				End If
			Next
			Dim SheetViewReference As FarPoint.Win.Spread.SheetView = Sheet
			Dim StartRow As Integer = 0
			' All three SortInfo entries are passed, and rows from 0 up to NonEmptyRowCount are
			' sorted in Sheet.
			Dim RowCount As Integer = Sheet.NonEmptyRowCount
			Dim SortColumn As FarPoint.Win.Spread.SortInfo() = _
			 New FarPoint.Win.Spread.SortInfo(2) {}
			SortColumn(0) = _
			  New FarPoint.Win.Spread.SortInfo(Cl(1), Ascending(1))
			SortColumn(1) = _
			  New FarPoint.Win.Spread.SortInfo(Cl(2), Ascending(2))
			SortColumn(2) = _
			  New FarPoint.Win.Spread.SortInfo(Cl(3), Ascending(3))
			Dim IsSort As Boolean = SheetViewReference.SortRows _
			 (StartRow, RowCount, SortColumn)
		End If
	End Sub

	''' <summary>
	''' Refreshes state after an undo unless _restoringStateFlag is set; description stats are
	''' refreshed in both cases.
	''' </summary>
	Private Sub OnUndoPerformed(ByVal sender As Object, ByVal e As UndoRedoEventArgs)
		If _restoringStateFlag = False Then
			RefreshState()
		End If
		RefreshDescStats(False)
	End Sub

	''' <summary>
	''' Does nothing until GrdFrmLoadedFlag is True. Pending import validation, input updates,
	''' group-by toggles and layout resets each run at most once per call, and their flags are
	''' cleared.
	''' </summary>
	Friend Sub RefreshState()

		If GrdFrmLoadedFlag = True Then
			UpdateStatusForSelection()
			UpdateUndoRedo()
			If _groupByDefinition.ImportedDataRefresh = True Then
				FilterEvaluator.RunValidation()
				_groupByDefinition.ImportedDataRefresh = False
				_groupByDefinition.ImportCancelled = False
			End If
			InputParser.ProcessPendingUpdates()
			If _columnSelection.ExitConditionFlag = True Then
				' GrdFrmLoadedFlag is cleared while the selection undo is recorded, so any
				' RefreshState reached during that call returns at once. The flag is set back
				' afterwards.
				GrdFrmLoadedFlag = False
				Dim RecordCode As Boolean = InputParser.TryRecordSelectionUndo()
				GrdFrmLoadedFlag = True
			End If
			_columnSelection.ExitConditionPending = False

			If _groupBy.GroupByChanged Then
				ProcDataHelpers.ToggleGroupBy()
				_groupBy.GroupByChanged = False
			End If

			If GlobalSettings.IsDataLoaded Then
				ProcDataHelpers.ResetLayout()
			End If

			' The preview grid is redrawn only when an edit was flagged and DecimalSeparatorIndex
			' is 1.
			If (FPSVIEditedFlag) And (GlobalSettings.DecimalSeparatorIndex = 1) Then
				Me.PreviewSpread.Refresh()
				FPSVIEditedFlag = False
			End If
		End If

	End Sub

	''' <summary>
	''' Reworks the newest undo and redo entries, then labels and enables the Undo and Redo commands
	''' from them. Any exception ends the update silently and leaves the controls as they were.
	''' </summary>
	Public Sub UpdateUndoRedo()
		Try
			Dim FirstUndoDesc As String
			Dim FirstRedoDesc As String
			Dim Lindex As Integer
			Dim U As UndoAction
			Dim RU As UndoAction

GetUndoRedoAgain:

			If PreviewSpread.UndoManager.UndoList.Count > 0 Then
				Lindex = PreviewSpread.UndoManager.UndoList.Count
				' if the last item is a GroupUndoAction, undo everything until you hit a regular UndoAction
				U = CType(PreviewSpread.UndoManager.UndoList(Lindex - 1), UndoAction)
				' Group, selection and filter entries at the top of the undo list are undone at
				' once and moved to the redo list, inserted before its last entry. After each move
				' the scan restarts, so the label only ever describes an entry of another kind.
				Do While U.GetType Is GetType(UndoGroupAction)
					Dim UndoCode As Boolean = CType(U, UndoAction).Undo(U)
					PreviewSpread.UndoManager.UndoList.Remove(U)
					PreviewSpread.UndoManager.RedoList.Insert(PreviewSpread.UndoManager.RedoList.Count - 1, U)
					If PreviewSpread.UndoManager.UndoList.Count <= 0 Then
						GoTo GetUndoRedoAgain
					Else
						U = CType(PreviewSpread.UndoManager.UndoList(PreviewSpread.UndoManager.UndoList.Count - 1), UndoAction)
					End If
				Loop

				If (U.GetType Is GetType(SelectionUndoAction)) Then
					Dim UndoCode As Boolean = CType(U, UndoAction).Undo(U)
					PreviewSpread.UndoManager.UndoList.Remove(U)
					PreviewSpread.UndoManager.RedoList.Insert(PreviewSpread.UndoManager.RedoList.Count - 1, U)
					GoTo GetUndoRedoAgain
				ElseIf (U.GetType Is GetType(FilterUndoAction)) Then
					Dim UndoCode As Boolean = CType(U, UndoAction).Undo(U)
					PreviewSpread.UndoManager.UndoList.Remove(U)
					PreviewSpread.UndoManager.RedoList.Insert(PreviewSpread.UndoManager.RedoList.Count - 1, U)
					GoTo GetUndoRedoAgain
				ElseIf (U.GetType Is GetType(FarPoint.Win.Spread.UndoRedo.ZoomUndoAction)) Then
					' Eliminate this type of Undo for now
					PreviewSpread.UndoManager.UndoList.Remove(U)
					' Returning here drops the zoom entry without relabelling, so the menus keep
					' their previous text and state.
					Return
				ElseIf (U.GetType Is GetType(FarPoint.Win.Spread.UndoRedo.ColumnResizeUndoAction)) Then
					' A column resize entry is swapped for a ColumnWidthSnapshot of the view in
					' use. That is Sheet in the normal view, PreviewSheet when SplitMode is
					' Disabled, and otherwise the second sheet view with _secondaryPosition.
					Try
						Dim MyResizeUndoAction As ColumnWidthSnapshot
						If (_activeViewKind = AppEnums.ActiveTarget.Normal) Then
							MyResizeUndoAction = New ColumnWidthSnapshot(Sheet, _anchorPosition)
						ElseIf (SplitMode = AppEnums.DataStore.Disabled) Then
							MyResizeUndoAction = New ColumnWidthSnapshot(PreviewSheet, _anchorPosition)
						Else
							MyResizeUndoAction = New ColumnWidthSnapshot(GetSheetView2(), _secondaryPosition)
						End If
						PreviewSpread.UndoManager.UndoList.Remove(U)
						U = MyResizeUndoAction
						Dim iCode As Integer = PreviewSpread.UndoManager.UndoList.Add(U)
					Catch ex As Exception
					End Try
				End If

				' A cell edit entry is swapped for a CellEditSnapshot holding the cell's current
				' value, _cellValue and the entry's text. If ToString fails, a fixed table string
				' stands in for that text.
				If (U.GetType Is GetType(FarPoint.Win.Spread.UndoRedo.CellEditUndoAction)) Then
					Dim CellText As String
					Try
						CellText = U.ToString()
					Catch ex As Exception
						CellText = StringTable.ReadString(428788)
					End Try
					Try
						Dim CurrentCell As Object
						Dim MyEditUndoAction As CellEditSnapshot
						If (_activeViewKind = AppEnums.ActiveTarget.Normal) Then
							CurrentCell = ProcDataHelpers.GetCellValue(Sheet, _anchorRow + 1, _anchorColumn + 1)
							MyEditUndoAction = New CellEditSnapshot(Sheet, _anchorRow, _anchorColumn, CurrentCell, _cellValue, CellText)
						Else
							CurrentCell = ProcDataHelpers.GetCellValue(Spread.ActiveSheet, Spread.ActiveSheet.ActiveRowIndex + 1, Spread.ActiveSheet.ActiveColumnIndex + 1)
							MyEditUndoAction = New CellEditSnapshot(Spread.ActiveSheet, Spread.ActiveSheet.ActiveRowIndex, Spread.ActiveSheet.ActiveColumnIndex, CurrentCell, _cellValue, CellText)
						End If
						PreviewSpread.UndoManager.UndoList.Remove(U)
						U = MyEditUndoAction
						Dim iCode As Integer = PreviewSpread.UndoManager.UndoList.Add(U)
					Catch ex As Exception
					End Try
				End If

				If (Not U Is Nothing) Then
					Try
						FirstUndoDesc = U.ToString
					Catch ex As Exception
					End Try

					' Two specific descriptions are replaced by other table strings before the
					' label is built from a prefix and the description.
					If (FirstUndoDesc = StringTable.ReadString(428807)) Then
						FirstUndoDesc = StringTable.ReadString(428832)
					ElseIf FirstUndoDesc = StringTable.ReadString(428859) Then
						FirstUndoDesc = StringTable.ReadString(428880)
					End If
					_lastSearchText = StringTable.ReadString(279607) + FirstUndoDesc
					Menu_Edit_Undo.Enabled = True
					GetToolButtonFour().Enabled = True
					' The tool tip is the menu label with one table substring removed.
					GetToolButtonFour().ToolTipText = Replace(_lastSearchText, StringTable.ReadString(202338), "")
				End If
				' SelectedRowIndex records whether any undo entry is left: 1 here and 0 in the
				' empty branch.
				GlobalSettings.SelectedRowIndex = 1
				GlobalSettings.ShowGridLines = True
			Else
				_lastSearchText = StringTable.ReadString(122925)
				Menu_Edit_Undo.Enabled = False
				GetToolButtonFour().Enabled = False
				GetToolButtonFour().ToolTipText = ""
				GlobalSettings.SelectedRowIndex = 0
				GlobalSettings.ShowGridLines = True
			End If

			Menu_Edit_Undo.Text = _lastSearchText

			If Not (PreviewSpread.UndoManager.RedoList Is Nothing) Then
				If PreviewSpread.UndoManager.RedoList.Count > 0 Then
					' If the last item is a Top Level Undo, redo everything until you hit a Base Level Undo
					Dim I2 As Integer = PreviewSpread.UndoManager.RedoList.Count
					RU = CType(PreviewSpread.UndoManager.RedoList(I2 - 1), UndoAction)
					' This mirrors the undo scan. Group, selection and filter entries at the top
					' of the redo list are redone and moved back to the undo list, before its last
					' entry, and the whole scan then restarts from the undo side.
					Do While RU.GetType Is GetType(UndoGroupAction)
						Dim UndoCode As Boolean = RU.PerformUndoAction(RU)
						PreviewSpread.UndoManager.RedoList.Remove(RU)
						PreviewSpread.UndoManager.UndoList.Insert(PreviewSpread.UndoManager.UndoList.Count - 1, RU)
						If PreviewSpread.UndoManager.RedoList.Count <= 0 Then
							GoTo GetUndoRedoAgain
						Else
							RU = CType(PreviewSpread.UndoManager.RedoList(PreviewSpread.UndoManager.RedoList.Count - 1), UndoAction)
						End If
					Loop
					If (RU.GetType Is GetType(SelectionUndoAction)) Then
						Dim UndoCode As Boolean = RU.PerformUndoAction(RU)
						PreviewSpread.UndoManager.RedoList.Remove(RU)
						PreviewSpread.UndoManager.UndoList.Insert(PreviewSpread.UndoManager.UndoList.Count - 1, RU)
						GoTo GetUndoRedoAgain
					ElseIf (RU.GetType Is GetType(FilterUndoAction)) Then
						Dim UndoCode As Boolean = RU.PerformUndoAction(RU)
						PreviewSpread.UndoManager.RedoList.Remove(RU)
						PreviewSpread.UndoManager.UndoList.Insert(PreviewSpread.UndoManager.UndoList.Count - 1, RU)
						GoTo GetUndoRedoAgain
					End If

					If (Not RU Is Nothing) Then
						Try
							FirstRedoDesc = RU.ToString
						Catch ex As Exception
						End Try

						If (FirstRedoDesc = StringTable.ReadString(428807)) Then
							FirstRedoDesc = StringTable.ReadString(428832)
						ElseIf FirstRedoDesc = StringTable.ReadString(428859) Then
							FirstRedoDesc = StringTable.ReadString(428880)
						End If
						_lastReplaceText = StringTable.ReadString(428901) + FirstRedoDesc
						GetMenuItemSlot12().Enabled = True
						GetToolButtonFive().Enabled = True
						GetToolButtonFive().ToolTipText = Replace(_lastReplaceText, StringTable.ReadString(202338), "")
					End If
				Else
					' With no redo entries, the Redo menu item and its tool button are disabled
					' and given the default label.
					_lastReplaceText = StringTable.ReadString(401745)
					GetMenuItemSlot12().Enabled = False
					GetToolButtonFive().Enabled = False
					GetToolButtonFive().ToolTipText = ""
				End If
			Else
				_lastReplaceText = StringTable.ReadString(401745)
				GetMenuItemSlot12().Enabled = False
				GetToolButtonFive().Enabled = False
				GetToolButtonFive().ToolTipText = ""
			End If
			GetMenuItemSlot12().Text = _lastReplaceText

		Catch ex As Exception
		End Try

	End Sub

	''' <summary>
	''' Empties both the undo and redo lists and restores the default Undo and Redo labels. It then
	''' disables their menu items and tool buttons and deletes temporary files.
	''' </summary>
	Public Sub ResetUndo()
		If (PreviewSpread.UndoManager.UndoList IsNot Nothing) Then
			PreviewSpread.UndoManager.UndoList.Clear()
		End If
		If (PreviewSpread.UndoManager.RedoList IsNot Nothing) Then
			PreviewSpread.UndoManager.RedoList.Clear()
		End If
		_lastSearchText = StringTable.ReadString(122925)
		_lastReplaceText = StringTable.ReadString(401745)
		Menu_Edit_Undo.Text = _lastSearchText
		Menu_Edit_Undo.Enabled = False
		GetMenuItemSlot12().Text = _lastReplaceText
		GetMenuItemSlot12().Enabled = False
		GetToolButtonFour().Enabled = False
		GetToolButtonFive().Enabled = False
		GetToolButtonFour().ToolTipText = ""
		GetToolButtonFive().ToolTipText = ""
		SheetFileHelpers.DeleteTempFiles(False)
	End Sub

End Class
End Namespace
