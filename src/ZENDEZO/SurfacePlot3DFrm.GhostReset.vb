' GhostReset pushes one pending format edit from the form's edit buffers into the live SurfacePlot
' model and then redraws. _ghostAction is a numeric code that picks both the target part and the
' buffer it reads: _textLine, _symbolSettings, _lineGroups, _lineEnds, _tickmarks, _xAxisParms,
' _yAxisParms, _numberFormat, _gradientSettings or the packed colour _fillCount. Before calling,
' set the chosen buffer and _ghostAction, plus _ghostLinePart for codes 301 to 311. For codes that
' index by list selection, the matching checked list box must also have its row selected.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.PowerPacks
Imports VB = Microsoft.VisualBasic
Imports Reporting

Namespace ZENDEZO
Partial Public Class SurfacePlot3DFrm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Copies the format last applied in the separate editor into the plot part chosen by
	''' _ghostAction, then redraws. Each target receives the result of Clone() on the edit buffer,
	''' not the buffer field itself.
	''' </summary>
	Public Sub GhostReset()

		' The codes fall into ranges: 1 to 79 cover titles, labels, fills, symbols and the surface
		' line, and 101 to 120 cover titles and labels again. 201 to 234 cover tick marks, whole
		' axes and number formats, and 301 to 355 cover lines and frames. There is no Case Else,
		' so a code not listed here changes nothing, yet the plot is still redrawn below.
		Select Case _ghostAction
			' Odd codes 1 to 7 go to Title1 and even codes 2 to 8 go to Title2, and slots are
			' filled in the order 3, 2, 0, 1. For example, code 5 writes Title1(0) and code 8
			' writes Title2(1).
			Case 1
				SurfacePlot.Labs.Title1(3) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 2
				SurfacePlot.Labs.Title2(3) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 3
				SurfacePlot.Labs.Title1(2) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 4
				SurfacePlot.Labs.Title2(2) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 5
				SurfacePlot.Labs.Title1(0) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 6
				SurfacePlot.Labs.Title2(0) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 7
				SurfacePlot.Labs.Title1(1) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 8
				SurfacePlot.Labs.Title2(1) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 9
				SurfacePlot.Legend.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' The axis codes run in the index order 0, 1, 3, 2, not 0, 1, 2, 3, so code 12 writes
			' Axis(3) and code 13 writes Axis(2). Axis(4) is reached by 60 here, out of numeric
			' sequence. Codes 14 to 18 below repeat the same 0, 1, 3, 2, 4 order for the axis
			' labels themselves.
			Case 10
				SurfacePlot.Axis(0).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 11
				SurfacePlot.Axis(1).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 12
				SurfacePlot.Axis(3).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 13
				SurfacePlot.Axis(2).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 60
				SurfacePlot.Axis(4).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 14
				SurfacePlot.Axis(0).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 15
				SurfacePlot.Axis(1).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 16
				SurfacePlot.Axis(3).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 17
				SurfacePlot.Axis(2).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 18
				SurfacePlot.Axis(4).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 19
				SurfacePlot.Legend.GroupLabels(0).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' Each pair of codes shares one target. Codes 22 and 24, 26 and 28, and 30 and 32
			' always write entry 0 of their label list, whatever row is selected.
			Case 22, 24
				SurfacePlot.Legend.TextLabels(0).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 26, 28
				SurfacePlot.Legend.ValueLabels2(0).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' The entry is found in two steps: the list box's SelectedIndex plus one indexes
			' _vLabIndexMap, and the value stored there indexes ValueLabels2. For example,
			' selecting the third row (SelectedIndex 2) reads _vLabIndexMap(3). With no row
			' selected, SelectedIndex is -1 and _vLabIndexMap(0) is read instead.
			Case 27, 29
				SurfacePlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox45().SelectedIndex + 1)).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 30, 32
				SurfacePlot.Legend.SymbolLabels(0).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' This uses the same two-step lookup as codes 27 and 29, but through list box 44 and
			' _sLabIndexMap into SymbolLabels.
			Case 31, 33
				SurfacePlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox44().SelectedIndex + 1)).TxT = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 34
				SurfacePlot.Legend.Label2 = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' These codes resolve the entry exactly as codes 27 and 29 do, but replace the entry's
			' Title rather than its TxT text.
			Case 39, 40 'Map..VLab
				SurfacePlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedListBox45().SelectedIndex + 1)).Title = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 41, 42 'Map..SLab
				SurfacePlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox44().SelectedIndex + 1)).Title = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' Colour codes read no cloned buffer. _fillCount is decoded by Color.FromArgb as a
			' packed 32-bit ARGB value with alpha in the top byte, so &HFF000000 gives opaque
			' black.
			Case 43
				SurfacePlot.Legend.Fill.SolidColor = System.Drawing.Color.FromArgb(_fillCount)
			Case 44
				SurfacePlot.PlotData.BackgroundFill.SolidColor = System.Drawing.Color.FromArgb(_fillCount)
			Case 45
				SurfacePlot.PlotData.InteriorFill.SolidColor = System.Drawing.Color.FromArgb(_fillCount)
			' ExtraSymbols is indexed by SelectedSeriesIndex, while code 47 below always writes
			' DataSymbols.Group(0).
			Case 46
				SurfacePlot.ExtraSymbols.Group(SelectedSeriesIndex) = CType(_symbolSettings.Clone(), LegendStructures.SymbolStructure)
			Case 47
				SurfacePlot.DataSymbols.Group(0) = CType(_symbolSettings.Clone(), LegendStructures.SymbolStructure)
			Case 50
				SurfacePlot.SurfaceLine = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			' Codes 70 to 75 map in order onto Wall(0) to Wall(5), each taking only the solid fill
			' colour. Codes 350 to 355 set the same walls' outlines.
			Case 70
				SurfacePlot.Wall(0).FillFormat.Fill.SolidColor = System.Drawing.Color.FromArgb(_fillCount)
			Case 71
				SurfacePlot.Wall(1).FillFormat.Fill.SolidColor = System.Drawing.Color.FromArgb(_fillCount)
			Case 72
				SurfacePlot.Wall(2).FillFormat.Fill.SolidColor = System.Drawing.Color.FromArgb(_fillCount)

			Case 73
				SurfacePlot.Wall(3).FillFormat.Fill.SolidColor = System.Drawing.Color.FromArgb(_fillCount)


			Case 74
				SurfacePlot.Wall(4).FillFormat.Fill.SolidColor = System.Drawing.Color.FromArgb(_fillCount)

			Case 75
				SurfacePlot.Wall(5).FillFormat.Fill.SolidColor = System.Drawing.Color.FromArgb(_fillCount)

			Case 76
				' Codes 77 to 79 map in order onto FillStrip(0) to FillStrip(2), using the same
				' packed colour as the walls.
				SurfacePlot.CustomLightColor.SolidColor = System.Drawing.Color.FromArgb(_fillCount)
			Case 77
				SurfacePlot.FillStrip(0).FillFormat.Fill.SolidColor = System.Drawing.Color.FromArgb(_fillCount)
			Case 78
				SurfacePlot.FillStrip(1).FillFormat.Fill.SolidColor = System.Drawing.Color.FromArgb(_fillCount)
			Case 79
				SurfacePlot.FillStrip(2).FillFormat.Fill.SolidColor = System.Drawing.Color.FromArgb(_fillCount)


			' Codes 101 to 108 reach the same title slots as 1 to 8. Codes 109 to 120 reach
			' targets already covered by 14 to 18, 10 to 13, 60, 9 and 34 under a second
			' numbering, so a change to one target's handling may be needed in both places.
			Case 101
				SurfacePlot.Labs.Title1(3) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 102
				SurfacePlot.Labs.Title2(3) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 103
				SurfacePlot.Labs.Title1(2) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 104
				SurfacePlot.Labs.Title2(2) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 105
				SurfacePlot.Labs.Title1(0) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 106
				SurfacePlot.Labs.Title2(0) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 107
				SurfacePlot.Labs.Title1(1) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 108
				SurfacePlot.Labs.Title2(1) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 109
				SurfacePlot.Axis(0).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 110
				SurfacePlot.Axis(1).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 111
				SurfacePlot.Axis(3).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 112
				SurfacePlot.Axis(2).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 113
				SurfacePlot.Axis(0).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 114
				SurfacePlot.Axis(1).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 115
				SurfacePlot.Axis(3).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 116
				SurfacePlot.Axis(2).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 117
				SurfacePlot.Legend.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 118
				SurfacePlot.Legend.Label2 = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 119
				SurfacePlot.Axis(4).Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			Case 120
				SurfacePlot.Axis(4).Ref.Label = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' Tick codes come in pairs per axis, with the odd code writing TickMajor and the even
			' code TickMinor. The axes follow the 0, 1, 3, 2 order, and Axis(4) uses 225 and 226.
			Case 201
				SurfacePlot.Axis(0).TickMajor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 202
				SurfacePlot.Axis(0).TickMinor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 203
				SurfacePlot.Axis(1).TickMajor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 204
				SurfacePlot.Axis(1).TickMinor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 205
				SurfacePlot.Axis(3).TickMajor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 206
				SurfacePlot.Axis(3).TickMinor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 207
				SurfacePlot.Axis(2).TickMajor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 208
				SurfacePlot.Axis(2).TickMinor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 225
				SurfacePlot.Axis(4).TickMajor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			Case 226
				SurfacePlot.Axis(4).TickMinor = CType(_tickmarks.Clone(), LegendStructures.TickmarkStructure)
			' These codes replace entire axis records rather than one member. Any label, tick,
			' number format or line already set on those axes is overwritten by the buffer
			' contents. Code 217 pairs Axis(3) with the x buffer and Axis(2) with the y buffer,
			' and 218 does the same for Axis(0) and Axis(1).
			Case 217
				SurfacePlot.Axis(3) = CType(_xAxisParms.Clone(), LegendStructures.AxisParmsType)
				SurfacePlot.Axis(2) = CType(_yAxisParms.Clone(), LegendStructures.AxisParmsType)
			Case 218
				SurfacePlot.Axis(0) = CType(_xAxisParms.Clone(), LegendStructures.AxisParmsType)
				SurfacePlot.Axis(1) = CType(_yAxisParms.Clone(), LegendStructures.AxisParmsType)
			' Only the x buffer is used for Axis(4); _yAxisParms is not read by this code.
			Case 221
				SurfacePlot.Axis(4) = CType(_xAxisParms.Clone(), LegendStructures.AxisParmsType)
			' Number formats go to each axis's Ref.Format in the index order 0, 1, 3, 2, 4 across
			' codes 230 to 234.
			Case 230
				SurfacePlot.Axis(0).Ref.Format = CType(_numberFormat.Clone(), LegendStructures.NumberFormatStructure)
			Case 231
				SurfacePlot.Axis(1).Ref.Format = CType(_numberFormat.Clone(), LegendStructures.NumberFormatStructure)
			Case 232
				SurfacePlot.Axis(3).Ref.Format = CType(_numberFormat.Clone(), LegendStructures.NumberFormatStructure)
			Case 233
				SurfacePlot.Axis(2).Ref.Format = CType(_numberFormat.Clone(), LegendStructures.NumberFormatStructure)
			Case 234
				SurfacePlot.Axis(4).Ref.Format = CType(_numberFormat.Clone(), LegendStructures.NumberFormatStructure)
			' In the 301-311 cases, _ghostLinePart chooses which part of the line edit is
			' applied. 0 applies the line groups and 1 applies the line ends. Any other value
			' leaves the axis unchanged.
			Case 301
				Select Case _ghostLinePart
					Case 0
						SurfacePlot.Axis(0).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						SurfacePlot.Axis(0).LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 302
				Select Case _ghostLinePart
					Case 0
						SurfacePlot.Axis(1).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						SurfacePlot.Axis(1).LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 303
				Select Case _ghostLinePart
					Case 0
						SurfacePlot.Axis(3).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						SurfacePlot.Axis(3).LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 304
				Select Case _ghostLinePart
					Case 0
						SurfacePlot.Axis(2).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						SurfacePlot.Axis(2).LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			' Grid codes write one buffer into two axes, calling Clone separately for each. Codes
			' 305 and 306 cover Axis(0) and Axis(1), 307 and 308 cover Axis(2) and Axis(3), and
			' 310 and 311 touch only Axis(4).
			Case 305
				Select Case _ghostLinePart
					Case 0
						SurfacePlot.Axis(0).GridMajor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
						SurfacePlot.Axis(1).GridMajor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						SurfacePlot.Axis(0).GridMajor.LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
						SurfacePlot.Axis(1).GridMajor.LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 306
				Select Case _ghostLinePart
					Case 0
						SurfacePlot.Axis(0).GridMinor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
						SurfacePlot.Axis(1).GridMinor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						SurfacePlot.Axis(0).GridMinor.LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
						SurfacePlot.Axis(1).GridMinor.LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 307
				Select Case _ghostLinePart
					Case 0
						SurfacePlot.Axis(2).GridMajor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
						SurfacePlot.Axis(3).GridMajor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						SurfacePlot.Axis(2).GridMajor.LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
						SurfacePlot.Axis(3).GridMajor.LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 308
				Select Case _ghostLinePart
					Case 0
						SurfacePlot.Axis(2).GridMinor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
						SurfacePlot.Axis(3).GridMinor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						SurfacePlot.Axis(2).GridMinor.LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
						SurfacePlot.Axis(3).GridMinor.LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 309
				Select Case _ghostLinePart
					Case 0
						SurfacePlot.Axis(4).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						SurfacePlot.Axis(4).LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 310
				Select Case _ghostLinePart
					Case 0
						SurfacePlot.Axis(4).GridMajor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						SurfacePlot.Axis(4).GridMajor.LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			Case 311
				Select Case _ghostLinePart
					Case 0
						SurfacePlot.Axis(4).GridMinor.Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
					Case 1
						SurfacePlot.Axis(4).GridMinor.LineAddEnds = CType(_lineEnds.Clone(), LegendStructures.LineAddEndsType)
				End Select
			' The legend frame and, under code 329, the plot background frame both take a
			' line-groups buffer, the same type used for axis lines.
			Case 319
				SurfacePlot.Legend.Frame = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			' Line entries are indexed directly by SelectedIndex plus one, with no map: the first
			' row writes Line(1), and no selection writes Line(0). Code 321 indexes Comments the
			' same way through list box 48.
			Case 320
				SurfacePlot.Line(GetCheckedListBox46().SelectedIndex + 1).Line = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 321
				SurfacePlot.Labs.Comments(GetCheckedListBox48().SelectedIndex + 1) = CType(_textLine.Clone(), LegendStructures.TextLineStructure)
			' The gradient buffer replaces the whole GradientFill, unlike the colour codes, which
			' set only SolidColor.
			Case 322
				SurfacePlot.GradientFill = CType(_gradientSettings.Clone(), LegendStructures.GradientStructure)
			Case 329
				SurfacePlot.PlotData.BackgroundFrame = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			' Codes 350 to 355 map in order onto Wall(0) to Wall(5) and replace their LineGroups.
			Case 350
				SurfacePlot.Wall(0).LineGroups = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 351
				SurfacePlot.Wall(1).LineGroups = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)

			Case 352
				SurfacePlot.Wall(2).LineGroups = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)

			Case 353
				SurfacePlot.Wall(3).LineGroups = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)

			Case 354
				SurfacePlot.Wall(4).LineGroups = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)
			Case 355
				SurfacePlot.Wall(5).LineGroups = CType(_lineGroups.Clone(), LegendStructures.LineGroupsStructure)

		End Select
		' The redraw runs after every call, whichever case matched or if none did, so the change
		' becomes visible only once the whole assignment above has finished.
		RefreshPlot(False)


	End Sub
End Class
End Namespace
