' Builds a box plot from the cross-tabulation and drives report generation over every row and
' column factor. GenerateReport sets ActiveFactor, loads each factor into LevelFactors(1),
' rebuilds the table and writes a summary page. FillOutputTable sizes the output from the class's
' row and cell totals and takes labels from OutputGrid. It reads one numeric attribute per cell
' from CellStore and hands the matrix, labels and titles to BarChartRenderer. Both methods work
' through shared class fields, so the table fields must be filled before FillOutputTable runs.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Friend NotInheritable Class CrosstabBuilder

#Region "Box Plot Specific"
    Private Sub FillOutputTable()
        'Box Plot specific
        Dim plotRow As Integer
        Dim plotData(,) As Double
        Dim rowLabels() As String
        Dim columnLabels() As String
        Dim text As String

        ' With ModeFlag zero the output size depends on ProcedureType; any other ModeFlag uses the
        ' full row and cell totals unchanged.
        If ModeFlag = 0 Then
            Select Case ProcedureType
                Case 3, 4
                    ' in box plot one byvar per plot
                    If ExtraRowCount > 0 Then
                        OutRows = RowsTotal - ExtraCount
                        OutColumns = CellsTotal - ModeFlag
                    Else
                        OutRows = RowsTotal - ModeFlag
                        OutColumns = CellsTotal - ExtraCount
                    End If
                Case 7
                    OutRows = RowsTotal - ExtraCount
                    OutColumns = CellsTotal - ExtraCount
            End Select
        Else
            OutRows = RowsTotal
            OutColumns = CellsTotal
        End If

        ' ResultGrid is sized from the output counts before the header checks, so the size holds
        ' even when the method exits early below.
        ReDim ResultGrid(OutColumns, OutRows)

        ' An empty corner or header cell is treated as a missing header level; VB string
        ' comparison also counts a Nothing entry as empty.
        If OutputGrid(1, 1) = "" Then
            HasEmptyCorner = 1 ' number of headers in columns
        Else
            HasEmptyCorner = 0
        End If
        If OutputGrid(2, 0) = "" Then
            HasEmptyHeader = 1 ' number of headers in rows
        Else
            HasEmptyHeader = 0
        End If
        ' If the header levels leave no data rows or columns, no plot is built.
        If OutRows - HasEmptyCorner < 1 Then Exit Sub
        If OutColumns - HasEmptyHeader < 1 Then Exit Sub

        StartRowOut = 1 + HasEmptyHeader
        StartCol = 1 + HasEmptyCorner
        ' For example, OutRows 5, OutColumns 4, HasEmptyCorner 1 and HasEmptyHeader 0 give (5 - 1)
        ' * (4 - 0) = 16 cells.
        ResultCellCount = (OutRows - HasEmptyCorner) * (OutColumns - HasEmptyHeader)

        ReDim plotData(OutRows, OutColumns)
        ReDim rowLabels(OutRows)
        ReDim columnLabels(OutColumns)

        plotRow = 0
        ' Row labels are numbered from 1: with StartCol 2 and OutRows 5, rowLabels(1) to
        ' rowLabels(4) are filled. The two OutputGrid label columns are joined with a StringTable
        ' string when the first is present.
        For RowIndex = StartCol To OutRows
            plotRow = plotRow + 1
            If OutputGrid(0, RowIndex) IsNot Nothing Then
                rowLabels(plotRow) = Trim(OutputGrid(0, RowIndex) & StringTable.ReadString(50523) & OutputGrid(1, RowIndex))
            Else
                rowLabels(plotRow) = OutputGrid(1, RowIndex)
            End If
        Next
        ItemCounter = 0
        For RowIndex = StartCol To OutColumns
            ItemCounter = ItemCounter + 1
            columnLabels(ItemCounter) = OutputGrid(RowIndex + 1, 0)
        Next
        plotRow = 0
        ' Only non-Nothing cells advance ItemCounter, so each plot row's values are packed from
        ' position 1 with no gaps. A missing cell shifts later values one place left.
        For RowPosition = StartCol To OutRows
            plotRow = plotRow + 1
            ItemCounter = 0
            For ColumnIndex = StartRowOut To OutColumns
                CurrentCell = Nothing
                ' ClassIndex picks which single attribute of each CellStore entry becomes the
                ' plotted value. Any index without a case leaves every cell Nothing, and plotData
                ' stays all zero.
                Select Case ClassIndex
                    Case 1
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).LineWeight
                    Case 2
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).MarkerSize
                    Case 3
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Font
                    Case 4
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Brush
                    Case 5
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Background
                    Case 7
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Pen
                    Case 8
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Foreground
                    Case 9
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Border
                    Case 10
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Shadow
                    Case 11
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Highlight
                    Case 6
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Palette
                    Case 12
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Theme
                    Case 13
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Legend
                    Case 14
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Axis
                    Case 15
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Grid
                    Case 16
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).TickLabel
                    Case 17
                        CurrentCell = CellStore(CurrentRow, ColumnIndex, RowPosition).Marker
                End Select
                If CurrentCell IsNot Nothing Then
                    ItemCounter = ItemCounter + 1
                    plotData(plotRow, ItemCounter) = CDbl(CurrentCell)
                End If
            Next
        Next

        ' Plot Label(s) (if any) - not else-if!
        CellLabel = CaptionsFirst(ClassIndex)
        ' For ProcedureType 7 the cell label also names the selected factor's variable.
        If (ProcedureType = 7) Then
            CellLabel = CellLabel & StringTable.ReadString(50523) & SelectedFactors(FactorIndex).VarName
        End If

        'angle labels (groupings)
        'first column labeling
        If ActiveFactor = 1 Then
            ' ActiveFactor 1 is the row-factor pass in GenerateReport and 2 is the column-factor
            ' pass. The two passes swap which label goes to NotesText and which to RowLabelText.
            Select Case ProcedureType
                Case 7
                    NotesText = ProcDataHelpers.GetVarDisplayName(LevelFactors(2), BreakParams(1).VariableNames, 0)
                Case 3, 4
                    NotesText = StringTable.ReadString(145225)
            End Select
            'first row labeling
            RowLabelText = ProcDataHelpers.GetVarDisplayName(LevelFactors(1), BreakParams(1).VariableNames, 0)
        Else
            Select Case ProcedureType
                Case 7
                    RowLabelText = ProcDataHelpers.GetVarDisplayName(LevelFactors(2), BreakParams(1).VariableNames, 0)
                Case 3, 4
                    RowLabelText = StringTable.ReadString(145225)
            End Select
            NotesText = ProcDataHelpers.GetVarDisplayName(LevelFactors(1), BreakParams(1).VariableNames, 0)
        End If

        'rotated panel parameter
        ColumnIndex = CInt(PanelObjects(118).V(0))

        text = ""

        ' ColumnIndex now holds the rotated-panel setting from PanelObjects(118). When it is 1,
        ' the angle label comes from the header line if that is non-empty, otherwise from the
        ' active form's grouping when grouping by values is on. In every other case text stays
        ' empty.
        If ColumnIndex = 1 Then 'angle labels for box plot
            If HeaderInfo.Ptt.Line2b <> "" Then
                text = HeaderInfo.Ptt.Line2b
            ElseIf AppHost.Forms.GetActiveForm().GroupSettings.Active > 0 And AppHost.Forms.GetActiveForm().GroupSettings.GroupByValuesUsed Then
                text = CellClassifier.FormatFactorLabel(AppHost.Forms.GetActiveForm().GroupSettings.GroupIndex, AppHost.Forms.GetActiveForm().GroupSettings.Bp, AppHost.Forms.GetActiveForm().GroupSettings.Break, AppHost.Forms.GetActiveForm().GroupSettings.BreakValues, BreakParams(1).VariableNames, BreakParams(1).ValueLabels, True)
            End If
        End If

        ' ForTTFactor stays 0 unless procedure 3 or 4 has exactly one factor, or the procedure is
        ' 7.
        Dim ForTTFactor As Integer
        ForTTFactor = 0
        Select Case ProcedureType
            Case 3, 4
                If FactorCount = 1 Then ForTTFactor = SelectedFactors(FactorPos).Var.VarNo
            Case 7
                ForTTFactor = SelectedFactors(FactorIndex).Var.VarNo
        End Select

        ' The combined title joins CellLabel, RowLabelText and NotesText with two StringTable
        ' strings.
        BarChartRenderer.InitTwoWayData(OutRows, OutColumns, plotData, rowLabels, columnLabels, RowLabelText, CellLabel, NotesText, CellLabel & StringTable.ReadString(278327) & RowLabelText & StringTable.ReadString(536190) & NotesText, text, BoxPlotData, ForTTFactor)

        BarChartRenderer.ShowPlotEditor(50, 0, ResultCellCount, BoxPlotData, HeaderRowCount, ReportLines, PanelObjects(84).V(0), CInt(PanelObjects(85).V(0)), ParentPanel, NeedsRefresh)
        ' The flag is cleared once the editor has received it, so only the first call after it is
        ' set passes True.
        NeedsRefresh = False
    End Sub

    ''' <summary>
    ''' Runs two passes, first over the Y variables of BreakParams(1), then over those of
    ''' BreakParams(2). Each pass writes one summary page per factor.
    ''' </summary>
    Private Sub GenerateReport()

        CalcContext.Depth = 1
        AutoReportModule.WriteSectionList(12, 15, BlockCount, Sections)

        ' ActiveFactor must be set before the loop because FillOutputTable reads it to choose the
        ' axis labels.
        ActiveFactor = 1
        For FactorPos = 1 To BreakParams(1).NumYVars
            LevelFactors(1) = RowFactors(FactorPos).Clone
            ChartHelpers.PollForCancel()
            Initialize()
            ' CellStride is computed after Initialize, from CalcContext.Flag plus StepSize, for
            ' each factor.
            CellStride = CalcContext.Flag + StepSize
            BuildRowFactorTable()
            WriteSummaryPage()
        Next

        ' The column-factor pass mirrors the row pass but builds the table with
        ' BuildColumnFactorTable.
        ActiveFactor = 2
        For FactorPos = 1 To BreakParams(2).NumYVars
            LevelFactors(1) = ColumnFactors(FactorPos).Clone
            Initialize()
            CellStride = CalcContext.Flag + StepSize
            BuildColumnFactorTable()
            WriteSummaryPage()
        Next
        GlobalSettings.CurrentSheetFormat.Anchored = 32000
    End Sub
#End Region

End Class
End Namespace
