' Sets defaults for chart legend symbols and text lines, and converts both to and from delimited
' strings. A symbol string is written by Serialize with GlobalSettings.LocalizedTextFive between
' fields and read back by ParseSymbol purely by field position, so both methods depend on the same
' field order. A text line keeps its layout in parallel arrays with two slots, 0 and 1.
' AllocateArrays creates those arrays, and it is called from the Init methods and from Parse.
' ApplyLayoutPreset and SetJustifiedLayout index the arrays directly, so one of those allocating
' calls must come first.
Namespace Reporting
Partial Module LegendStructures
	Partial Public Structure SymbolStructure

		''' <summary>
		''' Fills every display field of the symbol from integer ARGB colours. Shape.ShapeType,
		''' CharacterSet, CodePage and Alphabet are not touched and keep whatever values they had.
		''' </summary>
		Friend Sub SetDefaults(ByVal ShapeNum As Integer, ByVal FillColor As Integer, ByVal LineColor As Integer)
            With Me
                .Version = 0

                ' Radius takes the current value of GlobalSettings.UpdateTimeoutSeconds rather
                ' than a constant, so the default changes with that setting.
                .Radius = GlobalSettings.UpdateTimeoutSeconds
                .FillTransparency = 0
                .FontSize = 10
                .Shape.FontName = StringTable.ReadString(2176)
                .Shape.Text = ""
                .BorderColor = System.Drawing.Color.FromArgb(LineColor)
                .BorderColorTransparency = 0
                ' The border is hidden whenever GlobalSettings.ChartWidth is nonzero; only a
                ' ChartWidth of 0 gives a 1-unit border.
                If GlobalSettings.ChartWidth <> 0 Then
                    .BorderWidth = 0
                Else
                    .BorderWidth = 1
                End If
                ' ShapeNum 9999 is treated specially: the stored shape becomes -3, the size grows
                ' to 125 percent and the fill is built by Fill.Initialize with fixed arguments
                ' instead of a plain reset to FillColor.
                If ShapeNum = 9999 Then
                    .PcntSize = 125
                    .Shape.Value = -3
                    .Fill.Initialize(7, 0, 31, 30, FillColor, -1)
                Else
                    .PcntSize = 100
                    .Shape.Value = ShapeNum
                    .Fill.Reset(FillColor)
                End If
            End With
        End Sub
		''' <summary>
		''' Converts the fill colour to its ARGB integer and hands it to Initialize with the shape
		''' number. ParseSymbol uses this overload as its fallback.
		''' </summary>
		Friend Sub SetDefaults(ByVal ShapeNum As Integer, ByVal FillColor As System.Drawing.Color)
			Dim FillInt As Integer
			FillInt = FillColor.ToArgb()
			Initialize(ShapeNum, FillInt)
        End Sub
		''' <summary>
		''' Differs from the integer overload in two ways: the fill is a clone of FillStruct rather
		''' than one built from a colour, and the border-width rule depends on ShapeNum.
		''' </summary>
		Friend Sub SetDefaults(ByVal ShapeNum As Integer, ByVal LineColor As System.Drawing.Color, ByVal FillStruct As FillStructure)
			With Me
				.Version = 0

				.Radius = GlobalSettings.UpdateTimeoutSeconds
				.FillTransparency = 0
                .FontSize = 10
                .Shape.FontName = StringTable.ReadString(2176)
                .Shape.Text = ""
				.BorderColor = LineColor
				.BorderColorTransparency = 0
				.BorderWidth = .BorderWidth
				' Cloning means later changes to this symbol's fill do not write through to the
				' caller's FillStructure.
				.Fill = CType(FillStruct.Clone(), FillStructure)

                ' Here 9999 forces BorderWidth 0 whatever ChartWidth is. For example, ShapeNum
                ' 9999 with ChartWidth 0 gives width 0 here but width 1 in the integer overload.
                ' Any other ShapeNum follows the ChartWidth rule and is stored as given.
                Select Case ShapeNum
                    Case 9999
                        .PcntSize = 125
                        .BorderWidth = 0
                        .Shape.Value = -3
                    Case Else
                        .PcntSize = 100
                        If GlobalSettings.ChartWidth <> 0 Then
                            .BorderWidth = 0
                        Else
                            .BorderWidth = 1
                        End If
                        .Shape.Value = ShapeNum
                End Select
			End With
        End Sub
		''' <summary>
		''' The parameters arrive as fill then line, and they are passed on as line then fill to
		''' match the Color overload's parameter order.
		''' </summary>
		Friend Sub InitializeShape(ByVal ShapeNum As ZENDEZO.Enums._SymbolShapes, ByVal fillColorInt As Integer, ByVal lineColorInt As Integer)
			InitializeShape(ShapeNum, System.Drawing.Color.FromArgb(lineColorInt), System.Drawing.Color.FromArgb(fillColorInt))
        End Sub
		''' <summary>
		''' Unlike SetDefaults, this always uses a 1-unit border and 100 percent size, with no
		''' ChartWidth check and no special 9999 case.
		''' </summary>
		Friend Sub InitializeShape(ByVal ShapeNum As ZENDEZO.Enums._SymbolShapes, ByVal lineColor As System.Drawing.Color, ByVal fillColor As System.Drawing.Color)
			With Me
                .Version = 0

                .Shape.Value = ShapeNum
                .Fill.Reset(fillColor)
                .Radius = GlobalSettings.UpdateTimeoutSeconds
                .FillTransparency = 0
                .FontSize = 10
                .Shape.FontName = StringTable.ReadString(2176)
                .Shape.Text = ""
                .BorderColor = lineColor
                .BorderColorTransparency = 0
                .BorderWidth = 1
                .PcntSize = 100
			End With
        End Sub
		''' <summary>
		''' Reads a symbol from a delimited string, accepting shorter strings that were written
		''' before later fields existed. Each threshold on fieldCount decides which trailing fields
		''' are read and which are set to zero.
		''' </summary>
		Friend Sub ParseSymbol(ByVal s As String)
			Dim info() As String
            Dim fieldCount As Integer

			' info is seeded with a one-element array before the split. SplitByString is given
			' info and returns the field count used below.
			Dim at(0) As String
			at(0) = StringTable.ReadString(2962)
			info = at
			fieldCount = SeriesModule.SplitByString(s, GlobalSettings.LocalizedTextFive, info)
			' Strings with nine or fewer fields are not parsed at all; the symbol is reset to
			' shape -3 with a light gray fill.
			If fieldCount <= 9 Then
				SetDefaults(-3, System.Drawing.Color.LightGray)
			Else
				Dim i As Integer
				i = 0
                ' i is incremented before each read, so fields are taken from info(1) upward and
                ' info(0) is never read. The ten base fields occupy positions 1 to 10, and the
                ' fill's own text sits at position 10.
                i += 1 : Version = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : BorderWidth = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : FontSize = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : PcntSize = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : Radius = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : BorderColor = Color.FromArgb(CInt(NumberParser2.ParseNumericText(info(i))))
                i += 1 : Shape.Value = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : Shape.FontName = info(i)
                i += 1 : Shape.Text = info(i)
                i += 1 : Fill.Parse(info(i))
				' Each later group is read only when enough fields exist. Transparencies need more
				' than 10 fields, ShapeType more than 12, and the three character fields more than
				' 13. For example, a 12-field string sets both transparencies but zeroes
				' ShapeType, CharacterSet, CodePage and Alphabet.
				If fieldCount <= 10 Then
					BorderColorTransparency = 0
					FillTransparency = 0
				Else
                    i += 1 : BorderColorTransparency = CInt(NumberParser2.ParseNumericText(info(i)))
                    i += 1 : FillTransparency = CInt(NumberParser2.ParseNumericText(info(i)))
					If fieldCount <= 12 Then
                        Shape.ShapeType = 0
					Else
                        i += 1 : Shape.ShapeType = CInt(NumberParser2.ParseNumericText(info(i)))
						If fieldCount <= 13 Then
                            Shape.CharacterSet = 0
                            Shape.CodePage = 0
                            Shape.Alphabet = 0
						Else
                            i += 1 : Shape.CharacterSet = CInt(NumberParser2.ParseNumericText(info(i)))
                            i += 1 : Shape.CodePage = CInt(NumberParser2.ParseNumericText(info(i)))
                            i += 1 : Shape.Alphabet = CInt(NumberParser2.ParseNumericText(info(i)))
						End If
					End If
				End If
			End If
        End Sub
		''' <summary>
		''' Writes the 16 fields in the exact positional order that ParseSymbol reads. Reordering
		''' any line breaks the reading of every field after it.
		''' </summary>
		Friend Function Serialize() As String
			Dim Sep As String
			Dim S As String
            'NOTE - after writing out the fill type, any new info is added at the end
            Sep = GlobalSettings.LocalizedTextFive
            'order is important!
            S = Version.ToString
            S += Sep & BorderWidth.ToString
            S += Sep & FontSize.ToString
            S += Sep & PcntSize.ToString
            S += Sep & Radius.ToString
            S += Sep & BorderColor.ToArgb.ToString
            S += Sep & Shape.Value.ToString
            S += Sep & Shape.FontName
            S += Sep & Shape.Text
            ' The fill's serialized text is embedded as one field, and everything written after it
            ' is one of the optional trailing fields that ParseSymbol reads conditionally.
            S += Sep & Fill.Serialize()
            S += Sep & BorderColorTransparency.ToString
            S += Sep & FillTransparency.ToString
            S += Sep & Shape.ShapeType.ToString
            S += Sep & Shape.CharacterSet.ToString
            S += Sep & Shape.CodePage.ToString
            S += Sep & Shape.Alphabet.ToString
            Return S
        End Function
	End Structure
	<Serializable> _
	Partial Public Structure TextLineStructure
        Implements System.ICloneable
		''' <summary>
		''' Parse reads Version from the text as the first field, but no shown code branches on it.
		''' </summary>
		Public Version As Integer

		Public Active As Integer
		Public Color As Integer
		Public Font As FontType
		Public LayType As Integer
		Public Text As String
		Public TextTemp As String
		Public Transparency As Integer
		''' <summary>
		''' Each layout array from here down holds two slots, indices 0 and 1. LayType picks which
		''' slot ApplyLayoutPreset writes its rotation, alignment and margins to.
		''' </summary>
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
        ''' Makes an independent copy. Font is cloned, and each layout array is cloned so the copy
        ''' can be edited without touching the original. Arrays that are Nothing stay Nothing in the
        ''' copy because a new structure starts with null array fields.
        ''' </summary>
        Friend Function Clone() As Object
            Dim copy As New TextLineStructure
            copy.Version = Version
            copy.Active = Active
            copy.Color = Color
            copy.Font = CType(Font.Clone(), FontType)
            copy.LayType = LayType
            copy.Text = Text
            copy.TextTemp = TextTemp
            copy.Transparency = Transparency

            ' Array.Clone is shallow, which is enough here because the elements are Integers or
            ' immutable Strings.
            If HortAlign IsNot Nothing Then copy.HortAlign = CType(HortAlign.Clone(), Integer())
            If LocationH IsNot Nothing Then copy.LocationH = CType(LocationH.Clone(), String())
            If LocationV IsNot Nothing Then copy.LocationV = CType(LocationV.Clone(), String())
            If MarginAbove IsNot Nothing Then copy.MarginAbove = CType(MarginAbove.Clone(), Integer())
            If MarginBelow IsNot Nothing Then copy.MarginBelow = CType(MarginBelow.Clone(), Integer())
            If Rotation IsNot Nothing Then copy.Rotation = CType(Rotation.Clone(), Integer())
            If ShiftH IsNot Nothing Then copy.ShiftH = CType(ShiftH.Clone(), Integer())
            If ShiftV IsNot Nothing Then copy.ShiftV = CType(ShiftV.Clone(), Integer())
            If VertAlign IsNot Nothing Then copy.VertAlign = CType(VertAlign.Clone(), Integer())
            If VertPosition IsNot Nothing Then copy.VertPosition = CType(VertPosition.Clone(), Integer())
            Return copy
        End Function
        ''' <summary>
        ''' The private explicit implementation routes ICloneable callers to the same Friend Clone.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function
		''' <summary>
		''' Replaces only the layout arrays, each with a clone of the source's array. Where the
		''' source array is Nothing, this line's own array is kept rather than cleared. TL is ByRef
		''' but is only read.
		''' </summary>
		Friend Sub CopyArraysFrom(ByRef TL As TextLineStructure)
			If TL.HortAlign IsNot Nothing Then HortAlign = CType(TL.HortAlign.Clone(), Integer())
			If TL.LocationH IsNot Nothing Then LocationH = CType(TL.LocationH.Clone(), String())
			If TL.LocationV IsNot Nothing Then LocationV = CType(TL.LocationV.Clone(), String())
			If TL.MarginAbove IsNot Nothing Then MarginAbove = CType(TL.MarginAbove.Clone(), Integer())
			If TL.MarginBelow IsNot Nothing Then MarginBelow = CType(TL.MarginBelow.Clone(), Integer())
			If TL.Rotation IsNot Nothing Then Rotation = CType(TL.Rotation.Clone(), Integer())
			If TL.ShiftH IsNot Nothing Then ShiftH = CType(TL.ShiftH.Clone(), Integer())
			If TL.ShiftV IsNot Nothing Then ShiftV = CType(TL.ShiftV.Clone(), Integer())
			If TL.VertAlign IsNot Nothing Then VertAlign = CType(TL.VertAlign.Clone(), Integer())
			If TL.VertPosition IsNot Nothing Then VertPosition = CType(TL.VertPosition.Clone(), Integer())
		End Sub
		''' <summary>
		''' Copies the appearance (colour, a cloned font and transparency) without touching text or
		''' layout.
		''' </summary>
		Friend Sub CopyFontAndColorFrom(ByRef TL As TextLineStructure)
			Color = TL.Color
			Font = CType(TL.Font.Clone(), FontType)
			Transparency = TL.Transparency
		End Sub
		''' <summary>
		''' Applies one of a fixed set of layout presets by number. The layout arrays must already
		''' exist with at least two slots, so AllocateArrays, an Init method or Parse has to run
		''' first.
		''' </summary>
		Friend Sub ApplyLayoutPreset(ByVal TextType As Integer)
			' Both slots' shifts and locations are cleared before any preset is chosen, so an
			' unknown TextType still clears these and leaves every other field unchanged,
			' including LayType.
			ShiftH(0) = 0
			ShiftV(0) = 0
			LocationH(0) = CStr(0)
			LocationV(0) = CStr(0)
			ShiftH(1) = 0
			ShiftV(1) = 0
			LocationH(1) = CStr(0)
			LocationV(1) = CStr(0)
            ' Each case first sets LayType and then uses it as the slot index, so presets 3, 8 and
            ' 14 write to slot 1 and all other presets write to slot 0.
            Select Case TextType
                Case 0
                    LayType = 0
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 0
                    VertAlign(LayType) = 0
                    MarginAbove(LayType) = 0
                    MarginBelow(LayType) = 0
                Case 1
                    LayType = 0
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 1
                    VertAlign(LayType) = 1
                    MarginAbove(LayType) = 0
                    MarginBelow(LayType) = 0
                Case 2
                    LayType = 0
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 1
                    VertAlign(LayType) = 1
                    MarginAbove(LayType) = 6
                    MarginBelow(LayType) = 6
                Case 3
                    LayType = 1
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 1
                    VertAlign(LayType) = 1
                    MarginAbove(LayType) = 3
                    MarginBelow(LayType) = 3
                Case 4
                    LayType = 0
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 2
                    VertAlign(LayType) = 1
                    MarginAbove(LayType) = 3
                    MarginBelow(LayType) = 3
                Case 5
                    LayType = 0
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 1
                    VertAlign(LayType) = 0
                    MarginAbove(LayType) = 6
                    MarginBelow(LayType) = 6
                Case 17
                    LayType = 0
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 0
                    VertAlign(LayType) = 0
                    MarginAbove(LayType) = 6
                    MarginBelow(LayType) = 6
                Case 6
                    LayType = 0
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 1
                    VertAlign(LayType) = 0
                    MarginAbove(LayType) = 6
                    MarginBelow(LayType) = 6
                Case 7
                    LayType = 0
                    Rotation(LayType) = 2
                    HortAlign(LayType) = 1
                    VertAlign(LayType) = 0
                    MarginAbove(LayType) = 6
                    MarginBelow(LayType) = 6
                Case 8
                    LayType = 1
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 1
                    VertAlign(LayType) = 0
                    MarginAbove(LayType) = 6
                    MarginBelow(LayType) = 6
                Case 9
                    LayType = 0
                    Rotation(LayType) = 3
                    HortAlign(LayType) = 1
                    VertAlign(LayType) = 0
                    MarginAbove(LayType) = 6
                    MarginBelow(LayType) = 6
                Case 10
                    LayType = 0
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 2
                    VertAlign(LayType) = 1
                    MarginAbove(LayType) = 6
                    MarginBelow(LayType) = 6
                Case 11
                    LayType = 0
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 2
                    VertAlign(LayType) = 1
                    MarginAbove(LayType) = 3
                    MarginBelow(LayType) = 3
                Case 12
                    LayType = 0
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 1
                    VertAlign(LayType) = 1
                    MarginAbove(LayType) = 3
                    MarginBelow(LayType) = 3
                Case 13
                    LayType = 0
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 1
                    VertAlign(LayType) = 1
                    MarginAbove(LayType) = 6
                    ' Preset 13 is the only one with unequal margins: 6 above and 23 below in slot
                    ' 0.
                    MarginBelow(LayType) = 23
                Case 14
                    LayType = 1
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 1
                    VertAlign(LayType) = 1
                    MarginAbove(LayType) = 6
                    MarginBelow(LayType) = 6
                Case 15
                    LayType = 0
                    Rotation(LayType) = 2
                    HortAlign(LayType) = 1
                    VertAlign(LayType) = 1
                    MarginAbove(LayType) = 6
                    MarginBelow(LayType) = 6
                Case 16
                    LayType = 0
                    Rotation(LayType) = 0
                    HortAlign(LayType) = 0
                    VertAlign(LayType) = 1
                    MarginAbove(LayType) = 10
                    MarginBelow(LayType) = 0
            End Select
        End Sub
		''' <summary>
		''' Sets a label layout from enum arguments; the layout arrays must be allocated first, as
		''' with ApplyLayoutPreset.
		''' </summary>
		Friend Sub SetJustifiedLayout(ByVal LabType As ChartBuilder.LabelTarget, Optional ByVal LabRotation As ChartBuilder.Switch = ChartBuilder.Switch.Inactive, Optional ByVal SideJust As ZENDEZO.Enums._Justification = ZENDEZO.Enums._Justification.Center, Optional ByVal AboveBelowJust As ZENDEZO.Enums._Justification = ZENDEZO.Enums._Justification.Center)
			ShiftH(0) = 0
			ShiftV(0) = 0
			LocationH(0) = CStr(0)
			LocationV(0) = CStr(0)
			ShiftH(1) = 0
			ShiftV(1) = 0
			LocationH(1) = CStr(0)
			LocationV(1) = CStr(0)
            ' LayType is set to 1, yet the rotation, alignments and margins below are written to
            ' slot 0, with only Rotation(1) cleared. Enum values are stored as their Integer
            ' values.
            LayType = 1
            Rotation(0) = LabRotation
            HortAlign(0) = SideJust
            VertAlign(0) = AboveBelowJust
            Rotation(1) = 0
            ' Margins depend on the label target: 5 for Rank0 and Rank7, 6 for Rank1 to Rank3, and
            ' 2 for Rank4 to Rank6. Any other target leaves both margins as they were.
            Select Case LabType
                Case ChartBuilder.LabelTarget.Rank0
                    MarginAbove(0) = 5
                    MarginBelow(0) = 5
                Case ChartBuilder.LabelTarget.Rank7
                    MarginAbove(0) = 5
                    MarginBelow(0) = 5
                Case ChartBuilder.LabelTarget.Rank1, ChartBuilder.LabelTarget.Rank2, ChartBuilder.LabelTarget.Rank3
                    MarginAbove(0) = 6
                    MarginBelow(0) = 6
                Case ChartBuilder.LabelTarget.Rank4, ChartBuilder.LabelTarget.Rank5, ChartBuilder.LabelTarget.Rank6
                    MarginAbove(0) = 2
                    MarginBelow(0) = 2
            End Select
        End Sub
		''' <summary>
		''' ReDim without Preserve gives each array two fresh elements, indices 0 and 1, and
		''' discards earlier contents. Integers reset to 0 and Strings to Nothing.
		''' </summary>
		Friend Sub AllocateArrays()
			ReDim HortAlign(1)
			ReDim LocationH(1)
			ReDim LocationV(1)
			ReDim MarginAbove(1)
			ReDim MarginBelow(1)
			ReDim Rotation(1)
			ReDim ShiftH(1)
			ReDim ShiftV(1)
			ReDim VertAlign(1)
			ReDim VertPosition(1)
		End Sub
		''' <summary>
		''' Starts a plain, non-italic, non-underlined text line in size 11 with the stored default
		''' font name and a fixed ARGB colour. Calling AllocateArrays first wipes any existing
		''' layout.
		''' </summary>
		Friend Sub InitNormalText11(ByVal n As Integer, ByVal s As String)
			AllocateArrays()
			Active = n
			Text = s
			Color = -16777216
			Transparency = 0
			Font.Bold = 0
			Font.Italics = 0
			Font.Underline = 0
			Font.FontName = StringTable.ReadString(2176)
            Font.Size = 11
        End Sub
        ''' <summary>
        ''' Same as InitNormalText11 except the font size is 10.
        ''' </summary>
        Friend Sub InitNormalText10(ByVal n As Integer, ByVal s As String)
            AllocateArrays()
            Active = n
            Text = s
            Color = -16777216
            Transparency = 0
            Font.Bold = 0
            Font.Italics = 0
            Font.Underline = 0
            Font.FontName = StringTable.ReadString(2176)
            Font.Size = 10
        End Sub
        ''' <summary>
        ''' The only Init method that sets Bold to 1, at size 9.
        ''' </summary>
        Friend Sub InitBoldText9(ByVal n As Integer, ByVal s As String)
            AllocateArrays()
            Active = n
            Text = s
            Color = -16777216
            Transparency = 0
            Font.Bold = 1
            Font.Italics = 0
            Font.Underline = 0
            Font.FontName = StringTable.ReadString(2176)
            Font.Size = 9
        End Sub
        ''' <summary>
        ''' Same defaults as the other plain variants, at size 9.
        ''' </summary>
        Friend Sub InitPlainText9(ByVal n As Integer, ByVal s As String)
            AllocateArrays()
            Active = n
            Text = s
            Color = -16777216
            Transparency = 0
            Font.Bold = 0
            Font.Italics = 0
            Font.Underline = 0
            Font.FontName = StringTable.ReadString(2176)
            Font.Size = 9
        End Sub
        ''' <summary>
        ''' Same defaults as the other plain variants, at size 8.
        ''' </summary>
        Friend Sub InitPlainText8(ByVal n As Integer, ByVal s As String)
            AllocateArrays()
            Active = n
            Text = s
            Color = -16777216
            Transparency = 0
            Font.Bold = 0
            Font.Italics = 0
            Font.Underline = 0
            Font.FontName = StringTable.ReadString(2176)
            Font.Size = 8
        End Sub
		''' <summary>
		''' Reads a text line from a string split on GlobalSettings.LocalizedTextSeventyNine, which
		''' is a different separator from the one symbols use. There is no version branching: either
		''' all fields are reset or all 27 positions are read.
		''' </summary>
		Friend Sub Parse(ByVal s As String)
			Dim info() As String
            Dim fieldCount As Integer
			' As in ParseSymbol, info is seeded with a one-element array before SplitByString
			' fills it and returns the field count.
			Dim at(0) As String
			at(0) = StringTable.ReadString(2962)
			info = at
			fieldCount = SeriesModule.SplitByString(s, GlobalSettings.LocalizedTextSeventyNine, info)
			AllocateArrays()
			' With one field or fewer, every field is reset to zero or an empty string, and the
			' font loads from a fixed string-table entry. TextTemp is not set on either path.
			If fieldCount <= 1 Then
                Version = 0
                Active = 0
                Color = 0
                Font.LoadFromString(StringTable.ReadString(50523))
                Text = ""
                Transparency = 0
                LayType = 0
                HortAlign(0) = 0
                LocationH(0) = ""
                LocationV(0) = ""
                MarginAbove(0) = 0
                MarginBelow(0) = 0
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
                Rotation(1) = 0
                ShiftH(1) = 0
                ShiftV(1) = 0
                VertAlign(1) = 0
                VertPosition(1) = 0
			Else
				AllocateArrays()
				Dim i As Integer
				i = 0
                ' Positions 1 to 7 hold the top-level fields. Position 4 is the font's own text,
                ' handed to Font.LoadFromString.
                i += 1 : Version = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : Active = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : Color = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : Font.LoadFromString(info(i))
                i += 1 : Text = info(i)
                i += 1 : Transparency = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : LayType = CInt(NumberParser2.ParseNumericText(info(i)))
                ' Positions 8 to 17 fill slot 0 in a fixed order: HortAlign, LocationH, LocationV,
                ' MarginAbove, MarginBelow, Rotation, ShiftH, ShiftV, VertAlign, VertPosition.
                i += 1 : HortAlign(0) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : LocationH(0) = info(i)
                i += 1 : LocationV(0) = info(i)
                i += 1 : MarginAbove(0) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : MarginBelow(0) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : Rotation(0) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : ShiftH(0) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : ShiftV(0) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : VertAlign(0) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : VertPosition(0) = CInt(NumberParser2.ParseNumericText(info(i)))
                ' Positions 18 to 27 repeat the same ten fields in the same order for slot 1, so a
                ' full text line needs 27 fields after info(0).
                i += 1 : HortAlign(1) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : LocationH(1) = info(i)
                i += 1 : LocationV(1) = info(i)
                i += 1 : MarginAbove(1) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : MarginBelow(1) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : Rotation(1) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : ShiftH(1) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : ShiftV(1) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : VertAlign(1) = CInt(NumberParser2.ParseNumericText(info(i)))
                i += 1 : VertPosition(1) = CInt(NumberParser2.ParseNumericText(info(i)))
			End If
		End Sub
	End Structure
End Module
End Namespace
