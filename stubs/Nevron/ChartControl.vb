' Stand-in for the Nevron chart control for Windows Forms (namespaces Nevron.Chart.WinForm and
' Nevron.Chart.Windows): NChartControl holds the charts, legends, labels and panels the project
' builds, paints them plainly (the points, lines, bars and meshes of each chart's series inside its
' bounds, with titles and a legend), turns the 3D view when a trackball tool is added and the user
' drags, and saves the same picture to an image file where the project asks. It is no renderer of
' the original product.


Namespace Nevron.Chart.Windows

    Public MustInherit Class NTool
    End Class

    ''' <summary>Lets the user pick chart elements with the mouse.</summary>
    Public Class NSelectorTool
        Inherits NTool
    End Class

    ''' <summary>Turns the 3D view while the user drags with the left button.</summary>
    Public Class NTrackballTool
        Inherits NTool
    End Class

End Namespace

Namespace Nevron.Chart.WinForm

    ''' <summary>The designer-saved state of a chart control; nothing of it is read back.</summary>
    <Serializable>
    Public Class NState
    End Class

    Public Interface INMouseService
        Property DefaultCursor As Cursor
    End Interface

    Public Class NSettings
        Public Property RenderSurface As RenderSurface = RenderSurface.Window
    End Class

    Public Enum RenderSurface
        Window
        OpenGL
    End Enum

    Public Class NController
        Public ReadOnly Property Tools As New NList(Of NTool)
    End Class

    Public Class NHitTestResult
        Public Property ChartElement As ChartElement

        Public Sub New(ByVal element As ChartElement)
            ChartElement = element
        End Sub
    End Class

    ''' <summary>The layout of the control's panels.</summary>
    Public Class NDocument
        Private ReadOnly _owner As NChartControl

        Public ReadOnly Property RootPanel As New NPanel

        Friend Sub New(ByVal owner As NChartControl)
            _owner = owner
        End Sub

        ''' <summary>Works out the value range of every chart's axes from the axis views and the series.</summary>
        Public Sub Calculate()
            For Each chart As NChart In _owner.Charts
                ChartPainter.ComputeRanges(chart)
            Next
        End Sub

        ''' <summary>Places every panel in the control's current bounds, so their ContentArea can be read.</summary>
        Public Sub RecalcLayout(ByVal context As Object)
            Using bmp As New Bitmap(1, 1)
                Using g As Graphics = Graphics.FromImage(bmp)
                    _owner.LayoutAll(g, New Rectangle(0, 0, Math.Max(1, _owner.Width), Math.Max(1, _owner.Height)))
                End Using
            End Using
        End Sub
    End Class

    Public Class NView
        Implements INMouseService

        Private ReadOnly _owner As NChartControl

        Friend Sub New(ByVal owner As NChartControl)
            _owner = owner
        End Sub

        ''' <summary>What RecalcLayout is given; the stand-in lays out without one.</summary>
        Public ReadOnly Property Context As Object
            Get
                Return Me
            End Get
        End Property

        ''' <summary>The mouse service sets the cursor shown over the control.</summary>
        Public Function GetServiceOfType(ByVal serviceType As Type) As Object
            If serviceType.IsAssignableFrom(GetType(NView)) Then Return Me
            Return Nothing
        End Function

        Public Property DefaultCursor As Cursor Implements INMouseService.DefaultCursor
            Get
                Return _owner.Cursor
            End Get
            Set(ByVal value As Cursor)
                _owner.Cursor = value
            End Set
        End Property
    End Class

    Public Class NImageExporter
        Private ReadOnly _owner As NChartControl

        Friend Sub New(ByVal owner As NChartControl)
            _owner = owner
        End Sub

        ''' <summary>Paints the chart at the given size and resolution and writes it in the given format.</summary>
        Public Sub SaveToFile(ByVal fileName As String, ByVal size As NSize, ByVal resolution As NResolution, ByVal format As INImageFormat)
            Using bmp As Bitmap = _owner.RenderBitmap(Math.Max(1, size.Width), Math.Max(1, size.Height))
                If resolution.DpiX > 0 AndAlso resolution.DpiY > 0 Then bmp.SetResolution(resolution.DpiX, resolution.DpiY)
                bmp.Save(fileName, format.Format)
            End Using
        End Sub
    End Class

    ''' <summary>A Windows Forms control that holds charts and paints them plainly.</summary>
    Public Class NChartControl
        Inherits Control

        Private _charts As NChartCollection
        Private _legends As NLegendCollection
        Private _panels As NPanelCollection
        Private _labels As NLabelCollection
        Private _dragStart As Point
        Private _dragging As Boolean

        Public ReadOnly Property Document As NDocument
        Public ReadOnly Property View As NView
        Public ReadOnly Property Settings As New NSettings
        Public ReadOnly Property Controller As New NController
        Public ReadOnly Property ImageExporter As NImageExporter
        Public Property BackgroundStyle As New NBackgroundStyle
        Public Property AutoRefresh As Boolean
        Public Property InputKeys As Keys() = New Keys() {}
        Public Property State As NState

        Public Sub New()
            DoubleBuffered = True
            SetStyle(ControlStyles.ResizeRedraw, True)
            Document = New NDocument(Me)
            View = New NView(Me)
            ImageExporter = New NImageExporter(Me)
            ResetContent()
        End Sub

        Public ReadOnly Property Charts As NChartCollection
            Get
                Return _charts
            End Get
        End Property

        Public ReadOnly Property Legends As NLegendCollection
            Get
                Return _legends
            End Get
        End Property

        Public ReadOnly Property Panels As NPanelCollection
            Get
                Return _panels
            End Get
        End Property

        Public ReadOnly Property Labels As NLabelCollection
            Get
                Return _labels
            End Get
        End Property

        ''' <summary>Drops every panel, series and tool, leaving one empty chart and one legend.</summary>
        Public Sub Clear()
            Controller.Tools.Clear()
            ResetContent()
            Invalidate()
        End Sub

        Private Sub ResetContent()
            _charts = New NChartCollection()
            _legends = New NLegendCollection()
            _panels = New NPanelCollection()
            _labels = New NLabelCollection(_panels)
            Dim chart As New NChart()
            Dim legend As New NLegend()
            _charts.Add(chart)
            _legends.Add(legend)
            _panels.Add(legend)
            _panels.Add(chart)
        End Sub

        ''' <summary>Tells what is under the point: a data point, a chart, a legend, a label or the background.</summary>
        Public Function HitTest(ByVal x As Integer, ByVal y As Integer) As NHitTestResult
            Dim pt As New PointF(x, y)
            If Not ClientRectangle.Contains(x, y) Then Return New NHitTestResult(ChartElement.Nothing)
            For Each chart As NChart In _charts
                If ChartPainter.HitsDataPoint(chart, pt) Then Return New NHitTestResult(ChartElement.DataPoint)
            Next
            For Each panel As NPanel In AllPanels(_panels)
                If panel.ContentArea.Contains(pt) Then
                    If TypeOf panel Is NChart Then Return New NHitTestResult(ChartElement.Chart)
                    If TypeOf panel Is NLegend Then Return New NHitTestResult(ChartElement.Legend)
                    If TypeOf panel Is NLabel Then Return New NHitTestResult(ChartElement.Label)
                End If
            Next
            Return New NHitTestResult(ChartElement.ControlBackground)
        End Function

        Friend Function RenderBitmap(ByVal width As Integer, ByVal height As Integer) As Bitmap
            Dim bmp As New Bitmap(width, height)
            Using g As Graphics = Graphics.FromImage(bmp)
                Render(g, New Rectangle(0, 0, width, height))
            End Using
            Return bmp
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Render(e.Graphics, ClientRectangle)
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
            _dragging = e.Button = MouseButtons.Left AndAlso Controller.Tools.OfType(Of NTrackballTool)().Any()
            _dragStart = e.Location
            MyBase.OnMouseDown(e)
        End Sub

        ''' <summary>A left-button drag with a trackball tool turns the view of every chart.</summary>
        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            If _dragging Then
                For Each chart As NChart In _charts
                    chart.Projection.Rotation += (e.X - _dragStart.X) / 2.0F
                    chart.Projection.Elevation += (e.Y - _dragStart.Y) / 2.0F
                Next
                _dragStart = e.Location
                Invalidate()
            End If
            MyBase.OnMouseMove(e)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            _dragging = False
            MyBase.OnMouseUp(e)
        End Sub

        Private Shared Iterator Function AllPanels(ByVal panels As IEnumerable(Of NPanel)) As IEnumerable(Of NPanel)
            For Each panel As NPanel In panels
                Yield panel
                For Each child As NPanel In AllPanels(panel.ChildPanels)
                    Yield child
                Next
            Next
        End Function

        Private Sub Render(ByVal g As Graphics, ByVal bounds As Rectangle)
            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            g.Clear(If(BackColor.A = 0, Color.White, BackColor))
            Dim back As Color = BackgroundStyle.FillStyle.GetColor()
            If back.A > 0 Then
                Using b As New SolidBrush(back)
                    g.FillRectangle(b, bounds)
                End Using
            End If
            LayoutAll(g, bounds)
            For Each panel As NPanel In AllPanels(_panels)
                ChartPainter.Paint(g, panel, Me)
            Next
            Dim frame As NStandardFrameStyle = BackgroundStyle.FrameStyle
            Dim frameWidth As Single = frame.InnerBorderWidth.ToPixels()
            If frameWidth > 0 AndAlso frame.InnerBorderColor.A > 0 Then
                Using p As New Pen(frame.InnerBorderColor, frameWidth)
                    g.DrawRectangle(p, bounds.X + frameWidth / 2, bounds.Y + frameWidth / 2, bounds.Width - frameWidth, bounds.Height - frameWidth)
                End Using
            End If
        End Sub

        ''' <summary>Gives every panel its ContentArea inside bounds, less the root panel's margins.</summary>
        Friend Sub LayoutAll(ByVal g As Graphics, ByVal bounds As Rectangle)
            Dim m As NMarginsL = Document.RootPanel.Margins
            Dim area As New RectangleF(bounds.X + m.Left.ToPixels(bounds.Width), bounds.Y + m.Top.ToPixels(bounds.Height),
                                       bounds.Width - m.Left.ToPixels(bounds.Width) - m.Right.ToPixels(bounds.Width),
                                       bounds.Height - m.Top.ToPixels(bounds.Height) - m.Bottom.ToPixels(bounds.Height))
            For Each chart As NChart In _charts
                ChartPainter.ComputeRanges(chart)
            Next
            ChartPainter.LayoutPanels(g, _panels, area, Me)
        End Sub

    End Class

    ''' <summary>The plain painting of panels: labels, legends and charts.</summary>
    Friend Module ChartPainter

        ''' <summary>The value ranges of one chart, its plot rectangle and the points drawn at the last paint.</summary>
        Private Class ChartGeometry
            Public XMin As Double, XMax As Double, YMin As Double, YMax As Double, ZMin As Double, ZMax As Double
            Public XLog As Boolean, YLog As Boolean, ZLog As Boolean
            Public Plot As RectangleF
            Public Points As New List(Of PointF)
        End Class

        Private ReadOnly _geometry As New System.Runtime.CompilerServices.ConditionalWeakTable(Of NChart, ChartGeometry)

        Private Function GeometryOf(ByVal chart As NChart) As ChartGeometry
            Return _geometry.GetValue(chart, Function(c) New ChartGeometry())
        End Function

        Friend Function HitsDataPoint(ByVal chart As NChart, ByVal pt As PointF) As Boolean
            For Each p As PointF In GeometryOf(chart).Points
                If Math.Abs(p.X - pt.X) <= 5 AndAlso Math.Abs(p.Y - pt.Y) <= 5 Then Return True
            Next
            Return False
        End Function

#Region "Layout"

        Friend Sub LayoutPanels(ByVal g As Graphics, ByVal panels As IEnumerable(Of NPanel), ByVal area As RectangleF, ByVal owner As NChartControl)
            ' Docked panels take their side of the area first, in order; the rest share what is left.
            For Each panel As NPanel In panels
                Dim size As SizeF
                Select Case panel.DockMode
                    Case PanelDockMode.Top
                        size = Measure(g, panel, area.Size, owner)
                        panel.ContentArea = New RectangleF(area.X, area.Y, area.Width, size.Height)
                        area = New RectangleF(area.X, area.Y + size.Height, area.Width, Math.Max(0, area.Height - size.Height))
                    Case PanelDockMode.Bottom
                        size = Measure(g, panel, area.Size, owner)
                        panel.ContentArea = New RectangleF(area.X, area.Bottom - size.Height, area.Width, size.Height)
                        area = New RectangleF(area.X, area.Y, area.Width, Math.Max(0, area.Height - size.Height))
                    Case PanelDockMode.Left
                        size = Measure(g, panel, area.Size, owner)
                        panel.ContentArea = New RectangleF(area.X, area.Y, size.Width, area.Height)
                        area = New RectangleF(area.X + size.Width, area.Y, Math.Max(0, area.Width - size.Width), area.Height)
                    Case PanelDockMode.Right
                        size = Measure(g, panel, area.Size, owner)
                        panel.ContentArea = New RectangleF(area.Right - size.Width, area.Y, size.Width, area.Height)
                        area = New RectangleF(area.X, area.Y, Math.Max(0, area.Width - size.Width), area.Height)
                End Select
                If TypeOf panel Is NLegend AndAlso panel.DockMode <> PanelDockMode.None AndAlso panel.DockMode <> PanelDockMode.Fill Then
                    ' A docked legend keeps its own size, placed along its side by FitAlignment.
                    panel.ContentArea = Align(panel.ContentArea, size, panel.FitAlignment)
                End If
            Next
            For Each panel As NPanel In panels
                If panel.DockMode = PanelDockMode.Fill OrElse panel.DockMode = PanelDockMode.None Then
                    If panel.ChildPanels.Count > 0 OrElse TypeOf panel Is NDockPanel Then
                        panel.ContentArea = area
                        LayoutPanels(g, panel.ChildPanels, area, owner)
                    ElseIf TypeOf panel Is NChart OrElse panel.DockMode = PanelDockMode.Fill Then
                        panel.ContentArea = area
                    Else
                        ' A free panel sits at its Location (percent of the area), else at the top right.
                        Dim size As SizeF = Measure(g, panel, area.Size, owner)
                        Dim x As Single = area.Right - size.Width
                        Dim y As Single = area.Y
                        If panel.Location.X.Value <> 0 OrElse panel.Location.Y.Value <> 0 Then
                            x = area.X + panel.Location.X.ToPixels(area.Width)
                            y = area.Y + panel.Location.Y.ToPixels(area.Height)
                            If panel.ContentAlignment = ContentAlignment.MiddleCenter Then
                                x -= size.Width / 2
                                y -= size.Height / 2
                            End If
                        End If
                        panel.ContentArea = New RectangleF(x, y, size.Width, size.Height)
                    End If
                End If
            Next
        End Sub

        Private Function Align(ByVal slot As RectangleF, ByVal size As SizeF, ByVal alignment As ContentAlignment) As RectangleF
            Dim w As Single = Math.Min(size.Width, slot.Width)
            Dim h As Single = Math.Min(size.Height, slot.Height)
            Dim x As Single = slot.X + (slot.Width - w) / 2
            Dim y As Single = slot.Y + (slot.Height - h) / 2
            Select Case alignment
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                    x = slot.X
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    x = slot.Right - w
            End Select
            Select Case alignment
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                    y = slot.Y
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    y = slot.Bottom - h
            End Select
            Return New RectangleF(x, y, w, h)
        End Function

        ''' <summary>The size a label or legend needs; a chart or dock panel needs what it is given.</summary>
        Private Function Measure(ByVal g As Graphics, ByVal panel As NPanel, ByVal room As SizeF, ByVal owner As NChartControl) As SizeF
            If panel.VisibilityMode = VisibilityMode.Hidden Then Return SizeF.Empty
            If TypeOf panel Is NLabel Then
                Dim label As NLabel = DirectCast(panel, NLabel)
                Using f As Font = label.TextStyle.FontStyle.CreateFont()
                    Dim s As SizeF = g.MeasureString(label.Text, f)
                    Return New SizeF(s.Width + label.Padding.Left.ToPixels() + label.Padding.Right.ToPixels(),
                                     s.Height + label.Padding.Top.ToPixels() + label.Padding.Bottom.ToPixels())
                End Using
            ElseIf TypeOf panel Is NLegend Then
                Return MeasureLegend(g, DirectCast(panel, NLegend), owner)
            End If
            Return room
        End Function

        Private Function LegendItems(ByVal legend As NLegend, ByVal owner As NChartControl) As List(Of NLegendItemCellData)
            Dim items As New List(Of NLegendItemCellData)(legend.Data.Items)
            If legend.Mode = LegendMode.Automatic AndAlso owner IsNot Nothing Then
                For Each chart As NChart In owner.Charts
                    For Each series As NSeries In chart.Series
                        If series.Legend.Mode <> SeriesLegendMode.None AndAlso series.Name <> "" Then
                            items.Add(New NLegendItemCellData With {.Text = series.Name, .MarkFillStyle = series.FillStyle})
                        End If
                    Next
                Next
            End If
            Return items
        End Function

        Private Function MeasureLegend(ByVal g As Graphics, ByVal legend As NLegend, ByVal owner As NChartControl) As SizeF
            Dim items As List(Of NLegendItemCellData) = LegendItems(legend, owner)
            If items.Count = 0 AndAlso legend.Header.Text = "" AndAlso legend.Footer.Text = "" Then Return SizeF.Empty
            Dim mark As Single = legend.Data.MarkSize.Width.ToPixels()
            Dim width As Single = 0, height As Single = 0
            For Each title As NLegendTitle In {legend.Header, legend.Footer}
                If title.Text <> "" Then
                    Using f As Font = title.TextStyle.FontStyle.CreateFont()
                        Dim s As SizeF = g.MeasureString(title.Text, f)
                        width = Math.Max(width, s.Width)
                        height += s.Height
                    End Using
                End If
            Next
            For Each item As NLegendItemCellData In items
                Using f As Font = item.TextStyle.FontStyle.CreateFont()
                    Dim s As SizeF = g.MeasureString(item.Text, f)
                    width = Math.Max(width, mark + 6 + s.Width)
                    height += Math.Max(mark, s.Height) + 2
                End Using
            Next
            Dim p As NMarginsL = legend.Padding
            Return New SizeF(width + 8 + p.Left.ToPixels() + p.Right.ToPixels(), height + 8 + p.Top.ToPixels() + p.Bottom.ToPixels())
        End Function

#End Region

#Region "Ranges and projection"

        Private Sub AxisRange(ByVal axis As NAxis, ByVal dataMin As Double, ByVal dataMax As Double, ByRef min As Double, ByRef max As Double, ByRef isLog As Boolean)
            isLog = TypeOf axis.ScaleConfigurator Is NLogarithmicScaleConfigurator
            Dim view As NRangeAxisView = TryCast(axis.View, NRangeAxisView)
            If view IsNot Nothing AndAlso view.Range IsNot Nothing AndAlso view.Range.End > view.Range.Begin Then
                min = view.Range.Begin
                max = view.Range.End
            ElseIf dataMin <= dataMax Then
                min = dataMin
                max = dataMax
            Else
                min = 0
                max = 1
            End If
            If isLog AndAlso min <= 0 Then isLog = False
            If max <= min Then
                min -= 0.5
                max += 0.5
            End If
        End Sub

        ''' <summary>Each point of a series as (x, y, z); X is the point's index unless the series uses its X values.</summary>
        Private Iterator Function SeriesPoints(ByVal series As NSeries) As IEnumerable(Of Double())
            Dim mesh As NMeshSurfaceSeries = TryCast(series, NMeshSurfaceSeries)
            If mesh IsNot Nothing Then
                For ix As Integer = 0 To mesh.Data.GridSizeX - 1
                    For iz As Integer = 0 To mesh.Data.GridSizeZ - 1
                        Yield New Double() {mesh.Data.GetX(ix, iz), mesh.Data.GetValue(ix, iz), mesh.Data.GetZ(ix, iz)}
                    Next
                Next
                Return
            End If
            Dim xy As NXYScatterSeries = TryCast(series, NXYScatterSeries)
            Dim xyz As NXYZScatterSeries = TryCast(series, NXYZScatterSeries)
            For i As Integer = 0 To series.Values.Count - 1
                Dim x As Double = i
                Dim z As Double = 0
                If xy IsNot Nothing AndAlso xy.UseXValues AndAlso i < xy.XValues.Count Then x = xy.XValues(i)
                If xyz IsNot Nothing AndAlso xyz.UseZValues AndAlso i < xyz.ZValues.Count Then z = xyz.ZValues(i)
                Yield New Double() {x, series.Values(i), z}
            Next
        End Function

        ''' <summary>
        ''' Where each bar of a series starts: a Stacked series sits on the tops of the bar series
        ''' before it, any other series on its origin.
        ''' </summary>
        Private Function BarBases(ByVal chart As NChart, ByVal bar As NBarSeries, ByVal origin As Double) As Double()
            Dim bases(Math.Max(0, bar.Values.Count - 1)) As Double
            For i As Integer = 0 To bases.Length - 1
                bases(i) = origin
            Next
            If bar.MultiBarMode <> MultiBarMode.Stacked Then Return bases
            Dim below As NBarSeries = chart.Series.OfType(Of NBarSeries)().Where(Function(s) s.Visible).TakeWhile(Function(s) s IsNot bar).LastOrDefault()
            If below Is Nothing Then Return bases
            Dim belowBases() As Double = BarBases(chart, below, origin)
            For i As Integer = 0 To Math.Min(bar.Values.Count, below.Values.Count) - 1
                bases(i) = belowBases(i) + below.Values(i)
            Next
            Return bases
        End Function

        Friend Sub ComputeRanges(ByVal chart As NChart)
            Dim geo As ChartGeometry = GeometryOf(chart)
            Dim lo() As Double = {Double.MaxValue, Double.MaxValue, Double.MaxValue}
            Dim hi() As Double = {Double.MinValue, Double.MinValue, Double.MinValue}
            For Each series As NSeries In chart.Series
                If TypeOf series Is NBarSeries Then
                    Dim bar As NBarSeries = DirectCast(series, NBarSeries)
                    Dim origin As Double = If(bar.OriginMode = SeriesOriginMode.CustomOrigin, bar.Origin, 0)
                    lo(1) = Math.Min(lo(1), origin) : hi(1) = Math.Max(hi(1), origin)
                    lo(0) = Math.Min(lo(0), -0.5) : hi(0) = Math.Max(hi(0), series.Values.Count - 0.5)
                    If bar.MultiBarMode = MultiBarMode.Series Then
                        hi(2) = Math.Max(hi(2), chart.Series.OfType(Of NBarSeries)().Where(Function(s) s.Visible).ToList().IndexOf(bar))
                    End If
                    ' A stacked bar reaches from the top of the bar below it.
                    Dim bases() As Double = BarBases(chart, bar, origin)
                    For i As Integer = 0 To series.Values.Count - 1
                        lo(1) = Math.Min(lo(1), Math.Min(bases(i), bases(i) + series.Values(i)))
                        hi(1) = Math.Max(hi(1), Math.Max(bases(i), bases(i) + series.Values(i)))
                    Next
                End If
                For Each p As Double() In SeriesPoints(series)
                    For k As Integer = 0 To 2
                        If Not Double.IsNaN(p(k)) AndAlso Not Double.IsInfinity(p(k)) Then
                            lo(k) = Math.Min(lo(k), p(k))
                            hi(k) = Math.Max(hi(k), p(k))
                        End If
                    Next
                Next
            Next
            AxisRange(chart.Axis(StandardAxis.PrimaryX), lo(0), hi(0), geo.XMin, geo.XMax, geo.XLog)
            AxisRange(chart.Axis(StandardAxis.PrimaryY), lo(1), hi(1), geo.YMin, geo.YMax, geo.YLog)
            AxisRange(chart.Axis(StandardAxis.Depth), lo(2), hi(2), geo.ZMin, geo.ZMax, geo.ZLog)
        End Sub

        Private Function Normal(ByVal value As Double, ByVal min As Double, ByVal max As Double, ByVal isLog As Boolean) As Double
            If isLog Then
                If value <= 0 Then Return 0
                Return (Math.Log(value) - Math.Log(min)) / (Math.Log(max) - Math.Log(min))
            End If
            Return (value - min) / (max - min)
        End Function

        ''' <summary>
        ''' Places a point of the unit box (each coordinate 0 to 1) on the screen. A 3D chart is
        ''' turned by its projection's rotation and elevation and drawn without perspective.
        ''' </summary>
        Private Function Project(ByVal chart As NChart, ByVal nx As Double, ByVal ny As Double, ByVal nz As Double, ByVal plot As RectangleF) As PointF
            If Not chart.Enable3D Then
                Return New PointF(CSng(plot.X + nx * plot.Width), CSng(plot.Bottom - ny * plot.Height))
            End If
            Dim px As Double, py As Double
            Project3D(chart, nx, ny, nz, px, py)
            ' The turned box is scaled to fit the plot.
            Dim minX As Double = Double.MaxValue, maxX As Double = Double.MinValue, minY As Double = Double.MaxValue, maxY As Double = Double.MinValue
            For Each cx As Double In {0.0, 1.0}
                For Each cy As Double In {0.0, 1.0}
                    For Each cz As Double In {0.0, 1.0}
                        Dim qx As Double, qy As Double
                        Project3D(chart, cx, cy, cz, qx, qy)
                        minX = Math.Min(minX, qx) : maxX = Math.Max(maxX, qx)
                        minY = Math.Min(minY, qy) : maxY = Math.Max(maxY, qy)
                    Next
                Next
            Next
            Dim scale As Double = Math.Min(plot.Width / Math.Max(maxX - minX, 0.000001), plot.Height / Math.Max(maxY - minY, 0.000001))
            Dim offX As Double = plot.X + (plot.Width - (maxX - minX) * scale) / 2
            Dim offY As Double = plot.Y + (plot.Height - (maxY - minY) * scale) / 2
            Return New PointF(CSng(offX + (px - minX) * scale), CSng(offY + (maxY - py) * scale))
        End Function

        Private Sub Project3D(ByVal chart As NChart, ByVal nx As Double, ByVal ny As Double, ByVal nz As Double, ByRef px As Double, ByRef py As Double)
            Dim w As Double = Math.Max(chart.Width, 1), h As Double = Math.Max(chart.Height, 1), d As Double = Math.Max(chart.Depth, 1)
            Dim x As Double = (nx - 0.5) * w, y As Double = (ny - 0.5) * h, z As Double = (nz - 0.5) * d
            Dim r As Double = chart.Projection.Rotation * Math.PI / 180
            Dim e As Double = chart.Projection.Elevation * Math.PI / 180
            Dim x1 As Double = x * Math.Cos(r) + z * Math.Sin(r)
            Dim z1 As Double = -x * Math.Sin(r) + z * Math.Cos(r)
            px = x1
            py = y * Math.Cos(e) + z1 * Math.Sin(e)
        End Sub

        Private Function ToScreen(ByVal chart As NChart, ByVal geo As ChartGeometry, ByVal p As Double()) As PointF
            Return Project(chart, Normal(p(0), geo.XMin, geo.XMax, geo.XLog), Normal(p(1), geo.YMin, geo.YMax, geo.YLog),
                           Normal(p(2), geo.ZMin, geo.ZMax, geo.ZLog), geo.Plot)
        End Function

#End Region

#Region "Painting"

        Friend Sub Paint(ByVal g As Graphics, ByVal panel As NPanel, ByVal owner As NChartControl)
            If panel.ContentArea.Width <= 0 OrElse panel.ContentArea.Height <= 0 OrElse panel.VisibilityMode = VisibilityMode.Hidden Then Return
            If TypeOf panel Is NLabel Then
                PaintLabel(g, DirectCast(panel, NLabel))
            ElseIf TypeOf panel Is NLegend Then
                PaintLegend(g, DirectCast(panel, NLegend), owner)
            ElseIf TypeOf panel Is NChart Then
                PaintChart(g, DirectCast(panel, NChart))
            End If
        End Sub

        Private Sub DrawText(ByVal g As Graphics, ByVal text As String, ByVal style As NTextStyle, ByVal area As RectangleF, ByVal alignment As StringAlignment)
            If text = "" Then Return
            Using f As Font = style.FontStyle.CreateFont(), b As New SolidBrush(style.FillStyle.GetColor()), sf As New StringFormat()
                sf.Alignment = alignment
                sf.LineAlignment = StringAlignment.Center
                g.DrawString(text, f, b, area, sf)
            End Using
        End Sub

        Private Sub PaintLabel(ByVal g As Graphics, ByVal label As NLabel)
            Dim alignment As StringAlignment = StringAlignment.Center
            Select Case label.FitAlignment
                Case ContentAlignment.MiddleLeft, ContentAlignment.TopLeft, ContentAlignment.BottomLeft
                    alignment = StringAlignment.Near
                Case ContentAlignment.MiddleRight, ContentAlignment.TopRight, ContentAlignment.BottomRight
                    alignment = StringAlignment.Far
            End Select
            DrawText(g, label.Text, label.TextStyle, label.ContentArea, alignment)
        End Sub

        Private Sub PaintLegend(ByVal g As Graphics, ByVal legend As NLegend, ByVal owner As NChartControl)
            Dim area As RectangleF = legend.ContentArea
            Using b As New SolidBrush(legend.FillStyle.GetColor())
                g.FillRectangle(b, area)
            End Using
            Using p As Pen = legend.OuterTopBorderStyle.CreatePen()
                If p IsNot Nothing Then g.DrawRectangle(p, area.X, area.Y, area.Width, area.Height)
            End Using
            Dim y As Single = area.Y + 4 + legend.Padding.Top.ToPixels()
            Dim x As Single = area.X + 4 + legend.Padding.Left.ToPixels()
            Dim mark As Single = legend.Data.MarkSize.Width.ToPixels()
            If legend.Header.Text <> "" Then
                Using f As Font = legend.Header.TextStyle.FontStyle.CreateFont()
                    Dim h As Single = g.MeasureString(legend.Header.Text, f).Height
                    DrawText(g, legend.Header.Text, legend.Header.TextStyle, New RectangleF(x, y, area.Width - 8, h), StringAlignment.Near)
                    y += h
                End Using
            End If
            For Each item As NLegendItemCellData In LegendItems(legend, owner)
                Using f As Font = item.TextStyle.FontStyle.CreateFont()
                    Dim h As Single = Math.Max(mark, g.MeasureString(item.Text, f).Height)
                    Dim markArea As New RectangleF(x, y + (h - mark) / 2, mark, mark)
                    If item.MarkShape <> LegendMarkShape.None Then DrawMark(g, item.MarkShape, markArea, item.MarkFillStyle, item.MarkBorderStyle)
                    DrawText(g, item.Text, item.TextStyle, New RectangleF(x + mark + 6, y, area.Right - x - mark - 6, h), StringAlignment.Near)
                    y += h + 2
                End Using
            Next
            If legend.Footer.Text <> "" Then
                Using f As Font = legend.Footer.TextStyle.FontStyle.CreateFont()
                    DrawText(g, legend.Footer.Text, legend.Footer.TextStyle, New RectangleF(x, y, area.Width - 8, g.MeasureString(legend.Footer.Text, f).Height), StringAlignment.Near)
                End Using
            End If
        End Sub

        Private Sub DrawMark(ByVal g As Graphics, ByVal shape As LegendMarkShape, ByVal r As RectangleF, ByVal fill As NFillStyle, ByVal border As NStrokeStyle)
            Dim pts() As PointF = Nothing
            Select Case shape
                Case LegendMarkShape.Triangle
                    pts = {New PointF(r.X + r.Width / 2, r.Y), New PointF(r.Right, r.Bottom), New PointF(r.X, r.Bottom)}
                Case LegendMarkShape.InvertedTriangle
                    pts = {New PointF(r.X, r.Y), New PointF(r.Right, r.Y), New PointF(r.X + r.Width / 2, r.Bottom)}
            End Select
            If fill IsNot Nothing Then
                Using b As New SolidBrush(fill.GetColor())
                    If pts IsNot Nothing Then
                        g.FillPolygon(b, pts)
                    ElseIf shape = LegendMarkShape.Ellipse Then
                        g.FillEllipse(b, r)
                    Else
                        g.FillRectangle(b, r)
                    End If
                End Using
            End If
            If border IsNot Nothing Then
                Using p As Pen = border.CreatePen()
                    If p Is Nothing Then Return
                    If pts IsNot Nothing Then
                        g.DrawPolygon(p, pts)
                    ElseIf shape = LegendMarkShape.Ellipse Then
                        g.DrawEllipse(p, r)
                    Else
                        g.DrawRectangle(p, r.X, r.Y, r.Width, r.Height)
                    End If
                End Using
            End If
        End Sub

        Private Function PointMark(ByVal shape As PointShape) As LegendMarkShape
            Select Case shape
                Case PointShape.Sphere
                    Return LegendMarkShape.Ellipse
                Case PointShape.Pyramid
                    Return LegendMarkShape.Triangle
                Case PointShape.InvertedPyramid
                    Return LegendMarkShape.InvertedTriangle
                Case Else
                    Return LegendMarkShape.Rectangle
            End Select
        End Function

        Private Function ScaleTitle(ByVal axis As NAxis) As NScaleTitleStyle
            Return If(axis.ScaleConfigurator IsNot Nothing, axis.ScaleConfigurator.Title, Nothing)
        End Function

        Private Function FormatAxisValue(ByVal axis As NAxis, ByVal value As Double) As String
            Dim scale As NStandardScaleConfigurator = TryCast(axis.ScaleConfigurator, NStandardScaleConfigurator)
            Try
                If scale IsNot Nothing AndAlso scale.LabelValueFormatter IsNot Nothing Then Return scale.LabelValueFormatter.FormatValue(value)
            Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is ArgumentException
            End Try
            Return value.ToString("G4")
        End Function

        Private Sub PaintChart(ByVal g As Graphics, ByVal chart As NChart)
            Dim geo As ChartGeometry = GeometryOf(chart)
            Dim area As RectangleF = chart.ContentArea
            ' Room is left for the axis values and titles.
            Dim plot As New RectangleF(area.X + 50, area.Y + 15, area.Width - 70, area.Height - 50)
            If plot.Width < 10 OrElse plot.Height < 10 Then plot = area
            geo.Plot = plot
            geo.Points.Clear()
            Dim back As Color = chart.BackgroundFillStyle.GetColor()
            If back.A > 0 Then
                Using b As New SolidBrush(back)
                    g.FillRectangle(b, plot)
                End Using
            End If
            PaintFrame(g, chart, geo)
            PaintConstLines(g, chart, geo)
            Dim barSeries As List(Of NBarSeries) = chart.Series.OfType(Of NBarSeries)().Where(Function(s) s.Visible).ToList()
            For Each series As NSeries In chart.Series
                If Not series.Visible Then Continue For
                If TypeOf series Is NMeshSurfaceSeries Then
                    PaintMesh(g, chart, geo, DirectCast(series, NMeshSurfaceSeries))
                ElseIf TypeOf series Is NBarSeries Then
                    PaintBars(g, chart, geo, DirectCast(series, NBarSeries), barSeries.IndexOf(DirectCast(series, NBarSeries)), barSeries.Count)
                Else
                    PaintPoints(g, chart, geo, series)
                End If
            Next
        End Sub

        ''' <summary>The plot box, the axis end values and the axis titles.</summary>
        Private Sub PaintFrame(ByVal g As Graphics, ByVal chart As NChart, ByVal geo As ChartGeometry)
            Using p As New Pen(Color.Gray)
                Dim corners(,) As Double = {{0, 0, 0}, {1, 0, 0}, {1, 1, 0}, {0, 1, 0}}
                Dim depths() As Double = If(chart.Enable3D, New Double() {0, 1}, New Double() {0})
                For Each nz As Double In depths
                    Dim pts(3) As PointF
                    For k As Integer = 0 To 3
                        pts(k) = Project(chart, corners(k, 0), corners(k, 1), nz, geo.Plot)
                    Next
                    g.DrawPolygon(p, pts)
                Next
                If chart.Enable3D Then
                    For k As Integer = 0 To 3
                        g.DrawLine(p, Project(chart, corners(k, 0), corners(k, 1), 0, geo.Plot), Project(chart, corners(k, 0), corners(k, 1), 1, geo.Plot))
                    Next
                End If
            End Using
            Dim xAxis As NAxis = chart.Axis(StandardAxis.PrimaryX)
            Dim yAxis As NAxis = chart.Axis(StandardAxis.PrimaryY)
            Dim small As New NTextStyle()
            Dim origin As PointF = Project(chart, 0, 0, 0, geo.Plot)
            Dim xEnd As PointF = Project(chart, 1, 0, 0, geo.Plot)
            Dim yEnd As PointF = Project(chart, 0, 1, 0, geo.Plot)
            If xAxis.Visible Then
                Dim ordinal As NOrdinalScaleConfigurator = TryCast(xAxis.ScaleConfigurator, NOrdinalScaleConfigurator)
                If ordinal IsNot Nothing AndAlso ordinal.Labels.Count > 0 Then
                    For i As Integer = 0 To ordinal.Labels.Count - 1
                        Dim at As PointF = ToScreen(chart, geo, New Double() {i, geo.YMin, geo.ZMin})
                        DrawText(g, ordinal.Labels(i), ordinal.LabelStyle.TextStyle, New RectangleF(at.X - 40, at.Y + 2, 80, 16), StringAlignment.Center)
                    Next
                Else
                    DrawText(g, FormatAxisValue(xAxis, geo.XMin), small, New RectangleF(origin.X - 40, origin.Y + 2, 80, 16), StringAlignment.Center)
                    DrawText(g, FormatAxisValue(xAxis, geo.XMax), small, New RectangleF(xEnd.X - 40, xEnd.Y + 2, 80, 16), StringAlignment.Center)
                End If
                Dim title As NScaleTitleStyle = ScaleTitle(xAxis)
                If title IsNot Nothing Then DrawText(g, title.Text, title.TextStyle, New RectangleF(geo.Plot.X, geo.Plot.Bottom + 16, geo.Plot.Width, 18), StringAlignment.Center)
            End If
            If yAxis.Visible Then
                DrawText(g, FormatAxisValue(yAxis, geo.YMin), small, New RectangleF(origin.X - 50, origin.Y - 8, 48, 16), StringAlignment.Far)
                DrawText(g, FormatAxisValue(yAxis, geo.YMax), small, New RectangleF(yEnd.X - 50, yEnd.Y - 8, 48, 16), StringAlignment.Far)
                Dim title As NScaleTitleStyle = ScaleTitle(yAxis)
                If title IsNot Nothing Then DrawText(g, title.Text, title.TextStyle, New RectangleF(geo.Plot.X - 50, geo.Plot.Y - 15, geo.Plot.Width, 14), StringAlignment.Near)
            End If
        End Sub

        ''' <summary>Constant lines of the Y axis run across the plot, those of the X axis up it.</summary>
        Private Sub PaintConstLines(ByVal g As Graphics, ByVal chart As NChart, ByVal geo As ChartGeometry)
            For Each line As NAxisConstLine In chart.Axis(StandardAxis.PrimaryY).ConstLines
                Dim ny As Double = Normal(line.Value, geo.YMin, geo.YMax, geo.YLog)
                DrawConstLine(g, line, Project(chart, 0, ny, 0, geo.Plot), Project(chart, 1, ny, 0, geo.Plot))
            Next
            For Each line As NAxisConstLine In chart.Axis(StandardAxis.PrimaryX).ConstLines
                Dim nx As Double = Normal(line.Value, geo.XMin, geo.XMax, geo.XLog)
                DrawConstLine(g, line, Project(chart, nx, 0, 0, geo.Plot), Project(chart, nx, 1, 0, geo.Plot))
            Next
        End Sub

        Private Sub DrawConstLine(ByVal g As Graphics, ByVal line As NAxisConstLine, ByVal a As PointF, ByVal b As PointF)
            Using p As Pen = line.StrokeStyle.CreatePen()
                If p IsNot Nothing Then g.DrawLine(p, a, b)
            End Using
        End Sub

        Private Sub PaintPoints(ByVal g As Graphics, ByVal chart As NChart, ByVal geo As ChartGeometry, ByVal series As NSeries)
            Dim pts As List(Of PointF) = SeriesPoints(series).Select(Function(p) ToScreen(chart, geo, p)).ToList()
            Dim line As NLineSeries = TryCast(series, NLineSeries)
            If line IsNot Nothing Then
                For i As Integer = 1 To pts.Count - 1
                    Dim stroke As NStrokeStyle = If(series.BorderStyles(i - 1), series.BorderStyle)
                    Using p As Pen = stroke.CreatePen()
                        If p IsNot Nothing Then
                            If line.LineSegmentShape = LineSegmentShape.Tube Then p.Width = Math.Max(p.Width, line.LineSize.ToPixels())
                            g.DrawLine(p, pts(i - 1), pts(i))
                        End If
                    End Using
                Next
            End If
            Dim point As NPointSeries = TryCast(series, NPointSeries)
            For i As Integer = 0 To pts.Count - 1
                Dim marker As NMarkerStyle = series.MarkerStyles(i)
                If point IsNot Nothing Then
                    Dim size As Single = Math.Max(3, point.Size.ToPixels(Math.Min(geo.Plot.Width, geo.Plot.Height)))
                    DrawMark(g, PointMark(point.PointShape), New RectangleF(pts(i).X - size / 2, pts(i).Y - size / 2, size, size),
                             If(series.FillStyles(i), series.FillStyle), series.BorderStyle)
                ElseIf marker IsNot Nothing AndAlso marker.Visible Then
                    DrawMark(g, PointMark(marker.PointShape), New RectangleF(pts(i).X - 4, pts(i).Y - 4, 8, 8), marker.FillStyle, marker.BorderStyle)
                End If
                geo.Points.Add(pts(i))
                PaintDataLabel(g, series, i, pts(i))
            Next
        End Sub

        Private Sub PaintDataLabel(ByVal g As Graphics, ByVal series As NSeries, ByVal index As Integer, ByVal at As PointF)
            Dim style As NDataLabelStyle = If(series.DataLabelStyles(index), series.DataLabelStyle)
            If style Is Nothing OrElse Not style.Visible Then Return
            Dim text As String = If(index < series.Labels.Count AndAlso series.Labels(index) <> "", series.Labels(index), series.Values(index).ToString("G4"))
            DrawText(g, text, style.TextStyle, New RectangleF(at.X - 40, at.Y - 20, 80, 16), StringAlignment.Center)
        End Sub

        Private Sub PaintBars(ByVal g As Graphics, ByVal chart As NChart, ByVal geo As ChartGeometry, ByVal series As NBarSeries, ByVal slot As Integer, ByVal slots As Integer)
            Dim origin As Double = If(series.OriginMode = SeriesOriginMode.CustomOrigin, series.Origin, Math.Max(geo.YMin, Math.Min(0, geo.YMax)))
            Dim bases() As Double = BarBases(chart, series, origin)
            Dim share As Double = series.WidthPercent / 100.0
            ' Clustered bars stand side by side; a Series bar stands in its own row along the depth.
            Dim depth As Double = 0
            If series.MultiBarMode = MultiBarMode.Series Then depth = slot
            If series.MultiBarMode = MultiBarMode.Clustered AndAlso slots > 1 Then share /= slots Else slot = 0 : slots = 1
            Dim i As Integer = 0
            For Each p As Double() In SeriesPoints(series)
                Dim left As Double = p(0) - series.WidthPercent / 200.0 + slot * share
                Dim z As Double = p(2) + depth
                Dim corners() As PointF = {
                    ToScreen(chart, geo, New Double() {left, bases(i), z}),
                    ToScreen(chart, geo, New Double() {left + share, bases(i), z}),
                    ToScreen(chart, geo, New Double() {left + share, bases(i) + p(1), z}),
                    ToScreen(chart, geo, New Double() {left, bases(i) + p(1), z})}
                Using b As New SolidBrush(If(series.FillStyles(i), series.FillStyle).GetColor())
                    g.FillPolygon(b, corners)
                End Using
                Using pen As Pen = If(series.BorderStyles(i), series.BorderStyle).CreatePen()
                    If pen IsNot Nothing Then g.DrawPolygon(pen, corners)
                End Using
                Dim top As New PointF((corners(2).X + corners(3).X) / 2, corners(2).Y)
                geo.Points.Add(top)
                PaintDataLabel(g, series, i, top)
                i += 1
            Next
        End Sub

        Private Sub PaintMesh(ByVal g As Graphics, ByVal chart As NChart, ByVal geo As ChartGeometry, ByVal mesh As NMeshSurfaceSeries)
            Dim data As NMeshSurfaceData = mesh.Data
            If data.GridSizeX < 1 OrElse data.GridSizeZ < 1 Then Return
            Dim pts(data.GridSizeX - 1, data.GridSizeZ - 1) As PointF
            For ix As Integer = 0 To data.GridSizeX - 1
                For iz As Integer = 0 To data.GridSizeZ - 1
                    ' A flat copy lies on the floor of the chart.
                    Dim y As Double = If(mesh.DrawFlat, geo.YMin, data.GetValue(ix, iz))
                    pts(ix, iz) = ToScreen(chart, geo, New Double() {data.GetX(ix, iz), y, data.GetZ(ix, iz)})
                Next
            Next
            If mesh.FillMode <> SurfaceFillMode.None Then
                Using b As New SolidBrush(mesh.FillStyle.GetColor())
                    For ix As Integer = 0 To data.GridSizeX - 2
                        For iz As Integer = 0 To data.GridSizeZ - 2
                            g.FillPolygon(b, {pts(ix, iz), pts(ix + 1, iz), pts(ix + 1, iz + 1), pts(ix, iz + 1)})
                        Next
                    Next
                End Using
            End If
            If mesh.FrameMode <> SurfaceFrameMode.None Then
                Using p As Pen = mesh.FrameStrokeStyle.CreatePen()
                    If p Is Nothing Then Return
                    For ix As Integer = 0 To data.GridSizeX - 1
                        For iz As Integer = 0 To data.GridSizeZ - 1
                            If ix > 0 Then g.DrawLine(p, pts(ix - 1, iz), pts(ix, iz))
                            If iz > 0 Then g.DrawLine(p, pts(ix, iz - 1), pts(ix, iz))
                        Next
                    Next
                End Using
            End If
        End Sub

#End Region

    End Module

End Namespace
