' Rebuilds a scatter plot's settings from one delimited text record. There are two variants, which
' differ in delimiter, fallback routine and field set. Each variant splits the text into fields
' and falls back to Configure or Initialize when the record is too short. Otherwise it resets the
' axes, sizes the child arrays, then reads the fields strictly in sequence through one running
' index. Counts read early (NumLines, NumPaintListBoxOrder) size later arrays and set how many
' fields those arrays consume, and Version decides whether a trailing CombineGroups field exists.
' Fields are matched by position alone, so inserting, dropping or reordering one read shifts every
' field after it.
Imports System.Drawing.Printing
Imports GrapeCity.Spreadsheet
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports TXTextControl

Namespace Reporting

    Partial Module LegendStructures
        Partial Structure ScatterPlotType
            Implements ICloneable

            ''' <summary>
            ''' Reads the full record layout, including the data label block and the Line45 block.
            ''' With NumLines = 2, NumPaintListBoxOrder = 3 and Version = 1, the last field read is
            ''' fields(96). That is 89 fixed positions after index 0, plus 2 line fields, plus 4
            ''' paint-order fields, plus CombineGroups.
            ''' </summary>
            Friend Sub ParseDelimitedSpec(spec As String)
                ' The array starts with one entry taken from the string table, and the split below
                ' fills it with the record's fields; fields(0) is never read by the parse that
                ' follows.
                Dim fields As String() = {StringTable.ReadString(2962)}
                ' Fields are separated by the delimiter held in LocalizedTextThree;
                ' ParseDelimitedSpecAlt splits on a different setting, so a record must go to the
                ' parser that matches its delimiter.
                Dim count As Integer = SeriesModule.SplitByString(spec, GlobalSettings.LocalizedTextThree, fields)
                Dim idx As Integer = 0
                Dim k As Integer

                ' Ten or fewer fields is taken as no usable record: Configure sets the structure
                ' up from the current PlotSubType and nothing else in this method runs.
                If count <= 10 Then
                    Call Configure(CInt(PlotSubType))

                    Exit Sub
                End If

                ' Axes are reset and every child array is sized before any field is read, because
                ' the indexed Parse, Deserialize and Load calls below work on existing elements.
                ' DataBar, DataLine and DataTick get four slots (0 to 3), and GridLine1 and
                ' GridLine2 get two each.
                Call PlotRenderer3.ResetAxisParams(3, Axis)
                ReDim GridLine1(1)
                ReDim GridLine2(1)
                Call Legend.InitializeMargins()
                Call Labs.AllocateArrays()
                Call PointDefaults.AllocateArrays()
                ReDim DataBar(3)
                ReDim DataLine(3)
                ReDim DataTick(3)
                Call Meta.AllocateArrays()

                ' idx is incremented before each read, so the first value taken is fields(1) and
                ' each later read moves exactly one position.
                idx += 1
                Version = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                NumItems = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                ' NumLines and NumPaintListBoxOrder are read here, before the arrays they size,
                ' and they also fix how many fields those arrays consume further down.
                NumLines = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                NumPaintListBoxOrder = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                NumSyms = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                NumSymRefs = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                NoInt = CInt(NumberParser2.ParseNumericText(fields(idx)))

                ' The four axis records come in the order 2, 3, 0, 1, not in array order; keep
                ' this mapping or settings land on the wrong axis.
                idx += 1
                Call Axis(2).LoadFromString(fields(idx))

                idx += 1
                Call Axis(3).LoadFromString(fields(idx))

                idx += 1
                Call Axis(0).LoadFromString(fields(idx))

                idx += 1
                Call Axis(1).LoadFromString(fields(idx))

                ' Data label settings occupy four positions here (one record plus three integers);
                ' ParseDelimitedSpecAlt has no such block, so its later fields sit four places
                ' earlier.
                idx += 1
                Call DataLabel.Parse(fields(idx))

                idx += 1
                DataLabelPosition = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                DataLabelOverrideColor = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                DataLabelOverrideSize = CInt(NumberParser2.ParseNumericText(fields(idx)))

                idx += 1
                Call BorderBoxHort.LoadFromString(fields(idx))

                idx += 1
                Call BorderBoxVert.LoadFromString(fields(idx))

                idx += 1
                Call BorderDotHort.LoadFromString(fields(idx))

                idx += 1
                Call BorderDotVert.LoadFromString(fields(idx))

                idx += 1
                Call BorderDTraceHort.LoadFromString(fields(idx))

                idx += 1
                Call BorderDTraceVert.LoadFromString(fields(idx))

                idx += 1
                Call BorderHistoHort.LoadFromString(fields(idx))

                idx += 1
                Call BorderHistoVert.LoadFromString(fields(idx))

                ' Each border order array is resized to four entries and filled from four
                ' consecutive fields, eight positions in all.
                ReDim BorderOrderHort(3)
                For k = 0 To 3
                    idx += 1
                    BorderOrderHort(k) = CInt(NumberParser2.ParseNumericText(fields(idx)))
                Next

                ReDim BorderOrderVert(3)
                For k = 0 To 3
                    idx += 1
                    BorderOrderVert(k) = CInt(NumberParser2.ParseNumericText(fields(idx)))
                Next

                idx += 1
                Call DataBar(0).Parse(fields(idx))

                idx += 1
                Call DataBar(1).Parse(fields(idx))

                idx += 1
                Call DataBar(2).Parse(fields(idx))

                idx += 1
                Call DataBar(3).Parse(fields(idx))

                idx += 1
                Call DataTick(0).Deserialize(fields(idx))

                idx += 1
                Call DataTick(1).Deserialize(fields(idx))

                idx += 1
                Call DataTick(2).Deserialize(fields(idx))

                idx += 1
                Call DataTick(3).Deserialize(fields(idx))

                ' Line is sized 0 to NumLines but filled from 1, so element 0 receives no field;
                ' with NumLines = 3 this loop consumes three fields, and with NumLines = 0 it
                ' consumes none.
                ReDim Line(NumLines)
                For k = 1 To NumLines
                    idx += 1
                    Call Line(k).Load(fields(idx))
                Next

                ' Grid lines take four consecutive positions: both GridLine1 entries, then both
                ' GridLine2 entries.
                idx += 1
                Call GridLine1(0).Parse(fields(idx))

                idx += 1
                Call GridLine1(1).Parse(fields(idx))

                idx += 1
                Call GridLine2(0).Parse(fields(idx))

                idx += 1
                Call GridLine2(1).Parse(fields(idx))

                idx += 1
                Call Labs.Parse(fields(idx))

                idx += 1
                ' Legend receives this field together with the fixed arguments 3 and 17; its
                ' margins were set up earlier by InitializeMargins.
                Call Legend.LoadLegend(3, fields(idx), 17)

                idx += 1
                Call Meta.Deserialize(fields(idx))

                ' Unlike Line, this loop starts at 0, so it consumes NumPaintListBoxOrder + 1
                ' fields: four when the count is 3, and still one when the count is 0.
                ReDim PaintListBoxOrder(NumPaintListBoxOrder)
                For k = 0 To NumPaintListBoxOrder
                    idx += 1
                    PaintListBoxOrder(k) = CInt(NumberParser2.ParseNumericText(fields(idx)))
                Next

                ' From here on, each trend, smoothing and fill record takes exactly one position,
                ' in the fixed order below.
                idx += 1
                Call PointDefaults.Parse(fields(idx))

                idx += 1
                Call CLInd.Parse(fields(idx))

                idx += 1
                Call CLMean.Parse(fields(idx))

                idx += 1
                Call ConBand.Parse(fields(idx))

                idx += 1
                Call ConnLine.LoadFromString(fields(idx))

                idx += 1
                Call DataLine(0).Parse(fields(idx))

                idx += 1
                Call DataLine(1).Parse(fields(idx))

                idx += 1
                Call DataLine(2).Parse(fields(idx))

                idx += 1
                Call DataLine(3).Parse(fields(idx))

                idx += 1
                Call RegLine.Parse(fields(idx))

                idx += 1
                Call LinRegXY.Parse(fields(idx))

                idx += 1
                Call Loess.Parse(fields(idx))

                idx += 1
                Call MeanLineHort.Parse(fields(idx))

                idx += 1
                Call MeanLineVert.Parse(fields(idx))

                idx += 1
                Call MedSmooth.Parse(fields(idx))

                idx += 1
                Call OrthReg.Parse(fields(idx))

                idx += 1
                Call Poly.Parse(fields(idx))

                idx += 1
                Call ProbEllipse.Parse(fields(idx))

                idx += 1
                Call ResidLine.Parse(fields(idx))

                idx += 1
                Call RobRegM.Parse(fields(idx))

                idx += 1
                Call RobRegQ.Parse(fields(idx))

                idx += 1
                Call Spline.Parse(fields(idx))

                idx += 1
                Call CLIndFill.Parse(fields(idx))

                idx += 1
                Call CLMeanFill.Parse(fields(idx))

                idx += 1
                Call ConBandFill.Parse(fields(idx))

                idx += 1
                Call ProbEllipseFill.Parse(fields(idx))

                idx += 1
                Call RegFill.Parse(fields(idx))

                idx += 1
                Call PolyFill.Parse(fields(idx))

                idx += 1
                Call LoessFill.Parse(fields(idx))

                idx += 1
                Call SplineFill.Parse(fields(idx))

                idx += 1
                Call MedSmoothFill.Parse(fields(idx))

                idx += 1
                Call ConnFill.Parse(fields(idx))

                idx += 1
                Call Sun.Deserialize(fields(idx))

                idx += 1
                Call Symbols.Deserialize(fields(idx))

                idx += 1
                Call ExtraSymbols.Deserialize(fields(idx))

                ' The two scale factors are the only values converted with CDbl, so they keep
                ' fractional parts that CInt would round to whole numbers.
                idx += 1
                Xfactor = CDbl(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                Yfactor = CDbl(NumberParser2.ParseNumericText(fields(idx)))

                idx += 1
                Call ExtraLines2.ParseLimits(fields(idx))

                ' The Line45 block is five positions (two records, then three integers) and is
                ' found only in this variant.
                idx += 1
                Call Line45.Parse(fields(idx))

                idx += 1
                Call Line45Fill.Parse(fields(idx))

                idx += 1
                Line45FillActive = CInt(NumberParser2.ParseNumericText(fields(idx)))

                idx += 1
                Line45FillDirection = CInt(NumberParser2.ParseNumericText(fields(idx)))

                idx += 1
                Line45FillTransparency = CInt(NumberParser2.ParseNumericText(fields(idx)))

                ' CombineGroups is present only when Version is 1 or higher; an older record ends
                ' at the Line45 transparency field, and CombineGroups is set to 0 rather than left
                ' at its previous value.
                If Version >= 1 Then
                    idx += 1
                    CombineGroups = CInt(NumberParser2.ParseNumericText(fields(idx)))
                Else
                    CombineGroups = 0
                End If
            End Sub

            ''' <summary>
            ''' Reads the shorter record layout, which has no data label block and no Line45 block;
            ''' every other field is read in the same order as ParseDelimitedSpec. With NumLines =
            ''' 2, NumPaintListBoxOrder = 3 and Version = 1, the last field read is fields(87). That
            ''' is 80 fixed positions, 2 line fields, 4 paint-order fields and CombineGroups.
            ''' </summary>
            Friend Sub ParseDelimitedSpecAlt(spec As String)
                ' As in ParseDelimitedSpec, the array starts with one string-table entry and
                ' fields(0) is never read below.
                Dim fields As String() = {StringTable.ReadString(2962)}
                ' Splits on the delimiter in LocalizedTextTwentyFive rather than
                ' LocalizedTextThree.
                Dim count As Integer = SeriesModule.SplitByString(spec, GlobalSettings.LocalizedTextTwentyFive, fields)
                Dim idx As Integer = 0
                Dim k As Integer

                ' A short record falls back to Initialize, not Configure as in ParseDelimitedSpec,
                ' again using the current PlotSubType.
                If count <= 10 Then
                    Call Initialize(CInt(PlotSubType))

                    Exit Sub
                End If

                ' Same preparation as ParseDelimitedSpec: the axes are reset and all child arrays
                ' sized before any field is read.
                Call PlotRenderer3.ResetAxisParams(3, Axis)
                ReDim GridLine1(1)
                ReDim GridLine2(1)
                Call Legend.InitializeMargins()
                Call Labs.AllocateArrays()
                Call PointDefaults.AllocateArrays()
                ReDim DataBar(3)
                ReDim DataLine(3)
                ReDim DataTick(3)
                Call Meta.AllocateArrays()

                ' Version comes first here too, since it decides at the end whether a
                ' CombineGroups field follows.
                idx += 1
                Version = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                NumItems = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                NumLines = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                NumPaintListBoxOrder = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                NumSyms = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                NumSymRefs = CInt(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                NoInt = CInt(NumberParser2.ParseNumericText(fields(idx)))

                ' Axis records follow the same 2, 3, 0, 1 order as in ParseDelimitedSpec.
                idx += 1
                Call Axis(2).LoadFromString(fields(idx))

                idx += 1
                Call Axis(3).LoadFromString(fields(idx))

                idx += 1
                Call Axis(0).LoadFromString(fields(idx))

                idx += 1
                Call Axis(1).LoadFromString(fields(idx))

                ' Borders follow the axes directly, since this layout has no data label fields.
                idx += 1
                Call BorderBoxHort.LoadFromString(fields(idx))

                idx += 1
                Call BorderBoxVert.LoadFromString(fields(idx))

                idx += 1
                Call BorderDotHort.LoadFromString(fields(idx))

                idx += 1
                Call BorderDotVert.LoadFromString(fields(idx))

                idx += 1
                Call BorderDTraceHort.LoadFromString(fields(idx))

                idx += 1
                Call BorderDTraceVert.LoadFromString(fields(idx))

                idx += 1
                Call BorderHistoHort.LoadFromString(fields(idx))

                idx += 1
                Call BorderHistoVert.LoadFromString(fields(idx))

                ReDim BorderOrderHort(3)
                For k = 0 To 3
                    idx += 1
                    BorderOrderHort(k) = CInt(NumberParser2.ParseNumericText(fields(idx)))
                Next

                ReDim BorderOrderVert(3)
                For k = 0 To 3
                    idx += 1
                    BorderOrderVert(k) = CInt(NumberParser2.ParseNumericText(fields(idx)))
                Next

                idx += 1
                Call DataBar(0).Parse(fields(idx))

                idx += 1
                Call DataBar(1).Parse(fields(idx))

                idx += 1
                Call DataBar(2).Parse(fields(idx))

                idx += 1
                Call DataBar(3).Parse(fields(idx))

                idx += 1
                Call DataTick(0).Deserialize(fields(idx))

                idx += 1
                Call DataTick(1).Deserialize(fields(idx))

                idx += 1
                Call DataTick(2).Deserialize(fields(idx))

                idx += 1
                Call DataTick(3).Deserialize(fields(idx))

                ' Same line rule: elements 1 to NumLines are filled, and element 0 gets no field.
                ReDim Line(NumLines)
                For k = 1 To NumLines
                    idx += 1
                    Call Line(k).Load(fields(idx))
                Next

                idx += 1
                Call GridLine1(0).Parse(fields(idx))

                idx += 1
                Call GridLine1(1).Parse(fields(idx))

                idx += 1
                Call GridLine2(0).Parse(fields(idx))

                idx += 1
                Call GridLine2(1).Parse(fields(idx))

                idx += 1
                Call Labs.Parse(fields(idx))

                idx += 1
                Call Legend.LoadLegend(3, fields(idx), 17)

                idx += 1
                Call Meta.Deserialize(fields(idx))

                ' NumPaintListBoxOrder + 1 fields are consumed here, counting from 0.
                ReDim PaintListBoxOrder(NumPaintListBoxOrder)
                For k = 0 To NumPaintListBoxOrder
                    idx += 1
                    PaintListBoxOrder(k) = CInt(NumberParser2.ParseNumericText(fields(idx)))
                Next

                idx += 1
                Call PointDefaults.Parse(fields(idx))

                idx += 1
                Call CLInd.Parse(fields(idx))

                idx += 1
                Call CLMean.Parse(fields(idx))

                idx += 1
                Call ConBand.Parse(fields(idx))

                idx += 1
                Call ConnLine.LoadFromString(fields(idx))

                idx += 1
                Call DataLine(0).Parse(fields(idx))

                idx += 1
                Call DataLine(1).Parse(fields(idx))

                idx += 1
                Call DataLine(2).Parse(fields(idx))

                idx += 1
                Call DataLine(3).Parse(fields(idx))

                idx += 1
                Call RegLine.Parse(fields(idx))

                idx += 1
                Call LinRegXY.Parse(fields(idx))

                idx += 1
                Call Loess.Parse(fields(idx))

                idx += 1
                Call MeanLineHort.Parse(fields(idx))

                idx += 1
                Call MeanLineVert.Parse(fields(idx))

                idx += 1
                Call MedSmooth.Parse(fields(idx))

                idx += 1
                Call OrthReg.Parse(fields(idx))

                idx += 1
                Call Poly.Parse(fields(idx))

                idx += 1
                Call ProbEllipse.Parse(fields(idx))

                idx += 1
                Call ResidLine.Parse(fields(idx))

                idx += 1
                Call RobRegM.Parse(fields(idx))

                idx += 1
                Call RobRegQ.Parse(fields(idx))

                idx += 1
                Call Spline.Parse(fields(idx))

                idx += 1
                Call CLIndFill.Parse(fields(idx))

                idx += 1
                Call CLMeanFill.Parse(fields(idx))

                idx += 1
                Call ConBandFill.Parse(fields(idx))

                idx += 1
                Call ProbEllipseFill.Parse(fields(idx))

                idx += 1
                Call RegFill.Parse(fields(idx))

                idx += 1
                Call PolyFill.Parse(fields(idx))

                idx += 1
                Call LoessFill.Parse(fields(idx))

                idx += 1
                Call SplineFill.Parse(fields(idx))

                idx += 1
                Call MedSmoothFill.Parse(fields(idx))

                idx += 1
                Call ConnFill.Parse(fields(idx))

                idx += 1
                Call Sun.Deserialize(fields(idx))

                idx += 1
                Call Symbols.Deserialize(fields(idx))

                idx += 1
                Call ExtraSymbols.Deserialize(fields(idx))

                ' Both scale factors are converted with CDbl, so they keep fractional parts.
                idx += 1
                Xfactor = CDbl(NumberParser2.ParseNumericText(fields(idx)))
                idx += 1
                Yfactor = CDbl(NumberParser2.ParseNumericText(fields(idx)))

                idx += 1
                ' ExtraLines2 is the last fixed field in this layout; CombineGroups, if present,
                ' follows it directly.
                Call ExtraLines2.ParseLimits(fields(idx))

                ' Version 1 or higher adds one trailing CombineGroups field; otherwise
                ' CombineGroups is reset to 0.
                If Version >= 1 Then
                    idx += 1
                    CombineGroups = CInt(NumberParser2.ParseNumericText(fields(idx)))
                Else
                    CombineGroups = 0
                End If
            End Sub

        End Structure
    End Module

End Namespace
