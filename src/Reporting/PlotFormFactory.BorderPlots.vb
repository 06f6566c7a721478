' Copies a changed border setting from a legend structure onto the shared plot form that serves a
' given form type. All three routines follow the same path. Each returns at once unless Changed is
' True, then picks one form instance held by AppContext.FormFactory through a Select Case on
' FormType. On that form it zeroes _ghostLinePart, stores a clone of the supplied border in the
' form's matching member, and calls GhostReset. Several form types share one instance, so a single
' call can change the form used by up to fourteen types, while a FormType that matches no case
' leaves every form untouched.
Imports ZENDEZO

Namespace Reporting
Partial Module PlotFormFactory
    ''' <summary>
    ''' Handles the dot plot border, and is the only one of the three routines with a case for plain
    ''' HistogramFrm. The member that receives the clone differs per form (_dotPlotBorder,
    ''' DotPlotBorder, _borderDotPlotType, _borderDotPlot), so each form type needs a case naming
    ''' its own member.
    ''' </summary>
    Public Sub ApplyDotPlotBorder(ByVal Changed As Boolean, ByVal FormType As Enums._FormType, ByVal BorderDotPlot As LegendStructures.BorderDotPlotType)
        ' The guard runs before BorderDotPlot is used, so an unchanged call with a Nothing border
        ' does nothing. If Changed is True and a case matches, calling Clone on Nothing raises
        ' NullReferenceException.
        If Not Changed Then Exit Sub
        Select Case FormType
            ' All fourteen of these types share the single BoxPlotFrm instance. For example,
            ' FormType HistogramFrm1 updates BoxPlotFrm, not HistogramFrm, and the new border then
            ' applies to every type routed here.
            Case Enums._FormType.BoxPlotFrm2, Enums._FormType.BoxPlotFrm1, Enums._FormType.DotPlotFrm1, Enums._FormType.DotPlotFrm2, Enums._FormType.PercentileFrm1, Enums._FormType.PercentileFrm2, Enums._FormType.DensityPlotFrm1, Enums._FormType.DensityPlotFrm2, Enums._FormType.ErrorBarFrm1, Enums._FormType.ErrorBarFrm2, Enums._FormType.HistogramFrm1, Enums._FormType.HistogramFrm2, Enums._FormType.ComboFrm1, Enums._FormType.ComboFrm2
                With AppContext.FormFactory.BoxPlotFrm
                    ' _ghostLinePart is set to 0 before GhostReset runs, so GhostReset always sees
                    ' it at zero; every case keeps this order.
                    ._ghostLinePart = 0
                    ' The form keeps the object returned by Clone rather than the caller's
                    ' BorderDotPlot. CType raises InvalidCastException if Clone returns something
                    ' that is not a BorderDotPlotType.
                    ._dotPlotBorder = CType(BorderDotPlot.Clone(), LegendStructures.BorderDotPlotType)
                    ' GhostReset is called last, after both the zeroed counter and the new border
                    ' are in place on the form.
                    .GhostReset()
                End With
            ' DblDendroFrm is routed to the violin plot form together with ViolinPlotFrm2, and the
            ' border is set through the DotPlotBorder member rather than an underscore field.
            Case Enums._FormType.DblDendroFrm, Enums._FormType.ViolinPlotFrm2
                With AppContext.FormFactory.ViolinPlotFrm
                    ._ghostLinePart = 0
                    .DotPlotBorder = CType(BorderDotPlot.Clone(), LegendStructures.BorderDotPlotType)
                    .GhostReset()
                End With
            ' Plain HistogramFrm has its own form instance, separate from the HistogramFrm1 and
            ' HistogramFrm2 types sent to BoxPlotFrm above.
            Case Enums._FormType.HistogramFrm
                With AppContext.FormFactory.HistogramFrm
                    ._ghostLinePart = 0
                    ._borderDotPlotType = CType(BorderDotPlot.Clone(), LegendStructures.BorderDotPlotType)
                    .GhostReset()
                End With
            Case Enums._FormType.ProbPlotFrm
                With AppContext.FormFactory.ProbPlotFrm
                    ._ghostLinePart = 0
                    ._borderDotPlot = CType(BorderDotPlot.Clone(), LegendStructures.BorderDotPlotType)
                    .GhostReset()
                End With
            Case Enums._FormType.ScatPlotFrm1
                With AppContext.FormFactory.ScatterPlotFrm1
                    ._ghostLinePart = 0
                    ._borderDotPlot = CType(BorderDotPlot.Clone(), LegendStructures.BorderDotPlotType)
                    .GhostReset()
                End With
            Case Enums._FormType.ScatPlotErrorFrm
                With AppContext.FormFactory.ScatterPlotErrorFrm
                    ._ghostLinePart = 0
                    ._dotPlotBorder = CType(BorderDotPlot.Clone(), LegendStructures.BorderDotPlotType)
                    .GhostReset()
                End With
            Case Enums._FormType.BAPlotFrm
                With AppContext.FormFactory.BAPlotFrm
                    ._ghostLinePart = 0
                    ._borderDotPlot = CType(BorderDotPlot.Clone(), LegendStructures.BorderDotPlotType)
                    .GhostReset()
                End With
            Case Enums._FormType.DemingRegPlotFrm
                With AppContext.FormFactory.DemingRegPlotFrm
                    ._ghostLinePart = 0
                    ._dotPlotBorder = CType(BorderDotPlot.Clone(), LegendStructures.BorderDotPlotType)
                    .GhostReset()
                End With
            ' CFPlotFrm is the last case; any other FormType value falls through End Select with
            ' no effect.
            Case Enums._FormType.CFPlotFrm
                With AppContext.FormFactory.CFPlotFrm
                    ._ghostLinePart = 0
                    ._dotPlotBorder = CType(BorderDotPlot.Clone(), LegendStructures.BorderDotPlotType)
                    .GhostReset()
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Runs the same steps as ApplyDotPlotBorder, but for the data trace border, with eight cases.
    ''' There is no HistogramFrm case here, so that form type changes nothing. On the violin plot
    ''' form the value goes into TrendBorder.
    ''' </summary>
    Public Sub ApplyDTraceBorder(ByVal Changed As Boolean, ByVal FormType As Enums._FormType, ByVal BorderDTrace As LegendStructures.BorderDTraceType)
        ' As above, the Changed check comes before any use of BorderDTrace, so a Nothing border is
        ' harmless only when Changed is False.
        If Not Changed Then Exit Sub
        Select Case FormType
            ' Uses the same fourteen-type group as the dot plot routine and stores the clone in
            ' BoxPlotFrm._dataTraceBorder.
            Case Enums._FormType.BoxPlotFrm2, Enums._FormType.BoxPlotFrm1, Enums._FormType.DotPlotFrm1, Enums._FormType.DotPlotFrm2, Enums._FormType.PercentileFrm1, Enums._FormType.PercentileFrm2, Enums._FormType.DensityPlotFrm1, Enums._FormType.DensityPlotFrm2, Enums._FormType.ErrorBarFrm1, Enums._FormType.ErrorBarFrm2, Enums._FormType.HistogramFrm1, Enums._FormType.HistogramFrm2, Enums._FormType.ComboFrm1, Enums._FormType.ComboFrm2
                With AppContext.FormFactory.BoxPlotFrm
                    ._ghostLinePart = 0
                    ._dataTraceBorder = CType(BorderDTrace.Clone(), LegendStructures.BorderDTraceType)
                    .GhostReset()
                End With
            Case Enums._FormType.DblDendroFrm, Enums._FormType.ViolinPlotFrm2
                With AppContext.FormFactory.ViolinPlotFrm
                    ._ghostLinePart = 0
                    .TrendBorder = CType(BorderDTrace.Clone(), LegendStructures.BorderDTraceType)
                    .GhostReset()
                End With
            ' ProbPlotFrm, ScatterPlotFrm1 and BAPlotFrm name this field _borderDTrace, while
            ' ScatterPlotErrorFrm, DemingRegPlotFrm and CFPlotFrm use _dTraceBorder.
            Case Enums._FormType.ProbPlotFrm
                With AppContext.FormFactory.ProbPlotFrm
                    ._ghostLinePart = 0
                    ._borderDTrace = CType(BorderDTrace.Clone(), LegendStructures.BorderDTraceType)
                    .GhostReset()
                End With
            Case Enums._FormType.ScatPlotFrm1
                With AppContext.FormFactory.ScatterPlotFrm1
                    ._ghostLinePart = 0
                    ._borderDTrace = CType(BorderDTrace.Clone(), LegendStructures.BorderDTraceType)
                    .GhostReset()
                End With
            Case Enums._FormType.ScatPlotErrorFrm
                With AppContext.FormFactory.ScatterPlotErrorFrm
                    ._ghostLinePart = 0
                    ._dTraceBorder = CType(BorderDTrace.Clone(), LegendStructures.BorderDTraceType)
                    .GhostReset()
                End With
            Case Enums._FormType.BAPlotFrm
                With AppContext.FormFactory.BAPlotFrm
                    ._ghostLinePart = 0
                    ._borderDTrace = CType(BorderDTrace.Clone(), LegendStructures.BorderDTraceType)
                    .GhostReset()
                End With
            Case Enums._FormType.DemingRegPlotFrm
                With AppContext.FormFactory.DemingRegPlotFrm
                    ._ghostLinePart = 0
                    ._dTraceBorder = CType(BorderDTrace.Clone(), LegendStructures.BorderDTraceType)
                    .GhostReset()
                End With
            ' This is the last case, and an unlisted form type returns without touching any form.
            Case Enums._FormType.CFPlotFrm
                With AppContext.FormFactory.CFPlotFrm
                    ._ghostLinePart = 0
                    ._dTraceBorder = CType(BorderDTrace.Clone(), LegendStructures.BorderDTraceType)
                    .GhostReset()
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Runs the same steps again for the histogram border, with the same eight cases as
    ''' ApplyDTraceBorder and no HistogramFrm case. The violin plot form receives the value through
    ''' its HistoBorder member.
    ''' </summary>
    Public Sub ApplyHistogramBorder(ByVal Changed As Boolean, ByVal FormType As Enums._FormType, ByVal BorderHisto As LegendStructures.BorderHistoType)
        ' The early exit means BorderHisto is neither cloned nor checked when Changed is False.
        If Not Changed Then Exit Sub
        Select Case FormType
            Case Enums._FormType.BoxPlotFrm2, Enums._FormType.BoxPlotFrm1, Enums._FormType.DotPlotFrm1, Enums._FormType.DotPlotFrm2, Enums._FormType.PercentileFrm1, Enums._FormType.PercentileFrm2, Enums._FormType.DensityPlotFrm1, Enums._FormType.DensityPlotFrm2, Enums._FormType.ErrorBarFrm1, Enums._FormType.ErrorBarFrm2, Enums._FormType.HistogramFrm1, Enums._FormType.HistogramFrm2, Enums._FormType.ComboFrm1, Enums._FormType.ComboFrm2
                With AppContext.FormFactory.BoxPlotFrm
                    ._ghostLinePart = 0
                    ' BoxPlotFrm, DemingRegPlotFrm and CFPlotFrm store this border in
                    ' _histogramBorder, while ScatterPlotErrorFrm uses _histoBorder. ProbPlotFrm,
                    ' ScatterPlotFrm1 and BAPlotFrm use _borderHisto.
                    ._histogramBorder = CType(BorderHisto.Clone(), LegendStructures.BorderHistoType)
                    .GhostReset()
                End With
            Case Enums._FormType.DblDendroFrm, Enums._FormType.ViolinPlotFrm2
                With AppContext.FormFactory.ViolinPlotFrm
                    ._ghostLinePart = 0
                    .HistoBorder = CType(BorderHisto.Clone(), LegendStructures.BorderHistoType)
                    .GhostReset()
                End With
            Case Enums._FormType.ProbPlotFrm
                With AppContext.FormFactory.ProbPlotFrm
                    ._ghostLinePart = 0
                    ._borderHisto = CType(BorderHisto.Clone(), LegendStructures.BorderHistoType)
                    .GhostReset()
                End With
            Case Enums._FormType.ScatPlotFrm1
                With AppContext.FormFactory.ScatterPlotFrm1
                    ._ghostLinePart = 0
                    ._borderHisto = CType(BorderHisto.Clone(), LegendStructures.BorderHistoType)
                    .GhostReset()
                End With
            Case Enums._FormType.ScatPlotErrorFrm
                With AppContext.FormFactory.ScatterPlotErrorFrm
                    ._ghostLinePart = 0
                    ._histoBorder = CType(BorderHisto.Clone(), LegendStructures.BorderHistoType)
                    .GhostReset()
                End With
            Case Enums._FormType.BAPlotFrm
                With AppContext.FormFactory.BAPlotFrm
                    ._ghostLinePart = 0
                    ._borderHisto = CType(BorderHisto.Clone(), LegendStructures.BorderHistoType)
                    .GhostReset()
                End With
            Case Enums._FormType.DemingRegPlotFrm
                With AppContext.FormFactory.DemingRegPlotFrm
                    ._ghostLinePart = 0
                    ._histogramBorder = CType(BorderHisto.Clone(), LegendStructures.BorderHistoType)
                    .GhostReset()
                End With
            ' This is the final case, and any FormType not matched above leaves every form's
            ' histogram border and _ghostLinePart unchanged.
            Case Enums._FormType.CFPlotFrm
                With AppContext.FormFactory.CFPlotFrm
                    ._ghostLinePart = 0
                    ._histogramBorder = CType(BorderHisto.Clone(), LegendStructures.BorderHistoType)
                    .GhostReset()
                End With
        End Select
    End Sub
End Module
End Namespace
