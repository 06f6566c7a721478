Namespace Reporting
Partial Friend NotInheritable Class PanelReportWriter

    ''' <summary>
    ''' The procedure window's entry for this multiple regression: reads the panel into the model,
    ''' fits each response variable in turn, then writes its diagnostics, plots and report page
    ''' (RenderPanelPage), in the order RegressionReportWriter.RunModel runs the same steps.
    ''' The steps stand once, in RegressionEntry.RunEntry, which works on this class's fields.
    ''' </summary>
    Friend Sub RunRegression(ByRef procNumber As Integer, ByRef panelObjs As Reporting2.PanelObjType(), ByRef panelForm As ZENDEZO.PanelFrm)
        _panelObjects = panelObjs
        _panelForm = panelForm
        RegressionEntry.RunEntry(procNumber, _model, SubModel, _panelObjects, _panelForm, HeaderInfo, Labels2, Rulers, RulerCount, _
            Sections, Names, _model.NumHistos, _model.WmfHisto, _model.NumProbPlots, _model.WmfProbPlot, _
            AddressOf ApplyRowMapping, AddressOf StartPlotLists, AddressOf ComputeDiagnostics, AddressOf BuildPlotData, AddressOf RenderPanelPage)
    End Sub

    ''' <summary>
    ''' RunEntry's step before each response's tables and plots: Spacing and the model's plot counts
    ''' go back to zero.
    ''' </summary>
    Private Sub StartPlotLists()
        Spacing = 0
        RegressionEntry.ClearPlotCounts(_model)
    End Sub

End Class
End Namespace
