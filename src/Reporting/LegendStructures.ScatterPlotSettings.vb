' Reads and writes a ScatterPlotType's settings as one delimited text record. ToSettingsString
' joins the fields in a fixed order, with GlobalSettings.LocalizedTextThree between pieces.
' LoadSettings splits a record on the same delimiter and reads the pieces back in that same order
' by stepping one index forward. The layout is purely positional, so a field added, removed or
' moved in one method must change at the same spot in the other. Counts written near the start
' (NumLines, NumPaintListBoxOrder) set how long the later variable sections are, and Version
' controls whether the trailing CombineGroups piece is read.
Namespace Reporting
Partial Module LegendStructures
    Partial Public Structure ScatterPlotType
        Implements ICloneable
        ''' <summary>
        ''' Rebuilds this structure from a record produced by ToSettingsString. Nothing checks the
        ''' pieces for type or count beyond the split size, so a record written with a different
        ''' layout puts values into the wrong fields.
        ''' </summary>
        Friend Sub LoadSettings(ByVal d As String)
            Dim e() As String
            Dim i As Integer
            Dim j As Integer
            Dim m As Integer

            ' e starts as a one-element array holding a string-table entry and is then handed to
            ' SplitByString, which fills it with the pieces of d.
            Dim t(0) As String : t(0) = StringTable.ReadString(2962) : e = t

            ' i is the result returned by the split on the same delimiter that ToSettingsString
            ' writes.
            i = SeriesModule.SplitByString(d, GlobalSettings.LocalizedTextThree, e)
            ' For ten or fewer pieces, the record is not parsed at all, and ApplyPlotSubType is
            ' applied to the current PlotSubType instead.
            If i <= 10 Then
                ApplyPlotSubType(PlotSubType)
            Else
                ' j is the read cursor. Each field increments it before reading, so the first
                ' piece read is e(1) and e(0) is never used.
                j = 0
                ' These resets and allocations must run before any piece is read, because the
                ' indexed loads below (Axis, GridLine, DataBar, DataLine, DataTick) need their
                ' array slots to exist. ReDim without Preserve discards whatever those arrays held
                ' before.
                PlotRenderer3.ResetAxisParams(3, Axis)
                ReDim GridLine1(1), GridLine2(1)
                Legend.InitializeMargins()
                Labs.Initialize()
                PointDefaults.AllocateArrays()
                ReDim DataBar(3), DataLine(3), DataTick(3)
                Meta.AllocateArrays()

                ' These six counts and NoInt come first, in the same order ToSettingsString writes
                ' them. NumLines and NumPaintListBoxOrder are read here, before the loops further
                ' down that depend on them.
                j = j + 1 : Version = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : NumItems = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : NumLines = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : NumPaintListBoxOrder = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : NumSyms = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : NumSymRefs = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : NoInt = CInt(NumberParser2.ParseNumericText(e(j)))
                ' Axes are stored in the order 2, 3, 0, 1, which is the order ToSettingsString
                ' serializes them.
                j = j + 1 : Axis(2).LoadFromString(e(j))
                j = j + 1 : Axis(3).LoadFromString(e(j))
                j = j + 1 : Axis(0).LoadFromString(e(j))
                j = j + 1 : Axis(1).LoadFromString(e(j))
                j = j + 1 : DataLabel.Parse(e(j))
                j = j + 1 : DataLabelPosition = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : DataLabelOverrideColor = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : DataLabelOverrideSize = CInt(NumberParser2.ParseNumericText(e(j)))
                ' Each border piece is loaded by LoadFromString here. ToSettingsString writes
                ' these pieces with Serialize, ToSerializedString or ToDelimitedString, so each
                ' writer must stay compatible with its loader.
                j = j + 1 : BorderBoxHort.LoadFromString(e(j))
                j = j + 1 : BorderBoxVert.LoadFromString(e(j))
                j = j + 1 : BorderDotHort.LoadFromString(e(j))
                j = j + 1 : BorderDotVert.LoadFromString(e(j))
                j = j + 1 : BorderDTraceHort.LoadFromString(e(j))
                j = j + 1 : BorderDTraceVert.LoadFromString(e(j))
                j = j + 1 : BorderHistoHort.LoadFromString(e(j))
                j = j + 1 : BorderHistoVert.LoadFromString(e(j))
                ' The border orders are always exactly four integers per direction, matching the
                ' fixed 0 To 3 loops in ToSettingsString.
                ReDim BorderOrderHort(3)
                For m = 0 To 3
                    j = j + 1 : BorderOrderHort(m) = CInt(NumberParser2.ParseNumericText(e(j)))
                Next m
                ReDim BorderOrderVert(3)
                For m = 0 To 3
                    j = j + 1 : BorderOrderVert(m) = CInt(NumberParser2.ParseNumericText(e(j)))
                Next m
                ' DataBar and DataTick each take four consecutive pieces, in index order 0 to 3,
                ' into the slots allocated above.
                j = j + 1 : DataBar(0).Parse(e(j))
                j = j + 1 : DataBar(1).Parse(e(j))
                j = j + 1 : DataBar(2).Parse(e(j))
                j = j + 1 : DataBar(3).Parse(e(j))
                j = j + 1 : DataTick(0).Deserialize(e(j))
                j = j + 1 : DataTick(1).Deserialize(e(j))
                j = j + 1 : DataTick(2).Deserialize(e(j))
                j = j + 1 : DataTick(3).Deserialize(e(j))
                ' Line is sized NumLines, giving indexes 0..NumLines, and only 1..NumLines are
                ' filled. For example, NumLines = 2 consumes two pieces, into Line(1) and Line(2).
                ReDim Line(NumLines)
                For m = 1 To NumLines
                    j = j + 1 : Line(m).Load(e(j))
                Next m
                j = j + 1 : GridLine1(0).Parse(e(j))
                j = j + 1 : GridLine1(1).Parse(e(j))
                j = j + 1 : GridLine2(0).Parse(e(j))
                j = j + 1 : GridLine2(1).Parse(e(j))
                j = j + 1 : Labs.ParseFourTitles(e(j))
                ' Legend.LoadLegend is passed fixed arguments 3 and 17 along with the piece. It
                ' reads what Legend.ToFingerprint wrote.
                j = j + 1 : Legend.LoadLegend(3, e(j), 17)
                j = j + 1 : Meta.Deserialize(e(j))
                ' This loop is inclusive of NumPaintListBoxOrder. For example, a count of 3
                ' allocates PaintListBoxOrder(0..3) and consumes four pieces, matching the 0 To
                ' NumPaintListBoxOrder loop on the write side.
                ReDim PaintListBoxOrder(NumPaintListBoxOrder)
                For m = 0 To NumPaintListBoxOrder
                    j = j + 1 : PaintListBoxOrder(m) = CInt(NumberParser2.ParseNumericText(e(j)))
                Next m
                ' From here on, the fit lines, their fills and the symbol sets each take one
                ' piece, in exactly the order ToSettingsString emits them.
                j = j + 1 : PointDefaults.Parse(e(j))
                j = j + 1 : CLInd.Deserialize(e(j))
                j = j + 1 : CLMean.Deserialize(e(j))
                j = j + 1 : ConBand.Deserialize(e(j))
                j = j + 1 : ConnLine.LoadFromString(e(j))
                j = j + 1 : DataLine(0).Parse(e(j))
                j = j + 1 : DataLine(1).Parse(e(j))
                j = j + 1 : DataLine(2).Parse(e(j))
                j = j + 1 : DataLine(3).Parse(e(j))
                j = j + 1 : RegLine.Deserialize(e(j))
                j = j + 1 : LinRegXY.Deserialize(e(j))
                j = j + 1 : Loess.Deserialize(e(j))
                j = j + 1 : MeanLineHort.Deserialize(e(j))
                j = j + 1 : MeanLineVert.Deserialize(e(j))
                j = j + 1 : MedSmooth.Deserialize(e(j))
                j = j + 1 : OrthReg.Deserialize(e(j))
                j = j + 1 : Poly.Deserialize(e(j))
                j = j + 1 : ProbEllipse.Deserialize(e(j))
                j = j + 1 : ResidLine.Deserialize(e(j))
                j = j + 1 : RobRegM.Deserialize(e(j))
                j = j + 1 : RobRegQ.Deserialize(e(j))
                j = j + 1 : Spline.Deserialize(e(j))
                j = j + 1 : CLIndFill.Parse(e(j))
                j = j + 1 : CLMeanFill.Parse(e(j))
                j = j + 1 : ConBandFill.Parse(e(j))
                j = j + 1 : ProbEllipseFill.Parse(e(j))
                j = j + 1 : RegFill.Parse(e(j))
                j = j + 1 : PolyFill.Parse(e(j))
                j = j + 1 : LoessFill.Parse(e(j))
                j = j + 1 : SplineFill.Parse(e(j))
                j = j + 1 : MedSmoothFill.Parse(e(j))
                j = j + 1 : ConnFill.Parse(e(j))
                j = j + 1 : Sun.Deserialize(e(j))
                j = j + 1 : Symbols.Deserialize(e(j))
                j = j + 1 : ExtraSymbols.Deserialize(e(j))
                ' Xfactor and Yfactor are read with CDbl, the only floating-point fields in the
                ' record. All other numeric scalars go through CInt.
                j = j + 1 : Xfactor = CDbl(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : Yfactor = CDbl(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : ExtraLines2.ParseLimits(e(j))
                j = j + 1 : Line45.Parse(e(j))
                j = j + 1 : Line45Fill.Parse(e(j))
                j = j + 1 : Line45FillActive = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : Line45FillDirection = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : Line45FillTransparency = CInt(NumberParser2.ParseNumericText(e(j)))
                ' Each error bar's fields are stored flat, one piece per member, instead of as one
                ' nested piece. The Y bar comes first and then the X bar, each with the same
                ' 15-piece sequence.
                j = j + 1 : YErrBar.Version = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : YErrBar.Active = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : YErrBar.ShowErrorBars = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : YErrBar.CenterType = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : YErrBar.RawDataLoc = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : YErrBar.ErrorBarType = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : YErrBar.ErrorBarTypeMedian = CInt(NumberParser2.ParseNumericText(e(j)))
                ' Multiplier, CILevel and the two percentiles are kept as raw strings with no
                ' numeric parsing, so they are written back exactly as read.
                j = j + 1 : YErrBar.Multiplier = e(j)
                j = j + 1 : YErrBar.CILevel = e(j)
                j = j + 1 : YErrBar.PercentileLow = e(j)
                j = j + 1 : YErrBar.PercentileHigh = e(j)
                j = j + 1 : YErrBar.Line.Deserialize(e(j))
                j = j + 1 : YErrBar.Direction = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : YErrBar.ShowCrossBars = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : YErrBar.CrossbarPercentWidth = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : XErrBar.Version = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : XErrBar.Active = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : XErrBar.ShowErrorBars = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : XErrBar.CenterType = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : XErrBar.RawDataLoc = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : XErrBar.ErrorBarType = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : XErrBar.ErrorBarTypeMedian = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : XErrBar.Multiplier = e(j)
                j = j + 1 : XErrBar.CILevel = e(j)
                j = j + 1 : XErrBar.PercentileLow = e(j)
                j = j + 1 : XErrBar.PercentileHigh = e(j)
                j = j + 1 : XErrBar.Line.Deserialize(e(j))
                j = j + 1 : XErrBar.Direction = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : XErrBar.ShowCrossBars = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : XErrBar.CrossbarPercentWidth = CInt(NumberParser2.ParseNumericText(e(j)))
                j = j + 1 : RawDataSymbols.Deserialize(e(j))
                ' Only a record whose Version is 1 or more carries CombineGroups. Records with a
                ' lower Version leave the cursor where it is and set CombineGroups to 0.
                If Version >= 1 Then
                    j = j + 1 : CombineGroups = CInt(NumberParser2.ParseNumericText(e(j)))
                Else : CombineGroups = 0
                End If
            End If
        End Sub
        ''' <summary>
        ''' Builds the record that LoadSettings parses. It writes each piece after a delimiter
        ''' except the first, so the pieces come out separated by d with no leading or trailing
        ''' delimiter.
        ''' </summary>
        Friend Function ToSettingsString() As String
            Dim d As String : Dim e As String
            Dim f As Integer
            ' The delimiter must be the same value that LoadSettings splits on.
            d = GlobalSettings.LocalizedTextThree
            ' Assigning Version here changes this structure's own field as a side effect. Every
            ' record written therefore carries Version 1, and the CombineGroups piece at the end
            ' is always included.
            Version = 1
            e = Version.ToString
            e = e & d & NumItems.ToString
            e = e & d & NumLines.ToString
            e = e & d & NumPaintListBoxOrder.ToString
            e = e & d & NumSyms.ToString
            e = e & d & NumSymRefs.ToString
            e = e & d & NoInt.ToString
            ' The axis order 2, 3, 0, 1 here must match the load order in LoadSettings.
            e = e & d & Axis(2).Serialize
            e = e & d & Axis(3).Serialize
            e = e & d & Axis(0).Serialize
            e = e & d & Axis(1).Serialize
            e = e & d & DataLabel.Serialize
            e = e & d & DataLabelPosition.ToString
            e = e & d & DataLabelOverrideColor.ToString
            e = e & d & DataLabelOverrideSize.ToString
            e = e & d & BorderBoxHort.Serialize
            e = e & d & BorderBoxVert.Serialize
            e = e & d & BorderDotHort.ToSerializedString
            e = e & d & BorderDotVert.ToSerializedString
            e = e & d & BorderDTraceHort.ToDelimitedString
            e = e & d & BorderDTraceVert.ToDelimitedString
            e = e & d & BorderHistoHort.ToDelimitedString
            e = e & d & BorderHistoVert.ToDelimitedString
            ' The border orders are indexed 0 To 3, so BorderOrderHort and BorderOrderVert must
            ' each have at least four elements before this method is called.
            For f = 0 To 3
                e = e & d & BorderOrderHort(f).ToString
            Next f
            For f = 0 To 3
                e = e & d & BorderOrderVert(f).ToString
            Next f
            e = e & d & DataBar(0).Serialize
            e = e & d & DataBar(1).Serialize
            e = e & d & DataBar(2).Serialize
            e = e & d & DataBar(3).Serialize
            e = e & d & DataTick(0).Serialize
            e = e & d & DataTick(1).Serialize
            e = e & d & DataTick(2).Serialize
            e = e & d & DataTick(3).Serialize
            ' Writes Line(1) through Line(NumLines) and skips index 0. NumLines, written above,
            ' tells LoadSettings how many of these pieces to read back.
            For f = 1 To NumLines
                e = e & d & Line(f).Serialize
            Next f
            e = e & d & GridLine1(0).Serialize
            e = e & d & GridLine1(1).Serialize
            e = e & d & GridLine2(0).Serialize
            e = e & d & GridLine2(1).Serialize
            e = e & d & Labs.SerializeFourTitles
            ' The legend is written with ToFingerprint, the counterpart of the Legend.LoadLegend
            ' call in LoadSettings.
            e = e & d & Legend.ToFingerprint
            e = e & d & Meta.Serialize
            ' Writes NumPaintListBoxOrder + 1 pieces, matching the inclusive read loop.
            ' PaintListBoxOrder must have at least that many elements.
            For f = 0 To NumPaintListBoxOrder
                e = e & d & PaintListBoxOrder(f).ToString
            Next f
            e = e & d & PointDefaults.ToDelimitedString
            e = e & d & CLInd.Serialize
            e = e & d & CLMean.Serialize
            e = e & d & ConBand.Serialize
            e = e & d & ConnLine.ToSerializedString
            e = e & d & DataLine(0).Serialize
            e = e & d & DataLine(1).Serialize
            e = e & d & DataLine(2).Serialize
            e = e & d & DataLine(3).Serialize
            e = e & d & RegLine.Serialize
            e = e & d & LinRegXY.Serialize
            e = e & d & Loess.Serialize
            e = e & d & MeanLineHort.Serialize
            e = e & d & MeanLineVert.Serialize
            e = e & d & MedSmooth.Serialize
            e = e & d & OrthReg.Serialize
            e = e & d & Poly.Serialize
            e = e & d & ProbEllipse.Serialize
            e = e & d & ResidLine.Serialize
            e = e & d & RobRegM.Serialize
            e = e & d & RobRegQ.Serialize
            e = e & d & Spline.Serialize
            e = e & d & CLIndFill.Serialize
            e = e & d & CLMeanFill.Serialize
            e = e & d & ConBandFill.Serialize
            e = e & d & ProbEllipseFill.Serialize
            e = e & d & RegFill.Serialize
            e = e & d & PolyFill.Serialize
            e = e & d & LoessFill.Serialize
            e = e & d & SplineFill.Serialize
            e = e & d & MedSmoothFill.Serialize
            e = e & d & ConnFill.Serialize
            e = e & d & Sun.Serialize
            e = e & d & Symbols.Serialize
            e = e & d & ExtraSymbols.Serialize
            e = e & d & Xfactor.ToString
            e = e & d & Yfactor.ToString
            e = e & d & ExtraLines2.Serialize
            e = e & d & Line45.Serialize
            e = e & d & Line45Fill.Serialize
            e = e & d & Line45FillActive.ToString
            e = e & d & Line45FillDirection.ToString
            e = e & d & Line45FillTransparency.ToString
            e = e & d & YErrBar.Version.ToString
            e = e & d & YErrBar.Active.ToString
            e = e & d & YErrBar.ShowErrorBars.ToString
            e = e & d & YErrBar.CenterType.ToString
            e = e & d & YErrBar.RawDataLoc.ToString
            e = e & d & YErrBar.ErrorBarType.ToString
            e = e & d & YErrBar.ErrorBarTypeMedian.ToString
            ' These four error-bar strings are appended unchanged. A value that itself contains
            ' the delimiter would split into extra pieces and shift every field after it on
            ' reload.
            e = e & d & YErrBar.Multiplier
            e = e & d & YErrBar.CILevel
            e = e & d & YErrBar.PercentileLow
            e = e & d & YErrBar.PercentileHigh
            e = e & d & YErrBar.Line.Serialize
            e = e & d & YErrBar.Direction.ToString
            e = e & d & YErrBar.ShowCrossBars.ToString
            e = e & d & YErrBar.CrossbarPercentWidth.ToString
            e = e & d & XErrBar.Version.ToString
            e = e & d & XErrBar.Active.ToString
            e = e & d & XErrBar.ShowErrorBars.ToString
            e = e & d & XErrBar.CenterType.ToString
            e = e & d & XErrBar.RawDataLoc.ToString
            e = e & d & XErrBar.ErrorBarType.ToString
            e = e & d & XErrBar.ErrorBarTypeMedian.ToString
            e = e & d & XErrBar.Multiplier
            e = e & d & XErrBar.CILevel
            e = e & d & XErrBar.PercentileLow
            e = e & d & XErrBar.PercentileHigh
            e = e & d & XErrBar.Line.Serialize
            e = e & d & XErrBar.Direction.ToString
            e = e & d & XErrBar.ShowCrossBars.ToString
            e = e & d & XErrBar.CrossbarPercentWidth.ToString
            e = e & d & RawDataSymbols.Serialize
            ' CombineGroups is last so that records with a Version below 1, which lack it, still
            ' parse all the fields before it.
            e = e & d & CombineGroups.ToString
            Return e
        End Function
    End Structure
End Module
End Namespace
