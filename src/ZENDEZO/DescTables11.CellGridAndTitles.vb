' Builds the cell grid and the table and section titles for the partial DescTables11 class.
' FillCellGrid flattens a block's cells into one grid column. Both title writers set ResultIndex
' to 0, let a render or text-building call raise it, and then pass the title text to
' AutoReportModule.SyncState along with the shared HeaderInfo, Captions, Rulers and SectionCount.
Imports Reporting
Imports Reporting.Constants
Imports Reporting.Reporting2

Namespace ZENDEZO
Partial Public NotInheritable Class DescTables11
    Dim HeaderInfo As HeType, ResultIndex As Integer, RowDim As Integer, Captions$()
    Dim Rulers() As RulerType, SectionCount As Integer
    Private Sub FillCellGrid(startIndex As Integer, ByRef cellGrid(,) As TableValue, ByRef tableBlock As Block)
        Dim i = 0, cellIndex As Integer
        ' Columns form the outer loop and rows the inner one, and i keeps counting across columns,
        ' so cellGrid needs MaxColumn*MaxRow rows starting at 1. For example, with startIndex 2,
        ' MaxPage 3 and MaxRow 2, each column reads cell indexes 2 and then 5.
        For x = 1 To tableBlock.MaxColumn
            cellIndex = startIndex
            For y = 1 To tableBlock.MaxRow
                i += 1
                cellGrid(i, 1) = tableBlock.Cells(cellIndex, x).Clone
                cellIndex += tableBlock.MaxPage
            Next
        Next
    End Sub
    Private Sub WriteTableTitle(ByRef tableBlock As Block, ByRef state As Constants.PanelState)
        If HasSecondaryRange = 0 And HasQuaternaryRange = 0 Then Exit Sub
        Dim s = ""
        Select Case state.TotalContents
            Case Enums._TableContents.Stats
                ' The suffix string is added only when the title does not already end with it, so
                ' it is never doubled.
                s = StringTable.ReadString(642732) & If(tableBlock.Title <> "", StringTable.ReadString(278327) & tableBlock.Title & If(Right(tableBlock.Title, 1) <> StringTable.ReadString(306723), StringTable.ReadString(306723), ""), "")
            Case Else
                s = StringTable.ReadString(642732) & If(tableBlock.Title <> "", StringTable.ReadString(278327) & tableBlock.Title, "")
        End Select
        ' ResultIndex is reset so that the check below sees only what RenderTable sets.
        ResultIndex = 0
        RenderTable(tableBlock, state, True)
        If ResultIndex > 0 Then
            ' A single result sets PictureSizeFlag to 12, and two or more set it to 0.
            If ResultIndex = 1 Then
                HeaderInfo.PictureSizeFlag = 12
            Else
                HeaderInfo.PictureSizeFlag = 0
            End If
            HeaderInfo.FirstSectionTitle = 1
            AutoReportModule.SyncState(ResultIndex, s, HeaderInfo.Ptt.Line2b, 32, 33, 1, ResultNames, SectionCount, Captions, Rulers, _sectionArray, HeaderInfo)
        End If
    End Sub
    Private Sub WriteSectionTitle(firstIndex As Integer, secondIndex As Integer, ByRef mainBlock As Block, ByRef subBlock As Block, ByRef state As Constants.PanelState)
        If HasPrimaryRange = 0 And HasTertiaryRange = 0 Then Exit Sub
        Dim text$ = ""
        ResultIndex = 0
        ' Any other value of Top leaves ResultIndex at 0, so no title is written.
        Select Case state.Top
            Case 0
                ResolveTableState(text, mainBlock, subBlock, state)
            Case 1
                BuildTableText(firstIndex, secondIndex, text, mainBlock, subBlock, state)
            Case 2
                BuildStatsText(firstIndex, secondIndex, text, mainBlock, subBlock, state)
        End Select
        If ResultIndex > 0 Then
            HeaderInfo.FirstSectionTitle = 1
            If ResultIndex = 1 Then
                HeaderInfo.PictureSizeFlag = 12
            Else
                HeaderInfo.PictureSizeFlag = 0
            End If
            AutoReportModule.SyncState(ResultIndex, text, HeaderInfo.Ptt.Line2b, 32, 33, 1, ResultNames, SectionCount, Captions, Rulers, _sectionArray, HeaderInfo)
        End If
    End Sub
End Class
End Namespace
