' Keeps the form's grid sheets and its parallel per-column arrays in step when spreadsheet rows or
' columns are inserted or deleted, and runs the formula text box and its collapsible panel. The
' column routines change every sheet first, then resize and shift GlobalSettings.ProcedureRecords,
' RowNames and ColumnNames, then recompute cells, reapply the filter and shift references. Here
' GlobalSettings.FirstRowIndex serves as the data column count and GlobalSettings.LastRowIndex as
' the row count. The capacity helpers grow the grid with headroom through the add routines. The
' formula box handlers share _analysisSession and _undoStateCache, and its edits commit through
' the preview spread's undo manager.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
	Inherits Form

#Region "Module-Level Variable Declarations"

'If true, Variable Info window is showing


#End Region

#Region "Insert and Delete Spreadsheet Rows and Columns"

	''' <summary>
	''' FirstCol is 1-based. The sheets get the columns at the 0-based index FirstCol - 1, and the
	''' second sheet view gains rows where the others gain columns.
	''' </summary>
	Public Sub AddSpreadColumns(FirstCol As Integer, NumCols As Integer)

		' *** Adds columns to spread
		Dim Col As Integer
		Dim C As Integer
		Dim FirstMovedCol As Integer
		Dim LastMovedCol As Integer
		Dim ColTypeA As Values.FormattedCellType
		Dim SpreadCol As String

		' *** Set local constants
		LastMovedCol = FirstCol + NumCols - 1
		FirstMovedCol = FirstCol - 1

		' *** Add columns
		Try
			Sheet.AddColumns(FirstMovedCol, NumCols)
			' This covers exactly NumCols 0-based columns. For example, FirstCol 3 and NumCols 2
			' give C = 2..3, and the cell types are built with 3 and 4.
			For C = FirstMovedCol To LastMovedCol - 1
				ColTypeA = New Values.FormattedCellType(StringTable.ReadString(24607), C + 1)
				Sheet.Columns(C).CellType = ColTypeA
				Sheet.Columns(C).Editor = TextEditor
			Next

			PreviewSheet.AddColumns(FirstMovedCol, NumCols)
			GetSheetView2().AddRows(FirstMovedCol, NumCols)
			GetSheetView().AddColumns(FirstMovedCol, NumCols)

		Catch ex1 As OutOfMemoryException
			Dim myResult = MessageBox.Show(StringTable.ReadString(424211), StringTable.ReadString(294830))
		Catch ex2 As Exception
			Dim myResult = MessageBox.Show(ex2.Message)
		End Try

		' *** Update column count and column arrays
		ConfigureHeaderCells()
		GlobalSettings.FirstRowIndex = GlobalSettings.FirstRowIndex + NumCols
		ReDim Preserve GlobalSettings.RowNames(GlobalSettings.FirstRowIndex)
		ReDim Preserve GlobalSettings.ColumnNames(GlobalSettings.FirstRowIndex)
		ReDim Preserve GlobalSettings.ProcedureRecords(GlobalSettings.FirstRowIndex)

		' *** Shift column records
		For C = GlobalSettings.FirstRowIndex To LastMovedCol Step -1
			GlobalSettings.ProcedureRecords(C) = GlobalSettings.ProcedureRecords(C - NumCols)
			ProcDataHelpers.ApplyColumnCellType(C, False)
		Next

		' *** Name the new columns
		For Col = FirstCol To LastMovedCol
			' This is true only when the new columns were appended past the old last column, and
			' the same branch holds for every Col. For example, with the new count 7 and NumCols
			' 2, FirstCol 6 appends and FirstCol 3 inserts. Inserted columns also pass through
			' CheckTempName.
			If (FirstCol > GlobalSettings.FirstRowIndex - NumCols) Then
				SpreadCol = StringTable.ReadString(2922) & Col
			Else
				SpreadCol = StringTable.ReadString(424381) & Col
				CheckTempName(SpreadCol)
			End If
			ProcDataHelpers.UpdateVariableCell(Col, True, False, SpreadCol, False, True)
			ProcDataHelpers.HandleSheetAction(StringTable.ReadString(24607), AppEnums.SettingKey.Two, Col)
		Next

		ProcDataHelpers.UpdateAllCells(True)

		' *** Redraw subsequent columns
		If (GrdFrmLoadedFlag = True) Then
			FilterEvaluator.ApplyFilter(False, True)
		End If
		InputParser.ShiftReferencesForInsert(FirstCol, NumCols)
		SetRowHeaderWidths()

	End Sub

	''' <summary>
	''' FirstRow is 1-based and is converted to a 0-based index for the sheet.
	''' </summary>
	Public Sub AddSpreadRows(FirstRow As Integer, NumRows As Integer)

		' *** Adds rows to spread
		Dim FirstMovedRow As Integer
		FirstMovedRow = FirstRow - 1
		Try
			Sheet.AddRows(FirstMovedRow, NumRows)
		Catch ex1 As OutOfMemoryException
			Dim myResult = MessageBox.Show(StringTable.ReadString(424384), StringTable.ReadString(294830))
		Catch ex2 As Exception
			Dim myResult = MessageBox.Show(ex2.Message)
		End Try

		' *** Update row count
		GlobalSettings.LastRowIndex = GlobalSettings.LastRowIndex + NumRows

		SetRowHeaderWidths()

	End Sub

	Public Sub DeleteSpreadColumns(FirstCol As Integer, NumCols As Integer)

		' *** Delete columns
		Dim GrdFrmLoadedSave As Boolean
		' The loaded flag is cleared while the sheets change and restored at the end. The saved
		' value decides whether the filter is reapplied.
		GrdFrmLoadedSave = GrdFrmLoadedFlag
		GrdFrmLoadedFlag = False
		Sheet.RemoveColumns(FirstCol - 1, NumCols)
		GetSheetView().RemoveColumns(FirstCol - 1, NumCols)
		PreviewSheet.RemoveColumns(FirstCol - 1, NumCols)
		GetSheetView2().RemoveRows(FirstCol - 1, NumCols)
		ConfigureHeaderCells()

		' *** Update column count and column arrays
		GlobalSettings.FirstRowIndex = GlobalSettings.FirstRowIndex - NumCols
		' This runs upward so each source slot is read before it is overwritten. For example, a
		' count of 7 with 2 columns deleted at 3 becomes 5, and slots 3 to 5 take 5 to 7. The
		' ReDim below then drops the trailing slots.
		For i = FirstCol To GlobalSettings.FirstRowIndex
			GlobalSettings.ProcedureRecords(i) = GlobalSettings.ProcedureRecords(i + NumCols)
			ProcDataHelpers.ApplyColumnCellType(i, False)
		Next
		ReDim Preserve GlobalSettings.RowNames(GlobalSettings.FirstRowIndex)
		ReDim Preserve GlobalSettings.ColumnNames(GlobalSettings.FirstRowIndex)
		ReDim Preserve GlobalSettings.ProcedureRecords(GlobalSettings.FirstRowIndex)

		' *** Compute data
		ProcDataHelpers.UpdateAllCells(True)
		If (GrdFrmLoadedSave = True) Then
			FilterEvaluator.ApplyFilter(False, False)
		End If

		' *** Redraw subsequent columns
		InputParser.ShiftReferencesForDelete(FirstCol, NumCols)

		' *** Set Form Loaded Flag
		GrdFrmLoadedFlag = GrdFrmLoadedSave

	End Sub

	''' <summary>
	''' The row count is lowered before the sheet rows are removed. FirstRow goes to RemoveRows
	''' unchanged.
	''' </summary>
	Public Sub DeleteSpreadRows(FirstRow As Integer, NumRows As Integer)

		' *** Deletes rows from spread
		GlobalSettings.LastRowIndex = GlobalSettings.LastRowIndex - NumRows
		Sheet.RemoveRows(FirstRow, NumRows)

	End Sub

	''' <summary>
	''' This grows only when indx is past the last row, and it adds extra rows of headroom. For
	''' example, with LastRowIndex 500 and indx 520, it adds 1020 rows from 501, making it 1520.
	''' </summary>
	Friend Sub EnsureRowCapacity(indx As Integer, Optional extra As Integer = 1000)
		If (indx > GlobalSettings.LastRowIndex) Then
			AddSpreadRows(GlobalSettings.LastRowIndex + 1, indx - GlobalSettings.LastRowIndex + extra)
		End If
	End Sub

	''' <summary>
	''' For example, a column count of 10 and indx 12 add 258 columns from 11, making 268. Because
	''' they start past the old end, AddSpreadColumns names them through its appended branch.
	''' </summary>
	Friend Sub EnsureColumnCapacity(indx As Integer, Optional extra As Integer = 256)
		If (indx > GlobalSettings.FirstRowIndex) Then
			AddSpreadColumns(GlobalSettings.FirstRowIndex + 1, indx - GlobalSettings.FirstRowIndex + extra)
		End If
	End Sub

#End Region


#Region "Spreadsheet Column Width Routines"


	''' <summary>
	''' This scrolls SP2 so Col sits at the same viewport left column as in SP1.
	''' </summary>
	Private Sub ShowColumnInView(Col As Integer, ByRef SP1 As FarPoint.Win.Spread.FpSpread, ByRef SP2 As FarPoint.Win.Spread.FpSpread)

		' *** Skip synchronizing when it does not apply to the data spreadsheet
		If (SP2 Is Spread) Then
			If (VarInfoShowingFlag = False) Then
				Exit Sub
			End If
			If (SplitMode = AppEnums.DataStore.Enabled) Then
				Exit Sub
			End If
		ElseIf (SP1 Is Spread) AndAlso (SplitMode = AppEnums.DataStore.Enabled) Then
			Exit Sub
		End If

		' *** Set veiwport left column
		If (Not _formulaEditingFlag) Then
			_formulaEditingFlag = True
			SP2.ShowColumn(Col, SP1.GetViewportLeftColumn(Col), FarPoint.Win.Spread.HorizontalPosition.Left)
			SP2.Refresh()
			_formulaEditingFlag = False
		End If

	End Sub

#End Region

#Region "Spreadsheet Formatting - Text"

	Private Sub CopyCellValues()

		Dim Col As Integer
		Dim Row As Integer
		Dim NumRows As Integer

		' *** Suppress redraw
		Spread.SuspendLayout()

		' This copies every preview cell, for columns 1 to the column count and rows 1 to the
		' preview row count, into the second sheet view. Layout stays suspended until all cells
		' are written.
		For Col = 1 To GlobalSettings.FirstRowIndex
			NumRows = PreviewSheet.RowCount
			For Row = 1 To NumRows
				ProcDataHelpers.WriteCellValue(GetSheetView2(), Col, Row, ProcDataHelpers.GetCellValue(PreviewSheet, Row, Col))
			Next Row
		Next Col

		' *** Resume layout
		Spread.ResumeLayout()

	End Sub

	Private Sub ConfigureHeaderCells()

		' *** Set header cell spans and cell types
		Dim SV As FarPoint.Win.Spread.SheetView

		SV = PreviewSheet
		' The header cell spans the whole current column count. It must be reset after inserts and
		' deletes, or the span would be left at the old width.
		SV.Cells(10, 0).ColumnSpan = SV.ColumnCount

		Dim SRT As AppEnums.EdgeButtonCellType
		SRT = New AppEnums.EdgeButtonCellType(True)
		SV.Cells(10, 0).CellType = SRT

		SV = GetSheetView2()
		' In the second view the matching cell spans all rows, because that view's rows stand for
		' columns.
		SV.Cells(0, 10).RowSpan = SV.RowCount
		SV.Cells(0, 10).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Top

		Dim TextCT As AppEnums.EdgeButtonCellType
		TextCT = New AppEnums.EdgeButtonCellType(False)
		TextCT.WordWrap = True
		SV.Cells(0, 10).CellType = TextCT

	End Sub

	Private Sub ConfigureGoToColumnButton(zoom As Double)

		Dim GoToCT As FarPoint.Win.Spread.CellType.ButtonCellType
		Dim scale As Double = SpecialFunctions.MinValue(zoom, 1)
		' A scale from MinValue below 1 shrinks by a further tenth. For example, 0.8 becomes 0.72.
		If (scale < 1) Then
			scale *= 0.9
		End If

		GoToCT = New FarPoint.Win.Spread.CellType.ButtonCellType()
		GoToCT.ShadowSize = 0
		GoToCT.TextOrientation = FarPoint.Win.TextOrientation.TextHorizontal
		GoToCT.Picture = ImageFactory.ScaleImage(ImageResources.Data_GoToCol, scale, True)

		With GetSheetView2()
			.Columns(11).CellType = GoToCT
			.Columns(11).Font = New System.Drawing.Font(StringTable.ReadString(261), 7.0F)
			.Columns(11).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
			.Columns(11).CellPadding = New FarPoint.Win.Spread.CellPadding(1)
		End With

	End Sub

#End Region

#Region "Formula Panel"

	Private Sub SyncEditorText(sender As Object, e As System.EventArgs) Handles EditorTextBox.TextChanged

		' Writing back only while the box has focus keeps programmatic text changes from reaching
		' the cell. The right alignment set in Normal view is reset to General when the edit
		' commits.
		If (GetEditorTextBox().Focused) Then
			If (_activeViewKind = AppEnums.ActiveTarget.Normal) Then
				Sheet.ActiveCell.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
				Sheet.ActiveCell.Value = GetEditorTextBox().Text
			Else
				Spread.ActiveSheet.ActiveCell.Value = GetEditorTextBox().Text
			End If
		End If

	End Sub

	Private Sub ResetCollapseState(sender As Object, e As System.EventArgs) Handles EditorTextBox.GotFocus
		_analysisSession = AppEnums.AnalysisSession.Minor
	End Sub

	Private Sub CommitFormulaEdit(sender As Object, e As System.EventArgs) Handles EditorTextBox.Leave

		' Nothing is recorded unless the text differs from the cached value.
		If (CStr(_undoStateCache) <> GetEditorTextBox().Text) Then
			Dim snapshot As CellEditSnapshot
			Dim targetSpread As FarPoint.Win.Spread.FpSpread
			If (_activeViewKind = AppEnums.ActiveTarget.Normal) Then
				targetSpread = PreviewSpread
			Else
				targetSpread = Spread
			End If
			Dim newValue As Object
			Dim changedArgs As FarPoint.Win.Spread.SheetViewEventArgs
			Dim rangeArgs As FarPoint.Win.Spread.SheetViewEventArgs
			With targetSpread.ActiveSheet
				_restoringStateFlag = True
				If (_activeViewKind = AppEnums.ActiveTarget.Normal) Then
					' In Normal view the text is converted to the active column's data type. The
					' column index gets + 1 because those helpers use 1-based columns.
					newValue = FormatParser.ConvertCellValue(GetEditorTextBox().Text, ProcDataHelpers.ToDataType(.ActiveColumnIndex + 1))
				Else
					newValue = GetEditorTextBox().Text
				End If
				snapshot = New CellEditSnapshot(targetSpread.ActiveSheet, .ActiveRowIndex, .ActiveColumnIndex, newValue, _undoStateCache, StringTable.ReadString(424548) & ListSamples.Quote(GetEditorTextBox().Text, True))
				' The edit goes through the preview spread's undo manager for either target, so
				' both spreads share one undo history. The change handlers run only when it
				' succeeds.
				If (PreviewSpread.UndoManager.PerformUndoAction(snapshot)) Then
					If (targetSpread Is Spread) Then
						If (targetSpread.ActiveSheet Is PreviewSheet) Then
							changedArgs = New FarPoint.Win.Spread.SheetViewEventArgs(.ActiveRowIndex, .ActiveColumnIndex, 1, 1)
							OnCellValueChanged(Spread, changedArgs)
						Else
							rangeArgs = New FarPoint.Win.Spread.SheetViewEventArgs(.ActiveRowIndex, .ActiveColumnIndex, 1, 1)
							OnRangeDataChanged(Spread, rangeArgs)
						End If
					End If
					RefreshState()
				End If
				' Descriptive statistics refresh even when the undo action fails.
				RefreshDescStats(False)
				If (_activeViewKind = AppEnums.ActiveTarget.Normal) Then
					.ActiveCell.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
				End If
				_restoringStateFlag = False
			End With
		End If
		_analysisSession = AppEnums.AnalysisSession.Minor

	End Sub

	Private Sub OnCollapseButtonMouseUp(sender As Object, e As MouseEventArgs) Handles HoverButtonPrimary.MouseUp
		If (e.Button = MouseButtons.Left) Then
			' A left click runs the same path as the menu item's click.
			GetMenuItem15().PerformClick()
		End If
	End Sub

	Private Sub ToggleFormulaPanel()

		Dim tip As ToolTip
		Dim ctl As Control
		' A splitter at its minimum means the panel is collapsed. Expanding restores the distance
		' saved in _autoSaveCounter at the last collapse.
		If (MainSplitter.SplitterDistance = MainSplitter.Panel1MinSize) Then
			MainSplitter.SplitterDistance = _autoSaveCounter
			GetHoverButtonPrimary().Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1, True)
			tip = HelpToolTip
			ctl = GetHoverButtonPrimary()
			ToolTipHelper.SetToolTip(tip, ctl, GlobalSettings.UpdateLinks(35))
			' SetToolTip works on the locals, which are then assigned back to the control and
			' tooltip fields.
			HoverButtonPrimary = CType(ctl, RenlevoControls.ButtonNC)
			HelpToolTip = tip
			GetMenuItem15().Text = StringTable.ReadString(424563)
		Else
			_autoSaveCounter = MainSplitter.SplitterDistance
			MainSplitter.SplitterDistance = MainSplitter.Panel1MinSize
			GetHoverButtonPrimary().Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1, True)
			tip = HelpToolTip
			ctl = GetHoverButtonPrimary()
			ToolTipHelper.SetToolTip(tip, ctl, GlobalSettings.UpdateLinks(34))
			HoverButtonPrimary = CType(ctl, RenlevoControls.ButtonNC)
			HelpToolTip = tip
			GetMenuItem15().Text = StringTable.ReadString(403411)
		End If
		' The menu item takes the button's new image, so both show the same state.
		GetMenuItem15().Image = GetHoverButtonPrimary().Image

	End Sub

	Private Sub HighlightOnEnter(sender As Object, e As System.EventArgs) Handles HoverButtonPrimary.MouseEnter
		PanelCurvedAlt.BackColor = Color.LightGray
	End Sub

	Private Sub RestoreBackColorOnLeave(sender As Object, e As System.EventArgs) Handles HoverButtonPrimary.MouseLeave
		' This restores the panel's resting color.
		PanelCurvedAlt.BackColor = Color.FromArgb(235, 235, 235)
	End Sub

	Private Sub UpdatePanelVisibility(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Context_FormulaBox.Opening

		' Focus on the box and committing an edit both set Minor. Then the expand and collapse
		' items show according to the panel state, and undo and redo follow the text box. Critical
		' and Fatal hide all four items, and other values leave them unchanged.
		Select Case _analysisSession
			Case AppEnums.AnalysisSession.Minor
				If (MainSplitter.SplitterDistance = MainSplitter.Panel1MinSize) Then
					GetMenuItemQuaternary().Visible = True
					GetMenuItemQuinary().Visible = False
					GetSeparatorMain().Visible = True
					GetMenuItemTertiary().Visible = True
				Else
					GetMenuItemQuaternary().Visible = False
					GetMenuItemQuinary().Visible = True
					GetSeparatorMain().Visible = True
					GetMenuItemTertiary().Visible = True
				End If
				Context_Formula_Undo.Enabled = GetEditorTextBox().CanUndo
				GetMenuItemTertiary().Enabled = GetEditorTextBox().CanRedo
			Case AppEnums.AnalysisSession.Critical, AppEnums.AnalysisSession.Fatal
				GetMenuItemQuaternary().Visible = False
				GetMenuItemQuinary().Visible = False
				GetSeparatorMain().Visible = False
				GetMenuItemTertiary().Visible = False
		End Select

	End Sub

#End Region


End Class
End Namespace
