' Fills the drop-down panels of SplitButton and DropDownButton controls with grid settings and
' per-entry preview images taken from GlobalSettings. Most routines follow one order: call
' ApplyDropDownStyle, set counts, columns, sizes, label strings and the custom button through
' DDWT, ReDim B from the new ButtonCount, then draw one image per entry with RenderLineBitmap,
' DrawArrowImage, CreateArrowPreview, DrawSymbolImage or DrawClonedSymbol. ApplyStandardLayout,
' LoadExtendedButtons and LoadBasicButtons each come as a pair, one per control type, with
' matching steps. An integer mode picks the entry count, label set and custom button visibility,
' and MatchesAny tests mode against a few values.
Namespace Reporting
Partial Module PlotRenderer3


#Region "DD"



    ''' <summary>
    ''' Configures a SplitButton panel for Y-axis primary items. Modes 0 and 3 get 130 entries with
    ''' one label set, and any other mode gets 90 entries with another. The custom button shows only
    ''' for modes 0 and 4. Entry i draws YAxisOptions.PrimaryItems(i), so that list must reach
    ''' ButtonCount entries.
    ''' </summary>
    Public Sub ApplyStandardLayout(ByVal mode As Integer, ByRef button As RenlevoControls.SplitButton)

        Const imageHeight As Integer = 14, imageWidth As Integer = 60, imageMargin As Integer = 2

        ' Style is applied first, so any of these DDWT fields that ApplyDropDownStyle also sets
        ' are overwritten by the values below.
        ApplyDropDownStyle(button)

        With button

            If mode = 0 Or mode = 3 Then

                .DDWT.ButtonCount = 130
                ' Both strings hold the same number of space-separated values: 13 here and 11 in
                ' the other branch.
                .DDWT.LabelLayoutString = "0.30 0.35 0.43 0.4512 0.475 0.50 0.525 0.5488 0.57 0.65 0.70 0.75 0.80"
                .DDWT.LabelTextString = "3 5 10 15 20 25 30 35 40 50 60 70 80"

            Else

                .DDWT.ButtonCount = 90
                .DDWT.LabelLayoutString = "0.08 0.16 0.25 0.33 0.42 0.50 0.58 0.67 0.75 0.83 1.00"
                .DDWT.LabelTextString = "1 2 3 4 5 6 7 8 9 10 20"

            End If

            .DDWT.ButtonHeightInc = 7
            .DDWT.ButtonWidthInc = 7
            .DDWT.ColumnCount = 10
            .DDWT.ButtonHeight = 15
            .DDWT.ButtonWidth = 61

            'custom button
            If mode = 0 Or mode = 4 Then
                .DDWT.CustomButtonText = "Add Item"
                .DDWT.CustomButtonHeight = 26
                .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
                .DDWT.CustomButtonPadding.All = 0
            Else
                ' Any mode other than 0 and 4 hides the custom button. Mode 3, for example, gets
                ' 130 entries but no custom button.
                .DDWT.CustomButtonShow = False
            End If

            ' ReDim without Preserve discards earlier contents and gives B indices 0 through
            ' ButtonCount. The loop fills 1 through ButtonCount, so index 0 gets no image.
            ReDim .DDWT.B(.DDWT.ButtonCount)

            Dim index As Integer

            For index = 1 To button.DDWT.ButtonCount

                ' Passes the height, width and margin constants with Color.LightGray and 1,
                ' drawing the matching YAxisOptions entry into the Image of the same index.
                RenderLineBitmap(imageHeight, imageWidth, imageMargin, Color.LightGray, 1, GlobalSettings.YAxisOptions.PrimaryItems(index), .DDWT.B(index).Image)

            Next

        End With


    End Sub

    ''' <summary>
    ''' Builds an X-axis panel from three consecutive ranges of B: primary items, then secondary
    ''' lines, then tertiary lines. Modes 0 and 3 do the full setup and draw all three ranges. Mode
    ''' 2 redraws only the secondary range and mode 1 only the tertiary range, writing into entries
    ''' already on the button.
    ''' </summary>
    Public Sub SetupDropDownLayout(ByVal mode As Integer, ByRef button As RenlevoControls.DropDownButton)

        Const imageHeight As Integer = 14, imageWidth As Integer = 60, imageMargin As Integer = 2
        Dim primaryIndex As Integer, secondaryIndex As Integer, tertiaryIndex As Integer

        ' Only modes 0 and 3 restyle, resize and ReDim. Other modes keep the button's current B
        ' and its layout settings.
        If mode = 0 Or mode = 3 Then

            ApplyDropDownStyle(button)

            With button

                .DDWT.ButtonHeightInc = 7
                .DDWT.ButtonWidthInc = 7
                .DDWT.ButtonCount = 160
                .DDWT.ColumnCount = 10
                .DDWT.ButtonHeight = 16
                .DDWT.ButtonWidth = 61

                'custom button
                If mode = 0 Then
                    .DDWT.CustomButtonText = "Add Item"
                    .DDWT.CustomButtonHeight = 26
                    .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
                    .DDWT.CustomButtonPadding.All = 0
                Else
                    .DDWT.CustomButtonShow = False
                End If

                .DDWT.LabelLayoutString = "0.30 0.45 0.53 0.6125 0.775 0.8875 1.00 1.05 1.1125 1.225"
                .DDWT.LabelTextString = "3 6 8 10 15 20 25 30 35 40"

                ' ButtonCount is fixed at 160, so PrimaryCount + SecondaryCount + TertiaryCount
                ' must not exceed 160 for the later loops to stay within B.
                ReDim .DDWT.B(.DDWT.ButtonCount)

                For primaryIndex = 1 To GlobalSettings.XAxisOptions.PrimaryCount

                    RenderLineBitmap(imageHeight, imageWidth, imageMargin, Color.LightGray, 1, GlobalSettings.XAxisOptions.PrimaryItems(primaryIndex), .DDWT.B(primaryIndex).Image)

                Next

            End With
        End If

        If MatchesAny(mode, 0, 3, 2) Then

            For secondaryIndex = 1 To GlobalSettings.XAxisOptions.SecondaryCount

                RenderLineBitmap(imageHeight, imageWidth, imageMargin, Color.LightGray, 1, GlobalSettings.XAxisOptions.SecondaryLines(secondaryIndex), button.DDWT.B(GlobalSettings.XAxisOptions.PrimaryCount + secondaryIndex).Image)

            Next

        End If

        If MatchesAny(mode, 0, 3, 1) Then

            For tertiaryIndex = 1 To GlobalSettings.XAxisOptions.TertiaryCount

                RenderLineBitmap(imageHeight, imageWidth, imageMargin, Color.LightGray, 1, GlobalSettings.XAxisOptions.TertiaryLines(tertiaryIndex), button.DDWT.B(GlobalSettings.XAxisOptions.PrimaryCount + GlobalSettings.XAxisOptions.SecondaryCount + tertiaryIndex).Image)

            Next

        End If

    End Sub

    ''' <summary>
    ''' DropDownButton counterpart of the SplitButton ApplyStandardLayout with the same mode rules.
    ''' The only differing setting is ButtonHeight, 16 here against 15 there.
    ''' </summary>
    Public Sub ApplyStandardLayout(ByVal mode As Integer, ByRef button As RenlevoControls.DropDownButton)

        Const imageHeight As Integer = 14, imageWidth As Integer = 60, imageMargin As Integer = 2

        ApplyDropDownStyle(button)

        With button

            If mode = 0 Or mode = 3 Then

                .DDWT.ButtonCount = 130
                .DDWT.LabelLayoutString = "0.30 0.35 0.43 0.4512 0.475 0.50 0.525 0.5488 0.57 0.65 0.70 0.75 0.80"
                .DDWT.LabelTextString = "3 5 10 15 20 25 30 35 40 50 60 70 80"

            Else

                .DDWT.ButtonCount = 90
                .DDWT.LabelLayoutString = "0.08 0.16 0.25 0.33 0.42 0.50 0.58 0.67 0.75 0.83 1.00"
                .DDWT.LabelTextString = "1 2 3 4 5 6 7 8 9 10 20"

            End If


            .DDWT.ButtonHeightInc = 7
            .DDWT.ButtonWidthInc = 7
            .DDWT.ColumnCount = 10
            .DDWT.ButtonHeight = 16
            .DDWT.ButtonWidth = 61

            'custom button
            If mode = 0 Or mode = 4 Then
                .DDWT.CustomButtonText = "Add Item"
                .DDWT.CustomButtonHeight = 26
                .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
                .DDWT.CustomButtonPadding.All = 0
            Else
                .DDWT.CustomButtonShow = False
            End If

            ReDim .DDWT.B(.DDWT.ButtonCount)

            Dim index As Integer

            For index = 1 To button.DDWT.ButtonCount

                RenderLineBitmap(imageHeight, imageWidth, imageMargin, Color.LightGray, 1, GlobalSettings.YAxisOptions.PrimaryItems(index), .DDWT.B(index).Image)

            Next

        End With


    End Sub

    ''' <summary>
    ''' Sizes a five-column panel of 150 by 22 buttons to DefaultSeriesOptions.ItemCount and draws
    ''' arrow image i into entry i. These properties are set on the button itself rather than
    ''' through DDWT. B is not resized here, so entries 1 through ItemCount must already exist.
    ''' </summary>
    Public Sub InitializeDropDownImages(ByRef button As RenlevoControls.DropDownButton)

        Dim index As Integer

        With button

            .ButtonCount = GlobalSettings.DefaultSeriesOptions.ItemCount
            .ColumnCount = 5
            .ButtonHeight = 22
            .ButtonWidth = 150
            .SeparatorHeight = 0
            .BorderWidth = 1
            .CustomButtonShow = False

        End With


        For index = 1 To GlobalSettings.DefaultSeriesOptions.ItemCount

            DrawArrowImage(index, button.DDWT.B(index).Image)

        Next

    End Sub

    ''' <summary>
    ''' Single-column panel of five entries. Slots 1 to 5 receive arrow images 1, 11, 12, 4 and 9 in
    ''' that order, so slot 2 shows arrow 11, not arrow 2.
    ''' </summary>
    Public Sub SetFiveButtonImages(ByRef button As RenlevoControls.DropDownButton)

        With button

            .ButtonCount = 5
            .ColumnCount = 1
            .ButtonHeight = 22
            .ButtonWidth = 150
            .SeparatorHeight = 0
            .BorderWidth = 1
            .CustomButtonShow = False

        End With


        DrawArrowImage(1, button.DDWT.B(1).Image)
        DrawArrowImage(11, button.DDWT.B(2).Image)
        DrawArrowImage(12, button.DDWT.B(3).Image)
        DrawArrowImage(4, button.DDWT.B(4).Image)
        DrawArrowImage(9, button.DDWT.B(5).Image)

    End Sub

    ''' <summary>
    ''' Forty-one entries in five columns, each 30 wide and 24 high. The zero-based preview number
    ''' index is stored at B(index + 1), so preview 0 fills entry 1 and preview 40 fills entry 41.
    ''' </summary>
    Public Sub ConfigureNumberedButtons(ByRef button As RenlevoControls.DropDownButton)

        Dim index As Integer

        With button

            .ButtonCount = 41
            .ColumnCount = 5
            .ButtonHeight = 24
            .ButtonWidth = 30
            .ButtonLayoutString = "LRBT"
            .SeparatorHeight = 0
            .BorderWidth = 1
            .CustomButtonShow = False

        End With


        For index = 0 To 40

            ' The preview size comes from ButtonWidth and ButtonHeight, read after the With block
            ' above has set them.
            CreateArrowPreview(index, False, button.ButtonWidth, button.ButtonHeight, button.DDWT.B(index + 1).Image)

        Next

    End Sub

    ''' <summary>
    ''' Sets up a 110-entry, ten-column grid of 26 by 26 buttons with the custom button.
    ''' DefaultPrintOptions symbols go into three consecutive ranges: primaries from entry 1,
    ''' secondaries after PrimaryCount, tertiaries after PrimaryCount + SecondaryCount. The three
    ''' counts together must fit within 110.
    ''' </summary>
    Public Sub LoadExtendedButtons(ByRef button As RenlevoControls.SplitButton)

        ApplyDropDownStyle(button)

        With button

            .DDWT.ButtonHeightInc = 7
            .DDWT.ButtonWidthInc = 7
            .DDWT.ButtonCount = 110
            .DDWT.ColumnCount = 10
            .DDWT.ButtonHeight = 26
            .DDWT.ButtonWidth = 26
            .DDWT.CustomButtonText = "Add Item"
            .DDWT.LabelLayoutString = "0.5 1.5 2.5 3.5 4.5 5.5 6.5 7.5 8.5 9.5 10.5"
            .DDWT.LabelTextString = "Primary Colors"
            .DDWT.CustomButtonHeight = 26
            .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
            .DDWT.CustomButtonPadding.All = 0

        End With


        Dim primaryIndex As Integer, secondaryIndex As Integer, tertiaryIndex As Integer

        With button

            ' ReDim must follow the first With block because it sizes B from the ButtonCount set
            ' there.
            ReDim .DDWT.B(.DDWT.ButtonCount)

            For primaryIndex = 1 To GlobalSettings.DefaultPrintOptions.PrimaryCount
                PlotFormFactory.DrawSymbolImage(0, GlobalSettings.DefaultPrintOptions.PrimaryItems(primaryIndex), .DDWT.B(primaryIndex).Image)
            Next

            For secondaryIndex = 1 To GlobalSettings.DefaultPrintOptions.SecondaryCount
                ' With PrimaryCount 70 and SecondaryCount 20, secondary item 1 goes to B(71) and
                ' tertiary item 1 to B(91).
                PlotFormFactory.DrawSymbolImage(0, GlobalSettings.DefaultPrintOptions.SecondaryItems(secondaryIndex), .DDWT.B(GlobalSettings.DefaultPrintOptions.PrimaryCount + secondaryIndex).Image)
            Next

            For tertiaryIndex = 1 To GlobalSettings.DefaultPrintOptions.TertiaryCount
                PlotFormFactory.DrawSymbolImage(0, GlobalSettings.DefaultPrintOptions.TertiaryItems(tertiaryIndex), .DDWT.B(GlobalSettings.DefaultPrintOptions.PrimaryCount + GlobalSettings.DefaultPrintOptions.SecondaryCount + tertiaryIndex).Image)
            Next

        End With

    End Sub

    ''' <summary>
    ''' DropDownButton version of LoadExtendedButtons. Settings, ranges and drawing match the
    ''' SplitButton version step for step.
    ''' </summary>
    Public Sub LoadExtendedButtons(ByRef button As RenlevoControls.DropDownButton)

        ApplyDropDownStyle(button)

        With button

            .DDWT.ButtonHeightInc = 7
            .DDWT.ButtonWidthInc = 7
            .DDWT.ButtonCount = 110
            .DDWT.ColumnCount = 10
            .DDWT.ButtonHeight = 26
            .DDWT.ButtonWidth = 26
            .DDWT.CustomButtonText = "Add Item"
            .DDWT.LabelLayoutString = "0.5 1.5 2.5 3.5 4.5 5.5 6.5 7.5 8.5 9.5 10.5"
            .DDWT.LabelTextString = "Primary Colors"
            .DDWT.CustomButtonHeight = 26
            .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
            .DDWT.CustomButtonPadding.All = 0

        End With


        Dim primaryIndex As Integer, secondaryIndex As Integer, tertiaryIndex As Integer

        With button

            ReDim .DDWT.B(.DDWT.ButtonCount)

            For primaryIndex = 1 To GlobalSettings.DefaultPrintOptions.PrimaryCount
                PlotFormFactory.DrawSymbolImage(0, GlobalSettings.DefaultPrintOptions.PrimaryItems(primaryIndex), .DDWT.B(primaryIndex).Image)
            Next

            For secondaryIndex = 1 To GlobalSettings.DefaultPrintOptions.SecondaryCount
                PlotFormFactory.DrawSymbolImage(0, GlobalSettings.DefaultPrintOptions.SecondaryItems(secondaryIndex), .DDWT.B(GlobalSettings.DefaultPrintOptions.PrimaryCount + secondaryIndex).Image)
            Next

            For tertiaryIndex = 1 To GlobalSettings.DefaultPrintOptions.TertiaryCount
                PlotFormFactory.DrawSymbolImage(0, GlobalSettings.DefaultPrintOptions.TertiaryItems(tertiaryIndex), .DDWT.B(GlobalSettings.DefaultPrintOptions.PrimaryCount + GlobalSettings.DefaultPrintOptions.SecondaryCount + tertiaryIndex).Image)
            Next

        End With

    End Sub

    ''' <summary>
    ''' Fills a nine-column grid of 26 by 26 buttons with one symbol per TitleTextFormat shape, so
    ''' ButtonCount follows ShapeCount rather than a fixed value. One SymbolStructure is configured
    ''' once, and only its Shape.Value changes before each DrawSymbolImage call with first argument
    ''' 2.
    ''' </summary>
    Public Sub ApplySymbolLayout(ByRef button As RenlevoControls.SplitButton)

        ApplyDropDownStyle(button)

        Dim symbol As New LegendStructures.SymbolStructure
        Dim index As Integer


        With button

            .DDWT.ButtonHeightInc = 1
            .DDWT.ButtonWidthInc = 1
            .DDWT.ButtonCount = GlobalSettings.TitleTextFormat.ShapeCount
            .DDWT.ColumnCount = 9
            .DDWT.ButtonHeight = 26
            .DDWT.ButtonWidth = 26
            .DDWT.CustomButtonText = "Add Item"
            .DDWT.LabelLayoutString = "0.3 0.475 0.65 0.825"
            .DDWT.LabelTextString = "All blue"
            .DDWT.CustomButtonHeight = 26
            .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
            .DDWT.CustomButtonPadding.All = 0
            ' ReDim sits after ButtonCount is set from ShapeCount, so the loop's range 1 to
            ' ShapeCount stays within B.
            ReDim .DDWT.B(.DDWT.ButtonCount)

        End With


        ' Font, fill, border, radius and size are shared by every entry drawn below.
        symbol.Shape.FontName = "Verdana"
        symbol.Fill = GlobalSettings.DefaultGraphicsStyle.PrimaryItems(22).Clone
        symbol.BorderColor = Color.Black
        symbol.Radius = GlobalSettings.UpdateTimeoutSeconds
        symbol.BorderWidth = 0
        symbol.PcntSize = 100.0!

        With button

            For index = 1 To GlobalSettings.TitleTextFormat.ShapeCount

                ' Because the same symbol is reused, every entry gets identical fill and border. A
                ' change to any property above alters all entries.
                symbol.Shape.Value = GlobalSettings.TitleTextFormat.ShapeValues(index)
                PlotFormFactory.DrawSymbolImage(2, symbol, .DDWT.B(index).Image)

            Next

        End With

    End Sub

    ''' <summary>
    ''' Single-column list of 200 by 50 entries, each with a caption and a symbol image. ButtonCount
    ''' is set to SubtitleTextFormat.ShapeCount, but only entries 1 to 4 are filled, each with its
    ''' own text and the matching ShapeValues entry. ShapeCount must be at least 4 for those indices
    ''' to exist in B.
    ''' </summary>
    Public Sub SetupDropDownWithLabels(ByRef button As RenlevoControls.DropDownButton)

        ApplyDropDownStyle(button)

        Dim symbol As New LegendStructures.SymbolStructure

        With button
            .DDWT.ButtonHeightInc = 1
            .DDWT.ButtonWidthInc = 1
            .DDWT.ButtonCount = GlobalSettings.SubtitleTextFormat.ShapeCount
            .DDWT.ColumnCount = 1
            .DDWT.ButtonHeight = 50
            .DDWT.ButtonWidth = 200
            .DDWT.CustomButtonShow = False
            ' Both label strings are empty here, unlike every other layout routine that sets them.
            .DDWT.LabelLayoutString = ""
            .DDWT.LabelTextString = ""
            ReDim .DDWT.B(.DDWT.ButtonCount)
        End With

        symbol.Shape.FontName = "Verdana"
        symbol.Fill = GlobalSettings.DefaultGraphicsStyle.PrimaryItems(22).Clone
        symbol.BorderColor = Color.Black
        symbol.Radius = GlobalSettings.UpdateTimeoutSeconds
        symbol.BorderWidth = 0
        symbol.PcntSize = 100.0!

        ' The same symbol is drawn four times, changing only Shape.Value between calls, as in
        ' ApplySymbolLayout.
        With button.DDWT.B(1)
            .Text = "AllBlue"
            symbol.Shape.Value = GlobalSettings.SubtitleTextFormat.ShapeValues(1)
            PlotFormFactory.DrawSymbolImage(2, symbol, button.DDWT.B(1).Image)
        End With

        With button.DDWT.B(2)
            .Text = "Two Colors Blue and Light Blue"
            symbol.Shape.Value = GlobalSettings.SubtitleTextFormat.ShapeValues(2)
            PlotFormFactory.DrawSymbolImage(2, symbol, button.DDWT.B(2).Image)
        End With

        With button.DDWT.B(3)
            .Text = "One Color Blue with different shades of blue and magenta"
            symbol.Shape.Value = GlobalSettings.SubtitleTextFormat.ShapeValues(3)
            PlotFormFactory.DrawSymbolImage(2, symbol, button.DDWT.B(3).Image)
        End With

        With button.DDWT.B(4)
            .Text = "One Color Blue with different shades of orange"
            symbol.Shape.Value = GlobalSettings.SubtitleTextFormat.ShapeValues(4)
            PlotFormFactory.DrawSymbolImage(2, symbol, button.DDWT.B(4).Image)
        End With

    End Sub

    ''' <summary>
    ''' Ten-column grid of 120 entries sized 26 by 26, with the custom button. PreviewPrintOptions
    ''' primary items are drawn with DrawClonedSymbol into entries 1 to PrimaryCount, so
    ''' PrimaryCount must not exceed 120. No secondary or tertiary ranges are used.
    ''' </summary>
    Public Sub LoadBasicButtons(ByRef button As RenlevoControls.SplitButton)

        ApplyDropDownStyle(button)

        With button

            .DDWT.ButtonHeightInc = 7
            .DDWT.ButtonWidthInc = 7
            .DDWT.ButtonCount = 120
            .DDWT.ColumnCount = 10
            .DDWT.ButtonHeight = 26
            .DDWT.ButtonWidth = 26
            .DDWT.CustomButtonText = "Add Item"
            .DDWT.LabelLayoutString = "0.10 0.16 0.25 0.337 0.42 0.50 0.58 0.67 0.75 0.83 1.00"
            .DDWT.LabelTextString = "Shades of Gray"
            .DDWT.CustomButtonHeight = 26
            .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
            .DDWT.CustomButtonPadding.All = 0

        End With

        Dim index As Integer

        With button

            ' ReDim follows the first With block so it sizes B from the 120 set there.
            ReDim .DDWT.B(.DDWT.ButtonCount)

            For index = 1 To GlobalSettings.PreviewPrintOptions.PrimaryCount
                PlotFormFactory.DrawClonedSymbol(0, GlobalSettings.PreviewPrintOptions.PrimaryItems(index), .DDWT.B(index).Image)
            Next

        End With

    End Sub

    ''' <summary>
    ''' DropDownButton version of LoadBasicButtons with the same settings and drawing.
    ''' </summary>
    Public Sub LoadBasicButtons(ByRef button As RenlevoControls.DropDownButton)

        ApplyDropDownStyle(button)

        With button

            .DDWT.ButtonHeightInc = 7
            .DDWT.ButtonWidthInc = 7
            .DDWT.ButtonCount = 120
            .DDWT.ColumnCount = 10
            .DDWT.ButtonHeight = 26
            .DDWT.ButtonWidth = 26
            .DDWT.CustomButtonText = "Add Item"
            .DDWT.LabelLayoutString = "0.10 0.16 0.25 0.337 0.42 0.50 0.58 0.67 0.75 0.83 1.00"
            .DDWT.LabelTextString = "Shades of Gray"
            .DDWT.CustomButtonHeight = 26
            .DDWT.CustomButtonImageAlign = ContentAlignment.MiddleLeft
            .DDWT.CustomButtonPadding.All = 0

        End With

        Dim index As Integer

        With button

            ReDim .DDWT.B(.DDWT.ButtonCount)

            For index = 1 To GlobalSettings.PreviewPrintOptions.PrimaryCount
                PlotFormFactory.DrawClonedSymbol(0, GlobalSettings.PreviewPrintOptions.PrimaryItems(index), .DDWT.B(index).Image)
            Next

        End With

    End Sub

    ''' <summary>
    ''' Returns True when value equals first or second. Both comparisons always run and only ever
    ''' set matches to True, so MatchesAny(3, 3, 3) is simply True.
    ''' </summary>
    Public Function MatchesAny(ByVal value As Integer, ByVal first As Integer, ByVal second As Integer) As Boolean

        Dim matches As Boolean = False

        If value = first Then matches = True

        If value = second Then matches = True

        Return matches

    End Function

    ''' <summary>
    ''' Three-way form used by SetupDropDownLayout. MatchesAny(2, 0, 3, 2) is True through the third
    ''' comparison, and MatchesAny(1, 0, 3, 2) is False. Since each check can only set matches to
    ''' True, the order and duplicates of the arguments don't change the result.
    ''' </summary>
    Public Function MatchesAny(ByVal value As Integer, ByVal first As Integer, ByVal second As Integer, ByVal third As Integer) As Boolean

        Dim matches As Boolean = False

        If value = first Then matches = True

        If value = second Then matches = True

        If value = third Then matches = True

        Return matches

    End Function

#End Region

End Module
End Namespace
