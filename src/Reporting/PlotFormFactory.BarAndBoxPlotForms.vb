' Pushes a bar style or a box-plot border style from the caller into whichever plot window matches
' a form type, taking that window from AppHost.ActiveDataFactory rather than building one. Both
' routines share one pattern: when apply is True, the form type picks the window, that window's
' _ghostLinePart is set to 0, the result of Clone on the passed settings is stored in the window's
' own member, and then GhostReset is called. The member receiving the settings is named
' differently on each window class. Several form types share one window class. A form type with no
' matching Case changes nothing.
Namespace Reporting
Partial Module PlotFormFactory

    ''' <summary>
    ''' Applies a bar style to the active window for formType. Each branch stores the value returned
    ''' by settings.Clone, not settings itself. CType raises InvalidCastException if Clone returns
    ''' something that is not a LegendStructures.BarType.
    ''' </summary>
    Public Sub CreateFormWithBarType(ByVal apply As Boolean, ByVal formType As ZENDEZO.Enums._FormType, ByVal settings As LegendStructures.BarType)
        ' With apply False the routine returns at once: no window is fetched, Clone is not called
        ' and no GhostReset runs.
        If apply Then
            ' Any form type missing from these Cases, for example CFPlotFrm, leaves every window
            ' untouched and raises no error.
            Select Case formType
                Case ZENDEZO.Enums._FormType.ParetoFrm
                    Dim frm As ZENDEZO.ParetoFrm = AppHost.ActiveDataFactory.GetParetoFrm()
                    ' Each branch zeroes _ghostLinePart and stores the settings before calling
                    ' GhostReset, so GhostReset runs with both changes already in place. New
                    ' branches should keep this order.
                    frm._ghostLinePart = 0
                    ' On ParetoFrm the bar style goes into _bar. The target member must be the
                    ' exact field or property for each class, because the names differ from window
                    ' to window.
                    frm._bar = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.MosaicPlotFrm
                    Dim frm As ZENDEZO.MosaicPlotFrm = AppHost.ActiveDataFactory.GetMosaicPlotFrm()
                    frm._ghostLinePart = 0
                    frm.BarStyle = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                ' Both numbered bar-chart types resolve to one BarChartFrm from GetBarChartFrm, so
                ' they update the same window.
                Case ZENDEZO.Enums._FormType.BarChartFrm1, ZENDEZO.Enums._FormType.BarChartFrm2
                    Dim frm As ZENDEZO.BarChartFrm = AppHost.ActiveDataFactory.GetBarChartFrm()
                    frm._ghostLinePart = 0
                    frm._barTypeData = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.BarChart3DFrm1, ZENDEZO.Enums._FormType.BarChart3DFrm2
                    Dim frm As ZENDEZO.BarChart3DFrm = AppHost.ActiveDataFactory.GetBarChart3DFrm()
                    frm._ghostLinePart = 0
                    frm._barSettings = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                ' Every type in this list, including HistogramFrm1 and HistogramFrm2, resolves to
                ' the single BoxPlotFrm and sets DefaultBarType. For example, formType =
                ' HistogramFrm2 updates BoxPlotFrm.DefaultBarType, while plain HistogramFrm takes
                ' the separate branch below.
                Case ZENDEZO.Enums._FormType.BoxPlotFrm2, ZENDEZO.Enums._FormType.BoxPlotFrm1, ZENDEZO.Enums._FormType.DotPlotFrm1, ZENDEZO.Enums._FormType.DotPlotFrm2, ZENDEZO.Enums._FormType.PercentileFrm1, ZENDEZO.Enums._FormType.PercentileFrm2, ZENDEZO.Enums._FormType.DensityPlotFrm1, ZENDEZO.Enums._FormType.DensityPlotFrm2, ZENDEZO.Enums._FormType.ErrorBarFrm1, ZENDEZO.Enums._FormType.ErrorBarFrm2, ZENDEZO.Enums._FormType.HistogramFrm1, ZENDEZO.Enums._FormType.HistogramFrm2, ZENDEZO.Enums._FormType.ComboFrm1, ZENDEZO.Enums._FormType.ComboFrm2
                    Dim frm As ZENDEZO.BoxPlotFrm = AppHost.ActiveDataFactory.GetBoxPlotFrm()
                    frm._ghostLinePart = 0
                    frm.DefaultBarType = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                ' DblDendroFrm is grouped with ViolinPlotFrm2 here, so it updates
                ' ViolinPlotFrm.BarParms and not the DendroFrm handled in the next branch.
                Case ZENDEZO.Enums._FormType.DblDendroFrm, ZENDEZO.Enums._FormType.ViolinPlotFrm2
                    Dim frm As ZENDEZO.ViolinPlotFrm = AppHost.ActiveDataFactory.GetViolinPlotFrm()
                    frm._ghostLinePart = 0
                    frm.BarParms = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.DendroFrm
                    Dim frm As ZENDEZO.DendroFrm = AppHost.ActiveDataFactory.GetDendroFrm()
                    frm._ghostLinePart = 0
                    frm._barType = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                ' Only the plain HistogramFrm type reaches the HistogramFrm window and its
                ' _barType. The numbered histogram types were already taken by the box-plot branch
                ' above.
                Case ZENDEZO.Enums._FormType.HistogramFrm
                    Dim frm As ZENDEZO.HistogramFrm = AppHost.ActiveDataFactory.GetHistogramFrm()
                    frm._ghostLinePart = 0
                    frm._barType = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.ProbPlotFrm
                    Dim frm As ZENDEZO.ProbPlotFrm = AppHost.ActiveDataFactory.GetProbPlotFrm()
                    frm._ghostLinePart = 0
                    frm._barSettings = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                ' Only ScatPlotFrm1 is matched here, so the style lands in
                ' ScatterPlotFrm1._barData.
                Case ZENDEZO.Enums._FormType.ScatPlotFrm1
                    Dim frm As ZENDEZO.ScatterPlotFrm1 = AppHost.ActiveDataFactory.GetScatterPlotFrm1()
                    frm._ghostLinePart = 0
                    frm._barData = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.ScatPlotErrorFrm
                    Dim frm As ZENDEZO.ScatterPlotErrorFrm = AppHost.ActiveDataFactory.GetScatterPlotErrorFrm()
                    frm._ghostLinePart = 0
                    frm._barSettings = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.BAPlotFrm
                    Dim frm As ZENDEZO.BAPlotFrm = AppHost.ActiveDataFactory.GetBAPlotFrm()
                    frm._ghostLinePart = 0
                    frm._barData = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.DemingRegPlotFrm
                    Dim frm As ZENDEZO.DemingRegPlotFrm = AppHost.ActiveDataFactory.GetDemingRegPlotFrm()
                    frm._ghostLinePart = 0
                    frm._barData = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.ScatterPlot3DFrm
                    Dim frm As ZENDEZO.ScatterPlot3DFrm = AppHost.ActiveDataFactory.GetScatterPlot3DFrm()
                    frm._ghostLinePart = 0
                    frm._barType = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.SurfacePlot3DFrm
                    Dim frm As ZENDEZO.SurfacePlot3DFrm = AppHost.ActiveDataFactory.GetSurfacePlot3DFrm()
                    frm._ghostLinePart = 0
                    frm._barType = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.PieChartFrm
                    Dim frm As ZENDEZO.PieChartFrm = AppHost.ActiveDataFactory.GetPieChartFrm()
                    frm._ghostLinePart = 0
                    frm._barType = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
                ' RosePlotFrm is the last type handled. Its style is assigned through the BarData
                ' member rather than a field, so any logic behind that member runs before
                ' GhostReset.
                Case ZENDEZO.Enums._FormType.RosePlotFrm
                    Dim frm As ZENDEZO.RosePlotFrm = AppHost.ActiveDataFactory.GetRosePlotFrm()
                    frm._ghostLinePart = 0
                    frm.BarData = CType(settings.Clone, LegendStructures.BarType)
                    frm.GhostReset()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Applies a box-plot border style in the same way as CreateFormWithBarType, but matches a
    ''' narrower set of form types. It also adds CFPlotFrm, which the bar routine does not handle.
    ''' The value stored is borderSettings.Clone cast to LegendStructures.BorderBoxPlotType, so a
    ''' different return type raises InvalidCastException.
    ''' </summary>
    Public Sub CreateBorderBoxPlotForm(ByVal apply As Boolean, ByVal formType As ZENDEZO.Enums._FormType, ByVal borderSettings As LegendStructures.BorderBoxPlotType)
        ' With apply False nothing is fetched, cloned or reset.
        If apply Then
            ' Pareto, mosaic, bar-chart, 3D bar-chart, DendroFrm, 3D scatter, surface, pie and
            ' rose types have no Case here, so passing them does nothing.
            Select Case formType
                ' This is the same type list as the bar routine's box-plot branch, so each of
                ' these types, histogram ones included, updates the single BoxPlotFrm and sets its
                ' _boxPlotBorder.
                Case ZENDEZO.Enums._FormType.BoxPlotFrm2, ZENDEZO.Enums._FormType.BoxPlotFrm1, ZENDEZO.Enums._FormType.DotPlotFrm1, ZENDEZO.Enums._FormType.DotPlotFrm2, ZENDEZO.Enums._FormType.PercentileFrm1, ZENDEZO.Enums._FormType.PercentileFrm2, ZENDEZO.Enums._FormType.DensityPlotFrm1, ZENDEZO.Enums._FormType.DensityPlotFrm2, ZENDEZO.Enums._FormType.ErrorBarFrm1, ZENDEZO.Enums._FormType.ErrorBarFrm2, ZENDEZO.Enums._FormType.HistogramFrm1, ZENDEZO.Enums._FormType.HistogramFrm2, ZENDEZO.Enums._FormType.ComboFrm1, ZENDEZO.Enums._FormType.ComboFrm2
                    Dim frm As ZENDEZO.BoxPlotFrm = AppHost.ActiveDataFactory.GetBoxPlotFrm()
                    frm._ghostLinePart = 0
                    frm._boxPlotBorder = CType(borderSettings.Clone, LegendStructures.BorderBoxPlotType)
                    frm.GhostReset()
                ' DblDendroFrm and ViolinPlotFrm2 again share ViolinPlotFrm, and the border goes
                ' in through the BoxPlotBorder member.
                Case ZENDEZO.Enums._FormType.DblDendroFrm, ZENDEZO.Enums._FormType.ViolinPlotFrm2
                    Dim frm As ZENDEZO.ViolinPlotFrm = AppHost.ActiveDataFactory.GetViolinPlotFrm()
                    frm._ghostLinePart = 0
                    frm.BoxPlotBorder = CType(borderSettings.Clone, LegendStructures.BorderBoxPlotType)
                    frm.GhostReset()
                ' Plain HistogramFrm keeps its own window, and the border goes into
                ' _borderBoxPlotType, a name no other branch uses.
                Case ZENDEZO.Enums._FormType.HistogramFrm
                    Dim frm As ZENDEZO.HistogramFrm = AppHost.ActiveDataFactory.GetHistogramFrm()
                    frm._ghostLinePart = 0
                    frm._borderBoxPlotType = CType(borderSettings.Clone, LegendStructures.BorderBoxPlotType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.ProbPlotFrm
                    Dim frm As ZENDEZO.ProbPlotFrm = AppHost.ActiveDataFactory.GetProbPlotFrm()
                    frm._ghostLinePart = 0
                    frm._borderBoxPlot = CType(borderSettings.Clone, LegendStructures.BorderBoxPlotType)
                    frm.GhostReset()
                ' ScatterPlotFrm1, BAPlotFrm and ProbPlotFrm store the border in _borderBoxPlot.
                ' ScatterPlotErrorFrm, DemingRegPlotFrm and CFPlotFrm use _boxPlotBorder instead.
                Case ZENDEZO.Enums._FormType.ScatPlotFrm1
                    Dim frm As ZENDEZO.ScatterPlotFrm1 = AppHost.ActiveDataFactory.GetScatterPlotFrm1()
                    frm._ghostLinePart = 0
                    frm._borderBoxPlot = CType(borderSettings.Clone, LegendStructures.BorderBoxPlotType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.ScatPlotErrorFrm
                    Dim frm As ZENDEZO.ScatterPlotErrorFrm = AppHost.ActiveDataFactory.GetScatterPlotErrorFrm()
                    frm._ghostLinePart = 0
                    frm._boxPlotBorder = CType(borderSettings.Clone, LegendStructures.BorderBoxPlotType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.BAPlotFrm
                    Dim frm As ZENDEZO.BAPlotFrm = AppHost.ActiveDataFactory.GetBAPlotFrm()
                    frm._ghostLinePart = 0
                    frm._borderBoxPlot = CType(borderSettings.Clone, LegendStructures.BorderBoxPlotType)
                    frm.GhostReset()
                Case ZENDEZO.Enums._FormType.DemingRegPlotFrm
                    Dim frm As ZENDEZO.DemingRegPlotFrm = AppHost.ActiveDataFactory.GetDemingRegPlotFrm()
                    frm._ghostLinePart = 0
                    frm._boxPlotBorder = CType(borderSettings.Clone, LegendStructures.BorderBoxPlotType)
                    frm.GhostReset()
                ' CFPlotFrm is handled only in this routine. Its window comes from GetCFPlotFrm
                ' and follows the same zero, store and GhostReset order.
                Case ZENDEZO.Enums._FormType.CFPlotFrm
                    Dim frm As ZENDEZO.CFPlotFrm = AppHost.ActiveDataFactory.GetCFPlotFrm()
                    frm._ghostLinePart = 0
                    frm._boxPlotBorder = CType(borderSettings.Clone, LegendStructures.BorderBoxPlotType)
                    frm.GhostReset()
            End Select
        End If
    End Sub

End Module
End Namespace
