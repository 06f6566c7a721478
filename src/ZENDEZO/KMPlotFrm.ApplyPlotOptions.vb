' ApplyPlotOptions copies the option object being edited on the form back into the plot model, and
' the numeric code in _indexB decides where it goes. The form keeps one scratch object for each
' kind of option, such as _textLineData, _fillData, _symbolData, _tickmarkData, _axisParmsX and
' _axisParmsY, _numberFormatData, _lineGroupsData and _lineAddEndsData. Before calling, the caller
' must set _indexB and fill the scratch object that matches that code. Each branch stores the
' result of Clone rather than the scratch object itself. A background redraw then starts whether
' or not any branch matched.
Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The method needs no arguments because all of its input comes from form fields: _indexB, the
    ''' scratch objects, _selectedPlotIndex, _plotCountA, the index maps, and the current selections
    ''' of several checked lists.
    ''' </summary>
    Friend Sub ApplyPlotOptions()

        ' These four locals each hold a slot number read from a GroupOrder array. They are filled
        ' only by the branches that need them.
        Dim GroupOrderIndex As Integer
        Dim TitleOrderIndex As Integer
        Dim OrderIndex As Integer
        Dim GIndex As Integer

        ' The codes fall into bands: 1–46 and 101–130 for titles, labels, legend and at-risk table
        ' text and fills; 201–235 for ticks, reference values, whole axes and number formats;
        ' 300–329 for lines and frames; 590–610 for plot lines, shades and symbols. A code with no
        ' case, such as 211 or 313, assigns nothing but still triggers the redraw.
        Select Case Me._indexB

            ' Codes 1–8 alternate between Title1 and Title2, and their slots run 2, 2, 3, 3, 0, 0,
            ' 1, 1. For example, code 5 writes Title1(0) and code 8 writes Title2(1). Codes
            ' 101–108 repeat this mapping exactly.
            Case 1
                Me.Plot.Labs.Title1(2) = Me._textLineData.Clone()

            Case 2
                Me.Plot.Labs.Title2(2) = Me._textLineData.Clone()

            Case 3
                Me.Plot.Labs.Title1(3) = Me._textLineData.Clone()

            Case 4
                Me.Plot.Labs.Title2(3) = Me._textLineData.Clone()

            Case 5
                Me.Plot.Labs.Title1(0) = Me._textLineData.Clone()

            Case 6
                Me.Plot.Labs.Title2(0) = Me._textLineData.Clone()

            Case 7
                Me.Plot.Labs.Title1(1) = Me._textLineData.Clone()

            Case 8
                Me.Plot.Labs.Title2(1) = Me._textLineData.Clone()

            Case 9
                Me.Plot.Legend.Label = Me._textLineData.Clone()

            ' Codes 10–13 write the Ref.Label of axes 0–3, and codes 14–17 write the plain Label.
            ' The 100-band swaps this order: code 109 writes Axis(0).Label, while code 113 writes
            ' Axis(0).Ref.Label.
            Case 10
                Me.Plot.Axis(0).Ref.Label = Me._textLineData.Clone()

            Case 11
                Me.Plot.Axis(1).Ref.Label = Me._textLineData.Clone()

            Case 12
                Me.Plot.Axis(2).Ref.Label = Me._textLineData.Clone()

            Case 13
                Me.Plot.Axis(3).Ref.Label = Me._textLineData.Clone()

            Case 14
                Me.Plot.Axis(0).Label = Me._textLineData.Clone()

            Case 15
                Me.Plot.Axis(1).Label = Me._textLineData.Clone()

            Case 16
                Me.Plot.Axis(2).Label = Me._textLineData.Clone()

            Case 17
                Me.Plot.Axis(3).Label = Me._textLineData.Clone()

            ' Codes 18 and 19 write the same target, slot 0, whatever is selected. Most of the
            ' paired codes below share one target in the same way.
            Case 18, 19
                Me.Plot.Legend.GroupLabels(0).TxT = Me._textLineData.Clone()

            ' SelectedIndex counts from zero and slot 0 is written by codes 18 and 19, so the +1
            ' moves the selection onto positions from 1. The position is then mapped through
            ' GroupOrder. For example, selecting the first item reads GroupOrder(1), and if that
            ' holds 3, GroupLabels(3) gets the text. A SelectedIndex of -1 would read
            ' GroupOrder(0).
            Case 20, 21
                GroupOrderIndex = Me.Plot.Legend.GroupOrder(GetCheckedList4().SelectedIndex + 1)
                Me.Plot.Legend.GroupLabels(GroupOrderIndex).TxT = Me._textLineData.Clone()

            Case 22, 24
                Me.Plot.Legend.TextLabels(0).TxT = Me._textLineData.Clone()

            ' This follows the same pattern with list 1, but the selection is mapped through
            ' _groupIndexMap rather than a GroupOrder array.
            Case 23, 25
                Me.Plot.Legend.TextLabels(Me._groupIndexMap(GetCheckedList1().SelectedIndex + 1)).TxT = Me._textLineData.Clone()

            Case 26, 28
                Me.Plot.Legend.ValueLabels2(0).TxT = Me._textLineData.Clone()

            ' Value labels map the position from list 3 through _vLabOrder before indexing
            ' ValueLabels2.
            Case 27, 29
                Me.Plot.Legend.ValueLabels2(Me._vLabOrder(GetCheckedList3().SelectedIndex + 1)).TxT = Me._textLineData.Clone()

            Case 30, 32
                Me.Plot.Legend.SymbolLabels(0).TxT = Me._textLineData.Clone()

            Case 31, 33
                ' The text of symbol labels is indexed through _intArrayB, as the titles are.
                Me.Plot.Legend.SymbolLabels(Me._intArrayB(GetCheckedList2().SelectedIndex + 1)).TxT = Me._textLineData.Clone()

            Case 34
                Me.Plot.Legend.Label2 = Me._textLineData.Clone()

            ' Codes 35 and 36 pick the group slot exactly as codes 20 and 21 do. They set the
            ' label's Title instead of its TxT.
            Case 35, 36
                TitleOrderIndex = Me.Plot.Legend.GroupOrder(GetCheckedList4().SelectedIndex + 1)
                Me.Plot.Legend.GroupLabels(TitleOrderIndex).Title = Me._textLineData.Clone()

            Case 37, 38
                Me.Plot.Legend.TextLabels(Me._groupIndexMap(GetCheckedList1().SelectedIndex + 1)).Title = Me._textLineData.Clone()

            Case 39, 40
                Me.Plot.Legend.ValueLabels2(Me._vLabOrder(GetCheckedList3().SelectedIndex + 1)).Title = Me._textLineData.Clone()

            Case 41, 42
                Me.Plot.Legend.SymbolLabels(Me._intArrayB(GetCheckedList2().SelectedIndex + 1)).Title = Me._textLineData.Clone()

            ' Codes 43–45 take _fillData, so that object, not _textLineData, must be filled before
            ' the call.
            Case 43
                Me.Plot.Legend.Fill = Me._fillData.Clone()

            Case 44
                Me.Plot.PD.BackgroundFill = Me._fillData.Clone()

            Case 45
                Me.Plot.PD.InteriorFill = Me._fillData.Clone()

            ' Code 46 indexes ExtraSymbols.Group with _plotCountA, so that field must already hold
            ' a valid slot when this runs.
            Case 46
                Me.Plot.ExtraSymbols.Group(Me._plotCountA) = Me._symbolData.Clone()

            Case 101
                Me.Plot.Labs.Title1(2) = Me._textLineData.Clone()

            Case 102
                Me.Plot.Labs.Title2(2) = Me._textLineData.Clone()

            Case 103
                Me.Plot.Labs.Title1(3) = Me._textLineData.Clone()

            Case 104
                Me.Plot.Labs.Title2(3) = Me._textLineData.Clone()

            Case 105
                Me.Plot.Labs.Title1(0) = Me._textLineData.Clone()

            Case 106
                Me.Plot.Labs.Title2(0) = Me._textLineData.Clone()

            Case 107
                Me.Plot.Labs.Title1(1) = Me._textLineData.Clone()

            Case 108
                Me.Plot.Labs.Title2(1) = Me._textLineData.Clone()

            Case 109
                Me.Plot.Axis(0).Label = Me._textLineData.Clone()

            Case 110
                Me.Plot.Axis(1).Label = Me._textLineData.Clone()

            Case 111
                Me.Plot.Axis(2).Label = Me._textLineData.Clone()

            Case 112
                Me.Plot.Axis(3).Label = Me._textLineData.Clone()

            Case 113
                Me.Plot.Axis(0).Ref.Label = Me._textLineData.Clone()

            Case 114
                Me.Plot.Axis(1).Ref.Label = Me._textLineData.Clone()

            Case 115
                Me.Plot.Axis(2).Ref.Label = Me._textLineData.Clone()

            Case 116
                Me.Plot.Axis(3).Ref.Label = Me._textLineData.Clone()

            Case 117
                Me.Plot.Legend.Label = Me._textLineData.Clone()

            Case 118
                Me.Plot.Legend.Label2 = Me._textLineData.Clone()

            ' Codes 119 and 121 both write Table.Label, and codes 120 and 122 both write
            ' Table.Label2.
            Case 119
                Me.Plot.AtRiskTable.Table.Label = Me._textLineData.Clone()

            Case 120
                Me.Plot.AtRiskTable.Table.Label2 = Me._textLineData.Clone()

            Case 121
                Me.Plot.AtRiskTable.Table.Label = Me._textLineData.Clone()

            Case 122
                Me.Plot.AtRiskTable.Table.Label2 = Me._textLineData.Clone()

            Case 123
                Me.Plot.AtRiskTable.Table.Fill = Me._fillData.Clone()

            Case 124, 125
                Me.Plot.AtRiskTable.Table.GroupLabels(0).TxT = Me._textLineData.Clone()

            ' The at-risk table uses its own GroupOrder and the list from GetCheckedListBoxSlot07,
            ' not the legend's GroupOrder and list 4.
            Case 126, 127
                OrderIndex = Me.Plot.AtRiskTable.Table.GroupOrder(GetCheckedListBoxSlot07().SelectedIndex + 1)
                Me.Plot.AtRiskTable.Table.GroupLabels(OrderIndex).TxT = Me._textLineData.Clone()

            Case 128
                Me.Plot.AtRiskTable.GValues(0).TxT = Me._textLineData.Clone()

            ' Code 129 indexes GValues through the table's GroupOrder too, so the value text lands
            ' in the same slot as the matching group label from codes 126 and 127.
            Case 129
                GIndex = Me.Plot.AtRiskTable.Table.GroupOrder(GetCheckedListBoxSlot07().SelectedIndex + 1)
                Me.Plot.AtRiskTable.GValues(GIndex).TxT = Me._textLineData.Clone()

            ' Code 130 copies only the Ref part of _axisParmsY; the rest of that scratch axis is
            ' ignored here.
            Case 130
                Me.Plot.AtRiskTable.Ref = Me._axisParmsY.Ref.Clone()

            ' In codes 201–208, odd codes set TickMajor and even codes set TickMinor, and the axis
            ' is (code − 201) \ 2. For example, 206 gives (5 \ 2) = 2, so it writes
            ' Axis(2).TickMinor.
            Case 201
                Me.Plot.Axis(0).TickMajor = Me._tickmarkData.Clone()

            Case 202
                Me.Plot.Axis(0).TickMinor = Me._tickmarkData.Clone()

            Case 203
                Me.Plot.Axis(1).TickMajor = Me._tickmarkData.Clone()

            Case 204
                Me.Plot.Axis(1).TickMinor = Me._tickmarkData.Clone()

            Case 205
                Me.Plot.Axis(2).TickMajor = Me._tickmarkData.Clone()

            Case 206
                Me.Plot.Axis(2).TickMinor = Me._tickmarkData.Clone()

            Case 207
                Me.Plot.Axis(3).TickMajor = Me._tickmarkData.Clone()

            Case 208
                Me.Plot.Axis(3).TickMinor = Me._tickmarkData.Clone()

            ' Codes 209 and 210 read CheckedListBox31 directly and add 1 to the selection, because
            ' slot 0 of RefVals is written separately by codes 213 and 215.
            Case 209
                Me.Plot.YRefValsLabs.RefVals(CheckedListBox31.SelectedIndex + 1).RefValTxt = Me._textLineData.Clone()

            Case 210
                Me.Plot.YRefValsLabs.RefVals(CheckedListBox31.SelectedIndex + 1).RefValTxt = Me._textLineData.Clone()

            Case 212
                Me.Plot.CensorTick = Me._tickmarkData.Clone()

            ' Codes 213 and 215 write slot 0 of the Y reference values, and codes 214 and 216
            ' write slot 0 of the X reference values.
            Case 213
                Me.Plot.YRefValsLabs.RefVals(0).RefValTxt = Me._textLineData.Clone()

            Case 214
                Me.Plot.XRefValsLabs.RefVals(0).RefValTxt = Me._textLineData.Clone()

            Case 215
                Me.Plot.YRefValsLabs.RefVals(0).RefValTxt = Me._textLineData.Clone()

            Case 216
                Me.Plot.XRefValsLabs.RefVals(0).RefValTxt = Me._textLineData.Clone()

            ' Codes 217 and 218 replace whole axis objects, so anything earlier codes stored in
            ' those axes is overwritten by what the two scratch axes hold. Code 217 replaces axes
            ' 2 and 3, and code 218 replaces axes 0 and 1.
            Case 217
                Me.Plot.Axis(2) = Me._axisParmsX.Clone()
                Me.Plot.Axis(3) = Me._axisParmsY.Clone()

            Case 218
                Me.Plot.Axis(0) = Me._axisParmsX.Clone()
                Me.Plot.Axis(1) = Me._axisParmsY.Clone()

            Case 219, 220
                Me.Plot.Meta = Me._metaData.Clone()

            ' Codes 221 and 222 mirror codes 209 and 210 for X reference values, using
            ' CheckedListBox40.
            Case 221
                Me.Plot.XRefValsLabs.RefVals(CheckedListBox40.SelectedIndex + 1).RefValTxt = Me._textLineData.Clone()

            Case 222
                Me.Plot.XRefValsLabs.RefVals(CheckedListBox40.SelectedIndex + 1).RefValTxt = Me._textLineData.Clone()

            ' Codes 230–233 set Ref.Format on axes 0–3, and codes 234 and 235 set the format of
            ' the X and Y reference value labels.
            Case 230
                Me.Plot.Axis(0).Ref.Format = Me._numberFormatData.Clone()

            Case 231
                Me.Plot.Axis(1).Ref.Format = Me._numberFormatData.Clone()

            Case 232
                Me.Plot.Axis(2).Ref.Format = Me._numberFormatData.Clone()

            Case 233
                Me.Plot.Axis(3).Ref.Format = Me._numberFormatData.Clone()

            Case 234
                Me.Plot.XRefValsLabs.Format = Me._numberFormatData.Clone()

            Case 235
                Me.Plot.YRefValsLabs.Format = Me._numberFormatData.Clone()

            ' In codes 300–312, _selectedPlotIndex picks the kind of data. The value 0 stores
            ' _lineGroupsData into Line, and 1 stores _lineAddEndsData into LineAddEnds. Any other
            ' value stores nothing.
            Case 300
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.RefLineSingle.Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.RefLineSingle.LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            Case 301
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.Axis(0).Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.Axis(0).LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            Case 302
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.Axis(1).Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.Axis(1).LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            Case 303
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.Axis(2).Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.Axis(2).LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            Case 304
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.Axis(3).Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.Axis(3).LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            ' Codes 305 and 306 give axes 0 and 1 separate clones of the same grid line data.
            ' Codes 307 and 308 do the same for axes 3 and 2.
            Case 305
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.Axis(0).GridMajor.Line = Me._lineGroupsData.Clone()
                        Me.Plot.Axis(1).GridMajor.Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.Axis(0).GridMajor.LineAddEnds = Me._lineAddEndsData.Clone()
                        Me.Plot.Axis(1).GridMajor.LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            Case 306
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.Axis(0).GridMinor.Line = Me._lineGroupsData.Clone()
                        Me.Plot.Axis(1).GridMinor.Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.Axis(0).GridMinor.LineAddEnds = Me._lineAddEndsData.Clone()
                        Me.Plot.Axis(1).GridMinor.LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            Case 307
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.Axis(3).GridMajor.Line = Me._lineGroupsData.Clone()
                        Me.Plot.Axis(2).GridMajor.Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.Axis(3).GridMajor.LineAddEnds = Me._lineAddEndsData.Clone()
                        Me.Plot.Axis(2).GridMajor.LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            Case 308
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.Axis(3).GridMinor.Line = Me._lineGroupsData.Clone()
                        Me.Plot.Axis(2).GridMinor.Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.Axis(3).GridMinor.LineAddEnds = Me._lineAddEndsData.Clone()
                        Me.Plot.Axis(2).GridMinor.LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            ' Codes 309 and 310 target slot 1 of GridLine1 and GridLine2, and codes 311 and 312
            ' target slot 0.
            Case 309
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.GridLine1(1).Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.GridLine1(1).LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            Case 310
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.GridLine2(1).Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.GridLine2(1).LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            Case 311
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.GridLine1(0).Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.GridLine1(0).LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            Case 312
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.GridLine2(0).Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.GridLine2(0).LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            ' Codes 319–329 always take _lineGroupsData and ignore _selectedPlotIndex.
            Case 319
                Me.Plot.Legend.Frame = Me._lineGroupsData.Clone()

            ' Code 320 picks the line from list 5, and code 321 picks the comment from list 7.
            ' Both shift the selection by 1, as the other list-driven codes do.
            Case 320
                Me.Plot.Line(GetCheckedList5().SelectedIndex + 1).Line = Me._lineGroupsData.Clone()

            Case 321
                Me.Plot.Labs.Comments(GetCheckedList7().SelectedIndex + 1) = Me._textLineData.Clone()

            Case 322
                Me.Plot.AtRiskTable.Table.Frame = Me._lineGroupsData.Clone()

            Case 324
                Me.Plot.YRefValsLine.Line = Me._lineGroupsData.Clone()

            Case 325
                Me.Plot.XRefValsLine.Line = Me._lineGroupsData.Clone()

            Case 329
                Me.Plot.PD.BackgroundFrame = Me._lineGroupsData.Clone()

            ' Codes 590 and 591 use the same 0/1 switch on _selectedPlotIndex for the first plot
            ' line and its CLLine.
            Case 590
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.PlotLines(1).PlotLine.Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.PlotLines(1).PlotLine.LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            Case 591
                Select Case Me._selectedPlotIndex
                    Case 0
                        Me.Plot.PlotLines(1).CLLine.Line = Me._lineGroupsData.Clone()
                    Case 1
                        Me.Plot.PlotLines(1).CLLine.LineAddEnds = Me._lineAddEndsData.Clone()
                End Select

            Case 592
                ' Codes 592 and 593 replace only the Fill of Group(0). Codes 602 and 603 instead
                ' replace the whole shade object from _fillGroupsData.
                Me.Plot.PlotLines(1).PlotLineShade.Group(0).Fill = Me._fillData.Clone()

            Case 593
                Me.Plot.PlotLines(1).CLShade.Group(0).Fill = Me._fillData.Clone()

            ' Code 594 replaces only symbol group 1, while code 605 replaces the whole DataSymbols
            ' object from _symbolGroupsData.
            Case 594
                Me.Plot.DataSymbols.Group(1) = Me._symbolData.Clone()

            ' Codes 601–606 edit PlotLines(1) and the symbol sets, and codes 607–610 give
            ' PlotLines(2) the matching line and shade edits.
            Case 601
                Me.Plot.PlotLines(1).PlotLine.Line = Me._lineGroupsData.Clone()

            Case 602
                Me.Plot.PlotLines(1).PlotLineShade = Me._fillGroupsData.Clone()

            Case 603
                Me.Plot.PlotLines(1).CLShade = Me._fillGroupsData.Clone()

            Case 604
                Me.Plot.PlotLines(1).CLLine.Line = Me._lineGroupsData.Clone()

            Case 605
                Me.Plot.DataSymbols = Me._symbolGroupsData.Clone()

            Case 606
                Me.Plot.CensorSymbols = Me._symbolGroupsData.Clone()

            Case 607
                Me.Plot.PlotLines(2).PlotLine.Line = Me._lineGroupsData.Clone()

            Case 608
                Me.Plot.PlotLines(2).CLLine.Line = Me._lineGroupsData.Clone()

            Case 609
                Me.Plot.PlotLines(2).PlotLineShade = Me._fillGroupsData.Clone()

            Case 610
                Me.Plot.PlotLines(2).CLShade = Me._fillGroupsData.Clone()

        End Select

        ' The redraw runs after every call, including calls with an unmatched code, so the display
        ' shows the plot model as it now stands.
        StartBackgroundRedraw()

    End Sub
End Class
End Namespace
