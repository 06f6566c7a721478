Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class ParetoFrm
	Inherits System.Windows.Forms.Form



    Private Sub ComboBoxChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' While _eventsWired is false, edits change nothing and do not redraw, so controls can be
        ' filled without each fill rewriting the chart.
        If _eventsWired Then
            Dim ComboBoxName As String

            ' Dispatch matches the sender's Name against each combo box, so every combo box
            ' handled here needs a distinct Name.
            ComboBoxName = CType(sender, ComboBox).Name

            If ComboBoxName = CType(GetComboBox05(), Control).Name Then
                _barChart.Axis(0).Label.Text = CType(GetComboBox05(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetComboBox22(), Control).Name Then
                _barChart.Axis(1).Label.Text = CType(GetComboBox22(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetComboBox06(), Control).Name Then
                _barChart.Axis(2).Label.Text = CType(GetComboBox06(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetComboBox12(), Control).Name Then
                _barChart.Axis(3).Label.Text = CType(GetComboBox12(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetComboBox04(), Control).Name Then
                _barChart.Labs.Title1(2).Text = CType(GetComboBox04(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetComboBox032(), Control).Name Then
                _barChart.Labs.Title2(2).Text = CType(GetComboBox032(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetComboBox022(), Control).Name Then
                _barChart.Labs.Title1(3).Text = CType(GetComboBox022(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetComboBox012(), Control).Name Then
                _barChart.Labs.Title2(3).Text = CType(GetComboBox012(), ComboBox).Text
            ElseIf ComboBoxName = CType(get_ComboBoxNc(), Control).Name Then
                _barChart.Labs.Title1(0).Text = CType(get_ComboBoxNc(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetComboBox5(), Control).Name Then
                _barChart.Labs.Title2(0).Text = CType(GetComboBox5(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetComboBox4(), Control).Name Then
                _barChart.Labs.Title1(1).Text = CType(GetComboBox4(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetComboBox32(), Control).Name Then
                _barChart.Labs.Title2(1).Text = CType(GetComboBox32(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetFilterComboBox(), Control).Name Then
                _barChart.Legend.Label.Text = CType(GetFilterComboBox(), ComboBox).Text
            ElseIf ComboBoxName = CType(get_ParetoComboBox04(), Control).Name Then
                _barChart.Legend.Label2.Text = CType(get_ParetoComboBox04(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetSortCombo(), Control).Name Then
                _barChart.Axis(0).Ref.MaxHold = CType(GetSortCombo(), ComboBox).Text
                ' Axis 1 always copies axis 0's hold and line limits, so the two stay paired. Set
                ' axis 0 first, because axis 1 reads it back.
                _barChart.Axis(1).Ref.MaxHold = _barChart.Axis(0).Ref.MaxHold
            ElseIf ComboBoxName = CType(GetFilterCombo(), Control).Name Then
                _barChart.Axis(0).Ref.MinHold = CType(GetFilterCombo(), ComboBox).Text
                _barChart.Axis(1).Ref.MinHold = _barChart.Axis(0).Ref.MinHold
            ElseIf ComboBoxName = CType(GetYearCombo(), Control).Name Then
                _barChart.Axis(0).Ref.MaxLineStr = CType(GetYearCombo(), ComboBox).Text
                _barChart.Axis(1).Ref.MaxLineStr = _barChart.Axis(0).Ref.MaxLineStr
            ElseIf ComboBoxName = CType(GetMonthCombo(), Control).Name Then
                _barChart.Axis(0).Ref.MinLineStr = CType(GetMonthCombo(), ComboBox).Text
                _barChart.Axis(1).Ref.MinLineStr = _barChart.Axis(0).Ref.MinLineStr
            ElseIf ComboBoxName = CType(GetGroupCombo(), Control).Name Then
                _barChart.Axis(3).Ref.MaxLineStr = CType(GetGroupCombo(), ComboBox).Text
                ' Here the pairing runs the other way: axis 3 takes the edit and axis 2 copies it.
                _barChart.Axis(2).Ref.MaxLineStr = _barChart.Axis(3).Ref.MaxLineStr
            ElseIf ComboBoxName = CType(GetRegionCombo(), Control).Name Then
                _barChart.Axis(3).Ref.MinLineStr = CType(GetRegionCombo(), ComboBox).Text
                _barChart.Axis(2).Ref.MinLineStr = _barChart.Axis(3).Ref.MinLineStr
            ElseIf ComboBoxName = CType(GetLevelCombo(), Control).Name Then
                _barChart.Axis(3).CrossesAxis = CType(GetLevelCombo(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetEndCombo(), Control).Name Then
                _barChart.Axis(2).CrossesAxis = CType(GetEndCombo(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetDayCombo(), Control).Name Then
                _barChart.Axis(0).CrossesAxis = CType(GetDayCombo(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetStartCombo(), Control).Name Then
                _barChart.Axis(1).CrossesAxis = CType(GetStartCombo(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetPeriodCombo(), Control).Name Then
                ' Only the two Y range edits set _groupCountChanged. Nothing in this handler
                ' clears it.
                _groupCountChanged = 1
                Reporting.NumberParser.ParseNumberOrZero(CType(GetPeriodCombo(), ComboBox).Text, _barChart.AxisLimits.YMin)
            ElseIf ComboBoxName = CType(GetUnitCombo(), Control).Name Then
                _groupCountChanged = 1
                Reporting.NumberParser.ParseNumberOrZero(CType(GetUnitCombo(), ComboBox).Text, _barChart.AxisLimits.YMax)
            ElseIf ComboBoxName = CType(GetModeCombo(), Control).Name Then
                _barChart.GridLine1(0).Txt = CType(GetModeCombo(), ComboBox).Text
                ' BuildExtraLines is rebuilt from all four grid line entries, so the edited text
                ' must be stored before the call. Vertical labels are rebuilt afterwards from the
                ' new lines.
                Reporting.PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf ComboBoxName = CType(GetTypeCombo(), Control).Name Then
                _barChart.GridLine2(0).Txt = CType(GetTypeCombo(), ComboBox).Text
                Reporting.PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf ComboBoxName = CType(GetOrderCombo(), Control).Name Then
                _barChart.GridLine1(1).Txt = CType(GetOrderCombo(), ComboBox).Text
                Reporting.PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf ComboBoxName = CType(GetKindCombo(), Control).Name Then
                _barChart.GridLine2(1).Txt = CType(GetKindCombo(), ComboBox).Text
                Reporting.PlotFormFactory.BuildExtraLines(_barChart.NumExtraLines, _barChart.ExtraLines, _barChart.ExtraLineAddEnds, _barChart.GridLine1(0), _barChart.GridLine2(0), _barChart.GridLine1(1), _barChart.GridLine2(1))
                RebuildVerticalLabels()
            ElseIf ComboBoxName = CType(GetComboBoxNC1(), Control).Name Then
                ' The last two branches set the "other" category value and label from the text.
                _barChart.OtherValue = CType(GetComboBoxNC1(), ComboBox).Text
            ElseIf ComboBoxName = CType(GetComboBoxNC3(), Control).Name Then
                _barChart.OtherLabel = CType(GetComboBoxNC3(), ComboBox).Text
            End If

            ' Every wired change redraws, including one from a combo box no branch matched.
            StartBackgroundRedraw()
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the list updates its check state, so e.NewValue, not the list, gives
    ''' the state being set.
    ''' </summary>
    Private Sub OnItemCheckChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        Dim CheckBoxName As String
        Dim Index As Integer


        ' A value of 1 in _intValue20 suppresses all tick handling, such as while lists are being
        ' filled.
        If _intValue20 = 1 Then
            Exit Sub
        End If

        CheckBoxName = CType(sender, CheckedListBox).Name

        If CheckBoxName = get_ParetoCheckedList02().Name Then
            ' e.Index is zero-based, and _intArray4 is read one slot up. Position 0 maps to
            ' _intArray4(1), the legend label index for that row.
            Index = _intArray4(e.Index + 1)
            ' A mapped index of 0 or above NumVLab is ignored without a redraw.
            If Index <= _barChart.Legend.NumVLab And Index > 0 Then
                If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                    _barChart.Legend.ValueLabels2(Index).Show = 0
                    ' The panel follows the state of the item just toggled, not whether any item
                    ' in the list stays ticked.
                    CType(GetPanel09(), Control).Enabled = False
                Else
                    _barChart.Legend.ValueLabels2(Index).Show = 1
                    CType(GetPanel09(), Control).Enabled = True
                End If
                StartBackgroundRedraw()
            End If
        ElseIf CheckBoxName = get_ParetoCheckedList01().Name Then
            ' _intArray3 maps rows of this list to SLab indices with the same one-slot offset.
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
        ElseIf CheckBoxName = get_ParetoCheckedList04().Name Then
            If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                ' List rows map straight to Line(1..), so row order must match the line order. No
                ' bounds check is made here.
                _barChart.Line(e.Index + 1).Active = 0
                CType(GetPanel4(), Control).Enabled = False
            Else
                _barChart.Line(e.Index + 1).Active = 1
                CType(GetPanel4(), Control).Enabled = True
            End If
            ' The legend list is refilled after a line turns on or off, so it reflects the new
            ' active set.
            Call FillLegendList(_barChart.NumLines - 1)
            StartBackgroundRedraw()
        ElseIf CheckBoxName = get_ParetoCheckedList05().Name Then
            If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                _barChart.ExtraSymbols.Ref(e.Index + 1).Active = 0
                CType(GetPanel72(), Control).Enabled = False
            Else
                _barChart.ExtraSymbols.Ref(e.Index + 1).Active = 1
                CType(GetPanel72(), Control).Enabled = True
            End If
            ' Symbol legend entries are reapplied before the redraw so the change to active
            ' symbols shows.
            Call ApplyLegendSymbols()
            StartBackgroundRedraw()
        ElseIf CheckBoxName = get_ParetoCheckedList06().Name Then
            If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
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
