' Restores one edited element of the histogram chart to the value it had before editing, as part
' of the HistogramFrm form class. The single method reads _ghostAction to pick the element and
' takes the saved value from one of several per-kind fields on the form. For legend entries,
' comment lines and comment labels, it also reads the current row of a checked list to find the
' slot. _ghostAction, the saved fields and those list selections are form state that must already
' be set before the call, and the method only reads them. Whichever branch runs, even none, it
' then starts a background redraw so the preview shows the restored settings.
Imports RENLEVO.DatabaseModule
Imports RENLEVO.GlobalModule
Imports RENLEVO.ReportModule
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports RENLEVO.HelpModule
Imports GrapeCity.Spreadsheet
Imports GrapeCity.Win.Editors.Fields
Imports TXTextControl
Imports TXTextControl.DocumentServer.XmlMailMerge
Imports FarPoint.Win.Spread
Imports Nevron.Chart.WinForm
Namespace ZENDEZO
Partial Class HistogramFrm

	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts back the saved original of the one chart element whose edit was cancelled, then redraws
    ''' the preview. _ghostAction picks the element, and the matching saved field
    ''' (_textLineStructure, _fillStructure, _lineGroupsStructure, _tickmarkStructure and so on)
    ''' must already hold that element's settings from when the edit began. Only one element is
    ''' covered at a time, because each kind of setting has a single saved slot.
    ''' </summary>
    Sub GhostReset()
        ' Each case writes only to _histogram and leaves _ghostAction and the saved fields
        ' untouched, so a second call restores from the same saved fields again. A value with no
        ' matching case changes nothing but still reaches the redraw at the end.
        Select Case Me._ghostAction
            ' Title slots are laid out the same way for Title1 and Title2: index 2 holds the plain
            ' title, 3 the S variant, 0 the G variant and 1 the GS variant. For example, LAB2GS
            ' writes Title2(1).
            Case GhostActions_Enum.LAB1
                Me._histogram.Labs.Title1(2) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB2
                Me._histogram.Labs.Title2(2) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB1S
                Me._histogram.Labs.Title1(3) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB2S
                Me._histogram.Labs.Title2(3) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB1G
                Me._histogram.Labs.Title1(0) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB2G
                Me._histogram.Labs.Title2(0) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB1GS
                Me._histogram.Labs.Title1(1) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB2GS
                Me._histogram.Labs.Title2(1) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LEGLAB
                Me._histogram.Legend.Label = Me._textLineStructure.Clone
            ' LABR cases restore Axis(n).Ref.Label and LABA cases restore Axis(n).Label, with the
            ' trailing digit minus one as the axis index. So LABR3 writes Axis(2).Ref.Label.
            Case GhostActions_Enum.LABR1
                Me._histogram.Axis(0).Ref.Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABR2
                Me._histogram.Axis(1).Ref.Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABR3
                Me._histogram.Axis(2).Ref.Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABR4
                Me._histogram.Axis(3).Ref.Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABA1
                Me._histogram.Axis(0).Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABA2
                Me._histogram.Axis(1).Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABA3
                Me._histogram.Axis(2).Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABA4
                Me._histogram.Axis(3).Label = Me._textLineStructure.Clone
            ' Each paired case, the name with and without the O, restores the same target, so both
            ' ways into the edit share one undo path. Entry 0 of TextLabels is fixed and does not
            ' depend on any list selection.
            Case GhostActions_Enum.LEGHLAB, _
                    GhostActions_Enum.LEGHOLAB
                Me._histogram.Legend.TextLabels(0).TxT = Me._textLineStructure.Clone
            Case GhostActions_Enum.LEGHSLAB, _
                    GhostActions_Enum.LEGHOSLAB
                ' The slot comes from _tLabIndexes at the list's SelectedIndex plus one, so
                ' selected row 0 reads _tLabIndexes(1). The selection must still be on the row
                ' that was edited, or a different legend label is overwritten. A SelectedIndex of
                ' -1 would read _tLabIndexes(0).
                Me._histogram.Legend.TextLabels(Me._tLabIndexes(GetCheckedListBox1().SelectedIndex + 1)).TxT = Me._textLineStructure.Clone
            Case GhostActions_Enum.LEGVLAB, _
                    GhostActions_Enum.LEGVOLAB
                Me._histogram.Legend.ValueLabels2(0).TxT = Me._textLineStructure.Clone
            Case GhostActions_Enum.LEGVSLAB, _
                    GhostActions_Enum.LEGVOSLAB
                ' This uses the same lookup as the text labels but goes through _vLabIndexes and
                ' GetCheckedListBoxControl40. For example, selected row 2 writes
                ' ValueLabels2(_vLabIndexes(3)).
                Me._histogram.Legend.ValueLabels2(Me._vLabIndexes(GetCheckedListBoxControl40().SelectedIndex + 1)).TxT = Me._textLineStructure.Clone
            Case GhostActions_Enum.LEGHCLAB, _
                    GhostActions_Enum.LEGHOCLAB
                Me._histogram.Legend.SymbolLabels(0).TxT = Me._textLineStructure.Clone
            Case GhostActions_Enum.LEGHCSLAB, _
                    GhostActions_Enum.LEGHOCSLAB
            Case GhostActions_Enum.LEGLAB2
                Me._histogram.Legend.Label2 = Me._textLineStructure.Clone
            Case GhostActions_Enum.LEGHTIT, _
                    GhostActions_Enum.LEGHOTIT
                ' Title restores use the same index lookup as the TxT cases. The TxT and the Title
                ' of one legend entry share the single _textLineStructure slot, so only one of
                ' them can be restored per call.
                Me._histogram.Legend.TextLabels(Me._tLabIndexes(GetCheckedListBox1().SelectedIndex + 1)).Title = Me._textLineStructure.Clone
            Case GhostActions_Enum.LEGVTIT, _
                    GhostActions_Enum.LEGVOTIT
                Me._histogram.Legend.ValueLabels2(Me._vLabIndexes(GetCheckedListBoxControl40().SelectedIndex + 1)).Title = Me._textLineStructure.Clone
            Case GhostActions_Enum.LEGHCTIT, _
                    GhostActions_Enum.LEGHOCTIT
            ' From here on, fills are read from _fillStructure and line styles from
            ' _lineGroupsStructure. The case decides which slot is read, so a fill edit must have
            ' saved into _fillStructure rather than the line slot.
            Case GhostActions_Enum.LEGFRAME
                Me._histogram.Legend.Fill = Me._fillStructure.Clone
            Case GhostActions_Enum.PDFlLFRAME
                Me._histogram.PlotDataSet.BackgroundFill = Me._fillStructure.Clone
            Case GhostActions_Enum.PDFlLGRAPH
                Me._histogram.PlotDataSet.InteriorFill = Me._fillStructure.Clone
            ' Only Group(0) of each fill group is restored, and any further groups keep their
            ' current fill.
            Case GhostActions_Enum.GRFIL1
                Me._histogram.HistoParameters.Histo.FillG.Group(0).Fill = Me._fillStructure.Clone
            Case GhostActions_Enum.GRLIN1
                Me._histogram.HistoParameters.Histo.Border.Line = Me._lineGroupsStructure.Clone
            ' GRLINTR, GRLINFR and GRLINNO write the same Border.Line targets as GRBORDERTR,
            ' GRBORDERFR and GRBORDERNO further down, so either action undoes the same property.
            Case GhostActions_Enum.GRLINTR
                Me._histogram.DTraceLine.Border.Line = Me._lineGroupsStructure.Clone
            Case GhostActions_Enum.GRLINFR
                Me._histogram.FreqPoly.Border.Line = Me._lineGroupsStructure.Clone
            Case GhostActions_Enum.GRLINNO
                Me._histogram.Normal.Border.Line = Me._lineGroupsStructure.Clone
            ' GRMEAN restores only the mean line style. GRMEANCOLOR near the end can also restore
            ' the end additions, depending on _ghostLinePart.
            Case GhostActions_Enum.GRMEAN
                Me._histogram.MeanLineHort.Border.Line = Me._lineGroupsStructure.Clone
            Case GhostActions_Enum.GRFIL1S
                Me._histogram.DTraceLine.FillG.Group(0).Fill = Me._fillStructure.Clone
            Case GhostActions_Enum.GRTRNFILL
                Me._histogram.FreqPoly.FillG.Group(0).Fill = Me._fillStructure.Clone
            Case GhostActions_Enum.GRNORFILL
                Me._histogram.Normal.FillG.Group(0).Fill = Me._fillStructure.Clone
            ' The _C cases repeat the targets of the matching plain cases, so LAB1_C writes
            ' Title1(2) just as LAB1 does. Either form of the action therefore restores the same
            ' title, axis label or legend caption.
            Case GhostActions_Enum.LAB1_C
                Me._histogram.Labs.Title1(2) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB2_C
                Me._histogram.Labs.Title2(2) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB1S_C
                Me._histogram.Labs.Title1(3) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB2S_C
                Me._histogram.Labs.Title2(3) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB1G_C
                Me._histogram.Labs.Title1(0) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB2G_C
                Me._histogram.Labs.Title2(0) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB1GS_C
                Me._histogram.Labs.Title1(1) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LAB2GS_C
                Me._histogram.Labs.Title2(1) = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABR1_C
                Me._histogram.Axis(0).Ref.Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABR2_C
                Me._histogram.Axis(1).Ref.Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABR3_C
                Me._histogram.Axis(2).Ref.Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABR4_C
                Me._histogram.Axis(3).Ref.Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABA1_C
                Me._histogram.Axis(0).Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABA2_C
                Me._histogram.Axis(1).Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABA3_C
                Me._histogram.Axis(2).Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LABA4_C
                Me._histogram.Axis(3).Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LEGLAB_C
                Me._histogram.Legend.Label = Me._textLineStructure.Clone
            Case GhostActions_Enum.LEGLAB2_C
                Me._histogram.Legend.Label2 = Me._textLineStructure.Clone
            ' Tick cases pair major and minor marks per axis, with the trailing digit minus one as
            ' the axis index. So TICKMIH3 writes Axis(2).TickMinor.
            Case GhostActions_Enum.TICKMAH1
                Me._histogram.Axis(0).TickMajor = Me._tickmarkStructure.Clone
            Case GhostActions_Enum.TICKMIH1
                Me._histogram.Axis(0).TickMinor = Me._tickmarkStructure.Clone
            Case GhostActions_Enum.TICKMAH2
                Me._histogram.Axis(1).TickMajor = Me._tickmarkStructure.Clone
            Case GhostActions_Enum.TICKMIH2
                Me._histogram.Axis(1).TickMinor = Me._tickmarkStructure.Clone
            Case GhostActions_Enum.TICKMAH3
                Me._histogram.Axis(2).TickMajor = Me._tickmarkStructure.Clone
            Case GhostActions_Enum.TICKMIH3
                Me._histogram.Axis(2).TickMinor = Me._tickmarkStructure.Clone
            Case GhostActions_Enum.TICKMAH4
                Me._histogram.Axis(3).TickMajor = Me._tickmarkStructure.Clone
            Case GhostActions_Enum.TICKMIH4
                Me._histogram.Axis(3).TickMinor = Me._tickmarkStructure.Clone
            ' Panel restores replace whole axis objects, which also replaces the labels, ticks,
            ' lines and number formats that the finer cases restore one at a time. _axisParmsFirst
            ' and _axisParmsSecond must hold the axes as the panel found them, here Axis(2) and
            ' Axis(3).
            Case GhostActions_Enum.BINLIMITSPANEL
                Me._histogram.Axis(2) = Me._axisParmsFirst.Clone
                Me._histogram.Axis(3) = Me._axisParmsSecond.Clone
                ' _binBndSkipCount to _binMidSkipType hold, in that order, the boundary skip count,
                ' boundary skip type, midpoint skip count and midpoint skip type.
                Me._histogram.HistoParameters.BinBndSkipCount = Me._binBndSkipCount
                Me._histogram.HistoParameters.BinBndSkipType = Me._binBndSkipType
                Me._histogram.HistoParameters.BinMidSkipCount = Me._binMidSkipCount
                Me._histogram.HistoParameters.BinMidSkipType = Me._binMidSkipType
            ' AXISPANEL1 uses the same two saved slots as BINLIMITSPANEL but applies them to
            ' Axis(0) and Axis(1), and it leaves the bin skip settings alone. The slots must
            ' therefore have been filled from the axes of whichever panel was opened.
            Case GhostActions_Enum.AXISPANEL1
                Me._histogram.Axis(0) = Me._axisParmsFirst.Clone
                Me._histogram.Axis(1) = Me._axisParmsSecond.Clone
            ' The graph panel and the meta action both restore the complete Meta object from
            ' _metaType.
            Case GhostActions_Enum.GRAPHPANEL, _
                    GhostActions_Enum.META
                Me._histogram.Meta = Me._metaType.Clone
            ' Number formats sit on each axis's Ref, the same object whose Label the LABR cases
            ' restore. The trailing digit minus one again gives the axis, so NUMFORMAT2 writes
            ' Axis(1).Ref.Format.
            Case GhostActions_Enum.NUMFORMAT1
                Me._histogram.Axis(0).Ref.Format = Me._numberFormatStructure.Clone
            Case GhostActions_Enum.NUMFORMAT2
                Me._histogram.Axis(1).Ref.Format = Me._numberFormatStructure.Clone
            Case GhostActions_Enum.NUMFORMAT3
                Me._histogram.Axis(2).Ref.Format = Me._numberFormatStructure.Clone
            Case GhostActions_Enum.NUMFORMAT4
                Me._histogram.Axis(3).Ref.Format = Me._numberFormatStructure.Clone
            ' LNA cases restore the axis line itself, with the trailing digit minus one as the
            ' axis. For example, LNA4 with _ghostLinePart 1 writes Axis(3).LineAddEnds.
            Case GhostActions_Enum.LNA1
                ' _ghostLinePart tells which part of the line was edited: 0 restores the line style
                ' and 1 restores the end additions. Any other value restores nothing for this
                ' element.
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.Axis(0).Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.Axis(0).LineAddEnds = Me._lineAddEndsType.Clone
                End Select
            Case GhostActions_Enum.LNA2
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.Axis(1).Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.Axis(1).LineAddEnds = Me._lineAddEndsType.Clone
                End Select
            Case GhostActions_Enum.LNA3
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.Axis(2).Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.Axis(2).LineAddEnds = Me._lineAddEndsType.Clone
                End Select
            Case GhostActions_Enum.LNA4
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.Axis(3).Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.Axis(3).LineAddEnds = Me._lineAddEndsType.Clone
                End Select
            ' Grid cases write the same saved value to two axes, here Axis(0) and Axis(1). After a
            ' restore the two grids match, even if they differed before the edit.
            Case GhostActions_Enum.LNGMH
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.Axis(0).GridMajor.Line = Me._lineGroupsStructure.Clone
                        Me._histogram.Axis(1).GridMajor.Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.Axis(0).GridMajor.LineAddEnds = Me._lineAddEndsType.Clone
                        Me._histogram.Axis(1).GridMajor.LineAddEnds = Me._lineAddEndsType.Clone
                End Select
            Case GhostActions_Enum.LNGMIH
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.Axis(0).GridMinor.Line = Me._lineGroupsStructure.Clone
                        Me._histogram.Axis(1).GridMinor.Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.Axis(0).GridMinor.LineAddEnds = Me._lineAddEndsType.Clone
                        Me._histogram.Axis(1).GridMinor.LineAddEnds = Me._lineAddEndsType.Clone
                End Select
            ' The second grid pair covers Axis(3) and then Axis(2). Both get the same saved value,
            ' so the write order does not change the result.
            Case GhostActions_Enum.LNGMH2
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.Axis(3).GridMajor.Line = Me._lineGroupsStructure.Clone
                        Me._histogram.Axis(2).GridMajor.Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.Axis(3).GridMajor.LineAddEnds = Me._lineAddEndsType.Clone
                        Me._histogram.Axis(2).GridMajor.LineAddEnds = Me._lineAddEndsType.Clone
                End Select
            Case GhostActions_Enum.LNGMIH2
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.Axis(3).GridMinor.Line = Me._lineGroupsStructure.Clone
                        Me._histogram.Axis(2).GridMinor.Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.Axis(3).GridMinor.LineAddEnds = Me._lineAddEndsType.Clone
                        Me._histogram.Axis(2).GridMinor.LineAddEnds = Me._lineAddEndsType.Clone
                End Select
            ' GridLine1 and GridLine2 are indexed 0 and 1: the V cases use index 1 and the V0
            ' cases use index 0. So LNGMIV0 writes GridLine2(0).
            Case GhostActions_Enum.LNGMV
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.GridLine1(1).Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.GridLine1(1).LineAddEnds = Me._lineAddEndsType.Clone
                End Select
            Case GhostActions_Enum.LNGMIV
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.GridLine2(1).Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.GridLine2(1).LineAddEnds = Me._lineAddEndsType.Clone
                End Select
            Case GhostActions_Enum.LNGMV0
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.GridLine1(0).Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.GridLine1(0).LineAddEnds = Me._lineAddEndsType.Clone
                End Select
            Case GhostActions_Enum.LNGMIV0
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.GridLine2(0).Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.GridLine2(0).LineAddEnds = Me._lineAddEndsType.Clone
                End Select
            ' Box plot and dot plot borders each have their own saved slot instead of using
            ' _lineGroupsStructure.
            Case GhostActions_Enum.GRBOXPLOTBORDER
                Me._histogram.BorderBoxHort = Me._borderBoxPlotType.Clone
            Case GhostActions_Enum.GRDOTPLOTBORDER
                Me._histogram.BorderDotHort = Me._borderDotPlotType.Clone
            ' LEGBORDER restores the legend frame line, while LEGFRAME above restores the legend
            ' fill. The two read different saved slots.
            Case GhostActions_Enum.LEGBORDER
                Me._histogram.Legend.Frame = Me._lineGroupsStructure.Clone
            Case GhostActions_Enum.LNCOM1
                ' The comment line is found from the list's SelectedIndex plus one, so row 0 of
                ' the list maps to Line(1). The selection must still be on the edited row when
                ' this runs.
                Me._histogram.Line(GetCheckedListBox12().SelectedIndex + 1).Line = Me._lineGroupsStructure.Clone
            Case GhostActions_Enum.LABCOM1
                ' Comment labels use the same plus-one mapping through their own list. For
                ' example, selected row 4 writes Comments(5).
                Me._histogram.Labs.Comments(GetCheckedListBox2().SelectedIndex + 1) = Me._textLineStructure.Clone
            ' PDFlLFRAME1 restores the background frame line, which is separate from the
            ' background fill restored by PDFlLFRAME.
            Case GhostActions_Enum.PDFlLFRAME1
                Me._histogram.PlotDataSet.BackgroundFrame = Me._lineGroupsStructure.Clone
            Case GhostActions_Enum.GRBORDERTR
                Me._histogram.DTraceLine.Border.Line = Me._lineGroupsStructure.Clone
            Case GhostActions_Enum.GRBORDERFR
                Me._histogram.FreqPoly.Border.Line = Me._lineGroupsStructure.Clone
            Case GhostActions_Enum.GRBORDERNO
                Me._histogram.Normal.Border.Line = Me._lineGroupsStructure.Clone
            ' GRMEANCOLOR writes the same Border.Line as GRMEAN when _ghostLinePart is 0 and
            ' writes the end additions when it is 1. Any other value restores nothing.
            Case GhostActions_Enum.GRMEANCOLOR
                Select Case Me._ghostLinePart
                    Case 0
                        Me._histogram.MeanLineHort.Border.Line = Me._lineGroupsStructure.Clone
                    Case 1
                        Me._histogram.MeanLineHort.Border.LineAddEnds = Me._lineAddEndsType.Clone
                End Select
        End Select

        ' The redraw comes after the Select so it draws the restored settings, and it runs even
        ' when no case matched.
        StartBackgroundRedraw()
    End Sub

End Class
End Namespace
