' Copies one saved formatting value back into the live mosaic plot and then asks for a redraw.
' _ghostAction selects both the target part of MosaicPlot and which snapshot field to read:
' TextLineData, FillData, SymbolData, TickmarkData, NumberFormatData, axis parameters, MetaInfo,
' line data, or group data. For line parts, _ghostLinePart also chooses between the Line and
' LineAddEnds snapshots. Some targets are found through the current selection of a checked list
' box, mapped through GroupOrder, _rowOrder or _sLabIndexMap. The snapshot fields, the two
' selector fields and those list selections must already hold the right values before the call.
Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts back the saved formatting picked by _ghostAction and then redraws. Each branch
    ''' assigns a Clone of the saved value (TextLineData, FillData, SymbolData, TickmarkData,
    ''' NumberFormatData, LineGroupsData, LineAddEnds, and so on) to the one plot part that the code
    ''' names.
    ''' </summary>
    Public Sub GhostReset()
        ' ControlID holds a GroupLabels slot read from GroupOrder, and Row holds a 1-based list
        ' position; each is set only in the branches that use it.
        Dim ControlID As Integer
        Dim Row As Integer

        ' Codes fall into bands: up to 62 for text, fills and symbols; 101 to 118 for a second set
        ' of text targets; 201 to 220 for ticks, number formats, whole axes and meta; 301 and up
        ' for lines and groups. A code with no matching Case restores nothing, but the redraw
        ' below still runs.
        Select Case _ghostAction

            ' Codes 1 to 8 pick title slots: odd codes go to Title1 and even codes to Title2. For
            ' example, 1 goes to Title1(2), 3 to Title1(3), 5 to Title1(0), 7 to Title1(1), and 2
            ' to Title2(2).
            Case 1
                MosaicPlot.Labs.Title1(2) = TextLineData.Clone

            Case 2
                MosaicPlot.Labs.Title2(2) = TextLineData.Clone

            Case 3
                MosaicPlot.Labs.Title1(3) = TextLineData.Clone

            Case 4
                MosaicPlot.Labs.Title2(3) = TextLineData.Clone

            Case 5
                MosaicPlot.Labs.Title1(0) = TextLineData.Clone

            Case 6
                MosaicPlot.Labs.Title2(0) = TextLineData.Clone

            Case 7
                MosaicPlot.Labs.Title1(1) = TextLineData.Clone

            Case 8
                MosaicPlot.Labs.Title2(1) = TextLineData.Clone

            Case 9
                MosaicPlot.Legend.Label = TextLineData.Clone

            ' Codes 10 to 13 restore Axis(code-10).Ref.Label and codes 14 to 17 restore
            ' Axis(code-14).Label; for example, 12 targets Axis(2).Ref.Label.
            Case 10
                MosaicPlot.Axis(0).Ref.Label = TextLineData.Clone

            Case 11
                MosaicPlot.Axis(1).Ref.Label = TextLineData.Clone

            Case 12
                MosaicPlot.Axis(2).Ref.Label = TextLineData.Clone

            Case 13
                MosaicPlot.Axis(3).Ref.Label = TextLineData.Clone

            Case 14
                MosaicPlot.Axis(0).Label = TextLineData.Clone

            Case 15
                MosaicPlot.Axis(1).Label = TextLineData.Clone

            Case 16
                MosaicPlot.Axis(2).Label = TextLineData.Clone

            Case 17
                MosaicPlot.Axis(3).Label = TextLineData.Clone

            ' Both codes write slot 0 of GroupLabels no matter what any list has selected; the
            ' next branch handles the selected variable.
            Case 18, 19 'Legend Group Lab
                MosaicPlot.Legend.GroupLabels(0).TxT = TextLineData.Clone

            Case 20, 21 'Legend Variable X Label
                ' SelectedIndex counts from 0, so the +1 gives the 1-based position in GroupOrder.
                ' For example, selected index 2 reads GroupOrder(3), and that value becomes the
                ' GroupLabels slot. If the list reports -1 for no selection, GroupOrder(0) is
                ' read.
                ControlID = MosaicPlot.Legend.GroupOrder(GetCheckedListBox2().SelectedIndex + 1)
                MosaicPlot.Legend.GroupLabels(ControlID).TxT = TextLineData.Clone

            Case 22, 24
                MosaicPlot.Legend.TextLabels(0).TxT = TextLineData.Clone

            ' Slot 0 of ValueLabels2 is written here with no list lookup; the next branch targets
            ' the selected row instead.
            Case 26, 28 'Vertical Break Text
                MosaicPlot.Legend.ValueLabels2(0).TxT = TextLineData.Clone

            Case 27, 29 'Vertical Break Text
                ' _rowOrder turns the 1-based position in list 1 into the ValueLabels2 slot;
                ' selected index 0 reads _rowOrder(1).
                MosaicPlot.Legend.ValueLabels2(_rowOrder(GetCheckedListBox1().SelectedIndex + 1)).TxT = TextLineData.Clone

            Case 30, 32 'Legend Side Break Text
                ' Slot 0 of SymbolLabels is written directly; codes 31 and 33 go through the
                ' selected entry of list 28 instead.
                MosaicPlot.Legend.SymbolLabels(0).TxT = TextLineData.Clone

            Case 31, 33 'Legend Side Break Text
                ' The SymbolLabels slot comes from _sLabIndexMap, as in the title branch.
                MosaicPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox28().SelectedIndex + 1)).TxT = TextLineData.Clone

            Case 34
                MosaicPlot.Legend.Label2 = TextLineData.Clone

            Case 35, 36 'Legend Variable X Title
                ' Same GroupOrder lookup as codes 20 and 21, but this branch restores the Title
                ' text rather than TxT.
                ControlID = MosaicPlot.Legend.GroupOrder(GetCheckedListBox2().SelectedIndex + 1)
                MosaicPlot.Legend.GroupLabels(ControlID).Title = TextLineData.Clone

            Case 39, 40 'Legend Vertical Break Title
                ' Title counterpart of codes 27 and 29, using the same _rowOrder mapping on list
                ' 1.
                MosaicPlot.Legend.ValueLabels2(_rowOrder(GetCheckedListBox1().SelectedIndex + 1)).Title = TextLineData.Clone

            Case 41, 42 'Legend Side Break Title
                ' Title counterpart of codes 31 and 33, with the slot again taken from
                ' _sLabIndexMap.
                MosaicPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox28().SelectedIndex + 1)).Title = TextLineData.Clone

            Case 43
                ' Codes 43 to 45 all read the one FillData snapshot; only the code decides which
                ' fill receives it.
                MosaicPlot.Legend.Fill = FillData.Clone

            Case 44
                MosaicPlot.PD.BackgroundFill = FillData.Clone

            Case 45
                MosaicPlot.PD.InteriorFill = FillData.Clone

            Case 46
                ' The ExtraSymbols.Group slot is whatever _dataRows holds when this runs.
                MosaicPlot.ExtraSymbols.Group(_dataRows) = SymbolData.Clone


            ' Codes 61 and 62 both write DataLabel from the same TextLineData snapshot.
            Case 61
                MosaicPlot.DataLabel = TextLineData.Clone

            Case 62
                MosaicPlot.DataLabel = TextLineData.Clone

            Case 101
                ' Codes 101 to 108 reach the same title slots as codes 1 to 8, so 101 goes to
                ' Title1(2). Note the axis order differs from the low codes: 109 to 112 restore
                ' Axis(n).Label and 113 to 116 restore Axis(n).Ref.Label, the reverse of codes 10
                ' to 17.
                MosaicPlot.Labs.Title1(2) = TextLineData.Clone

            Case 102
                MosaicPlot.Labs.Title2(2) = TextLineData.Clone

            Case 103
                MosaicPlot.Labs.Title1(3) = TextLineData.Clone

            Case 104
                MosaicPlot.Labs.Title2(3) = TextLineData.Clone

            Case 105
                MosaicPlot.Labs.Title1(0) = TextLineData.Clone

            Case 106
                MosaicPlot.Labs.Title2(0) = TextLineData.Clone

            Case 107
                MosaicPlot.Labs.Title1(1) = TextLineData.Clone

            Case 108
                MosaicPlot.Labs.Title2(1) = TextLineData.Clone

            Case 109
                MosaicPlot.Axis(0).Label = TextLineData.Clone

            Case 110
                MosaicPlot.Axis(1).Label = TextLineData.Clone

            Case 111
                MosaicPlot.Axis(2).Label = TextLineData.Clone

            Case 112
                MosaicPlot.Axis(3).Label = TextLineData.Clone

            Case 113
                MosaicPlot.Axis(0).Ref.Label = TextLineData.Clone

            Case 114
                MosaicPlot.Axis(1).Ref.Label = TextLineData.Clone

            Case 115
                MosaicPlot.Axis(2).Ref.Label = TextLineData.Clone

            Case 116
                MosaicPlot.Axis(3).Ref.Label = TextLineData.Clone

            Case 117
                MosaicPlot.Legend.Label = TextLineData.Clone

            Case 118
                MosaicPlot.Legend.Label2 = TextLineData.Clone

            Case 201
                ' Odd codes restore TickMajor and even codes TickMinor, on axis (code-201)\2. For
                ' example, 205 gives Axis(2).TickMajor and 206 gives Axis(2).TickMinor.
                MosaicPlot.Axis(0).TickMajor = TickmarkData.Clone

            Case 202
                MosaicPlot.Axis(0).TickMinor = TickmarkData.Clone

            Case 203
                MosaicPlot.Axis(1).TickMajor = TickmarkData.Clone

            Case 204
                MosaicPlot.Axis(1).TickMinor = TickmarkData.Clone

            Case 205
                MosaicPlot.Axis(2).TickMajor = TickmarkData.Clone

            Case 206
                MosaicPlot.Axis(2).TickMinor = TickmarkData.Clone

            Case 207
                MosaicPlot.Axis(3).TickMajor = TickmarkData.Clone

            Case 208
                MosaicPlot.Axis(3).TickMinor = TickmarkData.Clone

            Case 209
                ' Only Axis(0) and Axis(1) have a Ref.Format restore here; code 211 covers the
                ' data label format.
                MosaicPlot.Axis(0).Ref.Format = NumberFormatData.Clone

            Case 210
                MosaicPlot.Axis(1).Ref.Format = NumberFormatData.Clone

            Case 211
                MosaicPlot.DataLabelFormat = NumberFormatData.Clone

            Case 217
                ' Whole Axis entries are replaced, so every label, tick and line setting on those
                ' two axes comes back from XAxisParms and YAxisParms together. Code 217 covers
                ' axes 2 and 3, and code 218 covers axes 0 and 1.
                MosaicPlot.Axis(2) = XAxisParms.Clone
                MosaicPlot.Axis(3) = YAxisParms.Clone

            Case 218
                MosaicPlot.Axis(0) = XAxisParms.Clone
                MosaicPlot.Axis(1) = YAxisParms.Clone

            Case 219, 220
                MosaicPlot.Meta = MetaInfo.Clone


            ' For the line codes, _ghostLinePart picks the part to restore: 0 restores Line and 1
            ' restores LineAddEnds. Any other value restores nothing.
            Case 301
                ' Codes 301 to 304 target Axis(code-301); for example, 303 with part 1 restores
                ' Axis(2).LineAddEnds.
                Select Case _ghostLinePart
                    Case 0
                        MosaicPlot.Axis(0).Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.Axis(0).LineAddEnds = LineAddEnds.Clone

                End Select

            Case 302
                Select Case _ghostLinePart
                    Case 0
                        MosaicPlot.Axis(1).Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.Axis(1).LineAddEnds = LineAddEnds.Clone

                End Select

            Case 303
                Select Case _ghostLinePart
                    Case 0
                        MosaicPlot.Axis(2).Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.Axis(2).LineAddEnds = LineAddEnds.Clone

                End Select

            Case 304
                Select Case _ghostLinePart
                    Case 0
                        MosaicPlot.Axis(3).Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.Axis(3).LineAddEnds = LineAddEnds.Clone

                End Select

            Case 305
                Select Case _ghostLinePart
                    Case 0
                        ' One snapshot is written into the major grid of both axis 0 and axis 1,
                        ' with Clone called once for each axis.
                        MosaicPlot.Axis(0).GridMajor.Line = LineGroupsData.Clone
                        MosaicPlot.Axis(1).GridMajor.Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.Axis(0).GridMajor.LineAddEnds = LineAddEnds.Clone
                        MosaicPlot.Axis(1).GridMajor.LineAddEnds = LineAddEnds.Clone

                End Select

            Case 306
                Select Case _ghostLinePart
                    Case 0
                        MosaicPlot.Axis(0).GridMinor.Line = LineGroupsData.Clone
                        MosaicPlot.Axis(1).GridMinor.Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.Axis(0).GridMinor.LineAddEnds = LineAddEnds.Clone
                        MosaicPlot.Axis(1).GridMinor.LineAddEnds = LineAddEnds.Clone

                End Select

            Case 307
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 307 and 308 apply the same double write to axes 3 and 2.
                        MosaicPlot.Axis(3).GridMajor.Line = LineGroupsData.Clone
                        MosaicPlot.Axis(2).GridMajor.Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.Axis(3).GridMajor.LineAddEnds = LineAddEnds.Clone
                        MosaicPlot.Axis(2).GridMajor.LineAddEnds = LineAddEnds.Clone

                End Select

            Case 308
                Select Case _ghostLinePart
                    Case 0
                        MosaicPlot.Axis(3).GridMinor.Line = LineGroupsData.Clone
                        MosaicPlot.Axis(2).GridMinor.Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.Axis(3).GridMinor.LineAddEnds = LineAddEnds.Clone
                        MosaicPlot.Axis(2).GridMinor.LineAddEnds = LineAddEnds.Clone

                End Select

            Case 309
                Select Case _ghostLinePart
                    Case 0
                        ' The GridLine arrays are indexed as follows: 309 is GridLine1(1), 310 is
                        ' GridLine2(1), 311 is GridLine1(0), and 312 is GridLine2(0).
                        MosaicPlot.GridLine1(1).Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.GridLine1(1).LineAddEnds = LineAddEnds.Clone

                End Select

            Case 310
                Select Case _ghostLinePart
                    Case 0
                        MosaicPlot.GridLine2(1).Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.GridLine2(1).LineAddEnds = LineAddEnds.Clone

                End Select

            Case 311
                Select Case _ghostLinePart
                    Case 0
                        MosaicPlot.GridLine1(0).Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.GridLine1(0).LineAddEnds = LineAddEnds.Clone

                End Select

            Case 312
                Select Case _ghostLinePart
                    Case 0
                        MosaicPlot.GridLine2(0).Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.GridLine2(0).LineAddEnds = LineAddEnds.Clone

                End Select

            Case 319
                ' Codes 319 and 329 copy the whole LineGroupsData into a frame and ignore
                ' _ghostLinePart.
                MosaicPlot.Legend.Frame = LineGroupsData.Clone

            Case 320
                ' The list position is used directly as the Line index with no mapping table, so
                ' selected index 0 restores Line(1).
                Row = GetCheckedListBox3().SelectedIndex + 1
                MosaicPlot.Line(Row).Line = LineGroupsData.Clone


            Case 321
                ' Comments are indexed the same way from list 5, and they reuse the TextLineData
                ' snapshot.
                Row = GetCheckedListBox5().SelectedIndex + 1
                MosaicPlot.Labs.Comments(Row) = TextLineData.Clone

            Case 329
                MosaicPlot.PD.BackgroundFrame = LineGroupsData.Clone

            Case 333
                Select Case _ghostLinePart
                    Case 0
                        ' Code 333 follows the same _ghostLinePart rule, for the bar extension
                        ' line.
                        MosaicPlot.BarExtendLine.Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.BarExtendLine.LineAddEnds = LineAddEnds.Clone

                End Select

            Case 573
                Select Case _ghostLinePart
                    Case 0
                        ' Codes 573 and 561 both restore ConnectBetweenMeans from the same two
                        ' snapshots.
                        MosaicPlot.BarS.ConnectBetweenMeans.Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.BarS.ConnectBetweenMeans.LineAddEnds = LineAddEnds.Clone

                End Select

            Case 557
                Select Case _ghostLinePart
                    Case 0
                        MosaicPlot.BarS.Border.Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.BarS.Border.LineAddEnds = LineAddEnds.Clone

                End Select

            Case 558
                Select Case _ghostLinePart
                    Case 0
                        MosaicPlot.BarS.Line.Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.BarS.Line.LineAddEnds = LineAddEnds.Clone

                End Select

            Case 559
                ' Codes 559 and 560 replace the whole symbol and fill group sets and ignore
                ' _ghostLinePart.
                MosaicPlot.BarS.SymGroups = SymbolGroupsData.Clone

            Case 560
                MosaicPlot.BarS.FillGroups = FillGroupsData.Clone

            Case 561
                Select Case _ghostLinePart
                    Case 0
                        MosaicPlot.BarS.ConnectBetweenMeans.Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.BarS.ConnectBetweenMeans.LineAddEnds = LineAddEnds.Clone

                End Select

            Case 562
                Select Case _ghostLinePart
                    Case 0
                        ' Code 562 restores the within-means connector, again split by
                        ' _ghostLinePart.
                        MosaicPlot.BarS.ConnectWithinMeans.Line = LineGroupsData.Clone

                    Case 1
                        MosaicPlot.BarS.ConnectWithinMeans.LineAddEnds = LineAddEnds.Clone

                End Select


        End Select


        ' Runs after every code, including unmatched ones, so the display is rebuilt from whatever
        ' MosaicPlot now holds.
        RequestPlot()

    End Sub


End Class
End Namespace
