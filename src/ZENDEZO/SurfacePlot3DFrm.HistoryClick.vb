' Dispatches clicks from many buttons on the surface-plot form by comparing the sender's Name
' against each button's Name. Editor cases store a code in _ghostAction and then pass part of
' SurfacePlot (a title, axis or reference label, legend label, tick mark, grid or number format)
' to an AxisHelper dialog. Add and remove cases resize the line, comment and symbol-group arrays
' in SurfacePlot and its legend together, then refill the matching list controls. Reorder cases
' hand the paint order to PlotRenderer3. Every click that passes the _eventsEnabled gate ends with
' RefreshPlot once _initialized is set.
Imports Reporting
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public Class SurfacePlot3DFrm
   Inherits Form

#Region " General Event Handlers"

   ''' <summary>
   ''' Shared click handler for every button listed below. The sender is cast to Button to read its
   ''' Name, so wiring any other kind of control to this handler throws InvalidCastException on the
   ''' cast.
   ''' </summary>
   Private Sub HistoryClick(ByVal d As Object, ByVal e As System.EventArgs)
      ' When _eventsEnabled is False the click is dropped completely, including the redraw at the
      ' end.
      If Not _eventsEnabled Then Return
      ' These locals are declared once because all cases share the method's scope; each one is
      ' only assigned and read inside its own case.
      Dim vTextIndex, vLayoutIndex, sTextIndex, sLayoutIndex, vTitleIndex, vTitleLayoutIndex, sTitleIndex, sTitleLayoutIndex, legendCount, oldNumVLab As Integer
      Dim savedVLab() As LegendGroupType
      Dim vIdx, lineIdx, extraIdx, lineSel, commentSel, groupSel, removeSel, numGroups, nextSel As Integer
      ' Select Case tests the cases in order and takes the first match, so two buttons with the
      ' same Name would both run the earlier case.
      Dim ObName As String = CType(d, Button).Name
      Select Case ObName
         ' Each editor case sets its own _ghostAction before opening the editor: 101-120 for
         ' layout editors, 1-60 for text lines, 201-234 for tick marks and number formats, and 321
         ' for comments.
         Case Button4.Name
            _ghostAction = 101
            ' The four title-layout cases pass Title1 or Title2 at index 3 or 2, with target Rank0
            ' and 0 as the second argument.
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank0, 0, StringTable.ReadString(47473), SurfacePlot.Labs.Title1(3), FormType)
         Case Button6.Name
            _ghostAction = 102
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank0, 0, StringTable.ReadString(47510), SurfacePlot.Labs.Title2(3), FormType)
         Case Button5.Name
            _ghostAction = 103
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank0, 0, StringTable.ReadString(47547), SurfacePlot.Labs.Title1(2), FormType)
         Case Button3.Name
            _ghostAction = 104
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank0, 0, StringTable.ReadString(47590), SurfacePlot.Labs.Title2(2), FormType)

         Case Button2.Name
            _ghostAction = 109
            ' The axis-label layout cases pair buttons with axes in the order 0, 1, 3, 2, 4. Axes
            ' 0 and 1 use Rank2 with 2, axes 3 and 2 use Rank1 with 0, and axis 4 uses Rank3 with
            ' 0.
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank2, 2, StringTable.ReadString(344544), SurfacePlot.Axis(0).Label, FormType)
         Case Button122.Name
            _ghostAction = 110
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank2, 2, StringTable.ReadString(344595), SurfacePlot.Axis(1).Label, FormType)
         Case Button1.Name
            _ghostAction = 111
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank1, 0, StringTable.ReadString(344644), SurfacePlot.Axis(3).Label, FormType)
         Case Button103.Name
            _ghostAction = 112
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank1, 0, StringTable.ReadString(344693), SurfacePlot.Axis(2).Label, FormType)
         Case Axis4LabelButton.Name
            _ghostAction = 119
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank3, 0, StringTable.ReadString(344744), SurfacePlot.Axis(4).Label, FormType)

         Case Button7.Name
            _ghostAction = 113
            ' Reference-label layout cases edit Axis(n).Ref.Label, not Axis(n).Label. Axes 0 and 1
            ' pass Rank5 with 13, axes 3 and 2 pass Rank4 with 3, and axis 4 passes Rank6 with 3.
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank5, 13, StringTable.ReadString(344795), SurfacePlot.Axis(0).Ref.Label, FormType)
         Case Button142.Name
            _ghostAction = 114
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank5, 13, StringTable.ReadString(344866), SurfacePlot.Axis(1).Ref.Label, FormType)
         Case Button16.Name
            _ghostAction = 115
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank4, 3, StringTable.ReadString(344935), SurfacePlot.Axis(3).Ref.Label, FormType)
         Case Button8.Name
            _ghostAction = 116
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank4, 3, StringTable.ReadString(345004), SurfacePlot.Axis(2).Ref.Label, FormType)
         Case Axis4RefLabelButton.Name
            _ghostAction = 120
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank6, 3, StringTable.ReadString(345075), SurfacePlot.Axis(4).Ref.Label, FormType)

         Case Button9.Name
            _ghostAction = 117
            ' Both legend labels open the same layout editor with Rank7 and 3. They differ only in
            ' the caption and in Label versus Label2.
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank7, 3, StringTable.ReadString(48201), SurfacePlot.Legend.Label, FormType)
         Case Button34.Name
            _ghostAction = 118
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank7, 3, StringTable.ReadString(48244), SurfacePlot.Legend.Label2, FormType)

         Case Button03.Name
            _ghostAction = 1
            ' Text-format editors receive the clicked button itself as well as the text structure
            ' and caption, unlike the layout editors above.
            AxisHelper.EditTextFormat(Button03, SurfacePlot.Labs.Title1(3), StringTable.ReadString(48287), FormType)
         Case Button05.Name
            _ghostAction = 2
            AxisHelper.EditTextFormat(Button05, SurfacePlot.Labs.Title2(3), StringTable.ReadString(48354), FormType)
         Case Button062.Name
            _ghostAction = 3
            AxisHelper.EditTextFormat(Button062, SurfacePlot.Labs.Title1(2), StringTable.ReadString(48421), FormType)
         Case Button04.Name
            _ghostAction = 4
            AxisHelper.EditTextFormat(Button04, SurfacePlot.Labs.Title2(2), StringTable.ReadString(48494), FormType)

         Case Button02.Name
            _ghostAction = 9
            AxisHelper.EditTextFormat(Button02, SurfacePlot.Legend.Label, StringTable.ReadString(48847), FormType)

         Case Button36.Name
            _ghostAction = 34
            AxisHelper.EditTextFormat(Button36, SurfacePlot.Legend.Label2, StringTable.ReadString(48910), FormType)

         Case Button132.Name
            _ghostAction = 10
            ' Reference-label text formats follow the same axis order as the layout cases: 0, 1,
            ' 3, 2, then 4.
            AxisHelper.EditTextFormat(Button132, SurfacePlot.Axis(0).Ref.Label, StringTable.ReadString(345146), FormType)
         Case Button15.Name
            _ghostAction = 11
            AxisHelper.EditTextFormat(Button15, SurfacePlot.Axis(1).Ref.Label, StringTable.ReadString(345237), FormType)
         Case Button17.Name
            _ghostAction = 12
            AxisHelper.EditTextFormat(Button17, SurfacePlot.Axis(3).Ref.Label, StringTable.ReadString(345326), FormType)
         Case Button14.Name
            _ghostAction = 13
            AxisHelper.EditTextFormat(Button14, SurfacePlot.Axis(2).Ref.Label, StringTable.ReadString(345415), FormType)
         Case Axis4RefTextButton.Name
            _ghostAction = 60
            AxisHelper.EditTextFormat(Axis4RefTextButton, SurfacePlot.Axis(4).Ref.Label, StringTable.ReadString(345506), FormType)
         Case Button072.Name
            _ghostAction = 14
            AxisHelper.EditTextFormat(Button072, SurfacePlot.Axis(0).Label, StringTable.ReadString(345597), FormType)
         Case Button13.Name
            _ghostAction = 15
            AxisHelper.EditTextFormat(Button13, SurfacePlot.Axis(1).Label, StringTable.ReadString(345678), FormType)
         Case Button08.Name
            _ghostAction = 16
            AxisHelper.EditTextFormat(Button08, SurfacePlot.Axis(3).Label, StringTable.ReadString(345757), FormType)
         Case Button11.Name
            _ghostAction = 17
            AxisHelper.EditTextFormat(Button11, SurfacePlot.Axis(2).Label, StringTable.ReadString(345836), FormType)
         Case Axis4TextButton.Name
            _ghostAction = 18
            AxisHelper.EditTextFormat(Axis4TextButton, SurfacePlot.Axis(4).Label, StringTable.ReadString(345917), FormType)

         Case Button013.Name
            _ghostAction = 19
            ' Index 0 of GroupLabels, ValueLabels2 and SymbolLabels is edited directly here,
            ' without going through a list selection or an index map.
            AxisHelper.EditTextFormat(Button013, SurfacePlot.Legend.GroupLabels(0).TxT, StringTable.ReadString(49581), FormType)
         Case ButtonControl14.Name
            _ghostAction = 26
            AxisHelper.EditTextFormat(ButtonControl14, SurfacePlot.Legend.ValueLabels2(0).TxT, StringTable.ReadString(49932), FormType)
         Case ButtonControl31.Name
            _ghostAction = 27
            ' The list row is converted to a one-based position and translated through
            ' _vLabIndexMap. For example, selecting the third row (SelectedIndex 2) reads
            ' _vLabIndexMap(3), and that value picks the ValueLabels2 entry. With no row selected,
            ' SelectedIndex is -1 and the map is read at 0.
            vTextIndex = _vLabIndexMap(CheckedListBox45.SelectedIndex + 1)
            ' The caption is built from two string-table pieces with the mapped index between
            ' them, so the dialog title shows which entry is being edited.
            AxisHelper.EditTextFormat(ButtonControl31, SurfacePlot.Legend.ValueLabels2(vTextIndex).TxT, StringTable.ReadString(50023) & vTextIndex.ToString() & StringTable.ReadString(49767), FormType)
         Case ButtonControl13.Name
            _ghostAction = 28
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank3, 3, StringTable.ReadString(50060), SurfacePlot.Legend.ValueLabels2(0).TxT, FormType)
         Case ButtonControl29.Name
            _ghostAction = 29
            vLayoutIndex = _vLabIndexMap(CheckedListBox45.SelectedIndex + 1)
            ' The target is passed as the raw value 3 converted to LabelTarget, rather than as a
            ' named member.
            AxisHelper.EditLayout3D(CType(3, ChartBuilder.LabelTarget), 3, StringTable.ReadString(50023) & vLayoutIndex.ToString() & StringTable.ReadString(49740), SurfacePlot.Legend.ValueLabels2(vLayoutIndex).TxT, FormType)

         Case ButtonControl20.Name
            _ghostAction = 30
            AxisHelper.EditTextFormat(ButtonControl20, SurfacePlot.Legend.SymbolLabels(0).TxT, StringTable.ReadString(50121), FormType)
         Case ButtonControl52.Name
            _ghostAction = 31
            ' Symbol-label cases mirror the value-label cases, using CheckedListBox44 and
            ' _sLabIndexMap in place of CheckedListBox45 and _vLabIndexMap.
            sTextIndex = _sLabIndexMap(CheckedListBox44.SelectedIndex + 1)
            AxisHelper.EditTextFormat(ButtonControl52, SurfacePlot.Legend.SymbolLabels(sTextIndex).TxT, StringTable.ReadString(50216) & sTextIndex.ToString() & StringTable.ReadString(49767), FormType)
         Case ButtonControl19.Name
            _ghostAction = 32
            AxisHelper.EditLayout3D(ChartBuilder.LabelTarget.Rank3, 3, StringTable.ReadString(50257), SurfacePlot.Legend.SymbolLabels(0).TxT, FormType)
         Case ButtonControl50.Name
            _ghostAction = 33
            sLayoutIndex = _sLabIndexMap(CheckedListBox44.SelectedIndex + 1)
            AxisHelper.EditLayout3D(CType(3, ChartBuilder.LabelTarget), 3, StringTable.ReadString(50216) & sLayoutIndex.ToString() & StringTable.ReadString(49740), SurfacePlot.Legend.SymbolLabels(sLayoutIndex).TxT, FormType)

         Case Button51.Name
            _ghostAction = 39
            vTitleIndex = _vLabIndexMap(CheckedListBox45.SelectedIndex + 1)
            ' Title cases edit the Title part of the mapped legend entry instead of its TxT part.
            AxisHelper.EditTextFormat(Button51, SurfacePlot.Legend.ValueLabels2(vTitleIndex).Title, StringTable.ReadString(50526), FormType)
         Case Button50.Name
            _ghostAction = 40
            vTitleLayoutIndex = _vLabIndexMap(CheckedListBox45.SelectedIndex + 1)
            AxisHelper.EditLayout3D(CType(3, ChartBuilder.LabelTarget), 3, StringTable.ReadString(50619) & vTitleLayoutIndex.ToString() & StringTable.ReadString(50403), SurfacePlot.Legend.ValueLabels2(vTitleLayoutIndex).Title, FormType)

         Case ButtonB.Name
            _ghostAction = 41
            ' Symbol-label titles are looked up through _sLabIndexMap, the same way as the symbol
            ' text cases.
            sTitleIndex = _sLabIndexMap(CheckedListBox44.SelectedIndex + 1)
            AxisHelper.EditTextFormat(Button51, SurfacePlot.Legend.SymbolLabels(sTitleIndex).Title, StringTable.ReadString(50526), FormType)
         Case ButtonA.Name
            _ghostAction = 42
            sTitleLayoutIndex = _sLabIndexMap(CheckedListBox44.SelectedIndex + 1)
            AxisHelper.EditLayout3D(CType(3, ChartBuilder.LabelTarget), 3, StringTable.ReadString(50216) & sTitleLayoutIndex.ToString() & StringTable.ReadString(50403), SurfacePlot.Legend.SymbolLabels(sTitleLayoutIndex).Title, FormType)

         Case Button112.Name
            _ghostAction = 201
            ' Tick-mark editors receive the axis's Line together with either TickMajor or
            ' TickMinor. The integer before FormType is 0 for axes 0 and 1 and 1 for axes 3, 2 and
            ' 4.
            AxisHelper.EditTickmarks(0, Button112, SurfacePlot.Axis(0).Line, SurfacePlot.Axis(0).TickMajor, StringTable.ReadString(345998), 0, FormType)
         Case Button12.Name
            _ghostAction = 202
            AxisHelper.EditTickmarks(0, Button12, SurfacePlot.Axis(0).Line, SurfacePlot.Axis(0).TickMinor, StringTable.ReadString(346055), 0, FormType)
         Case Button19.Name
            _ghostAction = 203
            AxisHelper.EditTickmarks(0, Button19, SurfacePlot.Axis(1).Line, SurfacePlot.Axis(1).TickMajor, StringTable.ReadString(346112), 0, FormType)
         Case Button18.Name
            _ghostAction = 204
            AxisHelper.EditTickmarks(0, Button18, SurfacePlot.Axis(1).Line, SurfacePlot.Axis(1).TickMinor, StringTable.ReadString(346167), 0, FormType)

         Case Button10.Name
            _ghostAction = 205
            AxisHelper.EditTickmarks(0, Button10, SurfacePlot.Axis(3).Line, SurfacePlot.Axis(3).TickMajor, StringTable.ReadString(346222), 1, FormType)
         Case Button09.Name
            _ghostAction = 206
            AxisHelper.EditTickmarks(0, Button09, SurfacePlot.Axis(3).Line, SurfacePlot.Axis(3).TickMinor, StringTable.ReadString(346277), 1, FormType)
         Case Button21.Name
            _ghostAction = 207
            AxisHelper.EditTickmarks(0, Button21, SurfacePlot.Axis(2).Line, SurfacePlot.Axis(2).TickMajor, StringTable.ReadString(346332), 1, FormType)
         Case Button20.Name
            _ghostAction = 208
            AxisHelper.EditTickmarks(0, Button20, SurfacePlot.Axis(2).Line, SurfacePlot.Axis(2).TickMinor, StringTable.ReadString(346389), 1, FormType)

         Case Axis4MajorTickButton.Name
            _ghostAction = 225
            AxisHelper.EditTickmarks(0, Axis4MajorTickButton, SurfacePlot.Axis(4).Line, SurfacePlot.Axis(4).TickMajor, StringTable.ReadString(346446), 1, FormType)
         Case Axis4MinorTickButton.Name
            _ghostAction = 226
            AxisHelper.EditTickmarks(0, Axis4MinorTickButton, SurfacePlot.Axis(4).Line, SurfacePlot.Axis(4).TickMinor, StringTable.ReadString(346503), 1, FormType)

         ' Two buttons share each of these cases and open the same editor with the same
         ' _ghostAction. Axis 4 is passed as both axes of its pair.
         Case ButtonC.Name, ButtonG.Name
            _ghostAction = 217
            ' The grid editor takes a pair of axes with the form's own major and minor tick fields
            ' for that pair. Axes 3 and 2 go with the 23 fields, and axes 0 and 1 with the 01
            ' fields.
            AxisHelper.EditAxisGrids(SurfacePlot.Axis(3), SurfacePlot.Axis(2), _majorTicksAxis23, _minorTicksAxis23, StringTable.ReadString(51398), FormType, False)
         Case ButtonD.Name, Button014.Name
            _ghostAction = 218
            AxisHelper.EditAxisGrids(SurfacePlot.Axis(0), SurfacePlot.Axis(1), _majorTicksAxis01, _minorTicksAxis01, StringTable.ReadString(51463), FormType, False)
         Case Axis4TickmarksButton.Name, Axis4TickmarksButton2.Name
            _ghostAction = 221
            AxisHelper.EditAxisGrids(SurfacePlot.Axis(4), SurfacePlot.Axis(4), _majorTicksAxis4, _minorTicksAxis4, StringTable.ReadString(347038), FormType, False)

         Case CalculateButton.Name
            _ghostAction = 230
            ' These five buttons each open the number-format editor for one axis reference's
            ' Format, in axis order 0, 1, 3, 2, 4.
            AxisHelper.EditNumberFormat(StringTable.ReadString(347103), SurfacePlot.Axis(0).Ref.Format, FormType)
         Case ClearButton.Name
            _ghostAction = 231
            AxisHelper.EditNumberFormat(StringTable.ReadString(347152), SurfacePlot.Axis(1).Ref.Format, FormType)
         Case PlotButton.Name
            _ghostAction = 232
            AxisHelper.EditNumberFormat(StringTable.ReadString(347199), SurfacePlot.Axis(3).Ref.Format, FormType)
         Case SaveButton.Name
            _ghostAction = 233
            AxisHelper.EditNumberFormat(StringTable.ReadString(347246), SurfacePlot.Axis(2).Ref.Format, FormType)
         Case Axis4FormatButton.Name
            _ghostAction = 234
            AxisHelper.EditNumberFormat(StringTable.ReadString(347295), SurfacePlot.Axis(4).Ref.Format, FormType)

         Case ButtonSlot3.Name
            _ghostAction = 321
            ' The comment row is turned into a one-based Comments index: row 0 edits Comments(1).
            ' No bound check is made, so a missing selection reaches Comments(0).
            AxisHelper.EditTextFormat(ButtonSlot3, SurfacePlot.Labs.Comments(CheckedListBox48.SelectedIndex + 1), StringTable.ReadString(51897), FormType)

         Case ButtonSlot1.Name
            ' NumLines is incremented first, and the array is then resized so its upper bound
            ' equals the new count. For example, NumLines 2 becomes 3, and Line(3) is added with
            ' its Preserve keeping Line(0) to Line(2).
            SurfacePlot.NumLines += 1
            ReDim Preserve SurfacePlot.Line(SurfacePlot.NumLines)
            With SurfacePlot.Line(SurfacePlot.NumLines)
               .Active = 1
               ' The new line spans the full reference range, from minimum to maximum of axis 3
               ' for X and of axis 0 for Y, stored as strings.
               .X12 = CStr(SurfacePlot.Axis(3).Ref.Minimum)
               .X22 = CStr(SurfacePlot.Axis(3).Ref.Maximum)
               .Y12 = CStr(SurfacePlot.Axis(0).Ref.Minimum)
               .Y22 = CStr(SurfacePlot.Axis(0).Ref.Maximum)
               ' The style comes from a Clone of the line just before the new one, so at least one
               ' earlier line entry must exist.
               .Line = CType(SurfacePlot.Line(SurfacePlot.NumLines - 1).Line.Clone(), LineGroupsStructure)
            End With
            ' Every legend value label from 0 to the old NumVLab is cloned into savedVLab before
            ' the array is resized. The ReDim below has no Preserve and clears all entries.
            oldNumVLab = SurfacePlot.Legend.NumVLab
            ReDim savedVLab(oldNumVLab)
            For vIdx = 0 To SurfacePlot.Legend.NumVLab
               savedVLab(vIdx) = CType(SurfacePlot.Legend.ValueLabels2(vIdx).Clone(), LegendGroupType)
            Next
            ' The new label count covers the regular lines plus the extra lines, which sit after
            ' them in ValueLabels2.
            SurfacePlot.Legend.NumVLab = SurfacePlot.NumLines + SurfacePlot.NumExtraLines
            ReDim SurfacePlot.Legend.ValueLabels2(SurfacePlot.Legend.NumVLab)
            legendCount = 0
            ' Slots below NumLines are restored from the snapshot at the same index. Slot NumLines
            ' is the new line and gets a fresh group from ConfigureLegendGroup with kind 3.
            For lineIdx = 0 To SurfacePlot.NumLines
               If lineIdx < SurfacePlot.NumLines Then
                  SurfacePlot.Legend.ValueLabels2(lineIdx) = CType(savedVLab(lineIdx).Clone(), LegendGroupType)
               Else
                  PlotRenderer3.ConfigureLegendGroup(3, SurfacePlot.NumLines, SurfacePlot.Legend.ValueLabels2(lineIdx))
               End If
               legendCount += 1
            Next
            ' Extra-line labels move up one slot to make room for the new line. With NumLines now
            ' 3 and two extra lines, saved entries 3 and 4 go to slots 4 and 5, and slot 3 holds
            ' the new line.
            For extraIdx = 1 To SurfacePlot.NumExtraLines
               SurfacePlot.Legend.ValueLabels2(extraIdx + SurfacePlot.NumLines) = CType(savedVLab(extraIdx + SurfacePlot.NumLines - 1).Clone(), LegendGroupType)
            Next
            ' NumLines - 1 is the zero-based list row for the new line, matching the SelectedIndex
            ' + 1 convention used elsewhere in this handler.
            PopulateLineList(SurfacePlot.NumLines - 1)
            PopulateLegendList(SurfacePlot.NumLines - 1)

         Case Button023.Name
            ' A line is removed only when more than one exists and a row is selected; with no
            ' selection, lineSel is 0 and fails the check. The same index is removed from Line and
            ' from ValueLabels2 so the two stay aligned.
            lineSel = CheckedListBox46.SelectedIndex + 1
            If SurfacePlot.NumLines > 1 And lineSel >= 1 Then
               PlotFormFactory.RemoveArrayItem(SurfacePlot.NumLines, lineSel, SurfacePlot.Line)
               PlotFormFactory.RemoveArrayItem(SurfacePlot.Legend.NumVLab, lineSel, SurfacePlot.Legend.ValueLabels2)
               PopulateLineList(SurfacePlot.NumLines - 1)
               PopulateLegendList(SurfacePlot.NumLines - 1)
            End If

         Case ButtonSlot2.Name
            ' The new comment copies the last comment's formatting through Clone, so Comments must
            ' already hold an entry at the old count.
            SurfacePlot.Labs.NumComments += 1
            ReDim Preserve SurfacePlot.Labs.Comments(SurfacePlot.Labs.NumComments)
            SurfacePlot.Labs.Comments(SurfacePlot.Labs.NumComments) = CType(SurfacePlot.Labs.Comments(SurfacePlot.Labs.NumComments - 1).Clone(), TextLineStructure)
            With SurfacePlot.Labs.Comments(SurfacePlot.Labs.NumComments)
               ' Shift, rotation and location are arrays indexed by LayType, so only the current
               ' layout type's entries are reset. Values for other layout types stay as copied
               ' from the previous comment.
               .Active = 1 : .ShiftV(.LayType) = 0 : .ShiftH(.LayType) = 0 : .Rotation(.LayType) = 0
               .LocationV(.LayType) = "" : .LocationH(.LayType) = ""
               ' The text ends with the new count. For example, growing from 1 to 2 comments gives
               ' a text ending in "2".
               .Text = StringTable.ReadString(54920) & SurfacePlot.Labs.NumComments.ToString()
            End With
            PopulateCommentList(SurfacePlot.Labs.NumComments - 1)
         Case Button043.Name
            ' At least one comment is always kept. After a removal the list is refilled at the
            ' removed row's zero-based position.
            commentSel = CheckedListBox48.SelectedIndex + 1
            If SurfacePlot.Labs.NumComments > 1 And commentSel >= 1 Then
               PlotFormFactory.RemoveArrayItem(SurfacePlot.Labs.NumComments, commentSel, SurfacePlot.Labs.Comments)
               PopulateCommentList(commentSel - 1)
            End If
         Case ButtonSlot4.Name
            ' The selected row is read before the counts change. NumGroups and NumRefs are each
            ' incremented. Group and Value grow to NumGroups, while Ref grows to NumRefs.
            groupSel = CheckedListBox47.SelectedIndex + 1
            SurfacePlot.ExtraSymbols.NumGroups += 1
            SurfacePlot.ExtraSymbols.NumRefs += 1
            ReDim Preserve SurfacePlot.ExtraSymbols.Group(SurfacePlot.ExtraSymbols.NumGroups)
            ReDim Preserve SurfacePlot.ExtraSymbols.Value(SurfacePlot.ExtraSymbols.NumGroups)
            ReDim Preserve SurfacePlot.ExtraSymbols.Ref(SurfacePlot.ExtraSymbols.NumRefs)
            ' The new group is cloned from the previous last group. The new Value entry is left at
            ' the default that ReDim Preserve gives it.
            SurfacePlot.ExtraSymbols.Group(SurfacePlot.ExtraSymbols.NumGroups) = CType(SurfacePlot.ExtraSymbols.Group(SurfacePlot.ExtraSymbols.NumGroups - 1).Clone(), SymbolStructure)
            With SurfacePlot.ExtraSymbols.Ref(SurfacePlot.ExtraSymbols.NumRefs)
               .Active = 1 : .LocationX = "" : .LocationY = ""
            End With
            ' NumSLab is tied to NumRefs, and SymbolLabels is resized to the same bound. Only the
            ' new last label is set up, through ConfigureLegendGroup with kind 4.
            SurfacePlot.Legend.NumSLab = SurfacePlot.ExtraSymbols.NumRefs
            ReDim Preserve SurfacePlot.Legend.SymbolLabels(SurfacePlot.ExtraSymbols.NumRefs)
            PlotRenderer3.ConfigureLegendGroup(4, SurfacePlot.ExtraSymbols.NumRefs, SurfacePlot.Legend.SymbolLabels(SurfacePlot.ExtraSymbols.NumRefs))
            ' The group list is refilled at the row that was selected before the add, and the ref
            ' list at the new ref count.
            PopulateGroupList(groupSel)
            PopulateRefList(SurfacePlot.ExtraSymbols.NumRefs)

         Case Button032.Name
            ' nextSel starts at the row being removed and is clamped to numGroups - 1, the count
            ' after removal. For example, removing the last of 3 groups (removeSel 3) gives
            ' nextSel 2.
            removeSel = CheckedListBox47.SelectedIndex + 1
            numGroups = SurfacePlot.ExtraSymbols.NumGroups : nextSel = removeSel
            If nextSel > numGroups - 1 Then nextSel = numGroups - 1
            ' At least one group is always kept. NumSLab is synced to NumRefs before the removals,
            ' so the symbol-label removal works on the same count as Ref.
            If numGroups > 1 And removeSel >= 1 Then
               SurfacePlot.Legend.NumSLab = SurfacePlot.ExtraSymbols.NumRefs
               ' The same index is removed from Group, Ref, Value and SymbolLabels to keep the
               ' four arrays aligned.
               PlotFormFactory.RemoveArrayItem(SurfacePlot.ExtraSymbols.NumGroups, removeSel, SurfacePlot.ExtraSymbols.Group)
               PlotFormFactory.RemoveArrayItem(SurfacePlot.ExtraSymbols.NumRefs, removeSel, SurfacePlot.ExtraSymbols.Ref)
               ' Value is trimmed using numGroups, the count captured before any removal in this
               ' case, rather than the live NumGroups field.
               PlotFormFactory.RemoveArrayItem(numGroups, removeSel, SurfacePlot.ExtraSymbols.Value)
               PlotFormFactory.RemoveArrayItem(SurfacePlot.Legend.NumSLab, removeSel, SurfacePlot.Legend.SymbolLabels)
               PopulateGroupList(nextSel)
               PopulateRefList(nextSel)
            End If

         Case Button06.Name
            ' The four reorder buttons differ only in the first argument, 0 to 3. Each passes the
            ' paint-order array, its count, ListBox01 and _initialized to ShiftSelectedItems.
            PlotRenderer3.ShiftSelectedItems(0, SurfacePlot.NumPaintListBoxOrder, SurfacePlot.PaintListBoxOrder, ListBox01, _initialized)
         Case Button052.Name
            PlotRenderer3.ShiftSelectedItems(1, SurfacePlot.NumPaintListBoxOrder, SurfacePlot.PaintListBoxOrder, ListBox01, _initialized)
         Case Button082.Name
            PlotRenderer3.ShiftSelectedItems(2, SurfacePlot.NumPaintListBoxOrder, SurfacePlot.PaintListBoxOrder, ListBox01, _initialized)
         Case Button07.Name
            PlotRenderer3.ShiftSelectedItems(3, SurfacePlot.NumPaintListBoxOrder, SurfacePlot.PaintListBoxOrder, ListBox01, _initialized)

         Case Button092.Name
            ' This case only sets _numPointsFlag to 1. Nothing else in this handler reads the
            ' flag, so the click otherwise just reaches the redraw below.
            _numPointsFlag = 1
         Case Button042.Name
            ' PerformClick runs ExportButton's own click handling before this handler continues to
            ' the redraw.
            ExportButton.PerformClick()
         Case Button01.Name
            ' Reload, reset and default cases each pass False to their form-level routine.
            LoadLayoutIntoControls(False)
         Case Button022.Name
            ResetControls(False)
         Case Button033.Name
            ApplyDefaultControls(False)

         Case Else
            ' Unmatched senders reset _ghostAction to 0. The add, remove, reorder and reload
            ' cases above leave it unchanged.
            _ghostAction = 0
      End Select

      ' The redraw runs after every matched or unmatched case, including when an editor dialog
      ' changed nothing, but only once _initialized is True.
      If _initialized Then
         RefreshPlot(False)
      End If

   End Sub

#End Region


End Class
End Namespace
