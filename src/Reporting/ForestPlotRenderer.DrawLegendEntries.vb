' Lays out and draws the group legend of a forest plot in three passes over the same visible
' groups, selected by Part. Part 1 measures each entry's title and label text and sizes its
' symbol, storing the results on the group label and raising legend-wide maxima such as MaxTHeight
' and MaxBoxHeight. Part 2 reads those stored sizes back and fills Lgnd.Entry with each entry's
' widths and height. Part 3 uses the entry offsets (Vert, HortText, HortSymbol) to draw the title,
' text and symbol on grfx. Parts 2 and 3 rely on fields that only Part 1 writes, so Part 1 must
' run first.
Namespace Reporting

    Partial Module ForestPlotRenderer

#Region "   General Legend"

        ''' <summary>
        ''' Visits groups in Lgnd.GroupOrder and skips hidden ones. Each visible group advances
        ''' Lgnd.EntryId and Lgnd.VertPosition by the same rules in every part, so the entry slot a
        ''' group fills in Part 2 is the one it draws from in Part 3.
        ''' </summary>
        Public Sub DrawLegendEntries(ByVal Part As Integer, ByVal FormType As ZENDEZO.Enums._FormType, ByVal MaxGroupDataRows As Integer, ByVal FillGroups As LegendStructures.FillGroupsStructure,
                                ByVal SymbolGroups As LegendStructures.SymbolGroupsStructure, ByVal FactorNames() As String, ByRef Lgnd As LegendStructures.LegendType,
                                ByVal BarOrDot As ZENDEZO.Enums._BarOrDot, ByRef ForestPlot As ForestPlotStructure, ByRef grfx As System.Drawing.Graphics)

            Dim SymG As LegendStructures.SymbolStructure
            Dim TxT As LegendStructures.TextLineStructure
            Dim TitleTxT As LegendStructures.TextLineStructure
            Dim TitleH As Single
            Dim TitleW As Single
            Dim Ndx As Integer
            Dim I As Integer
            Dim MaxVSpace As Single
            Dim Spc As Single
            Dim YTop As Integer
            Dim W As Single
            Dim H As Single
            Dim Wt As Single
            Dim Ht As Single
            Dim SymSize As Single
            Dim FactorSize As Single
            Dim Y As Single
            Dim Y0 As Integer
            Dim X As Single
            Dim X0 As Single
            Dim Diff As Single
            Dim DiffPcnt As Single

            TxT.AllocateArrays()
            TitleTxT.AllocateArrays()
            I = 0

            ' J is the display position and Ndx the group index, so Ndx selects the group label,
            ' the fill and the factor name.
            For J As Integer = 1 To Lgnd.NumGLab
                Ndx = Lgnd.GroupOrder(J)
                With Lgnd.GroupLabels(Ndx)
                    I = 0
                    ' A group appears only if it is shown, group legends are on, and its index is
                    ' within the data rows actually plotted.
                    If .Show <> 0 And Lgnd.ShowGroups = 1 And Ndx <= MaxGroupDataRows Then
                        Dim FormatFiller = AxisHelper.SelectFillFormat(Ndx, FillGroups, SymbolGroups)
                        Dim ClrF As LegendStructures.FillStructure = FormatFiller.Fill
                        ' Bar plots show a swatch built from the group's fill and transparency.
                        ' Dot plots use the group's formatted symbol.
                        If BarOrDot = ZENDEZO.Enums._BarOrDot.Bar Then
                            SymG.SetDefaults(-4, Color.LightGray)
                            SymG.Fill = CType(ClrF.Clone, LegendStructures.FillStructure)
                            SymG.FillTransparency = PlotRenderer3.GetGroupTransparency(Ndx, FillGroups)
                        Else
                            ' The last data row (Ndx = MaxGroupDataRows) takes the average symbol,
                            ' or a thin line in the average line's fill, when either is switched
                            ' on.
                            If Ndx = MaxGroupDataRows Then
                                If ForestPlot.ShowAverageSymbol Then
                                    SymG = CType(ForestPlot.AverageSymbol.Clone, LegendStructures.SymbolStructure)
                                ElseIf ForestPlot.ShowAverageLine Then
                                    SymG.SetDefaults(-18, Color.LightGray) '-18 = ThinLine
                                    SymG.Fill = CType(ForestPlot.AverageLine.Group(0).Fill.Clone, LegendStructures.FillStructure)
                                    SymG.FillTransparency = ForestPlot.AverageLine.Group(0).Transparency
                                Else
                                    SymG = AxisHelper.FormatSymbol(Ndx, SymbolGroups, FillGroups)
                                End If
                            Else
                                SymG = AxisHelper.FormatSymbol(Ndx, SymbolGroups, FillGroups)
                            End If
                        End If
                        ' Legend sections are registered only in the measuring pass. Later passes
                        ' reuse that layout.
                        If Part = 1 Then
                            Call LegendLayout.AddLegendSection(I, Lgnd.GroupLabels(Ndx).NewColumn, Lgnd)
                        End If
                        If .CustomTitle = 1 Then
                            TitleTxT = CType(.Title.Clone, LegendStructures.TextLineStructure)
                        End If
                        ' Without a custom font the label copies group 0's text style, then
                        ' recolours it: it keeps group 0's colour, or takes the group's own fill
                        ' colour (the average symbol or line colour for the last row).
                        If .CustomFont = 0 Then
                            TxT = CType(Lgnd.GroupLabels(0).TxT.Clone, LegendStructures.TextLineStructure)
                            Select Case Lgnd.GLabColorSource
                                Case ZENDEZO.Enums._GLabColorSource.FirstFillGroup
                                    TxT.Color = Lgnd.GroupLabels(0).TxT.Color
                                Case 1 '"Fill Group For That Group"
                                    If Ndx = MaxGroupDataRows Then
                                        If ForestPlot.ShowAverageSymbol Then
                                            TxT.Color = AxisScaling.GetFillArgb(ForestPlot.AverageSymbol.Fill)
                                            TxT.Transparency = ForestPlot.AverageSymbol.FillTransparency
                                        ElseIf ForestPlot.ShowAverageLine Then
                                            TxT.Color = AxisScaling.GetFillArgb(ForestPlot.AverageLine.Group(0).Fill)
                                            TxT.Transparency = ForestPlot.AverageLine.Group(0).Transparency
                                        Else
                                            TxT.Color = AxisScaling.GetFillArgb(ClrF)
                                            TxT.Transparency = PlotRenderer3.GetGroupTransparency(Ndx, FillGroups)
                                        End If
                                    Else
                                        TxT.Color = AxisScaling.GetFillArgb(ClrF)
                                        TxT.Transparency = PlotRenderer3.GetGroupTransparency(Ndx, FillGroups)
                                    End If
                            End Select
                        Else
                            TxT = CType(.TxT.Clone, LegendStructures.TextLineStructure)
                        End If
                        ' The layout style is copied after the text line is chosen, so a group
                        ' with a custom font but no custom layout still gets group 0's layout.
                        If .CustomLayout = 0 Then
                            Call AxisScaling.CopyTextLineStyle(Lgnd.GroupLabels(0).TxT, TxT)
                        Else
                            Call AxisScaling.CopyTextLineStyle(.TxT, TxT)
                        End If
                        ' Text is top-aligned because Part 3 does its own vertical centring by
                        ' shifting Y0.
                        TxT.VertAlign(TxT.LayType) = ZENDEZO.Enums._VertAlign.Top_Renamed
                        'Add the groups label
                        If .CustomLabel = 0 Then
                            ' The label defaults to the factor name at the same index. A custom
                            ' label keeps the text stored on the group.
                            TxT.Text = FactorNames(Ndx)
                        Else
                            TxT.Text = Lgnd.GroupLabels(Ndx).TxT.Text
                        End If

                        Lgnd.EntryId = Lgnd.EntryId + 1
                        Select Case Part
                            Case 1
                                ' NumEntries is counted only in Part 1, so repeating the later
                                ' passes does not inflate it.
                                Lgnd.NumEntries = Lgnd.NumEntries + 1
                                'Title
                                If .CustomTitle = 1 Then
                                    ' Title sizes are zeroed when there is no custom title, so
                                    ' later arithmetic on TitleH and TitleW needs no extra check.
                                    Call ChartRenderer2.MeasureTextLine(TitleTxT, .TitleWidth, .TitleHeight, grfx)
                                Else
                                    .TitleWidth = 0
                                    .TitleHeight = 0
                                End If
                                TitleH = .TitleHeight
                                TitleW = .TitleWidth
                                'Text
                                Call ChartRenderer2.MeasureTextLine(TxT, .TWidth, .THeight, grfx)
                                'Set MaxTHeight
                                If .THeight > Lgnd.MaxTHeight Then Lgnd.MaxTHeight = .THeight
                                W = .TWidth
                                H = .THeight
                                ' Group 0's SymbolSize is a percentage that scales every entry.
                                ' For example, 150 gives FactorSize 1.5. A group with its own size
                                ' multiplies by its own percentage as well.
                                FactorSize = Lgnd.GroupLabels(0).SymbolSize * 0.01
                                If .CustomSize = 0 Then
                                    SymSize = 1
                                Else
                                    SymSize = .SymbolSize * 0.01
                                End If
                                'Need to calculate the size of the symbol after determining the Legend boxes
                                'Determine the radius of each symbol
                                Select Case Lgnd.GLabSymDisplayType
                                    Case ZENDEZO.Enums._GLabSymDisplayType.AsARectangle
                                        Select Case Lgnd.GLabUseActualSymSize
                                            Case 0
                                                ' Not using the actual symbol size: a symbol with a
                                                ' positive PcntSize scales its own radius. For
                                                ' example, radius 10, FactorSize 1, SymSize 1 and
                                                ' PcntSize 50 give 5. Otherwise the radius comes
                                                ' from GlobalSettings.UpdateTimeoutSeconds times the
                                                ' factors. PcntSize is then fixed at 100 so the
                                                ' scaling is not applied again when drawing.
                                                If SymG.PcntSize > 0 Then
                                                    SymG.Radius = CType(SymG.Radius * FactorSize * SymSize * SymG.PcntSize * 0.01, Single)
                                                Else
                                                    SymG.Radius = GlobalSettings.UpdateTimeoutSeconds * FactorSize * SymSize
                                                End If
                                                SymG.PcntSize = 100
                                            Case 1
                                                ' Using the actual symbol size ties the radius to
                                                ' the text height. For example, H = 14 at unit
                                                ' factors gives about 4.12. The border grows with
                                                ' the font: size 12 doubles a border of 2 to 3 via
                                                ' 12/8.
                                                Ht = CType((H / 3.4) * FactorSize * SymSize, Single)
                                                SymG.Radius = Ht
                                                SymG.PcntSize = 100
                                                SymG.BorderWidth = SymG.BorderWidth * (TxT.Font.Size / 8)
                                        End Select
                                    Case ZENDEZO.Enums._GLabSymDisplayType.AsAnEllipse
                                        ' Ellipse and line displays force their shape and drop the
                                        ' border. A line has zero radius, so its spacing depends
                                        ' on the text alone.
                                        Wt = CType((H / 3.4) * FactorSize * SymSize, Single)
                                        SymG.Shape.Value = ZENDEZO.Enums._Shape.Ellipse
                                        SymG.BorderWidth = 0
                                        SymG.Radius = Wt
                                        SymG.PcntSize = 100
                                    Case ZENDEZO.Enums._GLabSymDisplayType.AsALine
                                        SymG.Shape.Value = ZENDEZO.Enums._Shape.Line_Renamed
                                        SymG.BorderWidth = 0
                                        SymG.Radius = 0
                                        SymG.PcntSize = 100
                                End Select
                                ' The final radius is stored so Parts 2 and 3 can rebuild the
                                ' symbol without remeasuring.
                                .SymRadius = SymG.Radius
                            Case 2
                                ' Part 2 reuses Part 1's measurements. Only the border rules are
                                ' reapplied, because SymG was rebuilt from the group format above.
                                W = .TWidth
                                H = .THeight
                                TitleH = .TitleHeight
                                TitleW = .TitleWidth
                                SymG.Radius = .SymRadius
                                SymG.PcntSize = 100
                                If Lgnd.GLabSymDisplayType <> ZENDEZO.Enums._GLabSymDisplayType.AsARectangle Then SymG.BorderWidth = 0
                                Select Case Lgnd.GLabSymDisplayType
                                    Case ZENDEZO.Enums._GLabSymDisplayType.AsARectangle
                                        If Lgnd.GLabUseActualSymSize = 1 Then
                                            SymG.BorderWidth = SymG.BorderWidth * (TxT.Font.Size / 8)
                                        End If
                                    Case ZENDEZO.Enums._GLabSymDisplayType.AsAnEllipse
                                        SymG.BorderWidth = 0
                                    Case ZENDEZO.Enums._GLabSymDisplayType.AsALine
                                        SymG.BorderWidth = 0
                                End Select
                            Case 3
                                ' Part 3 restores the shape as well, because ellipse and line
                                ' displays were set on an earlier SymG that has since been
                                ' rebuilt.
                                W = .TWidth
                                H = .THeight
                                TitleH = .TitleHeight
                                TitleW = .TitleWidth
                                SymG.Radius = .SymRadius
                                SymG.PcntSize = 100
                                Select Case Lgnd.GLabSymDisplayType
                                    Case ZENDEZO.Enums._GLabSymDisplayType.AsARectangle
                                        If Lgnd.GLabUseActualSymSize = 1 Then
                                            SymG.BorderWidth = SymG.BorderWidth * (TxT.Font.Size / 8)
                                        End If
                                    Case ZENDEZO.Enums._GLabSymDisplayType.AsAnEllipse
                                        SymG.Shape.Value = ZENDEZO.Enums._Shape.Ellipse
                                        SymG.BorderWidth = 0
                                    Case ZENDEZO.Enums._GLabSymDisplayType.AsALine
                                        SymG.Shape.Value = ZENDEZO.Enums._Shape.Line_Renamed
                                        SymG.BorderWidth = 0
                                End Select
                        End Select
                        ' Spc is the entry's vertical step, derived from the text height and 2.8
                        ' times the radius. Under SymbolHeight spacing, Parts 2 and 3 use
                        ' MaxBoxHeight instead, so every entry gets the tallest box found so far.
                        Select Case Lgnd.VertSpacingType
                            Case ZENDEZO.Enums._VertSpacingType.SymbolHeight
                                Select Case Part
                                    Case 1
                                        Spc = CSng(SpecialFunctions.Add(H, SymG.Radius * 2.8))
                                    Case 2, 3
                                        Spc = Lgnd.MaxBoxHeight
                                End Select
                            Case ZENDEZO.Enums._VertSpacingType.MaxOfSymbolAndText
                                Spc = CSng(SpecialFunctions.Add(H, SymG.Radius * 2.8))
                        End Select

                        ' Lgnd.Entry is created on first use and grows with ReDim Preserve. When
                        ' EntryId passes the last index it is resized to EntryId + 10. For
                        ' example, a one-slot array at EntryId 1 becomes 12 slots with slot 0
                        ' kept.
                        If IsNothing(Lgnd.Entry) Then ReDim Lgnd.Entry(0)

                        Dim UB As Integer = Lgnd.Entry.Count - 1

                        If UB < Lgnd.EntryId Then
                            ReDim Preserve Lgnd.Entry(Lgnd.EntryId + 10)
                        End If

                        Select Case Part
                            Case 1
                                ' In Part 1 only the extra vertical space is recorded, because the
                                ' other entry fields are not known yet.
                                If Lgnd.GroupLabels(Ndx).ShowVertSpace Then
                                    Lgnd.Entry(Lgnd.EntryId).VerticalSpace = Lgnd.GroupLabels(Ndx).VerticalSpace
                                End If
                            Case 2
                                With Lgnd.Entry(Lgnd.EntryId)
                                    ' Height briefly holds the starting VertPosition. Near the end
                                    ' of the loop it is replaced by the distance advanced, which
                                    ' gives the entry's full height including spacing.
                                    .Height = Lgnd.VertPosition
                                    .TitleHeight = TitleH
                                    .TitleWidth = TitleW
                                    .WidthText = W
                                    ' Shape value -999 is measured through
                                    ' PlotRenderer3.MeasureSymbolHeight. Other shapes use 2.8
                                    ' times the radius plus the border, e.g. radius 4 and border 1
                                    ' give 12.2.
                                    Select Case SymG.Shape.Value
                                        Case -999
                                            .WidthSymbol = PlotRenderer3.MeasureSymbolHeight(SymG, grfx)
                                        Case Else
                                            .WidthSymbol = CSng(SymG.Radius * 2.8 + SymG.BorderWidth)
                                    End Select
                                    If Lgnd.GroupLabels(Ndx).ShowVertSpace Then .VerticalSpace = Lgnd.GroupLabels(Ndx).VerticalSpace
                                End With
                            Case 3
                                ' Vertical legends centre within the entry's MaxHeight, so entries
                                ' in one row line up. Horizontal legends centre within their own
                                ' Spc.
                                If Lgnd.Orientation = ZENDEZO.Enums._Orientation.Vertical Then
                                    MaxVSpace = Lgnd.Entry(Lgnd.EntryId).MaxHeight
                                Else
                                    MaxVSpace = Spc
                                End If
                                ' YTop is the entry's top edge: the legend top, the inside top
                                ' margin, the legend title height, the before-spacing and the
                                ' entry's own Vert offset.
                                YTop = CInt(Lgnd.Top + Lgnd.MarginInside(2) + Lgnd.THeightTitle + Lgnd.SpacingBefore + Lgnd.Entry(Lgnd.EntryId).Vert)
                                ' A custom title is drawn at the symbol column across the whole
                                ' entry width. Horizontal legends then move the entry down by the
                                ' title's height.
                                If Lgnd.GroupLabels(Ndx).CustomTitle = 1 Then
                                    Wt = Lgnd.Entry(Lgnd.EntryId).WidthEntry
                                    X0 = Lgnd.Left + Lgnd.MarginInside(0) + Lgnd.Entry(Lgnd.EntryId).HortSymbol
                                    Call PlotFormFactory.DrawTextLine(TitleTxT, Wt, TitleH, CInt(X0), YTop, 1, grfx)
                                    If Lgnd.Orientation = ZENDEZO.Enums._Orientation.Horizontal Then
                                        YTop = CInt(YTop + TitleH)
                                    End If
                                End If
                                ' Vertical legends always move down by the row's MaxTitleHeight,
                                ' so entries without a title still line up with titled ones.
                                If Lgnd.Orientation = ZENDEZO.Enums._Orientation.Vertical Then
                                    YTop = CInt(YTop + Lgnd.Entry(Lgnd.EntryId).MaxTitleHeight)
                                End If

                                X0 = Lgnd.Left + Lgnd.MarginInside(0) + Lgnd.Entry(Lgnd.EntryId).HortText
                                ' The text starts 5% of its height below YTop. The symbol centre
                                ' sits mid-way across the symbol space and at MaxVSpace/2.1 below
                                ' YTop, e.g. about 14.3 for MaxVSpace 30.
                                Y0 = CInt(YTop + H * 0.05)

                                X = Lgnd.Left + Lgnd.MarginInside(0) + Lgnd.Entry(Lgnd.EntryId).HortSymbol + Lgnd.Entry(Lgnd.EntryId).SymbolSpace / 2
                                Y = YTop + MaxVSpace / 2.1

                                ' Shorter text is pushed down by half the gap. For example,
                                ' MaxVSpace 30 and H 14 move Y0 down by 8, centring it against the
                                ' symbol.
                                If H < MaxVSpace Then
                                    Diff = Math.Abs((MaxVSpace - H))
                                    Y0 = CInt(Y0 + Diff * 0.5)
                                End If
                                ' Text shorter than the tallest label moves right by 15% of the
                                ' height gap, e.g. MaxTHeight 20 and H 14 shift X0 by 0.9.
                                If H < Lgnd.MaxTHeight Then
                                    DiffPcnt = Math.Abs((Lgnd.MaxTHeight - H))
                                    X0 = CType(X0 + DiffPcnt * 0.15, Single)
                                End If

                                Call PlotFormFactory.DrawTextLine(TxT, W, Spc, CInt(X0), Y0, 1, grfx)
                                ' Line displays draw only their text here, with no symbol.
                                If Lgnd.GLabSymDisplayType <> ZENDEZO.Enums._GLabSymDisplayType.AsALine Then
                                    Call AxisHelper.DrawSymbol(SymG, X, Y, grfx)
                                End If

                        End Select 'Part
                        ' VertPosition advances in every part by the same spacing rules, so Part
                        ' 2's height difference matches what Part 3 steps through.
                        Select Case Lgnd.VertSpacingType
                            Case ZENDEZO.Enums._VertSpacingType.SymbolHeight
                                Select Case Part
                                    Case 1
                                        Lgnd.VertPosition = CType(Lgnd.VertPosition + Spc, Integer)
                                    Case 2, 3
                                        Lgnd.VertPosition = CType(Lgnd.VertPosition + Lgnd.MaxBoxHeight, Integer)
                                End Select
                            Case ZENDEZO.Enums._VertSpacingType.MaxOfSymbolAndText
                                Lgnd.VertPosition = CType(Lgnd.VertPosition + Spc, Integer)
                        End Select
                        ' Before- and after-spacing are added to every entry regardless of spacing
                        ' type.
                        Lgnd.VertPosition = Lgnd.VertPosition + (Lgnd.SpacingBefore + Lgnd.SpacingAfter)

                        ' Only horizontal legends fold the group's extra vertical space into
                        ' VertPosition.
                        If Lgnd.Orientation = ZENDEZO.Enums._Orientation.Horizontal Then
                            If Lgnd.GroupLabels(Ndx).ShowVertSpace Then Lgnd.VertPosition = Lgnd.VertPosition + Lgnd.GroupLabels(Ndx).VerticalSpace
                        End If

                        Select Case Part
                            Case 3
                            Case 1
                                ' MaxBoxHeight only grows in Parts 1 and 2. Part 3 reads it
                                ' unchanged, so its spacing matches the spacing already measured.
                                If Spc > Lgnd.MaxBoxHeight Then
                                    Lgnd.MaxBoxHeight = Spc
                                End If
                            Case 2
                                If Spc > Lgnd.MaxBoxHeight Then
                                    Lgnd.MaxBoxHeight = Spc
                                End If
                                ' This completes the entry height begun in Part 2: the current
                                ' VertPosition minus the position saved at the start.
                                Lgnd.Entry(Lgnd.EntryId).Height = Lgnd.VertPosition - Lgnd.Entry(Lgnd.EntryId).Height
                        End Select
                    End If 'Show Groups.Show
                End With
            Next J

        End Sub

#End Region

    End Module

End Namespace
