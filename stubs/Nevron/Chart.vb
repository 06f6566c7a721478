' Stand-in for the Nevron chart object model (namespace Nevron.Chart): the chart panel with its
' axes, scale configurators, walls and series, the legend, labels and dock panels, and the
' enumerations the project names. Written from the project's calls only; it keeps what the code
' sets (series and their values, axes and scales, styles, legends, titles) and hands it back.
' NChartControl (ChartControl.vb) paints it plainly.


Namespace Nevron.Chart

#Region "Enumerations"

    ''' <summary>The five standard axes, in the order the project indexes NChart.Axes.</summary>
    Public Enum StandardAxis
        PrimaryY = 0
        SecondaryY = 1
        PrimaryX = 2
        SecondaryX = 3
        Depth = 4
    End Enum

    Public Enum AxisClipMode
        [Continue]
        Never
        NoLabelOverlapPartiallyVisible
    End Enum

    Public Enum AxisOrientation
        Horizontal
        Vertical
        Depth
    End Enum

    Public Enum AxisDockZone
        FrontBottom
        FrontTop
        FrontLeft
        FrontRight
        BackBottom
        BackTop
        BackLeft
        BackRight
        TopLeft
        TopRight
        BottomLeft
        BottomRight
    End Enum

    Public Enum MajorTickMode
        Auto
        CustomStep
        CustomTicks
    End Enum

    Public Enum ScaleLevelShape
        Line
        Bar
    End Enum

    Public Enum ChartWallType
        Back
        Left
        Front
        Top
        Right
        Floor
    End Enum

    Public Enum WallVisibilityMode
        Auto
        Hidden
        Visible
    End Enum

    Public Enum VisibilityMode
        Auto
        Visible
        Hidden
    End Enum

    Public Enum PanelDockMode
        None
        Top
        Bottom
        Left
        Right
        Fill
    End Enum

    Public Enum BoundsMode
        None
        Fit
    End Enum

    Public Enum LegendMode
        Automatic
        Manual
    End Enum

    Public Enum LegendExpandMode
        ColsFixed
        RowsFixed
    End Enum

    Public Enum LegendMarkShape
        None
        Rectangle
        Ellipse
        Triangle
        InvertedTriangle
    End Enum

    Public Enum SeriesType
        Bar
        Line
        Point
        MeshSurface
    End Enum

    Public Enum SeriesLegendMode
        None
        Series
        DataPoints
    End Enum

    Public Enum SeriesLegendOrder
        Append
        Prepend
        Reverse
    End Enum

    Public Enum SeriesOriginMode
        Auto
        CustomOrigin
    End Enum

    Public Enum EmptyDataPointsValueMode
        Skip
        Zero
    End Enum

    Public Enum PointShape
        Bar
        Sphere
        Pyramid
        InvertedPyramid
    End Enum

    Public Enum BarShape
        Bar
        Cylinder
        Cone
        InvertedCone
        Pyramid
        InvertedPyramid
        Ellipsoid
        SmoothEdgeBar
        CutEdgeBar
    End Enum

    Public Enum LineSegmentShape
        Line
        Tape
        Tube
    End Enum

    Public Enum MultiLineMode
        Series
        Overlapped
        Stacked
    End Enum

    Public Enum MultiBarMode
        Series
        Clustered
        Stacked
    End Enum

    Public Enum ConstLineMode
        Line
        Plane
    End Enum

    Public Enum SurfaceFrameMode
        None
        Mesh
        Contour
    End Enum

    Public Enum SurfaceFillMode
        None
        Zone
        Uniform
    End Enum

    ''' <summary>What lies under a point of the chart control, as its HitTest reports it.</summary>
    Public Enum ChartElement
        [Nothing] = 0
        ControlBackground = 1
        Chart = 2
        DataPoint = 10
        Legend = 15
        Label = 17
    End Enum

#End Region

#Region "Lists"

    ''' <summary>A list whose Add hands back the index of the added item.</summary>
    Public Class NList(Of T)
        Inherits System.Collections.ObjectModel.Collection(Of T)

        Public Shadows Function Add(ByVal item As T) As Integer
            MyBase.Add(item)
            Return Count - 1
        End Function
    End Class

    ''' <summary>Styles set for single data points, by point index; a point without one uses the series style.</summary>
    Public Class NIndexedStyles(Of T As Class)
        Private ReadOnly _items As New Dictionary(Of Integer, T)

        Default Public Property Item(ByVal index As Integer) As T
            Get
                Dim value As T = Nothing
                _items.TryGetValue(index, value)
                Return value
            End Get
            Set(ByVal value As T)
                _items(index) = value
            End Set
        End Property

        Public Sub Clear()
            _items.Clear()
        End Sub
    End Class

    Public Class NEmptyDataPoints
        Public Property ValueMode As EmptyDataPointsValueMode = EmptyDataPointsValueMode.Skip
    End Class

    Public Class NDataSeriesDouble
        Inherits NList(Of Double)

        Public ReadOnly Property EmptyDataPoints As New NEmptyDataPoints
    End Class

#End Region

#Region "Panels"

    ''' <summary>A rectangular part of the chart control's picture.</summary>
    Public Class NPanel
        Public Property DockMode As PanelDockMode = PanelDockMode.None
        Public Property VisibilityMode As VisibilityMode = VisibilityMode.Auto
        Public Property Tag As Object
        Public ReadOnly Property ChildPanels As New NPanelCollection
        Public Property Margins As NMarginsL
        Public Property Padding As NMarginsL
        Public Property Location As NPointL
        Public Property ContentAlignment As ContentAlignment = ContentAlignment.TopLeft
        Public Property FitAlignment As ContentAlignment = ContentAlignment.MiddleCenter
        ''' <summary>Where the panel's content went at the last layout, in pixels.</summary>
        Public Property ContentArea As RectangleF
    End Class

    Public Class NPanelCollection
        Inherits NList(Of NPanel)
    End Class

    ''' <summary>A panel that lays out its child panels by their dock modes.</summary>
    Public Class NDockPanel
        Inherits NPanel
    End Class

    ''' <summary>A header, footer or other line of text.</summary>
    Public Class NLabel
        Inherits NPanel

        Public Property Text As String = ""
        Public Property TextStyle As New NTextStyle

        Public Sub New()
        End Sub

        Public Sub New(ByVal text As String)
            Me.Text = text
        End Sub
    End Class

    Public Class NLabelCollection
        Private ReadOnly _panels As NPanelCollection

        Friend Sub New(ByVal panels As NPanelCollection)
            _panels = panels
        End Sub

        ''' <summary>Adds a label docked at the top.</summary>
        Public Function AddHeader(ByVal text As String) As NLabel
            Dim label As New NLabel(text)
            label.DockMode = PanelDockMode.Top
            _panels.Add(label)
            Return label
        End Function

        ''' <summary>Adds a label docked at the bottom.</summary>
        Public Function AddFooter(ByVal text As String) As NLabel
            Dim label As New NLabel(text)
            label.DockMode = PanelDockMode.Bottom
            _panels.Add(label)
            Return label
        End Function
    End Class

#End Region

#Region "Legend"

    Public Class NLegendTitle
        Public Property Text As String = ""
        Public Property Inflate As NSizeL
        Public Property TextStyle As New NTextStyle
    End Class

    Public Class NLegendItemCellData
        Public Property Text As String = ""
        Public Property TextStyle As New NTextStyle
        Public Property MarkShape As LegendMarkShape = LegendMarkShape.Rectangle
        Public Property MarkBorderStyle As New NStrokeStyle
        Public Property MarkFillStyle As NFillStyle = New NColorFillStyle(Color.Gray)
        Public Property MarkLineStyle As New NStrokeStyle
    End Class

    Public Class NLegendData
        Public ReadOnly Property Items As New NList(Of NLegendItemCellData)
        Public Property ExpandMode As LegendExpandMode = LegendExpandMode.RowsFixed
        Public Property ColCount As Integer = 1
        Public Property RowCount As Integer = 10
        Public Property CellMargins As NMarginsL
        Public Property TextOffset As NLength
        Public Property MarkYOffset As NLength
        Public Property MarkSize As NSizeL = New NSizeL(New NLength(8), New NLength(8))
    End Class

    Public Class NLegend
        Inherits NPanel

        Public Property Mode As LegendMode = LegendMode.Automatic
        Public ReadOnly Property Header As New NLegendTitle
        Public ReadOnly Property Footer As New NLegendTitle
        Public ReadOnly Property Data As New NLegendData
        Public Property FillStyle As NFillStyle = New NColorFillStyle(Color.White)
        Public Property OuterLeftBorderStyle As New NStrokeStyle
        Public Property OuterTopBorderStyle As New NStrokeStyle
        Public Property OuterRightBorderStyle As New NStrokeStyle
        Public Property OuterBottomBorderStyle As New NStrokeStyle
        Public Property HorizontalBorderStyle As New NStrokeStyle
        Public Property VerticalBorderStyle As New NStrokeStyle

        Public Sub New()
            DockMode = PanelDockMode.Right
        End Sub
    End Class

    Public Class NLegendCollection
        Inherits NList(Of NLegend)
    End Class

#End Region

#Region "Axes and scales"

    Public Class NRange1DD
        Public Property Begin As Double
        Public Property [End] As Double

        Public Sub New(ByVal begin As Double, ByVal [end] As Double)
            Me.Begin = begin
            Me.End = [end]
        End Sub
    End Class

    Public MustInherit Class NAxisView
    End Class

    ''' <summary>An axis view fixed to a range of values.</summary>
    Public Class NRangeAxisView
        Inherits NAxisView

        Public Property Range As NRange1DD
        Public Property BeginInflate As Boolean
        Public Property EndInflate As Boolean

        Public Sub New(ByVal range As NRange1DD, ByVal beginInflate As Boolean, ByVal endInflate As Boolean)
            Me.Range = range
            Me.BeginInflate = beginInflate
            Me.EndInflate = endInflate
        End Sub
    End Class

    Public Class NRulerStyle
        Public Property Shape As ScaleLevelShape
        Public Property FillStyle As NFillStyle
        Public Property BorderStyle As NStrokeStyle
        Public Property Height As NLength

        Public Sub New()
            BorderStyle = New NStrokeStyle()
        End Sub

        Public Sub New(ByVal shape As ScaleLevelShape, ByVal fillStyle As NFillStyle, ByVal borderStyle As NStrokeStyle, ByVal height As NLength)
            Me.Shape = shape
            Me.FillStyle = fillStyle
            Me.BorderStyle = borderStyle
            Me.Height = height
        End Sub
    End Class

    Public Class NScaleLabelAngle
        Public Property CustomAngle As Single
    End Class

    Public Class NScaleTitleStyle
        Public Property Text As String = ""
        Public Property TextStyle As New NTextStyle
        Public Property ContentAlignment As ContentAlignment = ContentAlignment.TopCenter
        Public Property RulerAlignment As HorzAlign = HorzAlign.Center
        Public Property RulerOffset As NLength
        Public Property Offset As NLength
        Public Property Angle As New NScaleLabelAngle
    End Class

    Public Class NScaleLabelStyle
        Public Property TextStyle As New NTextStyle
        Public Property Angle As New NScaleLabelAngle
        Public Property ContentAlignment As ContentAlignment = ContentAlignment.MiddleCenter
        Public Property Offset As NLength
    End Class

    Public Class NScaleTickStyle
        Public Property Visible As Boolean = True
        Public Property Length As NLength = New NLength(5)
        Public Property LineStyle As New NStrokeStyle
    End Class

    ''' <summary>A style drawn on some of the chart walls only.</summary>
    Public MustInherit Class NWallStyleBase
        Private ReadOnly _walls As New HashSet(Of ChartWallType)

        Public Sub SetShowAtWall(ByVal wall As ChartWallType, ByVal show As Boolean)
            If show Then _walls.Add(wall) Else _walls.Remove(wall)
        End Sub

        Public Function GetShowAtWall(ByVal wall As ChartWallType) As Boolean
            Return _walls.Contains(wall)
        End Function
    End Class

    Public Class NScaleGridStyle
        Inherits NWallStyleBase

        Public Property LineStyle As New NStrokeStyle
    End Class

    ''' <summary>A band of fill across the walls between two axis values, repeated every Increment.</summary>
    Public Class NScaleStripStyle
        Inherits NWallStyleBase

        Public Property FillStyle As NFillStyle
        Public Property StrokeStyle As NStrokeStyle
        Public Property Infinite As Boolean
        Public Property BeginValue As Double
        Public Property EndValue As Double
        Public Property Length As Integer
        Public Property Increment As Integer
        Public Property Interlaced As Boolean

        Public Sub New(ByVal fillStyle As NFillStyle, ByVal strokeStyle As NStrokeStyle, ByVal infinite As Boolean, ByVal beginValue As Double, ByVal endValue As Double, ByVal length As Integer, ByVal increment As Integer)
            Me.FillStyle = fillStyle
            Me.StrokeStyle = strokeStyle
            Me.Infinite = infinite
            Me.BeginValue = beginValue
            Me.EndValue = endValue
            Me.Length = length
            Me.Increment = increment
        End Sub
    End Class

    Public Class NScaleStripStyleCollection
        Inherits NList(Of NScaleStripStyle)
    End Class

    ''' <summary>A label drawn at a given axis value in place of the automatic one.</summary>
    Public Class NCustomValueLabel
        Public Property Value As Double
        Public Property Text As String
        Public Property Style As New NScaleLabelStyle

        Public Sub New(ByVal value As Double, ByVal text As String)
            Me.Value = value
            Me.Text = text
        End Sub
    End Class

    ''' <summary>What every scale of an axis holds: the ruler, title, ticks, labels, grid and strips.</summary>
    Public MustInherit Class NScaleConfigurator
        Public Property RulerStyle As New NRulerStyle
        Public Property Title As New NScaleTitleStyle
        Public Property LabelStyle As New NScaleLabelStyle
        Public Property OuterMajorTickStyle As New NScaleTickStyle
        Public Property InnerMajorTickStyle As New NScaleTickStyle With {.Visible = False}
        Public Property OuterMinorTickStyle As New NScaleTickStyle With {.Visible = False}
        Public Property InnerMinorTickStyle As New NScaleTickStyle With {.Visible = False}
        Public Property MajorGridStyle As New NScaleGridStyle
        Public Property MinorGridStyle As New NScaleGridStyle
        Public Property StripStyles As New NScaleStripStyleCollection
        Public Property AutoLabels As Boolean = True
    End Class

    ''' <summary>A scale of values with automatic, stepped or custom ticks.</summary>
    Public Class NStandardScaleConfigurator
        Inherits NScaleConfigurator

        Public Property MajorTickMode As MajorTickMode = MajorTickMode.Auto
        Public Property CustomStep As Double
        Public ReadOnly Property CustomMajorTicks As New NList(Of Double)
        Public ReadOnly Property CustomMinorTicks As New NList(Of Double)
        Public Property AutoMinorTicks As Boolean = True
        Public Property MinorTickCount As Integer
        Public Property RoundToTickMin As Boolean
        Public Property RoundToTickMax As Boolean
        Public Property LabelValueFormatter As NValueFormatter = New NNumericValueFormatter()
        Public ReadOnly Property CustomLabels As New NList(Of NCustomValueLabel)
    End Class

    Public Class NLinearScaleConfigurator
        Inherits NStandardScaleConfigurator
    End Class

    Public Class NLogarithmicScaleConfigurator
        Inherits NStandardScaleConfigurator

        Public Property LogarithmBase As Double = 10
    End Class

    ''' <summary>A scale of categories, labelled from its Labels list.</summary>
    Public Class NOrdinalScaleConfigurator
        Inherits NScaleConfigurator

        Public ReadOnly Property Labels As New System.Collections.Specialized.StringCollection
    End Class

    Public MustInherit Class NAxisAnchor
    End Class

    Public Class NDockAxisAnchor
        Inherits NAxisAnchor

        Public Property DockZone As AxisDockZone
        Public Property BeforeSpace As Boolean

        Public Sub New(ByVal dockZone As AxisDockZone, ByVal beforeSpace As Boolean)
            Me.DockZone = dockZone
            Me.BeforeSpace = beforeSpace
        End Sub
    End Class

    Public MustInherit Class NAxisCrossing
        Public Property Axis As NAxis

        Protected Sub New(ByVal axis As NAxis)
            Me.Axis = axis
        End Sub
    End Class

    ''' <summary>Crosses the other axis at one of its values.</summary>
    Public Class NValueAxisCrossing
        Inherits NAxisCrossing

        Public Property Value As Double

        Public Sub New(ByVal axis As NAxis, ByVal value As Double)
            MyBase.New(axis)
            Me.Value = value
        End Sub
    End Class

    ''' <summary>Crosses the other axis at one of its ends, moved by an offset.</summary>
    Public Class NModelAxisCrossing
        Inherits NAxisCrossing

        Public Property Alignment As HorzAlign
        Public Property Offset As NLength

        Public Sub New(ByVal axis As NAxis, ByVal alignment As HorzAlign, ByVal offset As NLength)
            MyBase.New(axis)
            Me.Alignment = alignment
            Me.Offset = offset
        End Sub
    End Class

    Public Class NCrossAxisAnchor
        Inherits NAxisAnchor

        Public Property Orientation As AxisOrientation
        Public ReadOnly Property Crossings As New NList(Of NAxisCrossing)

        Public Sub New()
        End Sub

        Public Sub New(ByVal orientation As AxisOrientation)
            Me.Orientation = orientation
        End Sub
    End Class

    ''' <summary>A line or plane drawn across the chart at one value of an axis.</summary>
    Public Class NAxisConstLine
        Public Property Value As Double
        Public Property Mode As ConstLineMode = ConstLineMode.Line
        Public Property StrokeStyle As New NStrokeStyle
        Public Property FillStyle As NFillStyle = New NColorFillStyle(Color.Transparent)
    End Class

    Public Class NAxis
        Public Property ScaleConfigurator As NScaleConfigurator = New NLinearScaleConfigurator()
        Public Property View As NAxisView
        Public Property ClipMode As AxisClipMode = AxisClipMode.Continue
        Public Property Visible As Boolean = True
        Public Property Anchor As NAxisAnchor
        Public ReadOnly Property ConstLines As New NList(Of NAxisConstLine)
    End Class

    Public Class NAxisCollection
        Inherits NList(Of NAxis)
    End Class

#End Region

#Region "Series"

    Public Class NSeriesLegend
        Public Property Mode As SeriesLegendMode = SeriesLegendMode.Series
        Public Property Order As SeriesLegendOrder = SeriesLegendOrder.Append
        Public Property Format As String = ""
        Public Property TextStyle As New NTextStyle
    End Class

    Public Class NMarkerStyle
        Public Property Visible As Boolean
        Public Property PointShape As PointShape = PointShape.Bar
        Public Property FillStyle As NFillStyle = New NColorFillStyle(Color.Gray)
        Public Property BorderStyle As New NStrokeStyle
    End Class

    Public Class NDataLabelStyle
        Public Property Visible As Boolean = True
        Public Property TextStyle As New NTextStyle
        Public Property ArrowStrokeStyle As New NStrokeStyle
        Public Property VertAlign As VertAlign = VertAlign.Center
        Public Property Format As String = ""
    End Class

    Public Class NChartLabelLayoutSettings
        Public Property MaxLayoutItems As Integer
        Public Property EnableLabelAdjustment As Boolean
    End Class

    ''' <summary>One value with its label and styles, added to a series in one call.</summary>
    Public Class NDataPoint
        Public Property Value As Double
        Public Property Label As String
        Public Property FillStyle As NFillStyle
        Public Property StrokeStyle As NStrokeStyle

        Public Sub New(ByVal value As Double, ByVal label As String, ByVal fillStyle As NFillStyle, ByVal strokeStyle As NStrokeStyle)
            Me.Value = value
            Me.Label = label
            Me.FillStyle = fillStyle
            Me.StrokeStyle = strokeStyle
        End Sub
    End Class

    ''' <summary>A series of values; the styles of single points override the series' own.</summary>
    Public Class NSeries
        Public Property Name As String = ""
        Public Property Visible As Boolean = True
        Public ReadOnly Property Values As New NDataSeriesDouble
        Public ReadOnly Property Labels As New NList(Of String)
        Public ReadOnly Property Legend As New NSeriesLegend
        Public Property DataLabelStyle As New NDataLabelStyle
        Public ReadOnly Property DataLabelStyles As New NIndexedStyles(Of NDataLabelStyle)
        Public Property FillStyle As NFillStyle = New NColorFillStyle(Color.SteelBlue)
        Public Property BorderStyle As New NStrokeStyle
        Public ReadOnly Property FillStyles As New NIndexedStyles(Of NFillStyle)
        Public ReadOnly Property BorderStyles As New NIndexedStyles(Of NStrokeStyle)
        Public ReadOnly Property MarkerStyles As New NIndexedStyles(Of NMarkerStyle)
        Public Property InflateMargins As Boolean
        Public Property HorizontalAxes As Integer() = {CInt(StandardAxis.PrimaryX)}
        Public Property ValueFormatter As NValueFormatter = New NNumericValueFormatter()

        ''' <summary>Appends the point's value and label, and keeps its styles for its index.</summary>
        Public Sub AddDataPoint(ByVal point As NDataPoint)
            Dim index As Integer = Values.Add(point.Value)
            While Labels.Count < index
                Labels.Add("")
            End While
            Labels.Add(point.Label)
            If point.FillStyle IsNot Nothing Then FillStyles(index) = point.FillStyle
            If point.StrokeStyle IsNot Nothing Then BorderStyles(index) = point.StrokeStyle
        End Sub
    End Class

    ''' <summary>A series whose points may take their X from XValues instead of their index.</summary>
    Public Class NXYScatterSeries
        Inherits NSeries

        Public ReadOnly Property XValues As New NDataSeriesDouble
        Public Property UseXValues As Boolean
    End Class

    ''' <summary>A series whose points may also take a depth from ZValues.</summary>
    Public Class NXYZScatterSeries
        Inherits NXYScatterSeries

        Public ReadOnly Property ZValues As New NDataSeriesDouble
        Public Property UseZValues As Boolean
    End Class

    Public Class NPointSeries
        Inherits NXYZScatterSeries

        Public Property PointShape As PointShape = PointShape.Bar
        Public Property Size As NLength = New NLength(2.5F, NRelativeUnit.ParentPercentage)
    End Class

    Public Class NLineSeries
        Inherits NXYZScatterSeries

        Public Property LineSegmentShape As LineSegmentShape = LineSegmentShape.Line
        Public Property LineSize As NLength = New NLength(1)
        Public Property MultiLineMode As MultiLineMode = MultiLineMode.Series
        Public Property DepthPercent As Single = 50
    End Class

    Public Class NBarSeries
        Inherits NXYZScatterSeries

        Public Property BarShape As BarShape = BarShape.Bar
        Public Property MultiBarMode As MultiBarMode = MultiBarMode.Series
        Public Property WidthPercent As Single = 70
        Public Property DepthPercent As Single = 50
        Public Property HasBottomEdge As Boolean = True
        Public Property OriginMode As SeriesOriginMode = SeriesOriginMode.Auto
        Public Property Origin As Double
    End Class

    ''' <summary>A grid of heights: cell (x, z) holds a height and its X and Z positions.</summary>
    Public Class NMeshSurfaceData
        Private _y(,) As Double = New Double(-1, -1) {}
        Private _x(,) As Double = New Double(-1, -1) {}
        Private _z(,) As Double = New Double(-1, -1) {}

        Public ReadOnly Property GridSizeX As Integer
            Get
                Return _y.GetLength(0)
            End Get
        End Property

        Public ReadOnly Property GridSizeZ As Integer
            Get
                Return _y.GetLength(1)
            End Get
        End Property

        Public Sub SetGridSize(ByVal sizeX As Integer, ByVal sizeZ As Integer)
            ReDim _y(sizeX - 1, sizeZ - 1)
            ReDim _x(sizeX - 1, sizeZ - 1)
            ReDim _z(sizeX - 1, sizeZ - 1)
        End Sub

        Public Sub SetValue(ByVal indexX As Integer, ByVal indexZ As Integer, ByVal y As Double, ByVal x As Double, ByVal z As Double)
            _y(indexX, indexZ) = y
            _x(indexX, indexZ) = x
            _z(indexX, indexZ) = z
        End Sub

        Public Function GetValue(ByVal indexX As Integer, ByVal indexZ As Integer) As Double
            Return _y(indexX, indexZ)
        End Function

        Public Function GetX(ByVal indexX As Integer, ByVal indexZ As Integer) As Double
            Return _x(indexX, indexZ)
        End Function

        Public Function GetZ(ByVal indexX As Integer, ByVal indexZ As Integer) As Double
            Return _z(indexX, indexZ)
        End Function
    End Class

    Public Class NMeshSurfaceSeries
        Inherits NSeries

        Public ReadOnly Property Data As New NMeshSurfaceData
        Public Property FrameMode As SurfaceFrameMode = SurfaceFrameMode.Mesh
        Public Property FillMode As SurfaceFillMode = SurfaceFillMode.Zone
        Public Property ShadingMode As ShadingMode = ShadingMode.Flat
        Public Property FrameStrokeStyle As New NStrokeStyle
        Public Property DrawFlat As Boolean
    End Class

    Public Class NSeriesCollection
        Inherits NList(Of NSeries)

        ''' <summary>Makes a new series of the given type, adds it and hands it back.</summary>
        Public Overloads Function Add(ByVal type As SeriesType) As NSeries
            Dim series As NSeries
            Select Case type
                Case SeriesType.Bar
                    series = New NBarSeries()
                Case SeriesType.Line
                    series = New NLineSeries()
                Case SeriesType.MeshSurface
                    series = New NMeshSurfaceSeries()
                Case Else
                    series = New NPointSeries()
            End Select
            MyBase.Add(series)
            Return series
        End Function
    End Class

#End Region

#Region "Chart"

    Public Class NChartWall
        Public Property WallType As ChartWallType
        Public Property VisibilityMode As WallVisibilityMode = WallVisibilityMode.Auto
        Public Property BorderStyle As New NStrokeStyle
        Public Property FillStyle As NFillStyle = New NColorFillStyle(Color.White)
        Public Property Width As Single = 1

        Public Sub New(ByVal wallType As ChartWallType)
            Me.WallType = wallType
        End Sub
    End Class

    ''' <summary>A chart: its series drawn against its five axes, inside its walls.</summary>
    Public Class NChart
        Inherits NPanel

        Public ReadOnly Property Series As New NSeriesCollection
        Public ReadOnly Property Axes As New NAxisCollection
        Public ReadOnly Property Walls As New NList(Of NChartWall)
        Public Property LightModel As New NLightModel
        Public Property Projection As New NProjection
        Public Property Enable3D As Boolean
        Public Property Width As Single = 50
        Public Property Height As Single = 50
        Public Property Depth As Single = 50
        Public Property BoundsMode As BoundsMode = BoundsMode.None
        Public Property BackgroundFillStyle As NFillStyle = New NColorFillStyle(Color.Transparent)
        Public Property LabelLayout As New NChartLabelLayoutSettings

        Public Sub New()
            DockMode = PanelDockMode.Fill
            For index As Integer = 0 To 4
                Axes.Add(New NAxis())
            Next
            For Each wall As ChartWallType In [Enum].GetValues(GetType(ChartWallType))
                Walls.Add(New NChartWall(wall))
            Next
        End Sub

        Public Function Axis(ByVal standardAxis As StandardAxis) As NAxis
            Return Axes(CInt(standardAxis))
        End Function

        Public Function Wall(ByVal wallType As ChartWallType) As NChartWall
            Return Walls(CInt(wallType))
        End Function
    End Class

    Public Class NChartCollection
        Inherits NList(Of NChart)
    End Class

#End Region

End Namespace
