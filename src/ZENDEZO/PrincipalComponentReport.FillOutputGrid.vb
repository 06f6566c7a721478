' Builds the cell contents of a report grid for one of several report layouts and draws scatter
' plots for pairs of variables. FillOutputGrid allocates OutputGrid and calls GenerateHeadings.
' For each row it then writes a label into column 0 and fills columns 1 to ColumnCount from one of
' the class-level matrices, chosen by ReportType. ProcessPairs calls BuildScatterPlotWmf
' repeatedly and passes the current pair only through the class fields YVariableIndex and
' XVariableIndex, so those must be set before each call. Both methods poll for cancellation, and
' FillOutputGrid also logs progress to the notes box.
Imports Microsoft.VisualBasic

Namespace ZENDEZO
Partial Public NotInheritable Class PrincipalComponentReport

    Private Sub FillOutputGrid()
        'Generate the basic elements of the report
        Reporting.ChartHelpers.PollForCancel()

        'Allocate memory to the labels data values
        OutputGrid = New Object(RowCount + 1, ColumnCount + 1 - 1) {}
        GenerateHeadings()

        'Load variable names into matrix
        For CurrentRow = 1 To RowCount
            ' On every hundredth row (100, 200, ...) a progress line ending in the row number is
            ' appended and cancellation is polled, so large reports stay responsive without
            ' logging every row.
            If CurrentRow Mod 100 = 0 Then
                With ReportPanel
                    Reporting.StyleMapper.AppendLine(.RichTextBox_Notes, Reporting.StringTable.ReadString(1288984) & CurrentRow)
                    Reporting.ChartHelpers.PollForCancel()
                End With
            End If

            Select Case ReportType
                Case 1, 2, 4, 5, 6, 11, 12, 14, 15
                    CellText = Labels(CurrentRow)

                ' For this layout, column 1 of CodeMatrix holds an index into Labels; zero or a
                ' negative code leaves the row label blank, and the data columns read codes from
                ' one column further right (ColumnIndex + 1).
                Case 3 'Different Variables
                    If CodeMatrix(CurrentRow, 1) > 0 Then
                        CellText = Labels(CodeMatrix(CurrentRow, 1))
                    Else
                        CellText = ""
                    End If

                Case 7 'Transformations
                    ' When a variable is configured, the label is rendered through
                    ' GetStringArgument, and the raw label text is used if that yields an empty
                    ' string.
                    If Options.Value9.VarNo > 0 Then
                        Reporting.PlotRenderer3.GetStringArgument(RecordArray(CurrentRow).LabelText, RecordArray(CurrentRow).LabelText.ToString(), Options.Value9, CellText)

                        If CellText = "" Then CellText = RecordArray(CurrentRow).LabelText.ToString
                    Else
                        CellText = Format(RecordArray(CurrentRow).LabelText, "")
                    End If
            End Select
            ' Column 0 of each data row always receives the label chosen above, even for report
            ' types that fill no data cells.
            OutputGrid(CurrentRow + 1, 0) = CellText

            For ColumnIndex = 1 To ColumnCount

                Select Case ReportType
                    Case 1, 11
                        'Means Variables Listing
                        If Options.Code = 1 Then
                            If ReportType = 1 Then
                                OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = Reporting.ListSamples.FormatNumberValue(ValueMatrix(CurrentRow, ColumnIndex), Reporting.StringTable.ReadString(917582))
                            Else
                                If CurrentRow <> ColumnIndex Then
                                    OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = Reporting.ListSamples.BuildScaleBar(ValueMatrix(CurrentRow, ColumnIndex), 1, 20)
                                End If
                            End If
                        Else
                            OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = ValueMatrix(CurrentRow, ColumnIndex)
                        End If

                    Case 2 'Means Group Values
                        OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = Reporting.ListSamples.FormatNumberValue(ParamMatrixB(CurrentRow, ColumnIndex), Reporting.StringTable.ReadString(917582))

                    Case 3 'Different Means
                        If CodeMatrix(CurrentRow, ColumnIndex + 1) > 0 Then
                            OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = Labels(CodeMatrix(CurrentRow, ColumnIndex + 1))
                        End If

                    Case 4 'Means Mean Values
                        OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = Reporting.ListSamples.FormatNumberValue(MatrixC(CurrentRow, ColumnIndex), Reporting.StringTable.ReadString(917582))

                    Case 5, 15 ' Size,Standard Error
                        ' Columns up to Options.ColumnCount show a squared entry from MatrixA or
                        ' MatrixC, depending on Flag; for example 0.6 becomes 0.36. Any later
                        ' column repeats the row's ColumnScores value without squaring.
                        If ColumnIndex <= Options.ColumnCount Then
                            If Options.Flag = 0 Then
                                CellValue = MatrixA(CurrentRow, ColumnIndex)
                            Else
                                CellValue = MatrixC(CurrentRow, ColumnIndex)
                            End If
                            CellValue = CellValue ^ 2
                        Else
                            CellValue = ColumnScores(CurrentRow)
                        End If

                        If ReportType = 5 Then
                            OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = Reporting.ListSamples.FormatNumberValue(CellValue, Reporting.StringTable.ReadString(917582))
                        Else
                            'Standard Errors (Style 20)
                            OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = Reporting.ListSamples.BuildScaleBar(CellValue, 1, 20)
                        End If

                    Case 6 'Degrees of Freedom
                        OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = CoefficientMatrix(CurrentRow, ColumnIndex)

                    Case 7 'Transformations
                        ' The row's values are reloaded for every column. When Batch is nonzero,
                        ' the cell is left empty.
                        Reporting.ProcDataHelpers.LoadRowValuesOrBlank(RecordArray(CurrentRow).LabelText, Options.Index, ValueDefinitions, Data, Options.Batch)
                        If Options.Batch = 0 Then
                            For VariableIndex = 1 To Options.Index
                                ObsValues(VariableIndex) = CDbl(Data(ValueDefinitions(VariableIndex).VarNo))
                            Next
                            Score = Reporting.ClusterAnalysis.ComputeWeightedDifference(Options, ColumnIndex, ObsValues, MeanVector, StdErrors, CoefficientMatrix)
                            ' Scores are formatted by size: for example 42.5 uses the first format
                            ' string, 250 uses the second, and 12000 is stored as the raw number.
                            If Math.Abs(Score) < 100 Then
                                OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = Reporting.ListSamples.FormatNumberValue(Score, Reporting.StringTable.ReadString(935199))
                            ElseIf Math.Abs(Score) < 10000 Then
                                OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = Reporting.ListSamples.FormatNumberValue(Score, Reporting.StringTable.ReadString(933700))
                            Else
                                OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = Score
                            End If
                        End If

                    Case 12 'Means Standard Deviation
                        OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = Reporting.ListSamples.BuildScaleBar(ParamMatrixB(CurrentRow, ColumnIndex), 1, 20)

                    Case 14 'Confidence Intervals
                        OutputGrid(CurrentRow + 1, ColumnIndex + 1 - 1) = Reporting.ListSamples.BuildScaleBar(MatrixC(CurrentRow, ColumnIndex), 1, 20)

                    ' Other report types leave the data cells empty, so only the label column is
                    ' filled.
                    Case Else

                End Select
            Next
        Next
    End Sub

    Private Sub ProcessPairs(ByRef d As Reporting.RegressionModule.WmfNameType)
        ' With n label lines, each unordered pair with Y < X is plotted once; for n = 4 that gives
        ' six plots, (1,2), (1,3), (1,4), (2,3), (2,4) and (3,4), and SampleSize counts them as
        ' they are drawn.
        If LabelLineCount > 1 Then
            SampleSize = 0
            Total = LabelLineCount * (LabelLineCount + 1) / 2

            Reporting.ChartHelpers.PollForCancel()

            For YVariableIndex = 1 To LabelLineCount - 1
                For XVariableIndex = YVariableIndex + 1 To LabelLineCount
                    BuildScatterPlotWmf(d)
                    SampleSize += 1
                Next XVariableIndex
            Next YVariableIndex
        Else
            ' With one label line, or none, a single plot is drawn with both indices set to 1.
            YVariableIndex = 1
            XVariableIndex = 1
            BuildScatterPlotWmf(d)
        End If
    End Sub

End Class

End Namespace
