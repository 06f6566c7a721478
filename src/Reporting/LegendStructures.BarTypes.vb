' Text persistence, copying and default setup for three chart-styling structures: bar appearance,
' bar width and box-plot appearance. Each structure writes itself as one delimited string with
' Serialize. Parse or LoadFromString reads it back, walking the split fields in the same fixed
' order, so each writer and reader must change together. Nested line, line-end and fill settings
' are serialized by their own types and embedded as single fields. When a string yields too few
' items, the reader applies hard-coded defaults instead of reading it, and Clone gives copies
' whose nested structures are cloned explicitly.
Imports A = ZENDEZO.Enums

Namespace Reporting
Partial Module LegendStructures

#Region "Subs and Function"

    Partial Public Structure BarType : Implements ICloneable

        ''' <summary>
        ''' Reads a string produced by Serialize back into the ten fields. The split array is seeded
        ''' with the structure's name at index 0 and fields are read from index 1 upward, so the
        ''' counter is bumped before each read. A count of 8 or fewer skips reading entirely and
        ''' applies defaults.
        ''' </summary>
        Friend Sub Parse(ByVal text As String)
            Dim oString() As String
            Dim numItems, counter As Integer
            Dim defaultFill As FillStructure

            ReDim oString(0)
            oString(0) = "BarType"
            numItems = SeriesModule.SplitByString(text, GlobalSettings.LocalizedTextTwelve, oString)

            If numItems <= 8 Then
                defaultFill.Reset(Drawing.Color.Blue)
                ' By SetValues' parameter order this gives Active 0, a blue border stored as an
                ' ARGB integer with transparency 0, BorderType 2, BorderWidth 1, a blue fill with
                ' transparency 0, FillType 2 and Width 10. Version is not a SetValues parameter,
                ' so it keeps whatever value it had.
                Me.SetValues(0, Drawing.Color.Blue.ToArgb, 0, 2, 1, defaultFill, 0, 2, 10)
            Else
                counter = 0

                counter += 1
                Version = NumberParser2.ParseNumericText(oString(counter))

                counter += 1
                Active = NumberParser2.ParseNumericText(oString(counter))

                counter += 1
                BorderColor = NumberParser2.ParseNumericText(oString(counter))

                counter += 1
                BorderColorTransparency = NumberParser2.ParseNumericText(oString(counter))

                counter += 1
                BorderType = NumberParser2.ParseNumericText(oString(counter))

                counter += 1
                BorderWidth = NumberParser2.ParseNumericText(oString(counter))

                counter += 1
                ' Fill arrives as one field holding FillStructure's own serialized text, so that
                ' text must not contain this structure's separator, or every index after it would
                ' shift.
                Fill.Parse(oString(counter))

                counter += 1
                FillTransparency = NumberParser2.ParseNumericText(oString(counter))

                counter += 1
                FillType = NumberParser2.ParseNumericText(oString(counter))

                counter += 1
                Width = NumberParser2.ParseNumericText(oString(counter))
            End If
        End Sub

        ''' <summary>
        ''' Joins the fields with the same separator Parse splits on and in exactly Parse's read
        ''' order. Adding, removing or reordering a field here without the same change in Parse
        ''' misaligns every later field on reload.
        ''' </summary>
        Friend Function Serialize() As String
            Dim separator As String
            Dim result As String

            separator = GlobalSettings.LocalizedTextTwelve
            result = Version.ToString

            result = result & separator & Active.ToString
            result = result & separator & BorderColor.ToString
            result = result & separator & BorderColorTransparency.ToString
            result = result & separator & BorderType.ToString
            result = result & separator & BorderWidth.ToString
            result = result & separator & Fill.Serialize
            result = result & separator & FillTransparency.ToString
            result = result & separator & FillType.ToString
            result = result & separator & Width.ToString

            Return result
        End Function

        ''' <summary>
        ''' Copies each field into a new BarType. Fill goes through FillStructure.Clone rather than
        ''' plain assignment, so the copy gets whatever separate fill data that Clone produces. The
        ''' result is boxed as Object, so callers cast it back with CType, as this file does for its
        ''' nested types.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim copy As New BarType

            copy.Version = Me.Version
            copy.Active = Me.Active
            copy.BorderColor = Me.BorderColor
            copy.BorderColorTransparency = Me.BorderColorTransparency
            copy.BorderType = Me.BorderType
            copy.BorderWidth = Me.BorderWidth

            copy.Fill = CType(Me.Fill.Clone, FillStructure)

            copy.FillTransparency = Me.FillTransparency
            copy.FillType = Me.FillType
            copy.Width = Me.Width

            Return copy
        End Function

        ''' <summary>
        ''' Assigns every field except Version from the arguments. The parameters share the field
        ''' names, which is why Me is needed to reach the fields.
        ''' </summary>
        Friend Sub SetValues(ByVal Active As Integer,
                ByVal BorderColor As Integer, ByVal BorderColorTransparency As Integer,
                ByVal BorderType As Integer, ByVal BorderWidth As Integer,
                ByVal Fill As FillStructure, ByVal FillTransparency As Integer,
                ByVal FillType As Integer, ByVal Width As Integer)

            Me.Active = Active
            Me.BorderColor = BorderColor
            Me.BorderColorTransparency = BorderColorTransparency
            Me.BorderType = BorderType
            Me.BorderWidth = BorderWidth
            ' The passed fill is cloned, so later changes to the caller's FillStructure do not
            ' reach this one.
            Me.Fill = CType(Fill.Clone, FillStructure)
            Me.FillTransparency = FillTransparency
            Me.FillType = FillType
            Me.Width = Width
        End Sub
    End Structure

    ''' <summary>
    ''' Five value fields, all of which take part in Clone, Parse and Serialize, written with a
    ''' separator of their own.
    ''' </summary>
    <Serializable()> Public Structure BarWidthType : Implements ICloneable
        Public Version As Integer
        Public Type As Integer
        Public Amount As Integer
        Public Amounthold As Integer
        Public PercentEmpty As Double

        ''' <summary>
        ''' Copies the five fields into an uninitialized local. Every field is a value type, so the
        ''' result equals a boxed copy of Me.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim copy As BarWidthType

            copy.Version = Version
            copy.Type = Type
            copy.Amount = Amount
            copy.Amounthold = Amounthold
            copy.PercentEmpty = PercentEmpty

            Return copy
        End Function

        ''' <summary>
        ''' Mirrors Serialize: the five fields are read from index 1 upward after the split. A count
        ''' of 4 or fewer zeroes every field, Version included, instead of reading.
        ''' </summary>
        Friend Sub Parse(ByVal text As String)
            Dim oString() As String
            Dim numItems, counter As Integer

            ReDim oString(0)
            oString(0) = "BarWidthType"
            numItems = SeriesModule.SplitByString(text, GlobalSettings.LocalizedTextFourteen, oString)

            If numItems <= 4 Then     '09/24/2014  Changed from 2 to 4.
                Me.Version = 0
                Me.Type = 0
                Me.Amount = 0
                Me.Amounthold = 0
                Me.PercentEmpty = 0
            Else
                counter = 0

                counter += 1
                Version = NumberParser2.ParseNumericText(oString(counter))

                counter += 1
                Type = NumberParser2.ParseNumericText(oString(counter))

                counter += 1
                Amount = NumberParser2.ParseNumericText(oString(counter))

                counter += 1
                Amounthold = NumberParser2.ParseNumericText(oString(counter))

                counter += 1
                PercentEmpty = NumberParser2.ParseNumericText(oString(counter))
            End If
        End Sub

        ''' <summary>
        ''' Example, writing the separator as sep: Version 1, Type 2, Amount 30, Amounthold 30 and
        ''' PercentEmpty 0.5 give 1 sep 2 sep 30 sep 30 sep 0.5. Double.ToString follows the current
        ''' culture, so the decimal mark of PercentEmpty depends on the system's settings.
        ''' </summary>
        Friend Function Serialize() As String
            Dim result As String
            Dim separator As String

            separator = GlobalSettings.LocalizedTextFourteen
            result = Version.ToString

            result = result & separator & Type.ToString
            result = result & separator & Amount.ToString
            result = result & separator & Amounthold.ToString
            result = result & separator & PercentEmpty.ToString

            Return result
        End Function
    End Structure

    ''' <summary>
    ''' Full appearance of a box plot. It covers fence, box, median and plot frame lines with their
    ''' line ends, box and plot fills, outlier markers with a second set of Sev settings, margins
    ''' and orientation.
    ''' </summary>
    <Serializable()> Public Structure BorderBoxPlotType : Implements ICloneable
        Public Version As Integer
        Public Active As Integer
        Public BoxWidth As Integer 'Width of the box (in percent)
        Public Fence As LineGroupsStructure
        Public FenceAddEnds As LineAddEndsType
        Public FenceColorSource As Integer
        Public BoxFill As FillStructure
        Public BoxFillColorSource As Integer
        Public BoxFillTransparency As Integer
        Public BoxFrame As LineGroupsStructure
        Public BoxFrameAddEnds As LineAddEndsType
        Public BoxFrameColorSource As Integer
        Public GroupType As Integer
        Public MarginBetween As Integer
        Public MarginInside As Integer
        Public MarginOutside As Integer
        Public Median As LineGroupsStructure
        Public MedianAddEnds As LineAddEndsType
        Public MedianColorSource As Integer 'int - Source for median line color (0=median itself, 1=box fill, 2=box frame)
        ''' <summary>
        ''' InitializeDefaults sets these to 1.5 and 3, the usual box-plot multiples of the
        ''' interquartile range for the inner and outer fences.
        ''' </summary>
        Public MultInnerFence, MultOuterFence As Double
        Public OutSize As Integer
        Public OutSizeSev As Integer
        Public OutTransparency As Integer
        Public OutTransparencySev As Integer
        Public OutColor As Integer
        Public OutColorSev As Integer
        Public PlotFrame As LineGroupsStructure
        Public PlotFrameAddEnds As LineAddEndsType
        Public PlotFill As FillStructure
        Public PlotFillTransparency As Integer
        Public Position As Integer   'Horizontal position of the center (in percent)
        Public ShowFence As Integer
        Public ShowBoxFill As Integer
        Public ShowBoxFrame As Integer
        Public ShowMedian As Integer
        Public ShowOutliers As Integer
        Public ShowOutliersSev As Integer
        Public ShowPlotFrame As Integer
        Public ShowPlotFill As Integer
        Public VertHort As Integer

        ''' <summary>
        ''' GroupStart through Bound2 are copied by Clone but are neither written by Serialize nor
        ''' read by LoadFromString. InitializeDefaults leaves them as they were, so they only live
        ''' in memory.
        ''' </summary>
        Public GroupStart, N, NumGroups, NumGroupsActive As Integer
        Public XMin, XMax As Double
        Public Bound1, Bound2 As Integer

#Region "Temporary Edit Storage (non-persistent)"

        'The members in this structure are NOT saved to the ini file.
        'They are used for temporary storage only.
        'None of the values placed in these members are used for generating output.
        'These members are just floated here for use as transfer.

        Public WhoOpenedMe As Integer                  'Integer: 09/29/2008  Unique id of box plot that opened a dialog that was canceled.
        Public BottomEdge, LeftEdge, RightEdge, TopEdge, BoxLeftOrTop As Integer    'For recording where to put edit frames
#End Region

        ''' <summary>
        ''' These two, PercentileType, FrameWidth and Space likewise travel through Clone only. No
        ''' method here persists or resets them.
        ''' </summary>
        Public FrameLeftOrTop As Integer   'Contains top of the top line and/or left of the left line
        Public FrameRightOrBottom As Integer   'contains bottom of bottom line and/or right of the right line
        Public PercentileType As Integer  'If 1 these quantiles are symmetric (in proportion), if 2 the first and DQ3-DQ1 Quantiles equal .5, if 3 all quantiles are the same
            'This variable was created some time before 7/05.  It was not in the old Chart.
#Region "Spacing Between Plots"
        Public FrameWidth As Integer
        Public Space As Integer
#End Region

        ''' <summary>
        ''' Copies every field, the non-persistent ones included, so a clone also carries the edit
        ''' positions and runtime counts. The four line groups, four line-end settings and two fills
        ''' go through their own Clone methods; the rest are value fields assigned directly.
        ''' </summary>
        Friend Function Clone() As Object Implements ICloneable.Clone
            Dim copy As BorderBoxPlotType

            copy.Version = Me.Version
            copy.Active = Me.Active
            copy.BoxWidth = Me.BoxWidth
            copy.Fence = CType(Me.Fence.Clone, LineGroupsStructure)
            copy.FenceAddEnds = CType(Me.FenceAddEnds.Clone, LineAddEndsType)
            copy.FenceColorSource = Me.FenceColorSource

            copy.BoxFill = CType(Me.BoxFill.Clone, FillStructure)

            copy.BoxFillColorSource = Me.BoxFillColorSource
            copy.BoxFillTransparency = Me.BoxFillTransparency
            copy.BoxFrame = CType(Me.BoxFrame.Clone, LineGroupsStructure)
            copy.BoxFrameAddEnds = CType(Me.BoxFrameAddEnds.Clone, LineAddEndsType)
            copy.BoxFrameColorSource = Me.BoxFrameColorSource
            copy.GroupType = Me.GroupType
            copy.MarginBetween = Me.MarginBetween
            copy.MarginInside = Me.MarginInside
            copy.MarginOutside = Me.MarginOutside
            copy.Median = CType(Me.Median.Clone, LineGroupsStructure)
            copy.MedianAddEnds = CType(Me.MedianAddEnds.Clone, LineAddEndsType)
            copy.MedianColorSource = Me.MedianColorSource
            copy.MultInnerFence = Me.MultInnerFence
            copy.MultOuterFence = Me.MultOuterFence
            copy.OutSize = Me.OutSize
            copy.OutSizeSev = Me.OutSizeSev
            copy.OutTransparency = Me.OutTransparency
            copy.OutTransparencySev = Me.OutTransparencySev
            copy.OutColor = Me.OutColor
            copy.OutColorSev = Me.OutColorSev
            copy.PlotFrame = CType(Me.PlotFrame.Clone, LineGroupsStructure)
            copy.PlotFrameAddEnds = CType(Me.PlotFrameAddEnds.Clone, LineAddEndsType)

            copy.PlotFill = CType(Me.PlotFill.Clone, FillStructure)

            copy.PlotFillTransparency = Me.PlotFillTransparency
            copy.Position = Me.Position
            copy.ShowFence = Me.ShowFence
            copy.ShowBoxFill = Me.ShowBoxFill
            copy.ShowBoxFrame = Me.ShowBoxFrame
            copy.ShowMedian = Me.ShowMedian
            copy.ShowOutliers = Me.ShowOutliers
            copy.ShowOutliersSev = Me.ShowOutliersSev
            copy.ShowPlotFrame = Me.ShowPlotFrame
            copy.ShowPlotFill = Me.ShowPlotFill
            copy.VertHort = Me.VertHort

            copy.GroupStart = Me.GroupStart
            copy.N = Me.N
            copy.NumGroups = Me.NumGroups
            copy.NumGroupsActive = Me.NumGroupsActive
            copy.XMin = Me.XMin
            copy.XMax = Me.XMax
            copy.Bound1 = Me.Bound1
            copy.Bound2 = Me.Bound2

            copy.WhoOpenedMe = Me.WhoOpenedMe
            copy.BottomEdge = Me.BottomEdge
            copy.LeftEdge = Me.LeftEdge
            copy.RightEdge = Me.RightEdge
            copy.TopEdge = Me.TopEdge
            copy.BoxLeftOrTop = Me.BoxLeftOrTop
            copy.FrameLeftOrTop = Me.FrameLeftOrTop
            copy.FrameRightOrBottom = Me.FrameRightOrBottom

            copy.PercentileType = Me.PercentileType
            copy.FrameWidth = Me.FrameWidth
            copy.Space = Me.Space

            Return copy
        End Function

        ''' <summary>
        ''' Sets the persisted fields to a standard look for the given orientation. Fields that
        ''' Serialize does not write are left untouched.
        ''' </summary>
        Friend Sub InitializeDefaults(ByVal orientation As Integer)
            Dim lineDirection, medianDirection As Integer

#Region "Take Care Of Common Parts"
            ' The orientation picks two perpendicular directions: fence and plot frame use
            ' lineDirection, and the median uses the other. For 1 these are 0 and 1; 0 swaps them.
            ' Any other value matches no Case and leaves both locals at 0.
            Select Case orientation
                Case 1 'Vertical box plots.
                    lineDirection = 0 : medianDirection = 1
                Case 0 'Horizontal box plots.
                    lineDirection = 1 : medianDirection = 0
            End Select

            Version = 0
            Position = 1
            Active = 0
            ' The raw orientation is kept in VertHort, which Serialize writes out, so a reloaded
            ' plot keeps its orientation.
            VertHort = orientation
            Fence.Configure(A._ObjectNumType.One, lineDirection, 1, Drawing.Color.Black)

            FenceAddEnds.SetActive(0)

            BoxFill.Reset(Drawing.Color.LightSalmon)
            FenceColorSource = 1
            BoxFillColorSource = 1
            BoxFrameColorSource = 0
            GroupType = 0
            MedianColorSource = 0
            BoxFillTransparency = 0

            ' The box frame uses the diagonal direction in both orientations, unlike the fence,
            ' median and plot frame lines.
            BoxFrame.Configure(A._ObjectNumType.One, A._LineDirection.Diagonal, 1, Drawing.Color.Black)
            BoxFrameAddEnds.SetActive(0)

            MarginInside = 10
            MarginOutside = 10
            MarginBetween = 10

            MultInnerFence = 1.5
            MultOuterFence = 3

            Median.Configure(A._ObjectNumType.One, medianDirection, 1, Drawing.Color.Black)

            MedianAddEnds.SetActive(0)

            PlotFrame.Configure(A._ObjectNumType.One, lineDirection, 2, Drawing.Color.Black)

            PlotFrameAddEnds.SetActive(0)

            PlotFill.Reset(Drawing.Color.White)
            PlotFillTransparency = 0
            ShowFence = 1
            ShowBoxFill = 1
            ShowBoxFrame = 1
            ' Outliers start hidden, but their color, size and transparency are still set below,
            ' so switching them on later has usable values.
            ShowOutliers = 0
            ShowOutliersSev = 0
            ShowPlotFill = 1
            ShowPlotFrame = 1
            ShowMedian = 1

#End Region

#Region "Take Care Of The Differences"
            ' Outlier colors are stored as ARGB integers from ToArgb, the same form Serialize
            ' writes and LoadFromString reads back.
            OutColor = Drawing.Color.Black.ToArgb
            OutSize = 8
            OutTransparency = 0
            OutColorSev = Drawing.Color.Black.ToArgb
            OutSizeSev = 8
            OutTransparencySev = 0
            BoxWidth = 18 'This is %, and not inches as in the old plots.
#End Region
        End Sub

        ''' <summary>
        ''' Reads the 41 persisted fields in Serialize's order, starting at index 1 because index 0
        ''' holds the seeded name. Fields that Serialize does not write are never touched here, so
        ''' they keep their values from before the call.
        ''' </summary>
        Friend Sub LoadFromString(ByVal text As String)
            Dim strarray() As String = {"BorderBoxPlotType"}
            Dim numItems, counter As Integer

            numItems = SeriesModule.SplitByString(text, GlobalSettings.LocalizedTextFifteen, strarray)

            If numItems <= 17 Then
                ' With 17 or fewer items the text is not read at all and the vertical defaults of
                ' orientation 1 apply.
                Me.InitializeDefaults(1)
            Else
                counter = 0

                counter += 1
                Me.Version = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.Active = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                ' Each nested line, line-end or fill setting consumes exactly one field and is
                ' decoded by its own Parse or Deserialize, so its text must not contain this
                ' structure's separator.
                Me.Fence.Parse(strarray(counter))
                counter += 1
                Me.FenceAddEnds.Deserialize(strarray(counter))
                counter += 1
                Me.FenceColorSource = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.BoxFill.Parse(strarray(counter))
                counter += 1
                Me.BoxFillColorSource = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.BoxFillTransparency = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.BoxFrame.Parse(strarray(counter))
                counter += 1
                Me.BoxFrameAddEnds.Deserialize(strarray(counter))
                counter += 1
                Me.BoxFrameColorSource = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.GroupType = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.MarginBetween = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.MarginInside = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.MarginOutside = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.Median.Parse(strarray(counter))
                counter += 1
                Me.MedianAddEnds.Deserialize(strarray(counter))
                counter += 1
                Me.MedianColorSource = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                ' The multipliers are Double fields, while the remaining numeric fields are
                ' Integer.
                Me.MultInnerFence = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.MultOuterFence = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.OutColor = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.OutColorSev = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.OutSize = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.OutSizeSev = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.OutTransparency = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.OutTransparencySev = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.PlotFrame.Parse(strarray(counter))
                counter += 1
                Me.PlotFrameAddEnds.Deserialize(strarray(counter))
                counter += 1
                Me.PlotFill.Parse(strarray(counter))
                counter += 1
                Me.PlotFillTransparency = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.Position = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.ShowFence = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.ShowBoxFill = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.ShowBoxFrame = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.ShowMedian = NumberParser2.ParseNumericText(strarray(counter)) : 'Must come before ShowOutliers
                counter += 1
                Me.ShowOutliers = NumberParser2.ParseNumericText(strarray(counter)) : 'Must come before ShowOutliersSev
                counter += 1
                Me.ShowOutliersSev = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.ShowPlotFrame = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.ShowPlotFill = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.VertHort = NumberParser2.ParseNumericText(strarray(counter))
                counter += 1
                Me.BoxWidth = NumberParser2.ParseNumericText(strarray(counter))
            End If
        End Sub

        ''' <summary>
        ''' Joins the 41 persisted fields with the separator LoadFromString splits on. Nested line,
        ''' line-end and fill settings each contribute one field from their own Serialize. This
        ''' order is the stored layout and must match LoadFromString field for field.
        ''' </summary>
        Friend Function Serialize() As String
            Dim separator, result As String

            separator = GlobalSettings.LocalizedTextFifteen
            result = Me.Version.ToString
            result = result & separator & Me.Active.ToString
            result = result & separator & Me.Fence.Serialize
            result = result & separator & Me.FenceAddEnds.Serialize
            result = result & separator & Me.FenceColorSource.ToString
            result = result & separator & Me.BoxFill.Serialize
            result = result & separator & Me.BoxFillColorSource.ToString
            result = result & separator & Me.BoxFillTransparency.ToString
            result = result & separator & Me.BoxFrame.Serialize
            result = result & separator & Me.BoxFrameAddEnds.Serialize
            result = result & separator & Me.BoxFrameColorSource.ToString
            result = result & separator & Me.GroupType.ToString
            result = result & separator & Me.MarginBetween.ToString
            result = result & separator & Me.MarginInside.ToString
            result = result & separator & Me.MarginOutside.ToString
            result = result & separator & Me.Median.Serialize
            result = result & separator & Me.MedianAddEnds.Serialize
            result = result & separator & Me.MedianColorSource.ToString
            ' Double.ToString uses the current culture, so the default 1.5 is written with
            ' whatever decimal mark the system uses.
            result = result & separator & Me.MultInnerFence.ToString
            result = result & separator & Me.MultOuterFence.ToString
            result = result & separator & Me.OutColor.ToString
            result = result & separator & Me.OutColorSev.ToString
            result = result & separator & Me.OutSize.ToString
            result = result & separator & Me.OutSizeSev.ToString
            result = result & separator & Me.OutTransparency.ToString
            result = result & separator & Me.OutTransparencySev.ToString
            result = result & separator & Me.PlotFrame.Serialize
            result = result & separator & Me.PlotFrameAddEnds.Serialize
            result = result & separator & Me.PlotFill.Serialize
            result = result & separator & Me.PlotFillTransparency.ToString
            result = result & separator & Me.Position.ToString
            result = result & separator & Me.ShowFence.ToString
            result = result & separator & Me.ShowBoxFill.ToString
            result = result & separator & Me.ShowBoxFrame.ToString
            result = result & separator & Me.ShowMedian.ToString : 'Must come before ShowOutliers
            result = result & separator & Me.ShowOutliers.ToString : 'Must come before ShowOutliersSev
            result = result & separator & Me.ShowOutliersSev.ToString
            result = result & separator & Me.ShowPlotFrame.ToString
            result = result & separator & Me.ShowPlotFill.ToString
            result = result & separator & Me.VertHort.ToString
            result = result & separator & Me.BoxWidth.ToString

            Return result
        End Function
    End Structure
#End Region

End Module
End Namespace
