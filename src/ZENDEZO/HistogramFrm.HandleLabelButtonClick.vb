' Handles clicks from the histogram form's label, format, tick-mark, axis, border, line, comment
' and ordering buttons, choosing a branch from the clicked control's Name. Editor branches store a
' code in _ghostAction and hand the matching part of _histogram to a Reporting helper together
' with a caption read from ResourceStrings. Structural branches add or remove plot lines and
' comments, keeping the legend value labels in step with the lines, or they reorder legend groups
' and order lists. After the branch runs, a background redraw starts unless the local flag was
' cleared. Clicks made before _initialized is set are ignored.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public Class HistogramFrm
	Inherits System.Windows.Forms.Form
	Private Sub HandleLabelButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		
		' Starts True, so every branch ends in a redraw by default. The two group-reorder branches
		' clear it when the selected group cannot move, and the ShiftSelectedItems calls receive
		' it as an argument. Whatever it holds at the end decides whether StartBackgroundRedraw
		' runs.
		Dim Dynamic_Renamed As Boolean = True
		
		' While _initialized is False, clicks change nothing and trigger no redraw.
		If Not _initialized Then Exit Sub
		
		' Each single-letter index holds the legend slot looked up for one branch. l and WhichR
		' are 1-based list positions formed as SelectedIndex + 1, so 0 means nothing is selected.
		Dim i, j, m, n, o, r, x, y As Integer
		Dim l, WhichR, NumSymb As Integer
		' The cast assumes every wired sender is a Button; any other control type makes CType
		' throw InvalidCastException before any branch runs.
		Dim ButtonName As String = CType(eventSender, Button).Name
		
		' Each Case compares control names as strings, and only the first matching Case runs.
		Select Case ButtonName
			Case NcButton9.Name
				' _ghostAction records which editor was opened. Text-line editors use 101 to 118,
				' text-button editors 1 to 40, tick marks 201 to 208, axes 217 to 220, formats 230
				' to 233, and borders and comments 314 to 321.
				_ghostAction = 101 : Reporting.AxisHelper.EditTextLine(2, 0, Reporting.ResourceStrings.ReadString(47473), _histogram.Labs.Title1(2), _formTypeCode)
			Case Button3.Name
				_ghostAction = 102 : Reporting.AxisHelper.EditTextLine(2, 0, Reporting.ResourceStrings.ReadString(47510), _histogram.Labs.Title2(2), _formTypeCode)
			Case Button5.Name
				_ghostAction = 103 : Reporting.AxisHelper.EditTextLine(3, 0, Reporting.ResourceStrings.ReadString(47547), _histogram.Labs.Title1(3), _formTypeCode)
			Case Button14.Name
				_ghostAction = 104 : Reporting.AxisHelper.EditTextLine(3, 0, Reporting.ResourceStrings.ReadString(47590), _histogram.Labs.Title2(3), _formTypeCode)
				
			Case NcButton5.Name
				_ghostAction = 105 : Reporting.AxisHelper.EditTextLine(0, 1, Reporting.ResourceStrings.ReadString(47633), _histogram.Labs.Title1(0), _formTypeCode)
			Case NcButton7.Name
				_ghostAction = 106 : Reporting.AxisHelper.EditTextLine(0, 1, Reporting.ResourceStrings.ReadString(47672), _histogram.Labs.Title2(0), _formTypeCode)
			Case NcButton3.Name
				_ghostAction = 107 : Reporting.AxisHelper.EditTextLine(1, 1, Reporting.ResourceStrings.ReadString(47711), _histogram.Labs.Title1(1), _formTypeCode)
			Case NcButton1.Name
				_ghostAction = 108 : Reporting.AxisHelper.EditTextLine(1, 1, Reporting.ResourceStrings.ReadString(47752), _histogram.Labs.Title2(1), _formTypeCode)
				
			Case Button26.Name
				_ghostAction = 109 : Reporting.AxisHelper.EditTextLine(0, 2, Reporting.ResourceStrings.ReadString(47793), _histogram.Axis(0).Label, _formTypeCode)
			Case Button21.Name
				_ghostAction = 110 : Reporting.AxisHelper.EditTextLine(1, 2, Reporting.ResourceStrings.ReadString(47838), _histogram.Axis(1).Label, _formTypeCode)
				
			Case Button3.Name
				_ghostAction = 111 : Reporting.AxisHelper.EditTextLine(2, 0, Reporting.ResourceStrings.ReadString(47885), _histogram.Axis(2).Label, _formTypeCode)
			Case Button1.Name
				_ghostAction = 112 : Reporting.AxisHelper.EditTextLine(3, 0, Reporting.ResourceStrings.ReadString(47928), _histogram.Axis(3).Label, _formTypeCode)
				
			Case Button10.Name
				_ghostAction = 113 : Reporting.AxisHelper.EditTextLine(0, 13, Reporting.ResourceStrings.ReadString(47977), _histogram.Axis(0).Ref.Label, _formTypeCode)
			Case Button13.Name
				_ghostAction = 114 : Reporting.AxisHelper.EditTextLine(1, 13, Reporting.ResourceStrings.ReadString(48032), _histogram.Axis(1).Ref.Label, _formTypeCode)
			Case Button11.Name
				_ghostAction = 115 : Reporting.AxisHelper.EditTextLine(2, 3, Reporting.ResourceStrings.ReadString(48089), _histogram.Axis(2).Ref.Label, _formTypeCode)
			Case Button142.Name
				_ghostAction = 116 : Reporting.AxisHelper.EditTextLine(3, 3, Reporting.ResourceStrings.ReadString(48142), _histogram.Axis(3).Ref.Label, _formTypeCode)
				
			Case ButtonNc40.Name
				_ghostAction = 117 : Reporting.AxisHelper.EditTextLine(2, 3, Reporting.ResourceStrings.ReadString(48201), _histogram.Legend.Label, _formTypeCode)
			Case ButtonNc45.Name
				_ghostAction = 118 : Reporting.AxisHelper.EditTextLine(2, 3, Reporting.ResourceStrings.ReadString(48244), _histogram.Legend.Label2, _formTypeCode)
				
			Case NcButton10.Name
				_ghostAction = 1
				Reporting.AxisHelper.EditTextFormat(NcButton10, _histogram.Labs.Title1(2), Reporting.ResourceStrings.ReadString(48287), _formTypeCode)
				
			Case GetButton4.Name
				_ghostAction = 2
				Reporting.AxisHelper.EditTextFormat(GetButton4, _histogram.Labs.Title2(2), Reporting.ResourceStrings.ReadString(48354), _formTypeCode)
				
			Case GetButton62.Name
				_ghostAction = 3
				Reporting.AxisHelper.EditTextFormat(GetButton62, _histogram.Labs.Title1(3), Reporting.ResourceStrings.ReadString(48421), _formTypeCode)
				
			Case GetButton2.Name
				_ghostAction = 4
				Reporting.AxisHelper.EditTextFormat(GetButton2, _histogram.Labs.Title2(3), Reporting.ResourceStrings.ReadString(48494), _formTypeCode)
				
			Case NcButton6.Name
				_ghostAction = 5
				Reporting.AxisHelper.EditTextFormat(NcButton6, _histogram.Labs.Title1(0), Reporting.ResourceStrings.ReadString(48567), _formTypeCode)
				
			Case NcButton8.Name
				_ghostAction = 6
				Reporting.AxisHelper.EditTextFormat(NcButton8, _histogram.Labs.Title2(0), Reporting.ResourceStrings.ReadString(48636), _formTypeCode)
				
			Case NcButton4.Name
				_ghostAction = 7
				Reporting.AxisHelper.EditTextFormat(NcButton4, _histogram.Labs.Title1(1), Reporting.ResourceStrings.ReadString(48705), _formTypeCode)
				
			Case NcButton2.Name
				_ghostAction = 8
				Reporting.AxisHelper.EditTextFormat(NcButton2, _histogram.Labs.Title2(1), Reporting.ResourceStrings.ReadString(48776), _formTypeCode)
				
			Case GetButtonNc42.Name
				_ghostAction = 9
				Reporting.AxisHelper.EditTextFormat(GetButtonNc42, _histogram.Legend.Label, Reporting.ResourceStrings.ReadString(48847), _formTypeCode)
				
			Case GetButtonNc47.Name
				_ghostAction = 34
				Reporting.AxisHelper.EditTextFormat(GetButtonNc47, _histogram.Legend.Label2, Reporting.ResourceStrings.ReadString(48910), _formTypeCode)
				
			Case Button11.Name
				_ghostAction = 10
				Reporting.AxisHelper.EditTextFormat(Button11, _histogram.Axis(0).Ref.Label, Reporting.ResourceStrings.ReadString(48973), _formTypeCode)
				
			Case Button14.Name
				_ghostAction = 11
				Reporting.AxisHelper.EditTextFormat(Button14, _histogram.Axis(1).Ref.Label, Reporting.ResourceStrings.ReadString(49048), _formTypeCode)
				
			Case GetButton12.Name
				_ghostAction = 12
				Reporting.AxisHelper.EditTextFormat(GetButton12, _histogram.Axis(2).Ref.Label, Reporting.ResourceStrings.ReadString(49125), _formTypeCode)
				
			Case GetButton15.Name
				_ghostAction = 13
				Reporting.AxisHelper.EditTextFormat(GetButton15, _histogram.Axis(3).Ref.Label, Reporting.ResourceStrings.ReadString(49198), _formTypeCode)
				
			Case GetButton28.Name
				_ghostAction = 14
				Reporting.AxisHelper.EditTextFormat(GetButton28, _histogram.Axis(0).Label, Reporting.ResourceStrings.ReadString(49277), _formTypeCode)
				
			Case GetButton232.Name
				_ghostAction = 15
				Reporting.AxisHelper.EditTextFormat(GetButton232, _histogram.Axis(1).Label, Reporting.ResourceStrings.ReadString(49352), _formTypeCode)
				
			Case Button4.Name
				_ghostAction = 16
				Reporting.AxisHelper.EditTextFormat(Button4, _histogram.Axis(2).Label, Reporting.ResourceStrings.ReadString(49429), _formTypeCode)
				
			Case Button2.Name
				_ghostAction = 17
				Reporting.AxisHelper.EditTextFormat(Button2, _histogram.Axis(3).Label, Reporting.ResourceStrings.ReadString(49502), _formTypeCode)
				
			' Entry 0 of TextLabels is edited directly by this button and ButtonControl28. Other
			' entries are reached through the list selection in the branches below.
			Case GetButtonControl30.Name
				_ghostAction = 22
				Reporting.AxisHelper.EditTextFormat(GetButtonControl30, _histogram.Legend.TextLabels(0).TxT, Reporting.ResourceStrings.ReadString(206251), _formTypeCode)
				
			Case GetButton6.Name
				_ghostAction = 23
				' _tLabIndexes maps the 1-based list position to a TextLabels slot. With no
				' selection SelectedIndex is -1, so the lookup reads element 0 of the map.
				' Selecting the second row gives SelectedIndex 1 and reads _tLabIndexes(2). The
				' caption places _stringArray4 for the same slot between two resource strings.
				i = _tLabIndexes(GetCheckedListBox1.SelectedIndex + 1)
				Reporting.AxisHelper.EditTextFormat(GetButton6, _histogram.Legend.TextLabels(i).TxT, Reporting.ResourceStrings.ReadString(206346) & _stringArray4(i) & Reporting.ResourceStrings.ReadString(49844), _formTypeCode)
				
			Case ButtonControl28.Name
				_ghostAction = 24
				Reporting.AxisHelper.EditTextLine(2, 3, Reporting.ResourceStrings.ReadString(206389), _histogram.Legend.TextLabels(0).TxT, _formTypeCode)
				
			Case Button52.Name
				_ghostAction = 25
				j = _tLabIndexes(GetCheckedListBox1.SelectedIndex + 1)
				Reporting.AxisHelper.EditTextLine(2, 3, Reporting.ResourceStrings.ReadString(206346) & _stringArray4(j) & Reporting.ResourceStrings.ReadString(49903), _histogram.Legend.TextLabels(j).TxT, _formTypeCode)
				
			Case GetButtonNC2.Name
				_ghostAction = 26
				Reporting.AxisHelper.EditTextFormat(GetButtonNC2, _histogram.Legend.ValueLabels2(0).TxT, Reporting.ResourceStrings.ReadString(49932), _formTypeCode)
				
			Case GetButtonControl78.Name
				_ghostAction = 27
				' _vLabIndexes plays the same role for ValueLabels2, driven by
				' GetCheckedListBoxControl40. Here the caption shows the slot number itself, so a
				' row mapped to slot 4 shows "4" between the two resource strings.
				m = _vLabIndexes(GetCheckedListBoxControl40.SelectedIndex + 1)
				Reporting.AxisHelper.EditTextFormat(GetButtonControl78, _histogram.Legend.ValueLabels2(m).TxT, Reporting.ResourceStrings.ReadString(50023) & m.ToString & Reporting.ResourceStrings.ReadString(49767), _formTypeCode)
				
			Case ButtonNC1.Name
				_ghostAction = 28
				Reporting.AxisHelper.EditTextLine(2, 3, Reporting.ResourceStrings.ReadString(50060), _histogram.Legend.ValueLabels2(0).TxT, _formTypeCode)
				
			Case ButtonControl74.Name
				_ghostAction = 29
				n = _vLabIndexes(GetCheckedListBoxControl40.SelectedIndex + 1)
				Reporting.AxisHelper.EditTextLine(2, 3, Reporting.ResourceStrings.ReadString(50023) & n.ToString & Reporting.ResourceStrings.ReadString(49740), _histogram.Legend.ValueLabels2(n).TxT, _formTypeCode)
				
			' These four branches edit the Title of a selected text or value label rather than its
			' TxT. Codes 37 and 39 open the format editor, and codes 38 and 40 open the text-line
			' editor.
			Case GetButton42.Name
				_ghostAction = 37
				o = _tLabIndexes(GetCheckedListBox1.SelectedIndex + 1)
				Reporting.AxisHelper.EditTextFormat(GetButton42, _histogram.Legend.TextLabels(o).Title, Reporting.ResourceStrings.ReadString(50430), _formTypeCode)
				
			Case Button32.Name
				_ghostAction = 38
				r = _tLabIndexes(GetCheckedListBox1.SelectedIndex + 1)
				Reporting.AxisHelper.EditTextLine(2, 3, Reporting.ResourceStrings.ReadString(206454) & r.ToString & Reporting.ResourceStrings.ReadString(50403), _histogram.Legend.TextLabels(r).Title, _formTypeCode)
				
			Case GetButtonControl48.Name
				_ghostAction = 39
				x = _vLabIndexes(GetCheckedListBoxControl40.SelectedIndex + 1)
				Reporting.AxisHelper.EditTextFormat(GetButtonControl48, _histogram.Legend.ValueLabels2(x).Title, Reporting.ResourceStrings.ReadString(50526), _formTypeCode)
				
			Case ButtonControl46.Name
				_ghostAction = 40
				y = _vLabIndexes(GetCheckedListBoxControl40.SelectedIndex + 1)
				Reporting.AxisHelper.EditTextLine(2, 3, Reporting.ResourceStrings.ReadString(50619) & y.ToString & Reporting.ResourceStrings.ReadString(50403), _histogram.Legend.ValueLabels2(y).Title, _formTypeCode)
				
			Case GetButton01.Name
				_ghostAction = 201
				' Each tick editor receives the axis Line together with its major or minor tick
				' settings. The sixth argument is 0 for axes 0 and 1 and 1 for axes 2 and 3.
				Reporting.AxisHelper.EditTickmarks(0, GetButton01, _histogram.Axis(0).Line, _histogram.Axis(0).TickMajor, Reporting.ResourceStrings.ReadString(50646), 0, _formTypeCode)
				
			Case Button8.Name
				_ghostAction = 202
				Reporting.AxisHelper.EditTickmarks(0, Button8, _histogram.Axis(0).Line, _histogram.Axis(0).TickMinor, Reporting.ResourceStrings.ReadString(50695), 0, _formTypeCode)
				
			Case Button12.Name
				_ghostAction = 203
				Reporting.AxisHelper.EditTickmarks(0, Button12, _histogram.Axis(1).Line, _histogram.Axis(1).TickMajor, Reporting.ResourceStrings.ReadString(50744), 0, _formTypeCode)
				
			Case Button6.Name
				_ghostAction = 204
				Reporting.AxisHelper.EditTickmarks(0, Button6, _histogram.Axis(1).Line, _histogram.Axis(1).TickMinor, Reporting.ResourceStrings.ReadString(50795), 0, _formTypeCode)
				
			Case GetButton13.Name
				_ghostAction = 205
				Reporting.AxisHelper.EditTickmarks(0, GetButton13, _histogram.Axis(2).Line, _histogram.Axis(2).TickMajor, Reporting.ResourceStrings.ReadString(50846), 1, _formTypeCode)
				
			Case GetButton9.Name
				_ghostAction = 206
				Reporting.AxisHelper.EditTickmarks(0, GetButton9, _histogram.Axis(2).Line, _histogram.Axis(2).TickMinor, Reporting.ResourceStrings.ReadString(50893), 1, _formTypeCode)
				
			Case GetButton16.Name
				_ghostAction = 207
				Reporting.AxisHelper.EditTickmarks(0, GetButton16, _histogram.Axis(3).Line, _histogram.Axis(3).TickMajor, Reporting.ResourceStrings.ReadString(50940), 1, _formTypeCode)
				
			Case GetButton8.Name
				_ghostAction = 208
				Reporting.AxisHelper.EditTickmarks(0, GetButton8, _histogram.Axis(3).Line, _histogram.Axis(3).TickMinor, Reporting.ResourceStrings.ReadString(50993), 1, _formTypeCode)
				
			' Both buttons open one editor for axes 2 and 3 together, passing the _hasAxis23 flags
			' and the histogram parameters alongside.
			Case GetButton10.Name, GetButton7.Name
				_ghostAction = 217
				Reporting.HistogramAxis.ShowAxisEditor(_histogram.Axis(2), _histogram.Axis(3), _histogram.HistoParameters, _hasAxis23Major, _hasAxis23Minor, Reporting.ResourceStrings.ReadString(51398), _formTypeCode)
				
			' Both buttons share one grid editor for axes 0 and 1, with the last argument False.
			Case Button9.Name, Button7.Name
				_ghostAction = 218
				Reporting.AxisHelper.EditAxisGrids(_histogram.Axis(0), _histogram.Axis(1), _hasAxis01Major, _hasAxis01Minor, Reporting.ResourceStrings.ReadString(51463), _formTypeCode, False)
				
			Case Button5.Name
				_ghostAction = 219
				Reporting.PlotFormFactory.ShowAxisExtendDialog(_histogram.Meta, Reporting.ResourceStrings.ReadString(51528), _formTypeCode)
				
			Case Button38.Name
				_ghostAction = 220
				Reporting.PlotFormFactory.ShowAxisExtendDialog(_histogram.Meta, Reporting.ResourceStrings.ReadString(51528), _formTypeCode)
				
			' Each of the four format buttons edits the Ref.Format of one axis, in axis order 0 to
			' 3.
			Case LeftRefLabFormat.Name
				_ghostAction = 230
				Reporting.AxisHelper.EditNumberFormat(Reporting.ResourceStrings.ReadString(51553), _histogram.Axis(0).Ref.Format, _formTypeCode)
				
			Case RightRefLabFormat.Name
				_ghostAction = 231
				Reporting.AxisHelper.EditNumberFormat(Reporting.ResourceStrings.ReadString(51586), _histogram.Axis(1).Ref.Format, _formTypeCode)
				
			Case TopRefLabFormat.Name
				_ghostAction = 232
				Reporting.AxisHelper.EditNumberFormat(Reporting.ResourceStrings.ReadString(51621), _histogram.Axis(2).Ref.Format, _formTypeCode)
				
			Case BottomRefLabFormat.Name
				_ghostAction = 233
				Reporting.AxisHelper.EditNumberFormat(Reporting.ResourceStrings.ReadString(51652), _histogram.Axis(3).Ref.Format, _formTypeCode)
				
			Case GetButton22.Name
				_ghostAction = 314
				' WhoOpenedMe is reset to 0 on the structure before it is handed to the editor.
				' The dot-plot branch below does the same.
				_histogram.BorderBoxHort.WhoOpenedMe = 0
				Reporting.PlotRenderer3.EditBorderBoxPlot(Reporting.ResourceStrings.ReadString(51720), GetButton22, _histogram.BorderBoxHort, _formTypeCode)
				
			Case GetButton20.Name
				_ghostAction = 316
				_histogram.BorderDotHort.WhoOpenedMe = 0
				Reporting.PlotRenderer3.EditBorderDotPlot(Reporting.ResourceStrings.ReadString(51782), GetButton20, _histogram.BorderDotHort, _formTypeCode)
				
			Case GetButton06.Name
				_ghostAction = 321
				' The selected row maps straight to Comments(SelectedIndex + 1), so row 0 edits
				' comment 1. With no selection the index is 0, which edits Comments(0).
				Reporting.AxisHelper.EditTextFormat(GetButton06, _histogram.Labs.Comments(GetCheckedListBox2.SelectedIndex + 1), Reporting.ResourceStrings.ReadString(206505), _formTypeCode)
				
			Case ButtonNC4.Name
				' The count grows first, so ReDim Preserve makes room for a new last slot while
				' keeping the existing lines.
				_histogram.NumLines = _histogram.NumLines + 1
				ReDim Preserve _histogram.Line(_histogram.NumLines)
				With _histogram.Line(_histogram.NumLines)
					' The new line is active and by default runs from the minimum to the maximum
					' of the reference ranges, X from axis 2 and Y from axis 0, stored as strings.
					' Its style is taken from a Clone of the previous last line.
					.Active = 1
					.X12 = CStr(_histogram.Axis(2).Ref.Minimum)
					.X22 = CStr(_histogram.Axis(2).Ref.Maximum)
					.Y12 = CStr(_histogram.Axis(0).Ref.Minimum)
					.Y22 = CStr(_histogram.Axis(0).Ref.Maximum)
					.Line = CType(_histogram.Line(_histogram.NumLines - 1).Line.Clone(), Reporting.LegendStructures.LineGroupsStructure)
				End With
				
				' The ReDim without Preserve further down discards the legend entries, so they are
				' cloned into VLabsTemp first.
				Dim VLabsTemp(_histogram.Legend.NumVLab) As Reporting.LegendStructures.LegendGroupType
				Dim ScreenRows As Integer
				For CountJ As Integer = 0 To _histogram.Legend.NumVLab
					VLabsTemp(CountJ) = CType(_histogram.Legend.ValueLabels2(CountJ).Clone(), Reporting.LegendStructures.LegendGroupType)
				Next CountJ
				
				' Value labels hold slot 0, then one slot per line at the line's own index, then
				' the extra-line slots, so the new upper bound is NumLines + NumExtraLines.
				' Growing from 2 to 3 lines with 2 extra lines moves NumVLab from 4 to 5.
				_histogram.Legend.NumVLab = _histogram.NumLines + _histogram.NumExtraLines
				ReDim _histogram.Legend.ValueLabels2(_histogram.Legend.NumVLab)
				
				ScreenRows = 0
				' Slots 0 to NumLines - 1 are copied back unchanged. Slot NumLines, which matches
				' the new line's index, is freshly configured. Continuing the example, slots 0 to
				' 2 come back and slot 3 is configured.
				For CountJ As Integer = 0 To _histogram.NumLines
					If CountJ < _histogram.NumLines Then
						_histogram.Legend.ValueLabels2(CountJ) = CType(VLabsTemp(CountJ).Clone(), Reporting.LegendStructures.LegendGroupType)
					Else
						Reporting.PlotRenderer3.ConfigureLegendGroup(3, _histogram.NumLines, _histogram.Legend.ValueLabels2(CountJ))
					End If
					
					ScreenRows = ScreenRows + 1
				Next
				
				' Extra-line slots shift up by one to make room for the new line's slot. With 2
				' extra lines, old slots 3 and 4 land in slots 4 and 5.
				For CountJ As Integer = 1 To _histogram.NumExtraLines
					_histogram.Legend.ValueLabels2(CountJ + _histogram.NumLines) = CType(VLabsTemp(CountJ + _histogram.NumLines - 1).Clone(), Reporting.LegendStructures.LegendGroupType)
				Next CountJ
				
				
				' NumLines - 1 is the zero-based list row of the new line, because list rows map
				' to lines as SelectedIndex + 1.
				PopulateLineList(_histogram.NumLines - 1)
				PopulateLegendList2(_histogram.NumLines - 1)
				
			Case ButtonNC3.Name
				' Removal needs a selected row and at least two lines, so the last remaining line
				' cannot be deleted.
				l = GetCheckedListBox12.SelectedIndex + 1
				If _histogram.NumLines > 1 And l >= 1 Then
					' The same index is removed from both the lines and the value labels, so each
					' line stays paired with the legend slot of equal index.
					Reporting.PlotFormFactory.RemoveArrayItem(_histogram.NumLines, l, _histogram.Line)
					Reporting.PlotFormFactory.RemoveArrayItem(_histogram.Legend.NumVLab, l, _histogram.Legend.ValueLabels2)
					PopulateLineList(_histogram.NumLines - 1)
					PopulateLegendList2(_histogram.NumLines - 1)
				End If
				
			Case ButtonNC6.Name
				' A new comment copies the previous last comment. Its shifts, rotation and
				' locations are then reset only for its current LayType, so the other layout
				' entries keep the copied values.
				_histogram.Labs.NumComments = _histogram.Labs.NumComments + 1
				ReDim Preserve _histogram.Labs.Comments(_histogram.Labs.NumComments)
				_histogram.Labs.Comments(_histogram.Labs.NumComments) = CType(_histogram.Labs.Comments(_histogram.Labs.NumComments - 1).Clone(), Reporting.LegendStructures.TextLineStructure)
				With _histogram.Labs.Comments(_histogram.Labs.NumComments)
					.Active = 1
					.ShiftV(.LayType) = 0
					.ShiftH(.LayType) = 0
					.Rotation(.LayType) = 0
					.LocationV(.LayType) = ""
					.LocationH(.LayType) = ""
					' The default text is a resource string followed by the new count, so adding a
					' third comment gives text ending in "3".
					.Text = Reporting.ResourceStrings.ReadString(54920) & _histogram.Labs.NumComments.ToString
					
					' NumComments - 1 is the zero-based list row of the comment just added.
					PopulateCommentList(_histogram.Labs.NumComments - 1)
					
				End With
				
			Case ButtonNC5.Name
				WhichR = GetCheckedListBox2.SelectedIndex + 1
				' As with lines, at least two comments must exist and a row must be selected.
				' After removal the list is refilled with WhichR - 1, the row that was selected.
				If _histogram.Labs.NumComments > 1 And WhichR >= 1 Then
					Reporting.PlotFormFactory.RemoveArrayItem(_histogram.Labs.NumComments, WhichR, _histogram.Labs.Comments)
					PopulateCommentList(WhichR - 1)
				End If
				
			Case Button302.Name
				WhichR = GetCheckedListBox55.SelectedIndex + 1
				' Moving a group up does nothing for 0 (no selection) or 1 (first row), and no
				' redraw runs. Otherwise GroupOrder(WhichR) swaps with the entry above it. For
				' example, SelectedIndex 2 gives WhichR 3, swaps entries 3 and 2, and passes 1,
				' the zero-based row where the moved group now sits.
				Select Case WhichR
					Case 0, 1
						Dynamic_Renamed = False
					Case Else
						Reporting.SpecialFunctions.Swap(_histogram.Legend.GroupOrder(WhichR), _histogram.Legend.GroupOrder(WhichR - 1)) 'swap
						ReservedIndexHandler(WhichR - 2)
				End Select
				
			Case Button29.Name
				NumSymb = _histogram.NumSyms
				WhichR = GetCheckedListBox55.SelectedIndex + 1
				
				' Moving a group down stops when nothing is selected or when the selected group is
				' the last one, NumSyms. For example, SelectedIndex 1 gives WhichR 2, swaps
				' entries 2 and 3, and passes 2, the moved group's new zero-based row.
				Select Case WhichR
					Case 0, NumSymb
						Dynamic_Renamed = False
					Case Else
						Reporting.SpecialFunctions.Swap(_histogram.Legend.GroupOrder(WhichR), _histogram.Legend.GroupOrder(WhichR + 1)) 'swap
						ReservedIndexHandler(WhichR)
				End Select
				
			Case Button262.Name
				' The first argument tells the paired buttons apart: 0 and 1 here, and 2 and 3 for
				' the order list further down. Each call also passes the item count, the order
				' array, the list box showing it, and the redraw flag.
				Reporting.PlotRenderer3.ShiftSelectedItems(0, 1, _histogram.BorderOrderHort, GetListBox27, Dynamic_Renamed)
			Case Button242.Name
				Reporting.PlotRenderer3.ShiftSelectedItems(1, 1, _histogram.BorderOrderHort, GetListBox27, Dynamic_Renamed)
				
			Case Button24.Name
				Reporting.PlotRenderer3.ShiftSelectedItems(0, _histogram.Legend.NumEntryOrder, _histogram.Legend.EntryOrder, GetListBox, Dynamic_Renamed)
			Case Button1.Name
				Reporting.PlotRenderer3.ShiftSelectedItems(1, _histogram.Legend.NumEntryOrder, _histogram.Legend.EntryOrder, GetListBox, Dynamic_Renamed)
				
			Case Button23.Name
				Reporting.PlotRenderer3.ShiftSelectedItems(0, _histogram.NumOrder, _histogram.Order, GetListBox24, Dynamic_Renamed)
			Case Button222.Name
				Reporting.PlotRenderer3.ShiftSelectedItems(1, _histogram.NumOrder, _histogram.Order, GetListBox24, Dynamic_Renamed)
				
			Case Button19.Name
				Reporting.PlotRenderer3.ShiftSelectedItems(2, _histogram.NumOrder, _histogram.Order, GetListBox24, Dynamic_Renamed)
			Case Button18.Name
				Reporting.PlotRenderer3.ShiftSelectedItems(3, _histogram.NumOrder, _histogram.Order, GetListBox24, Dynamic_Renamed)
				
			Case Button30.Name
				' This only flags the groups as changed. _ghostAction is left as it was, and the
				' redraw still runs.
				_exGroupsChanged = 1
			Case Else
				' An unmatched button clears _ghostAction but still triggers a redraw.
				_ghostAction = 0
		End Select
		
		' The flag set at the top, possibly cleared above, decides this. Editor branches,
		' additions and removals all reach this point with it still True.
		If Dynamic_Renamed Then StartBackgroundRedraw()
		
	End Sub
End Class
End Namespace
