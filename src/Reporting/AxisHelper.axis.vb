Namespace Reporting

''' <summary>
''' The axis editors the plot forms open from their axis buttons, and the axis, label and comment
''' helpers the renderers share.
''' </summary>
Partial Module AxisHelper

#Region "Axis editors"

    ''' <summary>
    ''' Edits one tick mark of an axis in the tick mark dialog (TickmarksFrm), which previews the
    ''' change on the plot form of formType while it is open. The tick comes back as accepted, or as
    ''' it was on Cancel, and the button is redrawn with it. orientation is 0 for axes 0 and 1 and 1
    ''' for axes 2 and 3.
    ''' </summary>
    Friend Sub EditTickmarks(ByVal kind As Integer, ByVal button As System.Windows.Forms.Button, ByRef line As LegendStructures.LineGroupsStructure, ByRef tick As LegendStructures.TickmarkStructure, ByVal title As String, ByVal orientation As Integer, ByVal formType As Integer)
        Dim original As LegendStructures.TickmarkStructure = CType(tick.Clone, LegendStructures.TickmarkStructure)

        Dim frm As ZENDEZO.TickmarksFrm = AppHost.Forms.GetTickmarksFrm()
        frm.wrkTitle = title
        frm.wrkKind = kind
        frm.wrkOrientation = orientation
        frm.wrkLine = CType(line.Clone, LegendStructures.LineGroupsStructure)
        frm.wrkTick = CType(tick.Clone, LegendStructures.TickmarkStructure)
        frm.Fill = CType(tick.TickFill.Clone, LegendStructures.FillStructure)
        frm.FormType = formType
        frm.Cancelled = True
        frm.ShowDialog()

        If frm.Cancelled Then
            tick = original
        Else
            tick = CType(frm.wrkTick.Clone, LegendStructures.TickmarkStructure)
        End If

        frm.Dispose()
        frm = Nothing

        If button IsNot Nothing Then PlotRenderer3.RenderTickmarkButton(orientation, button, line, tick)
    End Sub

    ''' <summary>
    ''' Edits a number format in the number format dialog (NumberFormatFrm), which previews the
    ''' change on the plot form of formType. OK keeps the edited format, Cancel restores it.
    ''' </summary>
    Friend Sub EditNumberFormat(ByVal title As String, ByRef format As LegendStructures.NumberFormatStructure, ByVal formType As Integer)
        Dim original As LegendStructures.NumberFormatStructure = CType(format.Clone, LegendStructures.NumberFormatStructure)

        Dim frm As New ZENDEZO.NumberFormatFrm()
        frm.Text = title
        frm.FormatSettings = CType(format.Clone, LegendStructures.NumberFormatStructure)
        frm.WorkingFormat = CType(format.Clone, LegendStructures.NumberFormatStructure)
        frm.ActiveCategory = formType
        frm.ShowDialog()

        ' The form sets IsDirty True for OK and False for Cancel.
        If frm.IsDirty Then
            format = CType(frm.FormatSettings.Clone, LegendStructures.NumberFormatStructure)
        Else
            format = original
        End If

        frm.Dispose()
        frm = Nothing
    End Sub

    ''' <summary>
    ''' Edits the ticks, grids, scale and number positions of a pair of axes in the axes dialog
    ''' (TicksScaleNumberFrm), which previews the pair on the plot form of formType. The two flags
    ''' come back as the plot forms compute them: 1 when any major (minor) tick, grid or reference
    ''' is active on either axis.
    ''' </summary>
    Friend Sub EditAxisGrids(ByRef axis1 As LegendStructures.AxisParmsType, ByRef axis2 As LegendStructures.AxisParmsType, ByRef majorFlag As Integer, ByRef minorFlag As Integer, ByVal title As String, ByVal formType As Integer, ByVal singleAxis As Boolean)
        Dim saved1 As LegendStructures.AxisParmsType = CType(axis1.Clone, LegendStructures.AxisParmsType)
        Dim saved2 As LegendStructures.AxisParmsType = CType(axis2.Clone, LegendStructures.AxisParmsType)

        Dim frm As New ZENDEZO.TicksScaleNumberFrm()
        frm.wrkTitle = title
        frm.wrkAxs1 = CType(axis1.Clone, LegendStructures.AxisParmsType)
        frm.wrkAxs2 = CType(axis2.Clone, LegendStructures.AxisParmsType)
        frm.wrkSingleAxis = singleAxis
        frm.FormType = formType
        frm.ShowDialog()

        If frm.Cancelled Then
            axis1 = saved1
            axis2 = saved2
        Else
            axis1 = CType(frm.wrkAxs1.Clone, LegendStructures.AxisParmsType)
            axis2 = CType(frm.wrkAxs2.Clone, LegendStructures.AxisParmsType)
        End If
        frm.Dispose()
        frm = Nothing

        majorFlag = 0
        minorFlag = 0
        If axis1.TickMajor.Active <> 0 Or axis1.GridMajor.Active <> 0 Or axis1.Ref.Active <> 0 Then majorFlag = 1
        If axis2.TickMajor.Active <> 0 Or axis2.GridMajor.Active <> 0 Or axis2.Ref.Active <> 0 Then majorFlag = 1
        If axis1.TickMinor.Active <> 0 Or axis1.GridMinor.Active <> 0 Then minorFlag = 1
        If axis2.TickMinor.Active <> 0 Or axis2.GridMinor.Active <> 0 Then minorFlag = 1
    End Sub

#End Region

#Region "Axis variables"

    ''' <summary>
    ''' Gives each axis the variable it shows: the number, data type, value label and format of the
    ''' X variable go to the horizontal axes (2 and 3), the Y variable's to the vertical axes (0 and
    ''' 1) and the Z variable's to the depth axis (4) where the plot has one. The axis numbers then
    ''' format as their variable does.
    ''' </summary>
    Friend Sub ApplyAxisLabels(ByRef axes() As LegendStructures.AxisParmsType, ByVal labels As LegendStructures.LabelSubstitutesType)
        If axes Is Nothing Then Exit Sub
        For i As Integer = 0 To Math.Min(4, axes.GetUpperBound(0))
            With axes(i).Ref.Format
                Select Case i
                    Case 0, 1
                        .VarNo = labels.YVarNo
                        .VarDataType = labels.YVarDataType
                        .VarValueLabel = labels.YVarValueLabel
                        .VarFormat = labels.YVarFormat
                    Case 2, 3
                        .VarNo = labels.XVarNo
                        .VarDataType = labels.XVarDataType
                        .VarValueLabel = labels.XVarValueLabel
                        .VarFormat = labels.XVarFormat
                    Case 4
                        .VarNo = labels.ZVarNo
                        .VarDataType = labels.ZVarDataType
                        .VarValueLabel = labels.ZVarValueLabel
                        .VarFormat = labels.ZVarFormat
                End Select
            End With
        Next i
    End Sub

#End Region

#Region "Comments and data labels"

    ''' <summary>
    ''' Draws a comment at its data location: LocationH is a value of the horizontal axis and
    ''' LocationV of the vertical axis (swapped when the plot is rotated); a missing or non-numeric
    ''' location centres the comment on that axis. A comment whose anchor falls outside the axes is
    ''' not drawn.
    ''' </summary>
    Friend Sub DrawComment(ByVal rotated As Boolean, ByVal comment As LegendStructures.TextLineStructure, ByVal vertAxis As LegendStructures.AxisParmsType, ByVal hortAxis As LegendStructures.AxisParmsType, ByVal meta As LegendStructures.MetaType, ByRef gr As System.Drawing.Graphics)
        If comment.Active <> 1 Then Exit Sub
        If comment.Text Is Nothing OrElse comment.Text = "" Then Exit Sub

        Dim hText As String = LocationAt(comment.LocationH, comment.LayType)
        Dim vText As String = LocationAt(comment.LocationV, comment.LayType)
        If rotated Then
            Dim swap As String = hText
            hText = vText
            vText = swap
        End If

        Dim x As Integer = AxisPixel(hText, hortAxis)
        Dim y As Integer = AxisPixel(vText, vertAxis)

        Dim xLow As Single = Math.Min(meta.AxisLoc(0), meta.AxisLoc(1))
        Dim xHigh As Single = Math.Max(meta.AxisLoc(0), meta.AxisLoc(1))
        Dim yLow As Single = Math.Min(meta.AxisLoc(2), meta.AxisLoc(3))
        Dim yHigh As Single = Math.Max(meta.AxisLoc(2), meta.AxisLoc(3))
        If x < xLow Or x > xHigh Or y < yLow Or y > yHigh Then Exit Sub

        Dim width, height As Single
        ChartRenderer2.MeasureTextLine(comment, width, height, gr)
        PlotFormFactory.DrawTextLine(comment, width, height, x + comment.ShiftH(comment.LayType), y - comment.ShiftV(comment.LayType), 4, gr)
    End Sub

    Private Function LocationAt(ByVal locations() As String, ByVal layType As Integer) As String
        If locations Is Nothing Then Return ""
        If layType < 0 Or layType > locations.GetUpperBound(0) Then Return ""
        Return locations(layType)
    End Function

    ''' <summary>The pixel of a location typed on an axis, or of the axis centre when it is not a number.</summary>
    Private Function AxisPixel(ByVal location As String, ByVal axis As LegendStructures.AxisParmsType) As Integer
        Dim value As Double
        If location IsNot Nothing AndAlso IsNumeric(location) Then
            value = PlotFormFactory.UnscaleValue(CDbl(location), axis.Scale, axis.LogBaseId)
        Else
            value = (axis.Ref.Minimum + axis.Ref.Maximum) / 2.0
        End If
        Return CInt(ChartRenderer2.LinearValue(value, value, axis.Intercept, axis.Slope))
    End Function

    ''' <summary>
    ''' Draws a bar's value label. The bar runs from baseValue to value on the numeric axis (the
    ''' vertical one, or the horizontal one when rotated) and is centred at the pixel center across
    ''' it. Outside puts the label beyond the bar's end, Top inside at its end and Bottom inside at
    ''' its base. minValue is where bars start when they have no base.
    ''' </summary>
    Friend Sub DrawDataLabel(ByVal formType As Integer, ByVal value As Double, ByVal minValue As Double, ByVal baseValue As Double, ByVal rotated As Boolean, ByVal label As LegendStructures.TextLineStructure, ByVal position As Integer, ByVal center As Double, ByVal vertAxis As LegendStructures.AxisParmsType, ByVal hortAxis As LegendStructures.AxisParmsType, ByRef gr As System.Drawing.Graphics)
        If label.Text Is Nothing OrElse label.Text = "" Then Exit Sub
        If baseValue = -1.7E+308 Then baseValue = minValue

        Dim numAxis As LegendStructures.AxisParmsType = If(rotated, hortAxis, vertAxis)
        Dim endValue As Double = PlotFormFactory.ScaleValue(value, numAxis.Scale, numAxis.LogBaseId)
        Dim startValue As Double = PlotFormFactory.ScaleValue(baseValue, numAxis.Scale, numAxis.LogBaseId)
        Dim endPixel As Integer = CInt(ChartRenderer2.LinearValue(endValue, endValue, numAxis.Intercept, numAxis.Slope))
        Dim basePixel As Integer = CInt(ChartRenderer2.LinearValue(startValue, startValue, numAxis.Intercept, numAxis.Slope))

        Dim width, height As Single
        ChartRenderer2.MeasureTextLine(label, width, height, gr)

        ' Which way the bar grows on screen decides which side of its end is outside.
        Dim grows As Integer = If(endPixel >= basePixel, 1, -1)
        Dim anchor As Integer
        Dim outward As Boolean
        Select Case position
            Case ZENDEZO.Enums._LabelPosition.Top
                anchor = endPixel : outward = False
            Case ZENDEZO.Enums._LabelPosition.Bottom
                anchor = basePixel : outward = True
            Case Else
                anchor = endPixel : outward = True
        End Select

        If rotated Then
            ' Horizontal bars: the label sits right or left of the anchor.
            Dim toRight As Boolean = (grows = 1) = outward
            PlotFormFactory.DrawTextLine(label, width, height, anchor, CInt(center), If(toRight, 1, 0), gr)
        Else
            ' Vertical bars: screen y grows downward, so a bar that grows upward has grows = -1.
            Dim above As Boolean = (grows = -1) = outward
            PlotFormFactory.DrawTextLine(label, width, height, CInt(center), anchor, If(above, 2, 3), gr)
        End If
    End Sub

    ''' <summary>The mosaic form: the cell region spans the bar across, and the label is centred on it.</summary>
    Friend Sub DrawDataLabel(ByVal formType As Integer, ByVal value As Double, ByVal minValue As Double, ByVal baseValue As Double, ByVal region As LegendStructures.RectangleType, ByVal rotated As Boolean, ByVal label As LegendStructures.TextLineStructure, ByVal position As Integer, ByVal center As Double, ByVal vertAxis As LegendStructures.AxisParmsType, ByVal hortAxis As LegendStructures.AxisParmsType, ByRef gr As System.Drawing.Graphics)
        DrawDataLabel(formType, value, minValue, baseValue, rotated, label, position, center, vertAxis, hortAxis, gr)
    End Sub

    ''' <summary>
    ''' Draws a point's label centred on it, or above, below, left or right of it.
    ''' </summary>
    Friend Sub DrawDataLabel(ByVal x As Single, ByVal y As Single, ByVal label As LegendStructures.TextLineStructure, ByVal position As ZENDEZO.Enums._LabelPositionScatter, ByRef gr As System.Drawing.Graphics)
        DrawDataLabel(x, y, label, position, 0.0F, gr)
    End Sub

    ''' <summary>
    ''' As above, kept clear of a symbol of percentSize percent (a symbol of 100 percent being ten
    ''' pixels across).
    ''' </summary>
    Friend Sub DrawDataLabel(ByVal x As Single, ByVal y As Single, ByVal label As LegendStructures.TextLineStructure, ByVal position As ZENDEZO.Enums._LabelPositionScatter, ByVal percentSize As Single, ByRef gr As System.Drawing.Graphics)
        If label.Text Is Nothing OrElse label.Text = "" Then Exit Sub
        Dim gap As Integer = CInt(percentSize / 100.0F * 5.0F)
        Dim width, height As Single
        ChartRenderer2.MeasureTextLine(label, width, height, gr)
        Select Case position
            Case ZENDEZO.Enums._LabelPositionScatter.Above
                PlotFormFactory.DrawTextLine(label, width, height, CInt(x), CInt(y) - gap, 2, gr)
            Case ZENDEZO.Enums._LabelPositionScatter.Below
                PlotFormFactory.DrawTextLine(label, width, height, CInt(x), CInt(y) + gap, 3, gr)
            Case ZENDEZO.Enums._LabelPositionScatter.Left
                PlotFormFactory.DrawTextLine(label, width, height, CInt(x) - gap, CInt(y), 0, gr)
            Case ZENDEZO.Enums._LabelPositionScatter.Right
                PlotFormFactory.DrawTextLine(label, width, height, CInt(x) + gap, CInt(y), 1, gr)
            Case Else
                PlotFormFactory.DrawTextLine(label, width, height, CInt(x - width / 2), CInt(y - height / 2), 4, gr)
        End Select
    End Sub

#End Region

#Region "Groups, ticks and scales"

    ''' <summary>
    ''' Sets group's data tick line in tickLines from the tick settings: its width, and its fill from
    ''' the axis line (Axis source), the group's symbol (Group or Multiple source) or the tick's own
    ''' fill. angle (180 for horizontal ticks, 90 for vertical ones) orients the fill.
    ''' </summary>
    Friend Sub ConfigureTickGroup(ByVal group As Integer, ByVal tick As LegendStructures.TickmarkStructure, ByRef tickLines As LegendStructures.LineGroupsStructure, ByVal axisLine As LegendStructures.LineStructure, ByVal symbols As LegendStructures.SymbolGroupsStructure, ByVal angle As Single)
        SetTickGroupFill(group, tick, tickLines, axisLine, Function() FormatSymbol(group, symbols).Fill, angle)
    End Sub

    ''' <summary>
    ''' The tick line of group from the tick settings, the axis line or the group's own fill
    ''' (groupFill, read only for the Group and Multiple sources).
    ''' </summary>
    Private Sub SetTickGroupFill(ByVal group As Integer, ByVal tick As LegendStructures.TickmarkStructure, ByRef tickLines As LegendStructures.LineGroupsStructure, ByVal axisLine As LegendStructures.LineStructure, ByVal groupFill As Func(Of LegendStructures.FillStructure), ByVal angle As Single)
        With tickLines.Group(group)
            Select Case tick.FillSource
                Case ZENDEZO.Enums._ObjectFormatSource.Axis
                    .Fill = CType(axisLine.Fill.Clone, LegendStructures.FillStructure)
                    .Transparency = axisLine.Transparency
                Case ZENDEZO.Enums._ObjectFormatSource.Group, ZENDEZO.Enums._ObjectFormatSource.Multiple
                    .Fill = CType(groupFill().Clone, LegendStructures.FillStructure)
                    .Transparency = tick.Transparency
                Case Else
                    .Fill = CType(tick.TickFill.Clone, LegendStructures.FillStructure)
                    .Transparency = tick.Transparency
            End Select
            .Fill.Angle = angle
            .Style.Width = tick.Width
        End With
    End Sub

    ''' <summary>The label format the automatic axis labels use: the decimals the axis range needs.</summary>
    Private Function MajorTickFormat(ByVal axis As LegendStructures.AxisParmsType) As String
        Return CurveFitting.BuildNumberFormat(axis.Ref.Maximum - axis.Ref.Minimum, axis.Ref.DecimalsIn, -1)
    End Function

    ''' <summary>Major ticks for MajorType 0 (automatic).</summary>
    Friend Sub SetMajorTicksAuto(ByVal percentBase As Double, ByRef axis As LegendStructures.AxisParmsType)
        AxisScaling.SetLinearTicks(percentBase, axis, MajorTickFormat(axis))
    End Sub

    ''' <summary>Major ticks for MajorType 1 (a count between the reference points).</summary>
    Friend Sub SetMajorTicksByCount(ByVal percentBase As Double, ByRef axis As LegendStructures.AxisParmsType)
        AxisScaling.SetRangeTicks(percentBase, axis, MajorTickFormat(axis))
    End Sub

    ''' <summary>Major ticks for MajorType 2 (a fixed unit).</summary>
    Friend Sub SetMajorTicksByIncrement(ByVal percentBase As Double, ByRef axis As LegendStructures.AxisParmsType)
        AxisScaling.SetSteppedTicks(percentBase, axis, MajorTickFormat(axis))
    End Sub

    ''' <summary>Major ticks for MajorType 3 (the user's list).</summary>
    Friend Sub SetMajorTicksFromList(ByVal percentBase As Double, ByRef axis As LegendStructures.AxisParmsType)
        AxisScaling.SetDataTicks(percentBase, axis, MajorTickFormat(axis))
    End Sub

    ''' <summary>
    ''' Shifts the evenly spaced reference values so that zero is one of them, when zero lies
    ''' within them; the labels follow the values.
    ''' </summary>
    Friend Sub AdjustRefsToZero(ByVal zero As Double, ByRef axis As LegendStructures.AxisParmsType)
        With axis.Ref
            If .NumRefs < 2 Then Exit Sub
            If zero < .RefValue(1) Or zero > .RefValue(.NumRefs) Then Exit Sub
            Dim stepSize As Double = .RefValue(2) - .RefValue(1)
            If stepSize <= 0 Then Exit Sub
            Dim offset As Double = (zero - .RefValue(1)) - Math.Floor((zero - .RefValue(1)) / stepSize) * stepSize
            If offset = 0 Then Exit Sub
            If offset > stepSize / 2 Then offset -= stepSize
            For i As Integer = 1 To .NumRefs
                .RefValue(i) += offset
                .RefLab(i) = .RefValue(i).ToString
            Next i
        End With
    End Sub

    ''' <summary>
    ''' Adds zero to the reference values, in order, when it lies within the data limits and is not
    ''' there yet.
    ''' </summary>
    Friend Sub AddZeroRef(ByVal zero As Double, ByRef axis As LegendStructures.AxisParmsType)
        With axis.Ref
            If zero < .DataMinNice Or zero > .DataMaxNice Then Exit Sub
            Dim at As Integer = .NumRefs + 1
            For i As Integer = 1 To .NumRefs
                If .RefValue(i) = zero Then Exit Sub
                If .RefValue(i) > zero Then
                    at = i
                    Exit For
                End If
            Next i
            .NumRefs += 1
            ReDim Preserve .RefValue(.NumRefs)
            ReDim Preserve .RefLab(.NumRefs)
            For i As Integer = .NumRefs To at + 1 Step -1
                .RefValue(i) = .RefValue(i - 1)
                .RefLab(i) = .RefLab(i - 1)
            Next i
            .RefValue(at) = zero
            .RefLab(at) = zero.ToString
        End With
    End Sub

    ''' <summary>Data location (x, y) lies within the plot's data limits.</summary>
    Friend Function IsPointInBounds(ByVal x As Double, ByVal y As Double, ByVal meta As LegendStructures.MetaType) As Boolean
        Return x >= Math.Min(meta.Min(0), meta.Max(0)) And x <= Math.Max(meta.Min(0), meta.Max(0)) And
               y >= Math.Min(meta.Min(1), meta.Max(1)) And y <= Math.Max(meta.Min(1), meta.Max(1))
    End Function

    ''' <summary>
    ''' Clips a polyline given in pixels (indices 0 to Count, as ClipIntSeries reads them) to the
    ''' plot area, narrowed to the pixel limits xMin, xMax (left, right) and yMin, yMax (bottom, top)
    ''' that are given; -1.7E+308 keeps the axis line on that side.
    ''' </summary>
    Friend Sub ClipDoubleSeries(ByVal Count As Integer, ByVal XValues As Double(), ByVal YValues As Double(), ByVal xMin As Double, ByVal xMax As Double, ByVal yMin As Double, ByVal yMax As Double, ByVal Meta As LegendStructures.MetaType, ByRef Result As ClipResult)
        Dim bounds As LegendStructures.MetaType = CType(Meta.Clone, LegendStructures.MetaType)
        If xMin <> -1.7E+308 Then bounds.AxisLoc(bounds.LoVert) = CInt(xMin)
        If xMax <> -1.7E+308 Then bounds.AxisLoc(bounds.HiVert) = CInt(xMax)
        If yMin <> -1.7E+308 Then bounds.AxisLoc(bounds.LoHort) = CInt(yMin)
        If yMax <> -1.7E+308 Then bounds.AxisLoc(bounds.HiHort) = CInt(yMax)
        Dim xs(Count) As Integer
        Dim ys(Count) As Integer
        For i As Integer = 0 To Count
            xs(i) = CInt(XValues(i))
            ys(i) = CInt(YValues(i))
        Next i
        ClipIntSeries(Count, xs, ys, bounds, Result)
    End Sub

    ''' <summary>
    ''' The same for a line plot's ticks, whose Group source is the plot line's groups rather than
    ''' the symbols.
    ''' </summary>
    Friend Sub ConfigureTickGroup(ByVal group As Integer, ByVal tick As LegendStructures.TickmarkStructure, ByRef tickLines As LegendStructures.LineGroupsStructure, ByVal axisLine As LegendStructures.LineStructure, ByVal lines As LegendStructures.LineGroupsStructure, ByVal angle As Single)
        SetTickGroupFill(group, tick, tickLines, axisLine, Function() GetLineFormat(group, lines).Fill, angle)
    End Sub

    ''' <summary>Fills a width by height box whose top left corner is (x, y).</summary>
    Friend Sub DrawFillBox(ByVal fill As LegendStructures.FillStructure, ByVal x As Single, ByVal y As Single, ByVal width As Single, ByVal height As Single, ByVal transparency As Integer, ByRef gr As System.Drawing.Graphics)
        FillRectangle(transparency, fill, CInt(x), CInt(x + width), CInt(y + height), CInt(y), gr)
    End Sub

    ''' <summary>
    ''' Draws pointCount points joined straight (curveType 0) or as a spline (1) in the style of
    ''' line, within bounds.
    ''' </summary>
    Friend Sub LineDraw(ByVal curveType As Integer, ByVal line As LegendStructures.LineStructure, ByVal pointCount As Integer, ByVal points() As System.Drawing.Point, ByVal bounds As LegendStructures.XYMinMaxType, ByRef gr As System.Drawing.Graphics)
        Dim lines As New LegendStructures.LineGroupsStructure
        lines.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Horizontal, 1, System.Drawing.Color.Black)
        lines.Group(0) = CType(line.Clone, LegendStructures.LineStructure)
        ChartRenderer2.DrawPolyline(curveType, line.Transparency, lines, pointCount, points, bounds, gr)
    End Sub

#End Region

End Module
End Namespace
