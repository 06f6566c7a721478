' Reads and writes a forest plot's settings as one flat, separator-joined string, and defines the
' value types that hold its rows, input indexes and data limits. Deserialize splits the text and
' advances a running index K through the fields in a fixed order, handing nested fields to each
' member's own parser. Serialize emits the same fields in the same order, so the two must always
' be changed together. DataLimitsForestPlotType repeats this pattern with a second separator, so
' its whole block travels as a single field of the outer string. The Clone methods replace array
' references with copies, so a clone does not share arrays with its source.
Imports System.Linq
Imports System.Math
Imports ZENDEZO.Enums
Namespace Reporting
Partial Module ForestPlotRenderer
    Partial Public Structure ForestPlotStructure

        ''' <summary>
        ''' Section is used only by the fallback path, when the text has too few fields to be a
        ''' saved plot.
        ''' </summary>
        Friend Sub Deserialize(ByVal Section As _FormType, ByVal Indat As String)

            Dim AR() As String
            Dim I, N, K, CT As Integer

            ReDim AR(0) : AR(0) = StringTable.ReadString(2962)
            ' The separator here must match the one Serialize joins with. Any field whose own text
            ' contained it would shift every later index by one.
            N = SeriesModule.SplitByString(Indat, GlobalSettings.LocalizedTextFiftySeven, AR)
            ' Ten or fewer fields cannot hold even the fixed header, so the structure is rebuilt
            ' from defaults instead of being partly parsed.
            If N <= 10 Then
                Initialize(Section)
            Else
                ' K starts at 0 and is incremented before each read, so the first field comes from
                ' AR(1). The seeded AR(0) is never read below.
                K = 0
                ' Axes, grid lines, legend, labels and arrays are reset before parsing, so members
                ' that parse only some of their settings start from a known state.
                PlotRenderer3.ResetAxisParams(3, Axis)
                ' Two slots each, matching the two entries per grid line read and written later.
                ReDim GridLine1(1)
                ReDim GridLine2(1)
                Legend.InitializeMargins()
                Labs.Init()
                PlotData.AllocateArrays()
                Meta.AllocateArrays()

                ' NumLines and NumOrder must be read before the loops below, because they decide
                ' how many fields those loops consume.
                K += 1 : Version = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : NumFactors = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : Formtype = CType(CInt(NumberParser2.ParseNumericText(AR(K))), _FormType)
                K += 1 : NumItems = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : NumLines = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : NumOrder = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : NumSyms = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : NumSymRefs = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : AxisScale = CType(CInt(NumberParser2.ParseNumericText(AR(K))), _ParetoScale)
                K += 1 : SortOrder = CType(CInt(NumberParser2.ParseNumericText(AR(K))), _SortOrder)
                ' Axes are read in the order 2, 3, 0, 1, not by index. Serialize writes them in
                ' the same order.
                K += 1 : Axis(2).AddFromClient(AR(K))
                K += 1 : Axis(3).AddFromClient(AR(K))
                K += 1 : Axis(0).AddFromClient(AR(K))
                K += 1 : Axis(1).AddFromClient(AR(K))
                K += 1 : DataLabel.Parse(AR(K))
                K += 1 : DataLabelPct.Parse(AR(K))
                K += 1 : DataLabelFormat.AddFromClient(AR(K))
                K += 1 : DataLabelFormatPct.AddFromClient(AR(K))
                K += 1 : DataLabelPosition = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : GapGroup = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : GapSubgroup = CInt(NumberParser2.ParseNumericText(AR(K)))

                ' The array gets indexes 0 to NumLines, but only 1 to NumLines are filled and
                ' written, so slot 0 stays at its default.
                ReDim Line(NumLines)
                For I = 1 To NumLines
                    K += 1 : Line(I).Load(AR(K))
                Next
                K += 1 : BarExtendLine.AddFromClient(AR(K))
                K += 1 : CumLine.AddFromClient(AR(K))
                K += 1 : GridLine1(0).Parse(AR(K))
                K += 1 : GridLine1(1).Parse(AR(K))

                K += 1 : GridLine2(0).Parse(AR(K))
                K += 1 : GridLine2(1).Parse(AR(K))
                K += 1 : Labs.AddFromClient(AR(K))

                ' CT depends on NumFactors, which was read earlier in the header, so the legend
                ' cannot be loaded before the header fields.
                CT = CellClassifier.ChooseByFlag(NumFactors, 3, 2)

                K += 1 : Legend.LoadLegend(CT, AR(K), 17)

                K += 1 : Meta.Deserialize(AR(K))

                ' Unlike Line, Order is used from index 0. NumOrder = 4 means five fields are read
                ' here, and Serialize writes five back.
                ReDim Order(NumOrder)
                For I = 0 To NumOrder
                    K += 1 : Order(I) = CInt(NumberParser2.ParseNumericText(AR(K)))
                Next

                K += 1 : PlotData.Parse(AR(K))
                K += 1 : ExtraSymbols.AddFromClient(AR(K))
                ' Xfactor and Yfactor go through a guarded conversion that falls back to 0.
                ' SizePercentMin and SizePercentMax below use CDbl directly.
                K += 1 : Xfactor = SpecialFunctions.ToDoubleOrDefault(NumberParser2.ParseNumericText(AR(K)), 0)
                K += 1 : Yfactor = SpecialFunctions.ToDoubleOrDefault(NumberParser2.ParseNumericText(AR(K)), 0)
                ' DataLimits receives one outer field and splits it again with its own separator.
                K += 1 : DataLimits.Load(AR(K))

                K += 1 : OtherActive = CInt(NumberParser2.ParseNumericText(AR(K)))
                ' OtherLabel and OtherValue are kept as raw text, with no numeric parsing.
                K += 1 : OtherLabel = (AR(K))
                K += 1 : OtherValue = (AR(K))

                ' The bar settings block is 17 consecutive fields, in the same order as Serialize
                ' writes them.
                K += 1 : BarS.Version = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : BarS.Active = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : BarS.ConnectBetweenMeans.AddFromClient(AR(K))
                K += 1 : BarS.ConnectWithinMeans.AddFromClient(AR(K))
                K += 1 : BarS.PercentWidth = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : BarS.ShowBorder = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : BarS.ShowConnectBetweenMeans = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : BarS.ShowConnectWithinMeans = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : BarS.BarOrDot = CType(CInt(NumberParser2.ParseNumericText(AR(K))), _BarOrDot)
                K += 1 : BarS.ShowFill = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : BarS.ShowLine = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : BarS.ShowSymbol = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : BarS.Stack = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : BarS.Border.AddFromClient(AR(K))
                K += 1 : BarS.FillGroups.Parse(AR(K))
                K += 1 : BarS.Line.AddFromClient(AR(K))
                K += 1 : BarS.SymGroups.AddFromClient(AR(K))

                K += 1 : ShowAverageSymbol = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : ShowAverageLine = CInt(NumberParser2.ParseNumericText(AR(K)))

                K += 1 : AverageSymbol.AddFromClient(AR(K))
                K += 1 : AverageLine.Parse(AR(K))
                K += 1 : AverageLineAddEnds.AddFromClient(AR(K))
                K += 1 : ShowOrdered = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : ShowOrderByGroups = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : ShowSymbolsProportional = CInt(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : SizePercentMin = CDbl(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : SizePercentMax = CDbl(NumberParser2.ParseNumericText(AR(K)))
                ' AverageLabel is the last field. Anything after it in the text is ignored.
                K += 1 : AverageLabel = AR(K)
            End If

        End Sub

        ''' <summary>
        ''' Writes 67 + NumLines + NumOrder fields. For example, NumLines = 2 and NumOrder = 3 gives
        ''' 21 header fields, 2 lines, 9 grid/legend/meta fields, 4 order entries, 5 data fields, 3
        ''' Other fields, 17 bar fields, 2 flags and 9 average/size fields, 72 in all, the same
        ''' count Deserialize consumes.
        ''' </summary>
        Friend Function Serialize() As String
            Dim I, N As Integer
            Dim Sep As String
            N = 0 : Sep = GlobalSettings.LocalizedTextFiftySeven
            Serialize = Version.ToString
            Serialize &= Sep & NumFactors.ToString
            ' Enums are written as their integer values, matching the CInt then CType conversion
            ' used when reading.
            Serialize &= Sep & CInt(Formtype).ToString
            Serialize &= Sep & NumItems.ToString
            Serialize &= Sep & NumLines.ToString
            Serialize &= Sep & NumOrder.ToString
            Serialize &= Sep & NumSyms.ToString
            Serialize &= Sep & NumSymRefs.ToString
            Serialize &= Sep & CInt(AxisScale).ToString
            Serialize &= Sep & CInt(SortOrder).ToString
            Serialize &= Sep & Axis(2).GetToClient
            Serialize &= Sep & Axis(3).GetToClient
            Serialize &= Sep & Axis(0).GetToClient
            Serialize &= Sep & Axis(1).GetToClient
            Serialize &= Sep & DataLabel.Serialize
            Serialize &= Sep & DataLabelPct.Serialize
            Serialize &= Sep & DataLabelFormat.Serialize
            Serialize &= Sep & DataLabelFormatPct.Serialize
            Serialize &= Sep & DataLabelPosition.ToString
            Serialize &= Sep & GapGroup.ToString
            Serialize &= Sep & GapSubgroup.ToString

            For I = 1 To NumLines
                Serialize &= Sep & Line(I).Serialize
            Next
            Serialize &= Sep & BarExtendLine.GetToClient
            Serialize &= Sep & CumLine.GetToClient
            Serialize &= Sep & GridLine1(0).Serialize
            Serialize &= Sep & GridLine1(1).Serialize
            Serialize &= Sep & GridLine2(0).Serialize
            Serialize &= Sep & GridLine2(1).Serialize
            Serialize &= Sep & Labs.GetToClient
            ' The legend is written positionally where Deserialize calls LoadLegend, so the two
            ' must stay in the same slot.
            Serialize &= Sep & Legend.ToFingerprint
            Serialize &= Sep & Meta.Serialize
            For I = 0 To NumOrder
                Serialize &= Sep & Order(I).ToString
            Next
            ' PlotData is written as one delimited field, which Deserialize hands to
            ' PlotData.Parse.
            Serialize &= Sep & PlotData.ToDelimitedString()
            Serialize &= Sep & ExtraSymbols.GetToClient
            Serialize &= Sep & Xfactor.ToString
            Serialize &= Sep & Yfactor.ToString
            ' The nested limits text uses its own separator, so it stays one field of this string.
            Serialize &= Sep & DataLimits.Serialize()

            Serialize &= Sep & OtherActive.ToString
            Serialize &= Sep & OtherLabel
            Serialize &= Sep & OtherValue

            Serialize &= Sep & BarS.Version.ToString
            Serialize &= Sep & BarS.Active.ToString
            Serialize &= Sep & BarS.ConnectBetweenMeans.GetToClient
            Serialize &= Sep & BarS.ConnectWithinMeans.GetToClient
            Serialize &= Sep & BarS.PercentWidth.ToString
            Serialize &= Sep & BarS.ShowBorder.ToString
            Serialize &= Sep & BarS.ShowConnectBetweenMeans.ToString
            Serialize &= Sep & BarS.ShowConnectWithinMeans.ToString
            Serialize &= Sep & CInt(BarS.BarOrDot).ToString
            Serialize &= Sep & BarS.ShowFill.ToString
            Serialize &= Sep & BarS.ShowLine.ToString
            Serialize &= Sep & BarS.ShowSymbol.ToString
            Serialize &= Sep & BarS.Stack.ToString
            Serialize &= Sep & BarS.Border.GetToClient
            Serialize &= Sep & BarS.FillGroups.Serialize
            Serialize &= Sep & BarS.Line.GetToClient
            Serialize &= Sep & BarS.SymGroups.GetToClient

            Serialize &= Sep & ShowAverageSymbol.ToString
            Serialize &= Sep & ShowAverageLine.ToString

            Serialize &= Sep & AverageSymbol.GetToClient
            Serialize &= Sep & AverageLine.Serialize
            Serialize &= Sep & AverageLineAddEnds.GetToClient
            Serialize &= Sep & ShowOrdered.ToString
            Serialize &= Sep & ShowOrderByGroups.ToString
            Serialize &= Sep & ShowSymbolsProportional.ToString
            Serialize &= Sep & SizePercentMin.ToString
            Serialize &= Sep & SizePercentMax.ToString
            Serialize &= Sep & AverageLabel

        End Function
    End Structure

    <Serializable()> _
    Public Structure ForestDataStructure
        Implements ICloneable

        Public NumRows As Integer
        Public RowNo() As Integer
        Public RowInd() As Integer

        Public RowLabIn() As String
        Public RowLabOut() As String
        Public XData() As Double
        Public Rows() As ForestRowStructure

        ''' <summary>
        ''' Copying Me first brings over NumRows and the array references. Each non-Nothing array is
        ''' then replaced by its own copy, and arrays that were Nothing stay Nothing.
        ''' </summary>
        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim S As ForestDataStructure = Me
            If Me.RowNo IsNot Nothing Then S.RowNo = DirectCast(Me.RowNo.Clone, Integer())
            If Me.RowInd IsNot Nothing Then S.RowInd = DirectCast(Me.RowInd.Clone, Integer())
            ' String arrays are copied one level, so the clone's array holds the same string
            ' instances in a separate array.
            If Me.RowLabIn IsNot Nothing Then S.RowLabIn = DirectCast(Me.RowLabIn.Clone, String())
            If Me.RowLabOut IsNot Nothing Then S.RowLabOut = DirectCast(Me.RowLabOut.Clone, String())
            If Me.XData IsNot Nothing Then S.XData = DirectCast(Me.XData.Clone, Double())

            Dim Upper As Integer
            ' Rows are copied element by element through ForestRowStructure.Clone instead of by a
            ' single array Clone, so each element goes through its own Clone logic.
            If Me.Rows IsNot Nothing Then
                Upper = Me.Rows.GetUpperBound(0)
                ReDim S.Rows(Upper)
                For I As Integer = 0 To Upper
                    S.Rows(I) = DirectCast(Me.Rows(I).Clone, ForestRowStructure)
                Next
            End If
            Return S

        End Function

    End Structure

    <Serializable()> _
    Public Structure ForestPlotInStructure
        Implements ICloneable
        Public Version As Integer '=0, RENLEVO 12
        Public InString As String
        Public SPL As LegendStructures.SpInParmsType

        'holds index information that helps retrieve actual data
        ' assignments can be made from or to here
        Public XYData() As ForestPlotArrayType

        ''' <summary>
        ''' Version and InString come across with the initial copy of Me. SPL is cloned
        ''' unconditionally, and XYData only when present.
        ''' </summary>
        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Dim S As ForestPlotInStructure = Me
            S.SPL = DirectCast(Me.SPL.Clone, LegendStructures.SpInParmsType)
            If Me.XYData IsNot Nothing Then
                Dim Upper As Integer = Me.XYData.GetUpperBound(0)
                ReDim S.XYData(Upper)
                ' Each XYData element is replaced by the result of its own Clone, which means its
                ' Object fields are copied as that Clone defines.
                For I As Integer = 0 To Upper
                    S.XYData(I) = DirectCast(Me.XYData(I).Clone, ForestPlotArrayType)
                Next
            End If
            Return S
        End Function
    End Structure


    ''' <summary>
    ''' Holds the group counts and axis ranges of a forest plot, serialized with a separator
    ''' different from the outer plot string's.
    ''' </summary>
    <Serializable()> _
      Public Structure DataLimitsForestPlotType
        Implements ICloneable

        Public Version As Integer
        Public NumGroups As Integer
        Public NumGrp1s As Integer
        Public NumGrp2s As Integer
        Public NumPointsPerGroup As Integer
        Public TotalGroups As Integer

        Public PercentOutlier As Double
        Public Grp1Mult As Double
        Public Grp2Mult As Double

        Public Y1Min As Double
        Public Y2Min As Double
        Public Y1Max As Double
        Public Y2Max As Double

        Public YMin As Double
        Public YMax As Double
        Public XMin As Double
        Public XMax As Double
        Public YIntsOnly As Integer
        Public XIntsOnly As Integer

        Public NumRows As Integer
        Public Custom As Integer

        ''' <summary>
        ''' Every field is an Integer or a Double, so returning Me boxes a full copy, and nothing
        ''' needs copying by hand.
        ''' </summary>
        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Return Me
        End Function

        ''' <summary>
        ''' Either fills defaults or parses exactly 15 fields. Fields not assigned in the chosen
        ''' branch keep whatever values they already held.
        ''' </summary>
        Friend Sub Load(ByVal S As String)
            Dim AR() As String
            Dim NN, K As Integer
            ReDim AR(0) : AR(0) = StringTable.ReadString(2962)
            ' This separator differs from the plot's outer separator, which lets the whole limits
            ' block sit inside a single outer field.
            NN = SeriesModule.SplitByString(S, GlobalSettings.LocalizedTextThirtyTwo, AR)
            ' Eight or fewer fields give defaults of 9 groups, 3 of each subgroup, 20 points per
            ' group, and X and Y ranges of 0 to 100.
            If NN <= 8 Then
                Version = 0
                NumGroups = 9
                NumGrp1s = 3
                NumGrp2s = 3
                NumPointsPerGroup = 20
                XMin = 0.0
                XMax = 100.0
                XIntsOnly = 0
                YMin = 0.0
                YMax = 100.0
                YIntsOnly = 0
                Custom = 0
            Else
                K = 0
                ' Fields are read in the same order Serialize writes them: Version, four counts, X
                ' range, Y1 range, Y2 range, the two multipliers, PercentOutlier, then Custom.
                K += 1 : Version = CInt(NumberParser2.ParseNumericText(AR(K)))
                ' Counts pass through CDbl before CInt, so text such as 12.0 is accepted. CInt
                ' rounds halves to even, so 2.5 becomes 2 and 3.5 becomes 4.
                K += 1 : NumGroups = CInt(CDbl(NumberParser2.ParseNumericText(AR(K))))
                K += 1 : NumGrp1s = CInt(CDbl(NumberParser2.ParseNumericText(AR(K))))
                K += 1 : NumGrp2s = CInt(CDbl(NumberParser2.ParseNumericText(AR(K))))
                K += 1 : NumPointsPerGroup = CInt(CDbl(NumberParser2.ParseNumericText(AR(K))))

                K += 1 : XMin = CDbl(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : XMax = CDbl(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : Y1Min = CDbl(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : Y1Max = CDbl(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : Y2Min = CDbl(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : Y2Max = CDbl(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : Grp1Mult = CDbl(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : Grp2Mult = CDbl(NumberParser2.ParseNumericText(AR(K)))
                K += 1 : PercentOutlier = CDbl(NumberParser2.ParseNumericText(AR(K)))

                K += 1 : Custom = CInt(NumberParser2.ParseNumericText(AR(K)))

            End If
        End Sub

        ''' <summary>
        ''' Writes the same 15 fields Load reads back. YMin, YMax, the integer-only flags, NumRows
        ''' and TotalGroups are not part of the string.
        ''' </summary>
        Friend Function Serialize() As String
            Dim Sep As String, S As String
            Sep = GlobalSettings.LocalizedTextThirtyTwo

            S = Version.ToString
            S &= Sep & NumGroups.ToString
            S &= Sep & NumGrp1s.ToString
            S &= Sep & NumGrp2s.ToString
            S &= Sep & NumPointsPerGroup.ToString

            S &= Sep & XMin.ToString
            S &= Sep & XMax.ToString
            S &= Sep & Y1Min.ToString
            S &= Sep & Y1Max.ToString
            S &= Sep & Y2Min.ToString
            S &= Sep & Y2Max.ToString
            S &= Sep & Grp1Mult.ToString
            S &= Sep & Grp2Mult.ToString
            S &= Sep & PercentOutlier.ToString
            S &= Sep & Custom.ToString
            Serialize = S
        End Function

    End Structure

    <System.Serializable()> _
    Partial Public Structure ForestPlotArrayType
        Implements ICloneable
        ''' <summary>
        ''' Members declared with Dim inside a Structure are Public. Declaring the values as Object
        ''' lets them hold values of different types.
        ''' </summary>
        Dim X As Object
        Dim Y As Object
        Dim Z As Object
        Dim YLow As Object
        Dim YHigh As Object

        Dim Group As Integer
        Dim Grp1 As Integer
        Dim Grp2 As Integer
        Dim Text As String
        Dim Censor As Integer
        Dim Changed As Integer '0,1,2 no change, data changed, No cases to change.
    End Structure

    <Serializable()> _
    Public Structure ForestRowStructure
        Implements ICloneable
        ''' <summary>
        ''' Only value fields and one String, so the Clone below returning Me gives an independent
        ''' boxed copy.
        ''' </summary>
        Public X1 As Double
        Public X2 As Double
        Public Y1 As Double
        Public Y2 As Double
        Public Y3 As Double

        Public Group As Integer
        Public Label As String
        Friend Function Clone() As Object Implements System.ICloneable.Clone
            Return Me
        End Function
    End Structure


End Module

End Namespace
