' Converts colour values held as 0 to 255 byte triples into RGB, and loads colour sets, border
' counts and gradient or line rows from the settings store read through ImageFactory.ReadValue.
' HsvToRgb and CosineHueToRgb read one component slot of a ColorType and write the result into
' slot 1, clamping each channel to 0 to 255. ResetColorTables has to size and fill a ColorGroup
' before LoadColorSet writes its slots 1 to 10. The initialise and populate routines walk the hue
' and saturation rows of GlobalSettings objects from index 1, building one key per row from a
' fixed prefix plus the index. FlashControlColor briefly recolours one control on a panel and then
' puts its colour back.
Imports System.Math
Namespace Reporting
#Region "NumberParser2"
Partial Module NumberParser2

    Public Sub ResetColorTables(ByRef group As Reporting2.ColorGroup)
        Dim index As Integer
        ' Both arrays get 11 slots (0 to 10). LoadColorSet fills only slots 1 to 10. Levels keep
        ' their default of zero until then.
        ReDim group.Levels(10)
        ReDim group.Colors(10)
        ' Slot 0 is the template that the loop below copies, so it must be initialised before the
        ' loop runs.
        InitColorEntry(group.Colors(0))
        For index = 1 To 10
            ' Every later slot starts as a copy of the initialised entry 0, with arrays of its own.
            group.Colors(index) = CType(group.Colors(0).Clone, Reporting2.ColorType)
        Next index
    End Sub
' Convert HSV values to RGB and store in the specified structure.
    Public Sub HsvToRgb(ByRef entry As Reporting2.ColorType)
        Dim blue As Double
        Dim fraction As Double
        Dim green As Double
        Dim hue As Double
        Dim sector As Integer
        Dim pValue As Double
        Dim qValue As Double
        Dim red As Double
        Dim saturation As Double
        Dim brightness As Double
        Dim tValue As Double
        With entry.Components(3)
            hue = .A(0) / 255 * 360

            saturation = .A(1) / 255
            brightness = .A(2) / 255
            ' With zero saturation, p, q and t all equal brightness. The sector code below
            ' therefore produces the same grey, whatever branch it takes.
            If saturation = 0 Then
                red = brightness
                green = brightness
                blue = brightness
            End If

            hue = hue / 60
            If hue >= 6 Then hue = hue - 6
            ' Sector is 0 to 5. Hue byte 255 (360 degrees) wraps to sector 0.
            sector = Int(hue)
            fraction = hue - sector
            ' p, q and t are the falling, rising and floor levels used in each of the six
            ' 60-degree sectors. Each Case picks which one feeds which channel.
            pValue = brightness * (1 - saturation)
            qValue = brightness * (1 - saturation * fraction)
            tValue = brightness * (1 - saturation * (1 - fraction))
            Select Case sector
                Case 0
                    red = brightness
                    green = tValue
                    blue = pValue
                Case 1
                    red = qValue
                    green = brightness
                    blue = pValue
                Case 2
                    red = pValue
                    green = brightness
                    blue = tValue
                Case 3
                    red = pValue
                    green = qValue
                    blue = brightness
                Case 4
                    red = tValue
                    green = pValue
                    blue = brightness
                Case Else
                    red = brightness
                    green = pValue
                    blue = qValue
            End Select
            ' CShort rounds to the nearest whole number, with halves going to even. The clamps
            ' below keep rounding error inside 0 to 255.
            red = CShort(red * 255)
            green = CShort(green * 255)
            blue = CShort(blue * 255)
            If red > 255 Then red = 255
            If green > 255 Then green = 255
            If blue > 255 Then blue = 255
            If red < 0 Then red = 0
            If green < 0 Then green = 0
            If blue < 0 Then blue = 0
        End With
        With entry.Components(1)
            .A(0) = red
            .A(1) = green
            .A(2) = blue
        End With
    End Sub
    ''' <summary>
    ''' Reads hue, saturation and intensity bytes from Components(4) and writes RGB bytes into
    ''' Components(1). The hue circle is split into three 120-degree sectors, and each sector uses
    ''' the same formula.
    ''' </summary>
    Public Sub CosineHueToRgb(ByRef entry As Reporting2.ColorType)
        Dim blue As Double
        Dim green As Double
        Dim hue As Double
        Dim degrees As Double
        Dim angle As Double
        Dim intensity As Double
        Dim red As Double
        Dim saturation As Double
        Dim low As Double
        Dim cosTerm As Double
        Dim divisor As Double
        Dim high As Double
        Dim mid As Double
        With entry.Components(4)
            hue = .A(0) / 255
            saturation = .A(1) / 255
            intensity = .A(2) / 255
            degrees = hue * 360
            ' Hue as an angle in radians, where a full turn is 2 pi. The later sectors subtract
            ' 120 or 240 degrees from it, so the formula always sees an angle between 0 and 120
            ' degrees.
            angle = hue * 6.28318530717958
            ' A hue of exactly 240 degrees falls in the middle sector. Anything above it, up to
            ' 360 for byte 255, goes to Case Else.
            Select Case degrees
                Case Is < 120
                    low = intensity * (1 - saturation)
                    cosTerm = saturation * Cos(angle)
                    divisor = Cos(1.0471975511965967 - angle)
                    ' This guards against dividing by zero when cos(60 degrees minus angle) is
                    ' zero. In that case the channel falls back to plain intensity.
                    If divisor = 0 Then
                        high = intensity
                    Else
                        high = intensity * (1 + cosTerm / divisor)
                    End If
                    ' The three channels must sum to three times the intensity, so the middle
                    ' channel takes whatever remains. For example, hue 0, saturation 1 and
                    ' intensity one third give low 0 and high 1, so mid is 0: pure red.
                    mid = 3 * intensity - (low + high)
                    red = high
                    green = mid
                    blue = low
                Case Is <= 240
                    angle = angle - 2.094395102393193
                    low = intensity * (1 - saturation)
                    cosTerm = saturation * Cos(angle)
                    divisor = Cos(1.0471975511965967 - angle)
                    If divisor = 0 Then
                        high = intensity
                    Else
                        high = intensity * (1 + cosTerm / divisor)
                    End If
                    mid = 3 * intensity - (low + high)
                    red = low
                    green = high
                    blue = mid
                Case Else
                    angle = angle - 4.188790204786386
                    low = intensity * (1 - saturation)
                    cosTerm = saturation * Cos(angle)
                    divisor = Cos(1.0471975511965967 - angle)
                    If divisor = 0 Then
                        high = intensity
                    Else
                        high = intensity * (1 + cosTerm / divisor)
                    End If
                    mid = 3 * intensity - (low + high)
                    red = mid
                    green = low
                    blue = high
            End Select
            red = CShort(red * 255)
            green = CShort(green * 255)
            blue = CShort(blue * 255)
            If red > 255 Then red = 255
            If green > 255 Then green = 255
            If blue > 255 Then blue = 255
            If red < 0 Then red = 0
            If green < 0 Then green = 0
            If blue < 0 Then blue = 0
        End With
        With entry.Components(1)
            .A(0) = red
            .A(1) = green
            .A(2) = blue
        End With
    End Sub
    ''' <summary>
    ''' Computes one channel of a lightness-style conversion from the two bounds temp1 and temp2 and
    ''' a hue offset in the range 0 to 1. It returns the channel as an integer from 0 to 255.
    ''' </summary>
    Public Function HueToRgbComponent(ByRef temp1 As Double, ByRef temp2 As Double, ByRef hueComponent As Double) As Integer
        Dim component As Integer
        Dim value As Double
        ' The wrap is applied only once, so an input between -1 and 2 ends up between 0 and 1.
        ' Because the parameter is ByRef, the caller's variable is changed too.
        If hueComponent < 0 Then hueComponent = hueComponent + 1
        If hueComponent > 1 Then hueComponent = hueComponent - 1
        ' The value ramps up over the first sixth, holds temp2 until one half, ramps down until
        ' two thirds, and then holds temp1. With temp1 0, temp2 1 and a hue of 1/12, the value is
        ' 0.5, and CShort(127.5) gives 128.
        If hueComponent * 6 < 1 Then
            value = temp1 + (temp2 - temp1) * hueComponent * 6
        Else
            If hueComponent * 2 < 1 Then
                value = temp2
            Else
                If hueComponent * 3 < 2 Then
                    value = temp1 + (temp2 - temp1) * ((2 / 3) - hueComponent) * 6
                Else
                    value = temp1
                End If
            End If
        End If
        component = CShort(value * 255)
        If component > 255 Then component = 255
        If component < 0 Then component = 0
        Return component
    End Function
    ''' <summary>
    ''' Remembers the control's current colour and sets it to black. It waits up to delay seconds,
    ''' and for the third kind it shows a second colour for another wait. Finally it puts the
    ''' remembered colour back.
    ''' </summary>
    Public Sub FlashControlColor(ByRef controlKind As String, ByRef index As Short, ByRef delay As Double, ByRef panel As ZENDEZO.PanelFrm)
        Dim savedColor As Integer
        Dim counter As Integer
        Dim startTime As Double
        Dim currentTime As Double
        ' The colour property is read through late binding (CallByName) and stored as an OLE
        ' colour integer, so it can be restored after the flash. If controlKind matches no case,
        ' savedColor stays 0 and no control is touched.
        Select Case controlKind
            Case StringTable.ReadString(565938)
                savedColor = ColorTranslator.ToOle(CType(CallByName(CObj(panel.Controls(StringTable.ReadString(565938)))(index), StringTable.ReadString(565852), CallType.Get), Color))
            Case StringTable.ReadString(565943)
                savedColor = ColorTranslator.ToOle(CType(CallByName(CObj(panel.Controls(StringTable.ReadString(565845)))(index), StringTable.ReadString(565852), CallType.Get), Color))
            Case StringTable.ReadString(565950)
                savedColor = ColorTranslator.ToOle(CType(CallByName(CObj(panel.Controls(StringTable.ReadString(565920)))(index), StringTable.ReadString(565852), CallType.Get), Color))
        End Select
        Select Case controlKind
            Case StringTable.ReadString(565938)
                CallByName(CObj(panel.Controls(StringTable.ReadString(565938)))(index), StringTable.ReadString(565852), CallType.Let, ColorTranslator.FromOle(RGB(0, 0, 0)))
            Case StringTable.ReadString(565943)
                CallByName(CObj(panel.Controls(StringTable.ReadString(565845)))(index), StringTable.ReadString(565852), CallType.Let, ColorTranslator.FromOle(RGB(0, 0, 0)))
            Case StringTable.ReadString(565950)
                CallByName(CObj(panel.Controls(StringTable.ReadString(565920)))(index), StringTable.ReadString(565852), CallType.Let, ColorTranslator.FromOle(RGB(0, 0, 0)))
        End Select
        ' DoEvents lets the black colour be painted before the busy wait starts.
        Application.DoEvents()
        startTime = DateAndTime.Timer
        ' This loop is a busy wait. It stops after delay seconds or after one million iterations,
        ' whichever comes first. Timer counts seconds since midnight; if it wraps at midnight, Abs
        ' turns the jump into a large value, which ends the wait. The wait runs even when no
        ' control kind matched.
        For counter = 1 To 1000000
            currentTime = DateAndTime.Timer
            If Abs(currentTime - startTime) > delay Then Exit For
        Next
        ' Only the third kind shows a second colour, taken from
        ' GlobalSettings.CharacterWidths(15), with its own wait. The first two cases are empty on
        ' purpose, so those kinds go straight to the restore step.
        Select Case controlKind
            Case StringTable.ReadString(565938)
            Case StringTable.ReadString(565943)
            Case StringTable.ReadString(565950)
                CallByName(CObj(panel.Controls(StringTable.ReadString(565920)))(index), StringTable.ReadString(565852), CallType.Let, ColorTranslator.FromOle(GlobalSettings.CharacterWidths(15)))
                Application.DoEvents()
                startTime = DateAndTime.Timer
                For counter = 1 To 1000000
                    currentTime = DateAndTime.Timer
                    If Abs(currentTime - startTime) > delay Then Exit For
                Next
        End Select
        Select Case controlKind
            Case StringTable.ReadString(565938)
                CallByName(CObj(panel.Controls(StringTable.ReadString(565938)))(index), StringTable.ReadString(565852), CallType.Let, ColorTranslator.FromOle(savedColor))
            Case StringTable.ReadString(565943)
                CallByName(CObj(panel.Controls(StringTable.ReadString(565845)))(index), StringTable.ReadString(565852), CallType.Let, ColorTranslator.FromOle(savedColor))
            Case StringTable.ReadString(565950)
                CallByName(CObj(panel.Controls(StringTable.ReadString(565920)))(index), StringTable.ReadString(565852), CallType.Let, ColorTranslator.FromOle(savedColor))
        End Select
    End Sub
    Public Sub EmptyControlUpdate(ByRef controlName As String, ByRef index As Short, ByRef colorValue As String, ByRef mode As Short, ByRef panel As ZENDEZO.PanelFrm)
    End Sub
    ''' <summary>
    ''' Loads numbered colour set setNumber from the settings store into target. The stored value
    ''' must split into exactly 21 fields; any other count leaves target unchanged.
    ''' </summary>
    Public Sub LoadColorSet(ByRef setNumber As Integer, ByRef target As Reporting2.ColorGroup, ByRef template As Reporting2.ColorGroup)
        Dim elements() As String
        Dim keyName As String = StringTable.ReadString(565959) + Trim(CStr(setNumber))
        Dim index As Integer
        Dim count As Integer
        Dim valueText As String
        Dim defaultValue As String
        defaultValue = StringTable.ReadString(565974)
        valueText = ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(130661), keyName, defaultValue, 500)
        count = SeriesModule.SplitByAnyChar(valueText, StringTable.ReadString(78222), elements)
        ' elements(1) to elements(10) are the levels, elements(11) to elements(20) are the base
        ' types of colours 1 to 10, and elements(21) is the colour count. target must already have
        ' slots up to 10, as ResetColorTables gives it.
        If count = 21 Then
            For index = 1 To 10
                target.Levels(index) = SpecialFunctions.ParseDouble(elements(index))
            Next
            For index = 1 To 10
                With target.Colors(index)
                    ' BaseType is set before ResetColor is called for the same entry.
                    .BaseType = SpecialFunctions.ParseDouble(elements(index + 10))
                    ResetColor(target.Colors(index))
                End With
            Next
            ' template supplies only ColorMode; everything else comes from the stored text.
            target.ColorMode = template.ColorMode
            target.NumColors = SpecialFunctions.ParseDouble(elements(21))
        End If
    End Sub
    ''' <summary>
    ''' Fills the hue and saturation row counts of GlobalSettings.DefaultBorder from the settings
    ''' store.
    ''' </summary>
    Public Sub InitializeColorTables()
        Dim keyName As String
        Dim defaultValue As String
        ' The default is white, written as its RGB value in decimal text. Val turns missing or
        ' non-numeric text into 0.
        defaultValue = Trim(CStr(RGB(255, 255, 255)))
        ' The array is sized MaxHueIndex + 1 and the loop starts at 1, so slot 0 is never filled.
        ReDim GlobalSettings.DefaultBorder.HueRowCounts(GlobalSettings.DefaultBorder.MaxHueIndex)
        Dim index As Integer
        For index = 1 To GlobalSettings.DefaultBorder.MaxHueIndex
            keyName = StringTable.ReadString(265808) + Trim(CStr(index))
            GlobalSettings.DefaultBorder.HueRowCounts(index) = Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(566198), keyName, defaultValue, 500))
        Next
        ReDim GlobalSettings.DefaultBorder.SaturationRowCounts(GlobalSettings.DefaultBorder.MaxSaturationIndex)
        For index = 1 To GlobalSettings.DefaultBorder.MaxSaturationIndex
            keyName = StringTable.ReadString(565909) + Trim(CStr(index))
            GlobalSettings.DefaultBorder.SaturationRowCounts(index) = Val(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, StringTable.ReadString(566198), keyName, defaultValue, 500))
        Next
    End Sub
    ''' <summary>
    ''' Uses the same hue and saturation key prefixes as InitializeColorTables, but walks
    ''' GlobalSettings.DefaultGraphicsStyle and sends each row to AddFill under its own section.
    ''' </summary>
    Public Sub PopulateHueTables()
        Dim keyName As String
        Dim index As Integer
        Dim sectionName As String
        With GlobalSettings.DefaultGraphicsStyle
            For index = 1 To .MaxHueIndex
                keyName = StringTable.ReadString(265808) + Trim(CStr(index))
                sectionName = StringTable.ReadString(566215)
                AddFill(sectionName, keyName, .HueRowCounts(index))
            Next
            For index = 1 To .MaxSaturationIndex
                keyName = StringTable.ReadString(565909) + Trim(CStr(index))
                sectionName = StringTable.ReadString(566215)
                AddFill(sectionName, keyName, .SaturationRowCounts(index))
            Next
        End With
    End Sub
    ''' <summary>
    ''' Walks the rows of GlobalSettings.DefaultLegendItem. Each row is passed ByRef to
    ''' WriteGradientRow, which loads it in place from its own section.
    ''' </summary>
    Public Sub PopulateSaturationTables()
        Dim keyName As String
        Dim index As Integer
        Dim sectionName As String
        With GlobalSettings.DefaultLegendItem
            For index = 1 To .MaxHueIndex
                keyName = StringTable.ReadString(265808) + Trim(CStr(index))
                sectionName = StringTable.ReadString(566230)
                WriteGradientRow(sectionName, keyName, .HueRowCounts(index))
            Next
            For index = 1 To .MaxSaturationIndex
                keyName = StringTable.ReadString(565909) + Trim(CStr(index))
                sectionName = StringTable.ReadString(566230)
                WriteGradientRow(sectionName, keyName, .SaturationRowCounts(index))
            Next
        End With
    End Sub
    ''' <summary>
    ''' Walks the rows of GlobalSettings.XAxisOptions and sends each one to AddLine under a third
    ''' section. The key prefixes are the same as in the two routines above.
    ''' </summary>
    Public Sub PopulateBrightnessTables()
        Dim keyName As String
        Dim index As Integer
        Dim sectionName As String
        With GlobalSettings.XAxisOptions
            For index = 1 To .MaxHueIndex
                keyName = StringTable.ReadString(265808) + Trim(CStr(index))
                sectionName = StringTable.ReadString(566253)
                AddLine(sectionName, keyName, .HueRowCounts(index))
            Next
            For index = 1 To .MaxSaturationIndex
                keyName = StringTable.ReadString(565909) + Trim(CStr(index))
                sectionName = StringTable.ReadString(566253)
                AddLine(sectionName, keyName, .SaturationRowCounts(index))
            Next
        End With
    End Sub
    ''' <summary>
    ''' Reads the stored text for sectionName and keyName, with a fixed default, and loads it into
    ''' gradient. Because the parameter is ByRef, the caller's array element is updated.
    ''' </summary>
    Public Sub WriteGradientRow(ByRef sectionName As String, ByRef keyName As String, ByRef gradient As LegendStructures.GradientStructure)
        With gradient
            .LoadFromString(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, sectionName, keyName, StringTable.ReadString(566280), 500))
        End With
    End Sub
End Module
#End Region
End Namespace
