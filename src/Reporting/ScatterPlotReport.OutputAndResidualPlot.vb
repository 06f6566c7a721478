Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotReport

    ''' <summary>
    ''' The report's rulers, 0 to 9, in AutoReportModule.PlainRulers' plain form, set after the
    ''' document is reset and before the first table.
    ''' </summary>
    Private Sub InitializeOutput()
        Rulers = AutoReportModule.PlainRulers(9)
    End Sub

    ''' <summary>
    ''' One residual scatter plot of the fitted rows, drawn as the regression reports draw theirs:
    ''' plotType 4 plots each residual against its predicted value (into the list BoxIndex and
    ''' ModeNames count), plotType 5 against the value of independent variable xIndex (into
    ''' OutIndex and ColumnLabels); panelIndex holds the plot options, editPanelIndex the
    ''' interactive-edit switch. Rows without a residual are left out, and the plot is shown only
    ''' when a point remains. plotOption is not read.
    ''' </summary>
    Private Sub PlotScatterSeries(ByVal xIndex As Integer, ByVal plotType As Integer, ByVal panelIndex As Integer, ByVal editPanelIndex As Integer, ByVal plotOption As Integer)
        Dim parms As LegendStructures.SpInParmsType
        Dim plotData() As LegendStructures.PlotArrayType
        Dim pointCount As Integer = 0
        Dim missing As Integer
        parms.Formtype = ZENDEZO.Enums._FormType.ScatPlotFrm1
        ListSamples.LoadDefaultSizes(parms.VariableLabels, 0)
        parms.EditInteractive = CInt(PanelObjects(editPanelIndex).V(0))
        With PanelObjects(panelIndex)
            parms.PlotSubType = .PlotSubType
            parms.ShowRadiusPct = .ShowRadiusPct
            parms.ShowAlpha = .ShowAlpha
            parms.ShowNoInt = .ShowNoInt
        End With
        parms.Overlay = 0
        parms.NumGroups = 1
        ReDim parms.GroupName(1)
        parms.GroupName(1) = StringTable.ReadString(121486)
        parms.Labels.GroupLabel = StringTable.ReadString(121486)
        parms.Labels.TextLabel1 = ""
        parms.Labels.TextLabel2 = ""
        parms.Labels.YVar = RowLabels(LastIndex)
        parms.Labels.LabelY = StringTable.ReadString(566612) & parms.Labels.YVar
        If plotType = 4 Then
            parms.Labels.XVar = StringTable.ReadString(1050181) & parms.Labels.YVar
            parms.Labels.LoadVariableInfo(0, 0, 0)
            parms.OutMsg = StringTable.ReadString(1269357)
        Else
            parms.Labels.XVar = RowLabels(xIndex)
            parms.Labels.LoadVariableInfo(FactorsB(xIndex).Var.VarNo, 0, 0)
            parms.OutMsg = StringTable.ReadString(931663)
        End If
        parms.Labels.LabelX = parms.Labels.XVar
        parms.Labels.LabelT = parms.Labels.LabelY & StringTable.ReadString(566694) & parms.Labels.LabelX

        ReDim plotData(SelectedCount)
        For row As Integer = 1 To SelectedCount
            If row Mod 1000 = 0 Then ChartHelpers.PollForCancel()
            If ResidualValues(row) = -1.7E+308 Then Continue For
            Dim x As Double
            If plotType = 4 Then
                x = CDbl(ComputedValues(row))
            Else
                ProcDataHelpers.LoadRowValuesOrBlank(RowIndexMap(row), ValueColumn, ValueItems, DataValues, missing)
                If IsDBNull(DataValues(FactorsB(xIndex).Var.VarNo)) Then Continue For
                x = CDbl(DataValues(FactorsB(xIndex).Var.VarNo))
                If x = -1.7E+308 Then Continue For
            End If
            pointCount = pointCount + 1
            With plotData(pointCount)
                .X = x
                .Y = ResidualValues(row)
                .Group = 1
                .W = 1.0
                .F = 1.0
                .Text = RowIndexMap(row).ToString
            End With
        Next row
        ChartHelpers.PollForCancel()
        If pointCount > 0 Then
            parms.NumRows = pointCount
            If plotType = 4 Then
                PlotRenderer3.ShowScatterPlotDialog(parms, plotData, BoxIndex, ModeNames, PanelObjects(panelIndex).V(0), Panel)
            Else
                PlotRenderer3.ShowScatterPlotDialog(parms, plotData, OutIndex, ColumnLabels, PanelObjects(panelIndex).V(0), Panel)
            End If
        End If
    End Sub

    Private Sub PrintDescriptiveTable()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterPlotReport.PrintDescriptiveTable")
    End Sub

    Private Sub FormatOutput()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterPlotReport.FormatOutput")
    End Sub

    Private Sub FitModel()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ScatterPlotReport.FitModel")
    End Sub

End Class
End Namespace
