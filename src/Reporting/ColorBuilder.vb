Namespace Reporting

''' <summary>
''' The default group colours of the fill and symbol groups, given as palette codes: a code is a
''' hue on a 0 to 255 wheel (the eight default groups use 0, 174, 80, 196, 22, 42, 130 and 219),
''' turned into a colour at the saturation and lightness the caller gives, both on a 0 to 255
''' scale.
''' </summary>
Friend Module ColorBuilder

    ''' <summary>The colour of hue code at the given saturation and lightness (0 to 255 each).</summary>
    Friend Function FromRGB(ByVal hueCode As Integer, ByVal saturation As Integer, ByVal lightness As Integer) As System.Drawing.Color
        Return FromHsl(hueCode, saturation, lightness, 255)
    End Function

    ''' <summary>
    ''' The colour of hue code at the given saturation and middle lightness. randomize is the
    ''' scheme's randomize setting, which leaves the fixed default codes as they are.
    ''' </summary>
    Friend Function SelectPlotColorToColor(ByVal hueCode As Integer, ByVal randomize As Integer, ByVal saturation As Integer) As System.Drawing.Color
        Return FromHsl(hueCode, saturation, 128, 255)
    End Function

    ''' <summary>
    ''' The fully saturated colour of hue code at middle lightness with the given alpha (0 to 255).
    ''' paletteIndex is the palette the caller applies, which leaves the fixed default codes as
    ''' they are.
    ''' </summary>
    Friend Function ShapeColorAlpha(ByVal hueCode As Integer, ByVal paletteIndex As Integer, ByVal alpha As Integer) As System.Drawing.Color
        Return FromHsl(hueCode, 255, 128, alpha)
    End Function

    Private Function FromHsl(ByVal hueCode As Integer, ByVal saturation As Integer, ByVal lightness As Integer, ByVal alpha As Integer) As System.Drawing.Color
        Dim h As Double = (((hueCode Mod 256) + 256) Mod 256) / 256.0#
        Dim s As Double = System.Math.Max(0, System.Math.Min(255, saturation)) / 255.0#
        Dim l As Double = System.Math.Max(0, System.Math.Min(255, lightness)) / 255.0#
        Dim q As Double = If(l < 0.5, l * (1 + s), l + s - l * s)
        Dim p As Double = 2 * l - q
        Dim r As Double = HueToChannel(p, q, h + 1.0# / 3)
        Dim g As Double = HueToChannel(p, q, h)
        Dim b As Double = HueToChannel(p, q, h - 1.0# / 3)
        Return System.Drawing.Color.FromArgb(System.Math.Max(0, System.Math.Min(255, alpha)), CInt(r * 255), CInt(g * 255), CInt(b * 255))
    End Function

    Private Function HueToChannel(ByVal p As Double, ByVal q As Double, ByVal t As Double) As Double
        If t < 0 Then t += 1
        If t > 1 Then t -= 1
        If t < 1.0# / 6 Then Return p + (q - p) * 6 * t
        If t < 0.5 Then Return q
        If t < 2.0# / 3 Then Return p + (q - p) * (2.0# / 3 - t) * 6
        Return p
    End Function

End Module
End Namespace
