Namespace Reporting
Partial Module LegendDrawing

    ''' <summary>
    ''' The error bar type that follows from the data the plot is given: where the data carry the
    ''' user's own error values (collapsed means and values, or the two error bar layouts), the
    ''' bars show those values, as the user error type (None, Delta or Bounds) plus 5, the matching
    ''' _ErrorBarType (UserNone, UserDelta, UserBounds). Other data keep the type the plot has.
    ''' The init type and the labels are the callers' run settings and leave the type as it is.
    ''' </summary>
    Friend Sub SetDefaultErrorbarFromType(ByVal inputType As ZENDEZO.Enums._ProcDataInputType, ByVal errorInputType As ZENDEZO.Enums._UserErrorInputType, ByRef errBar As ErrorBarStructure, ByVal initType As ZENDEZO.Enums._GraphicsInitType, ByVal labels As LegendStructures.LabelSubstitutesType)
        Select Case inputType
            Case ZENDEZO.Enums._ProcDataInputType.XYMeanCollapsed, ZENDEZO.Enums._ProcDataInputType.XYCollapsed, ZENDEZO.Enums._ProcDataInputType.MeanDeviationErrorBar, ZENDEZO.Enums._ProcDataInputType.StandardDeviationErrorBar
                If errorInputType >= ZENDEZO.Enums._UserErrorInputType.None AndAlso errorInputType <= ZENDEZO.Enums._UserErrorInputType.Bounds Then
                    errBar.ErrorBarType = CInt(errorInputType) + ZENDEZO.Enums._ErrorBarType.UserNone
                End If
        End Select
    End Sub

    ''' <summary>
    ''' For the error bar plot (Slot1) only, widens the range to each group's mean and error
    ''' bounds, as the violin plot's UpdateMeanErrorRange does.
    ''' </summary>
    Private Sub Data_Specifications_CompareMinMax2(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As BoxPlotStructure, ByRef Mean() As Double, ByRef ErrorsHigh() As Double, ByRef ErrorsLow() As Double, ByRef iOrderedGroup() As Integer)
        If PlotData.PlotType <> ZENDEZO.Enums.PlotKind.Slot1 Then Exit Sub
        Dim Min As Double = 1.7E+308
        Dim Max As Double = -1.7E+308
        For Group1 As Integer = 1 To PlotData.BD.NumGrp1s
            For Group2 As Integer = 1 To PlotData.BD.NumGrp2s
                Dim Group As Integer = PlotData.BD.iGroup(Group1, Group2)
                If PlotData.ErrBar.Mean(Group) > Max Then Max = PlotData.ErrBar.Mean(Group)
                If PlotData.ErrBar.Mean(Group) < Min Then Min = PlotData.ErrBar.Mean(Group)
                If PlotData.ErrBar.ErrHigh(Group) > Max Then Max = PlotData.ErrBar.ErrHigh(Group)
                If PlotData.ErrBar.ErrLow(Group) < Min Then Min = PlotData.ErrBar.ErrLow(Group)
            Next Group2
        Next Group1
        If Max > DataMaximum Then DataMaximum = Max
        If Min < DataMinimum Then DataMinimum = Min
    End Sub

    ''' <summary>
    ''' The error bars' range (the error bar plot, and the combination plot while its error bars
    ''' show): the groups' error bounds, and the data themselves where raw symbols are drawn and
    ''' the data are not summaries. As the violin plot's UpdateErrorBarRange.
    ''' </summary>
    Private Sub Data_Specifications_Means1(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As BoxPlotStructure, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)
        Select Case PlotData.PlotType
            Case ZENDEZO.Enums.PlotKind.Slot1, ZENDEZO.Enums.PlotKind.Slot6
                If PlotData.PlotType = ZENDEZO.Enums.PlotKind.Slot6 AndAlso PlotData.ErrBar.ShowErrorBar = 0 Then Exit Sub
                Dim Min As Double = 1.7E+308
                Dim Max As Double = -1.7E+308
                Select Case PlotData.ProcDataInputType
                    Case ZENDEZO.Enums._ProcDataInputType.Summary, ZENDEZO.Enums._ProcDataInputType.MeansPlot, ZENDEZO.Enums._ProcDataInputType.DiffsPlot, ZENDEZO.Enums._ProcDataInputType.DiffsPlot1
                    Case Else
                        If PlotData.ErrBar.ShowRawSymbol <> 0 AndAlso PlotData.PlotData.PointCount >= 1 Then
                            Min = OrderedData(iOrderedRecord(1))
                            Max = OrderedData(iOrderedRecord(PlotData.PlotData.PointCount))
                        End If
                End Select
                For Group1 As Integer = 1 To PlotData.BD.NumGrp1s
                    For Group2 As Integer = 1 To PlotData.BD.NumGrp2s
                        Dim Group As Integer = PlotData.BD.iGroup(Group1, Group2)
                        If PlotData.ErrBar.ErrHigh(Group) > Max Then Max = PlotData.ErrBar.ErrHigh(Group)
                        If PlotData.ErrBar.ErrLow(Group) < Min Then Min = PlotData.ErrBar.ErrLow(Group)
                    Next Group2
                Next Group1
                If Max > DataMaximum Then DataMaximum = Max
                If Min < DataMinimum Then DataMinimum = Min
        End Select
    End Sub

    ''' <summary>The dot plot's range: the lowest and highest value (the dot plot, or the combination plot while its dots show).</summary>
    Private Sub Data_Specifications_Means2(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As BoxPlotStructure, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)
        WidenToData(ZENDEZO.Enums.PlotKind.Slot4, PlotData.Box.ShowDotPlot <> 0, DataMaximum, DataMinimum, PlotData, OrderedData, iOrderedRecord)
    End Sub

    ''' <summary>The density trace's range: the lowest and highest value (the density plot, or the combination plot while its density shows).</summary>
    Private Sub Data_Specifications_Means3a(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As BoxPlotStructure, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)
        WidenToData(ZENDEZO.Enums.PlotKind.Slot2, PlotData.Density.ShowDensity <> 0, DataMaximum, DataMinimum, PlotData, OrderedData, iOrderedRecord)
    End Sub

    ''' <summary>The percentile plot's range: the lowest and highest value (the percentile plot, or the combination plot while it shows).</summary>
    Private Sub Data_Specifications_Means3b(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As BoxPlotStructure, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)
        WidenToData(ZENDEZO.Enums.PlotKind.Slot5, PlotData.PTile.ShowPercentilePlot <> 0, DataMaximum, DataMinimum, PlotData, OrderedData, iOrderedRecord)
    End Sub

    ''' <summary>The histogram's range: the lowest and highest value (the histogram, or the combination plot while it shows).</summary>
    Private Sub Data_Specifications_Means4(ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As BoxPlotStructure, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)
        WidenToData(ZENDEZO.Enums.PlotKind.Slot3, PlotData.HP.Active <> 0, DataMaximum, DataMinimum, PlotData, OrderedData, iOrderedRecord)
    End Sub

    ''' <summary>
    ''' Widens the range to the lowest and highest sorted value for the plot kind given, and for
    ''' the combination plot (Slot6) while shownInCombination holds.
    ''' </summary>
    Private Sub WidenToData(ByVal kind As ZENDEZO.Enums.PlotKind, ByVal shownInCombination As Boolean, ByRef DataMaximum As Double, ByRef DataMinimum As Double, ByRef PlotData As BoxPlotStructure, ByRef OrderedData() As Double, ByRef iOrderedRecord() As Integer)
        If PlotData.PlotType <> kind AndAlso PlotData.PlotType <> ZENDEZO.Enums.PlotKind.Slot6 Then Exit Sub
        If PlotData.PlotType = ZENDEZO.Enums.PlotKind.Slot6 AndAlso Not shownInCombination Then Exit Sub
        If PlotData.PlotData.PointCount < 1 Then Exit Sub
        Dim Min As Double = OrderedData(iOrderedRecord(1))
        Dim Max As Double = OrderedData(iOrderedRecord(PlotData.PlotData.PointCount))
        If Max > DataMaximum Then DataMaximum = Max
        If Min < DataMinimum Then DataMinimum = Min
    End Sub

    ''' <summary>
    ''' Draws the data layer of the box plot with the given draw-order code (10 to 17) through
    ''' BoxPlotComponents, from the sorted values, their groups, the box statistics and the
    ''' density cells RenderBoxPlot prepared.
    ''' </summary>
    Private Sub Draw_Data(ByVal code As Integer, ByRef bp As BoxPlotStructure, ByRef plotValues() As Double, ByRef sortIndex() As Integer, ByRef groupIndex() As Integer, ByRef boxLabels() As String, ByRef densityTrace As LegendStructures.DensityTraceType, ByRef densityCells(,) As LogLinearModels.DataCell, ByRef summaries() As LegendStructures.FiveNumberSummaryType, ByRef gr As Graphics)
        Dim scene As New BoxPlotComponents.Scene
        scene.GroupAxis = bp.Axis(bp.Meta.HighGroup)
        scene.ValueAxis = bp.Axis(bp.Meta.LoNum)
        scene.Rotated = bp.Meta.Rotated
        scene.NumFactors = bp.NumFactors
        scene.BD = bp.BD
        scene.Box = bp.Box
        scene.ErrBar = bp.ErrBar
        scene.Density = bp.Density
        scene.Cells = densityCells
        scene.CellCount = densityTrace.NumDensities
        scene.HP = bp.HP
        scene.PTile = bp.PTile
        scene.DotPlot = bp.DotPlot
        scene.MedianLine = bp.MedianLine
        scene.MedianSymbols = bp.MedianSymbols
        scene.Meta = bp.Meta
        scene.Values = plotValues
        scene.Order = sortIndex
        scene.OrderedGroup = groupIndex
        scene.Summaries = summaries
        BoxPlotComponents.DrawLayer(code, scene, gr)
    End Sub

    ''' <summary>
    ''' Draws, in the drawing pass (3) of a percentile plot's legend, the percentile plot's
    ''' outline under the swatch of each group entry DrawLegendEntries has just drawn, so the
    ''' entries show the segments' border as the plot does.
    ''' </summary>
    Friend Sub DrawPercentileLegendLines(ByVal pass As Integer, ByRef plot As BoxPlotStructure, ByRef gr As Graphics)
        Dim groups As Integer = If(plot.Formtype = ZENDEZO.Enums._FormType.PercentileFrm2, plot.BD.NumGrp2s, plot.BD.NumGrp1s)
        DrawEntryOutlines(pass, groups, plot.PTile.OutLine, plot.Legend, gr)
    End Sub

    ''' <summary>
    ''' The outline sample under each shown group entry: the entries of this call are the last
    ''' ones DrawLegendEntries counted, in group order, at the positions it recorded.
    ''' </summary>
    Friend Sub DrawEntryOutlines(ByVal pass As Integer, ByVal groups As Integer, ByVal outline As LegendStructures.LineType, ByRef legend As LegendStructures.LegendType, ByRef gr As Graphics)
        If pass <> 3 OrElse outline.Active = 0 OrElse outline.Line.Group Is Nothing OrElse legend.Entry Is Nothing Then Exit Sub
        If legend.ShowGroups <> 1 Then Exit Sub
        Dim shown As New List(Of Integer)
        For ii As Integer = 1 To legend.NumGLab
            Dim group As Integer = legend.GroupOrder(ii)
            If legend.GroupLabels(group).Show <> 0 AndAlso group <= groups Then shown.Add(group)
        Next ii
        Dim firstId As Integer = legend.EntryId - shown.Count + 1
        For k As Integer = 0 To shown.Count - 1
            Dim id As Integer = firstId + k
            If id < 0 OrElse id > legend.Entry.GetUpperBound(0) Then Continue For
            With legend.Entry(id)
                Dim top As Single = legend.Top + legend.MarginInside(2) + legend.THeightTitle + legend.SpacingBefore + .Vert
                Dim y As Single = top + Math.Max(.MaxHeight, legend.MaxBoxHeight)
                Dim x1 As Single = legend.Left + legend.MarginInside(0) + .HortSymbol
                Dim x2 As Single = x1 + Math.Max(.SymbolSpace, .WidthSymbol)
                Dim style As LegendStructures.LineStructure = AxisHelper.GetLineFormat(shown(k), outline.Line)
                Using pen As New Pen(Color.FromArgb(PlotFormFactory.PercentToAlpha(style.Transparency), PlotRenderer3.GetFillColor(style.Fill)), Math.Max(1, style.Style.Width))
                    gr.DrawLine(pen, x1, y, x2, y)
                End Using
            End With
        Next k
    End Sub

End Module
End Namespace
