' Builds a fixed line-style theme for both chart axes in the shared GlobalSettings. It fills a
' 30-entry color palette, resizes each axis's primary, secondary and tertiary line arrays to
' hard-coded counts, and styles the primary slots in fixed-size blocks. A running lineIndex
' carries each loop on from where the previous one stopped. The X axis then gets 30 literally
' numbered black styles, and the Y axis gets 40 more styles drawn from part of the palette.
' Calling it again discards whatever the arrays held, because ReDim without Preserve replaces
' them.
Namespace Reporting
Partial Module NumberParser2

    Public Sub InitializeLineTheme()

        ' New Color(30) {} has upper bound 30, so it holds 31 entries. Index 0 is never assigned
        ' and keeps the default Color value, since every loop reads only indexes 1 to 30.
        Dim presetColors As Color() = New Color(30) {}
        presetColors(1) = Color.FromArgb(-2763307)
        presetColors(2) = Color.FromArgb(-11184811)
        presetColors(3) = Color.FromArgb(-20047)
        presetColors(4) = Color.FromArgb(-9807)
        presetColors(5) = Color.FromArgb(-335)
        presetColors(6) = Color.FromArgb(-4522063)
        presetColors(7) = Color.FromArgb(-5113089)
        presetColors(8) = Color.FromArgb(-4673025)
        presetColors(9) = Color.FromArgb(-1986049)
        presetColors(10) = Color.FromArgb(-19981)
        presetColors(11) = Color.FromArgb(-5592406)
        presetColors(12) = Color.FromArgb(-13948117)
        presetColors(13) = Color.FromArgb(-131072)
        presetColors(14) = Color.FromArgb(-97536)
        presetColors(15) = Color.FromArgb(-66816)
        presetColors(16) = Color.FromArgb(-14746112)
        presetColors(17) = Color.FromArgb(-16715778)
        presetColors(18) = Color.FromArgb(-15204098)
        presetColors(19) = Color.FromArgb(-6618882)
        presetColors(20) = Color.FromArgb(-130857)
        presetColors(21) = Color.FromArgb(-8355712)
        presetColors(22) = Color.FromArgb(-16777216)
        presetColors(23) = Color.FromArgb(-7602176)
        presetColors(24) = Color.FromArgb(-7583744)
        presetColors(25) = Color.FromArgb(-4935168)
        presetColors(26) = Color.FromArgb(-15692800)
        presetColors(27) = Color.FromArgb(-16743284)
        presetColors(28) = Color.FromArgb(-15925108)
        presetColors(29) = Color.FromArgb(-11140980)
        presetColors(30) = Color.FromArgb(-7602057)

        'DESIGN
        Dim xPrimaryCount As Integer = 120, xSecondaryCount As Integer = 20, xTertiaryCount As Integer = 20

        ' lineIndex is incremented before each use, so the first styled slot is 1 and slot 0 of
        ' each primary array is left unstyled.
        Dim lineIndex As Integer = 0

        GlobalSettings.XAxisOptions.PrimaryCount = xPrimaryCount
        GlobalSettings.XAxisOptions.SecondaryCount = xSecondaryCount
        GlobalSettings.XAxisOptions.TertiaryCount = xTertiaryCount
        ' ReDim takes an upper bound, so a count of 120 gives indexes 0 to 120. That fits the 90
        ' loop slots plus the literal slots 91 to 120 exactly.
        ReDim GlobalSettings.XAxisOptions.PrimaryLines(GlobalSettings.XAxisOptions.PrimaryCount)
        ' The X secondary and tertiary arrays get 21 elements each, but nothing in this method
        ' styles them.
        ReDim GlobalSettings.XAxisOptions.SecondaryLines(GlobalSettings.XAxisOptions.SecondaryCount)
        ReDim GlobalSettings.XAxisOptions.TertiaryLines(GlobalSettings.XAxisOptions.TertiaryCount)

        ' Runs once, after the X arrays are resized and before any X styling; the Y section does
        ' not call it again.
        PopulateBrightnessTables()
        '
        'boxBackground rectangles
        '
        For i As Integer = 1 To 30 Step 1
            lineIndex += 1
            ' Each block of 30 walks the whole palette with the same first three arguments and
            ' changes only the fourth (1, 2, then 3). So slot n+30 repeats slot n's color with the
            ' next fourth value, for example slots 1, 31 and 61 all use presetColors(1).
            GlobalSettings.XAxisOptions.PrimaryLines(lineIndex).SetStyle(0, 0, 1, 1, presetColors(i))
        Next

        For i As Integer = 1 To 30 Step 1
            lineIndex += 1
            GlobalSettings.XAxisOptions.PrimaryLines(lineIndex).SetStyle(0, 0, 1, 2, presetColors(i))
        Next

        For i As Integer = 1 To 30 Step 1
            lineIndex += 1
            GlobalSettings.XAxisOptions.PrimaryLines(lineIndex).SetStyle(0, 0, 1, 3, presetColors(i))
        Next
        '
        'boxInnerRect
        '
        GlobalSettings.XAxisOptions.PrimaryLines(91).SetStyle(0, 0, 11, 1, Color.Black)
        ' Slot 91 above and this group are addressed by literal index, so they rely on the three
        ' loops having filled exactly slots 1 to 90. Lengthening those loops would make them
        ' overwrite these slots.
        GlobalSettings.XAxisOptions.PrimaryLines(92).SetStyle(0, 0, 21, 1, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(93).SetStyle(0, 0, 4, 1, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(94).SetStyle(0, 0, 7, 1, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(95).SetStyle(0, 0, 17, 1, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(96).SetStyle(0, 0, 9, 1, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(97).SetStyle(17, 0, 1, 1, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(98).SetStyle(0, 17, 1, 1, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(99).SetStyle(17, 17, 1, 1, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(100).SetStyle(37, 37, 11, 1, Color.Black)

        ' Slots 101 to 110 repeat the first three arguments of slots 91 to 100 in the same order,
        ' with the fourth argument raised to 2.
        GlobalSettings.XAxisOptions.PrimaryLines(101).SetStyle(0, 0, 11, 2, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(102).SetStyle(0, 0, 21, 2, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(103).SetStyle(0, 0, 4, 2, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(104).SetStyle(0, 0, 7, 2, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(105).SetStyle(0, 0, 17, 2, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(106).SetStyle(0, 0, 9, 2, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(107).SetStyle(17, 0, 1, 2, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(108).SetStyle(0, 17, 1, 2, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(109).SetStyle(17, 17, 1, 2, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(110).SetStyle(37, 37, 11, 2, Color.Black)

        ' Slots 111 to 120 repeat the same ten combinations with the fourth argument 3, ending at
        ' the array's upper bound of 120.
        GlobalSettings.XAxisOptions.PrimaryLines(111).SetStyle(0, 0, 11, 3, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(112).SetStyle(0, 0, 21, 3, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(113).SetStyle(0, 0, 4, 3, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(114).SetStyle(0, 0, 7, 3, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(115).SetStyle(0, 0, 17, 3, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(116).SetStyle(0, 0, 9, 3, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(117).SetStyle(17, 0, 1, 3, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(118).SetStyle(0, 17, 1, 3, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(119).SetStyle(17, 17, 1, 3, Color.Black)
        GlobalSettings.XAxisOptions.PrimaryLines(120).SetStyle(37, 37, 11, 3, Color.Black)

        'DESIGN
        Dim yPrimaryCount As Integer = 130, ySecondaryCount As Integer = 0, yTertiaryCount As Integer = 0

        ' Reset so the Y numbering also starts at slot 1 and leaves slot 0 unstyled.
        lineIndex = 0

        ' 130 equals the 90 palette slots plus four shape blocks of 10, so ReDim below yields
        ' indexes 0 to 130.
        GlobalSettings.YAxisOptions.PrimaryCount = yPrimaryCount
        GlobalSettings.YAxisOptions.SecondaryCount = ySecondaryCount
        GlobalSettings.YAxisOptions.TertiaryCount = yTertiaryCount
        ReDim GlobalSettings.YAxisOptions.PrimaryLines(GlobalSettings.YAxisOptions.PrimaryCount)
        ' A count of 0 still produces a one-element array holding only index 0, because the ReDim
        ' bound is an upper bound.
        ReDim GlobalSettings.YAxisOptions.SecondaryLines(GlobalSettings.YAxisOptions.SecondaryCount)
        ReDim GlobalSettings.YAxisOptions.TertiaryLines(GlobalSettings.YAxisOptions.TertiaryCount)

        '
        'boxBackground rectangles
        '
        For i As Integer = 1 To 30 Step 1
            lineIndex += 1
            ' These three blocks mirror the X axis loops, filling Y slots 1 to 90 in the same way.
            GlobalSettings.YAxisOptions.PrimaryLines(lineIndex).SetStyle(0, 0, 1, 1, presetColors(i))
        Next

        For i As Integer = 1 To 30 Step 1
            lineIndex += 1
            GlobalSettings.YAxisOptions.PrimaryLines(lineIndex).SetStyle(0, 0, 1, 2, presetColors(i))
        Next

        For i As Integer = 1 To 30 Step 1
            lineIndex += 1
            GlobalSettings.YAxisOptions.PrimaryLines(lineIndex).SetStyle(0, 0, 1, 3, presetColors(i))
        Next

        'Shape Rectangles
        For i As Integer = 1 To 10 Step 1
            lineIndex += 1
            ' The shape blocks use only palette entries 11 to 20: i = 1 reads presetColors(11) and
            ' i = 10 reads presetColors(20). This first block fills slots 91 to 100.
            GlobalSettings.YAxisOptions.PrimaryLines(lineIndex).SetStyle(0, 0, 11, 1, presetColors(i + 10))
        Next

        For i As Integer = 1 To 10 Step 1
            lineIndex += 1
            ' The following blocks differ only in the third argument: 12 for slots 101 to 110, 4
            ' for slots 111 to 120, and 9 for slots 121 to 130.
            GlobalSettings.YAxisOptions.PrimaryLines(lineIndex).SetStyle(0, 0, 12, 1, presetColors(i + 10))
        Next

        For i As Integer = 1 To 10 Step 1
            lineIndex += 1
            GlobalSettings.YAxisOptions.PrimaryLines(lineIndex).SetStyle(0, 0, 4, 1, presetColors(i + 10))
        Next

        For i As Integer = 1 To 10 Step 1
            lineIndex += 1
            ' The last increment brings lineIndex to 130, exactly the upper bound. Any extra block
            ' would index past the array and raise IndexOutOfRangeException unless yPrimaryCount
            ' grew with it.
            GlobalSettings.YAxisOptions.PrimaryLines(lineIndex).SetStyle(0, 0, 9, 1, presetColors(i + 10))
        Next

    End Sub

End Module
End Namespace
