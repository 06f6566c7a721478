Namespace Reporting
Partial Module LegendRenderer

    Partial Public Structure ViolinPlotStructure

        ''' <summary>
        ''' The violin plot keeps the box plot's record: every setting joined by the same separator
        ''' in the same order, so Parse reads it back field by field.
        ''' </summary>
        Friend Function Serialize() As String
            Dim OutString As String
            Dim D As String
            Dim I As Integer
            D = GlobalSettings.LocalizedTextTwentyThree
            Version = 1
            OutString = Version.ToString
            OutString = OutString & D & NumFactors.ToString
            OutString = OutString & D & CInt(Formtype).ToString
            OutString = OutString & D & NumItems.ToString
            OutString = OutString & D & NumLines.ToString
            OutString = OutString & D & NumOrder.ToString
            OutString = OutString & D & NumSyms.ToString
            OutString = OutString & D & NumSymRefs.ToString
            OutString = OutString & D & Axis(2).Serialize 'Group
            OutString = OutString & D & Axis(3).Serialize 'Subgroup
            OutString = OutString & D & Axis(0).Serialize 'Y-axis
            OutString = OutString & D & Axis(1).Serialize 'X-axis (NA)
            OutString = OutString & D & Box.Side(0).BorderLine.Serialize
            OutString = OutString & D & Box.Side(1).BorderLine.Serialize
            OutString = OutString & D & Box.Serialize
            OutString = OutString & D & Box.Side(0).BoxFill.Serialize
            OutString = OutString & D & Box.Side(1).BoxFill.Serialize
            OutString = OutString & D & GapGroup.ToString
            OutString = OutString & D & GapSubgroup.ToString
            OutString = OutString & D & GapAddedPlots.ToString
            OutString = OutString & D & OverlayAddedPlots.ToString
            OutString = OutString & D & DataLabel.Serialize
            OutString = OutString & D & DataLabelPosition.ToString
            OutString = OutString & D & Box.Side(0).Crossbar.Serialize
            OutString = OutString & D & Box.Side(1).Crossbar.Serialize
            OutString = OutString & D & Box.Side(0).CrossbarTick.ToString
            OutString = OutString & D & Box.Side(1).CrossbarTick.ToString
            OutString = OutString & D & Box.Side(0).CrossbarPct.ToString
            OutString = OutString & D & Box.Side(1).CrossbarPct.ToString
            For I = 1 To NumLines 'Active Lines (Means)
                OutString = OutString & D & Line(I).Serialize
            Next
            OutString = OutString & D & Box.Side(0).Whisker.Serialize
            OutString = OutString & D & Box.Side(1).Whisker.Serialize
            OutString = OutString & D & Box.Side(0).ConnectBetween.Serialize
            OutString = OutString & D & Box.Side(1).ConnectBetween.Serialize
            OutString = OutString & D & Box.Side(0).ConnectWithin.Serialize
            OutString = OutString & D & Box.Side(1).ConnectWithin.Serialize
            OutString = OutString & D & Box.ConnectBetween50.Serialize
            OutString = OutString & D & Box.ConnectWithin50.Serialize
            OutString = OutString & D & Box.ConnectBetweenMeans.Serialize
            OutString = OutString & D & Box.ConnectWithinMeans.Serialize
            OutString = OutString & D & GridLine1(0).Serialize
            OutString = OutString & D & GridLine1(1).Serialize
            OutString = OutString & D & GridLine2(0).Serialize
            OutString = OutString & D & GridLine2(1).Serialize
            OutString = OutString & D & Grid75.Serialize
            OutString = OutString & D & Grid50.Serialize
            OutString = OutString & D & Grid25.Serialize
            OutString = OutString & D & Labs.SerializeFourTitles
            OutString = OutString & D & Legend.ToFingerprint
            OutString = OutString & D & LegendBP.Serialize
            OutString = OutString & D & MedianLine.Serialize
            OutString = OutString & D & MedianSymbols.Serialize
            OutString = OutString & D & Meta.Serialize
            If SubOrder IsNot Nothing Then
                For I = 0 To NumOrderDisplayed
                    Order(SubOrderIndexes(I)) = SubOrder(I)
                Next I
            End If
            For I = 0 To NumOrder
                OutString = OutString & D & Order(I).ToString
            Next
            OutString = OutString & D & PD.ToDelimitedString
            OutString = OutString & D & PTile.Serialize
            OutString = OutString & D & Box.Side(0).OutlierMildSymbols.Serialize
            OutString = OutString & D & Box.Side(1).OutlierMildSymbols.Serialize
            OutString = OutString & D & Box.Side(0).OutlierSevereSymbols.Serialize
            OutString = OutString & D & Box.Side(1).OutlierSevereSymbols.Serialize
            OutString = OutString & D & DotPlot.Serialize
            OutString = OutString & D & ExtraSymbols.Serialize
            OutString = OutString & D & Xfactor.ToString
            OutString = OutString & D & Yfactor.ToString
            OutString = OutString & D & Ex.Serialize
            OutString = OutString & D & Density.Version.ToString
            OutString = OutString & D & Density.Active.ToString
            OutString = OutString & D & Density.NumCalcPoints.ToString
            OutString = OutString & D & Density.IntWidthMethod.ToString
            OutString = OutString & D & Density.IntWidthPctRange.ToString
            OutString = OutString & D & Density.SmoothMethod.ToString
            OutString = OutString & D & Density.Shape.ToString
            OutString = OutString & D & Density.PercentWidth.ToString
            OutString = OutString & D & Density.ShowDensity.ToString
            OutString = OutString & D & Density.ShowFill.ToString
            OutString = OutString & D & Density.ShowBorder.ToString
            OutString = OutString & D & Density.Border.Serialize
            OutString = OutString & D & Density.Fill.Serialize
            ErrBar.CurrentVersion = 1 'Add Version in BoxPlotString to include CILevel
            OutString = OutString & D & ErrBar.CurrentVersion.ToString
            OutString = OutString & D & ErrBar.Active.ToString
            OutString = OutString & D & ErrBar.LineDirection.ToString
            OutString = OutString & D & ErrBar.Multiplier

            OutString = OutString & D & ErrBar.ErrorBarType.ToString
            OutString = OutString & D & ErrBar.PercentWidth.ToString
            OutString = OutString & D & ErrBar.CrossbarPercentWidth.ToString
            OutString = OutString & D & ErrBar.ShowBorder.ToString
            OutString = OutString & D & ErrBar.ShowCrossBar.ToString
            OutString = OutString & D & ErrBar.ShowErrorBar.ToString
            OutString = OutString & D & ErrBar.ShowFill.ToString
            OutString = OutString & D & ErrBar.ShowLine.ToString
            OutString = OutString & D & CInt(ErrBar.LineSource).ToString
            OutString = OutString & D & ErrBar.ShowSymbol.ToString
            OutString = OutString & D & ErrBar.Border.Serialize
            OutString = OutString & D & ErrBar.Fill.Serialize
            OutString = OutString & D & ErrBar.Line.Serialize
            OutString = OutString & D & ErrBar.Sym.Serialize
            OutString = OutString & D & HP.ToHistoParmsText
            OutString = OutString & D & ErrBar.CenterType.ToString
            OutString = OutString & D & ErrBar.ShowRawSymbol.ToString
            OutString = OutString & D & ErrBar.JitterRawData.ToString
            OutString = OutString & D & ErrBar.RawDataPercentJitter.ToString
            OutString = OutString & D & ErrBar.RawSym.Serialize
            OutString = OutString & D & ErrBar.ErrorBarTypeMedian.ToString
            OutString = OutString & D & ErrBar.CILevel
            OutString = OutString & D & ErrBar.PercentileLow
            OutString = OutString & D & ErrBar.PercentileHigh
            OutString = OutString & D & OverlaySubgroups.ToString
            OutString = OutString & D & ReverseGroupAxisOrder.ToString
            OutString = OutString & D & ReverseSubGroupOrder.ToString
            Serialize = OutString
        End Function

        ''' <summary>
        ''' Reads a plot that Serialize wrote, field by field in the same order, over the defaults
        ''' that Initialize gave. A record too short for the fixed fields leaves the defaults.
        ''' </summary>
        Friend Sub Parse(ByVal Text As String)
            Dim A() As String = {""}
            Dim Count, K, I As Integer

            Count = SeriesModule.SplitByString(Text, GlobalSettings.LocalizedTextTwentyThree, A)
            If Count < 8 Then Exit Sub

            K = 0
            K += 1 : Version = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : NumFactors = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Formtype = CType(CInt(NumberParser2.ParseNumericText(A(K))), ZENDEZO.Enums._FormType)
            K += 1 : NumItems = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : NumLines = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : NumOrder = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : NumSyms = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : NumSymRefs = CInt(NumberParser2.ParseNumericText(A(K)))

            If Axis Is Nothing OrElse Axis.GetUpperBound(0) < 3 Then ReDim Preserve Axis(3)
            If Box.Side Is Nothing Then ReDim Box.Side(1)
            If GridLine1 Is Nothing Then ReDim GridLine1(1)
            If GridLine2 Is Nothing Then ReDim GridLine2(1)

            K += 1 : Axis(2).LoadFromString(A(K))
            K += 1 : Axis(3).LoadFromString(A(K))
            K += 1 : Axis(0).LoadFromString(A(K))
            K += 1 : Axis(1).LoadFromString(A(K))
            K += 1 : Box.Side(0).BorderLine.Parse(A(K))
            K += 1 : Box.Side(1).BorderLine.Parse(A(K))
            K += 1 : Box.Parse(A(K))
            K += 1 : Box.Side(0).BoxFill.Parse(A(K))
            K += 1 : Box.Side(1).BoxFill.Parse(A(K))
            K += 1 : GapGroup = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : GapSubgroup = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : GapAddedPlots = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : OverlayAddedPlots = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : DataLabel.Parse(A(K))
            K += 1 : DataLabelPosition = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Box.Side(0).Crossbar.Parse(A(K))
            K += 1 : Box.Side(1).Crossbar.Parse(A(K))
            K += 1 : Box.Side(0).CrossbarTick = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Box.Side(1).CrossbarTick = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Box.Side(0).CrossbarPct = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Box.Side(1).CrossbarPct = CInt(NumberParser2.ParseNumericText(A(K)))
            ' Line(0) is never written; lines 1 to NumLines follow.
            ReDim Preserve Line(SpecialFunctions.Max(NumLines, 0))
            For I = 1 To NumLines
                K += 1 : Line(I).Load(A(K))
            Next I
            K += 1 : Box.Side(0).Whisker.Parse(A(K))
            K += 1 : Box.Side(1).Whisker.Parse(A(K))
            K += 1 : Box.Side(0).ConnectBetween.Parse(A(K))
            K += 1 : Box.Side(1).ConnectBetween.Parse(A(K))
            K += 1 : Box.Side(0).ConnectWithin.Parse(A(K))
            K += 1 : Box.Side(1).ConnectWithin.Parse(A(K))
            K += 1 : Box.ConnectBetween50.Parse(A(K))
            K += 1 : Box.ConnectWithin50.Parse(A(K))
            K += 1 : Box.ConnectBetweenMeans.Parse(A(K))
            K += 1 : Box.ConnectWithinMeans.Parse(A(K))
            K += 1 : GridLine1(0).Parse(A(K))
            K += 1 : GridLine1(1).Parse(A(K))
            K += 1 : GridLine2(0).Parse(A(K))
            K += 1 : GridLine2(1).Parse(A(K))
            K += 1 : Grid75.LoadFromString(A(K))
            K += 1 : Grid50.LoadFromString(A(K))
            K += 1 : Grid25.LoadFromString(A(K))
            K += 1 : Labs.ParseFourTitles(A(K))
            K += 1 : Legend.LoadLegend(CellClassifier.ChooseByFlag(NumFactors, 3, 2), A(K), 17)
            K += 1 : LegendBP.LoadFromString(A(K))
            K += 1 : MedianLine.Parse(A(K))
            K += 1 : MedianSymbols.Deserialize(A(K))
            K += 1 : Meta.Deserialize(A(K))
            ReDim Order(NumOrder)
            For I = 0 To NumOrder
                K += 1 : Order(I) = CInt(NumberParser2.ParseNumericText(A(K)))
            Next I
            K += 1 : PD.Parse(A(K))
            K += 1 : PTile.Parse(A(K))
            K += 1 : Box.Side(0).OutlierMildSymbols.Deserialize(A(K))
            K += 1 : Box.Side(1).OutlierMildSymbols.Deserialize(A(K))
            K += 1 : Box.Side(0).OutlierSevereSymbols.Deserialize(A(K))
            K += 1 : Box.Side(1).OutlierSevereSymbols.Deserialize(A(K))
            K += 1 : DotPlot.Deserialize(A(K))
            K += 1 : ExtraSymbols.Deserialize(A(K))
            K += 1 : Xfactor = NumberParser2.ParseNumericText(A(K))
            K += 1 : Yfactor = NumberParser2.ParseNumericText(A(K))
            K += 1 : Ex.ParseLimits(A(K))
            K += 1 : Density.Version = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.Active = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.NumCalcPoints = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.IntWidthMethod = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.IntWidthPctRange = NumberParser2.ParseNumericText(A(K))
            K += 1 : Density.SmoothMethod = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.Shape = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.PercentWidth = NumberParser2.ParseNumericText(A(K))
            K += 1 : Density.ShowDensity = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.ShowFill = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.ShowBorder = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : Density.Border.Parse(A(K))
            K += 1 : Density.Fill.Parse(A(K))
            K += 1 : ErrBar.CurrentVersion = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.Active = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.LineDirection = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.Multiplier = NumberParser2.ParseNumericText(A(K))
            K += 1 : ErrBar.ErrorBarType = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.PercentWidth = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.CrossbarPercentWidth = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowBorder = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowCrossBar = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowErrorBar = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowFill = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowLine = CBool(A(K))
            K += 1 : ErrBar.LineSource = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowSymbol = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.Border.Parse(A(K))
            K += 1 : ErrBar.Fill.Parse(A(K))
            K += 1 : ErrBar.Line.Parse(A(K))
            K += 1 : ErrBar.Sym.Deserialize(A(K))
            K += 1 : HP.ParseHistoParms(A(K))
            K += 1 : ErrBar.CenterType = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.ShowRawSymbol = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.JitterRawData = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.RawDataPercentJitter = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.RawSym.Deserialize(A(K))
            K += 1 : ErrBar.ErrorBarTypeMedian = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ErrBar.CILevel = NumberParser2.ParseNumericText(A(K))
            K += 1 : ErrBar.PercentileLow = NumberParser2.ParseNumericText(A(K))
            K += 1 : ErrBar.PercentileHigh = NumberParser2.ParseNumericText(A(K))
            K += 1 : OverlaySubgroups = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ReverseGroupAxisOrder = CInt(NumberParser2.ParseNumericText(A(K)))
            K += 1 : ReverseSubGroupOrder = CInt(NumberParser2.ParseNumericText(A(K)))

            ' The layers shown follow the order just read.
            SetSubOrder()
        End Sub

        ' The violin dialog and renderer start, write and read the plot under these names: the
        ' defaults of the form and input kind (Initialize), then a stored plot over them.
        Friend Function GetDefaultGraphicString() As String
            Return Serialize()
        End Function
        Friend Sub SetGraphicOptionList(ByVal formTypeId As Integer, ByVal inputType As ZENDEZO.Enums._ProcDataInputType, ByVal Text As String)
            Parse(Text)
        End Sub
        Friend Sub SetMemberValues(ByVal formTypeId As Integer, ByVal inputType As ZENDEZO.Enums._ProcDataInputType, ByVal Text As String)
            Parse(Text)
        End Sub
        Friend Sub SetViolinPlotStructureDefaultValues(ByVal formTypeId As Integer, ByVal inputType As ZENDEZO.Enums._ProcDataInputType, ByVal Text As String)
            Initialize(formTypeId, inputType)
            Parse(Text)
        End Sub
        ''' <summary>The plot kind and title follow the form type before the data are drawn (SetPlotType).</summary>
        Friend Sub ResetData()
            SetPlotType()
        End Sub
        ''' <summary>The axis labels' layout follows the plot's orientation (SetLabelLayout).</summary>
        Friend Sub ApplyOrientation()
            SetLabelLayout()
        End Sub
        Friend Sub Normalize()
            SetLabelLayout()
        End Sub

        ' Initialize runs the same three steps as the box plot's Configure under these names: the
        ' plot kind from the form (SetPlotType), the layers shown (SetSubOrder) and, last, the axis
        ' label layout (SetLabelLayout).
        Friend Sub InitializePlot()
            SetPlotType()
        End Sub
        Friend Sub SubGroupOrderDefaults()
            SetSubOrder()
        End Sub
        Friend Sub InitializeDefaults()
            SetLabelLayout()
        End Sub

    End Structure

End Module
End Namespace
