' Defines settings records for border plots: one with DT-prefixed frames and fills, one for
' histograms, and a dot-plot record that has fields only. The first two can be reset with
' SetDefaults, copied with Clone, and sent through a single delimited line. ToDelimitedString
' writes a fixed field order, and LoadFromString reads that same order back, falling back to
' defaults when the line has too few fields. Nested frame, add-ends and fill members handle
' themselves through their own Configure, Parse, Serialize and Clone calls. The two string formats
' use different delimiters and field orders, so a line written by one type can't be read by the
' other.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module LegendStructures
	''' <summary>
	''' Holds the settings of one border DTrace plot. Only the 27 fields that ToDelimitedString
	''' lists, Version through Width, survive a string round trip. LeftOrTop, N, NumGroups, Bound1,
	''' Bound2, XMin, XMax, MaxCount, MaxCountX and the four edge fields are copied by Clone and,
	''' under the Serializable attribute, included in runtime serialization, but they are not
	''' written to or read from the delimited line.
	''' </summary>
	<Serializable()>
	Public Structure BorderDTraceType
		Implements ICloneable

		''' <summary>
		''' Written first and read back first, but LoadFromString never branches on it; SetDefaults
		''' resets it to 0.
		''' </summary>
		Public Version As Integer
		Public Active As Integer
		Public DTFrame As LineGroupsStructure
		Public DTFrameAddEnds As LineAddEndsType
		Public DTFill As FillStructure
		Public DTFillTransparency As Integer
		Public DTraceType As Integer
		Public Faces As Integer
		Public FillColorSource As Integer
		Public LeftOrTop As Integer
		Public LineColorSource As Integer
		Public MarginInside As Integer
		Public MarginOutside As Integer
		Public NumCalcs As Integer
		Public PcntData As Integer
		Public PlotFrame As LineGroupsStructure
		Public PlotFrameAddEnds As LineAddEndsType
		Public PlotFill As FillStructure
		Public PlotFillTransparency As Integer
		Public PolygonFillType As Integer
		Public Position As Integer
		Public ShowFrameBaseOnly As Integer
		Public ShowDTFrame As Integer
		Public ShowDTFill As Integer
		Public ShowPlotFrame As Integer
		Public ShowPlotFill As Integer
		''' <summary>
		''' Set by SetDefaults to its WhichCase argument, which also chooses the direction passed to
		''' both frames.
		''' </summary>
		Public VertHort As Integer
		Public Width As Integer
		Public N As Integer
		Public NumGroups As Integer
		Public Bound1 As Integer
		Public Bound2 As Integer
		Public XMin As Double
		Public XMax As Double
		Public MaxCount As Integer
		Public MaxCountX As Double
		Public BottomEdge As Integer
		Public LeftEdge As Integer
		Public RightEdge As Integer
		Public TopEdge As Integer

		''' <summary>
		''' Builds a new value one field at a time. Scalars copy directly, while the six nested
		''' frame, add-ends and fill members each go through their own Clone and a CType back to
		''' their type, rather than plain assignment. A field added to the structure needs a line
		''' here, or the copy keeps that type's default value.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone

			Dim local As New BorderDTraceType

			local.Version = Version
			local.Active = Active
			local.DTFrame = CType(DTFrame.Clone(), LineGroupsStructure)
			local.DTFrameAddEnds = CType(DTFrameAddEnds.Clone(), LineAddEndsType)
			local.DTFill = CType(DTFill.Clone(), FillStructure)
			local.DTFillTransparency = DTFillTransparency
			local.DTraceType = DTraceType
			local.Faces = Faces
			local.FillColorSource = FillColorSource
			local.LeftOrTop = LeftOrTop
			local.LineColorSource = LineColorSource
			local.MarginInside = MarginInside
			local.MarginOutside = MarginOutside
			local.NumCalcs = NumCalcs
			local.PcntData = PcntData
			local.PlotFrame = CType(PlotFrame.Clone(), LineGroupsStructure)
			local.PlotFrameAddEnds = CType(PlotFrameAddEnds.Clone(), LineAddEndsType)
			local.PlotFill = CType(PlotFill.Clone(), FillStructure)
			local.PlotFillTransparency = PlotFillTransparency
			local.PolygonFillType = PolygonFillType
			local.Position = Position
			local.ShowFrameBaseOnly = ShowFrameBaseOnly
			local.ShowDTFrame = ShowDTFrame
			local.ShowDTFill = ShowDTFill
			local.ShowPlotFrame = ShowPlotFrame
			local.ShowPlotFill = ShowPlotFill
			local.VertHort = VertHort
			local.Width = Width
			local.N = N
			local.NumGroups = NumGroups
			local.Bound1 = Bound1
			local.Bound2 = Bound2
			local.XMin = XMin
			local.XMax = XMax
			local.MaxCount = MaxCount
			local.MaxCountX = MaxCountX
			local.BottomEdge = BottomEdge
			local.LeftEdge = LeftEdge
			local.RightEdge = RightEdge
			local.TopEdge = TopEdge
			Return local

		End Function

		''' <summary>
		''' Resets the persisted settings for one orientation. WhichCase 0 gives frame direction 1,
		''' and WhichCase 1 gives direction 0; VertHort stores WhichCase itself. Any other value
		''' leaves Direction at its Integer default of 0 while still storing that value in VertHort.
		''' LeftOrTop and the extent and edge fields are left as they were.
		''' </summary>
		Friend Sub SetDefaults(WhichCase As Integer)

			Dim Direction As Integer
			Select Case WhichCase
				Case 0 : Direction = 1
				Case 1 : Direction = 0
			End Select

			Version = 0
			Position = 1
			Active = 0
			VertHort = WhichCase
			Faces = 1
			' Data and plot frames get the same Direction, argument 2 and black color, so they
			' look alike by default; the two fills below differ in color, orange for data and
			' white for plot.
			DTFrame.Configure(_ObjectNumType.One, Direction, 2, Color.Black)
			DTFrameAddEnds.SetActive(0)
			PlotFrame.Configure(_ObjectNumType.One, Direction, 2, Color.Black)
			PlotFrameAddEnds.SetActive(0)
			DTFill.Reset(Color.Orange)
			PlotFill.Reset(Color.White)
			' The two transparency defaults differ: 70 for the DT fill and 0 for the plot fill.
			DTFillTransparency = 70
			DTraceType = 0
			FillColorSource = 1
			LineColorSource = 1
			PlotFillTransparency = 0
			PolygonFillType = 1
			MarginInside = 10
			MarginOutside = 10
			NumCalcs = 50
			PcntData = 30
			ShowFrameBaseOnly = 0
			ShowDTFrame = 1
			ShowDTFill = 1
			ShowPlotFill = 1
			ShowPlotFrame = 1
			Width = 100

		End Sub
		''' <summary>
		''' Splits Line on LocalizedTextSeventeen, the same delimiter ToDelimitedString joins with,
		''' then assigns fields by position in exactly the write order, so the two methods must
		''' change together. Nested members write their text inline, so their serialized form must
		''' not contain this delimiter, or every later field shifts by one.
		''' </summary>
		Friend Sub LoadFromString(Line As String)

			Dim Count As Integer
			Dim V() As String

			ReDim V(0)
			V(0) = ""

			' A count of 20 or fewer makes the whole line fall back to SetDefaults(1), while a
			' full line carries 27 fields. For example, a returned count of 15 gives default
			' settings with VertHort = 1, and nothing from the line is used.
			Const NumStrFields As Integer = 20
			Count = SeriesModule.SplitByString(Line, GlobalSettings.LocalizedTextSeventeen, V)
			If Count <= NumStrFields Then

				SetDefaults(1)

			Else

				' Count is reused as the running index into V, so the reads start at V(1).
				Count = 0

				Count += 1
				' CInt rounds a fractional result to the nearest integer, with halves going to
				' even (70.5 becomes 70, 71.5 becomes 72), and throws OverflowException outside
				' the Integer range.
				Version = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				Active = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				DTFrame.Parse(V(Count))

				Count += 1
				DTFrameAddEnds.Deserialize(V(Count))

				Count += 1
				DTFill.Parse(V(Count))

				Count += 1
				DTFillTransparency = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				DTraceType = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				Faces = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				FillColorSource = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				LineColorSource = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				MarginInside = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				MarginOutside = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				NumCalcs = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				PcntData = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				PlotFrame.Parse(V(Count))

				Count += 1
				PlotFrameAddEnds.Deserialize(V(Count))

				Count += 1
				PlotFill.Parse(V(Count))

				Count += 1
				PlotFillTransparency = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				PolygonFillType = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				Position = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				ShowFrameBaseOnly = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				ShowDTFrame = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				ShowDTFill = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				ShowPlotFrame = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				ShowPlotFill = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				VertHort = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				Width = CInt(NumberParser2.ParseNumericText(V(Count)))

			End If

		End Sub
		''' <summary>
		''' Joins the 27 persisted fields with LocalizedTextSeventeen, with no delimiter before the
		''' first field or after the last. Nested members add their Serialize text inline. A field
		''' added here needs a matching read at the same position in LoadFromString.
		''' </summary>
		Friend Function ToDelimitedString() As String

			Dim CurrentLine As String = GlobalSettings.LocalizedTextSeventeen
			Dim TempMessage As String = Version.ToString
			TempMessage &= CurrentLine & Active.ToString
			TempMessage &= CurrentLine & DTFrame.Serialize
			TempMessage &= CurrentLine & DTFrameAddEnds.Serialize
			TempMessage &= CurrentLine & DTFill.Serialize
			TempMessage &= CurrentLine & DTFillTransparency.ToString
			TempMessage &= CurrentLine & DTraceType.ToString
			TempMessage &= CurrentLine & Faces.ToString
			TempMessage &= CurrentLine & FillColorSource.ToString
			TempMessage &= CurrentLine & LineColorSource.ToString
			TempMessage &= CurrentLine & MarginInside.ToString
			TempMessage &= CurrentLine & MarginOutside.ToString
			TempMessage &= CurrentLine & NumCalcs.ToString
			TempMessage &= CurrentLine & PcntData.ToString
			TempMessage &= CurrentLine & PlotFrame.Serialize
			TempMessage &= CurrentLine & PlotFrameAddEnds.Serialize
			TempMessage &= CurrentLine & PlotFill.Serialize
			TempMessage &= CurrentLine & PlotFillTransparency.ToString
			TempMessage &= CurrentLine & PolygonFillType.ToString
			TempMessage &= CurrentLine & Position.ToString
			TempMessage &= CurrentLine & ShowFrameBaseOnly.ToString
			TempMessage &= CurrentLine & ShowDTFrame.ToString
			TempMessage &= CurrentLine & ShowDTFill.ToString
			TempMessage &= CurrentLine & ShowPlotFrame.ToString
			TempMessage &= CurrentLine & ShowPlotFill.ToString
			TempMessage &= CurrentLine & VertHort.ToString
			TempMessage &= CurrentLine & Width.ToString
			Return TempMessage

		End Function
	End Structure
	''' <summary>
	''' Holds the settings of one border histogram. Its delimited format has 25 fields, Version
	''' through Width, uses LocalizedTextSixteen as the delimiter, and puts Faces and the two
	''' color-source fields right after Active, unlike BorderDTraceType. LeftOrTop, N, NumGroups,
	''' NumGroupsActive, Bound1, Bound2, XMin, XMax, NumBinsStr, NumBins, BinWidth, MaxCount,
	''' MaxCountX and the edges are copied by Clone but are not part of that format.
	''' </summary>
	<Serializable()>
	Public Structure BorderHistoType
		Implements ICloneable

		Public Version As Integer
		Public Active As Integer
		Public Faces As Integer
		Public FillColorSource As Integer
		Public LineColorSource As Integer
		Public HistoType As Integer
		Public HistoFrame As LineGroupsStructure
		Public HistoFrameAddEnds As LineAddEndsType
		Public HistoFill As FillStructure
		Public HistoFillTransparency As Integer
		Public LeftOrTop As Integer
		Public MarginInside As Integer
		Public MarginOutside As Integer
		''' <summary>
		''' Kept as text, not a number: SetDefaults sets it to "Auto", LoadFromString stores its
		''' field without numeric parsing, and ToDelimitedString writes it back unchanged.
		''' </summary>
		Public NumBars As String
		Public PlotFrame As LineGroupsStructure
		Public PlotFrameAddEnds As LineAddEndsType
		Public PlotFill As FillStructure
		Public PlotFillTransparency As Integer
		Public Position As Integer
		Public ShowFrameBaseOnly As Integer
		Public ShowHistoFrame As Integer
		Public ShowHistoFill As Integer
		Public ShowPlotFrame As Integer
		Public ShowPlotFill As Integer
		Public VertHort As Integer
		Public Width As Integer
		Public N As Integer
		Public NumGroups As Integer
		Public NumGroupsActive As Integer
		Public Bound1 As Integer
		Public Bound2 As Integer
		Public XMin As Double
		Public XMax As Double
		Public NumBinsStr As String
		Public NumBins As Integer
		Public BinWidth As Double
		Public MaxCount As Integer
		Public MaxCountX As Double
		Public BottomEdge As Integer
		Public LeftEdge As Integer
		Public RightEdge As Integer
		Public TopEdge As Integer

		''' <summary>
		''' Same one-field-at-a-time copy as BorderDTraceType.Clone. The string fields NumBars and
		''' NumBinsStr are assigned directly, because .NET strings are immutable, and the six nested
		''' members go through their own Clone.
		''' </summary>
		Friend Function Clone() As Object Implements System.ICloneable.Clone

			Dim Local As New BorderHistoType

			Local.Version = Version
			Local.Active = Active
			Local.Faces = Faces
			Local.FillColorSource = FillColorSource
			Local.LineColorSource = LineColorSource
			Local.HistoType = HistoType
			Local.HistoFrame = CType(HistoFrame.Clone(), LineGroupsStructure)
			Local.HistoFrameAddEnds = CType(HistoFrameAddEnds.Clone(), LineAddEndsType)
			Local.HistoFill = CType(HistoFill.Clone(), FillStructure)
			Local.HistoFillTransparency = HistoFillTransparency
			Local.LeftOrTop = LeftOrTop
			Local.MarginInside = MarginInside
			Local.MarginOutside = MarginOutside
			Local.NumBars = NumBars
			Local.PlotFrame = CType(PlotFrame.Clone(), LineGroupsStructure)
			Local.PlotFrameAddEnds = CType(PlotFrameAddEnds.Clone(), LineAddEndsType)
			Local.PlotFill = CType(PlotFill.Clone(), FillStructure)
			Local.PlotFillTransparency = PlotFillTransparency
			Local.Position = Position
			Local.ShowFrameBaseOnly = ShowFrameBaseOnly
			Local.ShowHistoFrame = ShowHistoFrame
			Local.ShowHistoFill = ShowHistoFill
			Local.ShowPlotFrame = ShowPlotFrame
			Local.ShowPlotFill = ShowPlotFill
			Local.VertHort = VertHort
			Local.Width = Width
			Local.N = N
			Local.NumGroups = NumGroups
			Local.NumGroupsActive = NumGroupsActive
			Local.Bound1 = Bound1
			Local.Bound2 = Bound2
			Local.XMin = XMin
			Local.XMax = XMax
			Local.NumBinsStr = NumBinsStr
			Local.NumBins = NumBins
			Local.BinWidth = BinWidth
			Local.MaxCount = MaxCount
			Local.MaxCountX = MaxCountX
			Local.BottomEdge = BottomEdge
			Local.LeftEdge = LeftEdge
			Local.RightEdge = RightEdge
			Local.TopEdge = TopEdge
			Return Local

		End Function

		''' <summary>
		''' Same orientation mapping as BorderDTraceType.SetDefaults: WhichCase 0 gives direction 1,
		''' WhichCase 1 gives direction 0, and VertHort equals WhichCase. It differs in using a
		''' light salmon histogram fill and a NumBars of "Auto". Bin, group and edge fields are left
		''' untouched.
		''' </summary>
		Friend Sub SetDefaults(WhichCase As Integer)

			Dim Direction As Integer
			Select Case WhichCase
				Case 0 : Direction = 1
				Case 1 : Direction = 0
			End Select

			Version = 0
			Position = 1
			Active = 0
			VertHort = WhichCase
			Faces = 1
			FillColorSource = 1
			LineColorSource = 1
			HistoFrame.Configure(_ObjectNumType.One, Direction, 2, Color.Black)
			HistoFrameAddEnds.SetActive(0)
			PlotFrame.Configure(_ObjectNumType.One, Direction, 2, Color.Black)
			PlotFrameAddEnds.SetActive(0)
			HistoFill.Reset(Color.LightSalmon)
			PlotFill.Reset(Color.White)
			HistoFillTransparency = 70
			HistoType = 0
			PlotFillTransparency = 0
			MarginInside = 10
			MarginOutside = 10
			NumBars = "Auto"
			ShowFrameBaseOnly = 0
			ShowHistoFill = 1
			ShowHistoFrame = 1
			ShowPlotFill = 1
			ShowPlotFrame = 1
			Width = 100

		End Sub
		''' <summary>
		''' Splits on LocalizedTextSixteen and reads the 25 fields in ToDelimitedString's order from
		''' V(1) onward. It shares the threshold of 20 with BorderDTraceType, and a count at or
		''' below it gives SetDefaults(1).
		''' </summary>
		Friend Sub LoadFromString(Line As String)

			Dim Count As Integer
			Dim V() As String

			ReDim V(0)
			V(0) = ""

			Const NumStrFields As Integer = 20
			Count = SeriesModule.SplitByString(Line, GlobalSettings.LocalizedTextSixteen, V)
			If Count <= NumStrFields Then

				SetDefaults(1)

			Else

				Count = 0

				Count += 1
				Version = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				Active = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				Faces = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				FillColorSource = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				LineColorSource = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				HistoFrame.Parse(V(Count))

				Count += 1
				HistoFrameAddEnds.Deserialize(V(Count))

				Count += 1
				HistoFill.Parse(V(Count))

				Count += 1
				HistoFillTransparency = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				HistoType = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				MarginInside = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				MarginOutside = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				' The only field stored as raw text, so an empty or non-numeric entry is kept as
				' it is instead of going through CInt.
				NumBars = V(Count)

				Count += 1
				PlotFrame.Parse(V(Count))

				Count += 1
				PlotFrameAddEnds.Deserialize(V(Count))

				Count += 1
				PlotFill.Parse(V(Count))

				Count += 1
				PlotFillTransparency = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				Position = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				ShowFrameBaseOnly = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				ShowHistoFrame = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				ShowHistoFill = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				ShowPlotFrame = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				ShowPlotFill = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				VertHort = CInt(NumberParser2.ParseNumericText(V(Count)))

				Count += 1
				Width = CInt(NumberParser2.ParseNumericText(V(Count)))

			End If

		End Sub
		''' <summary>
		''' Writes the 25 persisted fields joined by LocalizedTextSixteen, in the order
		''' LoadFromString reads them. NumBars goes in as it is, so it must not contain the
		''' delimiter, or it splits into two fields on reading and shifts everything after it.
		''' </summary>
		Friend Function ToDelimitedString() As String

			Dim CurrentLine As String = GlobalSettings.LocalizedTextSixteen
			Dim TempMessage As String = Version.ToString
			TempMessage &= CurrentLine & Active.ToString
			TempMessage &= CurrentLine & Faces.ToString
			TempMessage &= CurrentLine & FillColorSource.ToString
			TempMessage &= CurrentLine & LineColorSource.ToString
			TempMessage &= CurrentLine & HistoFrame.Serialize
			TempMessage &= CurrentLine & HistoFrameAddEnds.Serialize
			TempMessage &= CurrentLine & HistoFill.Serialize
			TempMessage &= CurrentLine & HistoFillTransparency.ToString
			TempMessage &= CurrentLine & HistoType.ToString
			TempMessage &= CurrentLine & MarginInside.ToString
			TempMessage &= CurrentLine & MarginOutside.ToString
			TempMessage &= CurrentLine & NumBars
			TempMessage &= CurrentLine & PlotFrame.Serialize
			TempMessage &= CurrentLine & PlotFrameAddEnds.Serialize
			TempMessage &= CurrentLine & PlotFill.Serialize
			TempMessage &= CurrentLine & PlotFillTransparency.ToString
			TempMessage &= CurrentLine & Position.ToString
			TempMessage &= CurrentLine & ShowFrameBaseOnly.ToString
			TempMessage &= CurrentLine & ShowHistoFrame.ToString
			TempMessage &= CurrentLine & ShowHistoFill.ToString
			TempMessage &= CurrentLine & ShowPlotFrame.ToString
			TempMessage &= CurrentLine & ShowPlotFill.ToString
			TempMessage &= CurrentLine & VertHort.ToString
			TempMessage &= CurrentLine & Width.ToString
			Return TempMessage

		End Function
	End Structure
	<Serializable()>
	Partial Public Structure BorderDotPlotType
		Implements ICloneable

		''' <summary>
		''' Parallels the two types above but has single Frame, FrameAddEnds and Fill members
		''' instead of paired data and plot ones, and adds dot appearance fields: DotFill,
		''' DotColorSource, DotTransparency, DotSize and DotStyle.
		''' </summary>
		Public Version As Integer
		Public Active As Integer
		Public DotFill As FillStructure
		Public DotColorSource As Integer
		Public DotTransparency As Integer
		Public DotSize As Integer
		Public DotStyle As Integer
		Public Fill As FillStructure
		Public FillTransparency As Integer
		Public Frame As LineGroupsStructure
		Public FrameAddEnds As LineAddEndsType
		Public GroupType As Integer
		Public LeftOrTop As Integer
		Public MarginInside As Integer
		Public MarginOutside As Integer
		Public Position As Integer
		Public Space As Integer
		Public ShowFill As Integer
		Public ShowFrame As Integer
		Public VertHort As Integer
		Public Width As Integer
		Public N As Integer
		''' <summary>
		''' N, XMin, XMax, Bound1, Bound2 and the four edge fields share names and types with the
		''' unpersisted fields of BorderDTraceType and BorderHistoType.
		''' </summary>
		Public XMin As Double
		Public XMax As Double
		Public Bound1 As Integer
		Public Bound2 As Integer
		Public WhoOpenedMe As Integer
		Public BottomEdge As Integer
		Public LeftEdge As Integer
		Public RightEdge As Integer
		Public TopEdge As Integer
		Public FrameWidth As Integer

	End Structure
End Module
End Namespace
