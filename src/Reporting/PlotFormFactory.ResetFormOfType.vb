' Resets one shared plot form chosen by a form-type value. When the flag is set, the matching form
' instance from AppHost.Forms gets the integer written into one of its members, and then its
' GhostReset is called. In every branch the write comes before the reset, so the reset runs with
' the new value already in place. Several type values, such as the paired 1 and 2 variants, map to
' a single form instance.
Imports Nevron.Chart
Imports Nevron.Chart.WinForm
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module PlotFormFactory

#Region " Reset Report Chart "
    ''' <summary>
    ''' d gates the whole routine: when it is False, the method returns without touching any form. g
    ''' is stored unchanged, but the member it lands in differs per form, for example SymbolCount on
    ''' MosaicPlotFrm and MaxValue on DendroFrm.
    ''' </summary>
    Public Sub ResetFormOfType(ByVal d As Boolean, ByVal e As _FormType, g As Integer)
        If d = True Then
            ' A type value with no Case here falls through the Select with no effect. A new form
            ' type therefore needs its own branch before it can be reset through this method.
            Select Case e

                Case _FormType.ParetoFrm
                    With AppHost.Forms.ParetoFrm
                        ._intValue6 = g
                        .GhostReset()
                    End With

                Case _FormType.MosaicPlotFrm
                    With AppHost.Forms.MosaicPlotFrm
                        .SymbolCount = g
                        .GhostReset()
                    End With

                ' Both bar chart variants share one form instance, so resetting either of them
                ' overwrites the same _barCountSecond field.
                Case _FormType.BarChartFrm1, _FormType.BarChartFrm2
                    With AppHost.Forms.BarChartFrm
                        ._barCountSecond = g
                        .GhostReset()
                    End With

                Case _FormType.BarChart3DFrm1, _FormType.BarChart3DFrm2
                    With AppHost.Forms.BarChart3DFrm
                        ._groupCount = g
                        .GhostReset()
                    End With

                Case _FormType.BarsFrm
                    With AppHost.Forms.BarsFrm
                        .ResetValue = g
                        ' BarsFrm calls GhostReset with the argument 1, while the two Symbol forms
                        ' further down pass 2. The remaining forms call it with no argument.
                        .GhostReset(1)
                    End With

                Case _FormType.BorderDotFrm
                    With AppHost.Forms.BorderDotFrm
                        .ResetValue = g
                        .GhostReset()
                    End With

                ' Fourteen type values, covering box, dot, percentile, density, error bar,
                ' histogram and combo plots, all route to the single BoxPlotFrm instance. A reset
                ' from any of them sets the same _plotCountF.
                Case _FormType.BoxPlotFrm2, _FormType.BoxPlotFrm1, _FormType.DotPlotFrm1, _
                     _FormType.DotPlotFrm2, _FormType.PercentileFrm1, _FormType.PercentileFrm2, _
                     _FormType.DensityPlotFrm1, _FormType.DensityPlotFrm2, _FormType.ErrorBarFrm1, _
                 _FormType.ErrorBarFrm2, _FormType.HistogramFrm1, _FormType.HistogramFrm2, _FormType.ComboFrm1, _FormType.ComboFrm2

                    With AppHost.Forms.BoxPlotFrm
                        ._plotCountF = g
                        .GhostReset()
                    End With

                ' DblDendroFrm is routed to ViolinPlotFrm here, while DendroFrm has its own branch
                ' below that writes MaxValue instead.
                Case _FormType.DblDendroFrm, _FormType.ViolinPlotFrm2
                    With AppHost.Forms.ViolinPlotFrm
                        ._currentIndex = g
                        .GhostReset()
                    End With

                Case _FormType.ScatterPlot3DFrm
                    With AppHost.Forms.ScatterPlot3DFrm
                        ._intValue5 = g
                        .GhostReset()
                    End With

                Case _FormType.SurfacePlot3DFrm
                    With AppHost.Forms.SurfacePlot3DFrm
                        ._fillCount = g
                        .GhostReset()
                    End With

                Case _FormType.DendroFrm
                    With AppHost.Forms.DendroFrm
                        .MaxValue = g
                        .GhostReset()
                    End With

                Case _FormType.FillColorFrm
                    With AppHost.Forms.FillColorFrm
                        .ResetValue = g
                        .GhostReset()
                    End With

                Case _FormType.LineDefaultStyle3DFrm
                    With AppHost.Forms.LineDefaultStyle3DFrm
                        ._defaultFillColor = g
                        .GhostReset()
                    End With

                Case _FormType.Tickmarks3DFrm
                    With AppHost.Forms.Tickmarks3DFrm
                        .ResetValue = g
                        .GhostReset()
                    End With

                Case _FormType.SymbolFrm
                    With AppHost.Forms.SymbolFrm
                        ' g is written unchanged into BorderColorArgb before GhostReset(2) runs.
                        ' Symbol3DFrm below follows the same pattern with _colorArgb.
                        .BorderColorArgb = g
                        .GhostReset(2)
                    End With

                Case _FormType.Symbol3DFrm
                    With AppHost.Forms.Symbol3DFrm
                        ._colorArgb = g
                        .GhostReset(2)
                    End With

                Case _FormType.TextFormatFrm
                    With AppHost.Forms.TextFormatFrm
                        .ResetValue = g
                        .GhostReset()
                    End With

                Case _FormType.TextLabelFormatFrm
                    With AppHost.Forms.TextLabelFormatFrm
                        .ResetValue = g
                        .GhostReset()
                    End With

                Case _FormType.FillFormatFrm
                    With AppHost.Forms.FillFormatFrm
                        ' FillFormatFrm takes g as _selectedFillIndex; this is the last mapped
                        ' type.
                        ._selectedFillIndex = g
                        .GhostReset()
                    End With

            End Select
        End If
    End Sub
#End Region

End Module
End Namespace
