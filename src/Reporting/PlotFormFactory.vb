' Pushes a caller's X and Y axis parameters into whichever plot form matches a form-type code,
' then has that form reset or reapply its settings. The procedure fetches the form from
' AppContext.FormFactory, zeroes a per-form counter or index, and stores clones of both axis
' parameter sets under that form's own field or property names. It then calls the form's
' GhostReset or apply routine. Several form-type codes share one form instance, so the code
' decides which object receives the values, not only which plot is drawn. Nothing happens unless
' reset is True.
Option Strict Off
Option Explicit On
Namespace Reporting
Partial Module PlotFormFactory

    'This procedure resets graphs AFTER all of its coding has been executed
    '   and its variable deleted.  It TRIES to minimize code modifications
    '   after all graph-specific coding has been implemented and for all
    '   existing RENLEVO plot/graph routines.
    Public Sub CreateFormWithAxes(ByVal reset As Boolean, ByVal formType As ZENDEZO.Enums._FormType, ByVal xAxisParms As LegendStructures.AxisParmsType, ByVal yAxisParms As LegendStructures.AxisParmsType)
        ' When reset is False the procedure returns without touching any form, so a caller that
        ' wants the axes stored must pass True.
        If reset = True Then
            ' A formType with no matching Case falls through End Select silently, and no form is
            ' fetched and no error is raised. A new form type therefore needs its own Case here.
            Select Case formType
                Case ZENDEZO.Enums._FormType.ParetoFrm
                    With AppContext.FormFactory.GetParetoFrm()
                        ' The counter is zeroed before GhostReset is called, so the reset runs
                        ' with it already at 0. Moving this line after the call would change what
                        ' the reset sees.
                        ._ghostLinePart = 0
                        ' The form stores what Clone returns, not the argument itself. In every
                        ' branch the X parameters go into the form's first axis member and the Y
                        ' parameters into the second, whatever that member is called.
                        ._axisParmsX = xAxisParms.Clone
                        ._axisParmsY = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.MosaicPlotFrm
                    With AppContext.FormFactory.GetMosaicPlotFrm()
                        ._ghostLinePart = 0
                        .XAxisParms = xAxisParms.Clone
                        .YAxisParms = yAxisParms.Clone

                        .GhostReset()
                    End With
                ' BarChartFrm1 and BarChartFrm2 both reach the single form returned by
                ' GetBarChartFrm, so either code overwrites the same axis fields.
                Case ZENDEZO.Enums._FormType.BarChartFrm1, ZENDEZO.Enums._FormType.BarChartFrm2
                    With AppContext.FormFactory.GetBarChartFrm()
                        ._ghostLinePart = 0
                        ._xAxisParms = xAxisParms.Clone
                        ._yAxisParms = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.BarChart3DFrm1, ZENDEZO.Enums._FormType.BarChart3DFrm2
                    With AppContext.FormFactory.GetBarChart3DFrm()
                        ._ghostLinePart = 0
                        ._xAxisParms = xAxisParms.Clone
                        ._yAxisParms = yAxisParms.Clone

                        .GhostReset()
                    End With
                ' Fourteen form-type codes share the box plot form. For each of them the X
                ' parameters become _horizontalAxisParms and the Y parameters become
                ' _verticalAxisParms.
                Case ZENDEZO.Enums._FormType.BoxPlotFrm2, ZENDEZO.Enums._FormType.BoxPlotFrm1, ZENDEZO.Enums._FormType.DotPlotFrm1, ZENDEZO.Enums._FormType.DotPlotFrm2, ZENDEZO.Enums._FormType.PercentileFrm1, ZENDEZO.Enums._FormType.PercentileFrm2, ZENDEZO.Enums._FormType.DensityPlotFrm1, ZENDEZO.Enums._FormType.DensityPlotFrm2, ZENDEZO.Enums._FormType.ErrorBarFrm1, ZENDEZO.Enums._FormType.ErrorBarFrm2, ZENDEZO.Enums._FormType.HistogramFrm1, ZENDEZO.Enums._FormType.HistogramFrm2, ZENDEZO.Enums._FormType.ComboFrm1, ZENDEZO.Enums._FormType.ComboFrm2
                    With AppContext.FormFactory.GetBoxPlotFrm()
                        ._ghostLinePart = 0
                        ._horizontalAxisParms = xAxisParms.Clone
                        ._verticalAxisParms = yAxisParms.Clone

                        .GhostReset()
                    End With
                ' DblDendroFrm and ViolinPlotFrm2 both go to the form returned by
                ' GetViolinPlotFrm, which takes the axes through its AxisParmsX and AxisParmsY
                ' properties.
                Case ZENDEZO.Enums._FormType.DblDendroFrm, ZENDEZO.Enums._FormType.ViolinPlotFrm2
                    With AppContext.FormFactory.GetViolinPlotFrm()
                        ._ghostLinePart = 0
                        .AxisParmsX = xAxisParms.Clone
                        .AxisParmsY = yAxisParms.Clone

                        .GhostReset()
                    End With
                ' Only DendroFrm reaches GetDendroFrm. Its property names end in Params, unlike
                ' the Parms spelling used by most other forms.
                Case ZENDEZO.Enums._FormType.DendroFrm
                    With AppContext.FormFactory.GetDendroFrm()
                        ._ghostLinePart = 0
                        .XAxisParams = xAxisParms.Clone
                        .YAxisParams = yAxisParms.Clone

                        .GhostReset()
                    End With
                ' HistogramFrm is handled apart from HistogramFrm1 and HistogramFrm2, which go to
                ' the box plot form above. This form names its axis fields first and second.
                Case ZENDEZO.Enums._FormType.HistogramFrm
                    With AppContext.FormFactory.GetHistogramFrm()
                        ._ghostLinePart = 0
                        ._axisParmsFirst = xAxisParms.Clone
                        ._axisParmsSecond = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.ProbPlotFrm
                    With AppContext.FormFactory.GetProbPlotFrm()
                        ._ghostLinePart = 0
                        ._xAxisParms = xAxisParms.Clone
                        ._yAxisParms = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.ScatPlotFrm1
                    With AppContext.FormFactory.GetScatterPlotFrm1()
                        ._ghostLinePart = 0
                        ._axisParmsX = xAxisParms.Clone
                        ._axisParmsY = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.ScatPlotErrorFrm
                    With AppContext.FormFactory.GetScatterPlotErrorFrm()
                        ._ghostLinePart = 0
                        ._xAxisParams = xAxisParms.Clone
                        ._yAxisParams = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.BAPlotFrm
                    With AppContext.FormFactory.GetBAPlotFrm()
                        ._ghostLinePart = 0
                        ._xAxisParms = xAxisParms.Clone
                        ._yAxisParms = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.DemingRegPlotFrm
                    With AppContext.FormFactory.GetDemingRegPlotFrm()
                        ._ghostLinePart = 0
                        ._axisParmsX = xAxisParms.Clone
                        ._axisParmsY = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.ScatterPlot3DFrm
                    With AppContext.FormFactory.GetScatterPlot3DFrm()
                        ._ghostLinePart = 0
                        .AxisParmsX = xAxisParms.Clone
                        ' The 3D scatter form takes X through the AxisParmsX property but Y
                        ' through the _axisParms2 field, so the two axes are set by different
                        ' kinds of member.
                        ._axisParms2 = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.SurfacePlot3DFrm
                    With AppContext.FormFactory.GetSurfacePlot3DFrm()
                        ._ghostLinePart = 0
                        ._xAxisParms = xAxisParms.Clone
                        ._yAxisParms = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.CFPlotFrm
                    With AppContext.FormFactory.GetCFPlotFrm()
                        ._ghostLinePart = 0
                        ._xAxisParams = xAxisParms.Clone
                        ._yAxisParams = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.PieChartFrm
                    With AppContext.FormFactory.GetPieChartFrm()
                        ._ghostLinePart = 0
                        ._axisParmsX = xAxisParms.Clone
                        ._axisParmsY = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.RosePlotFrm
                    With AppContext.FormFactory.GetRosePlotFrm()
                        ._ghostLinePart = 0
                        .AxisParms1 = xAxisParms.Clone
                        .AxisParms2 = yAxisParms.Clone

                        .GhostReset()
                    End With
                Case ZENDEZO.Enums._FormType.ContourPlotFrm
                    With AppContext.FormFactory.GetContourPlotFrm()
                        ._ghostLinePart = 0
                        ' The contour form still zeroes _ghostLinePart, but unlike the branches
                        ' above it finishes with ApplyContourPlotSetting instead of GhostReset.
                        ._primaryAxisParms = xAxisParms.Clone
                        ._secondaryAxisParms = yAxisParms.Clone
                        .ApplyContourPlotSetting()
                    End With
                Case ZENDEZO.Enums._FormType.KMPlotFrm
                    With AppContext.FormFactory.GetKMPlotFrm()
                        ' The KMPlotFrm branch zeroes _selectedPlotIndex instead of a ghost-line
                        ' counter and then stores the axes. The index is already 0 when
                        ' ApplyPlotOptions runs.
                        ._selectedPlotIndex = 0
                        ._axisParmsX = xAxisParms.Clone
                        ._axisParmsY = yAxisParms.Clone
                        .ApplyPlotOptions()
                    End With
                Case ZENDEZO.Enums._FormType.QCPlotFrm
                    With AppContext.FormFactory.GetQCPlotFrm()
                        ' QCPlotFrm follows the same pattern with _currentPlotIndex, which is set
                        ' to 0 before the axes are stored and before ApplyPlotSettings is called.
                        ._currentPlotIndex = 0
                        ._xAxisParms = xAxisParms.Clone
                        ._yAxisParms = yAxisParms.Clone
                        .ApplyPlotSettings()
                    End With
            End Select
        End If
    End Sub

End Module
End Namespace
