' Converts the settings of one plot structure to and from a single delimited text record, and
' deep-copies the companion input structure. ToSettingsString joins every setting with the
' separator from GlobalSettings.LocalizedTextFortySix, and ParseSettings splits a record on that
' same separator and reads the pieces back in the same order. The two methods must list exactly
' the same fields in exactly the same sequence, because the reader keeps no names or tags and only
' advances a running index. Two header counts, NumLines and NumPaintListBoxOrder, decide how many
' pieces the variable-length blocks take, so a wrong count shifts every field after that block.
Namespace Reporting
Partial Module PlotTypes


    <Serializable()>
    Public Structure DRPlotInType
        Implements ICloneable
        Public Version As Integer
        Public InString As String
        Public SPL As SpInParmsType
        ''' <summary>
        ''' May be Nothing, and Clone keeps it Nothing in the copy instead of creating an empty
        ''' array.
        ''' </summary>
        Public XYData() As PlotArrayType

        ''' <summary>
        ''' The private explicit interface member only forwards to the Friend Clone, so callers
        ''' going through ICloneable get the same element-by-element copy as callers inside the
        ''' assembly.
        ''' </summary>
        Private Function ICloneable_Clone() As Object Implements ICloneable.Clone
            Return Clone()
        End Function

        ''' <summary>
        ''' Builds a new structure field by field: the value fields and the string are assigned
        ''' directly, while SPL and each XYData element go through their own Clone.
        ''' </summary>
        Friend Function Clone() As Object
            Dim Dstct As New DRPlotInType

            Dstct.Version = Version
            Dstct.InString = InString
            ' SPL is copied through SpInParmsType's own Clone, so whatever copying that method
            ' does also applies here.
            Dstct.SPL = CType(SPL.Clone(), SpInParmsType)

            If Not XYData Is Nothing Then
                ' The new array is given the same upper bound, so both arrays have the same
                ' length. For example, a five-element source gives N = 4, and ReDim (4) creates
                ' slots 0 to 4. An empty source gives N = -1, so the copy is empty and the loop
                ' does not run.
                Dim N As Integer = XYData.GetUpperBound(0)
                ReDim Dstct.XYData(N)
                For i As Integer = 0 To N
                    ' Each element is cloned on its own, so the copied array does not share
                    ' elements with the source.
                    Dstct.XYData(i) = CType(XYData(i).Clone(), PlotArrayType)
                Next
            End If

            Return Dstct

        End Function
    End Structure

    Partial Public Structure DRPlotType

        ''' <summary>
        ''' Refills this structure from a record made by ToSettingsString. If the record has too few
        ''' pieces, it applies defaults instead. Otherwise it resets the arrays and sub-objects and
        ''' then reads one piece per field, in the writer's order.
        ''' </summary>
        Friend Sub ParseSettings(ByVal InString As String)
            Dim Agreement As GroupSequentialModule.AgreementType
            Dim ResolvedInputString() As String = {StringTable.ReadString(2962)}
            ' pc is the piece count returned by the split. It alone decides whether the record is
            ' treated as current or as an old plot.
            Dim pc As Integer = SeriesModule.SplitByString(InString, GlobalSettings.LocalizedTextFortySix, ResolvedInputString)
            Const NumExpected = 10
            If pc <= NumExpected Then 'This version is for old plots. replace immediately with the current
                ' Agreement is never assigned in this method, so ApplyDefaults receives its
                ' default value.
                ApplyDefaults(PlotSubType, Agreement)
                Exit Sub
            End If

            ' i is a read cursor that is incremented before every read, so the first field comes
            ' from index 1 and index 0 is never read here.
            Dim i As Integer = 0
            ' The axes, grid lines, legend, labels, plot data and metadata are reset before
            ' parsing, so every element that is indexed below exists before its Load or Parse
            ' call.
            PlotRenderer3.ResetAxisParams(3, Axis)

            ' ReDim without Preserve throws away the previous grid-line values, so only what the
            ' record supplies survives.
            ReDim GridLine1(1), GridLine2(1)

            Legend.InitializeMargins()
            Labs.Initialize()
            PlotData.AllocateArrays()

            ReDim DataBar(3), DataLine(3), DataTick(3)

            Meta.AllocateArrays()
            ' The seven header integers come first because NumLines and NumPaintListBoxOrder size
            ' the Line and PaintListBoxOrder arrays further down.
            i = i + 1 : Version = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            i = i + 1 : NumItems = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            i = i + 1 : NumLines = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            i = i + 1 : NumPaintListBoxOrder = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            i = i + 1 : NumSyms = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            i = i + 1 : NumSymRefs = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            i = i + 1 : NoInt = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            ' The axes are read in the order 2, 3, 0, 1, which matches the order in which
            ' ToSettingsString writes them.
            i = i + 1 : Axis(2).LoadFromString(ResolvedInputString(i))
            i = i + 1 : Axis(3).LoadFromString(ResolvedInputString(i))
            i = i + 1 : Axis(0).LoadFromString(ResolvedInputString(i))
            i = i + 1 : Axis(1).LoadFromString(ResolvedInputString(i))
            i = i + 1 : DataLabel.Parse(ResolvedInputString(i))
            i = i + 1 : DataLabelPosition = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            i = i + 1 : DataLabelOverrideColor = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            i = i + 1 : DataLabelOverrideSize = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            i = i + 1 : BorderBoxHort.LoadFromString(ResolvedInputString(i))
            i = i + 1 : BorderBoxVert.LoadFromString(ResolvedInputString(i))
            i = i + 1 : BorderDotHort.LoadFromString(ResolvedInputString(i))
            i = i + 1 : BorderDotVert.LoadFromString(ResolvedInputString(i))
            i = i + 1 : BorderDTraceHort.LoadFromString(ResolvedInputString(i))
            i = i + 1 : BorderDTraceVert.LoadFromString(ResolvedInputString(i))
            i = i + 1 : BorderHistoHort.LoadFromString(ResolvedInputString(i))
            i = i + 1 : BorderHistoVert.LoadFromString(ResolvedInputString(i))
            ' Each border order array always takes exactly four pieces, indices 0 to 3, so it
            ' needs no count in the header.
            ReDim BorderOrderHort(3)
            For j As Integer = 0 To 3
                i = i + 1 : BorderOrderHort(j) = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            Next j
            ReDim BorderOrderVert(3)
            For j As Integer = 0 To 3
                i = i + 1 : BorderOrderVert(j) = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            Next j

            i = i + 1 : DataBar(0).Parse(ResolvedInputString(i))
            i = i + 1 : DataBar(1).Parse(ResolvedInputString(i))
            i = i + 1 : DataBar(2).Parse(ResolvedInputString(i))
            i = i + 1 : DataBar(3).Parse(ResolvedInputString(i))

            i = i + 1 : DataTick(0).Deserialize(ResolvedInputString(i))
            i = i + 1 : DataTick(1).Deserialize(ResolvedInputString(i))
            i = i + 1 : DataTick(2).Deserialize(ResolvedInputString(i))
            i = i + 1 : DataTick(3).Deserialize(ResolvedInputString(i))

            ' Line gets upper bound NumLines but is filled from index 1. Slot 0 is left at its
            ' default, just as the writer skips it. Up to this point every field is fixed, so the
            ' first line piece is at index 40.
            ReDim Line(NumLines)
            For j As Integer = 1 To NumLines
                i = i + 1 : Line(j).Load(ResolvedInputString(i))
            Next j

            ' The position of this field depends on NumLines. With NumLines = 2, the lines take
            ' indices 40 and 41, and GridLine1(0) is read from index 42.
            i = i + 1 : GridLine1(0).Parse(ResolvedInputString(i))
            i = i + 1 : GridLine1(1).Parse(ResolvedInputString(i))
            i = i + 1 : GridLine2(0).Parse(ResolvedInputString(i))
            i = i + 1 : GridLine2(1).Parse(ResolvedInputString(i))
            i = i + 1 : Labs.ParseFourTitles(ResolvedInputString(i))
            i = i + 1 : Legend.LoadLegend(3, ResolvedInputString(i), 17)
            i = i + 1 : Meta.Deserialize(ResolvedInputString(i))
            ' The loop runs from 0 to NumPaintListBoxOrder inclusive, so it takes
            ' NumPaintListBoxOrder + 1 pieces. For example, a count of 3 reads four integers.
            ReDim PaintListBoxOrder(NumPaintListBoxOrder)
            For j As Integer = 0 To NumPaintListBoxOrder
                i = i + 1 : PaintListBoxOrder(j) = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            Next j

            ' From here to the end every field is again a single fixed piece. Inserting or
            ' removing one here without the matching change in ToSettingsString misaligns every
            ' field that follows.
            i = i + 1 : PlotData.Parse(ResolvedInputString(i))
            i = i + 1 : DemingRegLine.Parse(ResolvedInputString(i))
            i = i + 1 : DemingRegFill.Parse(ResolvedInputString(i))
            i = i + 1 : DemingResidLine.Parse(ResolvedInputString(i))
            i = i + 1 : DemingCLMeanLine.Parse(ResolvedInputString(i))
            i = i + 1 : DemingCLMeanFill.Parse(ResolvedInputString(i))
            i = i + 1 : CLInd.Parse(ResolvedInputString(i))
            i = i + 1 : CLMean.Parse(ResolvedInputString(i))
            i = i + 1 : ConBand.Parse(ResolvedInputString(i))
            i = i + 1 : ConnLine.Parse(ResolvedInputString(i))
            i = i + 1 : DataLine(0).Parse(ResolvedInputString(i))
            i = i + 1 : DataLine(1).Parse(ResolvedInputString(i))
            i = i + 1 : DataLine(2).Parse(ResolvedInputString(i))
            i = i + 1 : DataLine(3).Parse(ResolvedInputString(i))
            i = i + 1 : RegLine.Parse(ResolvedInputString(i))
            i = i + 1 : LinRegXY.Parse(ResolvedInputString(i))
            i = i + 1 : Loess.Parse(ResolvedInputString(i))
            i = i + 1 : MeanLineHort.Parse(ResolvedInputString(i))
            i = i + 1 : MeanLineVert.Parse(ResolvedInputString(i))
            i = i + 1 : MedSmooth.Parse(ResolvedInputString(i))
            i = i + 1 : OrthReg.Parse(ResolvedInputString(i))
            i = i + 1 : Poly.Parse(ResolvedInputString(i))
            i = i + 1 : ProbEllipse.Parse(ResolvedInputString(i))
            i = i + 1 : RobRegM.Parse(ResolvedInputString(i))
            i = i + 1 : RobRegQ.Parse(ResolvedInputString(i))
            i = i + 1 : Spline.Parse(ResolvedInputString(i))
            i = i + 1 : CLIndFill.Parse(ResolvedInputString(i))
            i = i + 1 : CLMeanFill.Parse(ResolvedInputString(i))
            i = i + 1 : ConBandFill.Parse(ResolvedInputString(i))
            i = i + 1 : ProbEllipseFill.Parse(ResolvedInputString(i))
            i = i + 1 : RegFill.Parse(ResolvedInputString(i))
            i = i + 1 : PolyFill.Parse(ResolvedInputString(i))
            i = i + 1 : LoessFill.Parse(ResolvedInputString(i))
            i = i + 1 : SplineFill.Parse(ResolvedInputString(i))
            i = i + 1 : MedSmoothFill.Parse(ResolvedInputString(i))
            i = i + 1 : ConnFill.Parse(ResolvedInputString(i))
            i = i + 1 : SunFlower.Deserialize(ResolvedInputString(i))

            i = i + 1 : Symbols.Deserialize(ResolvedInputString(i))
            i = i + 1 : ExtraSymbols.Deserialize(ResolvedInputString(i))

            ' The scale factors are converted to Double, unlike the integer header fields, and
            ' must stay matched with the Double ToString calls in the writer.
            i = i + 1 : Xfactor = CDbl(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            i = i + 1 : Yfactor = CDbl(NumberParser2.ParseNumericText(ResolvedInputString(i)))

            i = i + 1 : DataLimits.ParseLimits(ResolvedInputString(i))
            i = i + 1 : Line45.Parse(ResolvedInputString(i))
            i = i + 1 : Line45Fill.Parse(ResolvedInputString(i))

            ' These three integers are the last fields read. Any pieces after them in the record
            ' are ignored.
            i = i + 1 : Line45FillActive = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            i = i + 1 : Line45FillDirection = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))
            i = i + 1 : Line45FillTransparency = CInt(NumberParser2.ParseNumericText(ResolvedInputString(i)))

        End Sub

        ''' <summary>
        ''' Builds the record that ParseSettings reads. The output is one string whose pieces are
        ''' joined by the localized separator.
        ''' </summary>
        Friend Function ToSettingsString() As String
            Dim i As Integer = 0
            ' This must be the same separator that ParseSettings splits on, or the record cannot
            ' be read back.
            Dim Def As String = GlobalSettings.LocalizedTextFortySix

            ' Version is written without a leading separator. Every later field is appended as
            ' separator plus value.
            Dim S1 As String = Version.ToString
            S1 = S1 & Def & NumItems.ToString
            S1 = S1 & Def & NumLines.ToString
            S1 = S1 & Def & NumPaintListBoxOrder.ToString
            S1 = S1 & Def & NumSyms.ToString
            S1 = S1 & Def & NumSymRefs.ToString
            S1 = S1 & Def & NoInt.ToString
            S1 = S1 & Def & Axis(2).Serialize()
            S1 = S1 & Def & Axis(3).Serialize()
            S1 = S1 & Def & Axis(0).Serialize()
            S1 = S1 & Def & Axis(1).Serialize()
            S1 = S1 & Def & DataLabel.Serialize()
            S1 = S1 & Def & DataLabelPosition.ToString
            S1 = S1 & Def & DataLabelOverrideColor.ToString
            S1 = S1 & Def & DataLabelOverrideSize.ToString
            S1 = S1 & Def & BorderBoxHort.Serialize()
            S1 = S1 & Def & BorderBoxVert.Serialize()
            ' The border types use different method names (Serialize, ToSerializedString,
            ' ToDelimitedString). Each must return exactly one piece for the matching
            ' LoadFromString call in ParseSettings.
            S1 = S1 & Def & BorderDotHort.ToSerializedString()
            S1 = S1 & Def & BorderDotVert.ToSerializedString()
            S1 = S1 & Def & BorderDTraceHort.ToDelimitedString()
            S1 = S1 & Def & BorderDTraceVert.ToDelimitedString()
            S1 = S1 & Def & BorderHistoHort.ToDelimitedString()
            S1 = S1 & Def & BorderHistoVert.ToDelimitedString()
            ' The cursor variable i is reused here only as a loop counter for the four fixed
            ' border order entries.
            For i = 0 To 3
                S1 = S1 & Def & BorderOrderHort(i).ToString
            Next i
            For i = 0 To 3
                S1 = S1 & Def & BorderOrderVert(i).ToString
            Next i
            S1 = S1 & Def & DataBar(0).Serialize()
            S1 = S1 & Def & DataBar(1).Serialize()
            S1 = S1 & Def & DataBar(2).Serialize()
            S1 = S1 & Def & DataBar(3).Serialize()
            S1 = S1 & Def & DataTick(0).Serialize()
            S1 = S1 & Def & DataTick(1).Serialize()
            S1 = S1 & Def & DataTick(2).Serialize()
            S1 = S1 & Def & DataTick(3).Serialize()

            ' Starts at 1 to match the reader, so Line(0) is never written.
            For i = 1 To NumLines
                S1 = S1 & Def & Line(i).Serialize()
            Next i
            S1 = S1 & Def & GridLine1(0).Serialize()
            S1 = S1 & Def & GridLine1(1).Serialize()
            S1 = S1 & Def & GridLine2(0).Serialize()
            S1 = S1 & Def & GridLine2(1).Serialize()
            S1 = S1 & Def & Labs.SerializeFourTitles()
            ' The legend is written with ToFingerprint, and that piece is read back by
            ' Legend.LoadLegend in ParseSettings.
            S1 = S1 & Def & Legend.ToFingerprint()
            S1 = S1 & Def & Meta.Serialize()
            ' Writes NumPaintListBoxOrder + 1 entries, the same inclusive range that the reader
            ' expects.
            For i = 0 To NumPaintListBoxOrder
                S1 = S1 & Def & PaintListBoxOrder(i).ToString
            Next i
            S1 = S1 & Def & PlotData.ToDelimitedString()
            S1 = S1 & Def & DemingRegLine.Serialize()
            S1 = S1 & Def & DemingRegFill.Serialize()
            S1 = S1 & Def & DemingResidLine.Serialize()
            S1 = S1 & Def & DemingCLMeanLine.Serialize()
            S1 = S1 & Def & DemingCLMeanFill.Serialize()
            S1 = S1 & Def & CLInd.Serialize()
            S1 = S1 & Def & CLMean.Serialize()
            S1 = S1 & Def & ConBand.Serialize()
            S1 = S1 & Def & ConnLine.Serialize()
            S1 = S1 & Def & DataLine(0).Serialize()
            S1 = S1 & Def & DataLine(1).Serialize()
            S1 = S1 & Def & DataLine(2).Serialize()
            S1 = S1 & Def & DataLine(3).Serialize()
            S1 = S1 & Def & RegLine.Serialize()
            S1 = S1 & Def & LinRegXY.Serialize()
            S1 = S1 & Def & Loess.Serialize()
            S1 = S1 & Def & MeanLineHort.Serialize()
            S1 = S1 & Def & MeanLineVert.Serialize()
            S1 = S1 & Def & MedSmooth.Serialize()
            S1 = S1 & Def & OrthReg.Serialize()
            S1 = S1 & Def & Poly.Serialize()
            S1 = S1 & Def & ProbEllipse.Serialize()
            S1 = S1 & Def & RobRegM.Serialize()
            S1 = S1 & Def & RobRegQ.Serialize()
            S1 = S1 & Def & Spline.Serialize()
            S1 = S1 & Def & CLIndFill.Serialize()
            S1 = S1 & Def & CLMeanFill.Serialize()
            S1 = S1 & Def & ConBandFill.Serialize()
            S1 = S1 & Def & ProbEllipseFill.Serialize()
            S1 = S1 & Def & RegFill.Serialize()
            S1 = S1 & Def & PolyFill.Serialize()
            S1 = S1 & Def & LoessFill.Serialize()
            S1 = S1 & Def & SplineFill.Serialize()
            S1 = S1 & Def & MedSmoothFill.Serialize()
            S1 = S1 & Def & ConnFill.Serialize()
            S1 = S1 & Def & SunFlower.Serialize()

            S1 = S1 & Def & Symbols.Serialize()
            S1 = S1 & Def & ExtraSymbols.Serialize()

            ' The Double values are written with their default ToString. ParseSettings reads them
            ' back through NumberParser2 and CDbl.
            S1 = S1 & Def & Xfactor.ToString
            S1 = S1 & Def & Yfactor.ToString

            S1 = S1 & Def & DataLimits.Serialize()
            S1 = S1 & Def & Line45.Serialize()
            S1 = S1 & Def & Line45Fill.Serialize()

            S1 = S1 & Def & Line45FillActive.ToString
            S1 = S1 & Def & Line45FillDirection.ToString
            S1 = S1 & Def & Line45FillTransparency.ToString

            ' The three Line45 fill integers written just above are the last fields. Their order
            ' must match the final three reads in ParseSettings.
            Return S1

        End Function
    End Structure

End Module
End Namespace
