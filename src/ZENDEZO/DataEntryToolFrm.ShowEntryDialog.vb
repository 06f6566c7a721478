Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DataEntryToolFrm
    Inherits System.Windows.Forms.Form
	
	Friend Sub ShowEntryDialog()
		Dim i As Integer 'Loop counter
		Dim iRow As Integer, jCol As Integer 'Starting means (Top/Left)
		Dim iRowCol As Integer			 'Rows/col in selected range
		Dim sPromptVars As Boolean       'purpose: Should prompt come up?
		Dim fpSpr As SheetView 'Spread on which the tool was invoked
		Dim crlSelected As CellRange 'A cell range in the selection model
		Dim iSel As Integer
		Dim bFilterApplied As Boolean
		
		If GlobalSettings.IsReportModified Then
			' With the Pressed target the sheet comes from the spread itself, not the active sheet
			' view.
			If AppHost.Forms.GetActiveForm().ActiveTarget = AppEnums.ActiveTarget.Pressed Then
				fpSpr = AppHost.Forms.GetActiveForm().GetSpread().ActiveSheet
			Else
				fpSpr = AppHost.Forms.GetActiveForm().GetActiveSheetView()
			End If
			
			' Sized to the largest possible count for now, then trimmed to _fieldCount once the
			' selections are read.
			ReDim _fieldIndexes(GlobalSettings.FirstRowIndex)
			_fieldCount = 0
			
			For iSel = 1 To fpSpr.Models.Selection.Count
				crlSelected = fpSpr.GetSelection(iSel - 1)
				Call FormatParser.NormalizeRange(fpSpr, crlSelected, False)
				If AppHost.Forms.GetActiveForm().ActiveTarget = AppEnums.ActiveTarget.Pressed Then
					' DataStore decides whether a selection yields columns or rows.
					Select Case AppHost.Forms.GetActiveForm().DataStore
						Case AppEnums.DataStore.Disabled 'read the spread HORIZONTALLY
							iRow = crlSelected.Column
							iRowCol = crlSelected.ColumnCount
						Case AppEnums.DataStore.Enabled	'read the spread VERTICALLY
							iRow = crlSelected.Row
							iRowCol = crlSelected.RowCount
					End Select
				Else
					iRow = crlSelected.Column
					iRowCol = crlSelected.ColumnCount
				End If
				
				
				'Add the selected columns to an array for better use later
				For jCol = 1 To iRowCol
					_fieldCount = _fieldCount + 1
					' Stored one-based. A selection starting at column 2 with three columns gives
					' 3, 4, 5.
					_fieldIndexes(_fieldCount) = iRow + jCol
				Next jCol
				
			Next iSel

            'Purpose: The number of selected columns maybe far less then the max number of
            '         vars. Therefore, trim the array to size for later use.
            ReDim Preserve _fieldIndexes(_fieldCount)
            ' Sorted so that position i lines up with _columnIndexes(i) and _fieldNames(i) in the
            ' comparison below.
            Call ArraySorter.SortLateBoundArray(_fieldCount, _fieldIndexes)
			
			sPromptVars = PromptForItems(True)
		Else
            sPromptVars = True
            For i = 1 To _fieldCount
                ' Names are compared uppercased. Any change in position or name reads again.
                If (_fieldIndexes(i) <> _columnIndexes(i)) Or (UCase(GlobalSettings.ColumnNames(_fieldIndexes(i))) <> _fieldNames(i)) Then
                    sPromptVars = PromptForItems(True) 'Read again
                    Exit For
                End If
            Next i
		End If
		
		If sPromptVars Then
			
			If GlobalSettings.IsReportModified Then
				_currentRow = 1
			End If
			
			' Remember whether the filter was applied, so it is turned back on only in that case.
			bFilterApplied = AppHost.Forms.GetActiveForm().FilterState.IsApplied
			If AppHost.Forms.GetActiveForm().FilterState.IsEnabled And bFilterApplied Then
				FilterEvaluator.SetFilterActive(False, False)
			End If
			
			CType(AppHost.Forms.GetActiveForm().GetFocusControl(), Control).Focus()
			' Modal, so the filter stays paused until the dialog closes.
			Me.ShowDialog()
			
			If AppHost.Forms.GetActiveForm().FilterState.IsEnabled And bFilterApplied Then
				FilterEvaluator.SetFilterActive(True, False)
			End If
			
		End If
	End Sub
	
	Private Enum NavigationType
		Pending = 0
		Checking = 1
		Passed = 2
		Failed = 3
	End Enum
	
	Friend Enum SearchMode
		Empty = 0
		[Partial] = 1
		Complete = 2
	End Enum
	
	Private Enum Priority
		Low = 1
		Medium = 2
		High = 3
		Critical = 4
	End Enum
	
End Class
End Namespace
