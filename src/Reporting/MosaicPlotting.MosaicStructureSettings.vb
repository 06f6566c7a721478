' Converts a mosaic plot's settings to and from one delimited text record, using the separator
' held in GlobalSettings.LocalizedTextThirteen. Serialize appends every field in a fixed order.
' Deserialize splits the record and reads the fields back in that same order, using a running
' index n. The two methods must change together: adding, removing or moving a field in one without
' the other shifts every field after it. When the record is too short, or a stored count does not
' fit the items left, Deserialize applies the defaults for the form type instead.
Imports ZENDEZO.Enums

Namespace Reporting
Partial Module MosaicPlotting

Partial Structure MosaicPlotStructure
	Implements ICloneable

	Friend Sub Deserialize(ByVal FormNumber As Integer, ByVal FileBuffer As String)
		Dim ItemNames(0) As String
		ItemNames(0) = StringTable.ReadString(2962)
		' NumTemp is the item count reported by the split. The fields are then read by position,
		' starting at index 1, so index 0 is never read as a field.
		Dim NumTemp As Integer = SeriesModule.SplitByString(FileBuffer, GlobalSettings.LocalizedTextThirteen, ItemNames)

		' A record with ten or fewer items is rejected before any field of the structure has been
		' touched.
		If (NumTemp <= 10) Then
			' there's something wrong here, so reset to defaults
			Call Me.ApplyDefaults(CType(FormNumber, _FormType))
			Exit Sub
		End If

		Dim n As Integer = 0
		Dim x As Double

		' The axes, grid line arrays, legend margins, labels and the PD and Meta arrays are reset
		' or allocated first, so the Parse and Load calls below fill freshly prepared members.
		PlotRenderer3.ResetAxisParams(3, Axis)
		ReDim GridLine1(1)
		ReDim GridLine2(1)

		Call Legend.InitializeMargins()
		Call Labs.Initialize()
		Call PD.AllocateArrays()
		Call Meta.AllocateArrays()

		n = n + 1

		Version = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		NumFactors = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		Formtype = CType(CInt(NumberParser2.ParseNumericText(ItemNames(n))), _FormType)
		n = n + 1
		NumItems = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		NumLines = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		NumOrder = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		NumSyms = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		NumSymRefs = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1

		AxisScale = CType(CInt(NumberParser2.ParseNumericText(ItemNames(n))), _ParetoScale)
		n = n + 1
		SortOrder = CType(CInt(NumberParser2.ParseNumericText(ItemNames(n))), _SortOrder)
		n = n + 1

		' The axes are stored in the order 2, 3, 0, 1, matching Serialize; both methods must keep
		' this order.
		Axis(2).LoadFromString(ItemNames(n))
		n = n + 1
		Axis(3).LoadFromString(ItemNames(n))
		n = n + 1
		Axis(0).LoadFromString(ItemNames(n))
		n = n + 1
		Axis(1).LoadFromString(ItemNames(n))
		n = n + 1

		DataLabel.Parse(ItemNames(n))
		n = n + 1
		DataLabelPct.Parse(ItemNames(n))
		n = n + 1
		DataLabelFormat.LoadFromText(ItemNames(n))
		n = n + 1
		DataLabelFormatPct.LoadFromText(ItemNames(n))
		n = n + 1
		DataLabelPosition = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		Gap1 = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		Gap2 = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		Gap3 = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		Gap4 = CInt(NumberParser2.ParseNumericText(ItemNames(n)))

		' The Line entries take items n+1 through n+NumLines, so NumLines may not exceed the items
		' left. For example, with UBound 40 and n at 22, NumLines can be at most 18. A value of -1
		' or 0 makes the loop below read nothing.
		If (NumLines < -1 OrElse NumLines > UBound(ItemNames) - n) Then
			' there's something wrong here, so reset to defaults
			Call Me.ApplyDefaults(CType(FormNumber, _FormType))
			Exit Sub
		End If

		' Line is sized 0 to NumLines, but only entries 1 to NumLines are loaded, matching the
		' loop in Serialize.
		ReDim Line(NumLines)
		Dim i As Integer
		For i = 1 To NumLines
			n = n + 1
			Line(i).Load(ItemNames(n))
		Next i
		n = n + 1
		BarExtendLine.Parse(ItemNames(n))
		n = n + 1
		CustomExtendLine = CType(CInt(NumberParser2.ParseNumericText(ItemNames(n))), _YesNo)

		n = n + 1
		CumLine.Parse(ItemNames(n))
		n = n + 1
		GridLine1(0).Parse(ItemNames(n))
		n = n + 1
		GridLine1(1).Parse(ItemNames(n))
		n = n + 1
		GridLine2(0).Parse(ItemNames(n))
		n = n + 1
		GridLine2(1).Parse(ItemNames(n))
		n = n + 1
		Labs.ParseFourTitles(ItemNames(n))
		' Wy is derived from NumFactors and is used only when loading the legend; Serialize writes
		' the legend through ToFingerprint without it.
		Dim Wy As Integer = CellClassifier.ChooseByFlag(NumFactors, 3, 2)

		n = n + 1
		Legend.LoadLegend(Wy, ItemNames(n), 17)
		n = n + 1
		Meta.Deserialize(ItemNames(n))
		' The loop below reads NumOrder+1 values (0 to NumOrder), so the test uses >=. For
		' example, with UBound 60 and n at 45, NumOrder can be at most 14, and the loop reads
		' items 46 to 60.
		If (NumOrder < -1 OrElse NumOrder >= UBound(ItemNames) - n) Then
			' there's something wrong here, so reset to defaults
			Call Me.ApplyDefaults(CType(FormNumber, _FormType))
			Exit Sub
		End If
		ReDim Order(NumOrder)

		For i = 0 To NumOrder
			n = n + 1
			Order(i) = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		Next i
		n = n + 1
		PD.Parse(ItemNames(n))

		n = n + 1
		ExtraSymbols.Deserialize(ItemNames(n))
		n = n + 1
		' x is shared by both conversions, so it is set back to 0 before each call.
		x = 0
		Xfactor = SpecialFunctions.ConvertToDouble(NumberParser2.ParseNumericText(ItemNames(n)), x)
		n = n + 1
		x = 0
		Yfactor = SpecialFunctions.ConvertToDouble(NumberParser2.ParseNumericText(ItemNames(n)), x)
		n = n + 1
		Ex.ParseMosaic(ItemNames(n))
		n = n + 1
		OtherActive = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		' OtherLabel and OtherValue are kept as raw text, with no parsing. If either contains the
		' separator, every later field is read from the wrong position.
		OtherLabel = ItemNames(n)
		n = n + 1
		OtherValue = ItemNames(n)

		n = n + 1
		' The remaining BarS fields are read in exactly the order that the end of Serialize writes
		' them.
		BarS.Version = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		BarS.Active = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		BarS.ConnectBetweenMeans.Parse(ItemNames(n))
		n = n + 1
		BarS.ConnectWithinMeans.Parse(ItemNames(n))
		n = n + 1
		BarS.PercentWidth = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		BarS.ShowBorder = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		BarS.ShowConnectBetweenMeans = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		BarS.ShowConnectWithinMeans = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		BarS.BarOrDot = CType(CInt(NumberParser2.ParseNumericText(ItemNames(n))), _BarOrDot)
		n = n + 1
		BarS.ShowFill = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		BarS.ShowLine = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		BarS.ShowSymbol = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		BarS.Stack = CInt(NumberParser2.ParseNumericText(ItemNames(n)))
		n = n + 1
		BarS.Border.Parse(ItemNames(n))
		n = n + 1
		BarS.FillGroups.Parse(ItemNames(n))
		n = n + 1
		BarS.Line.Parse(ItemNames(n))
		n = n + 1
		BarS.SymGroups.Parse(ItemNames(n))

	End Sub

	''' <summary>
	''' Builds the record by concatenation. The counts NumLines and NumOrder come early in the
	''' header because Deserialize needs them before it can read the variable-length Line and Order
	''' runs.
	''' </summary>
	Friend Function Serialize() As String
		'MOSAIC PLOT
		Dim FileBuffer As String
		Dim i As Integer
		Dim Wy As String = GlobalSettings.LocalizedTextThirteen
		' Version is written with no leading separator; Deserialize reads it as the first field.
		FileBuffer = Version.ToString
		FileBuffer = FileBuffer + Wy + NumFactors.ToString
		FileBuffer = FileBuffer + Wy + CInt(Formtype).ToString
		FileBuffer = FileBuffer + Wy + NumItems.ToString
		FileBuffer = FileBuffer + Wy + NumLines.ToString
		FileBuffer = FileBuffer + Wy + NumOrder.ToString
		FileBuffer = FileBuffer + Wy + NumSyms.ToString
		FileBuffer = FileBuffer + Wy + NumSymRefs.ToString
		FileBuffer = FileBuffer + Wy + CInt(AxisScale).ToString
		FileBuffer = FileBuffer + Wy + CInt(SortOrder).ToString
		FileBuffer = FileBuffer + Wy + Axis(2).Serialize
		FileBuffer = FileBuffer + Wy + Axis(3).Serialize
		FileBuffer = FileBuffer + Wy + Axis(0).Serialize
		FileBuffer = FileBuffer + Wy + Axis(1).Serialize
		FileBuffer = FileBuffer + Wy + DataLabel.Serialize
		FileBuffer = FileBuffer + Wy + DataLabelPct.Serialize
		FileBuffer = FileBuffer + Wy + DataLabelFormat.Serialize
		FileBuffer = FileBuffer + Wy + DataLabelFormatPct.Serialize
		FileBuffer = FileBuffer + Wy + DataLabelPosition.ToString
		FileBuffer = FileBuffer + Wy + Gap1.ToString
		FileBuffer = FileBuffer + Wy + Gap2.ToString
		FileBuffer = FileBuffer + Wy + Gap3.ToString
		FileBuffer = FileBuffer + Wy + Gap4.ToString

		' Only Line(1) to Line(NumLines) are written, so Line(0) is never stored.
		For i = 1 To NumLines
			FileBuffer = FileBuffer + Wy + Line(i).Serialize
		Next
		FileBuffer = FileBuffer + Wy + BarExtendLine.Serialize
		FileBuffer = FileBuffer + Wy + CInt(CustomExtendLine).ToString

		FileBuffer = FileBuffer + Wy + CumLine.Serialize
		FileBuffer = FileBuffer + Wy + GridLine1(0).Serialize
		FileBuffer = FileBuffer + Wy + GridLine1(1).Serialize
		FileBuffer = FileBuffer + Wy + GridLine2(0).Serialize
		FileBuffer = FileBuffer + Wy + GridLine2(1).Serialize
		FileBuffer = FileBuffer + Wy + Labs.SerializeFourTitles
		' The legend goes out through ToFingerprint and comes back through LoadLegend.
		FileBuffer = FileBuffer + Wy + Legend.ToFingerprint
		FileBuffer = FileBuffer + Wy + Meta.Serialize
		' Order is written from index 0, unlike Line, giving NumOrder+1 values.
		For i = 0 To NumOrder
			FileBuffer = FileBuffer + Wy + Order(i).ToString
		Next i
		' PD is written with ToDelimitedString and read back with PD.Parse.
		FileBuffer = FileBuffer + Wy + PD.ToDelimitedString
		FileBuffer = FileBuffer + Wy + ExtraSymbols.Serialize
		' Xfactor and Yfactor are written with the default Double.ToString. Deserialize reads them
		' back through ParseNumericText and ConvertToDouble.
		FileBuffer = FileBuffer + Wy + Xfactor.ToString
		FileBuffer = FileBuffer + Wy + Yfactor.ToString
		FileBuffer = FileBuffer + Wy + Ex.Serialize
		FileBuffer = FileBuffer + Wy + OtherActive.ToString
		' OtherLabel and OtherValue are appended unchanged, with no escaping.
		FileBuffer = FileBuffer + Wy + OtherLabel
		FileBuffer = FileBuffer + Wy + OtherValue
		FileBuffer = FileBuffer + Wy + BarS.Version.ToString
		FileBuffer = FileBuffer + Wy + BarS.Active.ToString
		FileBuffer = FileBuffer + Wy + BarS.ConnectBetweenMeans.Serialize
		FileBuffer = FileBuffer + Wy + BarS.ConnectWithinMeans.Serialize
		FileBuffer = FileBuffer + Wy + BarS.PercentWidth.ToString
		FileBuffer = FileBuffer + Wy + BarS.ShowBorder.ToString
		FileBuffer = FileBuffer + Wy + BarS.ShowConnectBetweenMeans.ToString
		FileBuffer = FileBuffer + Wy + BarS.ShowConnectWithinMeans.ToString
		FileBuffer = FileBuffer + Wy + CInt(BarS.BarOrDot).ToString
		FileBuffer = FileBuffer + Wy + BarS.ShowFill.ToString
		FileBuffer = FileBuffer + Wy + BarS.ShowLine.ToString
		FileBuffer = FileBuffer + Wy + BarS.ShowSymbol.ToString
		FileBuffer = FileBuffer + Wy + BarS.Stack.ToString
		FileBuffer = FileBuffer + Wy + BarS.Border.Serialize
		FileBuffer = FileBuffer + Wy + BarS.FillGroups.Serialize
		FileBuffer = FileBuffer + Wy + BarS.Line.Serialize
		FileBuffer = FileBuffer + Wy + BarS.SymGroups.Serialize
		Return FileBuffer
	End Function
End Structure


''' <summary>
''' Unknown is -1, below the range 0 to 7 taken by the numbered options.
''' </summary>
Public Enum MosaicOption As Integer
	Unknown = -1
	Option0 = 0
	Option1 = 1
	Option2 = 2
	Option3 = 3
	Option4 = 4
	Option5 = 5
	Option6 = 6
	Option7 = 7
End Enum

End Module
End Namespace
