' Copies edits from the box plot form's combo boxes and checked list boxes into the _boxPlot
' settings object, then redraws through RunBackgroundUpdate. OnInputTextChanged and
' OnBinUnitChanged pick the target field by comparing the sender's Name with each control's Name.
' OnItemCheck dispatches the same way, sets a Show or Active flag to 1 or 0, and enables or
' disables the matching edit panel. The text handlers do nothing until _isReady is True, while
' OnItemCheck is skipped whenever _suppressUpdates is 1. Zero-based list positions are shifted by
' one and either used directly or mapped through one-based index tables.
Imports Reporting

Namespace ZENDEZO
    Partial Public NotInheritable Class BoxPlotFrm
        Inherits Form

        '=========================
        Private Sub OnInputTextChanged(sender As Object, e As EventArgs)
            ' Without this guard, every control filled during setup would write into _boxPlot and
            ' start a background update.
            If _isReady = True Then
                ' Select Case runs only the first case whose Name matches, so two controls with
                ' the same Name would both be routed to that first case.
                Select Case (CType(sender, ComboBox).Name)

                    ' The label edited is the row selected in the GetCheckedListBox50 list: its
                    ' zero-based SelectedIndex plus one is mapped through _itemIndexMap, so
                    ' selected row 0 edits TextLabels(_itemIndexMap(1)).
                    Case ComboBoxNC78.Name : _boxPlot.Legend.TextLabels(_itemIndexMap(GetCheckedListBox50().SelectedIndex + 1)).TxT.Text = ComboBoxNC78.Text
                    ' Axes 0 to 3 each take their label text from their own combo box.
                    Case GetComboBox08().Name : _boxPlot.Axis(0).Label.Text = GetComboBox08().Text
                    Case GetComboBox26().Name : _boxPlot.Axis(1).Label.Text = GetComboBox26().Text
                    Case ComboBox09.Name : _boxPlot.Axis(2).Label.Text = ComboBox09.Text
                    Case ComboBox222.Name : _boxPlot.Axis(3).Label.Text = ComboBox222.Text
                    ' Title1 and Title2 are paired by index, and each index 0 to 3 has two
                    ' separate combo boxes.
                    Case ComboBox07.Name : _boxPlot.Labs.Title1(2).Text = ComboBox07.Text
                    Case ComboBox06.Name : _boxPlot.Labs.Title2(2).Text = ComboBox06.Text
                    Case ComboBox05.Name : _boxPlot.Labs.Title1(3).Text = ComboBox05.Text
                    Case ComboBox04.Name : _boxPlot.Labs.Title2(3).Text = ComboBox04.Text
                    Case ComboBox43.Name : _boxPlot.Labs.Title1(0).Text = ComboBox43.Text
                    Case ComboBox40.Name : _boxPlot.Labs.Title2(0).Text = ComboBox40.Text
                    Case ComboBox35.Name : _boxPlot.Labs.Title1(1).Text = ComboBox35.Text
                    Case ComboBox32.Name : _boxPlot.Labs.Title2(1).Text = ComboBox32.Text
                    Case ComboBox03.Name : _boxPlot.Legend.Label.Text = ComboBox03.Text
                    Case ComboBox42.Name : _boxPlot.Legend.Label2.Text = ComboBox42.Text
                    ' Reference values are entered once and mirrored: axis 0's hold and line
                    ' values are copied to axis 1, so the two axes always match after an edit
                    ' here.
                    Case ComboBox4.Name : _boxPlot.Axis(0).Ref.MaxHold = ComboBox4.Text : _boxPlot.Axis(1).Ref.MaxHold = _boxPlot.Axis(0).Ref.MaxHold
                    Case ComboBox5.Name : _boxPlot.Axis(0).Ref.MinHold = ComboBox5.Text : _boxPlot.Axis(1).Ref.MinHold = _boxPlot.Axis(0).Ref.MinHold
                    Case ComboBox8.Name : _boxPlot.Axis(0).Ref.MaxLineStr = ComboBox8.Text : _boxPlot.Axis(1).Ref.MaxLineStr = _boxPlot.Axis(0).Ref.MaxLineStr
                    Case ComboBox9.Name : _boxPlot.Axis(0).Ref.MinLineStr = ComboBox9.Text : _boxPlot.Axis(1).Ref.MinLineStr = _boxPlot.Axis(0).Ref.MinLineStr
                    ' The mirroring runs the other way for these two fields: axis 3's line values
                    ' are copied to axis 2.
                    Case ComboBox6.Name : _boxPlot.Axis(3).Ref.MaxLineStr = ComboBox6.Text : _boxPlot.Axis(2).Ref.MaxLineStr = _boxPlot.Axis(3).Ref.MaxLineStr
                    Case ComboBox7.Name : _boxPlot.Axis(3).Ref.MinLineStr = ComboBox7.Text : _boxPlot.Axis(2).Ref.MinLineStr = _boxPlot.Axis(3).Ref.MinLineStr
                    ' Each of the four axes gets its CrossesAxis setting straight from the combo
                    ' box text.
                    Case ComboBox13.Name : _boxPlot.Axis(3).CrossesAxis = ComboBox13.Text
                    Case ComboBox122.Name : _boxPlot.Axis(2).CrossesAxis = ComboBox122.Text
                    Case ComboBox10.Name : _boxPlot.Axis(0).CrossesAxis = ComboBox10.Text
                    Case ComboBox11.Name : _boxPlot.Axis(1).CrossesAxis = ComboBox11.Text
                    Case ComboBoxControl1.Name : _dataLimitsChanged = 1 : _boxPlot.Ex.YMin = SpecialFunctions.ToDouble2(CType(ComboBoxControl1, ComboBox).Text)
                    Case ComboBoxControl2.Name : _dataLimitsChanged = 1 : _boxPlot.Ex.YMax = SpecialFunctions.ToDouble2(CType(ComboBoxControl2, ComboBox).Text)
                    ' When any of the four grid line texts changes, BuildExtraLines is given all
                    ' four GridLine entries (GridLine1 and GridLine2 at indexes 0 and 1), and
                    ' RebuildLegend runs after it.
                    Case ComboBox17.Name : _boxPlot.GridLine1(0).Txt = CType(ComboBox17, ComboBox).Text : PlotFormFactory.BuildExtraLines(_boxPlot.NumExtraLines, _boxPlot.ExtraLines, _boxPlot.ExtraLineAddEnds, _boxPlot.GridLine1(0), _boxPlot.GridLine2(0), _boxPlot.GridLine1(1), _boxPlot.GridLine2(1)) : RebuildLegend()
                    Case ComboBox14.Name : _boxPlot.GridLine2(0).Txt = CType(ComboBox14, ComboBox).Text : PlotFormFactory.BuildExtraLines(_boxPlot.NumExtraLines, _boxPlot.ExtraLines, _boxPlot.ExtraLineAddEnds, _boxPlot.GridLine1(0), _boxPlot.GridLine2(0), _boxPlot.GridLine1(1), _boxPlot.GridLine2(1)) : RebuildLegend()
                    Case ComboBox16.Name : _boxPlot.GridLine1(1).Txt = CType(ComboBox16, ComboBox).Text : PlotFormFactory.BuildExtraLines(_boxPlot.NumExtraLines, _boxPlot.ExtraLines, _boxPlot.ExtraLineAddEnds, _boxPlot.GridLine1(0), _boxPlot.GridLine2(0), _boxPlot.GridLine1(1), _boxPlot.GridLine2(1)) : RebuildLegend()
                    Case ComboBox15.Name : _boxPlot.GridLine2(1).Txt = CType(ComboBox15, ComboBox).Text : PlotFormFactory.BuildExtraLines(_boxPlot.NumExtraLines, _boxPlot.ExtraLines, _boxPlot.ExtraLineAddEnds, _boxPlot.GridLine1(0), _boxPlot.GridLine2(0), _boxPlot.GridLine1(1), _boxPlot.GridLine2(1)) : RebuildLegend()
                    ' The error bar multiplier, confidence level and the two percentile bounds are
                    ' assigned from the combo box text.
                    Case GetComboBoxControl49().Name : _boxPlot.ErrBar.Multiplier = GetComboBoxControl49().Text
                    Case GetComboBoxControl4().Name : _boxPlot.ErrBar.CILevel = GetComboBoxControl4().Text
                    Case GetComboBoxControl7().Name : _boxPlot.ErrBar.PercentileLow = GetComboBoxControl7().Text
                    Case GetComboBoxControl6().Name : _boxPlot.ErrBar.PercentileHigh = GetComboBoxControl6().Text
                End Select
                ' Runs for any sender once _isReady is True, even when no case matched.
                RunBackgroundUpdate()                                                                                                                        ' Called on 12/13/97 after all general data
            End If
        End Sub

        Private Sub OnBinUnitChanged(sender As Object, e As EventArgs)
            If _isReady = True Then
                Select Case (CType(sender, ComboBox).Name)
                    ' The bin unit is parsed with PlotRenderer3.ParseAbsoluteDouble before it is
                    ' stored in HP.BinUnitIn.
                    Case ComboBox3.Name : _boxPlot.HP.BinUnitIn = PlotRenderer3.ParseAbsoluteDouble(CType(ComboBox3, ComboBox).Text)
                End Select
                RunBackgroundUpdate()      '   must do after any change in data page or another page
            End If
        End Sub

        Private Sub OnItemCheck(sender As Object, e As ItemCheckEventArgs)
            '''' added item check 8/29/2008, removed clicked event

            Dim vRow As Integer

            ' This handler uses a different guard from the text handlers: it ignores check events
            ' raised while the lists are being filled.
            If _suppressUpdates = 1 Then Exit Sub    '  this change is an artifact of loading, nevermind

            Select Case CType(sender, CheckedListBox).Name
                Case GetCheckedListBox09().Name
                    With _boxPlot.Legend

                        ' ItemCheck fires before the box's state changes, so the new state is read
                        ' from e.NewValue, not from the list. The group label is found through
                        ' GroupOrder, with the row position plus one, and PanelSlot43 follows the
                        ' checked state.
                        If e.NewValue = CheckState.Unchecked Then .GroupLabels(.GroupOrder(e.Index + 1)).Show = 0 : PanelSlot43.Enabled = False _
            Else .GroupLabels(.GroupOrder(e.Index + 1)).Show = 1 : PanelSlot43.Enabled = True
                    End With
                    RunBackgroundUpdate()
                Case GetCheckedListBoxControl58().Name
                    ' The row position is mapped through _boxLabIndexes. If the mapped index is
                    ' outside 1 to NumLab, nothing changes and no update runs.
                    vRow = _boxLabIndexes(e.Index + 1)
                    If vRow <= _boxPlot.LegendBP.NumLab And vRow > 0 Then
                        With _boxPlot.LegendBP
                            If e.NewValue = CheckState.Unchecked Then .Lab(vRow).Show = 0 : GetPanelControl42().Enabled = False : GetPanelControl60().Enabled = False _
            Else .Lab(vRow).Show = 1 : GetPanelControl42().Enabled = True : GetPanelControl60().Enabled = True
                        End With
                        RunBackgroundUpdate()
                    End If

                Case GetCheckedListBox50().Name
                    ' For example, checking row 2 looks up _itemIndexMap(3), which must lie
                    ' between 1 and NumTLab. Both text label panels are enabled or disabled
                    ' together.
                    vRow = _itemIndexMap(e.Index + 1)
                    If vRow <= _boxPlot.Legend.NumTLab And vRow > 0 Then
                        With _boxPlot.Legend
                            If e.NewValue = CheckState.Unchecked Then .TextLabels(vRow).Show = 0 : GetPanelNC522().Enabled = False : GetPanelNC322().Enabled = False _
            Else .TextLabels(vRow).Show = 1 : GetPanelNC522().Enabled = True : GetPanelNC322().Enabled = True
                        End With
                        RunBackgroundUpdate()
                    End If

                Case GetCheckedList1().Name
                    ' Value labels are mapped through _vLabIndexMap and checked against NumVLab,
                    ' following the same pattern as the text labels.
                    vRow = _vLabIndexMap(e.Index + 1)
                    If vRow <= _boxPlot.Legend.NumVLab And vRow > 0 Then
                        With _boxPlot.Legend
                            If e.NewValue = CheckState.Unchecked Then .ValueLabels2(vRow).Show = 0 : GetPanel102().Enabled = False _
            Else .ValueLabels2(vRow).Show = 1 : GetPanel102().Enabled = True
                        End With
                        RunBackgroundUpdate()
                    End If


                Case GetCheckedListBox49().Name   ' change 6/7/2017
                    ' Symbol labels are mapped through _sLabIndexMap and bounded by NumSLab.
                    vRow = _sLabIndexMap(e.Index + 1)
                    If vRow <= _boxPlot.Legend.NumSLab And vRow > 0 Then
                        With _boxPlot.Legend
                            If e.NewValue = CheckState.Unchecked Then .SymbolLabels(vRow).Show = 0 : GetPanel30().Enabled = False _
            Else .SymbolLabels(vRow).Show = 1 : GetPanel30().Enabled = True   '   16 Apr 2015
                        End With
                        RunBackgroundUpdate()
                    End If

                Case GetCheckedList2().Name       '  this section added 3/24/06 so you can select lines to edit
                    ' Lines are indexed directly by row position plus one, with no range check.
                    ' Legend labels are then reloaded through LoadLegendLabels, using NumLines -
                    ' 1, before the redraw.
                    With _boxPlot.Line(e.Index + 1)
                        If e.NewValue = CheckState.Unchecked Then .Active = 0 : PanelSix.Enabled = False _
    Else .Active = 1 : PanelSix.Enabled = True
                    End With
                    LoadLegendLabels(_boxPlot.NumLines - 1)

                    RunBackgroundUpdate()

                Case GetCheckedList3().Name
                    ' Extra symbols are also indexed by position plus one. UpdateLegendSymbols
                    ' runs after the Active flag changes and before the redraw.
                    With _boxPlot.ExtraSymbols.Ref(e.Index + 1)
                        If e.NewValue = CheckState.Unchecked Then .Active = 0 : GetPanelSlot20().Enabled = False _
            Else .Active = 1 : GetPanelSlot20().Enabled = True
                    End With
                    UpdateLegendSymbols()
                    RunBackgroundUpdate()

                Case GetCheckedList4().Name
                    ' Comments use the same direct position plus one indexing, and only the Active
                    ' flag and PanelSlot9 change before the redraw.
                    With _boxPlot.Labs.Comments(e.Index + 1)
                        If e.NewValue = CheckState.Unchecked Then .Active = 0 : PanelSlot9.Enabled = False _
    Else .Active = 1 : PanelSlot9.Enabled = True
                    End With

                    RunBackgroundUpdate()
            End Select

        End Sub

    End Class
End Namespace
