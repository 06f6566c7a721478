' Converts a pie chart's settings to and from one delimited text record, and copies its plot data.
' PieChartType.Parse splits a record and passes each field, in a fixed order, to the loader of the
' matching part. Serialize writes the same parts in the same order, so the two methods must change
' together. One of those fields is the plot-data record, which PiePlotDataType.LoadFromString
' splits again on its own delimiter. Both loaders fall back to defaults when the split returns 10
' or less. PiePlotDataType.Clone builds a copy whose arrays and nested structures are cloned
' rather than shared.
Imports System.Math

Namespace Reporting
Partial Module LegendStructures


Partial Public Structure PieChartType
	Implements ICloneable

	''' <summary>
	''' Restores every part of the chart from a record written by Serialize. A running index j reads
	''' one field per part, starting at a(1); a(0) is never read. An inserted or dropped field
	''' shifts every later part onto the wrong text.
	''' </summary>
	Friend Sub Parse(ByVal w As String)
    Dim i As Integer
    Dim j As Integer
    Dim a() As String = {StringTable.ReadString(2962)}
    Dim ln As Integer

		ln = SeriesModule.SplitByString(w, GlobalSettings.LocalizedTextSixtyEight, a)

    ' A split result of 10 or less counts as too short to be a saved chart, so SetDefaults runs
    ' and nothing in the Else branch is read.
    If ln <= 10 Then
		
		Call SetDefaults()
	Else

        j = 0

		' Axes, grid lines, legend margins, titles, plot margins and metadata arrays are reset or
		' allocated before any field is loaded into them. GridLine1 and GridLine2 each get indices
		' 0 and 1, and both indices are filled below.
		Call PlotRenderer3.ResetAxisParams(3, Axis)
		ReDim GridLine1(1)
		ReDim GridLine2(1)

		Call Legend.InitializeMargins()
		Call Labs.Initialize()
		Call PieChartDrawing.InitPlotMargins(Me.PlotData)
		Call Me.Meta.AllocateArrays()
	
        j=j+1 : Version = CInt(NumberParser2.ParseNumericText(a(j)))

        j=j+1 : NumItems = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : NumLines = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : NumOrder = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : NumSyms = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : NumSymRefs = CInt(NumberParser2.ParseNumericText(a(j)))

        ' Axes are stored in the order 2, 3, 0, 1, the same order Serialize writes them.
        j=j+1 : Me.Axis(2).LoadFromString(a(j))
        j=j+1 : Me.Axis(3).LoadFromString(a(j))
        j=j+1 : Me.Axis(0).LoadFromString(a(j))
        j=j+1 : Me.Axis(1).LoadFromString(a(j))


        ' Line gets NumLines + 1 slots, but only Line(1) to Line(NumLines) take a field, so index
        ' 0 stays unread. NumLines = 0 reads no line fields.
        ReDim Line(NumLines )
        For i=1 To NumLines
            j=j+1 : Line(i).Load(a(j))
			Next i


	j=j+1 : GridLine1(0).Parse(a(j))
	j=j+1 : GridLine1(1).Parse(a(j))

	j=j+1 : GridLine2(0).Parse(a(j))
	j=j+1 : GridLine2(1).Parse(a(j))

	j=j+1 : Labs.ParseFourTitles(a(j))

	j=j+1 : Legend.LoadLegend(3, a(j), 17)
	j=j+1 : LegendLabelsOut.LoadSettings(3, a(j))
	j=j+1 : LegendLabelsValues.LoadSettings(3, a(j))
	j=j+1 : LegendLabelsPercents.LoadSettings(3, a(j))

	j=j+1 : ConnectingLines.LoadFromString(a(j))

	j=j+1 : Meta.Deserialize(a(j))

	' Order holds NumOrder + 1 entries, 0 to NumOrder inclusive, unlike Line, which starts at 1.
	' NumOrder = 3 reads four fields.
	ReDim Order( NumOrder )
	For i=0 To NumOrder 
	j=j+1 : Me.Order(i) = CInt(NumberParser2.ParseNumericText(a(j)))
	Next i
	' This field is a nested record that LoadFromString splits on its own delimiter. It must not
	' contain this record's delimiter, or the outer split would already have cut it apart.
	j=j+1 : PlotData.LoadFromString(a(j))

    j=j+1 : SliceFill.Parse(a(j))
    j=j+1 : SliceBorder.Parse(a(j))
    j=j+1 : SliceOffset.Parse(a(j))
    j=j+1 : SliceSize.Parse(a(j))

    j=j+1 : ExtraSymbols.Deserialize(a(j))
	' Xfactor and Yfactor go through NumberParser2 and then CDbl here; Serialize writes them back
	' with ToString.
	j=j+1 : Me.Xfactor = CDbl(NumberParser2.ParseNumericText(a(j)))
	j=j+1 : Me.Yfactor = CDbl(NumberParser2.ParseNumericText(a(j)))


	j=j+1 : DataLimits.ParseLimits(a(j))
	end if
End Sub
''' <summary>
''' Joins each part's text with the same delimiter Parse splits on, in exactly the order Parse
''' reads. Version comes first with no leading delimiter, so every later part is preceded by one
''' delimiter.
''' </summary>
Friend Function Serialize() As String
    Dim w As String
    Dim i As Integer
    Dim a As String
	Serialize = ""
    a = GlobalSettings.LocalizedTextSixtyEight
    w = Version.ToString
    w = w & a & NumItems.ToString
    w = w & a & NumLines.ToString
    w = w & a & NumOrder.ToString
    w = w & a & NumSyms.ToString
    w = w & a & NumSymRefs.ToString
    ' The axis order 2, 3, 0, 1 must match the reads in Parse.
    w = w & a & Axis(2).Serialize
    w = w & a & Axis(3).Serialize
    w = w & a & Axis(0).Serialize
    w = w & a & Axis(1).Serialize

    ' Only Line(1) to Line(NumLines) are written, so the NumLines value written above matches the
    ' number of line fields that follow.
    For i=1 To NumLines
        w = w & a & Line(i).Serialize
    Next i
    w = w & a & GridLine1(0).Serialize
    w = w & a & GridLine1(1).Serialize
    w = w & a & GridLine2(0).Serialize
    w = w & a & GridLine2(1).Serialize
    w = w & a & Labs.SerializeFourTitles
    ' The legend is written with ToFingerprint and read back with LoadLegend, so those two formats
    ' must stay compatible.
    w = w & a & Legend.ToFingerprint
    w = w & a & LegendLabelsOut.Serialize
    w = w & a & LegendLabelsValues.Serialize
    w = w & a & LegendLabelsPercents.Serialize
    w = w & a & ConnectingLines.ToSerializedString
    w = w & a & Meta.Serialize
    ' Writes NumOrder + 1 entries, the same count Parse reads back into Order.
    For i=0 To NumOrder
        w = w & a & Order(i).ToString
    Next i

    w = w & a & Me.PlotData.Serialize
    w = w & a & Me.SliceFill.Serialize
    w = w & a & Me.SliceBorder.Serialize
    w = w & a & Me.SliceOffset.Serialize
    w = w & a & Me.SliceSize.Serialize

    w = w & a & Me.ExtraSymbols.Serialize
    w = w & a & Xfactor.ToString
    w = w & a & Yfactor.ToString
    w = w & a & DataLimits.Serialize

    Serialize = w
End Function

End Structure

<Serializable()> _
Partial Public Structure PiePlotDataType
	Implements ICloneable
	Public BackgroundFrameAddEnds As LineAddEndsType
	Public LogScale() As Integer
	Public iX As Integer
	Public iY As Integer

	''' <summary>
	''' Copies the value member by member into a new structure. Each Integer array (Margin,
	''' LogScale, iGridLine1, iGridLine2, GroupVars) is cloned only when present, so the copy does
	''' not share it with the original, and a Nothing array stays Nothing.
	''' </summary>
	Friend Function Clone() As Object Implements ICloneable.Clone
    Dim d As PiePlotDataType
    d.Version = Version
    If Margin IsNot Nothing Then
        d.Margin = CType(Margin.Clone(), Integer())
    End If
    d.DataHeight = DataHeight
    d.DataWidth = DataWidth
    d.GraphSizeHeight = GraphSizeHeight
    d.GraphSizeWidth = GraphSizeWidth
    d.PlotType = PlotType
    d.Orientation = Orientation
    d.Overlay = Overlay
    d.Alpha = Alpha
    d.N = N
    d.ShowBackgroundFill = ShowBackgroundFill
    d.ShowInteriorFill = ShowInteriorFill
    d.ShowBackgroundFrame = ShowBackgroundFrame
    d.ShowSliceFill = ShowSliceFill
    d.ShowSliceBorder = ShowSliceBorder
    ' Nested frame, end and fill structures are copied through their own Clone and cast back to
    ' their types.
    d.BackgroundFrame = CType(BackgroundFrame.Clone(), LineGroupsStructure)
    d.BackgroundFrameAddEnds = CType(BackgroundFrameAddEnds.Clone(), LineAddEndsType)
    d.BackgroundFill = CType(BackgroundFill.Clone(), FillStructure)
    d.BackgroundTransparency = BackgroundTransparency
    d.InteriorTransparency = InteriorTransparency
    d.InteriorFill = CType(InteriorFill.Clone(), FillStructure)
    d.NumPolys = NumPolys
    d.NumConfLimits = NumConfLimits
    d.NumSplines = NumSplines
    d.SmoothSize = SmoothSize
    If LogScale IsNot Nothing Then
        d.LogScale = CType(LogScale.Clone(), Integer())
    End If
    d.iX = iX
    d.iY = iY
    d.XMin = XMin
    d.XMax = XMax
    d.YMin = YMin
    d.YMax = YMax
    d.ZMin = ZMin
    d.ZMax = ZMax
    d.XAxisSet = XAxisSet
    d.YAxisSet = YAxisSet
    d.ZAxisSet = ZAxisSet
    If iGridLine1 IsNot Nothing Then
        d.iGridLine1 = CType(iGridLine1.Clone(), Integer())
    End If
    If iGridLine2 IsNot Nothing Then
        d.iGridLine2 = CType(iGridLine2.Clone(), Integer())
    End If
    d.NumGroups = NumGroups
    d.NumGroupVars = NumGroupVars
    d.MaxGroupVars = MaxGroupVars
    If GroupVars IsNot Nothing Then
        d.GroupVars = CType(GroupVars.Clone(), Integer())
    End If
    d.DataLabelVar = DataLabelVar
    d.RadiusVar = RadiusVar
    d.RadiusPctMin = RadiusPctMin
    d.RadiusPctMax = RadiusPctMax
    d.Xadd = Xadd
    d.Yadd = Yadd
    d.Xpower = Xpower
    d.Ypower = Ypower
    d.Xprobscale = Xprobscale
    d.Yprobscale = Yprobscale
    d.YProbshape = YProbshape
    d.XProbShape = XProbShape
    d.StartAngle = StartAngle
    d.SliceDirection = SliceDirection
    Return d
	End Function

	''' <summary>
	''' Loads plot settings from a single field of the chart record, splitting it on
	''' LocalizedTextSixtyNine rather than the chart's delimiter. Margin, iGridLine1 and iGridLine2
	''' are written by index without ReDim, so they must already exist with indices up to 3, 1 and
	''' 1.
	''' </summary>
	Friend Sub LoadFromString(ByVal w As String)
    Dim i As Integer
    Dim j As Integer
    Dim a() As String = {StringTable.ReadString(2962)}
    Dim ln As Integer

		ln = SeriesModule.SplitByString(w, GlobalSettings.LocalizedTextSixtyNine, a)

    ' Defaults for a short record: margins of 12 on all four sides, a 500 by 500 data area, a
    ' graph 1000 high and 1200 wide, a start angle of 90, Alpha 0.05 and N 100.
    If ln <= 10 Then
        j = 0
        Version = 0
        Margin(2) = 12
        Margin(3) = 12
        Margin(0) = 12
        Margin(1) = 12
        DataWidth = 500
        DataHeight = 500
        GraphSizeHeight = 1000
        GraphSizeWidth = 1200
        StartAngle = 90
        SliceDirection = 0
        PlotType = 0
        Orientation = 0
        Overlay = 0
        Alpha = 0.05
        N = 100
        ' The background fill, the background frame and the interior fill all parse the same table
        ' string.
        BackgroundFill.Parse(StringTable.ReadString(50523))
        BackgroundTransparency = 0
        InteriorTransparency = 0
        ShowBackgroundFill = 1
        ShowBackgroundFrame = 0
        ShowInteriorFill = 1
        BackgroundFrame.Parse(StringTable.ReadString(50523))
        InteriorFill.Parse(StringTable.ReadString(50523))
        NumPolys = 2
        NumConfLimits = 100
        NumSplines = 100
        SmoothSize = 1
        XMin = 0
        XMax = 0
        YMin = 0
        YMax = 0
        ZMin = 0
        XMin = 0
        ZMax = 0
        ZMax = 0
        XAxisSet = 0
        YAxisSet = 0
        ZAxisSet = 0
        iGridLine1(1) = 0
        iGridLine2(1) = 0
        iGridLine1(0) = 0
        iGridLine2(0) = 0
        NumGroups = 0
        NumGroupVars = 0
        MaxGroupVars = 0
        ' The default GroupVars has one element, index 0, set to zero.
        ReDim GroupVars(NumGroupVars)
        For i = 0 To NumGroupVars
            GroupVars(i) = 0
        Next i
        DataLabelVar = 0
        RadiusVar = 0
        RadiusPctMin = 0
        RadiusPctMax = 0
        Xadd = 0
        Yadd = 0
        Xpower = 0
        Ypower = 0
        Xprobscale = 0
        Yprobscale = 0
        YProbshape = 0
        XProbShape = 0
        ShowSliceFill = 1
        ShowSliceBorder = 1
    Else
        ' The layout has 44 fixed fields, then NumGroupVars group fields, then 14 more, so 58 +
        ' NumGroupVars fields in all. For example, with NumGroupVars = 2 there are 60 fields, and
        ' ShowSliceBorder is field 60.
        j = 0
        j=j+1 : Version = CInt(NumberParser2.ParseNumericText(a(j)))
        ' Margins are read in the order 2, 3, 0, 1, and DataHeight comes before DataWidth,
        ' matching the record layout.
        j=j+1 : Margin(2) = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : Margin(3) = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : Margin(0) = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : Margin(1) = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : DataHeight = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : DataWidth = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : GraphSizeHeight = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : GraphSizeWidth = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : StartAngle = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : SliceDirection = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : PlotType = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : Orientation = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : Overlay = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : Alpha = CDbl(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : N = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : ShowBackgroundFill = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : ShowBackgroundFrame = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : ShowInteriorFill = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : BackgroundFrame.Parse(a(j))
        j=j+1 : BackgroundFill.Parse(a(j))
        j=j+1 : BackgroundTransparency = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : InteriorTransparency = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : InteriorFill.Parse(a(j))
        j=j+1 : NumPolys = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : NumConfLimits = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : NumSplines = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : SmoothSize = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : XMin = CDbl(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : XMax = CDbl(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : YMin = CDbl(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : YMax = CDbl(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : ZMin = CDbl(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : ZMax = CDbl(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : XAxisSet = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : YAxisSet = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : ZAxisSet = CInt(NumberParser2.ParseNumericText(a(j)))
        ' Converting with CDbl before CInt accepts fractional text. CInt rounds halves to even, so
        ' 2.5 becomes 2 and 3.5 becomes 4.
        j=j+1 : iGridLine1(1) = CInt(CDbl(NumberParser2.ParseNumericText(a(j))))
        j=j+1 : iGridLine2(1) = CInt(CDbl(NumberParser2.ParseNumericText(a(j))))
        j=j+1 : iGridLine1(0) = CInt(CDbl(NumberParser2.ParseNumericText(a(j))))
        j=j+1 : iGridLine2(0) = CInt(CDbl(NumberParser2.ParseNumericText(a(j))))
        j=j+1 : NumGroups = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : NumGroupVars = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : MaxGroupVars = CInt(NumberParser2.ParseNumericText(a(j)))
        ' GroupVars is sized NumGroupVars + 1, and fields fill indices 1 to NumGroupVars. ReDim
        ' without Preserve leaves index 0 at zero.
        ReDim GroupVars(NumGroupVars)
        For i = 1 To NumGroupVars
            j=j+1 : GroupVars(i) = CInt(NumberParser2.ParseNumericText(a(j)))
        Next i
        j=j+1 : DataLabelVar = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : RadiusVar = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : RadiusPctMin = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : RadiusPctMax = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : Xadd = CDbl(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : Yadd = CDbl(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : Xpower = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : Ypower = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : Xprobscale = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : Yprobscale = CInt(NumberParser2.ParseNumericText(a(j)))
        ' YProbshape is read before XProbShape, so the two fields are stored in that order.
        j=j+1 : YProbshape = CDbl(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : XProbShape = CDbl(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : ShowSliceFill = CInt(NumberParser2.ParseNumericText(a(j)))
        j=j+1 : ShowSliceBorder = CInt(NumberParser2.ParseNumericText(a(j)))
    End If
	End Sub

End Structure


End Module
End Namespace
