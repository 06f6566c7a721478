' Handles clicks for many buttons on the plot options form, choosing the action by the clicked
' button's Name. Most branches store a numeric code in _ghostAction and then open an AxisHelper or
' PlotFormFactory dialog on one part of MosaicPlot, such as titles, axis and reference labels,
' legend labels, tick marks, number formats, grids, or line, fill and symbol styles. Other
' branches add or remove lines, comments and extra symbols, keeping the matching legend label
' arrays the same length. The rest reorder legend groups or shift entries in an order list. After
' the branch runs, RequestPlot redraws unless a branch cleared ForRefresh.
Option Strict Off
Option Explicit On

Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Dispatches on the clicked button's Name, so sender must be a Button and every button wired
	''' here needs a distinct Name. Each dialog case stores its own _ghostAction before
	''' calling the helper.
	''' </summary>
	Private Sub HandleOptionButtonClick(sender As Object, e As System.EventArgs)
		
		' Starts True so that every branch ends in a redraw. Only the move-up and move-down
		' branches set it False here, and only when nothing moves. The ShiftSelectedItems branches
		' pass it along as an argument.
		Dim ForRefresh As Boolean = True
		
		' While _eventsEnabled is False the click is ignored entirely, including the redraw.
		If _eventsEnabled Then
			' One local per branch. Each kind value becomes the second argument of EditTextLine,
			' and each index value is a label index resolved from a list selection.
			Dim axis1Kind, axis2Kind, axis3Kind, axis4Kind, ref1Kind, ref2Kind, ref3Kind, ref4Kind, dataLabelKind, groupTextIndex, groupFormatIndex, lineFormatIndex, lineTextIndex, symbolFormatIndex, symbolTextIndex, groupTitleFormatIndex, groupTitleIndex, lineTitleFormatIndex, lineTitleIndex, symbolTitleFormatIndex, symbolTitleIndex As Integer
			Dim barFillName As String
			Dim lineCount, oldCount As Integer
			Dim oldLabels() As LegendStructures.LegendGroupType
			Dim copyIndex, lineIndex, extraIndex, removeLine, removeComment, symbolIndex, removeSymbol, groupCount, nextSymbol, moveUpIndex, symbolCount, moveDownIndex As Integer
			
			' Throws InvalidCastException if sender is not a Button. Case values are compared in
			' order and the first match wins.
			Select Case CType(sender, System.Windows.Forms.Button).Name
				' Title text branches give EditTextLine a position (2, 3, 0, 1) equal to the
				' Title1/Title2 index being edited. The second argument is 0 for positions 2 and 3
				' and 1 for positions 0 and 1. For example, Button37 edits Title1(3) with
				' arguments 3 and 0.
				Case Button36.Name
					_ghostAction = 101
					AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47473), MosaicPlot.Labs.Title1(2), FormKind)
				Case Button38.Name
					_ghostAction = 102
					AxisHelper.EditTextLine(2, 0, StringTable.ReadString(47510), MosaicPlot.Labs.Title2(2), FormKind)
				Case Button37.Name
					_ghostAction = 103
					AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47547), MosaicPlot.Labs.Title1(3), FormKind)
				Case Button35.Name
					_ghostAction = 104
					AxisHelper.EditTextLine(3, 0, StringTable.ReadString(47590), MosaicPlot.Labs.Title2(3), FormKind)
				Case Button62.Name
					_ghostAction = 105
					AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47633), MosaicPlot.Labs.Title1(0), FormKind)
				Case Button44.Name
					_ghostAction = 106
					AxisHelper.EditTextLine(0, 1, StringTable.ReadString(47672), MosaicPlot.Labs.Title2(0), FormKind)
				Case Button27.Name
					_ghostAction = 107
					AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47711), MosaicPlot.Labs.Title1(1), FormKind)
				Case Button53.Name
					_ghostAction = 108
					AxisHelper.EditTextLine(1, 1, StringTable.ReadString(47752), MosaicPlot.Labs.Title2(1), FormKind)
				Case Button342.Name
					_ghostAction = 109
					' Axis label kinds depend on Orientation. When it is 0, axes 0 and 1 get 12
					' and axes 2 and 3 get 10. Any other value swaps them, so Button33 under
					' Orientation 1 passes 12.
					If MosaicPlot.PD.Orientation = 0 Then axis1Kind = 12 Else axis1Kind = 10
					AxisHelper.EditTextLine(0, axis1Kind, StringTable.ReadString(86689), MosaicPlot.Axis(0).Label, FormKind)
				Case Button47.Name
					_ghostAction = 110
					If MosaicPlot.PD.Orientation = 0 Then axis2Kind = 12 Else axis2Kind = 10
					AxisHelper.EditTextLine(1, axis2Kind, StringTable.ReadString(86768), MosaicPlot.Axis(1).Label, FormKind)
				Case Button33.Name
					_ghostAction = 111
					If MosaicPlot.PD.Orientation = 0 Then axis3Kind = 10 Else axis3Kind = 12
					AxisHelper.EditTextLine(2, axis3Kind, StringTable.ReadString(86847), MosaicPlot.Axis(2).Label, FormKind)
				Case Button43.Name
					_ghostAction = 112
					If MosaicPlot.PD.Orientation = 0 Then axis4Kind = 10 Else axis4Kind = 12
					AxisHelper.EditTextLine(3, axis4Kind, StringTable.ReadString(86922), MosaicPlot.Axis(3).Label, FormKind)
				Case Button58.Name
					_ghostAction = 113
					' Reference labels on axes 0 and 1 always use kind 13. Axes 2 and 3 use 13
					' only when Orientation is 0 and 3 otherwise.
					ref1Kind = 13
					AxisHelper.EditTextLine(0, ref1Kind, StringTable.ReadString(86997), MosaicPlot.Axis(0).Ref.Label, FormKind)
				Case Button70.Name
					_ghostAction = 114
					ref2Kind = 13
					AxisHelper.EditTextLine(1, ref2Kind, StringTable.ReadString(87096), MosaicPlot.Axis(1).Ref.Label, FormKind)
				Case Button94.Name
					' Setting _ghostAction after the kind has no effect on the result, because
					' neither value depends on the other.
					If MosaicPlot.PD.Orientation = 0 Then ref3Kind = 13 Else ref3Kind = 3
					_ghostAction = 115
					AxisHelper.EditTextLine(2, ref3Kind, StringTable.ReadString(87195), MosaicPlot.Axis(2).Ref.Label, FormKind)
				Case Button102.Name
					_ghostAction = 116
					If MosaicPlot.PD.Orientation = 0 Then ref4Kind = 13 Else ref4Kind = 3
					AxisHelper.EditTextLine(3, ref4Kind, StringTable.ReadString(87288), MosaicPlot.Axis(3).Ref.Label, FormKind)
				Case Button39.Name
					_ghostAction = 117
					' The two legend labels are edited at position 2 with kind 3, which every
					' legend label text branch below also uses.
					AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48201), MosaicPlot.Legend.Label, FormKind)
				Case Button16.Name
					_ghostAction = 118
					AxisHelper.EditTextLine(2, 3, StringTable.ReadString(48244), MosaicPlot.Legend.Label2, FormKind)
				' Each format branch passes the clicked button itself, then the same text object
				' that a matching EditTextLine branch edits, so line and format dialogs work on
				' one shared object.
				Case NcButtonSixth.Name
					_ghostAction = 1
					AxisHelper.EditTextFormat(NcButtonSixth, MosaicPlot.Labs.Title1(2), StringTable.ReadString(48287), FormKind)
				Case Button02.Name
					_ghostAction = 2
					AxisHelper.EditTextFormat(Button02, MosaicPlot.Labs.Title2(2), StringTable.ReadString(48354), FormKind)
				Case Button10.Name
					_ghostAction = 3
					AxisHelper.EditTextFormat(Button10, MosaicPlot.Labs.Title1(3), StringTable.ReadString(48421), FormKind)
				Case Button01.Name
					_ghostAction = 4
					AxisHelper.EditTextFormat(Button01, MosaicPlot.Labs.Title2(3), StringTable.ReadString(48494), FormKind)
				Case Button73.Name
					_ghostAction = 5
					AxisHelper.EditTextFormat(Button73, MosaicPlot.Labs.Title1(0), StringTable.ReadString(48567), FormKind)
				Case Button5.Name
					_ghostAction = 6
					AxisHelper.EditTextFormat(Button5, MosaicPlot.Labs.Title2(0), StringTable.ReadString(48636), FormKind)
				Case Button310.Name
					_ghostAction = 7
					AxisHelper.EditTextFormat(Button310, MosaicPlot.Labs.Title1(1), StringTable.ReadString(48705), FormKind)
				Case Button1.Name
					_ghostAction = 8
					AxisHelper.EditTextFormat(Button1, MosaicPlot.Labs.Title2(1), StringTable.ReadString(48776), FormKind)
				Case NcButtonFifth.Name
					_ghostAction = 9
					AxisHelper.EditTextFormat(NcButtonFifth, MosaicPlot.Legend.Label, StringTable.ReadString(48847), FormKind)
				Case Button23.Name
					_ghostAction = 34
					AxisHelper.EditTextFormat(Button23, MosaicPlot.Legend.Label2, StringTable.ReadString(48910), FormKind)
				Case Button60.Name
					_ghostAction = 10
					AxisHelper.EditTextFormat(Button60, MosaicPlot.Axis(0).Ref.Label, StringTable.ReadString(48973), FormKind)
				Case PrintButton.Name
					_ghostAction = 61
					' The data label is edited both here, for format, and in the next branch, for
					' text.
					AxisHelper.EditTextFormat(PrintButton, MosaicPlot.DataLabel, StringTable.ReadString(52164), FormKind)
				Case ExportButton.Name
					_ghostAction = 62
					' Chosen the same way as the kind for Axis(0).Label: 12 when Orientation is 0,
					' otherwise 10.
					If MosaicPlot.PD.Orientation = 0 Then dataLabelKind = 12 Else dataLabelKind = 10
					AxisHelper.EditTextLine(0, dataLabelKind, StringTable.ReadString(52229), MosaicPlot.DataLabel, FormKind)
				Case Button72.Name
					_ghostAction = 11
					AxisHelper.EditTextFormat(Button72, MosaicPlot.Axis(1).Ref.Label, StringTable.ReadString(49048), FormKind)
				Case Button96.Name
					_ghostAction = 12
					AxisHelper.EditTextFormat(Button96, MosaicPlot.Axis(2).Ref.Label, StringTable.ReadString(49125), FormKind)
				Case Button104.Name
					_ghostAction = 13
					AxisHelper.EditTextFormat(Button104, MosaicPlot.Axis(3).Ref.Label, StringTable.ReadString(49198), FormKind)
				Case Button13.Name
					_ghostAction = 14
					AxisHelper.EditTextFormat(Button13, MosaicPlot.Axis(0).Label, StringTable.ReadString(87381), FormKind)
				Case Button49.Name
					_ghostAction = 15
					AxisHelper.EditTextFormat(Button49, MosaicPlot.Axis(1).Label, StringTable.ReadString(87488), FormKind)
				Case Button15.Name
					_ghostAction = 16
					AxisHelper.EditTextFormat(Button15, MosaicPlot.Axis(2).Label, StringTable.ReadString(87595), FormKind)
				Case Button45.Name
					_ghostAction = 17
					AxisHelper.EditTextFormat(Button45, MosaicPlot.Axis(3).Label, StringTable.ReadString(87698), FormKind)
				Case Button472.Name
					_ghostAction = 18
					' Entry 0 of GroupLabels, ValueLabels2 and SymbolLabels has its own buttons.
					' The selection-driven branches below reach the other entries.
					AxisHelper.EditTextFormat(Button472, MosaicPlot.Legend.GroupLabels(0).TxT, StringTable.ReadString(49581), FormKind)
				Case Button522.Name
					_ghostAction = 19
					AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49662), MosaicPlot.Legend.GroupLabels(0).TxT, FormKind)
				Case Button48.Name
					_ghostAction = 20
					' SelectedIndex is 0-based and is -1 with no selection, so adding 1 gives a
					' 1-based position in GroupOrder. The value stored there is the GroupLabels
					' index to edit. For example, picking the third row reads GroupOrder(3); if
					' that holds 5, GroupLabels(5) is edited and 5 appears in the caption.
					groupTextIndex = MosaicPlot.Legend.GroupOrder(CheckedListBox2.SelectedIndex + 1)
					AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & groupTextIndex.ToString() & StringTable.ReadString(49740), MosaicPlot.Legend.GroupLabels(groupTextIndex).TxT, FormKind)
				Case Button17.Name
					_ghostAction = 21
					groupFormatIndex = MosaicPlot.Legend.GroupOrder(CheckedListBox2.SelectedIndex + 1)
					AxisHelper.EditTextFormat(Button17, MosaicPlot.Legend.GroupLabels(groupFormatIndex).TxT, StringTable.ReadString(49713) & groupFormatIndex.ToString() & StringTable.ReadString(49767), FormKind)
				Case Button25.Name
					_ghostAction = 26
					AxisHelper.EditTextFormat(Button25, MosaicPlot.Legend.ValueLabels2(0).TxT, StringTable.ReadString(49932), FormKind)
				Case LoadButton.Name
					_ghostAction = 27
					' Same position-to-index lookup as for groups, but through _rowOrder and
					' CheckedListBox1 into ValueLabels2.
					lineFormatIndex = _rowOrder(CheckedListBox1.SelectedIndex + 1)
					AxisHelper.EditTextFormat(LoadButton, MosaicPlot.Legend.ValueLabels2(lineFormatIndex).TxT, StringTable.ReadString(50023) & lineFormatIndex.ToString() & StringTable.ReadString(49767), FormKind)
				Case Button12.Name
					_ghostAction = 28
					AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50060), MosaicPlot.Legend.ValueLabels2(0).TxT, FormKind)
				Case SaveButton.Name
					_ghostAction = 29
					lineTextIndex = _rowOrder(CheckedListBox1.SelectedIndex + 1)
					AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50023) & lineTextIndex.ToString() & StringTable.ReadString(49740), MosaicPlot.Legend.ValueLabels2(lineTextIndex).TxT, FormKind)
				Case Button42.Name
					_ghostAction = 30
					AxisHelper.EditTextFormat(Button42, MosaicPlot.Legend.SymbolLabels(0).TxT, StringTable.ReadString(50121), FormKind)
				Case AuxButton.Name
					_ghostAction = 31
					' Symbol labels use _sLabIndexMap and CheckedListBox28 for the same
					' position-to-index lookup.
					symbolFormatIndex = _sLabIndexMap(CheckedListBox28.SelectedIndex + 1)
					AxisHelper.EditTextFormat(AuxButton, MosaicPlot.Legend.SymbolLabels(symbolFormatIndex).TxT, StringTable.ReadString(50216) & symbolFormatIndex.ToString() & StringTable.ReadString(49767), FormKind)
				Case Button3.Name
					_ghostAction = 32
					AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50257), MosaicPlot.Legend.SymbolLabels(0).TxT, FormKind)
				Case ExtraButton.Name
					_ghostAction = 33
					symbolTextIndex = _sLabIndexMap(CheckedListBox28.SelectedIndex + 1)
					AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & symbolTextIndex.ToString() & StringTable.ReadString(49740), MosaicPlot.Legend.SymbolLabels(symbolTextIndex).TxT, FormKind)
				Case Button2.Name
					_ghostAction = 35
					' The title branches resolve indices as the text branches do, but edit .Title
					' instead of .TxT.
					groupTitleFormatIndex = MosaicPlot.Legend.GroupOrder(CheckedListBox2.SelectedIndex + 1)
					AxisHelper.EditTextFormat(Button2, MosaicPlot.Legend.GroupLabels(groupTitleFormatIndex).Title, StringTable.ReadString(50322), FormKind)
				Case Button14.Name
					_ghostAction = 36
					groupTitleIndex = MosaicPlot.Legend.GroupOrder(CheckedListBox2.SelectedIndex + 1)
					AxisHelper.EditTextLine(2, 3, StringTable.ReadString(49713) & groupTitleIndex.ToString() & StringTable.ReadString(50403), MosaicPlot.Legend.GroupLabels(groupTitleIndex).Title, FormKind)
				Case DefaultsButton.Name
					_ghostAction = 39
					lineTitleFormatIndex = _rowOrder(CheckedListBox1.SelectedIndex + 1)
					AxisHelper.EditTextFormat(DefaultsButton, MosaicPlot.Legend.ValueLabels2(lineTitleFormatIndex).Title, StringTable.ReadString(50526), FormKind)
				Case RefreshButton.Name
					_ghostAction = 40
					lineTitleIndex = _rowOrder(CheckedListBox1.SelectedIndex + 1)
					AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50619) & lineTitleIndex.ToString() & StringTable.ReadString(50403), MosaicPlot.Legend.ValueLabels2(lineTitleIndex).Title, FormKind)
				Case Button26.Name
					_ghostAction = 41
					symbolTitleFormatIndex = _sLabIndexMap(CheckedListBox28.SelectedIndex + 1)
					AxisHelper.EditTextFormat(DefaultsButton, MosaicPlot.Legend.SymbolLabels(symbolTitleFormatIndex).Title, StringTable.ReadString(50526), FormKind)
				Case HintButton.Name
					_ghostAction = 42
					symbolTitleIndex = _sLabIndexMap(CheckedListBox28.SelectedIndex + 1)
					AxisHelper.EditTextLine(2, 3, StringTable.ReadString(50216) & symbolTitleIndex.ToString() & StringTable.ReadString(50403), MosaicPlot.Legend.SymbolLabels(symbolTitleIndex).Title, FormKind)
				Case Button482.Name
					_ghostAction = 201
					' Each tick mark branch edits an axis line together with its major or minor
					' tick settings. The sixth argument is 0 for axes 0 and 1 and 1 for axes 2 and
					' 3.
					AxisHelper.EditTickmarks(0, Button482, MosaicPlot.Axis(0).Line, MosaicPlot.Axis(0).TickMajor, StringTable.ReadString(87801), 0, FormKind)
				Case Button34.Name
					_ghostAction = 202
					AxisHelper.EditTickmarks(0, Button34, MosaicPlot.Axis(0).Line, MosaicPlot.Axis(0).TickMinor, StringTable.ReadString(87872), 0, FormKind)
				Case Button50.Name
					_ghostAction = 203
					AxisHelper.EditTickmarks(0, Button50, MosaicPlot.Axis(1).Line, MosaicPlot.Axis(1).TickMajor, StringTable.ReadString(87943), 0, FormKind)
				Case Button362.Name
					_ghostAction = 204
					AxisHelper.EditTickmarks(0, Button362, MosaicPlot.Axis(1).Line, MosaicPlot.Axis(1).TickMinor, StringTable.ReadString(88014), 0, FormKind)
				Case Button84.Name
					_ghostAction = 205
					AxisHelper.EditTickmarks(0, Button84, MosaicPlot.Axis(2).Line, MosaicPlot.Axis(2).TickMajor, StringTable.ReadString(88085), 1, FormKind)
				Case Button82.Name
					_ghostAction = 207
					AxisHelper.EditTickmarks(0, Button82, MosaicPlot.Axis(3).Line, MosaicPlot.Axis(3).TickMajor, StringTable.ReadString(88140), 1, FormKind)
				Case Button56.Name
					_ghostAction = 209
					' Number formats are edited for the reference formats of axes 0 and 1 and for
					' the data label.
					AxisHelper.EditNumberFormat(StringTable.ReadString(88195), MosaicPlot.Axis(0).Ref.Format, FormKind)
				Case Button68.Name
					_ghostAction = 210
					AxisHelper.EditNumberFormat(StringTable.ReadString(88240), MosaicPlot.Axis(1).Ref.Format, FormKind)
				Case RunButton.Name
					_ghostAction = 211
					AxisHelper.EditNumberFormat(StringTable.ReadString(88285), MosaicPlot.DataLabelFormat, FormKind)
				' Both buttons share this branch, which edits the grids of axes 0 and 1 using the
				' form's _plotStage and _columnIndex.
				Case Button52.Name, Button382.Name
					_ghostAction = 218
					AxisHelper.EditAxisGrids(MosaicPlot.Axis(0), MosaicPlot.Axis(1), _plotStage, _columnIndex, StringTable.ReadString(88320), FormKind, False)
				Case Button4.Name
					_ghostAction = 219
					' Button4 and Button32 open the same dialog on MosaicPlot.Meta with the same
					' caption and differ only in _ghostAction.
					PlotFormFactory.ShowAxisExtendDialog(MosaicPlot.Meta, StringTable.ReadString(51528), FormKind)
				Case Button32.Name
					_ghostAction = 220
					PlotFormFactory.ShowAxisExtendDialog(MosaicPlot.Meta, StringTable.ReadString(51528), FormKind)
				Case Button24.Name
					_ghostAction = 321
					AxisHelper.EditTextFormat(Button24, MosaicPlot.Labs.Comments(CheckedListBox5.SelectedIndex + 1), StringTable.ReadString(51897), FormKind)
				Case ResetButton2.Name
					_ghostAction = 561
					' The caption for the fill groups depends on BarOrDot: Bar picks one string
					' and any other value picks the other.
					If MosaicPlot.BarS.BarOrDot = Enums._BarOrDot.Bar Then
						barFillName = StringTable.ReadString(78172)
					Else
						barFillName = StringTable.ReadString(78124)
					End If
					' This longer ShowLineFormDialog form also receives FillGroups with source
					' type Fills. The CloseButton2 branch uses the four-argument form, which is
					' given only the border line.
					AxisHelper.ShowLineFormDialog(StringTable.ReadString(88397), MosaicPlot.BarS.ConnectBetweenMeans.Line, MosaicPlot.BarS.ConnectBetweenMeans.LineAddEnds, True, barFillName, Enums._SourceType.Fills, MosaicPlot.BarS.FillGroups, FormKind, False, 0)
				Case HelpButton2.Name
					_ghostAction = 562
					AxisHelper.ShowLineFormDialog(StringTable.ReadString(88460), MosaicPlot.BarS.ConnectWithinMeans.Line, MosaicPlot.BarS.ConnectWithinMeans.LineAddEnds, False, StringTable.ReadString(78172), Enums._SourceType.Fills, MosaicPlot.BarS.FillGroups, FormKind, False, 0)
				Case CloseButton2.Name
					_ghostAction = 557
					AxisHelper.ShowLineFormDialog(StringTable.ReadString(78149), MosaicPlot.BarS.Border.Line, MosaicPlot.BarS.Border.LineAddEnds, FormKind)
				Case PlotButton.Name
					_ghostAction = 558
					AxisHelper.ShowLineFormDialog(StringTable.ReadString(88521), MosaicPlot.BarS.Line.Line, MosaicPlot.BarS.Line.LineAddEnds, True, StringTable.ReadString(88554), Enums._SourceType.Fills, MosaicPlot.BarS.FillGroups, FormKind, False, 0)
				Case ResetButton.Name
					_ghostAction = 559
					AxisHelper.ShowSymbolFormatDialog(StringTable.ReadString(9382), MosaicPlot.BarS.SymGroups, FormKind)
				Case SaveButton2.Name
					_ghostAction = 560
					AxisHelper.ShowFillDialog3(StringTable.ReadString(78172), MosaicPlot.BarS.FillGroups, FormKind)
				Case Button132.Name
					' NumLines is raised first, so the array grows by one slot at index NumLines.
					' The new line copies its style from the previous last line and spans the
					' Axis(2) reference range in X and the Axis(0) reference range in Y.
					MosaicPlot.NumLines += 1
					ReDim Preserve MosaicPlot.Line(MosaicPlot.NumLines)
					With MosaicPlot.Line(MosaicPlot.NumLines)
						.Active = 1
						.X12 = MosaicPlot.Axis(2).Ref.Minimum
						.X22 = MosaicPlot.Axis(2).Ref.Maximum
						.Y12 = MosaicPlot.Axis(0).Ref.Minimum
						.Y22 = MosaicPlot.Axis(0).Ref.Maximum
						.Line = CType(MosaicPlot.Line(MosaicPlot.NumLines - 1).Line.Clone(), LegendStructures.LineGroupsStructure)
					End With
					' ValueLabels2 holds the labels for positions 0 through NumLines, followed by
					' the NumExtraLines extra-line labels. The old labels are cloned first because
					' the ReDim below has no Preserve and discards them.
					oldCount = MosaicPlot.Legend.NumVLab
					ReDim oldLabels(oldCount)
					For copyIndex = 0 To MosaicPlot.Legend.NumVLab
						oldLabels(copyIndex) = CType(MosaicPlot.Legend.ValueLabels2(copyIndex).Clone(), LegendStructures.LegendGroupType)
					Next
					' Example: with NumLines now 3 and NumExtraLines 1, NumVLab becomes 4. Old
					' labels 0 to 2 are copied to 0 to 2, slot 3 is set up fresh, and the extra
					' label moves from old slot 3 to slot 4.
					MosaicPlot.Legend.NumVLab = MosaicPlot.NumLines + MosaicPlot.NumExtraLines
					ReDim MosaicPlot.Legend.ValueLabels2(MosaicPlot.Legend.NumVLab)
					lineCount = 0
					For lineIndex = 0 To MosaicPlot.NumLines
						If lineIndex < MosaicPlot.NumLines Then
							MosaicPlot.Legend.ValueLabels2(lineIndex) = CType(oldLabels(lineIndex).Clone(), LegendStructures.LegendGroupType)
						Else
							' Only the new line's slot is filled by ConfigureLegendGroup, with
							' kind 3 and the new count, rather than copied.
							PlotRenderer3.ConfigureLegendGroup(3, MosaicPlot.NumLines, MosaicPlot.Legend.ValueLabels2(lineIndex))
						End If
						lineCount = lineCount + 1
					Next lineIndex
					For extraIndex = 1 To MosaicPlot.NumExtraLines
						' Each extra label moves up one slot, to make room for the inserted line
						' label.
						MosaicPlot.Legend.ValueLabels2(extraIndex + MosaicPlot.NumLines) = CType(oldLabels(extraIndex + MosaicPlot.NumLines - 1).Clone(), LegendStructures.LegendGroupType)
					Next extraIndex
					' NumLines - 1 follows the same convention as the selection lookups, where
					' list position plus 1 gives the array position, so it refers to the newly
					' added line.
					LoadLineItems(MosaicPlot.NumLines - 1)
					LoadLegendItems(MosaicPlot.NumLines - 1)
				Case Button54.Name
					' A selection of -1 becomes 0 and is rejected by removeLine >= 1. NumLines > 1
					' keeps at least one line. The Line and ValueLabels2 arrays lose the same
					' position, so they stay aligned.
					removeLine = CheckedListBox3.SelectedIndex + 1
					If MosaicPlot.NumLines > 1 And removeLine >= 1 Then
						PlotFormFactory.RemoveArrayItem(MosaicPlot.NumLines, removeLine, MosaicPlot.Line)
						PlotFormFactory.RemoveArrayItem(MosaicPlot.Legend.NumVLab, removeLine, MosaicPlot.Legend.ValueLabels2)
						LoadLineItems(MosaicPlot.NumLines - 1)
						LoadLegendItems(MosaicPlot.NumLines - 1)
					End If
				Case Button22.Name
					' The new comment is cloned from the previous last comment. Its shifts,
					' rotation and location are then cleared only for its current LayType, and it
					' is numbered by the new count; going from 2 to 3 comments gives the prefix
					' string followed by 3.
					MosaicPlot.Labs.NumComments += 1
					ReDim Preserve MosaicPlot.Labs.Comments(MosaicPlot.Labs.NumComments)
					MosaicPlot.Labs.Comments(MosaicPlot.Labs.NumComments) = CType(MosaicPlot.Labs.Comments(MosaicPlot.Labs.NumComments - 1).Clone(), LegendStructures.TextLineStructure)
					With MosaicPlot.Labs.Comments(MosaicPlot.Labs.NumComments)
						.Active = 1
						.ShiftV(.LayType) = 0
						.ShiftH(.LayType) = 0
						.Rotation(.LayType) = 0
						.LocationV(.LayType) = ""
						.LocationH(.LayType) = ""
						.Text = StringTable.ReadString(54920) & MosaicPlot.Labs.NumComments.ToString()
					End With
					LoadCommentItems(MosaicPlot.Labs.NumComments - 1)
				Case Button7.Name
					' Same guards as line removal: there must be a selection and more than one
					' comment. The list is reloaded at removeComment - 1, the 0-based row that was
					' removed.
					removeComment = CheckedListBox5.SelectedIndex + 1
					If MosaicPlot.Labs.NumComments > 1 And removeComment >= 1 Then
						PlotFormFactory.RemoveArrayItem(MosaicPlot.Labs.NumComments, removeComment, MosaicPlot.Labs.Comments)
						LoadCommentItems(removeComment - 1)
					End If
				Case Button332.Name
					' Captured before any change so the group list can be reloaded at the user's
					' selection.
					symbolIndex = CheckedListBox4.SelectedIndex + 1
					' NumGroups and NumRefs both rise by one. Group and Value are resized by
					' NumGroups and Ref by NumRefs, each keeping existing entries. The new group
					' copies the previous last group, and the new reference starts active with
					' empty locations.
					MosaicPlot.ExtraSymbols.NumGroups += 1
					MosaicPlot.ExtraSymbols.NumRefs = MosaicPlot.ExtraSymbols.NumRefs + 1
					ReDim Preserve MosaicPlot.ExtraSymbols.Group(MosaicPlot.ExtraSymbols.NumGroups)
					ReDim Preserve MosaicPlot.ExtraSymbols.Value(MosaicPlot.ExtraSymbols.NumGroups)
					ReDim Preserve MosaicPlot.ExtraSymbols.Ref(MosaicPlot.ExtraSymbols.NumRefs)
					MosaicPlot.ExtraSymbols.Group(MosaicPlot.ExtraSymbols.NumGroups) = CType(MosaicPlot.ExtraSymbols.Group(MosaicPlot.ExtraSymbols.NumGroups - 1).Clone(), LegendStructures.SymbolStructure)
					With MosaicPlot.ExtraSymbols.Ref(MosaicPlot.ExtraSymbols.NumRefs)
						.Active = 1
						.LocationX = ""
						.LocationY = ""
					End With
					' The legend symbol labels are kept at NumRefs entries. Only the new last
					' label is set up by ConfigureLegendGroup, with kind 4.
					MosaicPlot.Legend.NumSLab = MosaicPlot.ExtraSymbols.NumRefs
					ReDim Preserve MosaicPlot.Legend.SymbolLabels(MosaicPlot.ExtraSymbols.NumRefs)
					PlotRenderer3.ConfigureLegendGroup(4, MosaicPlot.ExtraSymbols.NumRefs, MosaicPlot.Legend.SymbolLabels(MosaicPlot.ExtraSymbols.NumRefs))
					LoadSymbolGroups(symbolIndex)
					LoadExtraSymbolItems(MosaicPlot.ExtraSymbols.NumRefs)
				Case Button6.Name
					removeSymbol = CheckedListBox4.SelectedIndex + 1
					groupCount = MosaicPlot.ExtraSymbols.NumGroups
					' nextSymbol is clamped to groupCount - 1 so that the reload still points
					' inside the shortened list. For example, removing position 4 of 4 reselects
					' 3.
					nextSymbol = removeSymbol
					If nextSymbol > (groupCount - 1) Then nextSymbol = groupCount - 1
					If groupCount > 1 And removeSymbol >= 1 Then
						' NumSLab is copied from NumRefs before removal, so SymbolLabels is
						' shortened with the same count as Ref.
						MosaicPlot.Legend.NumSLab = MosaicPlot.ExtraSymbols.NumRefs
						Call PlotFormFactory.RemoveArrayItem(MosaicPlot.ExtraSymbols.NumGroups, removeSymbol, MosaicPlot.ExtraSymbols.Group)
						Call PlotFormFactory.RemoveArrayItem(MosaicPlot.ExtraSymbols.NumRefs, removeSymbol, MosaicPlot.ExtraSymbols.Ref)
						Call PlotFormFactory.RemoveArrayItem(groupCount, removeSymbol, MosaicPlot.ExtraSymbols.Value)
						Call PlotFormFactory.RemoveArrayItem(MosaicPlot.Legend.NumSLab, removeSymbol, MosaicPlot.Legend.SymbolLabels)
						LoadSymbolGroups(nextSymbol)
						LoadExtraSymbolItems(nextSymbol)
					End If
				Case UndoButton.Name
					' A result of 0 means no selection and 1 means the top row. In both cases
					' there is nothing above to swap with, so the redraw is skipped.
					moveUpIndex = CheckedListBox2.SelectedIndex + 1
					Select Case moveUpIndex
						Case 0, 1
							ForRefresh = False
						Case Else
							' Moving up swaps the selected GroupOrder slot with the one above. The
							' reload index moveUpIndex - 2 is the 0-based row the item now
							' occupies. For example, selecting the third row swaps slots 3 and 2
							' and reloads at 1.
							Call SpecialFunctions.SwapValues(MosaicPlot.Legend.GroupOrder(moveUpIndex), MosaicPlot.Legend.GroupOrder(moveUpIndex - 1))
							LoadGroupItems(moveUpIndex - 2)
					End Select
				Case BrowseButton.Name
					' NumSyms is the upper bound here: at that position, or with no selection,
					' nothing moves and the redraw is skipped.
					symbolCount = MosaicPlot.NumSyms
					moveDownIndex = CheckedListBox2.SelectedIndex + 1
					If moveDownIndex = 0 Or moveDownIndex = symbolCount Then
						ForRefresh = False
					Else
						' Moving down swaps the slot with the next one. moveDownIndex then equals
						' the item's new 0-based row; for example, selecting the second row swaps
						' slots 2 and 3 and reloads at 2.
						Call SpecialFunctions.SwapValues(MosaicPlot.Legend.GroupOrder(moveDownIndex), MosaicPlot.Legend.GroupOrder(moveDownIndex + 1))
						LoadGroupItems(moveDownIndex)
					End If
				Case ApplyButton.Name
					' The first argument (0 to 3) selects the shift mode. Legend EntryOrder is
					' shifted with ListBox1 in modes 0 and 1, and MosaicPlot.Order with ListBox2
					' in modes 0 to 3.
					PlotRenderer3.ShiftSelectedItems(0, MosaicPlot.Legend.NumEntryOrder, MosaicPlot.Legend.EntryOrder, ListBox1, ForRefresh)
				Case CloseButton.Name
					PlotRenderer3.ShiftSelectedItems(1, MosaicPlot.Legend.NumEntryOrder, MosaicPlot.Legend.EntryOrder, ListBox1, ForRefresh)
				Case ButtonNC4.Name
					PlotRenderer3.ShiftSelectedItems(0, MosaicPlot.NumOrder, MosaicPlot.Order, ListBox2, ForRefresh)
				Case ButtonNC3.Name
					PlotRenderer3.ShiftSelectedItems(1, MosaicPlot.NumOrder, MosaicPlot.Order, ListBox2, ForRefresh)
				Case ButtonNC2.Name
					PlotRenderer3.ShiftSelectedItems(2, MosaicPlot.NumOrder, MosaicPlot.Order, ListBox2, ForRefresh)
				Case ButtonNC1.Name
					PlotRenderer3.ShiftSelectedItems(3, MosaicPlot.NumOrder, MosaicPlot.Order, ListBox2, ForRefresh)
			End Select
			' Runs after every branch, including those that only opened a dialog, unless
			' ForRefresh was cleared above.
			If ForRefresh Then
				Call RequestPlot()
			End If
		End If
	End Sub
End Class
End Namespace
