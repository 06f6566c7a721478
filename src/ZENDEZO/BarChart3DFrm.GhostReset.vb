' Restores one saved style onto one element of a 3D bar chart and then redraws it. The integer in
' _ghostAction picks both the element and the saved field to read. Text styles come from
' _textLineSettings. Solid colors are rebuilt from the packed integer in _groupCount. Ticks,
' number formats, whole axes, lines, line ends, symbol groups and fill groups each come from their
' own saved field. The caller must set _ghostAction and the matching saved field before calling
' GhostReset, and for line ids also _ghostLinePart.
Imports System.Drawing.Printing
Imports Nevron.Chart.WinForm
Imports Nevron.Chart
Imports Nevron.Chart.ThreeDimensional
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BarChart3DFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the saved style back onto the chart element picked by _ghostAction, then redraws. The
    ''' saved fields are only read here. Each case hands the chart the result of Clone, not the
    ''' field itself.
    ''' </summary>
    Public Sub GhostReset()

        ' There is no Case Else, so an id that matches no case changes nothing on the chart and
        ' falls through to the redraw at the end. Ids are not grouped in numeric order in every
        ' block: 60 sits among the axis reference labels, and 225 among the tick ids.
        Select Case _ghostAction

            ' Ids 1 to 8 alternate between the two title arrays, odd ids to Title1 and even ids to
            ' Title2. The slot order is 3, 3, 2, 2, 0, 0, 1, 1. For example, id 5 writes Title1(0)
            ' and id 8 writes Title2(1).
            Case 1
                Chart.Labs.Title1(3) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 2
                Chart.Labs.Title2(3) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 3
                Chart.Labs.Title1(2) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 4
                Chart.Labs.Title2(2) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 5
                Chart.Labs.Title1(0) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 6
                Chart.Labs.Title2(0) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 7
                Chart.Labs.Title1(1) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 8
                Chart.Labs.Title2(1) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)

            ' Ids 10 to 13 and 60 restore axis reference labels, but the axis order is 0, 1, 3, 2,
            ' 4. So id 12 writes Axis(3) and id 13 writes Axis(2), not the other way round.
            Case 9
                Chart.Legend.Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 10
                Chart.Axis(0).Ref.Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 11
                Chart.Axis(1).Ref.Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 12
                Chart.Axis(3).Ref.Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 13
                Chart.Axis(2).Ref.Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 60
                Chart.Axis(4).Ref.Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)

            ' Ids 14 to 18 restore the axis labels themselves rather than their Ref labels. They
            ' use the same 0, 1, 3, 2, 4 axis order, so id 16 goes to Axis(3).
            Case 14
                Chart.Axis(0).Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 15
                Chart.Axis(1).Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 16
                Chart.Axis(3).Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 17
                Chart.Axis(2).Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 18
                Chart.Axis(4).Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)

                'legend 
            Case 19
                ' Group label slot 0 is restored by its own id. The list-box lookup in the next
                ' case never reaches slot 0 through the +1 offset unless GroupOrder maps there.
                Chart.Legend.GroupLabels(0).TxT = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 20, 21
                ' The group slot is looked up through GroupOrder at the selected row plus one, and
                ' it is read at reset time. Selected row 0 reads GroupOrder(1), and that value
                ' indexes GroupLabels. If the selection moved after the style was saved, the saved
                ' style lands on whichever group is selected now.
                Dim i As Integer = Chart.Legend.GroupOrder(GetListBoxGroupLegend().SelectedIndex + 1)
                Chart.Legend.GroupLabels(i).TxT = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 30, 32
                ' Ids 30 and 32 both restore symbol label slot 0 and no other symbol label.
                Chart.Legend.SymbolLabels(0).TxT = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)

            Case 34
                Chart.Legend.Label2 = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 35, 36
                ' The slot is found with the same lookup as ids 20 and 21. Here, though, the
                ' group's Title is restored instead of its TxT.
                Dim i As Integer = Chart.Legend.GroupOrder(GetListBoxGroupLegend().SelectedIndex + 1)
                Chart.Legend.GroupLabels(i).Title = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 43
                ' Color ids read _groupCount as a packed ARGB integer, not a count.
                ' Color.FromArgb(Int32) splits it into alpha, red, green and blue bytes, so
                ' &HFF0000FF gives opaque blue.
                Chart.Legend.Fill.SolidColor = Color.FromArgb(_groupCount)

            Case 44
                ' Ids 44 and 45 restore the background and interior fills of PD from the same
                ' packed color.
                Chart.PD.BackgroundFill.SolidColor = Color.FromArgb(_groupCount)
            Case 45
                Chart.PD.InteriorFill.SolidColor = Color.FromArgb(_groupCount)


            Case 61
                ' Ids 61 and 62 do the same thing, both writing the single DataLabel from the
                ' text-style field.
                Chart.DataLabel = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 62
                Chart.DataLabel = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)

            Case 70
                ' Ids 70 to 75 map to Wall(id - 70), so id 73 recolors Wall(3). Only the fill
                ' color is restored; the wall border lines use ids 350 to 355.
                Chart.Wall(0).FillFormat.Fill.SolidColor = Color.FromArgb(_groupCount)
            Case 71
                Chart.Wall(1).FillFormat.Fill.SolidColor = Color.FromArgb(_groupCount)
            Case 72
                Chart.Wall(2).FillFormat.Fill.SolidColor = Color.FromArgb(_groupCount)
            Case 73
                Chart.Wall(3).FillFormat.Fill.SolidColor = Color.FromArgb(_groupCount)
            Case 74
                Chart.Wall(4).FillFormat.Fill.SolidColor = Color.FromArgb(_groupCount)
            Case 75
                Chart.Wall(5).FillFormat.Fill.SolidColor = Color.FromArgb(_groupCount)
            Case 76
                ' The custom light takes a solid color from the same packed integer as the fills.
                Chart.CustomLightColor.SolidColor = Color.FromArgb(_groupCount)

            Case 77
                ' Ids 77 to 79 map to FillStrip(id - 77), so id 79 recolors FillStrip(2).
                Chart.FillStrip(0).FillFormat.Fill.SolidColor = Color.FromArgb(_groupCount)
            Case 78
                Chart.FillStrip(1).FillFormat.Fill.SolidColor = Color.FromArgb(_groupCount)
            Case 79
                Chart.FillStrip(2).FillFormat.Fill.SolidColor = Color.FromArgb(_groupCount)

            Case 80
                ' Id 80 restores the reference value fill color. Its frame line is handled by id
                ' 333.
                Chart.ReferenceValueFill.SolidColor = Color.FromArgb(_groupCount)
            Case 101
                ' Ids 101 to 108 repeat the title mapping of ids 1 to 8, so id - 100 gives the
                ' same slot. For example, id 105 writes Title1(0), just as id 5 does.
                Chart.Labs.Title1(3) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 102
                Chart.Labs.Title2(3) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 103
                Chart.Labs.Title1(2) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 104
                Chart.Labs.Title2(2) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 105
                Chart.Labs.Title1(0) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 106
                Chart.Labs.Title2(0) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 107
                Chart.Labs.Title1(1) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 108
                Chart.Labs.Title2(1) = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)

            Case 109
                ' Ids 109 to 112 repeat ids 14 to 17 with the same 0, 1, 3, 2 axis order. Axis(4)
                ' is handled separately by id 119.
                Chart.Axis(0).Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 110
                Chart.Axis(1).Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 111
                Chart.Axis(3).Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 112
                Chart.Axis(2).Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)

            Case 113
                ' Ids 113 to 116 repeat ids 10 to 13. Axis(4) is handled by id 120 rather than
                ' 117, which restores the legend label.
                Chart.Axis(0).Ref.Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 114
                Chart.Axis(1).Ref.Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 115
                Chart.Axis(3).Ref.Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 116
                Chart.Axis(2).Ref.Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)

            Case 117
                Chart.Legend.Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 118
                Chart.Legend.Label2 = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 119
                Chart.Axis(4).Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 120
                Chart.Axis(4).Ref.Label = CType(_textLineSettings.Clone, LegendStructures.TextLineStructure)
            Case 201
                ' Tick ids restore from _tickmarkSettings. Only Axis(0) and Axis(1) have a
                ' minor-tick id (202 and 204). Axis(3), Axis(2) and Axis(4) restore only the major
                ' ticks, through 205, 207 and 225.
                Chart.Axis(0).TickMajor = CType(_tickmarkSettings.Clone, LegendStructures.TickmarkStructure)
            Case 202
                Chart.Axis(0).TickMinor = CType(_tickmarkSettings.Clone, LegendStructures.TickmarkStructure)
            Case 203
                Chart.Axis(1).TickMajor = CType(_tickmarkSettings.Clone, LegendStructures.TickmarkStructure)
            Case 204
                Chart.Axis(1).TickMinor = CType(_tickmarkSettings.Clone, LegendStructures.TickmarkStructure)
            Case 205
                Chart.Axis(3).TickMajor = CType(_tickmarkSettings.Clone, LegendStructures.TickmarkStructure)
            Case 207
                Chart.Axis(2).TickMajor = CType(_tickmarkSettings.Clone, LegendStructures.TickmarkStructure)
            Case 225
                Chart.Axis(4).TickMajor = CType(_tickmarkSettings.Clone, LegendStructures.TickmarkStructure)
            Case 209
                ' Only Axis(0) and Axis(1) have a number-format reset, and it writes Ref.Format,
                ' the reference format, not a format on the axis itself.
                Chart.Axis(0).Ref.Format = CType(_numberFormatSettings.Clone, LegendStructures.NumberFormatStructure)
            Case 210
                Chart.Axis(1).Ref.Format = CType(_numberFormatSettings.Clone, LegendStructures.NumberFormatStructure)

            Case 217
                ' Ids 217 and 218 replace whole axis entries, so every setting held in those
                ' entries reverts together. Id 217 pairs _xAxisParms with Axis(3) and _yAxisParms
                ' with Axis(2). Id 218 pairs them with Axis(0) and Axis(1).
                Chart.Axis(3) = CType(_xAxisParms.Clone, LegendStructures.AxisParmsType)
                Chart.Axis(2) = CType(_yAxisParms.Clone, LegendStructures.AxisParmsType)
            Case 218
                Chart.Axis(0) = CType(_xAxisParms.Clone, LegendStructures.AxisParmsType)
                Chart.Axis(1) = CType(_yAxisParms.Clone, LegendStructures.AxisParmsType)

            Case 301
                ' _ghostLinePart picks which part of a line is restored. A value of 0 restores the
                ' line style and 1 restores the end decorations (arrows). Any other value restores
                ' nothing for that id, but the chart is still redrawn.
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(0).Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.Axis(0).LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select
            ' Ids 302, 303 and 304 follow the same part switch for Axis(1), Axis(3) and Axis(2).
            ' Id 309 does the same for Axis(4).
            Case 302
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(1).Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.Axis(1).LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select
            Case 303
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(3).Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.Axis(3).LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select
            Case 304
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(2).Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.Axis(2).LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select
            Case 305
                Select Case _ghostLinePart
                    Case 0
                        ' One saved line style goes to both Axis(0) and Axis(1) major grids. Clone
                        ' is called once per axis rather than sharing one result between them. Id
                        ' 306 does the same for the minor grids of those two axes.
                        Chart.Axis(0).GridMajor.Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                        Chart.Axis(1).GridMajor.Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.Axis(0).GridMajor.LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                        Chart.Axis(1).GridMajor.LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select
            Case 306
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(0).GridMinor.Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                        Chart.Axis(1).GridMinor.Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.Axis(0).GridMinor.LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                        Chart.Axis(1).GridMinor.LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select
            Case 307
                Select Case _ghostLinePart
                    Case 0
                        ' Id 307 covers the major grids of Axis(2) and Axis(3) together. No id
                        ' here restores their minor grids.
                        Chart.Axis(2).GridMajor.Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                        Chart.Axis(3).GridMajor.Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.Axis(2).GridMajor.LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                        Chart.Axis(3).GridMajor.LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select

            Case 309
                Select Case _ghostLinePart
                    Case 0
                        Chart.Axis(4).Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.Axis(4).LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select
            Case 310
                Select Case _ghostLinePart
                    Case 0
                        ' Id 310 touches only the Axis(4) major grid. Unlike ids 305 to 307, it is
                        ' not paired with another axis.
                        Chart.Axis(4).GridMajor.Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.Axis(4).GridMajor.LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select
            Case 319
                ' Legend and background frames take only the line style. _ghostLinePart is not read
                ' for these ids.
                Chart.Legend.Frame = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
            Case 329 'background
                ' Like the legend frame, the background frame replaces the whole frame with the
                ' line style and has no line-end branch.
                Chart.PD.BackgroundFrame = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
            Case 333
                Select Case _ghostLinePart
                    Case 0
                        ' The reference value frame uses the part switch, so its line ends can be
                        ' restored separately from its line style.
                        Chart.ReferenceValueFrame.Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.ReferenceValueFrame.LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select

            Case 350
                ' Ids 350 to 355 map to Wall(id - 350) and restore the wall border line groups
                ' only. The wall fill colors use ids 70 to 75.
                Chart.Wall(0).LineGroups = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
            Case 351
                Chart.Wall(1).LineGroups = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
            Case 352
                Chart.Wall(2).LineGroups = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
            Case 353
                Chart.Wall(3).LineGroups = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
            Case 354
                Chart.Wall(4).LineGroups = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
            Case 355
                Chart.Wall(5).LineGroups = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                'bar lines
            Case 573
                Select Case _ghostLinePart
                    Case 0
                        ' Ids 573 and 561 restore the same ConnectBetweenMeans target in the same
                        ' way, so either id gives the same result.
                        Chart.BarS.ConnectBetweenMeans.Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.BarS.ConnectBetweenMeans.LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select

            Case 557
                Select Case _ghostLinePart
                    Case 0
                        ' Id 557 restores the bar border and id 558 restores the bar line. Both
                        ' use the same part switch as the axis lines.
                        Chart.BarS.Border.Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.BarS.Border.LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select

            Case 558
                Select Case _ghostLinePart
                    Case 0
                        Chart.BarS.Line.Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.BarS.Line.LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select

            Case 559
                ' Ids 559 and 560 replace the whole symbol group and fill group collections of the
                ' bar series from their own saved fields.
                Chart.BarS.SymGroups = CType(_symbolGroupSettings.Clone, LegendStructures.SymbolGroupsStructure)
            Case 560
                Chart.BarS.FillGroups = CType(_fillGroupSettings.Clone, LegendStructures.FillGroupsStructure)

            Case 561
                Select Case _ghostLinePart
                    Case 0
                        Chart.BarS.ConnectBetweenMeans.Line = CType(_lineGroupSettings.Clone, LegendStructures.LineGroupsStructure)
                    Case 1 'arrows
                        Chart.BarS.ConnectBetweenMeans.LineAddEnds = CType(_lineEndSettings.Clone, LegendStructures.LineAddEndsType)
                End Select

        End Select

        ' The redraw runs after every call, including ids that matched no case and line ids whose
        ' _ghostLinePart matched neither branch.
        RenderChart(False)
    End Sub

End Class
End Namespace
