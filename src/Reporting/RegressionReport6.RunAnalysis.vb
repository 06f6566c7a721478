Namespace Reporting
Partial Friend NotInheritable Class RegressionReport6

    ''' <summary>
    ''' The procedure window's entry for this regression: reads the panel into the model,
    ''' fits each response variable in turn, then writes its diagnostics, plots and report page
    ''' (PopulateHeader), in the order RegressionReportWriter.RunModel runs the same steps.
    ''' The steps stand once, in RegressionEntry.RunEntry, which works on this class's fields.
    ''' </summary>
    Friend Sub RunAnalysis(ByRef procNumber As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)
        _panelObjects = panelObjs
        _panel = panelForm
        RegressionEntry.RunEntry(procNumber, _model, _subModelA, _panelObjects, _panel, _reportWriter, _labels, _rulers, _sectionCount, _
            _sections, _labelNames, _model.NumHistos, _model.WmfHisto, _model.NumProbPlots, _model.WmfProbPlot, _
            AddressOf LoadRowOrder, AddressOf StartPlotLists, AddressOf ComputeDiagnostics, AddressOf BuildPlotData, AddressOf PopulateHeader)
    End Sub

    ''' <summary>
    ''' RunEntry's step before each response's tables and plots: _lineCount2 and the model's plot counts
    ''' go back to zero.
    ''' </summary>
    Private Sub StartPlotLists()
        _lineCount2 = 0
        RegressionEntry.ClearPlotCounts(_model)
    End Sub

End Class
End Namespace
