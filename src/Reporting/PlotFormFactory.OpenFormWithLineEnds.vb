' Pushes a line-end setting into one of the application's shared plot forms, picked by form type.
' When applySettings is true, the matching form under AppHost.Forms gets a clone of lineEnds and
' has a part or plot index set to 1. It then runs its own reset or apply method. When
' applySettings is false, nothing changes. Numbered variants of a type reach the same form
' instance, and several types share one form. Types with no matching case fall through and change
' nothing.
Imports ZENDEZO.Enums

Namespace Reporting
    Partial Module PlotFormFactory

        ''' <summary>
        ''' Clone is called on lineEnds only when applySettings is true and formType matches a case,
        ''' so a Nothing argument raises a NullReferenceException only in that situation.
        ''' </summary>
        Public Sub OpenFormWithLineEnds(applySettings As Boolean, formType As ZENDEZO.Enums._FormType, lineEnds As LegendStructures.LineAddEndsType)

            Dim emptyLineEnds As LegendStructures.LineAddEndsType

            If applySettings Then

                ' Every branch keeps the same order: set the index field, store the clone, then
                ' call the form's method. That last call therefore runs only after both fields
                ' hold the new values.
                Select Case formType
                    Case _FormType.ParetoFrm
                        With AppHost.Forms.ParetoFrm
                            ' Each ghost-reset branch sets part 1 before storing the line ends.
                            ' The member that holds the line ends differs per form (_lineEnds
                            ' here, _lineAddEnds, _lineEndSettings, _lineAddEndsType or a
                            ' LineAddEnds property elsewhere), so a new case must use the target
                            ' form's own member.
                            ._ghostLinePart = 1
                            ' The form keeps the result of Clone rather than the caller's
                            ' instance. DirectCast converts that result back to LineAddEndsType
                            ' and throws an InvalidCastException if it is some other type.
                            ._lineEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With

                    Case _FormType.MosaicPlotFrm
                        With AppHost.Forms.MosaicPlotFrm
                            ._ghostLinePart = 1
                            .LineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With

                    ' Both bar chart variants share the one BarChartFrm instance, so opening
                    ' either replaces whatever line ends the other left there.
                    Case _FormType.BarChartFrm1, _FormType.BarChartFrm2
                        With AppHost.Forms.BarChartFrm
                            ._ghostLinePart = 1
                            ._lineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With

                    Case _FormType.BarChart3DFrm1, _FormType.BarChart3DFrm2
                        With AppHost.Forms.BarChart3DFrm
                            ._ghostLinePart = 1
                            ._lineEndSettings = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With


                    ' All fourteen of these types, covering box, dot, percentile, density, error
                    ' bar, histogram and combo plots, go to the single BoxPlotFrm instance.
                    Case _FormType.BoxPlotFrm2, _FormType.BoxPlotFrm1, _FormType.DotPlotFrm1, _FormType.DotPlotFrm2, _FormType.PercentileFrm1, _FormType.PercentileFrm2, _FormType.DensityPlotFrm1, _FormType.DensityPlotFrm2, _FormType.ErrorBarFrm1, _FormType.ErrorBarFrm2, _FormType.HistogramFrm1, _FormType.HistogramFrm2, _FormType.ComboFrm1, _FormType.ComboFrm2
                        With AppHost.Forms.BoxPlotFrm
                            ._ghostLinePart = 1
                            ._lineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With
                    ' These two types share ViolinPlotFrm and use its LineAddEnds property rather
                    ' than a field.
                    Case _FormType.DblDendroFrm, _FormType.ViolinPlotFrm2
                        With AppHost.Forms.ViolinPlotFrm
                            ._ghostLinePart = 1
                            .LineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With
                    Case _FormType.DendroFrm
                        With AppHost.Forms.DendroFrm
                            ._ghostLinePart = 1
                            .LineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With
                    ' Plain HistogramFrm goes to its own HistogramFrm. HistogramFrm1 and
                    ' HistogramFrm2 go to BoxPlotFrm in the case above.
                    Case _FormType.HistogramFrm
                        With AppHost.Forms.HistogramFrm
                            ._ghostLinePart = 1
                            ._lineAddEndsType = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With
                    Case _FormType.ProbPlotFrm
                        With AppHost.Forms.ProbPlotFrm
                            ._ghostLinePart = 1
                            ._lineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With
                    Case _FormType.ScatPlotFrm1
                        With AppHost.Forms.ScatterPlotFrm1
                            ._ghostLinePart = 1
                            ._lineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With
                    Case _FormType.ScatPlotErrorFrm
                        With AppHost.Forms.ScatterPlotErrorFrm
                            ._ghostLinePart = 1
                            ._lineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With
                    Case _FormType.BAPlotFrm
                        With AppHost.Forms.BAPlotFrm
                            ._ghostLinePart = 1
                            ._lineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With
                    Case _FormType.DemingRegPlotFrm
                        With AppHost.Forms.DemingRegPlotFrm
                            ._ghostLinePart = 1
                            ._lineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With
                    Case _FormType.CFPlotFrm
                        With AppHost.Forms.CFPlotFrm
                            ._ghostLinePart = 1
                            ._lineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With
                    Case _FormType.PieChartFrm
                        With AppHost.Forms.PieChartFrm
                            ._ghostLinePart = 1
                            ._lineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With
                    Case _FormType.RosePlotFrm
                        With AppHost.Forms.RosePlotFrm
                            ._ghostLinePart = 1
                            .LineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .GhostReset()
                        End With
                    ' The contour branch makes the same two assignments but calls
                    ' ApplyContourPlotSetting instead of GhostReset.
                    Case _FormType.ContourPlotFrm
                        With AppHost.Forms.ContourPlotFrm
                            ._ghostLinePart = 1
                            ._lineAddEnds = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .ApplyContourPlotSetting()
                        End With
                    Case _FormType.KMPlotFrm
                        With AppHost.Forms.KMPlotFrm
                            ' The KM branch sets _selectedPlotIndex instead of a ghost line part,
                            ' and finishes with ApplyPlotOptions.
                            ._selectedPlotIndex = 1
                            ._lineAddEndsData = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .ApplyPlotOptions()
                        End With
                    Case _FormType.QCPlotFrm
                        With AppHost.Forms.QCPlotFrm
                            ' The QC branch follows the KM pattern with its own members:
                            ' _currentPlotIndex, _lineEndings and ApplyPlotSettings. Only the
                            ' member names differ from the other cases; the assign-then-apply
                            ' order is the same.
                            ._currentPlotIndex = 1
                            ._lineEndings = DirectCast(lineEnds.Clone, LegendStructures.LineAddEndsType)
                            .ApplyPlotSettings()
                        End With
                End Select

            End If

        End Sub

    End Module
End Namespace
