Namespace Reporting
Partial Friend NotInheritable Class RegressionReport

    ''' <summary>
    ''' The procedure window's entry for this regression: reads the panel into the model,
    ''' fits each response variable in turn, then writes its diagnostics, plots and report page
    ''' (PopulateReport), in the order RegressionReportWriter.RunModel runs the same steps.
    ''' The steps stand once, in RegressionEntry.RunEntry, which works on this class's fields.
    ''' </summary>
    Friend Sub BuildModel(ByRef procNumber As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)
        _panelObjects = panelObjs
        _panel = panelForm
        RegressionEntry.RunEntry(procNumber, _results, _subModel, _panelObjects, _panel, _header, _sectionTitles, _rulers, _sectionCount, _
            _sectionLists, _formatStrings, _results.NumHistos, _results.WmfHisto, _results.NumProbPlots, _results.WmfProbPlot, _
            AddressOf FillRowTable, AddressOf StartPlotLists, AddressOf ComputeDiagnostics, AddressOf BuildPlotData, AddressOf PopulateReport)
    End Sub

    ''' <summary>
    ''' RunEntry's step before each response's tables and plots: _endRow and the model's plot counts
    ''' go back to zero.
    ''' </summary>
    Private Sub StartPlotLists()
        _endRow = 0
        RegressionEntry.ClearPlotCounts(_results)
    End Sub

End Class
End Namespace
