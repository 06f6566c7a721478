' Stand-in for the Nevron chart library's shared parts (namespaces Nevron, Nevron.Dom and
' Nevron.GraphicsCore): alignments, value formatters, lengths and sizes, fill, stroke, text and
' frame styles, the 3D projection and the light model. Written from the project's calls only; it
' keeps what the code sets and hands it back, and the chart control paints from it plainly.

Namespace Nevron

    Public Enum HorzAlign
        Left
        Center
        Right
    End Enum

    Public Enum VertAlign
        Top
        Center
        Bottom
    End Enum

    ''' <summary>Built-in date and time patterns of a date-time value formatter.</summary>
    Public Enum DateTimeValueFormat
        [Date]
        Time
        DateTime
    End Enum

End Namespace

Namespace Nevron.Dom

    ''' <summary>Turns an axis or series value into the text drawn for it.</summary>
    Public MustInherit Class NValueFormatter
        Public Property FormatString As String = ""

        Public MustOverride Function FormatValue(ByVal value As Object) As String
    End Class

    Public Class NNumericValueFormatter
        Inherits NValueFormatter

        Public Sub New()
        End Sub

        Public Sub New(ByVal format As String)
            FormatString = format
        End Sub

        Public Overrides Function FormatValue(ByVal value As Object) As String
            Dim number As Double = Convert.ToDouble(value)
            If FormatString = "" Then Return number.ToString()
            Return Format(number, FormatString)
        End Function
    End Class

    Public Class NDateTimeValueFormatter
        Inherits NValueFormatter

        Public Property DateTimeFormat As DateTimeValueFormat = DateTimeValueFormat.Date

        Public Sub New()
        End Sub

        Public Sub New(ByVal format As String)
            FormatString = format
        End Sub

        Public Sub New(ByVal format As DateTimeValueFormat)
            DateTimeFormat = format
        End Sub

        ''' <summary>Numbers are taken as OLE automation dates, as the data window stores them.</summary>
        Public Overrides Function FormatValue(ByVal value As Object) As String
            Dim moment As Date
            If TypeOf value Is Date Then
                moment = CDate(value)
            Else
                moment = Date.FromOADate(Convert.ToDouble(value))
            End If
            If FormatString <> "" Then Return Format(moment, FormatString)
            Select Case DateTimeFormat
                Case DateTimeValueFormat.Time
                    Return moment.ToShortTimeString()
                Case DateTimeValueFormat.DateTime
                    Return moment.ToString()
                Case Else
                    Return moment.ToShortDateString()
            End Select
        End Function
    End Class

End Namespace

Namespace Nevron.GraphicsCore

    Public Enum NGraphicsUnit
        Pixel
        Point
    End Enum

    Public Enum NRelativeUnit
        ParentPercentage
    End Enum

    ''' <summary>A length in pixels, points or percent of the parent.</summary>
    Public Structure NLength
        Public Value As Single
        Public Unit As NGraphicsUnit
        Public IsRelative As Boolean

        Public Sub New(ByVal value As Single)
            Me.Value = value
            Me.Unit = NGraphicsUnit.Point
        End Sub

        Public Sub New(ByVal value As Single, ByVal unit As NGraphicsUnit)
            Me.Value = value
            Me.Unit = unit
        End Sub

        Public Sub New(ByVal value As Single, ByVal unit As NRelativeUnit)
            Me.Value = value
            IsRelative = True
        End Sub

        ''' <summary>The length in pixels at 96 per inch; a relative length takes its share of parentSize.</summary>
        Public Function ToPixels(Optional ByVal parentSize As Single = 0) As Single
            If IsRelative Then Return Value * parentSize / 100.0F
            If Unit = NGraphicsUnit.Pixel Then Return Value
            Return Value * 96.0F / 72.0F
        End Function
    End Structure

    Public Structure NSizeL
        Public Width As NLength
        Public Height As NLength

        Public Sub New(ByVal width As NLength, ByVal height As NLength)
            Me.Width = width
            Me.Height = height
        End Sub
    End Structure

    Public Structure NPointL
        Public X As NLength
        Public Y As NLength

        Public Sub New(ByVal x As NLength, ByVal y As NLength)
            Me.X = x
            Me.Y = y
        End Sub
    End Structure

    Public Structure NMarginsL
        Public Left As NLength
        Public Top As NLength
        Public Right As NLength
        Public Bottom As NLength

        Public Sub New(ByVal left As NLength, ByVal top As NLength, ByVal right As NLength, ByVal bottom As NLength)
            Me.Left = left
            Me.Top = top
            Me.Right = right
            Me.Bottom = bottom
        End Sub
    End Structure

    ''' <summary>An image size in pixels.</summary>
    Public Structure NSize
        Public Width As Integer
        Public Height As Integer

        Public Sub New(ByVal width As Integer, ByVal height As Integer)
            Me.Width = width
            Me.Height = height
        End Sub
    End Structure

    ''' <summary>An image resolution in dots per inch.</summary>
    Public Structure NResolution
        Public DpiX As Single
        Public DpiY As Single

        Public Sub New(ByVal dpiX As Single, ByVal dpiY As Single)
            Me.DpiX = dpiX
            Me.DpiY = dpiY
        End Sub
    End Structure

    ''' <summary>The file format an exported chart picture is written in.</summary>
    Public Interface INImageFormat
        ReadOnly Property Format As System.Drawing.Imaging.ImageFormat
    End Interface

    Public Class NPngImageFormat
        Implements INImageFormat

        Public ReadOnly Property Format As System.Drawing.Imaging.ImageFormat Implements INImageFormat.Format
            Get
                Return System.Drawing.Imaging.ImageFormat.Png
            End Get
        End Property
    End Class

    Public Enum LinePattern
        Solid
        Dot
        Dash
        DashDot
        DashDotDot
    End Enum

    Public Enum FrameBevelStyle
        None
        Raised
        Lowered
    End Enum

    Public Enum ShadingMode
        Flat
        Smooth
    End Enum

    ''' <summary>Any fill; the chart control paints it with its plain color.</summary>
    Public MustInherit Class NFillStyle
        Public Property TransparencyPercent As Integer

        Public Sub SetTransparencyPercent(ByVal percent As Integer)
            TransparencyPercent = Math.Max(0, Math.Min(100, percent))
        End Sub

        Public MustOverride ReadOnly Property BaseColor As Color

        ''' <summary>The color with the transparency applied to its alpha channel.</summary>
        Public Function GetColor() As Color
            Dim c As Color = BaseColor
            Return Color.FromArgb(CInt(c.A * (100 - TransparencyPercent) / 100), c)
        End Function
    End Class

    Public Class NColorFillStyle
        Inherits NFillStyle

        Public Property Color As Color

        Public Sub New()
            Color = Color.White
        End Sub

        Public Sub New(ByVal color As Color)
            Me.Color = color
        End Sub

        Public Overrides ReadOnly Property BaseColor As Color
            Get
                Return Color
            End Get
        End Property
    End Class

    Public Class NStrokeStyle
        Public Property Width As NLength = New NLength(1, NGraphicsUnit.Pixel)
        Public Property Color As Color = Color.Black
        Public Property Pattern As LinePattern = LinePattern.Solid
        Public Property PatternStart As Integer
        Public Property Factor As Integer = 1

        Public Sub New()
        End Sub

        Public Sub New(ByVal width As NLength, ByVal color As Color, ByVal pattern As LinePattern, ByVal patternStart As Integer, ByVal factor As Integer)
            Me.Width = width
            Me.Color = color
            Me.Pattern = pattern
            Me.PatternStart = patternStart
            Me.Factor = factor
        End Sub

        ''' <summary>A pen for this stroke, or Nothing when it has no width or is fully transparent.</summary>
        Public Function CreatePen() As Pen
            Dim w As Single = Width.ToPixels()
            If w <= 0 OrElse Color.A = 0 Then Return Nothing
            Dim p As New Pen(Color, w)
            Select Case Pattern
                Case LinePattern.Dot
                    p.DashStyle = Drawing2D.DashStyle.Dot
                Case LinePattern.Dash
                    p.DashStyle = Drawing2D.DashStyle.Dash
                Case LinePattern.DashDot
                    p.DashStyle = Drawing2D.DashStyle.DashDot
                Case LinePattern.DashDotDot
                    p.DashStyle = Drawing2D.DashStyle.DashDotDot
            End Select
            Return p
        End Function
    End Class

    Public Class NFontStyle
        Public Property Name As String = "Arial"
        Public Property EmSize As Single = 9
        Public Property Style As FontStyle = FontStyle.Regular

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal emSize As Single, ByVal style As FontStyle)
            If name <> "" Then Me.Name = name
            If emSize > 0 Then Me.EmSize = emSize
            Me.Style = style
        End Sub

        Public Function CreateFont() As Font
            Try
                Return New Font(Name, EmSize, Style, GraphicsUnit.Point)
            Catch ex As ArgumentException
                Return New Font(FontFamily.GenericSansSerif, EmSize, Style, GraphicsUnit.Point)
            End Try
        End Function
    End Class

    Public Class NStandardFrameStyle
        Public Property InnerBevelStyle As FrameBevelStyle
        Public Property OuterBevelStyle As FrameBevelStyle
        Public Property InnerBorderColor As Color = Color.Black
        Public Property OuterBorderColor As Color = Color.Black
        Public Property InnerBorderWidth As NLength
        Public Property OuterBorderWidth As NLength
    End Class

    Public Class NBackplaneStyle
        Public Property Visible As Boolean
        Public Property FillStyle As NFillStyle = New NColorFillStyle(Color.White)
        Public Property StandardFrameStyle As NStandardFrameStyle = New NStandardFrameStyle()
    End Class

    Public Class NStringFormatStyle
        Public Property HorzAlign As HorzAlign = HorzAlign.Center
        Public Property VertAlign As VertAlign = VertAlign.Center
    End Class

    Public Class NTextStyle
        Public Property FillStyle As NFillStyle = New NColorFillStyle(Color.Black)
        Public Property FontStyle As NFontStyle = New NFontStyle()
        Public Property BackplaneStyle As NBackplaneStyle = New NBackplaneStyle()
        Public Property StringFormatStyle As NStringFormatStyle = New NStringFormatStyle()
        ''' <summary>Rotation of the text in degrees.</summary>
        Public Property Orientation As Single
    End Class

    ''' <summary>The frame and fill around the whole chart control.</summary>
    Public Class NBackgroundStyle
        Public Property FillStyle As NFillStyle = New NColorFillStyle(Color.White)
        Public Property FrameStyle As NStandardFrameStyle = New NStandardFrameStyle()
    End Class

    Public Enum PredefinedProjection
        Orthogonal
        Perspective
        PerspectiveTilted
    End Enum

    ''' <summary>The 3D view of a chart; angles are in degrees.</summary>
    Public Class NProjection
        Public Property Kind As PredefinedProjection = PredefinedProjection.Orthogonal
        Public Property Rotation As Single
        Public Property Elevation As Single
        Public Property ViewerRotation As Single
        Public Property PerspectiveAngle As Single
        Public Property Zoom As Single = 100

        Public Sub SetPredefinedProjection(ByVal projection As PredefinedProjection)
            Kind = projection
        End Sub
    End Class

    Public Enum PredefinedLightModel
        None
        ShinyCameraLight
        SoftCameraLight
        GlitterLeft
        GlitterTopLeft
        GlitterTop
        GlitterTopRight
        GlitterRight
        MetallicLustre
        NorthernLights
        SoftFrontal
        SoftTopLeft
        SoftTopRight
        ShinyTopLeft
        ShinyTopRight
    End Enum

    Public Class NLightModel
        Public Property PredefinedModel As PredefinedLightModel
        Public Property GlobalAmbientLight As Color = Color.White

        Public Sub SetPredefinedLightModel(ByVal model As PredefinedLightModel)
            PredefinedModel = model
        End Sub
    End Class

End Namespace
