' Reads and writes the settings of a QC plot as delimited text, and makes deep copies of the input
' and plot-data records that go with it. QCPlotType.ParseSettings splits one string and walks a
' running index through it. It reads fixed fields first, then variable-length runs whose lengths
' come from counts read earlier. Serialize emits the same fields in the same order, so the two
' methods must always change together. QCPlotDataType follows the same parse/serialize pattern
' with its own delimiter and falls back to fixed defaults on short input. The Clone methods copy
' arrays element by element so a copy does not share those arrays with its source.
Option Strict Off
Option Explicit On

Namespace Reporting
Partial Module ChartPresets

	Partial Friend Structure QCPlotType
		'This object stores the basic structures and plotting information for QC plots.

		Friend Sub ParseSettings(ByVal settings As String)
			'Initializes the structure with the parameters given in settings.  settings is a delimited string of numbers.
			Dim s() As String = {StringTable.ReadString(2962)}
			Dim n As Integer = SeriesModule.SplitByString(settings, GlobalSettings.LocalizedTextSeventyTwo, s)
			' Ten or fewer pieces is treated as too short to hold a saved layout, so ApplyDefaults
			' resets the structure and nothing in settings is read.
			If n <= 10 Then
				ApplyDefaults()
			Else
				' For a full string, [Default] runs and the arrays below are rebuilt before any
				' field is read, so anything the string never sets, such as GridLineStage(1),
				' starts from reset values rather than from a previous load.
				[Default]()
				' i is a running cursor that is advanced before every read, so the first field
				' taken is s(1) and s(0) is never read here.
				Dim i As Integer = 0
				PlotRenderer3.ResetAxisParams(3, Axis)
				ReDim GridLine1(1)
				ReDim GridLine2(1)
				ReDim GridLineStage(1)
				Legend.InitializeMargins()
				Labs.Clear()
				InitializePlotFrame(PD)
				Meta.AllocateArrays()
				i = i + 1
				' Math.Round returns a Double that Option Strict Off stores into the field; halves
				' round to even, so 2.5 becomes 2 and 3.5 becomes 4.
				Version = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				NumItems = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				NumLines = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				' NumOrder and NumLines are read here, before Order and Line are dimensioned,
				' because they decide how many later fields the loops consume.
				NumOrder = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				NumSyms = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				NumSymRefs = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				' Axes are stored in the order 2, 3, 0, 1; Serialize writes the same order.
				Axis(2).Parse(s(i))
				i = i + 1
				Axis(3).Parse(s(i))
				i = i + 1
				Axis(0).Parse(s(i))
				i = i + 1
				Axis(1).Parse(s(i))
				i = i + 1
				GridLine1(0).Parse(s(i))
				i = i + 1
				GridLine1(1).Parse(s(i))
				i = i + 1
				GridLine2(0).Parse(s(i))
				i = i + 1
				GridLine2(1).Parse(s(i))
				i = i + 1
				Labs.Parse(s(i))
				i = i + 1
				Legend.LoadLegend(3, s(i), 17)
				i = i + 1
				Meta.Deserialize(s(i))
				' Order gets NumOrder + 1 entries, indexes 0 to NumOrder, all read from the
				' string; with NumOrder = 2 the next three fields are consumed.
				ReDim Order(NumOrder)
				For x As Integer = 0 To NumOrder
					i = i + 1
					Order(x) = Math.Round(NumberParser2.ParseNumericText(s(i)))
				Next x
				' Runs only after Order is filled, so it sees the loaded values.
				CreateOrderDisplayed()
				i = i + 1
				PD.ParseData(s(i))
				' Line is sized 0 to NumLines but only 1 to NumLines is read, so Line(0) keeps its
				' default.
				ReDim Line(NumLines)
				For x As Integer = 1 To NumLines
					i = i + 1
					Line(x).Load(s(i))
				Next x
				i = i + 1
				ExtraSymbols.Parse(s(i))
				i = i + 1
				Ex.Parse(s(i))
				i = i + 1
				LineValLabs.Parse(s(i))
				'
				ReDim PlotLines(NumPlotLines)
				' NumPlotLines is not read from this string; the value already held in the
				' structure decides how many fields are consumed, two per plot line.
				For x As Integer = 1 To NumPlotLines
					With PlotLines(x)
						i = i + 1
						.PlotLine.Parse(s(i))
						i = i + 1
						.PlotLineShade.Parse(s(i))
					End With
				Next x
				'
				i = i + 1
				InControlSymbol.Parse(s(i))
				i = i + 1
				OutofControlSymbol.Parse(s(i))
				i = i + 1
				RawDataSymbol.Parse(s(i))

				i = i + 1
				ShowMeanSymbols = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				ShowRawDataSymbols = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				DataLabel.Parse(s(i))

				i = i + 1
				DataLabelPosition = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				ShowLabelOutsideLimits = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				ShowLabelRuns = Math.Round(NumberParser2.ParseNumericText(s(i)))

				i = i + 1
				DataPointLabel.Parse(s(i))

				i = i + 1
				DataPointLabelPosition = Math.Round(NumberParser2.ParseNumericText(s(i)))

				' GridLineStage(0) is the last field; with NumOrder = 2, NumLines = 1 and
				' NumPlotLines = 0 the reads run from s(1) to s(37): 17 leading fields, 3 order
				' values, PD, 1 line and 15 trailing fields.
				i = i + 1
				GridLineStage(0).Parse(s(i))
			End If
		End Sub

		''' <summary>
		''' Builds the string by appending delimiter plus field in the order ParseSettings reads
		''' them; Version goes first with no leading delimiter, and any field added here must be
		''' added at the same place in ParseSettings.
		''' </summary>
		Friend Function Serialize() As String
			'Returns the parameters encoded in a delimited string

			Dim delimiter As String = GlobalSettings.LocalizedTextSeventyTwo

			Serialize = Version.ToString
			Serialize = Serialize + delimiter + NumItems.ToString
			Serialize = Serialize + delimiter + NumLines.ToString
			Serialize = Serialize + delimiter + NumOrder.ToString
			Serialize = Serialize + delimiter + NumSyms.ToString
			Serialize = Serialize + delimiter + NumSymRefs.ToString
			Serialize = Serialize + delimiter + Axis(2).Serialize
			Serialize = Serialize + delimiter + Axis(3).Serialize
			Serialize = Serialize + delimiter + Axis(0).Serialize
			Serialize = Serialize + delimiter + Axis(1).Serialize

			Serialize = Serialize + delimiter + GridLine1(0).Serialize
			Serialize = Serialize + delimiter + GridLine1(1).Serialize

			Serialize = Serialize + delimiter + GridLine2(0).Serialize
			Serialize = Serialize + delimiter + GridLine2(1).Serialize
			Serialize = Serialize + delimiter + Labs.Serialize
			Serialize = Serialize + delimiter + Legend.ToFingerprint
			Serialize = Serialize + delimiter + Meta.Serialize
			' Before writing, each SubOrder(x) for x from 0 to NumOrderDisplayed is copied into
			' Order at position SubOrderIndexes(x); this changes Order itself, not only the
			' output.
			For x As Integer = 0 To NumOrderDisplayed
				Order(SubOrderIndexes(x)) = SubOrder(x)
			Next x

			' Writes NumOrder + 1 values, matching the 0 to NumOrder read loop.
			For x As Integer = 0 To NumOrder
				Serialize = Serialize + delimiter + Order(x).ToString
			Next x
			Serialize = Serialize + delimiter + PD.Serialize
			For x As Integer = 1 To NumLines
				Serialize = Serialize + delimiter + Line(x).Serialize
			Next x

			Serialize = Serialize + delimiter + ExtraSymbols.Serialize
			Serialize = Serialize + delimiter + Ex.Serialize
			Serialize = Serialize + delimiter + LineValLabs.Serialize

			' Uses the current NumPlotLines, which must equal the value in place when the string
			' is parsed back, or later fields shift.
			For x As Integer = 1 To NumPlotLines
				With PlotLines(x)
					Serialize = Serialize + delimiter + .PlotLine.Serialize
					Serialize = Serialize + delimiter + .PlotLineShade.Serialize
				End With
			Next x

			Serialize = Serialize + delimiter + InControlSymbol.Serialize
			Serialize = Serialize + delimiter + OutofControlSymbol.Serialize
			Serialize = Serialize + delimiter + RawDataSymbol.Serialize

			' CInt turns these settings into integer text, which ParseSettings reads back through
			' Math.Round.
			Serialize = Serialize + delimiter + CInt(ShowMeanSymbols).ToString
			Serialize = Serialize + delimiter + CInt(ShowRawDataSymbols).ToString
			Serialize = Serialize + delimiter + DataLabel.Serialize
			Serialize = Serialize + delimiter + CInt(DataLabelPosition).ToString
			Serialize = Serialize + delimiter + CInt(ShowLabelOutsideLimits).ToString
			Serialize = Serialize + delimiter + CInt(ShowLabelRuns).ToString

			Serialize = Serialize + delimiter + DataPointLabel.Serialize
			Serialize = Serialize + delimiter + CInt(DataPointLabelPosition).ToString

			Serialize = Serialize + delimiter + GridLineStage(0).Serialize

		End Function

	End Structure

	''' <summary>
	''' Holds the inputs used to produce one set of plots; Clone gives a copy whose SPL and LineData
	''' can be changed without touching the source.
	''' </summary>
	<Serializable()> _
	Friend Structure QCPlotInType
		Implements ICloneable
		'This object is used to retain information regarding the variables and values used to
		'generate a particular set of plots.
		Dim Version As Integer
		'Version number used to make input screen conform with input file
		Dim InString As String
		Dim SPL As SpInParmsType
		Dim MaxDataIndex As Integer
		Dim LineData() As QCPlotLineDataType
		Dim NumStages As Integer
		Dim StageString As String
		Dim SingleValFlag As Integer
    Friend Function Clone() As Object Implements ICloneable.Clone
      Dim temp As New QCPlotInType

      temp.Version = Version
      temp.InString = InString
      ' SPL and every LineData element go through their own Clone; value fields and strings are
      ' assigned directly, and a Nothing LineData stays Nothing in the copy.
      temp.SPL = DirectCast(SPL.Clone, SpInParmsType)
      temp.MaxDataIndex = MaxDataIndex
      If Not LineData Is Nothing Then
        ' GetUpperBound(0) is the top index itself, so an array declared as (3) gives count 3 and
        ' four elements are copied, index 0 included.
        Dim count As Integer = LineData.GetUpperBound(0)
        ReDim temp.LineData(count)
        For i As Integer = 0 To count
          temp.LineData(i) = DirectCast(LineData(i).Clone, QCPlotLineDataType)
        Next i
      End If
      temp.NumStages = NumStages
      temp.StageString = StageString
      temp.SingleValFlag = SingleValFlag

      Return temp

    End Function

  End Structure

	<Serializable()> _
	Friend Structure QCPlotDataType
		Implements ICloneable
		Dim Version As Integer
		Dim Margin() As Integer
		Dim DataHeight As Integer
		Dim DataWidth As Integer
		Dim Orientation As Integer
		Dim PointCount As Integer ' Total number of data points
		Dim ShowBackgroundFill As Integer
		Dim ShowInteriorFill As Integer
		Dim ShowBackgroundFrame As Integer
		Dim BackgroundFrame As LineGroupsStructure
		Dim BackgroundFrameAddEnds As LineAddEndsType
		Dim BackgroundFill As FillStructure
		Dim BackgroundTransparency As Integer
		Dim InteriorTransparency As Integer
		Dim InteriorFill As FillStructure
		Dim LogScale() As Integer
		Dim XIndex As Integer
		Dim YIndex As Integer
		Dim XMin As Double
		Dim XMax As Double
		Dim YMin As Double
		Dim YMax As Double
		Dim XAxisSet As Integer
		Dim YAxisSet As Integer
		Dim iGridLine1() As Integer
		Dim iGridLine2() As Integer
		Dim NumGroups As Integer ' Total number of distinct groups in data
		Dim NumGroupVars As Integer ' Number of variables in data that determine group
		Dim MaxGroupVars As Integer ' Max number of variables allowed in data that determine group
		Dim GroupVars() As Integer
    ''' <summary>
    ''' Integer arrays are copied with Array.Clone, which is enough because their elements are
    ''' values; the fill and frame structures go through their own Clone, and arrays that are
    ''' Nothing stay Nothing.
    ''' </summary>
    Friend Function Clone() As Object Implements ICloneable.Clone
      Dim temp As New QCPlotDataType
      temp.Version = Version
      If Not Margin Is Nothing Then
        temp.Margin = DirectCast(Margin.Clone, Integer())
      End If
      temp.DataHeight = DataHeight
      temp.DataWidth = DataWidth
      temp.Orientation = Orientation
      temp.PointCount = PointCount
      temp.ShowBackgroundFill = ShowBackgroundFill
      temp.ShowInteriorFill = ShowInteriorFill
      temp.ShowBackgroundFrame = ShowBackgroundFrame
      temp.BackgroundFrame = DirectCast(BackgroundFrame.Clone, LineGroupsStructure)
      temp.BackgroundFrameAddEnds = DirectCast(BackgroundFrameAddEnds.Clone, LineAddEndsType)
      temp.BackgroundFill = DirectCast(BackgroundFill.Clone, FillStructure)
      temp.BackgroundTransparency = BackgroundTransparency
      temp.InteriorTransparency = InteriorTransparency
      temp.InteriorFill = DirectCast(InteriorFill.Clone, FillStructure)
      If Not LogScale Is Nothing Then
        temp.LogScale = DirectCast(LogScale.Clone, Integer())
      End If
      temp.XIndex = XIndex
      temp.YIndex = YIndex
      temp.XMin = XMin
      temp.XMax = XMax
      temp.YMin = YMin
      temp.YMax = YMax
      temp.XAxisSet = XAxisSet
      temp.YAxisSet = YAxisSet
      If Not iGridLine1 Is Nothing Then
        temp.iGridLine1 = DirectCast(iGridLine1.Clone, Integer())
      End If
      If Not iGridLine2 Is Nothing Then
        temp.iGridLine2 = DirectCast(iGridLine2.Clone, Integer())
      End If
      temp.NumGroups = NumGroups
      temp.NumGroupVars = NumGroupVars
      temp.MaxGroupVars = MaxGroupVars
      If Not GroupVars Is Nothing Then
        temp.GroupVars = DirectCast(GroupVars.Clone, Integer())
      End If

      Return temp
    End Function

		''' <summary>
		''' Same cursor scheme as ParseSettings: s(0) is skipped and each read advances i first.
		''' Both branches write Margin(0..3) and iGridLine1/iGridLine2(0..1) without dimensioning
		''' them, so the caller must have sized those arrays beforehand.
		''' </summary>
		Friend Sub ParseData(ByVal data As String)
			'Initializes the structure with the parameters given in data.  data is a delimited string of numbers.
			Dim s() As String = {StringTable.ReadString(2962)}
			Dim n As Integer = SeriesModule.SplitByString(data, GlobalSettings.LocalizedTextSeventyFour, s)
			' Ten or fewer pieces means the hard-coded layout below is used: 12 on each margin, a
			' 500 by 500 data area and 100 points.
			If n <= 10 Then
				' Set Initial Global Defaults
				Version = 0
				Margin(2) = 12
				Margin(3) = 12
				Margin(0) = 12
				Margin(1) = 12
				DataWidth = 500
				DataHeight = 500
				Orientation = 0
				PointCount = 100
				' BackgroundFill, BackgroundFrame and InteriorFill are all parsed from the same
				' stored table entry.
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
				' With NumGroupVars = 0 the ReDim leaves GroupVars with one element, index 0,
				' which the loop sets to 0.
				ReDim GroupVars(NumGroupVars)
				For x As Integer = 0 To NumGroupVars
					GroupVars(x) = 0
				Next x
			Else
				Dim i As Integer = 0
				i = i + 1
				Version = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				' Margins are read in the order 2, 3, 0, 1, the same order Serialize writes them.
				Margin(2) = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				Margin(3) = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				Margin(0) = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				Margin(1) = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				DataHeight = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				DataWidth = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				Orientation = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				PointCount = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				ShowBackgroundFill = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				ShowBackgroundFrame = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				ShowInteriorFill = Math.Round(NumberParser2.ParseNumericText(s(i)))

				i = i + 1
				BackgroundFrame.Parse(s(i))
				i = i + 1
				BackgroundFill.Parse(s(i))
				i = i + 1
				BackgroundTransparency = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				InteriorTransparency = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				InteriorFill.Parse(s(i))
				i = i + 1
				' The axis limits are kept as Doubles; unlike the fields around them they are not
				' rounded.
				XMin = NumberParser2.ParseNumericText(s(i))
				i = i + 1
				XMax = NumberParser2.ParseNumericText(s(i))
				i = i + 1
				YMin = NumberParser2.ParseNumericText(s(i))
				i = i + 1
				YMax = NumberParser2.ParseNumericText(s(i))
				i = i + 1
				XAxisSet = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				YAxisSet = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				' These are assigned without Math.Round; Option Strict Off converts the Double to
				' Integer implicitly, which also rounds to the nearest integer. Index 1 is read
				' before index 0 for both arrays.
				iGridLine1(1) = NumberParser2.ParseNumericText(s(i))
				i = i + 1
				iGridLine2(1) = NumberParser2.ParseNumericText(s(i))
				i = i + 1
				iGridLine1(0) = NumberParser2.ParseNumericText(s(i))
				i = i + 1
				iGridLine2(0) = NumberParser2.ParseNumericText(s(i))
				i = i + 1
				NumGroups = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				NumGroupVars = Math.Round(NumberParser2.ParseNumericText(s(i)))
				i = i + 1
				MaxGroupVars = Math.Round(NumberParser2.ParseNumericText(s(i)))
				' GroupVars is sized 0 to NumGroupVars but filled from 1, so GroupVars(0) stays 0
				' after the ReDim; NumGroupVars = 2 consumes two more fields.
				ReDim GroupVars(NumGroupVars)
				For x As Integer = 1 To NumGroupVars
					i = i + 1
					GroupVars(x) = Math.Round(NumberParser2.ParseNumericText(s(i)))
				Next x
			End If
		End Sub
		''' <summary>
		''' Mirrors ParseData field for field, margins in the order 2, 3, 0, 1 and grid lines index
		''' 1 before 0; a change to either method must be made in both.
		''' </summary>
		Friend Function Serialize() As String
			'Returns the parameters encoded in a delimited string

			Dim delimiter As String = GlobalSettings.LocalizedTextSeventyFour
			' Pack basic information
			Serialize = Version.ToString
			Serialize = Serialize + delimiter + Margin(2).ToString
			Serialize = Serialize + delimiter + Margin(3).ToString
			Serialize = Serialize + delimiter + Margin(0).ToString
			Serialize = Serialize + delimiter + Margin(1).ToString
			Serialize = Serialize + delimiter + DataHeight.ToString
			Serialize = Serialize + delimiter + DataWidth.ToString
			Serialize = Serialize + delimiter + Orientation.ToString
			Serialize = Serialize + delimiter + PointCount.ToString
			Serialize = Serialize + delimiter + ShowBackgroundFill.ToString
			Serialize = Serialize + delimiter + ShowBackgroundFrame.ToString
			Serialize = Serialize + delimiter + ShowInteriorFill.ToString
			Serialize = Serialize + delimiter + BackgroundFrame.Serialize
			Serialize = Serialize + delimiter + BackgroundFill.Serialize
			Serialize = Serialize + delimiter + BackgroundTransparency.ToString
			Serialize = Serialize + delimiter + InteriorTransparency.ToString
			Serialize = Serialize + delimiter + InteriorFill.Serialize
      Serialize = Serialize + delimiter + XMin.ToString
      Serialize = Serialize + delimiter + XMax.ToString
      Serialize = Serialize + delimiter + YMin.ToString
      Serialize = Serialize + delimiter + YMax.ToString
      Serialize = Serialize + delimiter + XAxisSet.ToString
			Serialize = Serialize + delimiter + YAxisSet.ToString
			Serialize = Serialize + delimiter + iGridLine1(1).ToString
			Serialize = Serialize + delimiter + iGridLine2(1).ToString
			Serialize = Serialize + delimiter + iGridLine1(0).ToString
			Serialize = Serialize + delimiter + iGridLine2(0).ToString
			Serialize = Serialize + delimiter + NumGroups.ToString
			Serialize = Serialize + delimiter + NumGroupVars.ToString
			Serialize = Serialize + delimiter + MaxGroupVars.ToString
			' Writes GroupVars(1) to GroupVars(NumGroupVars); GroupVars(0) is never written,
			' matching the read loop.
			For x As Integer = 1 To NumGroupVars
				Serialize = Serialize + delimiter + GroupVars(x).ToString
			Next x
		End Function
	End Structure

	''' <summary>
	''' Holds the point groups for one plotted line; Clone copies each group through its own Clone.
	''' </summary>
	<Serializable()> _
	Friend Structure QCPlotLineDataType
		Implements ICloneable
		Dim NumGroups As Integer
		Dim Groups() As QCPlotPointArrayType

    Friend Function Clone() As Object Implements ICloneable.Clone
      Dim temp As New QCPlotLineDataType
      temp.NumGroups = NumGroups
      If Not Groups Is Nothing Then
        Dim count As Integer = Groups.GetUpperBound(0)
        ReDim temp.Groups(count)
        For i As Integer = 0 To count
          temp.Groups(i) = DirectCast(Groups(i).Clone, QCPlotPointArrayType)
        Next i
      End If
      Return temp
    End Function

		''' <summary>
		''' ReDim Groups(count) makes count + 1 slots but ResetData runs only on 1 to count; with
		''' count = 3 there are four slots and Groups(0) is left at its default.
		''' </summary>
		Sub InitializeGroups(ByVal count As Integer)
			NumGroups = count
			ReDim Groups(NumGroups)
			For x As Integer = 1 To NumGroups
				Groups(x).ResetData()
			Next x
		End Sub
	End Structure

End Module
End Namespace
