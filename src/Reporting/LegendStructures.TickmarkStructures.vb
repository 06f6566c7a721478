' Defines value-type records for tick positions, tickmark styling and text labels, with Clone
' methods that give the copy its own arrays rather than sharing the original's. Several records
' also have a delimited text form. Serialize joins fields with a separator read from
' GlobalSettings, and the matching Parse or Deserialize splits on that same separator and reads
' the pieces back by position from index 1. Field order and count on both sides must therefore
' change together. Label records keep per-slot values in two-element arrays indexed 0 and 1, and
' those arrays must be allocated before any slot is read or written. Blank or short input falls
' back to fixed defaults instead of being read field by field.
Namespace Reporting
Partial Module LegendStructures

    ''' <summary>
    ''' Holds two independent point arrays, minor and major, either of which may be Nothing.
    ''' </summary>
    <Serializable()>
    Public Structure TickInfoStructure
        Implements ICloneable
        Public MinorPositions() As Point
        Public MajorPositions() As Point


        ''' <summary>
        ''' Copies each array element by element into a freshly sized array, so the clone and the
        ''' original never share an array, and a Nothing array stays Nothing in the clone. For an
        ''' empty array GetUpperBound(0) is -1, so ReDim(-1) makes an empty array and the loop runs
        ''' zero times. For three points the bound is 2, so indices 0 to 2 are copied.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim Temp As New TickInfoStructure
            Dim NumElements, I, J As Integer

            If MinorPositions IsNot Nothing Then
                NumElements = MinorPositions.GetUpperBound(0)
                ReDim Temp.MinorPositions(NumElements)
                For I = 0 To NumElements
                    Temp.MinorPositions(I) = MinorPositions(I)
                Next
            End If

            If MajorPositions IsNot Nothing Then
                NumElements = MajorPositions.GetUpperBound(0)
                ReDim Temp.MajorPositions(NumElements)
                For J = 0 To NumElements
                    Temp.MajorPositions(J) = MajorPositions(J)
                Next
            End If

            Clone = Temp
        End Function
    End Structure


    Partial Public Structure TextLineStructure
        Implements ICloneable


        ''' <summary>
        ''' Builds a single line of 27 fields: seven header fields (Version through LayType), then
        ''' ten slot fields for index 0 and the same ten for index 1. The slot arrays must already
        ''' hold indices 0 and 1, or the indexing throws.
        ''' </summary>
        Friend Function Serialize() As String
            Dim cc_ As String
            Dim S As String
            S = Version.ToString
            ' This separator differs from the one TextPieLineStructure uses, so each text form
            ' must be split with its own separator when read back.
            cc_ = GlobalSettings.LocalizedTextSeventyNine
            S &= cc_ & Active.ToString
            S &= cc_ & Color.ToString
            S &= cc_ & Font.Serialize
            S &= cc_ & Text
            S &= cc_ & Transparency
            S &= cc_ & LayType.ToString
            S &= cc_ & HortAlign(0).ToString
            S &= cc_ & LocationH(0)
            S &= cc_ & LocationV(0)
            S &= cc_ & MarginAbove(0).ToString
            S &= cc_ & MarginBelow(0).ToString
            S &= cc_ & Rotation(0).ToString
            S &= cc_ & ShiftH(0).ToString
            S &= cc_ & ShiftV(0).ToString
            S &= cc_ & VertAlign(0).ToString
            S &= cc_ & VertPosition(0).ToString
            S &= cc_ & HortAlign(1).ToString
            S &= cc_ & LocationH(1)
            S &= cc_ & LocationV(1)
            S &= cc_ & MarginAbove(1).ToString
            S &= cc_ & MarginBelow(1).ToString
            S &= cc_ & Rotation(1).ToString
            S &= cc_ & ShiftH(1).ToString
            S &= cc_ & ShiftV(1).ToString
            S &= cc_ & VertAlign(1).ToString
            S &= cc_ & VertPosition(1).ToString
            Serialize = S
        End Function
    End Structure

    ''' <summary>
    ''' Label record with scalar style fields plus twelve two-element slot arrays, one slot for each
    ''' LayType value 0 or 1. The arrays stay Nothing until Initialize runs.
    ''' </summary>
    <Serializable()>
    Public Structure TextPieLineStructure
        Implements ICloneable
        Public Version As Integer
        Public Active As Integer
        Public Color As Integer
        Public Font As FontType
        Public LayType As Integer
        Public Text As String
        ''' <summary>
        ''' TextHold and RotationType are copied by Clone, but Serialize does not write them and
        ''' Parse does not set them, so they keep whatever value the record already had.
        ''' </summary>
        Public TextHold As String
        Public Transparency As Integer
        Public RotationType As Integer
        Public CustomRotationType As Integer
        Public ExtraRadius() As Integer
        Public Decimals() As Integer
        Public HortAlign() As Integer
        Public LocationH() As String
        Public LocationV() As String
        Public MarginAbove() As Integer
        Public MarginBelow() As Integer
        Public Rotation() As Integer
        Public ShiftH() As Integer
        Public ShiftV() As Integer
        Public VertAlign() As Integer
        Public VertPosition() As Integer


        ''' <summary>
        ''' Copies scalars directly and takes Array.Clone of each non-Nothing array. That is a
        ''' shallow copy, but the elements are Integers and immutable Strings, so editing the
        ''' clone's slots never changes the original. Font is copied through its own Clone.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim Temp As New TextPieLineStructure
            Temp.Version = Version
            Temp.Active = Active
            Temp.Color = Color
            Temp.Font = Font.Clone
            Temp.LayType = LayType
            Temp.Text = Text
            Temp.TextHold = TextHold
            Temp.Transparency = Transparency
            Temp.RotationType = RotationType
            Temp.CustomRotationType = CustomRotationType
            If ExtraRadius IsNot Nothing Then Temp.ExtraRadius = ExtraRadius.Clone
            If Decimals IsNot Nothing Then Temp.Decimals = Decimals.Clone
            If HortAlign IsNot Nothing Then Temp.HortAlign = HortAlign.Clone
            If LocationH IsNot Nothing Then Temp.LocationH = LocationH.Clone
            If LocationV IsNot Nothing Then Temp.LocationV = LocationV.Clone
            If MarginAbove IsNot Nothing Then Temp.MarginAbove = MarginAbove.Clone
            If MarginBelow IsNot Nothing Then Temp.MarginBelow = MarginBelow.Clone
            If Rotation IsNot Nothing Then Temp.Rotation = Rotation.Clone
            If ShiftH IsNot Nothing Then Temp.ShiftH = ShiftH.Clone
            If ShiftV IsNot Nothing Then Temp.ShiftV = ShiftV.Clone
            If VertAlign IsNot Nothing Then Temp.VertAlign = VertAlign.Clone
            If VertPosition IsNot Nothing Then Temp.VertPosition = VertPosition.Clone
            Clone = Temp
        End Function

        ''' <summary>
        ''' Replaces every slot array with a new array holding indices 0 and 1. Integer slots start
        ''' at zero and String slots at Nothing, and earlier contents are discarded. Scalar fields
        ''' are left untouched.
        ''' </summary>
        Friend Sub Initialize()
            ReDim HortAlign(1)
            ReDim LocationH(1)
            ReDim LocationV(1)
            ReDim MarginAbove(1)
            ReDim MarginBelow(1)
            ReDim ExtraRadius(1)
            ReDim Decimals(1)
            ReDim Rotation(1)
            ReDim ShiftH(1)
            ReDim ShiftV(1)
            ReDim VertAlign(1)
            ReDim VertPosition(1)
        End Sub

        ''' <summary>
        ''' Allocates the slot arrays and sets shared text defaults. InitializeLarge is identical
        ''' except that Font.Size is 9 instead of 8. The parameters shadow the fields, which is why
        ''' Me is needed for Active and Text.
        ''' </summary>
        Friend Sub InitializeSmall(ByVal Active As Integer, ByVal Text As String)
            Initialize()
            Me.Active = Active
            Me.Text = Text
            Color = -16777216
            Transparency = 0
            Font.Bold = 0
            Font.Italics = 0
            Font.Underline = 0
            'warning!!! hardcoded default for backwards compatibility
            Font.FontName = StringTable.ReadString(2176)
            Font.Size = 8
        End Sub

        Friend Sub InitializeLarge(ByVal Active As Integer, ByVal Text As String)
            Initialize()
            Me.Active = Active
            Me.Text = Text
            Color = -16777216
            Transparency = 0
            Font.Bold = 0
            Font.Italics = 0
            Font.Underline = 0
            'warning!!! hardcoded default for backwards compatibility
            Font.FontName = StringTable.ReadString(2176)
            Font.Size = 9
        End Sub

        ''' <summary>
        ''' Fills the slot chosen by LayType and makes that slot current. Initialize must have run
        ''' first, and LayType must be 0 or 1 because the arrays have two elements. ShowValue is
        ''' stored in ExtraRadius. Shifts are reset and the location strings overwritten, so earlier
        ''' placement of that slot is lost. Example: SetEntry(1, ...) writes only index 1 and leaves
        ''' slot 0 as it was.
        ''' </summary>
        Friend Sub SetEntry(ByVal LayType As Integer, ByVal ShowValue As Integer, ByVal Decimals As Integer, ByVal Rotation As Integer, ByVal HoriAlign As Integer, ByVal VertAlign As Integer, ByVal MarginAbove As Integer, ByVal MarginBelow As Integer)
            Me.LayType = LayType
            Me.ExtraRadius(LayType) = ShowValue
            Me.Decimals(LayType) = Decimals
            Me.Rotation(LayType) = Rotation
            Me.HortAlign(LayType) = HoriAlign
            Me.VertAlign(LayType) = VertAlign
            Me.MarginAbove(LayType) = MarginAbove
            Me.MarginBelow(LayType) = MarginBelow
            ShiftH(LayType) = 0
            ShiftV(LayType) = 0
            LocationH(LayType) = 0
            LocationV(LayType) = 0
        End Sub

        ''' <summary>
        ''' Rebuilds the record from text in the form Serialize writes. It splits on
        ''' LocalizedTextSeventyEight, reallocates the slot arrays, then either applies defaults or
        ''' reads every field in Serialize's order.
        ''' </summary>
        Friend Sub Parse(ByVal String1 As String)
            Dim Parsed(0) As String
            Dim NumElements As Integer
            Dim Index As Integer
            Parsed(0) = StringTable.ReadString(2962) ' to prevent blank checking
            NumElements = SeriesModule.SplitByString(String1, GlobalSettings.LocalizedTextSeventyEight, Parsed)
            ' Runs after splitting and before any assignment, so both branches write into fresh
            ' two-element arrays and no earlier slot value survives.
            Initialize()
            ' One piece or fewer counts as blank input. Every field then gets a fixed default,
            ' with CustomRotationType set to 1 rather than 0 and Font loaded from a built-in
            ' string.
            If NumElements <= 1 Then ' Handle blanks
                Version = 0
                Active = 0
                Color = 0
                Font.LoadFromString(StringTable.ReadString(50523))
                Text = ""
                Transparency = 0
                LayType = 0
                CustomRotationType = 1
                HortAlign(0) = 0
                LocationH(0) = ""
                LocationV(0) = ""
                MarginAbove(0) = 0
                MarginBelow(0) = 0
                ExtraRadius(0) = 0
                Decimals(0) = 0
                Rotation(0) = 0
                ShiftH(0) = 0
                ShiftV(0) = 0
                VertAlign(0) = 0
                VertPosition(0) = 0
                HortAlign(1) = 0
                LocationH(1) = ""
                LocationV(1) = ""
                MarginAbove(1) = 0
                MarginBelow(1) = 0
                ExtraRadius(1) = 0
                Decimals(1) = 0
                Rotation(1) = 0
                ShiftH(1) = 0
                ShiftV(1) = 0
                VertAlign(1) = 0
                VertPosition(1) = 0
            Else
                ' Index is advanced before each read, so the first field comes from Parsed(1). The
                ' reads cover eight header fields, then twelve per slot for index 0 and index 1,
                ' 32 in all, mirroring Serialize. Numeric pieces pass through
                ' NumberParser2.ParseNumericText and CInt, Text and the location strings are
                ' stored as they are, and Font parses its own piece.
                Index = 0
                Index += 1 : Version = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : Active = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : Color = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : Font.LoadFromString(Parsed(Index))
                Index += 1 : Text = Parsed(Index)
                Index += 1 : Transparency = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : LayType = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : CustomRotationType = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : HortAlign(0) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : LocationH(0) = Parsed(Index)
                Index += 1 : LocationV(0) = Parsed(Index)
                Index += 1 : MarginAbove(0) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : MarginBelow(0) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : ExtraRadius(0) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : Decimals(0) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : Rotation(0) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : ShiftH(0) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : ShiftV(0) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : VertAlign(0) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : VertPosition(0) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : HortAlign(1) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : LocationH(1) = Parsed(Index)
                Index += 1 : LocationV(1) = Parsed(Index)
                Index += 1 : MarginAbove(1) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : MarginBelow(1) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : ExtraRadius(1) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : Decimals(1) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : Rotation(1) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : ShiftH(1) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : ShiftV(1) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : VertAlign(1) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : VertPosition(1) = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
            End If
        End Sub

        ''' <summary>
        ''' Writes 32 fields joined by LocalizedTextSeventyEight: eight header fields ending with
        ''' CustomRotationType, then the twelve slot values for index 0 followed by the twelve for
        ''' index 1. Parse reads by counting positions, so any change to this order or count must be
        ''' repeated there.
        ''' </summary>
        Friend Function Serialize() As String
            Dim cc_ As String
            Dim S As String
            S = Version.ToString
            cc_ = GlobalSettings.LocalizedTextSeventyEight
            S &= cc_ & Active.ToString
            S &= cc_ & Color.ToString
            S &= cc_ & Font.Serialize
            S &= cc_ & Text
            S &= cc_ & Transparency
            S &= cc_ & LayType.ToString
            S &= cc_ & CustomRotationType.ToString

            S &= cc_ & HortAlign(0).ToString
            S &= cc_ & LocationH(0)
            S &= cc_ & LocationV(0)
            S &= cc_ & MarginAbove(0).ToString
            S &= cc_ & MarginBelow(0).ToString
            S &= cc_ & ExtraRadius(0).ToString
            S &= cc_ & Decimals(0).ToString
            S &= cc_ & Rotation(0).ToString
            S &= cc_ & ShiftH(0).ToString
            S &= cc_ & ShiftV(0).ToString
            S &= cc_ & VertAlign(0).ToString
            S &= cc_ & VertPosition(0).ToString
            S &= cc_ & HortAlign(1).ToString
            S &= cc_ & LocationH(1)
            S &= cc_ & LocationV(1)
            S &= cc_ & MarginAbove(1).ToString
            S &= cc_ & MarginBelow(1).ToString
            S &= cc_ & ExtraRadius(1).ToString
            S &= cc_ & Decimals(1).ToString
            S &= cc_ & Rotation(1).ToString
            S &= cc_ & ShiftH(1).ToString
            S &= cc_ & ShiftV(1).ToString
            S &= cc_ & VertAlign(1).ToString
            S &= cc_ & VertPosition(1).ToString

            Serialize = S
        End Function
    End Structure

    ''' <summary>
    ''' Describes a set of tick marks by fill, width, length, position and transparency. It holds no
    ''' arrays, so only TickFill needs its own Clone.
    ''' </summary>
    <Serializable()>
    Public Structure TickmarkStructure
        Implements ICloneable
        Public Version As Integer
        Public Active As Integer
        Public FillSource As ZENDEZO.Enums._ObjectFormatSource
        Public TickFill As FillStructure
        Public Width As Integer
        Public Length As Integer
        Public Position As Integer
        Public Transparency As Integer


        ''' <summary>
        ''' Temp is declared without New, which for a structure still yields a zeroed value, and
        ''' every field is then assigned. TickFill is copied through its Clone and cast back to
        ''' FillStructure.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim Temp As TickmarkStructure
            Temp.Version = Version
            Temp.Active = Active
            Temp.FillSource = FillSource
            Temp.TickFill = CType(TickFill.Clone, FillStructure)
            Temp.Width = Width
            Temp.Length = Length
            Temp.Position = Position
            Temp.Transparency = Transparency
            Clone = Temp
        End Function

        ''' <summary>
        ''' Sets activity, geometry and fill source, then resets TickFill to the given colour.
        ''' Version and Transparency keep their current values.
        ''' </summary>
        Friend Sub Configure(ByVal Active As Integer, ByVal FillSource As ZENDEZO.Enums._ObjectFormatSource, ByVal Width As Integer, ByVal Length As Integer, ByVal Position As Integer, ByVal TickColor As Color)
            Me.Active = Active
            Me.Width = Width
            Me.Length = Length
            Me.Position = Position
            Me.FillSource = FillSource
            TickFill.Reset(TickColor)
        End Sub

        Friend Sub ConfigureDefault(ByVal Active As Integer, ByVal Width As Integer, ByVal Length As Integer, ByVal Position As Integer, ByVal TickColor As Color)
            ' Same as Configure with the fill source fixed to Axis.
            Configure(Active, ZENDEZO.Enums._ObjectFormatSource.Axis, Width, Length, Position, TickColor)
        End Sub

        ''' <summary>
        ''' Reads text in the form Serialize writes, split on LocalizedTextSixtySix. Seven pieces or
        ''' fewer take the defaults: Axis source, Width 1, Length 2, zero for Version, Active,
        ''' Position and Transparency, and a fill parsed from a built-in string. Otherwise eight
        ''' pieces are read from index 1 in Serialize's order.
        ''' </summary>
        Friend Sub Deserialize(ByVal String1 As String)
            Dim Parsed(0) As String
            Dim NumElements As Integer
            Dim Index As Integer
            Parsed(0) = StringTable.ReadString(2962)
            NumElements = SeriesModule.SplitByString(String1, GlobalSettings.LocalizedTextSixtySix, Parsed)
            If NumElements <= 7 Then
                Version = 0
                Active = 0
                FillSource = ZENDEZO.Enums._ObjectFormatSource.Axis
                TickFill.Parse(StringTable.ReadString(50523))
                Width = 1
                Length = 2
                Position = 0
                Transparency = 0
            Else
                Index = 0
                Index += 1 : Version = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : Active = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                ' FillSource is stored as its integer value, so it is parsed as a number and cast
                ' back to the enum. CType does not check that the integer matches a defined
                ' member.
                Index += 1 : FillSource = CType(CInt(NumberParser2.ParseNumericText(Parsed(Index))), ZENDEZO.Enums._ObjectFormatSource)
                Index += 1 : TickFill.Parse(Parsed(Index))
                Index += 1 : Width = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : Length = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : Position = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
                Index += 1 : Transparency = CInt(NumberParser2.ParseNumericText(Parsed(Index)))
            End If
        End Sub

        ''' <summary>
        ''' Writes eight fields: Version, Active, FillSource as an integer, the serialized TickFill,
        ''' Width, Length, Position and Transparency.
        ''' </summary>
        Friend Function Serialize() As String
            Dim cc_ As String
            Dim S As String
            S = Version.ToString
            cc_ = GlobalSettings.LocalizedTextSixtySix
            S &= cc_ & Active.ToString
            S &= cc_ & CInt(FillSource).ToString
            S &= cc_ & TickFill.Serialize
            S &= cc_ & Width.ToString
            S &= cc_ & Length.ToString
            S &= cc_ & Position.ToString
            S &= cc_ & Transparency.ToString
            Serialize = S
        End Function
    End Structure

    <Serializable()>
    Partial Public Structure TitlesStructure
        Implements ICloneable
        Public Version As Integer
        Public DataPoint As TextLineStructure
        Public NumComments As Integer
        Public Title1() As TextLineStructure
        Public Title2() As TextLineStructure
        Public Comments() As TextLineStructure


        ''' <summary>
        ''' Deep-copies the record. DataPoint and each element of Title1, Title2 and Comments go
        ''' through TextLineStructure.Clone into arrays with the same upper bound, so the clone's
        ''' labels are independent, and a Nothing array stays Nothing. NumComments is copied as it
        ''' is and is not compared with the length of Comments.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim Temp As New TitlesStructure
            Dim NumElements, I, J, K As Integer

            Temp.Version = Version
            Temp.DataPoint = CType(DataPoint.Clone, TextLineStructure)
            Temp.NumComments = NumComments
            If Title1 IsNot Nothing Then
                NumElements = Title1.GetUpperBound(0)
                ReDim Temp.Title1(NumElements)
                For I = 0 To NumElements
                    Temp.Title1(I) = CType(Title1(I).Clone, TextLineStructure)
                Next
            End If
            If Title2 IsNot Nothing Then
                NumElements = Title2.GetUpperBound(0)
                ReDim Temp.Title2(NumElements)
                For J = 0 To NumElements
                    Temp.Title2(J) = CType(Title2(J).Clone, TextLineStructure)
                Next
            End If
            If Comments IsNot Nothing Then
                NumElements = Comments.GetUpperBound(0)
                ReDim Temp.Comments(NumElements)
                For K = 0 To NumElements
                    Temp.Comments(K) = CType(Comments(K).Clone, TextLineStructure)
                Next
            End If

            Clone = Temp
        End Function


        ''' <summary>
        ''' ReDim without Preserve resizes Title1 and Title2 to four entries each (indices 0 to 3),
        ''' discarding earlier titles. DataPoint and every title entry then allocate their own
        ''' arrays, and Comments is left untouched.
        ''' </summary>
        Friend Sub Initialize()
            Dim I As Integer
            ReDim Title1(3)
            ReDim Title2(3)
            DataPoint.AllocateArrays()
            For I = 0 To 3
                Title1(I).AllocateArrays()
                Title2(I).AllocateArrays()
            Next I
        End Sub

        ''' <summary>
        ''' Same steps as Initialize but with five entries per title array, indices 0 to 4.
        ''' </summary>
        Friend Sub InitializeExtended()
            Dim I As Integer
            ReDim Title1(4)
            ReDim Title2(4)
            DataPoint.AllocateArrays()
            For I = 0 To 4
                Title1(I).AllocateArrays()
                Title2(I).AllocateArrays()
            Next I
        End Sub
    End Structure

End Module
End Namespace
