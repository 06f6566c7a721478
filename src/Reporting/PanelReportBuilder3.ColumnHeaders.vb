' Sets up the column layout of a panel report and fills its rows into the current procedure data
' store. BuildColumnHeaders builds a single delimited header string, a column count and per-column
' option flags, and passes them to InitializeStorage. WriteDataRows then walks every group and row
' and stores each cell by position. Both methods test the same settings in the same order, so the
' header positions and data positions stay aligned. InitializeHeaders fills a separate four-entry
' name list, and CountColumns reports column counts for a level.
Namespace Reporting
Partial Friend NotInheritable Class PanelReportBuilder3
	''' <summary>
	''' The members take the implicit values 0, 1 and 2.
	''' </summary>
	Public Enum SamplingMode
		Standard = 0
		Compact
		Wide
	End Enum
#Region " PROCEDURE_InitializeHeaders "
	Private Sub InitializeHeaders()
		If _seedValue=1 Then
			_heading.FirstSectionTitle = 1
			_lastColumn=3
			' ReDim with an upper bound of 3 makes indices 0 through 3, which is four names.
			ReDim _names(_lastColumn)
			_names(0) = StringTable.ReadString(201753)
			_names(1) = StringTable.ReadString(1315907)
			_names(2) = StringTable.ReadString(1316107)
			_names(3) = StringTable.ReadString(1316283)
			ColorPalette.WriteHeaderLines(_lastColumn,_names,_heading,False)
		End If
	End Sub
#End Region
#Region " PROCEDURE_WriteDataRows "
	Private Sub WriteDataRows()
		' Nothing is written unless the storage reports itself active.
		If NOT GlobalSettings.CurrentProcDataStorage.Active Then Exit Sub
		StyleMapper.AppendLine(_panelForm.RichTextBox_Notes,StringTable.ReadString(1316537))
		Dim I As Integer, j As Integer, k As Integer
		I=0
		For _currentIndex=1 To _panelSettings.GroupCount
			For k=1 To _panelSettings.Groups(_currentIndex).RowCount
				I=I+1
				' Progress goes to the notes box and the status line once every 100 rows.
				If I MOD 100 = 0 Then
					StyleMapper.AppendLine(_panelForm.RichTextBox_Notes,StringTable.ReadString(1316618) & I)
					ProcDataHelpers.SetStatusMessage(StringTable.ReadString(1316618) & I,True,True)
				End If
				' j is a one-based column cursor, and StoreValue gets j-1. Each optional column
				' moves every later column one place, so this order must match the order of the
				' header tests in BuildColumnHeaders.
				j=1
				If _panelSettings.ShowRowNumbers=1 Then
					ProcDataHelpers.StoreValue(I,I,1,j-1)
					j=j+1
				End If
				If _panelSettings.ShowRowIds=1 Then
					ProcDataHelpers.StoreValue(_panelSettings.RowIds(I),I,1,j-1)
					j=j+1
				End If
				If _rowDimension.LevelCount>1 Then
					ProcDataHelpers.StoreValue(_panelSettings.RowLevels(_currentIndex),I,1,j-1)
					j=j+1
				End If
				If _columnDimension.LevelCount>1 Then
					ProcDataHelpers.StoreValue(_panelSettings.ColumnLevels(_currentIndex),I,1,j-1)
					j=j+1
				End If
				If _pageDimension.LevelCount>1 Then
					ProcDataHelpers.StoreValue(_panelSettings.PageLevels(_currentIndex),I,1,j-1)
					j=j+1
				End If
				If _panelSettings.ShowGroupLabel=1 Then
					If _panelSettings.UseShortLabel=1 Then
						ProcDataHelpers.StoreValue(_panelSettings.ShortLabels(_currentIndex),I,1,j-1)
						j=j+1
					Else
						ProcDataHelpers.StoreValue(_panelSettings.LongLabels(_currentIndex),I,1,j-1)
						j=j+1
					End If
				End If
				if _panelSettings.ShowRowLabels=1 Then
					' Row labels use k directly, while values below go through SortOrder(k), so
					' the value order follows the sort order.
					ProcDataHelpers.StoreValue(_panelSettings.Groups(_currentIndex).RowLabels(k),I,1,j-1)
					j=j+1
				End If
				ProcDataHelpers.StoreValue(_panelSettings.Groups(_currentIndex).Values(_panelSettings.Groups(_currentIndex).SortOrder(k)),I,1,j-1)
				j=j+1
				If _panelSettings.ShowSecondary=1 Then
					ProcDataHelpers.StoreValue(_panelSettings.Groups(_currentIndex).SecondaryValues(_panelSettings.Groups(_currentIndex).SortOrder(k)),I,1,j-1)
					j=j+1
				End If
				If _panelSettings.ShowWeights=1 Then
					' Weights, like RowIds, is indexed by the running row I, not by the position
					' within the group.
					ProcDataHelpers.StoreValue(_panelSettings.Weights(I),I,1,j-1)
					j=j+1
				End If
			Next
		Next
	End Sub
#End Region
#Region " PROCEDURE_BuildColumnHeaders "
	Private Sub BuildColumnHeaders()
		' Each array has two elements, and only element 1 is used.
		Dim PObjColumn(1) As Integer
		Dim HeaderCol(1) As String
		Dim JustCol(1) As String
		Dim optionval(1) As String
		If _panelSettings.ShowRowNumbers=1 Then
			HeaderCol(1)=HeaderCol(1) & StringTable.ReadString(1316669)
			PObjColumn(1)=PObjColumn(1)+1
			' For each column, optionval gets a 0 or 1 flag and a separator, in header order. Row
			' IDs and the group label get 1, and the other columns get 0.
			optionval(1)=optionval(1) & 0 & StringTable.ReadString(279731)
		End If
		If _panelSettings.ShowRowIds=1 Then
			HeaderCol(1)=HeaderCol(1) & StringTable.ReadString(1316688)
			PObjColumn(1)=PObjColumn(1)+1
			optionval(1)=optionval(1) & 1 & StringTable.ReadString(279731)
		End If
		If _rowDimension.LevelCount>1 Then
			HeaderCol(1)=HeaderCol(1) & _rowDimension.Label & StringTable.ReadString(279731)
			PObjColumn(1)=PObjColumn(1)+1
			optionval(1)=optionval(1) & 0 & StringTable.ReadString(279731)
		End If
		If _columnDimension.LevelCount>1 Then
			HeaderCol(1)=HeaderCol(1) & _columnDimension.Label & StringTable.ReadString(279731)
			PObjColumn(1)=PObjColumn(1)+1
			optionval(1)=optionval(1) & 0 & StringTable.ReadString(279731)
		End If
		If _pageDimension.LevelCount>1 Then
			HeaderCol(1)=HeaderCol(1) & _pageDimension.Label & StringTable.ReadString(279731)
			PObjColumn(1)=PObjColumn(1)+1
			optionval(1)=optionval(1) & 0 & StringTable.ReadString(279731)
		End If
		If _panelSettings.ShowGroupLabel=1 Then
			HeaderCol(1)=HeaderCol(1) & StringTable.ReadString(1316711)
			PObjColumn(1)=PObjColumn(1)+1
			optionval(1)=optionval(1) & 1 & StringTable.ReadString(279731)
		End If
		If _panelSettings.ShowRowLabels=1 Then
			HeaderCol(1)=HeaderCol(1) & StringTable.ReadString(1056988)
			PObjColumn(1)=PObjColumn(1)+1
			optionval(1)=optionval(1) & 0 & StringTable.ReadString(279731)
		End If
		' The value column is always added, so PObjColumn(1) is at least 1.
		HeaderCol(1)=HeaderCol(1) & _sections.Label & StringTable.ReadString(279731)
		PObjColumn(1)=PObjColumn(1)+1
		optionval(1)=optionval(1) & 0 & StringTable.ReadString(279731)
		If _panelSettings.ShowSecondary=1 Then
			HeaderCol(1)=HeaderCol(1) & _sections.Label & StringTable.ReadString(1316752)
			PObjColumn(1)=PObjColumn(1)+1
			optionval(1)=optionval(1) & 0 & StringTable.ReadString(279731)
		End If
		If _panelSettings.ShowWeights=1 Then
			HeaderCol(1)=HeaderCol(1) & StringTable.ReadString(1316765)
			PObjColumn(1)=PObjColumn(1)+1
			optionval(1)=optionval(1) & 0 & StringTable.ReadString(279731)
		End If
		' The justification string is a copy of the finished header string.
		JustCol(1)=HeaderCol(1)
		GlobalSettings.CurrentProcDataStorage.InitializeStorage(new Integer(){34},PObjColumn,1,"","",351,352,353,354,355,356,357,0,HeaderCol,JustCol,optionval,_panelObjects,"")
		' A non-empty FormError from the storage becomes _errorMessage, and an empty one leaves it
		' unchanged.
		If NOT GlobalSettings.CurrentProcDataStorage.FormError="" Then _errorMessage=GlobalSettings.CurrentProcDataStorage.FormError

	End Sub
#End Region
	''' <summary>
	''' The count starts at 1 for the value column. Level 0 adds only row numbers, IDs and row
	''' labels, and a positive level adds the rest. For example, with ShowRowNumbers and ShowWeights
	''' on and the rest off, level 0 gives 2 and level 1 gives 3.
	''' </summary>
	Private Function CountColumns(level As Integer) As Integer
		Dim count As Integer = 1
		If _panelSettings.ShowRowNumbers=1 Then
			count+=1
		End If
		If _panelSettings.ShowRowIds=1 Then
			count+=1
		End If
		If _panelSettings.ShowRowLabels=1 Then
			count+=1
		End If
		If level > 0 Then
			If _rowDimension.LevelCount>1 Then
				count+=1
			End If
			If _columnDimension.LevelCount>1 Then
				count+=1
			End If
			If _pageDimension.LevelCount>1 Then
				count+=1
			End If
			If _panelSettings.ShowGroupLabel=1 Then
				count+=1
			End If
			If _panelSettings.ShowSecondary=1 Then
				count+=1
			End If
			If _panelSettings.ShowWeights=1 Then
				count+=1
			End If
		End If
		Return count
	End Function
End Class
End Namespace
