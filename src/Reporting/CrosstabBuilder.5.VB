Namespace Reporting
Partial Friend NotInheritable Class CrosstabBuilder
#Region "Dimensioned variables"


    Private Sub Initialize()

        ModelInfo.Row = 1
        StatisticsCalculator.PrepareDesign(ModelInfo, BreakParams(ActiveFactor), RowCount, LevelFactors, FactorIndexes, LevelCodes,
         HeaderGrid, DataVars, 1)

        CalcContext.Columns = ModelInfo.Layer
        CalcContext.Counts(1) = 0

        FirstHasMissing = 0
        HasSecondMissing = 0
        If CalcContext.Offset = 0 Then
            If LevelFactors(1).HasMissing Then CalcContext.Counts(1) = 1
        End If

    End Sub

    Private Sub WriteCellValue()
        Select Case ClassIndex
            Case 1
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).LineWeight, FormatStrings(ClassIndex))
            Case 2
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).MarkerSize, FormatStrings(ClassIndex))
            Case 3
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Font, FormatStrings(ClassIndex))
            Case 4
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Brush, FormatStrings(ClassIndex))
            Case 5
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Background, FormatStrings(ClassIndex))
            Case 6
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Palette, FormatStrings(ClassIndex))
            Case 7
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Pen, FormatStrings(ClassIndex))
            Case 8
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Foreground, FormatStrings(ClassIndex))
            Case 9
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Border, FormatStrings(ClassIndex))
            Case 10
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Shadow, FormatStrings(ClassIndex))
            Case 11
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Highlight, FormatStrings(ClassIndex))
            Case 12
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Theme, FormatStrings(ClassIndex))
            Case 13
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Legend, FormatStrings(ClassIndex))
            Case 14
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Axis, FormatStrings(ClassIndex))
            Case 15
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Grid, FormatStrings(ClassIndex))
            Case 16
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).TickLabel, FormatStrings(ClassIndex))
            Case 17
                OutputGrid(MissingCount + 1, RowLevel) = ListSamples.FormatNumberValue(CellStore(CurrentRow, RowCursor, RowLevel).Marker, FormatStrings(ClassIndex))
        End Select
    End Sub

    Private Function CountNegatives() As Integer

        Select Case ProcedureType
            Case 0, 3, 4, 8
                CountNegatives = 1
            Case 5
                CountNegatives = FactorCount
            Case Else

                CountNegatives = 0
                For ClassIndex = 1 To LevelsTotal
                    If CalcContext.Indices(ClassIndex) < 0 Then
                        CountNegatives = CountNegatives + 1
                    End If
                Next ClassIndex
        End Select
        CountNegatives = 1
        Return CountNegatives

    End Function

    Private Sub BuildRowLabels()

        Select Case ProcedureType
            Case 0, 3, 4, 8
                MatPrintExtra.NumRowLabels = 0

            Case 5
                MatPrintExtra.NumRowLabels = FactorCount
                ReDim MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels)
                For i = 1 To FactorCount
                    MatPrintExtra.RowLabels(i) = ProcDataHelpers.GetVarDisplayName(SelectedFactors(i), BreakParams(1).VariableNames, 0)
                Next i

            Case Else
                MatPrintExtra.NumRowLabels = 0
                ReDim MatPrintExtra.RowLabels(LevelsTotal)
                For ClassIndex = 1 To LevelsTotal
                    If CalcContext.Indices(ClassIndex) < 0 Then
                        MatPrintExtra.NumRowLabels = MatPrintExtra.NumRowLabels + 1
                        If DimensionCount = 0 Then
                            MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels) = CaptionsFirst(ClassIndex)
                        Else
                            MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels) = CaptionsThird(ClassIndex)
                        End If
                    End If
                Next ClassIndex
                ReDim Preserve MatPrintExtra.RowLabels(MatPrintExtra.NumRowLabels)

        End Select

    End Sub


    Private Sub ConfigurePrint()

        MatPrintSettings.SkipTotal = 1
        MatPrintSettings.Page = HeaderInfo.Ptt
        MatPrintSettings.Dbl = ColumnHeaderCount

        Select Case ActiveFactor
            Case 1
                MatPrintSettings.ColumnHeading = ProcDataHelpers.GetVarDisplayName(LevelFactors(1), BreakParams(1).VariableNames, 0)
                If BreakParams(1).ValueLabels = 0 Then
                    MatPrintSettings.NumHeaders = 1
                Else
                    MatPrintSettings.NumHeaders = 2
                End If
            Case 2
                MatPrintSettings.ColumnHeading = StringTable.ReadString(145225)
                If BreakParams(1).VariableNames = 0 Then
                    MatPrintSettings.NumHeaders = 1
                Else
                    MatPrintSettings.NumHeaders = 2
                End If
        End Select

        MatPrintSettings.BoldHeaders = -1
        MatPrintSettings.UnderlineHeaders = -1
        MatPrintSettings.NumRows = CellsTotal
        MatPrintSettings.NumColumns = RowsTotal
        MatPrintSettings.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
        MatPrintSettings.MaxColumns = Rulers(8).NumItems - 1
        MatPrintSettings.LabelRuler = Rulers(8)
        MatPrintSettings.DataRuler = Rulers(7)

    End Sub

#End Region

End Class
End Namespace
