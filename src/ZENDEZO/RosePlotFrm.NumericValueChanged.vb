' Turns each change in the form's spin boxes into an update of the matching setting on _rosePlot,
' then asks for a redraw. NumericValueChanged finds the control by comparing the sender's Name
' against each known spin box. It writes that box's Value into a comment, legend, plot-data or
' extent property, then calls StartPlotWorker. Settings tied to a list row find their target entry
' from the selected index of a checked list, sometimes through the _indexesB, _indexesC, _groupIds
' or GroupOrder tables.
Namespace ZENDEZO
Partial Public NotInheritable Class RosePlotFrm
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "Events"

    ''' <summary>
    ''' Select Case compares names in order and runs only the first Case that matches, so the order
    ''' of the Case lines decides which setting a given name reaches. The cast to SpinBoxNC throws
    ''' InvalidCastException if the sender is of any other type.
    ''' </summary>
    Private Sub NumericValueChanged(ByVal sender As Object, ByVal e As EventArgs) ' Register a change in NumericUpDown (spinBoxes).
        ' When _handlersActive is False nothing is written and no redraw starts.
        If _handlersActive Then
            ' g and d hold a group id read from GroupOrder, and only two cases use them.
            Dim g As Integer, d As Integer

            Select Case CType(sender, RenlevoControls.SpinBoxNC).Name
                Case GetSpinBox01().Name
                    ' SelectedIndex is zero-based while Comments is reached one higher. Selecting
                    ' the third row (SelectedIndex 2) edits Comments(3), and with no selection
                    ' (-1) the index becomes 0.
                    With _rosePlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1)
                        ' Rotation keeps one value per layout type, and the comment's own LayType
                        ' picks which slot this box writes.
                        .Rotation(.LayType) = GetSpinBox01().Value
                    End With
                Case GetSpinBox02().Name
                    With _rosePlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1)
                        .ShiftV(.LayType) = GetSpinBox02().Value
                    End With
                Case GetSpinBox03().Name
                    With _rosePlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1)
                        .ShiftH(.LayType) = GetSpinBox03().Value
                    End With

                Case SpinBox04.Name
                    _rosePlot.PlotData.DataWidth = SpinBox04.Value
                Case SpinBox05.Name
                    _rosePlot.PlotData.DataHeight = SpinBox05.Value
                Case SpinBox48.Name
                    ' Each of the four MarginInside slots, 0 to 3, is bound to its own spin box.
                    _rosePlot.Legend.MarginInside(0) = SpinBox48.Value
                Case SpinBox46.Name
                    _rosePlot.Legend.MarginInside(1) = SpinBox46.Value
                Case SpinBox44.Name
                    _rosePlot.Legend.MarginInside(2) = SpinBox44.Value
                Case SpinBox422.Name
                    _rosePlot.Legend.MarginInside(3) = SpinBox422.Value
                Case SpinBox40.Name
                    _rosePlot.Legend.MarginInsideBetweenColumns = SpinBox40.Value
                Case SpinBox106.Name
                    _rosePlot.Legend.MarginBetweenRowSections = SpinBox106.Value
                Case SpinBox72.Name
                    _rosePlot.Legend.MarginInsideBetweenSymText = SpinBox72.Value
                Case FirstSpinBox.Name
                    ' Margin is filled the same way, one box per slot from 0 to 3.
                    _rosePlot.Legend.Margin(0) = FirstSpinBox.Value
                Case SpinBox24.Name
                    _rosePlot.Legend.Margin(1) = SpinBox24.Value
                Case SpinBox30.Name
                    _rosePlot.Legend.Margin(2) = SpinBox30.Value
                Case SpinBox36.Name
                    _rosePlot.Legend.Margin(3) = SpinBox36.Value
                Case SpinBox10.Name
                    _rosePlot.Legend.SpacingAfter = SpinBox10.Value
                Case SpinBox14.Name
                    _rosePlot.Legend.SpacingBefore = SpinBox14.Value
                Case SpinBox03.Name
                    _rosePlot.Legend.ShiftV = SpinBox03.Value
                Case SpinBox02.Name
                    _rosePlot.Legend.ShiftH = SpinBox02.Value
                Case SpinBoxNC1().Name
                    ' Entry 0 of SymbolLabels is written directly, while the next case reaches a
                    ' list-selected entry instead.
                    _rosePlot.Legend.SymbolLabels(0).SymbolSize = SpinBoxNC1().Value
                Case GetSpinBoxSlot45().Name
                    ' The row is mapped through _indexesB. SelectedIndex 1 reads _indexesB(2), and
                    ' the number stored there is the SymbolLabels index that receives the size.
                    _rosePlot.Legend.SymbolLabels(_indexesB(CheckedListBox1().SelectedIndex + 1)).SymbolSize = GetSpinBoxSlot45().Value
                Case SpinBox04.Name
                    _rosePlot.Legend.GroupLabels(0).SymbolSize = SpinBox04.Value
                Case GetThirdSpinBox().Name
                    ' GroupOrder maps the list row to a group id. If GroupOrder(3) held 5,
                    ' selecting the third row (SelectedIndex 2) would set GroupLabels(5).
                    g = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
                    _rosePlot.Legend.GroupLabels(g).SymbolSize = GetThirdSpinBox().Value
                Case GetSpinBox102().Name
                    d = _rosePlot.Legend.GroupOrder(GetCheckedList1().SelectedIndex + 1)
                    _rosePlot.Legend.GroupLabels(d).VerticalSpace = GetSpinBox102().Value
                Case GetSpinBox1().Name
                    ' TextLabels entries are found through _groupIds using the same one-higher row
                    ' offset. Entry 0 is set directly by its own boxes further down.
                    _rosePlot.Legend.TextLabels(_groupIds(GetCheckedListBox1().SelectedIndex + 1)).VerticalSpace = GetSpinBox1().Value
                Case SpinBoxNC2().Name
                    ' ValueLabels2 entries are found through _indexesC in the same way as
                    ' SymbolLabels uses _indexesB.
                    _rosePlot.Legend.ValueLabels2(_indexesC(CheckedListBox2().SelectedIndex + 1)).VerticalSpace = SpinBoxNC2().Value
                Case GetSpinBoxSlot41().Name
                    _rosePlot.Legend.SymbolLabels(_indexesB(CheckedListBox1().SelectedIndex + 1)).VerticalSpace = GetSpinBoxSlot41().Value
                Case SpinBoxSlot17.Name
                    _rosePlot.Legend.TextLabels(0).Width = SpinBoxSlot17.Value
                Case GetSpinBoxSlot03().Name
                    _rosePlot.Legend.TextLabels(_groupIds(GetCheckedListBox1().SelectedIndex + 1)).Width = GetSpinBoxSlot03().Value
                Case SpinBoxSlot19.Name
                    _rosePlot.Legend.TextLabels(0).Length = SpinBoxSlot19.Value
                Case GetSpinBox2().Name
                    _rosePlot.Legend.TextLabels(_groupIds(GetCheckedListBox1().SelectedIndex + 1)).Length = GetSpinBox2().Value
                Case SpinBoxNC5().Name
                    _rosePlot.Legend.ValueLabels2(0).Width = SpinBoxNC5().Value
                Case SpinBoxNC4().Name
                    _rosePlot.Legend.ValueLabels2(_indexesC(CheckedListBox2().SelectedIndex + 1)).Width = SpinBoxNC4().Value
                Case SpinBoxNC6().Name
                    _rosePlot.Legend.ValueLabels2(0).Length = SpinBoxNC6().Value
                Case SpinBoxNC3().Name
                    _rosePlot.Legend.ValueLabels2(_indexesC(CheckedListBox2().SelectedIndex + 1)).Length = SpinBoxNC3().Value
                Case SpinBoxNC1.Name
                    ' PlotData.Margin has four slots, each tied to one box. The slots are not in
                    ' box-number order: NC4 writes 0, NC3 writes 1, NC1 writes 2 and NC2 writes 3.
                    _rosePlot.PlotData.Margin(2) = SpinBoxNC1.Value
                Case SpinBoxNC2.Name
                    _rosePlot.PlotData.Margin(3) = SpinBoxNC2.Value
                Case SpinBoxNC4.Name
                    _rosePlot.PlotData.Margin(0) = SpinBoxNC4.Value
                Case SpinBoxNC3.Name
                    _rosePlot.PlotData.Margin(1) = SpinBoxNC3.Value
                Case SpinBoxNC6.Name
                    _rosePlot.PlotData.BackgroundTransparency = SpinBoxNC6.Value
                Case SpinBoxNC5.Name
                    _rosePlot.PlotData.InteriorTransparency = SpinBoxNC5.Value
                Case SpinBox01.Name
                    _rosePlot.Legend.Transparency = SpinBox01.Value

                ' Only the two extent counts set _axisRangeChanged, and they set it to 1 before
                ' storing the new count.
                Case NumGroupsBox.Name
                    _axisRangeChanged = 1
                    _rosePlot.Extents.NumGroups = NumGroupsBox.Value
                Case SpinBox.Name
                    _axisRangeChanged = 1
                    _rosePlot.Extents.NumPointsPerGroup = SpinBox.Value
                Case SpinBox42.Name
                    _rosePlot.MagnitudeLabelShiftHorizontal = SpinBox42.Value
                Case SpinBox41.Name
                    _rosePlot.MagnitudeLabelShiftVertical = SpinBox41.Value
            End Select
            ' Runs after every event that passes the flag check, whether or not any Case matched
            ' the sender.
            StartPlotWorker()
        End If
    End Sub

#End Region

End Class
End Namespace
