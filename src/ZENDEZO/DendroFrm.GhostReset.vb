' Restores one chart element inside _dendro from a held settings copy, picked by the integer code
' in _ghostAction, and then calls RunAnalysis. The code sets which held object is used. Text codes
' (1–42, 50–52, 101–118, 321) take TextLineSettings. Fills take FillSettings or FillGroupSettings,
' symbols take SymbolSettings, and ticks, number formats, whole axes and Meta each have their own
' held object. Line codes (301–329, 557–558) take LineGroupSettings or LineAddEnds. Several codes
' find their target through the current selection of a checked list, so that selection is read at
' the moment of the call.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Writes the held copy of the chart element chosen by _ghostAction back into _dendro, then
	''' refreshes through ResetChanges. Each branch assigns Clone() of the held settings, cast back
	''' to the type of that element.
	''' </summary>
	Public Sub GhostReset()
		
		Dim I As Integer
		
		' A code with no branch, such as 0, 23, 37, 47, 51 or 211, makes no assignment, but
		' RunAnalysis below still runs.
		Select Case _ghostAction
			
			' Codes 1–8 and 101–108 write the same Title slots in the same order. Odd codes go to
			' Title1 and even codes to Title2. Each pair moves through slots 2, 3, 0 and 1, so 5
			' writes Title1(0) and 106 writes Title2(0).
			Case 1
				_dendro.Labs.Title1(2) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 2
				_dendro.Labs.Title2(2) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 3
				_dendro.Labs.Title1(3) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 4
				_dendro.Labs.Title2(3) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 5
				_dendro.Labs.Title1(0) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 6
				_dendro.Labs.Title2(0) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 7
				_dendro.Labs.Title1(1) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 8
				_dendro.Labs.Title2(1) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 9
				_dendro.Legend.Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			' Codes 10–13 restore Axis(code − 10).Ref.Label and 14–17 restore Axis(code −
			' 14).Label. The 100 range runs the other way: 109–112 restore Label and 113–116
			' restore Ref.Label. For example, 11 writes Axis(1).Ref.Label but 110 writes
			' Axis(1).Label.
			Case 10
				_dendro.Axis(0).Ref.Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 11
				_dendro.Axis(1).Ref.Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 12
				_dendro.Axis(2).Ref.Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 13
				_dendro.Axis(3).Ref.Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 14
				_dendro.Axis(0).Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 15
				_dendro.Axis(1).Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 16
				_dendro.Axis(2).Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 17
				_dendro.Axis(3).Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			' Codes 18 and 19 always write GroupLabels(0), whatever is selected. Only 20–21 pick
			' an entry through the third list.
			Case 18 To 19
				_dendro.Legend.GroupLabels(0).TxT = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 20 To 21
				' SelectedIndex starts at zero, so the +1 means slot 0 of GroupOrder is only read
				' when SelectedIndex is -1. GroupOrder then maps the list position to a
				' GroupLabels index. For example, list position 2 reads GroupOrder(3).
				I = _dendro.Legend.GroupOrder(CheckedListThird().SelectedIndex + 1)
				_dendro.Legend.GroupLabels(I).TxT = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			' Codes 22 and 24 write only TextLabels(0); no branch here writes any other TextLabels
			' entry.
			Case 22, 24
				_dendro.Legend.TextLabels(0).TxT = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 26, 28
				_dendro.Legend.ValueLabels2(0).TxT = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			' The second list's position plus one goes through _vLabIndexes to give the
			' ValueLabels2 index, so position 0 reads _vLabIndexes(1). Codes 39–40 use the same
			' lookup but restore Title instead of TxT.
			Case 27, 29
				_dendro.Legend.ValueLabels2(_vLabIndexes(CheckedListSecond().SelectedIndex + 1)).TxT = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 30, 32
				_dendro.Legend.SymbolLabels(0).TxT = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 31, 33
				' The first list's position plus one goes through _dendroOrderC before it
				' indexes SymbolLabels.
				_dendro.Legend.SymbolLabels(_dendroOrderC(CheckedListFirst().SelectedIndex + 1)).TxT = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 34
				_dendro.Legend.Label2 = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			' Codes 35–36 use the same GroupOrder lookup as 20–21, but write the group's Title
			' rather than its TxT.
			Case 35 To 36
				I = _dendro.Legend.GroupOrder(CheckedListThird().SelectedIndex + 1)
				_dendro.Legend.GroupLabels(I).Title = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 39 To 40
				_dendro.Legend.ValueLabels2(_vLabIndexes(CheckedListSecond().SelectedIndex + 1)).Title = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			' Codes 41–42 use the same _dendroOrderC lookup as 31 and 33, but restore Title
			' instead of TxT.
			Case 41 To 42
				_dendro.Legend.SymbolLabels(_dendroOrderC(CheckedListFirst().SelectedIndex + 1)).Title = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
				
			' From here the held object changes with the element kind. If a Clone result is not of
			' the target type, CType throws InvalidCastException and nothing after it runs,
			' RunAnalysis included.
			Case 43
				_dendro.Legend.Fill = CType(FillSettings.Clone(), LegendStructures.FillStructure)
			Case 44
				_dendro.PlotData.BackgroundFill = CType(FillSettings.Clone(), LegendStructures.FillStructure)
			Case 45
				_dendro.PlotData.InteriorFill = CType(FillSettings.Clone(), LegendStructures.FillStructure)
			' The group index comes from _dendroCount1 as it stands when this runs, not from a
			' list selection.
			Case 46
				_dendro.ExtraSymbols.Group(_dendroCount1) = CType(SymbolSettings.Clone(), LegendStructures.SymbolStructure)
			' Codes 50 and 52 write only LegendBP.Lab(0).TxT.
			Case 50, 52
				_dendro.LegendBP.Lab(0).TxT = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 101
				_dendro.Labs.Title1(2) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 102
				_dendro.Labs.Title2(2) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 103
				_dendro.Labs.Title1(3) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 104
				_dendro.Labs.Title2(3) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 105
				_dendro.Labs.Title1(0) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 106
				_dendro.Labs.Title2(0) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 107
				_dendro.Labs.Title1(1) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 108
				_dendro.Labs.Title2(1) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 109
				_dendro.Axis(0).Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
				
			Case 110
				_dendro.Axis(1).Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 111
				_dendro.Axis(2).Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 112
				_dendro.Axis(3).Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 113
				_dendro.Axis(0).Ref.Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 114
				_dendro.Axis(1).Ref.Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 115
				_dendro.Axis(2).Ref.Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 116
				_dendro.Axis(3).Ref.Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 117
				_dendro.Legend.Label = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
				
			' Codes 117 and 118 write the same fields as 9 and 34: Legend.Label and Legend.Label2.
			Case 118
				_dendro.Legend.Label2 = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			' For codes 201–208, the axis is (code − 201) \ 2. An even offset restores TickMajor
			' and an odd one restores TickMinor. For example, 204 has offset 3, so it writes
			' Axis(1).TickMinor.
			Case 201
				_dendro.Axis(0).TickMajor = CType(TickmarkSettings.Clone(), LegendStructures.TickmarkStructure)
				
			Case 202
				_dendro.Axis(0).TickMinor = CType(TickmarkSettings.Clone(), LegendStructures.TickmarkStructure)
			Case 203
				_dendro.Axis(1).TickMajor = CType(TickmarkSettings.Clone(), LegendStructures.TickmarkStructure)
			Case 204
				_dendro.Axis(1).TickMinor = CType(TickmarkSettings.Clone(), LegendStructures.TickmarkStructure)
			Case 205
				_dendro.Axis(2).TickMajor = CType(TickmarkSettings.Clone(), LegendStructures.TickmarkStructure)
			Case 206
				_dendro.Axis(2).TickMinor = CType(TickmarkSettings.Clone(), LegendStructures.TickmarkStructure)
			Case 207
				_dendro.Axis(3).TickMajor = CType(TickmarkSettings.Clone(), LegendStructures.TickmarkStructure)
			Case 208
				_dendro.Axis(3).TickMinor = CType(TickmarkSettings.Clone(), LegendStructures.TickmarkStructure)
			' Only the Ref of axes 0 and 1 has a number format restored here.
			Case 209
				_dendro.Axis(0).Ref.Format = CType(NumberFormatSettings.Clone(), LegendStructures.NumberFormatStructure)
			Case 210
				_dendro.Axis(1).Ref.Format = CType(NumberFormatSettings.Clone(), LegendStructures.NumberFormatStructure)
			' Codes 217 and 218 replace whole axis objects, so every sub-setting of those axes is
			' overwritten at once. That includes labels, ticks and lines that other codes restore
			' one at a time. Code 217 covers axes 2 and 3; code 218 covers axes 0 and 1.
			Case 217
				_dendro.Axis(2) = CType(XAxisParams.Clone(), LegendStructures.AxisParmsType)
				
				_dendro.Axis(3) = CType(YAxisParams.Clone(), LegendStructures.AxisParmsType)
			Case 218
				_dendro.Axis(0) = CType(XAxisParams.Clone(), LegendStructures.AxisParmsType)
				
				_dendro.Axis(1) = CType(YAxisParams.Clone(), LegendStructures.AxisParmsType)
			' Codes 219 and 220 both restore the whole Meta settings.
			Case 219 To 220
				_dendro.Meta = CType(MetaSettings.Clone(), LegendStructures.MetaType)
			Case 301
				' _ghostLinePart picks the part of the line element to restore: 0 restores the line
				' group and 1 restores LineAddEnds. Any other value restores nothing.
				Select Case _ghostLinePart
					Case 0
						_dendro.Axis(0).Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						
					Case 1
						_dendro.Axis(0).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			' Codes 302–304 repeat the 301 pattern for Axis(1), Axis(2) and Axis(3) in turn.
			Case 302
				Select Case _ghostLinePart
					Case 0
						_dendro.Axis(1).Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						
					Case 1
						_dendro.Axis(1).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 303
				Select Case _ghostLinePart
					Case 0
						_dendro.Axis(2).Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						
					Case 1
						_dendro.Axis(2).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 304
				Select Case _ghostLinePart
					Case 0
						_dendro.Axis(3).Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						
					Case 1
						_dendro.Axis(3).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			' Codes 305–308 write one held line to two axes, with a separate Clone call for each.
			' Codes 305 and 306 set GridMajor and GridMinor on axes 0 and 1. Codes 307 and 308 set
			' the same fields on axes 3 and 2.
			Case 305
				Select Case _ghostLinePart
					Case 0
						_dendro.Axis(0).GridMajor.Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						_dendro.Axis(1).GridMajor.Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						
					Case 1
						_dendro.Axis(0).GridMajor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
						_dendro.Axis(1).GridMajor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 306
				Select Case _ghostLinePart
					Case 0
						_dendro.Axis(0).GridMinor.Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						_dendro.Axis(1).GridMinor.Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						_dendro.Axis(0).GridMinor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
						_dendro.Axis(1).GridMinor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 307
				Select Case _ghostLinePart
					Case 0
						_dendro.Axis(3).GridMajor.Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						_dendro.Axis(2).GridMajor.Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						_dendro.Axis(3).GridMajor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
						_dendro.Axis(2).GridMajor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 308
				Select Case _ghostLinePart
					Case 0
						_dendro.Axis(3).GridMinor.Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						_dendro.Axis(2).GridMinor.Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						_dendro.Axis(3).GridMinor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
						_dendro.Axis(2).GridMinor.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			' Codes 309–312 alternate between GridLine1 and GridLine2 and go through slot 1 before
			' slot 0. So 309 writes GridLine1(1) and 312 writes GridLine2(0).
			Case 309
				Select Case _ghostLinePart
					Case 0
						_dendro.GridLine1(1).Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						
					Case 1
						_dendro.GridLine1(1).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 310
				Select Case _ghostLinePart
					Case 0
						_dendro.GridLine2(1).Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						
					Case 1
						_dendro.GridLine2(1).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 311
				Select Case _ghostLinePart
					Case 0
						_dendro.GridLine1(0).Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						
					Case 1
						_dendro.GridLine1(0).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 312
				Select Case _ghostLinePart
					Case 0
						_dendro.GridLine2(0).Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
						
					Case 1
						_dendro.GridLine2(0).LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 319
				_dendro.Legend.Frame = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
			' The fourth list's position plus one indexes Line directly, with no mapping array, so
			' position 0 restores Line(1).
			Case 320
				_dendro.Line(CheckedListFourth().SelectedIndex + 1).Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
			' The sixth list's position plus one indexes Comments, so position 0 restores
			' Comments(1).
			Case 321
				_dendro.Labs.Comments(CheckedListSixth().SelectedIndex + 1) = CType(TextLineSettings.Clone(), LegendStructures.TextLineStructure)
			Case 329
				_dendro.PlotData.BackgroundFrame = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
			' Code 557 writes the Line and LineAddEnds inside ClusterLine. Code 558 writes
			' NonClusterLine and NonClusterLineAddEnds, which sit directly on Dendro.
			Case 557
				Select Case _ghostLinePart
					Case 0
						_dendro.Dendro.ClusterLine.Line = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						_dendro.Dendro.ClusterLine.LineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 558
				Select Case _ghostLinePart
					Case 0
						_dendro.Dendro.NonClusterLine = CType(LineGroupSettings.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						_dendro.Dendro.NonClusterLineAddEnds = CType(LineAddEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 559
				_dendro.Dendro.NonClusterFill = CType(FillSettings.Clone(), LegendStructures.FillStructure)
			' Code 560 is the only branch that uses FillGroupSettings. Code 559 restores the
			' non-cluster fill from FillSettings instead.
			Case 560
				_dendro.Dendro.ClusterFill = CType(FillGroupSettings.Clone(), LegendStructures.FillGroupsStructure)
		End Select
		' RunAnalysis runs whichever branch was taken. It also runs when no case matched or when
		' _ghostLinePart was neither 0 nor 1 and nothing was restored.
		RunAnalysis()
	End Sub
	
End Class
End Namespace
