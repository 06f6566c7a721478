' Lays out the four axes of the plot held in D. Vertical axis positions are fixed first by
' DendroLayout.ArrangeAxes, then LayoutAxisPlacement walks left to right, reserving room for
' titles, the ShowGradientLegend block, the legend and the vertical-axis labels. It records the
' left and right axis positions in D.Meta.AxisLoc and AxisLineLoc. LayoutAxes then uses those
' positions to place the legend, centre any vertical axis titles and resolve each axis's exact
' crossing location. ComputeObjectOrder separately rebuilds D.ObjOrder from D.Order.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Namespace Reporting
Partial Module AxisScaling2

	''' <summary>
	''' Reads and writes D in place. The order of steps matters: legend and title placement read
	''' AxisLoc values that exist only after ArrangeAxes and LayoutAxisPlacement have run.
	''' </summary>
	Public Sub LayoutAxes(ByRef D As PlotStructures.DblDendroStructure, ByRef g As Graphics)

        Dim LeftVertTitleWd As Integer
        Dim LeftVertTitleHt As Integer
        Dim RightVertTitleWd As Integer
        Dim RightVertTitleHt As Integer
        Dim v1 As Integer
        Dim v2 As Integer
        Dim iHtLef As Integer
        Dim iHtRgt As Integer
        Dim iVtHet As Integer
        Dim iVtDen As Integer
        Dim i1 As Integer
        Dim dummy As Integer


        ' Every branch assigns the same slots: 0 and 1 are the horizontally placed left and right
        ' axes, and 2 and 3 are the vertical pair. The rest of the method indexes D.Axis and
        ' D.Meta only through these four variables.
        Select Case D.Parms.iLayOut
            Case 0, 4
                iHtLef = 0
                iHtRgt = 1
                iVtHet = 2
                iVtDen = 3
            Case 1, 6
                iHtLef = 0
                iHtRgt = 1
                iVtHet = 2
                iVtDen = 3
            Case Else
                iHtLef = 0
                iHtRgt = 1
                iVtHet = 2
                iVtDen = 3
        End Select

        ' Copies each axis line's Active flag into D.Meta.iAxisActive, so later stages can read it
        ' without going back to D.Axis.
        D.Meta.iAxisActive(iVtHet) = D.Axis(iVtHet).Line.Active
        D.Meta.iAxisActive(iVtDen) = D.Axis(iVtDen).Line.Active
        D.Meta.iAxisActive(iHtLef) = D.Axis(iHtLef).Line.Active
        D.Meta.iAxisActive(iHtRgt) = D.Axis(iHtRgt).Line.Active

        With D.Axis(iHtLef)
            ' The outside tick length is nonzero only when major ticks are active and Position is
            ' not 1. With any other Position, the tick length is counted as space outside the
            ' axis.
            D.Parms.HOutsideTickLength = 0
            If .TickMajor.Active Then
                If Not (.TickMajor.Position = 1) Then
                    D.Parms.HOutsideTickLength = CInt(.TickMajor.Length)
                End If
            End If
        End With

        With D.Axis(iVtDen)
            ' Same rule for the iVtDen axis. LayoutAxisPlacement adds VOutsideTickLength into the
            ' label and reference spacing beside the vertical axes.
            D.Parms.VOutsideTickLength = 0
            If .TickMajor.Active Then
                If Not (.TickMajor.Position = 1) Then
                    D.Parms.VOutsideTickLength = CInt(.TickMajor.Length)
                End If
            End If
        End With

        ' Layouts 0 to 3 keep both tick lengths as measured. Layouts 4 to 7 pass both by reference
        ' to CorrectRotationForCoord before either value is used by the arrange and placement
        ' calls below.
        Select Case D.Parms.iLayOut
            Case 0, 1, 2, 3
            Case 4, 5, 6, 7
                Call SpecialFunctions.CorrectRotationForCoord(D.Parms.VOutsideTickLength, D.Parms.HOutsideTickLength)
        End Select

        Call DendroLayout.ArrangeAxes(iVtHet, iVtDen, D, g)

        ' i1 returns the running coordinate just past everything placed on the right side; it
        ' later sets RightEdge and iPlot.
        Call LayoutAxisPlacement(i1, iHtLef, iHtRgt, D, g)

        ' Position 12 centres the legend in both directions inside the axis box. Example: vertical
        ' axes at 40 and 240 with a legend height of 50 give v1 = 200 and Top = 40 + 75 = 115.
        ' When the box is not larger than the legend, it is aligned to the iVtHet and iHtLef
        ' edges.
        If (D.Legend.ShowLegend <> 0) And (D.Legend.Position = 12) Then
            v1 = Math.Abs(D.Meta.AxisLoc(iVtDen) - D.Meta.AxisLoc(iVtHet))
            If v1 > D.Legend.Height Then
                D.Legend.Top = CInt(D.Meta.AxisLoc(iVtHet) + (v1 - D.Legend.Height) / 2)
            Else
                D.Legend.Top = D.Meta.AxisLoc(iVtHet)
            End If

            v2 = Math.Abs(D.Meta.AxisLoc(iHtLef) - D.Meta.AxisLoc(iHtRgt))
            If v2 > D.Legend.Width Then
                D.Legend.Left = CInt(D.Meta.AxisLoc(iHtLef) + (v2 - D.Legend.Width) / 2)
            Else
                D.Legend.Left = D.Meta.AxisLoc(iHtLef)
            End If
        End If

        '...Now, correct for position of the legend.
        If (D.Legend.ShowLegend) Then
            ' For inside legends, positions 9 to 11 sit against the iHtRgt edge, 0 to 2 against
            ' the iVtHet edge, 6 to 8 against the iHtLef edge and 3 to 5 against the iVtDen edge.
            ' Each is pulled in by that side's margin.
            If (D.Legend.Inside = 1) Then
                '...Need to correct for inside.
                Select Case D.Legend.Position
                    Case 9, 10, 11
                        D.Legend.Left = D.Meta.AxisLoc(iHtRgt) - D.Legend.Width - D.Legend.Margin(iHtRgt)
                    Case 0, 1, 2
                        D.Legend.Top = D.Meta.AxisLoc(iVtHet) + D.Legend.Margin(iVtHet)
                    Case 6, 7, 8
                        D.Legend.Left = D.Meta.AxisLoc(iHtLef) + D.Legend.Margin(iHtLef)
                    Case 3, 4, 5
                        D.Legend.Top = D.Meta.AxisLoc(iVtDen) - D.Legend.Height - D.Legend.Margin(iVtDen)
                End Select
            End If

            '...Handle the special cases first:
            Select Case D.Legend.Position
                ' This second pass sets the coordinate the block above leaves alone. Positions 6
                ' and 9 align with the iVtHet edge.
                Case 6, 9
                    If D.Legend.Inside = 0 Then
                        D.Legend.Top = D.Meta.AxisLoc(iVtHet)
                    Else
                        D.Legend.Top = D.Meta.AxisLoc(iVtHet) + D.Legend.Margin(iVtHet)
                    End If
                Case 7
                    ' Positions 7 and 10 centre the legend vertically by the same rule used for
                    ' position 12.
                    v1 = Math.Abs(D.Meta.AxisLoc(iVtDen) - D.Meta.AxisLoc(iVtHet))
                    If v1 > D.Legend.Height Then
                        D.Legend.Top = CInt(D.Meta.AxisLoc(iVtHet) + (v1 - D.Legend.Height) / 2)
                    Else
                        D.Legend.Top = D.Meta.AxisLoc(iVtHet)
                    End If
                Case 10
                    v1 = Math.Abs(D.Meta.AxisLoc(iVtDen) - D.Meta.AxisLoc(iVtHet))
                    If v1 > D.Legend.Height Then
                        D.Legend.Top = CInt(D.Meta.AxisLoc(iVtHet) + (v1 - D.Legend.Height) / 2)
                    Else
                        D.Legend.Top = D.Meta.AxisLoc(iVtHet)
                    End If
                Case 8, 11
                    If D.Legend.Inside = 0 Then
                        ' Outside legends at 8 and 11 are flush with the iVtDen edge. Example: 40
                        ' + (200 − 50) = 190, which equals 240 − 50.
                        v1 = Math.Abs(D.Meta.AxisLoc(iVtDen) - D.Meta.AxisLoc(iVtHet))
                        If v1 > D.Legend.Height Then
                            D.Legend.Top = D.Meta.AxisLoc(iVtHet) + (v1 - D.Legend.Height)
                        Else
                            D.Legend.Top = D.Meta.AxisLoc(iVtHet)
                        End If
                    Else
                        D.Legend.Top = D.Meta.AxisLoc(iVtDen) - D.Legend.Height - D.Legend.Margin(iVtDen)
                    End If
                ' Positions 0 to 5 mirror the vertical cases horizontally: 0 and 3 align with the
                ' iHtLef edge, 1 and 4 are centred, and 2 and 5 are flush with the iHtRgt edge.
                Case 0, 3
                    If D.Legend.Inside = 0 Then
                        D.Legend.Left = D.Meta.AxisLoc(iHtLef)
                    Else
                        D.Legend.Left = D.Meta.AxisLoc(iHtLef) + D.Legend.Margin(iHtLef)
                    End If
                Case 1, 4
                    v2 = Math.Abs(D.Meta.AxisLoc(iHtLef) - D.Meta.AxisLoc(iHtRgt))
                    If v2 > D.Legend.Width Then
                        D.Legend.Left = CInt(D.Meta.AxisLoc(iHtLef) + (v2 - D.Legend.Width) / 2)
                    Else
                        D.Legend.Left = D.Meta.AxisLoc(iHtLef)
                    End If
                Case 2, 5
                    If D.Legend.Inside = 0 Then
                        v2 = Math.Abs(D.Meta.AxisLoc(iHtLef) - D.Meta.AxisLoc(iHtRgt))
                        If v2 > D.Legend.Width Then
                            D.Legend.Left = D.Meta.AxisLoc(iHtLef) + (v2 - D.Legend.Width)
                        Else
                            D.Legend.Left = D.Meta.AxisLoc(iHtLef)
                        End If
                    Else
                        D.Legend.Left = D.Meta.AxisLoc(iHtRgt) - D.Legend.Margin(iHtRgt) - D.Legend.Width
                    End If
                Case Else
            End Select

            ' Moves the legend by each side's iExtend amount, so it follows the data edges that
            ' LayoutAxisPlacement pushed out by iExtend. Inside legends move only for positions 0
            ' to 5, 7 and 10, and never for 6, 8 or 9.
            Select Case D.Legend.Inside
                Case 1
                    'INSIDE
                    Select Case D.Legend.Position
                        Case 1
                            D.Legend.Top = D.Legend.Top - D.Meta.iExtend(iVtDen)
                        Case 4
                            D.Legend.Top = D.Legend.Top + D.Meta.iExtend(iVtHet)
                        Case 10
                            D.Legend.Left = D.Legend.Left + D.Meta.iExtend(iHtRgt)
                        Case 7
                            D.Legend.Left = D.Legend.Left - D.Meta.iExtend(iHtLef)
                        Case 0
                            D.Legend.Left = D.Legend.Left - D.Meta.iExtend(iHtLef)
                            D.Legend.Top = D.Legend.Top - D.Meta.iExtend(iVtDen)
                        Case 2
                            D.Legend.Top = D.Legend.Top - D.Meta.iExtend(iVtDen)
                            D.Legend.Left = D.Legend.Left + D.Meta.iExtend(iHtRgt)
                        Case 3
                            D.Legend.Left = D.Legend.Left - D.Meta.iExtend(iHtLef)
                            D.Legend.Top = D.Legend.Top + D.Meta.iExtend(iVtHet)
                        Case 5
                            D.Legend.Top = D.Legend.Top + D.Meta.iExtend(iVtHet)
                            D.Legend.Left = D.Legend.Left + D.Meta.iExtend(iHtRgt)
                        Case 6
                        Case 8
                        Case 9
                        Case Else
                    End Select
                Case 0
                    'OUTSIDE
                    Select Case D.Legend.Position
                        Case 0, 3
                            D.Legend.Left = D.Legend.Left - D.Meta.iExtend(iHtLef)
                        Case 2, 5
                            D.Legend.Left = D.Legend.Left + D.Meta.iExtend(iHtRgt)
                        Case 6, 9
                            D.Legend.Top = D.Legend.Top - D.Meta.iExtend(iVtDen)
                        Case 8, 11
                            D.Legend.Top = D.Legend.Top + D.Meta.iExtend(iVtHet)
                        Case Else
                    End Select
            End Select
        End If

        ' dummy is the label's LayType and indexes its per-layout Rotation, HortAlign and
        ' VertPosition arrays. The width and height are measured only when the rotation is 3.
        dummy = D.Axis(iHtLef).Label.LayType
        If (D.Axis(iHtLef).Label.Rotation(dummy) = 3) Then
            '...Vertical, Verify the vertical location is setup properly.
            Call ChartRenderer2.MeasureTextLineRounded(D.Axis(iHtLef).Label, LeftVertTitleWd, LeftVertTitleHt, g)
            ' HortAlign picks the anchor: 0 is the iVtHet axis, 1 is the midpoint and 2 is the
            ' iVtDen axis. Half the measured height is then subtracted to centre the text on it.
            ' Example: axes at 40 and 240 with a height of 30 give 140 − 15 = 125.
            Select Case D.Axis(iHtLef).Label.HortAlign(dummy)
                Case 0
                    '... Current Axis
                    D.Axis(iHtLef).Label.VertPosition(dummy) = CInt(D.Meta.AxisLoc(iVtHet) - LeftVertTitleHt / 2)
                Case 1
                    '... CENTER
                    D.Axis(iHtLef).Label.VertPosition(dummy) = CInt((D.Meta.AxisLoc(iVtHet) + D.Meta.AxisLoc(iVtDen)) / 2 - LeftVertTitleHt / 2)
                Case 2
                    '...Opposite Axis
                    D.Axis(iHtLef).Label.VertPosition(dummy) = CInt(D.Meta.AxisLoc(iVtDen) - LeftVertTitleHt / 2)
                Case Else
            End Select
        End If


        ' Same placement for the iHtRgt axis title, measured on its own.
        dummy = D.Axis(iHtRgt).Label.LayType
        If (D.Axis(iHtRgt).Label.Rotation(dummy) = 3) Then
            Call ChartRenderer2.MeasureTextLineRounded(D.Axis(iHtRgt).Label, RightVertTitleWd, RightVertTitleHt, g)
            Select Case D.Axis(iHtRgt).Label.HortAlign(dummy)
                Case 0
                    ' Current Axis
                    D.Axis(iHtRgt).Label.VertPosition(dummy) = CInt(D.Meta.AxisLoc(iVtHet) - RightVertTitleHt / 2)
                Case 1
                    ' CENTER
                    D.Axis(iHtRgt).Label.VertPosition(dummy) = CInt((D.Meta.AxisLoc(iVtHet) + D.Meta.AxisLoc(iVtDen)) / 2 - RightVertTitleHt / 2)
                Case 2
                    'Opposite Axis
                    D.Axis(iHtRgt).Label.VertPosition(dummy) = CInt(D.Meta.AxisLoc(iVtDen) - RightVertTitleHt / 2)
                Case Else
            End Select
        End If

        ' i1 already includes everything laid out to the right of the data, so adding the right
        ' margin gives the total right edge.
        D.Meta.RightEdge = i1 + D.PlotData.Margin(iHtRgt)
        D.Meta.iPlot(iHtRgt) = i1

        '...Shift the legend as requested.
        D.Legend.Top = D.Legend.Top - D.Legend.ShiftV
        D.Legend.Left = D.Legend.Left + D.Legend.ShiftH

        ' Runs last because it needs AxisLineLoc for both axes of each pair. Each call gets its
        ' own axis line and the opposite one, plus the intercept and slope at XAxisIndex for the
        ' horizontally placed axes.
        D.Meta.AxisExactLoc(iHtLef) = ChartRenderer2.ResolveAxisOffset(D.Axis(iHtLef).CrossesAxis, D.Axis(iHtLef).ScaleOpposite, D.Axis(iHtLef).LogBaseIdOpposite, D.Meta.AxisLineLoc(iHtLef), D.Meta.AxisLineLoc(iHtRgt), D.Meta.Intercept(D.Meta.XAxisIndex), D.Meta.Slope(D.Meta.XAxisIndex))

        D.Meta.AxisExactLoc(iHtRgt) = ChartRenderer2.ResolveAxisOffset(D.Axis(iHtRgt).CrossesAxis, D.Axis(iHtRgt).ScaleOpposite, D.Axis(iHtRgt).LogBaseIdOpposite, D.Meta.AxisLineLoc(iHtRgt), D.Meta.AxisLineLoc(iHtLef), D.Meta.Intercept(D.Meta.XAxisIndex), D.Meta.Slope(D.Meta.XAxisIndex))

        ' The vertical pair uses the intercept and slope at YAxisIndex instead.
        D.Meta.AxisExactLoc(iVtHet) = ChartRenderer2.ResolveAxisOffset(D.Axis(iVtHet).CrossesAxis, D.Axis(iVtHet).ScaleOpposite, D.Axis(iVtHet).LogBaseIdOpposite, D.Meta.AxisLineLoc(iVtHet), D.Meta.AxisLineLoc(iVtDen), D.Meta.Intercept(D.Meta.YAxisIndex), D.Meta.Slope(D.Meta.YAxisIndex))

        D.Meta.AxisExactLoc(iVtDen) = ChartRenderer2.ResolveAxisOffset(D.Axis(iVtDen).CrossesAxis, D.Axis(iVtDen).ScaleOpposite, D.Axis(iVtDen).LogBaseIdOpposite, D.Meta.AxisLineLoc(iVtDen), D.Meta.AxisLineLoc(iVtHet), D.Meta.Intercept(D.Meta.YAxisIndex), D.Meta.Slope(D.Meta.YAxisIndex))

	End Sub
	
	''' <summary>
	''' h and q index the left and right slots; LayoutAxes passes iHtLef and iHtRgt. AxisLoc(h)
	''' advances from the left margin. AxisLoc(q) is AxisLoc(h) plus DataWidth. i carries the
	''' running coordinate past all right-side content back to the caller.
	''' </summary>
	Public Sub LayoutAxisPlacement(ByRef i As Integer, ByRef h As Integer, ByRef q As Integer, ByRef D As PlotStructures.DblDendroStructure, ByRef g As Graphics)
		
		Dim DenLabelWidth As Integer
		Dim HetLabelWidth As Integer
		Dim DenLabelOffset As Integer
		Dim HetLabelOffset As Integer
		Dim DenLabelMargin As Integer
		Dim HetLabelMargin As Integer
		Dim hVTDenAxType As Integer
		
		' Both AxisLoc(h) and iPlot(h) start at the left plot margin before any content is added.
		D.Meta.AxisLoc(h) = D.PlotData.Margin(h)
		D.Meta.iPlot(h) = D.PlotData.Margin(h)
		
		'... Get the lengths of the titles.

		Call PlotFormFactory.LayoutTextLine(D.Meta.AxisLoc(h), D.Meta.Title1(h), g, D.Labs.Title1(h))
		Call PlotFormFactory.LayoutTextLine(D.Meta.AxisLoc(h), D.Meta.Title2(h), g, D.Labs.Title2(h))
		
		'... Gradient Legends:
		If D.GL.ShowGradientLegend Then
			' Location 1 places this block on the left. It advances AxisLoc(0), which is the h
			' slot when called from LayoutAxes because iHtLef is 0. Example: margin 10,
			' MarginOutside 5, title width 12 at TitleLocation 0, MarginTitle 3, no labels, Width
			' 20 and MarginInside 4 give TitleLeft = 15, Left = 30 and AxisLoc = 58.
			If D.GL.Location = 1 Then
				Dim iWidth As Integer
                ' The title's measured text height serves as its width here.
                If D.GL.ShowTitle Then iWidth = PlotFormFactory.MeasureTextHeight(0, D.GL.Title, g)
                Dim iLabelLen As Integer
                If D.GL.ShowLabels Then iLabelLen = CInt(D.GL.LabelMaxLength)
                D.Meta.AxisLoc(0) += D.GL.MarginOutside
                If D.GL.ShowTitle AndAlso (D.GL.TitleLocation = 2 Or D.GL.TitleLocation = 0) Then
                    D.GL.TitleLeft = D.Meta.AxisLoc(0)
                    D.Meta.AxisLoc(0) += D.GL.MarginTitle
                    D.Meta.AxisLoc(0) += iWidth
                End If
                If D.GL.ShowLabels AndAlso (D.GL.LabelLocation = 0 Or D.GL.LabelLocation = 2) Then
                    D.Meta.AxisLoc(0) += D.GL.MarginTickLabels
                    D.GL.LabelLeft = D.Meta.AxisLoc(0)
                    D.Meta.AxisLoc(0) += iLabelLen
                End If
                D.GL.Left = D.Meta.AxisLoc(0)
                D.Meta.AxisLoc(0) += D.GL.Width + D.GL.MarginInside
                If D.GL.ShowLabels AndAlso D.GL.LabelLocation = 1 Then
                    D.Meta.AxisLoc(0) += D.GL.MarginTickLabels
                    D.GL.LabelLeft = D.Meta.AxisLoc(0)
                    D.Meta.AxisLoc(0) += iLabelLen
                End If
                If D.GL.ShowTitle AndAlso D.GL.TitleLocation = 1 Then
                    D.Meta.AxisLoc(0) += D.GL.MarginTitle
                    D.GL.TitleLeft = D.Meta.AxisLoc(0)
                    D.Meta.AxisLoc(0) += iWidth
                End If
                D.Meta.AxisLoc(0) += D.GL.MarginInside
            End If
        End If

        '... Legend (needs to be below the gradient legend).
        If (D.Legend.ShowLegend <> 0) And (D.Legend.Inside = 0) Then
            If (D.Legend.Position = 6 Or D.Legend.Position = 7 Or D.Legend.Position = 8 Or D.Legend.Position = 13 Or D.Legend.Position = 15) Then
                D.Meta.AxisLoc(h) += D.Legend.Margin(h)
                D.Legend.Left = D.Meta.AxisLoc(h)
                D.Meta.AxisLoc(h) += D.Legend.Width + D.Legend.Margin(q)
            End If
        End If

        '...Get the height of each labels.
        D.Parms.HMinInc0 = 0
        D.Parms.HMaxInc1 = 0
        D.Parms.HMaxRefInc = 0

        Dim TestVL As Boolean
        TestVL = False

        ' Label extents are measured if either vertical axis shows labels or references. Otherwise
        ' every increment stays 0 and the label widths stay unassigned.
        If D.Axis(D.Parms.VtDen).Label.Active Then TestVL = True
        If D.Axis(D.Parms.VtHet).Label.Active Then TestVL = True
        If D.Axis(D.Parms.VtHet).Ref.Active Then TestVL = True
        If D.Axis(D.Parms.VtDen).Ref.Active Then TestVL = True

        hVTDenAxType = 0

        If TestVL = True Then
            Call DendroLayout.MeasureTextLineExtent(0, D.Axis(D.Parms.VtHet).Label, g, HetLabelOffset, HetLabelWidth, HetLabelMargin)
            Call DendroLayout.MeasureTextLineExtent(0, D.Axis(D.Parms.VtDen).Label, g, DenLabelOffset, DenLabelWidth, DenLabelMargin)

            ' HMinInc0 is the smaller label offset and HMaxInc1 the wider total extent of the two
            ' label columns. The reference increment also counts the outside tick on the iVtDen
            ' side.
            D.Parms.HMinInc0 = SpecialFunctions.SmallerOf(HetLabelOffset, DenLabelOffset)
            D.Parms.HMaxInc1 = SpecialFunctions.MaxOf(HetLabelOffset + HetLabelWidth + HetLabelMargin, DenLabelOffset + DenLabelWidth + DenLabelMargin)

            'VT DEN REFERENCE
            Call DendroLayout.MeasureRefLabelExtent(1, D.Axis(D.Parms.VtHet).Ref, D.Parms.RefLabIncVtHet)
            Call DendroLayout.MeasureRefLabelExtent(1, D.Axis(D.Parms.VtDen).Ref, D.Parms.RefLabIncVtDen)

            D.Parms.HMaxRefInc = SpecialFunctions.MaxOf(D.Parms.RefLabIncVtHet, D.Parms.RefLabIncVtDen + D.Parms.VOutsideTickLength)

            Dim LabWidth1 As Integer
            Dim LabWidth0 As Integer

            ' hVTDenAxType records which vertical axis needs the wider label column: 0 for iVtDen
            ' and 1 for iVtHet. Example: iVtDen 2 + 30 + 4 + 0 + 5 = 41 against iVtHet 0 + 25 + 3
            ' + 6 = 34 gives 0.
            LabWidth1 = DenLabelOffset + DenLabelWidth + DenLabelMargin + D.Parms.RefLabIncVtDen + D.Parms.VOutsideTickLength
            LabWidth0 = HetLabelOffset + HetLabelWidth + HetLabelMargin + D.Parms.RefLabIncVtHet

            If LabWidth1 > LabWidth0 Then
                hVTDenAxType = 0
            Else
                hVTDenAxType = 1
            End If
        End If

        ' Layouts 2, 3, 5 and 7 reserve the label and reference space to the left of the axis.
        ' Layouts 0, 1, 4 and 6 reserve it after the right axis further down.
        Select Case D.Parms.iLayOut
            Case 2, 3, 5, 7
                D.Meta.AxisLabelLoc(h) = D.Meta.AxisLoc(h) + D.Parms.HMinInc0 - D.Parms.VOutsideTickLength
                D.Meta.AxisLoc(h) += D.Parms.HMaxInc1
                D.Meta.AxisLoc(h) += D.Parms.HMaxRefInc
            Case 0, 1, 4, 6
                D.Meta.AxisLabelLoc(h) = D.Meta.AxisLoc(h)
        End Select

        ' Moves the axis past half its stroke width, so the line does not overlap what lies to its
        ' left.
        If D.Axis(h).Line.Active Then D.Meta.AxisLoc(h) = CInt(D.Meta.AxisLoc(h) + D.Axis(h).Line.Group(0).Style.Width / 2)

        ' AxisLineLoc keeps the line's own position. AxisLoc then moves past iExtend to the data
        ' edge.
        D.Meta.AxisLineLoc(h) = D.Meta.AxisLoc(h)
        D.Meta.AxisLoc(h) += D.Meta.iExtend(h)

        ' Left edges of the two label columns, measured back from the data edge.
        D.Parms.LabelLocVtDenLft = D.Meta.AxisLoc(h) - DenLabelWidth - DenLabelMargin - D.Parms.RefLabIncVtDen - D.Parms.VOutsideTickLength

        D.Parms.LabelLocVtHetLft = D.Meta.AxisLoc(h) - HetLabelWidth - HetLabelMargin - D.Parms.RefLabIncVtHet

        ' The right axis sits exactly DataWidth past the left data edge. i then adds the right
        ' extension and half the line width, mirroring the left side.
        D.Meta.AxisLoc(q) = D.Meta.AxisLoc(h) + D.PlotData.DataWidth
        i = D.Meta.AxisLoc(q)
        i += D.Meta.iExtend(q)

        D.Meta.AxisLineLoc(q) = i
        If D.Axis(q).Line.Active Then i = CInt(i + D.Axis(q).Line.Group(0).Style.Width / 2)

        ' For layouts 0, 1, 4 and 6, the right side reserves whichever label column hVTDenAxType
        ' chose. The iVtDen column also includes the outside tick length.
        Select Case D.Parms.iLayOut
            Case 0, 1, 4, 6
                D.Meta.AxisLabelLoc(q) = i + D.Parms.VOutsideTickLength
                If hVTDenAxType = 0 Then
                    i += D.Parms.VOutsideTickLength
                    i += D.Parms.RefLabIncVtDen
                    i += D.Axis(D.Parms.VtDen).Label.MarginAbove(0)
                    i += DenLabelWidth
                    i += D.Axis(D.Parms.VtDen).Label.MarginBelow(0)
                Else
                    i += D.Parms.RefLabIncVtHet
                    i += D.Axis(D.Parms.VtHet).Label.MarginAbove(0)
                    i += HetLabelWidth
                    i += D.Axis(D.Parms.VtHet).Label.MarginBelow(0)
                End If
        End Select

        '... Gradient Legends:
        If D.GL.ShowGradientLegend Then
            ' Location 0 places this block on the right. Title and labels at location 1 come
            ' before it. Labels and title at locations 0 or 2 follow it, each with its own right
            ' margin.
            If D.GL.Location = 0 Then
                Dim iWidth As Integer
                If D.GL.ShowTitle Then iWidth = PlotFormFactory.MeasureTextHeight(0, D.GL.Title, g)
                Dim iLabelLen As Integer
                If D.GL.ShowLabels Then iLabelLen = CInt(D.GL.LabelMaxLength)
                If D.GL.ShowTitle AndAlso D.GL.TitleLocation = 1 Then
                    i += D.GL.MarginTitle
                    D.GL.TitleLeft = i
                    i += iWidth + D.GL.TitleRightMargin
                End If
                If D.GL.ShowLabels AndAlso D.GL.LabelLocation = 1 Then
                    i += D.GL.MarginTickLabels
                    D.GL.LabelLeft = i
                    i += iLabelLen + D.GL.LabelRightMargin
                End If
                i += D.GL.MarginInside
                D.GL.Left = i
                i += D.GL.Width + D.GL.MarginOutside
                If D.GL.ShowLabels AndAlso (D.GL.LabelLocation = 2 Or D.GL.LabelLocation = 0) Then
                    i += D.GL.MarginTickLabels
                    D.GL.LabelLeft = i
                    i += iLabelLen + D.GL.LabelRightMargin
                End If
                If D.GL.ShowTitle AndAlso (D.GL.TitleLocation = 2 Or D.GL.TitleLocation = 0) Then
                    i += D.GL.MarginTitle
                    D.GL.TitleLeft = i
                    i += iWidth + D.GL.TitleRightMargin
                End If
            End If
        End If

        '... Legend (needs to be below the gradient legend).
        If (D.Legend.ShowLegend <> 0) And (D.Legend.Inside = 0) Then
            ' Outside legends at positions 9 to 11, 14 or 16 take a column after the right-side
            ' block.
            If (D.Legend.Position = 9 Or D.Legend.Position = 10 Or D.Legend.Position = 11 Or D.Legend.Position = 14 Or D.Legend.Position = 16) Then
                i += D.Legend.Margin(h)
                D.Legend.Left = i
                i += D.Legend.Width + D.Legend.Margin(q)
            End If
        End If

        '....right vtden labels locations.
        D.Parms.LabelLocVtDenRgt = D.Meta.AxisLoc(q) + DenLabelOffset + D.Parms.RefLabIncVtDen + D.Parms.VOutsideTickLength
        D.Parms.LabelLocVtHetRgt = D.Meta.AxisLoc(q) + HetLabelOffset + D.Parms.RefLabIncVtHet

        ' The right titles are laid out last, starting from the final running coordinate.
        Call PlotFormFactory.LayoutTextLine(i, D.Meta.Title1(q), g, D.Labs.Title1(q))
        Call PlotFormFactory.LayoutTextLine(i, D.Meta.Title2(q), g, D.Labs.Title2(q))

    End Sub
	
	''' <summary>
	''' Clears D.NumObjects and reallocates D.ObjOrder with bounds 0 to NumOrder. It scans D.Order
	''' for the first entry equal to 1. That entry sets NumObjects to 1 and ObjOrder(1) to 1.
	''' Clearing iAxisType(1) then stops any further match, so NumObjects ends at 0 or 1.
	''' </summary>
	Public Sub ComputeObjectOrder(ByRef D As PlotStructures.DblDendroStructure)
		
		D.NumObjects = 0
		Dim iAType As Integer
		Dim iLType As Integer
		Dim iOrderNow As Integer
		Dim iAxis As Integer
		ReDim D.ObjOrder(D.NumOrder)
		
		Dim iAxisType(1) As Integer
		iAxisType(0) = 0
		iAxisType(1) = 1
		
		Dim iLeafType(1) As Integer
		iLeafType(0) = 0
		iLeafType(1) = 1
		
		For iLType = 1 To 1
			iOrderNow = 0
			For iAType = 0 To D.NumOrder
				For iAxis = 1 To 1
					' Under Option Strict Off, the integer flag is tested as a Boolean, so any
					' nonzero value counts as true.
					If iAxisType(iAxis) Then
						If D.Order(iAType) = iLeafType(iAxis) Then
							D.NumObjects = D.NumObjects + 1
							D.ObjOrder(D.Order(iAType)) = D.NumObjects
							iAxisType(iAxis) = 0
							Exit For
						End If
					End If
				Next iAxis
			Next iAType
		Next iLType
		
	End Sub
End Module
End Namespace
