' Converts rose-plot settings to and from one delimited string and deep-copies the rose-plot input
' data. Parse splits the string on GlobalSettings.LocalizedTextTen and reads the fields by
' position into the structure's members, and Serialize writes the same members in the same order
' with the same delimiter. The two methods therefore share a fixed field layout: adding, removing
' or reordering a field in one without the other shifts every later field. The counts NumLines and
' NumOrder are written before the arrays they size, so the reader can know how many fields each
' array takes.
Namespace Reporting

Partial Friend Module LegendStructures

    ''' <summary> Rose plot: settings of the rose plot
    ''' </summary>
    Partial Structure RosePlotType

        'ADDREPLACE BLOCK: Beginning of data structure
        'SP parameters
        'ADDREPLACE BLOCK: End of data structure

        Friend Sub Parse(ByVal s As String)

            'ROUTINE TO UNPACK STRING INTO DATA STRUCTURE

            'Note: Must redimension any arrays of derived types in this routine.

            'Local variables
            Dim t() As String
            Dim n As Integer
            Dim p As Integer
            Dim j As Integer
            'End local variables

            t = New String(0) {StringTable.ReadString(2962)}
            ' The array t starts with one seeded element, and SplitByString fills it from s. Its
            ' return value p is the only thing used to choose between defaults and a full read.
            p = SeriesModule.SplitByString(s, GlobalSettings.LocalizedTextTen, t)

            ' A return of 10 or less resets the whole structure through ApplyDefaults, and no
            ' field is read. Any larger value goes to the positional read below. That read takes
            ' fields from t by index with no further check against p.
            If p <= 10 Then
                ApplyDefaults()
            Else

                'ADDREPLACE BLOCK: Beginning of unpack statements
                j = 0
                ' The axes, grid lines, legend, titles, plot data and metadata are reset or
                ' allocated before any field is read into them. This way, members with their own
                ' load methods start from a known state rather than from values left by an earlier
                ' parse.
                PlotRenderer3.ResetAxisParams(3, Axis)
                ReDim GridLine1(2 - 1) 'note ubound is fixed
                ReDim GridLine2(2 - 1) 'note ubound is fixed
                Legend.InitializeMargins()
                Labs.Initialize()
                PlotData.AllocateArrays()
                Meta.AllocateArrays()

                ' The index j starts at 0 and is incremented before each read, so the first field
                ' read is t(1), which becomes Version. The element at index 0 is never read here.
                j += 1 : Version = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : NumItems = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : NumLines = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : NumOrder = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : NumSyms = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : NumSymRefs = CInt(NumberParser2.ParseNumericText(t(j)))
                ' The axes are read in the order 2, 3, 0, 1. Serialize writes them in the same
                ' order, and the two must be kept matched.
                j += 1 : Axis(2).LoadFromString(t(j))
                j += 1 : Axis(3).LoadFromString(t(j))
                j += 1 : Axis(0).LoadFromString(t(j))
                j += 1 : Axis(1).LoadFromString(t(j))
                ' Line is sized 0 to NumLines, but the loop fills only 1 to NumLines, so Line(0)
                ' is not loaded. For example, with NumLines = 3 the lines take t(11), t(12) and
                ' t(13), and the grid lines start at t(14). With NumLines = 0 no line fields are
                ' consumed.
                ReDim Line(NumLines)
                For n = 1 To NumLines
                    j += 1 : Line(n).Load(t(j))
                Next n
                ' GridLine1 and GridLine2 always have two elements each, so exactly four grid-line
                ' fields follow the lines, whatever the counts say.
                j += 1 : GridLine1(0).Parse(t(j))
                j += 1 : GridLine1(1).Parse(t(j))
                j += 1 : GridLine2(0).Parse(t(j))
                j += 1 : GridLine2(1).Parse(t(j))
                j += 1 : Labs.ParseFourTitles(t(j))
                ' The legend is read with LoadLegend(3, ..., 17). Serialize writes it with
                ' Legend.ToFingerprint, so those two calls define the legend's field format
                ' between them.
                j += 1 : Legend.LoadLegend(3, t(j), 17)
                j += 1 : Meta.Deserialize(t(j))
                ' Order is zero-based and inclusive of NumOrder, so NumOrder + 1 values are read.
                ' For example, NumOrder = 2 reads Order(0), Order(1) and Order(2) from three
                ' consecutive fields.
                ReDim Order(NumOrder)
                For n = 0 To NumOrder
                    j += 1 : Order(n) = CInt(NumberParser2.ParseNumericText(t(j)))
                Next n
                j += 1 : PlotData.Parse(t(j))
                j += 1 : Symbols.Deserialize(t(j))
                j += 1 : ExtraSymbols.Deserialize(t(j))
                ' Xfactor and Yfactor are stored as Double, while BinOffset and BinOffsetData
                ' further down are stored as Single. Each is converted from the same parsed
                ' numeric text.
                j += 1 : Xfactor = CDbl(NumberParser2.ParseNumericText(t(j)))
                j += 1 : Yfactor = CDbl(NumberParser2.ParseNumericText(t(j)))
                j += 1 : Extents.ParseLimits(t(j))
                j += 1 : DataType = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : MagnitudeType = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : Direction = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ReferenceAngle = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : InteriorObjects = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : InteriorObjectsRadius = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : InteriorObjectsBins = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : InteriorObjectsMax = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ShowInteriorObjectsFills = CInt(NumberParser2.ParseNumericText(t(j)))
                ' Each Show… flag is stored just before the member it governs, here the fills and
                ' then the borders. Both are read whether or not the flag is set, because every
                ' field always has its position in the string.
                j += 1 : InteriorObjectsFills.Parse(t(j))
                j += 1 : ShowInteriorObjectsBorders = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : InteriorObjectsBorders.Parse(t(j))
                j += 1 : RawDataBins = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : RawDataRadius = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : RawDataWidth = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ShowMeanSymbols = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : MeanSymbols.Deserialize(t(j))
                j += 1 : MeanSymbolRadius = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ShowReferenceCircle = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ReferenceCircle.Parse(t(j))
                j += 1 : ReferenceCircleAddEnds.Deserialize(t(j))
                j += 1 : ReferenceCircleRadius = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ShowMeanLines = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : MeanLines.Parse(t(j))
                j += 1 : MeanLineRadius = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : GroupDisplay = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : RosePetalWidth = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : HistogramBasePercent = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : NumMagnitudeCircles = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : NumRadialAxes = CInt(NumberParser2.ParseNumericText(t(j)))
                ' The magnitude circles, magnitude line and radial axes lines are each read as a
                ' line setting followed by its separate end settings. Their counts,
                ' NumMagnitudeCircles and NumRadialAxes, come two and one fields before.
                j += 1 : MagnitudeCircles.Parse(t(j))
                j += 1 : MagnitudeCirclesAddEnds.Deserialize(t(j))
                j += 1 : MagnitudeLine.Parse(t(j))
                j += 1 : MagnitudeLineAddEnds.Deserialize(t(j))
                j += 1 : RadialAxesLine.Parse(t(j))
                j += 1 : RadialAxesLineAddEnds.Deserialize(t(j))
                j += 1 : AlternateBinFill1.Parse(t(j))
                j += 1 : AlternateBinFill2.Parse(t(j))
                j += 1 : MagnitudeLabelFont.Parse(t(j))
                j += 1 : ShowMagnitudeCircles = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ShowMagnitudeLabels = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ShowMagnitudeLine = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ShowAlternateBinFill = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : MagnitudeLabelAngle = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : MagnitudeLabelFormat.LoadFromText(t(j))
                j += 1 : MagnitudeLabelShiftHorizontal = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : MagnitudeLabelShiftVertical = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ReferenceCircleNumMajorTicks = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ReferenceCircleNumMinorTicks = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ReferenceCircleLabelFormat.LoadFromText(t(j))
                j += 1 : ReferenceCircleLabelRadiusAdd = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ShowReferenceCircleLabels = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ShowReferenceCircleMajorTickmarks = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ShowReferenceCircleMinorTickmarks = CInt(NumberParser2.ParseNumericText(t(j)))
                j += 1 : ReferenceCircleLabelFont.Parse(t(j))
                j += 1 : ReferenceCircleMajorTickmarkFormat.Deserialize(t(j))
                j += 1 : ReferenceCircleMinorTickmarkFormat.Deserialize(t(j))
                j += 1 : LegendSymbolColorFrom = CInt(NumberParser2.ParseNumericText(t(j)))
                ' BinOffsetData is the last field read. Any fields beyond it in t are ignored.
                j += 1 : BinOffset = CSng(NumberParser2.ParseNumericText(t(j)))
                j += 1 : BinOffsetData = CSng(NumberParser2.ParseNumericText(t(j)))
                'ADDREPLACE BLOCK: End of unpack statements

            End If

        End Sub 'Parse

        ''' <summary>
        ''' Builds the string that Parse reads back. It writes Version, the counts, the axes, the
        ''' arrays and then the scalar and nested settings, joining every field with
        ''' LocalizedTextTen. Each nested member contributes its own Serialize, or in the cases of
        ''' Legend.ToFingerprint and PlotData.ToDelimitedString its own text, as a single field. For
        ''' a round trip, that field's text must not itself be split apart by the delimiter.
        ''' </summary>
        Friend Function Serialize() As String

            'ROUTINE TO PACK DATA STRUCTURE INTO STRING

            'Local variables
            Dim Delimiter As String
            Dim n As Integer
            Dim j As Integer = 0
            Dim s As String
            'End local variables

            Delimiter = GlobalSettings.LocalizedTextTen

            'ADDREPLACE BLOCK: Beginning of pack statements
            s = Version.ToString _
              & Delimiter & NumItems.ToString _
              & Delimiter & NumLines.ToString _
              & Delimiter & NumOrder.ToString _
              & Delimiter & NumSyms.ToString _
              & Delimiter & NumSymRefs.ToString _
              & Delimiter & Axis(2).Serialize _
              & Delimiter & Axis(3).Serialize _
              & Delimiter & Axis(0).Serialize _
              & Delimiter & Axis(1).Serialize
            ' Lines are written from index 1 to NumLines, matching Parse, which leaves Line(0)
            ' unused. The current NumLines value, not the array's real size, decides how many are
            ' written.
            For n = 1 To NumLines
                s = s _
                  & Delimiter & Line(n).Serialize
            Next n
            ' The four grid-line fields, the titles, the legend and the metadata follow the lines
            ' in the order Parse reads them.
            s = s _
              & Delimiter & GridLine1(0).Serialize _
              & Delimiter & GridLine1(1).Serialize _
              & Delimiter & GridLine2(0).Serialize _
              & Delimiter & GridLine2(1).Serialize _
              & Delimiter & Labs.SerializeFourTitles _
              & Delimiter & Legend.ToFingerprint _
              & Delimiter & Meta.Serialize
            ' The loop writes NumOrder + 1 values, from Order(0) to Order(NumOrder), because Parse
            ' reads that many after reading NumOrder.
            For n = 0 To NumOrder
                s = s & Delimiter & Order(n).ToString
            Next n
            ' Numeric members are written with ToString, which formats Double and Single values
            ' using the current culture. The order from here on mirrors Parse field for field,
            ' ending with BinOffsetData.
            s = s _
              & Delimiter & PlotData.ToDelimitedString _
              & Delimiter & Symbols.Serialize _
              & Delimiter & ExtraSymbols.Serialize _
              & Delimiter & Xfactor.ToString _
              & Delimiter & Yfactor.ToString _
              & Delimiter & Extents.Serialize _
              & Delimiter & DataType.ToString _
              & Delimiter & MagnitudeType.ToString _
              & Delimiter & Direction.ToString _
              & Delimiter & ReferenceAngle.ToString _
              & Delimiter & InteriorObjects.ToString _
              & Delimiter & InteriorObjectsRadius.ToString _
              & Delimiter & InteriorObjectsBins.ToString _
              & Delimiter & InteriorObjectsMax.ToString _
              & Delimiter & ShowInteriorObjectsFills.ToString _
              & Delimiter & InteriorObjectsFills.Serialize _
              & Delimiter & ShowInteriorObjectsBorders.ToString _
              & Delimiter & InteriorObjectsBorders.Serialize _
              & Delimiter & RawDataBins.ToString _
              & Delimiter & RawDataRadius.ToString _
              & Delimiter & RawDataWidth.ToString _
              & Delimiter & ShowMeanSymbols.ToString _
              & Delimiter & MeanSymbols.Serialize _
              & Delimiter & MeanSymbolRadius.ToString _
              & Delimiter & ShowReferenceCircle.ToString _
              & Delimiter & ReferenceCircle.Serialize _
              & Delimiter & ReferenceCircleAddEnds.Serialize _
              & Delimiter & ReferenceCircleRadius.ToString _
              & Delimiter & ShowMeanLines.ToString _
              & Delimiter & MeanLines.Serialize _
              & Delimiter & MeanLineRadius.ToString _
              & Delimiter & GroupDisplay.ToString _
              & Delimiter & RosePetalWidth.ToString _
              & Delimiter & HistogramBasePercent.ToString _
              & Delimiter & NumMagnitudeCircles.ToString _
              & Delimiter & NumRadialAxes.ToString _
              & Delimiter & MagnitudeCircles.Serialize _
              & Delimiter & MagnitudeCirclesAddEnds.Serialize _
              & Delimiter & MagnitudeLine.Serialize _
              & Delimiter & MagnitudeLineAddEnds.Serialize _
              & Delimiter & RadialAxesLine.Serialize _
              & Delimiter & RadialAxesLineAddEnds.Serialize _
              & Delimiter & AlternateBinFill1.Serialize _
              & Delimiter & AlternateBinFill2.Serialize _
              & Delimiter & MagnitudeLabelFont.Serialize _
              & Delimiter & ShowMagnitudeCircles.ToString _
              & Delimiter & ShowMagnitudeLabels.ToString _
              & Delimiter & ShowMagnitudeLine.ToString _
              & Delimiter & ShowAlternateBinFill.ToString _
              & Delimiter & MagnitudeLabelAngle.ToString _
              & Delimiter & MagnitudeLabelFormat.Serialize _
              & Delimiter & MagnitudeLabelShiftHorizontal.ToString _
              & Delimiter & MagnitudeLabelShiftVertical.ToString _
              & Delimiter & ReferenceCircleNumMajorTicks.ToString _
              & Delimiter & ReferenceCircleNumMinorTicks.ToString _
              & Delimiter & ReferenceCircleLabelFormat.Serialize _
              & Delimiter & ReferenceCircleLabelRadiusAdd.ToString _
              & Delimiter & ShowReferenceCircleLabels.ToString _
              & Delimiter & ShowReferenceCircleMajorTickmarks.ToString _
              & Delimiter & ShowReferenceCircleMinorTickmarks.ToString _
              & Delimiter & ReferenceCircleLabelFont.Serialize _
              & Delimiter & ReferenceCircleMajorTickmarkFormat.Serialize _
              & Delimiter & ReferenceCircleMinorTickmarkFormat.Serialize _
              & Delimiter & LegendSymbolColorFrom.ToString _
              & Delimiter & BinOffset.ToString _
              & Delimiter & BinOffsetData.ToString
            'ADDREPLACE BLOCK: End of pack statements

            Return s

        End Function 'Serialize

    End Structure 'RosePlotType

    'Rose plot: input data for the rose plot
    <Serializable()> _
    Structure RosePlotInType : Implements ICloneable

        ''' <summary>
        ''' Version is copied as it stands by Clone. It is not checked or changed by any code shown
        ''' here.
        ''' </summary>
        Dim Version As Integer 'Current version of this type

        'ADDREPLACE BLOCK: Beginning of data structure
        Dim InString As String
        ''' <summary>
        ''' SPL is copied through its own Clone, so the copy does not share it with the source.
        ''' </summary>
        Dim SPL As SpInParmsType
        ''' <summary>
        ''' XYData may be Nothing. Clone keeps that state rather than creating an empty array.
        ''' </summary>
        Dim XYData() As PlotArrayType
        'ADDREPLACE BLOCK: End of data structure

        Friend Function Clone() As Object Implements ICloneable.Clone

            'ROUTINE TO DEEP COPY AN INSTANCE OF THIS TYPE

            Dim d As RosePlotInType
            ' n holds the upper bound of XYData, and j is the loop index over its elements.
            Dim n As Integer
            Dim j As Integer

            'ADDREPLACE BLOCK: Beginning of deep copy statements
            d.Version = Version
            ' Strings are immutable in .NET, so copying the reference to InString gives the copy
            ' an independent value in effect.
            d.InString = InString
            ' Assigning SPL.Clone, which returns Object, to the typed field relies on Visual
            ' Basic's implicit conversion.
            d.SPL = SPL.Clone
            ' If the source has no XYData array, the copy keeps the Nothing it started with as a
            ' new structure value.
            If XYData IsNot Nothing Then
                ' For an empty array, GetUpperBound(0) returns -1, so ReDim d.XYData(-1) makes an
                ' empty array and the loop does not run. For three elements, n = 2 and indices 0
                ' to 2 are cloned.
                n = XYData.GetUpperBound(0)
                ReDim d.XYData(n)
                For j = 0 To n
                    ' Each element is cloned individually, so the new array shares no
                    ' PlotArrayType element with the source.
                    d.XYData(j) = XYData(j).Clone
                Next j
            End If
            'ADDREPLACE BLOCK: End of deep copy statements

            Return d

        End Function 'Clone

    End Structure 'RosePlotInType

End Module

End Namespace
