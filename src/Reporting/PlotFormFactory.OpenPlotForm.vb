' When the flag is true, the routine picks one shared form from AppHost.Forms by the form-type
' value, zeroes that form's line or plot index, and hands it a clone of the given metadata. It
' then calls the form's reset or apply method. Several type values map to the same form instance,
' so they share its state. In every branch the index and the metadata are set before that final
' call, so the call runs on the new values.
Imports ZENDEZO.Enums
Namespace Reporting
Partial Module PlotFormFactory

    Public Sub OpenPlotForm(ByVal d As Boolean, ByVal e As _FormType, ByVal g As LegendStructures.MetaType)
        ' A False flag returns before any form is touched, and g is never cloned.
        If Not d Then Return
        ' Each Case writes to exactly one form. A value listed in no Case falls through End Select
        ' and changes nothing.
        Select Case e
            Case _FormType.ParetoFrm
                With AppHost.Forms.ParetoFrm
                    ._ghostLinePart = 0
                    ' Clone's result is converted back to MetaType with CType, which throws at run
                    ' time if Clone returns an object of an incompatible type.
                    ._meta = CType(g.Clone(), LegendStructures.MetaType)
                    ' GhostReset comes last, so it sees _ghostLinePart already at 0 and the new
                    ' metadata already assigned.
                    .GhostReset()
                End With
            Case _FormType.MosaicPlotFrm
                With AppHost.Forms.MosaicPlotFrm
                    ._ghostLinePart = 0
                    .MetaInfo = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            ' Both bar chart values drive the single BarChartFrm instance, so opening either one
            ' replaces whatever metadata the other set.
            Case _FormType.BarChartFrm1, _FormType.BarChartFrm2
                With AppHost.Forms.BarChartFrm
                    ._ghostLinePart = 0
                    ._metaData = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            ' Fourteen values route to BoxPlotFrm, covering the paired box, dot, percentile,
            ' density, error-bar, histogram and combo types. They all overwrite the same
            ' _metaSettings field.
            Case _FormType.BoxPlotFrm1, _FormType.BoxPlotFrm2, _FormType.DotPlotFrm1, _FormType.DotPlotFrm2, _FormType.PercentileFrm1, _FormType.PercentileFrm2, _FormType.DensityPlotFrm1, _FormType.DensityPlotFrm2, _FormType.ErrorBarFrm1, _FormType.ErrorBarFrm2, _FormType.HistogramFrm1, _FormType.HistogramFrm2, _FormType.ComboFrm1, _FormType.ComboFrm2
                With AppHost.Forms.BoxPlotFrm
                    ._ghostLinePart = 0
                    ._metaSettings = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            Case _FormType.DblDendroFrm, _FormType.ViolinPlotFrm2
                With AppHost.Forms.ViolinPlotFrm
                    ._ghostLinePart = 0
                    ._metaParms = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            Case _FormType.DendroFrm
                With AppHost.Forms.DendroFrm
                    ._ghostLinePart = 0
                    .MetaSettings = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            ' Only the unnumbered HistogramFrm value reaches this form. HistogramFrm1 and
            ' HistogramFrm2 are handled by the BoxPlotFrm branch above.
            Case _FormType.HistogramFrm
                With AppHost.Forms.HistogramFrm
                    ._ghostLinePart = 0
                    ._metaType = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            Case _FormType.ProbPlotFrm
                With AppHost.Forms.ProbPlotFrm
                    ._ghostLinePart = 0
                    ._metaSettings = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            Case _FormType.ScatPlotFrm1
                With AppHost.Forms.ScatterPlotFrm1
                    ._ghostLinePart = 0
                    ._metaData = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            Case _FormType.ScatPlotErrorFrm
                With AppHost.Forms.ScatterPlotErrorFrm
                    ._ghostLinePart = 0
                    ._metaSettings = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            Case _FormType.BAPlotFrm
                With AppHost.Forms.BAPlotFrm
                    ._ghostLinePart = 0
                    ._metaInfo = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            Case _FormType.DemingRegPlotFrm
                With AppHost.Forms.DemingRegPlotFrm
                    ._ghostLinePart = 0
                    ._plotMeta = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            Case _FormType.CFPlotFrm
                With AppHost.Forms.CFPlotFrm
                    ._ghostLinePart = 0
                    ._metaSettings = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            Case _FormType.PieChartFrm
                With AppHost.Forms.PieChartFrm
                    ._ghostLinePart = 0
                    ._metaType = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            Case _FormType.RosePlotFrm
                With AppHost.Forms.RosePlotFrm
                    ._ghostLinePart = 0
                    .MetaData = CType(g.Clone(), LegendStructures.MetaType)
                    .GhostReset()
                End With
            Case _FormType.ContourPlotFrm
                With AppHost.Forms.ContourPlotFrm
                    ._ghostLinePart = 0
                    ._metaType = CType(g.Clone(), LegendStructures.MetaType)
                    ' The contour form follows the same reset-then-assign order but ends with
                    ' ApplyContourPlotSetting instead of GhostReset.
                    .ApplyContourPlotSetting()
                End With
            Case _FormType.KMPlotFrm
                With AppHost.Forms.KMPlotFrm
                    ' This form keeps _selectedPlotIndex rather than _ghostLinePart, and that
                    ' index is zeroed before ApplyPlotOptions runs.
                    ._selectedPlotIndex = 0
                    ._metaData = CType(g.Clone(), LegendStructures.MetaType)
                    .ApplyPlotOptions()
                End With
            Case _FormType.QCPlotFrm
                With AppHost.Forms.QCPlotFrm
                    ' Like the Kaplan–Meier branch, this one zeroes its own plot index,
                    ' _currentPlotIndex, and assigns the metadata before calling
                    ' ApplyPlotSettings.
                    ._currentPlotIndex = 0
                    ._metaSettings = CType(g.Clone(), LegendStructures.MetaType)
                    .ApplyPlotSettings()
                End With
        End Select
    End Sub

End Module
End Namespace
