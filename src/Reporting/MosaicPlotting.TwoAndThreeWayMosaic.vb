' Draws mosaic plots for two and three crossed factors onto a Graphics surface, doing one drawing
' pass per call as chosen by d: 4 fills tiles, 5 draws their borders and 6 writes data labels.
' Running the passes in that order puts labels over borders over fills. Both routines split the
' numeric axis into one column per first-factor level, each as wide as that level's share of the
' grand count. Inside each column they stack second-factor segments as percentages of the column
' count. The three-way routine further cuts each segment sideways into third-factor boxes by their
' share of the segment count. Counts come from e.MPD.Count by level number, with 0 in an index
' position used as the total over that factor.
Option Strict Off
Option Explicit On

Imports System.Math

Namespace Reporting
Partial Module MosaicPlotting

    ''' <summary>
    ''' Draws one pass of a two-way mosaic: one column per first-factor level, filled bottom-up with
    ''' second-factor segments whose heights are percentages of that column's count. Nothing is
    ''' drawn when there are no points or either factor has no levels.
    ''' </summary>
    Private Sub DrawTwoWayMosaic(d As Integer, e As MosaicPlotStructure, ByRef g As System.Drawing.Graphics)
        If e.PD.PointCount < 1 Or e.MPD.NumGrp1s < 1 Or e.MPD.NumGrp2s < 1 Then
            Exit Sub
        End If

        Dim LocClusters As LegendStructures.RectangleType
        Dim LocGroups As LegendStructures.RectangleType
        Dim LocGrp1s() As Double
        Dim Connect0(,) As LegendStructures.Connect0Structure

        Dim Width As Double
        Dim ScaleX As Double
        Dim RctBottom As Double
        ' RctTop and TotalLoc are Integer, so the Double expressions assigned to them are rounded
        ' to whole units by the implicit conversion that Option Strict Off allows.
        Dim RctTop As Integer
        Dim TotalLoc As Integer

        Dim TotalGroupHeight As Double
        Dim Total As Double
        Dim BoxWidth As Integer
        Dim BarWidth As Integer

        Dim Looper1 As Integer
        Dim Looper2 As Integer

        Dim BarVal1 As Integer
        Dim BarVal2 As Double
        Dim FillNo As Integer
        Dim GrpNo As Integer

        ' for omitted missing values
        Dim DoLabel As Boolean

        ' whole bar width

        Width = Abs(e.BarS.XMax - e.BarS.XMin)
        ' A zero X range would make ScaleX and RegionHeight divide by zero, so it falls back to 1.
        If Width = 0.0! Then
            Width = 1.0!
        End If

        ' the number of bars for each value
        TotalGroupHeight = e.MPD.NumGrp1s

        ' ScaleX is level count per unit of X range: three levels over an X range of 3 give 1,
        ' leaving RegionWidth equal to the full numeric axis span.
        ScaleX = TotalGroupHeight / Width

        ' calculate the bar height   (chart background height /chart height) * group height
        LocClusters.RegionWidth = Abs(e.Meta.AxisLoc(e.Meta.LoNum) - e.Meta.AxisLoc(e.Meta.HiNum)) * ScaleX
        ' The clamp keeps the column region from collapsing to zero, which would put every column
        ' edge on the axis origin.
        If LocClusters.RegionWidth < 1 Then
            LocClusters.RegionWidth = 1
        End If
        ' calculate the bar height   (chart background height /chart height) * num of bars stacked
        ' or number of groups
        LocClusters.RegionHeight = Abs(e.Meta.AxisLoc(e.Meta.LowGroup) - e.Meta.AxisLoc(e.Meta.HighGroup)) * e.MPD.NumGrp2s / Width
        If LocClusters.RegionHeight < 1 Then
            LocClusters.RegionHeight = 1
        End If

        ' relative scales
        Dim DivideErrorBarWidthBy As Double = 100
        Dim LocsPerValY As Double
        Dim LocsPerValX As Double

        ' Segment heights are percentages, so dividing the group axis span by 100 gives locations
        ' per percent: a span of 400 gives 4 per percent, so a 25 percent segment is 100 high.
        LocsPerValY = Abs(e.Meta.AxisLoc(e.Meta.HighGroup) - e.Meta.AxisLoc(e.Meta.LowGroup)) / DivideErrorBarWidthBy

        ' fix it for rotation
        If e.Meta.Rotated = True Then LocsPerValY = -(LocsPerValY)

        LocsPerValX = Abs(e.Meta.AxisLoc(e.Meta.HiNum) - e.Meta.AxisLoc(e.Meta.LoNum)) / Width

        ' Arrays get NumGrp1s + 1 slots so levels index from 1 to NumGrp1s, and slot 0 stays
        ' unused.
        ReDim LocGrp1s(e.MPD.NumGrp1s)
        Dim LocGrp1Streched(e.MPD.NumGrp1s) As Double
        Dim LocGrp1TinyFraction(e.MPD.NumGrp1s) As Double
        ' Builds the cumulative column layout: LocGrp1s is each level's share of the grand count,
        ' LocGrp1Streched its starting fraction and LocGrp1TinyFraction its ending fraction.
        ' Counts 20, 30, 50 of 100 give shares 0.2, 0.3, 0.5, starts 0, 0.2, 0.5 and ends 0.2,
        ' 0.5, 1.0.
        For Looper1 = 1 To e.MPD.NumGrp1s
            ' With a zero or negative grand count every share is 0, so all columns start and end
            ' at the axis origin.
            If e.MPD.Count(0, 0, 0, 0) > 0.0! Then
                LocGrp1s(Looper1) = e.MPD.Count(Looper1, 0, 0, 0) / e.MPD.Count(0, 0, 0, 0)
            Else
                LocGrp1s(Looper1) = 0.0!
            End If

            If Looper1 = 1 Then
                LocGrp1Streched(1) = 0.0!
                LocGrp1TinyFraction(1) = LocGrp1s(1)
            Else
                LocGrp1Streched(Looper1) = LocGrp1TinyFraction(Looper1 - 1)
                LocGrp1TinyFraction(Looper1) = LocGrp1Streched(Looper1) + LocGrp1s(Looper1)
            End If
        Next

        ReDim Connect0(e.MPD.NumGrp1s - 1, e.MPD.NumGrp2s - 1)
        For Looper1 = 1 To e.MPD.NumGrp1s
            ' Column edges are measured from the low end of the numeric axis, subtracting when
            ' rotated so columns run the opposite screen direction.
            If e.Meta.Rotated Then
                LocClusters.Left = e.Meta.AxisLoc(e.Meta.LoNum) - LocClusters.RegionWidth * LocGrp1Streched(Looper1)
                LocClusters.Right = e.Meta.AxisLoc(e.Meta.LoNum) - LocClusters.RegionWidth * LocGrp1TinyFraction(Looper1)
            Else
                LocClusters.Left = e.Meta.AxisLoc(e.Meta.LoNum) + LocClusters.RegionWidth * LocGrp1Streched(Looper1)
                LocClusters.Right = e.Meta.AxisLoc(e.Meta.LoNum) + LocClusters.RegionWidth * LocGrp1TinyFraction(Looper1)
            End If

            ' Total accumulates the percentage stacked so far in this column and restarts at 0 for
            ' each column.
            Total = 0
            RctBottom = 0
            If e.MPD.NumGrp1s > 0 Then
                BoxWidth = Abs(e.Meta.AxisLoc(e.Meta.LoNum) - e.Meta.AxisLoc(e.Meta.HiNum)) * (1 - e.Gap1 / 100) / e.MPD.NumGrp1s * ScaleX
            Else
                BoxWidth = Abs(e.Meta.AxisLoc(e.Meta.LoNum) - e.Meta.AxisLoc(e.Meta.HiNum)) * (1 - e.Gap1 / 100) * ScaleX
            End If
            BarWidth = SpecialFunctions.Add(BoxWidth * (1.0! - e.Gap2 / 100.0!), 1.0)
            If BoxWidth < 1 Then
                BoxWidth = 1
            End If

            ' The column's midpoint is kept as the horizontal anchor for its data labels.
            LocGroups.HMiddle = (LocClusters.Left + LocClusters.Right) / 2

            ' Passes the column edges, level count and Gap1 to ComputeSpacedRange, which writes
            ' into LocGroups the left and right edges shared by every segment of this column.
            Call LegendDrawing.ComputeSpacedRange(LocClusters.RegionWidth, LocClusters.Left, LocClusters.Right, e.MPD.NumGrp1s, e.Gap1, LocGroups.Left, LocGroups.Right)

            For Looper2 = 1 To e.MPD.NumGrp2s
                ' RctBottom takes the previous running total, which is the percentage where this
                ' segment starts.
                If Total <> -1.7E+308 Then RctBottom = Total
                GrpNo = e.MPD.iGroup(Looper1, Looper2, 0, 0)
                ' LegendFactorNo picks the factor that drives color: 1 colors by column, 2 by
                ' segment; any other value leaves FillNo as it was.
                Select Case e.MPD.LegendFactorNo
                    Case 1
                        FillNo = AxisHelper.GroupNum(Looper1, 100)
                    Case 2
                        FillNo = AxisHelper.GroupNum(Looper2, 100)
                End Select

                ' Width is reused as the column's count; a zero count becomes 1 so an empty column
                ' yields 0 percent instead of dividing by zero.
                Width = e.MPD.Count(Looper1, 0, 0, 0)
                If Width = 0.0! Then Width = 1.0!

                ' Segment size as a percentage of its column: a count of 10 in a column of 40
                ' gives 25.
                BarVal2 = e.MPD.Count(Looper1, Looper2, 0, 0) / Width * 100
                Total = Total + BarVal2

                ' Segments whose value equals -1.7E+308 are treated as omitted and are neither
                ' drawn nor labelled.
                If BarVal2 <> -1.7E+308 Then
                    ' Labels are allowed only when the running total lies within the numeric axis
                    ' reference minimum and maximum, unless DataLabelPosition is 2.
                    DoLabel = (Total >= e.Axis(e.Meta.LoNum).Ref.Minimum And Total <= e.Axis(e.Meta.LoNum).Ref.Maximum)

                    ' The segment spans from RctBottom to Total percent above the group-axis base:
                    ' with a base of 500 and 4 locations per percent, the segment from 25 to 100
                    ' runs from 400 to 100.
                    BarVal1 = e.Meta.AxisLoc(e.Meta.LowGroup)
                    TotalLoc = e.Meta.AxisLoc(e.Meta.LowGroup) - (Total * LocsPerValY)
                    RctTop = e.Meta.AxisLoc(e.Meta.LowGroup) - (RctBottom * LocsPerValY)
                    ' The first segment starts at the base itself and later ones at the previous
                    ' top. Width is reused again as the segment's starting percentage, which the
                    ' label pass passes on.
                    If Looper2 = 1 Then
                        LocClusters.Bottom = BarVal1
                        Width = 0
                    Else
                        LocClusters.Bottom = RctTop
                        Width = RctBottom
                    End If
                    LocClusters.Top = e.Meta.AxisLoc(e.Meta.LowGroup) - (Total * LocsPerValY)

                    ' ComputeSpacedRange turns the segment's top and bottom into LocGroups.Top and
                    ' Bottom with Gap2 spacing, completing the rectangle drawn by the fill and
                    ' border passes.
                    Call LegendDrawing.ComputeSpacedRange(LocClusters.RegionHeight, LocClusters.Top, LocClusters.Bottom, e.MPD.NumGrp2s, e.Gap2, LocGroups.Top, LocGroups.Bottom)

                    ' Then the rectangles that are created by the intersection
                    ' of the BarS And the clips are drawn
                    ' the shapes Or lines are drawn so that it occurs in
                    ' the correct z-order
                    If d = 4 And e.BarS.ShowFill Then
                        Call AxisHelper.DrawFillGroupInRect(e.Meta.Rotated, FillNo, e.BarS.FillGroups, LocGroups, e.Meta, g)
                    End If
                    If d = 5 And e.BarS.ShowBorder Then
                        Call AxisHelper.DrawBoundedRegion(e.Meta.Rotated, FillNo, e.BarS.Border.Line, LocGroups, e.Meta, g)
                    End If

                    ' The label shows the segment as a fraction of its column, so 25 percent is
                    ' formatted from 0.25, and is placed using the running total and the starting
                    ' percentage.
                    If d = 6 Then
                        If e.DataLabel.Active = 1 AndAlso (DoLabel Or e.DataLabelPosition = 2) Then
                            ' Decimals come either from AutoDecimals over 0 to 1, matching the
                            ' fraction values, or from the custom count; FixDecimals is applied in
                            ' both cases.
                            If e.DataLabelFormat.DecimalsAuto Then
                                AxisHelper.AutoDecimals(0.0!, 1.0!, e.DataLabelFormat)
                            Else
                                e.DataLabelFormat.NumDecimals = e.DataLabelFormat.NumCustomDecimals
                            End If
                            e.DataLabelFormat.FixDecimals()
                            e.DataLabel.Text = ListSamples.FormatVariant(BarVal2 / 100, e.DataLabelFormat)
                            AxisHelper.DrawDataLabel(e.Formtype, Total, 0.0!, Width, e.Meta.Rotated, e.DataLabel, e.DataLabelPosition, LocGroups.HMiddle, e.Axis(e.Meta.LoVert), e.Axis(e.Meta.LoHort), g)
                        End If
                    End If
                End If
            Next
        Next


    End Sub

    ''' <summary>
    ''' Draws one pass of a three-way mosaic. Columns and stacked segments are laid out as in
    ''' DrawTwoWayMosaic, then each segment is divided sideways into third-factor boxes, and only
    ''' these boxes are filled, bordered and labelled. It returns without drawing if there are no
    ''' points or any factor has no levels.
    ''' </summary>
    Private Sub DrawThreeWayMosaic(d As Integer, e As MosaicPlotStructure, ByRef g As System.Drawing.Graphics)
        If e.PD.PointCount < 1 Or e.MPD.NumGrp1s < 1 Or e.MPD.NumGrp2s < 1 Or e.MPD.NumGrp3s < 1 Then
            Exit Sub
        End If

        Dim LocClusters As LegendStructures.RectangleType
        Dim LocGroups As LegendStructures.RectangleType
        Dim LocBoxCol As LegendStructures.RectangleType
        Dim LocBoxCands As LegendStructures.RectangleType

        Dim LocGrp1s() As Double
        Dim Connect0(,) As LegendStructures.Connect0Structure

        Dim BarVal1 As Double
        Dim BarVal2 As Double
        Dim Width As Double
        Dim ScaleX As Double
        Dim TotalBarVal2 As Double

        Dim RctBottom As Double
        Dim RctTop As Integer
        Dim TotalLoc As Integer

        Dim TotalGroupHeight As Double
        Dim Total As Double
        Dim BoxWidth As Integer
        Dim BarWidth As Integer

        Dim Looper1 As Integer
        Dim Looper2 As Integer
        Dim Looper3 As Integer

        Dim FillNo As Integer

        ' for omitted missing values
        Dim DoLabel As Boolean

        ' whole bar width

        Width = Abs(e.BarS.XMax - e.BarS.XMin)
        If Width = 0.0! Then
            Width = 1.0!
        End If


        ' the number of bars for each value
        TotalGroupHeight = e.MPD.NumGrp1s

        ScaleX = TotalGroupHeight / Width

        ' calculate the bar height   (chart background height /chart height) * group height
        LocClusters.RegionWidth = Abs(e.Meta.AxisLoc(e.Meta.LoNum) - e.Meta.AxisLoc(e.Meta.HiNum)) * ScaleX
        If LocClusters.RegionWidth < 1 Then
            LocClusters.RegionWidth = 1
        End If
        ' calculate the bar height   (chart background height /chart height) * num of bars stacked
        ' or number of groups
        LocClusters.RegionHeight = Abs(e.Meta.AxisLoc(e.Meta.LowGroup) - e.Meta.AxisLoc(e.Meta.HighGroup)) * e.MPD.NumGrp2s / Width
        If LocClusters.RegionHeight < 1 Then
            LocClusters.RegionHeight = 1
        End If

        ' relative scales
        Dim DivideErrorBarWidthBy As Double = 100
        Dim LocsPerValY As Double
        Dim LocsPerValX As Double

        LocsPerValY = Abs(e.Meta.AxisLoc(e.Meta.HighGroup) - e.Meta.AxisLoc(e.Meta.LowGroup)) / DivideErrorBarWidthBy

        ' fix it for rotation
        If e.Meta.Rotated = True Then LocsPerValY = -(LocsPerValY)

        LocsPerValX = Abs(e.Meta.AxisLoc(e.Meta.HiNum) - e.Meta.AxisLoc(e.Meta.LoNum)) / Width


        ' Same cumulative start and end fractions per column as the two-way routine.
        ReDim LocGrp1s(e.MPD.NumGrp1s)
        Dim LocGrp1Streched(e.MPD.NumGrp1s) As Double
        Dim LocGrp1TinyFraction(e.MPD.NumGrp1s) As Double
        For Looper1 = 1 To e.MPD.NumGrp1s
            If e.MPD.Count(0, 0, 0, 0) > 0.0! Then
                LocGrp1s(Looper1) = e.MPD.Count(Looper1, 0, 0, 0) / e.MPD.Count(0, 0, 0, 0)
            Else
                LocGrp1s(Looper1) = 0.0!
            End If

            If Looper1 = 1 Then
                LocGrp1Streched(1) = 0.0!
                LocGrp1TinyFraction(1) = LocGrp1s(1)
            Else
                LocGrp1Streched(Looper1) = LocGrp1TinyFraction(Looper1 - 1)
                LocGrp1TinyFraction(Looper1) = LocGrp1Streched(Looper1) + LocGrp1s(Looper1)
            End If
        Next

        ' resize all the arrays
        ReDim Connect0(e.MPD.NumGrp1s - 1, e.MPD.NumGrp2s - 1)
        ' each bar
        For Looper1 = 1 To e.MPD.NumGrp1s


            If e.Meta.Rotated Then
                LocClusters.Left = e.Meta.AxisLoc(e.Meta.LoNum) - LocClusters.RegionWidth * LocGrp1Streched(Looper1)
                LocClusters.Right = e.Meta.AxisLoc(e.Meta.LoNum) - LocClusters.RegionWidth * LocGrp1TinyFraction(Looper1)
            Else
                LocClusters.Left = e.Meta.AxisLoc(e.Meta.LoNum) + LocClusters.RegionWidth * LocGrp1Streched(Looper1)
                LocClusters.Right = e.Meta.AxisLoc(e.Meta.LoNum) + LocClusters.RegionWidth * LocGrp1TinyFraction(Looper1)
            End If

            Total = 0
            RctBottom = 0
            If e.MPD.NumGrp1s > 0 Then
                BoxWidth = Abs(e.Meta.AxisLoc(e.Meta.LoNum) - e.Meta.AxisLoc(e.Meta.HiNum)) * (1 - e.Gap1 / 100) / e.MPD.NumGrp1s * ScaleX
            Else
                BoxWidth = Abs(e.Meta.AxisLoc(e.Meta.LoNum) - e.Meta.AxisLoc(e.Meta.HiNum)) * (1 - e.Gap1 / 100) * ScaleX
            End If
            BarWidth = SpecialFunctions.Add(BoxWidth * (1.0! - e.Gap2 / 100.0!), 1.0)
            If BoxWidth < 1 Then
                BoxWidth = 1
            End If

            LocGroups.HMiddle = (LocClusters.Left + LocClusters.Right) / 2

            Call LegendDrawing.ComputeSpacedRange(LocClusters.RegionWidth, LocClusters.Left, LocClusters.Right, e.MPD.NumGrp1s, e.Gap1, LocGroups.Left, LocGroups.Right)

            For Looper2 = 1 To e.MPD.NumGrp2s
                If Total <> -1.7E+308 Then RctBottom = Total


                ' BarVal1 first holds the column count, with 1 replacing zero, as the percentage
                ' divisor. It is later overwritten with the base location and then with each box's
                ' start percentage.
                BarVal1 = e.MPD.Count(Looper1, 0, 0, 0)
                If BarVal1 = 0.0! Then BarVal1 = 1.0!

                ' get proportion
                BarVal2 = e.MPD.Count(Looper1, Looper2, 0, 0) / BarVal1 * 100

                Total = Total + BarVal2

                If BarVal2 <> -1.7E+308 Then
                    ' The in-range test uses the segment's running total, so all boxes of one
                    ' segment share the same label permission.
                    DoLabel = (Total >= e.Axis(e.Meta.LoNum).Ref.Minimum And Total <= e.Axis(e.Meta.LoNum).Ref.Maximum)


                    BarVal1 = e.Meta.AxisLoc(e.Meta.LowGroup)
                    TotalLoc = e.Meta.AxisLoc(e.Meta.LowGroup) - (Total * LocsPerValY)
                    RctTop = e.Meta.AxisLoc(e.Meta.LowGroup) - (RctBottom * LocsPerValY)
                    If Looper2 = 1 Then
                        LocClusters.Bottom = BarVal1
                        Width = 0
                    Else
                        LocClusters.Bottom = RctTop
                        Width = RctBottom
                    End If
                    LocClusters.Top = e.Meta.AxisLoc(e.Meta.LowGroup) - (Total * LocsPerValY)

                    Call LegendDrawing.ComputeSpacedRange(LocClusters.RegionHeight, LocClusters.Top, LocClusters.Bottom, e.MPD.NumGrp2s, e.Gap2, LocGroups.Top, LocGroups.Bottom)


                    ' direction of building bar
                    Dim DirRotation As Integer

                    ' next cluster
                    LocBoxCands.Bottom = LocGroups.Bottom
                    ' The segment's spaced rectangle seeds the box template: boxes share its top
                    ' and bottom and divide its width.
                    LocBoxCands.Top = LocGroups.Top
                    LocBoxCands.RegionHeight = Abs(LocGroups.Top - LocGroups.Bottom)
                    LocBoxCands.RegionWidth = Abs(LocGroups.Left - LocGroups.Right)

                    ' DirRotation makes boxes extend toward decreasing coordinates when rotated,
                    ' matching the column direction.
                    If e.Meta.Rotated Then
                        DirRotation = -1
                    Else
                        DirRotation = 1
                    End If

                    ' BarVal2 now holds the segment's raw count, the divisor for box percentages;
                    ' 1 replaces zero to avoid dividing by zero.
                    BarVal2 = e.MPD.Count(Looper1, Looper2, 0, 0)
                    If BarVal2 = 0.0! Then BarVal2 = 1.0!
                    ' for the candles
                    TotalBarVal2 = 0
                    Dim TotalC As Double = 0
                    ' Boxes lie side by side by cumulative percentage of the segment. A segment
                    ' count of 50 with third-factor counts 10, 15, 25 gives 20, 30 and 50 percent
                    ' and running totals 20, 50, 100. With a width of 200 the boxes cover 0 to 40,
                    ' 40 to 100 and 100 to 200 from LocGroups.Left.
                    For Looper3 = 1 To e.MPD.NumGrp3s
                        ' put the next cluster on top of the precious
                        LocBoxCol = LocBoxCands

                        ' TotalC is the running percent before this box, BarVal1 keeps it as the
                        ' box start for the label, and Width becomes this box's own percent.
                        TotalC = TotalBarVal2
                        If Looper3 = 1 Then
                            BarVal1 = 0
                        Else
                            BarVal1 = TotalC
                        End If
                        ' get the proportion
                        Width = e.MPD.Count(Looper1, Looper2, Looper3, 0) / BarVal2 * 100
                        ' add it to the total
                        TotalBarVal2 = TotalBarVal2 + Width
                        ' The first box starts exactly at the segment's left edge, and the last
                        ' ends at its full width whatever the cumulative percent is. With a single
                        ' level, Case 1 matches first and the right edge follows the cumulative
                        ' percent.
                        Select Case Looper3
                            Case 1

                                LocBoxCands.Left = LocGroups.Left
                                LocBoxCands.Right = LocGroups.Left + DirRotation * TotalBarVal2 * LocBoxCands.RegionWidth / 100

                            Case e.MPD.NumGrp3s

                                LocBoxCands.Left = LocGroups.Left + DirRotation * TotalC * LocBoxCands.RegionWidth / 100
                                LocBoxCands.Right = LocGroups.Left + DirRotation * LocBoxCands.RegionWidth

                            Case Else

                                LocBoxCands.Left = LocGroups.Left + DirRotation * TotalC * LocBoxCands.RegionWidth / 100
                                LocBoxCands.Right = LocGroups.Left + DirRotation * TotalBarVal2 * LocBoxCands.RegionWidth / 100

                        End Select


                        ' LocBoxCol was copied from the template, so it keeps the segment's top
                        ' and bottom; only its Left and Right are replaced here with Gap3 spacing.
                        Call LegendDrawing.ComputeSpacedRange(LocBoxCands.RegionWidth, LocBoxCands.Left, LocBoxCands.Right, e.MPD.NumGrp3s, e.Gap3, LocBoxCol.Left, LocBoxCol.Right)



                        ' Select FillNo. Although the fill could be either related
                        ' to the color of Columns or a Group factor
                        Select Case e.MPD.LegendFactorNo
                            ' Case 3 adds coloring by the third factor; any other value leaves
                            ' FillNo as it was.
                            Case 1
                                FillNo = AxisHelper.GroupNum(Looper1, 100)
                            Case 2
                                FillNo = AxisHelper.GroupNum(Looper2, 100)
                            Case 3
                                FillNo = AxisHelper.GroupNum(Looper3, 100)
                        End Select

                        'draw the clusters
                        If d = 4 And e.BarS.ShowFill Then
                            Call AxisHelper.DrawFillGroupInRect(e.Meta.Rotated, FillNo, e.BarS.FillGroups, LocBoxCol, e.Meta, g)
                        End If
                        If d = 5 And e.BarS.ShowBorder Then
                            Call AxisHelper.DrawBoundedRegion(e.Meta.Rotated, FillNo, e.BarS.Border.Line, LocBoxCol, e.Meta, g)
                        End If


                        ' Then the rectangles that are created by the intersection
                        ' of the BarS and the clips are drawn

                        ' the shapes or lines are drawn so that it occurs in
                        ' the correct z-order

                        If d = 6 Then
                            ' Draw the Data Label
                            If e.DataLabel.Active = 1 AndAlso (DoLabel Or e.DataLabelPosition = 2) Then
                                If e.DataLabelFormat.DecimalsAuto Then
                                    AxisHelper.AutoDecimals(0.0!, 1.0!, e.DataLabelFormat)
                                Else
                                    e.DataLabelFormat.NumDecimals = e.DataLabelFormat.NumCustomDecimals
                                End If
                                e.DataLabelFormat.FixDecimals()
                                ' The label shows the box's fraction of its segment and is centred
                                ' on the box's own midpoint. The running and start percentages and
                                ' the box rectangle go to DrawDataLabel.
                                e.DataLabel.Text = ListSamples.FormatVariant(Width / 100, e.DataLabelFormat)
                                LocBoxCol.HMiddle = (LocBoxCol.Left + LocBoxCol.Right) / 2
                                Call AxisHelper.DrawDataLabel(e.Formtype, TotalBarVal2, 0.0!, BarVal1, LocBoxCol, e.Meta.Rotated, e.DataLabel, e.DataLabelPosition, LocBoxCol.HMiddle, e.Axis(e.Meta.LoVert), e.Axis(e.Meta.LoHort), g)
                            End If
                        End If


                    Next


                End If
            Next
        Next


    End Sub

End Module
End Namespace
