' Pushes a legend symbol-group configuration into one plot form and resets that form's drawing
' state. CreatePlotForm maps a form-type value to a form obtained from
' Global.AppContext.FormFactory, which is its only shared dependency. Each branch follows the same
' order: get the form, zero a part or plot index, store a clone of the supplied groups, then call
' the form's reset or apply method. Several form-type values share one form class, so
' unrelated-looking plot types can land on the same form.
Namespace Reporting
Partial Module PlotFormFactory

    ''' <summary>
    ''' The create flag gates all work, and symbolGroups is only read through its Clone method,
    ''' never changed here. Nothing is returned, so callers see the effect only through the form
    ''' that the factory hands out.
    ''' </summary>
    Public Sub CreatePlotForm(ByVal create As Boolean, ByVal formType As ZENDEZO.Enums._FormType, ByVal symbolGroups As LegendStructures.SymbolGroupsStructure)

        ' When create is False the call does nothing, even for a valid formType.
        If create Then

            ' There is no Case Else, so a formType not listed below passes through silently with
            ' no form touched.
            Select Case formType

                ' Every branch repeats these four steps and differs only in the getter, the field
                ' that takes the groups, and the method called last.
                Case ZENDEZO.Enums._FormType.ScatPlotFrm1
                    Dim scatterForm As ZENDEZO.ScatterPlotFrm1 = Global.AppContext.FormFactory.GetScatterPlotFrm1()
                    ' The part counter is zeroed before GhostReset runs, so that call starts from
                    ' the first part rather than any value left from an earlier use of the form.
                    scatterForm._ghostLinePart = 0
                    ' Clone returns a value that CType casts back to SymbolGroupsStructure, which
                    ' lets it be assigned to the strongly typed field.
                    scatterForm._symbolGroups = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    ' GhostReset is called last, so the zeroed counter and the new groups are
                    ' already in place when it runs.
                    scatterForm.GhostReset()
                    ' Clearing the local only drops this method's reference; the form object the
                    ' factory returned is left as it is.
                    scatterForm = Nothing

                Case ZENDEZO.Enums._FormType.ScatPlotErrorFrm
                    Dim scatterErrorForm As ZENDEZO.ScatterPlotErrorFrm = Global.AppContext.FormFactory.GetScatterPlotErrorFrm()
                    scatterErrorForm._ghostLinePart = 0
                    scatterErrorForm._symbolGroups = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    scatterErrorForm.GhostReset()
                    scatterErrorForm = Nothing

                Case ZENDEZO.Enums._FormType.BAPlotFrm
                    Dim baForm As ZENDEZO.BAPlotFrm = Global.AppContext.FormFactory.GetBAPlotFrm()
                    baForm._ghostLinePart = 0
                    baForm._symbolGroups = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    baForm.GhostReset()
                    baForm = Nothing

                Case ZENDEZO.Enums._FormType.DemingRegPlotFrm
                    Dim demingForm As ZENDEZO.DemingRegPlotFrm = Global.AppContext.FormFactory.GetDemingRegPlotFrm()
                    demingForm._ghostLinePart = 0
                    demingForm._symbolGroups = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    demingForm.GhostReset()
                    demingForm = Nothing

                Case ZENDEZO.Enums._FormType.ScatterPlot3DFrm
                    Dim scatter3DForm As ZENDEZO.ScatterPlot3DFrm = Global.AppContext.FormFactory.GetScatterPlot3DFrm()
                    scatter3DForm._ghostLinePart = 0
                    ' The 3D scatter form holds its groups under a different member name than the
                    ' 2D forms, so a rename here cannot be copied across branches.
                    scatter3DForm._symbolGroupsStructure = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    scatter3DForm.GhostReset()
                    scatter3DForm = Nothing

                Case ZENDEZO.Enums._FormType.SurfacePlot3DFrm
                    Dim surfaceForm As ZENDEZO.SurfacePlot3DFrm = Global.AppContext.FormFactory.GetSurfacePlot3DFrm()
                    surfaceForm._ghostLinePart = 0
                    surfaceForm._symbolGroups = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    surfaceForm.GhostReset()
                    surfaceForm = Nothing

                Case ZENDEZO.Enums._FormType.CFPlotFrm
                    Dim cfForm As ZENDEZO.CFPlotFrm = Global.AppContext.FormFactory.GetCFPlotFrm()
                    cfForm._ghostLinePart = 0
                    cfForm._symbolGroups = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    cfForm.GhostReset()
                    cfForm = Nothing

                Case ZENDEZO.Enums._FormType.RosePlotFrm
                    Dim roseForm As ZENDEZO.RosePlotFrm = Global.AppContext.FormFactory.GetRosePlotFrm()
                    roseForm._ghostLinePart = 0
                    ' Here the groups go through a member named SymbolGroups instead of a field
                    ' with a leading underscore; any logic that member runs takes effect before
                    ' GhostReset.
                    roseForm.SymbolGroups = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    roseForm.GhostReset()
                    roseForm = Nothing

                Case ZENDEZO.Enums._FormType.ProbPlotFrm
                    Dim probForm As ZENDEZO.ProbPlotFrm = Global.AppContext.FormFactory.GetProbPlotFrm()
                    probForm._ghostLinePart = 0
                    probForm._symbolGroups = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    probForm.GhostReset()
                    probForm = Nothing

                Case ZENDEZO.Enums._FormType.ParetoFrm
                    Dim paretoForm As ZENDEZO.ParetoFrm = Global.AppContext.FormFactory.GetParetoFrm()
                    paretoForm._ghostLinePart = 0
                    paretoForm._symbolGroups = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    paretoForm.GhostReset()
                    paretoForm = Nothing

                Case ZENDEZO.Enums._FormType.MosaicPlotFrm
                    Dim mosaicForm As ZENDEZO.MosaicPlotFrm = Global.AppContext.FormFactory.GetMosaicPlotFrm()
                    mosaicForm._ghostLinePart = 0
                    mosaicForm.SymbolGroupsData = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    mosaicForm.GhostReset()
                    mosaicForm = Nothing

                ' Both bar-chart values are served by the same BarChartFrm getter, so the two
                ' variants share one form.
                Case ZENDEZO.Enums._FormType.BarChartFrm1,
                    ZENDEZO.Enums._FormType.BarChartFrm2
                    Dim barForm As ZENDEZO.BarChartFrm = Global.AppContext.FormFactory.GetBarChartFrm()
                    barForm._ghostLinePart = 0
                    barForm._symbolGroupsData = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    barForm.GhostReset()
                    barForm = Nothing

                Case ZENDEZO.Enums._FormType.BarChart3DFrm1,
                    ZENDEZO.Enums._FormType.BarChart3DFrm2
                    Dim bar3DForm As ZENDEZO.BarChart3DFrm = Global.AppContext.FormFactory.GetBarChart3DFrm()
                    bar3DForm._ghostLinePart = 0
                    bar3DForm._symbolGroupSettings = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    bar3DForm.GhostReset()
                    bar3DForm = Nothing

                ' Fourteen form-type values (box, dot, percentile, density, error bar, histogram
                ' and combo, each in two variants) all route to BoxPlotFrm and get identical
                ' handling.
                Case ZENDEZO.Enums._FormType.BoxPlotFrm1,
                    ZENDEZO.Enums._FormType.BoxPlotFrm2,
                    ZENDEZO.Enums._FormType.DotPlotFrm1,
                    ZENDEZO.Enums._FormType.DotPlotFrm2,
                    ZENDEZO.Enums._FormType.PercentileFrm1,
                    ZENDEZO.Enums._FormType.PercentileFrm2,
                    ZENDEZO.Enums._FormType.DensityPlotFrm1,
                    ZENDEZO.Enums._FormType.DensityPlotFrm2,
                    ZENDEZO.Enums._FormType.ErrorBarFrm1,
                    ZENDEZO.Enums._FormType.ErrorBarFrm2,
                    ZENDEZO.Enums._FormType.HistogramFrm1,
                    ZENDEZO.Enums._FormType.HistogramFrm2,
                    ZENDEZO.Enums._FormType.ComboFrm1,
                    ZENDEZO.Enums._FormType.ComboFrm2
                    Dim boxForm As ZENDEZO.BoxPlotFrm = Global.AppContext.FormFactory.GetBoxPlotFrm()
                    boxForm._ghostLinePart = 0
                    boxForm._symbolGroupSettings = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    boxForm.GhostReset()
                    boxForm = Nothing

                ' Both values in this Case go to ViolinPlotFrm, so either one updates the violin
                ' form's groups.
                Case ZENDEZO.Enums._FormType.DblDendroFrm,
                    ZENDEZO.Enums._FormType.ViolinPlotFrm2
                    Dim violinForm As ZENDEZO.ViolinPlotFrm = Global.AppContext.FormFactory.GetViolinPlotFrm()
                    violinForm._ghostLinePart = 0
                    violinForm._symbolGroups = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    violinForm.GhostReset()
                    violinForm = Nothing

                Case ZENDEZO.Enums._FormType.DendroFrm
                    Dim dendroForm As ZENDEZO.DendroFrm = Global.AppContext.FormFactory.GetDendroFrm()
                    dendroForm._ghostLinePart = 0
                    dendroForm.SymbolGroupSettings = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    dendroForm.GhostReset()
                    dendroForm = Nothing

                ' The Kaplan-Meier branch follows a different pattern: it has no ghost-line
                ' counter, so it zeroes a selected plot index instead.
                Case ZENDEZO.Enums._FormType.KMPlotFrm
                    Dim kmForm As ZENDEZO.KMPlotFrm = Global.AppContext.FormFactory.GetKMPlotFrm()
                    kmForm._selectedPlotIndex = 0
                    kmForm._symbolGroupsData = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    ' ApplyPlotOptions takes the place of GhostReset and is called after the index
                    ' and groups are set, keeping the same set-then-apply order.
                    kmForm.ApplyPlotOptions()
                    kmForm = Nothing

                Case ZENDEZO.Enums._FormType.QCPlotFrm
                    Dim qcForm As ZENDEZO.QCPlotFrm = Global.AppContext.FormFactory.GetQCPlotFrm()
                    ' Like the Kaplan-Meier branch, the QC form zeroes a plot index rather than a
                    ' ghost-line part.
                    qcForm._currentPlotIndex = 0
                    qcForm._symbolGroups = CType(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
                    ' ApplyPlotSettings runs last, after the groups are stored, which matches the
                    ' order used in every other branch.
                    qcForm.ApplyPlotSettings()
                    qcForm = Nothing
            End Select
        End If

    End Sub

End Module
End Namespace
