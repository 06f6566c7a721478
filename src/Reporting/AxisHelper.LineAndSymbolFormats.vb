' Builds line, fill and symbol formatting values for legend groups and shows them on buttons. A
' line group collection picks each entry's format through its FormatSource. Group uses a template
' line entry and takes its fill from a fill collection, SingleBase uses entry 0, and Multiple uses
' the entry for the current group. The overloads that take a group index write it into Grp and
' then pass the work to the overload that reads Grp. The symbol routines fill in default symbol
' groups or single symbols, or send a cloned set through the modal symbol format form and copy
' back either the form's result or the saved snapshot.
Namespace Reporting
Partial Friend Module AxisHelper

#Region "Get Line Format"
    ''' <summary>
    ''' Combines a line group's format with a fill taken from one of two fill collections. The group
    ''' index is clamped against NumGroups once and used for both the fill lookup and the Text. For
    ''' example, with a Group line source, a Group fill source, a Multiple groupFills source and a
    ''' clamped index of 3, the result is a clone of the template entry with
    ''' groupFills.Group(3).Fill. If a FormatSource matches no case, the new empty LineStructure is
    ''' what gets the Text.
    ''' </summary>
    Friend Function GetLineFormat(ByVal lineGroups As LegendStructures.LineGroupsStructure, ByVal fillGroups As LegendStructures.FillGroupsStructure, ByVal groupFills As LegendStructures.FillGroupsStructure) As LegendStructures.LineStructure
        Dim i_Index As Integer = ClampGroupIndex(lineGroups.Grp, lineGroups.NumGroups)

        Dim typeLineFormat As New LegendStructures.LineStructure
        Select Case (lineGroups.FormatSource)
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                'this accommodates fills that are within a line group
                typeLineFormat = DirectCast(lineGroups.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.LineStructure)
                ' Inside a Group line source, fillGroups.FormatSource chooses where the fill comes
                ' from. Only a nested Group fill source looks at groupFills, and the other two
                ' cases read fillGroups directly.
                Select Case (fillGroups.FormatSource)
                    Case ZENDEZO.Enums._ObjectFormatSource.Group
                        ' A Multiple groupFills source gives each group its own fill. Any other
                        ' source shares entry 0.
                        If (groupFills.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple) Then
                            typeLineFormat.Fill = groupFills.Group(i_Index).Fill
                        Else
                            typeLineFormat.Fill = groupFills.Group(0).Fill
                        End If
                    Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                        typeLineFormat.Fill = fillGroups.Group(0).Fill
                    Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                        typeLineFormat.Fill = fillGroups.Group(i_Index).Fill
                End Select
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                typeLineFormat = DirectCast(lineGroups.Group(0).Clone(), LegendStructures.LineStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                ' Unlike the other two branches, this one assigns the entry itself and makes no
                ' Clone.
                typeLineFormat = lineGroups.Group(i_Index)
        End Select

        ' The Text always comes from the clamped group's own entry, whichever branch supplied the
        ' rest of the format.
        typeLineFormat.Text = lineGroups.Group(i_Index).Text

        Return typeLineFormat
    End Function
    ''' <summary>
    ''' Same as the three-collection overload, but with only one fill collection. Under a Group line
    ''' source, a Multiple fill source gives the fill at the clamped index, and any other fill
    ''' source gives entry 0. The SingleBase and Multiple line sources keep the fill stored in the
    ''' line entry.
    ''' </summary>
    Friend Function GetLineFormat(ByVal lineGroups As LegendStructures.LineGroupsStructure, ByVal fillGroups As LegendStructures.FillGroupsStructure) As LegendStructures.LineStructure
        Dim i_Index As Integer = ClampGroupIndex(lineGroups.Grp, lineGroups.NumGroups)

        Dim typeLineFormat As New LegendStructures.LineStructure
        Select Case (lineGroups.FormatSource)
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                'this accommodates fills that are within a line group
                typeLineFormat = DirectCast(lineGroups.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.LineStructure)
                If (fillGroups.FormatSource = ZENDEZO.Enums._ObjectFormatSource.Multiple) Then
                    typeLineFormat.Fill = fillGroups.Group(i_Index).Fill
                Else
                    typeLineFormat.Fill = fillGroups.Group(0).Fill
                End If
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                typeLineFormat = DirectCast(lineGroups.Group(0).Clone(), LegendStructures.LineStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                typeLineFormat = lineGroups.Group(i_Index)
        End Select

        typeLineFormat.Text = lineGroups.Group(i_Index).Text

        Return typeLineFormat
    End Function
    ''' <summary>
    ''' Sets Grp to the requested index on the lineGroups parameter, then relies on the Grp-driven
    ''' overload, which still clamps it.
    ''' </summary>
    Friend Function GetLineFormat(ByVal groupIndex As Integer, ByVal lineGroups As LegendStructures.LineGroupsStructure, ByVal fillGroups As LegendStructures.FillGroupsStructure, ByVal groupFills As LegendStructures.FillGroupsStructure) As LegendStructures.LineStructure
        lineGroups.Grp = groupIndex
        Return GetLineFormat(lineGroups, fillGroups, groupFills)
    End Function
    Friend Function GetLineFormat(ByVal groupIndex As Integer, ByVal lineGroups As LegendStructures.LineGroupsStructure, ByVal fillGroups As LegendStructures.FillGroupsStructure) As LegendStructures.LineStructure
        lineGroups.Grp = groupIndex
        Return GetLineFormat(lineGroups, fillGroups)
    End Function
    ''' <summary>
    ''' Returns the line format with no fill replacement, so the result keeps the fill stored in the
    ''' chosen line entry. All three branches clone, so later edits to the result do not touch the
    ''' group array.
    ''' </summary>
    Friend Function GetLineFormat(ByVal lineGroups As LegendStructures.LineGroupsStructure) As LegendStructures.LineStructure
        Dim i_Index As Integer
        Dim typeLineFormat As New LegendStructures.LineStructure

        i_Index = ClampGroupIndex(lineGroups.Grp, lineGroups.NumGroups)

        Select Case (lineGroups.FormatSource)
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                typeLineFormat = DirectCast(lineGroups.Group(GlobalSettings.DefaultEndIndex).Clone(), LegendStructures.LineStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                typeLineFormat = DirectCast(lineGroups.Group(0).Clone(), LegendStructures.LineStructure)
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                typeLineFormat = DirectCast(lineGroups.Group(i_Index).Clone(), LegendStructures.LineStructure)
        End Select

        typeLineFormat.Text = lineGroups.Group(i_Index).Text

        Return typeLineFormat
    End Function
    Friend Function GetLineFormat(ByVal groupIndex As Integer, ByVal lineGroups As LegendStructures.LineGroupsStructure) As LegendStructures.LineStructure
        lineGroups.Grp = groupIndex
        Return GetLineFormat(lineGroups)
    End Function
#End Region

#Region "Get Fill Format"
    ''' <summary>
    ''' Copies the fill and transparency of every line entry into a new fill collection with the
    ''' same count and FormatSource. Group arrays here use the upper bound NumGroups, so NumGroups =
    ''' 4 gives five entries, 0 to 4. lineGroups.Group must reach that bound or the loop throws.
    ''' </summary>
    Friend Function ConvertToFillGroups(ByVal lineGroups As LegendStructures.LineGroupsStructure) As LegendStructures.FillGroupsStructure
        Dim enum_Index As Integer
        Dim fillGroups As New LegendStructures.FillGroupsStructure

        fillGroups.NumGroups = lineGroups.NumGroups
        fillGroups.FormatSource = lineGroups.FormatSource
        ReDim fillGroups.Group(lineGroups.NumGroups)

        For enum_Index = 0 To lineGroups.NumGroups
            fillGroups.Group(enum_Index).Fill = DirectCast(lineGroups.Group(enum_Index).Fill.Clone(), LegendStructures.FillStructure)
            fillGroups.Group(enum_Index).Transparency = lineGroups.Group(enum_Index).Transparency
        Next

        Return fillGroups
    End Function
    ''' <summary>
    ''' Builds a fill collection the same way, but the fill source depends on FormatSource. Group
    ''' takes each fill from sourceLines at the same index, SingleBase repeats entry 0's fill for
    ''' every index, and Multiple uses each line entry's own fill. Transparency always comes from
    ''' lineGroups per index. For a FormatSource outside these three cases, the array is allocated
    ''' but its entries stay at their defaults.
    ''' </summary>
    Friend Function ConvertToFillGroups(ByVal lineGroups As LegendStructures.LineGroupsStructure, ByVal sourceLines As LegendStructures.LineGroupsStructure) As LegendStructures.FillGroupsStructure
        Dim enum_Index As Integer
        Dim fillGroups As New LegendStructures.FillGroupsStructure

        fillGroups.NumGroups = lineGroups.NumGroups
        fillGroups.FormatSource = lineGroups.FormatSource
        ReDim fillGroups.Group(lineGroups.NumGroups)

        Select Case (lineGroups.FormatSource)
            Case ZENDEZO.Enums._ObjectFormatSource.Group
                ' sourceLines must have at least NumGroups + 1 entries, because it is indexed with
                ' the line collection's bound.
                For enum_Index = 0 To lineGroups.NumGroups
                    fillGroups.Group(enum_Index).Fill = DirectCast(sourceLines.Group(enum_Index).Fill.Clone(), LegendStructures.FillStructure)
                    fillGroups.Group(enum_Index).Transparency = lineGroups.Group(enum_Index).Transparency
                Next
            Case ZENDEZO.Enums._ObjectFormatSource.SingleBase
                For enum_Index = 0 To lineGroups.NumGroups
                    fillGroups.Group(enum_Index).Fill = DirectCast(lineGroups.Group(0).Fill.Clone(), LegendStructures.FillStructure)
                    fillGroups.Group(enum_Index).Transparency = lineGroups.Group(enum_Index).Transparency
                Next
            Case ZENDEZO.Enums._ObjectFormatSource.Multiple
                For enum_Index = 0 To lineGroups.NumGroups
                    fillGroups.Group(enum_Index).Fill = DirectCast(lineGroups.Group(enum_Index).Fill.Clone(), LegendStructures.FillStructure)
                    fillGroups.Group(enum_Index).Transparency = lineGroups.Group(enum_Index).Transparency
                Next
        End Select

        Return fillGroups
    End Function
#End Region

#Region "Get Line Format Regardless Of Source Type"
    ''' <summary>
    ''' Clones the entry at Grp as it stands, with no clamping, so Grp must already be a valid index
    ''' into Group. When Grp equals the template index, the clone's fill is reset to dim gray. This
    ''' lets the template entry show in a neutral colour without changing the stored group.
    ''' </summary>
    Friend Function GetHighlightedLine(ByVal lineGroups As LegendStructures.LineGroupsStructure) As LegendStructures.LineStructure
        Dim ls_Line As LegendStructures.LineStructure

        ls_Line = DirectCast(lineGroups.Group(lineGroups.Grp).Clone(), LegendStructures.LineStructure)

        If (lineGroups.Grp = GlobalSettings.DefaultEndIndex) Then
            ls_Line.Fill.Reset(Color.DimGray)
        End If

        Return ls_Line
    End Function
    ''' <summary>
    ''' Writes the index into Grp before delegating, so the unclamped lookup above uses this value.
    ''' </summary>
    Friend Function GetHighlightedLine(ByVal groupIndex As Integer, ByVal lineGroups As LegendStructures.LineGroupsStructure) As LegendStructures.LineStructure
        lineGroups.Grp = groupIndex
        Return GetHighlightedLine(lineGroups)
    End Function
#End Region

    ''' <summary>
    ''' Passes only the line's pattern choice on to the renderer, which draws it on the drop-down
    ''' button.
    ''' </summary>
    Friend Sub ApplyPatternChoice(ByRef lineFormat As LegendStructures.LineStructure, ByRef button As RenlevoControls.DropDownButton)
        PlotRenderer3.DrawDropDownArrow(lineFormat.Style.Pattern.PatternChoice, button)
    End Sub

    ''' <summary>
    ''' Draws a horizontal sample of the highlighted line onto a bitmap and sets it as the button
    ''' image, aligned left.
    ''' </summary>
    Friend Sub DrawLinePreview(ByVal lineGroups As LegendStructures.LineGroupsStructure, ByRef button As RenlevoControls.SplitButton)
        Dim typeLine As New LegendStructures.LinePointsStructure
        Dim pen_Line As New Pen(Color.Black)
        Dim map_BM As Bitmap

        button.ImageAlign = ContentAlignment.MiddleLeft

        ' Any exception in building or drawing the preview is swallowed by the empty Catch, and
        ' the button keeps whatever image it had before.
        Try
            ' The line starts 5 pixels in and stops 26 pixels before the right edge, one pixel
            ' above the vertical middle. For a 100 x 24 button, X1 = 5, Y1 = 11 and X2 = 100 - 5 -
            ' 26 = 69. The B coordinates span the whole button.
            With typeLine
                .X1 = 5
                .Y1 = (button.Height / 2) - 1
                .X2 = button.Width - .X1 - 26
                .Y2 = .Y1

                .BX1 = 0
                .BY1 = 0
                .BX2 = button.Width
                .BY2 = button.Height
            End With

            ' The pen is handed to DrawStyledLine along with the line points before the bitmap
            ' drawing below uses the same pen.
            Call DrawStyledLine(0, GetHighlightedLine(lineGroups), typeLine, pen_Line)
            ' The bitmap is two pixels smaller than the button in each direction, so a 100 x 24
            ' button gets a 98 x 22 image.
            map_BM = New Bitmap(button.Width - 2, button.Height - 2)

            Using g_Graph As Graphics = Graphics.FromImage(map_BM)
                g_Graph.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                ' Both ends use Y1, so the sample is always horizontal whatever Y2 holds.
                g_Graph.DrawLine(pen_Line, typeLine.X1, typeLine.Y1, typeLine.X2, typeLine.Y1)
            End Using

            button.Image = map_BM

            pen_Line.Dispose()
        Catch
        End Try
    End Sub

#Region "Compile Symbol Groups Structure"
    ''' <summary>
    ''' Resets a symbol group collection to defaults. Group and Value get numGroups + 1 entries, and
    ''' Ref gets numRefs + 1 entries. Every reference is cleared to empty locations and inactive,
    ''' and every value is set to an empty string. Each group gets the same border, size and font
    ''' settings, with a shape and fill chosen by its index.
    ''' </summary>
    Friend Sub InitializeSymbolGroups(ByVal numGroups As Integer, ByVal numRefs As Integer, ByRef symbolGroups As LegendStructures.SymbolGroupsStructure)
        Dim enum_Ref As Integer
        Dim enum_Group As Integer

        symbolGroups.Version = 0
        symbolGroups.NumGroups = numGroups
        symbolGroups.NumRefs = numRefs
        symbolGroups.ShowSymbols = 1
        ReDim symbolGroups.Group(numGroups), symbolGroups.Value(numGroups), symbolGroups.Ref(numRefs)

        For enum_Ref = 0 To numRefs
            symbolGroups.Ref(enum_Ref).LocationX = ""
            symbolGroups.Ref(enum_Ref).LocationY = ""
            symbolGroups.Ref(enum_Ref).Active = 0
        Next

        For enum_Group = 0 To numGroups
            symbolGroups.Value(enum_Group) = ""

            With symbolGroups.Group(enum_Group)
                ' The radius is taken from GlobalSettings.UpdateTimeoutSeconds, the same source
                ' ConfigureSymbol uses.
                .Radius = GlobalSettings.UpdateTimeoutSeconds
                .PcntSize = 100
                .FillTransparency = 0
                .BorderColorTransparency = 0
                .BorderColor = Color.Black
                .BorderWidth = 1
                .Shape.FontName = StringTable.ReadString(2176)
                ' Indices 0 and 1 are both red circles, and 2 to 10 and 20 use fixed named
                ' colours. Ranges of twenty after index 20 switch shape and restart the palette
                ' index at 1. For example, group 45 is a triangle using ArgbValues(5), and group
                ' 15 is a circle using ArgbValues(5).
                Select Case (enum_Group)
                    Case 0
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.Red)
                    Case 1
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.Red)
                    Case 2
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.LimeGreen)
                    Case 3
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.Blue)
                    Case 4
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.Orange)
                    Case 5
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.LightBlue)
                    Case 6
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.Purple)
                    Case 7
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.Brown)
                    Case 8
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.Pink)
                    Case 9
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.Yellow)
                    Case 10
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.Black)
                    Case 11 To 19
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.FromArgb(GlobalSettings.ColorPalette.ArgbValues(enum_Group - 10)))
                    Case 20
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Circles
                        .Fill.Reset(Color.Gold)
                    Case 21 To 40
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Squares
                        .Fill.Reset(Color.FromArgb(GlobalSettings.ColorPalette.ArgbValues(enum_Group - 20)))
                    Case 41 To 60
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Triangles
                        .Fill.Reset(Color.FromArgb(GlobalSettings.ColorPalette.ArgbValues(enum_Group - 40)))
                    Case 61 To 80
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Diamonds
                        .Fill.Reset(Color.FromArgb(GlobalSettings.ColorPalette.ArgbValues(enum_Group - 60)))
                    ' Groups above 80 are stars indexed by group - 80. This keeps climbing past
                    ' 20, so ColorPalette.ArgbValues must reach numGroups - 80.
                    Case Else
                        .Shape.Value = ZENDEZO.Enums._SymbolShapes.Stars
                        .Fill.Reset(Color.FromArgb(GlobalSettings.ColorPalette.ArgbValues(enum_Group - 80)))
                End Select
            End With
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Shortcut that configures the symbol at 100 percent size.
    ''' </summary>
    Friend Sub ConfigureSymbol(ByRef symbol As LegendStructures.SymbolStructure, ByVal shape As ZENDEZO.Enums._SymbolShapes, ByRef symbolColor As System.Drawing.Color)
        ConfigureSymbol(symbol, shape, 100, symbolColor)
    End Sub
    ''' <summary>
    ''' Sets one symbol to defaults with the given shape, size percentage and fill colour. Unlike
    ''' InitializeSymbolGroups, it also sets FontSize to 10 and clears Shape.Text. symbolColor is
    ''' passed ByRef but is only read.
    ''' </summary>
    Friend Sub ConfigureSymbol(ByRef symbol As LegendStructures.SymbolStructure, ByVal shape As ZENDEZO.Enums._SymbolShapes, ByVal percentSize As Single, ByRef symbolColor As System.Drawing.Color)
        symbol.Version = 0
        symbol.FontSize = 10
        symbol.Radius = GlobalSettings.UpdateTimeoutSeconds
        symbol.BorderColorTransparency = 0
        symbol.FillTransparency = 0
        symbol.BorderColor = Color.Black
        symbol.Shape.FontName = StringTable.ReadString(2176)
        symbol.Shape.Text = ""
        symbol.PcntSize = percentSize
        symbol.BorderWidth = 1
        symbol.Shape.Value = shape
        symbol.Fill.Reset(symbolColor)
    End Sub

#Region "Get Symbol Groups Format"
    ''' <summary>
    ''' Shows the default-instance symbol format form modally with clones of the symbol and fill
    ''' groups, so the form never edits the caller's data directly. Note that the title goes into
    ''' _sourceFileName and fileName into _formFileName.
    ''' </summary>
    Friend Sub ShowSymbolFormatDialog(ByVal title As String,
                                      ByRef symbolGroups As LegendStructures.SymbolGroupsStructure,
                                      ByVal isSymbolChanged As Boolean,
                                      ByVal fileName As String,
                                      ByVal sourceType As ZENDEZO.Enums._SourceType,
                                      ByVal fillGroups As LegendStructures.FillGroupsStructure,
                                      ByVal formType As Integer,
                                      Optional ByVal useAltImages As Boolean = False)
        Dim dlg_Result As DialogResult
        Dim frm_Format As ZENDEZO.SymbolFormatFrm = My.Forms.SymbolFormatFrm
        Dim sg_Temp As LegendStructures.SymbolGroupsStructure

        ' The snapshot taken before the form opens is what gets restored when the form's result is
        ' not used.
        sg_Temp = DirectCast(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)

        frm_Format._sourceType = sourceType
        frm_Format._isSymbolChanged = isSymbolChanged
        frm_Format._sourceFileName = title
        frm_Format._formFileName = fileName
        frm_Format.SymbolGroups = DirectCast(symbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
        frm_Format._fillGroups = DirectCast(fillGroups.Clone(), LegendStructures.FillGroupsStructure)
        frm_Format.UseAltImages = useAltImages
        frm_Format._formType = DirectCast(formType, ZENDEZO.Enums._FormType)

        dlg_Result = frm_Format.ShowDialog
        ' After the dialog closes, the branch depends only on the form's _isLoaded flag, not on
        ' dlg_Result. When it is False the edited groups are copied back, and otherwise the
        ' snapshot is restored. Either way, the caller receives a clone rather than the form's own
        ' instance.
        If (frm_Format._isLoaded = False) Then
            symbolGroups = DirectCast(frm_Format.SymbolGroups.Clone(), LegendStructures.SymbolGroupsStructure)
        Else
            symbolGroups = DirectCast(sg_Temp.Clone(), LegendStructures.SymbolGroupsStructure)
        End If

        ' The form is disposed after its result has been cloned out, so the copy must happen
        ' before this line.
        frm_Format.Dispose()
        frm_Format = Nothing
    End Sub
    ''' <summary>
    ''' Short form with an Integer form type. It passes an empty fill collection, no changed flag,
    ''' an empty file name, the Symbols source type and UseAltImages = False.
    ''' </summary>
    Friend Sub ShowSymbolFormatDialog(ByVal title As String, ByRef symbolGroups As LegendStructures.SymbolGroupsStructure, ByVal formType As Integer)
        Dim typeFillGroups As New LegendStructures.FillGroupsStructure
        ShowSymbolFormatDialog(title, symbolGroups, False, "", ZENDEZO.Enums._SourceType.Symbols, typeFillGroups, formType, False)
    End Sub
    ''' <summary>
    ''' Overloads that take the form type as an enum convert it to Integer and always pass
    ''' UseAltImages = True. The Integer overloads default it to False.
    ''' </summary>
    Friend Sub ShowSymbolFormatDialog(ByVal title As String, ByRef symbolGroups As LegendStructures.SymbolGroupsStructure, ByVal isSymbolChanged As Boolean, ByVal fileName As String, ByVal sourceType As ZENDEZO.Enums._SourceType, ByVal fillGroups As LegendStructures.FillGroupsStructure, ByVal formType As ZENDEZO.Enums._FormType)
        ShowSymbolFormatDialog(title, symbolGroups, isSymbolChanged, fileName, sourceType, fillGroups, CInt(formType), True)
    End Sub
    ''' <summary>
    ''' Enum short form with the same defaults as the Integer short form, except that UseAltImages
    ''' is True.
    ''' </summary>
    Friend Sub ShowSymbolFormatDialog(ByVal title As String, ByRef symbolGroups As LegendStructures.SymbolGroupsStructure, ByVal formType As ZENDEZO.Enums._FormType)
        Dim typeFillGroups As New LegendStructures.FillGroupsStructure
        ShowSymbolFormatDialog(title, symbolGroups, False, "", ZENDEZO.Enums._SourceType.Symbols, typeFillGroups, CInt(formType), True)
    End Sub
#End Region

End Module
End Namespace
