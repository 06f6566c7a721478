' Pushes a changed symbol structure out to the dialog form that matches a given form type. When
' the change is permanent, one Select Case maps the form type to a getter on
' AppHost.ActiveDataFactory, stores a clone of the symbols in that form's own symbol member, and
' then calls that form's refresh method. Several form types share one form, so one branch can
' serve many values. A non-permanent change, or a form type that matches no case, leaves every
' form untouched.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module PlotFormFactory
    ''' <summary>
    ''' The symbols argument is never assigned directly; each branch assigns symbols.Clone, so a
    ''' form holds whatever Clone returns rather than the caller's reference.
    ''' </summary>
    Public Sub OpenForm(ByVal permanentChange As Boolean, ByVal formType As _FormType, ByVal symbols As LegendStructures.SymbolStructure)
        ' Only a permanent change is distributed; with permanentChange False the Sub returns
        ' without reading formType or symbols.
        If permanentChange Then
            'This procedure distributes the symbols appropriately
            'because a permanent change was made to the symbols, we must change them
            'in all open dialog boxes.
            Select Case formType
                ' Each branch keeps the same order: fetch the form, store the clone, then refresh,
                ' so the refresh call runs with the new symbols already stored.
                Case _FormType.ParetoFrm
                    Dim form As ZENDEZO.ParetoFrm = AppHost.ActiveDataFactory.GetParetoFrm()
                    form._symbolSettings = symbols.Clone
                    form.GhostReset()
                Case _FormType.MosaicPlotFrm
                    Dim form As ZENDEZO.MosaicPlotFrm = AppHost.ActiveDataFactory.GetMosaicPlotFrm()
                    form.SymbolData = symbols.Clone
                    form.GhostReset()
                ' Both numbered variants of the bar chart type resolve to the same BarChartFrm, so
                ' either value updates that one form.
                Case _FormType.BarChartFrm1, _FormType.BarChartFrm2
                    Dim form As ZENDEZO.BarChartFrm = AppHost.ActiveDataFactory.GetBarChartFrm()
                    form._symbolData = symbols.Clone
                    form.GhostReset()
                Case _FormType.BarChart3DFrm1, _FormType.BarChart3DFrm2
                    Dim form As ZENDEZO.BarChart3DFrm = AppHost.ActiveDataFactory.GetBarChart3DFrm()
                    form._symbolSettings = symbols.Clone
                    form.GhostReset()
                ' Fourteen form type values, covering box, dot, percentile, density, error bar,
                ' histogram and combo plots in both numbered variants, all route to the BoxPlotFrm
                ' returned by GetBoxPlotFrm.
                Case _FormType.BoxPlotFrm1, _FormType.BoxPlotFrm2, _FormType.DotPlotFrm1, _FormType.DotPlotFrm2, _FormType.PercentileFrm1, _FormType.PercentileFrm2, _FormType.DensityPlotFrm1, _FormType.DensityPlotFrm2, _FormType.ErrorBarFrm1, _FormType.ErrorBarFrm2, _FormType.HistogramFrm1, _FormType.HistogramFrm2, _FormType.ComboFrm1, _FormType.ComboFrm2
                    Dim form As ZENDEZO.BoxPlotFrm = AppHost.ActiveDataFactory.GetBoxPlotFrm()
                    form._symbolSettings = symbols.Clone
                    form.GhostReset()
                Case _FormType.DblDendroFrm, _FormType.ViolinPlotFrm2
                    Dim form As ZENDEZO.ViolinPlotFrm = AppHost.ActiveDataFactory.GetViolinPlotFrm()
                    form.SymbolParms = symbols.Clone
                    form.GhostReset()
                Case _FormType.DendroFrm
                    Dim form As ZENDEZO.DendroFrm = AppHost.ActiveDataFactory.GetDendroFrm()
                    form.SymbolSettings = symbols.Clone
                    form.GhostReset()
                Case _FormType.ProbPlotFrm
                    Dim form As ZENDEZO.ProbPlotFrm = AppHost.ActiveDataFactory.GetProbPlotFrm()
                    form._symbolSettings = symbols.Clone
                    form.GhostReset()
                Case _FormType.ScatPlotFrm1
                    Dim form As ZENDEZO.ScatterPlotFrm1 = AppHost.ActiveDataFactory.GetScatterPlotFrm1()
                    form._symbolData = symbols.Clone
                    form.GhostReset()
                Case _FormType.ScatPlotErrorFrm
                    Dim form As ZENDEZO.ScatterPlotErrorFrm = AppHost.ActiveDataFactory.GetScatterPlotErrorFrm()
                    form._symbolSettings = symbols.Clone
                    form.GhostReset()
                ' The symbol member name differs per form (_symbol here, and _symbolSettings,
                ' _symbolData, SymbolData and others elsewhere), so a new case must use the member
                ' of its own form class.
                Case _FormType.BAPlotFrm
                    Dim form As ZENDEZO.BAPlotFrm = AppHost.ActiveDataFactory.GetBAPlotFrm()
                    form._symbol = symbols.Clone
                    form.GhostReset()
                Case _FormType.DemingRegPlotFrm
                    Dim form As ZENDEZO.DemingRegPlotFrm = AppHost.ActiveDataFactory.GetDemingRegPlotFrm()
                    form._symbol = symbols.Clone
                    form.GhostReset()
                Case _FormType.CFPlotFrm
                    Dim form As ZENDEZO.CFPlotFrm = AppHost.ActiveDataFactory.GetCFPlotFrm()
                    form._symbolSettings = symbols.Clone
                    form.GhostReset()
                Case _FormType.PieChartFrm
                    Dim form As ZENDEZO.PieChartFrm = AppHost.ActiveDataFactory.GetPieChartFrm()
                    form._symbolData = symbols.Clone
                    form.GhostReset()
                Case _FormType.RosePlotFrm
                    Dim form As ZENDEZO.RosePlotFrm = AppHost.ActiveDataFactory.GetRosePlotFrm()
                    form.SymbolData = symbols.Clone
                    form.GhostReset()
                ' The contour, KM and QC plot forms refresh through their own apply methods
                ' instead of GhostReset, still called after the symbols are stored.
                Case _FormType.ContourPlotFrm
                    Dim form As ZENDEZO.ContourPlotFrm = AppHost.ActiveDataFactory.GetContourPlotFrm()
                    form._symbolStructure = symbols.Clone
                    form.ApplyContourPlotSetting()
                Case _FormType.KMPlotFrm
                    Dim form As ZENDEZO.KMPlotFrm = AppHost.ActiveDataFactory.GetKMPlotFrm()
                    form._symbolData = symbols.Clone
                    form.ApplyPlotOptions()
                Case _FormType.QCPlotFrm
                    Dim form As ZENDEZO.QCPlotFrm = AppHost.ActiveDataFactory.GetQCPlotFrm()
                    form._symbolSettings = symbols.Clone
                    form.ApplyPlotSettings()
                Case _FormType.BorderDotFrm

                ' SymbolFormatFrm receives the clone in _currentSymbol, so the symbol formatting
                ' dialog also picks up the permanent change.
                Case _FormType.SymbolFormatFrm
                    Dim form As ZENDEZO.SymbolFormatFrm = AppHost.ActiveDataFactory.GetSymbolFormatFrm()
                    form._currentSymbol = symbols.Clone
                    form.GhostReset()
                ' This is the last branch; a formType outside every Case falls through End Select,
                ' and nothing is updated.
                Case _FormType.SurfacePlot3DFrm
                    Dim form As ZENDEZO.SurfacePlot3DFrm = AppHost.ActiveDataFactory.GetSurfacePlot3DFrm()
                    form._symbolSettings = symbols.Clone
                    form.GhostReset()
            End Select
        End If
    End Sub

End Module
End Namespace
