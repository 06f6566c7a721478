' Holds the settings structures for legend fills, box-plot summaries, fonts, gradient colour
' stops, grid lines and label substitutes, and turns most of them to and from delimited text. Each
' LoadFromString splits its input with SeriesModule.SplitByString on a separator taken from
' GlobalSettings. It then reads fields from index 1 upward in exactly the order the matching
' Serialize writes them, so any field added to one must be added at the same place in the other.
' Input with too few pieces falls back to fixed defaults instead of being parsed. FillStructure's
' Initialize overloads set the fill's own fields and then hand the colours to
' GradientStructure.Initialize. GradientStructure keeps its stops in arrays indexed 1 to N,
' leaving index 0 unused.
Option Strict Off
Option Explicit On

Imports ZENDEZO
Namespace Reporting
Partial Module LegendStructures
#Region "CommonVariables"


    Partial Public Structure FillStructure
        Implements ICloneable

        ''' <summary>
        ''' Sets up a three-colour gradient fill whose stops are placed at 0, 0.5 and 1 by the
        ''' three-argument GradientStructure.Initialize. The first colour d also becomes SolidColor.
        ''' Angle is assigned to itself, so it keeps whatever value the structure already held.
        ''' </summary>
        Friend Sub Initialize(ByVal d As Integer, ByVal e As Integer, ByVal g As Integer)

            Initialized = True
            Version = 0
            Angle = Angle
            SolidColor = System.Drawing.Color.FromArgb(d)
            BrushType = 2
            GradientType = 0
            Center.X = 50
            Center.Y = 50
            ' CenterLast is set equal to Center right after Center is filled, so both hold (50,
            ' 50) when initialisation finishes.
            CenterLast = Center
            Gradient.Initialize(d, e, g)

        End Sub
        ''' <summary>
        ''' Sets up a six-colour gradient at angle d. The stop colours e, g, i, j, m and n are
        ''' spaced at 0, 0.2, 0.4, 0.6, 0.8 and 1 by the six-argument gradient overload, and e is
        ''' also used as SolidColor.
        ''' </summary>
        Friend Sub Initialize(ByVal d As Single, ByVal e As Integer, ByVal g As Integer, ByVal i As Integer, ByVal j As Integer, ByVal m As Integer, ByVal n As Integer)

            Initialized = True
            Version = 0
            Angle = d
            SolidColor = System.Drawing.Color.FromArgb(e)
            BrushType = 2
            GradientType = 0
            Center.X = 50
            Center.Y = 50
            CenterLast = Center
            Gradient.Initialize(e, g, i, j, m, n)

        End Sub
        ''' <summary>
        ''' Sets up a two-colour gradient with caller-chosen gradient type d, angle e and centre (g,
        ''' i). The colours j and m become stops at 0 and 1, and j also becomes SolidColor. j and m
        ''' are declared ByRef, but this method only reads them.
        ''' </summary>
        Friend Sub Initialize(ByVal d As Integer, ByVal e As Single, ByVal g As Single, ByVal i As Single, ByRef j As Integer, ByRef m As Integer)

            Angle = e
            Initialized = True
            Version = 0
            SolidColor = System.Drawing.Color.FromArgb(j)
            BrushType = 2
            GradientType = d
            Center.X = g
            Center.Y = i
            CenterLast = Center
            Gradient.Initialize(j, m)

        End Sub

    End Structure

    <Serializable()>
    Public Structure FiveNumberSummaryType
        Dim Version As Integer
        Dim FenceType As Integer
        Dim InnerFencePcnt As Double
        Dim OuterFencePcnt As Double
        Dim OuterFence As Double
        Dim InnerFence As Double
        Dim Percentile As Integer
        Dim UpperAdjacent As Double
        Dim UpperSevere As Double
        Dim N As Double
        Dim Q95 As Double
        Dim Q90 As Double
        Dim Q75 As Double
        Dim Q50 As Double
        Dim Q25 As Double
        Dim Q10 As Double
        Dim Q5 As Double
        Dim LowerAdjacent As Double
        Dim LowerSevere As Double
        Dim Mean As Double

        ''' <summary>
        ''' Reads only nine fields: Version, OuterFence, InnerFence, Percentile, UpperAdjacent, Q75,
        ''' Q50, Q25 and LowerAdjacent. The other fields, such as Mean, N, FenceType and the
        ''' Q5/Q10/Q90/Q95 values, are neither read here nor written by Serialize, so they keep
        ''' whatever values they already had.
        ''' </summary>
        Friend Sub LoadFromString(ByVal SettingsText As String)

            Dim i, NumSubStrings As Integer
            Dim SubStrings() As String
            ReDim SubStrings(0)
            SubStrings(0) = "Empty String"
            NumSubStrings = SeriesModule.SplitByString(SettingsText, GlobalSettings.LocalizedTextFiftyFive, SubStrings)
            ' Eight or fewer pieces count as unusable, and the nine persisted fields are zeroed.
            ' No partial parse is attempted.
            If NumSubStrings <= 8 Then
                Version = 0
                OuterFence = 0
                InnerFence = 0
                Percentile = 0
                UpperAdjacent = 0
                Q75 = 0
                Q50 = 0
                Q25 = 0
                LowerAdjacent = 0
            Else
                ' Each value comes from the next index, starting at 1. Reordering these reads
                ' without reordering Serialize would shift every value into the wrong field.
                i = 0
                i = i + 1
                Version = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                OuterFence = NumberParser2.ParseNumericText(SubStrings(i))
                i = i + 1
                InnerFence = NumberParser2.ParseNumericText(SubStrings(i))
                i = i + 1
                Percentile = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                UpperAdjacent = NumberParser2.ParseNumericText(SubStrings(i))
                i = i + 1
                Q75 = NumberParser2.ParseNumericText(SubStrings(i))
                i = i + 1
                Q50 = NumberParser2.ParseNumericText(SubStrings(i))
                i = i + 1
                Q25 = NumberParser2.ParseNumericText(SubStrings(i))
                i = i + 1
                LowerAdjacent = NumberParser2.ParseNumericText(SubStrings(i))
            End If

        End Sub
        ''' <summary>
        ''' Writes the same nine fields that LoadFromString reads, in the same order, joined by
        ''' LocalizedTextFiftyFive. There is no leading or trailing separator.
        ''' </summary>
        Friend Function Serialize() As String

            Dim v, d As String
            d = GlobalSettings.LocalizedTextFiftyFive
            v = Version.ToString
            v = v & d & OuterFence.ToString
            v = v & d & InnerFence.ToString
            v = v & d & Percentile.ToString
            v = v & d & UpperAdjacent.ToString
            v = v & d & Q75.ToString
            v = v & d & Q50.ToString
            v = v & d & Q25.ToString
            v = v & d & LowerAdjacent.ToString

            Return v

        End Function
    End Structure

    <Serializable()>
    Public Structure FontType
        Implements ICloneable

        ''' <summary>
        ''' Used as the font size when LoadFromString gets unusable input. Size is an Integer, so
        ''' the value is converted on assignment, which Option Strict Off allows.
        ''' </summary>
        Public Const DefaultSize As Single = 10
        Dim Version, Angle, Bold As Integer
        Dim FontName As String
        Dim ScreenFontNumber As Integer
        Dim PrinterFontNumber As Integer
        Dim Italics As Integer
        Dim Size As Integer
        Dim Underline As Integer
        ''' <summary>
        ''' Builds the copy field by field, so any field added to FontType must also be copied here
        ''' or the clone will hold its default.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone

            Dim Fon As FontType

            Fon.Version = Version
            Fon.Angle = Angle
            Fon.Bold = Bold
            Fon.FontName = FontName
            Fon.ScreenFontNumber = ScreenFontNumber
            Fon.PrinterFontNumber = PrinterFontNumber
            Fon.Italics = Italics
            Fon.Size = Size
            Fon.Underline = Underline

            Return Fon

        End Function
        ''' <summary>
        ''' Accepts text in the layout produced by Serialize. The pieces are Version, Angle, Bold,
        ''' FontName, the two font numbers, Italics, Size and Underline.
        ''' </summary>
        Friend Sub LoadFromString(ByVal n As String)

            Dim i, NumSubStrings As Integer
            Dim SubStrings() As String
            ReDim SubStrings(0)
            SubStrings(0) = "Empty String"
            NumSubStrings = SeriesModule.SplitByString(n, GlobalSettings.LocalizedTextFiftySix, SubStrings)

            ' Text that splits into one piece or none resets every field to zero or empty, except
            ' Size, which becomes DefaultSize.
            If NumSubStrings <= 1 Then
                Version = 0
                Angle = 0
                Bold = 0
                FontName = ""
                ScreenFontNumber = 0
                PrinterFontNumber = 0
                Italics = 0
                Size = DefaultSize
                Underline = 0
            Else
                i = 0
                i = i + 1
                Version = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                Angle = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                Bold = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                ' FontName is taken verbatim rather than parsed. A name containing the
                ' LocalizedTextFiftySix separator would split into extra pieces and push every
                ' later field one index along.
                FontName = SubStrings(i)
                i = i + 1
                ScreenFontNumber = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                PrinterFontNumber = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                Italics = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                Size = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                Underline = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
            End If

        End Sub
        ''' <summary>
        ''' Writes the nine font fields in the order LoadFromString reads them, joined by
        ''' LocalizedTextFiftySix.
        ''' </summary>
        Friend Function Serialize() As String

            Dim v, d As String
            d = GlobalSettings.LocalizedTextFiftySix
            v = Version.ToString
            v = v & d & Angle.ToString
            v = v & d & Bold.ToString
            v = v & d & FontName
            v = v & d & ScreenFontNumber.ToString
            v = v & d & PrinterFontNumber.ToString
            v = v & d & Italics.ToString
            v = v & d & Size.ToString
            v = v & d & Underline.ToString

            Return v

        End Function
    End Structure

    <Serializable()>
    Public Structure GradientStructure
        Implements ICloneable

        ''' <summary>
        ''' N is the number of colour stops. Color and Position are sized N + 1 by ReDim, so the
        ''' stops live at indices 1 to N and index 0 is unused.
        ''' </summary>
        Dim Version As Integer
        Dim N As Integer
        Dim Color() As Drawing.Color
        Dim Position() As Single
        ''' <summary>
        ''' The expected layout is Version, N, then N pairs of position and ARGB colour. For
        ''' example, N = 2 gives six pieces: Version, 2, Position(1), Color(1), Position(2),
        ''' Color(2).
        ''' </summary>
        Friend Sub LoadFromString(ByVal SettingsText As String)

            Dim i, j, NumSubStrings As Integer
            Dim SubStrings() As String
            ReDim SubStrings(0)
            SubStrings(0) = "Empty String"
            NumSubStrings = SeriesModule.SplitByString(SettingsText, GlobalSettings.LocalizedTextFiftyEight, SubStrings)
            ' With nothing to parse, the gradient becomes a single white stop at position 0 via
            ' the Color overload of Initialize.
            If NumSubStrings <= 1 Then
                Initialize(System.Drawing.Color.White)
            Else
                i = 0
                i = i + 1
                Version = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                N = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                ' A zero or negative stop count is treated like empty input and also yields one
                ' white stop. This keeps the loop below from running over an empty range.
                If N < 1 Then
                    Initialize(System.Drawing.Color.White)
                Else
                    ' ReDim discards any earlier stops before the new pairs are read in.
                    ReDim Position(N)
                    ReDim Color(N)
                    For j = 1 To N
                        i = i + 1
                        Position(j) = CSng(NumberParser2.ParseNumericText(SubStrings(i)))
                        i = i + 1
                        ' Colours are stored in the text as ARGB integers, so they are rebuilt
                        ' with FromArgb. This mirrors the ToArgb call in Serialize.
                        Color(j) = System.Drawing.Color.FromArgb(CInt(NumberParser2.ParseNumericText(SubStrings(i))))
                    Next
                End If
            End If

        End Sub
        ''' <summary>
        ''' Writes Version and N, then each stop as a position followed by its ARGB value. This
        ''' pairing and order are what LoadFromString expects.
        ''' </summary>
        Friend Function Serialize() As String

            Dim v, d As String
            Dim i As Integer
            d = GlobalSettings.LocalizedTextFiftyEight
            v = Version.ToString
            v = v & d & N.ToString
            ' When N is zero or negative, only Version and N are written, and LoadFromString turns
            ' such text back into a single white stop.
            If N > 0 Then
                For i = 1 To N
                    v = v & d & Position(i).ToString
                    v = v & d & Color(i).ToArgb.ToString
                Next
            End If

            Return v

        End Function

        ''' <summary>
        ''' Produces a copy whose arrays are separate from the source's, so editing stops on the
        ''' clone leaves the original unchanged. Arrays that are Nothing stay Nothing on the clone.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim v As New GradientStructure
            Dim j, highIndex As Integer

            v.Version = Version
            v.N = N
            If Color IsNot Nothing Then
                ' Every slot up to the upper bound is copied, including the unused index 0.
                highIndex = Color.GetUpperBound(0)
                ReDim v.Color(highIndex)
                For j = 0 To highIndex
                    v.Color(j) = Color(j)
                Next
            End If

            If Position IsNot Nothing Then
                ' Array.Clone on a Single array copies the numbers themselves, so the position
                ' values are independent of the source.
                v.Position = CType(Position.Clone, System.Single())
            End If


            Return v
        End Function
        ''' <summary>
        ''' Every single-colour overload leaves one stop at position 0. The overloads taking Integer
        ''' convert ARGB values with FromArgb, while those taking Color store the colours directly.
        ''' </summary>
        Friend Sub Initialize(ByVal d As Integer)

            Version = 0
            N = 1
            ReDim Color(N)
            Color(1) = System.Drawing.Color.FromArgb(d)
            ReDim Position(N)
            Position(1) = 0

        End Sub
        Friend Sub Initialize(ByVal d As Color)

            Version = 0
            N = 1
            ReDim Color(N)
            Color(1) = d
            ReDim Position(N)
            Position(1) = 0

        End Sub
        ''' <summary>
        ''' Two stops are placed at the ends, 0 and 1. The three- to six-stop overloads below spread
        ''' their stops evenly across the same 0 to 1 range.
        ''' </summary>
        Friend Sub Initialize(ByVal d As Integer, ByVal e As Integer)

            Version = 0
            N = 2
            ReDim Color(N)
            Color(1) = System.Drawing.Color.FromArgb(d)
            Color(2) = System.Drawing.Color.FromArgb(e)
            ReDim Position(N)
            Position(1) = 0
            Position(2) = 1

        End Sub
        Friend Sub Initialize(ByVal d As Color, ByVal e As Color)

            Version = 0
            N = 2
            ReDim Color(N)
            Color(1) = d
            Color(2) = e
            ReDim Position(N)
            Position(1) = 0
            Position(2) = 1

        End Sub
        Friend Sub Initialize(ByVal d As Integer, ByVal e As Integer, ByVal g As Integer)

            Version = 0
            N = 3
            ReDim Color(N)
            Color(1) = System.Drawing.Color.FromArgb(d)
            Color(2) = System.Drawing.Color.FromArgb(e)
            Color(3) = System.Drawing.Color.FromArgb(g)
            ReDim Position(N)
            Position(1) = 0
            Position(2) = 0.5
            Position(3) = 1

        End Sub
        Friend Sub Initialize(ByVal d As Color, ByVal e As Color, ByVal g As Color)

            Version = 0
            N = 3
            ReDim Color(N)
            Color(1) = d
            Color(2) = e
            Color(3) = g
            ReDim Position(N)
            Position(1) = 0
            Position(2) = 0.5
            Position(3) = 1

        End Sub
        ''' <summary>
        ''' Four stops at 0, 0.33, 0.67 and 1. The two inner positions are thirds rounded to two
        ''' decimals rather than exact thirds.
        ''' </summary>
        Friend Sub Initialize(ByVal d As Integer, ByVal e As Integer, ByVal g As Integer, ByVal i As Integer)

            Version = 0
            N = 4
            ReDim Color(N)
            Color(1) = System.Drawing.Color.FromArgb(d)
            Color(2) = System.Drawing.Color.FromArgb(e)
            Color(3) = System.Drawing.Color.FromArgb(g)
            Color(4) = System.Drawing.Color.FromArgb(i)
            ReDim Position(N)
            Position(1) = 0
            Position(2) = 0.33
            Position(3) = 0.67
            Position(4) = 1

        End Sub
        Friend Sub Initialize(ByVal d As Color, ByVal e As Color, ByVal g As Color, ByVal i As Color)

            Version = 0
            N = 4
            ReDim Color(N)
            Color(1) = d
            Color(2) = e
            Color(3) = g
            Color(4) = i
            ReDim Position(N)
            Position(1) = 0
            Position(2) = 0.33
            Position(3) = 0.67
            Position(4) = 1

        End Sub
        Friend Sub Initialize(ByVal d As Integer, ByVal e As Integer, ByVal g As Integer, ByVal i As Integer, ByVal j As Integer)

            Version = 0
            N = 5
            ReDim Color(N)
            Color(1) = System.Drawing.Color.FromArgb(d)
            Color(2) = System.Drawing.Color.FromArgb(e)
            Color(3) = System.Drawing.Color.FromArgb(g)
            Color(4) = System.Drawing.Color.FromArgb(i)
            Color(5) = System.Drawing.Color.FromArgb(j)
            ReDim Position(N)
            Position(1) = 0
            Position(2) = 0.25
            Position(3) = 0.5
            Position(4) = 0.75
            Position(5) = 1

        End Sub
        Friend Sub Initialize(ByVal d As Color, ByVal e As Color, ByVal g As Color, ByVal i As Color, ByVal j As Color)

            Version = 0
            N = 5
            ReDim Color(N)
            Color(1) = d
            Color(2) = e
            Color(3) = g
            Color(4) = i
            Color(5) = j
            ReDim Position(N)
            Position(1) = 0
            Position(2) = 0.25
            Position(3) = 0.5
            Position(4) = 0.75
            Position(5) = 1

        End Sub
        Friend Sub Initialize(ByVal d As Integer, ByVal e As Integer, ByVal g As Integer, ByVal i As Integer, ByVal j As Integer, ByVal m As Integer)

            Version = 0
            N = 6
            ReDim Color(N)
            Color(1) = System.Drawing.Color.FromArgb(d)
            Color(2) = System.Drawing.Color.FromArgb(e)
            Color(3) = System.Drawing.Color.FromArgb(g)
            Color(4) = System.Drawing.Color.FromArgb(i)
            Color(5) = System.Drawing.Color.FromArgb(j)
            Color(6) = System.Drawing.Color.FromArgb(m)
            ReDim Position(N)
            Position(1) = 0
            Position(2) = 0.2
            Position(3) = 0.4
            Position(4) = 0.6
            Position(5) = 0.8
            Position(6) = 1

        End Sub
        Friend Sub Initialize(ByVal d As Color, ByVal e As Color, ByVal g As Color, ByVal i As Color, ByVal j As Color, ByVal m As Color)

            Version = 0
            N = 6
            ReDim Color(N)
            Color(1) = d
            Color(2) = e
            Color(3) = g
            Color(4) = i
            Color(5) = j
            Color(6) = m
            ReDim Position(N)
            Position(1) = 0
            Position(2) = 0.2
            Position(3) = 0.4
            Position(4) = 0.6
            Position(5) = 0.8
            Position(6) = 1

        End Sub
    End Structure

    <Serializable()>
    Public Structure GridParmsType
        Implements ICloneable

        Dim Version As Integer
        Dim Line As LineGroupsStructure
        Dim LineAddEnds As LineAddEndsType
        Dim Color As Integer
        Dim Pattern As Integer
        Dim Active As Integer
        Dim Width As Integer

        ''' <summary>
        ''' Clones the nested Line and LineAddEnds through their own Clone methods. The Object
        ''' results are assigned back without a cast, which Option Strict Off permits.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone

            Dim GP As New GridParmsType

            GP.Version = Version
            GP.Line = Line.Clone
            GP.LineAddEnds = LineAddEnds.Clone
            GP.Color = Color
            GP.Pattern = Pattern
            GP.Active = Active
            GP.Width = Width

            Clone = GP

        End Function

        ''' <summary>
        ''' Every preset first sets Active to 0. Preset 0 gives a light grey horizontal line and
        ''' preset 1 a vertical one, both with LineAddEnds active. Preset 2 is a group-based
        ''' horizontal line with LineAddEnds inactive. Any other value changes only Active.
        ''' </summary>
        Friend Sub ApplyPreset(ByVal d As Integer)

            Active = 0
            Select Case d
                Case 0 ' H Axis
                    Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.vbHorizontal, 1, System.Drawing.Color.LightGray)
                    LineAddEnds.SetActive(1)
                Case 1 ' V Axis
                    Line.Configure(Enums._ObjectNumType.One, Enums._LineDirection.vbVertical, 1, System.Drawing.Color.LightGray)
                    LineAddEnds.SetActive(1)
                Case 2 ' Series
                    Line.ConfigureDetailed(Enums._ObjectNumType.Group, Enums._ObjectFormatSource.Group, Enums._LineDirection.vbHorizontal, 0, 0, 1, 1, System.Drawing.Color.LightGray)
                    LineAddEnds.SetActive(0)
            End Select

        End Sub
        ''' <summary>
        ''' Nested values are read with the nested types' own parsers: Line.Parse and
        ''' LineAddEnds.Deserialize. The remaining integer fields follow them in Serialize order.
        ''' </summary>
        Friend Sub LoadFromString(ByVal n As String)

            Dim i, NumSubStrings As Integer
            Dim SubStrings() As String
            ReDim SubStrings(0)
            SubStrings(0) = "Empty String"
            NumSubStrings = SeriesModule.SplitByString(n, GlobalSettings.LocalizedTextFiftyTwo, SubStrings)
            ' Short input sets a vertical black line through a fixed Line.Parse string, along with
            ' default end settings, Pattern, Active and Width. Color is not reset here and keeps
            ' its previous value.
            If NumSubStrings <= 1 Then
                Version = 0
                Line.Parse("$ObjectNumType.One$LineDirection.vbVertical$1$vbBlack")
                LineAddEnds.Active = 1
                LineAddEnds.AddToStart = 0
                LineAddEnds.AddToEnd = 0
                Pattern = 0
                Active = 1
                Width = 1
            Else
                i = 0
                i = i + 1
                Version = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                Line.Parse(SubStrings(i))
                i = i + 1
                LineAddEnds.Deserialize(SubStrings(i))
                i = i + 1
                Color = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                Pattern = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                Active = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
                i = i + 1
                Width = CInt(NumberParser2.ParseNumericText(SubStrings(i)))
            End If

        End Sub
        ''' <summary>
        ''' Embeds the serialized Line and LineAddEnds text between the plain fields. That nested
        ''' text must not contain the LocalizedTextFiftyTwo separator, or LoadFromString would split
        ''' it into extra pieces and misalign every following field.
        ''' </summary>
        Friend Function Serialize() As String

            Dim v, d As String
            v = Version.ToString
            d = GlobalSettings.LocalizedTextFiftyTwo
            v = v & d & Line.Serialize
            v = v & d & LineAddEnds.Serialize
            v = v & d & Color.ToString
            v = v & d & Pattern.ToString
            v = v & d & Active.ToString
            v = v & d & Width.ToString

            Return v

        End Function
    End Structure

    <Serializable()>
    Partial Public Structure LabelSubstitutesType
        Implements ICloneable
        Dim LabelA As String
        Dim LabelB As String
        Dim CaptionLabel As String
        Dim FooterLabel As String
        Dim DateValue As String
        Dim Distribution As String
        Dim EntryLabel As String
        Dim FrameLabel As String
        Dim GroupLabel As String
        Dim GroupValue As String
        Dim HeaderLabel As String
        Dim InfoLabel As String
        Dim ItemLabel As String
        Dim KeyLabel As String
        Dim LabelL As String
        Dim LabelM As String
        Dim MidX As String
        Dim MidY As String
        Dim Model As String
        Dim MinLabel As String
        Dim MaxLabel As String
        Dim LabelN As String
        Dim LabelO As String
        Dim LabelP As String
        Dim LabelQ As String
        Dim LabelR As String
        Dim LabelS As String
        Dim LabelT As String
        Dim TextLabel1 As String
        Dim TextLabel2 As String
        Dim TextLabel3 As String
        Dim TextLabel4 As String
        Dim TimeValue As String
        Dim LabelU As String
        Dim LabelV As String
        Dim LabelW As String
        Dim LabelX As String
        Dim XVar As String
        Dim XErr As String
        Dim LabelY As String
        Dim YVar As String
        Dim YErr As String
        Dim LabelZ As String
        Dim ZVar As String
        Dim ZErr As String
        Dim XVarNo, YVarNo, ZVarNo As Integer
        Dim XVarDataType As Values.DataKind
        Dim YVarDataType As Values.DataKind
        Dim ZVarDataType As Values.DataKind
        Dim XVarValueLabel As String
        Dim YVarValueLabel As String
        Dim ZVarValueLabel As String
        Dim XVarFormat As String
        Dim YVarFormat As String
        Dim ZVarFormat As String
        ''' <summary>
        ''' Copies all label strings, variable numbers, data kinds, value labels and formats one by
        ''' one. A field added to the structure but not to this list would come back with its
        ''' default value in every clone.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim tmp As New LabelSubstitutesType

            tmp.LabelA = LabelA
            tmp.LabelB = LabelB
            tmp.CaptionLabel = CaptionLabel
            tmp.FooterLabel = FooterLabel
            tmp.DateValue = DateValue
            tmp.Distribution = Distribution
            tmp.EntryLabel = EntryLabel
            tmp.FrameLabel = FrameLabel
            tmp.GroupLabel = GroupLabel
            tmp.GroupValue = GroupValue
            tmp.HeaderLabel = HeaderLabel
            tmp.InfoLabel = InfoLabel
            tmp.ItemLabel = ItemLabel
            tmp.KeyLabel = KeyLabel
            tmp.LabelL = LabelL
            tmp.LabelM = LabelM
            tmp.MidX = MidX
            tmp.MidY = MidY
            tmp.Model = Model
            tmp.MinLabel = MinLabel
            tmp.MaxLabel = MaxLabel
            tmp.LabelN = LabelN
            tmp.LabelO = LabelO
            tmp.LabelP = LabelP
            tmp.LabelQ = LabelQ
            tmp.LabelR = LabelR
            tmp.LabelS = LabelS
            tmp.LabelT = LabelT
            tmp.TextLabel1 = TextLabel1
            tmp.TextLabel2 = TextLabel2
            tmp.TextLabel3 = TextLabel3
            tmp.TextLabel4 = TextLabel4
            tmp.TimeValue = TimeValue
            tmp.LabelU = LabelU
            tmp.LabelV = LabelV
            tmp.LabelW = LabelW
            tmp.LabelX = LabelX
            tmp.XVar = XVar
            tmp.XErr = XErr
            tmp.LabelY = LabelY
            tmp.YVar = YVar
            tmp.YErr = YErr
            tmp.LabelZ = LabelZ
            tmp.ZVar = ZVar
            tmp.ZErr = ZErr
            tmp.XVarNo = XVarNo
            tmp.YVarNo = YVarNo
            tmp.ZVarNo = ZVarNo
            tmp.XVarDataType = XVarDataType
            tmp.YVarDataType = YVarDataType
            tmp.ZVarDataType = ZVarDataType
            tmp.XVarValueLabel = XVarValueLabel
            tmp.YVarValueLabel = YVarValueLabel
            tmp.ZVarValueLabel = ZVarValueLabel
            tmp.XVarFormat = XVarFormat
            tmp.YVarFormat = YVarFormat
            tmp.ZVarFormat = ZVarFormat
            Clone = tmp
        End Function
    End Structure

#End Region

End Module
End Namespace
