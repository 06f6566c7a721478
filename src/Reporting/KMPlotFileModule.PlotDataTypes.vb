' Holds the plot's drawing-order filter and the serializable layout records behind it.
' ComputeSubOrder first calls ApplyPlotType and then copies into SubOrder only those entries of
' Order whose element the plot's flags allow, remembering each kept entry's source position.
' KMPlotInType and KMPlotDataType deep-copy themselves through Clone, cloning nested structures
' and arrays so that the copy shares no mutable state. KMPlotDataType also turns its settings into
' one delimited string and back; SaveToString and LoadSettings must keep the same field order for
' a round trip to work.
Imports Reporting.LegendStructures

Namespace Reporting
Partial Module KMPlotFileModule

   Partial Friend Structure KMPlotType
      Implements ICloneable

      ''' <summary>
      ''' Builds SubOrder as the ordered subsequence of Order(0..NumOrder) that will be drawn, and
      ''' SubOrderIndexes as the Order position each kept item came from. Example: Order =
      ''' {LineFill, TwoLines, LegendItem}, NumOrder = 2, HasMainLineFill False,
      ''' NumPlotLinesDisplayed = 2, HasLegend True gives SubOrder = {TwoLines, LegendItem},
      ''' SubOrderIndexes = {1, 2} and NumOrderDisplayed = 1.
      ''' </summary>
      Friend Sub ComputeSubOrder()
         Dim J As PlotOrderItem
         Dim DoIt As Boolean
         Dim I As Integer = -1

         ' Sized for the worst case where every entry of Order is kept; both arrays are trimmed
         ' after the loop.
         ReDim SubOrder(NumOrder)
         ReDim SubOrderIndexes(NumOrder)

         ' Runs before any flag below is read, so whatever it changes takes effect on this pass.
         ApplyPlotType()

         For J = 0 To NumOrder
            DoIt = False

            ' Only the listed items depend on a flag; SkipItem and every value that falls to Case
            ' Else are always kept.
            Select Case Order(J)
               Case PlotOrderItem.SkipItem
                  DoIt = True
               Case PlotOrderItem.LineFill
                  DoIt = HasMainLineFill
               Case PlotOrderItem.FitLineOnly, PlotOrderItem.FitAndConfidence
                  ' Fit items need exactly two displayed lines and a fit confidence interval
                  ' together; with one line, or with three, they are dropped even when HasFitCI is
                  ' set.
                  DoIt = (NumPlotLinesDisplayed = 2) And HasFitCI
               Case PlotOrderItem.LineWithFit, PlotOrderItem.TwoLines
                  DoIt = NumPlotLinesDisplayed = 2
               Case PlotOrderItem.LineConfidence, PlotOrderItem.ConfidenceBandItem
                  DoIt = HasMainCI
               Case PlotOrderItem.RefLineSingle2
                  DoIt = HasRefLineSingle
               Case PlotOrderItem.CensorA, PlotOrderItem.CensorB
                  DoIt = HasCensorSyms
               Case PlotOrderItem.DataSymbols2
                  DoIt = HasDataSyms
               Case PlotOrderItem.RefLines
                  DoIt = HasRefLines
               Case PlotOrderItem.LegendItem
                  DoIt = HasLegend
               Case PlotOrderItem.AtRiskTable2
                  DoIt = HasAtRiskTable
               Case Else
                  DoIt = True
            End Select

            If DoIt Then
               I += 1
               SubOrderIndexes(I) = J
               SubOrder(I) = Order(J)
            End If
         Next J

         ' With I = -1 this leaves zero-length arrays. NumOrderDisplayed is therefore an upper
         ' bound, one less than the kept count, not the count itself.
         ReDim Preserve SubOrderIndexes(I)
         ReDim Preserve SubOrder(I)
         NumOrderDisplayed = I
      End Sub

   End Structure

   <Serializable()>
   Friend Structure KMPlotInType : Implements ICloneable
      Dim Version As Integer
      Dim InString As String
      Dim SPL As SpInParmsType
      Dim MaxDataIndex As Integer
      Dim LineData() As LinePlotLineDataType

      ''' <summary>
      ''' Deep copy: SPL and each LineData element are copied through their own Clone. Strings are
      ''' immutable, so assigning InString is enough. If LineData is Nothing, the copy's array also
      ''' stays Nothing.
      ''' </summary>
      Friend Function Clone() As Object Implements ICloneable.Clone
         Dim I As Integer
         Dim iMax As Integer
         Dim Temp As New KMPlotInType

         Temp.Version = Version
         Temp.InString = InString
         Temp.SPL = CType(SPL.Clone(), SpInParmsType)
         Temp.MaxDataIndex = MaxDataIndex
         If LineData IsNot Nothing Then
            ' Copying up to the source's upper bound keeps the same bounds, including element 0.
            iMax = LineData.GetUpperBound(0)
            ReDim Temp.LineData(iMax)
            For I = 0 To iMax
               Temp.LineData(I) = CType(LineData(I).Clone(), LinePlotLineDataType)
            Next I
         End If
         Clone = Temp
      End Function
   End Structure

   <Serializable()>
   Friend Structure KMPlotDataType : Implements ICloneable
      Dim Version As Integer
      ''' <summary>
      ''' Indices 0 to 3 are used; both the text load and the text save handle them in the order 2,
      ''' 3, 0, 1.
      ''' </summary>
      Dim Margin() As Integer
      Dim DataHeight As Integer
      Dim DataWidth As Integer
      Dim Orientation As Integer
      Dim SampleCount As Integer
      Dim ShowBackgroundFill As Integer
      Dim ShowInteriorFill As Integer
      Dim ShowBackgroundFrame As Integer
      Dim BackgroundFrame As LineGroupsStructure
      Dim BackgroundFrameAddEnds As LineAddEndsType
      Dim BackgroundFill As FillStructure
      Dim BackgroundTransparency As Integer
      Dim InteriorTransparency As Integer
      Dim InteriorFill As FillStructure
      ''' <summary>
      ''' Copied by Clone but never written by SaveToString or read by LoadSettings, like
      ''' BackgroundFrameAddEnds and the two grid modes.
      ''' </summary>
      Dim LogScale() As Integer
      Dim XGridMode As Integer
      Dim YGridMode As Integer
      Dim XMin As Double         'x axis minimum for data in this plot
      Dim XMax As Double         'x axis maximum for data in this plot
      Dim YMin As Double         'y axis minimum for data in this plot
      Dim YMax As Double         'y axis maximum for data in this plot
      Dim XAxisSet As Integer
      Dim YAxisSet As Integer
      Dim iGridLine1() As Integer  'index of the first group of grid lines
      Dim iGridLine2() As Integer  'index of the second group of grid lines
      Dim NumGroups As Integer
      Dim NumGroupVars As Integer
      Dim MaxGroupVars As Integer
      ''' <summary>
      ''' LoadSettings and SaveToString use elements 1 to NumGroupVars; element 0 is only zeroed by
      ''' the default branch.
      ''' </summary>
      Dim GroupVars() As Integer

      Friend Function Clone() As Object Implements ICloneable.Clone
         Dim Temp As New KMPlotDataType

         Temp.Version = Version
         ' Array.Clone on an Integer array gives an independent copy of the values, so editing the
         ' copy's margins leaves the source unchanged; a Nothing array stays Nothing.
         If Margin IsNot Nothing Then Temp.Margin = Margin.Clone()
         Temp.DataHeight = DataHeight
         Temp.DataWidth = DataWidth
         Temp.Orientation = Orientation
         Temp.SampleCount = SampleCount
         Temp.ShowBackgroundFill = ShowBackgroundFill
         Temp.ShowInteriorFill = ShowInteriorFill
         Temp.ShowBackgroundFrame = ShowBackgroundFrame
         ' Nested structures go through their own Clone, so the copy does not share their inner
         ' state.
         Temp.BackgroundFrame = CType(BackgroundFrame.Clone(), LineGroupsStructure)
         Temp.BackgroundFrameAddEnds = CType(BackgroundFrameAddEnds.Clone(), LineAddEndsType)
         Temp.BackgroundFill = CType(BackgroundFill.Clone(), FillStructure)
         Temp.BackgroundTransparency = BackgroundTransparency
         Temp.InteriorTransparency = InteriorTransparency
         Temp.InteriorFill = CType(InteriorFill.Clone(), FillStructure)
         If LogScale IsNot Nothing Then Temp.LogScale = LogScale.Clone()

         Temp.XGridMode = XGridMode
         Temp.YGridMode = YGridMode
         Temp.XMin = XMin
         Temp.XMax = XMax
         Temp.YMin = YMin
         Temp.YMax = YMax
         Temp.XAxisSet = XAxisSet
         Temp.YAxisSet = YAxisSet
         If iGridLine1 IsNot Nothing Then Temp.iGridLine1 = iGridLine1.Clone()
         If iGridLine2 IsNot Nothing Then Temp.iGridLine2 = iGridLine2.Clone()
         Temp.NumGroups = NumGroups
         Temp.NumGroupVars = NumGroupVars
         Temp.MaxGroupVars = MaxGroupVars
         If GroupVars IsNot Nothing Then Temp.GroupVars = GroupVars.Clone()
         Clone = Temp
      End Function

      ''' <summary>
      ''' Splits Source on the localized separator and fills every persisted field. Ten or fewer
      ''' fields means the whole default branch is used, with no partial read. Margin, iGridLine1
      ''' and iGridLine2 are indexed but not allocated here, so they must already hold indices 0 to
      ''' 3 and 0 to 1. GroupVars is reallocated in both branches.
      ''' </summary>
      Friend Sub LoadSettings(ByVal Source As String)
         Dim Items() As String = {StringTable.ReadString(2962)}
         Dim Count As Integer
         Dim I As Integer
         Dim Index As Integer

         ' Count, the number of pieces SplitByString reports, alone decides which branch runs
         ' below.
         Count = SeriesModule.SplitByString(Source, GlobalSettings.LocalizedTextFortyEight, Items)
         If Count <= 10 Then
            Version = 0
            Margin(2) = 12
            Margin(3) = 12
            Margin(0) = 12
            Margin(1) = 12
            DataWidth = 500
            DataHeight = 500
            Orientation = 0
            SampleCount = 100
            ' The same string-table entry seeds the background fill, the background frame and the
            ' interior fill.
            BackgroundFill.Parse(StringTable.ReadString(50523))
            BackgroundTransparency = 0
            InteriorTransparency = 0
            ShowBackgroundFill = 1
            ShowBackgroundFrame = 0
            ShowInteriorFill = 1
            BackgroundFrame.Parse(StringTable.ReadString(50523))
            InteriorFill.Parse(StringTable.ReadString(50523))
            XMin = 0
            XMax = 0
            YMin = 0
            YMax = 0
            XAxisSet = 0
            YAxisSet = 0
            iGridLine1(1) = 0
            iGridLine2(1) = 0
            iGridLine1(0) = 0
            iGridLine2(0) = 0
            NumGroups = 0
            NumGroupVars = 0
            MaxGroupVars = 0
            ' With NumGroupVars = 0 this makes a single element, which the loop then sets to 0.
            ReDim GroupVars(NumGroupVars)
            For I = 0 To NumGroupVars
               GroupVars(I) = 0
            Next I
         Else
            ' Index is raised before each read, so the first field read is Items(1) for Version
            ' and Items(0) is never read here.
            Index = 0
            Index += 1
            Version = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            Margin(2) = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            Margin(3) = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            Margin(0) = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            Margin(1) = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            DataHeight = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            DataWidth = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            Orientation = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            SampleCount = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            ShowBackgroundFill = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            ShowBackgroundFrame = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            ShowInteriorFill = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            BackgroundFrame.Parse(Items(Index))
            Index += 1
            BackgroundFill.Parse(Items(Index))
            Index += 1
            BackgroundTransparency = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            InteriorTransparency = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            InteriorFill.Parse(Items(Index))
            Index += 1
            ' The four axis limits are read without CInt, so fractional values are kept as
            ' Doubles.
            XMin = NumberParser2.ParseNumericText(Items(Index))
            Index += 1
            XMax = NumberParser2.ParseNumericText(Items(Index))
            Index += 1
            YMin = NumberParser2.ParseNumericText(Items(Index))
            Index += 1
            YMax = NumberParser2.ParseNumericText(Items(Index))
            Index += 1
            XAxisSet = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            YAxisSet = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            ' Grid-line slots are read with slot 1 of both arrays before slot 0, the order
            ' SaveToString writes them.
            iGridLine1(1) = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            iGridLine2(1) = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            iGridLine1(0) = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            iGridLine2(0) = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            NumGroups = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            NumGroupVars = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Index += 1
            MaxGroupVars = CInt(NumberParser2.ParseNumericText(Items(Index)))
            ' Reads one extra field for each group variable. Example: NumGroupVars = 3 reads three
            ' more fields into GroupVars(1), (2) and (3), and GroupVars(0) is left at 0 by ReDim.
            ReDim GroupVars(NumGroupVars)
            For I = 1 To NumGroupVars
               Index += 1
               GroupVars(I) = CInt(NumberParser2.ParseNumericText(Items(Index)))
            Next I
         End If
      End Sub

      ''' <summary>
      ''' Writes 30 fixed fields, Version through MaxGroupVars, then the NumGroupVars values
      ''' GroupVars(1..NumGroupVars), all joined with the separator LoadSettings splits on. Any
      ''' field added, removed or moved here must change LoadSettings in the same way, or every
      ''' later field is read into the wrong member.
      ''' </summary>
      Friend Function SaveToString() As String
         Dim Sep As String = GlobalSettings.LocalizedTextFortyEight
         Dim Result As String = Version.ToString()
         Dim I As Integer

         Result = Result & Sep & Margin(2).ToString()
         Result = Result & Sep & Margin(3).ToString()
         Result = Result & Sep & Margin(0).ToString()
         Result = Result & Sep & Margin(1).ToString()
         Result = Result & Sep & DataHeight.ToString()
         Result = Result & Sep & DataWidth.ToString()
         Result = Result & Sep & Orientation.ToString()
         Result = Result & Sep & SampleCount.ToString()
         Result = Result & Sep & ShowBackgroundFill.ToString()
         Result = Result & Sep & ShowBackgroundFrame.ToString()
         Result = Result & Sep & ShowInteriorFill.ToString()
         ' The nested structures are written through their own Serialize output and read back
         ' through Parse, each taking a single field.
         Result = Result & Sep & BackgroundFrame.Serialize()
         Result = Result & Sep & BackgroundFill.Serialize()
         Result = Result & Sep & BackgroundTransparency.ToString()
         Result = Result & Sep & InteriorTransparency.ToString()
         Result = Result & Sep & InteriorFill.Serialize()
         Result = Result & Sep & XMin.ToString()
         Result = Result & Sep & XMax.ToString()
         Result = Result & Sep & YMin.ToString()
         Result = Result & Sep & YMax.ToString()
         Result = Result & Sep & XAxisSet.ToString()
         Result = Result & Sep & YAxisSet.ToString()
         Result = Result & Sep & iGridLine1(1).ToString()
         Result = Result & Sep & iGridLine2(1).ToString()
         Result = Result & Sep & iGridLine1(0).ToString()
         Result = Result & Sep & iGridLine2(0).ToString()
         Result = Result & Sep & NumGroups.ToString()
         Result = Result & Sep & NumGroupVars.ToString()
         Result = Result & Sep & MaxGroupVars.ToString()
         ' Starting at 1 matches the load loop, so GroupVars(0) is never saved.
         For I = 1 To NumGroupVars
            Result = Result & Sep & GroupVars(I).ToString()
         Next I
         Return Result
      End Function
   End Structure

   Friend Enum DataKind
      Empty = 0
      Frame = 1
      Axes = 2
      Grid = 3
      Background = 4
      Interior = 5
      Legend2 = 6
      Title = 7
      Labels = 8
      Ticks = 9
      FitLine = 10
      DoubleLine = 11
      ConfidenceBand = 12
      MainFill = 13
   End Enum

   ''' <summary>
   ''' These values fill Order. ComputeSubOrder keeps Unset, Start through DataPoints, Ruler, Scale
   ''' and Caption unconditionally through its Case Else branch.
   ''' </summary>
   Friend Enum PlotOrderItem
      Unset = -1
      Start = 0
      AxisLine = 1
      TickMarks = 2
      GridLines = 3
      FrameBorder = 4
      AxisLabels = 5
      TitleText = 6
      SubtitleText = 7
      FooterText = 8
      DataPoints = 9
      FitLineOnly = 10
      LineWithFit = 11
      LineConfidence = 12
      LineFill = 13
      RefLineSingle2 = 14
      FitAndConfidence = 15
      TwoLines = 16
      ConfidenceBandItem = 17
      SkipItem = 18
      CensorA = 19
      CensorB = 20
      DataSymbols2 = 21
      RefLines = 22
      Ruler = 23
      Scale = 24
      Caption = 25
      LegendItem = 26
      AtRiskTable2 = 27
   End Enum

   Friend Enum LegendSymbolSource
      LinearScale = 0
      LogScale2 = 1
      CustomScale = 2
   End Enum

   ''' <summary>
   ''' Explicit values keep each member's integer fixed even if members are reordered or new ones
   ''' are inserted.
   ''' </summary>
   Friend Enum PlotKind
      NoElement = 0
      HeaderText = 1
      FooterText = 2
      LeftLabel = 3
      RightLabel = 4
      TopLabel = 5
      BottomLabel = 6
      XTickMarks = 7
      YTickMarks = 8
      XGridLines = 9
      YGridLines = 10
      XAxisLine = 11
      YAxisLine = 12
      PlotArea = 13
      DataPoints = 14
      CensorMarks = 15
      SurvivalCurve = 16
      ConfidenceBand = 17
      ReferenceLine = 18
      StepLine = 19
      LegendBox = 20
      AtRiskItems = 21
      PValueText = 22
      MedianMarker = 23
      ScaleElement = 24
      ZoomElement = 25
      CaptionElement = 26
      BorderElement = 27
      ShadingElement = 28
      HighlightElement = 29
      AnnotationElement = 30
      Hazard = 31
   End Enum

End Module
End Namespace
