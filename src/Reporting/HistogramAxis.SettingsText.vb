' Converts histogram settings to and from flat delimited text. LoadFromText splits one string into
' tokens and reads them by position into the histogram's members. Nested tokens go to each
' member's own parser, such as ParseHistoParms and ParseLineFill, which split again on their own
' delimiter settings. ToHistogramText, ToHistoParmsText and ToLineFillText emit the same fields in
' the same order, and each reader falls back to defaults when the text has too few tokens. The
' Clone methods copy the parameter and line-fill structures, including array members, element by
' element or with Array.Clone.
Option Strict Off
Option Explicit On

Imports ZENDEZO.Enums

Namespace Reporting
Partial Module HistogramAxis
'DATA STRUCTURES FOR HISTOGRAM PROCEDURE

    Partial Public Structure HistogramType

        'Read Procedure for HistogramType
        Friend Sub LoadFromText(ByVal Data As String)
            ' Fields are read strictly by position: i advances once per token, so the read order
            ' here must stay identical to the write order in ToHistogramText.
            Dim i As Integer
            Dim Tokens() As String
            Dim NumTokens As Integer
            Dim g As Integer

            ' Tokens starts as a one-element array seeded from the string table and is handed to
            ' SplitByString, whose return count decides whether the text is complete enough to
            ' read; reading begins at Tokens(1), so the first written field is expected at index
            ' 1.
            ReDim Tokens(0)
            Tokens(0) = StringTable.ReadString(2962)

            NumTokens = SeriesModule.SplitByString(Data, GlobalSettings.LocalizedTextFifty, Tokens)
            ' Ten or fewer tokens cannot hold a histogram record, so defaults are applied and none
            ' of the resets below run; a full record has 36 plus NumLines plus NumOrder tokens, so
            ' NumLines 2 and NumOrder 1 give 39.
            If NumTokens <= 10 Then
                ApplyDefaults(1, 0)
                Exit Sub
            End If

            ' Members are reset or allocated before parsing so the sub-parsers below write into
            ' arrays that exist; GridLine1 and GridLine2 get indices 0 and 1, matching the four
            ' Parse calls further down.
            PlotRenderer3.ResetAxisParams(3, Axis)
            ReDim GridLine1(1)
            ReDim GridLine2(1)

            Legend.InitializeMargins()
            Labs.Initialize()
            PlotDataSet.AllocateArrays()
            Meta.AllocateArrays()

            i = 0
            ' The first seven tokens are scalar headers; NumLines and NumOrder among them fix how
            ' many Line and Order tokens follow later, so a wrong count shifts every later field.
            i = i + 1 : Version = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : GroupType = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : NumItems = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : NumLines = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : NumOrder = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : NumSyms = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : NumSymRefs = CInt(NumberParser2.ParseNumericText(Tokens(i)))

            ' Axes are stored in the order 2, 3, 0, 1 rather than by index; the writer uses the
            ' same order.
            i = i + 1 : Axis(2).LoadFromString(Tokens(i))
            i = i + 1 : Axis(3).LoadFromString(Tokens(i))
            i = i + 1 : Axis(0).LoadFromString(Tokens(i))
            i = i + 1 : Axis(1).LoadFromString(Tokens(i))

            i = i + 1 : BorderBoxHort.LoadFromString(Tokens(i))
            i = i + 1 : BorderDotHort.LoadFromString(Tokens(i))
            ' Exactly two border order values are stored, at indices 0 and 1.
            ReDim BorderOrderHort(1)
            For g = 0 To 1
                i = i + 1 : BorderOrderHort(g) = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            Next g
            i = i + 1 : DTraceLine.ParseLineFill(Tokens(i))
            i = i + 1 : DTraceNumCalcs = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : DTracePcntData = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : FreqPoly.ParseLineFill(Tokens(i))
            ' The whole parameter block arrives as one token and is split again by ParseHistoParms
            ' on its own delimiter.
            i = i + 1 : HistoParameters.ParseHistoParms(Tokens(i))
            ' Line is sized to NumLines but filled from index 1, so element 0 stays as allocated;
            ' with NumLines 0 no tokens are consumed here.
            ReDim Line(NumLines)
            For g = 1 To NumLines
                i = i + 1 : Line(g).Load(Tokens(i))
            Next g
            i = i + 1 : GridLine1(0).Parse(Tokens(i))
            i = i + 1 : GridLine1(1).Parse(Tokens(i))
            i = i + 1 : GridLine2(0).Parse(Tokens(i))
            i = i + 1 : GridLine2(1).Parse(Tokens(i))
            i = i + 1 : Labs.ParseFourTitles(Tokens(i))
            i = i + 1 : Legend.LoadLegend(3, Tokens(i))
            i = i + 1 : MeanLineHort.ParseLineFill(Tokens(i))
            i = i + 1 : Meta.Deserialize(Tokens(i))
            i = i + 1 : Normal.ParseLineFill(Tokens(i))
            i = i + 1 : NormalNumCalcs = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            ' Order runs from 0 to NumOrder inclusive, so NumOrder 1 consumes two tokens.
            ReDim Order(NumOrder)
            For g = 0 To NumOrder
                i = i + 1 : Order(g) = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            Next g
            i = i + 1 : PlotDataSet.Parse(Tokens(i))
            i = i + 1 : Xfactor = CDbl(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : Yfactor = CDbl(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : ExtentLimits.ParseLimits(Tokens(i))
            ' PlotSubType is the last field read; any tokens after it are ignored.
            i = i + 1 : PlotSubType = CInt(NumberParser2.ParseNumericText(Tokens(i)))
        End Sub

        'Write Function for HistogramType
        Friend Function ToHistogramText() As String
            ' The text is built by appending each field after Delim, so n fields give n-1
            ' delimiters and no trailing one; the order mirrors LoadFromText field for field.
            Dim s As String
            Dim S2 As String
            Dim i As Integer
            Dim Delim As String

            Delim = GlobalSettings.LocalizedTextFifty
            S2 = CStr(Version)
            s = S2
            S2 = CStr(GroupType)
            s = s & Delim & S2
            S2 = CStr(NumItems)
            s = s & Delim & S2
            S2 = CStr(NumLines)
            s = s & Delim & S2
            S2 = CStr(NumOrder)
            s = s & Delim & S2
            S2 = CStr(NumSyms)
            s = s & Delim & S2
            S2 = CStr(NumSymRefs)
            s = s & Delim & S2

            ' Axis order 2, 3, 0, 1 must match the reader.
            S2 = Axis(2).Serialize()
            s = s & Delim & S2
            S2 = Axis(3).Serialize()
            s = s & Delim & S2
            S2 = Axis(0).Serialize()
            s = s & Delim & S2
            S2 = Axis(1).Serialize()
            s = s & Delim & S2

            S2 = BorderBoxHort.Serialize()
            s = s & Delim & S2
            S2 = BorderDotHort.ToSerializedString()
            s = s & Delim & S2
            For i = 0 To 1
                S2 = CStr(BorderOrderHort(i))
                s = s & Delim & S2
            Next i
            S2 = DTraceLine.ToLineFillText()
            s = s & Delim & S2
            S2 = CStr(DTraceNumCalcs)
            s = s & Delim & S2
            S2 = CStr(DTracePcntData)
            s = s & Delim & S2
            S2 = FreqPoly.ToLineFillText()
            s = s & Delim & S2
            S2 = HistoParameters.ToHistoParmsText()
            s = s & Delim & S2
            ' Entries 1 to NumLines are written, and the NumLines header written earlier is what
            ' tells the reader how many of these tokens to consume, so the header and this loop
            ' must agree.
            For i = 1 To NumLines
                S2 = Line(i).Serialize()
                s = s & Delim & S2
            Next i
            S2 = GridLine1(0).Serialize()
            s = s & Delim & S2
            S2 = GridLine1(1).Serialize()
            s = s & Delim & S2
            S2 = GridLine2(0).Serialize()
            s = s & Delim & S2
            S2 = GridLine2(1).Serialize()
            s = s & Delim & S2
            ' Nested blocks such as the titles, legend and line fills are embedded as single
            ' tokens, so their own text must not contain the outer delimiter or the reader would
            ' split them apart.
            S2 = Labs.SerializeFourTitles()
            s = s & Delim & S2
            S2 = Legend.ToFingerprint()
            s = s & Delim & S2
            S2 = MeanLineHort.ToLineFillText()
            s = s & Delim & S2
            S2 = Meta.Serialize()
            s = s & Delim & S2
            S2 = Normal.ToLineFillText()
            s = s & Delim & S2
            S2 = CStr(NormalNumCalcs)
            s = s & Delim & S2
            ' NumOrder+1 values are written, matching the inclusive loop in LoadFromText.
            For i = 0 To NumOrder
                S2 = CStr(Order(i))
                s = s & Delim & S2
            Next i
            S2 = PlotDataSet.ToDelimitedString()
            s = s & Delim & S2
            ' Xfactor and Yfactor are written with Double.ToString, which follows the current
            ' culture's number format.
            S2 = Xfactor.ToString()
            s = s & Delim & S2
            S2 = Yfactor.ToString()
            s = s & Delim & S2
            S2 = ExtentLimits.Serialize()
            s = s & Delim & S2
            S2 = CStr(PlotSubType)
            s = s & Delim & S2

            ToHistogramText = s
        End Function
    End Structure

    ''' <summary>
    ''' Holds histogram binning and drawing settings; fields down to VertHort are persisted by the
    ''' text methods except LeftOrTop and Position, which only Clone copies, and the fields after
    ''' them hold computed results.
    ''' </summary>
    <Serializable()> _
    Public Structure HistoParmsType : Implements ICloneable
        Dim Version As Integer
        Dim Active As Integer
        Dim BinBndSkipType As Integer
        Dim BinBndSkipCount As Integer
        Dim BinCountIn As Integer
        Dim BinMidSkipType As Integer
        Dim BinMidSkipCount As Integer
        Dim BinNumMaxStr As String
        Dim BinNumMinStr As String
        Dim BinIntMinStr As String
        Dim BinType As Integer
        Dim BinUnitIn As Double
        Dim BinUnitType As Integer
        Dim CumulativeScale As Integer
        Dim Faces As Integer
        Dim Histo As LineFillType
        Dim HistoScale As Integer
        Dim HistoType As Integer
        Dim InteriorLines As Integer
        Dim LeftOrTop As Integer
        Dim MaxUniques As Integer
        Dim PercentWidth As Integer
        Dim Position As Integer
        Dim Shape As Integer
        Dim VertHort As Integer
        'The rest of the variables are used for calculations and are generaly not saved.
        Dim Bins(,) As BinDataType
        Dim BinIntMin As Double
        Dim BinNumMax As Double
        Dim BinNumMin As Double
        Dim BinWidth As Double
        Dim BottomEdge As Integer
        Dim Bound1 As Integer
        Dim Bound2 As Integer
        Dim LeftEdge As Integer
        Dim LikertScale As Integer
        Dim MaxCount As Double
        Dim MaxNormal As Double
        Dim MaxCountX As Double
        Dim Means() As Double
        Dim N As Integer
        Dim NumBinsStr As String
        Dim NumBins As Integer
        Dim NumGroups As Integer
        Dim NumGroupsActive As Integer
        Dim NumUniques As Integer
        Dim RightEdge As Integer
        Dim ScaleFactor() As Double
        Dim ScaleC() As Double
        Dim StdDevs() As Double
        Dim TopEdge As Integer
        Dim TotalCount() As Integer
        Dim U() As Double
        Dim Width As Integer
        Dim XMin As Double
        Dim XMax As Double

        'Clone Function for HistoParmsType
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' Scalars are copied by assignment, while Histo and each Bins element go through their
            ' own Clone and one-dimensional arrays through Array.Clone, so the copy gets its own
            ' arrays instead of sharing the source's.
            Dim i As Integer
            Dim j As Integer

            ' x starts with every array member set to Nothing, so arrays that are Nothing in the
            ' source stay Nothing in the copy.
            Dim x As HistoParmsType

            x.Version = Version
            x.Active = Active
            x.BinBndSkipType = BinBndSkipType
            x.BinBndSkipCount = BinBndSkipCount
            x.BinCountIn = BinCountIn
            x.BinMidSkipType = BinMidSkipType
            x.BinMidSkipCount = BinMidSkipCount
            x.BinNumMaxStr = BinNumMaxStr
            x.BinNumMinStr = BinNumMinStr
            x.BinIntMinStr = BinIntMinStr
            x.BinType = BinType
            x.BinUnitIn = BinUnitIn
            x.BinUnitType = BinUnitType
            x.CumulativeScale = CumulativeScale
            x.Faces = Faces
            x.Histo = CType(Histo.Clone, LineFillType)
            x.HistoScale = HistoScale
            x.HistoType = HistoType
            x.InteriorLines = InteriorLines
            x.LeftOrTop = LeftOrTop
            x.MaxUniques = MaxUniques
            x.PercentWidth = PercentWidth
            x.Position = Position
            x.Shape = Shape
            x.VertHort = VertHort
            'The rest of the variables are used for calculations and are generaly not saved.
            If Bins IsNot Nothing Then
                ' The copy's Bins is rebuilt from 0 up to the source's upper bound in each of its
                ' two dimensions, and every element is cloned individually.
                Dim upi As Integer = Bins.GetUpperBound(0)
                Dim upj As Integer = Bins.GetUpperBound(1)
                ReDim x.Bins(upi, upj)
                For i = 0 To upi
                    For j = 0 To upj
                        x.Bins(i, j) = CType(Bins(i, j).Clone, BinDataType)
                    Next j
                Next i
            End If
            x.BinIntMin = BinIntMin
            x.BinNumMax = BinNumMax
            x.BinNumMin = BinNumMin
            x.BinWidth = BinWidth
            x.BottomEdge = BottomEdge
            x.Bound1 = Bound1
            x.Bound2 = Bound2
            x.LeftEdge = LeftEdge
            x.LikertScale = LikertScale
            x.MaxCount = MaxCount
            x.MaxNormal = MaxNormal
            x.MaxCountX = MaxCountX
            ' Array.Clone makes a new array holding the same values; since the elements are value
            ' types, the two arrays are then independent.
            If Means IsNot Nothing Then x.Means = Means.Clone
            x.N = N
            x.NumBinsStr = NumBinsStr
            x.NumBins = NumBins
            x.NumGroups = NumGroups
            x.NumGroupsActive = NumGroupsActive
            x.NumUniques = NumUniques
            x.RightEdge = RightEdge
            If ScaleFactor IsNot Nothing Then x.ScaleFactor = ScaleFactor.Clone
            If ScaleC IsNot Nothing Then x.ScaleC = ScaleC.Clone
            If StdDevs IsNot Nothing Then x.StdDevs = StdDevs.Clone
            x.TopEdge = TopEdge
            If TotalCount IsNot Nothing Then x.TotalCount = TotalCount.Clone
            If U IsNot Nothing Then x.U = U.Clone
            x.Width = Width
            x.XMin = XMin
            x.XMax = XMax

            Clone = x
        End Function

        'Read Procedure for HisParmType
        Friend Sub ParseHistoParms(ByVal Data As String)
            ' Reads the 23 fields written by ToHistoParmsText, again by position starting at
            ' Tokens(1).
            Dim i As Integer
            Dim Tokens() As String
            Dim NumTokens As Integer

            ReDim Tokens(0)
            Tokens(0) = StringTable.ReadString(2962)

            ' This block uses its own delimiter setting, separate from the outer histogram text,
            ' so it can travel as a single outer token.
            NumTokens = SeriesModule.SplitByString(Data, GlobalSettings.LocalizedTextFortyNine, Tokens)
            ' With ten or fewer tokens, defaults are used, for example 7 bins, a bin unit of 10, a
            ' black border, a yellow fill at transparency 70, and line and fill both active;
            ' CumulativeScale, PercentWidth and Shape are not assigned on this path and keep their
            ' prior values.
            If NumTokens <= 10 Then
                Version = 0
                Active = 0
                BinCountIn = 7
                BinNumMaxStr = ""
                BinNumMinStr = ""
                BinIntMinStr = ""
                BinBndSkipType = 0
                BinBndSkipCount = 1
                BinMidSkipType = 0
                BinMidSkipCount = 1
                BinType = 0
                BinUnitIn = 10
                BinUnitType = 1
                VertHort = 1
                Faces = 1
                Histo.Border.Line.Configure(_ObjectNumType.One, _LineDirection.Horizontal, 2, Color.Black)
                Histo.Border.LineAddEnds.Initialize(0)
                Histo.FillG.Group(0).Fill.Reset(Color.Yellow)
                Histo.FillG.Group(0).Transparency = 70
                HistoScale = 2
                HistoType = 0
                InteriorLines = 1
                MaxUniques = 10
                Histo.ActiveLine = 1
                Histo.ActiveFill = 1
                Exit Sub
            End If

            i = 0
            i = i + 1 : Version = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : Active = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            ' The skip count is read before the skip type, matching the writer's order rather than
            ' the field declaration order.
            i = i + 1 : BinBndSkipCount = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : BinBndSkipType = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : BinCountIn = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            ' BinIntMinStr, BinNumMaxStr and BinNumMinStr are kept as raw text and are not parsed
            ' to numbers.
            i = i + 1 : BinIntMinStr = Tokens(i)
            i = i + 1 : BinMidSkipCount = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : BinMidSkipType = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : BinNumMaxStr = Tokens(i)
            i = i + 1 : BinNumMinStr = Tokens(i)
            i = i + 1 : BinType = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : BinUnitIn = CDbl(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : BinUnitType = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : CumulativeScale = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : Faces = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            ' The Histo line-fill arrives as one token and is split again by ParseLineFill.
            i = i + 1 : Histo.ParseLineFill(Tokens(i))
            i = i + 1 : HistoScale = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : HistoType = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : InteriorLines = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : MaxUniques = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : PercentWidth = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : Shape = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            ' VertHort is the 23rd and last field.
            i = i + 1 : VertHort = CInt(NumberParser2.ParseNumericText(Tokens(i)))
        End Sub

        'Write Function for HisParmType
        Friend Function ToHistoParmsText() As String
            ' Fields are written in the exact order ParseHistoParms reads them; the three bin
            ' strings are inserted as they are, so they must not contain this delimiter.
            Dim s As String
            Dim S2 As String
            Dim Delim As String

            Delim = GlobalSettings.LocalizedTextFortyNine
            S2 = CStr(Version)
            s = S2
            S2 = CStr(Active)
            s = s & Delim & S2
            S2 = CStr(BinBndSkipCount)
            s = s & Delim & S2
            S2 = CStr(BinBndSkipType)
            s = s & Delim & S2
            S2 = CStr(BinCountIn)
            s = s & Delim & S2
            S2 = BinIntMinStr
            s = s & Delim & S2
            S2 = CStr(BinMidSkipCount)
            s = s & Delim & S2
            S2 = CStr(BinMidSkipType)
            s = s & Delim & S2
            S2 = BinNumMaxStr
            s = s & Delim & S2
            S2 = BinNumMinStr
            s = s & Delim & S2
            S2 = CStr(BinType)
            s = s & Delim & S2
            S2 = BinUnitIn.ToString()
            s = s & Delim & S2
            S2 = CStr(BinUnitType)
            s = s & Delim & S2
            S2 = CStr(CumulativeScale)
            s = s & Delim & S2
            S2 = CStr(Faces)
            s = s & Delim & S2
            S2 = Histo.ToLineFillText()
            s = s & Delim & S2
            S2 = CStr(HistoScale)
            s = s & Delim & S2
            S2 = CStr(HistoType)
            s = s & Delim & S2
            S2 = CStr(InteriorLines)
            s = s & Delim & S2
            S2 = CStr(MaxUniques)
            s = s & Delim & S2
            S2 = CStr(PercentWidth)
            s = s & Delim & S2
            S2 = CStr(Shape)
            s = s & Delim & S2
            S2 = CStr(VertHort)
            s = s & Delim & S2

            ToHistoParmsText = s
        End Function
    End Structure

    ''' <summary>
    ''' Pairs a border line with fill groups, plus flags telling whether each is active; the
    ''' histogram bars and the trace, polygon, mean and normal lines all use this type.
    ''' </summary>
    <Serializable()> _
    Public Structure LineFillType : Implements ICloneable
        Dim Version As Integer
        Dim ActiveFill As Integer
        Dim ActiveLine As Integer
        Dim Border As LineType
        Dim FillG As FillGroupsStructure

        'Clone Function for LineFillType
        Friend Function Clone() As Object Implements ICloneable.Clone
            ' Border and FillG are copied through their own Clone methods, and the three integers
            ' by value.
            Dim x As LineFillType

            x.Version = Version
            x.ActiveFill = ActiveFill
            x.ActiveLine = ActiveLine
            x.Border = CType(Border.Clone, LineType)
            x.FillG = CType(FillG.Clone, FillGroupsStructure)

            Clone = x
        End Function

        'Read Procedure for LineFillType
        Friend Sub ParseLineFill(ByVal Data As String)
            ' Reads five fields: three integers, then the fill groups, then the border, with each
            ' nested block carried as one token.
            Dim i As Integer
            Dim Tokens() As String
            Dim NumTokens As Integer

            ReDim Tokens(0)
            Tokens(0) = StringTable.ReadString(2962)

            NumTokens = SeriesModule.SplitByString(Data, GlobalSettings.LocalizedTextFortySeven, Tokens)
            ' Two or fewer tokens reset the structure to its defaults, and nothing is read.
            If NumTokens <= 2 Then
                Me.ResetDefaults()
                Exit Sub
            End If

            i = 0
            i = i + 1 : Version = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : ActiveFill = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            i = i + 1 : ActiveLine = CInt(NumberParser2.ParseNumericText(Tokens(i)))
            ' Fill groups are read before the border, the reverse of the declaration order,
            ' matching ToLineFillText.
            i = i + 1 : FillG.Parse(Tokens(i))
            i = i + 1 : Border.Parse(Tokens(i))
        End Sub

        'Write Function for LineFillType
        Friend Function ToLineFillText() As String
            ' Emits Version, ActiveFill, ActiveLine, the fill groups and the border, joined by
            ' this level's delimiter, in the order ParseLineFill expects.
            Dim s As String
            Dim S2 As String
            Dim Delim As String

            Delim = GlobalSettings.LocalizedTextFortySeven
            S2 = CStr(Version)
            s = S2
            S2 = CStr(ActiveFill)
            s = s & Delim & S2
            S2 = CStr(ActiveLine)
            s = s & Delim & S2
            S2 = FillG.Serialize()
            s = s & Delim & S2
            S2 = Border.Serialize()
            s = s & Delim & S2

            ToLineFillText = s
        End Function

        ''' <summary>
        ''' These defaults leave ActiveFill and ActiveLine at 0, unlike the histogram defaults in
        ''' ParseHistoParms, which set both to 1; only fill group 0 is reset, to light salmon with
        ''' no transparency, and the border is configured as a dark red diagonal line with the value
        ''' 2.
        ''' </summary>
        Public Sub ResetDefaults()
            Version = 0
            ActiveFill = 0
            ActiveLine = 0
            Border.Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 2, Color.DarkRed)
            Border.LineAddEnds.Initialize(0)
            FillG.Group(0).Fill.Reset(Color.LightSalmon)
            FillG.Group(0).Transparency = 0
        End Sub
    End Structure

End Module
End Namespace
