' Builds three printable matrix tables for the Prop2Inference2014 report: a one-grid statistics
' summary, a single chart grid picked by interval type, and a cross-tab that stacks one grid for
' each enabled interval option. Each method fills a local MatrixPrintHelpers.MatrixSource in the
' same order: layout settings copied from _crossTab, headings and group labels from _choiceFlags,
' cell data from the class's fill or export methods, and then footers. It then passes the source
' with _exportOptions to MatrixPrintHelpers.FillPrintSettings. All fixed text is read from
' StringTable by numeric ID.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Prop2Inference2014

  ''' <summary>
  ''' Produces a single four-column grid of statistics, with a footer about group 1 and, depending
  ''' on FailureOrder, a second footer that quotes the failure value.
  ''' </summary>
  Private Sub BuildSummaryTable()
    Dim D As MatrixPrintHelpers.MatrixSource
    D.SetBoldFlags(True, True)
    D.SectionTitle2 = StringTable.ReadString(732717)
    D.SectionTreeTitle = _crossTab.SectionAddLong
    D.HeaderStyle = _crossTab.BreakParams(1).ValueLabels 'Variable Name
    D.Justify = _crossTab.ColumnJustifyType 'Justify
    D.WidthMode = _crossTab.ColumnWidthType 'Width
    D.CustomWidthSpec = _crossTab.CustomColumnWidthString 'Custom Width String
    ' HeaderFlag is fixed at 1 here, while the chart and cross-tab tables take it from
    ' _crossTab.SplitColumnHeadings.
    D.HeaderFlag = 1
    D.DoubleSpaced = False
    D.ShowTotal = False

    D.HeadingText = _choiceFlags.TableHeading
    D.RowHeading = _choiceFlags.RowHeadingLabel

    ' Sized as one grid with two header rows and four columns, which matches the HeaderRow(1..2)
    ' and ColumnHeaders(1..4) assignments that follow.
    D.Resize(1, 2, 4)

    D.HeaderRow(1) = _choiceFlags.HeaderLabel1
    D.HeaderRow(2) = _choiceFlags.HeaderLabel2

    D.ColumnHeaders(1) = _choiceFlags.Group1Label & StringTable.ReadString(941105)
    D.ColumnHeaders(2) = _choiceFlags.Group2Label & StringTable.ReadString(941105)
    D.ColumnHeaders(3) = StringTable.ReadString(953032)
    D.ColumnHeaders(4) = StringTable.ReadString(1294651)

    FillStatisticCells(D.CellGrids(1).Cells)

    ' Footers are addressed from index 1 through FooterCount, so slot 0 of the array is left
    ' unused.
    D.FooterCount = 1
    ReDim D.Footers(1)

    ' InStr returns the 1-based position of the match, or 0 when there is none, so any nonzero
    ' position selects the first wording. For example, a label that lacks the searched text gives
    ' 0 and takes the Else footer.
    If InStr(_choiceFlags.Group1Label, StringTable.ReadString(50523)) Then
      D.Footers(D.FooterCount) = StringTable.ReadString(1294674) & _choiceFlags.Group1Label & StringTable.ReadString(1294707)
    Else
      D.Footers(D.FooterCount) = StringTable.ReadString(1294726) & _choiceFlags.Group1Label & StringTable.ReadString(1294757)
    End If

    ' When FailureOrder is positive, the array grows by one slot. Only the values 1 and 2 fill
    ' that slot; a larger value raises the count but leaves the new footer unset.
    If _choiceFlags.FailureOrder > 0 Then
      D.FooterCount = D.FooterCount + 1
      ' Preserve keeps the group footer that was already written at index 1.
      ReDim Preserve D.Footers(D.FooterCount)
      Select Case _choiceFlags.FailureOrder
        Case 1
          D.Footers(D.FooterCount) = StringTable.ReadString(1294774) & ListSamples.Quote(CStr(_choiceFlags.FailureValue), False) & StringTable.ReadString(1294843) 'Failure refers to the first value
        Case 2
          D.Footers(D.FooterCount) = StringTable.ReadString(1294774) & ListSamples.Quote(CStr(_choiceFlags.FailureValue), False) & StringTable.ReadString(1294892) 'Failure refers to the second value
      End Select
    End If

    MatrixPrintHelpers.FillPrintSettings(D, _exportOptions)

  End Sub

  ''' <summary>
  ''' intervalType 0 to 3 selects both the section title and the export routine, in the same order
  ''' as ShowInterval1 to ShowInterval4 in BuildCrossTabTable. Any other value leaves the title
  ''' unset and the grid unfilled.
  ''' </summary>
  Private Sub BuildChartTable(ByVal intervalType As Integer)
    Dim D As MatrixPrintHelpers.MatrixSource
    D.SetBoldFlags(True, True)
    Select Case intervalType
      Case 0
        D.SectionTitle2 = StringTable.ReadString(677583)
      Case 1
        D.SectionTitle2 = StringTable.ReadString(677608)
      Case 2
        D.SectionTitle2 = StringTable.ReadString(677651)
      Case 3
        D.SectionTitle2 = StringTable.ReadString(677991)
    End Select

    D.SectionTreeTitle = _crossTab.SectionAddLong
    D.HeaderStyle = _crossTab.BreakParams(1).ValueLabels 'Variable Name
    D.Justify = _crossTab.ColumnJustifyType 'Justification for left column
    D.WidthMode = _crossTab.ColumnWidthType 'Column Width Type
    D.CustomWidthSpec = _crossTab.CustomColumnWidthString 'Custom Width String
    D.HeaderFlag = _crossTab.SplitColumnHeadings 'Split column headings
    D.DoubleSpaced = False

    D.HeadingText = _choiceFlags.TableHeading
    D.RowHeading = _choiceFlags.RowHeadingLabel

    ' One grid with two header rows and two columns, one column for each group label.
    D.Resize(1, 2, 2)

    D.HeaderRow(1) = _choiceFlags.HeaderLabel1
    D.HeaderRow(2) = _choiceFlags.HeaderLabel2

    D.ColumnHeaders(1) = _choiceFlags.Group1Label
    D.ColumnHeaders(2) = _choiceFlags.Group2Label

    Select Case intervalType
      Case 0
        ExportValues(D.CellGrids(1).Cells, D.CellGrids(1).CornerValue, D.CellGrids(1).RowValues, D.CellGrids(1).ColumnValues, True)
      Case 1
        ExportGroupPercentagesB(D.CellGrids(1).Cells, D.CellGrids(1).CornerValue, D.CellGrids(1).RowValues, D.CellGrids(1).ColumnValues, True)
      Case 2
        ExportGroupPercentagesC(D.CellGrids(1).Cells, D.CellGrids(1).CornerValue, D.CellGrids(1).RowValues, D.CellGrids(1).ColumnValues, True)
      Case 3
        ExportPercentages(D.CellGrids(1).Cells, D.CellGrids(1).CornerValue, D.CellGrids(1).RowValues, D.CellGrids(1).ColumnValues, True)
    End Select

    ' No group footer is written here, so the failure note, when present, is the only footer and
    ' goes at index 1.
    If _choiceFlags.FailureOrder > 0 Then
      D.FooterCount = 1
      ReDim D.Footers(D.FooterCount)
      Select Case _choiceFlags.FailureOrder
        Case 1
          D.Footers(1) = StringTable.ReadString(1294774) & ListSamples.Quote(CStr(_choiceFlags.FailureValue), False) & StringTable.ReadString(1294843) 'Failure refers to the first value
        Case 2
          D.Footers(1) = StringTable.ReadString(1294774) & ListSamples.Quote(CStr(_choiceFlags.FailureValue), False) & StringTable.ReadString(1294892) 'Failure refers to the second value
      End Select
    End If

    MatrixPrintHelpers.FillPrintSettings(D, _exportOptions)

  End Sub

  ''' <summary>
  ''' Counts the enabled interval options, then fills one grid and one row label for each, in the
  ''' fixed order 1 to 4. With only ShowInterval1 and ShowInterval3 on, I = 2: grid 1 is filled by
  ''' ExportValues and labelled with string 623568, and grid 2 by ExportGroupPercentagesC with
  ''' string 1108932.
  ''' </summary>
  Private Sub BuildCrossTabTable()
    Dim D As MatrixPrintHelpers.MatrixSource
    Dim I As Integer
    D.SetBoldFlags(True, True)
    D.SectionTitle2 = StringTable.ReadString(893367)
    D.SectionTreeTitle = _crossTab.SectionAddLong
    D.HeaderStyle = _crossTab.BreakParams(1).ValueLabels 'Variable Name
    D.Justify = _crossTab.ColumnJustifyType 'Justification for left column
    D.WidthMode = _crossTab.ColumnWidthType 'Column Width Type
    D.CustomWidthSpec = _crossTab.CustomColumnWidthString 'Custom Width String
    D.HeaderFlag = _crossTab.SplitColumnHeadings 'Split column headings
    ' This is the only table of the three that is double-spaced.
    D.DoubleSpaced = True
    D.HeadingText = _choiceFlags.TableHeading
    D.RowHeading = _choiceFlags.RowHeadingLabel

    If _choiceFlags.ShowInterval1 Then
      I = I + 1
    End If
    If _choiceFlags.ShowInterval2 Then
      I = I + 1
    End If
    If _choiceFlags.ShowInterval3 Then
      I = I + 1
    End If
    If _choiceFlags.ShowInterval4 Then
      I = I + 1
    End If
    ' With no option enabled, the method returns before FillPrintSettings, so no table is
    ' produced.
    If I = 0 Then
      Exit Sub
    End If

    D.Resize(I, 2, 2)

    D.HeaderRow(1) = _choiceFlags.HeaderLabel1
    D.HeaderRow(2) = _choiceFlags.HeaderLabel2

    D.ColumnHeaders(1) = _choiceFlags.Group1Label
    D.ColumnHeaders(2) = _choiceFlags.Group2Label

    Dim J As Integer
    Dim PHeading As String

    PHeading = StringTable.ReadString(29421)
    If _hideTitle Then
      PHeading = ""
    End If

    ' J advances only for enabled options, which keeps the grids packed from index 1 with no gaps
    ' for disabled ones.
    If _choiceFlags.ShowInterval1 Then
      J = J + 1
      ExportValues(D.CellGrids(J).Cells, D.CellGrids(J).CornerValue, D.CellGrids(J).RowValues, D.CellGrids(J).ColumnValues, True)
    End If
    If _choiceFlags.ShowInterval2 Then
      J = J + 1
      ExportGroupPercentagesB(D.CellGrids(J).Cells, D.CellGrids(J).CornerValue, D.CellGrids(J).RowValues, D.CellGrids(J).ColumnValues, True)
    End If
    If _choiceFlags.ShowInterval3 Then
      J = J + 1
      ExportGroupPercentagesC(D.CellGrids(J).Cells, D.CellGrids(J).CornerValue, D.CellGrids(J).RowValues, D.CellGrids(J).ColumnValues, True)
    End If
    If _choiceFlags.ShowInterval4 Then
      J = J + 1
      ExportPercentages(D.CellGrids(J).Cells, D.CellGrids(J).CornerValue, D.CellGrids(J).RowValues, D.CellGrids(J).ColumnValues, True)
    End If

    ' J restarts at 0 so that each row label lands at the same index as its grid. The flag checks
    ' below must stay in the same order as the export calls above.
    J = 0
    ' The label array is sized from TableCount after Resize(I, …) and filled from index 1.
    ReDim D.RowLabelSource(D.TableCount)
    If _choiceFlags.ShowInterval1 Then
      J = J + 1
      D.RowLabelSource(J) = StringTable.ReadString(623568)
    End If
    If _choiceFlags.ShowInterval2 Then
      J = J + 1
      D.RowLabelSource(J) = StringTable.ReadString(1108907)
    End If
    If _choiceFlags.ShowInterval3 Then
      J = J + 1
      D.RowLabelSource(J) = StringTable.ReadString(1108932)
    End If
    If _choiceFlags.ShowInterval4 Then
      J = J + 1
      D.RowLabelSource(J) = StringTable.ReadString(974556)
    End If

    If _choiceFlags.FailureOrder > 0 Then
      D.FooterCount = 1
      ReDim D.Footers(D.FooterCount)
      Select Case _choiceFlags.FailureOrder
        Case 1
          D.Footers(1) = StringTable.ReadString(1294774) & ListSamples.Quote(CStr(_choiceFlags.FailureValue), False) & StringTable.ReadString(1294843) 'Failure refers to the first value
        Case 2
          D.Footers(1) = StringTable.ReadString(1294774) & ListSamples.Quote(CStr(_choiceFlags.FailureValue), False) & StringTable.ReadString(1294892) 'Failure refers to the second value
      End Select
    End If

    ' Settings are handed off only after every grid, label and footer has been filled.
    MatrixPrintHelpers.FillPrintSettings(D, _exportOptions)

  End Sub

End Class
End Namespace
