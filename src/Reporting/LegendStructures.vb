' Defines serializable structures for a chart's active line, axis, bar and plot-point settings,
' and copies them through Clone methods. ActiveLineStructure, AxisParmsType and Bar0Type can also
' be flattened to delimited text and rebuilt from it. Each Serialize joins its fields in a fixed
' order with a separator taken from GlobalSettings. The matching Load or LoadFromString splits on
' that same separator and reads the pieces back from list(1) in the same order, so the two field
' lists must stay in step. If the split gives too few pieces, the loader resets to defaults and
' parses nested members from StringTable.ReadString(50523) instead. Each nested member's own
' Serialize output is written as a single field of the outer string, so that output must not
' contain the outer separator.
Namespace Reporting
Partial Module LegendStructures

    <Serializable()>
    Partial Structure ActiveLineStructure : Implements ICloneable
        Public Version As Int32
        Public Active As Int32
        Public Line As LineGroupsStructure
        Public LineAddEnds As LineAddEndsType
        ''' <summary>
        ''' These are kept as raw text: Load copies them from the pieces without parsing, and
        ''' Serialize writes them back unchanged.
        ''' </summary>
        Public X12, X22, Y12, Y22 As String
        '
        Friend Sub Load(ByVal d As String)
            '
            '  Read ActiveLineStructure from a string carrier
            '
            Dim count, i As Int32
            ' Seed array for SplitByString; after the split, fields are read from list(1) onward
            ' and list(0) is never read here.
            Dim list As String() = {StringTable.ReadString(2962)}
            '
            count = SeriesModule.SplitByString(d, GlobalSettings.LocalizedTextSix, list)
            '
            If (count <= 7) Then
                ' Taken when count is 7 or less; the full path below reads list(1) through
                ' list(8), matching the 8 fields Serialize writes, so any shorter record resets
                ' the whole structure instead.
                Version = 0
                Active = 0
                Line.Parse(StringTable.ReadString(50523))
                X12 = ""
                X22 = ""
                Y12 = ""
                Y22 = ""
                ' Only LineAddEnds.Active is reset here; the other LineAddEnds fields keep
                ' whatever values they already had.
                LineAddEnds.Active = 0
                Exit Sub
            End If
            '
            i = 0
            '
            i = i + 1
            ' Fields are read in exactly the order Serialize writes them, so adding or moving a
            ' field on one side only shifts every later field; for example, text "2", separator,
            ' "1", ... gives Version 2 from list(1) and Active 1 from list(2).
            Version = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Active = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            ' Line and LineAddEnds parse their own nested text, which Serialize wrote as one field
            ' each.
            Line.Parse(list(i))
            i = i + 1
            LineAddEnds.Deserialize(list(i))
            i = i + 1
            X12 = list(i)
            i = i + 1
            X22 = list(i)
            i = i + 1
            Y12 = list(i)
            i = i + 1
            Y22 = list(i)
        End Sub ' Load
        Friend Function Serialize() As String
            ' This must be the same separator Load splits on, or the round trip breaks.
            Dim c As String = GlobalSettings.LocalizedTextSix
            '
            '  Write ActiveLineStructure to a string carrier
            '
            Dim d As String
            '
            d = Version.ToString
            d = d & c & Active.ToString
            ' Nested output is embedded whole; if it contained LocalizedTextSix, Load would split
            ' it apart and misread every later field.
            d = d & c & Line.Serialize
            d = d & c & LineAddEnds.Serialize
            d = d & c & X12
            d = d & c & X22
            d = d & c & Y12
            d = d & c & Y22
            Return d
        End Function ' Serialize
        '
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' A structure copies by value, but Line and LineAddEnds go through their own Clone
            ' rather than plain assignment, which would copy any array fields inside them by
            ' reference.
            Dim buf As New ActiveLineStructure
            '
            buf.Version = Version
            buf.Active = Active
            buf.Line = Line.Clone
            buf.LineAddEnds = LineAddEnds.Clone
            buf.X12 = X12
            buf.X22 = X22
            buf.Y12 = Y12
            buf.Y22 = Y22
            Return buf
        End Function
        '
        Friend Sub Configure(ByVal i_1 As Int32, _
                             ByVal ngrp As Int32, _
                             ByVal j As Int32, _
                             ByVal k As Int32, _
                             ByVal m As Int32, _
                             ByVal n As Int32, _
                             ByVal p As Int32, _
                             ByVal q As System.Drawing.Color, _
                             ByVal xx1 As String, _
                             ByVal xx2 As String, _
                             ByVal yy1 As String, _
                             ByVal yy2 As String)
            ' Rebuilds the line from scratch: i_1 becomes Active, xx1 to yy2 the coordinate text,
            ' j the display orientation, and k, m, n, p, q the style of group 0 through SetStyle.
            Line.Version = 0
            LineAddEnds.SetActive(0)
            Active = i_1
            X12 = xx1
            X22 = xx2
            Y12 = yy1
            Y22 = yy2
            Line.Grp = 0
            Line.DisplayOrientation = j
            ' An ngrp of 100 gives 100 extra groups and an ngrp of 1 gives none; any other value
            ' leaves NumGroups as it was, so the ReDim below reuses the old count.
            Select Case ngrp
                Case 100
                    Line.NumGroups = 100
                Case 1
                    Line.NumGroups = 0
            End Select
            ' ReDim without Preserve discards the existing groups and allocates indices 0 to
            ' NumGroups, for example 101 entries when ngrp is 100.
            ReDim Line.Group(Line.NumGroups)
            Line.Group(0).SetStyle(k, m, n, p, q)
            If Line.NumGroups > 0 Then
                ' Groups 1 to NumGroups take their Fill and Style from group 0 through Clone
                ' rather than plain assignment, and copy its Transparency value.
                For i As Int32 = 1 To Line.NumGroups
                    Line.Group(i).Fill = Line.Group(0).Fill.Clone
                    Line.Group(i).Style = Line.Group(0).Style.Clone
                    Line.Group(i).Transparency = Line.Group(0).Transparency
                Next
            End If
        End Sub ' Configure
    End Structure ' ActiveLineStructure

    <Serializable()>
    Structure AxisParmsType : Implements ICloneable
        ''' <summary>
        ''' Serialize and LoadFromString carry only 31 of these fields; Intercept, IsProbPlot,
        ''' ProbDistribution, ProbLogGamma, Slope, LogBaseIdOpposite, ScaleOpposite, TickInfo, AX0
        ''' to AY1, ADirection, Orientation and DisplayIndexes are copied by Clone but not by a
        ''' string round trip.
        ''' </summary>
        Public Version As Int32
        Public Active As Int32
        Public Begin As Int32
        Public Color As Int32
        Public CrossesAxis As String
        Public DataBar As Bar0Type
        Public DataTick As DataTickmarkStructure
        Public DataTickLength As Int32
        Public EndPt As Int32
        Public GridMajor As GridParmsType
        Public GridMinor As GridParmsType
        Public Intercept As Double
        Public IsProbPlot As Int32
        Public Label As TextLineStructure
        Public Level1 As Int32
        Public Level2 As Int32
        Public Line As LineGroupsStructure
        Public LineAddEnds As LineAddEndsType
        Public LogBaseId As Int32
        Public LogBaseIdOpposite As Int32
        Public LogFormat As Int32
        Public LogScaleActive As Int32
        Public Maximum As Double
        Public Minimum As Double
        Public PositionLabel As Int32
        Public ProbScale As Int32
        Public ProbDistribution As Int32
        Public ProbShape As Double
        Public ProbLogGamma As Double
        Public Ref As RefStructure
        Public RotationLabel As Int32
        Public Scale As Int32
        Public ScaleOpposite As Int32
        Public Slope As Double
        Public TickInfo As TickInfoStructure
        Public TickMajor, TickMinor As TickmarkStructure
        Public WhichAxis As Int32
        Public Width As Int32
        Public AX0, AX1, AY0, AY1 As Int32
        Public ADirection As Integer
        Public Orientation As Int32
        Public DisplayIndexes As Boolean
        '
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' Every declared field is copied; nested structures go through their own Clone, and
            ' the rest are plain value or string copies.
            Dim buf As New AxisParmsType
            buf.Version = Version
            buf.Active = Active
            buf.Begin = Begin
            buf.Color = Color
            buf.CrossesAxis = CrossesAxis
            buf.DataBar = DataBar.Clone '     As Bar0Type
            buf.DataTick = DataTick.Clone '     As DataTickmarkStructure
            buf.DataTickLength = DataTickLength
            buf.EndPt = EndPt
            buf.GridMajor = GridMajor.Clone '     As GridParmsType
            buf.GridMinor = GridMinor.Clone '     As GridParmsType
            buf.Intercept = Intercept
            buf.IsProbPlot = IsProbPlot
            buf.Label = Label.Clone '     As TextLineStructure
            buf.Level1 = Level1
            buf.Level2 = Level2
            buf.Line = Line.Clone '     As LineGroupsStructure
            buf.LineAddEnds = LineAddEnds.Clone '     As LineAddEndsType
            buf.LogBaseId = LogBaseId
            buf.LogBaseIdOpposite = LogBaseIdOpposite
            buf.LogFormat = LogFormat
            buf.LogScaleActive = LogScaleActive
            buf.Maximum = Maximum
            buf.Minimum = Minimum
            buf.PositionLabel = PositionLabel
            buf.ProbScale = ProbScale
            buf.ProbDistribution = ProbDistribution
            buf.ProbShape = ProbShape
            buf.ProbLogGamma = ProbLogGamma
            buf.Ref = Ref.Clone '     As RefStructure
            buf.RotationLabel = RotationLabel
            buf.Scale = Scale
            buf.ScaleOpposite = ScaleOpposite
            buf.Slope = Slope
            buf.TickInfo = TickInfo.Clone '     As TickInfoStructure
            buf.TickMajor = TickMajor.Clone '     As TickmarkStructure
            buf.TickMinor = TickMinor.Clone '     As TickmarkStructure
            buf.WhichAxis = WhichAxis
            buf.Width = Width
            buf.AX0 = AX0
            buf.AX1 = AX1
            buf.AY0 = AY0
            buf.AY1 = AY1
            buf.ADirection = ADirection
            buf.Orientation = Orientation
            buf.DisplayIndexes = DisplayIndexes
            Return buf
        End Function
        '
        Friend Sub ResetLabels()
            '
            Label.AllocateArrays()
            ' Only the two label members are re-allocated; every other axis setting is left as it
            ' was.
            Ref.Label.AllocateArrays()
        End Sub ' ResetLabels
        '
        Friend Sub LoadFromString(ByVal d As String)
            '
            '  Read AxisParmsType from a string carrier
            '
            Dim count, i As Int32
            ' Seed array for SplitByString; pieces are read from list(1) onward.
            Dim list As String() = {StringTable.ReadString(2962)}
            '
            count = SeriesModule.SplitByString(d, GlobalSettings.LocalizedTextEight, list)
            '
            If (count <= 30) Then
                ' Taken when count is 30 or less; the full path reads list(1) through list(31),
                ' the 31 fields Serialize writes.
                Version = 0
                Active = 0
                Begin = 0
                Color = 0
                CrossesAxis = ""
                DataBar.Load(StringTable.ReadString(50523))
                DataTick.ParseTickmark(StringTable.ReadString(50523))
                DataTickLength = 0
                EndPt = 0
                GridMajor.LoadFromString(StringTable.ReadString(50523))
                GridMinor.LoadFromString(StringTable.ReadString(50523))
                Label.Parse(StringTable.ReadString(50523))
                Level1 = 0
                Level2 = 0
                Line.Parse(StringTable.ReadString(50523))
                ' Unlike ActiveLineStructure, whose default sets LineAddEnds.Active to 0, an axis
                ' defaults it to 1, with both add-to values at 0.
                LineAddEnds.Active = 1
                LineAddEnds.AddToStart = 0
                LineAddEnds.AddToEnd = 0
                ' LogBaseId and Scale default to 8 and 1 rather than 0; fields that Serialize
                ' never writes, such as Intercept and ScaleOpposite, are not touched on this path.
                LogBaseId = 8
                LogFormat = 0
                LogScaleActive = 0
                Maximum = 0.0#
                Minimum = 0.0#
                PositionLabel = 0
                ProbScale = 0
                ProbShape = 0.0#
                Ref.LoadFromString(StringTable.ReadString(50523))
                RotationLabel = 0
                Scale = 1
                TickMajor.Deserialize(StringTable.ReadString(50523))
                TickMinor.Deserialize(StringTable.ReadString(50523))
                WhichAxis = 0
                Width = 0
                Exit Sub
            End If
            '
            i = 0
            '
            i = i + 1
            ' This follows Serialize's order field for field; for example, Color is the fourth
            ' piece and Width the thirty-first.
            Version = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Active = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Begin = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Color = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            CrossesAxis = list(i)
            i = i + 1
            DataBar.Load(list(i))
            i = i + 1
            DataTick.ParseTickmark(list(i))
            i = i + 1
            DataTickLength = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            EndPt = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            GridMajor.LoadFromString(list(i))
            i = i + 1
            GridMinor.LoadFromString(list(i))
            i = i + 1
            Label.Parse(list(i))
            i = i + 1
            Level1 = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Level2 = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Line.Parse(list(i))
            i = i + 1
            ' LineAddEnds is filled by Deserialize here, while the default path sets its three
            ' fields one by one.
            LineAddEnds.Deserialize(list(i))
            i = i + 1
            LogBaseId = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            LogFormat = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            LogScaleActive = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Maximum = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Minimum = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            PositionLabel = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            ProbScale = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            ProbShape = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Ref.LoadFromString(list(i))
            i = i + 1
            RotationLabel = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Scale = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            TickMajor.Deserialize(list(i))
            i = i + 1
            TickMinor.Deserialize(list(i))
            i = i + 1
            WhichAxis = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Width = NumberParser2.ParseNumericText(list(i))
        End Sub ' LoadFromString
        '
        Friend Function Serialize() As String
            ' The separator must match the one LoadFromString splits on.
            Dim c As String = GlobalSettings.LocalizedTextEight
            '
            '  Write AxisParmsType to a string carrier
            '
            Dim d As String

            d = Version.ToString
            d = d & c & Active.ToString
            d = d & c & Begin.ToString
            d = d & c & Color.ToString
            d = d & c & CrossesAxis
            ' DataBar's own text, which Bar0Type.Load splits on LocalizedTextEleven, fills this
            ' single field; it must not contain LocalizedTextEight, or the outer split would shift
            ' the remaining fields.
            d = d & c & DataBar.Serialize
            d = d & c & DataTick.Serialize
            d = d & c & DataTickLength.ToString
            d = d & c & EndPt.ToString
            d = d & c & GridMajor.Serialize
            d = d & c & GridMinor.Serialize
            d = d & c & Label.Serialize
            d = d & c & Level1.ToString
            d = d & c & Level2.ToString
            d = d & c & Line.Serialize
            d = d & c & LineAddEnds.Serialize
            d = d & c & LogBaseId.ToString
            d = d & c & LogFormat.ToString
            d = d & c & LogScaleActive.ToString
            d = d & c & Maximum.ToString
            d = d & c & Minimum.ToString
            d = d & c & PositionLabel.ToString
            d = d & c & ProbScale.ToString
            d = d & c & ProbShape.ToString
            d = d & c & Ref.Serialize
            d = d & c & RotationLabel.ToString
            d = d & c & Scale.ToString
            d = d & c & TickMajor.Serialize
            d = d & c & TickMinor.Serialize
            d = d & c & WhichAxis.ToString
            d = d & c & Width.ToString
            Return d
        End Function ' Serialize

    End Structure ' AxisParmsType

    <Serializable()>
    Structure Bar0Type : Implements ICloneable
        Public Version As Int32
        Public Active As Int32
        Public BarWidth As BarWidthType
        Public BorderColor, BorderColor1 As Int32
        Public Fill, Fill1 As FillStructure
        Public Position As Int32
        Public Sym As SymType
        Public Symbol As SymbolStructure
        '
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' Nested members (BarWidth, both fills, Sym and Symbol) are cloned through their own
            ' Clone, and the colours and flags are copied directly.
            Dim buf As New Bar0Type
            '
            buf.Version = Version
            buf.Active = Active
            buf.BarWidth = BarWidth.Clone
            buf.BorderColor = BorderColor
            buf.BorderColor1 = BorderColor1
            buf.Fill = Fill.Clone
            buf.Fill1 = Fill1.Clone
            buf.Position = Position
            buf.Sym = Sym.Clone
            buf.Symbol = Symbol.Clone
            Return buf
        End Function
        '
        Friend Sub Load(ByVal d As String)
            '
            '  Read Bar0Type from a string carrier
            '
            Dim count, i As Int32
            ' Seed array for SplitByString; pieces are read from list(1) onward.
            Dim list As String() = {StringTable.ReadString(2962)}
            '
            count = SeriesModule.SplitByString(d, GlobalSettings.LocalizedTextEleven, list)
            '
            If (count <= 9) Then
                ' Taken when count is 9 or less; the full path reads list(1) through list(10), the
                ' 10 fields Serialize writes.
                Version = 0
                Active = 0
                BarWidth.Parse(StringTable.ReadString(50523))
                BorderColor = 0
                BorderColor1 = 0
                Fill.Parse(StringTable.ReadString(50523))
                Fill1.Parse(StringTable.ReadString(50523))
                Position = 0
                Sym.Deserialize(StringTable.ReadString(50523))
                Symbol.ParseSymbol(StringTable.ReadString(50523))
                Exit Sub
            End If
            '
            i = 0
            '
            i = i + 1
            ' The order must mirror Serialize: Version, Active, BarWidth, both border colours,
            ' both fills, Position, Sym, then Symbol.
            Version = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Active = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            BarWidth.Parse(list(i))
            i = i + 1
            BorderColor = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            BorderColor1 = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Fill.Parse(list(i))
            i = i + 1
            Fill1.Parse(list(i))
            i = i + 1
            Position = NumberParser2.ParseNumericText(list(i))
            i = i + 1
            Sym.Deserialize(list(i))
            i = i + 1
            Symbol.ParseSymbol(list(i))
        End Sub ' Load
        '
        Friend Function Serialize() As String
            ' This must be the separator Load splits on; it is also the separator AxisParmsType
            ' relies on staying out of its own fields.
            Dim c As String = GlobalSettings.LocalizedTextEleven
            '
            '  Write Bar0Type to a string carrier
            '
            Dim d As String
            '
            d = Version.ToString
            d = d & c & Active.ToString
            d = d & c & BarWidth.Serialize
            d = d & c & BorderColor.ToString
            d = d & c & BorderColor1.ToString
            d = d & c & Fill.Serialize
            d = d & c & Fill1.Serialize
            d = d & c & Position.ToString
            d = d & c & Sym.Serialize
            d = d & c & Symbol.Serialize
            Return d
        End Function ' Serialize
    End Structure ' Bar0Type

    <Serializable()>
    Partial Structure BarType : Implements ICloneable
        ''' <summary>
        ''' Holds a bar's border and fill settings as Int32 codes, apart from Fill, which is a
        ''' nested structure.
        ''' </summary>
        Public Version As Int32
        Public Active As Int32
        Public BorderColor As Int32
        Public BorderColorTransparency As Int32
        Public BorderType As Int32
        Public BorderWidth As Int32
        Public Grp As Int32
        Public Fill As FillStructure


        Public FillTransparency As Int32
        Public FillType As Int32
        Public Width As Int32

    End Structure ' BarType

    ''' <summary>
    ''' One data point of a plot: position, frequency and weight, label, group, the
    ''' group-sequential boundaries of its look and its error-bar data.
    ''' </summary>
    <Serializable()>
    Public Structure PlotArrayType : Implements ICloneable
        Public X, Y, Z As Double
        Public F, W As Double
        Public XScaled, YScaled, ZScaled As Double
        Public Resid, RStudent As Double
        Public Text As String
        Public Group, GroupActual, Grp1, Grp2, Grp3, Grp4 As Integer
        Public Subject, Row As Integer
        Public GS() As GrpSeqDataType
        Public ErrX, ErrY As ErrorDataType

        Public Function Clone() As Object Implements ICloneable.Clone
            ' Assigning Me copies all scalar fields and the Text reference; the arrays are then
            ' replaced so the copy does not share GS or the error-bar values with the original.
            Dim copy As PlotArrayType = Me
            ' A shallow Array.Clone is enough here because GrpSeqDataType holds only value fields;
            ' a GS of Nothing stays Nothing in the copy.
            If GS IsNot Nothing Then copy.GS = CType(GS.Clone(), GrpSeqDataType())
            ' ErrX and ErrY are cloned so that each one gets its own Vals array.
            copy.ErrX = CType(ErrX.Clone(), ErrorDataType)
            copy.ErrY = CType(ErrY.Clone(), ErrorDataType)
            Return copy
        End Function
    End Structure

    ''' <summary>
    ''' Boundaries and information of one look of a group-sequential design.
    ''' </summary>
    <Serializable()>
    Public Structure GrpSeqDataType
        ''' <summary>
        ''' Every field is a value type, so plain assignment already gives an independent copy.
        ''' </summary>
        Public Eff1, Eff2, Fut1, Fut2 As Double
        Public X, Info, N, N1, N2, Time As Double
        Public AlfSpnd, BetSpnd As Double
        Public Look, ZType As Integer
    End Structure

    ''' <summary>
    ''' The values behind one error bar (Vals(1 To N)), their summaries, the bar ends and
    ''' the user-given delta and bounds.
    ''' </summary>
    <Serializable()>
    Public Structure ErrorDataType : Implements ICloneable
        Public N As Integer
        Public Vals() As Double
        Public Mean, Median, Variance, SD, SE, Min, Max, Range As Double
        Public BarLow, BarHigh As Double
        Public UserDelta, UserLowerBound, UserUpperBound As Double

        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As ErrorDataType = Me
            ' A Vals of Nothing stays Nothing; otherwise the copy gets its own array, so changing
            ' copy.Vals(i) leaves the original alone.
            If Vals IsNot Nothing Then copy.Vals = CType(Vals.Clone(), Double())
            Return copy
        End Function
    End Structure

    ''' <summary>
    ''' One slice of a pie chart: its value, position and group.
    ''' </summary>
    <Serializable()>
    Public Structure PieArrayType : Implements ICloneable
        Public X, Y As Double
        Public Group As Integer

        Public Function Clone() As Object Implements ICloneable.Clone
            ' Returning Me boxes a copy, and since all fields are value types that copy is
            ' complete.
            Return Me
        End Function
    End Structure

End Module ' LegendStructures
End Namespace
