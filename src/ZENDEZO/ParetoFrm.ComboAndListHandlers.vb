' Two event handlers copy edits from the form's combo boxes and checked lists into the _barChart
' settings object and then call StartBackgroundRedraw. ComboBoxChanged finds the sender by control
' name and writes its text into an axis label, title, legend label, reference or cross-axis
' setting, Y limit, grid line text or other-value setting. OnItemCheckChanged switches legend
' labels, lines, extra symbols or comments on or off and enables the matching edit panel. Input is
' ignored while _eventsWired is False or _intValue20 is 1. With Option Strict Off, combo text
' assigned to a non-string chart member is converted at run time and can throw on text that does
' not convert.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
	Inherits System.Windows.Forms.Form



    Private Sub ComboBoxChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' When _eventsWired is False the whole handler does nothing, including the redraw.
        If _eventsWired Then
            Dim ComboBoxName As String

            ' The sender is matched by Name, not by reference, so the first branch whose control
            ' has that Name wins.
            ComboBoxName = CType(sender, ComboBox).Name

            If ComboBoxName = CType(ComboBox05, Control).Name Then
                ' Axis indices 0 to 3 take their label text from ComboBox05, ComboBox22,
                ' ComboBox06 and ComboBox12 in that order.
                _barChart.Axis(0).Label.Text = CType(ComboBox05, ComboBox).Text
            ElseIf ComboBoxName = CType(ComboBox22, Control).Name Then
                _barChart.Axis(1).Label.Text = CType(ComboBox22, ComboBox).Text
            ElseIf ComboBoxName = CType(ComboBox06, Control).Name Then
                _barChart.Axis(2).Label.Text = CType(ComboBox06, ComboBox).Text
            ElseIf ComboBoxName = CType(ComboBox12, Control).Name Then
                _barChart.Axis(3).Label.Text = CType(ComboBox12, ComboBox).Text
            ElseIf ComboBoxName = CType(ComboBox04, Control).Name Then
                ' Title1 and Title2 are paired per index: index 2 comes from ComboBox04 and
                ' ComboBox032, index 3 from ComboBox022 and ComboBox012, index 0 from ComboBoxNc
                ' and ComboBox5, and index 1 from ComboBox4 and ComboBox32.
                _barChart.Labs.Title1(2).Text = CType(ComboBox04, ComboBox).Text
            ElseIf ComboBoxName = CType(ComboBox032, Control).Name Then
                _barChart.Labs.Title2(2).Text = CType(ComboBox032, ComboBox).Text
            ElseIf ComboBoxName = CType(ComboBox022, Control).Name Then
                _barChart.Labs.Title1(3).Text = CType(ComboBox022, ComboBox).Text
            ElseIf ComboBoxName = CType(ComboBox012, Control).Name Then
                _barChart.Labs.Title2(3).Text = CType(ComboBox012, ComboBox).Text
            ElseIf ComboBoxName = CType(ComboBoxNc, Control).Name Then
                _barChart.Labs.Title1(0).Text = CType(ComboBoxNc, ComboBox).Text
            ElseIf ComboBoxName = CType(ComboBox5, Control).Name Then
                _barChart.Labs.Title2(0).Text = CType(ComboBox5, ComboBox).Text
            ElseIf ComboBoxName = CType(ComboBox4, Control).Name Then
                _barChart.Labs.Title1(1).Text = CType(ComboBox4, ComboBox).Text
            ElseIf ComboBoxName = CType(ComboBox32, Control).Name Then
                _barChart.Labs.Title2(1).Text = CType(ComboBox32, ComboBox).Text
            ElseIf ComboBoxName = CType(FilterComboBox, Control).Name Then
                _barChart.Legend.Label.Text = CType(FilterComboBox, ComboBox).Text
            ElseIf ComboBoxName = CType(ParetoComboBox04, Control).Name Then
                _barChart.Legend.Label2.Text = CType(ParetoComboBox04, ComboBox).Text
            ElseIf ComboBoxName = CType(SortCombo, Control).Name Then
                ' Axis 1 copies the value back out of Axis 0, so it receives the value in whatever
                ' form Axis 0 stored it, and the two axes stay equal.
                _barChart.Axis(0).Ref.MaxHold = CType(SortCombo, ComboBox).Text
                _barChart.Axis(1).Ref.MaxHold = _barChart.Axis(0).Ref.MaxHold
            ElseIf ComboBoxName = CType(FilterCombo, Control).Name Then
                _barChart.Axis(0).Ref.MinHold = CType(FilterCombo, ComboBox).Text
                _barChart.Axis(1).Ref.MinHold = _barChart.Axis(0).Ref.MinHold
            ElseIf ComboBoxName = CType(YearCombo, Control).Name Then
                _barChart.Axis(0).Ref.MaxLineStr = CType(YearCombo, ComboBox).Text
                _barChart.Axis(1).Ref.MaxLineStr = _barChart.Axis(0).Ref.MaxLineStr
            ElseIf ComboBoxName = CType(MonthCombo, Control).Name Then
                _barChart.Axis(0).Ref.MinLineStr = CType(MonthCombo, ComboBox).Text
                _barChart.Axis(1).Ref.MinLineStr = _barChart.Axis(0).Ref.MinLineStr
            ElseIf ComboBoxName = CType(GroupCombo, Control).Name Then
                ' For GroupCombo and RegionCombo the direction is reversed: axis 3 is set first
                ' and axis 2 copies from it.
                _barChart.Axis(3).Ref.MaxLineStr = CType(GroupCombo, ComboBox).Text
                _barChart.Axis(2).Ref.MaxLineStr = _barChart.Axis(3).Ref.MaxLineStr
            ElseIf ComboBoxName = CType(RegionCombo, Control).Name Then
                _barChart.Axis(3).Ref.MinLineStr = CType(RegionCombo, ComboBox).Text
                _barChart.Axis(2).Ref.MinLineStr = _barChart.Axis(3).Ref.MinLineStr
            ElseIf ComboBoxName = CType(LevelCombo, Control).Name Then
                ' Each cross-axis combo sets only its own axis, with no mirroring.
                _barChart.Axis(3).CrossesAxis = CType(LevelCombo, ComboBox).Text
            ElseIf ComboBoxName = CType(EndCombo, Control).Name Then
                _barChart.Axis(2).CrossesAxis = CType(EndCombo, ComboBox).Text
            ElseIf ComboBoxName = CType(DayCombo, Control).Name Then
                _barChart.Axis(0).CrossesAxis = CType(DayCombo, ComboBox).Text
            ElseIf ComboBoxName = CType(StartCombo, Control).Name Then
                _barChart.Axis(1).CrossesAxis = CType(StartCombo, ComboBox).Text
            ElseIf ComboBoxName = CType(PeriodCombo, Control).Name Then
                ' Both limit combos set _groupCountChanged to 1 before writing the limit; nothing
                ' in this handler clears it.
                _groupCountChanged = 1
                ' The combo text goes to ParseNumberOrZero with AxisLimits.YMin as the target
                ' argument.
                Reporting.NumberParser.ParseNumberOrZero(CType(PeriodCombo, ComboBox).Text, _barChart.AxisLimits.YMin)
            ElseIf ComboBoxName = CType(UnitCombo, Control).Name Then
                _groupCountChanged = 1
                Reporting.NumberParser.ParseNumberOrZero(CType(UnitCombo, ComboBox).Text, _barChart.AxisLimits.YMax)
            ElseIf ComboBoxName = CType(ModeCombo, Control).Name Then
                ' The grid line text is set before BuildExtraLines so the rebuild sees the new
                ' text. All four grid line branches pass the same full set of four entries, so the
                ' extra lines are rebuilt from every grid line, not only the one that changed.
                _barChart.GridLine1(0).Txt = CType(ModeCombo, ComboBox).Text
                Reporting.PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf ComboBoxName = CType(TypeCombo, Control).Name Then
                _barChart.GridLine2(0).Txt = CType(TypeCombo, ComboBox).Text
                Reporting.PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf ComboBoxName = CType(OrderCombo, Control).Name Then
                _barChart.GridLine1(1).Txt = CType(OrderCombo, ComboBox).Text
                Reporting.PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf ComboBoxName = CType(KindCombo, Control).Name Then
                _barChart.GridLine2(1).Txt = CType(KindCombo, ComboBox).Text
                Reporting.PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf ComboBoxName = CType(ComboBoxNC1, Control).Name Then
                ' OtherValue and OtherLabel take the combo text directly and trigger nothing
                ' beyond the common redraw.
                _barChart.OtherValue = CType(ComboBoxNC1, ComboBox).Text
            ElseIf ComboBoxName = CType(ComboBoxNC3, Control).Name Then
                _barChart.OtherLabel = CType(ComboBoxNC3, ComboBox).Text
            End If

            ' The redraw starts for any sender once events are wired, even one whose name matched
            ' no branch.
            StartBackgroundRedraw()
        End If
    End Sub

    Private Sub OnItemCheckChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        Dim CheckBoxName As String
        Dim Index As Integer


        ' While _intValue20 is 1, check changes are not passed to the chart.
        If _intValue20 = 1 Then
            Exit Sub
        End If

        CheckBoxName = CType(sender, CheckedListBox).Name

        If CheckBoxName = ParetoCheckedList02.Name Then
            ' e.Index is the zero-based row, and the +1 reads the one-based map. For example, row
            ' 0 reads _intArray4(1), which gives the value label number.
            Index = _intArray4(e.Index + 1)
            ' A mapped index outside 1 to NumVLab, such as 0, skips both the update and the
            ' redraw.
            If Index <= _barChart.Legend.NumVLab And Index > 0 Then
                ' ItemCheck fires before the item's state changes, so the new state comes from
                ' e.NewValue and not from the list. Any state other than Unchecked, including
                ' Indeterminate, counts as shown.
                If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                    _barChart.Legend.ValueLabels2(Index).Show = 0
                    ' The panel's Enabled state follows the item just toggled, not whether any
                    ' item in the list is still checked.
                    CType(GetPanel09(), Control).Enabled = False
                Else
                    _barChart.Legend.ValueLabels2(Index).Show = 1
                    CType(GetPanel09(), Control).Enabled = True
                End If
                StartBackgroundRedraw()
            End If
        ElseIf CheckBoxName = ParetoCheckedList01.Name Then
            ' This works the same as the value label branch, but uses _intArray3 and checks
            ' against NumSLab for symbol labels.
            Index = _intArray3(e.Index + 1)
            If Index <= _barChart.Legend.NumSLab And Index > 0 Then
                If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                    _barChart.Legend.SymbolLabels(Index).Show = 0
                    CType(GetPanel13(), Control).Enabled = False
                Else
                    _barChart.Legend.SymbolLabels(Index).Show = 1
                    CType(GetPanel13(), Control).Enabled = True
                End If
                StartBackgroundRedraw()
            End If
        ElseIf CheckBoxName = ParetoCheckedList04.Name Then
            If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                ' Lines are addressed directly at e.Index + 1 with no map or range check, so list
                ' rows must match Line entries in order.
                _barChart.Line(e.Index + 1).Active = 0
                CType(GetPanel4(), Control).Enabled = False
            Else
                _barChart.Line(e.Index + 1).Active = 1
                CType(GetPanel4(), Control).Enabled = True
            End If
            ' After a line's Active flag changes, the legend list is refilled using NumLines - 1
            ' before the redraw.
            Call FillLegendList(_barChart.NumLines - 1)
            StartBackgroundRedraw()
        ElseIf CheckBoxName = ParetoCheckedList05.Name Then
            If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                ' Extra symbols are addressed directly at e.Index + 1, like lines.
                ' ApplyLegendSymbols then runs, so the legend picks up the change before the
                ' redraw.
                _barChart.ExtraSymbols.Ref(e.Index + 1).Active = 0
                CType(GetPanel72(), Control).Enabled = False
            Else
                _barChart.ExtraSymbols.Ref(e.Index + 1).Active = 1
                CType(GetPanel72(), Control).Enabled = True
            End If
            Call ApplyLegendSymbols()
            StartBackgroundRedraw()
        ElseIf CheckBoxName = ParetoCheckedList06.Name Then
            If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                ' Comments are toggled at e.Index + 1 with no legend refresh; only the redraw
                ' follows.
                _barChart.Labs.Comments(e.Index + 1).Active = 0
                CType(GetPanel6(), Control).Enabled = False
            Else
                _barChart.Labs.Comments(e.Index + 1).Active = 1
                CType(GetPanel6(), Control).Enabled = True
            End If
            StartBackgroundRedraw()
        End If

    End Sub

End Class
End Namespace
