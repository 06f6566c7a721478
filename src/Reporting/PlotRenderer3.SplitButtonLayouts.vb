' Builds the small preview bitmaps and drop-down button grids that the plot legend and formatting
' controls show. DrawTickmarkLine and RenderLegendImage each draw into a bitmap through a Graphics
' that is disposed before the image is used. The Configure, Populate and Apply routines fill a
' RenlevoControls window's sizes and label strings, then render one image per palette, gradient or
' line entry into its B array. Slots are laid out in a fixed order: base or primary entries first,
' then saturation rows, then hue rows.
Namespace Reporting
Partial Module PlotRenderer3
    ''' <summary>
    ''' Draws one tickmark, centred in TickBMP: vertical when LOCSize is 1, horizontal otherwise. A
    ''' temporary one-group line structure copies the caller's current group number, and its fill
    ''' comes from the axis group or the tickmark itself, as FillSource selects. The caller's
    ''' LineGroups and Tickmark are only read.
    ''' </summary>
    Public Sub DrawTickmarkLine(ByVal LOCSize As Integer, ByVal SmallSize As Integer, ByVal LargeSize As Integer, ByRef LineGroups As LegendStructures.LineGroupsStructure, ByRef Tickmark As LegendStructures.TickmarkStructure, ByRef TickBMP As System.Drawing.Bitmap)
        Dim P0 As New Pen(Color.Black)
        Dim L2 As LegendStructures.LineGroupsStructure
        Dim Lp2 As LegendStructures.LinePointsStructure
        Dim PKP As New Pen(Color.Black)
        L2 = New LegendStructures.LineGroupsStructure
        Lp2 = New LegendStructures.LinePointsStructure
        Call L2.Configure(ZENDEZO.Enums._ObjectNumType.One, ZENDEZO.Enums._LineDirection.Vertical, 1, Color.Black)
        L2.Grp = LineGroups.Grp
        If Tickmark.FillSource = ZENDEZO.Enums._ObjectFormatSource.Axis Then
            ' The fill is cloned, so later changes to L2 do not reach the axis group's fill
            ' object.
            L2.Group(L2.Grp).Fill = LineGroups.Group(LineGroups.Grp).Fill.Clone
            L2.Group(L2.Grp).Transparency = LineGroups.Group(LineGroups.Grp).Transparency
        Else
            L2.Group(L2.Grp).Fill = Tickmark.TickFill.Clone
        End If
        P0.Width = LineGroups.Group(LineGroups.Grp).Style.Width
        PKP.Width = Tickmark.Width
        Dim g3 As Graphics
        ' The graphics object wraps the caller's bitmap, so the line is drawn straight into
        ' TickBMP.
        g3 = Graphics.FromImage(TickBMP)
        Using g3
            If LOCSize = 1 Then
                L2.DisplayOrientation = ZENDEZO.Enums._LineDirection.Vertical
                L2.Group(L2.Grp).Style.Width = Tickmark.Width
                ' The line is placed one pixel left of centre and centred vertically on its
                ' length. For example, SmallSize 20, LargeSize 40 and Length 10 give X = 9 and a
                ' span from Y 15 to Y 25.
                Lp2.X1 = SmallSize / 2 - 1
                Lp2.Y1 = LargeSize / 2 - (Tickmark.Length / 2)
                Lp2.X2 = Lp2.X1
                Lp2.Y2 = Lp2.Y1 + Tickmark.Length
                ' The bounding fields repeat the endpoints, so the box handed to RenderLineGroup
                ' is exactly the line itself.
                Lp2.BX1 = Lp2.X1
                Lp2.BX2 = Lp2.X2
                Lp2.BY1 = Lp2.Y1
                Lp2.BY2 = Lp2.Y2
                ' RenderLineGroup is called before DrawLine, so the line is drawn with PKP as it
                ' stands after that call has seen the group and the points.
                Call RenderLineGroup(L2.DisplayOrientation, L2, Lp2, PKP)
                g3.DrawLine(PKP, Lp2.X1, Lp2.Y1, Lp2.X2, Lp2.Y2)
            Else
                L2.DisplayOrientation = ZENDEZO.Enums._LineDirection.Horizontal
                L2.Group(L2.Grp).Style.Width = Tickmark.Width
                ' This is the same centring turned sideways. With SmallSize 20, LargeSize 40 and
                ' Length 10, the line runs from X 5 to X 15 at Y 19.
                Lp2.X1 = SmallSize / 2 - (Tickmark.Length / 2)
                Lp2.Y1 = LargeSize / 2 - 1
                Lp2.X2 = Lp2.X1 + Tickmark.Length
                Lp2.Y2 = Lp2.Y1
                Lp2.BX1 = Lp2.X1
                Lp2.BX2 = Lp2.X2
                Lp2.BY1 = Lp2.Y1
                Lp2.BY2 = Lp2.Y2
                Call RenderLineGroup(L2.DisplayOrientation, L2, Lp2, PKP)
                g3.DrawLine(PKP, Lp2.X1, Lp2.Y1, Lp2.X2, Lp2.Y2)
            End If
        End Using
        P0.Dispose()
        PKP.Dispose()
    End Sub
    ''' <summary>
    ''' Renders a legend preview into SmallPic: a vertical stroke and a horizontal stroke meeting at
    ''' a corner, then a diagonal inside them, each styled through GeometryMath.ApplyLineStyle. The
    ''' new bitmap replaces the picture box image.
    ''' </summary>
    Public Sub RenderLegendImage(ByRef SmallPic As System.Windows.Forms.PictureBox, ByVal LineGroups As LegendStructures.LineGroupsStructure, ByRef SymbolGroups As LegendStructures.SymbolGroupsStructure)
        Dim KIP As Bitmap
        Dim ImageWidth As Single
        Dim ImageHeight As Single
        Dim Margin As Single
        Dim RoundedMargin As Integer
        Dim LP As LegendStructures.LinePointsStructure
        ' The starting pen width comes from group 0's style width passed through
        ' SpecialFunctions.Add. Group 0 is used here, not the current group.
        Dim PS As New Pen(Color.Black, SpecialFunctions.Add(LineGroups.Group(0).Style.Width, 1))
        ' Two pixels are taken off each dimension. The margin is one sixth of the remaining width,
        ' and the same margin is used vertically.
        ImageWidth = SmallPic.Width - 2
        ImageHeight = SmallPic.Height - 2
        Margin = ImageWidth / 6
        RoundedMargin = ImageWidth / 6
        KIP = New Bitmap(CInt(ImageWidth), CInt(ImageHeight))
        Dim g3 As Graphics
        g3 = Graphics.FromImage(KIP)
        Using g3
            g3.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            Dim KC As Integer
            Const KA As Integer = 15
            Dim L As Single
            Dim R As Single
            Dim T As Single
            Dim B As Single
            L = Margin
            R = ImageWidth - Margin
            ' T gets the larger Y value, so in screen coordinates it is the lower edge. For a
            ' 62x62 box: ImageWidth 60, margin 10, L 10, R 50, T 50, B 10.
            T = ImageHeight - Margin
            B = Margin
            ' The bounds cover the whole bitmap for all three strokes. Only the endpoints change
            ' between calls.
            LP.BX1 = 0
            LP.BY1 = 0
            LP.BX2 = ImageWidth
            LP.BY2 = ImageHeight
            LP.X1 = L
            LP.X2 = L
            LP.Y1 = T
            LP.Y2 = B
            Call GeometryMath.ApplyLineStyle(ZENDEZO.Enums._LineDirection.Vertical, LineGroups, LP, PS, SymbolGroups)
            g3.DrawLine(PS, L, T, L, B)
            LP.X1 = L
            LP.X2 = R
            LP.Y1 = T
            LP.Y2 = T
            Call GeometryMath.ApplyLineStyle(ZENDEZO.Enums._LineDirection.Horizontal, LineGroups, LP, PS, SymbolGroups)
            g3.DrawLine(PS, L, T, R, T)
            ' All four edges move inward by the constant 15. In the 62x62 example the diagonal
            ' runs from (25,35) to (35,25). When the width is below about 45, L passes R, and the
            ' diagonal reverses direction instead of vanishing.
            KC = KA
            L = L + KC
            R = R - KC
            T = T - KC
            B = B + KC
            LP.X1 = L
            LP.X2 = R
            LP.Y1 = T
            LP.Y2 = B
            Call GeometryMath.ApplyLineStyle(ZENDEZO.Enums._LineDirection.Diagonal, LineGroups, LP, PS, SymbolGroups)
            g3.DrawLine(PS, L, T, R, B)
        End Using
        ' The image is assigned after the Using block, so the graphics object is already disposed.
        ' The bitmap itself is kept by the picture box and is not disposed here.
        SmallPic.Image = KIP
        PS.Dispose()
    End Sub
    Public Sub DrawSymbolPoint(ByRef SymbolCenterPoint As System.Drawing.Point, ByRef SymbolTemplate As LegendStructures.SymbolStructure, ByRef ImageGraphic As Graphics)
    End Sub
    ''' <summary>
    ''' Sets up a 70-button, 10-column colour grid and renders each colour from
    ''' GlobalSettings.ColorPalette into the window's existing B array. B is not resized here, so it
    ''' must already reach the last hue slot.
    ''' </summary>
    Public Sub ConfigureSplitButton(ByRef DD As RenlevoControls.SplitButton)
        ApplyDropDownStyle(DD)
        Dim ButtonWidth As Integer
        Dim ButtonHeight As Integer
        With DD
            .DDWT.ButtonHeightInc = 7
            .DDWT.ButtonWidthInc = 7
            .DDWT.ButtonCount = 70
            .DDWT.ColumnCount = 10
            .DDWT.ButtonHeight = 26
            .DDWT.ButtonWidth = 26
            .DDWT.CustomButtonText = StringTable.ReadString(571318)
            .DDWT.LabelLayoutString = StringTable.ReadString(571347)
            .DDWT.LabelTextString = StringTable.ReadString(571358)
            .DDWT.CustomButtonHeight = 26
            .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
            .DDWT.CustomButtonPadding.All = 0
            ButtonWidth = 25
            ButtonHeight = ButtonWidth
            Dim K As Integer
            Dim F2 As LegendStructures.FillStructure
            For K = 1 To GlobalSettings.ColorPalette.BaseCount
                ' Each fill starts as a clone of the default palette's first base colour, so other
                ' fill properties come from that template. Only the colour and brush type are then
                ' overwritten.
                F2 = GlobalSettings.DefaultColorPalette.BaseColors(1).Clone
                F2.SolidColor = Color.FromArgb(GlobalSettings.ColorPalette.BaseColors(K))
                F2.BrushType = ZENDEZO.Enums._BrushTypes.Solid
                RenderColorBarImage(0, ButtonWidth, ButtonHeight, Color.LightGray, F2, .DDWT.B(K).Image)
            Next K
            For K = 1 To GlobalSettings.ColorPalette.MaxSaturationIndex
                F2 = GlobalSettings.DefaultColorPalette.BaseColors(1).Clone
                F2.SolidColor = Color.FromArgb(GlobalSettings.ColorPalette.SaturationRowCounts(K))
                F2.BrushType = ZENDEZO.Enums._BrushTypes.Solid
                ' Saturation swatches follow directly after the base colours. With BaseCount 10, K
                ' = 1 lands in B(11).
                RenderColorBarImage(0, ButtonWidth, ButtonHeight, Color.LightGray, F2, .DDWT.B(K + GlobalSettings.ColorPalette.BaseCount).Image)
            Next K
            For K = 1 To GlobalSettings.ColorPalette.MaxHueIndex
                F2 = GlobalSettings.DefaultColorPalette.BaseColors(1).Clone
                F2.SolidColor = Color.FromArgb(GlobalSettings.ColorPalette.HueRowCounts(K))
                F2.BrushType = ZENDEZO.Enums._BrushTypes.Solid
                ' Hue swatches follow the saturation rows. With BaseCount 10 and
                ' MaxSaturationIndex 30, K = 1 lands in B(41).
                RenderColorBarImage(0, ButtonWidth, ButtonHeight, Color.LightGray, F2, .DDWT.B(K + GlobalSettings.ColorPalette.BaseCount + GlobalSettings.ColorPalette.MaxSaturationIndex).Image)
            Next K
        End With
    End Sub
    ''' <summary>
    ''' Sets up a 41-button, 5-column grid of separator images, each sized to the 30x24 buttons.
    ''' </summary>
    Public Sub ConfigureDropDownButton(ByRef DD As RenlevoControls.DropDownButton)
        With DD
            Dim I As Integer
            .ButtonCount = 41
            .ColumnCount = 5
            .ButtonHeight = 24
            .ButtonWidth = 30
            .ButtonLayoutString = StringTable.ReadString(571586)
            .SeparatorHeight = 0
            .BorderWidth = 1
            .CustomButtonShow = False
            For I = 0 To 40
                Call CreateSizedSeparatorImage(I, Nothing, DD.ButtonWidth, DD.ButtonHeight, .DDWT.B(I + 1).Image)
            Next I
        End With
    End Sub
    ''' <summary>
    ''' Fills a 110-button colour window from GlobalSettings.DefaultColorPalette. The palette fills
    ''' are passed as they are, and the first argument to RenderColorBarImage is 1 rather than the 0
    ''' used elsewhere.
    ''' </summary>
    Public Sub PopulateSplitButtonImages(ByRef DD As RenlevoControls.SplitButton)
        Dim KA As Integer = 25
        Dim KB As Integer = KA
        Call ApplyDropDownStyle(DD)
        With DD
            .DDWT.ButtonHeightInc = 7
            .DDWT.ButtonWidthInc = 7
            .DDWT.ButtonCount = 110
            .DDWT.ColumnCount = 10
            .DDWT.ButtonHeight = 26
            .DDWT.ButtonWidth = 26
            .DDWT.CustomButtonText = StringTable.ReadString(571437)
            .DDWT.LabelLayoutString = StringTable.ReadString(571466)
            .DDWT.LabelTextString = StringTable.ReadString(571483)
            .DDWT.CustomButtonHeight = 26
            .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
            .DDWT.CustomButtonPadding.All = 0
            ' ReDim resizes B to indices 0 through 110, which replaces its contents. Slot 0 stays
            ' empty because every loop starts at 1.
            ReDim .DDWT.B(.DDWT.ButtonCount)
            Dim I As Integer
            For I = 1 To GlobalSettings.DefaultColorPalette.BaseCount
                RenderColorBarImage(1, KA, KB, Color.LightGray, GlobalSettings.DefaultColorPalette.BaseColors(I), .DDWT.B(I).Image)
            Next I
            For I = 1 To GlobalSettings.DefaultColorPalette.MaxSaturationIndex
                RenderColorBarImage(1, KA, KB, Color.LightGray, GlobalSettings.DefaultColorPalette.SaturationRowCounts(I), .DDWT.B(I + GlobalSettings.DefaultColorPalette.BaseCount).Image)
            Next I
            For I = 1 To GlobalSettings.DefaultColorPalette.MaxHueIndex
                RenderColorBarImage(1, KA, KB, Color.LightGray, GlobalSettings.DefaultColorPalette.HueRowCounts(I), .DDWT.B(I + GlobalSettings.DefaultColorPalette.BaseCount + GlobalSettings.DefaultColorPalette.MaxSaturationIndex).Image)
            Next I
        End With
    End Sub
    ''' <summary>
    ''' Applies the same settings, palette and slot layout as PopulateSplitButtonImages, but to a
    ''' DropDownButton's window.
    ''' </summary>
    Public Sub PopulateDropDownButtonImages(ByRef DD As RenlevoControls.DropDownButton)
        Dim KA As Integer = 25
        Dim KB As Integer = KA
        Call ApplyDropDownStyle(DD)
        With DD
            .DDWT.ButtonHeightInc = 7
            .DDWT.ButtonWidthInc = 7
            .DDWT.ButtonCount = 110
            .DDWT.ColumnCount = 10
            .DDWT.ButtonHeight = 26
            .DDWT.ButtonWidth = 26
            .DDWT.CustomButtonText = StringTable.ReadString(571437)
            .DDWT.LabelLayoutString = StringTable.ReadString(571466)
            .DDWT.LabelTextString = StringTable.ReadString(571483)
            .DDWT.CustomButtonHeight = 26
            .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
            .DDWT.CustomButtonPadding.All = 0
            ' Resizing to ButtonCount gives 111 slots (0 to 110). The loops fill from 1 onward, in
            ' base, saturation, hue order.
            ReDim .DDWT.B(.DDWT.ButtonCount)
            Dim I As Integer
            For I = 1 To GlobalSettings.DefaultColorPalette.BaseCount
                RenderColorBarImage(1, KA, KB, Color.LightGray, GlobalSettings.DefaultColorPalette.BaseColors(I), .DDWT.B(I).Image)
            Next I
            For I = 1 To GlobalSettings.DefaultColorPalette.MaxSaturationIndex
                RenderColorBarImage(1, KA, KB, Color.LightGray, GlobalSettings.DefaultColorPalette.SaturationRowCounts(I), .DDWT.B(I + GlobalSettings.DefaultColorPalette.BaseCount).Image)
            Next I
            For I = 1 To GlobalSettings.DefaultColorPalette.MaxHueIndex
                RenderColorBarImage(1, KA, KB, Color.LightGray, GlobalSettings.DefaultColorPalette.HueRowCounts(I), .DDWT.B(I + GlobalSettings.DefaultColorPalette.BaseCount + GlobalSettings.DefaultColorPalette.MaxSaturationIndex).Image)
            Next I
        End With
    End Sub
    ''' <summary>
    ''' Style is applied before the window is filled, and preset 1 selects the primary gradients for
    ''' the base slots.
    ''' </summary>
    Public Sub ApplyCompactDropDownLayout(ByRef DD As RenlevoControls.DropDownButton)
        Call ApplyDropDownStyle(DD)
        Call ApplyButtonLayoutPreset(1, DD.DDWT)
    End Sub
    ''' <summary>
    ''' Preset 2 selects the secondary gradients for the base slots of a split button.
    ''' </summary>
    Public Sub ApplyWideSplitLayout(ByRef DD As RenlevoControls.SplitButton)
        Call ApplyDropDownStyle(DD)
        Call ApplyButtonLayoutPreset(2, DD.DDWT)
    End Sub
    ''' <summary>
    ''' Preset 2 is the same secondary-gradient layout used for the split button, applied here to a
    ''' drop-down button.
    ''' </summary>
    Public Sub ApplyWideDropDownLayout(ByRef DD As RenlevoControls.DropDownButton)
        Call ApplyDropDownStyle(DD)
        Call ApplyButtonLayoutPreset(2, DD.DDWT)
    End Sub
    ''' <summary>
    ''' Fills a 70-button gradient window. Each gradient entry goes through NumberParser2.ParseFill
    ''' before RenderColorBarImage turns it into a 25x25 image. B is not resized, so it must already
    ''' hold every slot written below.
    ''' </summary>
    Public Sub ApplyButtonLayoutPreset(ByVal WindowNumber As Integer, ByRef DD As RenlevoControls.DDWindowType)
        With DD
            .ButtonHeightInc = 7
            .ButtonWidthInc = 7
            .ButtonCount = 70
            .ColumnCount = 10
            .ButtonHeight = 26
            .ButtonWidth = 26
            .LabelLayoutString = StringTable.ReadString(571347)
            .LabelTextString = StringTable.ReadString(571605)
            .CustomButtonHeight = 26
            .CustomButtonImageAlign = ContentAlignment.MiddleLeft
            .CustomButtonPadding.All = 0
            Dim ButtonWidth As Integer
            Dim ButtonHeight As Integer
            ButtonWidth = 25
            ButtonHeight = ButtonWidth
            Dim I As Integer
            ' Only WindowNumber 1 or 2 fills the base slots. Any other value leaves B(1) to
            ' B(BaseCount) as they were, but the saturation and hue rows below are still rendered.
            Select Case WindowNumber
                Case 1
                    For I = 1 To GlobalSettings.GradientList.BaseCount
                        RenderColorBarImage(0, ButtonWidth, ButtonHeight, Color.LightGray, NumberParser2.ParseFill(GlobalSettings.GradientList.PrimaryGradients(I)), .B(I).Image)
                    Next I
                Case 2
                    For I = 1 To GlobalSettings.GradientList.BaseCount
                        RenderColorBarImage(0, ButtonWidth, ButtonHeight, Color.LightGray, NumberParser2.ParseFill(GlobalSettings.GradientList.SecondaryGradients(I)), .B(I).Image)
                    Next I
            End Select
            For I = 1 To GlobalSettings.GradientList.MaxSaturationIndex
                ' Saturation and hue slots are offset by the gradient BaseCount whichever preset
                ' was chosen, so they never overwrite the base slots.
                RenderColorBarImage(0, ButtonWidth, ButtonHeight, Color.LightGray, NumberParser2.ParseFill(GlobalSettings.GradientList.SaturationRowCounts(I)), .B(I + GlobalSettings.GradientList.BaseCount).Image)
            Next I
            For I = 1 To GlobalSettings.GradientList.MaxHueIndex
                RenderColorBarImage(0, ButtonWidth, ButtonHeight, Color.LightGray, NumberParser2.ParseFill(GlobalSettings.GradientList.HueRowCounts(I)), .B(I + GlobalSettings.GradientList.BaseCount + GlobalSettings.GradientList.MaxSaturationIndex).Image)
            Next I
        End With
    End Sub
    ''' <summary>
    ''' Fills a line-style window for one BoxStyle. Styles 0 and 3 reset the window and draw primary
    ''' lines, and style 0 keeps the custom button while 3 hides it. The later blocks add saturation
    ''' and hue rows under their own MatchesAny checks with 1 and 2.
    ''' </summary>
    Public Sub ConfigureSplitButtonVariant(ByVal BoxStyle As Integer, ByRef DD As RenlevoControls.SplitButton)
        Dim ButtonHeight As Integer
        Dim ButtonWidth As Integer
        Dim LineWidth As Integer
        ' These 14 and 60 values size the rendered line bitmaps, while the window's buttons are
        ' set separately to 61x15 (15 * 4 + 1).
        ButtonWidth = 14
        ButtonHeight = 60
        LineWidth = 2
        Dim I As Integer
        If BoxStyle = 0 Or BoxStyle = 3 Then
            Call ApplyDropDownStyle(DD)
            With DD
                .DDWT.ButtonHeightInc = 7
                .DDWT.ButtonWidthInc = 7
                .DDWT.ButtonCount = 160
                .DDWT.ColumnCount = 10
                .DDWT.ButtonHeight = 15
                .DDWT.ButtonWidth = 15 * 4 + 1
                If BoxStyle = 0 Then
                    .DDWT.CustomButtonText = StringTable.ReadString(571704)
                    .DDWT.CustomButtonHeight = 26
                    .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
                    .DDWT.CustomButtonPadding.All = 0
                Else
                    .DDWT.CustomButtonShow = False
                End If
                .DDWT.LabelLayoutString = StringTable.ReadString(571733)
                .DDWT.LabelTextString = StringTable.ReadString(571762)
                ' The array is resized only for styles 0 and 3. Any other style writes into
                ' whatever array an earlier call left.
                ReDim .DDWT.B(.DDWT.ButtonCount)
            End With
            For I = 1 To GlobalSettings.XAxisOptions.PrimaryCount
                RenderLineBitmap(ButtonWidth, ButtonHeight, LineWidth, Color.LightGray, 1, GlobalSettings.XAxisOptions.PrimaryLines(I), DD.DDWT.B(I).Image)
            Next I
        End If
        If MatchesAny(BoxStyle, 0, 3, 2) Then
            For I = 1 To GlobalSettings.XAxisOptions.MaxSaturationIndex
                ' Saturation slots start after PrimaryCount even when primary lines are skipped,
                ' so each row keeps the same slot across styles.
                RenderLineBitmap(ButtonWidth, ButtonHeight, LineWidth, Color.LightGray, 1, GlobalSettings.XAxisOptions.SaturationRowCounts(I), DD.DDWT.B(I + GlobalSettings.XAxisOptions.PrimaryCount).Image)
            Next I
        End If
        If MatchesAny(BoxStyle, 0, 3, 1) Then
            For I = 1 To GlobalSettings.XAxisOptions.MaxHueIndex
                ' Hue slots sit after both the primary and the saturation counts. With
                ' PrimaryCount 20 and MaxSaturationIndex 40, I = 1 lands in B(61).
                RenderLineBitmap(ButtonWidth, ButtonHeight, LineWidth, Color.LightGray, 1, GlobalSettings.XAxisOptions.HueRowCounts(I), DD.DDWT.B(I + GlobalSettings.XAxisOptions.PrimaryCount + GlobalSettings.XAxisOptions.MaxSaturationIndex).Image)
            Next I
        End If
    End Sub

End Module
End Namespace
