' Builds descriptive-statistics tables for the records whose column index equals a given value,
' then splits and reshapes the result for printing. BuildTableEntries fills one Block: row labels
' from ranked variables, column labels from the sub-factors, and a cell per label and sub-factor
' from PanelAnalysis. A layout value picks the builder that turns the Block into a MainState of
' one or more tables. BuildTableForRows arranges each table's labels and cells from the
' PanelState's title, subtitle and contents settings. Each table is then printed and given its
' section and table titles.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class DescTables11
	Private Sub BuildTableEntries(ByVal d As Integer, ByRef e As Reporting.Constants.PanelState, Optional ByVal layout As Integer = 0)
		Dim index, i As Integer
		Dim j As Integer
		Dim k As Integer
		Dim xe As Reporting.Constants.Block, m As Reporting.Constants.MainState
		xe.Initialize(PrintState.Flag, RowEnd, 0)
		xe.Title = ""
		xe.Subtitle = Reporting.StringTable.ReadString(294134)
		xe.Footnote = Reporting.StringTable.ReadString(294197)
		'Set variable names for rows
		i = 0
		' Only ranked variables whose Indices entry is negative get a row, and i packs them into
		' slots from 1; if ranks 1 to 3 have Indices of -1, 2 and -1, rows 1 and 2 take the first
		' and third names.
		For j = 1 To HasDataRow
			index = PrintState.Ranks(j)
			If PrintState.Indices(index) < 0 Then
				i = i + 1
				xe.RowLabels(i) = PrintState.Names(index)
			End If
		Next j

		'Set variable names for top table
		i = 0
		For j = 1 To RowEnd
			i = i + 1
			xe.ColumnLabels(i) = Reporting.ProcDataHelpers.GetVarDisplayName(SubFactors(j), BreakParams(1).VariableNames, SkipRight)
		Next j

		'Display a running count of the current row
		If PrintState.Flag > 0 Then
			' StatBlocks is resized and reset before each pass, and PrintState.Columns is reused
			' as the count of matched records.
			ReDim StatBlocks(RowDim)
			Call Reporting.StatisticsCalculator.InitializeDataRows(RowDim, StatBlocks)
			PrintState.Columns = 0
			For i = SkipTop To SkipBottom
				' Progress and the cancel poll run on records divisible by 1000, so a range of 1
				' to 2500 reports at 1000 and 2000.
				If (i Mod 1000) = 0 Then
					Call Reporting.ChartHelpers.PollForCancel()
					Call Reporting.StyleMapper.AppendLine(ParentPanel.RichTextBox_Notes, Reporting.StringTable.ReadString(570508) & CStr(i))
				End If
				' Matched records are packed into StatBlocks from slot 1 in record order, each
				' with varval(0) set to 1.
				If ColumnIndexes(i) = d Then
					PrintState.Columns = PrintState.Columns + 1
					StatBlocks(PrintState.Columns).row = i
					StatBlocks(PrintState.Columns).varval(0) = 1
				End If
			Next i
			' With no matching records the cells stay unset, but the labels are still built and
			' the tables still printed.
			If PrintState.Columns > 0 Then

				PrintState.Depth = 0
				For j = 1 To RowEnd
					' Rows and Total are reset before each sub-factor so that each column's
					' statistics start fresh.
					PrintState.Rows = 1
					PrintState.Total = 0
					Call Reporting.PanelAnalysis.ComputeDescriptiveStats(StatBlocks, SubFactors(j), BreakParams(1).Freq, PrintState, ParentPanel)
					i = 0
					' This walks the same filter and order as the row-label loop, so cell (i, j)
					' lines up with row label i.
					For k = 1 To HasDataRow
						index = PrintState.Ranks(k)
						If PrintState.Indices(index) < 0 Then
							i = i + 1
							xe.Cells(i, j) = Reporting.PanelAnalysis.GetStatisticValue(index, PrintState.Style, RowLabels(index))
						End If
					Next k
				Next j
			End If
		End If
		' The layout (TableState.Top) picks the builder: 0 by rows, 1 by columns, 2 one axis.
		Select Case layout
			Case 1 : m = BuildTableForColumns(xe, e)
			Case 2 : m = BuildSingleAxisTable(xe, e)
			' Any layout other than 1 or 2, including the default 0, builds by rows.
			Case Else : m = BuildTableForRows(xe, e)
		End Select
		' For each table, MxMatPrint runs before the section and table titles are written.
		For j = 1 To m.MaxIndex
			Call Reporting.PanelAnalysis.MxMatPrint(Reporting.StringTable.ReadString(294480), Level2Count, HasGroupBy, m.Tables(j), e, ExtraInfo, RowSpan, HeaderInfo)
			Call WriteSectionTitle(j, m.MaxIndex, xe, m.Tables(j), e)
			Call WriteTableTitle(m.Tables(j), e)
		Next j


	End Sub

	''' <summary>
	''' TotalContents sets the table count: one table, one per column or one per row of d. Any other
	''' value leaves MaxIndex at 0, so no tables are built.
	''' </summary>
	Private Function BuildTableForRows(ByVal d As Reporting.Constants.Block, ByVal e As Reporting.Constants.PanelState) As Reporting.Constants.MainState
		Dim g As Reporting.Constants.MainState
		Dim i As Integer
		Select Case e.TotalContents
			Case Enums._TableContents.NotSet : g.MaxIndex = 1
			Case Enums._TableContents.Data : g.MaxIndex = d.MaxColumn
			Case Enums._TableContents.Stats : g.MaxIndex = d.MaxRow
		End Select
		g.Initialize(g.MaxIndex)

		For i = 1 To g.MaxIndex
			With g.Tables(i)
				Select Case e.TotalContents
					Case Enums._TableContents.NotSet : .Title = d.Title
					Case Enums._TableContents.Data : .Title = d.ColumnLabels(i)
					Case Enums._TableContents.Stats : .Title = d.RowLabels(i)
				End Select
				' SubtitleLocation places the column-label axis with the footnote as its heading,
				' and TitleLocation places the row-label axis. If both name the same location, the
				' TitleLocation values overwrite the others.
				Select Case e.SubtitleLocation
					Case Enums._ItemLoc.Row
						.MaxRow = d.MaxColumn : .Subtitle = d.Footnote
						.RowLabels = DirectCast(d.ColumnLabels.Clone(), String())
					Case Enums._ItemLoc.Column
						.MaxColumn = d.MaxColumn : .Footnote = d.Footnote
						.ColumnLabels = DirectCast(d.ColumnLabels.Clone(), String())
					Case Enums._ItemLoc.SubRow
						.MaxPage = d.MaxColumn : .Caption = d.Footnote
						.PageLabels = DirectCast(d.ColumnLabels.Clone(), String())
				End Select
				Select Case e.TitleLocation
					Case Enums._ItemLoc.Row
						.MaxRow = d.MaxRow : .Subtitle = d.Subtitle
						.RowLabels = DirectCast(d.RowLabels.Clone(), String())
					Case Enums._ItemLoc.Column
						.MaxColumn = d.MaxRow : .Footnote = d.Subtitle
						.ColumnLabels = DirectCast(d.RowLabels.Clone(), String())
					Case Enums._ItemLoc.SubRow
						.MaxPage = d.MaxRow : .Caption = d.Subtitle
						.PageLabels = DirectCast(d.RowLabels.Clone(), String())
				End Select

				' A header with no contents collapses its axis to a single slot at index 1,
				' labelled from row i or column i of d, or from a fixed string when cells have
				' contents.
				If e.ColumnHeaderContents = Enums._TableContents.NotSet Then
					.MaxColumn = 1 : .ColumnLabels = New String(1) {}
					.Footnote = ""
					If e.CellContents = Enums._TableContents.NotSet Then
						Select Case e.RowHeaderContents
							Case Enums._TableContents.Data : .ColumnLabels(1) = d.RowLabels(i)
							Case Enums._TableContents.Stats : .ColumnLabels(1) = d.ColumnLabels(i)
						End Select
					Else
						.ColumnLabels(1) = Reporting.StringTable.ReadString(294819)
					End If
				ElseIf e.RowHeaderContents = Enums._TableContents.NotSet Then
					.MaxRow = 1 : .RowLabels = New String(1) {}
					.Subtitle = ""
					Select Case e.ColumnHeaderContents
						Case Enums._TableContents.Data : .RowLabels(1) = d.RowLabels(i)
						Case Enums._TableContents.Stats : .RowLabels(1) = d.ColumnLabels(i)
					End Select
				End If


				If e.TotalContents = Enums._TableContents.NotSet Then
					Select Case e.CellContents
						Case Enums._TableContents.NotSet
							Select Case e.RowHeaderContents
								Case Enums._TableContents.Data
									' Row headers holding data transpose the block, so 2 rows by 3
									' columns become cells of 3 by 2.
									ReDim .Cells(d.MaxColumn, d.MaxRow)
									For m As Integer = 1 To d.MaxRow
										For k As Integer = 1 To d.MaxColumn
											.Cells(k, m) = DirectCast(d.Cells(m, k).Clone, Reporting.Constants.TableValue)
										Next
									Next
								Case Enums._TableContents.Stats
									.Cells = DirectCast(d.Cells.Clone, Reporting.Constants.TableValue(,))
							End Select
						Case Enums._TableContents.Data
							' The cells are flattened row by row into one column; for 2 rows by 3
							' columns the order is (1,1), (1,2), (1,3), (2,1) and so on. The size
							' comes from MaxRow times MaxPage as set above.
							ReDim .Cells(.MaxRow * .MaxPage, 1)
							Dim n As Integer = 0
							For m As Integer = 1 To d.MaxRow
								For k As Integer = 1 To d.MaxColumn
									n += 1
									.Cells(n, 1) = DirectCast(d.Cells(m, k).Clone, Reporting.Constants.TableValue)
								Next
							Next
						Case Enums._TableContents.Stats
							' The cells are flattened column by column, so for 2 by 2 the order is
							' (1,1), (2,1), (1,2), (2,2).
							ReDim .Cells(.MaxRow * .MaxPage, 1)
							Dim n As Integer = 0
							For k As Integer = 1 To d.MaxColumn
								For m As Integer = 1 To d.MaxRow
									n += 1
									.Cells(n, 1) = DirectCast(d.Cells(m, k).Clone, Reporting.Constants.TableValue)
								Next
							Next
					End Select
				Else
					' Each table takes a slice: row i of d when row headers hold data, or column i
					' when they hold statistics.
					Select Case e.RowHeaderContents
						Case Enums._TableContents.Data
							ReDim .Cells(d.MaxColumn, 1)

							For k As Integer = 1 To d.MaxColumn
								.Cells(k, 1) = DirectCast(d.Cells(i, k).Clone, Reporting.Constants.TableValue)
							Next
						Case Enums._TableContents.Stats
							ReDim .Cells(d.MaxRow, 1)

							For k As Integer = 1 To d.MaxRow
								.Cells(k, 1) = DirectCast(d.Cells(k, i).Clone, Reporting.Constants.TableValue)
							Next
					End Select
					' When this case matches, it replaces the row-header slice with a single-row
					' slice of the same row or column.
					Select Case e.ColumnHeaderContents
						Case Enums._TableContents.Data
							ReDim .Cells(1, d.MaxColumn)
							For m As Integer = 1 To d.MaxColumn
								.Cells(1, m) = DirectCast(d.Cells(i, m).Clone, Reporting.Constants.TableValue)
							Next
						Case Enums._TableContents.Stats
							ReDim .Cells(1, d.MaxRow)
							For m As Integer = 1 To d.MaxRow
								.Cells(1, m) = DirectCast(d.Cells(m, i).Clone, Reporting.Constants.TableValue)
							Next
					End Select
				End If
			End With
		Next i
		Return g
	End Function
End Class
End Namespace
