' Runs the statistics panel that sits under the grid. It shows or hides the panel, keeps the
' panel's leading columns matched to Sheet, and holds the splitter between limits.
' RefreshDescStats gathers variable indexes into LookupData.ColumnOrder through AddSelectedRows.
' It then cancels any entry in _pendingEntries whose columns overlap and merges that entry's
' remaining columns into the new request. Next it adds a new PendingEntry cloned from LookupData
' and resets LookupData. The worker handlers run the analysis, zero each column number as progress
' reports it, and remove and dispose the entry when it completes. GrdFrmLoadedFlag gates both
' splitter and refresh work.
Option Strict Off
Option Explicit On

Imports FarPoint.CalcEngine
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win.Spread.CellType
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
	Inherits System.Windows.Forms.Form



	Private Sub HandleSplitterMoved(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.SplitterEventArgs) Handles SC_FPSDS.SplitterMoved

		' AdjustSplitterDistance clears this flag while it sets SplitterDistance, so the
		' SplitterMoved event its own changes raise does not re-enter it.
		If GrdFrmLoadedFlag = True Then
			AdjustSplitterDistance()
		End If

	End Sub

	Private Sub UseDefaultForeColor(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OrangeButton.MouseLeave

		GetOrangeButton().ForeColor = SystemColors.ControlText

	End Sub

	Private Sub UseWhiteForeColor(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OrangeButton.MouseEnter

		GetOrangeButton().ForeColor = Color.White

	End Sub

	''' <summary>
	''' The context menu copies the Undo and Redo text and enabled state from the main menus each
	''' time it opens, so it shows the state of that moment.
	''' </summary>
	Private Sub SyncUndoMenuItems(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Context_FPSDS.Opening

		Context_FPSDS_Undo.Text = Menu_Edit_Undo.Text
		Context_FPSDS_Redo.Text = GetMenuItemSlot12().Text
		Context_FPSDS_Undo.Enabled = Menu_Edit_Undo.Enabled
		Context_FPSDS_Redo.Enabled = GetMenuItemSlot12().Enabled
		' The column number is 1-based, so an active column index of 2 shows as 3.
		Context_FPSDS_Rename.Text = StringTable.ReadString(421917) & CStr(GetSheetView().ActiveColumnIndex + 1)
		UpdateInsertDeleteItems(Context_FPSDS_Delete, Context_FPSDS_Insert)

	End Sub

	Private Sub AdjustSplitterDistance()

		Dim OldGrdFrmLoadedFlag As Boolean
		OldGrdFrmLoadedFlag = GrdFrmLoadedFlag
		' The saved flag is restored after the Try block, so it comes back even when an exception
		' is swallowed.
		GrdFrmLoadedFlag = False
		Try
			' Make sure that the user cannot resize the bottom of the form so small
			' that a lot of rows get hidden
			If (GetMainSplitter().Height - GetMainSplitter().SplitterDistance) < RightPanelMinSize Then
				' Example: Height 400, RightPanelMinSize 80, SplitterDistance 350 gives a bottom
				' of 50 < 80, so the distance becomes Max(320, Panel1MinSize).
				GetMainSplitter().SplitterDistance = Math.Max(GetMainSplitter().Height - RightPanelMinSize, GetMainSplitter().Panel1MinSize)
			End If
			' Don't let user make bottom so big that it doesn't add anything to the visible data area, either
			If (GetMainSplitter().Height - GetMainSplitter().SplitterDistance) > ComputedRowHeight Then
				' ComputedRowHeight comes from LoadRowLabels, so the bottom panel never grows
				' taller than the rows it has to show.
				GetMainSplitter().SplitterDistance = Math.Max(GetMainSplitter().Height - ComputedRowHeight, GetMainSplitter().Panel1MinSize)
			End If
			' Records the final bottom-panel height.
			MinLeftPanelSize = GetMainSplitter().Height - GetMainSplitter().SplitterDistance
		Catch ex As Exception

		End Try
		GrdFrmLoadedFlag = OldGrdFrmLoadedFlag

	End Sub

	Private Sub ApplyColumnCellTypes()

		Dim RowTitleString As String
		If LookupData.LastStorageColumn2 = 0 Then
			RowTitleString = StringTable.ReadString(383191)
		Else
			RowTitleString = StringTable.ReadString(422509)
		End If
		For J As Integer = 0 To GlobalSettings.FirstRowIndex - 1
			' Each leading column J gets its own cell type, numbered J + 1 with the chosen title.
			Dim RowLabelType As New AppEnums.NumericCellType(RowTitleString, J + 1, LookupData.LastStorageColumn2)
			GetSheetView().Columns(J).CellType = RowLabelType
		Next

	End Sub

	Friend Sub ToggleDescStat()

		If DescStatShowingFlag = False Then
			SetDescStatVisible(True)
		Else
			SetDescStatVisible(False)
		End If

	End Sub


	Friend Sub SetDescStatVisible(ByVal NewState As Boolean)

		' The flag must be set before SetRowHeaderWidths runs.
		DescStatShowingFlag = NewState
		SetRowHeaderWidths()

		' This copies the widths and labels of the leading columns from Sheet so both views
		' stay aligned while row header widths change.
		For J As Integer = 0 To GlobalSettings.FirstRowIndex - 1
			' Column widths and labels are copied one column at a time from Sheet, from the first
			' column up to FirstRowIndex - 1.
			GetSheetView().SetColumnWidth(J, Sheet.GetColumnWidth(J))
			GetSheetView().SetColumnLabel(0, J, Sheet.GetColumnLabel(0, J))
		Next

		If NewState = True Then

			GetMenuItem23().Checked = True
			GetMainSplitter().Panel2Collapsed = False
			ContentPanel.Visible = True
			GetCurvedPanel().Visible = False

			' Showing the panel refreshes without forcing every column to be re-added.
			RefreshDescStats(False)
		Else
			GetMenuItem23().Checked = False
			ContentPanel.Visible = False
			GetCurvedPanel().Visible = True

			' The panel is collapsed only after the content is hidden, and focus then goes back to
			' PreviewSpread.
			GetMainSplitter().Panel2Collapsed = True

			Dim tempRefParam2 As Boolean = PreviewSpread.Focus()
		End If

	End Sub

	Friend Sub ProcessInBackground(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

		Dim Args As Object = e.Argument
		Dim bkgndWorker As System.ComponentModel.BackgroundWorker
		Dim Options As ProcDataHelpers.AnalysisOptions

		' e.Argument is indexed late-bound (Option Strict Off) and must hold the AnalysisOptions
		' at index 0.
		Options = CType(Args(0), ProcDataHelpers.AnalysisOptions)
		bkgndWorker = CType(sender, System.ComponentModel.BackgroundWorker)

		ProcDataHelpers.RunAnalysisWorker(Me, Options, bkgndWorker)

		' When a cancel was requested, such as by CancelAsync in RefreshDescStats, the result is
		' marked cancelled after RunAnalysisWorker returns.
		If bkgndWorker.CancellationPending Then
			e.Cancel = True
		End If

	End Sub

	Friend Sub OnWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)

		Dim bkgndItem As ProcDataHelpers.PendingEntry
		For Each bkgndItem In _pendingEntries
			If bkgndItem.Worker Is CType(sender, System.ComponentModel.BackgroundWorker) Then

				' The collection is changed inside For Each, so Exit For must follow at once so
				' the enumeration does not go on.
				_pendingEntries.Remove(bkgndItem)
				bkgndItem.Worker.Dispose()

				Exit For
			End If
		Next

	End Sub

	Friend Sub OnWorkerProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)

		Dim bkgndItem As ProcDataHelpers.PendingEntry
		For Each bkgndItem In _pendingEntries
			If bkgndItem.Worker Is CType(sender, System.ComponentModel.BackgroundWorker) Then

				' ProgressPercentage carries a column number, not a percent. Index 0 is skipped.
				' Example: ColumnOrder {0,3,5} with progress 5 becomes {0,3,0}, and
				' RefreshDescStats then ignores the zero.
				For i As Integer = 1 To bkgndItem.CurrentItem.ColumnOrder.GetUpperBound(0)
					If bkgndItem.CurrentItem.ColumnOrder(i) = e.ProgressPercentage Then
						bkgndItem.CurrentItem.ColumnOrder(i) = 0
					End If
				Next
			End If
		Next

	End Sub


	Friend Sub RefreshDescStats(Optional ByVal ComputeWidthToFit As Boolean = False)

		' With True, all columns from 1 to the non-empty column count are added. Otherwise they
		' are added only when Sheet.NonEmptyRowCount has changed since the last call, which
		' _maxRecentFiles tracks.
		If ComputeWidthToFit = True Then
			AddSelectedRows(1, ProcDataHelpers.GetNonEmptyColumnCount())
		Else
			If _maxRecentFiles <> Sheet.NonEmptyRowCount Then
				AddSelectedRows(1, ProcDataHelpers.GetNonEmptyColumnCount())
			End If
		End If
		_maxRecentFiles = Sheet.NonEmptyRowCount

		' The count label is updated even when the form is not loaded or the panel is hidden.
		UpdateCountLabel()

		If GrdFrmLoadedFlag = False Then
			Return
		End If
		If DescStatShowingFlag = False Then
			Return
		End If

		If LookupData.ColumnOrder Is Nothing Then
			Return
		End If

		' Slot 0 is a placeholder, so an upper bound above 0 means at least one column is waiting.
		If LookupData.ColumnOrder.GetUpperBound(0) > 0 Then
			Dim OldHiddenRows As ProcDataHelpers.AnalysisOptions = CType(LookupData.Clone(), ProcDataHelpers.AnalysisOptions)
			Dim FoundOverlap As Boolean
			Dim OldBkgndWorker As ProcDataHelpers.PendingEntry
			For Each OldBkgndWorker In _pendingEntries
				With OldBkgndWorker
					FoundOverlap = False
					' An entry overlaps when any of its still-unfinished columns (those above 0)
					' is already requested.
					For m As Integer = 1 To .CurrentItem.ColumnOrder.GetUpperBound(0)
						If .CurrentItem.ColumnOrder(m) > 0 Then
							If LookupData.ColumnOrder.Contains(.CurrentItem.ColumnOrder(m)) Then
								FoundOverlap = True
								Exit For
							End If
						End If
					Next

					If FoundOverlap Then
						' The overlapping entry's unfinished columns are appended to the new
						' request before it is cancelled, so its work is carried into the new
						' entry.
						For n As Integer = 1 To .CurrentItem.ColumnOrder.GetUpperBound(0)
							If .CurrentItem.ColumnOrder(n) > 0 Then
								If Not LookupData.ColumnOrder.Contains(.CurrentItem.ColumnOrder(n)) Then
									ReDim Preserve LookupData.ColumnOrder(LookupData.ColumnOrder.GetUpperBound(0) + 1)
									LookupData.ColumnOrder(LookupData.ColumnOrder.GetUpperBound(0)) = .CurrentItem.ColumnOrder(n)
								End If
							End If
						Next
						OldBkgndWorker.Worker.CancelAsync()
					End If
				End With
			Next

			' The new entry is added and cloned from LookupData. Active2 and ColumnOrder are then
			' reset, so the next AddSelectedRows starts from an empty list.
			Dim bkgndLaunchRecord As New ProcDataHelpers.PendingEntry
			_pendingEntries.Add(bkgndLaunchRecord)
			bkgndLaunchRecord.BkgndProcessingClone(LookupData)
			LookupData.Active2 = 0
			ReDim LookupData.ColumnOrder(0)

		End If


	End Sub

	''' <summary>
	''' Maintain a list of line numbers for rows that should be hidden
	''' </summary>
	Friend Sub AddSelectedRows(ByVal StartVar As Integer, ByVal NumVars As Integer)

		Dim AddVarFlag As Boolean    'When TRUE, variable should be added
		Dim VarIndex As Integer
		Dim MaxHiddenRowIndex As Integer

		Try
			' Each pass adds VarIndex = StartVar - 1 + VarItr. For example, StartVar 1 and NumVars
			' 3 give 1, 2, 3.
			AddVarFlag = True

			For VarItr As Integer = 1 To NumVars
				VarIndex = StartVar - 1 + VarItr

				' Active2 holds the index added most recently, so that index is skipped without
				' searching.
				If VarIndex = LookupData.Active2 Then
					Continue For 'Row was processed in previous pass, so it does NOT need to be added.
				End If

				If LookupData.ColumnOrder Is Nothing Then
					MaxHiddenRowIndex = 0
					AddVarFlag = True
				Else
					MaxHiddenRowIndex = LookupData.ColumnOrder.GetUpperBound(0)
					AddVarFlag = True

					' A linear search from slot 1 finds duplicates, so an index is stored only
					' once.
					For SearchHiddenRows As Integer = 1 To MaxHiddenRowIndex
						If VarIndex = LookupData.ColumnOrder(SearchHiddenRows) Then
							AddVarFlag = False
							Exit For
						End If
					Next
				End If

				If AddVarFlag Then
					'Add Variable to list
					ReDim Preserve LookupData.ColumnOrder(MaxHiddenRowIndex + 1)

					LookupData.ColumnOrder(MaxHiddenRowIndex + 1) = VarIndex                'Save variable number

					LookupData.Active2 = VarIndex

					' The sort covers slots 1 to MaxHiddenRowIndex + 1 and leaves slot 0 out.
					' Example: {0,2,7} plus 4 becomes {0,2,7,4}, then {0,2,4,7}.
					Array.Sort(LookupData.ColumnOrder, 1, MaxHiddenRowIndex + 1)
				End If
			Next

		Catch ex As System.Exception

		End Try

	End Sub

	Private Sub LoadRowLabels()

		Dim RowLabels() As String
		Dim NumFields As Integer
		Dim FieldOrder(0) As Integer

		' NumFields, DataTypes2 and FieldOrder are read after this call as the field count, types
		' and order for LookupData.ItemName2.
		PanelLoader.ParseFieldSpec(LookupData.ItemName2, 1552, NumFields, LookupData.DataTypes2, FieldOrder)

		Dim FieldItr As Integer

		ArraySorter.ArgSortInts(0, NumFields, FieldOrder, LookupData.ColumnIds)

		' Labels are indexed by field id. Slot 0 is empty, so ids start at 1.
		RowLabels = New String() {"", _
			StringTable.ReadString(422532), _
			StringTable.ReadString(422569), _
			StringTable.ReadString(422592), _
			StringTable.ReadString(422623), _
			StringTable.ReadString(422650), _
			StringTable.ReadString(422687), _
			StringTable.ReadString(422722), _
			StringTable.ReadString(422757), _
			StringTable.ReadString(422796), _
			StringTable.ReadString(422851), _
			StringTable.ReadString(50523), _
			StringTable.ReadString(422910), _
			StringTable.ReadString(422939), _
			StringTable.ReadString(207229), _
			StringTable.ReadString(11769), _
			StringTable.ReadString(422946), _
			StringTable.ReadString(422977), _
			StringTable.ReadString(423012), _
			StringTable.ReadString(291203), _
			StringTable.ReadString(423047), _
			StringTable.ReadString(423052), _
			StringTable.ReadString(423069), _
			StringTable.ReadString(50523), _
			StringTable.ReadString(83264), _
			StringTable.ReadString(83279), _
			StringTable.ReadString(327366), _
			StringTable.ReadString(423122), _
			StringTable.ReadString(423129), _
			StringTable.ReadString(423158), _
			StringTable.ReadString(423187), _
			StringTable.ReadString(120712), _
			StringTable.ReadString(120658), _
			StringTable.ReadString(120627), _
			StringTable.ReadString(423218), _
			StringTable.ReadString(423249), _
			StringTable.ReadString(423280), _
			StringTable.ReadString(50523), _
			StringTable.ReadString(423311), _
			StringTable.ReadString(423318), _
			StringTable.ReadString(367712), _
			StringTable.ReadString(423327), _
			StringTable.ReadString(423334), _
			StringTable.ReadString(423351), _
			StringTable.ReadString(423368)}

		' Rows are rebuilt from zero. ColumnFlags maps a field id to its 1-based row, and fields
		' whose DataTypes2 is 0 keep 0 and get no row. Example: if ids 3 and 5 qualify in that
		' order, ColumnFlags(3) = 1 and ColumnFlags(5) = 2.
		GetSheetView().RowCount = 0
		ReDim LookupData.ColumnFlags(NumFields)

		For FieldItr = 1 To NumFields
			If LookupData.DataTypes2(LookupData.ColumnIds(FieldItr)) <> 0 Then
				GetSheetView().RowCount += 1
				LookupData.ColumnFlags(LookupData.ColumnIds(FieldItr)) = GetSheetView().RowCount
				GetSheetView().SetRowLabel(GetSheetView().RowCount - 1, 0, RowLabels(LookupData.ColumnIds(FieldItr)))
			End If
		Next

		' The panel height grows with the row count and has BasePanel2MinSize as its floor. It
		' becomes ComputedRowHeight, the upper bound AdjustSplitterDistance uses.
		BaseBottomMargin = ImageFactory.[Get](ColumnStride * GetSheetView().RowCount + ColumnOffset)
		If BaseBottomMargin < BasePanel2MinSize Then
			BaseBottomMargin = BasePanel2MinSize
		End If
		ComputedRowHeight = BaseBottomMargin

		' Zoom is reapplied so the new rows take the current scale.
		ApplyZoomPercent(ScaleFactor * 100)

		ReDim RowLabels(0)
		ReDim FieldOrder(0)

	End Sub

	Private Sub HandleEditorNotify(ByVal eventSender As System.Object, ByVal eventArgs As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles PreviewSpread.EditChange

		' The editor text box mirrors what is being typed in the cell, and both Undo commands are
		' enabled.
		GetEditorTextBox().Text = eventArgs.EditingControl.Text

		'Enable Undo in Edit menu
		Context_Formula_Undo.Enabled = True
		Menu_Edit_Undo.Enabled = True

	End Sub

End Class
End Namespace
