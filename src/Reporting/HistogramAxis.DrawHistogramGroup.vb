' Draws one group of a vertical histogram onto a Graphics surface, and fills scatter-plot input
' with generated points. DrawHistogramGroup turns bin bounds and counts into pixels, using the
' axis locations and ranges in MetaType. It then takes one of two paths. It can draw a filled,
' outlined bar for each bin from that bin's cumulative counts. Or it can rank the groups in each
' bin, fill each bar and trace one stepped outline. FillScatterData sizes the scatter arrays from
' DataLimitsType and assigns generated points to groups in row order.
Namespace Reporting
Partial Module HistogramAxis


   ''' <summary>
   ''' Draws only when parms.VertHort is 1; any other orientation returns without drawing.
   ''' groupNumber selects the bins row (or rank) to draw, and styleIndex selects the fill and line
   ''' style.
   ''' </summary>
   Public Sub DrawHistogramGroup(ByVal groupNumber As Integer, ByVal styleIndex As Integer, ByVal parms As HistoParmsType, ByVal meta As LegendStructures.MetaType, ByVal values() As Double, ByVal auxData1() As Integer, _
    ByVal auxData2() As Integer, ByRef gr As Graphics)

      Dim yp As Integer
      Dim ybt As Integer
      Dim yall As Integer
      Dim prevY As Integer

      ' Nothing is drawn when parms.N is below 1.
      If parms.N < 1 Then Exit Sub

      Dim xs As Integer
      Dim xr As Integer
      Dim yr As Integer
      Dim p As Integer
      Dim xUpper As Integer
      Dim xLower As Integer
      Dim ys As Integer

      ' These are axis ranges in data units. A zero range becomes 1 so the pixel scale below stays
      ' finite; for example, an axis from 5 to 5 gives 1, so one unit spans the whole pixel
      ' length.
      Dim horzunits As Double = Math.Abs(meta.Max(meta.XAxisIndex) - meta.Min(meta.XAxisIndex))
      If horzunits = 0 Then
         horzunits = 1
      End If
      Dim vertunits As Double = Math.Abs(meta.Max(meta.YAxisIndex) - meta.Min(meta.YAxisIndex))
      If vertunits = 0 Then
         vertunits = 1
      End If

      Dim vX As Double
      Dim vY As Double
      Dim jinit As Integer
      Dim n As Integer
      Dim lx As Double
      Dim ly As Double
      Dim yTop As Integer
      Dim yBottom As Integer
      Dim o As Integer
      Dim t As Integer
      Dim w As Integer
      Dim arr() As Point
      Dim xbar(,) As Integer
      Dim ybar(,) As Integer
      Dim order() As Integer
      Dim ranks() As Integer
      Dim lineGroup As LegendStructures.LineGroupsStructure
      Dim ClrPen As Pen
      Dim t2 As Integer
      Dim LineDir As Integer

      Select Case parms.VertHort

         Case 1            'vertical histogram (top and bottom)

            ' Entries 0 to 3 of meta.AxisLoc set the left, right, top and bottom edges, which form
            ' the pixel frame for every bar below.
            parms.TopEdge = meta.AxisLoc(2)
            parms.BottomEdge = meta.AxisLoc(3)
            parms.LeftEdge = meta.AxisLoc(0)
            parms.RightEdge = meta.AxisLoc(1)

            xr = -meta.iExtend(0)
            yr = meta.iExtend(1)

            xs = 0
            ys = 0

            ly = Math.Abs(parms.TopEdge - parms.BottomEdge)
            lx = Math.Abs(parms.RightEdge - parms.LeftEdge)

            ' Pixels per data unit. For example, a 300-pixel-wide plot with an x axis from 0 to 60
            ' gives vX = 5, so a bin edge at 10 lands 50 pixels right of LeftEdge.
            If vertunits > 0 Then
               vY = ly / vertunits
            Else
               vY = 0
            End If

            If horzunits > 0 Then
               vX = lx / horzunits
            Else
               vX = 0
            End If

            yTop = parms.TopEdge
            yBottom = parms.BottomEdge

            ' jinit 0 marks the single-group case, where no ranking is done and row 0 of Bins is
            ' used.
            jinit = 1
            If parms.NumGroupsActive = 0 Then jinit = 0

            n = 0

            Select Case parms.InteriorLines

               ' Case 1 does nothing here and falls through to the per-bin drawing after this
               ' Select. Case 0 draws and returns, and any other value returns without drawing.
               Case 1      'one group at a time

               Case 0        'all groups at same time, scan within, |bins at a time

                  ' xbar and ybar are local, so the outline loop below reads only the groupNumber
                  ' row filled during this call.
                  o = parms.NumBins * 2
                  ReDim xbar(parms.NumGroupsActive, o)
                  ReDim ybar(parms.NumGroupsActive, o)

                  For p = 1 To parms.NumBins
                     ReDim ranks(parms.NumGroupsActive)
                     ReDim order(parms.NumGroupsActive)
                     If jinit = 0 Then   'just one group, output as group 0
                        order(0) = 0

                     Else     'order the groups
                        ' Groups 1 to NumGroupsActive are ranked by their count in bin p, and slot
                        ' 0 is left unranked. The sort writes group indices into order, so
                        ' order(groupNumber) picks the group at that rank, which can differ from
                        ' bin to bin.
                        For n = jinit To parms.NumGroupsActive
                           ranks(n) = CInt(parms.Bins(n, p).Count)
                        Next n
                        Call ArraySorter.ArgSortInts(1, parms.NumGroupsActive, ranks, order)
                     End If

                     'pick group with highest height to plot first (or next)
                     n = order(groupNumber)

                     ' xbar stores x coordinates of vertical lines in order of upper, lower
                     ' so point p is upper, point numbins+p is the lower of bin p
                     xUpper = CInt(parms.LeftEdge + (parms.Bins(n, p).Upper - meta.Min(meta.XAxisIndex)) * vX)                        'upper line
                     xLower = CInt(parms.LeftEdge + (parms.Bins(n, p).Lower - meta.Min(meta.XAxisIndex)) * vX)                        'lower
                     ' Faces and Position choose the baseline yall and which end moves by
                     ' Count*vY. In every combination, the end away from the baseline is stored in
                     ' the slot the outline loop reads. For example, with Faces 0 and Position 1,
                     ' yall = yBottom and ybt = yBottom - Count*vY, stored at NumBins+p.
                     Select Case parms.Faces
                        Case 0
                           Select Case parms.Position
                              Case 0
                                 yp = CInt(yTop + parms.Bins(n, p).Count * vY)
                                 ybt = yTop + 0
                                 yall = yTop
                              Case 1
                                 yp = yBottom - 0
                                 ybt = CInt(yBottom - parms.Bins(n, p).Count * vY)
                                 yall = yBottom
                           End Select

                        Case 1
                           Select Case parms.Position
                              Case 0
                                 yp = yBottom - 0
                                 ybt = CInt(yBottom - parms.Bins(n, p).Count * vY)
                                 yall = yBottom
                              Case 1
                                 yp = yTop + 0
                                 ybt = CInt(yTop + parms.Bins(n, p).Count * vY)
                                 yall = yTop
                           End Select
                     End Select

                     xbar(groupNumber, p) = xUpper
                     ybar(groupNumber, p) = yp
                     xbar(groupNumber, p + parms.NumBins) = xLower
                     ybar(groupNumber, p + parms.NumBins) = ybt

                     If parms.Histo.ActiveFill Then
                        ' In stacked mode every bar is filled with the style given by styleIndex.
                        Call AxisHelper.FillRectangle(parms.Histo.FillG.Group(styleIndex).Transparency, parms.Histo.FillG.Group(styleIndex).Fill, xUpper, xLower, yp, ybt, gr)
                     End If

                  Next p

                  ' arr gets 4*NumBins+1 slots, more than the at most 3*NumBins+1 points the loop
                  ' below adds. w starts at -1 and is handed to AddPolylinePoint with each point.
                  t = parms.NumBins * 4
                  n = groupNumber
                  w = -1

                  ReDim arr(t)

                  For p = 1 To parms.NumBins

                     ' The first x read is the one computed from .Lower, and the second is the one
                     ' from .Upper. yp and ybt get the same value, the bar's far end, so each bin
                     ' adds a flat top.
                     xUpper = xbar(n, p + parms.NumBins)
                     xLower = xbar(n, p)
                     Select Case parms.Position
                        Case 0
                           Select Case parms.Faces
                              Case 0
                                 yp = ybar(n, p)
                                 ybt = ybar(n, p)
                              Case 1
                                 yp = ybar(n, p + parms.NumBins)
                                 ybt = ybar(n, p + parms.NumBins)
                           End Select
                        Case 1
                           Select Case parms.Faces
                              Case 0
                                 yp = ybar(n, p + parms.NumBins)
                                 ybt = ybar(n, p + parms.NumBins)
                              Case 1
                                 yp = ybar(n, p + parms.NumBins)
                                 ybt = ybar(n, p + parms.NumBins)
                           End Select
                     End Select


                     ' The first bin starts at the baseline yall, the last bin ends at the
                     ' baseline, and each middle bin first steps vertically from the previous
                     ' bar's height in prevY. With a single bin, only Case 1 runs, so it adds the
                     ' closing baseline point itself.
                     Select Case p

                        ' For three bins the points are: baseline up to bin 1's top and across it;
                        ' a step from bin 1's height to bin 2's and across it; then bin 3's top
                        ' across and back to the baseline, nine points in all.
                        Case 1
                           Call BorderRenderer.AddPolylinePoint(w, xUpper, yall, arr)
                           Call BorderRenderer.AddPolylinePoint(w, xUpper, yp, arr)

                           Call BorderRenderer.AddPolylinePoint(w, xLower, ybt, arr)
                           If parms.NumBins = 1 Then Call BorderRenderer.AddPolylinePoint(w, xLower, yall, arr)
                        Case parms.NumBins
                           Call BorderRenderer.AddPolylinePoint(w, xUpper, yp, arr)
                           Call BorderRenderer.AddPolylinePoint(w, xLower, ybt, arr)
                           Call BorderRenderer.AddPolylinePoint(w, xLower, yall, arr)
                        Case Else
                           Call BorderRenderer.AddPolylinePoint(w, xUpper, prevY, arr)
                           Call BorderRenderer.AddPolylinePoint(w, xUpper, yp, arr)
                           Call BorderRenderer.AddPolylinePoint(w, xLower, ybt, arr)
                     End Select
                     ' prevY keeps this bin's height so the next bin can draw the vertical step
                     ' between the two heights.
                     prevY = yp
                  Next p

                  ' The outline is drawn only once w has moved past 0. ReDim Preserve then trims
                  ' arr to w before it is passed on.
                  If w > 0 Then

                     '============ draw in border of histo
                     If parms.Histo.ActiveLine Then
                        ReDim Preserve arr(w)
                        lineGroup = CType(parms.Histo.Border.Line.Clone, LegendStructures.LineGroupsStructure)
                        ' The pen is created here, handed to DrawLineSegment together with the
                        ' cloned border style, used for the polyline, and disposed once drawing is
                        ' done.
                        ClrPen = New Pen(Color.Black, 1)
                        Call PlotRenderer3.DrawLineSegment(0, parms.LeftEdge, parms.RightEdge, parms.TopEdge, parms.BottomEdge, lineGroup, ClrPen)
                        Call AxisHelper.DrawBrokenPolyline(parms.VertHort, yall, w, arr, ClrPen, gr)
                        ClrPen.Dispose()
                     End If

                  End If
                  Exit Sub

               Case Else
                  Exit Sub
            End Select

            ' Reached only with InteriorLines 1. Each bin of row groupNumber is drawn as its own
            ' bar spanning GroupCumBefore to GroupCum, so the groups stack on one another.
            n = groupNumber
            t2 = n
            If parms.HistoType = 2 Then t2 = 1

            For p = 1 To parms.NumBins

               With parms.Bins(n, p)

                  xUpper = CInt(parms.LeftEdge + (.Upper - meta.Min(meta.XAxisIndex)) * vX)  'pixel location of right edge
                  xLower = CInt(parms.LeftEdge + (.Lower - meta.Min(meta.XAxisIndex)) * vX)  'pixel of left edge

                  ' With Faces 1 and Position 0, yBottom 400, vY 10, GroupCumBefore 2 and GroupCum
                  ' 5, the bar spans y 380 to 350.
                  Select Case parms.Faces
                     Case 0
                        Select Case parms.Position
                           Case 0
                              yp = CInt(yTop + .GroupCum * vY)
                              ybt = CInt(yTop + .GroupCumBefore * vY)
                           Case 1
                              yp = CInt(yBottom - .GroupCumBefore * vY)
                              ybt = CInt(yBottom - .GroupCum * vY)
                        End Select

                     Case 1
                        Select Case parms.Position
                           Case 0
                              yp = CInt(yBottom - .GroupCumBefore * vY)
                              ybt = CInt(yBottom - .GroupCum * vY)
                           Case 1
                              yp = CInt(yTop + .GroupCumBefore * vY)
                              ybt = CInt(yTop + .GroupCum * vY)
                        End Select
                  End Select

               End With

               ' Each bin is filled as it is computed, using the fill and transparency of style
               ' styleIndex.
               If parms.Histo.ActiveFill Then
                  Call AxisHelper.FillRectangle(parms.Histo.FillG.Group(styleIndex).Transparency, parms.Histo.FillG.Group(styleIndex).Fill, xUpper, xLower, yp, ybt, gr)
               End If

               If parms.Histo.ActiveLine Then
                  ' The line direction comes from orientation, position and faces, and the border
                  ' is drawn with the style picked by styleIndex.
                  LineDir = BorderRenderer.ComputeLineStyle(parms.VertHort, parms.Position, parms.Faces)
                  Call AxisHelper.DrawGroupedDirectionalLine(styleIndex, xUpper, xLower, yp, ybt, LineDir, parms.Histo.Border.Line, gr)
               End If
            Next p

      End Select

   End Sub


   ''' <summary>
   ''' Builds NumGroups*NumPointsPerGroup rows. For example, 3 groups of 4 points give 12 rows: rows
   ''' 1 to 4 are in group 1 and rows 5 to 8 in group 2.
   ''' </summary>
   Public Sub FillScatterData(ByRef limits As LegendStructures.DataLimitsType, ByRef plotIn As LegendStructures.ScatterPlotInType)

      plotIn.ScatterParms.NumGroups = limits.NumGroups
      plotIn.ScatterParms.NumRows = limits.NumGroups * limits.NumPointsPerGroup
      plotIn.ScatterParms.Labels.LoadLabels()
      plotIn.ScatterParms.Labels.LabelT = StringTable.ReadString(39448)

      ' Rows are filled from index 1, so slot 0 of XYData and GroupName is left unset.
      ReDim plotIn.XYData(plotIn.ScatterParms.NumRows)
      Dim m As Integer
      Dim intonly As Integer
      Dim max As Double
      Dim min As Double

      min = limits.XMin
      max = limits.XMax
      intonly = limits.XIntsOnly

      ReDim plotIn.ScatterParms.GroupName(limits.NumGroups)

      m = 0

      For i As Integer = 1 To limits.NumGroups
         ' Each group name is a fixed string followed by the group number.
         plotIn.ScatterParms.GroupName(i) = StringTable.ReadString(62041) & i.ToString()

         For s As Integer = 1 To limits.NumPointsPerGroup
            m += 1
            With plotIn.XYData(m)
               .Group = i

               ' Only .Group and .X are set. X is drawn between XMin and XMax and is limited to
               ' integers when XIntsOnly is nonzero.
               .X = PlotFormFactory.GenerateRandomValue(min, max, intonly <> 0)

            End With
         Next s
      Next i

   End Sub

End Module
End Namespace
