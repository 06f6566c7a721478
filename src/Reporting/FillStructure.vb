' Holds the persisted settings structures for legend lines, a color palette and fill descriptions,
' and moves them between memory, delimited text and a settings store. Alignment keeps a count and
' an array of line structures. Load reads them from the store section that SaveBase writes, while
' Serialize and Parse turn them into and out of a separator-joined string. ColorPalette builds a
' 102-entry color table and copies it. FillStructure's Reset overloads choose the brush kind by
' how many colors they receive, and Serialize and Clone export or duplicate the result, handing
' gradient data to the gradient structure.
Namespace Reporting
Partial Module LegendStructures

    Partial Public Structure Alignment

        ''' <summary>
        ''' Written first by Serialize; Load sets it to 0 whenever it reads stored lines.
        ''' </summary>
        Public Mode As Integer
        ''' <summary>
        ''' Upper bound, not length, of Children: every loop runs 0 To Count10, so a value of 3
        ''' means four lines.
        ''' </summary>
        Public Count10 As Integer
        Public Children() As LineStructure

        Friend Sub Load()
            Dim count As Integer
            Dim value As String
            Dim key As String
            Dim i As Integer

            ' Reads the line count from the same section and key that SaveBase writes, passing a
            ' default string that the Select below compares against to detect that nothing was
            ' stored.
            value = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(566899), StringTable.ReadString(193410), StringTable.ReadString(5922), 500)
            count = CInt(value)
            ' A value equal to the default means no stored count, so lines are reset and written
            ' straight back, seeding the store for the next Load.
            Select Case value
                Case StringTable.ReadString(5922)
                    ResetLines()
                    SaveBase()
                Case Else
                    Mode = 0
                    Count10 = count
                    ReDim Children(Count10)
                    ' Each line is read under the shared key prefix plus its index, so Count10 = 3
                    ' reads keys ending in 0, 1, 2 and 3.
                    For i = 0 To Count10
                        key = StringTable.ReadString(10077) & Trim(CStr(i))
                        NumberParser2.AddLine(StringTable.ReadString(566899), key, Children(i))
                    Next
            End Select
        End Sub

        ''' <summary>
        ''' Produces Mode, Count10, then one field per child, all joined by the localized separator;
        ''' with Count10 = 2 the result has five fields.
        ''' </summary>
        Friend Function Serialize() As String
            Dim separator As String = GlobalSettings.LocalizedTextFiftyOne
            Dim text As String = Mode.ToString
            text = text & separator & Count10.ToString
            For i As Integer = 0 To Count10
                text = text & separator & Children(i).Serialize()
            Next
            Return text
        End Function

        ''' <summary>
        ''' Splits text on the same separator Serialize uses; three or fewer parts are not read at
        ''' all, and LoadSettings runs instead.
        ''' </summary>
        Friend Sub Parse(ByVal text As String)
            Dim parts() As String
            Dim count As Integer
            Dim index As Integer
            Dim i As Integer

            parts = New String() {StringTable.ReadString(2962)}
            count = SeriesModule.SplitByString(text, GlobalSettings.LocalizedTextFiftyOne, parts)
            If count <= 3 Then
                LoadSettings()
            Else
                ' Index is advanced before every read, so parts(0) is never consumed: Mode comes
                ' from parts(1), Count10 from parts(2) and child i from parts(3 + i).
                index = 0
                index += 1
                Mode = CInt(NumberParser2.ParseNumericText(parts(index)))
                index += 1
                Count10 = CInt(NumberParser2.ParseNumericText(parts(index)))
                ' The parsed Count10 sizes the array, so the text must hold at least Count10 + 1
                ' child fields after it.
                ReDim Children(Count10)
                For i = 0 To Count10
                    index += 1
                    Children(i).Deserialize(parts(index))
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same steps as SaveBase but into a different store section, one that Load does not read.
        ''' </summary>
        Friend Sub SaveStyled()
            Dim oldCursor As Cursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            Dim text As String = Count10.ToString
            ' Stores Count10 as text under the count key; Load turns it back into a number with
            ' CInt.
            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(566874), StringTable.ReadString(193410), text, True)
            Dim key As String
            For i As Integer = 0 To Count10
                key = StringTable.ReadString(10077) & Trim(CStr(i))
                NumberParser2.SaveLine(StringTable.ReadString(566874), key, Children(i))
            Next
            ' Restores whatever cursor was active on entry rather than forcing the default one.
            Cursor.Current = oldCursor
        End Sub

        ''' <summary>
        ''' Writes to the section Load reads, so a later Load restores Count10 and every line
        ''' written here.
        ''' </summary>
        Friend Sub SaveBase()
            Dim oldCursor As Cursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            Dim text As String = Count10.ToString
            ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(566899), StringTable.ReadString(193410), text, True)
            Dim key As String
            For i As Integer = 0 To Count10
                key = StringTable.ReadString(10077) & Trim(CStr(i))
                NumberParser2.SaveLine(StringTable.ReadString(566899), key, Children(i))
            Next
            Cursor.Current = oldCursor
        End Sub

    End Structure

    Public Structure ColorPalette
        Implements ICloneable

        ''' <summary>
        ''' Highest valid index into Colors, not the number of colors.
        ''' </summary>
        Public ColorCount As Integer
        Public Colors() As Color

        ''' <summary>
        ''' Builds a new palette with a fixed count of 101, that is 102 entries, and copies entries
        ''' 0 to 101 from this one, so the source must hold at least that many. Color is a value
        ''' type, so the new array shares nothing with the source.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim palette As ColorPalette
            Dim i As Integer
            palette.ColorCount = 101
            ReDim palette.Colors(palette.ColorCount)
            For i = 0 To palette.ColorCount
                palette.Colors(i) = Colors(i)
            Next
            Return palette
        End Function

        ''' <summary>
        ''' Only type 0 fills anything; any other value leaves ColorCount and Colors untouched. The
        ''' first 21 entries are given as packed ARGB integers and the rest as named colors.
        ''' </summary>
        Friend Sub Initialize(ByVal paletteType As Integer)
            Select Case paletteType
                Case 0
                    ColorCount = 101
                    ' ReDim to 101 yields indices 0 through 101, matching the last assignment
                    ' below.
                    ReDim Colors(ColorCount)
                    Colors(0) = Color.FromArgb(-131072)
                    Colors(1) = Color.FromArgb(-131072)
                    Colors(2) = Color.FromArgb(-15204098)
                    Colors(3) = Color.FromArgb(-14746112)
                    Colors(4) = Color.FromArgb(-6618882)
                    Colors(5) = Color.FromArgb(-97536)
                    Colors(6) = Color.FromArgb(-66816)
                    Colors(7) = Color.FromArgb(-16715778)
                    Colors(8) = Color.FromArgb(-130857)
                    Colors(9) = Color.FromArgb(-7602176)
                    Colors(10) = Color.FromArgb(-15925108)
                    Colors(11) = Color.FromArgb(-15692800)
                    Colors(12) = Color.FromArgb(-11140980)
                    Colors(13) = Color.FromArgb(-7583744)
                    Colors(14) = Color.FromArgb(-4935168)
                    Colors(15) = Color.FromArgb(-16743284)
                    Colors(16) = Color.FromArgb(-7602057)
                    Colors(17) = Color.FromArgb(-20047)
                    Colors(18) = Color.FromArgb(-4673025)
                    Colors(19) = Color.FromArgb(-4522063)
                    Colors(20) = Color.FromArgb(-1986049)
                    Colors(21) = Color.SlateBlue
                    Colors(22) = Color.Tomato
                    Colors(23) = Color.Lime
                    Colors(24) = Color.BurlyWood
                    Colors(25) = Color.DarkOrchid
                    Colors(26) = Color.PaleGoldenrod
                    Colors(27) = Color.HotPink
                    Colors(28) = Color.SandyBrown
                    Colors(29) = Color.PaleTurquoise
                    Colors(30) = Color.Silver
                    Colors(31) = Color.MediumBlue
                    Colors(32) = Color.MediumVioletRed
                    Colors(33) = Color.MediumSeaGreen
                    Colors(34) = Color.Coral
                    Colors(35) = Color.MediumPurple
                    Colors(36) = Color.Gold
                    Colors(37) = Color.MediumOrchid
                    Colors(38) = Color.Sienna
                    Colors(39) = Color.MediumTurquoise
                    Colors(40) = Color.LightSlateGray
                    Colors(41) = Color.Blue
                    Colors(42) = Color.Firebrick
                    Colors(43) = Color.SpringGreen
                    Colors(44) = Color.Orange
                    Colors(45) = Color.BlueViolet
                    Colors(46) = Color.Wheat
                    Colors(47) = Color.Magenta
                    Colors(48) = Color.Chocolate
                    Colors(49) = Color.PowderBlue
                    Colors(50) = Color.DarkGray
                    Colors(51) = Color.DeepSkyBlue
                    Colors(52) = Color.Red
                    Colors(53) = Color.DarkGreen
                    Colors(54) = Color.DarkSalmon
                    Colors(55) = Color.Orchid
                    Colors(56) = Color.DarkKhaki
                    Colors(57) = Color.Violet
                    Colors(58) = Color.Peru
                    Colors(59) = Color.DarkCyan
                    Colors(60) = Color.Gainsboro
                    Colors(61) = Color.LightBlue
                    Colors(62) = Color.LightCoral
                    Colors(63) = Color.LightGreen
                    Colors(64) = Color.LightSalmon
                    Colors(65) = Color.MediumSlateBlue
                    Colors(66) = Color.Moccasin
                    Colors(67) = Color.LightPink
                    Colors(68) = Color.Tan
                    Colors(69) = Color.LightCyan
                    Colors(70) = Color.LightGray
                    Colors(71) = Color.Navy
                    Colors(72) = Color.OrangeRed
                    Colors(73) = Color.SeaGreen
                    Colors(74) = Color.Goldenrod
                    Colors(75) = Color.Indigo
                    Colors(76) = Color.Khaki
                    Colors(77) = Color.DeepPink
                    Colors(78) = Color.Maroon
                    Colors(79) = Color.Aqua
                    Colors(80) = Color.Gray
                    Colors(81) = Color.Teal
                    Colors(82) = Color.Salmon
                    Colors(83) = Color.DarkSeaGreen
                    Colors(84) = Color.PeachPuff
                    Colors(85) = Color.Lavender
                    Colors(86) = Color.LemonChiffon
                    Colors(87) = Color.Plum
                    Colors(88) = Color.Olive
                    Colors(89) = Color.SkyBlue
                    Colors(90) = Color.SlateGray
                    Colors(91) = Color.DodgerBlue
                    Colors(92) = Color.Crimson
                    Colors(93) = Color.LimeGreen
                    Colors(94) = Color.NavajoWhite
                    Colors(95) = Color.DarkMagenta
                    Colors(96) = Color.LightYellow
                    Colors(97) = Color.PaleVioletRed
                    Colors(98) = Color.RosyBrown
                    Colors(99) = Color.Turquoise
                    Colors(100) = Color.DarkOliveGreen
                    Colors(101) = Color.DimGray
            End Select
        End Sub
    End Structure

    <Serializable()> _
    Partial Public Structure FillStructure
        Implements ICloneable

        Public Angle As Single
        Public AngleLast As Single
        Public AbsCenter As PointF
        Public Bounds As RectangleF

        ''' <summary>
        ''' Set by Reset to 0 when no color is given, 1 with one color and 2 with two colors.
        ''' </summary>
        Public BrushType As Integer

        ''' <summary>
        ''' Every Reset places it at 50,50 and copies it into CenterLast.
        ''' </summary>
        Public Center As PointF
        Public CenterAngle As Single
        Public CenterFlag As Integer
        Public CenterLast As PointF

        Public Gradient As GradientStructure
        Public GradientType As Integer

        Public Initialized As Boolean

        Public IsColorBar As Boolean

        Public LineWidth As Integer
        Public Nodes As Integer
        Public SolidColor As Color


        Public Version As Integer
        ''' <summary>
        ''' Coordinate arrays; Clone copies them separately because arrays are reference types, and
        ''' Serialize does not write them.
        ''' </summary>
        Public X() As Single
        Public Y() As Single

        ''' <summary>
        ''' Resets to black with brush type 0 and a black-to-white gradient; like the other
        ''' overloads it leaves AngleLast, AbsCenter, Bounds, CenterAngle, CenterFlag, IsColorBar,
        ''' LineWidth, Nodes, X and Y unchanged.
        ''' </summary>
        Friend Sub Reset()
            Version = 0
            Angle = 0
            Initialized = True
            SolidColor = Color.Black
            BrushType = 0
            GradientType = 0
            Center.X = 50
            Center.Y = 50
            CenterLast = Center

            Gradient.Initialize(Color.Black, Color.White)
        End Sub
        ''' <summary>
        ''' Single-color reset with brush type 1; the gradient is still set, running from the given
        ''' color to white.
        ''' </summary>
        Friend Sub Reset(ByVal color1 As Color)

            Version = 0
            Angle = 0
            Initialized = True
            Version = 0
            SolidColor = color1
            BrushType = 1
            GradientType = 0
            Center.X = 50
            Center.Y = 50
            CenterLast = Center

            Gradient.Initialize(color1, Color.White)

        End Sub

        ''' <summary>
        ''' Integer variant: the value is an ARGB number, converted with Color.FromArgb for the
        ''' solid color and handed unchanged to the integer overload of Gradient.Initialize.
        ''' </summary>
        Friend Sub Reset(ByVal color1 As Integer)

            Version = 0
            Angle = 0
            Initialized = True
            Version = 0
            SolidColor = Color.FromArgb(color1)
            BrushType = 1
            GradientType = 0
            Center.X = 50
            Center.Y = 50
            CenterLast = Center

            Gradient.Initialize(color1, -1)

        End Sub


        ''' <summary>
        ''' Two-color reset with brush type 2; SolidColor still takes the first color.
        ''' </summary>
        Friend Sub Reset(ByVal color1 As Color, ByVal color2 As Color)

            Version = 0
            Angle = 0
            Initialized = True
            Version = 0
            SolidColor = color1
            BrushType = 2
            GradientType = 0
            Center.X = 50
            Center.Y = 50
            CenterLast = Center

            Gradient.Initialize(color1, color2)

        End Sub

        Friend Sub Reset(ByVal color1 As Integer, ByVal color2 As Integer)

            Version = 0
            Angle = 0
            Initialized = True
            Version = 0
            SolidColor = Color.FromArgb(color1)
            BrushType = 2
            GradientType = 0
            Center.X = 50
            Center.Y = 50
            CenterLast = Center

            Gradient.Initialize(color1, color2)

        End Sub


        ''' <summary>
        ''' Writes Version, BrushType, GradientType, Angle, Center.X, Center.Y and the ARGB value of
        ''' SolidColor, then the gradient's own text, joined by a localized separator. Numbers use
        ''' ToString with the current culture. CenterLast, LineWidth, Nodes, X and Y are not
        ''' included.
        ''' </summary>
        Friend Function Serialize() As String

            Dim S As String
            Dim Separate As String

            S = Version.ToString
            Separate = GlobalSettings.LocalizedTextFortyOne

            S = S & Separate & BrushType.ToString

            S = S & Separate & GradientType.ToString
            S = S & Separate & Angle.ToString
            S = S & Separate & Center.X.ToString
            S = S & Separate & Center.Y.ToString

            S = S & Separate & SolidColor.ToArgb.ToString
            S = S & Separate & Gradient.Serialize()


            Return S

        End Function


        Public Function Clone() As Object Implements ICloneable.Clone
            ' Make a shallow copy.
            Dim fill As FillStructure = Me
            ' Gradient is copied through its own Clone so changing the copy's gradient cannot
            ' reach this instance through any reference it holds.
            fill.Gradient = CType(Gradient.Clone(), GradientStructure)

            ' A Nothing X or Y stays Nothing in the copy; otherwise the array is duplicated so
            ' edits to the copy's coordinates leave this instance untouched.
            If X Is Nothing = False Then
                fill.X = DirectCast(X.Clone(), Single())
            End If

            If Y Is Nothing = False Then
                fill.Y = DirectCast(Y.Clone(), Single())
            End If


            Return fill
        End Function
    End Structure

End Module
End Namespace
