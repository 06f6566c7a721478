' Builds crosstab factor tables and writes them to the report, one table per row or column factor
' or per row-by-column pair. Each builder sets the nesting depth in CalcContext, writes the
' section list, then copies each factor into LevelFactors before calling Initialize or BuildTable
' and the print routines. All of them lean on shared class state (ActiveFactor, FactorPos,
' CellStride, LevelFactors), so every call must follow the assignments made just before it.
' WriteFactorReport flattens factor names and level captions into ExportGrid and prints that grid
' as a matrix.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class CrosstabBuilder
	
	''' <summary>
	''' Row factors come first with ActiveFactor 1, then column factors with ActiveFactor 2; each
	''' pass makes one table and one summary page.
	''' </summary>
	Private Sub BuildFactorTableWithSums()
		
		CalcContext.Depth = 1
		
		AutoReportModule.WriteSectionList(12, 15, BlockCount, Sections)
		
		ActiveFactor = 1
		
		For FactorPos = 1 To BreakParams(1).NumYVars
			
			' A clone goes into slot 1, so the later steps can work on it without altering the
			' entry in RowFactors.
			LevelFactors(1) = CType(RowFactors(FactorPos).Clone, Reporting.Factors.FactorType)
			
			ChartHelpers.PollForCancel()
			
			Initialize()
			
			' The stride is CalcContext.Flag plus StepSize here, while the unit-sum builders fix
			' it at 1.
			CellStride = CalcContext.Flag + StepSize
			
			PrintRowFactorTable()
			
			WriteSummaryPage()
			
		Next FactorPos
		
		ActiveFactor = 2
		
		For FactorPos = 1 To BreakParams(2).NumYVars
			
			LevelFactors(1) = CType(ColumnFactors(FactorPos).Clone, Reporting.Factors.FactorType)
			
			Initialize()
			
			CellStride = CalcContext.Flag + StepSize
			
			PrintColumnFactorTable()
			
			WriteSummaryPage()
			
		Next FactorPos
		
		' Every builder except AccumulateFactorSums ends by setting Anchored to this same value.
		GlobalSettings.CurrentSheetFormat.Anchored = 32000
		
	End Sub
	
	''' <summary>
	''' Follows the same order as BuildFactorTableWithSums, but with a stride of 1 and section pages
	''' in place of a summary page.
	''' </summary>
	Private Sub BuildFactorTableWithUnitSums()
		
		CalcContext.Depth = 1
		
		AutoReportModule.WriteSectionList(12, 15, BlockCount, Sections)
		
		ActiveFactor = 1
		
		For FactorPos = 1 To BreakParams(1).NumYVars
			
			LevelFactors(1) = CType(RowFactors(FactorPos).Clone, Reporting.Factors.FactorType)
			
			ChartHelpers.PollForCancel()
			
			Initialize()
			
			CellStride = 1
			
			PrintRowFactorTable()
			
			WriteSectionPages()
			
		Next FactorPos
		
		ActiveFactor = 2
		
		For FactorPos = 1 To BreakParams(2).NumYVars
			
			LevelFactors(1) = CType(ColumnFactors(FactorPos).Clone, Reporting.Factors.FactorType)
			
			Initialize()
			
			CellStride = 1
			
			PrintColumnFactorTable()
			
			WriteSectionPages()
			
		Next FactorPos
		
		GlobalSettings.CurrentSheetFormat.Anchored = 32000
		
	End Sub
	
	Private Sub BuildFactorTableWithUnitSumsCopy()
		
		CalcContext.Depth = 1
		
		AutoReportModule.WriteSectionList(12, 15, BlockCount, Sections)
		
		ActiveFactor = 1
		
		For FactorPos = 1 To BreakParams(1).NumYVars
			
			LevelFactors(1) = CType(RowFactors(FactorPos).Clone, Reporting.Factors.FactorType)
			
			ChartHelpers.PollForCancel()
			
			Initialize()
			
			CellStride = 1
			
			PrintRowFactorTable()
			
			WriteSectionPages()
			
		Next FactorPos
		
		ActiveFactor = 2
		
		For FactorPos = 1 To BreakParams(2).NumYVars
			
			LevelFactors(1) = CType(ColumnFactors(FactorPos).Clone, Reporting.Factors.FactorType)
			
			Initialize()
			
			CellStride = 1
			
			PrintColumnFactorTable()
			
			WriteSectionPages()
			
		Next FactorPos
		
		GlobalSettings.CurrentSheetFormat.Anchored = 32000
		
	End Sub
	
	''' <summary>
	''' Depth 2 nests the loops, so one table is built for each row and column pair; 3 row factors
	''' and 4 column factors give 12 tables.
	''' </summary>
	Private Sub BuildNestedFactorTable()
		
		CalcContext.Depth = 2
		
		AutoReportModule.WriteSectionList(12, 15, BlockCount, Sections)
		
		ActiveFactor = 1
		
		For PageIndex = 1 To BreakParams(1).NumYVars
			
			LevelFactors(1) = CType(RowFactors(PageIndex).Clone, Reporting.Factors.FactorType)
			
			ChartHelpers.PollForCancel()
			
			For LevelCount = 1 To BreakParams(2).NumYVars
				
				' Slot 2 holds the column factor, and slot 1 keeps the row factor set by the outer
				' loop.
				LevelFactors(2) = CType(ColumnFactors(LevelCount).Clone, Reporting.Factors.FactorType)
				
				BuildTable()
				
				PrintFullModelCells()
				
			Next LevelCount
			
		Next PageIndex
		
		GlobalSettings.CurrentSheetFormat.Anchored = 32000
		
	End Sub
	
	Private Sub BuildNestedFactorTableSimple()
		
		CalcContext.Depth = 2
		
		AutoReportModule.WriteSectionList(12, 15, BlockCount, Sections)
		
		ActiveFactor = 1
		
		For PageIndex = 1 To BreakParams(1).NumYVars
			
			LevelFactors(1) = CType(RowFactors(PageIndex).Clone, Reporting.Factors.FactorType)
			
			ChartHelpers.PollForCancel()
			
			For LevelCount = 1 To BreakParams(2).NumYVars
				
				LevelFactors(2) = CType(ColumnFactors(LevelCount).Clone, Reporting.Factors.FactorType)
				
				BuildTable()
				
			Next LevelCount
			
		Next PageIndex
		
		GlobalSettings.CurrentSheetFormat.Anchored = 32000
		
	End Sub
	
	Private Sub BuildNestedFactorTableCopy()
		
		CalcContext.Depth = 2
		
		AutoReportModule.WriteSectionList(12, 15, BlockCount, Sections)
		
		ActiveFactor = 1
		
		For PageIndex = 1 To BreakParams(1).NumYVars
			
			LevelFactors(1) = CType(RowFactors(PageIndex).Clone, Reporting.Factors.FactorType)
			
			ChartHelpers.PollForCancel()
			
			For LevelCount = 1 To BreakParams(2).NumYVars
				
				LevelFactors(2) = CType(ColumnFactors(LevelCount).Clone, Reporting.Factors.FactorType)
				
				BuildTable()
				
			Next LevelCount
			
		Next PageIndex
		
		GlobalSettings.CurrentSheetFormat.Anchored = 32000
		
	End Sub
	
	''' <summary>
	''' Only column factors are processed, and each table is passed to ComputeGrid instead of being
	''' written as a page.
	''' </summary>
	Private Sub AccumulateFactorSums()
		
		CalcContext.Depth = 1
		
		ActiveFactor = 1
		
		ActiveFactor = 2
		
		For FactorPos = 1 To BreakParams(2).NumYVars
			
			LevelFactors(1) = CType(ColumnFactors(FactorPos).Clone, Reporting.Factors.FactorType)
			
			Initialize()
			
			CellStride = CalcContext.Flag + StepSize
			
			PrintColumnFactorTable()
			
			ComputeGrid()
			
		Next FactorPos
		
	End Sub
	
	Private Sub WriteFactorReport()
		
		' MarginSize becomes the upper bound of the grid's first dimension and sets the printed
		' column count below.
		MarginSize = UBound(ExportGrid, 1)
		
		GlobalSettings.CurrentSheetFormat.ExtraRows = 8 + ExportColumn
		
		' OutputRow starts at -1, so the first increment writes to row 0.
		OutputRow = -1
		
		For RowIndex = 1 To BreakParams(1).NumBreakVars
			OutputRow = OutputRow + 1
			ExportGrid(OutputRow, 1) = Factors(RowIndex).VarName
		Next RowIndex
		
		OutputRow = OutputRow + 1
		' This single row comes right after the break-variable names.
		ExportGrid(OutputRow, 1) = OutputGrid(1, 0)
		
		For FactorIndex = 1 To FactorCount
			VarLabel = ProcDataHelpers.GetVarDisplayName(SelectedFactors(FactorIndex), BreakParams(1).VariableNames, 0)
			For RowIndex = 1 To LevelsTotal
				' Only levels with a negative stat code get a row. With 2 factors and 1 negative
				' code out of 3 levels, rows 3 and 4 are added after rows 0 to 2.
				If CalcContext.StatCodes(RowIndex) < 0 Then
					OutputRow = OutputRow + 1
					ExportGrid(OutputRow, 1) = CaptionsThird(RowIndex)
					' Column 0 holds the factor label and column 1 holds the level caption.
					ExportGrid(OutputRow, 0) = VarLabel
				End If
			Next RowIndex
		Next FactorIndex
		
		' Options are reset first, so no setting from an earlier print carries over to this
		' matrix.
		MatrixPrintHelpers.ResetPrintOptions(MatPrintSettings)
		
		MatPrintSettings.ColumnHeading = ""
		MatPrintSettings.SkipTotal = 1
		MatPrintSettings.SectionTitle = StringTable.ReadString(896255)
		MatPrintSettings.SectionTreeTitleAdd = HeaderInfo.Ptt.Line2b
		MatPrintSettings.Page = HeaderInfo.Ptt
		MatPrintSettings.RowsPerCell = 1
		MatPrintSettings.Dbl = ColumnHeaderCount
		MatPrintSettings.NumHeaders = 2
		MatPrintSettings.BoldHeaders = -1
		MatPrintSettings.UnderlineHeaders = -1
		MatPrintSettings.MatFormat = 1
		' SwitchRC is set below, so ExportColumn is given as the row count and MarginSize as the
		' column count.
		MatPrintSettings.NumRows = ExportColumn
		MatPrintSettings.NumColumns = MarginSize
		MatPrintSettings.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
		MatPrintSettings.MaxColumns = MarginSize + 1
		MatPrintSettings.UnderlineNextToLast = 0
		MatPrintSettings.LabelRuler = Rulers(8)
		MatPrintSettings.DataRuler = Rulers(7)
		MatPrintSettings.BoldRowLabels = 0
		MatPrintSettings.SwitchRC = 1
		
		AutoReportModule.PrintObjectMatrix(MatPrintSettings, ExportGrid, HeaderInfo, MatrixPrintHelpers.Defaults.Left)
		
		GlobalSettings.CurrentSheetFormat.Anchored = 32000
		
	End Sub
	
	Private Sub WriteFirstSectionLine()
		
		' Nothing is written when there are no header rows.
		If HeaderRowCount > 0 Then
			HeaderInfo.PictureSizeFlag = 12
			HeaderInfo.FirstSectionTitle = 1
			' The title is a fixed string table entry followed by the caption at ClassIndex.
			AutoReportModule.SyncState(HeaderRowCount, StringTable.ReadString(935230) & CaptionsSecond(ClassIndex), HeaderInfo.Ptt.Line2b, 32, 33, 5, ReportLines, BlockCount, FormatNames, Rulers, Sections, HeaderInfo)
		End If
		
	End Sub
	
End Class
End Namespace
