Namespace Reporting
''' <summary>
''' Geometry helpers for the plots: sine and cosine of angles in degrees, range tests for axis
''' values, tick lengths, arrowhead (line cap) sizes and the pen set up from a line style.
''' </summary>
Module GeometryMath

    ''' <summary>
    ''' Size of the cap at one end of a line, in multiples of the line width. LCType is the arrow
    ''' type of that end (0 for none).
    ''' </summary>
    Public Structure PenCapAdjStructure
        Implements ICloneable
        Public LCType As Integer
        Public CapWidth As Single
        Public CapLength As Single

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Return Me
        End Function
    End Structure

    ''' <summary>Sine of an angle given in degrees.</summary>
    Public Function Sine(ByVal degrees As Double) As Double
        Return System.Math.Sin(degrees * System.Math.PI / 180.0#)
    End Function

    ''' <summary>Cosine of an angle given in degrees.</summary>
    Public Function Cosine(ByVal degrees As Double) As Double
        Return System.Math.Cos(degrees * System.Math.PI / 180.0#)
    End Function

    ''' <summary>The length a tick mark takes, 0 when the tick mark is switched off.</summary>
    Public Function GetTickLength(ByVal tick As LegendStructures.TickmarkStructure) As Integer
        If tick.Active = 0 Then Return 0
        Return tick.Length
    End Function

    ''' <summary>normalValue for purpose 0, otherValue for purpose 1 (the enlarged symbol).</summary>
    Public Function ScaleForPurpose(ByVal purpose As Integer, ByVal normalValue As Single, ByVal otherValue As Single) As Single
        If purpose = 1 Then Return otherValue
        Return normalValue
    End Function

#Region "Range tests"

    ''' <summary>True when value lies between the two limits, ends included, in either order.</summary>
    Public Function IsInRange(ByVal value As Double, ByVal limit1 As Double, ByVal limit2 As Double) As Boolean
        If Double.IsNaN(value) Then Return False
        Return value >= System.Math.Min(limit1, limit2) AndAlso value <= System.Math.Max(limit1, limit2)
    End Function

    Public Function InRange(ByVal value As Double, ByVal limit1 As Double, ByVal limit2 As Double) As Boolean
        Return IsInRange(value, limit1, limit2)
    End Function

    Public Function InInterval(ByVal value As Double, ByVal limit1 As Double, ByVal limit2 As Double) As Boolean
        Return IsInRange(value, limit1, limit2)
    End Function

    Public Function IsBetween(ByVal value As Double, ByVal limit1 As Double, ByVal limit2 As Double) As Boolean
        Return IsInRange(value, limit1, limit2)
    End Function

    Public Function IsVis(ByVal value As Double, ByVal limit1 As Double, ByVal limit2 As Double) As Boolean
        Return IsInRange(value, limit1, limit2)
    End Function

    Public Function InMinMaxNaN(ByVal value As Double, ByVal limit1 As Double, ByVal limit2 As Double) As Boolean
        Return IsInRange(value, limit1, limit2)
    End Function

    Public Function InBetweenEq(ByVal value As Double, ByVal limit1 As Double, ByVal limit2 As Double) As Boolean
        Return IsInRange(value, limit1, limit2)
    End Function

    Public Function WithinLimits(ByVal value As Double, ByVal limit1 As Double, ByVal limit2 As Double) As Boolean
        Return IsInRange(value, limit1, limit2)
    End Function

    Public Function InFence(ByVal value As Double, ByVal limit1 As Double, ByVal limit2 As Double) As Boolean
        Return IsInRange(value, limit1, limit2)
    End Function

    Public Function IsWithinRange(ByVal value As Double, ByVal limit1 As Double, ByVal limit2 As Double) As Boolean
        Return IsInRange(value, limit1, limit2)
    End Function

#End Region

#Region "Line caps"

    ''' <summary>
    ''' Sets cap to the size of the arrowhead of the given arrow type (0 is no arrowhead): the
    ''' arrowhead of a pen is about three line widths across and three long, a round or square
    ''' cap one width across and half a width long.
    ''' </summary>
    Public Sub GetPenCapAdj(ByVal arrowType As Integer, ByRef cap As PenCapAdjStructure, ByVal lineWidth As Integer)
        cap.LCType = arrowType
        Select Case arrowType
            Case 0
                cap.CapWidth = 0
                cap.CapLength = 0
            Case 1, 2
                cap.CapWidth = 3
                cap.CapLength = 3
            Case Else
                cap.CapWidth = 1
                cap.CapLength = 0.5
        End Select
    End Sub

    Public Sub PCType1(ByVal arrowType As Integer, ByRef cap As PenCapAdjStructure, ByVal lineWidth As Integer)
        GetPenCapAdj(arrowType, cap, lineWidth)
    End Sub

    Public Function PenWidthBase(ByVal capType As Integer, ByVal lineWidth As Single) As Single
        Return ThicknessAdj(capType, lineWidth)
    End Function

    ''' <summary>The pixels one cap unit takes: the line width, at least 1.</summary>
    Public Function ThicknessAdj(ByVal capType As Integer, ByVal lineWidth As Single) As Single
        Return System.Math.Max(lineWidth, 1.0!)
    End Function

    ''' <summary>The padding behind the start (the begin cap) and the total added along the line.</summary>
    Public Sub GetCapAdjustments(ByVal beginLength As Single, ByVal endLength As Single, ByRef backAdjust As Single, ByRef frontAdjust As Single)
        backAdjust = beginLength
        frontAdjust = beginLength + endLength
    End Sub

    ''' <summary>
    ''' The box around a diagonal line from (x1, y1) to (x2, y2), widened by its caps and half its
    ''' thickness on each side.
    ''' </summary>
    Public Sub GetDiagonalBounds(ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single, ByVal lineWidth As Single,
                                 ByVal cap1 As PenCapAdjStructure, ByVal cap2 As PenCapAdjStructure,
                                 ByRef left As Single, ByRef right As Single, ByRef top As Single, ByRef bottom As Single)
        Dim unit As Single = ThicknessAdj(0, lineWidth)
        Dim pad As Single = (System.Math.Max(System.Math.Max(cap1.CapWidth, cap2.CapWidth), System.Math.Max(cap1.CapLength, cap2.CapLength)) + 0.5!) * unit
        left = System.Math.Min(x1, x2) - pad
        right = System.Math.Max(x1, x2) + pad
        top = System.Math.Min(y1, y2) - pad
        bottom = System.Math.Max(y1, y2) + pad
    End Sub

#End Region

#Region "Pens"

    ''' <summary>
    ''' Sets up pen for the current line of lineGroups: its colour and transparency, width, dash
    ''' pattern and arrowheads. points and symbols are the line's end points and symbols, which the
    ''' caller draws.
    ''' </summary>
    Public Sub ApplyLineStyle(ByVal styleType As Integer, ByVal lineGroups As LegendStructures.LineGroupsStructure, ByVal points As Object, ByRef pen As Pen, Optional ByVal symbols As Object = Nothing)
        If pen Is Nothing Then pen = New Pen(Color.Black)
        If lineGroups.Group Is Nothing OrElse lineGroups.Group.Length = 0 Then Exit Sub
        Dim index As Integer = System.Math.Max(0, System.Math.Min(lineGroups.Grp, lineGroups.Group.Length - 1))
        PenFromLine(lineGroups.Group(index), pen)
    End Sub

    Public Sub ApplyLineStyleWithSymbol(ByVal styleType As Integer, ByVal lineGroups As LegendStructures.LineGroupsStructure, ByVal points As Object, ByRef pen As Pen, ByVal symbols As Object)
        ApplyLineStyle(styleType, lineGroups, points, pen, symbols)
    End Sub

    Public Sub ApplySymbolLineStyle(ByVal styleType As Integer, ByVal lineGroups As LegendStructures.LineGroupsStructure, ByVal points As Object, ByRef pen As Pen, ByVal symbols As Object)
        ApplyLineStyle(styleType, lineGroups, points, pen, symbols)
    End Sub

    Public Sub SetLinePen(ByVal styleType As Integer, ByVal lineGroups As LegendStructures.LineGroupsStructure, ByVal points As Object, ByRef pen As Pen, ByVal symbols As Object)
        ApplyLineStyle(styleType, lineGroups, points, pen, symbols)
    End Sub

    Public Sub DrawLinePartially(ByVal styleType As Integer, ByVal lineGroups As LegendStructures.LineGroupsStructure, ByVal points As Object, ByRef pen As Pen, ByVal symbols As Object)
        ApplyLineStyle(styleType, lineGroups, points, pen, symbols)
    End Sub

    ''' <summary>Sets up pen from one line: colour with its transparency, width, dashes and arrowheads.</summary>
    Private Sub PenFromLine(ByVal line As LegendStructures.LineStructure, ByRef pen As Pen)
        If pen Is Nothing Then pen = New Pen(Color.Black)
        Dim alpha As Integer = System.Math.Max(0, System.Math.Min(255, CInt(255 - line.Transparency * 2.55)))
        pen.Color = Color.FromArgb(alpha, line.Fill.SolidColor)
        pen.Width = System.Math.Max(1, line.Style.Width)
        Dim dashes() As Single = line.Style.Pattern.DashArray
        If dashes IsNot Nothing AndAlso dashes.Length > 1 AndAlso Array.TrueForAll(dashes, Function(d) d > 0) Then
            pen.DashPattern = dashes
        Else
            pen.DashStyle = Drawing2D.DashStyle.Solid
        End If
        pen.StartCap = If(line.Style.BeginArrow = 0, Drawing2D.LineCap.Flat, Drawing2D.LineCap.ArrowAnchor)
        pen.EndCap = If(line.Style.EndArrow = 0, Drawing2D.LineCap.Flat, Drawing2D.LineCap.ArrowAnchor)
    End Sub

#End Region

End Module
End Namespace
