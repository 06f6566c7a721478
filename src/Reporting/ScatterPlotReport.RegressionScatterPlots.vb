' Fits a sequence of nested series and charts them as scatter plots. Run derives a base series
' from the FirstIndex column of DesignMatrix and from InputMatrix. It then builds series 1 to
' SampleSize, where series k keeps only the first k base sums. Each series goes through
' ComputeRegressionStats, chosen by the shared ActiveSeriesIndex, which reads the class-level
' matrices, weights, column sums and means and writes its results into that series.
' BuildScatterPlot and BuildScatterPlotAlt read the series back, plotting Observations or Medians
' against the step number Dispersion2, so Run must finish before either is called.
Imports System.Math
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotReport

    Private Sub Run()
        ' The arrays are sized SampleSize+1 so that rows 1..SampleSize index them directly, and
        ' slot 0 is left at zero.
        Series(0).Observations = New Double(SampleSize) {}
        Series(0).Sums = New Double(SampleSize) {}
        ObservedValues = New Double(SampleSize) {}
        For RowCursor = 1 To SampleSize
            ObservedValues(RowCursor) = DesignMatrix(RowCursor, FirstIndex)
        Next
        ExpectedValues = New Double(SampleSize) {}
        ' This takes the mode 1 product of InputMatrix with the observed column; what the mode
        ' argument selects is decided inside MatrixRoutines.
        MatrixRoutines.MultiplyMatrixVector(1, SampleSize, SampleSize, InputMatrix, ObservedValues, ExpectedValues)
        For RowCursor = 1 To SampleSize
            ' Rows whose weight does not exceed GlobalSettings.ChartScale keep a zero sum, so they
            ' add nothing to any later series.
            If RowWeights(RowCursor) > GlobalSettings.ChartScale Then Series(0).Sums(RowCursor) = ExpectedValues(RowCursor) / RowWeights(RowCursor)
        Next
        ActiveSeriesIndex = 0
        ' Series 0 is the full model. Because ActiveSeriesIndex is 0, ComputeRegressionStats adds
        ' no Medians terms, and every Medians entry stays zero.
        ComputeRegressionStats()
        ChartIndex = ColumnsHeaderCount
        For ActiveSeriesIndex = 1 To SampleSize
            Series(ActiveSeriesIndex).Sums = New Double(SampleSize) {}
            ' Dispersion2 records the step k, which both plot builders use as the X value.
            Series(ActiveSeriesIndex).Dispersion2 = ActiveSeriesIndex
            ' Series k copies only the first k sums and the rest stay zero. For example, with
            ' SampleSize 3 and k = 2, Sums is (0, s1, s2, 0).
            For RowCursor = 1 To ActiveSeriesIndex
                Series(ActiveSeriesIndex).Sums(RowCursor) = Series(0).Sums(RowCursor)
            Next
            ComputeRegressionStats()
        Next
        ActiveSeriesIndex = ChartIndex
        ' A count of exactly one selects TextTable(53); any other count, zero or negative
        ' included, selects TextTable(54).
        If SampleSize - ColumnsHeaderCount = 1 Then
            TitlePrefix = StringTable.ReadString(1106020) & CStr(SampleSize - ColumnsHeaderCount) & StringTable.ReadString(50523) & TextTable(53)
        Else
            TitlePrefix = StringTable.ReadString(1106020) & CStr(SampleSize - ColumnsHeaderCount) & StringTable.ReadString(50523) & TextTable(54)
        End If
    End Sub

    Private Sub ComputeRegressionStats()
        ' Observations is rebuilt from the active Sums with the mode 0 product, so it reflects
        ' only the rows this series kept.
        MatrixRoutines.MultiplyMatrixVector(0, SampleSize, SampleSize, InputMatrix, Series(ActiveSeriesIndex).Sums, Series(ActiveSeriesIndex).Observations)
        Series(ActiveSeriesIndex).Medians = New Double(SampleSize) {}
        For RowCursor = 1 To ActiveSeriesIndex
            ' Medians(c) adds InputMatrix(c,r)^2 times the inverse weight over the first
            ' ActiveSeriesIndex rows. A weight of zero or less is used as it stands instead of
            ' being inverted, so a zero weight adds nothing.
            InverseValue = RowWeights(RowCursor)
            If InverseValue > 0 Then InverseValue = 1 / InverseValue
            For CellIndex = 1 To SampleSize
                Series(ActiveSeriesIndex).Medians(CellIndex) = Series(ActiveSeriesIndex).Medians(CellIndex) + InputMatrix(CellIndex, RowCursor) ^ 2 * InverseValue
            Next
        Next
        ' Peakedness is added to, not reset, so the result builds on whatever the series held
        ' before this call.
        For RowCursor = 1 To SampleSize
            Series(ActiveSeriesIndex).Peakedness = Series(ActiveSeriesIndex).Peakedness + Series(ActiveSeriesIndex).Observations(RowCursor) * DesignMatrix(RowCursor, FirstIndex)
        Next
        DegreesOfFreedom = TotalCount - 1
        Series(ActiveSeriesIndex).Peakedness = Series(ActiveSeriesIndex).Peakedness * DegreesOfFreedom
        ' Abs keeps Sqrt from receiving a negative argument when Peakedness exceeds
        ' DegreesOfFreedom.
        Series(ActiveSeriesIndex).Asymmetry2 = Sqrt(Abs((DegreesOfFreedom - Series(ActiveSeriesIndex).Peakedness) / (TotalCount - FirstIndex)))
        Series(ActiveSeriesIndex).Lowest = Series(ActiveSeriesIndex).Peakedness / DegreesOfFreedom
        Series(ActiveSeriesIndex).Highest = Sqrt(Abs(ColumnSums(FirstIndex) * (1 - Series(ActiveSeriesIndex).Lowest) / (TotalCount - FirstIndex)))
        Series(ActiveSeriesIndex).Quartiles = New Double(SampleSize) {}
        Series(ActiveSeriesIndex).Percentiles = New Double(SampleSize) {}
        ' Quartiles(0) starts at the FirstIndex column mean, and each rescaled coefficient times
        ' its column mean is subtracted from it. For example, a mean of 10 and one coefficient of
        ' 1 with a column mean of 3 give 7.
        Series(ActiveSeriesIndex).Quartiles(0) = ColumnMeans(FirstIndex)
        For RowCursor = 1 To SampleSize
            ' Each coefficient is rescaled by sqrt(ColumnSums(FirstIndex)/ColumnSums(r)). For
            ' example, 0.5 with sums of 100 and 25 becomes 0.5*2 = 1.
            Series(ActiveSeriesIndex).Quartiles(RowCursor) = Series(ActiveSeriesIndex).Observations(RowCursor) * Sqrt(Abs(ColumnSums(FirstIndex) / ColumnSums(RowCursor)))
            Series(ActiveSeriesIndex).Quartiles(0) = Series(ActiveSeriesIndex).Quartiles(0) - Series(ActiveSeriesIndex).Quartiles(RowCursor) * ColumnMeans(RowCursor)
            ' Because series 0 has all-zero Medians, all of its Percentiles are zero.
            Series(ActiveSeriesIndex).Percentiles(RowCursor) = Sqrt(Series(ActiveSeriesIndex).Medians(RowCursor) / ColumnSums(RowCursor)) * Series(ActiveSeriesIndex).Highest
        Next
    End Sub


    ''' <summary>
    ''' Plots one point per pair of series and row: X is the step Dispersion2, Group is the row, and
    ''' Y is that row's Observations value, so each group traces one row across steps 1..SampleSize.
    ''' </summary>
    Private Sub BuildScatterPlot(ByVal nPanel As Integer, ByVal nObj As Integer, ByVal iRow As Integer)

        Dim i As Integer
        Dim Parms As LegendStructures.SpInParmsType
        Dim Data() As LegendStructures.PlotArrayType

        Parms.Formtype = _FormType.ScatPlotFrm1
        ListSamples.LoadDefaultSizes(Parms.VariableLabels, 0)
        Parms.EditInteractive = CInt(PanelObjects(nObj).V(0))
        With PanelObjects(nPanel)
            Parms.PlotSubType = .PlotSubType
            Parms.ShowRadiusPct = .ShowRadiusPct
            Parms.ShowAlpha = .ShowAlpha
            Parms.ShowNoInt = .ShowNoInt
        End With
        Parms.Overlay = 0
        Parms.NumGroups = SampleSize
        Parms.GroupName = New String(SampleSize) {}
        For i = 1 To SampleSize
            Parms.GroupName(i) = RowLabels(i)
        Next

        Parms.Labels.GroupLabel = StringTable.ReadString(145225)
        Parms.Labels.TextLabel1 = ""
        Parms.Labels.TextLabel2 = ""
        ' SampleSize squared is the number of points the nested loops below add.
        ColumnCursor = SampleSize * SampleSize
        Parms.NumRows = ColumnCursor
        Parms.Labels.XVar = StringTable.ReadString(306714)
        Parms.Labels.YVar = RowLabels(LastIndex)
        Parms.Labels.LabelX = Parms.Labels.XVar
        Parms.Labels.LabelY = Parms.Labels.YVar
        Parms.Labels.LabelT = StringTable.ReadString(1289605) & RowLabels(LastIndex)
        Parms.OutMsg = StringTable.ReadString(625753)

        'set axis type and precision:
        Parms.Labels.LoadVariableInfo(0, 0, 0)

        ' GroupCount is incremented before each write, so points fill Data from index 1. With
        ' SampleSize 2 the points are (1,row1), (1,row2), (2,row1) and (2,row2).
        GroupCount = 0
        '*     **** Add to plot array ****
        ReDim Data(Parms.NumRows)
        For ItemIndex = 1 To SampleSize
            AverageValue = Series(ItemIndex).Dispersion2
            For RowCursor = 1 To SampleSize
                GroupCount = GroupCount + 1
                With Data(GroupCount)
                    .X = AverageValue
                    .Group = RowCursor
                    .Y = Series(ItemIndex).Observations(RowCursor)
                    .W = 1.0#
                    .F = 1.0#
                    .Text = ""
                End With
            Next
        Next
        ' Cancellation is polled after the array is filled and before the dialog opens.
        ChartHelpers.PollForCancel()
        'any data lines ?
        If GroupCount > 0 Then
            ' With SampleSize 0 no points are added, the test above fails, and no dialog is shown.
            Parms.NumRows = GroupCount
            PlotRenderer3.ShowScatterPlotDialog(Parms, Data, FlagA, AxisNames, PanelObjects(nPanel).V(0), Panel)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same layout as BuildScatterPlot, but Y is each row's Medians value. The title and
    ''' message come from other string entries, and ArgCount and ColumnNames are passed to the
    ''' dialog in place of FlagA and AxisNames.
    ''' </summary>
    Private Sub BuildScatterPlotAlt(ByVal nPanel As Integer, ByVal nObj As Integer, ByVal iRow As Integer)

        Dim i As Integer
        Dim Parms As LegendStructures.SpInParmsType
        Dim Data() As LegendStructures.PlotArrayType

        Parms.Formtype = _FormType.ScatPlotFrm1
        ListSamples.LoadDefaultSizes(Parms.VariableLabels, 0)
        Parms.EditInteractive = CInt(PanelObjects(nObj).V(0))
        With PanelObjects(nPanel)
            Parms.PlotSubType = .PlotSubType
            Parms.ShowRadiusPct = .ShowRadiusPct
            Parms.ShowAlpha = .ShowAlpha
            Parms.ShowNoInt = .ShowNoInt
        End With
        Parms.Overlay = 0
        Parms.NumGroups = SampleSize
        Parms.GroupName = New String(SampleSize) {}
        For i = 1 To SampleSize
            Parms.GroupName(i) = RowLabels(i)
        Next

        Parms.Labels.GroupLabel = StringTable.ReadString(145225)
        Parms.Labels.TextLabel1 = ""
        Parms.Labels.TextLabel2 = ""
        ColumnCursor = SampleSize * SampleSize
        Parms.NumRows = ColumnCursor
        Parms.Labels.XVar = StringTable.ReadString(306714)
        Parms.Labels.YVar = RowLabels(LastIndex)
        Parms.Labels.LabelX = Parms.Labels.XVar
        Parms.Labels.LabelY = Parms.Labels.YVar
        Parms.Labels.LabelT = StringTable.ReadString(1289636)
        Parms.OutMsg = StringTable.ReadString(1289499)

        'set axis type and precision:
        Parms.Labels.LoadVariableInfo(0, 0, 0)

        ' As in BuildScatterPlot, points fill Data from index 1.
        GroupCount = 0
        '*     **** Add to plot array ****
        ReDim Data(Parms.NumRows)
        For ItemIndex = 1 To SampleSize
            AverageValue = Series(ItemIndex).Dispersion2
            For RowCursor = 1 To SampleSize
                GroupCount = GroupCount + 1
                With Data(GroupCount)
                    .X = AverageValue
                    .Group = RowCursor
                    ' Medians for series k sums terms from the first k rows only, so each step
                    ' adds row k's term to the previous step's value.
                    .Y = Series(ItemIndex).Medians(RowCursor)
                    .W = 1.0#
                    .F = 1.0#
                    .Text = ""
                End With
            Next
        Next
        ChartHelpers.PollForCancel()
        'any data lines ?
        If GroupCount > 0 Then
            Parms.NumRows = GroupCount
            PlotRenderer3.ShowScatterPlotDialog(Parms, Data, ArgCount, ColumnNames, PanelObjects(nPanel).V(0), Panel)
        End If
    End Sub

End Class
End Namespace
