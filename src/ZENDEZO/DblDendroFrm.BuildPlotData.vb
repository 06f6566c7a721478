' Generates a sample table and two dendrogram clusterings for the double dendrogram form.
' BuildPlotData sets up one DblDendro1Type template with fixed settings and a single group. It
' fills a ClusterData table with generated values whose pattern depends on
' DendroInput.SPL.PlotSubType. It then clones the template into RowDendro and VariableDendro, and
' feeds both the same table through the AxisScaling2 stages: load, distances, links and cluster
' assignment. Each stage runs on both clones before the next stage starts.
Imports RENLEVO1
Imports Reporting
Imports Reporting.AnalysisModels
Imports Reporting.PlotStructures

Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits Form

    Private Sub BuildPlotData()
        Dim Count As Integer = 0
        ' A one-element array holds the template, so it can be passed to InitPercentileArrays
        ' together with Count.
        Dim Dendro1Type(0) As DblDendro1Type
        DendroInput.SPL.Labels.LoadLabels()
        Dim Data As ClusterData
        AxisScaling2.InitPercentileArrays(Count, Dendro1Type)

        Dendro1Type(0).LinkType = 4
        Dendro1Type(0).DistanceType = 0
        Dendro1Type(0).ScaleType = 3
        Dendro1Type(0).NumSteps = 100
        Dendro1Type(0).Scaling = 1

        Dendro1Type(0).NumVars = _dendroStructure.Extents.NumVars

        Data.ColTotal = Dendro1Type(0).NumVars
        Dendro1Type(0).NumRows = _dendroStructure.Extents.NumRows

        Data.RowTotal = Dendro1Type(0).NumRows

        ' MinRows is set to the full row count taken from the extents.
        Dendro1Type(0).MinRows = Data.RowTotal

        Dendro1Type(0).NumGroups = 1
        ' ReDim to NumGroups gives indices 0 to NumGroups, and the loops start at 1, so slot 0
        ' stays unused; Group, ColHeads and RowHeads follow the same 1-based pattern.
        ReDim Dendro1Type(0).GroupName(Dendro1Type(0).NumGroups)
        Dim GroupCount As Integer
        For GroupCount = 1 To Dendro1Type(0).NumGroups
            Dendro1Type(0).GroupName(GroupCount) = StringTable.ReadString(62041) & GroupCount
        Next
        ReDim Dendro1Type(0).Group(Data.RowTotal)
        Dim RowCount As Integer
        For RowCount = 1 To Data.RowTotal
            Dendro1Type(0).Group(RowCount) = 1 'All one group
        Next

        ReDim Data.ColHeads(Data.ColTotal)
        ReDim Data.RowHeads(Data.RowTotal)
        ' Cells is indexed (column, row). Column 0 receives each row's number in the loops below,
        ' and columns 1 to ColTotal hold the values.
        ReDim Data.Cells(Data.ColTotal, Data.RowTotal)
        'Fill in Data array
        Dim VarCount As Integer

        Select Case DendroInput.SPL.PlotSubType
            Case 0 'Heat Map
                For VarCount = 1 To Data.ColTotal
                    Data.ColHeads(VarCount) = StringTable.ReadString(149670) & VarCount
                Next
            Case 1, 2
                For VarCount = 1 To Data.ColTotal
                    Data.ColHeads(VarCount) = StringTable.ReadString(149670) & VarCount
                Next
        End Select

        Dim Min, Max As Double

        ' Any PlotSubType other than 0, 1 or 2 leaves every head unset and every cell at its
        ' default.
        Select Case DendroInput.SPL.PlotSubType
            Case 0 'Heat Map
                For RowCount = 1 To Data.RowTotal
                    Data.RowHeads(RowCount) = StringTable.ReadString(149689) & RowCount
                    Data.Cells(0, RowCount) = RowCount
                    For VarCount = 1 To Data.ColTotal
                        ' The cell where the row index equals the column index gets a fixed value
                        ' instead of a random one: about the most negative Double for the heat map
                        ' and 1.0 for the other subtypes. Rows beyond ColTotal have no such cell.
                        If RowCount = VarCount Then
                            Data.Cells(RowCount, VarCount) = -1.7E+308
                        Else
                            'Set min and max random values
                            If (RowScaleType = 1 Or VarScaleType = 1 And RowScaleType = 0) Then 'Z scores or standardized
                                Min = -3
                                Max = 3
                            ElseIf (RowScaleType = 2 Or VarScaleType = 2 And RowScaleType = 0) Then 'option 0 to 1
                                Min = 0
                                Max = 1
                            Else
                                Min = 5
                                Max = 95
                            End If

                            ' Each column draws from its own band of the Min to Max range. For
                            ' example, with Min 5, Max 95 and 3 columns, column 1 draws from 5 to
                            ' 35, column 2 from 35 to 65 and column 3 from 65 to 95, so values
                            ' rise with the column index.
                            Data.Cells(VarCount, RowCount) = CDbl(PlotFormFactory.GenerateRandomValue(Min + (VarCount - 1) * (Max - Min) / Data.ColTotal, Min + VarCount * (Max - Min) / Data.ColTotal, False))
                        End If
                    Next
                Next
            Case 1
                For RowCount = 1 To Data.RowTotal
                    ' In subtypes 1 and 2, the row heads use the same string as the column heads,
                    ' so rows and columns are labelled alike.
                    Data.RowHeads(RowCount) = StringTable.ReadString(149670) & RowCount
                    Data.Cells(0, RowCount) = RowCount
                    For VarCount = 1 To Data.ColTotal
                        If RowCount = VarCount Then
                            Data.Cells(RowCount, VarCount) = 1.0
                        Else
                            Min = -1.0 'min of random number
                            Max = 1.0 'max of random number
                            ' With 4 columns, the bands here are 0.5 wide: column 1 spans -1 to
                            ' -0.5 and column 4 spans 0.5 to 1.
                            Data.Cells(VarCount, RowCount) = CDbl(PlotFormFactory.GenerateRandomValue(Min + (VarCount - 1) * (Max - Min) / Data.ColTotal, Min + VarCount * (Max - Min) / Data.ColTotal, False))
                        End If
                    Next
                Next
            Case 2
                For RowCount = 1 To Data.RowTotal
                    Data.RowHeads(RowCount) = StringTable.ReadString(149670) & RowCount
                    Data.Cells(0, RowCount) = RowCount
                    For VarCount = 1 To Data.ColTotal
                        If RowCount = VarCount Then
                            Data.Cells(RowCount, VarCount) = 1.0
                        Else
                            Min = 0.0 'min of random number
                            Max = 1.0 'max of random number
                            Data.Cells(VarCount, RowCount) = CDbl(PlotFormFactory.GenerateRandomValue(Min + (VarCount - 1) * (Max - Min) / Data.ColTotal, Min + VarCount * (Max - Min) / Data.ColTotal, False))
                        End If
                    Next
                Next
        End Select

        ' Each axis works on its own clone of the template, so both share the settings above but
        ' differ in Index and cluster limits.
        RowDendro = CType(Dendro1Type(0).Clone(), DblDendro1Type)
        RowDendro.Index = 1
        RowDendro.MaxClusters = _dendroStructure.Extents.MaxRowClusters
        ' ReportClusters is MaxClusters passed through CInt, which rounds any fractional value.
        RowDendro.ReportClusters = CInt(RowDendro.MaxClusters)


        VariableDendro = CType(Dendro1Type(0).Clone(), DblDendro1Type)
        VariableDendro.Index = 2
        VariableDendro.MaxClusters = _dendroStructure.Extents.MaxVariableClusters
        VariableDendro.ReportClusters = CInt(VariableDendro.MaxClusters)

        ' Both clones load the same Data table.
        AxisScaling2.LoadTableData(RowDendro, Data, Nothing)
        AxisScaling2.LoadTableData(VariableDendro, Data, Nothing)
        AxisScaling2.ComputeDistances(RowDendro, Nothing)
        AxisScaling2.ComputeDistances(VariableDendro, Nothing)
        AxisScaling2.ComputeClusterLinks(RowDendro, Nothing)
        AxisScaling2.ComputeClusterLinks(VariableDendro, Nothing)
        AxisScaling2.AssignClusters(RowDendro, Nothing)
        AxisScaling2.AssignClusters(VariableDendro, Nothing)
    End Sub
End Class
End Namespace
