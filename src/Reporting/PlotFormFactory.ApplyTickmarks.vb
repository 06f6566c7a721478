' Copies one tick mark setting into the shared plot form object picked by a form type code, then
' has that form refresh itself. The early flag check and a single Select Case on the type code
' make up the whole flow; unmatched codes fall through and change nothing. Most branches follow
' one pattern: zero the form's _ghostLinePart, store the result of tickmarks.Clone() in that
' form's own tick mark member, then call GhostReset. Several type codes share one form object, and
' the contour, KM and QC branches swap in a different reset field and refresh call.
Imports ZENDEZO
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module PlotFormFactory


' Copy the tick mark settings to the plot form of the given type.
    Public Sub ApplyTickmarks(ByVal applyToForms As Boolean, ByVal formType As _FormType, ByVal tickmarks As TickmarkStructure)
        ' When applyToForms is False, nothing is cloned or assigned and no form is refreshed, so
        ' callers can pass the flag straight through.
        If Not applyToForms Then Return

        ' There is no Case Else, so a form type not listed below returns without touching any
        ' form.
        Select Case formType

            Case _FormType.ParetoFrm
                With ParetoFrm
                    ' The ghost line part is zeroed before the new settings are stored and before
                    ' GhostReset, so the reset starts from part 0.
                    ._ghostLinePart = 0
                    ' Each form gets the result of Clone rather than the caller's instance,
                    ' converted back with CType. The receiving member name differs from form to
                    ' form, so a new case must use that form's own member.
                    ._tickmark = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.MosaicPlotFrm
                With MosaicPlotFrm
                    ._ghostLinePart = 0
                    .TickmarkData = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            ' Both bar chart variants write into the same BarChartFrm object, so the latest call
            ' wins for either code.
            Case _FormType.BarChartFrm1, _FormType.BarChartFrm2
                With BarChartFrm
                    ._ghostLinePart = 0
                    ._tickmarkData = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.BarChart3DFrm1, _FormType.BarChart3DFrm2
                With BarChart3DFrm
                    ._ghostLinePart = 0
                    ._tickmarkSettings = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            ' These fourteen type codes all update the single BoxPlotFrm object. HistogramFrm1 and
            ' HistogramFrm2 land here, while the plain HistogramFrm code has its own branch
            ' further down.
            Case _FormType.BoxPlotFrm2,
                    _FormType.BoxPlotFrm1,
                    _FormType.DotPlotFrm1, _FormType.DotPlotFrm2,
                    _FormType.PercentileFrm1, _FormType.PercentileFrm2,
                    _FormType.DensityPlotFrm1, _FormType.DensityPlotFrm2,
                    _FormType.ErrorBarFrm1, _FormType.ErrorBarFrm2,
                     _FormType.HistogramFrm1, _FormType.HistogramFrm2,
                    _FormType.ComboFrm1, _FormType.ComboFrm2

                With BoxPlotFrm
                    ._ghostLinePart = 0
                    ._tickmarkSettings = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            ' DblDendroFrm and ViolinPlotFrm2 both update ViolinPlotFrm, not DendroFrm.
            Case _FormType.DblDendroFrm, _FormType.ViolinPlotFrm2
                With ViolinPlotFrm
                    ._ghostLinePart = 0
                    .TickmarkParms = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.DendroFrm
                With DendroFrm
                    ._ghostLinePart = 0
                    .TickmarkSettings = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            ' Only the plain HistogramFrm code reaches the HistogramFrm object.
            Case _FormType.HistogramFrm
                With HistogramFrm
                    ._ghostLinePart = 0
                    ._tickmarkStructure = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.ProbPlotFrm
                With ProbPlotFrm
                    ._ghostLinePart = 0
                    ._tickmarks = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.ScatPlotFrm1
                With ScatterPlotFrm1
                    ._ghostLinePart = 0
                    ._tickmarkData = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.ScatPlotErrorFrm
                With ScatterPlotErrorFrm
                    ._ghostLinePart = 0
                    ._tickmarkSettings = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            ' The BA, Deming and 3D branches repeat the same three steps, differing only in the
            ' target object and its member name.
            Case _FormType.BAPlotFrm
                With BAPlotFrm
                    ._ghostLinePart = 0
                    ._tickmarks = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.DemingRegPlotFrm
                With DemingRegPlotFrm
                    ._ghostLinePart = 0
                    ._tickmark = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.ScatterPlot3DFrm
                With ScatterPlot3DFrm
                    ._ghostLinePart = 0
                    ._tickmarkStructure = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.SurfacePlot3DFrm
                With SurfacePlot3DFrm
                    ._ghostLinePart = 0
                    ._tickmarks = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.CFPlotFrm
                With CFPlotFrm
                    ._ghostLinePart = 0
                    ._tickmarkSettings = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.PieChartFrm
                With PieChartFrm
                    ._ghostLinePart = 0
                    ._tickmarkData = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.RosePlotFrm
                With RosePlotFrm
                    ._ghostLinePart = 0
                    .TickmarkData = CType(tickmarks.Clone(), TickmarkStructure)
                    .GhostReset()
                End With

            Case _FormType.ContourPlotFrm
                With ContourPlotFrm
                    ._ghostLinePart = 0
                    ._tickmarkStructure = CType(tickmarks.Clone(), TickmarkStructure)
                    ' The contour form does not call GhostReset here; after the settings are
                    ' stored, ApplyContourPlotSetting does the refresh.
                    .ApplyContourPlotSetting()
                End With

            Case _FormType.KMPlotFrm
                With KMPlotFrm
                    ' For the KM form, _selectedPlotIndex is zeroed instead of a ghost line part,
                    ' and ApplyPlotOptions runs only after the new tick marks are in place.
                    ._selectedPlotIndex = 0
                    ._tickmarkData = CType(tickmarks.Clone(), TickmarkStructure)
                    .ApplyPlotOptions()
                End With

            Case _FormType.QCPlotFrm
                With QCPlotFrm
                    ' For the QC form, _currentPlotIndex is set to 0 first, and ApplyPlotSettings
                    ' then refreshes with the newly stored tick marks.
                    ._currentPlotIndex = 0
                    ._tickmarks = CType(tickmarks.Clone(), TickmarkStructure)
                    .ApplyPlotSettings()
                End With
        End Select

    End Sub
End Module
End Namespace
