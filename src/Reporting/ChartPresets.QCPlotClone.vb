' Deep-copies and defaults the quality control plot settings structure. Clone builds a new
' structure field by field, cloning the nested settings values and each element of the structure
' arrays, so none of the arrays it copies are shared with the original. Default picks the active
' line indexes and the data kind from PlotType, then resets the number formats, the index display
' flag and the data bounds. CreateOrderDisplayed sizes SubOrder and SubOrderIndexes from NumOrder
' and Order, calls Default first, and records the displayed upper bound in NumOrderDisplayed.
' PlotType, NumOrder and Order must therefore be set before it runs.
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports ZENDEZO.Enums

Namespace Reporting
Partial Friend Module ChartPresets

	'Routines involving quality control charts

	Friend Partial Structure QCPlotType
		Implements System.ICloneable

		' Version information



		'Certain variables are repeated here because they require random access as
		' they are being modified and/or random access is required
		' this allows the most current form to be accessed directly

		' Drawing variables

		' Make a deep copy of the plot settings
		Friend Function Clone() As Object Implements System.ICloneable.Clone
			' Result starts with every field at its default value, so any field not assigned below
			' stays zero or Nothing in the copy rather than taking the source's value.
			Dim Result As QCPlotType
			' UB is reused as the upper bound of each array in turn, and each copy is allocated
			' with that same bound, so a source with UB 4 yields a five-element copy.
			Dim I, UB As Integer

			Result.Version = Version
			' A Nothing array stays Nothing in Result rather than becoming an empty array, so code
			' that reads the copy needs the same null checks as for the original.
			If Axis IsNot Nothing Then
				UB = Axis.GetUpperBound(0)
				Result.Axis = New LegendStructures.AxisParmsType(UB) {}
				For I = 0 To UB
					' Each element goes through its own Clone, so that element's Clone decides how
					' deeply its contents are copied; copying the outer array alone would not do
					' this.
					Result.Axis(I) = CType(Axis(I).Clone(), LegendStructures.AxisParmsType)
				Next I
			End If
			' Single settings values are cast back with CType because ICloneable.Clone returns
			' Object.
			Result.Ex = CType(Ex.Clone(), LegendStructures.DataLimitsType)
			If GridLine1 IsNot Nothing Then
				UB = GridLine1.GetUpperBound(0)
				Result.GridLine1 = New LegendStructures.Line1Type(UB) {}
				For I = 0 To UB
					Result.GridLine1(I) = CType(GridLine1(I).Clone(), LegendStructures.Line1Type)
				Next I
			End If
			If GridLine2 IsNot Nothing Then
				UB = GridLine2.GetUpperBound(0)
				Result.GridLine2 = New LegendStructures.Line1Type(UB) {}
				For I = 0 To UB
					Result.GridLine2(I) = CType(GridLine2(I).Clone(), LegendStructures.Line1Type)
				Next I
			End If
			If GridLineStage IsNot Nothing Then
				UB = GridLineStage.GetUpperBound(0)
				Result.GridLineStage = New LegendStructures.Line1Type(UB) {}
				For I = 0 To UB
					Result.GridLineStage(I) = CType(GridLineStage(I).Clone(), LegendStructures.Line1Type)
				Next I
			End If
			If Line IsNot Nothing Then
				UB = Line.GetUpperBound(0)
				Result.Line = New LegendStructures.ActiveLineStructure(UB) {}
				For I = 0 To UB
					Result.Line(I) = CType(Line(I).Clone(), LegendStructures.ActiveLineStructure)
				Next I
			End If
			Result.Labs = CType(Labs.Clone(), LegendStructures.TitlesStructure)
			Result.Legend = CType(Legend.Clone(), LegendStructures.LegendType)
			Result.Meta = CType(Meta.Clone(), LegendStructures.MetaType)
			' MetafileImage is assigned directly rather than through a Clone call.
			Result.MetafileImage = MetafileImage
			Result.MFName = MFName
			Result.NumItems = NumItems
			Result.NumLines = NumLines
			Result.NumOrder = NumOrder
			Result.NumSyms = NumSyms
			Result.NumSymRefs = NumSymRefs
			If Order IsNot Nothing Then
				' Array.Clone makes a new array with the same values, which is a full copy here
				' because Integer elements hold no references.
				Result.Order = CType(Order.Clone(), Integer())
			End If
			If SubOrderIndexes IsNot Nothing Then
				Result.SubOrderIndexes = CType(SubOrderIndexes.Clone(), Integer())
			End If
			If SubOrder IsNot Nothing Then
				Result.SubOrder = CType(SubOrder.Clone(), Integer())
			End If
			Result.PD = CType(PD.Clone(), QCPlotDataType)
			Result.NumExtraLines = NumExtraLines
			If ExtraLines IsNot Nothing Then
				UB = ExtraLines.GetUpperBound(0)
				Result.ExtraLines = New LegendStructures.ExtraLineStructure(UB) {}
				For I = 0 To UB
					Result.ExtraLines(I) = CType(ExtraLines(I).Clone(), LegendStructures.ExtraLineStructure)
				Next I
			End If
			If ExtraLineAddEnds IsNot Nothing Then
				UB = ExtraLineAddEnds.GetUpperBound(0)
				Result.ExtraLineAddEnds = New LegendStructures.LineAddEndsType(UB) {}
				For I = 0 To UB
					Result.ExtraLineAddEnds(I) = CType(ExtraLineAddEnds(I).Clone(), LegendStructures.LineAddEndsType)
				Next I
			End If
			Result.ExtraSymbols = CType(ExtraSymbols.Clone(), LegendStructures.SymbolGroupsStructure)
			Result.NumPlotLines = NumPlotLines
			If PlotLines IsNot Nothing Then
				UB = PlotLines.GetUpperBound(0)
				Result.PlotLines = New QCPlotLineType(UB) {}
				For I = 0 To UB
					Result.PlotLines(I) = CType(PlotLines(I).Clone(), QCPlotLineType)
				Next I
			End If
			Result.InControlSymbol = CType(InControlSymbol.Clone(), LegendStructures.SymbolStructure)
			Result.OutofControlSymbol = CType(OutofControlSymbol.Clone(), LegendStructures.SymbolStructure)
			Result.RawDataSymbol = CType(RawDataSymbol.Clone(), LegendStructures.SymbolStructure)
			Result.ShowMeanSymbols = ShowMeanSymbols
			Result.ShowRawDataSymbols = ShowRawDataSymbols
			Result.DataLabel = CType(DataLabel.Clone(), LegendStructures.TextLineStructure)
			Result.DataLabelPosition = DataLabelPosition
			Result.DataPointLabel = CType(DataPointLabel.Clone(), LegendStructures.TextLineStructure)
			Result.DataPointLabelPosition = DataPointLabelPosition
			Result.ShowLabelOutsideLimits = ShowLabelOutsideLimits
			Result.ShowLabelRuns = ShowLabelRuns
			Result.LineValLabs = CType(LineValLabs.Clone(), LegendStructures.RefValsStructure)
			Result.PlotType = PlotType
			Result.DataType = DataType
			Result.MaxDataIndex = MaxDataIndex
			Result.NumOrderDisplayed = NumOrderDisplayed
			Result.SmallDataSyms = SmallDataSyms
			Result.DataBounds = CType(DataBounds.Clone(), LegendStructures.DataLimitsType)
			Result.YNumFormat = YNumFormat
			Result.XNumFormat = XNumFormat
			If ActiveLines IsNot Nothing Then
				Result.ActiveLines = CType(ActiveLines.Clone(), Integer())
			End If
			Result.XDisplayIndexes = XDisplayIndexes
			' The structure is boxed into Object on return, and callers cast it back with CType,
			' as this method does for the nested types.
			Return Result
		End Function

		' Default the line values
		Sub [Default]()
				' NumPlotLines takes the same value as MaxDataIndex, and every index listed in
				' ActiveLines below lies between 0 and 9.
				MaxDataIndex=9
				NumPlotLines=MaxDataIndex
				Dim DefaultActiveLines() As Integer
				Select Case PlotType
					Case ChartKind.RunRuleNone, ChartKind.RunRuleEight
						DefaultActiveLines = New Integer(9) {0, 1, 2, 4, 5, 9, 3, 6, 7, 8}
						ActiveLines = DefaultActiveLines

					Case ChartKind.RunRuleOne, ChartKind.RunRuleTwo
						DefaultActiveLines = New Integer(4) {0, 1, 2, 4, 9}
						ActiveLines = DefaultActiveLines

					Case ChartKind.RunRuleThree
						DefaultActiveLines = New Integer(1) {1, 4}
						ActiveLines = DefaultActiveLines
					Case ChartKind.RunRuleFour
						DefaultActiveLines = New Integer(7) {1, 2, 3, 4, 5, 6, 7, 8}
						ActiveLines = DefaultActiveLines
					Case ChartKind.RunRuleFive
						DefaultActiveLines = New Integer(2) {1, 2, 4}
						ActiveLines = DefaultActiveLines
					Case ChartKind.RunRuleNine, ChartKind.RunRuleTen, ChartKind.RunRuleEleven, ChartKind.RunRuleTwelve
						DefaultActiveLines = New Integer(8) {1, 2, 4, 5, 9, 3, 6, 7, 8}
						ActiveLines = DefaultActiveLines
					Case ChartKind.RunRuleSeven
						DefaultActiveLines = New Integer(6) {1, 2, 4, 5, 9, 3, 8}
						ActiveLines = DefaultActiveLines
					Case Else
						DefaultActiveLines = New Integer(3) {0, 1, 2, 4}
						ActiveLines = DefaultActiveLines
				End Select

				' Default the datatype
				Select Case PlotType

					' Plot types not named here leave DataType unchanged, so it keeps its value
					' from before Default ran, while ActiveLines still took the Case Else set
					' above.
					Case ChartKind.RunRuleNone, ChartKind.RunRuleOne, ChartKind.RunRuleTwo
						DataType = DataKind.ScaleKindZero

					Case ChartKind.RunRuleThree
						DataType = DataKind.ScaleKindOne
					Case ChartKind.RunRuleFour, ChartKind.RunRuleFive
						DataType = DataKind.ScaleKindTwo
					Case ChartKind.RunRuleNine, ChartKind.RunRuleTen, ChartKind.RunRuleEleven, ChartKind.RunRuleTwelve
						DataType = DataKind.ScaleKindTwo
					Case ChartKind.RunRuleSeven
						DataType = DataKind.ScaleKindThree
				End Select

				' Set the number formats to their default values
				YNumFormat=_NumFormatCategory.Number
				XNumFormat=_NumFormatCategory.Number

				XDisplayIndexes=True

				'Set some axis limit values to their "not done yet" value'
				Select Case DataType
					Case DataKind.ScaleKindTwo
						' All four bounds get the same value, close to the most negative Double,
						' whichever DataType was chosen, because both cases assign identical
						' values.
						DataBounds.YMin=-1.7E+308
						DataBounds.YMax=-1.7E+308
						DataBounds.XMin=-1.7E+308
						DataBounds.XMax=-1.7E+308
					Case Else
						DataBounds.YMin=-1.7E+308
						DataBounds.YMax=-1.7E+308
						DataBounds.XMin=-1.7E+308
						DataBounds.XMax=-1.7E+308
				End Select
		End Sub
		''' <summary>
		''' NumOrder is used as an upper bound, not a count, so Order must hold at least NumOrder +
		''' 1 entries or indexing it in the loop throws IndexOutOfRangeException.
		''' </summary>
		Sub CreateOrderDisplayed()
				Dim I,IncludeOrder As Integer
				' Both arrays are first sized to the largest possible result, NumOrder + 1
				' elements, and are trimmed after the loop to the entries actually filled.
				SubOrder=New Integer(NumOrder) {}
				SubOrderIndexes=New Integer(NumOrder){}

				' Default runs here, so ActiveLines, DataType, the number formats and DataBounds
				' are reset from PlotType each time the displayed order is rebuilt.
				[Default]()

				' IncludeOrder is the index of the last filled slot, so -1 means nothing has been
				' added yet.
				IncludeOrder=-1
				For I=0 To NumOrder
					' Every branch, Case Else included, appends the entry the same way, so
					' SubOrder ends as a copy of Order and SubOrderIndexes as 0 through NumOrder;
					' for example, NumOrder 3 with Order {4, 11, 2, 19} gives SubOrderIndexes {0,
					' 1, 2, 3} and SubOrder {4, 11, 2, 19}.
					Select Case Order(I)
						Case 11
							IncludeOrder=IncludeOrder+1
							SubOrderIndexes(IncludeOrder)=I
							SubOrder(IncludeOrder)= Order(I)
						Case 10
							IncludeOrder=IncludeOrder+1
							SubOrderIndexes(IncludeOrder)=I
							SubOrder(IncludeOrder)= Order(I)
						Case 13
							IncludeOrder=IncludeOrder+1
							SubOrderIndexes(IncludeOrder)=I
							SubOrder(IncludeOrder)= Order(I)
						Case 12
							IncludeOrder=IncludeOrder+1
							SubOrderIndexes(IncludeOrder)=I
							SubOrder(IncludeOrder)= Order(I)
						Case 14
							IncludeOrder=IncludeOrder+1
							SubOrderIndexes(IncludeOrder)=I
							SubOrder(IncludeOrder)= Order(I)
						Case 15
							IncludeOrder=IncludeOrder+1
							SubOrderIndexes(IncludeOrder)=I
							SubOrder(IncludeOrder)= Order(I)
						Case 19
							IncludeOrder=IncludeOrder+1
							SubOrderIndexes(IncludeOrder)=I
							SubOrder(IncludeOrder)= Order(I)
						Case Else
							IncludeOrder=IncludeOrder+1
							SubOrderIndexes(IncludeOrder)=I
							SubOrder(IncludeOrder)= Order(I)
					End Select
				Next I

				' ReDim Preserve keeps the first IncludeOrder + 1 values; if NumOrder is -1, the
				' loop never runs and both arrays end up empty.
				ReDim Preserve SubOrderIndexes(IncludeOrder)
				ReDim Preserve SubOrder(IncludeOrder)
				' Like NumOrder, NumOrderDisplayed is an upper bound, so 3 means four displayed
				' entries and -1 means none.
				NumOrderDisplayed=IncludeOrder

		End Sub

	End Structure

End Module
End Namespace
