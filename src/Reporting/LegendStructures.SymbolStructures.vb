' Defines legend symbol settings as structures that copy themselves and convert to and from
' delimited text. Each Serialize joins its fields with a separator taken from GlobalSettings. The
' matching Deserialize splits on that same separator and reads the fields back from index 1 in the
' same order. When the split yields too few fields, Deserialize resets the members to defaults
' instead. Clone methods copy plain members directly and call Clone on nested structures.
' SymbolGroupsStructure holds an array of SymbolStructure groups, one value string per group and a
' list of positions, and it can be rebuilt from template symbol arrays kept in GlobalSettings.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module LegendStructures

#Region "Symbol structures"

    Partial Public Structure SunFlowerStructure

        ''' <summary>
        ''' Splits S on GlobalSettings.LocalizedTextFour into sarray and reads the fields in the
        ''' order Serialize writes them: version, active flag, line, line-end settings, petal limit,
        ''' then the X, Y and Z bin counts. Index 0 is never read, so field n of the record sits at
        ''' sarray(n). Line and LineAddEnds each parse their own single field, so their serialized
        ''' text must not contain this separator.
        ''' </summary>
        Friend Sub Deserialize(ByVal S As String)
            Dim sarray() As String
            Dim NA As Integer
            Dim Ct As Integer
            ReDim sarray(0)
            sarray(0) = ","
            NA = SeriesModule.SplitByString(S, GlobalSettings.LocalizedTextFour, sarray)

            ' A string with seven fields or fewer falls back to defaults. A full record holds eight
            ' fields, read from index 1 on.
            If NA <= 7 Then
                ' The fallback resets only the members listed here. It sets 40 petals, 10 by 10 X
                ' and Y bins, 90 Z bins and a navy diagonal line. LineAddEnds is only switched
                ' off, and its other settings keep their current values.
                Version = 0
                Active = 0
                MaxPetals = 40
                NumXBins = 10
                NumYBins = 10
                NumZBins = 90
                Line.Configure(_ObjectNumType.One, _LineDirection.Diagonal, 1, Color.Navy)
                LineAddEnds.Active = 0
            Else
                ' Ct is advanced before every read, so the first value comes from index 1. Adding
                ' a field means inserting a read here at the same position where Serialize writes
                ' it.
                Ct = 0
                Ct = Ct + 1
                Version = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                Ct = Ct + 1
                Active = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                Ct = Ct + 1
                Line.Parse(sarray(Ct))
                Ct = Ct + 1
                LineAddEnds.Deserialize(sarray(Ct))
                Ct = Ct + 1
                MaxPetals = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                Ct = Ct + 1
                NumXBins = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                Ct = Ct + 1
                NumYBins = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                Ct = Ct + 1
                NumZBins = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
            End If
        End Sub

        ''' <summary>
        ''' Builds the record that Deserialize consumes: eight fields joined with LocalizedTextFour,
        ''' starting with Version. A saved record reads back into the same members only because both
        ''' methods keep this order.
        ''' </summary>
        Friend Function Serialize() As String
            Dim Sp As String
            Dim S As String = Version.ToString

            Sp = GlobalSettings.LocalizedTextFour
            S = S & Sp & Active.ToString
            S = S & Sp & Line.Serialize()
            S = S & Sp & LineAddEnds.Serialize()
            S = S & Sp & MaxPetals.ToString
            S = S & Sp & NumXBins.ToString
            S = S & Sp & NumYBins.ToString
            S = S & Sp & NumZBins.ToString
            Return S
        End Function

    End Structure

    ''' <summary>
    ''' Holds one slice position: an active flag, a validity flag and X and Y locations kept as
    ''' strings. Clone copies all four values as they are.
    ''' </summary>
    <Serializable()> _
    Public Structure SliceRefStructure
        Implements ICloneable

        Dim Active As Integer
        Dim Valid As Integer
        Dim LocationX As String
        Dim LocationY As String

        'main clone for deep copy
        Friend Function Clone() As Object Implements ICloneable.Clone

            Dim ExemplarToReturn As SliceRefStructure

            'shallow copy the basic value items
            ExemplarToReturn.Active = Active
            ExemplarToReturn.Valid = Valid
            ExemplarToReturn.LocationX = LocationX
            ExemplarToReturn.LocationY = LocationY

            Return ExemplarToReturn

        End Function

    End Structure

    ''' <summary>
    ''' Holds the drawing settings for one slice, including border, fill, shape, text and angles.
    ''' Clone calls Clone on BorderColor, Fill, BorderLine and Shape. Every other member is a value
    ''' type or a string, so it is assigned directly.
    ''' </summary>
    <Serializable()> _
    Public Structure SliceStructure
        Implements ICloneable

        Dim Version As Integer
        Dim BorderColor As FillStructure
        Dim BorderColorTransparency As Integer
        Dim BorderWidth As Single
        Dim Fill As FillStructure
        Dim FillTransparency As Integer
        Dim BorderLine As LineStructure
        Dim FontSize As Decimal
        Dim OffSet As Single
        Dim PcntSize As Single
        Dim Radius As Single
        Dim Shape As ShapeStructure
        Dim Text As String
        Dim StartAngle As Single
        Dim SweepAngle As Single

        'main clone for deep copy
        Friend Function Clone() As Object Implements ICloneable.Clone

            Dim ExemplarToReturn As SliceStructure

            ExemplarToReturn.Version = Version
            ExemplarToReturn.BorderColor = CType(BorderColor.Clone, FillStructure)
            ExemplarToReturn.BorderColorTransparency = BorderColorTransparency
            ExemplarToReturn.BorderWidth = BorderWidth
            ExemplarToReturn.Fill = CType(Fill.Clone, FillStructure)
            ExemplarToReturn.FillTransparency = FillTransparency
            ExemplarToReturn.BorderLine = CType(BorderLine.Clone, LineStructure)
            ExemplarToReturn.FontSize = FontSize
            ExemplarToReturn.OffSet = OffSet
            ExemplarToReturn.PcntSize = PcntSize
            ExemplarToReturn.Radius = Radius
            ExemplarToReturn.Shape = CType(Shape.Clone, ShapeStructure)
            ExemplarToReturn.Text = Text
            ExemplarToReturn.StartAngle = StartAngle
            ExemplarToReturn.SweepAngle = SweepAngle
            Return ExemplarToReturn

        End Function

    End Structure

    ''' <summary>
    ''' Holds symbol settings made of a brush, a pen, a font number, a radius, text, a type code and
    ''' a fill. They round-trip as eight fields separated by GlobalSettings.LocalizedTextSeventySix.
    ''' </summary>
    <Serializable()> _
    Public Structure SymType
        Implements ICloneable

        Dim Version As Integer
        Dim Brsh As BrushType
        Dim PN As PenType
        Dim Fontnum As Integer
        Dim Radius As Integer
        Dim Text As String
        Dim [Type] As Integer
        Dim Fill As FillStructure

        'main clone for deep copy
        Friend Function Clone() As Object Implements ICloneable.Clone

            Dim ExemplarToReturn As SymType

            ExemplarToReturn.Version = Version
            ExemplarToReturn.Brsh = CType(Brsh.Clone, BrushType)
            ExemplarToReturn.PN = CType(PN.Clone, PenType)
            ExemplarToReturn.Fontnum = Fontnum
            ExemplarToReturn.Radius = Radius
            ExemplarToReturn.Text = Text
            ExemplarToReturn.Type = [Type]
            ExemplarToReturn.Fill = CType(Fill.Clone, FillStructure)
            Return ExemplarToReturn

        End Function

        ''' <summary>
        ''' Reads version, brush, pen, font number, radius, text, type and fill from sarray(1)
        ''' onward, mirroring Serialize. When the split count is seven or less, every member is
        ''' reset, and the nested brush, pen and fill are each handed an empty string to parse.
        ''' </summary>
        Friend Sub Deserialize(ByVal S As String)
            Dim sarray() As String
            Dim NA As Integer
            Dim Ct As Integer
            ReDim sarray(0)
            sarray(0) = ","
            NA = SeriesModule.SplitByString(S, GlobalSettings.LocalizedTextSeventySix, sarray)

            If NA <= 7 Then
                Version = 0
                Brsh.LoadFromString("")
                PN.Deserialize("")
                Fontnum = 0
                Radius = 0
                Text = ""
                [Type] = 0
                Fill.Parse("")
            Else
                Ct = 0
                Ct = Ct + 1
                Version = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                Ct = Ct + 1
                Brsh.LoadFromString(sarray(Ct))
                Ct = Ct + 1
                PN.Deserialize(sarray(Ct))
                Ct = Ct + 1
                Fontnum = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                Ct = Ct + 1
                Radius = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                Ct = Ct + 1
                ' Text is stored without conversion. If Text contains LocalizedTextSeventySix, the
                ' record splits into extra fields and every later read is shifted, so Type and
                ' Fill come from the wrong positions.
                Text = sarray(Ct)
                Ct = Ct + 1
                [Type] = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                Ct = Ct + 1
                Fill.Parse(sarray(Ct))
            End If
        End Sub

        ''' <summary>
        ''' Writes the eight fields in the exact order Deserialize reads them. The brush, pen and
        ''' fill each add their own serialized text as a single field.
        ''' </summary>
        Friend Function Serialize() As String
            Dim Sp As String = GlobalSettings.LocalizedTextSeventySix
            Dim S As String = Version.ToString

            S = S & Sp & Brsh.ToSerializedString()
            S = S & Sp & PN.Serialize()
            S = S & Sp & Fontnum.ToString
            S = S & Sp & Radius.ToString
            S = S & Sp & Text
            S = S & Sp & [Type].ToString
            S = S & Sp & Fill.Serialize()
            Return S
        End Function

    End Structure

    ''' <summary>
    ''' Holds one position entry of SymbolGroupsStructure.Ref. Only Active, LocationX and LocationY
    ''' are written to text, three fields per entry; Valid is copied by Clone but never serialized.
    ''' </summary>
    <Serializable()> _
    Public Structure SymbolRefStructure
        Implements ICloneable


        Dim Active As Integer
        Dim Valid As Integer
        Dim LocationX As String
        Dim LocationY As String

        'main clone for deep copy
        Friend Function Clone() As Object Implements ICloneable.Clone

            Dim ExemplarToReturn As SymbolRefStructure

            'shallow copy the basic value items
            ExemplarToReturn.Active = Active
            ExemplarToReturn.Valid = Valid
            ExemplarToReturn.LocationX = LocationX
            ExemplarToReturn.LocationY = LocationY

            Return ExemplarToReturn

        End Function


    End Structure

    <Serializable()> _
    Partial Public Structure SymbolStructure
        Implements ICloneable

        Dim Version As Integer
        Dim BorderColor As Color
        Dim BorderColorTransparency As Integer
        Dim BorderWidth As Single
        Dim Fill As FillStructure
        Dim FillTransparency As Integer
        Dim FontSize As Decimal
        Dim PcntSize As Single
        Dim Radius As Single
        Dim Shape As ShapeStructure
        Dim Text As String

        'main clone for deep copy
        Friend Function Clone() As Object Implements ICloneable.Clone

            ' BorderColor is a Color value and is assigned directly, while Fill and Shape are
            ' copied through their own Clone.
            Dim ExemplarToReturn As SymbolStructure

            'shallow copy the basic value items
            ExemplarToReturn.Version = Version
            ExemplarToReturn.BorderColor = BorderColor
            ExemplarToReturn.BorderColorTransparency = BorderColorTransparency
            ExemplarToReturn.BorderWidth = BorderWidth
            ExemplarToReturn.Fill = CType(Fill.Clone, FillStructure)
            ExemplarToReturn.FillTransparency = FillTransparency
            ExemplarToReturn.FontSize = FontSize
            ExemplarToReturn.PcntSize = PcntSize
            ExemplarToReturn.Radius = Radius
            ExemplarToReturn.Shape = CType(Shape.Clone, ShapeStructure)
            ExemplarToReturn.Text = Text
            Return ExemplarToReturn

        End Function

        'helper
        Friend Function MeasureTextHeight(ByVal g As System.Drawing.Graphics) As Single
            ' Returns a horizontal extent rather than a height. If Shape.Value is -999 and
            ' Shape.Text is non-empty, it measures that text through
            ' ChartRenderer2.MeasureTextLine and returns the measured width. If Shape.Value is
            ' -999 with empty text, it returns 0. Any other shape returns the diameter, Radius *
            ' 2.
            Dim TextLine As TextLineStructure
            Dim LineWidth As Single
            Dim LineHeight As Single
            Dim SymbolWidth As Single
            Dim FontSize As Decimal

            If Shape.Value = -999 Then
                If Shape.Text.Length > 0 Then
                    ' The base font of 9 scales with Radius relative to
                    ' GlobalSettings.UpdateTimeoutSeconds, which is the value Initialize assigns
                    ' to Radius, so a freshly initialized symbol gets 9. PcntSize then scales that
                    ' size. For example, 9 at 125 gives 11.25, which CInt below rounds to 11.
                    FontSize = 9 * Radius / GlobalSettings.UpdateTimeoutSeconds
                    If FontSize = 0 Then FontSize = 9
                    If PcntSize > 0 Then
                        SymbolWidth = CSng(Radius * PcntSize * 0.034)
                        FontSize = FontSize * PcntSize * 0.01
                    Else
                        SymbolWidth = Radius * 2
                    End If
                    If SymbolWidth <= 0 Then SymbolWidth = 1
                    ' TextLine is a local structure, so its arrays are allocated before the font
                    ' and text are assigned.
                    TextLine.AllocateArrays()
                    TextLine.Font.FontName = Shape.FontName
                    TextLine.Font.Size = CInt(FontSize)
                    TextLine.Text = Shape.Text
                    ChartRenderer2.MeasureTextLine(TextLine, LineWidth, LineHeight, g)
                    Return LineWidth
                Else
                    Return 0
                End If
            Else
                Return Radius * 2
            End If
        End Function

        ''' <summary>
        ''' Prepares a symbol for slot Index, using Color7 as the ARGB value of the border colour.
        ''' Radius is set to UpdateTimeoutSeconds, which MeasureTextHeight treats as the base size
        ''' for a font of 9.
        ''' </summary>
        Friend Sub Initialize(ByVal Index As Integer, ByVal Color7 As Integer)
            Version = 0
            Radius = GlobalSettings.UpdateTimeoutSeconds
            FillTransparency = 0
            FontSize = 10
            Shape.FontName = StringTable.ReadString(2176)
            Shape.Text = ""
            BorderColor = Color.FromArgb(Color7)
            BorderColorTransparency = 0

            ' Index 9999 selects a separate setup: 125 percent size, no border, shape value -3 and
            ' a fill built by Fill.Initialize. Every other index becomes the shape value itself,
            ' with 100 percent size and a fill reset to Color7.
            If Index = 9999 Then
                PcntSize = 125
                BorderWidth = 0
                Shape.Value = -3
                Fill.Initialize(7, 0, 31, 30, Color7, -1)
            Else
                PcntSize = 100
                ' The border is 1 wide only when GlobalSettings.ChartWidth is zero; otherwise it
                ' is 0.
                If GlobalSettings.ChartWidth <> 0 Then
                    BorderWidth = 0
                Else
                    BorderWidth = 1
                End If
                Shape.Value = Index
                Fill.Reset(Color7)
            End If
        End Sub

    End Structure

    <Serializable()> _
    Public Structure SymbolGroupsStructure
        Implements ICloneable

        Dim Version As Integer
        Dim FormatSource As _ObjectFormatSource
        Dim Group() As SymbolStructure
        Dim Grp As Integer
        Dim RadiusPctMin As Integer
        Dim RadiusPctMax As Integer
        Dim NumGroups As Integer
        Dim NumRefs As Integer
        'positions
        Dim Ref() As SymbolRefStructure
        Dim ShowSymbols As Integer
        Dim ShowRadiusPct As Integer
        Dim Value() As String

        ''' <summary>
        ''' Recolours groups 1 through 8 with ColorBuilder.ShapeColorAlpha, using the fixed table
        ''' entries and passing Index and Alpha through. Group(0) and Colors(0) are never used.
        ''' Group must have an upper bound of at least 8, or the loop fails at the first missing
        ''' index.
        ''' </summary>
        Friend Sub ApplyPalette(ByVal Index As Integer, ByVal Alpha As Integer)
            Dim Colors() As Integer
            Dim J As Integer
            ReDim Colors(8)
            Colors(0) = 0
            Colors(1) = 0
            Colors(2) = 174
            Colors(3) = 80
            Colors(4) = 196
            Colors(5) = 22
            Colors(6) = 42
            Colors(7) = 130
            Colors(8) = 219

            For J = 1 To 8
                Group(J).Fill.SolidColor = ColorBuilder.ShapeColorAlpha(Colors(J), Index, Alpha)
            Next J
        End Sub
        ''' <summary>
        ''' Sets the same percentage size on groups 1 through 8 only. Group(0) keeps its own size,
        ''' and Group needs an upper bound of at least 8.
        ''' </summary>
        Friend Sub SetPcntSize(ByVal SymSize As Integer)
            Dim I As Integer
            For I = 1 To 8
                Group(I).PcntSize = SymSize
            Next I
        End Sub

        'main clone for deep copy
        Friend Function Clone() As Object Implements ICloneable.Clone

            ' Group and Ref are copied element by element through each element's Clone. The Value
            ' array is cloned as a new array that refers to the same immutable strings. An array
            ' that is Nothing stays Nothing in the copy.
            Dim ExemplarToReturn As SymbolGroupsStructure
            Dim UB As Integer
            Dim J As Integer

            'shallow copy the basic value items
            ExemplarToReturn.Version = Version
            ExemplarToReturn.FormatSource = FormatSource

            'deep copy each array in the structure
            If Not (Group Is Nothing) Then
                UB = Group.GetUpperBound(0)
                ReDim ExemplarToReturn.Group(UB)
                For J = 0 To UB
                    ExemplarToReturn.Group(J) = CType(Group(J).Clone, SymbolStructure)
                Next J
            End If

            ExemplarToReturn.Grp = Grp
            ExemplarToReturn.RadiusPctMin = RadiusPctMin
            ExemplarToReturn.RadiusPctMax = RadiusPctMax
            ExemplarToReturn.NumGroups = NumGroups
            ExemplarToReturn.NumRefs = NumRefs
            'Positions
            If Not (Ref Is Nothing) Then
                UB = Ref.GetUpperBound(0)
                ReDim ExemplarToReturn.Ref(UB)
                For J = 0 To UB
                    ExemplarToReturn.Ref(J) = CType(Ref(J).Clone, SymbolRefStructure)
                Next J
            End If

            ExemplarToReturn.ShowSymbols = ShowSymbols
            ExemplarToReturn.ShowRadiusPct = ShowRadiusPct
            If Not (Value Is Nothing) Then
                ExemplarToReturn.Value = CType(Value.Clone, String())
            End If

            Return ExemplarToReturn

        End Function


        ''' <summary>
        ''' Works exactly like Reset, except that the group templates come from
        ''' GlobalSettings.ChartDimension.Symbols2 instead of PageDimension.Symbols2. Group and
        ''' Value get NumGroups + 1 entries starting at index 0. Ref gets NumRefs + 1 entries, with
        ''' index 0 left at its default.
        ''' </summary>
        Friend Sub ResetAlternate(ByVal Index As Integer, ByVal NumType As _ObjectNumType, ByVal SrcType As _ObjectFormatSource, ByVal NumRef As Integer, ByVal Color7 As Color, ByVal Alpha As Single, ByVal AreaType As Integer, ByVal ShapeValue As Integer, ByVal ShapeFill As Integer)
            Version = 0
            Grp = 0
            FormatSource = SrcType
            ShowSymbols = Index
            RadiusPctMax = 140 'default each time
            RadiusPctMin = 80 'default each time

            ' Any NumType other than Group or One leaves NumGroups at its previous value, and the
            ' arrays below are then sized from that value.
            Select Case NumType
                Case _ObjectNumType.Group
                    NumGroups = GlobalSettings.DefaultEndIndex
                Case _ObjectNumType.One
                    NumGroups = 1
            End Select
            NumRefs = NumRef

            ReDim Group(NumGroups)
            ReDim Value(NumGroups)
            ReDim Ref(NumRefs)

            Dim G As Integer
            Dim P As Integer

            For G = 0 To NumGroups
                Value(G) = "" 'group value set elsewhere
                ' The template array must have at least NumGroups + 1 entries. Each group receives
                ' a clone, so later edits to a group are made on the copy rather than directly on
                ' the template entry.
                Group(G) = CType(GlobalSettings.ChartDimension.Symbols2(G).Clone, SymbolStructure)
            Next G

            If NumRefs > 0 Then
                For P = 1 To NumRefs
                    Ref(P).Active = 0
                    Ref(P).LocationX = ""
                    Ref(P).LocationY = ""
                Next P
            End If
        End Sub
        ''' <summary>
        ''' Rebuilds the groups from GlobalSettings.PageDimension.Symbols2 and clears every
        ''' position. Whatever NumGroups becomes decides how many template entries are read, from
        ''' index 0 through NumGroups.
        ''' </summary>
        Friend Sub Reset(ByVal Index As Integer, ByVal NumType As _ObjectNumType, ByVal SrcType As _ObjectFormatSource, ByVal NumRef As Integer, ByVal Color7 As Color, ByVal Alpha As Single, ByVal AreaType As Integer, ByVal ShapeValue As Integer, ByVal ShapeFill As Integer)
            Version = 0
            Grp = 0
            FormatSource = SrcType
            ShowSymbols = Index
            RadiusPctMax = 140 'default each time
            RadiusPctMin = 80 'default each time

            Select Case NumType
                Case _ObjectNumType.Group
                    NumGroups = GlobalSettings.DefaultEndIndex
                Case _ObjectNumType.One
                    NumGroups = 1
            End Select
            NumRefs = NumRef

            ReDim Group(NumGroups)
            ReDim Value(NumGroups)
            ReDim Ref(NumRefs)

            Dim G As Integer
            Dim P As Integer

            For G = 0 To NumGroups
                Value(G) = "" 'group value set elsewhere
                Group(G) = CType(GlobalSettings.PageDimension.Symbols2(G).Clone, SymbolStructure)
            Next G

            If NumRefs > 0 Then
                For P = 1 To NumRefs
                    Ref(P).Active = 0
                    Ref(P).LocationX = ""
                    Ref(P).LocationY = ""
                Next P
            End If
        End Sub

        ''' <summary>
        ''' Expects this layout: version, NumGroups (the upper bound of Group) and NumRefs at
        ''' indexes 1 to 3. These are followed by one symbol record per group, one value per group
        ''' and three fields per position, then ShowSymbols, FormatSource, RadiusPctMax and
        ''' RadiusPctMin.
        ''' </summary>
        Friend Sub Deserialize(ByVal S As String)
            Dim sarray() As String
            Dim NA As Integer
            Dim Ct As Integer
            ReDim sarray(0)
            sarray(0) = ","
            NA = SeriesModule.SplitByString(S, GlobalSettings.LocalizedTextSeventyFive, sarray)

            ' The last index a full record needs is 3 + 2 * (NumGroups + 1) + 3 * NumRefs + 4,
            ' which simplifies to the bound checked here. For example, with NumGroups 1 and
            ' NumRefs 1, 2 + 3 + 9 = 14, so sarray needs an upper bound of at least 14. A
            ' NumGroups of -1 is accepted and yields empty Group and Value arrays.
            Dim Complete As Boolean = NA > 3 AndAlso sarray.GetUpperBound(0) >= 3
            If Complete Then
                Dim CountGroups As Long = CLng(NumberParser2.ParseNumericText(sarray(2)))
                Dim CountRefs As Long = CLng(NumberParser2.ParseNumericText(sarray(3)))
                'every group, group value and position needs its own fields in the string
                Complete = CountGroups >= -1 AndAlso CountRefs >= 0 AndAlso _
                    CountGroups * 2 + CountRefs * 3 + 9 <= sarray.GetUpperBound(0)
            End If

            ' On a short or inconsistent record, the structure falls back to two groups (indexes 0
            ' and 1) each parsed from an empty string, one cleared position and FormatSource
            ' Multiple.
            If Not Complete Then
                Version = 0
                NumGroups = 1
                NumRefs = 1
                ShowSymbols = 1
                RadiusPctMax = 140
                RadiusPctMin = 80
                FormatSource = _ObjectFormatSource.Multiple
                ReDim Group(NumGroups)
                ReDim Value(NumGroups)
                ReDim Ref(NumRefs)
                Dim G As Integer
                Dim P As Integer
                For G = 0 To NumGroups
                    Group(G).ParseSymbol("")
                Next G

                For G = 0 To NumGroups
                    Value(G) = ""
                Next G

                For P = 1 To NumRefs
                    Ref(P).Active = 0 'initialize
                    Ref(P).LocationX = ""
                    Ref(P).LocationY = ""
                Next P
            Else
                Ct = 0
                Ct = Ct + 1
                Version = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                Ct = Ct + 1
                NumGroups = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                Ct = Ct + 1
                NumRefs = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                ' Ct carries on across the group, value and position loops, so these sections must
                ' follow each other in exactly this order in the string.
                ReDim Group(NumGroups)
                ReDim Value(NumGroups)
                Dim G As Integer
                Dim P As Integer

                For G = 0 To NumGroups
                    Ct = Ct + 1
                    Group(G).ParseSymbol(sarray(Ct))
                Next G

                For G = 0 To NumGroups
                    Ct = Ct + 1
                    Value(G) = sarray(Ct)
                Next G


                ' Positions fill indexes 1 through NumRefs. Index 0 keeps its default and never
                ' appears in the string.
                ReDim Ref(NumRefs)
                For P = 1 To NumRefs
                    Ct = Ct + 1
                    Ref(P).Active = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                    Ct = Ct + 1
                    Ref(P).LocationX = sarray(Ct)
                    Ct = Ct + 1
                    Ref(P).LocationY = sarray(Ct)
                Next P

                ' The trailing four fields follow the last position and are read in the order
                ' Serialize appends them.
                Ct = Ct + 1
                ShowSymbols = CInt(NumberParser2.ParseNumericText(sarray(Ct)))

                Ct = Ct + 1
                FormatSource = CType(CInt(NumberParser2.ParseNumericText(sarray(Ct))), _ObjectFormatSource)
                Ct = Ct + 1
                RadiusPctMax = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
                Ct = Ct + 1
                RadiusPctMin = CInt(NumberParser2.ParseNumericText(sarray(Ct)))
            End If
        End Sub

        ''' <summary>
        ''' Recomputes NumGroups from Group.Count - 1, so the header always matches the number of
        ''' group records written, and this also updates the structure's own field. Value needs at
        ''' least as many entries as Group, and Ref needs entries up to NumRefs. Each group's
        ''' serialized text must not contain LocalizedTextSeventyFive, because Deserialize treats it
        ''' as one field.
        ''' </summary>
        Friend Function Serialize() As String
            Dim Sp As String
            Dim S As String
            Dim G As Integer
            Dim P As Integer

            Sp = GlobalSettings.LocalizedTextSeventyFive
            S = Version.ToString
            NumGroups = Group.Count - 1

            S = S & Sp & NumGroups.ToString
            S = S & Sp & NumRefs.ToString
            'Group params
            For G = 0 To NumGroups
                S = S & Sp & Group(G).Serialize()
            Next G
            'Group values
            For G = 0 To NumGroups
                S = S & Sp & Value(G)
            Next G

            'Position params
            For P = 1 To NumRefs
                S = S & Sp & Ref(P).Active.ToString
                S = S & Sp & Ref(P).LocationX
                S = S & Sp & Ref(P).LocationY
            Next P

            S = S & Sp & ShowSymbols.ToString

            S = S & Sp & CInt(FormatSource).ToString
            S = S & Sp & RadiusPctMax.ToString
            S = S & Sp & RadiusPctMin.ToString


            Return S
        End Function


    End Structure

#End Region


End Module
End Namespace
