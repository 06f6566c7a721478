' Reverts a single previewed change to the chart settings held in _scatterPlot, then asks for a
' background redraw. GhostReset uses the number in _ghostAction to pick the target member. For
' line targets, the value in _ghostLinePart then picks between the Line and LineAddEnds parts. The
' value written always comes from a Clone of the saved field whose type matches the target, so
' that field must be set before the call; calling Clone on Nothing throws a
' NullReferenceException. Targets inside label, symbol, line and comment collections are found
' from the current SelectedIndex of a CheckedList control or from _gridRowIndex, read at reset
' time rather than when the preview began.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Puts back the one setting that _ghostAction says was being previewed, using the form's saved
	''' field, then redraws. Each branch assigns the result of Clone rather than the saved field
	''' itself, so the saved field stays with the form and is never placed into _scatterPlot.
	''' </summary>
	Public Sub GhostReset()

        Dim TL As Reporting.LegendStructures.TextLineStructure
        Dim FIG As Reporting.LegendStructures.FillStructure
        Dim SY As Reporting.LegendStructures.SymbolStructure
        Dim LN As Reporting.LegendStructures.LineGroupsStructure
        Dim AR As Reporting.LegendStructures.LineAddEndsType
        Dim TM As Reporting.LegendStructures.TickmarkStructure
        Dim BAR As Reporting.LegendStructures.BarType
        Dim APT As Reporting.LegendStructures.AxisParmsType
        Dim MET As Reporting.LegendStructures.MetaType
        Dim NumFmt As Reporting.LegendStructures.NumberFormatStructure
        Dim SyGr As Reporting.LegendStructures.SymbolGroupsStructure
        Dim FGr As Reporting.LegendStructures.FillGroupsStructure
        ' g holds the GroupLabels slot looked up through Legend.GroupOrder; only steps 20, 21, 35
        ' and 36 set and read it.
        Dim g As Integer

        ' Step numbers fall into bands by what they touch: 1 to 49 cover titles, axis and legend
        ' labels, fills, symbols and the regression line; 101 to 118 cover the same titles and
        ' labels again; 201 to 233 cover ticks, bars, whole axes, Meta and number formats; 301 to
        ' 329 cover axis, grid, data and frame lines plus comments; 600 to 628 cover symbol
        ' groups, fitted and mean lines and their fills. Several numbers share one target, so 5
        ' and 105 both restore Labs.Title1(0).
        Select Case _ghostAction
            Case 1
                ' In steps 1 to 8, odd steps write Title1 and even steps write Title2, and the
                ' Labs index runs 2, 2, 3, 3, 0, 0, 1, 1, so step 3 restores Title1(3) and step 7
                ' restores Title1(1). DirectCast throws InvalidCastException if Clone returns an
                ' object of another type instead of converting it.
                _scatterPlot.Labs.Title1(2) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 2
                _scatterPlot.Labs.Title2(2) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 3
                _scatterPlot.Labs.Title1(3) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 4
                _scatterPlot.Labs.Title2(3) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 5
                _scatterPlot.Labs.Title1(0) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 6
                _scatterPlot.Labs.Title2(0) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 7
                _scatterPlot.Labs.Title1(1) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 8
                _scatterPlot.Labs.Title2(1) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 9
                _scatterPlot.Legend.Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 10
                ' Steps 10 to 13 restore the Ref.Label of Axis(0) to Axis(3), and steps 14 to 17
                ' restore the axis Label itself. The 100 band reverses this order: 109 to 112
                ' restore Label and 113 to 116 restore Ref.Label.
                _scatterPlot.Axis(0).Ref.Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 11
                _scatterPlot.Axis(1).Ref.Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 12
                _scatterPlot.Axis(2).Ref.Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 13
                _scatterPlot.Axis(3).Ref.Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 14
                _scatterPlot.Axis(0).Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 15
                _scatterPlot.Axis(1).Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 16
                _scatterPlot.Axis(2).Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 17
                _scatterPlot.Axis(3).Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 18, 19
                ' Steps 18 and 19 always target GroupLabels(0) without consulting any list, unlike
                ' 20 and 21 below, which resolve the slot from the current selection.
                _scatterPlot.Legend.GroupLabels(0).TxT = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 20, 21
                ' The list position is shifted by one and mapped through Legend.GroupOrder. With
                ' the third CheckedList4 item selected, SelectedIndex is 2, so GroupOrder(3)
                ' supplies g; a SelectedIndex of -1 would read GroupOrder(0). If the selection
                ' changed after the preview started, another group's label is overwritten.
                g = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                _scatterPlot.Legend.GroupLabels(g).TxT = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 22, 24
                ' Steps 22 and 24 write TextLabels(0) directly. Steps 23 and 25 below use
                ' _groupIds to turn the CheckedList1 position into a TextLabels slot; with
                ' SelectedIndex 0 the slot is _groupIds(1).
                _scatterPlot.Legend.TextLabels(0).TxT = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 23, 25
                _scatterPlot.Legend.TextLabels(_groupIds(CheckedList1.SelectedIndex + 1)).TxT = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 26, 28
                ' ValueLabels2 follows the same split: slot 0 for steps 26 and 28, and for steps
                ' 27 and 29 the slot _groupValues gives for CheckedList3's position plus one.
                _scatterPlot.Legend.ValueLabels2(0).TxT = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 27, 29
                _scatterPlot.Legend.ValueLabels2(_groupValues(CheckedList3.SelectedIndex + 1)).TxT = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 30, 32
                ' Steps 30 and 32 write SymbolLabels(0) with no list lookup; the selection-based
                ' variant follows.
                _scatterPlot.Legend.SymbolLabels(0).TxT = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 31, 33
                ' The SymbolLabels slot comes from _sLabIndex, as in steps 41 and 42.
                _scatterPlot.Legend.SymbolLabels(_sLabIndex(CheckedList2.SelectedIndex + 1)).TxT = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 34
                _scatterPlot.Legend.Label2 = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            ' Steps 35 to 42 repeat the slot lookups of 20/21, 23/25, 27/29 and 31/33 but restore
            ' the Title member of the label instead of TxT. A Title preview is therefore only
            ' undone by a number from this range.
            Case 35, 36
                g = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                _scatterPlot.Legend.GroupLabels(g).Title = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 37, 38
                _scatterPlot.Legend.TextLabels(_groupIds(CheckedList1.SelectedIndex + 1)).Title = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 39, 40
                _scatterPlot.Legend.ValueLabels2(_groupValues(CheckedList3.SelectedIndex + 1)).Title = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 41, 42
                _scatterPlot.Legend.SymbolLabels(_sLabIndex(CheckedList2.SelectedIndex + 1)).Title = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 43
                ' Steps 43 to 45 all draw on _fillSettings, restoring one of the legend fill, the
                ' plot background fill or the interior fill per call.
                _scatterPlot.Legend.Fill = DirectCast(_fillSettings.Clone(), Reporting.LegendStructures.FillStructure)
            Case 44
                _scatterPlot.PD.BackgroundFill = DirectCast(_fillSettings.Clone(), Reporting.LegendStructures.FillStructure)
            Case 45
                _scatterPlot.PD.InteriorFill = DirectCast(_fillSettings.Clone(), Reporting.LegendStructures.FillStructure)
            Case 46
                ' _gridRowIndex picks the group entry. Step 46 writes ExtraSymbols, while steps 47
                ' and 48 both write the same Symbols entry; step 600 instead replaces all of
                ' Symbols from _symbolGroups.
                _scatterPlot.ExtraSymbols.Group(_gridRowIndex) = DirectCast(_symbolSettings.Clone(), Reporting.LegendStructures.SymbolStructure)
            Case 47
                _scatterPlot.Symbols.Group(_gridRowIndex) = DirectCast(_symbolSettings.Clone(), Reporting.LegendStructures.SymbolStructure)
            Case 48
                _scatterPlot.Symbols.Group(_gridRowIndex) = DirectCast(_symbolSettings.Clone(), Reporting.LegendStructures.SymbolStructure)
            ' Step 49 restores the regression line through the _ghostLinePart switch, whereas step
            ' 601 writes RegLine.Line whatever _ghostLinePart holds.
            Case 49
                ' _ghostLinePart chooses which saved copy applies. With 0, Line is restored from
                ' _lineGroups; with 1, LineAddEnds is restored from _lineAddEnds. Any other value
                ' leaves the previewed setting in place. The same rule holds for every nested
                ' Select below.
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.RegLine.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.RegLine.LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 101
                _scatterPlot.Labs.Title1(2) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 102
                _scatterPlot.Labs.Title2(2) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 103
                _scatterPlot.Labs.Title1(3) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 104
                _scatterPlot.Labs.Title2(3) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 105
                _scatterPlot.Labs.Title1(0) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 106
                _scatterPlot.Labs.Title2(0) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 107
                _scatterPlot.Labs.Title1(1) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 108
                _scatterPlot.Labs.Title2(1) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 109
                _scatterPlot.Axis(0).Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 110
                _scatterPlot.Axis(1).Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 111
                _scatterPlot.Axis(2).Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 112
                _scatterPlot.Axis(3).Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 113
                _scatterPlot.Axis(0).Ref.Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 114
                _scatterPlot.Axis(1).Ref.Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 115
                _scatterPlot.Axis(2).Ref.Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 116
                _scatterPlot.Axis(3).Ref.Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 117
                _scatterPlot.Legend.Label = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 118
                _scatterPlot.Legend.Label2 = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            ' Tick steps pair up per axis: 201 + 2k sets Axis(k).TickMajor and 202 + 2k sets
            ' Axis(k).TickMinor, so step 205 gives k = 2 and restores Axis(2).TickMajor. Steps 209
            ' to 212 and 213 to 216 map straight onto DataTick and DataBar slots 0 to 3.
            Case 201
                _scatterPlot.Axis(0).TickMajor = DirectCast(_tickmarkSettings.Clone(), Reporting.LegendStructures.TickmarkStructure)
            Case 202
                _scatterPlot.Axis(0).TickMinor = DirectCast(_tickmarkSettings.Clone(), Reporting.LegendStructures.TickmarkStructure)
            Case 203
                _scatterPlot.Axis(1).TickMajor = DirectCast(_tickmarkSettings.Clone(), Reporting.LegendStructures.TickmarkStructure)
            Case 204
                _scatterPlot.Axis(1).TickMinor = DirectCast(_tickmarkSettings.Clone(), Reporting.LegendStructures.TickmarkStructure)
            Case 205
                _scatterPlot.Axis(2).TickMajor = DirectCast(_tickmarkSettings.Clone(), Reporting.LegendStructures.TickmarkStructure)
            Case 206
                _scatterPlot.Axis(2).TickMinor = DirectCast(_tickmarkSettings.Clone(), Reporting.LegendStructures.TickmarkStructure)
            Case 207
                _scatterPlot.Axis(3).TickMajor = DirectCast(_tickmarkSettings.Clone(), Reporting.LegendStructures.TickmarkStructure)
            Case 208
                _scatterPlot.Axis(3).TickMinor = DirectCast(_tickmarkSettings.Clone(), Reporting.LegendStructures.TickmarkStructure)
            Case 209
                _scatterPlot.DataTick(0) = DirectCast(_tickmarkSettings.Clone(), Reporting.LegendStructures.TickmarkStructure)
            Case 210
                _scatterPlot.DataTick(1) = DirectCast(_tickmarkSettings.Clone(), Reporting.LegendStructures.TickmarkStructure)
            Case 211
                _scatterPlot.DataTick(2) = DirectCast(_tickmarkSettings.Clone(), Reporting.LegendStructures.TickmarkStructure)
            Case 212
                _scatterPlot.DataTick(3) = DirectCast(_tickmarkSettings.Clone(), Reporting.LegendStructures.TickmarkStructure)
            Case 213
                _scatterPlot.DataBar(0) = DirectCast(_barSettings.Clone(), Reporting.LegendStructures.BarType)
            Case 214
                _scatterPlot.DataBar(1) = DirectCast(_barSettings.Clone(), Reporting.LegendStructures.BarType)
            Case 215
                _scatterPlot.DataBar(2) = DirectCast(_barSettings.Clone(), Reporting.LegendStructures.BarType)
            Case 216
                _scatterPlot.DataBar(3) = DirectCast(_barSettings.Clone(), Reporting.LegendStructures.BarType)
            ' Steps 217 and 218 replace whole Axis entries, so every member of those axes,
            ' including Label, Ref, Line and the tick settings, comes back from the saved params
            ' at once. _xAxisParams goes to the even slot and _yAxisParams to the odd one: slots 2
            ' and 3 here, 0 and 1 in step 218.
            Case 217
                _scatterPlot.Axis(2) = DirectCast(_xAxisParams.Clone(), Reporting.LegendStructures.AxisParmsType)
                _scatterPlot.Axis(3) = DirectCast(_yAxisParams.Clone(), Reporting.LegendStructures.AxisParmsType)
            Case 218
                _scatterPlot.Axis(0) = DirectCast(_xAxisParams.Clone(), Reporting.LegendStructures.AxisParmsType)
                _scatterPlot.Axis(1) = DirectCast(_yAxisParams.Clone(), Reporting.LegendStructures.AxisParmsType)
            ' Steps 219 and 220 both restore Meta as a whole.
            Case 219, 220
                _scatterPlot.Meta = DirectCast(_metaSettings.Clone(), Reporting.LegendStructures.MetaType)
            ' Steps 230 to 233 restore the Ref.Format of Axis(step - 230), so step 232 writes
            ' Axis(2).Ref.Format.
            Case 230
                _scatterPlot.Axis(0).Ref.Format = DirectCast(_numberFormat.Clone(), Reporting.LegendStructures.NumberFormatStructure)
            Case 231
                _scatterPlot.Axis(1).Ref.Format = DirectCast(_numberFormat.Clone(), Reporting.LegendStructures.NumberFormatStructure)
            Case 232
                _scatterPlot.Axis(2).Ref.Format = DirectCast(_numberFormat.Clone(), Reporting.LegendStructures.NumberFormatStructure)
            Case 233
                _scatterPlot.Axis(3).Ref.Format = DirectCast(_numberFormat.Clone(), Reporting.LegendStructures.NumberFormatStructure)
            ' Steps 301 to 304 restore the line of Axis(step - 301) only; the grid lines of the
            ' same axis are separate members handled by 305 to 308.
            Case 301
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.Axis(0).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.Axis(0).LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 302
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.Axis(1).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.Axis(1).LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 303
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.Axis(2).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.Axis(2).LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 304
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.Axis(3).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.Axis(3).LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            ' Each grid step restores two axes from one saved field, with its own Clone call per
            ' assignment. Steps 305 and 306 write the major and minor grid lines on Axis(0) and
            ' Axis(1), and 307 and 308 do the same on Axis(3) and Axis(2).
            Case 305
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.Axis(0).GridMajor.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                        _scatterPlot.Axis(1).GridMajor.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.Axis(0).GridMajor.LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                        _scatterPlot.Axis(1).GridMajor.LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 306
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.Axis(0).GridMinor.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                        _scatterPlot.Axis(1).GridMinor.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.Axis(0).GridMinor.LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                        _scatterPlot.Axis(1).GridMinor.LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 307
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.Axis(3).GridMajor.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                        _scatterPlot.Axis(2).GridMajor.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.Axis(3).GridMajor.LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                        _scatterPlot.Axis(2).GridMajor.LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 308
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.Axis(3).GridMinor.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                        _scatterPlot.Axis(2).GridMinor.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.Axis(3).GridMinor.LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                        _scatterPlot.Axis(2).GridMinor.LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            ' Steps 309 to 312 index the grid-line arrays in the order GridLine1(1), GridLine2(1),
            ' GridLine1(0), GridLine2(0), so the higher slot comes first.
            Case 309
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.GridLine1(1).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.GridLine1(1).LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 310
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.GridLine2(1).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.GridLine2(1).LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 311
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.GridLine1(0).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.GridLine1(0).LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select

            Case 312
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.GridLine2(0).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.GridLine2(0).LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            ' Data lines are split across two ranges: 317 and 318 restore DataLine(0) and
            ' DataLine(1), and 322 and 323 restore DataLine(2) and DataLine(3). Steps 319 to 321
            ' in between target other members.
            Case 317
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.DataLine(0).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.DataLine(0).LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 318
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.DataLine(1).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.DataLine(1).LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 319
                ' Steps 319, 320, 329, 601, 604, 606, 608 and 609 always restore Line from
                ' _lineGroups, whatever _ghostLinePart holds.
                _scatterPlot.Legend.Frame = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            ' The Line slot is CheckedList5's position plus one, so the first list item restores
            ' Line(1). Like the other list-driven steps, it uses the selection at reset time.
            Case 320
                _scatterPlot.Line(CheckedList5.SelectedIndex + 1).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            ' Step 321 restores a comment text line from _textLines, not a line style; the
            ' Comments slot is CheckedList7's position plus one.
            Case 321
                _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1) = DirectCast(_textLines.Clone(), Reporting.LegendStructures.TextLineStructure)
            Case 322
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.DataLine(2).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.DataLine(2).LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 323
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.DataLine(3).Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.DataLine(3).LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            Case 329
                _scatterPlot.PD.BackgroundFrame = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            ' Step 600 swaps in the whole SymbolGroupsStructure from _symbolGroups, so all groups
            ' take the saved values, not only the one shown in the grid row.
            Case 600
                _scatterPlot.Symbols = DirectCast(_symbolGroups.Clone(), Reporting.LegendStructures.SymbolGroupsStructure)
            Case 601
                _scatterPlot.RegLine.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            ' Step 602 restores ResidLine through the _ghostLinePart switch, while step 601 just
            ' above writes RegLine.Line alone.
            Case 602
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.ResidLine.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.ResidLine.LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            ' Steps 604 to 609 restore only the Line member of CLInd, Loess, Spline and ConnLine;
            ' their LineAddEnds are never touched by this method.
            Case 604
                _scatterPlot.CLInd.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case 606
                _scatterPlot.Loess.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case 608
                _scatterPlot.Spline.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            Case 609
                _scatterPlot.ConnLine.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
            ' The two mean lines, step 610 for MeanLineVert and step 611 for MeanLineHort, each
            ' follow _ghostLinePart like the axis lines.
            Case 610
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.MeanLineVert.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.MeanLineVert.LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select

            Case 611
                Select Case _ghostLinePart
                    Case 0
                        _scatterPlot.MeanLineHort.Line = DirectCast(_lineGroups.Clone(), Reporting.LegendStructures.LineGroupsStructure)
                    Case 1
                        _scatterPlot.MeanLineHort.LineAddEnds = DirectCast(_lineAddEnds.Clone(), Reporting.LegendStructures.LineAddEndsType)
                End Select
            ' Fill steps 612 to 628 replace an entire FillGroupsStructure from _fillGroups. The
            ' numbers are not contiguous, so 613, 616 and 618 to 627 restore nothing.
            Case 612
                _scatterPlot.RegFill = DirectCast(_fillGroups.Clone(), Reporting.LegendStructures.FillGroupsStructure)
            Case 614
                _scatterPlot.LoessFill = DirectCast(_fillGroups.Clone(), Reporting.LegendStructures.FillGroupsStructure)
            Case 615
                _scatterPlot.SplineFill = DirectCast(_fillGroups.Clone(), Reporting.LegendStructures.FillGroupsStructure)
            Case 617
                _scatterPlot.ConnFill = DirectCast(_fillGroups.Clone(), Reporting.LegendStructures.FillGroupsStructure)
            Case 628
                _scatterPlot.CLIndFill = DirectCast(_fillGroups.Clone(), Reporting.LegendStructures.FillGroupsStructure)
        End Select

        ' Runs after every step, including numbers with no case and line steps where
        ' _ghostLinePart matched nothing. The chart is therefore always redrawn once the reset
        ' finishes.
        StartBackgroundRedraw()
	End Sub
End Class
End Namespace
