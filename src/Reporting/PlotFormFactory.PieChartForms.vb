' Pushes a legend's fill-group or value-group settings into the matching plot form and makes that
' form refresh. Each entry point is gated by an apply flag and switches on the form type. It
' fetches the form through AppHost.Forms and assigns the result of Clone on the passed structure.
' It then zeroes a part or plot index before calling the form's refresh method. Each form names
' its settings member differently, so the assignment line differs per case while the order stays
' the same.
Namespace Reporting
Partial Module PlotFormFactory

    ''' <summary>
    ''' The caller's fillGroups is never assigned directly. Each case hands the form the result of
    ''' fillGroups.Clone().
    ''' </summary>
    Public Sub CreatePlotForm(apply As Boolean, formType As ZENDEZO.Enums._FormType, fillGroups As LegendStructures.FillGroupsStructure)
        ' When apply is False the method returns without touching any form. Form types with no
        ' Case below are also ignored silently.
        If apply Then
            Select Case formType
                ' Each case follows the same sequence: reset _ghostLinePart to 0, store the
                ' settings, then call GhostReset. The reset comes before GhostReset so the refresh
                ' runs with the part index already at 0.
                Case ZENDEZO.Enums._FormType.ScatPlotFrm1
                    With AppHost.Forms.ScatterPlotFrm1()
                        ._ghostLinePart = 0
                        ._fillGroups = fillGroups.Clone()
                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.ScatPlotErrorFrm
                    With AppHost.Forms.ScatterPlotErrorFrm()
                        ._ghostLinePart = 0
                        ._fillGroups = fillGroups.Clone()
                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.BAPlotFrm
                    With AppHost.Forms.BAPlotFrm()
                        ._ghostLinePart = 0
                        ._fillGroups = fillGroups.Clone()
                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.DemingRegPlotFrm
                    With AppHost.Forms.DemingRegPlotFrm()
                        ._ghostLinePart = 0
                        ._fillGroups = fillGroups.Clone()
                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.ScatterPlot3DFrm
                    With AppHost.Forms.ScatterPlot3DFrm()
                        ._ghostLinePart = 0
                        ' The 3D scatter form stores the settings under _fillGroupsStructure
                        ' rather than _fillGroups. A new form must be wired to whatever its own
                        ' member is called.
                        ._fillGroupsStructure = fillGroups.Clone()
                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.SurfacePlot3DFrm
                    With AppHost.Forms.SurfacePlot3DFrm()
                        ._ghostLinePart = 0
                        ._fillGroups = fillGroups.Clone()
                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.ParetoFrm
                    With AppHost.Forms.ParetoFrm()
                        ._ghostLinePart = 0
                        ._fillGroups = fillGroups.Clone()
                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.MosaicPlotFrm
                    With AppHost.Forms.MosaicPlotFrm()
                        ._ghostLinePart = 0
                        ' The mosaic form takes the settings through the FillGroupsData member,
                        ' not an underscore field.
                        .FillGroupsData = fillGroups.Clone()
                        .GhostReset()
                    End With
                ' Both bar chart variants go to the same BarChartFrm instance. Settings applied
                ' for either variant land in one shared place.
                Case ZENDEZO.Enums._FormType.BarChartFrm1, ZENDEZO.Enums._FormType.BarChartFrm2
                    With AppHost.Forms.BarChartFrm()
                        ._ghostLinePart = 0
                        ._fillGroupsData = fillGroups.Clone()
                        .GhostReset()
                    End With
                ' Both 3D bar chart variants share BarChart3DFrm and its _fillGroupSettings
                ' member.
                Case ZENDEZO.Enums._FormType.BarChart3DFrm1, ZENDEZO.Enums._FormType.BarChart3DFrm2
                    With AppHost.Forms.BarChart3DFrm()
                        ._ghostLinePart = 0
                        ._fillGroupSettings = fillGroups.Clone()
                        .GhostReset()
                    End With
                ' Box, dot, percentile, density, error-bar, histogram and combo types, in both
                ' variants, all route to BoxPlotFrm. Changing this case affects every one of those
                ' plot types.
                Case ZENDEZO.Enums._FormType.BoxPlotFrm2, ZENDEZO.Enums._FormType.BoxPlotFrm1, ZENDEZO.Enums._FormType.DotPlotFrm1, ZENDEZO.Enums._FormType.DotPlotFrm2, ZENDEZO.Enums._FormType.PercentileFrm1, ZENDEZO.Enums._FormType.PercentileFrm2, ZENDEZO.Enums._FormType.DensityPlotFrm1, ZENDEZO.Enums._FormType.DensityPlotFrm2, ZENDEZO.Enums._FormType.ErrorBarFrm1, ZENDEZO.Enums._FormType.ErrorBarFrm2, ZENDEZO.Enums._FormType.HistogramFrm1, ZENDEZO.Enums._FormType.HistogramFrm2, ZENDEZO.Enums._FormType.ComboFrm1, ZENDEZO.Enums._FormType.ComboFrm2
                    With AppHost.Forms.BoxPlotFrm()
                        ._ghostLinePart = 0
                        ._fillGroupSettings = fillGroups.Clone()
                        .GhostReset()
                    End With
                ' Both of these form types are handled by ViolinPlotFrm through its
                ' FillGroupsParms member.
                Case ZENDEZO.Enums._FormType.DblDendroFrm, ZENDEZO.Enums._FormType.ViolinPlotFrm2
                    With AppHost.Forms.ViolinPlotFrm()
                        ._ghostLinePart = 0
                        .FillGroupsParms = fillGroups.Clone()
                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.DendroFrm
                    With AppHost.Forms.DendroFrm()
                        ._ghostLinePart = 0
                        .FillGroupSettings = fillGroups.Clone()
                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.PieChartFrm
                    With AppHost.Forms.PieChartFrm()
                        ._ghostLinePart = 0
                        ._fillGroupsData = fillGroups.Clone()
                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.RosePlotFrm
                    With AppHost.Forms.RosePlotFrm()
                        ._ghostLinePart = 0
                        .FillGroups = fillGroups.Clone()
                        .GhostReset()
                    End With
                ' The Kaplan-Meier form uses a different sequence. It zeroes _selectedPlotIndex
                ' instead of _ghostLinePart and refreshes through ApplyPlotOptions rather than
                ' GhostReset.
                Case ZENDEZO.Enums._FormType.KMPlotFrm
                    With AppHost.Forms.KMPlotFrm()
                        ._selectedPlotIndex = 0
                        ._fillGroupsData = fillGroups.Clone()
                        .ApplyPlotOptions()
                    End With
                ' The QC form zeroes _currentPlotIndex and refreshes through ApplyPlotSettings,
                ' again instead of the ghost-line pair.
                Case ZENDEZO.Enums._FormType.QCPlotFrm
                    With AppHost.Forms.QCPlotFrm()
                        ._currentPlotIndex = 0
                        ._fillGroups = fillGroups.Clone()
                        .ApplyPlotSettings()
                    End With
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Value-group counterpart of CreatePlotForm. Only the pie chart form is handled, and any other
    ''' formType, or apply set to False, does nothing.
    ''' </summary>
    Public Sub OpenPieChartWithValueGroups(apply As Boolean, formType As ZENDEZO.Enums._FormType, valueGroups As LegendStructures.ValueGroupsStructure)
        If apply Then
            Select Case formType
                ' Value groups go into _valueGroupsData, a separate member from the
                ' _fillGroupsData that CreatePlotForm sets. Neither call replaces the other's
                ' settings.
                Case ZENDEZO.Enums._FormType.PieChartFrm
                    With AppHost.Forms.PieChartFrm()
                        ._ghostLinePart = 0
                        ._valueGroupsData = valueGroups.Clone()
                        .GhostReset()
                    End With
            End Select
        End If
    End Sub

End Module
End Namespace
