' Fills a 3D scatter chart from row data: one point series per group, then extra two-point line
' series drawn from each visible point. BuildScatterSeries first creates and styles the group
' series. It then reads bound pairs from axes 2, 0 and 4, which serve both as visibility limits
' and as the far ends of projection segments. A row inside all three pairs becomes a point in its
' group's series, may get a residual segment to a surface built from its group's GrData
' coefficients, and gets one segment per active data line or bar slot. ApplySymbolStyle turns a
' group's symbol settings into point shape, fill, size and border.
Imports Reporting.LegendStructures
Imports Reporting.ScatterPlot3DModule
Imports Nevron.Chart
Imports Nevron.GraphicsCore
Namespace Reporting
Partial Module ChartBuilder

    ''' <summary>
    ''' Rebuilds every series of Chart1: one point series per group, then one extra two-point line
    ''' series per visible point for each residual line and each active projection line or bar.
    ''' </summary>
    ' Passed ByRef: Mono will not pass a structure of 10,000 bytes or more by value.
    Public Sub BuildScatterSeries(ByRef Data As ScatterPlot3DModule.ScatterPlot3DInType, SP As ScatterPlot3DModule.ScatterPlot3DType, GrData() As LegendStructures.GroupStatistics, ByRef Chart1 As Nevron.Chart.NChart)
        Dim BrushI As SymbolStructure
        Dim Ax, Ay, Az, Bx, By, Bz As Double
        Dim Grp As Integer
        Dim JK As Integer
        Dim ScatS() As NPointSeries
        Dim ok As Boolean
        Dim newLine As NLineSeries
        Dim i As Integer
        Dim X, Y, Z, YPred As Double
        Dim Lines As LineStructure
        Dim NB As DataLineSlot
        ' Clearing first lets the sub be called again on the same chart without earlier point and
        ' line series piling up.
        Chart1.Series.Clear()

        ' Groups are numbered from 1, so the array gets NumGroups + 1 slots and slot 0 never
        ' receives a series; row Group values index straight into it.
        ReDim ScatS(Data.Params.NumGroups) 'Reserve room in ScatS() for group#1 in GRP#1 [0] is Missing
        For JK = 1 To Data.Params.NumGroups 'Reserve series to hold group#1 in GRP#1 [0] is Missing
            ScatS(JK) = Chart1.Series.Add(SeriesType.Point)
            With ScatS(JK)
                .Name = Data.Params.GroupName(JK)
                BrushI = AxisHelper.FormatSymbol(JK, SP.Symbols)
                ' With symbols switched off, the series and its points are still built, but border
                ' and fill are made fully transparent.
                If SP.Symbols.ShowSymbols = 0 Then
                    BrushI.BorderColorTransparency = 100
                    BrushI.FillTransparency = 100
                End If
                ApplySymbolStyle(BrushI, ScatS(JK))
                ConfigureScatterDataLabels(BrushI, SP, ScatS(JK), Chart1)
                ' The same named method is called on the series once for each of axes 0 through 4,
                ' passing a named property of that axis and True; both names come from the string
                ' table.
                CallByName(ScatS(JK), StringTable.ReadString(570139), CallType.Method, CallByName(Chart1.Axes(0), StringTable.ReadString(570166), CallType.Get), True)
                CallByName(ScatS(JK), StringTable.ReadString(570139), CallType.Method, CallByName(Chart1.Axes(1), StringTable.ReadString(570166), CallType.Get), True)
                CallByName(ScatS(JK), StringTable.ReadString(570139), CallType.Method, CallByName(Chart1.Axes(2), StringTable.ReadString(570166), CallType.Get), True)
                CallByName(ScatS(JK), StringTable.ReadString(570139), CallType.Method, CallByName(Chart1.Axes(3), StringTable.ReadString(570166), CallType.Get), True)
                CallByName(ScatS(JK), StringTable.ReadString(570139), CallType.Method, CallByName(Chart1.Axes(4), StringTable.ReadString(570166), CallType.Get), True)
                ' Both casts are needed to switch on explicit X and Z values, so each point is
                ' placed by all three coordinates instead of by its index.
                CType(ScatS(JK), NXYScatterSeries).UseXValues = True
                CType(ScatS(JK), NXYZScatterSeries).UseZValues = True
                ScatS(JK).InflateMargins = True
            End With
        Next JK
        ok = True
        ' Each axis gives two values through the same chain of three named properties. The A/B
        ' pair of axis 2 bounds X, axis 0 bounds Y and axis 4 bounds Z, both in the IsVis tests
        ' and as endpoints of the projection segments.
        Ax = CDbl(CallByName(CallByName(CallByName(Chart1.Axes(2), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570179), CallType.Get))
        Bx = CDbl(CallByName(CallByName(CallByName(Chart1.Axes(2), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570190), CallType.Get))
        Ay = CDbl(CallByName(CallByName(CallByName(Chart1.Axes(0), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570179), CallType.Get))
        By = CDbl(CallByName(CallByName(CallByName(Chart1.Axes(0), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570190), CallType.Get))
        Az = CDbl(CallByName(CallByName(CallByName(Chart1.Axes(4), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570179), CallType.Get))
        Bz = CDbl(CallByName(CallByName(CallByName(Chart1.Axes(4), StringTable.ReadString(256146), CallType.Get), StringTable.ReadString(327366), CallType.Get), StringTable.ReadString(570190), CallType.Get))
        For i = 1 To Data.Params.NumRows
            Grp = Data.XYZData(i).Group
            ' ok is reset for every row, so one hidden row cannot hide the rows after it.
            ok = True
            X = Data.XYZData(i).X
            Y = Data.XYZData(i).Y
            Z = Data.XYZData(i).Z
            ' A coordinate outside its pair drops the whole row: no point, no label, no residual
            ' segment and no projection segments.
            If GeometryMath.IsVis(X, Ax, Bx) = False Then ok = False
            If GeometryMath.IsVis(Y, Ay, By) = False Then ok = False
            If GeometryMath.IsVis(Z, Az, Bz) = False Then ok = False
            If ok = True Then
                With ScatS(Grp)
                    .Values.Add(Y)
                    CType(ScatS(Grp), NXYScatterSeries).XValues.Add(X)
                    CType(ScatS(Grp), NXYZScatterSeries).ZValues.Add(Z)
                    Dim LabIndex As Integer
                    LabIndex = .Labels.Add(Data.XYZData(i).Text)
                End With
                ' A residual segment needs both a positive ParagraphIndex for the row's group and
                ' an active ResidLine setting.
                If GrData(Grp).ParagraphIndex > 0 Then
                    If SP.ResidLine.Active <> 0 Then
                        newLine = New NLineSeries
                        With newLine
                            .Values.Add(Y)
                            CType(newLine, NXYScatterSeries).XValues.Add(X)
                            CType(newLine, NXYZScatterSeries).ZValues.Add(Z)
                            ' YPred is a quadratic surface in X and Z with six coefficients in
                            ' WordWidths(1..6). Example: coefficients 1, 2, 3, 0, 0, 0 with X = 2
                            ' and Z = 1 give 1 + 4 + 3 = 8, so the segment runs vertically from
                            ' (2, Y, 1) to (2, 8, 1).
                            YPred = GrData(Grp).WordWidths(1) + (X * GrData(Grp).WordWidths(2)) + (Z * GrData(Grp).WordWidths(3)) +
                                (X * Z * GrData(Grp).WordWidths(4)) + (X * X * GrData(Grp).WordWidths(5)) + (Z * Z * GrData(Grp).WordWidths(6))
                            ' A predicted value outside the Y pair switches axes 0 and 1 to a
                            ' partially-visible clip mode. Nothing here switches it back, so the
                            ' setting holds for the rest of the build.
                            If GeometryMath.IsVis(YPred, Ay, By) = False Then
                                CallByName(Chart1.Axes(0), StringTable.ReadString(570197), CallType.Let, AxisClipMode.NoLabelOverlapPartiallyVisible)
                                CallByName(Chart1.Axes(1), StringTable.ReadString(570197), CallType.Let, AxisClipMode.NoLabelOverlapPartiallyVisible)
                            End If
                            .Values.Add(YPred)
                            CType(newLine, NXYScatterSeries).XValues.Add(X)
                            CType(newLine, NXYZScatterSeries).ZValues.Add(Z)
                            Lines = AxisHelper.ResolveLineFormat(Grp, SP.ResidLine.Line, SP.Symbols)
                            CreateStrokeStyle(Lines, .BorderStyle)
                            .LineSegmentShape = LineSegmentShape.Line
                            .DataLabelStyle.Visible = False
                            CType(newLine, NXYScatterSeries).UseXValues = True
                            CType(newLine, NXYZScatterSeries).UseZValues = True
                            .InflateMargins = True
                            ' Extra segments are hidden from the legend, so only the group point
                            ' series are listed there.
                            .Legend.Mode = SeriesLegendMode.None
                        End With

                        Chart1.Series.Add(newLine)
                    End If
                End If
                ' Each of the six slots draws a segment from the point to a wall, replacing one
                ' coordinate with a bound. Off and Low use Ax and Bx for X, Medium and High use Ay
                ' and By for Y, and Maximum and Custom2 use Az and Bz for Z. Example: point (5, 7,
                ' 3) with Bx = 10 under Low gives (5, 7, 3) to (10, 7, 3).
                For NB = DataLineSlot.Off To DataLineSlot.Custom2
                    ' A slot with both its line and its bar active still gets only one series; the
                    ' bar styling below takes precedence over the line.
                    If SP.DataLine(NB).Active <> 0 Or SP.DataBar(NB).Active <> 0 Then
                        newLine = New NLineSeries
                        With newLine
                            .Values.Add(Y)
                            CType(newLine, NXYScatterSeries).XValues.Add(X)
                            CType(newLine, NXYZScatterSeries).ZValues.Add(Z)
                            Select Case NB
                                Case DataLineSlot.Off
                                    .Values.Add(Y)
                                    CType(newLine, NXYScatterSeries).XValues.Add(Ax)
                                    CType(newLine, NXYZScatterSeries).ZValues.Add(Z)
                                Case DataLineSlot.Low
                                    .Values.Add(Y)
                                    CType(newLine, NXYScatterSeries).XValues.Add(Bx)
                                    CType(newLine, NXYZScatterSeries).ZValues.Add(Z)
                                Case DataLineSlot.Medium
                                    .Values.Add(Ay)
                                    CType(newLine, NXYScatterSeries).XValues.Add(X)
                                    CType(newLine, NXYZScatterSeries).ZValues.Add(Z)
                                Case DataLineSlot.High
                                    .Values.Add(By)
                                    CType(newLine, NXYScatterSeries).XValues.Add(X)
                                    CType(newLine, NXYZScatterSeries).ZValues.Add(Z)
                                Case DataLineSlot.Maximum
                                    .Values.Add(Y)
                                    CType(newLine, NXYScatterSeries).XValues.Add(X)
                                    CType(newLine, NXYZScatterSeries).ZValues.Add(Az)
                                Case DataLineSlot.Custom2
                                    .Values.Add(Y)
                                    CType(newLine, NXYScatterSeries).XValues.Add(X)
                                    CType(newLine, NXYZScatterSeries).ZValues.Add(Bz)
                            End Select
                            If SP.DataBar(NB).Active <> 0 Then
                                Dim BarStud As BarType

                                ' The group colour overrides below are applied to BarStud, the
                                ' object returned by Clone, and the segment is styled from it.
                                BarStud = CType(SP.DataBar(NB).Clone, BarType)

                                With BarStud

                                    ' With FormatSource Multiple, each group takes its own symbol
                                    ' fill; otherwise every group takes the fill of Group(0).
                                    If .FillType = 2 Then 'Fill is set to Multiple Colors
                                        If SP.Symbols.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple Then
                                            .Fill.SolidColor = SP.Symbols.Group(Grp).Fill.SolidColor
                                            .FillTransparency = SP.Symbols.Group(Grp).FillTransparency
                                        Else
                                            .Fill.SolidColor = SP.Symbols.Group(0).Fill.SolidColor
                                            .FillTransparency = SP.Symbols.Group(0).FillTransparency
                                        End If
                                    End If
                                    Dim BoxLine As New LineStructure
                                    ' Border type 2 follows the same group-or-Group(0) rule for
                                    ' the border. Any other type uses the bar's own BorderColor,
                                    ' an integer turned into a colour by Color.FromArgb.
                                    If .BorderType = 2 Then
                                        If SP.Symbols.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple Then
                                            BoxLine.Fill.SolidColor = SP.Symbols.Group(Grp).BorderColor
                                            BoxLine.Transparency = SP.Symbols.Group(Grp).BorderColorTransparency
                                        Else
                                            BoxLine.Fill.SolidColor = SP.Symbols.Group(0).BorderColor
                                            BoxLine.Transparency = SP.Symbols.Group(0).BorderColorTransparency
                                        End If
                                    Else
                                        BoxLine.Fill.SolidColor = Color.FromArgb(.BorderColor)
                                        BoxLine.Transparency = .BorderColorTransparency
                                    End If
                                    CreateStrokeStyle(BoxLine, newLine.BorderStyle)

                                    CreateColorFill(.Fill.SolidColor, .FillTransparency, newLine.FillStyle)
                                    newLine.BorderStyle.Width = ToLength(.BorderWidth)
                                    ' The Tube shape, sized by the bar's Width, draws the segment
                                    ' as a bar instead of a thin line.
                                    newLine.LineSegmentShape = LineSegmentShape.Tube
                                    newLine.LineSize = ToLength(.Width)
                                End With

                            Else

                                ' Plain data lines get their stroke from ResolveLineFormat for the
                                ' row's group, as residual lines do.
                                Lines = AxisHelper.ResolveLineFormat(Grp, SP.DataLine(NB).Line, SP.Symbols)
                                CreateStrokeStyle(Lines, newLine.BorderStyle)
                                newLine.LineSegmentShape = LineSegmentShape.Line
                            End If
                            .DataLabelStyle.Visible = False
                            CType(newLine, NXYScatterSeries).UseXValues = True
                            CType(newLine, NXYZScatterSeries).UseZValues = True
                            .InflateMargins = True
                            .Legend.Mode = SeriesLegendMode.None
                        End With

                        Chart1.Series.Add(newLine)
                    End If
                Next NB
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Maps one SymbolStructure onto a point series. It is called once per group while the group
    ''' series are built, after transparency has possibly been forced to 100.
    ''' </summary>
    Public Sub ApplySymbolStyle(BarStud As SymbolStructure, ByRef Dat1 As NPointSeries)
        Dat1.PointShape = ToPointShape(CType(BarStud.Shape.Value, ZENDEZO.Enums._SymbolShapes))
        CreateColorFill(BarStud.Fill.SolidColor, BarStud.FillTransparency, Dat1.FillStyle)
        ' Size is a percentage of the parent, scaled from PcntSize. Example: PcntSize 50 gives 2.4
        ' × 0.5 = 1.2 percent.
        Dat1.Size = New NLength(2.4F * (BarStud.PcntSize / 100.0!), NRelativeUnit.ParentPercentage)
        ' The parentheses turn each field into an expression, so even a ByRef parameter in
        ' CreateStrokeStyle could not write back into BarStud.
        CreateStrokeStyle((BarStud.BorderColor), (BarStud.BorderColorTransparency), (BarStud.BorderWidth), 1, Dat1.BorderStyle)
    End Sub
End Module
End Namespace
