Namespace Reporting
Partial Module PlotFormFactory

    ''' <summary>
    ''' Places a title line beside the plot on the given side (0 left, 1 right, 2 top, 3 bottom):
    ''' at position across that side, centred along the span from spanStart to spanEnd, and draws
    ''' it there through DrawTextLine, whose placement numbers are the same sides.
    ''' </summary>
    Public Sub LocateText(ByVal textLine As LegendStructures.TextLineStructure, ByVal position As Integer, ByVal spanStart As Integer, ByVal spanEnd As Integer, ByVal side As Integer, ByRef gr As Graphics)
        Dim width As Single
        Dim height As Single
        ChartRenderer2.MeasureTextLine(textLine, width, height, gr)
        Dim middle As Integer = CInt((spanStart + spanEnd) / 2)
        Select Case side
            Case 0, 1
                DrawTextLine(textLine, width, height, position, middle, side, gr)
            Case Else
                DrawTextLine(textLine, width, height, middle, position, side, gr)
        End Select
    End Sub

    ''' <summary>
    ''' Draws a slice label of a pie chart in its box, width by height with its top left corner at
    ''' (x, y): level (rotation type 0), turned with the slice's middle angle (1) or by the label's
    ''' own rotation (2), in each case about the middle of the box. placement is the side the
    ''' caller places labels on and leaves the box where it is.
    ''' </summary>
    Public Sub DrawPieTextLine(ByVal label As LegendStructures.TextPieLineStructure, ByVal width As Single, ByVal height As Single, ByVal x As Integer, ByVal y As Integer, ByVal placement As Integer, ByRef gr As Graphics, ByVal sliceAngle As Single)
        If Len(label.Text) = 0 OrElse label.Active = 0 Then Exit Sub
        Dim angle As Single = 0
        Select Case label.RotationType
            Case 1
                angle = sliceAngle
            Case 2
                If label.Rotation IsNot Nothing AndAlso label.LayType >= 0 AndAlso label.LayType <= UBound(label.Rotation) Then angle = label.Rotation(label.LayType)
        End Select
        Dim horizontal As Integer = 1
        If label.HortAlign IsNot Nothing AndAlso label.LayType >= 0 AndAlso label.LayType <= UBound(label.HortAlign) Then horizontal = label.HortAlign(label.LayType)
        DrawTextInRectangle(label.Text, label.Font, label.Color, label.Transparency, horizontal, 1, New RectangleF(x, y, width, height), angle, gr)
    End Sub

    ''' <summary>
    ''' Draws a text line in the box width by height with its top left corner at (x, y), turned
    ''' about the middle of the box by the line's rotation for its layout, aligned as the line is.
    ''' </summary>
    Public Sub DrawTextAtAngle(ByVal textLine As LegendStructures.TextLineStructure, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByRef gr As Graphics)
        If Len(textLine.Text) = 0 OrElse textLine.Active = 0 Then Exit Sub
        Dim lay As Integer = textLine.LayType
        Dim w As Single = width
        Dim h As Single = height
        If w <= 0 OrElse h <= 0 Then ChartRenderer2.MeasureTextLine(textLine, w, h, gr)
        DrawTextInRectangle(textLine.Text, textLine.Font, textLine.Color, textLine.Transparency, textLine.HortAlign(lay), textLine.VertAlign(lay), New RectangleF(x + textLine.ShiftH(lay), y - textLine.ShiftV(lay), w, h), textLine.Rotation(lay), gr)
    End Sub

    ''' <summary>
    ''' The scatter plot a procedure draws without its editor: the plot settings come from the
    ''' stored settings string (or the plot subtype's defaults while the string is the default
    ''' one), the data limits and axis labels from the run, and the plot is drawn by
    ''' DrawScatterPlot as the scatter plot dialog draws it.
    ''' </summary>
    Public Sub DrawScatterPlot(ByRef parms As LegendStructures.SpInParmsType, ByRef xyData() As LegendStructures.PlotArrayType, ByRef inString As String)
        Dim plotIn As New LegendStructures.ScatterPlotInType
        plotIn.ScatterParms = parms
        plotIn.XYData = xyData
        plotIn.InString = inString
        Dim plot As New LegendStructures.ScatterPlotType
        plot.PlotSubType = CType(parms.PlotSubType, ZENDEZO.Enums._PlotSubType)
        If inString = StringTable.ReadString(47331) OrElse Len(inString) = 0 Then
            plot.Configure(parms.PlotSubType)
            plotIn.InString = plot.ToSettingsString()
        Else
            plot.ParseDelimitedSpec(inString)
        End If
        InitScatterPlotData(plot.Ex, plotIn)
        AxisHelper.ApplyAxisLabels(plot.Axis, plotIn.ScatterParms.Labels)
        DrawScatterPlot(plotIn, plot, New System.ComponentModel.BackgroundWorker())
    End Sub

    ''' <summary>
    ''' The scatter plot with error bars: the same plot, drawn the same way (the scatter plot error
    ''' dialog draws through DrawScatterPlot too); the error values travel in xyData.
    ''' </summary>
    Public Sub DrawScatterPlotError(ByRef parms As LegendStructures.SpInParmsType, ByRef xyData() As LegendStructures.PlotArrayType, ByRef inString As String)
        DrawScatterPlot(parms, xyData, inString)
    End Sub

    Private Sub DrawTextInRectangle(ByVal text As String, ByVal font As LegendStructures.FontType, ByVal argb As Integer, ByVal transparency As Integer, ByVal horizontal As Integer, ByVal vertical As Integer, ByVal box As RectangleF, ByVal angle As Single, ByRef gr As Graphics)
        Dim style As FontStyle = FontStyle.Regular
        If font.Bold <> 0 Then style = style Or FontStyle.Bold
        If font.Italics <> 0 Then style = style Or FontStyle.Italic
        If font.Underline <> 0 Then style = style Or FontStyle.Underline
        Using textFont As New Font(font.FontName, CSng(font.Size), style)
            Using brush As New SolidBrush(Color.FromArgb(PercentToAlpha(transparency), Color.FromArgb(argb)))
                Using format As New StringFormat()
                    format.Alignment = CType(System.Math.Max(0, System.Math.Min(2, horizontal)), StringAlignment)
                    format.LineAlignment = CType(System.Math.Max(0, System.Math.Min(2, vertical)), StringAlignment)
                    Dim saved As Drawing2D.GraphicsState = gr.Save()
                    If angle <> 0 Then
                        ' Angles count counterclockwise; the screen turns clockwise, as DrawTextLine does.
                        RotateGraphicsAt(gr, CInt(box.X + box.Width / 2), CInt(box.Y + box.Height / 2), 360 - angle)
                    End If
                    gr.DrawString(text, textFont, brush, box, format)
                    gr.Restore(saved)
                End Using
            End Using
        End Using
    End Sub

End Module
End Namespace
