' Reads legend line, symbol and fill settings from ImageFactory entries into legend structures,
' and converts the RGB slot of a ColorType into byte-scaled HSV, HSI and XYZ slots. It keeps
' GlobalSettings.CharacterWidths in most-recently-used order for kind-2 palette items, writes
' those widths back to ImageFactory, and keeps a recent-colour list in
' GlobalSettings.ColorPalette.HueRowCounts. Components(1) is the RGB input for every converter,
' and each converter writes only its own slot (3, 4 or 5). Editing follows a fixed path:
' UpdateColorChannels stores the packed colour, then sends each channel through ApplyColorToPanel,
' which clamps and stores the value, refreshes the panel's controls for the current mode and
' rebuilds the colour groups.
Namespace Reporting
Partial Module NumberParser2
    ''' <summary>
    ''' Each of the four Add routines reads the entry named by section and key in the Default2 grid
    ''' area, passing the same StringTable string as the fallback. It hands the text to the target's
    ''' own parser, which fills the ByRef structure in place.
    ''' </summary>
    Public Sub AddLineGroup(ByRef section As String, ByRef key As String, ByRef target As LegendStructures.LineGroupsStructure)
        target.Parse(ImageFactory.ReadEntry(ImageFactory.GridArea.Default2, section, key, StringTable.ReadString(566280)))
    End Sub

    Public Sub AddLine(ByRef section As String, ByRef key As String, ByRef target As LegendStructures.LineStructure)
        target.Deserialize(ImageFactory.ReadEntry(ImageFactory.GridArea.Default2, section, key, StringTable.ReadString(566280)))
    End Sub

    Public Sub AddSymbol(ByRef section As String, ByRef key As String, ByRef target As LegendStructures.SymbolStructure)
        ' Symbols and fills go through ReadValue with an extra argument of 500, while lines and
        ' line groups go through ReadEntry.
        target.ParseSymbol(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, section, key, StringTable.ReadString(566280), 500))
    End Sub

    Public Sub AddFill(ByRef section As String, ByRef key As String, ByRef target As LegendStructures.FillStructure)
        target.Parse(ImageFactory.ReadValue(ImageFactory.GridArea.Default2, section, key, StringTable.ReadString(566280), 500))
    End Sub

    ''' <summary>
    ''' Packs the three channels with RGB (red + green*256 + blue*65536) only when each lies in
    ''' 0..255; otherwise it returns 0. For example (300, 10, 10) gives 0, which is the same result
    ''' as black (0, 0, 0), so a caller cannot tell the two apart.
    ''' </summary>
    Public Function ClampToRgb(ByRef red As Integer, ByRef green As Integer, ByRef blue As Integer) As Integer
        Dim result As Integer = 0
        If Not (red < 0) Then
            If Not (green < 0) AndAlso Not (blue < 0) AndAlso Not (red > 255) AndAlso Not (green > 255) AndAlso Not (blue > 255) Then
                result = RGB(red, green, blue)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Treats Components(1).A(0..2) as red, green and blue bytes and writes hue, saturation and
    ''' value, each scaled to 0..255, into Components(3).
    ''' </summary>
    Public Sub ConvertRgbToHsv(ByRef entry As Reporting2.ColorType)
        Dim blue As Double
        Dim delta As Double
        Dim green As Double
        Dim hue As Double
        Dim maxValue As Double
        Dim minValue As Double
        Dim red As Double
        Dim saturation As Double
        Dim brightness As Double
        With entry.Components(1)
            red = .A(0) / 255.0#
            green = .A(1) / 255.0#
            blue = .A(2) / 255.0#
        End With

        ' The two helpers combine the normalised channels pairwise, and their results act as the
        ' largest and smallest channel: brightness is maxValue, saturation is delta/maxValue, and
        ' the hue sector is chosen by which channel equals maxValue.
        maxValue = SpecialFunctions.Add(red, green)
        maxValue = SpecialFunctions.Add(maxValue, blue)
        minValue = SpecialFunctions.CountCombinations(red, green)
        minValue = SpecialFunctions.CountCombinations(minValue, blue)

        delta = maxValue - minValue
        brightness = maxValue

        ' A maxValue of 0 means black, so hue and saturation stay 0 and the division by maxValue
        ' is avoided.
        If maxValue = 0.0# Then
            saturation = 0.0#
            hue = 0.0#
        Else
            saturation = delta / maxValue

            If delta = 0.0# Then
                hue = 0.0#
            Else
                ' Each sector adds 0, 2 or 4 (times 60 degrees) to the offset. For example, red
                ' 1.0, green 0.5 and blue 0 give hue 0.5, which is 30 degrees, 30/360 is 0.0833,
                ' and stored this becomes Int(21.25) = 21.
                If red = maxValue Then
                    hue = (green - blue) / delta
                Else
                    If green = maxValue Then
                        hue = 2.0# + (blue - red) / delta
                    Else
                        hue = 4.0# + (red - green) / delta

                    End If
                End If
            End If
            hue = 60.0# * hue

            ' The red sector can give a negative angle, for example -30 degrees when blue exceeds
            ' green; adding 360 brings it to 330 before it is scaled to 0..1.
            Do While hue < 0.0#
                hue = hue + 360.0#
            Loop
            hue = hue / 360.0#
        End If

        With entry.Components(3)
            ' Int truncates toward negative infinity, so 255 is stored only when the scaled value
            ' is exactly 1.0.
            .A(0) = Int(hue * 255.0#)
            .A(1) = Int(saturation * 255.0#)
            .A(2) = Int(brightness * 255.0#)
        End With

    End Sub

    ''' <summary>
    ''' Converts the RGB bytes in Components(1) into hue, saturation and intensity, scales each to
    ''' 0..255, and stores them in Components(4).
    ''' </summary>
    Public Sub ConvertRgbToHsi(ByRef entry As Reporting2.ColorType)
        Dim blueShare As Double
        Dim greenShare As Double
        Dim greenBlue As Double
        Dim hue As Double
        Dim numerator As Double
        Dim denominator As Double
        Dim intensity As Double
        Dim minShare As Double
        Dim redShare As Double
        Dim redBlue As Double
        Dim redGreen As Double
        Dim total As Double
        Dim saturation As Double

        With entry.Components(1)
            total = .A(0) + .A(1) + .A(2)

            ' A channel sum of 0 (pure black) skips the share divisions and sends zero for all
            ' three outputs.
            If total > 0.0# Then
                redShare = .A(0) / total
                greenShare = .A(1) / total
                blueShare = .A(2) / total

                minShare = SpecialFunctions.CountCombinations(redShare, greenShare)
                minShare = SpecialFunctions.CountCombinations(minShare, blueShare)

                ' The smallest share combines into saturation: equal shares of 1/3 give 1 -
                ' 3*(1/3) = 0, and a single non-zero channel gives 1.
                saturation = 1.0# - 3.0# * minShare

                ' Intensity is the channel mean on a 0..1 scale. For pure red (255, 0, 0) it is
                ' 255/3/255 = 0.333, which is stored as 85.
                intensity = total / 3.0# / 255.0#

                redGreen = redShare - greenShare
                redBlue = redShare - blueShare
                greenBlue = greenShare - blueShare

                numerator = (redGreen + redBlue) / 2.0#
                ' Abs keeps the square root real. When all shares are equal (a grey), the
                ' denominator is 0, so the ratio is replaced by 0, or by 1 if the numerator is
                ' non-zero. For pure red the shares are 1, 0, 0, giving numerator 1, denominator 1
                ' and a ratio of 1.
                denominator = Math.Sqrt(Math.Abs(redGreen * redGreen + redBlue * greenBlue))

                If Not denominator = 0.0# Then
                    hue = numerator / denominator
                Else
                    If numerator = 0.0# Then
                        hue = 0.0#
                    Else
                        hue = 1.0#
                    End If
                End If

                hue = SpecialFunctions.ArcCos(hue)

                ' Blue above green puts the colour in the lower half of the circle, so the angle
                ' is mirrored to 2*pi minus the angle and then divided by 2*pi to reach 0..1.
                If blueShare > greenShare Then
                    hue = 6.28318530717958 - hue
                End If

                hue = hue / 6.28318530717958

                ' CShort rounds to the nearest whole number with ties going to the even number,
                ' unlike the Int truncation used in ConvertRgbToHsv.
                hue = CShort(hue * 255.0#)
                saturation = CShort(saturation * 255.0#)
                intensity = CShort(intensity * 255.0#)

            Else
                hue = 0.0#
                saturation = 0.0#
                intensity = 0.0#

            End If

            ' The six checks keep each stored value within 0..255 on both branches before CInt
            ' writes it.
            If hue > 255.0# Then
                hue = 255.0#
            End If

            If saturation > 255.0# Then
                saturation = 255.0#
            End If

            If intensity > 255.0# Then
                intensity = 255.0#
            End If

            If hue < 0.0# Then
                hue = 0.0#
            End If

            If saturation < 0.0# Then
                saturation = 0.0#
            End If

            If intensity < 0.0# Then
                intensity = 0.0#
            End If
        End With

        With entry.Components(4)
            .A(0) = CInt(hue)
            .A(1) = CInt(saturation)
            .A(2) = CInt(intensity)
        End With

    End Sub

    ''' <summary>
    ''' Applies the well-known linear RGB-to-CIE-XYZ matrix to the 0..1 channel values, with no
    ''' gamma step, and stores X, Y and Z scaled to 0..255 in Components(5).
    ''' </summary>
    Public Sub ConvertRgbToXyz(ByRef entry As Reporting2.ColorType)
        Dim green As Double
        Dim zValue As Double
        Dim blue As Double
        Dim red As Double
        Dim xValue As Double
        Dim yValue As Double

        With entry.Components(1)
            red = .A(0) / 255.0#
            green = .A(1) / 255.0#
            blue = .A(2) / 255.0#
        End With

        ' The Z row sums to 1.088754, so white (255, 255, 255) gives Z*255 = 277.6. That rounds to
        ' 278 and is clamped to 255, while X becomes 242 and Y becomes 255.
        xValue = 0.412453 * red + 0.35758 * green + 0.180423 * blue
        yValue = 0.212671 * red + 0.71516 * green + 0.072169 * blue
        zValue = 0.019334 * red + 0.119193 * green + 0.950227 * blue

        xValue = CShort(xValue * 255.0#)
        yValue = CShort(yValue * 255.0#)
        zValue = CShort(zValue * 255.0#)

        If xValue > 255.0# Then
            xValue = 255.0#
        End If

        If yValue > 255.0# Then
            yValue = 255.0#
        End If

        If zValue > 255.0# Then
            zValue = 255.0#
        End If

        If xValue < 0.0# Then
            xValue = 0.0#
        End If

        If yValue < 0.0# Then
            yValue = 0.0#
        End If

        If zValue < 0.0# Then
            zValue = 0.0#
        End If

        With entry.Components(5)
            .A(0) = CInt(xValue)
            .A(1) = CInt(yValue)
            .A(2) = CInt(zValue)
        End With

    End Sub

    ''' <summary>
    ''' Moves colorValue to the front of the CharacterWidths values held by kind-2 palette items,
    ''' shifting the items ahead of its old place back by one, and records colorValue at index 182.
    ''' </summary>
    Public Sub RebuildSequenceOrder(ByRef itemIndex As Integer, ByRef colorValue As Integer)
        Dim foundPosition As Integer
        Dim savedColors(30) As Integer
        Dim counter As Integer
        Dim itemNo As Integer
        Dim firstItem As Integer

        ' Index 182 holds the last colour moved to the front, so repeating that colour changes
        ' nothing.
        If colorValue = GlobalSettings.CharacterWidths(182) Then
            Exit Sub
        End If

        foundPosition = 0
        counter = 0

        ' The first pass copies the kind-2 values in order into savedColors(1..n) and notes the
        ' 1-based position of colorValue among them.
        For itemNo = 1 To GlobalSettings.PaletteLimits.ItemCount
            If GlobalSettings.PaletteLimits.Items(itemNo).Kind = 2 Then
                counter = counter + 1
                savedColors(counter) = GlobalSettings.CharacterWidths(itemNo)
                If colorValue = GlobalSettings.CharacterWidths(itemNo) Then
                    foundPosition = counter
                End If
            End If
        Next itemNo

        ' An unknown colour gets position 45, so the second pass shifts every kind-2 item up to
        ' the 45th. The last value in the list drops off, and the new colour takes the first
        ' place.
        If foundPosition = 0 Then
            foundPosition = 45
        End If

        counter = 0
        firstItem = 0
        ' savedColors(0) holds the new colour, so writing savedColors(counter - 1) puts it first
        ' and moves each earlier value back one place. For A, B, C, D with C chosen, the result is
        ' C, A, B, D; for an unknown X it is X, A, B, C.
        savedColors(0) = colorValue

        For itemNo = 1 To GlobalSettings.PaletteLimits.ItemCount
            If GlobalSettings.PaletteLimits.Items(itemNo).Kind = 2 Then
                counter = counter + 1
                If firstItem = 0 Then
                    firstItem = itemNo
                End If

                If counter > foundPosition Then
                    Exit For
                End If
                GlobalSettings.CharacterWidths(itemNo) = savedColors(counter - 1)
            End If
        Next itemNo

        GlobalSettings.CharacterWidths(182) = colorValue
    End Sub

    ''' <summary>
    ''' Rounds halves upward rather than to even: 2.5 gives 3, 2.4 gives 2, and -2.5 gives -2
    ''' because Int(-2.5) is -3 and the fraction is 0.5.
    ''' </summary>
    Public Function RoundToInt(ByRef value As Double) As Integer
        Dim rounded As Integer

        If value - Int(value) < 0.5 Then
            rounded = CInt(Int(value))
        Else
            rounded = CInt(Int(value) + 1.0#)
        End If

        Return rounded
    End Function

    Public Sub ResetColor(ByRef entry As Reporting2.ColorType)
    End Sub

    Public Sub ResetColorOnPanel(ByRef entry As Reporting2.ColorType, ByRef panel As ZENDEZO.PanelFrm)
    End Sub

    ''' <summary>
    ''' Only result leaves this method: it is inputValue clamped to 0..maxValue (255). For example
    ''' 300 becomes 255 and -4 becomes 0.
    ''' </summary>
    Public Sub ClampChannelValue(ByRef channelIndex As Integer, ByRef channel As Short, ByRef inputValue As Single, ByRef result As Double, ByRef panel As ZENDEZO.PanelFrm)
        Dim shifted As Double
        Dim offset As Double
        Dim halfOffset As Double
        Dim maxValue As Double

        maxValue = 255.0#
        halfOffset = offset / 2.0#
        result = inputValue

        If result < 0.0# Then
            result = 0.0#
        End If

        If result > maxValue Then
            result = maxValue
        End If
        shifted = result - halfOffset
        If shifted < 0.0# Then
            shifted = 0.0#
        End If
        If shifted > maxValue - offset Then
            shifted = maxValue - offset
        End If
    End Sub

    ''' <summary>
    ''' Saves the current CharacterWidths values under the section read from StringTable. Kind-2
    ''' items use one key prefix and kind-1 items another, each followed by a running number that
    ''' starts at 1.
    ''' </summary>
    Public Sub RegisterPageNames()
        Dim key As String
        Dim counter As Integer = 0
        Dim itemNo As Integer

        For itemNo = 1 To GlobalSettings.PaletteLimits.ItemCount
            If GlobalSettings.PaletteLimits.Items(itemNo).Kind = 2 Then
                counter = counter + 1
                key = StringTable.ReadString(265808) & Trim(CStr(counter))
                Call ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(130661), key, Trim(CStr(GlobalSettings.CharacterWidths(itemNo))), True)
            End If
        Next itemNo

        ' The count restarts so the kind-1 keys are numbered from 1, not after the kind-2 keys.
        counter = 0

        For itemNo = 1 To GlobalSettings.PaletteLimits.ItemCount
            If GlobalSettings.PaletteLimits.Items(itemNo).Kind = 1 Then
                counter = counter + 1
                key = StringTable.ReadString(65200) & Trim(CStr(counter))
                Call ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(130661), key, Trim(CStr(GlobalSettings.CharacterWidths(itemNo))), True)
            End If
        Next itemNo
    End Sub

    Public Sub ResetPanelObject(ByRef objectIndex As Integer, ByRef panelObject As Reporting2.PanelObjType, ByRef panel As ZENDEZO.PanelFrm)
    End Sub

    Public Sub ResetColorForPanel(ByRef entry As Reporting2.ColorType, ByRef panel As ZENDEZO.PanelFrm)
    End Sub

    ''' <summary>
    ''' Stores one clamped channel value in the current colour's active component slot (IC), then
    ''' refreshes the panel controls and derived colours that depend on it.
    ''' </summary>
    Public Sub ApplyColorToPanel(ByRef spec As Reporting2.PlotSpec, ByRef channel As Short, ByRef inputValue As Single, ByRef panel As ZENDEZO.PanelFrm)
        Dim value As Double
        ClampChannelValue(spec.Colors(spec.CurrentColor).IC, channel, inputValue, value, panel)
        spec.Colors(spec.CurrentColor).C(spec.Colors(spec.CurrentColor).IC).A(channel) = CInt(value)
        ' Here AdjustColorIndex is called with IC first and -1 second, the reverse of the order
        ' used in UpdateColorChannels.
        AdjustColorIndex(spec.Colors(spec.CurrentColor).IC, -1, spec.Colors(spec.CurrentColor))
        ' Updating is 1 only while the channel control's property is set through CallByName, and
        ' goes back to 0 straight after.
        spec.Updating = 1
        Dim channelBoxes As Object = panel.Controls(StringTable.ReadString(565834))
        CallByName(channelBoxes(channel), StringTable.ReadString(45512), CallType.Let, CStr(spec.Colors(spec.CurrentColor).C(spec.Colors(spec.CurrentColor).IC).A(channel)))
        spec.Updating = 0
        ' The swatch in mode 0 takes X as an OLE colour through ColorTranslator.FromOle. Modes 4,
        ' 5/6 and 8 redraw through ColorPalettes instead, and any other mode skips this step.
        Select Case spec.PanelMode
            Case 0
                Dim swatches As Object = panel.Controls(StringTable.ReadString(565845))
                CallByName(swatches(0), StringTable.ReadString(565852), CallType.Let, ColorTranslator.FromOle(spec.Colors(spec.CurrentColor).X))
            Case 4
                ColorPalettes.ApplyCellStyle(0, spec, panel)
            Case 5, 6
                ColorPalettes.PaintCellLabel(0, spec, panel)
            Case 8
                ColorPalettes.LoadPaletteColors(spec, panel)
        End Select

        ' The palette state is reset in every mode. The panel colours and groups are rebuilt only
        ' when KeepGroups is 0.
        ColorPalettes.ResetPaletteState(spec, panel)
        If spec.KeepGroups = 0 Then
            ColorPalettes.FillPanelColors(spec, panel)
            BuildColorGroups(spec, panel)
        End If
    End Sub

    ''' <summary>
    ''' Runs each of the three channels of the entry's active component (IC) through
    ''' ClampChannelValue in turn.
    ''' </summary>
    Public Sub ProcessChannels(ByRef entry As Reporting2.ColorType, ByRef panel As ZENDEZO.PanelFrm)
        Dim channel As Short
        Dim inputValue As Single
        Dim value As Double
        For channel = 0 To 2
            inputValue = entry.Components(entry.IC).A(channel)
            ClampChannelValue(entry.IC, channel, inputValue, value, panel)
        Next channel
    End Sub

    ''' <summary>
    ''' Stores colorValue as the current colour's packed X, then pushes each channel of the active
    ''' component through ApplyColorToPanel. Each of those calls does a full panel refresh, so the
    ''' panel is refreshed three times.
    ''' </summary>
    Public Sub UpdateColorChannels(ByRef colorValue As Integer, ByRef spec As Reporting2.PlotSpec, ByRef panel As ZENDEZO.PanelFrm)
        Dim channel As Short
        Dim inputValue As Single
        ' DoEvents lets pending window messages run before the colour is changed.
        System.Windows.Forms.Application.DoEvents()
        spec.Colors(spec.CurrentColor).X = colorValue
        AdjustColorIndex(-1, spec.Colors(spec.CurrentColor).IC, spec.Colors(spec.CurrentColor))
        For channel = 0 To 2
            inputValue = spec.Colors(spec.CurrentColor).C(spec.Colors(spec.CurrentColor).IC).A(channel)
            ApplyColorToPanel(spec, channel, inputValue, panel)
        Next channel
    End Sub

    ''' <summary>
    ''' Builds a working set of colour entries, groups 0..GroupCount, each starting as a copy of an
    ''' initialised entry. It then calls InterpolateColors with 15 and 2, pairing each group with
    ''' group 0 to fill shades.
    ''' </summary>
    Public Sub BuildColorGroups(ByRef spec As Reporting2.PlotSpec, ByRef panel As ZENDEZO.PanelFrm)
        Dim groupNo As Integer
        Dim groups(GlobalSettings.PaletteLimits.GroupCount) As Reporting2.ColorType

        InitColorEntry(groups(0))

        For groupNo = 1 To GlobalSettings.PaletteLimits.GroupCount
            groups(groupNo) = groups(0)
        Next groupNo

        Dim pair(2) As Reporting2.ColorType

        InitColorEntry(pair(0))

        For groupNo = 1 To 2
            groups(groupNo) = groups(0)
        Next groupNo
        Dim shades() As Integer
        Dim stepNo As Integer
        Dim baseColor As Integer

        groups(0).BaseType = baseColor

        ' Only group 0 and groups 1..BaseCount go through AdjustColorIndex before the
        ' interpolation loop.
        AdjustColorIndex(-1, 1, groups(0))

        For groupNo = 1 To GlobalSettings.PaletteLimits.BaseCount
            AdjustColorIndex(-1, 1, groups(groupNo))
        Next groupNo

        For groupNo = 1 To GlobalSettings.PaletteLimits.GroupCount
            pair(1) = groups(groupNo)
            pair(2) = groups(0)

            InterpolateColors(15, 2, pair, shades)

            For stepNo = 6 To 18

            Next stepNo
        Next groupNo
    End Sub

    ''' <summary>
    ''' Keeps HueRowCounts(1..MaxHueIndex) as a recently-used list with the newest value at index 1
    ''' and no value repeated.
    ''' </summary>
    Public Sub AddRecentColorIndex(ByRef colorValue As Integer)
        Dim found As Integer
        Dim position As Integer
        Dim i As Integer
        Dim j As Integer

        found = 0

        For position = 1 To GlobalSettings.ColorPalette.MaxHueIndex
            If GlobalSettings.ColorPalette.HueRowCounts(position) = colorValue Then
                found = position
                Exit For
            End If
        Next position

        ' A new value pushes every entry back one place and drops the last. For A, B, C, D, adding
        ' E gives E, A, B, C.
        If found = 0 Then
            For i = GlobalSettings.ColorPalette.MaxHueIndex To 2 Step -1
                GlobalSettings.ColorPalette.HueRowCounts(i) = GlobalSettings.ColorPalette.HueRowCounts(i - 1)
            Next i

            GlobalSettings.ColorPalette.HueRowCounts(1) = colorValue
        Else
            ' A value already first is left alone. A value found further down moves to the front,
            ' and only the entries before it shift, so A, B, C, D with C gives C, A, B, D.
            If found <> 1 Then
                For j = found To 2 Step -1
                    GlobalSettings.ColorPalette.HueRowCounts(j) = GlobalSettings.ColorPalette.HueRowCounts(j - 1)
                Next j

                GlobalSettings.ColorPalette.HueRowCounts(1) = colorValue
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same recently-used update as AddRecentColorIndex, keyed by the colour's ARGB integer.
    ''' </summary>
    Public Sub AddRecentColor(ByRef newColor As System.Drawing.Color)
        Dim position As Integer
        Dim found As Integer
        Dim argb As Integer
        With newColor
            ' ToArgb puts alpha in the top byte and red in the third byte, so an opaque colour
            ' gives a negative number. That number never equals the same colour packed by RGB(),
            ' which keeps red in the low byte.
            argb = .ToArgb()
            found = 0

            For position = 1 To GlobalSettings.ColorPalette.MaxHueIndex
                If GlobalSettings.ColorPalette.HueRowCounts(position) = argb Then
                    found = position
                    Exit For
                End If
            Next position

            If found = 0 Then
                For position = GlobalSettings.ColorPalette.MaxHueIndex To 2 Step -1
                    GlobalSettings.ColorPalette.HueRowCounts(position) = GlobalSettings.ColorPalette.HueRowCounts(position - 1)
                Next position

                GlobalSettings.ColorPalette.HueRowCounts(1) = argb
            Else
                If found <> 1 Then
                    For position = found To 2 Step -1
                        GlobalSettings.ColorPalette.HueRowCounts(position) = GlobalSettings.ColorPalette.HueRowCounts(position - 1)
                    Next position

                    GlobalSettings.ColorPalette.HueRowCounts(1) = argb
                End If
            End If
        End With
    End Sub

End Module
End Namespace
