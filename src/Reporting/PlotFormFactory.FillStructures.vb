' Copies legend fill, gradient and fill-format settings onto the plot forms they belong to, then
' has each form redraw. Each of the three subs takes an apply flag, a form-type value and a
' settings structure. When the flag is set, the sub picks a branch by form type, gets the form
' from AppHost.Forms and assigns the structure's Clone result to that form's member. It then calls
' the form's refresh method. The assignment must come before the refresh so the redraw sees the
' new setting, and form types with no matching Case are ignored without error.
Imports ZENDEZO
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module PlotFormFactory

    ''' <summary>
    ''' Routes one fill structure to the form chosen by formType. Form classes name the target
    ''' member differently, for example _fill, FillData, _fillSettings, Fill or DefaultFill, so each
    ''' branch writes its own member.
    ''' </summary>
    Public Sub ApplyFillStructure(ByVal apply As Boolean, ByVal formType As _FormType, ByVal fill As LegendStructures.FillStructure)
        ' A False flag returns at once, so callers can pass a checkbox or option state straight
        ' through without testing it first.
        If Not apply Then Exit Sub
        ' Only one branch runs. A formType listed in no Case falls through End Select and leaves
        ' every form unchanged.
        Select Case formType
            Case _FormType.ParetoFrm
                Dim ffrm As ParetoFrm = AppHost.Forms.GetParetoFrm()
                ' The form gets the result of fill.Clone rather than the caller's argument.
                ' GhostReset runs after the assignment so the form redraws with the value just
                ' set.
                ffrm._fill = fill.Clone
                ffrm.GhostReset()
                ' Setting the local to Nothing clears only this variable. The form returned by
                ' AppHost.Forms is not closed or disposed here.
                ffrm = Nothing

            Case _FormType.MosaicPlotFrm
                Dim ffrm As MosaicPlotFrm = AppHost.Forms.GetMosaicPlotFrm()
                ffrm.FillData = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            ' Two enum values, BarChartFrm1 and BarChartFrm2, lead to the same BarChartFrm
            ' instance, so a fill sent for either one lands in the same place.
            Case _FormType.BarChartFrm1, _FormType.BarChartFrm2
                Dim ffrm As BarChartFrm = AppHost.Forms.GetBarChartFrm()
                ffrm._fillData = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.BarChart3DFrm1, _FormType.BarChart3DFrm2
                Dim ffrm As BarChart3DFrm = AppHost.Forms.GetBarChart3DFrm()
                ffrm._fillSettings = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.BarsFrm
                Dim ffrm As BarsFrm = AppHost.Forms.GetBarsFrm()
                ffrm.Fill = fill.Clone
                ' BarsFrm is refreshed through the GhostReset overload that takes an argument,
                ' called here with 0. SymbolFrm below uses the same call.
                ffrm.GhostReset(0)
                ffrm = Nothing

            Case _FormType.BorderBoxFrm
                Dim ffrm As BorderBoxFrm = AppHost.Forms.GetBorderBoxFrm()
                ffrm.Fill = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.BorderDotFrm
                Dim ffrm As BorderDotFrm = AppHost.Forms.GetBorderDotFrm()
                ffrm.Fill = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.BorderDTraceFrm
                Dim ffrm As BorderDTraceFrm = AppHost.Forms.GetBorderDTraceFrm()
                ffrm.Fill = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.BorderHistoFrm
                Dim ffrm As BorderHistoFrm = AppHost.Forms.GetBorderHistoFrm()
                ffrm.Fill = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            ' Fourteen form-type values, the 1 and 2 variants of box, dot, percentile, density,
            ' error-bar, histogram and combo plots, all write into the single BoxPlotFrm. The
            ' plain HistogramFrm value is handled by its own branch further down.
            Case _FormType.BoxPlotFrm1, _FormType.BoxPlotFrm2, _FormType.DotPlotFrm1, _FormType.DotPlotFrm2, _FormType.PercentileFrm1, _FormType.PercentileFrm2, _FormType.DensityPlotFrm1, _FormType.DensityPlotFrm2, _FormType.ErrorBarFrm1, _FormType.ErrorBarFrm2, _FormType.HistogramFrm1, _FormType.HistogramFrm2, _FormType.ComboFrm1, _FormType.ComboFrm2
                Dim ffrm As BoxPlotFrm = AppHost.Forms.GetBoxPlotFrm()
                ffrm._fillSettings = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            ' For fills, DblDendroFrm is sent to the ViolinPlotFrm instance together with
            ' ViolinPlotFrm2. ApplyGradientStructure sends the same enum value to DblDendroFrm
            ' instead.
            Case _FormType.DblDendroFrm, _FormType.ViolinPlotFrm2
                Dim ffrm As ViolinPlotFrm = AppHost.Forms.GetViolinPlotFrm()
                ffrm.FillParms = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.DendroFrm
                Dim ffrm As DendroFrm = AppHost.Forms.GetDendroFrm()
                ffrm.FillSettings = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.HistogramFrm
                Dim ffrm As HistogramFrm = AppHost.Forms.GetHistogramFrm()
                ffrm._fillStructure = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.LineDefaultStyleFrm
                Dim ffrm As LineDefaultStyleFrm = AppHost.Forms.GetLineDefaultStyleFrm()
                ffrm.Fill = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.ProbPlotFrm
                Dim ffrm As ProbPlotFrm = AppHost.Forms.GetProbPlotFrm()
                ffrm._fills = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.ScatPlotFrm1
                Dim ffrm As ScatterPlotFrm1 = AppHost.Forms.GetScatterPlotFrm1()
                ffrm._fillData = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.ScatPlotErrorFrm
                Dim ffrm As ScatterPlotErrorFrm = AppHost.Forms.GetScatterPlotErrorFrm()
                ffrm._fillSettings = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.BAPlotFrm
                Dim ffrm As BAPlotFrm = AppHost.Forms.GetBAPlotFrm()
                ffrm._fill = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.DemingRegPlotFrm
                Dim ffrm As DemingRegPlotFrm = AppHost.Forms.GetDemingRegPlotFrm()
                ffrm._fill = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.CFPlotFrm
                Dim ffrm As CFPlotFrm = AppHost.Forms.GetCFPlotFrm()
                ffrm._fillSettings = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.PieChartFrm
                Dim ffrm As PieChartFrm = AppHost.Forms.GetPieChartFrm()
                ffrm._fillData = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.RosePlotFrm
                Dim ffrm As RosePlotFrm = AppHost.Forms.GetRosePlotFrm()
                ffrm.FillData = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.ContourPlotFrm
                Dim ffrm As ContourPlotFrm = AppHost.Forms.GetContourPlotFrm()
                ffrm._fillStructure = fill.Clone
                ' ContourPlotFrm refreshes through ApplyContourPlotSetting instead of GhostReset.
                ' The gradient path uses the same method, so either change redraws the contour
                ' plot the same way.
                ffrm.ApplyContourPlotSetting()
                ffrm = Nothing

            Case _FormType.KMPlotFrm
                Dim ffrm As KMPlotFrm = AppHost.Forms.GetKMPlotFrm()
                ffrm._fillData = fill.Clone
                ' KMPlotFrm has its own refresh step, ApplyPlotOptions, called once the new fill
                ' is stored.
                ffrm.ApplyPlotOptions()
                ffrm = Nothing

            Case _FormType.QCPlotFrm
                Dim ffrm As QCPlotFrm = AppHost.Forms.GetQCPlotFrm()
                ffrm._fillSettings = fill.Clone
                ' QCPlotFrm likewise refreshes through ApplyPlotSettings after its fill member is
                ' replaced.
                ffrm.ApplyPlotSettings()
                ffrm = Nothing

            Case _FormType.SymbolFrm
                Dim ffrm As SymbolFrm = AppHost.Forms.GetSymbolFrm()
                ffrm.DefaultFill = fill.Clone
                ffrm.GhostReset(0)
                ffrm = Nothing

            Case _FormType.TickmarksFrm
                Dim ffrm As TickmarksFrm = AppHost.Forms.GetTickmarksFrm()
                ffrm.Fill = fill.Clone
                ffrm.GhostReset()
                ffrm = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Works like ApplyFillStructure but for gradient structures, and handles only three form
    ''' types: contour, double dendrogram and 3D surface.
    ''' </summary>
    Public Sub ApplyGradientStructure(ByVal apply As Boolean, ByVal formType As Enums._FormType, ByVal gradient As LegendStructures.GradientStructure)
        If Not apply Then Exit Sub
        Select Case formType
            Case _FormType.ContourPlotFrm
                Dim ffrm As ContourPlotFrm = AppHost.Forms.GetContourPlotFrm()
                ' The contour form keeps gradient and fill in separate members, _gradientStructure
                ' and _fillStructure, and both paths call ApplyContourPlotSetting. Each call
                ' therefore redraws with whatever value the other member already holds.
                ffrm._gradientStructure = gradient.Clone
                ffrm.ApplyContourPlotSetting()
                ffrm = Nothing

            Case _FormType.DblDendroFrm
                Dim ffrm As DblDendroFrm = AppHost.Forms.GetDblDendroFrm()
                ffrm._gradientSettings = gradient.Clone
                ffrm.GhostReset()
                ffrm = Nothing

            Case _FormType.SurfacePlot3DFrm
                Dim ffrm As SurfacePlot3DFrm = AppHost.Forms.GetSurfacePlot3DFrm()
                ffrm._gradientSettings = gradient.Clone
                ffrm.GhostReset()
                ffrm = Nothing
        End Select
    End Sub


    ''' <summary>
    ''' Has a single Case. A FillFormatStructure reaches a form only when formType is FillFormatFrm,
    ''' and every other value returns without effect.
    ''' </summary>
    Public Sub ApplyFillFormatStructure(ByVal apply As Boolean, ByVal formType As Enums._FormType, ByVal fillFormat As LegendStructures.FillFormatStructure)

        If Not apply Then Exit Sub
        Select Case formType
            Case _FormType.FillFormatFrm
                Dim ffrm As FillFormatFrm = AppHost.Forms.GetFillFormatFrm()
                ' The clone is stored in _fillFormat before GhostReset, the same
                ' assign-then-refresh order used by the other two subs.
                ffrm._fillFormat = fillFormat.Clone
                ffrm.GhostReset()
                ffrm = Nothing
        End Select
    End Sub

End Module
End Namespace
