' Lays out and draws a mosaic plot of up to four nested factors, and also prepares a sample layout
' and an object ordering. DrawMosaicCells turns the four-way Count table into nested rectangles.
' First-factor columns are sized by their share of the grand total, second-factor strips by their
' share of the column, third-factor slices by their share of the strip, and fourth-factor cells by
' their share of the slice. Each level is narrowed by its gap setting through
' LegendDrawing.ComputeSpacedRange. SetupMosaicLayout packs the factors that have at least two
' levels into consecutive slots, names their levels with JoinLevelLabels summaries and fills
' XYData with one record per level combination, while ComputeObjectOrder ranks entries of the
' Order array.
Namespace Reporting
Partial Module MosaicPlotting

    ''' <summary>
    ''' Each call draws one layer: pass 4 draws fills, pass 5 draws borders and pass 6 draws data
    ''' labels, and any other pass only walks the layout. Count(a, b, c, d) holds counts, and an
    ''' index of 0 means the total over that factor, so Count(0, 0, 0, 0) is the grand total.
    ''' </summary>
    Private Sub DrawMosaicCells(DrawPass As Integer, Mosaic As MosaicPlotStructure, ByRef g As Graphics)

        ' If any factor has no levels, or there are no points, nothing is drawn in any pass.
        If Mosaic.PD.PointCount < 1 Or Mosaic.MPD.NumGrp1s < 1 Or Mosaic.MPD.NumGrp2s < 1 Or Mosaic.MPD.NumGrp3s < 1 Or Mosaic.MPD.NumGrp4s < 1 Then
            Exit Sub
        End If

        Dim Region As LegendStructures.RectangleType, SubRegion As LegendStructures.RectangleType
        Dim ColRegion As LegendStructures.RectangleType, CatRegion As LegendStructures.RectangleType
        Dim LevelRegion As LegendStructures.RectangleType, CellRegion As LegendStructures.RectangleType
        Dim Con(,) As LegendStructures.Connect0Structure, RotVert As Integer, YStart As Boolean

        Dim GrpWidth As Double, NumGrpSections As Double

        Dim LetterHt As Double, Offset As Double

        Dim TotalHorWidth As Double, TotalVertWidth As Double, WholeWidth As Double

        Dim G1Height, G1Width, G2Height, G3Height, LabelBase As Double
        Dim G1YGap As Integer, G1XGap As Integer

        Dim YEnd, G2BotX, G2TopX As Integer
        Dim ColorNum As Integer

        Dim MaxBarWidth As Double

        ' A zero data width is replaced by 1 so the divisions below stay finite.
        WholeWidth = Math.Abs(Mosaic.BarS.XMax - Mosaic.BarS.XMin)
        If WholeWidth = 0 Then
            WholeWidth = 1.0#
        End If

        LetterHt = 100.0#
        ' Offset is the vertical axis distance for one percent, so a cumulative 100 reaches the
        ' high end. For example, LowGroup at 500 and HighGroup at 100 give an Offset of 4, so 25
        ' percent puts a strip edge at 500 - 25 * 4 = 400.
        Offset = (Math.Abs(Mosaic.Meta.AxisLoc(Mosaic.Meta.HighGroup) - Mosaic.Meta.AxisLoc(Mosaic.Meta.LowGroup)) / LetterHt)

        ' When rotated, the sign flips so strips grow the other way from the baseline.
        If Mosaic.Meta.Rotated Then
            Offset = -Offset
        End If

        NumGrpSections = Mosaic.MPD.NumGrp1s

        GrpWidth = NumGrpSections / WholeWidth

        ' For example, a 600-unit axis span with 3 groups and a WholeWidth of 3 gives a width of
        ' 600. Both dimensions are held to at least 1.
        Region.RegionWidth = Math.Abs(Mosaic.Meta.AxisLoc(Mosaic.Meta.LoNum) - Mosaic.Meta.AxisLoc(Mosaic.Meta.HiNum)) * GrpWidth
        If Region.RegionWidth < 1 Then
            Region.RegionWidth = 1
        End If
        Region.RegionHeight = Math.Abs(Mosaic.Meta.AxisLoc(Mosaic.Meta.LowGroup) - Mosaic.Meta.AxisLoc(Mosaic.Meta.HighGroup)) * Mosaic.MPD.NumGrp2s / WholeWidth
        If Region.RegionHeight < 1 Then
            Region.RegionHeight = 1
        End If

        MaxBarWidth = Math.Abs(Mosaic.Meta.AxisLoc(Mosaic.Meta.LoNum) - Mosaic.Meta.AxisLoc(Mosaic.Meta.HiNum)) / WholeWidth

        'compute sum of counts in each group 1
        Dim Count1() As Double
        ' Arrays are indexed from 1 by level, and slot 0 is unused.
        ReDim Count1(Mosaic.MPD.NumGrp1s)

        Dim Start1() As Double, Finish1() As Double
        ReDim Start1(Mosaic.MPD.NumGrp1s)

        ReDim Finish1(Mosaic.MPD.NumGrp1s)

        For I = 1 To Mosaic.MPD.NumGrp1s
            ' With a zero grand total every share is 0, so all columns collapse onto the left axis
            ' position.
            If Mosaic.MPD.Count(0, 0, 0, 0) > 0 Then
                Count1(I) = Mosaic.MPD.Count(I, 0, 0, 0) / Mosaic.MPD.Count(0, 0, 0, 0)
            Else
                Count1(I) = 0.0#
            End If

            ' Shares accumulate into column bounds. For example, counts 30 and 70 of 100 give
            ' level 1 the range 0 to 0.3 and level 2 the range 0.3 to 1.0.
            If I = 1 Then
                Start1(1) = 0.0#
                Finish1(1) = Count1(1)
            Else
                Start1(I) = Finish1(I - 1)
                Finish1(I) = Start1(I) + Count1(I)
            End If

        Next

        ReDim Con(Mosaic.MPD.NumGrp1s - 1, Mosaic.MPD.NumGrp2s - 1)

        'calculate lines for each object and draw
        For Grp1 = 1 To Mosaic.MPD.NumGrp1s

            If Mosaic.Meta.Rotated Then
                ' When rotated, columns extend in the decreasing direction from the LoNum axis
                ' position.
                Region.Left = Mosaic.Meta.AxisLoc(Mosaic.Meta.LoNum) - (Region.RegionWidth * Start1(Grp1))
                Region.Right = Mosaic.Meta.AxisLoc(Mosaic.Meta.LoNum) - (Region.RegionWidth * Finish1(Grp1))
            Else
                Region.Left = Mosaic.Meta.AxisLoc(Mosaic.Meta.LoNum) + (Region.RegionWidth * Start1(Grp1))
                Region.Right = Mosaic.Meta.AxisLoc(Mosaic.Meta.LoNum) + (Region.RegionWidth * Finish1(Grp1))
            End If

            TotalVertWidth = 0.0#
            TotalHorWidth = 0.0#

            If Mosaic.MPD.NumGrp1s > 0 Then
                G1XGap = (Math.Abs(Mosaic.Meta.AxisLoc(Mosaic.Meta.LoNum) - Mosaic.Meta.AxisLoc(Mosaic.Meta.HiNum)) * (1.0# - Mosaic.Gap1 / 100.0#) / (Mosaic.MPD.NumGrp1s)) * GrpWidth
            Else
                G1XGap = (Math.Abs(Mosaic.Meta.AxisLoc(Mosaic.Meta.LoNum) - Mosaic.Meta.AxisLoc(Mosaic.Meta.HiNum)) * (1.0# - Mosaic.Gap1 / 100.0#)) * GrpWidth
            End If
            G1YGap = SpecialFunctions.Add(G1XGap * (1.0# - Mosaic.Gap2 / 100.0#), 1.0#)

            If G1XGap < 1 Then
                G1XGap = 1
            End If

            ' Column midpoint.
            SubRegion.HMiddle = (Region.Left + Region.Right) / 2.0#

            ' Narrows the column by Gap1. SubRegion.Left and SubRegion.Right receive the result,
            ' and every cell in this column is built from them.
            LegendDrawing.ComputeSpacedRange(Region.RegionWidth, Region.Left, Region.Right, Mosaic.MPD.NumGrp1s, Mosaic.Gap1, SubRegion.Left, SubRegion.Right)

            For Grp2 = 1 To Mosaic.MPD.NumGrp2s
                ' TotalHorWidth keeps the cumulative percentage before this strip, so it is the
                ' strip's lower edge.
                If TotalVertWidth <> -1.7E+308 Then
                    TotalHorWidth = TotalVertWidth
                End If
                ' A zero column total becomes 1 to avoid dividing by zero, which makes every strip
                ' share 0.
                G1Height = Mosaic.MPD.Count(Grp1, 0, 0, 0)
                If G1Height = 0.0# Then
                    G1Height = 1.0#
                End If

                ' Share of the column in percent. For example, column total 40 and strip counts 10
                ' and 30 give 25 and 75, so the cumulative edges are 0, 25 and 100.
                G1Width = (Mosaic.MPD.Count(Grp1, Grp2, 0, 0) / G1Height) * 100.0#
                TotalVertWidth = TotalVertWidth + G1Width
                If G1Width <> -1.7E+308 Then
                    ' YStart records whether this strip's upper cumulative percentage lies inside
                    ' the LoNum axis range. It later decides whether labels are drawn unless
                    ' DataLabelPosition is 2.
                    YStart = (TotalVertWidth >= Mosaic.Axis(Mosaic.Meta.LoNum).Ref.Minimum And TotalVertWidth <= Mosaic.Axis(Mosaic.Meta.LoNum).Ref.Maximum)
                    ' YEnd and G2BotX are Integers, so these positions are rounded to whole units.
                    YEnd = Mosaic.Meta.AxisLoc(Mosaic.Meta.LowGroup)
                    G2TopX = Mosaic.Meta.AxisLoc(Mosaic.Meta.LowGroup) - TotalVertWidth * Offset
                    G2BotX = Mosaic.Meta.AxisLoc(Mosaic.Meta.LowGroup) - TotalHorWidth * Offset

                    ' The first strip starts at the baseline. Later strips start at the previous
                    ' cumulative edge.
                    If Grp2 = 1 Then
                        Region.Bottom = YEnd
                    Else
                        Region.Bottom = G2BotX
                    End If

                    Region.Top = Mosaic.Meta.AxisLoc(Mosaic.Meta.LowGroup) - TotalVertWidth * Offset
                    ' Narrows the strip by Gap2. The result in SubRegion.Top and SubRegion.Bottom
                    ' bounds every slice in this strip.
                    LegendDrawing.ComputeSpacedRange(Region.RegionHeight, Region.Top, Region.Bottom, Mosaic.MPD.NumGrp2s, Mosaic.Gap2, SubRegion.Top, SubRegion.Bottom)

                    ColRegion.Bottom = SubRegion.Bottom
                    ColRegion.Top = SubRegion.Top
                    ColRegion.RegionHeight = Math.Abs(SubRegion.Top - SubRegion.Bottom)
                    ColRegion.RegionWidth = Math.Abs(SubRegion.Left - SubRegion.Right)

                    ' RotVert is +1 or -1 and sets the direction in which slices and cells extend.
                    If Mosaic.Meta.Rotated Then
                        RotVert = -1
                    Else
                        RotVert = 1
                    End If

                    ' A zero strip count becomes 1, which makes every slice share 0.
                    G2Height = Mosaic.MPD.Count(Grp1, Grp2, 0, 0)
                    If G2Height = 0.0# Then
                        G2Height = 1.0#
                    End If

                    Dim TotalHorWidth1 As Double, TotalHorWidth2 As Double
                    TotalHorWidth2 = 0.0#
                    TotalHorWidth1 = 0.0#

                    For Grp3 = 1 To Mosaic.MPD.NumGrp3s
                        ' CatRegion is taken from ColRegion before its Left and Right change for
                        ' this level. Only its Top and Bottom carry over; its Left and Right are
                        ' replaced by ComputeSpacedRange.
                        CatRegion = ColRegion
                        TotalHorWidth1 = TotalHorWidth2
                        G1Width = (Mosaic.MPD.Count(Grp1, Grp2, Grp3, 0) / G2Height) * 100.0#
                        TotalHorWidth2 = TotalHorWidth2 + G1Width
                        ' Select Case takes the first matching case, so with a single third-factor
                        ' level Case 1 applies and its right edge follows the cumulative share.
                        Select Case Grp3
                            ' For example, strip counts 5 and 15 of 20 give 25 and 75 percent.
                            ' Slice 1 runs from Left to Left + 0.25 * width, and slice 2 runs from
                            ' there to the full width.
                            Case 1
                                ColRegion.Left = SubRegion.Left
                                ColRegion.Right = SubRegion.Left + RotVert * TotalHorWidth2 * ColRegion.RegionWidth / 100.0#
                            ' The last slice always ends at the full strip width, whatever the
                            ' rounding of the shares.
                            Case Mosaic.MPD.NumGrp3s
                                ColRegion.Left = SubRegion.Left + RotVert * TotalHorWidth1 * ColRegion.RegionWidth / 100.0#
                                ColRegion.Right = SubRegion.Left + RotVert * ColRegion.RegionWidth
                            Case Else
                                ColRegion.Left = SubRegion.Left + RotVert * TotalHorWidth1 * ColRegion.RegionWidth / 100.0#
                                ColRegion.Right = SubRegion.Left + RotVert * TotalHorWidth2 * ColRegion.RegionWidth / 100.0#

                        End Select

                        ' Narrows the slice by Gap3 into CatRegion.Left and CatRegion.Right.
                        LegendDrawing.ComputeSpacedRange(ColRegion.RegionWidth, ColRegion.Left, ColRegion.Right, Mosaic.MPD.NumGrp3s, Mosaic.Gap3, CatRegion.Left, CatRegion.Right)

                        ' These are the bounds every cell of this slice starts from. LevelRegion's
                        ' Top and Bottom are recomputed per cell.
                        LevelRegion.Left = CatRegion.Left
                        LevelRegion.Right = CatRegion.Right
                        LevelRegion.RegionHeight = Math.Abs(CatRegion.Top - CatRegion.Bottom)
                        LevelRegion.RegionWidth = Math.Abs(CatRegion.Left - CatRegion.Right)

                        ' A zero slice count becomes 1, which makes every cell share 0.
                        G3Height = Mosaic.MPD.Count(Grp1, Grp2, Grp3, 0)
                        If G3Height = 0.0# Then
                            G3Height = 1.0#
                        End If

                        Dim TotalVertWidth1 As Double, TotalVertWidth2 As Double
                        TotalVertWidth1 = 0.0#
                        TotalVertWidth2 = 0.0#

                        For Grp4 = 1 To Mosaic.MPD.NumGrp4s
                            ' CellRegion inherits the slice's horizontal bounds. Its vertical
                            ' bounds are set by ComputeSpacedRange below.
                            CellRegion = LevelRegion
                            TotalVertWidth2 = TotalVertWidth1
                            ' LabelBase is the cumulative percentage below this cell, which is 0
                            ' for the first cell.
                            If Grp4 = 1 Then
                                LabelBase = 0.0#
                            Else
                                LabelBase = TotalVertWidth2
                            End If
                            ' Cell share of the slice in percent. TotalVertWidth1 becomes its
                            ' upper cumulative edge, and TotalVertWidth2 holds the lower one.
                            G1Width = (Mosaic.MPD.Count(Grp1, Grp2, Grp3, Grp4) / G3Height) * 100.0#
                            TotalVertWidth1 = TotalVertWidth1 + G1Width
                            Select Case Grp4
                                Case 1
                                    ' The first cell rises from the slice bottom by its share of
                                    ' the height.
                                    LevelRegion.Bottom = CatRegion.Bottom
                                    LevelRegion.Top = CatRegion.Bottom - RotVert * TotalVertWidth1 * LevelRegion.RegionHeight / 100.0#

                                ' The last cell spans from the previous cumulative edge to the
                                ' full slice height.
                                Case Mosaic.MPD.NumGrp4s
                                    LevelRegion.Top = CatRegion.Bottom - RotVert * TotalVertWidth2 * LevelRegion.RegionHeight / 100.0#
                                    LevelRegion.Bottom = CatRegion.Bottom - RotVert * LevelRegion.RegionHeight
                                Case Else
                                    LevelRegion.Top = CatRegion.Bottom - RotVert * TotalVertWidth2 * LevelRegion.RegionHeight / 100.0#
                                    LevelRegion.Bottom = CatRegion.Bottom - RotVert * TotalVertWidth1 * LevelRegion.RegionHeight / 100.0#

                            End Select

                            ' Narrows the cell band by Gap4 into CellRegion.Top and
                            ' CellRegion.Bottom.
                            LegendDrawing.ComputeSpacedRange(LevelRegion.RegionHeight, LevelRegion.Top, LevelRegion.Bottom, Mosaic.MPD.NumGrp4s, Mosaic.Gap4, CellRegion.Top, CellRegion.Bottom)

                            ' LegendFactorNo picks which factor's level sets the colour. For any
                            ' other value, ColorNum keeps the value from the previous cell, which
                            ' is 0 at first.
                            Select Case Mosaic.MPD.LegendFactorNo
                                Case 1
                                    ColorNum = AxisHelper.GroupNum(Grp1, 100)
                                Case 2
                                    ColorNum = AxisHelper.GroupNum(Grp2, 100)
                                Case 3
                                    ColorNum = AxisHelper.GroupNum(Grp3, 100)
                                Case 4
                                    ColorNum = AxisHelper.GroupNum(Grp4, 100)
                            End Select

                            If DrawPass = 4 And Mosaic.BarS.ShowFill Then
                                AxisHelper.DrawFillGroupInRect(Mosaic.Meta.Rotated, ColorNum, Mosaic.BarS.FillGroups, CellRegion, Mosaic.Meta, g)
                            End If
                            If DrawPass = 5 And Mosaic.BarS.ShowBorder Then
                                AxisHelper.DrawBoundedRegion(Mosaic.Meta.Rotated, ColorNum, Mosaic.BarS.Border.Line, CellRegion, Mosaic.Meta, g)
                            End If
                            If DrawPass = 6 Then
                                ' A label is drawn only when labels are active and either the
                                ' strip lies within the axis range or the label position is 2.
                                If Mosaic.DataLabel.Active = 1 AndAlso (YStart Or Mosaic.DataLabelPosition = 2) Then
                                    If Mosaic.DataLabelFormat.DecimalsAuto Then
                                        ' Automatic decimals are sized for the range 0 to 1,
                                        ' because the label shows a fraction rather than a
                                        ' percent.
                                        AxisHelper.SetAutoDecimals(0.0#, 1.0#, Mosaic.DataLabelFormat)
                                    Else
                                        Mosaic.DataLabelFormat.NumDecimals = Mosaic.DataLabelFormat.NumCustomDecimals
                                    End If
                                    Mosaic.DataLabelFormat.SetNumberFormatCharacteristics()
                                    ' The label shows the cell's share of its slice. For example,
                                    ' 3 of 12 gives G1Width 25 and the text for 0.25.
                                    Mosaic.DataLabel.Text = ListSamples.FormatVariant(G1Width / 100.0#, Mosaic.DataLabelFormat)
                                    CellRegion.HMiddle = (CellRegion.Left + CellRegion.Right) / 2.0#
                                    ' TotalVertWidth1 and LabelBase give the cell's upper and
                                    ' lower cumulative percentages, and CellRegion.HMiddle gives
                                    ' its horizontal centre.
                                    AxisHelper.DrawDataLabel(Mosaic.Formtype, TotalVertWidth1, 0.0#, LabelBase, CellRegion, Mosaic.Meta.Rotated, Mosaic.DataLabel, Mosaic.DataLabelPosition, CellRegion.HMiddle, Mosaic.Axis(Mosaic.Meta.LoVert), Mosaic.Axis(Mosaic.Meta.LoHort), g)
                                End If
                            End If
                        Next
                    Next
                End If
            Next
        Next
    End Sub


    Private Sub ResetPlotArray(ByRef Mosaic As MosaicPlotStructure, ByVal PlotArray() As LegendStructures.PlotArrayType)

    End Sub

    ''' <summary>
    ''' Kind is not used in the body shown. Counts, names and sample records go into Mosaic.SPL and
    ''' Mosaic.XYData.
    ''' </summary>
    Friend Sub SetupMosaicLayout(ByRef Limits As LegendStructures.DataLimitsMosaicType, ByRef Mosaic As MosaicInStructure, ByVal Kind As BarChartRenderer.PlotKind)
        Dim First As Integer, Second As Integer, Third As Integer, Fourth As Integer

        Dim FirstIn As Integer, I As Integer, J As Integer
        ' Slots 1 to 4 hold level counts. Any slot not filled below stays 0.
        ReDim Mosaic.SPL.NumLevels(4)

        Mosaic.SPL.NumFactors = 0
        ' Only factors with at least two levels count, and they pack into consecutive slots. For
        ' example, factor sizes 3, 1, 4 and 0 give two factors with NumLevels(1) = 3 and
        ' NumLevels(2) = 4.
        If Limits.NumFactor1 >= 2 Then
            Mosaic.SPL.NumFactors = Mosaic.SPL.NumFactors + 1
            Mosaic.SPL.NumLevels(Mosaic.SPL.NumFactors) = Limits.NumFactor1
        End If
        If Limits.NumFactor2 >= 2 Then
            Mosaic.SPL.NumFactors = Mosaic.SPL.NumFactors + 1
            Mosaic.SPL.NumLevels(Mosaic.SPL.NumFactors) = Limits.NumFactor2
        End If
        If Limits.NumFactor3 >= 2 Then
            Mosaic.SPL.NumFactors = Mosaic.SPL.NumFactors + 1
            Mosaic.SPL.NumLevels(Mosaic.SPL.NumFactors) = Limits.NumFactor3
        End If
        If Limits.NumFactor4 >= 2 Then
            Mosaic.SPL.NumFactors = Mosaic.SPL.NumFactors + 1
            Mosaic.SPL.NumLevels(Mosaic.SPL.NumFactors) = Limits.NumFactor4
        End If

        Mosaic.SPL.NumGroups = 1
        ' NumGroups is the number of level combinations. In the example above it is 3 * 4 = 12.
        For J = 1 To Mosaic.SPL.NumFactors
            Mosaic.SPL.NumGroups = Mosaic.SPL.NumGroups * Mosaic.SPL.NumLevels(J)
        Next J

        Mosaic.SPL.NumGrp1s = Mosaic.SPL.NumLevels(1)
        Mosaic.SPL.NumGrp2s = Mosaic.SPL.NumLevels(2)
        Mosaic.SPL.NumGrp3s = Mosaic.SPL.NumLevels(3)
        Mosaic.SPL.NumGrp4s = Mosaic.SPL.NumLevels(4)
        Mosaic.SPL.NumRows = Mosaic.SPL.NumGroups

        ' Name arrays get one slot per level plus slot 0, which holds each factor's prompt text.
        ReDim Mosaic.SPL.GroupName(Mosaic.SPL.NumGroups)

        ReDim Mosaic.SPL.Grp1Name(Mosaic.SPL.NumGrp1s)

        ReDim Mosaic.SPL.Grp2Name(Mosaic.SPL.NumGrp2s)

        ReDim Mosaic.SPL.Grp3Name(Mosaic.SPL.NumGrp3s)

        ReDim Mosaic.SPL.Grp4Name(Mosaic.SPL.NumGrp4s)

        Mosaic.SPL.Grp1Name(0) = "Define Row Variable 1 (Required)"
        Mosaic.SPL.Grp2Name(0) = "Define Col/Cat Variable 2 (Required)"
        Mosaic.SPL.Grp3Name(0) = "Define Cat Variable 3 (Optional)"
        Mosaic.SPL.Grp4Name(0) = "Define Cat Variable 4 (Optional)"


        FirstIn = 0
        ' XYData is filled from index 1 using the running counter FirstIn, one record per
        ' combination in nested-loop order.
        ReDim Mosaic.XYData(Mosaic.SPL.NumGroups)

        ' The innermost factor drives colouring.
        Mosaic.SPL.LegendFactorNo = Mosaic.SPL.NumFactors

        ' With zero or one qualifying factor, no names, records or labels are set.
        Select Case Mosaic.SPL.NumFactors
            Case 2
                For First = 1 To Mosaic.SPL.NumLevels(1)
                    Mosaic.SPL.Grp1Name(First) = "Row" + First.ToString
                    For Second = 1 To Mosaic.SPL.NumLevels(2)
                        FirstIn = FirstIn + 1
                        ' GroupName is indexed by the innermost level, so it ends up holding that
                        ' factor's level names.
                        Mosaic.SPL.GroupName(Second) = "Col" + Second.ToString
                        Mosaic.SPL.Grp2Name(Second) = "Col" + Second.ToString
                        With Mosaic.XYData(FirstIn)
                            .Grp1 = First
                            .Grp2 = Second
                            .Group = FirstIn
                            I = First
                            J = Second
                            ' Each record gets a sample value from TextBuilder.RandomBetween(1,
                            ' 10), and X is the first-factor level.
                            .Y = TextBuilder.RandomBetween(1, 10)
                            .X = I
                        End With
                    Next
                Next
                With Mosaic.SPL
                    .Labels.LabelX = .Grp1Name(0)
                    .Labels.LabelY = .Grp2Name(0)
                    ' The title comes from the string table by numeric id.
                    .Labels.LabelT = StringTable.ReadString(569569)
                    .Labels.GroupLabel = .Grp2Name(0)
                    .Labels.TextLabel1 = JoinLevelLabels(.NumLevels(1), .Grp1Name)
                    .Labels.TextLabel2 = JoinLevelLabels(.NumLevels(2), .Grp2Name)
                    .Labels.TextLabel3 = ""
                    .Labels.TextLabel4 = ""
                End With
            Case 3
                For First = 1 To Mosaic.SPL.NumLevels(1)
                    Mosaic.SPL.Grp1Name(First) = "Row" + First.ToString
                    For Second = 1 To Mosaic.SPL.NumLevels(2)
                        Mosaic.SPL.Grp2Name(Second) = "Col" + Second.ToString
                        For Third = 1 To Mosaic.SPL.NumLevels(3)
                            FirstIn = FirstIn + 1
                            Mosaic.SPL.GroupName(Third) = "Cat" + Third.ToString
                            Mosaic.SPL.Grp3Name(Third) = "Cat" + Third.ToString
                            With Mosaic.XYData(FirstIn)
                                .Grp1 = First
                                .Grp2 = Second
                                .Grp3 = Third
                                .Group = FirstIn
                                .Y = TextBuilder.RandomBetween(1, 10)
                                .X = First
                            End With
                        Next
                    Next
                Next
                With Mosaic.SPL
                    .Labels.LabelX = .Grp1Name(0)
                    .Labels.LabelY = .Grp2Name(0)
                    .Labels.LabelZ = .Grp3Name(0)
                    .Labels.LabelT = StringTable.ReadString(569636)
                    .Labels.GroupLabel = .Grp3Name(0)
                    .Labels.TextLabel1 = JoinLevelLabels(.NumLevels(1), .Grp1Name)
                    .Labels.TextLabel2 = JoinLevelLabels(.NumLevels(2), .Grp2Name)
                    .Labels.TextLabel3 = JoinLevelLabels(.NumLevels(3), .Grp3Name)
                    .Labels.TextLabel4 = ""
                End With

            Case 4
                For First = 1 To Mosaic.SPL.NumLevels(1)
                    Mosaic.SPL.Grp1Name(First) = "Row" + First.ToString
                    For Second = 1 To Mosaic.SPL.NumLevels(2)
                        Mosaic.SPL.Grp2Name(Second) = "Col" + Second.ToString
                        For Third = 1 To Mosaic.SPL.NumLevels(3)
                            Mosaic.SPL.Grp3Name(Third) = "Cat" + Third.ToString
                            For Fourth = 1 To Mosaic.SPL.NumLevels(4)
                                FirstIn = FirstIn + 1
                                Mosaic.SPL.GroupName(Fourth) = "Cat4 " + Fourth.ToString
                                Mosaic.SPL.Grp4Name(Fourth) = "Cat4 " + Fourth.ToString
                                With Mosaic.XYData(FirstIn)
                                    .Grp1 = First
                                    .Grp2 = Second
                                    .Grp3 = Third
                                    .Grp4 = Fourth
                                    .Group = FirstIn
                                    .Y = TextBuilder.RandomBetween(1, 10)
                                    .X = First
                                End With
                            Next
                        Next
                    Next
                Next
                With Mosaic.SPL
                    .Labels.LabelX = .Grp1Name(0)
                    .Labels.LabelY = .Grp2Name(0)
                    .Labels.LabelZ = .Grp3Name(0)
                    .Labels.LabelZ = .Grp4Name(0)
                    .Labels.LabelT = StringTable.ReadString(569723)
                    .Labels.GroupLabel = .Grp4Name(0)
                    .Labels.TextLabel1 = JoinLevelLabels(.NumLevels(1), .Grp1Name)
                    .Labels.TextLabel2 = JoinLevelLabels(.NumLevels(2), .Grp2Name)
                    .Labels.TextLabel3 = JoinLevelLabels(.NumLevels(3), .Grp3Name)
                    .Labels.TextLabel4 = JoinLevelLabels(.NumLevels(4), .Grp4Name)
                End With
        End Select


    End Sub

    ''' <summary>
    ''' Joins the level names after the slot 0 title. For example, LevelCount 2 with names "Rows",
    ''' "Row1" and "Row2" gives "Rows Levels: Row1, Row2)". A LevelCount below 1 gives an empty
    ''' string, and Names must have at least LevelCount + 1 entries.
    ''' </summary>
    Friend Function JoinLevelLabels(ByVal LevelCount As Integer, ByVal Names() As String) As String
        JoinLevelLabels = ""
        If LevelCount >= 1 Then
            JoinLevelLabels = Names(0) + " Levels: "
            Dim I As Integer
            For I = 1 To LevelCount
                JoinLevelLabels = JoinLevelLabels + Names(I)
                If I < LevelCount Then
                    JoinLevelLabels = JoinLevelLabels + ", "
                End If
            Next
            JoinLevelLabels = JoinLevelLabels + ")"
        End If
    End Function

    ''' <summary>
    ''' Resets NumObjects and ObjOrder, then ranks Order values that match the enabled Des targets
    ''' in order of first appearance.
    ''' </summary>
    Friend Sub ComputeObjectOrder(ByRef Mosaic As MosaicPlotStructure)

        Dim I As Integer, CGrp4 As Integer
        Mosaic.NumObjects = 0
        ReDim Mosaic.ObjOrder(Mosaic.NumOrder)

        ' Con flags which slots are searched and Des holds the Order value each slot looks for.
        ' Only slot 3 is enabled here, and it looks for 4.
        Dim Con(5), Des(5) As Integer
        Con(0) = 0
        Con(1) = 0
        Con(2) = 0
        Con(3) = 1
        Con(4) = 0
        Con(5) = 0
        Des(0) = 0
        Des(1) = 0
        Des(2) = 0
        Des(3) = 4
        Des(4) = 0
        Des(5) = 0


        ' Clearing a flag after its match means each target is ranked at most once, however many
        ' passes run. NumObjects therefore ends at 0 or 1.
        For J = 1 To 5
            CGrp4 = 0
            For K = 0 To Mosaic.NumOrder
                For I = 1 To 5
                    If Con(I) Then
                        If Mosaic.Order(K) = Des(I) Then
                            Mosaic.NumObjects = Mosaic.NumObjects + 1
                            ' The rank is stored at the Order value itself, so a matched value
                            ' must not exceed NumOrder.
                            Mosaic.ObjOrder(Mosaic.Order(K)) = Mosaic.NumObjects
                            Con(I) = 0
                            Exit For
                        End If
                    End If
                Next
            Next
        Next
    End Sub

End Module
End Namespace
