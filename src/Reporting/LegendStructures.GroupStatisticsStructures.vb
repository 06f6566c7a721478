' Declares value-type records made only of public fields, and no methods act on them here. The
' records hold page and typography settings, label line ranges, point and bound sets, paragraph
' measurements, and per-line, glyph and span arrays. Because they are structures, assigning one
' copies its fields. Array fields are copied as references, so a copy shares its arrays with the
' original.
Namespace Reporting
Partial Module LegendStructures


    ''' <summary>
    ''' A freshly declared GroupAccumulator has every number at zero and every flag at False. So a
    ''' zero ScaleFactor, Zoom or DpiX is exactly what an unset instance carries.
    ''' </summary>
    Public Structure GroupAccumulator
        Public PageWidth As Double
        Public PageHeight As Double
        Public MarginLeft As Double
        Public MarginTop As Double
        Public MarginRight As Double
        Public MarginBottom As Double
        Public HeaderHeight As Double
        Public FooterHeight As Double
        Public GutterWidth As Double
        Public LineSpacing As Double
        Public ParagraphSpacing As Double
        Public IndentWidth As Double
        Public IsLandscape As Boolean
        Public ShowGridLines As Boolean
        Public ScaleFactor As Double
        Public Zoom As Double
        Public ColumnCount As Integer
        Public PageCount As Integer
        Public StartPage As Integer
        Public TabStopWidth As Double
        Public BaselineOffset As Double
        Public KerningAmount As Double
        Public CharSpacing As Double
        Public WordSpacing As Double
        Public TextScale As Double
        Public LeadingValue As Double
        Public HyphenWidth As Double
        Public SpaceBefore As Double
        Public SpaceAfter As Double
        Public OffsetX As Double
        Public OffsetY As Double
        Public RotationAngle As Double
        Public SkewAngle As Double
        Public DpiX As Double
        Public DpiY As Double
        Public Brightness As Double
        Public Contrast As Double
        Public Opacity As Double
        Public StrokeWidth As Double
        Public DashLength As Double
        Public GapLength As Double
        Public ClipInset As Double
        Public ClipRadius As Double
        Public Tolerance As Double
        Public MinScale As Double
        Public MaxScale As Double
        Public Threshold As Double
        Public IsDirty As Boolean
    End Structure

    ''' <summary>
    ''' Pairs a line index and an offset range with run and flag counts, plus records for the first
    ''' and last lines.
    ''' </summary>
    Public Structure LabelLayout
        Public LineIndex As Integer
        Public StartOffset As Integer
        Public EndOffset As Integer
        Public RunCount As Integer
        Public BlockFlags As Integer
        Public FirstLine As TextLineStructure
        Public LastLine As TextLineStructure
    End Structure

    ''' <summary>
    ''' Holds three points, six bound values and an edge count, and nothing in these declarations
    ''' ties EdgeCount to the points.
    ''' </summary>
    Public Structure GroupQuantiles
        Public OriginPoint As PointApiType
        Public EndPoint As PointApiType
        Public ControlPoint As PointApiType
        Public Left3 As Doubletype
        Public Top3 As Doubletype
        Public Right2 As Doubletype
        Public Bottom3 As Doubletype
        Public Width3 As Doubletype
        Public Height2 As Doubletype
        Public EdgeCount As Integer
    End Structure

    ''' <summary>
    ''' The array fields start as Nothing. Copying a GroupStatistics copies the array references, so
    ''' both copies read and write the same WordWidths, CharPositions, CharWidths and Ascents.
    ''' </summary>
    Public Structure GroupStatistics
        Public ParagraphIndex As Integer
        Public WordWidths() As Double
        Public Text2 As String
        Public LineWidth2 As Double
        ''' <summary>
        ''' WordCount is stored apart from WordWidths, and no code here keeps it equal to that
        ''' array's length.
        ''' </summary>
        Public WordCount As Integer
        Public SpaceWidth As Double
        Public TrackingWidth As Double
        Public MaxWidth As Double
        Public CharPositions() As Double
        Public CharWidths() As Double
        Public Ascents() As Double
        Public ParagraphMinScale As Double
        Public ParagraphMaxScale As Double
        Public TotalHeight As Double
    End Structure

    ''' <summary>
    ''' LineCount, GlyphCount and SpanCount sit beside their arrays, but these declarations neither
    ''' size the arrays nor check them against those counts.
    ''' </summary>
    Public Structure CurveData
        Public LineCount As Integer
        Public LineWidths() As Double
        Public LineStarts() As Integer
        Public LineTexts() As String
        Public LineEnds() As Integer
        Public LineHeights() As Double
        Public LineBaselines() As Double
        Public GlyphCount As Integer
        Public GlyphIndices() As Integer
        Public GlyphAdvances() As Double
        Public GlyphOffsets() As Double
        Public GlyphFlags() As Integer
        Public SpanCount As Integer
        Public SpanWidths() As Double
        Public SpanStarts() As Integer
        Public SpanHeights() As Double
        Public ClusterWidths() As Double
        Public ClusterX() As Double
        Public ClusterY() As Double
    End Structure
    ''' <summary>
    ''' Pairs a frame count with a CurveEntry array and an index array, and both arrays are Nothing
    ''' on a fresh instance.
    ''' </summary>
    Public Structure CurveHolder
        Public FrameCount As Integer
        Public Runs() As CurveEntry
        Public RunIndices() As Integer
    End Structure
End Module
End Namespace
