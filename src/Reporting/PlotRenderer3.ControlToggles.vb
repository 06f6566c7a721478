' Helpers that tie a check box to the Enabled state of one or more controls and write a matching
' 1/0 integer flag back through ByRef, plus routines that draw small images for line-style and
' colour pickers. Each toggle reads only checkBox.Checked and is independent of the others. The
' image routines draw on a new Bitmap with an anti-aliased Graphics, dispose the Graphics and pen,
' and then return the bitmap or assign it to a button, so the receiver owns it. The split-button
' routines fill the drop-down buttons B(...) in three consecutive index ranges: basic, saturation
' and hue, bounded by the palette maxima.
Imports RenlevoControls
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module PlotRenderer3

    ''' <summary>
    ''' Checked enables all five controls and sets flag to 1; unchecked disables them and sets flag
    ''' to 0. Only flag is reassigned, so ByRef matters for it alone; the controls change through
    ''' their Enabled property.
    ''' </summary>
    Public Sub ToggleFiveControls(ByRef checkBox As CheckBox, ByRef control1 As Control, ByRef control2 As Control, _
                                                ByRef control3 As Control, ByRef control4 As Control, ByRef control5 As Control, ByRef flag As Integer)
        If checkBox.Checked = True Then
            control1.Enabled = True
            control2.Enabled = True
            control3.Enabled = True
            control4.Enabled = True
            control5.Enabled = True
            flag = 1
        Else
            control1.Enabled = False
            control2.Enabled = False
            control3.Enabled = False
            control4.Enabled = False
            control5.Enabled = False
            flag = 0
        End If
    End Sub
    ''' <summary>
    ''' The five-control rule extended to a sixth control; flag still mirrors Checked as 1 or 0.
    ''' </summary>
    Public Sub ToggleSixControls(ByRef checkBox As CheckBox, ByRef control1 As Control, ByRef control2 As Control, _
                                                ByRef control3 As Control, ByRef control4 As Control, ByRef control5 As Control, ByRef control6 As Control, ByRef flag As Integer)
        If checkBox.Checked = True Then
            control1.Enabled = True
            control2.Enabled = True
            control3.Enabled = True
            control4.Enabled = True
            control5.Enabled = True
            control6.Enabled = True
            flag = 1
        Else
            control1.Enabled = False
            control2.Enabled = False
            control3.Enabled = False
            control4.Enabled = False
            control5.Enabled = False
            control6.Enabled = False
            flag = 0
        End If
    End Sub
    ''' <summary>
    ''' Both panels and both flags follow the one check box, so flag1 and flag2 are always equal
    ''' after the call.
    ''' </summary>
    Public Sub TogglePanelsAndFlags(ByRef checkBox As CheckBox, ByRef panel1 As Panel, ByRef panel2 As Panel, _
                                                ByRef flag1 As Integer, ByRef flag2 As Integer)
        If checkBox.Checked = True Then
            panel1.Enabled = True
            panel2.Enabled = True
            flag1 = 1
            flag2 = 1
        Else
            panel1.Enabled = False
            panel2.Enabled = False
            flag1 = 0
            flag2 = 0
        End If
    End Sub
    ''' <summary>
    ''' Single-control form: Enabled follows Checked, and flag is 1 when checked, 0 when not.
    ''' </summary>
    Public Sub ToggleControlFlag(ByRef checkBox As CheckBox, ByRef target As Control, ByRef flag As Integer)
        If checkBox.Checked = True Then
            target.Enabled = True
            flag = 1
        Else
            target.Enabled = False
            flag = 0
        End If
    End Sub
    ''' <summary>
    ''' Same enable and flag rule as ToggleControlFlag.
    ''' </summary>
    Public Sub ToggleControlAndFlag(ByRef checkBox As CheckBox, ByRef target As Control, ByRef flag As Integer)
        If checkBox.Checked = True Then
            target.Enabled = True
            flag = 1
        Else
            target.Enabled = False
            flag = 0
        End If
    End Sub
    ''' <summary>
    ''' The control is enabled only while the box is unchecked, but flag still tracks Checked
    ''' directly (1 when checked), so flag and Enabled end up opposite.
    ''' </summary>
    Public Sub ToggleControlInverted(ByRef checkBox As CheckBox, ByRef target As Control, ByRef flag As Integer)
        If checkBox.Checked = False Then
            target.Enabled = True
            flag = 0
        Else
            target.Enabled = False
            flag = 1
        End If
    End Sub
    ''' <summary>
    ''' Checked disables the control and sets flag to 1; unchecked re-enables it and sets flag to 0,
    ''' so flag reports the check box, not the control.
    ''' </summary>
    Public Sub DisableControlWhenChecked(ByRef checkBox As CheckBox, ByRef target As Control, ByRef flag As Integer)
        If checkBox.Checked = True Then
            target.Enabled = False
            flag = 1
        Else
            target.Enabled = True
            flag = 0
        End If
    End Sub
    ''' <summary>
    ''' Two-control form of the disable-when-checked rule; both controls share one Enabled value,
    ''' opposite to flag.
    ''' </summary>
    Public Sub DisableTwoControlsWhenChecked(ByRef checkBox As CheckBox, ByRef control1 As Control, ByRef control2 As Control, ByRef flag As Integer)
        If checkBox.Checked = True Then
            control1.Enabled = False
            control2.Enabled = False
            flag = 1
        Else
            control1.Enabled = True
            control2.Enabled = True
            flag = 0
        End If
    End Sub
    ''' <summary>
    ''' Converts Checked to the 1/0 integer convention the other toggles use, without touching any
    ''' control.
    ''' </summary>
    Public Sub SetFlagFromCheckBox(ByRef checkBox As CheckBox, ByRef flag As Integer)
        If checkBox.Checked = True Then
            flag = 1
        Else
            flag = 0
        End If
    End Sub
    ''' <summary>
    ''' Enabled and both flags all follow Checked, so flag1 and flag2 are always equal afterwards.
    ''' </summary>
    Public Sub ToggleControlWithTwoFlags(ByRef checkBox As CheckBox, ByRef target As Control, ByRef flag1 As Integer, ByRef flag2 As Integer)
        If checkBox.Checked = True Then
            target.Enabled = True
            flag1 = 1
            flag2 = 1
        Else
            target.Enabled = False
            flag1 = 0
            flag2 = 0
        End If
    End Sub
    ''' <summary>
    ''' Fill and Style receive whatever Clone returns, cast back to their types, rather than the
    ''' fill and style arguments themselves; transparency is assigned unchanged with no range check.
    ''' </summary>
    Public Sub ApplyLineStyle(ByRef lineItem As LineStructure, ByRef fill As FillStructure, ByRef style As LineStyleStructure, ByVal transparency As Integer)
        lineItem.Fill = CType(fill.Clone(), FillStructure)
        lineItem.Style = CType(style.Clone, LineStyleStructure)
        lineItem.Transparency = transparency
    End Sub
    ''' <summary>
    ''' Sets up a drop-down grid of 70 buttons in 10 columns with 26-pixel buttons, then draws a 36
    ''' by 36 swatch for every colour of the current palette. ApplyDropDownStyle runs first, so the
    ''' size and text values set here are applied after it.
    ''' </summary>
    Public Sub ConfigureSplitButtonLayout(ByRef button As SplitButton)
        ApplyDropDownStyle(button)
        Dim basicFill, saturationFill, hueFill As FillStructure
        With button
            .DDWT.ButtonHeightInc = 7
            .DDWT.ButtonWidthInc = 7
            .DDWT.ButtonCount = 70
            .DDWT.ColumnCount = 10
            .DDWT.ButtonHeight = 26
            .DDWT.ButtonWidth = 26
            ' The three text settings are read from the string table by numeric id.
            .DDWT.CustomButtonText = StringTable.ReadString(571318)
            .DDWT.LabelLayoutString = StringTable.ReadString(571347)
            .DDWT.LabelTextString = StringTable.ReadString(571358)

            .DDWT.CustomButtonHeight = 26
            .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
            .DDWT.CustomButtonPadding.All = 0
        End With
        Dim imageWidth As Integer = 36
        Dim imageHeight As Integer = imageWidth
        ' Each swatch starts from a clone of the default palette's first BasicRowCounts entry,
        ' then gets BrushType 1 and a solid colour built from the current palette's integer ARGB
        ' value.
        For basicIndex As Integer = 1 To GlobalSettings.ColorPalette.MaxBasicIndex
            basicFill = CType(GlobalSettings.DefaultColorPalette.BasicRowCounts(1).Clone, FillStructure)
            basicFill.BrushType = 1
            basicFill.SolidColor = Color.FromArgb(GlobalSettings.ColorPalette.BasicRowCounts(basicIndex))
            RenderColorBarImage(0, imageWidth, imageHeight, Color.LightGray, basicFill, button.DDWT.B(basicIndex).Image)
        Next
        ' Saturation swatches follow the basic ones: entry s lands on button MaxBasicIndex + s, so
        ' with MaxBasicIndex 10, saturation entry 1 fills button 11.
        For saturationIndex As Integer = 1 To GlobalSettings.ColorPalette.MaxSaturationIndex
            saturationFill = CType(GlobalSettings.DefaultColorPalette.BasicRowCounts(1).Clone, FillStructure)
            saturationFill.BrushType = 1
            saturationFill.SolidColor = Color.FromArgb(GlobalSettings.ColorPalette.SaturationRowCounts(saturationIndex))
            RenderColorBarImage(0, imageWidth, imageHeight, Color.LightGray, saturationFill, _
                                button.DDWT.B(saturationIndex + GlobalSettings.ColorPalette.MaxBasicIndex).Image)
        Next
        ' Hue swatches follow both earlier groups; with MaxBasicIndex 10 and MaxSaturationIndex
        ' 20, hue entry 1 fills button 31.
        For hueIndex As Integer = 1 To GlobalSettings.ColorPalette.MaxHueIndex
            hueFill = CType(GlobalSettings.DefaultColorPalette.BasicRowCounts(1).Clone, FillStructure)
            hueFill.BrushType = 1
            hueFill.SolidColor = Color.FromArgb(GlobalSettings.ColorPalette.HueRowCounts(hueIndex))
            RenderColorBarImage(0, imageWidth, imageHeight, Color.LightGray, hueFill, _
                                button.DDWT.B(hueIndex + GlobalSettings.ColorPalette.MaxBasicIndex + GlobalSettings.ColorPalette.MaxSaturationIndex).Image)
        Next
    End Sub
    ''' <summary>
    ''' Draws a 1-pixel black line on a 26 by 24 bitmap at y = 11, from x = 1 to an end point chosen
    ''' by lineType, after ApplyLineCap has set the pen for that type. The bitmap is not disposed
    ''' here, so the caller owns it.
    ''' </summary>
    Public Sub CreateSeparatorIcon(ByVal lineType As Integer, ByRef result As Image)
        Dim linePen As New Pen(Color.Black)
        Dim picture As New Bitmap(26, 24)
        Dim canvas As Graphics = Graphics.FromImage(picture)
        linePen.Width = 1
        ApplyLineCap(1, lineType, linePen)
        canvas.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Dim lineEnd As Integer
        ' The end point depends on lineType. For example, 34 or 39 ends at x = 13 and 20 or 25
        ' ends at 19. The groups 16, 17, 21, 22 and 18, 19, 23, 24 both end at 20, and any other
        ' value ends at 16.
        Select Case lineType
            Case 33, 38
                lineEnd = 14
            Case 34, 39
                lineEnd = 13
            Case 35, 40
                lineEnd = 12
            Case 20, 25
                lineEnd = 19
            Case 18, 19, 23, 24
                lineEnd = 20
            Case 16, 17, 21, 22
                lineEnd = 20
            Case Else
                lineEnd = 16
        End Select
        canvas.DrawLine(linePen, 1, 11, lineEnd, 11)
        canvas.Dispose()
        linePen.Dispose()
        result = picture
    End Sub
    ''' <summary>
    ''' Scalable form of the separator icon. The bitmap is two pixels smaller than width and height,
    ''' so both must exceed 2 or the Bitmap constructor throws.
    ''' </summary>
    Public Sub CreateSizedSeparatorImage(ByVal lineType As Integer, ByVal isLarge As Boolean, ByVal width As Integer, ByVal height As Integer, ByRef result As Image)
        Dim linePen As New Pen(Color.Black)
        Dim picture As New Bitmap(width - 2, height - 2)
        Dim canvas As Graphics = Graphics.FromImage(picture)
        linePen.Width = 1
        ApplyLineCap(1, lineType, linePen)
        canvas.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        Dim startX, endX, lineY As Integer
        ' The small layout draws three pixels above the middle, starting at x = 5; the large one
        ' draws one pixel above, starting at x = 11, with a wider right margin. CInt rounds half
        ' to even, so a small image of height 23 gives 8.5, which becomes 8, while height 25 gives
        ' 9.5, which becomes 10.
        If isLarge = False Then
            lineY = CInt((height / 2) - 3)
            startX = 5
            endX = width - 6
        Else
            lineY = CInt((height / 2) - 1)
            startX = 11
            endX = width - 16
        End If
        Dim trim As Integer
        ' trim pulls the right end further in. Width 100, the small layout and lineType 33 draw
        ' from x = 5 to 100 - 6 - 6 = 88; unlisted types trim 4.
        Select Case lineType
            Case 33, 38
                trim = 6
            Case 34, 39
                trim = 7
            Case 35, 40
                trim = 8
            Case 20, 25
                trim = 1
            Case 18, 19, 23, 24
                trim = 0
            Case 16, 17, 21, 22
                trim = 0
            Case Else
                trim = 4
        End Select
        canvas.DrawLine(linePen, startX, lineY, endX - trim, lineY)
        canvas.Dispose()
        linePen.Dispose()
        result = picture
    End Sub
    ''' <summary>
    ''' mode 0 rebuilds the whole 110-button grid and all three colour groups from the default
    ''' palette. The later blocks run when MatchesAny accepts mode with 0 and 2, or with 0 and 1, so
    ''' other modes redraw swatches without resetting the layout or basic colours.
    ''' </summary>
    Public Sub ConfigureSplitButtonItems(ByVal mode As Integer, ByRef button As SplitButton)
        Dim imageWidth As Integer = 36
        Dim imageHeight As Integer = imageWidth
        If mode = 0 Then
            ApplyDropDownStyle(button)
            With button
                .DDWT.ButtonHeightInc = 7
                .DDWT.ButtonWidthInc = 7
                .DDWT.ButtonCount = 110
                .DDWT.ColumnCount = 10
                .DDWT.ButtonHeight = 0
                .DDWT.ButtonWidth = 0
                .DDWT.CustomButtonText = StringTable.ReadString(571437)
                .DDWT.LabelLayoutString = StringTable.ReadString(571466)
                .DDWT.LabelTextString = StringTable.ReadString(571483)

                .DDWT.CustomButtonHeight = 36
                .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
                .DDWT.CustomButtonPadding.All = 0
            End With
            ' Unlike ConfigureSplitButtonLayout, the default palette entries are passed straight
            ' to RenderColorBarImage instead of being cloned and recoloured.
            For basicIndex As Integer = 1 To GlobalSettings.DefaultColorPalette.MaxBasicIndex
                RenderColorBarImage(1, imageWidth, imageHeight, Color.LightGray, _
                                    GlobalSettings.DefaultColorPalette.BasicRowCounts(basicIndex), button.DDWT.B(basicIndex).Image)
            Next
        End If
        If MatchesAny(mode, 0, 2) Then
            ' Uses the same offset scheme as the layout routine: saturation buttons start right
            ' after the last basic button.
            For saturationIndex As Integer = 1 To GlobalSettings.DefaultColorPalette.MaxSaturationIndex
                RenderColorBarImage(1, imageWidth, imageHeight, Color.LightGray, _
                                    GlobalSettings.DefaultColorPalette.SaturationRowCounts(saturationIndex), _
                                    button.DDWT.B(GlobalSettings.DefaultColorPalette.MaxBasicIndex + saturationIndex).Image)
            Next
        End If
        If MatchesAny(mode, 0, 1) Then
            For hueIndex As Integer = 1 To GlobalSettings.DefaultColorPalette.MaxHueIndex
                RenderColorBarImage(1, imageWidth, imageHeight, Color.LightGray, _
                                    GlobalSettings.DefaultColorPalette.HueRowCounts(hueIndex), _
                                    button.DDWT.B(GlobalSettings.DefaultColorPalette.MaxBasicIndex + GlobalSettings.DefaultColorPalette.MaxSaturationIndex + hueIndex).Image)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Draws a 2-pixel line in the chosen dash pattern across the middle of a bitmap the size of
    ''' the button, from x = 15 to 30 pixels short of the right edge, and assigns it as the button
    ''' image. The Graphics is disposed before the assignment and the pen after it.
    ''' </summary>
    Public Sub DrawSplitButtonArrow(ByVal dashStyle As Integer, ByRef button As SplitButton)
        Dim midY As Single
        midY = CSng(button.Height / 2)
        Dim linePen As New Pen(Color.Black)
        linePen.Width = 2
        ApplyDashPattern(dashStyle, linePen)
        Dim picture As New Bitmap(button.Width, button.Height)
        Dim canvas As Graphics = Graphics.FromImage(picture)
        canvas.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        ' For a button 100 wide and 24 high, this draws a line from (15, 12) to (70, 12).
        canvas.DrawLine(linePen, 15, midY, button.Width - 30, midY)
        canvas.Dispose()
        button.Image = picture
        linePen.Dispose()
    End Sub
    ''' <summary>
    ''' Same drawing as the split-button version, but the line stops 20 pixels from the right edge;
    ''' a button 100 wide gets a line from x = 15 to 80.
    ''' </summary>
    Public Sub DrawDropDownArrow(ByVal dashStyle As Integer, ByRef button As DropDownButton)
        Dim midY As Single
        midY = CSng(button.Height / 2)
        Dim linePen As New Pen(Color.Black)
        linePen.Width = 2
        ApplyDashPattern(dashStyle, linePen)
        Dim picture As New Bitmap(button.Width, button.Height)
        Dim canvas As Graphics = Graphics.FromImage(picture)
        canvas.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        canvas.DrawLine(linePen, 15, midY, button.Width - 20, midY)
        canvas.Dispose()
        button.Image = picture
        linePen.Dispose()
    End Sub
    ''' <summary>
    ''' Fixed-size 150 by 22 dash-style preview: a 2-pixel line from (10, 10) to (140, 10), returned
    ''' to the caller, who owns the bitmap.
    ''' </summary>
    Public Sub DrawArrowImage(ByVal dashStyle As Integer, ByRef result As Image)
        Dim linePen As New Pen(Color.Black)
        linePen.Width = 2
        ApplyDashPattern(dashStyle, linePen)
        Dim picture As New Bitmap(150, 22)
        Dim canvas As Graphics = Graphics.FromImage(picture)
        canvas.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        canvas.DrawLine(linePen, 10, 10, 140, 10)
        canvas.Dispose()
        result = picture
        linePen.Dispose()
    End Sub
End Module
End Namespace
