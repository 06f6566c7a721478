' Restores one chart setting of the scatter plot form after a pending edit is dropped, then asks
' for the plot to be drawn again. GhostReset reads shared form state: _ghostAction picks the
' element, and for line elements _ghostLinePart picks either the line style or its end
' decorations. The earlier value comes from one saved field per kind of element. Whatever code
' records a pending edit must therefore fill that field and set _ghostAction before this method
' runs. Some codes also read the current selection of a list box to find which legend label,
' series line or comment slot to restore.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Nevron.Chart.WinForm
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Undoes the pending edit to one chart element. _ghostAction picks the element, and the saved
    ''' field that matches its kind is put back into _scatterPlot through Clone. That field is
    ''' _textLineData, _fillData, _symbolData, _lineGroups, _lineAddEnds or another like them. Only
    ''' the saved field that the chosen case reads has to hold the earlier state; this method reads
    ''' no other field.
    ''' </summary>
    Public Sub GhostReset()
        ' i holds the GroupLabels slot for codes 35 and 36, and i1 holds it for codes 20 and 21.
        ' Each is set only on its own path and is read on the line right after it is set.
        Dim i As Integer
        Dim i1 As Integer


        ' The codes fall into bands. 1 to 50 cover titles, legend and axis labels, fills, symbols
        ' and the regression line. 101 to 118 cover titles and axis labels again. 201 to 233 cover
        ' tick marks, bars, whole axes, meta settings and number formats. 300 to 329 cover lines,
        ' grid lines and stat borders. 461 and 462 cover the data label, and 600 to 633 cover
        ' symbols and fitted lines and fills. A code with no case here changes nothing, but the
        ' redraw at the end still runs.
        Select Case _ghostAction
            ' Codes 1 to 8 pair off by slot. Odd codes write Title1 and even codes write Title2: 1
            ' and 2 use slot 2, 3 and 4 use slot 3, 5 and 6 use slot 0, and 7 and 8 use slot 1.
            ' For example, code 6 puts the saved text back into Title2(0).
            Case 1
                'Title 1 (Bottom)
                _scatterPlot.Labs.Title1(2) = CType(_textLineData.Clone, TextLineStructure)
            Case 2
                'Title 2 (Top)
                _scatterPlot.Labs.Title2(2) = CType(_textLineData.Clone, TextLineStructure)
            Case 3
                'Title 1 (Bottom)
                _scatterPlot.Labs.Title1(3) = CType(_textLineData.Clone, TextLineStructure)
            Case 4
                'Title 2 (Top)
                _scatterPlot.Labs.Title2(3) = CType(_textLineData.Clone, TextLineStructure)
            Case 5
                'Title 1 (Bottom)
                _scatterPlot.Labs.Title1(0) = CType(_textLineData.Clone, TextLineStructure)
            Case 6
                'Title 2 (Top)
                _scatterPlot.Labs.Title2(0) = CType(_textLineData.Clone, TextLineStructure)
            Case 7
                'Title 1 (Bottom)
                _scatterPlot.Labs.Title1(1) = CType(_textLineData.Clone, TextLineStructure)
            Case 8
                'Title 2 (Top)
                _scatterPlot.Labs.Title2(1) = CType(_textLineData.Clone, TextLineStructure)
            ' Codes 9 and 117 restore the same Legend.Label, and codes 34 and 118 both restore
            ' Label2. Either code of such a pair gives the same result.
            Case 9
                'Legend Labels
                _scatterPlot.Legend.Label = CType(_textLineData.Clone, TextLineStructure)
            ' Codes 10 to 13 map to axes 0 to 3 in order, so axis index = code minus 10; code 12
            ' reaches Axis(2).Ref.Label. Codes 113 to 116 restore the same reference labels.
            Case 10
                'Axis one reference label
                _scatterPlot.Axis(0).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 11
                'Axis two reference label
                _scatterPlot.Axis(1).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 12
                'Axis three reference label
                _scatterPlot.Axis(2).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 13
                'Axis four reference label
                _scatterPlot.Axis(3).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            ' Codes 14 to 17 map to axes 0 to 3, so axis index = code minus 14. Codes 109 to 112
            ' reach the same four labels.
            Case 14
                'Axis one label
                _scatterPlot.Axis(0).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 15
                'Axis two label
                _scatterPlot.Axis(1).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 16
                'Axis three label
                _scatterPlot.Axis(2).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 17
                'Axis four label
                _scatterPlot.Axis(3).Label = CType(_textLineData.Clone, TextLineStructure)
            ' Codes 18 to 33 restore the TxT part of a legend label, and codes 35 to 42 restore
            ' the Title part. In the TxT range, codes 18 and 19, 22 and 24, 26 and 28, and 30 and
            ' 32 write slot 0. The case after each of these finds the slot from a list box
            ' selection.
            Case 18, 19
                'Legend Labels
                'X Group
                _scatterPlot.Legend.GroupLabels(0).TxT = CType(_textLineData.Clone, TextLineStructure)
            Case 20, 21
                'Legend Aabels
                'Y Group
                i1 = _scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)
                ' This line depends on i1 set just above. The slot it writes differs from the list
                ' position whenever GroupOrder holds a reordered index; if GroupOrder(3) is 1,
                ' selection 2 writes GroupLabels(1).
                _scatterPlot.Legend.GroupLabels(i1).TxT = CType(_textLineData.Clone, TextLineStructure)
            Case 22, 24
                'Legend Labels
                'X Group
                _scatterPlot.Legend.TextLabels(0).TxT = CType(_textLineData.Clone, TextLineStructure)
            Case 23, 25
                'Legend Aabels
                'Z Group
                _scatterPlot.Legend.TextLabels(_groupIndexes(VariableListBox.SelectedIndex + 1)).TxT = CType(_textLineData.Clone, TextLineStructure)
            Case 26, 28
                'Legend Labels
                'X Group
                _scatterPlot.Legend.ValueLabels2(0).TxT = CType(_textLineData.Clone, TextLineStructure)
            Case 27, 29
                'Legend Aabels
                'Size Group
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).TxT = CType(_textLineData.Clone, TextLineStructure)
            Case 30, 32
                'Legend Labels
                'X Group
                _scatterPlot.Legend.SymbolLabels(0).TxT = CType(_textLineData.Clone, TextLineStructure)
            ' The SymbolLabels slot comes from _sLabIndexes, as in codes 41 and 42.
            Case 31, 33
                'Legend Aabels
                'Symbol Group
                _scatterPlot.Legend.SymbolLabels(_sLabIndexes(XVariableListBox.SelectedIndex + 1)).TxT = CType(_textLineData.Clone, TextLineStructure)
            Case 34
                'Legend Text second row 
                _scatterPlot.Legend.Label2 = CType(_textLineData.Clone, TextLineStructure)
            Case 35, 36
                'Legend Aabels
                'Y Group
                i = _scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)
                ' Codes 20 and 21 replace TxT, but this branch replaces the Title of the
                ' GroupLabels slot. It finds that slot through GroupOrder with the same plus-one
                ' shift.
                _scatterPlot.Legend.GroupLabels(i).Title = CType(_textLineData.Clone, TextLineStructure)
            Case 37, 38
                'Legend Aabels
                'Z Group
                _scatterPlot.Legend.TextLabels(_groupIndexes(VariableListBox.SelectedIndex + 1)).Title = CType(_textLineData.Clone, TextLineStructure)
            Case 39, 40
                'Legend Aabels
                'Size Group
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).Title = CType(_textLineData.Clone, TextLineStructure)
            ' The Title slot for the symbol group goes through _sLabIndexes, as in codes 31 and 33.
            Case 41, 42
                'Legend Aabels
                'Symbol Group
                _scatterPlot.Legend.SymbolLabels(_sLabIndexes(XVariableListBox.SelectedIndex + 1)).Title = CType(_textLineData.Clone, TextLineStructure)

            Case 43
                'Legend Fill
                _scatterPlot.Legend.Fill = CType(_fillData.Clone, FillStructure)
            Case 44
                'Background Fill
                _scatterPlot.PD.BackgroundFill = CType(_fillData.Clone, FillStructure)
            Case 45
                'PlotFill
                _scatterPlot.PD.InteriorFill = CType(_fillData.Clone, FillStructure)
            Case 46
                'Group Symbols
                _scatterPlot.ExtraSymbols.Group(_intFieldK) = CType(_symbolData.Clone, SymbolStructure)
            Case 47
                'Group Symbols
                _scatterPlot.Symbols.Group(_intFieldK) = CType(_symbolData.Clone, SymbolStructure)
            Case 48
                'Group Symbols
                _scatterPlot.Symbols.Group(_intFieldK) = CType(_symbolData.Clone, SymbolStructure)
            Case 49
                'Regression Line
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.RegLine.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.RegLine.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)

                End Select
            ' Restores the fill of the 45 degree line from _fillData. Code 300 restores the line
            ' itself and its end decorations.
            Case 50
                '45 Degree fill
                _scatterPlot.Line45Fill = CType(_fillData.Clone, FillStructure)
            ' Codes 101 to 108 restore the same title slots as codes 1 to 8, with the same
            ' pairing. For example, code 105, like code 5, writes Title1(0).
            Case 101
                'Title1
                _scatterPlot.Labs.Title1(2) = CType(_textLineData.Clone, TextLineStructure)
            Case 102
                    'Title2
                _scatterPlot.Labs.Title2(2) = CType(_textLineData.Clone, TextLineStructure)
            Case 103
                    'Title1
                _scatterPlot.Labs.Title1(3) = CType(_textLineData.Clone, TextLineStructure)
            Case 104
                    'Title2
                _scatterPlot.Labs.Title2(3) = CType(_textLineData.Clone, TextLineStructure)
            Case 105
                    'Title1
                _scatterPlot.Labs.Title1(0) = CType(_textLineData.Clone, TextLineStructure)
            Case 106
                    'Title2
                _scatterPlot.Labs.Title2(0) = CType(_textLineData.Clone, TextLineStructure)
            Case 107
                    'Title1
                _scatterPlot.Labs.Title1(1) = CType(_textLineData.Clone, TextLineStructure)
            Case 108
                    'Title2
                _scatterPlot.Labs.Title2(1) = CType(_textLineData.Clone, TextLineStructure)
            ' Codes 109 to 112 write the same axis labels as codes 14 to 17, so axis index = code
            ' minus 109.
            Case 109
                    'axis 1
                _scatterPlot.Axis(0).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 110
                    'axis 2
                _scatterPlot.Axis(1).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 111
                    'axis 3
                _scatterPlot.Axis(2).Label = CType(_textLineData.Clone, TextLineStructure)
            Case 112
                    'axis 4
                _scatterPlot.Axis(3).Label = CType(_textLineData.Clone, TextLineStructure)
            ' Codes 113 to 116 repeat codes 10 to 13, so axis index = code minus 113.
            Case 113
                    'axis 1 Ref
                _scatterPlot.Axis(0).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 114
                    'axis 2 Ref
                _scatterPlot.Axis(1).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 115
                    'axis 3 Ref
                _scatterPlot.Axis(2).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 116
                    'axis 4 Ref
                _scatterPlot.Axis(3).Ref.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 117
                'Legend Labels
                _scatterPlot.Legend.Label = CType(_textLineData.Clone, TextLineStructure)
            Case 118
                    'Legend Text second row    
                _scatterPlot.Legend.Label2 = CType(_textLineData.Clone, TextLineStructure)
            ' Codes 201 to 208 alternate major and minor tick marks for axes 0 to 3. Axis index =
            ' (code - 201) \ 2, and an odd code means major while an even code means minor. Code
            ' 206 gives (206 - 201) \ 2 = 2 and is even, so it writes Axis(2).TickMinor.
            Case 201
                    'Major for axis 1
                _scatterPlot.Axis(0).TickMajor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 202
                    'Minor for axis 1
                _scatterPlot.Axis(0).TickMinor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 203
                    'Major for axis 2
                _scatterPlot.Axis(1).TickMajor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 204
                    'Minor for axis 2
                _scatterPlot.Axis(1).TickMinor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 205
                    'Major for axis 3
                _scatterPlot.Axis(2).TickMajor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 206
                    'Minor for axis 3
                _scatterPlot.Axis(2).TickMinor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 207
                    'Major for axis 4
                _scatterPlot.Axis(3).TickMajor = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 208
                    'Minor for axis 4
                _scatterPlot.Axis(3).TickMinor = CType(_tickmarkData.Clone, TickmarkStructure)
            ' Codes 209 to 212 restore DataTick slots 0 to 3 in order. They read the same
            ' _tickmarkData field that the axis tick cases use.
            Case 209
                    'Left 
                _scatterPlot.DataTick(0) = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 210
                    'Right 
                _scatterPlot.DataTick(1) = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 211
                    'Bottom 
                _scatterPlot.DataTick(2) = CType(_tickmarkData.Clone, TickmarkStructure)
            Case 212
                   'Top 
                _scatterPlot.DataTick(3) = CType(_tickmarkData.Clone, TickmarkStructure)
            ' For codes 213 to 216, DataBar index = code minus 213, and all four read _barData.
            Case 213
                'Location of bar chart bars.
                _scatterPlot.DataBar(0) = CType(_barData.Clone, BarType)
            Case 214
                'Location of bar chart bars.
                _scatterPlot.DataBar(1) = CType(_barData.Clone, BarType)
            Case 215
                'Location of bar chart bars.
                _scatterPlot.DataBar(2) = CType(_barData.Clone, BarType)
            Case 216
                'Location of bar chart bars.
                _scatterPlot.DataBar(3) = CType(_barData.Clone, BarType)
            ' This replaces the whole AxisParmsType entries for axes 2 and 3. Labels, tick marks,
            ' lines and reference formats that other codes restore one at a time all go back
            ' together. Both _axisParmsX and _axisParmsY must hold saved state.
            Case 217
                'Labels for horizontal bar chart bars.
                _scatterPlot.Axis(2) = CType(_axisParmsX.Clone, AxisParmsType)
                _scatterPlot.Axis(3) = CType(_axisParmsY.Clone, AxisParmsType)
            ' This works like code 217 but for axes 0 and 1. In both cases _axisParmsX goes to the
            ' lower index and _axisParmsY to the higher one.
            Case 218
                'Labels for vertical bar chart bars.
                _scatterPlot.Axis(0) = CType(_axisParmsX.Clone, AxisParmsType)
                _scatterPlot.Axis(1) = CType(_axisParmsY.Clone, AxisParmsType)
            ' Codes 219 and 220 both replace the whole Meta record from _metaData.
            Case 219, 220
                'Meta defaults.
                _scatterPlot.Meta = CType(_metaData.Clone, MetaType)
            ' For codes 230 to 233, axis index = code minus 230. The branch restores the number
            ' format of that axis's reference labels from _numberFormat.
            Case 230
                'Format data for tick marks
                _scatterPlot.Axis(0).Ref.Format = CType(_numberFormat.Clone, NumberFormatStructure)
            Case 231
                'Format data for tick marks
                _scatterPlot.Axis(1).Ref.Format = CType(_numberFormat.Clone, NumberFormatStructure)
            Case 232
                    'Format data for tick marks
                _scatterPlot.Axis(2).Ref.Format = CType(_numberFormat.Clone, NumberFormatStructure)
            Case 233
                    'Format data for tick marks
                _scatterPlot.Axis(3).Ref.Format = CType(_numberFormat.Clone, NumberFormatStructure)
            Case 300
                '45 Degree Line
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.Line45.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.Line45.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            ' For codes 301 to 304, axis index = code minus 301. _ghostLinePart then picks the
            ' axis line or its end decorations.
            Case 301
                'Axis 1 Line
                Select Case _ghostLinePart
                    Case 0
                        'Line1 
                        _scatterPlot.Axis(0).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1 
                        _scatterPlot.Axis(0).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 302
                'Axis 2 Line
                Select Case _ghostLinePart
                    Case 0
                        'Line1 
                        _scatterPlot.Axis(1).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.Axis(1).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 303
                'Axis 3 Line
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.Axis(2).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.Axis(2).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 304
                'Axis 4 Line
                Select Case _ghostLinePart
                    Case 0
                        'Line1 
                        _scatterPlot.Axis(3).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.Axis(3).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            ' The grid cases restore two axes from one saved field. They call Clone once per axis
            ' instead of assigning one result to both. Codes 305 and 306 cover axes 0 and 1, and
            ' codes 307 and 308 cover axes 3 and 2.
            Case 305
                'Major grid lines at 0, 1
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.Axis(0).GridMajor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                        _scatterPlot.Axis(1).GridMajor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.Axis(0).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                        _scatterPlot.Axis(1).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 306
                'Minor grid lines at 0, 1
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.Axis(0).GridMinor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                        _scatterPlot.Axis(1).GridMinor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.Axis(0).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                        _scatterPlot.Axis(1).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 307
                'Major grid lines at 2,3
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.Axis(3).GridMajor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                        _scatterPlot.Axis(2).GridMajor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.Axis(3).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                        _scatterPlot.Axis(2).GridMajor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 308
                'Minor grid lines at 2, 3
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.Axis(3).GridMinor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                        _scatterPlot.Axis(2).GridMinor.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.Axis(3).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                        _scatterPlot.Axis(2).GridMinor.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            ' Codes 309 to 312 choose the grid line as follows: 309 uses GridLine1(1), 310 uses
            ' GridLine2(1), 311 uses GridLine1(0), and 312 uses GridLine2(0).
            Case 309
                'Scatterplot Grid Lines
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.GridLine1(1).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.GridLine1(1).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 310
                'Scatterplot Grid Lines
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.GridLine2(1).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.GridLine2(1).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 311
                'Scatterplot Grid Lines
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.GridLine1(0).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.GridLine1(0).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 312
                'Scatterplot Grid Lines
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.GridLine2(0).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.GridLine2(0).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            ' Codes 313 to 316 and 324 to 327 restore whole border records. The vertical and
            ' horizontal forms of each kind share one saved field, so it only needs to hold the
            ' side being undone.
            Case 313
                'stat lines
                _scatterPlot.BorderBoxVert = CType(_borderBoxPlot.Clone, BorderBoxPlotType)
            Case 314
                    'stat lines
                _scatterPlot.BorderBoxHort = CType(_borderBoxPlot.Clone, BorderBoxPlotType)
            Case 315
                    'stat lines
                _scatterPlot.BorderDotVert = CType(_borderDotPlot.Clone, BorderDotPlotType)
            Case 316
                    'stat lines
                _scatterPlot.BorderDotHort = CType(_borderDotPlot.Clone, BorderDotPlotType)
            ' DataLine index is 0 for code 317, 1 for 318, 2 for 322 and 3 for 323. The numbering
            ' skips 319 to 321, which restore other elements.
            Case 317
                'Line1
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.DataLine(0).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.DataLine(0).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 318
                'Line2
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.DataLine(1).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.DataLine(1).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            ' The frame cases 319 and 329, and the sunflower line at 328, read _lineGroups whole
            ' and do not look at _ghostLinePart.
            Case 319
                'Legend Frame
                _scatterPlot.Legend.Frame = CType(_lineGroups.Clone, LineGroupsStructure)
            ' The series line slot is SelectedSeriesListBox.SelectedIndex + 1, so the first item
            ' maps to Line(1). The comment case below uses ColorListBox the same way for Comments.
            ' With no selection, both reach slot 0.
            Case 320
                'Plot Symbol Line
                _scatterPlot.Line(1 + SelectedSeriesListBox.SelectedIndex).Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 321
                'Comment
                _scatterPlot.Labs.Comments(1 + ColorListBox.SelectedIndex) = CType(_textLineData.Clone, TextLineStructure)
            Case 322
                'Line3
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.DataLine(2).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.DataLine(2).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 323
                'Line4
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.DataLine(3).Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.DataLine(3).LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 324
                'Stat lines Histogram
                _scatterPlot.BorderHistoVert = CType(_borderHisto.Clone, BorderHistoType)
            Case 325
                    'Stat Line Histogram
                _scatterPlot.BorderHistoHort = CType(_borderHisto.Clone, BorderHistoType)
            Case 326
                    'Stat line Dtrace
                _scatterPlot.BorderDTraceVert = CType(_borderDTrace.Clone, BorderDTraceType)
            Case 327
                    'Stat line D trace
                _scatterPlot.BorderDTraceHort = CType(_borderDTrace.Clone, BorderDTraceType)
            Case 328
                'Sun Flower symbol options
                'Line
                _scatterPlot.Sun.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 329
                'Background line
                _scatterPlot.PD.BackgroundFrame = CType(_lineGroups.Clone, LineGroupsStructure)
            ' Codes 461 and 462 restore the same DataLabel from _textLineData.
            Case 461
                'Data label
                _scatterPlot.DataLabel = CType(_textLineData.Clone, TextLineStructure)
            Case 462
                'Data label
                _scatterPlot.DataLabel = CType(_textLineData.Clone, TextLineStructure)
            ' This replaces all symbol groups at once from _symbolGroups. Codes 46 to 48 put back
            ' only one group, chosen by _intFieldK.
            Case 600
                    'Symbols
                _scatterPlot.Symbols = CType(_symbolGroups.Clone, SymbolGroupsStructure)
            ' Only Line is put back here and LineAddEnds is left as it is. Code 49 can restore
            ' either part through _ghostLinePart.
            Case 601
                    'regression Line
                _scatterPlot.RegLine.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 602
                    'Resid Line
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.ResidLine.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.ResidLine.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            ' Codes 603 to 609, 624 to 627, 632 and 633 replace only Line from _lineGroups, and
            ' _ghostLinePart is not read for them.
            Case 603
                    'Poly Line
                _scatterPlot.Poly.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            ' The CLInd and CLMean lines at codes 604 and 605 have their fills at codes 628 and
            ' 629.
            Case 604
                    'CI Line
                _scatterPlot.CLInd.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 605
                    'CI Mean Line
                _scatterPlot.CLMean.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 606
                    'Loess line
                _scatterPlot.Loess.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 607
                    'Median smoother
                _scatterPlot.MedSmooth.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 608
                    'Spline 
                _scatterPlot.Spline.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 609
                    'Connected Line 
                _scatterPlot.ConnLine.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            ' Codes 610 and 611 handle the vertical and horizontal mean lines. Each restores
            ' either the line or its end decorations, as chosen by _ghostLinePart.
            Case 610
                    'Mean line Vert
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.MeanLineVert.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.MeanLineVert.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            Case 611
                        'Mean line Horizontal
                Select Case _ghostLinePart
                    Case 0
                        'Line1
                        _scatterPlot.MeanLineHort.Line = CType(_lineGroups.Clone, LineGroupsStructure)
                    Case 1
                        'Line1
                        _scatterPlot.MeanLineHort.LineAddEnds = CType(_lineAddEnds.Clone, LineAddEndsType)
                End Select
            ' Codes 612 to 617 restore the fills that go with the regression, poly, loess, spline,
            ' median smoother and connected lines. Each reads the whole group from _fillGroups.
            Case 612
                'Regression fill 
                _scatterPlot.RegFill = CType(_fillGroups.Clone, FillGroupsStructure)
            Case 613
                    'Poly fill 
                _scatterPlot.PolyFill = CType(_fillGroups.Clone, FillGroupsStructure)
            Case 614
                    'Loess fill 
                _scatterPlot.LoessFill = CType(_fillGroups.Clone, FillGroupsStructure)
            Case 615
                    'Spline fill 
                _scatterPlot.SplineFill = CType(_fillGroups.Clone, FillGroupsStructure)
            Case 616
                    'Median smoother fill 
                _scatterPlot.MedSmoothFill = CType(_fillGroups.Clone, FillGroupsStructure)
            Case 617
                    'Connected fill 
                _scatterPlot.ConnFill = CType(_fillGroups.Clone, FillGroupsStructure)
            Case 624
                    'Lin Reg XY line
                _scatterPlot.LinRegXY.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 625
                    'OrthRreg line line
                _scatterPlot.OrthReg.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            ' The ConBand and ProbEllipse lines at codes 626 and 627 have their fills at codes 630
            ' and 631.
            Case 626
                    'con band line 
                _scatterPlot.ConBand.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 627
                    'Prob Ellipse line 
                _scatterPlot.ProbEllipse.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 628
                    'CLInd fill 
                _scatterPlot.CLIndFill = CType(_fillGroups.Clone, FillGroupsStructure)
            Case 629
                    'CLMean fill 
                _scatterPlot.CLMeanFill = CType(_fillGroups.Clone, FillGroupsStructure)
            Case 630
                    'CondBand fill 
                _scatterPlot.ConBandFill = CType(_fillGroups.Clone, FillGroupsStructure)
            Case 631
                    'ProbEllipse fill 
                _scatterPlot.ProbEllipseFill = CType(_fillGroups.Clone, FillGroupsStructure)
            ' Codes 632 and 633 restore only Line, and no fill code in this method goes with them.
            Case 632
                'RobRegM
                _scatterPlot.RobRegM.Line = CType(_lineGroups.Clone, LineGroupsStructure)
            Case 633
                'RobRegQ
                _scatterPlot.RobRegQ.Line = CType(_lineGroups.Clone, LineGroupsStructure)
        End Select

        ' This runs after the Select Case on every path that reaches it. That includes unknown
        ' codes and line parts other than 0 and 1, so a redraw starts even when nothing was
        ' restored. The restore has to be finished before this call so that the redraw sees the
        ' earlier settings.
        StartBackgroundRedraw()
    End Sub
End Class
End Namespace
