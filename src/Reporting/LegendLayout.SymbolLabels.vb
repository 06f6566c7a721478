Imports System.Math
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports ZENDEZO.Enums
Imports Reporting.LegendStructures

Namespace Reporting
Partial Friend Module LegendLayout

#Region " Functions "

  ''' <summary>
  ''' Creates the symbol legend labels
  ''' </summary>
  ''' <param name="PassNum">pass number</param>
  ''' <param name="Leg">legend type structure</param>
  ''' <param name="GS">group symbols structure</param>
  ''' <param name="g">graphics page</param>
  ''' <remarks></remarks>
  Friend Sub DrawSymbolLabels(ByVal PassNum As Integer, _
                              ByRef Leg As LegendType, ByRef GS As SymbolGroupsStructure, ByRef g As Graphics)
    ' Starts at 1, so index 0 of SymbolLabels and GS is never laid out here. LayoutEntry reads the
    ' shared font, layout and size settings from index 0.
    Dim EntryNum As Integer = 0
    Dim Colid As Integer = 1
    Dim Label As String
    Dim sllab As Integer
    Dim LSS As SymbolStructure
    Dim LType As LegendGroupType()

    For sllab = Colid To Leg.NumSLab
      LType = Leg.SymbolLabels
      With LType(sllab)
        EntryNum = 0
        ' Valid is recomputed for every index, shown or not. It becomes 1 only when both LocationX
        ' and LocationY are numeric.
        With GS.Ref(sllab)
          .Valid = 0
          If IsNumeric(.LocationX) = True Then
            If IsNumeric(.LocationY) = True Then
              .Valid = 1
            End If
          End If
        End With
        If (LType(sllab).Show <> 0) And (GS.Ref(sllab).Active = 1) And (GS.Ref(sllab).Valid = 1) Then
          ' LayoutEntry rewrites Radius, PcntSize, BorderWidth and Shape on the symbol it gets, so
          ' it is handed the Clone result rather than GS.Group itself.
          LSS = CType(GS.Group(sllab).Clone, SymbolStructure)
          Label = Leg.SymbolLabels(sllab).TxT.Text
          LayoutEntry(2, PassNum, sllab, EntryNum, Label, Leg, LSS, g)
        End If
      End With
    Next
  End Sub

  ''' <summary>
  ''' Creates the title legend label
  ''' </summary>
  ''' <param name="PassNum">pass number</param>
  ''' <param name="Leg">legend type structure</param>
  ''' <param name="GSym">group symbol structure</param>
  ''' <param name="g">graphics page</param>
  ''' <remarks></remarks>
  Friend Sub DrawTitleLabel(ByVal PassNum As Integer, _
                            ByRef Leg As LegendType, ByRef GSym As SymbolStructure, ByRef g As Graphics)
    Dim EntryNum As Integer = 0
    Dim Lab As String
    Dim LSS As SymbolStructure
    Dim LType As LegendGroupType()

    LType = Leg.TextLabels
    With LType(0)
      EntryNum = 0
      If (LType(0).Show <> 0) Then
        Lab = Leg.TextLabels(0).TxT.Text
        LSS = CType(GSym.Clone, SymbolStructure)

        LayoutEntry(1, PassNum, 0, EntryNum, Lab, Leg, LSS, g)
      End If
    End With
  End Sub

  ''' <summary>
  ''' Writes the legend entries based on the token
  ''' </summary>
  ''' <param name="DoType">0 group legend, 1 title legend, 2 symbol legend</param>
  ''' <param name="PassNum">pass number</param>
  ''' <param name="PrintId">group id number</param>
  ''' <param name="EntryNum">entry number</param>
  ''' <param name="Text">text line</param>
  ''' <param name="Leg">legend structure</param>
  ''' <param name="Sym">symbol structure</param>
  ''' <param name="g">graphics page</param>
  ''' <remarks></remarks>
  Friend Sub LayoutEntry(ByVal DoType As Integer, _
                         ByVal PassNum As Integer, _
                         ByVal PrintId As Integer, _
                         ByRef EntryNum As Integer, _
                         ByVal Text As String, _
                         ByRef Leg As LegendType, _
                         ByRef Sym As SymbolStructure, _
                         ByRef g As Graphics)
    Dim Color As Integer
    Dim Symbol As _LegendDisplaySymbols
    Dim SymSize As _LegendSymbolSize
    Dim LType As LegendGroupType()
    Dim HTextPos, TitleWidth, TitleHeight, Ratio, Ratio2, Change As Single
    Dim VertTextPos, TextTop As Integer
    Dim gX, gY, Th, TitleTw As Single
    Dim THTE As New TextLineStructure
    Dim TitleHTE As New TextLineStructure

    ' TitleHTE is replaced only for a custom title. Otherwise it stays as allocated here and its
    ' measures are zeroed in pass 1.
    THTE.AllocateArrays()
    TitleHTE.AllocateArrays()

    'This is where we set which type of legend we are working with
    Select Case DoType
      Case 0 'group legend
        LType = Leg.GroupLabels
        Color = Leg.GLabColorSource
        Symbol = CType(Leg.GLabSymDisplayType, _LegendDisplaySymbols)
        SymSize = CType(Leg.GLabUseActualSymSize, _LegendSymbolSize)
      Case 1 'title legend
        LType = Leg.TextLabels
        Color = Leg.TLabColorSource
        Symbol = CType(Leg.TLabDisplayAsSquares, _LegendDisplaySymbols)
        SymSize = CType(Leg.TLabUseActualSymSize, _LegendSymbolSize)
      Case 2 'symbol legend
        LType = Leg.SymbolLabels
        Color = Leg.SLabColorSource
        Symbol = CType(Leg.SLabDisplayAsSquares, _LegendDisplaySymbols)
        SymSize = CType(Leg.SLabUseActualSymSize, _LegendSymbolSize)
    End Select

    ' Called once per entry in each of three passes. Pass 1 measures and records sizes and maxima,
    ' pass 2 fills Leg.Entry sizes, and pass 3 draws using what the first two stored.
    With LType(PrintId)

      If PassNum = 1 Then
        ' Sections are added only while measuring, so passes 2 and 3 do not add them again.
        AddLegendSection(EntryNum, LType(PrintId).NewColumn, Leg)
      End If

      If LType(PrintId).CustomTitle = 1 Then
        TitleHTE = CType(LType(PrintId).Title.Clone, TextLineStructure)
      End If

      ' Without a custom font, entry 0 supplies the font. ColorSource then picks the color: 0
      ' keeps the text color, 1 takes the symbol fill, 2 takes the symbol border.
      If (LType(PrintId).CustomFont = 0) Then
        THTE = CType(LType(0).TxT.Clone, TextLineStructure)
        If Color = 0 Then
          THTE.Color = LType(0).TxT.Color
        ElseIf Color = 1 Then
          THTE.Color = AxisScaling.GetFillArgb(Sym.Fill)
          THTE.Transparency = Sym.FillTransparency
        ElseIf Color = 2 Then
          THTE.Color = Sym.BorderColor.ToArgb()
          THTE.Transparency = Sym.BorderColorTransparency
        End If
      Else
        THTE = CType(LType(PrintId).TxT.Clone, TextLineStructure)
      End If

      If LType(PrintId).CustomLayout = 0 Then
        Call AxisScaling.CopyTextLineStyle(LType(0).TxT, THTE)
      Else
        Call AxisScaling.CopyTextLineStyle(LType(PrintId).TxT, THTE)
      End If

      With THTE
        ' Vertical alignment is forced to 0 for the current layout type. Placement in the box is
        ' worked out below instead.
        .VertAlign(.LayType) = 0
        .Text = Text
      End With

      ' Incremented before use, so each call writes to the next slot of Leg.Entry. The same order
      ' of calls across passes keeps slots matched to entries.
      Leg.EntryId += 1

      Select Case PassNum
        Case 1
          Leg.NumEntries += 1
          If LType(PrintId).CustomTitle = 1 Then
            Call ChartRenderer2.MeasureTextLine(TitleHTE, LType(PrintId).TitleWidth,
                                 LType(PrintId).TitleHeight, g)
          Else
            LType(PrintId).TitleWidth = 0
            LType(PrintId).TitleHeight = 0
          End If

          TitleHeight = LType(PrintId).TitleHeight
          TitleWidth = LType(PrintId).TitleWidth

          Call ChartRenderer2.MeasureTextLine(THTE, LType(PrintId).TWidth, LType(PrintId).THeight, g)

          If LType(PrintId).THeight > Leg.MaxTHeight Then
            Leg.MaxTHeight = LType(PrintId).THeight
          End If

          TitleTw = LType(PrintId).TWidth
          Th = LType(PrintId).THeight

          ' SymbolSize is a percentage, for example 150 gives a ratio of 1.5.
          Ratio = CSng(LType(0).SymbolSize * 0.01)
          If LType(PrintId).CustomSize = 0 Then
            Ratio2 = 1
          Else
            Ratio2 = CSng(LType(PrintId).SymbolSize * 0.01)
          End If

          'Change the radius of the symbol to the size of the font
          Select Case Symbol
            Case _LegendDisplaySymbols.Symbols
              'Now if the user did it based on the actual size in inches, they want a certain
              'percentage of the width used up.
              Select Case SymSize
                Case _LegendSymbolSize.Actual
                  'Some Symbols may have a percentage size, take the percentage as well.
                  If Sym.PcntSize > 0 Then
                    Sym.Radius = CSng(Sym.Radius * Ratio * Ratio2 * Sym.PcntSize * 0.01)
                  Else
                    Sym.Radius = GlobalSettings.UpdateTimeoutSeconds * Ratio * Ratio2
                  End If
                  ' The percentage is already folded into Radius, so PcntSize is reset to 100.
                  Sym.PcntSize = 100
                Case _LegendSymbolSize.Font
                  'Calculate how tall the text is so that we may resize the symbol taking into consideration
                  'that the user may wish a custom symbol font size.
                  Dim RadTh As Single = CSng(Th / 3.4 * Ratio * Ratio2)
                  Sym.Radius = RadTh
                  Sym.PcntSize = 100
                  ' Border width scales with font size against 8, so a 12 pt font gives 1.5 times
                  ' the width.
                  Sym.BorderWidth = Sym.BorderWidth * (THTE.Font.Size / 8) 'we are going to slow this down by the ratio
              End Select
            Case _LegendDisplaySymbols.Squares
              'Calculate how tall the text is so that we may resize the symbol taking into consideration
              'that the user may wish a custom symbol font size.
              Dim RadTh As Single = CSng(Th / 3.4 * Ratio * Ratio2)
              Sym.Shape.Value = -4 'symbolType.Square
              Sym.BorderWidth = 0
              Sym.Radius = RadTh
              Sym.PcntSize = 100
            Case _LegendDisplaySymbols.LabelOnly
              Sym.Shape.Value = -1
              Sym.BorderWidth = 0
              Sym.Radius = 0
              Sym.PcntSize = 100
          End Select

          ' Passes 2 and 3 restore Radius from this value instead of resizing again.
          LType(PrintId).SymRadius = Sym.Radius

        Case 2
          TitleTw = LType(PrintId).TWidth
          Th = LType(PrintId).THeight
          TitleHeight = LType(PrintId).TitleHeight
          TitleWidth = LType(PrintId).TitleWidth
          Sym.Radius = LType(PrintId).SymRadius
          Sym.PcntSize = 100
          Select Case Symbol
            Case _LegendDisplaySymbols.Symbols
              If SymSize = _LegendSymbolSize.Font Then
                Sym.BorderWidth = Sym.BorderWidth * (THTE.Font.Size / 8) 'we are going to slow this down by the ratio
              End If
            Case _LegendDisplaySymbols.Squares
              Sym.Shape.Value = -4 'symbolType.Square
              Sym.BorderWidth = 0
            Case _LegendDisplaySymbols.LabelOnly
              Sym.Shape.Value = -1
              Sym.BorderWidth = 0
          End Select

        Case 3
          TitleTw = LType(PrintId).TWidth
          Th = LType(PrintId).THeight
          TitleHeight = LType(PrintId).TitleHeight
          TitleWidth = LType(PrintId).TitleWidth
          Sym.Radius = LType(PrintId).SymRadius
          Sym.PcntSize = 100
          Select Case Symbol
            Case _LegendDisplaySymbols.Symbols
              If SymSize = _LegendSymbolSize.Font Then
                Sym.BorderWidth = Sym.BorderWidth * (THTE.Font.Size / 8) 'we are going to slow this down by the ratio
              End If
            Case _LegendDisplaySymbols.Squares
              Sym.Shape.Value = -4 'symbolType.Square
              Sym.BorderWidth = 0
            Case _LegendDisplaySymbols.LabelOnly
              Sym.Shape.Value = -1
              Sym.BorderWidth = 0
          End Select
      End Select

      Select Case Leg.VertSpacingType
        Case 0 'automatic based on height of largest text or symbol
          Select Case PassNum
            Case 1
              Change = CSng(SpecialFunctions.Add(Th, Sym.Radius * 2.8))
            Case 2, 3
              ' With automatic spacing, passes 2 and 3 use the tallest box found so far, so every
              ' row gets the same height.
              Change = Leg.MaxBoxHeight
          End Select
        Case 1 'standard based on font size
          Change = CSng(SpecialFunctions.Add(Th, Sym.Radius * 2.8))
      End Select

      ' Leg.Entry must exist before Count is read below.
      If IsNothing(Leg.Entry) Then
        ReDim Leg.Entry(0 To 0)
      End If

      Dim UBoundVal As Integer = Leg.Entry.Count - 1
      ' Grows in blocks, with 10 spare slots past EntryId. Preserve keeps the entries already
      ' filled.
      If UBoundVal < Leg.EntryId Then
        ReDim Preserve Leg.Entry(0 To Leg.EntryId + 10)
      End If

      Select Case PassNum
        Case 1
          'Now add in extra Space between columns
          If LType(PrintId).ShowVertSpace <> 0 Then
            Leg.Entry(Leg.EntryId).VerticalSpace = LType(PrintId).VerticalSpace
          End If

        Case 2
          With Leg.Entry(Leg.EntryId)
            ' Holds the starting position for now. Pass 2 turns it into the entry's height at the
            ' end.
            .Height = Leg.VertPosition
            .TitleHeight = TitleHeight
            .TitleWidth = TitleWidth
            .WidthText = TitleTw
            Select Case Sym.Shape.Value
              Case -999
                .WidthSymbol = PlotRenderer3.MeasureSymbolHeight(Sym, g)
              Case Else
                ' Example: radius 5 and border 1 give a symbol width of 15.
                .WidthSymbol = CSng(Sym.Radius * 2.8 + Sym.BorderWidth)
            End Select
            'Now add in extra Space between columns
            If LType(PrintId).ShowVertSpace <> 0 Then
              .VerticalSpace = .VerticalSpace
            End If
          End With

        Case 3
          Dim ChangeBoxHeight As Single
          ' With orientation 1 the box height comes from the stored entry MaxHeight instead of
          ' Change.
          If Leg.Orientation = 1 Then
            ChangeBoxHeight = Leg.Entry(Leg.EntryId).MaxHeight
          Else
            ChangeBoxHeight = Change
          End If

          ' Vertical origin is the legend top plus the inner margin, the legend title height, the
          ' spacing before, and this entry's Vert offset.
          VertTextPos = CInt(Leg.Top + Leg.MarginInside(2) + Leg.THeightTitle + Leg.SpacingBefore + Leg.Entry(Leg.EntryId).Vert)

          If LType(PrintId).CustomTitle = 1 Then
            TitleWidth = Leg.Entry(Leg.EntryId).WidthEntry
            HTextPos = CSng(Leg.Left + Leg.MarginInside(0)) + Leg.Entry(Leg.EntryId).HortSymbol
            Call PlotFormFactory.DrawTextLine(TitleHTE, TitleWidth, TitleHeight, CInt(HTextPos), VertTextPos, 1, g)
            ' With orientation 0 the entry is placed below its custom title.
            If Leg.Orientation = 0 Then
              VertTextPos = CInt(VertTextPos + TitleHeight)
            End If
          End If

          If Leg.Orientation = 1 Then
            VertTextPos = CInt(VertTextPos + Leg.Entry(Leg.EntryId).MaxTitleHeight)
          End If

          'Here the text should be in the middle of the box
          HTextPos = CSng(Leg.Left + Leg.MarginInside(0)) + Leg.Entry(Leg.EntryId).HortText
          ' Text starts 5% of its height down. When the box is taller, it moves down by half the
          ' difference, for example box 30 and Th 20 add 5.
          TextTop = CInt(VertTextPos + Th * 0.05)

          'Next, find the center for the symbol
          gX = CSng(Leg.Left + Leg.MarginInside(0)) + Leg.Entry(Leg.EntryId).HortSymbol + Leg.Entry(Leg.EntryId).SymbolSpace / 2
          ' Divided by 2.1, which puts the symbol center slightly above the box middle.
          gY = CSng(VertTextPos + ChangeBoxHeight / 2.1)
          If Th < ChangeBoxHeight Then
            Dim HeightDiff As Single = Abs(ChangeBoxHeight - Th)
            TextTop = CInt(TextTop + HeightDiff * 0.5)
          End If
          If Th < Leg.MaxTHeight Then
            Dim HeightDiff As Single = Abs(Leg.MaxTHeight - Th)
            ' Shorter text is nudged right by 15% of its height shortfall from the tallest text.
            HTextPos = CSng(HTextPos + HeightDiff * 0.15)
          End If

          Call PlotFormFactory.DrawTextLine(THTE, TitleTw, Change, CInt(HTextPos), TextTop, 1, g)

          'call sub that draws the graph symbol
          Call AxisHelper.DrawSymbol(Sym, gX, gY, g)
      End Select

      ' VertPosition advances by the same rules in every pass, so the positions from pass 2 line
      ' up with the drawing in pass 3.
      Select Case Leg.VertSpacingType
        Case 0
          Select Case PassNum
            Case 1
              Leg.VertPosition += Change
            Case 2, 3
              Leg.VertPosition += Leg.MaxBoxHeight
          End Select
        Case 1
          Leg.VertPosition += Change
      End Select

      'Now add extra spacing after entry
      Leg.VertPosition += Leg.SpacingBefore + Leg.SpacingAfter

      'Now add in extra Space between columns
      If Leg.Orientation = 0 Then
        If LType(PrintId).ShowVertSpace <> 0 Then
          Leg.VertPosition += LType(PrintId).VerticalSpace
        End If
      End If

      'BACK TO PASS 1
      Select Case PassNum
        Case 1
          ' MaxBoxHeight only grows, and only in passes 1 and 2. Pass 3 relies on the value those
          ' passes reached.
          If Change > Leg.MaxBoxHeight Then
            Leg.MaxBoxHeight = Change
          End If
        Case 2
          If Change > Leg.MaxBoxHeight Then
            Leg.MaxBoxHeight = Change
          End If
          With Leg.Entry(Leg.EntryId)
            ' Start position subtracted from the current one, so Height covers the box plus
            ' spacing before and after and any vertical space.
            .Height = Leg.VertPosition - .Height
          End With
        Case 3
      End Select

    End With
  End Sub

#End Region

End Module
End Namespace
