' Lays out and draws the group-label entries of a chart legend in three passes chosen by Kind: 1
' measures text, titles and symbol radii; 2 records each entry's height and text and symbol
' widths; 3 paints titles, text and symbols at positions stored in Legend.Entry. Later passes
' reuse the TWidth, THeight, TitleWidth, TitleHeight and SymRadius that pass 1 stores on each
' group label, so pass 1 must run first. All passes walk the groups in GroupOrder and advance the
' shared Legend.VertPosition, EntryId and MaxBoxHeight, which ties each pass to the entry indexes
' the earlier ones produced.
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module LegendDrawing
	
    Public Sub DrawLegendEntries(ByVal Kind As Integer, ByVal FormType As _FormType, ByVal ModifiedPrevious As Integer, ByVal Groups As Integer, ByVal FillFormatGroups As FillGroupsStructure,  ByVal FillFormatGroupInside As FillGroupsStructure, ByVal GroupLabel() As String, ByRef Legend As LegendType, ByRef Graphic As Graphics)
		
		Dim Group As Integer
		Dim EntryCounterGroup As Integer
		Dim TitleWidthAll, TitleHeightAll As Single
		Dim W, H, S As Single
		Dim SymHeight, CustomFac As Single
		Dim SymOff, MaxSymHeight, GSt As Single
		Dim A1, B1, C1, D1 As Single
		Dim TLv As Integer
		Dim EntryTop, TextTop As Integer
		Dim CountBoxPlots As Integer
		Dim Sym, SymAdjacent As SymbolStructure
		Dim FillFormatEntries, FillFormatEntriesAdjacent As FillFormatStructure
		Dim DiffHeight As Single
		Dim TxTEntries, TitleAll As TextLineStructure
		Dim ii As Integer
		
		TxTEntries.AllocateArrays()
		TitleAll.AllocateArrays()
		
		' CountBoxPlots becomes 1 only for the two box plot forms when ModifiedPrevious is
		' nonzero; it then doubles the symbol (an outer and an inner fill stacked vertically) and
		' adds the symbol height to each entry.
		CountBoxPlots = 0
		
   		If (FormType = _FormType.BoxPlotFrm1) Or (FormType = _FormType.BoxPlotFrm2) Then
			If ModifiedPrevious = 0 Then
				CountBoxPlots = 0
			Else
				CountBoxPlots = 1
			End If
		Else
			CountBoxPlots = 0
		End If
		
		For ii = 1 To Legend.NumGLab
            Group = Legend.GroupOrder(ii)
            With Legend.GroupLabels(Group)
                EntryCounterGroup = 0
                ' A group yields an entry only if its label is shown, group display is on and the
                ' index is within the number of groups passed in; skipped groups consume no
                ' EntryId and no vertical space.
                If (Not .Show = 0) And (Legend.ShowGroups = 1) And (Group <= Groups) Then
                    ' Sym takes the group's outer fill and SymAdjacent the inner fill, both
                    ' starting from the same light gray defaults so they differ only in fill.
                    FillFormatEntries = AxisHelper.SelectFillFormat(Group, FillFormatGroups)
                    FillFormatEntriesAdjacent = AxisHelper.SelectFillFormat(Group, FillFormatGroupInside)
                    Sym.SetDefaults(-3, Color.LightGray)
                    SymAdjacent = Sym.Clone
                    With FillFormatEntries
                        Sym.Fill = .Fill.Clone
                        Sym.FillTransparency = .Transparency
                    End With
                    With FillFormatEntriesAdjacent
                        SymAdjacent.Fill = .Fill.Clone
                        SymAdjacent.FillTransparency = .Transparency
                    End With
                    ' Only the measuring pass registers a layout section, passing the group's
                    ' NewColumn flag.
                    If Kind = 1 Then
                        LegendLayout.AddLegendSection(EntryCounterGroup, Legend.GroupLabels(Group).NewColumn, Legend)
                    End If
                    ' TitleAll is set only for custom titles; later uses are all guarded by the
                    ' same CustomTitle test.
                    If .CustomTitle = 1 Then
                        TitleAll = .Title.Clone
                    End If
                    ' GroupLabels(0) serves as the shared template: without a custom font the text
                    ' clones its line, and GLabColorSource picks the text color, 0 keeping the
                    ' template color, 1 taking the outer fill color and transparency, 2 the inner
                    ' fill's.
                    If .CustomFont = 0 Then
                        TxTEntries = Legend.GroupLabels(0).TxT.Clone
                        Select Case Legend.GLabColorSource
                            Case 0
                                TxTEntries.Color = Legend.GroupLabels(0).TxT.Color
                            Case 1
                                TxTEntries.Color = AxisScaling.GetFillArgb(FillFormatEntries.Fill)
                                TxTEntries.Transparency = Sym.FillTransparency
                            Case 2
                                TxTEntries.Color = AxisScaling.GetFillArgb(FillFormatEntriesAdjacent.Fill)
                                TxTEntries.Transparency = SymAdjacent.FillTransparency
                        End Select
                    Else
                        TxTEntries = .TxT.Clone
                    End If
                    ' Layout style comes from the template or from the group's own line,
                    ' independently of which font was chosen above.
                    If .CustomLayout = 0 Then
                        AxisScaling.CopyTextLineStyle(Legend.GroupLabels(0).TxT, TxTEntries)
                    Else
                        AxisScaling.CopyTextLineStyle(.TxT, TxTEntries)
                    End If
                    TxTEntries.VertAlign(TxTEntries.LayType) = 0
                    If .CustomLabel = 0 Then
                        TxTEntries.Text = GroupLabel(Group)
                        ' The first group's label is padded with 23 spaces whenever more groups
                        ' follow, which widens its measured text width in pass 1.
                        If (Group = GlobalSettings.DefaultStartIndex) And (Groups > GlobalSettings.DefaultStartIndex) Then
                            TxTEntries.Text = GroupLabel(Group) & StrDup(23, " ")
                        End If
                    Else
                        TxTEntries.Text = Legend.GroupLabels(Group).TxT.Text
                    End If
                    ' EntryId is advanced before use, so each shown group maps to the same
                    ' Legend.Entry index in every pass as long as EntryId starts from the same
                    ' value.
                    Legend.EntryId = Legend.EntryId + 1
                    Select Case Kind
                        Case 1
                            Legend.NumEntries = Legend.NumEntries + 1
                            If .CustomTitle = 1 Then
                                ' Without a custom title the stored title size is zeroed so later
                                ' passes add no title space.
                                ChartRenderer2.MeasureTextLine(TitleAll, .TitleWidth, .TitleHeight, Graphic)
                            Else
                                .TitleWidth = 0
                                .TitleHeight = 0
                            End If
                            TitleHeightAll = .TitleHeight
                            TitleWidthAll = .TitleWidth
                            ChartRenderer2.MeasureTextLine(TxTEntries, .TWidth, .THeight, Graphic)
                            If .THeight > Legend.MaxTHeight Then Legend.MaxTHeight = .THeight
                            W = .TWidth : S = .THeight
                            ' Symbol size scales by the template's SymbolSize percent and, with
                            ' CustomSize set, also by the group's own percent; e.g. S = 34,
                            ' template 100 and no custom size give a radius of 34 / 3.4 × 1 × 1 =
                            ' 10.
                            SymOff = Legend.GroupLabels(0).SymbolSize * 0.01
                            If (.CustomSize = 0) Then
                                GSt = 1
                            Else
                                GSt = .SymbolSize * 0.01
                            End If
                            Select Case Legend.GLabSymDisplayType
                                Case 0
                                    SymHeight = (S / 3.4) * SymOff * GSt
                                    Sym.Shape.Value = -4
                                    Sym.BorderWidth = 0
                                    Sym.Radius = SymHeight
                                    Sym.PcntSize = 100
                                    If CountBoxPlots = 1 Then
                                        SymAdjacent.Shape.Value = -4
                                        SymAdjacent.BorderWidth = 0
                                        SymAdjacent.Radius = SymHeight
                                        SymAdjacent.PcntSize = 100
                                    End If
                                ' Display type 1 gives a zero radius, so no symbol height is added
                                ' to the entry and pass 3 draws no symbol for it.
                                Case 1
                                    Sym.Shape.Value = -1
                                    Sym.BorderWidth = 0
                                    Sym.Radius = 0
                                    Sym.PcntSize = 100
                                    SymAdjacent.Shape.Value = -1
                                    SymAdjacent.BorderWidth = 0
                                    SymAdjacent.Radius = 0
                                    SymAdjacent.PcntSize = 100
                            End Select
                            ' The radius is stored on the group label because passes 2 and 3
                            ' rebuild Sym from defaults and restore it from here.
                            .SymRadius = Sym.Radius
                        Case 2
                            ' Passes 2 and 3 take sizes from pass 1 rather than measuring again.
                            W = .TWidth : S = .THeight : TitleHeightAll = .TitleHeight : TitleWidthAll = .TitleWidth
                            Sym.Radius = .SymRadius : Sym.PcntSize = 100 : Sym.BorderWidth = 0
                            SymAdjacent.Radius = .SymRadius : SymAdjacent.PcntSize = 100 : SymAdjacent.BorderWidth = 0
                        Case 3
                            W = .TWidth : S = .THeight : TitleHeightAll = .TitleHeight : TitleWidthAll = .TitleWidth
                            Sym.Radius = .SymRadius : Sym.PcntSize = 100 : Sym.BorderWidth = 0
                            SymAdjacent.Radius = .SymRadius : SymAdjacent.PcntSize = 100 : SymAdjacent.BorderWidth = 0
                            Sym.Shape.Value = -4
                            SymAdjacent.Shape.Value = -4
                    End Select
                    If CountBoxPlots = 0 Then
                        CustomFac = 1
                    Else
                        CustomFac = 2
                    End If
                    ' With spacing type 0 pass 1 takes a per-entry height, but passes 2 and 3 use
                    ' MaxBoxHeight, the tallest pass 1 height, so all entries get equal rows; type
                    ' 1 keeps per-entry heights in every pass.
                    Select Case Legend.VertSpacingType
                        Case 0
                            Select Case Kind
                                Case 1
                                    ' The symbol term Radius × 2.8 × CountBoxPlots drops out
                                    ' unless two box symbols are stacked.
                                    H = SpecialFunctions.Add(S, Sym.Radius * 2.8 * CountBoxPlots)
                                Case 2, 3
                                    H = Legend.MaxBoxHeight
                            End Select
                        Case 1
                            H = SpecialFunctions.Add(S, Sym.Radius * 2.8 * CountBoxPlots)
                    End Select
                    ' The entry array is created on first use and grown with 10 spare slots
                    ' whenever EntryId passes its upper bound, keeping existing entries.
                    If IsNothing(Legend.Entry) = True Then
                        ReDim Legend.Entry(0)
                    End If
                    TLv = Legend.Entry.Count - 1
                    If TLv < Legend.EntryId Then ReDim Preserve Legend.Entry(Legend.EntryId + 10)
                    Select Case Kind
                        Case 1
                            If Legend.GroupLabels(Group).ShowVertSpace <> 0 Then Legend.Entry(Legend.EntryId).VerticalSpace = Legend.GroupLabels(Group).VerticalSpace
                        Case 2
                            With Legend.Entry(Legend.EntryId)
                                ' Height first holds the starting VertPosition; after the advance
                                ' below it is replaced by the difference, the full vertical extent
                                ' of the entry including spacing.
                                .Height = Legend.VertPosition
                                .TitleHeight = TitleHeightAll
                                .TitleWidth = TitleWidthAll
                                .WidthText = W
                                ' Shape -999 is measured by the renderer; other shapes use 2.8
                                ' radii plus the border width, the same factor used for entry
                                ' heights.
                                Select Case Sym.Shape.Value
                                    Case -999
                                        .WidthSymbol = PlotRenderer3.MeasureSymbolHeight(Sym, Graphic)
                                    Case Else
                                        .WidthSymbol = Sym.Radius * 2.8 + Sym.BorderWidth
                                End Select
                                If Legend.GroupLabels(Group).ShowVertSpace <> 0 Then .VerticalSpace = Legend.GroupLabels(Group).VerticalSpace
                            End With
                        Case 3
                            ' With Orientation 1 the symbol area height comes from the entry's
                            ' MaxHeight, otherwise from this entry's row height H.
                            If Legend.Orientation = 1 Then
                                MaxSymHeight = Legend.Entry(Legend.EntryId).MaxHeight
                            Else
                                MaxSymHeight = H
                            End If
                            ' EntryTop stacks the legend top, inner top margin, legend title
                            ' height, spacing before and the entry's Vert offset from layout.
                            EntryTop = Legend.Top + Legend.MarginInside(2) + Legend.THeightTitle + Legend.SpacingBefore + Legend.Entry(Legend.EntryId).Vert
                            ' A custom title is drawn across the entry width at the symbol column;
                            ' with Orientation 0 it pushes the entry down by its own height, while
                            ' Orientation 1 instead shifts by the row's MaxTitleHeight so entries
                            ' in a row align.
                            If Legend.GroupLabels(Group).CustomTitle = 1 Then
                                B1 = Legend.Entry(Legend.EntryId).WidthEntry
                                A1 = Legend.Left + Legend.MarginInside(0) + Legend.Entry(Legend.EntryId).HortSymbol
                                PlotFormFactory.DrawTextLine(TitleAll, B1, TitleHeightAll, A1, EntryTop, 1, Graphic)
                                If Legend.Orientation = 0 Then
                                    EntryTop = EntryTop + TitleHeightAll
                                End If
                            End If
                            If Legend.Orientation = 1 Then
                                EntryTop = EntryTop + Legend.Entry(Legend.EntryId).MaxTitleHeight
                            End If
                            A1 = Legend.Left + Legend.MarginInside(0) + Legend.Entry(Legend.EntryId).HortText
                            ' Text sits 5% of its height below EntryTop and is centered against a
                            ' taller symbol area; e.g. MaxSymHeight 30 and S 20 move it down a
                            ' further 5.
                            TextTop = EntryTop + S * 0.05
                            ' The symbol center is the symbol column plus half its space,
                            ' vertically at MaxSymHeight / 2.1 below EntryTop.
                            C1 = Legend.Left + Legend.MarginInside(0) + Legend.Entry(Legend.EntryId).HortSymbol + Legend.Entry(Legend.EntryId).SymbolSpace / 2
                            D1 = EntryTop + MaxSymHeight / 2.1
                            If S < MaxSymHeight Then
                                DiffHeight = Math.Abs(MaxSymHeight - S)
                                TextTop = TextTop + DiffHeight * 0.5
                            End If
                            ' Text shorter than the tallest label is nudged right by 15% of the
                            ' height difference.
                            If S < Legend.MaxTHeight Then
                                DiffHeight = Math.Abs(Legend.MaxTHeight - S)
                                A1 = A1 + DiffHeight * 0.15
                            End If
                            PlotFormFactory.DrawTextLine(TxTEntries, W, H, A1, TextTop, 1, Graphic)
                            If Legend.GLabSymDisplayType = 0 Then
                                ' Stacked box symbols are placed one radius above and one below
                                ' the center.
                                If CountBoxPlots = 1 Then
                                    AxisHelper.DrawSymbol(Sym, C1, D1 - Sym.Radius, Graphic)
                                    AxisHelper.DrawSymbol(SymAdjacent, C1, D1 + Sym.Radius, Graphic)
                                Else
                                    AxisHelper.DrawSymbol(Sym, C1, D1, Graphic)
                                End If
                            End If
                    End Select
                    ' The advance repeats the height choice above so VertPosition moves by the
                    ' same amount in every pass.
                    Select Case Legend.VertSpacingType
                        Case 0
                            Select Case Kind
                                Case 1
                                    Legend.VertPosition = Legend.VertPosition + H
                                Case 2, 3
                                    Legend.VertPosition = Legend.VertPosition + Legend.MaxBoxHeight
                            End Select
                        Case 1
                            Legend.VertPosition = Legend.VertPosition + H
                    End Select
                    Legend.VertPosition = Legend.VertPosition + (Legend.SpacingBefore + Legend.SpacingAfter)
                    ' The group's extra vertical space is added to the running position only in
                    ' Orientation 0.
                    If Legend.Orientation = 0 Then
                        If Legend.GroupLabels(Group).ShowVertSpace <> 0 Then Legend.VertPosition = Legend.VertPosition + Legend.GroupLabels(Group).VerticalSpace
                    End If
                    ' MaxBoxHeight grows during passes 1 and 2; pass 3 only reads it.
                    Select Case Kind
                        Case 3
                        Case 1
                            If H > Legend.MaxBoxHeight Then Legend.MaxBoxHeight = H
                        Case 2
                            If H > Legend.MaxBoxHeight Then Legend.MaxBoxHeight = H
                            Legend.Entry(Legend.EntryId).Height = Legend.VertPosition - Legend.Entry(Legend.EntryId).Height
                    End Select
                End If
            End With
        Next
		
	End Sub
	
End Module
End Namespace
