' Builds an independent copy of a rose plot's settings for callers that use ICloneable. Clone
' starts from a fresh RosePlotType and copies plain fields by assignment. It rebuilds each array
' member element by element, so the copy's arrays share no slots with the source, and it asks each
' nested settings member for its own Clone. The result is returned boxed as Object, so callers
' cast it back to RosePlotType.
Namespace Reporting
Partial Module LegendStructures

	Partial Public Structure RosePlotType
		Implements ICloneable


		''' <summary>
		''' Friend access combined with the Implements clause means code outside the assembly
		''' reaches this method only through an ICloneable reference. Because RosePlotType is a
		''' structure, the returned Object is a boxed copy, and unboxing it with CType gives the
		''' caller yet another value copy.
		''' </summary>
		Friend Function Clone() As Object Implements ICloneable.Clone
			' Starting from New means an array member that is Nothing in the source stays Nothing
			' in the copy, because each array block below runs only for a non-null array.
			Dim TempRosePlotType As New RosePlotType
			' x and Upper are shared by every array block, and each block sets Upper afresh before
			' its loop, so no value carries over between blocks.
			Dim x As Integer
			Dim Upper As Integer

			TempRosePlotType.Version = Version
			If Axis IsNot Nothing Then
				Upper = Axis.GetUpperBound(0)
				' A VB array declaration takes the upper bound, not the length. If Axis has upper
				' bound 2, TempAxis gets three slots, 0 through 2, matching the source one for
				' one.
				Dim TempAxis(Upper) As AxisParmsType
				For x = 0 To Upper
					' Cloning each element, rather than assigning the Axis array itself, keeps
					' edits to the copy's axes from reaching the original. Only dimension 0 is
					' read, so the array is treated as one-dimensional.
					TempAxis(x) = CType(Axis(x).Clone, AxisParmsType)
				Next
				TempRosePlotType.Axis = TempAxis
			End If
			' Nested settings members are copied through their own Clone and cast back to their
			' declared type. How deep each of these copies goes depends on that type's Clone.
			TempRosePlotType.Extents = CType(Extents.Clone, DataLimitsType)
			If GridLine1 IsNot Nothing Then
				Upper = GridLine1.GetUpperBound(0)
				Dim TempGridLine1(Upper) As Line1Type
				For x = 0 To Upper
					TempGridLine1(x) = CType(GridLine1(x).Clone, Line1Type)
				Next
				TempRosePlotType.GridLine1 = TempGridLine1
			End If
			If GridLine2 IsNot Nothing Then
				Upper = GridLine2.GetUpperBound(0)
				Dim TempGridLine2(Upper) As Line1Type
				For x = 0 To Upper
					TempGridLine2(x) = CType(GridLine2(x).Clone, Line1Type)
				Next
				TempRosePlotType.GridLine2 = TempGridLine2
			End If
			If Line IsNot Nothing Then
				Upper = Line.GetUpperBound(0)
				Dim TempLine(Upper) As ActiveLineStructure
				For x = 0 To Upper
					TempLine(x) = CType(Line(x).Clone, ActiveLineStructure)
				Next
				TempRosePlotType.Line = TempLine
			End If
			TempRosePlotType.Labs = CType(Labs.Clone, TitlesStructure)
			TempRosePlotType.Legend = CType(Legend.Clone, LegendType)
			TempRosePlotType.Meta = CType(Meta.Clone, MetaType)
			TempRosePlotType.Metafile = Metafile
			TempRosePlotType.MFName = MFName
			' The count fields are copied as stored and are not recomputed from the lengths of the
			' cloned arrays. The copy therefore keeps whatever relation the counts had to those
			' arrays in the source.
			TempRosePlotType.NumItems = NumItems
			TempRosePlotType.NumLines = NumLines
			TempRosePlotType.NumOrder = NumOrder
			TempRosePlotType.NumSyms = NumSyms
			TempRosePlotType.NumSymRefs = NumSymRefs
			' Array.Clone makes a shallow copy, which is enough here because Integer elements are
			' values. The copy's Order array can be changed without touching the source.
			If Order IsNot Nothing Then TempRosePlotType.Order = CType(Order.Clone, Integer())
			TempRosePlotType.PlotData = CType(PlotData.Clone, PlotDataType)

			' NumExtraLines is copied as is, while ExtraLines and ExtraLineAddEnds below are
			' rebuilt per element in the same way as Axis.
			TempRosePlotType.NumExtraLines = NumExtraLines
			If ExtraLines IsNot Nothing Then
				Upper = ExtraLines.GetUpperBound(0)
				Dim TempExtraLines(Upper) As ExtraLineStructure
				For x = 0 To Upper
					TempExtraLines(x) = CType(ExtraLines(x).Clone, ExtraLineStructure)
				Next
				TempRosePlotType.ExtraLines = TempExtraLines
			End If
			If ExtraLineAddEnds IsNot Nothing Then
				Upper = ExtraLineAddEnds.GetUpperBound(0)
				Dim TempExtraLineAddEnds(Upper) As LineAddEndsType
				For x = 0 To Upper
					TempExtraLineAddEnds(x) = CType(ExtraLineAddEnds(x).Clone, LineAddEndsType)
				Next
				TempRosePlotType.ExtraLineAddEnds = TempExtraLineAddEnds
			End If
			TempRosePlotType.Symbols = CType(Symbols.Clone, SymbolGroupsStructure)
			TempRosePlotType.ExtraSymbols = CType(ExtraSymbols.Clone, SymbolGroupsStructure)
			TempRosePlotType.Xfactor = Xfactor 'Double
			TempRosePlotType.Yfactor = Yfactor 'Double
			TempRosePlotType.DataType = DataType
			TempRosePlotType.MagnitudeType = MagnitudeType
			TempRosePlotType.Direction = Direction
			TempRosePlotType.ReferenceAngle = ReferenceAngle
			TempRosePlotType.InteriorObjects = InteriorObjects
			TempRosePlotType.InteriorObjectsRadius = InteriorObjectsRadius
			TempRosePlotType.InteriorObjectsBins = InteriorObjectsBins
			TempRosePlotType.InteriorObjectsMax = InteriorObjectsMax
			TempRosePlotType.ShowInteriorObjectsFills = ShowInteriorObjectsFills
			' The Show flags are copied by value, and the fill, line, symbol and format members
			' they switch on are cloned separately. A copy therefore keeps both the on/off choice
			' and its styling.
			TempRosePlotType.InteriorObjectsFills = CType(InteriorObjectsFills.Clone, FillGroupsStructure)
			TempRosePlotType.ShowInteriorObjectsBorders = ShowInteriorObjectsBorders
			TempRosePlotType.InteriorObjectsBorders = CType(InteriorObjectsBorders.Clone, LineType)
			TempRosePlotType.RawDataBins = RawDataBins
			TempRosePlotType.RawDataRadius = RawDataRadius
			TempRosePlotType.RawDataWidth = RawDataWidth
			TempRosePlotType.ShowMeanSymbols = ShowMeanSymbols
			TempRosePlotType.MeanSymbols = CType(MeanSymbols.Clone, SymbolGroupsStructure)
			TempRosePlotType.MeanSymbolRadius = MeanSymbolRadius
			TempRosePlotType.ShowReferenceCircle = ShowReferenceCircle
			TempRosePlotType.ReferenceCircle = CType(ReferenceCircle.Clone, LineGroupsStructure)
			TempRosePlotType.ReferenceCircleAddEnds = CType(ReferenceCircleAddEnds.Clone, LineAddEndsType)
			TempRosePlotType.ReferenceCircleRadius = ReferenceCircleRadius
			TempRosePlotType.ShowMeanLines = ShowMeanLines
			TempRosePlotType.MeanLines = CType(MeanLines.Clone, LineType)
			TempRosePlotType.MeanLineRadius = MeanLineRadius
			TempRosePlotType.GroupDisplay = GroupDisplay
			TempRosePlotType.RosePetalWidth = RosePetalWidth
			TempRosePlotType.HistogramBasePercent = HistogramBasePercent
			TempRosePlotType.NumMagnitudeCircles = NumMagnitudeCircles
			TempRosePlotType.NumRadialAxes = NumRadialAxes
			TempRosePlotType.MagnitudeCircles = CType(MagnitudeCircles.Clone, LineGroupsStructure)
			TempRosePlotType.MagnitudeCirclesAddEnds = CType(MagnitudeCirclesAddEnds.Clone, LineAddEndsType)
			TempRosePlotType.MagnitudeLine = CType(MagnitudeLine.Clone, LineGroupsStructure)
			TempRosePlotType.MagnitudeLineAddEnds = CType(MagnitudeLineAddEnds.Clone, LineAddEndsType)
			TempRosePlotType.RadialAxesLine = CType(RadialAxesLine.Clone, LineGroupsStructure)
			TempRosePlotType.RadialAxesLineAddEnds = CType(RadialAxesLineAddEnds.Clone, LineAddEndsType)
			TempRosePlotType.AlternateBinFill1 = CType(AlternateBinFill1.Clone, FillStructure)
			TempRosePlotType.AlternateBinFill2 = CType(AlternateBinFill2.Clone, FillStructure)
			TempRosePlotType.MagnitudeLabelFont = CType(MagnitudeLabelFont.Clone, TextLineStructure)
			TempRosePlotType.ShowMagnitudeCircles = ShowMagnitudeCircles
			TempRosePlotType.ShowMagnitudeLabels = ShowMagnitudeLabels
			TempRosePlotType.ShowMagnitudeLine = ShowMagnitudeLine
			TempRosePlotType.ShowAlternateBinFill = ShowAlternateBinFill
			TempRosePlotType.MagnitudeLabelAngle = MagnitudeLabelAngle
			TempRosePlotType.MagnitudeLabelFormat = CType(MagnitudeLabelFormat.Clone, NumberFormatStructure)
			TempRosePlotType.MagnitudeLabelShiftHorizontal = MagnitudeLabelShiftHorizontal
			TempRosePlotType.MagnitudeLabelShiftVertical = MagnitudeLabelShiftVertical
			TempRosePlotType.ReferenceCircleNumMajorTicks = ReferenceCircleNumMajorTicks
			TempRosePlotType.ReferenceCircleNumMinorTicks = ReferenceCircleNumMinorTicks
			TempRosePlotType.ReferenceCircleLabelFormat = CType(ReferenceCircleLabelFormat.Clone, NumberFormatStructure)
			TempRosePlotType.ReferenceCircleLabelRadiusAdd = ReferenceCircleLabelRadiusAdd
			TempRosePlotType.ShowReferenceCircleLabels = ShowReferenceCircleLabels
			TempRosePlotType.ShowReferenceCircleMajorTickmarks = ShowReferenceCircleMajorTickmarks
			TempRosePlotType.ShowReferenceCircleMinorTickmarks = ShowReferenceCircleMinorTickmarks
			TempRosePlotType.ReferenceCircleLabelFont = CType(ReferenceCircleLabelFont.Clone, TextLineStructure)
			TempRosePlotType.ReferenceCircleMajorTickmarkFormat = CType(ReferenceCircleMajorTickmarkFormat.Clone, TickmarkStructure)
			TempRosePlotType.ReferenceCircleMinorTickmarkFormat = CType(ReferenceCircleMinorTickmarkFormat.Clone, TickmarkStructure)
			TempRosePlotType.LegendSymbolColorFrom = LegendSymbolColorFrom

			TempRosePlotType.BinOffset = BinOffset 'Single
			TempRosePlotType.BinOffsetData = BinOffsetData 'Single
			' The locally built structure is returned and boxed to Object by the return type, so
			' later changes to the caller's copy never reach this instance.
			Return TempRosePlotType
		End Function

	End Structure

End Module
End Namespace
