' Builds a global 331-entry table of RGB colours and the index lists that group it, then uses both
' to fill palettes and panel controls. BuildBaseColorTable writes RGB values into
' GlobalSettings.CharacterWidths. BuildColorIndexes gives each index 0–330 a category, a group and
' a shade, and from these derives GroupSizes, GroupShades and the Standard, User, Pastel and Light
' lists. FillPanelColors reads those lists and rewrites the fifteen user slots, so both builders
' must run before it. ClearCheckedCells also reads the category data. PaintCellLabel drives panel
' controls late-bound through CallByName, with member names taken from StringTable.
' ApplyColorScheme fills a ColorGroup from its own fixed tables.
Namespace Reporting
    Module ColorPalettes
        Public Sub RefreshPanel(ByRef panel As ZENDEZO.PanelFrm)
        End Sub

        Public Sub ApplyLegendStyle(ByRef legendText As String, ByRef legendIndex As Integer, ByRef legendStyle As Short, ByRef legendLeft As Single, ByRef legendTop As Single, ByRef legendRect As ColorPalette.RectLabel, ByRef spec As Reporting2.PlotSpec, ByRef panel As ZENDEZO.PanelFrm)
        End Sub

        Public Sub ClearPanelState(ByRef panel As ZENDEZO.PanelFrm)
        End Sub

        Public Sub LoadPaletteColors(ByRef spec As Reporting2.PlotSpec, ByRef panel As ZENDEZO.PanelFrm)
        End Sub

        ''' <summary>
        ''' Paints one legend cell and its label from spec.Colors(cellIndex). cellIndex must be a
        ''' valid index into spec.Colors and into both control arrays used below. All control and
        ''' property names come from StringTable at run time, so a renamed control breaks only at
        ''' run time.
        ''' </summary>
        Public Sub PaintCellLabel(ByRef cellIndex As Integer, ByRef spec As Reporting2.PlotSpec, ByRef panel As ZENDEZO.PanelFrm)
            Dim entry As Reporting2.ColorType
            NumberParser2.InitColorEntry(entry)
            ' The entry read from spec replaces the freshly initialised one. Later steps work on
            ' this local entry.
            entry = spec.Colors(cellIndex)

            Dim labelText As String

            ' Runs before entry.Cells is read at the contrast test, so that test sees whatever
            ' this call leaves in the entry.
            NumberParser2.AdjustColorIndex(-1, 0, entry)

            ' CallByName with CallType.Let sets a property on element cellIndex of a control
            ' array. ColorTranslator.FromOle turns the packed OLE integer back into a Color. For
            ' example, BaseType RGB(0,126,254) = 0 + 126*256 + 254*65536 = 16678400, which FromOle
            ' maps to R=0, G=126, B=254.
            CallByName(CObj(panel.Controls(StringTable.ReadString(565845)))(cellIndex), StringTable.ReadString(565852), CallType.Let, ColorTranslator.FromOle(entry.BaseType))
            ' Contrast choice on the third element of Cells(0).RGB. Values 0 to 205 give
            ' QBColor(15), which is RGB(255,255,255). Values of 206 or more give QBColor(8), which
            ' is RGB(128,128,128).
            If entry.Cells(0).RGB(2) <= 205 Then
                CallByName(CObj(panel.Controls(StringTable.ReadString(45480)))(cellIndex), StringTable.ReadString(565852), CallType.Let, ColorTranslator.FromOle(QBColor(15)))
            Else
                CallByName(CObj(panel.Controls(StringTable.ReadString(45480)))(cellIndex), StringTable.ReadString(565852), CallType.Let, ColorTranslator.FromOle(QBColor(8)))
            End If
            ' Three-way choice of label text. A numTypes of 6 wins even when numBins is positive,
            ' so the bin-based text is then never built.
            If spec.numTypes = 6 Then
                ' Copies, unchanged, the current value of the same property from a single panel
                ' control, so every cell painted while numTypes is 6 gets that control's text.
                CallByName(CObj(panel.Controls(StringTable.ReadString(45480)))(cellIndex), StringTable.ReadString(45512), CallType.Let, CallByName(panel.Controls(StringTable.ReadString(566291)), StringTable.ReadString(45512), CallType.Get))
            ElseIf spec.numBins > 0 Then
                ' Builds a string-table prefix followed by numBins zero characters. For example,
                ' numBins = 3 gives the prefix followed by "000".
                labelText = StringTable.ReadString(260363) & New String("0"c, spec.numBins)
                CallByName(CObj(panel.Controls(StringTable.ReadString(45480)))(cellIndex), StringTable.ReadString(45512), CallType.Let, labelText)
            Else
                ' Fixed text used when numBins is zero or negative.
                labelText = StringTable.ReadString(5922)
                CallByName(CObj(panel.Controls(StringTable.ReadString(45480)))(cellIndex), StringTable.ReadString(45512), CallType.Let, labelText)
            End If
            ' A second property on the same label gets the cell's base colour, so the label ends
            ' up showing the same colour as the cell.
            CallByName(CObj(panel.Controls(StringTable.ReadString(45480)))(cellIndex), StringTable.ReadString(566302), CallType.Let, ColorTranslator.FromOle(entry.BaseType))
        End Sub

        Public Sub ResetPaletteState(ByRef spec As Reporting2.PlotSpec, ByRef panel As ZENDEZO.PanelFrm)
        End Sub

        Public Sub ApplyCellStyle(ByRef cellIndex As Integer, ByRef spec As Reporting2.PlotSpec, ByRef panel As ZENDEZO.PanelFrm)
        End Sub

        ''' <summary>
        ''' Walks every colour index and, for each one whose category is 1 or 2, invokes a method on
        ''' the matching control unless that control's value equals checkIndex. ColorInfo must
        ''' already be sized and filled by BuildColorIndexes. The control array must have an element
        ''' at every index in those categories.
        ''' </summary>
        Public Sub ClearCheckedCells(ByRef checkIndex As Integer, ByRef panel As ZENDEZO.PanelFrm)
            Dim colorIndex As Integer
            ' MaxColor is 330 once the table builders have run, so this visits 331 indices.
            For colorIndex = 0 To GlobalSettings.DefaultSymbolStyle.MaxColor
                Select Case GlobalSettings.DefaultSymbolStyle.ColorInfo(colorIndex).Category
                    ' With the ranges from BuildColorIndexes, categories 1 and 2 are indices
                    ' 182–224 and 238–254, which is 60 controls in all.
                    Case 1, 2
                        ' The comparison is late-bound between checkIndex and whatever the
                        ' property returns. The one control whose value equals checkIndex is
                        ' skipped, and every other control in these categories gets the method
                        ' call.
                        If checkIndex <> CallByName(CObj(panel.Controls(StringTable.ReadString(565938)))(colorIndex), StringTable.ReadString(565852), CallType.Get) Then
                            CallByName(CObj(panel.Controls(StringTable.ReadString(565938)))(colorIndex), StringTable.ReadString(566321), CallType.Method)
                        End If
                End Select
            Next colorIndex
        End Sub

        Public Sub DrawColorBands(ByRef bandCount As Integer, ByRef bandColors() As Integer, ByRef panel As ZENDEZO.PanelFrm)
        End Sub

        ''' <summary>
        ''' Fills target with a predefined colour scheme selected by schemeIndex, taking every field
        ''' it does not set from source. NumColors and Used are indexed from 1, and Used is treated
        ''' as having at least ten slots.
        ''' </summary>
        Public Sub ApplyColorScheme(ByRef schemeIndex As Integer, ByRef target As Reporting2.ColorGroup, ByRef source As Reporting2.ColorGroup)
            Dim i As Integer
            ' Assigns target from source first, so a field that a scheme below does not touch
            ' keeps the source's value. That includes Colors entries above the scheme's NumColors.
            target = source
            ' Clears all ten usage flags, so slots above the new NumColors end up marked unused
            ' after the loop at the end.
            For i = 1 To 10
                target.Used(i) = 0
            Next i
            ' Each Case sets how many colours the scheme has and their packed RGB values in slot
            ' order. A schemeIndex with no Case, such as 1 or 42, leaves NumColors and Colors as
            ' copied from source.
            Select Case schemeIndex
                Case 2
                    ' Ten-step ramp. RGB packs its arguments as red + green*256 + blue*65536, so
                    ' slot 1 is 6*256 + 254*65536 = 16647680.
                    target.NumColors = 10
                    target.Colors(1).BaseType = RGB(0, 6, 254)
                    target.Colors(2).BaseType = RGB(0, 126, 254)
                    target.Colors(3).BaseType = RGB(0, 245, 254)
                    target.Colors(4).BaseType = RGB(0, 254, 149)
                    target.Colors(5).BaseType = RGB(0, 254, 30)
                    target.Colors(6).BaseType = RGB(90, 254, 0)
                    target.Colors(7).BaseType = RGB(203, 254, 0)
                    target.Colors(8).BaseType = RGB(254, 185, 0)
                    target.Colors(9).BaseType = RGB(254, 72, 0)
                    target.Colors(10).BaseType = RGB(254, 0, 48)
                Case 3
                    ' Five-colour ramp with evenly spread hues. Like every scheme here, it sets
                    ' only slots 1 to NumColors.
                    target.NumColors = 5
                    target.Colors(1).BaseType = RGB(0, 0, 223)
                    target.Colors(2).BaseType = RGB(0, 191, 0)
                    target.Colors(3).BaseType = RGB(255, 255, 0)
                    target.Colors(4).BaseType = RGB(255, 127, 0)
                    target.Colors(5).BaseType = RGB(255, 0, 0)
                Case 4
                    target.NumColors = 3
                    target.Colors(1).BaseType = RGB(0, 0, 255)
                    target.Colors(2).BaseType = RGB(255, 255, 0)
                    target.Colors(3).BaseType = RGB(255, 0, 0)
                Case 5
                    target.NumColors = 10
                    target.Colors(1).BaseType = RGB(183, 169, 255)
                    target.Colors(2).BaseType = RGB(169, 195, 255)
                    target.Colors(3).BaseType = RGB(169, 236, 255)
                    target.Colors(4).BaseType = RGB(169, 255, 236)
                    target.Colors(5).BaseType = RGB(169, 255, 193)
                    target.Colors(6).BaseType = RGB(183, 255, 169)
                    target.Colors(7).BaseType = RGB(224, 255, 169)
                    target.Colors(8).BaseType = RGB(255, 248, 169)
                    target.Colors(9).BaseType = RGB(255, 207, 169)
                    target.Colors(10).BaseType = RGB(255, 170, 170)
                Case 6
                    target.NumColors = 5
                    target.Colors(1).BaseType = RGB(169, 169, 255)
                    target.Colors(2).BaseType = RGB(169, 255, 169)
                    target.Colors(3).BaseType = RGB(255, 255, 169)
                    target.Colors(4).BaseType = RGB(255, 207, 169)
                    target.Colors(5).BaseType = RGB(255, 169, 169)
                Case 7
                    target.NumColors = 3
                    target.Colors(1).BaseType = RGB(169, 169, 255)
                    target.Colors(2).BaseType = RGB(255, 255, 169)
                    target.Colors(3).BaseType = RGB(255, 169, 169)
                Case 8
                    target.NumColors = 2
                    ' Cases 8 through 17 share the pattern of a first colour, an optional middle
                    ' colour (black, white or yellow) and a last colour. The two-colour cases
                    ' leave slot 3 as it came from source.
                    target.Colors(1).BaseType = RGB(0, 0, 255)
                    target.Colors(2).BaseType = RGB(255, 0, 0)
                Case 9
                    target.NumColors = 3
                    target.Colors(1).BaseType = RGB(0, 0, 255)
                    target.Colors(2).BaseType = RGB(0, 0, 0)
                    target.Colors(3).BaseType = RGB(255, 0, 0)
                Case 10
                    target.NumColors = 3
                    target.Colors(1).BaseType = RGB(0, 0, 255)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                    target.Colors(3).BaseType = RGB(255, 0, 0)
                Case 11
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(0, 0, 255)
                    target.Colors(2).BaseType = RGB(255, 255, 0)
                Case 12
                    target.NumColors = 3
                    target.Colors(1).BaseType = RGB(0, 0, 255)
                    target.Colors(2).BaseType = RGB(0, 0, 0)
                    target.Colors(3).BaseType = RGB(255, 255, 0)
                Case 13
                    target.NumColors = 3
                    target.Colors(1).BaseType = RGB(0, 0, 255)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                    target.Colors(3).BaseType = RGB(255, 255, 0)
                Case 14
                    target.NumColors = 3
                    target.Colors(1).BaseType = RGB(0, 255, 0)
                    target.Colors(2).BaseType = RGB(255, 255, 0)
                    target.Colors(3).BaseType = RGB(255, 0, 0)
                Case 15
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(0, 255, 0)
                    target.Colors(2).BaseType = RGB(255, 0, 0)
                Case 16
                    target.NumColors = 3
                    target.Colors(1).BaseType = RGB(0, 255, 0)
                    target.Colors(2).BaseType = RGB(0, 0, 0)
                    target.Colors(3).BaseType = RGB(255, 0, 0)
                Case 17
                    target.NumColors = 3
                    target.Colors(1).BaseType = RGB(0, 255, 0)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                    target.Colors(3).BaseType = RGB(255, 0, 0)
                Case 18
                    target.NumColors = 3
                    target.Colors(1).BaseType = RGB(0, 0, 127)
                    target.Colors(2).BaseType = RGB(255, 127, 0)
                    target.Colors(3).BaseType = RGB(127, 0, 0)
                Case 19
                    target.NumColors = 4
                    target.Colors(1).BaseType = RGB(0, 0, 127)
                    target.Colors(2).BaseType = RGB(127, 0, 127)
                    target.Colors(3).BaseType = RGB(233, 0, 0)
                    target.Colors(4).BaseType = RGB(225, 127, 0)
                Case 20
                    target.NumColors = 4
                    target.Colors(1).BaseType = RGB(0, 0, 0)
                    target.Colors(2).BaseType = RGB(0, 0, 95)
                    target.Colors(3).BaseType = RGB(159, 0, 79)
                    target.Colors(4).BaseType = RGB(225, 175, 0)
                Case 21
                    target.NumColors = 4
                    target.Colors(1).BaseType = RGB(0, 0, 0)
                    target.Colors(2).BaseType = RGB(255, 0, 0)
                    target.Colors(3).BaseType = RGB(255, 127, 0)
                    target.Colors(4).BaseType = RGB(255, 255, 0)
                Case 22
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(71, 0, 126)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                Case 23
                    target.NumColors = 3
                    target.Colors(1).BaseType = RGB(0, 0, 0)
                    target.Colors(2).BaseType = RGB(92, 94, 173)
                    target.Colors(3).BaseType = RGB(255, 255, 255)
                Case 24
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(0, 12, 127)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                Case 25
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(0, 0, 255)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                Case 26
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(0, 77, 126)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                Case 27
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(0, 126, 21)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                Case 28
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(126, 47, 0)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                Case 29
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(255, 126, 0)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                Case 30
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(191, 0, 0)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                Case 31
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(255, 0, 0)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                Case 32
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(0, 0, 0)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                Case 33
                    target.NumColors = 2
                    target.Colors(1).BaseType = RGB(255, 255, 255)
                    target.Colors(2).BaseType = RGB(0, 0, 0)
                Case 34
                    target.NumColors = 5
                    ' Schemes 34 and 35 are mirror images: each reads the same from slot 1 to 5 as
                    ' from 5 to 1.
                    target.Colors(1).BaseType = RGB(0, 0, 0)
                    target.Colors(2).BaseType = RGB(128, 128, 128)
                    target.Colors(3).BaseType = RGB(255, 255, 255)
                    target.Colors(4).BaseType = RGB(128, 128, 128)
                    target.Colors(5).BaseType = RGB(0, 0, 0)
                Case 35
                    target.NumColors = 5
                    target.Colors(1).BaseType = RGB(255, 255, 255)
                    target.Colors(2).BaseType = RGB(128, 128, 128)
                    target.Colors(3).BaseType = RGB(0, 0, 0)
                    target.Colors(4).BaseType = RGB(128, 128, 128)
                    target.Colors(5).BaseType = RGB(255, 255, 255)
                Case 36
                    target.NumColors = 6
                    target.Colors(1).BaseType = RGB(0, 0, 0)
                    target.Colors(2).BaseType = RGB(0, 0, 0)
                    target.Colors(3).BaseType = RGB(80, 80, 80)
                    target.Colors(4).BaseType = RGB(255, 164, 73)
                    target.Colors(5).BaseType = RGB(255, 255, 264)
                    target.Colors(6).BaseType = RGB(255, 255, 255)
                Case 37
                    target.NumColors = 10
                    ' Ten-slot schemes can repeat a value in neighbouring slots, so several slots
                    ' share a colour. Here slots 1–5, 9 and 10 are all black.
                    target.Colors(1).BaseType = RGB(0, 0, 0)
                    target.Colors(2).BaseType = RGB(0, 0, 0)
                    target.Colors(3).BaseType = RGB(0, 0, 0)
                    target.Colors(4).BaseType = RGB(0, 0, 0)
                    target.Colors(5).BaseType = RGB(0, 0, 0)
                    target.Colors(6).BaseType = RGB(255, 255, 0)
                    target.Colors(7).BaseType = RGB(255, 255, 255)
                    target.Colors(8).BaseType = RGB(255, 255, 0)
                    target.Colors(9).BaseType = RGB(0, 0, 0)
                    target.Colors(10).BaseType = RGB(0, 0, 0)
                Case 38
                    target.NumColors = 10
                    target.Colors(1).BaseType = RGB(255, 255, 0)
                    target.Colors(2).BaseType = RGB(255, 255, 109)
                    target.Colors(3).BaseType = RGB(255, 255, 200)
                    target.Colors(4).BaseType = RGB(0, 0, 0)
                    target.Colors(5).BaseType = RGB(0, 0, 0)
                    target.Colors(6).BaseType = RGB(0, 0, 0)
                    target.Colors(7).BaseType = RGB(0, 0, 0)
                    target.Colors(8).BaseType = RGB(200, 200, 255)
                    target.Colors(9).BaseType = RGB(128, 128, 255)
                    target.Colors(10).BaseType = RGB(0, 0, 255)
                Case 39
                    target.NumColors = 10
                    target.Colors(1).BaseType = RGB(255, 255, 255)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                    target.Colors(3).BaseType = RGB(255, 109, 255)
                    target.Colors(4).BaseType = RGB(0, 0, 0)
                    target.Colors(5).BaseType = RGB(255, 109, 255)
                    target.Colors(6).BaseType = RGB(255, 255, 255)
                    target.Colors(7).BaseType = RGB(255, 255, 255)
                    target.Colors(8).BaseType = RGB(255, 255, 255)
                    target.Colors(9).BaseType = RGB(255, 255, 255)
                    target.Colors(10).BaseType = RGB(255, 255, 255)
                Case 40
                    target.NumColors = 7
                    target.Colors(1).BaseType = RGB(255, 255, 255)
                    target.Colors(2).BaseType = RGB(255, 255, 255)
                    target.Colors(3).BaseType = RGB(255, 255, 255)
                    target.Colors(4).BaseType = RGB(0, 0, 0)
                    target.Colors(5).BaseType = RGB(255, 0, 0)
                    target.Colors(6).BaseType = RGB(255, 126, 0)
                    target.Colors(7).BaseType = RGB(255, 246, 0)
                Case 41
                    target.NumColors = 10
                    ' Each colour appears in two neighbouring slots, giving five bands of two
                    ' across the ten slots.
                    target.Colors(1).BaseType = RGB(0, 0, 255)
                    target.Colors(2).BaseType = RGB(0, 0, 255)
                    target.Colors(3).BaseType = RGB(0, 255, 0)
                    target.Colors(4).BaseType = RGB(0, 255, 0)
                    target.Colors(5).BaseType = RGB(255, 255, 0)
                    target.Colors(6).BaseType = RGB(255, 255, 0)
                    target.Colors(7).BaseType = RGB(237, 119, 0)
                    target.Colors(8).BaseType = RGB(237, 119, 0)
                    target.Colors(9).BaseType = RGB(255, 0, 0)
                    target.Colors(10).BaseType = RGB(255, 0, 0)
            End Select
            ' Marks slots 1 to NumColors as used, after all BaseType values are assigned. For
            ' example, schemeIndex 4 ends with Used(1..3) = 1 and Used(4..10) = 0. For a
            ' schemeIndex with no Case, the source's own NumColors decides how many slots are
            ' marked.
            For i = 1 To target.NumColors
                ' ResetColor runs only after the scheme's BaseType is in place, so whatever it
                ' derives is based on the new colour and not on the source's.
                NumberParser2.ResetColor(target.Colors(i))
                target.Used(i) = 1
            Next i
        End Sub

        Public Sub RefreshPanelColors(ByRef panel As ZENDEZO.PanelFrm)
        End Sub

        ''' <summary>
        ''' Fills GlobalSettings.CharacterWidths indices 0–330 with packed RGB values. It builds
        ''' twelve 14-step hue ramps at 0–167 and a grey ramp at 168–180, moves sixteen picks into
        ''' slots 0–15, then writes fixed tints and standard colours. CharacterWidths must already
        ''' hold at least 331 entries. The routine writes nothing to 182–224, 238–254 or 315–329;
        ''' FillPanelColors later writes 315–329.
        ''' </summary>
        Public Sub BuildBaseColorTable()
            ' The snapshot below is sized from this value, so it must be set before the ReDim.
            GlobalSettings.DefaultSymbolStyle.MaxColor = 330
            Dim savedColors() As Object
            Dim level, shade As Integer
            Dim slot As Integer = 0
            ' Levels run 63, 95, 127, 159, 191, 223, 255. Each of six hue families gets its own
            ' 14-slot block: red at +0, red+green at +28, green at +56, green+blue at +84, blue at
            ' +112 and red+blue at +140.
            For level = 63 To 255 Step 32
                ' At full level the ramp continues by raising the other components. shade takes
                ' the eight values 0, 32, …, 224 (256 exceeds the bound), filling slots 6–13 of
                ' each block.
                If level = 255 Then
                    For shade = 0 To 255 Step 32
                        ' Example: slot 6 with shade 0 writes RGB(0,0,255) at 118, and slot 13
                        ' with shade 224 writes RGB(224,224,255) at 125.
                        GlobalSettings.CharacterWidths(slot + 112) = RGB(shade, shade, level)
                        GlobalSettings.CharacterWidths(slot + 56) = RGB(shade, level, shade)
                        GlobalSettings.CharacterWidths(slot) = RGB(level, shade, shade)
                        GlobalSettings.CharacterWidths(slot + 28) = RGB(level, level, shade)
                        GlobalSettings.CharacterWidths(slot + 140) = RGB(level, shade, level)
                        GlobalSettings.CharacterWidths(slot + 84) = RGB(shade, level, level)
                        slot = slot + 1
                    Next shade
                Else
                    ' The six levels below 255 fill slots 0–5 with one pure family colour each.
                    ' For example, level 63 writes RGB(63,0,0) at 0 and RGB(0,0,63) at 112. slot
                    ' is 6 when the level-255 branch starts.
                    GlobalSettings.CharacterWidths(slot + 112) = RGB(0, 0, level)
                    GlobalSettings.CharacterWidths(slot + 56) = RGB(0, level, 0)
                    GlobalSettings.CharacterWidths(slot) = RGB(level, 0, 0)
                    GlobalSettings.CharacterWidths(slot + 28) = RGB(level, level, 0)
                    GlobalSettings.CharacterWidths(slot + 140) = RGB(level, 0, level)
                    GlobalSettings.CharacterWidths(slot + 84) = RGB(0, level, level)
                    slot = slot + 1
                End If
            Next level

            ' Six in-between ramps follow, each 14 entries for levels 31, 47, …, 239. Each sits in
            ' the gap between two family blocks: 126–139 lies between blue and red+blue, and the
            ' others follow the same pattern.
            slot = 126
            For level = 31 To 239 Step 16
                ' The second component is 2*(level+1)-1. Level 31 gives RGB(31,0,63) at 126, and
                ' level 127 gives exactly 255. From level 143 on the value passes 255, and RGB
                ' uses 255 for any argument above 255, so the blue stays at full.
                GlobalSettings.CharacterWidths(slot) = RGB(level, 0, (((level + 1) * 2) - 1))
                slot = slot + 1
            Next level
            ' Ramp between green+blue (84) and blue (112), from RGB(0,31,63) at 98 upward.
            slot = 98
            For level = 31 To 239 Step 16
                GlobalSettings.CharacterWidths(slot) = RGB(0, level, (((level + 1) * 2) - 1))
                slot = slot + 1
            Next level
            ' Ramp between green (56) and green+blue (84). Green doubles here, so it reaches 255
            ' before blue does.
            slot = 70
            For level = 31 To 239 Step 16
                GlobalSettings.CharacterWidths(slot) = RGB(0, (((level + 1) * 2) - 1), level)
                slot = slot + 1
            Next level
            ' Ramp between red+green (28) and green (56), running from RGB(31,63,0) at 42.
            slot = 42
            For level = 31 To 239 Step 16
                GlobalSettings.CharacterWidths(slot) = RGB(level, (((level + 1) * 2) - 1), 0)
                slot = slot + 1
            Next level
            ' Ramp between red (0) and red+green (28), with red leading. It fills 14–27, directly
            ' after the red block.
            slot = 14
            For level = 31 To 239 Step 16
                GlobalSettings.CharacterWidths(slot) = RGB((((level + 1) * 2) - 1), level, 0)
                slot = slot + 1
            Next level
            ' Ramp between red+blue (140) and red (0), filling 154–167 and closing the hue wheel.
            slot = 154
            For level = 31 To 239 Step 16
                GlobalSettings.CharacterWidths(slot) = RGB((((level + 1) * 2) - 1), 0, level)
                slot = slot + 1
            Next level
            ' Levels 0, 20, …, 240 give 13 greys at 168–180. For example, 168 is black and 174 is
            ' RGB(120,120,120).
            slot = 168
            For level = 0 To 255 Step 20
                GlobalSettings.CharacterWidths(slot) = RGB(level, level, level)
                slot = slot + 1
            Next level
            GlobalSettings.CharacterWidths(181) = RGB(255, 255, 255)

            ' Snapshot of the whole table. The reordering below both writes and reads slots 0–181,
            ' so reads must come from the copy to get the pre-reorder values.
            ReDim savedColors(GlobalSettings.DefaultSymbolStyle.MaxColor)
            Dim index As Integer
            For index = 0 To GlobalSettings.DefaultSymbolStyle.MaxColor
                savedColors(index) = GlobalSettings.CharacterWidths(index)
            Next index

            ' Sixteen picks from the ramps become slots 0–15. For example, 0 ← saved(168) = black,
            ' 1 ← saved(114) = RGB(0,0,127), 7 ← saved(178) = RGB(200,200,200), 9 ← saved(118) =
            ' RGB(0,0,255) and 15 ← saved(181) = white.
            GlobalSettings.CharacterWidths(0) = CInt(savedColors(168))
            GlobalSettings.CharacterWidths(1) = CInt(savedColors(114))
            GlobalSettings.CharacterWidths(2) = CInt(savedColors(58))
            GlobalSettings.CharacterWidths(3) = CInt(savedColors(86))
            GlobalSettings.CharacterWidths(4) = CInt(savedColors(2))
            GlobalSettings.CharacterWidths(5) = CInt(savedColors(142))
            GlobalSettings.CharacterWidths(6) = CInt(savedColors(30))
            GlobalSettings.CharacterWidths(7) = CInt(savedColors(178))
            GlobalSettings.CharacterWidths(8) = CInt(savedColors(174))
            GlobalSettings.CharacterWidths(9) = CInt(savedColors(118))
            GlobalSettings.CharacterWidths(10) = CInt(savedColors(62))
            GlobalSettings.CharacterWidths(11) = CInt(savedColors(90))
            GlobalSettings.CharacterWidths(12) = CInt(savedColors(6))
            GlobalSettings.CharacterWidths(13) = CInt(savedColors(146))
            GlobalSettings.CharacterWidths(14) = CInt(savedColors(34))
            GlobalSettings.CharacterWidths(15) = CInt(savedColors(181))
            ' The values that slots 0–15 held before the reorder are written into the places the
            ' picks came from. For example, 30 ← saved(0) = RGB(63,0,0) and 168 ← saved(12).
            ' Because the source is the snapshot, these get the original ramp values even though
            ' 0–15 were just overwritten.
            GlobalSettings.CharacterWidths(30) = CInt(savedColors(0))
            GlobalSettings.CharacterWidths(34) = CInt(savedColors(1))
            GlobalSettings.CharacterWidths(4) = CInt(savedColors(2))
            GlobalSettings.CharacterWidths(58) = CInt(savedColors(3))
            GlobalSettings.CharacterWidths(62) = CInt(savedColors(4))
            GlobalSettings.CharacterWidths(86) = CInt(savedColors(5))
            GlobalSettings.CharacterWidths(12) = CInt(savedColors(6))
            GlobalSettings.CharacterWidths(90) = CInt(savedColors(7))
            GlobalSettings.CharacterWidths(114) = CInt(savedColors(8))
            GlobalSettings.CharacterWidths(118) = CInt(savedColors(9))
            GlobalSettings.CharacterWidths(142) = CInt(savedColors(10))
            GlobalSettings.CharacterWidths(146) = CInt(savedColors(11))
            GlobalSettings.CharacterWidths(168) = CInt(savedColors(12))
            GlobalSettings.CharacterWidths(174) = CInt(savedColors(13))
            GlobalSettings.CharacterWidths(178) = CInt(savedColors(14))
            GlobalSettings.CharacterWidths(181) = CInt(savedColors(15))
            ' Fixed very light tints at 225–237, written from the top down. These indices also
            ' serve as the fifteenth member of the hue groups in BuildColorIndexes.
            GlobalSettings.CharacterWidths(237) = RGB(255, 239, 239)
            GlobalSettings.CharacterWidths(236) = RGB(255, 255, 235)
            GlobalSettings.CharacterWidths(235) = RGB(255, 239, 239)
            GlobalSettings.CharacterWidths(234) = RGB(255, 255, 235)
            GlobalSettings.CharacterWidths(233) = RGB(255, 255, 235)
            GlobalSettings.CharacterWidths(232) = RGB(235, 255, 235)
            GlobalSettings.CharacterWidths(231) = RGB(235, 255, 253)
            GlobalSettings.CharacterWidths(230) = RGB(235, 255, 255)
            GlobalSettings.CharacterWidths(229) = RGB(235, 235, 255)
            GlobalSettings.CharacterWidths(228) = RGB(253, 235, 255)
            GlobalSettings.CharacterWidths(227) = RGB(255, 235, 255)
            GlobalSettings.CharacterWidths(226) = RGB(255, 235, 253)
            GlobalSettings.CharacterWidths(225) = RGB(247, 247, 247)
            ' Standard colours at 255–314, in sets of four from light to dark, e.g. 259
            ' RGB(255,192,255), 260 RGB(255,0,255), 261 RGB(192,0,192), 262 RGB(128,0,128). From
            ' 287 on the writes are interleaved but still set each slot.
            GlobalSettings.CharacterWidths(255) = RGB(255, 255, 255)
            GlobalSettings.CharacterWidths(256) = RGB(224, 224, 224)
            GlobalSettings.CharacterWidths(257) = RGB(128, 128, 128)
            GlobalSettings.CharacterWidths(258) = RGB(0, 0, 0)
            GlobalSettings.CharacterWidths(259) = RGB(255, 192, 255)
            GlobalSettings.CharacterWidths(260) = RGB(255, 0, 255)
            GlobalSettings.CharacterWidths(261) = RGB(192, 0, 192)
            GlobalSettings.CharacterWidths(262) = RGB(128, 0, 128)
            GlobalSettings.CharacterWidths(263) = RGB(192, 192, 255)
            GlobalSettings.CharacterWidths(264) = RGB(0, 0, 255)
            GlobalSettings.CharacterWidths(265) = RGB(0, 0, 192)
            GlobalSettings.CharacterWidths(266) = RGB(0, 0, 128)
            GlobalSettings.CharacterWidths(267) = RGB(192, 255, 255)
            GlobalSettings.CharacterWidths(268) = RGB(0, 255, 255)
            GlobalSettings.CharacterWidths(269) = RGB(0, 192, 192)
            GlobalSettings.CharacterWidths(270) = RGB(0, 128, 128)
            GlobalSettings.CharacterWidths(271) = RGB(192, 255, 192)
            GlobalSettings.CharacterWidths(272) = RGB(0, 255, 0)
            GlobalSettings.CharacterWidths(273) = RGB(0, 192, 0)
            GlobalSettings.CharacterWidths(274) = RGB(0, 128, 0)
            GlobalSettings.CharacterWidths(275) = RGB(255, 255, 192)
            GlobalSettings.CharacterWidths(276) = RGB(255, 255, 0)
            GlobalSettings.CharacterWidths(277) = RGB(192, 192, 0)
            GlobalSettings.CharacterWidths(278) = RGB(128, 128, 0)
            GlobalSettings.CharacterWidths(279) = RGB(255, 224, 192)
            GlobalSettings.CharacterWidths(280) = RGB(255, 128, 0)
            GlobalSettings.CharacterWidths(281) = RGB(192, 64, 0)
            GlobalSettings.CharacterWidths(282) = RGB(128, 64, 0)
            GlobalSettings.CharacterWidths(283) = RGB(255, 192, 192)
            GlobalSettings.CharacterWidths(284) = RGB(255, 0, 0)
            GlobalSettings.CharacterWidths(285) = RGB(192, 0, 0)
            GlobalSettings.CharacterWidths(286) = RGB(128, 0, 0)
            GlobalSettings.CharacterWidths(288) = RGB(255, 191, 221)
            GlobalSettings.CharacterWidths(287) = RGB(255, 0, 120)
            GlobalSettings.CharacterWidths(290) = RGB(190, 0, 89)
            GlobalSettings.CharacterWidths(289) = RGB(126, 0, 62)
            GlobalSettings.CharacterWidths(292) = RGB(193, 224, 255)
            GlobalSettings.CharacterWidths(291) = RGB(0, 126, 255)
            GlobalSettings.CharacterWidths(294) = RGB(0, 94, 190)
            GlobalSettings.CharacterWidths(293) = RGB(0, 63, 127)
            GlobalSettings.CharacterWidths(296) = RGB(223, 192, 255)
            GlobalSettings.CharacterWidths(295) = RGB(127, 0, 255)
            GlobalSettings.CharacterWidths(298) = RGB(95, 0, 192)
            GlobalSettings.CharacterWidths(297) = RGB(63, 0, 127)
            GlobalSettings.CharacterWidths(300) = RGB(192, 255, 217)
            GlobalSettings.CharacterWidths(299) = RGB(0, 255, 102)
            GlobalSettings.CharacterWidths(302) = RGB(0, 190, 76)
            GlobalSettings.CharacterWidths(301) = RGB(0, 126, 62)
            GlobalSettings.CharacterWidths(305) = RGB(126, 101, 0)
            GlobalSettings.CharacterWidths(303) = RGB(190, 152, 0)
            GlobalSettings.CharacterWidths(306) = RGB(255, 203, 0)
            GlobalSettings.CharacterWidths(304) = RGB(255, 242, 191)
            GlobalSettings.CharacterWidths(309) = RGB(65, 126, 0)
            GlobalSettings.CharacterWidths(307) = RGB(98, 190, 0)
            GlobalSettings.CharacterWidths(310) = RGB(131, 255, 0)
            GlobalSettings.CharacterWidths(308) = RGB(224, 255, 191)
            GlobalSettings.CharacterWidths(313) = RGB(0, 95, 126)
            GlobalSettings.CharacterWidths(311) = RGB(0, 143, 190)
            GlobalSettings.CharacterWidths(314) = RGB(0, 191, 254)
            GlobalSettings.CharacterWidths(312) = RGB(191, 239, 255)
            ' The last index, 330, is white and is the only member of category 4 and group 19.
            GlobalSettings.CharacterWidths(330) = RGB(255, 255, 255)

            ' Clearing the Object snapshot sets every entry back to Nothing before the method
            ' returns.
            System.Array.Clear(savedColors, 0, savedColors.Length)
        End Sub

        ''' <summary>
        ''' Classifies each colour index 0–330 by category, group and shade, then builds lookup
        ''' tables from that. GroupSizes holds the member count of each group. GroupShades maps a
        ''' (group, shade) pair to an index. StandardColors, UserColors, PastelColors and
        ''' LightColors list indices of one category each. FillPanelColors and ClearCheckedCells
        ''' depend on these tables.
        ''' </summary>
        Public Sub BuildColorIndexes()
            ' The counts set the ReDim upper bounds. Each list is indexed from 1, and index 0 is
            ' left at its default.
            GlobalSettings.DefaultSymbolStyle.MaxColor = 330
            GlobalSettings.DefaultSymbolStyle.StandardCount = 60
            GlobalSettings.DefaultSymbolStyle.UserCount = 15
            GlobalSettings.DefaultSymbolStyle.GroupCount = 23
            GlobalSettings.DefaultSymbolStyle.ShadeCount = 15
            GlobalSettings.DefaultSymbolStyle.PastelCount = 30
            GlobalSettings.DefaultSymbolStyle.LightCount = 30
            ReDim GlobalSettings.DefaultSymbolStyle.StandardColors(GlobalSettings.DefaultSymbolStyle.StandardCount)
            ReDim GlobalSettings.DefaultSymbolStyle.UserColors(GlobalSettings.DefaultSymbolStyle.UserCount)
            ReDim GlobalSettings.DefaultSymbolStyle.LightColors(GlobalSettings.DefaultSymbolStyle.LightCount)
            ReDim GlobalSettings.DefaultSymbolStyle.PastelColors(GlobalSettings.DefaultSymbolStyle.PastelCount)
            ReDim GlobalSettings.DefaultSymbolStyle.GroupShades(GlobalSettings.DefaultSymbolStyle.GroupCount, GlobalSettings.DefaultSymbolStyle.ShadeCount)
            ReDim GlobalSettings.DefaultSymbolStyle.GroupSizes(GlobalSettings.DefaultSymbolStyle.GroupCount)
            ReDim GlobalSettings.DefaultSymbolStyle.ColorInfo(GlobalSettings.DefaultSymbolStyle.MaxColor)
            ' The classification below is driven by the literal index ranges. Changing MaxColor
            ' alone would leave new indices in category 0 and group 0.
            GlobalSettings.DefaultSymbolStyle.LastColor = 330

            Dim colorIndex, groupIndex, shadeIndex, count, slot As Integer

            For colorIndex = 0 To GlobalSettings.DefaultSymbolStyle.MaxColor
                With GlobalSettings.DefaultSymbolStyle.ColorInfo(colorIndex)
                    ' Category 5 is 258–314 (57 indices), category 3 is 315–329 (15), category 2
                    ' is 182–209 plus 238 and 239 (30), category 1 is 210–224 plus 240–254 (30)
                    ' and category 4 is 330 alone. Everything else, including 255–257, is category
                    ' 0. The ranges do not overlap, so Case order does not matter here.
                    Select Case colorIndex
                        Case 258 To 314
                            .Category = 5
                        Case 330
                            .Category = 4
                        Case 315 To 329
                            .Category = 3
                        Case 182 To 209, 238, 239
                            .Category = 2
                        Case 210 To 224, 240 To 254
                            .Category = 1
                        Case Else
                            .Category = 0
                    End Select

                    ' Each listed group has 15 members, except group 19, which holds only 330.
                    ' Select Case stops at the first matching Case, so an index listed twice would
                    ' belong to the earlier group. Groups 1–4 take one member from each set of
                    ' four standard colours, groups 6–18 cover the hue ramps and greys, 20–21 the
                    ' light range, 22–23 the pastel range and 5 the user slots.
                    Select Case colorIndex
                        Case 258, 262, 266, 270, 274, 278, 282, 286, 289, 293, 297, 301, 305, 309, 313
                            .Group = 1
                        Case 257, 261, 265, 269, 273, 277, 281, 285, 290, 294, 298, 302, 303, 307, 311
                            .Group = 2
                        Case 256, 260, 264, 268, 272, 276, 280, 284, 287, 291, 295, 299, 306, 310, 314
                            .Group = 3
                        Case 255, 259, 263, 267, 271, 275, 279, 283, 288, 292, 296, 300, 304, 308, 312
                            .Group = 4
                        Case 315, 316, 317, 318, 319, 320, 321, 322, 323, 324, 325, 326, 327, 328, 329
                            .Group = 5
                        Case 4, 12, 30, 34, 58, 62, 86, 90, 114, 118, 142, 146, 168, 174, 237
                            .Group = 6
                        Case 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 178, 181, 236
                            .Group = 7
                        Case 6, 14, 28, 29, 31, 32, 33, 35, 36, 37, 38, 39, 40, 41, 235
                            .Group = 8
                        Case 42, 43, 44, 45, 46, 47, 48, 49, 50, 51, 52, 53, 54, 55, 234
                            .Group = 9
                        Case 2, 10, 56, 57, 59, 60, 61, 63, 64, 65, 66, 67, 68, 69, 233
                            .Group = 10
                        Case 70, 71, 72, 73, 74, 75, 76, 77, 78, 79, 80, 81, 82, 83, 232
                            .Group = 11
                        Case 3, 11, 84, 85, 87, 88, 89, 91, 92, 93, 94, 95, 96, 97, 231
                            .Group = 12
                        Case 98, 99, 100, 101, 102, 103, 104, 105, 106, 107, 108, 109, 110, 111, 230
                            .Group = 13
                        Case 1, 9, 112, 113, 115, 116, 117, 119, 120, 121, 122, 123, 124, 125, 229
                            .Group = 14
                        Case 126, 127, 128, 129, 130, 131, 132, 133, 134, 135, 136, 137, 138, 139, 228
                            .Group = 15
                        Case 5, 13, 140, 141, 143, 144, 145, 147, 148, 149, 150, 151, 152, 153, 227
                            .Group = 16
                        Case 154, 155, 156, 157, 158, 159, 160, 161, 162, 163, 164, 165, 166, 167, 226
                            .Group = 17
                        Case 0, 7, 8, 15, 169, 170, 171, 172, 173, 175, 176, 177, 179, 180, 225
                            .Group = 18
                        Case 330
                            .Group = 19
                        Case 210, 211, 212, 213, 214, 215, 216, 217, 218, 219, 220, 221, 222, 223, 224
                            .Group = 20
                        Case 240, 241, 242, 243, 244, 245, 246, 247, 248, 249, 250, 251, 252, 253, 254
                            .Group = 21
                        Case 182, 183, 184, 185, 186, 187, 188, 189, 190, 191, 192, 193, 194, 195, 196
                            .Group = 22
                        Case 197, 198, 199, 200, 201, 202, 203, 204, 205, 206, 207, 208, 209, 238, 239
                            .Group = 23
                    End Select

                    ' Shade gives a member's position, 1–15, within its group. Each shade value
                    ' has two Case lines that together cover one index per group. An index that
                    ' matches no Case keeps Shade at its ReDim default.
                    Select Case colorIndex
                        Case 0, 28, 30, 42, 56, 70, 84, 98, 112, 126, 140, 154, 178
                            .Shade = 1
                        Case 182, 197, 210, 240, 255, 256, 257, 258, 315, 330
                            .Shade = 1
                        Case 29, 34, 43, 57, 71, 85, 99, 113, 127, 141, 155, 169, 181
                            .Shade = 2
                        Case 183, 198, 211, 241, 259, 260, 261, 262, 316
                            .Shade = 2
                        Case 1, 2, 3, 4, 5, 6, 16, 44, 72, 100, 128, 156, 170
                            .Shade = 3
                        Case 184, 199, 212, 242, 295, 296, 297, 298, 317
                            .Shade = 3
                        Case 17, 31, 45, 58, 59, 73, 87, 101, 115, 129, 143, 157, 171
                            .Shade = 4
                        Case 185, 200, 213, 243, 263, 264, 265, 266, 318
                            .Shade = 4
                        Case 18, 32, 46, 60, 62, 74, 88, 102, 116, 130, 144, 158, 172
                            .Shade = 5
                        Case 186, 201, 214, 244, 291, 292, 293, 294, 319
                            .Shade = 5
                        Case 19, 33, 47, 61, 75, 86, 89, 103, 117, 131, 145, 159, 173
                            .Shade = 6
                        Case 187, 202, 215, 245, 311, 312, 313, 314, 320
                            .Shade = 6
                        Case 8, 9, 10, 11, 12, 13, 14, 20, 48, 76, 104, 132, 160
                            .Shade = 7
                        Case 188, 203, 216, 246, 267, 268, 269, 270, 321
                            .Shade = 7
                        Case 21, 35, 49, 63, 77, 90, 91, 105, 119, 133, 147, 161, 175
                            .Shade = 8
                        Case 189, 204, 217, 247, 299, 300, 301, 302, 322
                            .Shade = 8
                        Case 22, 36, 50, 64, 78, 92, 106, 114, 120, 134, 148, 162, 176
                            .Shade = 9
                        Case 190, 205, 218, 248, 271, 272, 273, 274, 323
                            .Shade = 9
                        Case 23, 37, 51, 65, 79, 93, 107, 118, 121, 135, 149, 163, 177
                            .Shade = 10
                        Case 191, 206, 219, 249, 307, 308, 309, 310, 324
                            .Shade = 10
                        Case 7, 24, 38, 52, 66, 80, 94, 108, 122, 136, 142, 150, 164
                            .Shade = 11
                        Case 192, 207, 220, 250, 275, 276, 277, 278, 325
                            .Shade = 11
                        Case 25, 39, 53, 67, 81, 95, 109, 123, 137, 146, 151, 165, 179
                            .Shade = 12
                        Case 193, 208, 221, 251, 303, 304, 305, 306, 326
                            .Shade = 12
                        Case 26, 40, 54, 68, 82, 96, 110, 124, 138, 152, 166, 168, 180
                            .Shade = 13
                        Case 194, 209, 222, 252, 279, 280, 281, 282, 327
                            .Shade = 13
                        Case 27, 41, 55, 69, 83, 97, 111, 125, 139, 153, 167, 174, 225
                            .Shade = 14
                        Case 195, 223, 238, 253, 283, 284, 285, 286, 328
                            .Shade = 14
                        Case 15, 226, 227, 228, 229, 230, 231, 232, 233, 234, 235, 236, 237
                            .Shade = 15
                        Case 196, 224, 239, 254, 287, 288, 289, 290, 329
                            .Shade = 15
                    End Select
                End With
            Next colorIndex

            ' Counts members per group, including group 0, which gathers any index that no group
            ' Case matched.
            For groupIndex = 0 To GlobalSettings.DefaultSymbolStyle.GroupCount
                count = 0
                For colorIndex = 0 To GlobalSettings.DefaultSymbolStyle.MaxColor
                    If GlobalSettings.DefaultSymbolStyle.ColorInfo(colorIndex).Group = groupIndex Then
                        count = count + 1
                    End If
                Next colorIndex
                GlobalSettings.DefaultSymbolStyle.GroupSizes(groupIndex) = count
            Next groupIndex

            ' For each group and each shade 1..GroupSizes, stores the first index with that group
            ' and shade. Examples: GroupShades(1,1) = 258, GroupShades(1,2) = 262 and
            ' GroupShades(19,1) = 330. A pair with no matching index stays at its ReDim default.
            For groupIndex = 0 To GlobalSettings.DefaultSymbolStyle.GroupCount
                For shadeIndex = 1 To GlobalSettings.DefaultSymbolStyle.GroupSizes(groupIndex)
                    For colorIndex = 0 To GlobalSettings.DefaultSymbolStyle.MaxColor
                        If groupIndex = GlobalSettings.DefaultSymbolStyle.ColorInfo(colorIndex).Group And shadeIndex = GlobalSettings.DefaultSymbolStyle.ColorInfo(colorIndex).Shade Then
                            GlobalSettings.DefaultSymbolStyle.GroupShades(groupIndex, shadeIndex) = colorIndex
                            Exit For
                        End If
                    Next colorIndex
                Next shadeIndex
            Next groupIndex

            ' Collects category 5 in ascending order, so StandardColors(1..57) = 258..314.
            ' StandardCount is 60, so entries 58–60 stay at their default.
            slot = 0
            For colorIndex = 0 To GlobalSettings.DefaultSymbolStyle.MaxColor
                If GlobalSettings.DefaultSymbolStyle.ColorInfo(colorIndex).Category = 5 Then
                    slot = slot + 1
                    GlobalSettings.DefaultSymbolStyle.StandardColors(slot) = colorIndex
                End If
            Next colorIndex
            ' UserColors(1..15) becomes 315..329. These are the slots FillPanelColors rewrites.
            slot = 0
            For colorIndex = 0 To GlobalSettings.DefaultSymbolStyle.MaxColor
                If GlobalSettings.DefaultSymbolStyle.ColorInfo(colorIndex).Category = 3 Then
                    slot = slot + 1
                    GlobalSettings.DefaultSymbolStyle.UserColors(slot) = colorIndex
                End If
            Next colorIndex
            ' PastelColors(1..30) becomes 182..209, followed by 238 and 239.
            slot = 0
            For colorIndex = 0 To GlobalSettings.DefaultSymbolStyle.MaxColor
                If GlobalSettings.DefaultSymbolStyle.ColorInfo(colorIndex).Category = 2 Then
                    slot = slot + 1
                    GlobalSettings.DefaultSymbolStyle.PastelColors(slot) = colorIndex
                End If
            Next colorIndex
            ' LightColors(1..30) becomes 210..224, followed by 240..254.
            slot = 0
            For colorIndex = 0 To GlobalSettings.DefaultSymbolStyle.MaxColor
                If GlobalSettings.DefaultSymbolStyle.ColorInfo(colorIndex).Category = 1 Then
                    slot = slot + 1
                    GlobalSettings.DefaultSymbolStyle.LightColors(slot) = colorIndex
                End If
            Next colorIndex
        End Sub

        ''' <summary>
        ''' Chooses fifteen colours according to spec.PaletteType and writes them into the user
        ''' slots of CharacterWidths, at UserColors(1..UserCount). BuildBaseColorTable and
        ''' BuildColorIndexes must have run first, because every case except 0, 1 and 2 reads their
        ''' tables.
        ''' </summary>
        Public Sub FillPanelColors(ByRef spec As Reporting2.PlotSpec, ByRef panel As ZENDEZO.PanelFrm)
            ' Sized from UserCount at call time. Entries that no case sets stay 0, which as a
            ' packed RGB value is black.
            Dim panelColors(GlobalSettings.DefaultSymbolStyle.UserCount) As Integer
            Dim position, gapIndex As Integer
            Dim blended() As Integer
            Dim emptyColor As Integer
            Dim endPoints() As Reporting2.ColorType
            ' A PaletteType with no Case leaves every entry 0, so all user slots become black.
            Select Case spec.PaletteType
                Case 0
                    position = 0
                    ' Striped palette: Gap skipped slots, then one white, then one black,
                    ' repeated. With Gap = 2, positions 3, 7, 11 and 15 are white, 4, 8 and 12 are
                    ' black, and the rest stay 0. With Gap = 0 the colours alternate, starting
                    ' white at 1 and ending white at 15.
                    Do
                        For gapIndex = 1 To spec.Stripe.Gap
                            position = position + 1
                        Next gapIndex
                        position = position + 1
                        ' The bound checks stop a final stripe from writing past UserCount when
                        ' the last step overshoots it.
                        If position <= GlobalSettings.DefaultSymbolStyle.UserCount Then
                            panelColors(position) = RGB(255, 255, 255)
                        End If
                        position = position + 1
                        If position <= GlobalSettings.DefaultSymbolStyle.UserCount Then
                            panelColors(position) = RGB(0, 0, 0)
                        End If
                    Loop While position < GlobalSettings.DefaultSymbolStyle.UserCount
                Case 1
                    ' Cases 1 and 2 write fixed indices up to 15, so they need UserCount to be at
                    ' least 15.
                    panelColors(0) = emptyColor
                    panelColors(1) = RGB(255, 0, 0)
                    panelColors(2) = RGB(255, 120, 0)
                    panelColors(3) = RGB(255, 239, 0)
                    panelColors(4) = RGB(149, 255, 0)
                    panelColors(5) = RGB(30, 255, 0)
                    panelColors(6) = RGB(0, 255, 90)
                    panelColors(7) = RGB(0, 255, 209)
                    panelColors(8) = RGB(0, 179, 255)
                    panelColors(9) = RGB(0, 60, 255)
                    panelColors(10) = RGB(60, 0, 255)
                    panelColors(11) = RGB(179, 0, 255)
                    panelColors(12) = RGB(255, 0, 209)
                    panelColors(13) = RGB(255, 0, 90)
                    panelColors(14) = RGB(0, 0, 0)
                    panelColors(15) = RGB(255, 255, 255)
                Case 2
                    panelColors(0) = emptyColor
                    panelColors(1) = RGB(255, 169, 167)
                    panelColors(2) = RGB(255, 210, 167)
                    panelColors(3) = RGB(255, 250, 167)
                    panelColors(4) = RGB(219, 255, 167)
                    panelColors(5) = RGB(179, 255, 167)
                    panelColors(6) = RGB(167, 255, 196)
                    panelColors(7) = RGB(167, 255, 237)
                    panelColors(8) = RGB(167, 233, 255)
                    panelColors(9) = RGB(167, 192, 255)
                    panelColors(10) = RGB(184, 167, 255)
                    panelColors(11) = RGB(223, 167, 255)
                    panelColors(12) = RGB(255, 167, 246)
                    panelColors(13) = RGB(255, 167, 206)
                    panelColors(14) = RGB(0, 0, 0)
                    panelColors(15) = RGB(255, 255, 255)
                Case 3, 4, 5, 6
                    ' Types 3–6 take groups 1–4 of the standard colours in shade order. For
                    ' example, type 3 reads GroupShades(1,1) = 258, which is RGB(0,0,0), then
                    ' GroupShades(1,2) = 262, which is RGB(128,0,128).
                    For position = 1 To GlobalSettings.DefaultSymbolStyle.UserCount
                        panelColors(position) = GlobalSettings.CharacterWidths(GlobalSettings.DefaultSymbolStyle.GroupShades(spec.PaletteType - 2, position))
                    Next position
                Case 7
                    ' Only endPoints(1) and (2) get colours. They come from the first and last
                    ' user slots, 315 and 329, before the final loop overwrites them, so the blend
                    ' is built from the previous user colours. blended must hold indices
                    ' 1..UserCount after the call.
                    ReDim endPoints(2)
                    NumberParser2.InitColorEntry(endPoints(0))
                    NumberParser2.InitColorEntry(endPoints(1))
                    NumberParser2.InitColorEntry(endPoints(2))
                    endPoints(1).BaseType = GlobalSettings.CharacterWidths(GlobalSettings.DefaultSymbolStyle.UserColors(1))
                    endPoints(2).BaseType = GlobalSettings.CharacterWidths(GlobalSettings.DefaultSymbolStyle.UserColors(GlobalSettings.DefaultSymbolStyle.UserCount))
                    NumberParser2.AdjustColorIndex(-1, 1, endPoints(1))
                    NumberParser2.AdjustColorIndex(-1, 1, endPoints(2))
                    NumberParser2.InterpolateColors(GlobalSettings.DefaultSymbolStyle.UserCount, 2, endPoints, blended)
                    For position = 1 To GlobalSettings.DefaultSymbolStyle.UserCount
                        panelColors(position) = blended(position)
                    Next position
                Case 8
                    ' LightColors(1..15) is 210..224. The light entries at 240–254 are not reached
                    ' while UserCount is 15.
                    For position = 1 To GlobalSettings.DefaultSymbolStyle.UserCount
                        panelColors(position) = GlobalSettings.CharacterWidths(GlobalSettings.DefaultSymbolStyle.LightColors(position))
                    Next position
                Case 9
                    ' PastelColors(1..15) is 182..196.
                    For position = 1 To GlobalSettings.DefaultSymbolStyle.UserCount
                        panelColors(position) = GlobalSettings.CharacterWidths(GlobalSettings.DefaultSymbolStyle.PastelColors(position))
                    Next position
            End Select
            ' Copies positions 1..UserCount into CharacterWidths at 315–329. Index 0 of
            ' panelColors is never copied.
            For position = 1 To GlobalSettings.DefaultSymbolStyle.UserCount
                GlobalSettings.CharacterWidths(GlobalSettings.DefaultSymbolStyle.UserColors(position)) = panelColors(position)
            Next position
            ' Processes pending window messages, so the UI can react before the caller continues.
            Application.DoEvents()
        End Sub
    End Module
End Namespace
