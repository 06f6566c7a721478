' Converts a bar chart's settings to and from one delimited string, and sets axis label layout
' from the plot orientation. Serialize appends each field after the separator held in
' GlobalSettings.LocalizedTextThirteen, in a fixed order. LoadFromParts splits on the same
' separator and reads the fields back in that same order, so the two methods must always change
' together. Serialize stamps Version as 1, and LoadFromParts reads the two trailing reverse-order
' fields only when Version is 1 or more.
Option Strict Off
Option Explicit On

Imports ZENDEZO

Namespace Reporting

Partial Module BarChartRenderer
    '===============================================================================================
    '=================== Declaration section of module for Pareto Charts.===========================
    '===============================================================================================


    Partial Public Structure BarChartStructure
        Implements ICloneable


        ''' <summary>
        ''' Sets the layout type of each axis label and of its Ref label from PlotData.Orientation.
        ''' Orientation 1 gives axes 0 and 1 layout 1 and axes 2 and 3 layout 0, and orientation 0
        ''' swaps them. Any other orientation value leaves every layout as it was.
        ''' </summary>
        Friend Sub ApplyOrientationLayout()
            Select Case PlotData.Orientation
                Case 1
                    Axis(0).Label.LayType = 1
                    Axis(1).Label.LayType = 1
                    Axis(3).Label.LayType = 0
                    Axis(2).Label.LayType = 0
                    Axis(0).Ref.Label.LayType = 1
                    Axis(1).Ref.Label.LayType = 1
                    Axis(3).Ref.Label.LayType = 0
                    Axis(2).Ref.Label.LayType = 0
                Case 0
                    Axis(0).Label.LayType = 0
                    Axis(1).Label.LayType = 0
                    Axis(3).Label.LayType = 1
                    Axis(2).Label.LayType = 1
                    Axis(0).Ref.Label.LayType = 0
                    Axis(1).Ref.Label.LayType = 0
                    Axis(3).Ref.Label.LayType = 1
                    Axis(2).Ref.Label.LayType = 1
            End Select
        End Sub

        ''' <summary>
        ''' Rebuilds the structure from a string made by Serialize. K starts at 0 and is incremented
        ''' before each read, so reads begin at index 1, and every field is found only by its
        ''' position.
        ''' </summary>
        Friend Sub LoadFromParts(ByVal DialogNumber As Integer, ByVal Parms As String)
            Dim SubParameters() As String
            ReDim SubParameters(0)
            SubParameters(0) = ""
            Dim TotalNum As Integer = SeriesModule.SplitByString(Parms, GlobalSettings.LocalizedTextThirteen, SubParameters)
            ' Ten or fewer parts cannot hold a saved chart, so nothing is read. DialogNumber 52
            ' resets to defaults, any other number initializes the form, and the method then
            ' returns.
            If TotalNum <= 10 Then
                Select Case DialogNumber
                    Case 52 ' Factor Chart
                        ResetToDefaults(CType(DialogNumber, Enums._FormType))
                    Case Else
                        InitializeForm(CType(DialogNumber, Enums._FormType))
                End Select
                Exit Sub
            End If
            Dim K As Integer = 0
            ' The axes, the two-element grid line arrays, the legend margins, the labels and the
            ' arrays are reset before reading. This matters because later Parse calls write into
            ' GridLine1(0..1) and GridLine2(0..1) and into these allocated arrays.
            PlotRenderer3.ResetAxisParams(3, Axis)
            ReDim GridLine1(1)
            ReDim GridLine2(1)
            Legend.InitializeMargins()
            Labs.Initialize()
            PlotData.AllocateArrays()
            Meta.AllocateArrays()
            ' From here on, each read must match the write at the same position in Serialize. For
            ' example, the axes are read in the order 2, 3, 0, 1 because they are written in that
            ' order.
            K += 1 : Version = CInt(NumberParser2.ParseNumericText(SubParameters(K)))  ' For Upgrades
            K += 1 : NumFactors = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : Formtype = CType(CInt(NumberParser2.ParseNumericText(SubParameters(K))), Enums._FormType)
            K += 1 : NumItems = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : NumLines = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : NumOrder = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : NumSyms = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : NumSymRefs = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : AxisScale = CType(CInt(NumberParser2.ParseNumericText(SubParameters(K))), Enums._ParetoScale)
            K += 1 : SortOrder = CType(CInt(NumberParser2.ParseNumericText(SubParameters(K))), Enums._SortOrder)
            K += 1 : Axis(2).LoadFromString(SubParameters(K))
            K += 1 : Axis(3).LoadFromString(SubParameters(K))
            K += 1 : Axis(0).LoadFromString(SubParameters(K))
            K += 1 : Axis(1).LoadFromString(SubParameters(K))
            K += 1 : DataLabel.Parse(SubParameters(K))
            K += 1 : DataLabelPct.Parse(SubParameters(K))
            K += 1 : DataLabelFormat.LoadFromText(SubParameters(K))
            K += 1 : DataLabelFormatPct.LoadFromText(SubParameters(K))
            K += 1 : DataLabelPosition = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : GapGroup = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : GapSubgroup = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            ' Line gets NumLines+1 slots, but only 1 to NumLines are read, so slot 0 keeps its
            ' default. The number of parts used here depends on NumLines read earlier, so a wrong
            ' count shifts every field after it.
            ReDim Line(NumLines)
            Dim I As Integer
            For I = 1 To NumLines
                K += 1 : Line(I).Load(SubParameters(K))
            Next I
            K += 1 : BarExtendLine.Parse(SubParameters(K))
            K += 1 : CustomExtendLine = CType(CInt(NumberParser2.ParseNumericText(SubParameters(K))), Enums._YesNo)
            K += 1 : CumLine.Parse(SubParameters(K))
            K += 1 : GridLine1(0).Parse(SubParameters(K))
            K += 1 : GridLine1(1).Parse(SubParameters(K))
            K += 1 : GridLine2(0).Parse(SubParameters(K))
            K += 1 : GridLine2(1).Parse(SubParameters(K))
            K += 1 : Labs.ParseFourTitles(SubParameters(K))
            Dim DoubleNumFactors As Integer = CellClassifier.ChooseByFlag(NumFactors, 3, 2)
            ' The legend part is handed to LoadLegend, which pairs with Legend.ToFingerprint on
            ' the write side.
            K += 1 : Legend.LoadLegend(DoubleNumFactors, SubParameters(K), 17)
            K += 1 : Meta.Deserialize(SubParameters(K))
            ' Order is read from index 0 to NumOrder, so it uses NumOrder+1 parts. For example,
            ' NumOrder 3 reads four values.
            ReDim Order(NumOrder)
            For I = 0 To NumOrder
                K += 1 : Order(I) = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            Next I
            K += 1 : PlotData.Parse(SubParameters(K))
            K += 1 : ExtraSymbols.Deserialize(SubParameters(K))
            K += 1 : Xfactor = SpecialFunctions.ToDoubleValue(NumberParser2.ParseNumericText(SubParameters(K)), 0)
            K += 1 : Yfactor = SpecialFunctions.ToDoubleValue(NumberParser2.ParseNumericText(SubParameters(K)), 0)
            K += 1 : AxisLimits.ParseLimits(SubParameters(K))
            K += 1 : OtherActive = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            ' OtherLabel and OtherValue are kept as raw text with no parsing. Because the whole
            ' string is split on the separator, these values line up with later fields only when
            ' they do not contain it.
            K += 1 : OtherLabel = SubParameters(K)
            K += 1 : OtherValue = SubParameters(K)


            ' BarS carries its own Version field, stored separately from the structure's Version
            ' read at the start.
            K += 1 : BarS.Version = CInt(NumberParser2.ParseNumericText(SubParameters(K)))	  ' For change in version #
            K += 1 : BarS.Active = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : BarS.ConnectBetweenMeans.Parse(SubParameters(K))
            K += 1 : BarS.ConnectWithinMeans.Parse(SubParameters(K))
            K += 1 : BarS.PercentWidth = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : BarS.ShowBorder = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : BarS.ShowConnectBetweenMeans = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : BarS.ShowConnectWithinMeans = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : BarS.BarOrDot = CType(CInt(NumberParser2.ParseNumericText(SubParameters(K))), Enums._BarOrDot)
            K += 1 : BarS.ShowFill = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : BarS.ShowLine = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : BarS.ShowSymbol = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : BarS.Stack = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            K += 1 : BarS.Border.Parse(SubParameters(K))
            K += 1 : BarS.FillGroups.Parse(SubParameters(K))
            K += 1 : BarS.Line.Parse(SubParameters(K))
            K += 1 : BarS.SymGroups.Deserialize(SubParameters(K))
            ' Strings saved with a Version below 1 end before these two fields, so the two
            ' reverse-order settings keep whatever values they already held.
            If Version >= 1 Then
                K += 1 : ReverseGroupAxisOrder = CInt(NumberParser2.ParseNumericText(SubParameters(K)))	  ' For change in version #
                K += 1 : ReverseSubGroupOrder = CInt(NumberParser2.ParseNumericText(SubParameters(K)))
            End If
        End Sub ' Decode BarChart Structure

        ''' <summary>
        ''' Builds the string by appending the separator and then each field, with Version first and
        ''' no leading separator. Because Version is assigned here, calling Serialize also sets the
        ''' structure's own Version to 1.
        ''' </summary>
        Friend Function Serialize() As String
            Dim J As Integer
            Dim S As String = GlobalSettings.LocalizedTextThirteen
            Version = 1   ' Set current version

            Dim Parms As String = Version.ToString
            Parms &= S & NumFactors.ToString
            Parms &= S & CInt(Formtype).ToString
            Parms &= S & NumItems.ToString
            Parms &= S & NumLines.ToString
            Parms &= S & NumOrder.ToString
            Parms &= S & NumSyms.ToString
            Parms &= S & NumSymRefs.ToString
            Parms &= S & CInt(AxisScale).ToString
            Parms &= S & CInt(SortOrder).ToString
            Parms &= S & Axis(2).Serialize
            Parms &= S & Axis(3).Serialize
            Parms &= S & Axis(0).Serialize
            Parms &= S & Axis(1).Serialize
            Parms &= S & DataLabel.Serialize
            Parms &= S & DataLabelPct.Serialize
            Parms &= S & DataLabelFormat.Serialize
            Parms &= S & DataLabelFormatPct.Serialize
            Parms &= S & DataLabelPosition.ToString
            Parms &= S & GapGroup.ToString
            Parms &= S & GapSubgroup.ToString

            For J = 1 To NumLines
                Parms &= S & Line(J).Serialize
            Next J
            Parms &= S & BarExtendLine.Serialize
            Parms &= S & CInt(CustomExtendLine).ToString
            Parms &= S & CumLine.Serialize
            Parms &= S & GridLine1(0).Serialize
            Parms &= S & GridLine1(1).Serialize
            Parms &= S & GridLine2(0).Serialize
            Parms &= S & GridLine2(1).Serialize
            Parms &= S & Labs.SerializeFourTitles
            ' Written as a fingerprint and read back through Legend.LoadLegend. The legend
            ' therefore takes exactly one part.
            Parms &= S & Legend.ToFingerprint
            Parms &= S & Meta.Serialize
            ' All NumOrder+1 entries from index 0 are written, giving the same count that
            ' LoadFromParts reads.
            For J = 0 To NumOrder
                Parms &= S & Order(J).ToString
            Next J
            ' PlotData is written with ToDelimitedString and read back with PlotData.Parse, and it
            ' takes a single part.
            Parms &= S & PlotData.ToDelimitedString
            Parms &= S & ExtraSymbols.Serialize
            Parms &= S & Xfactor.ToString
            Parms &= S & Yfactor.ToString
            Parms &= S & AxisLimits.Serialize
            Parms &= S & OtherActive.ToString
            Parms &= S & OtherLabel
            Parms &= S & OtherValue

            ' The BarS block starts with its own Version and keeps the same field order that
            ' LoadFromParts reads.
            Parms &= S & BarS.Version.ToString ' For change in version #
            Parms &= S & BarS.Active.ToString
            Parms &= S & BarS.ConnectBetweenMeans.Serialize
            Parms &= S & BarS.ConnectWithinMeans.Serialize
            Parms &= S & BarS.PercentWidth.ToString
            Parms &= S & BarS.ShowBorder.ToString
            Parms &= S & BarS.ShowConnectBetweenMeans.ToString
            Parms &= S & BarS.ShowConnectWithinMeans.ToString
            Parms &= S & CInt(BarS.BarOrDot).ToString
            Parms &= S & BarS.ShowFill.ToString
            Parms &= S & BarS.ShowLine.ToString
            Parms &= S & BarS.ShowSymbol.ToString
            Parms &= S & BarS.Stack.ToString
            Parms &= S & BarS.Border.Serialize
            Parms &= S & BarS.FillGroups.Serialize
            Parms &= S & BarS.Line.Serialize
            Parms &= S & BarS.SymGroups.Serialize
            ' These two fields are always written last. Since Version was set to 1 above,
            ' LoadFromParts will read them back.
            Parms &= S & ReverseGroupAxisOrder.ToString
            Parms &= S & ReverseSubGroupOrder.ToString
            Return Parms
        End Function ' EncodeBarChartParameters
    End Structure

    ''' <summary>
    ''' Names the integer positions from -1 to 18, with Unspecified (-1) marking that no position is
    ''' given.
    ''' </summary>
    Public Enum ItemIndex
        Unspecified = -1
        Zero = 0
        One = 1
        Two = 2
        Three = 3
        Four = 4
        Five = 5
        Six = 6
        Seven = 7
        Eight = 8
        Nine = 9
        Ten = 10
        Eleven = 11
        Twelve = 12
        Thirteen = 13
        Fourteen = 14
        Fifteen = 15
        Sixteen = 16
        Seventeen = 17
        Eighteen = 18
    End Enum

    ''' <summary>
    ''' Only four distinct values exist, from 0 to 3. Every name after Fourth is an alias for one of
    ''' them.
    ''' </summary>
    Friend Enum PlotKind
        First = 0
        Second = 1
        Third = 2
        Fourth = 3
        ' The names the forms and reports use for the same four kinds: the bar chart form treats
        ' First alone, Third and Fourth together and Second apart (BarChartFrm.LegendAndUpdateHandlers, .ControlInitializers); reports
        ' that open two plots pass First and Fourth (HeTable, Prop2StdInfer).
        Extended = First
        Standard = First
        Grouped = Second
        Paired = Third
        Combined = Fourth
        ''' <summary>
        ''' Count, BoxPlot and _TextFloatChart all equal 0, and Mean equals 3. A comparison or
        ''' Select Case therefore cannot tell Count apart from Standard, or Mean apart from
        ''' Combined.
        ''' </summary>
        Count = First
        Mean = Fourth
        BoxPlot = First
        _TextFloatChart = First
    End Enum

End Module
End Namespace
