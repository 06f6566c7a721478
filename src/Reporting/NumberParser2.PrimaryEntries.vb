' Writes per-index hue and saturation row counts from three GlobalSettings option groups out as
' key/value entries, and converts one colour's components through a fixed matrix. Each Add routine
' takes a selector where 1 handles hue counts, 2 handles saturation counts, and any other value
' writes nothing. Keys are a string-table prefix followed by the trimmed index. The three Add
' routines differ only in the source object and the writer they call.
Namespace Reporting
Partial Module NumberParser2
    ''' <summary>
    ''' Reads XAxisOptions and writes through SaveLine. The loops start at 1, so element 0 of
    ''' HueRowCounts and SaturationRowCounts is never written. For index 3 the key is the prefix
    ''' text followed by "3".
    ''' </summary>
    Sub AddPrimaryEntries(ByVal d As Integer)
        Dim hueIndex, satIndex As Integer
        Dim hueKey, section, satKey As String
        Select Case d
            Case 1
                For hueIndex = 1 To ((GlobalSettings.XAxisOptions).MaxHueIndex)
                    hueKey = StringTable.ReadString(265808) + Trim(CStr(hueIndex))
                    section = StringTable.ReadString(566253)
                    SaveLine(section, hueKey, (GlobalSettings.XAxisOptions).HueRowCounts(hueIndex))
                Next hueIndex
            Case 2
                For satIndex = 1 To (GlobalSettings.XAxisOptions).MaxSaturationIndex
                    satKey = StringTable.ReadString(565909) + Trim(CStr(satIndex))
                    section = StringTable.ReadString(566253)
                    SaveLine(section, satKey, (GlobalSettings.XAxisOptions).SaturationRowCounts(satIndex))
                Next satIndex
        End Select
    End Sub
    ''' <summary>
    ''' Follows the same pattern as AddPrimaryEntries, but it reads DefaultGraphicsStyle and writes
    ''' through SaveFill under its own section string.
    ''' </summary>
    Sub AddPrimaryEntriesAlt(ByVal d As Integer)
        Dim hueIndex, satIndex As Integer
        Dim hueKey, section, satKey As String
        Select Case d
            Case 1
                For hueIndex = 1 To GlobalSettings.DefaultGraphicsStyle.MaxHueIndex
                    hueKey = StringTable.ReadString(265808) + Trim(CStr(hueIndex))
                    section = StringTable.ReadString(566215)
                    SaveFill(section, hueKey, GlobalSettings.DefaultGraphicsStyle.HueRowCounts(hueIndex))
                Next hueIndex
            Case 2
                For satIndex = 1 To GlobalSettings.DefaultGraphicsStyle.MaxSaturationIndex
                    satKey = StringTable.ReadString(565909) + Trim(CStr(satIndex))
                    section = StringTable.ReadString(566215)
                    SaveFill(section, satKey, GlobalSettings.DefaultGraphicsStyle.SaturationRowCounts(satIndex))
                Next satIndex
        End Select
    End Sub
    ''' <summary>
    ''' Reads DefaultBorder and passes each count to ImageFactory.WriteValue as trimmed text in the
    ''' Default2 grid area.
    ''' </summary>
    Sub AddFlaggedEntries(ByVal d As Integer)
        Dim hueIndex, satIndex As Integer
        Dim hueKey, satKey As String
        Select Case d
            Case 1
                For hueIndex = 1 To GlobalSettings.DefaultBorder.MaxHueIndex
                    hueKey = StringTable.ReadString(265808) + Trim(CStr(hueIndex))
                    ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(566198), hueKey, Trim(CStr(GlobalSettings.DefaultBorder.HueRowCounts(hueIndex))), True)
                Next hueIndex
            Case 2
                For satIndex = 1 To GlobalSettings.DefaultBorder.MaxSaturationIndex
                    satKey = StringTable.ReadString(565909) + Trim(CStr(satIndex))
                    ImageFactory.WriteValue(ImageFactory.GridArea.Default2, StringTable.ReadString(566198), satKey, Trim(CStr(GlobalSettings.DefaultBorder.SaturationRowCounts(satIndex))), True)
                Next satIndex
        End Select
    End Sub
    ''' <summary>
    ''' Applies the standard XYZ-to-linear-sRGB (D65) matrix to the first three values of
    ''' Components(5). It scales them from 0–255 to 0–1 and back, then clamps each channel to 0–255.
    ''' </summary>
    Sub ApplyColorMatrix(ByRef d As Reporting2.ColorType)
        Dim outRed, outGreen, blue, red, green As Double
        red = (d.Components(5).A(0) / 255#)
        green = (d.Components(5).A(1) / 255#)
        blue = (d.Components(5).A(2) / 255#)
        outRed = 3.240479 * red - 1.53715 * green - 0.498535 * blue
        outGreen = -0.969256 * red + 1.875992 * green + 0.041556 * blue
        ' blue is overwritten here, after outRed and outGreen have already used its input value.
        ' Moving this line earlier would feed the converted blue into them.
        blue = 0.055648 * red - 0.204043 * green + 1.057311 * blue
        ' Each value is rounded before clamping. White (255, 255, 255) gives 1.2048, 0.9483 and
        ' 0.9089. These become 307, 242 and 232, and red then clamps to 255.
        outRed = CShort(outRed * 255#)
        outGreen = CShort(outGreen * 255#)
        blue = CShort(blue * 255#)
        If outRed > 255 Then outRed = 255
        If outGreen > 255 Then outGreen = 255
        If blue > 255 Then blue = 255
        If outRed < 0 Then outRed = 0
        If outGreen < 0 Then outGreen = 0
        If blue < 0 Then blue = 0
        d.Components(5).A(0) = CInt(outRed)
        d.Components(5).A(1) = CInt(outGreen)
        d.Components(5).A(2) = CInt(blue)
    End Sub
End Module
End Namespace
