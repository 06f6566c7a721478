' Converts a ProbPlotType structure to and from one text string whose fields are joined by the
' separator in GlobalSettings.LocalizedTextSeventyOne. Serialize writes the fields in a fixed
' order, and ParseFields reads them back by moving a token index through that same order, so the
' two methods must be changed together. The counts NumLines and NumOrder are written early in the
' string and decide how many Line and Order tokens come later. ProbPlotParmsType holds the
' distribution settings and has a field-by-field Clone.
Namespace Reporting
Partial Module AxisLabelRenderer

	Partial Public Structure ProbPlotType


		''' <summary>
		''' Rebuilds the structure from a string produced by Serialize. If there are too few tokens
		''' or the counts are out of range, it resets to the ProbPlotSubType defaults through
		''' Initialize and returns. Otherwise it resets the axes, legend margins and labels and
		''' allocates the plot data and meta arrays before reading anything.
		''' </summary>
		Friend Sub ParseFields(InString As String)
			Dim MinTokens As Integer
			Dim TestStr() As String = {StringTable.ReadString(2962)}
			' ntokens is incremented before every read, so the first token read is TestStr(1) and
			' index 0 is never read here.
			Dim tokencount As Integer = SeriesModule.SplitByString(InString, GlobalSettings.LocalizedTextSeventyOne, TestStr)

			MinTokens = 10
			' A count of 10 or fewer is treated as unreadable. The fixed header from Version
			' through NumSymRefs alone fills indices 1 to 11.
			If tokencount <= MinTokens Then
				Initialize(ProbPlotSubType)
				Exit Sub
			End If

			Dim ntokens As Integer = 0
			PlotRenderer3.ResetAxisParams(3, Axis)

			' Each grid-line array gets elements 0 and 1, and both are filled further down.
			ReDim GridLine1(1)
			ReDim GridLine2(1)
			Dim i As Integer
			Dim JJ As Integer ' used as a loop counter

			Legend.InitializeMargins()
			Labs.Initialize()
			PlotData.AllocateArrays()
			Meta.AllocateArrays()


			ntokens = ntokens + 1
			Version = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
			' Only a stored version of 2013 carries the data-label block. Any other value,
			' including 0, is raised to 2013 with default data-label settings, and i is left at 0
			' so the later Select skips those four tokens.
			Select Case Version
				Case Is = 2013
					i = 2013
				Case Else
					i = 0
					Version = 2013
					DataLabel.Active = 0
					DataLabelPosition = 4
					DataLabel.InitPlainText8(0, "")
					DataLabel.ApplyLayoutPreset(14)
					DataLabelOverrideColor = 0
					DataLabelOverrideSize = 0
			End Select
			ntokens = ntokens + 1
			ProbParams.Version = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
			ntokens = ntokens + 1
			ProbParams.AxisScale = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
			ntokens = ntokens + 1
			ProbParams.Distribution = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
			ntokens = ntokens + 1
			' ShapeParm and Prcntc are kept as raw text with no numeric conversion.
			ProbParams.ShapeParm = TestStr(ntokens)

			ntokens = ntokens + 1
			ProbParams.Prcntc = TestStr(ntokens)

			ntokens = ntokens + 1
			NumItems = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
			ntokens = ntokens + 1
			NumLines = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
			ntokens = ntokens + 1
			NumOrder = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
			ntokens = ntokens + 1
			NumSyms = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
			ntokens = ntokens + 1
			NumSymRefs = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))

			' At this point ntokens is 11. For example, if UBound is 60, remainingTokens is 49, so
			' NumLines may be -1 to 49 and NumOrder may be -1 to 48. A value of -1 makes the
			' matching loop below read nothing.
			Dim remainingTokens As Integer = UBound(TestStr) - ntokens
			If NumLines < -1 OrElse NumLines > remainingTokens OrElse NumOrder < -1 OrElse NumOrder >= remainingTokens Then
				Initialize(ProbPlotSubType)
				Exit Sub
			End If

			ntokens = ntokens + 1
			' The axes are stored in the order 2, 3, 0, 1 rather than in index order, and
			' Serialize uses the same order.
			Axis(2).LoadFromString(TestStr(ntokens))
			ntokens = ntokens + 1
			Axis(3).LoadFromString(TestStr(ntokens))
			ntokens = ntokens + 1
			Axis(0).LoadFromString(TestStr(ntokens))
			ntokens = ntokens + 1
			Axis(1).LoadFromString(TestStr(ntokens))
			' i is 2013 only when the string itself carried version 2013, so older strings do not
			' consume the four data-label tokens.
			Select Case i
				Case 2013
					ntokens = ntokens + 1
					DataLabel.Parse(TestStr(ntokens))
					ntokens = ntokens + 1
					DataLabelPosition = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
					ntokens = ntokens + 1
					DataLabelOverrideColor = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
					ntokens = ntokens + 1
					DataLabelOverrideSize = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
			End Select


			ntokens = ntokens + 1
			BorderBoxHort.LoadFromString(TestStr(ntokens))
			ntokens = ntokens + 1
			BorderBoxVert.LoadFromString(TestStr(ntokens))
			ntokens = ntokens + 1
			BorderDotHort.LoadFromString(TestStr(ntokens))
			ntokens = ntokens + 1
			BorderDotVert.LoadFromString(TestStr(ntokens))
			ntokens = ntokens + 1
			BorderDTraceHort.LoadFromString(TestStr(ntokens))
			ntokens = ntokens + 1
			BorderDTraceVert.LoadFromString(TestStr(ntokens))
			ntokens = ntokens + 1
			BorderHistoHort.LoadFromString(TestStr(ntokens))
			ntokens = ntokens + 1
			BorderHistoVert.LoadFromString(TestStr(ntokens))


			' Four border-order values are read for each direction, at indices 0 to 3, matching
			' the two loops in Serialize.
			ReDim BorderOrderHort(3)
			For JJ = 0 To 3
				ntokens = ntokens + 1
				BorderOrderHort(JJ) = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
			Next
			ReDim BorderOrderVert(3)
			For JJ = 0 To 3
				ntokens = ntokens + 1
				BorderOrderVert(JJ) = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
			Next
			ntokens = ntokens + 1
			ConfLineIndicator.Parse(TestStr(ntokens))
			ntokens = ntokens + 1
			ConnLine.Parse(TestStr(ntokens))
			' Line is sized to NumLines, but only elements 1 to NumLines are loaded. Element 0 is
			' allocated without being read, just as Serialize writes only 1 to NumLines.
			ReDim Line(NumLines)
			For JJ = 1 To NumLines
				ntokens = ntokens + 1
				Line(JJ).Load(TestStr(ntokens))
			Next
			ntokens = ntokens + 1
			GridLine1(0).Parse(TestStr(ntokens))
			ntokens = ntokens + 1
			GridLine1(1).Parse(TestStr(ntokens))

			ntokens = ntokens + 1
			GridLine2(0).Parse(TestStr(ntokens))
			ntokens = ntokens + 1
			GridLine2(1).Parse(TestStr(ntokens))

			ntokens = ntokens + 1
			Labs.ParseFourTitles(TestStr(ntokens))
			ntokens = ntokens + 1
			Legend.LoadLegend(3, TestStr(ntokens), 4)
			ntokens = ntokens + 1
			Meta.Deserialize(TestStr(ntokens))
			' Order holds NumOrder + 1 entries, so NumOrder = 3 reads four tokens. NumOrder = -1
			' creates an empty array and reads none.
			ReDim Order(NumOrder)
			For JJ = 0 To NumOrder
				ntokens = ntokens + 1
				Order(JJ) = CInt(NumberParser2.ParseNumericText(TestStr(ntokens)))
			Next
			ntokens = ntokens + 1
			PlotData.Parse(TestStr(ntokens))
			ntokens = ntokens + 1
			RegLine.Parse(TestStr(ntokens))
			ntokens = ntokens + 1
			ResidLine.Parse(TestStr(ntokens))
			ntokens = ntokens + 1
			Symbols.Deserialize(TestStr(ntokens))
			ntokens = ntokens + 1
			ExtraSymbols.Deserialize(TestStr(ntokens))

			ntokens = ntokens + 1
			Xfactor = SpecialFunctions.ToDoubleOrDefault(NumberParser2.ParseNumericText(TestStr(ntokens)), 0)
			ntokens = ntokens + 1
			Yfactor = SpecialFunctions.ToDoubleOrDefault(NumberParser2.ParseNumericText(TestStr(ntokens)), 0)

			ntokens = ntokens + 1
			ExLimits.ParseLimits(TestStr(ntokens))
		End Sub

		''' <summary>
		''' Builds the string read by ParseFields, field for field and in the same order. A Version
		''' of 0 is raised to 2013 in place, with data-label defaults, before writing, so calling
		''' this method changes the structure.
		''' </summary>
		Friend Function Serialize() As String
			' this function should create a string that contains all the type fields
			' separated by a printable field separator. in the event that a field in
			' the structure is dimensioned by a compile time variable, build a loop
			' to place the field into the string with a field separator between
			Dim ntokens As Integer = 0
			Dim PrecySeparator As String = GlobalSettings.LocalizedTextSeventyOne

			Dim j As Integer
			Select Case Version
				Case Is = 2013
				Case Is = 0
					Version = 2013
					DataLabel.Active = 0
					DataLabelPosition = 4
					DataLabel.InitPlainText8(0, "")
					DataLabel.ApplyLayoutPreset(14)
					DataLabelOverrideColor = 0
					DataLabelOverrideSize = 0
			End Select

			Dim outStr As String = Version.ToString
			outStr = outStr & PrecySeparator & ProbParams.Version.ToString
			outStr = outStr & PrecySeparator & ProbParams.AxisScale.ToString
			outStr = outStr & PrecySeparator & ProbParams.Distribution.ToString
			outStr = outStr & PrecySeparator & ProbParams.ShapeParm

			outStr = outStr & PrecySeparator & ProbParams.Prcntc

			outStr = outStr & PrecySeparator & NumItems.ToString
			outStr = outStr & PrecySeparator & NumLines.ToString
			outStr = outStr & PrecySeparator & NumOrder.ToString
			outStr = outStr & PrecySeparator & NumSyms.ToString
			outStr = outStr & PrecySeparator & NumSymRefs.ToString

			outStr = outStr & PrecySeparator & Axis(2).Serialize
			outStr = outStr & PrecySeparator & Axis(3).Serialize
			outStr = outStr & PrecySeparator & Axis(0).Serialize
			outStr = outStr & PrecySeparator & Axis(1).Serialize
			outStr = outStr & PrecySeparator & DataLabel.Serialize
			outStr = outStr & PrecySeparator & DataLabelPosition.ToString
			outStr = outStr & PrecySeparator & DataLabelOverrideColor.ToString
			outStr = outStr & PrecySeparator & DataLabelOverrideSize.ToString

			' The border members use different writers (Serialize, ToSerializedString,
			' ToDelimitedString), but on the read side each is read back with LoadFromString.
			outStr = outStr & PrecySeparator & BorderBoxHort.Serialize
			outStr = outStr & PrecySeparator & BorderBoxVert.Serialize
			outStr = outStr & PrecySeparator & BorderDotHort.ToSerializedString
			outStr = outStr & PrecySeparator & BorderDotVert.ToSerializedString
			outStr = outStr & PrecySeparator & BorderDTraceHort.ToDelimitedString
			outStr = outStr & PrecySeparator & BorderDTraceVert.ToDelimitedString
			outStr = outStr & PrecySeparator & BorderHistoHort.ToDelimitedString
			outStr = outStr & PrecySeparator & BorderHistoVert.ToDelimitedString

			For j = 0 To 3
				outStr = outStr & PrecySeparator & BorderOrderHort(j).ToString
			Next j
			For j = 0 To 3
				outStr = outStr & PrecySeparator & BorderOrderVert(j).ToString
			Next j
			outStr = outStr & PrecySeparator & ConfLineIndicator.Serialize
			outStr = outStr & PrecySeparator & ConnLine.Serialize
			' This loop writes nothing when NumLines is 0 or -1, which matches the empty loop in
			' ParseFields.
			For j = 1 To NumLines
				outStr = outStr & PrecySeparator & Line(j).Serialize
			Next j
			outStr = outStr & PrecySeparator & GridLine1(0).Serialize
			outStr = outStr & PrecySeparator & GridLine1(1).Serialize
			outStr = outStr & PrecySeparator & GridLine2(0).Serialize
			outStr = outStr & PrecySeparator & GridLine2(1).Serialize
			outStr = outStr & PrecySeparator & Labs.SerializeFourTitles

			outStr = outStr & PrecySeparator & Legend.ToFingerprint

			outStr = outStr & PrecySeparator & Meta.Serialize

			' This loop writes NumOrder + 1 values, indices 0 to NumOrder, which is exactly how
			' many ParseFields reads back into Order.
			For j = 0 To NumOrder
				outStr = outStr & PrecySeparator & Order(j).ToString

			Next j
			outStr = outStr & PrecySeparator & PlotData.ToDelimitedString

			outStr = outStr & PrecySeparator & RegLine.Serialize

			outStr = outStr & PrecySeparator & ResidLine.Serialize

			outStr = outStr & PrecySeparator & Symbols.Serialize

			outStr = outStr & PrecySeparator & ExtraSymbols.Serialize
			outStr = outStr & PrecySeparator & Xfactor.ToString
			outStr = outStr & PrecySeparator & Yfactor.ToString
			outStr = outStr & PrecySeparator & ExLimits.Serialize
			Return outStr
		End Function
	End Structure

	''' <summary>
	''' The Serializable attribute lets this structure pass through .NET runtime serialization,
	''' which is separate from the text format above.
	''' </summary>
	<Serializable>
	Public Structure ProbPlotParmsType
		Implements ICloneable
		Public Version As Integer
		Public AxisScale As Integer
		Public Distribution As Integer
		Public ShapeParm As String
		''' <summary>
		''' LogGammaShape and Shape are not part of ProbPlotType's text string. Only Version,
		''' AxisScale, Distribution, ShapeParm and Prcntc are written and read there.
		''' </summary>
		Public LogGammaShape As Double
		Public Shape As Double
		Public Prcntc As String
		' Clone the original structure
		Friend Function Clone() As Object Implements ICloneable.Clone
			' Every field is copied one by one into a new value. The strings share references,
			' which is harmless because .NET strings are immutable. The result is returned boxed
			' as Object, so callers must cast it back to ProbPlotParmsType.
			Dim copy As ProbPlotParmsType
			copy.Version = Version
			copy.AxisScale = AxisScale
			copy.Distribution = Distribution
			copy.ShapeParm = ShapeParm
			copy.LogGammaShape = LogGammaShape
			copy.Shape = Shape
			copy.Prcntc = Prcntc
			Return copy
		End Function
	End Structure


End Module
End Namespace
