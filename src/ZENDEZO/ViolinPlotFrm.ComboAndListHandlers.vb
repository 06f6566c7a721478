' Copies edits from the form's combo boxes and checked list boxes into the shared _violinPlot
' model, then asks RunPlotWorker to redraw. Each handler finds its sender by comparing the
' sender's Name with the names of known controls, so one method serves many controls. The two
' combo handlers do nothing until _isReady is set. The checked-list handler does nothing while
' _suppressItemCheck is 1, which lets other code fill the lists without writing back into the
' model. List handlers turn the zero-based item index into a one-based model index, either by
' adding one or through a lookup map.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the TextChanged event for many combo boxes. A sender whose name matches no case
    ''' still reaches RunPlotWorker, so any handled text change causes a redraw. If two controls
    ''' shared a name, only the first matching case would run.
    ''' </summary>
    Private Sub ComboBoxTextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If _isReady = False Then Exit Sub
        Select Case CType(eventSender, ComboBox).Name
            Case CType(LabelComboBox, Control).Name
                ' The text label being renamed is the one selected in GroupCheckedListBox. Its
                ' SelectedIndex plus one is the key into _tLabIndexMap, so selected item 0 uses
                ' map key 1.
                _violinPlot.Legend.TextLabels(_tLabIndexMap(GroupCheckedListBox.SelectedIndex + 1)).TxT.Text = CType(LabelComboBox, Control).Text
            Case CType(ComboBoxNc8, Control).Name
                ' Axes 0 to 3 each take their label from their own combo box, and the title combos
                ' below fill slots 0 to 3 of Title1 and Title2.
                _violinPlot.Axis(0).Label.Text = CType(ComboBoxNc8, Control).Text
            Case CType(ComboBoxNCSlot25, Control).Name
                _violinPlot.Axis(1).Label.Text = CType(ComboBoxNCSlot25, Control).Text
            Case CType(ComboBoxNc9, Control).Name
                _violinPlot.Axis(2).Label.Text = CType(ComboBoxNc9, Control).Text
            Case CType(ComboBoxNCSlot21, Control).Name
                _violinPlot.Axis(3).Label.Text = CType(ComboBoxNCSlot21, Control).Text
            Case CType(comboBoxNc7, Control).Name
                _violinPlot.Labs.Title1(2).Text = CType(comboBoxNc7, Control).Text
            Case CType(comboBoxNc6, Control).Name
                _violinPlot.Labs.Title2(2).Text = CType(comboBoxNc6, Control).Text
            Case CType(ComboBoxNC5, Control).Name
                _violinPlot.Labs.Title1(3).Text = CType(ComboBoxNC5, Control).Text
            Case CType(ComboBoxNC4, Control).Name
                _violinPlot.Labs.Title2(3).Text = CType(ComboBoxNC4, Control).Text
            Case CType(ComboBoxNCSlot42, Control).Name
                _violinPlot.Labs.Title1(0).Text = CType(ComboBoxNCSlot42, Control).Text
            Case CType(ComboBoxNCSlot39, Control).Name
                _violinPlot.Labs.Title2(0).Text = CType(ComboBoxNCSlot39, Control).Text
            Case CType(ComboBoxNCSlot34, Control).Name
                _violinPlot.Labs.Title1(1).Text = CType(ComboBoxNCSlot34, Control).Text
            Case CType(ComboBoxNCSlot31, Control).Name
                _violinPlot.Labs.Title2(1).Text = CType(ComboBoxNCSlot31, Control).Text
            Case CType(ComboBoxNc3, Control).Name
                _violinPlot.Legend.Label.Text = CType(ComboBoxNc3, Control).Text
            Case CType(ComboBox04, Control).Name
                _violinPlot.Legend.Label2.Text = CType(ComboBox04, Control).Text
            Case CType(ComboBoxControl4, Control).Name
                ' With Option Strict Off, this text is converted at run time to the property's
                ' type. Text that will not convert raises the error here. Axis 1 then copies axis
                ' 0, so both reference holds stay equal.
                _violinPlot.Axis(0).Ref.MaxHold = CType(ComboBoxControl4, Control).Text
                _violinPlot.Axis(1).Ref.MaxHold = _violinPlot.Axis(0).Ref.MaxHold
            Case CType(ComboBoxControl5, Control).Name
                _violinPlot.Axis(0).Ref.MinHold = CType(ComboBoxControl5, Control).Text
                _violinPlot.Axis(1).Ref.MinHold = _violinPlot.Axis(0).Ref.MinHold
            Case CType(ComboBoxControl8, Control).Name
                _violinPlot.Axis(0).Ref.MaxLineStr = CType(ComboBoxControl8, Control).Text
                _violinPlot.Axis(1).Ref.MaxLineStr = _violinPlot.Axis(0).Ref.MaxLineStr
            Case CType(ComboBoxControl9, Control).Name
                _violinPlot.Axis(0).Ref.MinLineStr = CType(ComboBoxControl9, Control).Text
                _violinPlot.Axis(1).Ref.MinLineStr = _violinPlot.Axis(0).Ref.MinLineStr
            Case CType(ComboBoxControl6, Control).Name
                ' For the line strings on axes 2 and 3, axis 3 is the source and axis 2 copies it.
                ' This is the reverse of the axis 0/1 pairing above.
                _violinPlot.Axis(3).Ref.MaxLineStr = CType(ComboBoxControl6, Control).Text
                _violinPlot.Axis(2).Ref.MaxLineStr = _violinPlot.Axis(3).Ref.MaxLineStr
            Case CType(ComboBoxControl7, Control).Name
                _violinPlot.Axis(3).Ref.MinLineStr = CType(ComboBoxControl7, Control).Text
                _violinPlot.Axis(2).Ref.MinLineStr = _violinPlot.Axis(3).Ref.MinLineStr
            Case CType(ComboBoxControl13, Control).Name
                ' Each axis has its own crossing combo, and no value is copied to a partner axis
                ' here.
                _violinPlot.Axis(3).CrossesAxis = CType(ComboBoxControl13, Control).Text
            Case CType(ComboBoxControl12, Control).Name
                _violinPlot.Axis(2).CrossesAxis = CType(ComboBoxControl12, Control).Text
            Case CType(ComboBoxControl10, Control).Name
                _violinPlot.Axis(0).CrossesAxis = CType(ComboBoxControl10, Control).Text
            Case CType(ComboBoxControl11, Control).Name
                _violinPlot.Axis(1).CrossesAxis = CType(ComboBoxControl11, Control).Text
            Case CType(ComboBox01, Control).Name
                _customErrorSet = 1
                _violinPlot.Ex.YMin = SpecialFunctions.ToDouble2(ComboBox01.Text)
            Case CType(ComboBox022, Control).Name
                _customErrorSet = 1
                _violinPlot.Ex.YMax = SpecialFunctions.ToDouble2(ComboBox022.Text)
            Case CType(ComboBoxControl17, Control).Name
                _violinPlot.GridLine1(0).Txt = CType(ComboBoxControl17, Control).Text
                ' The grid line text must be stored before BuildExtraLines runs, because the extra
                ' lines are rebuilt from all four grid lines (GridLine1 and GridLine2 at indexes 0
                ' and 1). RebuildLegend then runs so the legend matches the rebuilt lines. The
                ' three cases below repeat this order for the other grid lines.
                PlotFormFactory.BuildExtraLines(_violinPlot.NumExtraLines, _violinPlot.ExtraLines, _violinPlot.ExtraLineAddEnds, _violinPlot.GridLine1(0), _violinPlot.GridLine2(0), _violinPlot.GridLine1(1), _violinPlot.GridLine2(1))
                Call RebuildLegend()
            Case CType(ComboBoxControl14, Control).Name
                _violinPlot.GridLine2(0).Txt = CType(ComboBoxControl14, Control).Text
                PlotFormFactory.BuildExtraLines(_violinPlot.NumExtraLines, _violinPlot.ExtraLines, _violinPlot.ExtraLineAddEnds, _violinPlot.GridLine1(0), _violinPlot.GridLine2(0), _violinPlot.GridLine1(1), _violinPlot.GridLine2(1))
                Call RebuildLegend()
            Case CType(ComboBoxControl16, Control).Name
                _violinPlot.GridLine1(1).Txt = CType(ComboBoxControl16, Control).Text
                PlotFormFactory.BuildExtraLines(_violinPlot.NumExtraLines, _violinPlot.ExtraLines, _violinPlot.ExtraLineAddEnds, _violinPlot.GridLine1(0), _violinPlot.GridLine2(0), _violinPlot.GridLine1(1), _violinPlot.GridLine2(1))
                Call RebuildLegend()
            Case CType(ComboBoxControl15, Control).Name
                _violinPlot.GridLine2(1).Txt = CType(ComboBoxControl15, Control).Text
                PlotFormFactory.BuildExtraLines(_violinPlot.NumExtraLines, _violinPlot.ExtraLines, _violinPlot.ExtraLineAddEnds, _violinPlot.GridLine1(0), _violinPlot.GridLine2(0), _violinPlot.GridLine1(1), _violinPlot.GridLine2(1))
                Call RebuildLegend()
            Case CType(GetComboBoxControl30, Control).Name
                ' The error-bar multiplier, CI level and percentile bounds are assigned straight
                ' from the text, with run-time conversion.
                _violinPlot.ErrBar.Multiplier = CType(GetComboBoxControl30, Control).Text
            Case CType(GetComboBox22, Control).Name
                _violinPlot.ErrBar.CILevel = CType(GetComboBox22, Control).Text
            Case CType(GetComboBox53, Control).Name
                _violinPlot.ErrBar.PercentileLow = CType(GetComboBox53, Control).Text
            Case CType(GetComboBox4, Control).Name
                _violinPlot.ErrBar.PercentileHigh = CType(GetComboBox4, Control).Text
        End Select
        ' Runs once after the Select, whichever case matched.
        Call RunPlotWorker()
    End Sub


    ''' <summary>
    ''' Only ComboBox40 is acted on. Its text becomes the histogram bin unit through
    ''' PlotRenderer3.ParseAbsoluteDouble, and a redraw follows.
    ''' </summary>
    Private Sub BinUnitChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If _isReady = False Then Exit Sub
        Select Case CType(eventSender, ComboBox).Name
            Case CType(ComboBox40, Control).Name
                _violinPlot.HP.BinUnitIn = PlotRenderer3.ParseAbsoluteDouble(CType(ComboBox40, Control).Text)
        End Select
        Call RunPlotWorker()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the list's checked state changes, so each case reads
    ''' eventArgs.NewValue rather than the list. Unchecking an item hides or deactivates the model
    ''' entry and disables the panel that edits it; checking reverses both.
    ''' </summary>
    Private Sub CheckedListItemChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs)
        If _suppressItemCheck = 1 Then Exit Sub

        Select Case CType(eventSender, CheckedListBox).Name
            Case CType(GetCheckList1, Control).Name
                With _violinPlot
                    If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                        ' GroupOrder maps the display position (Index plus one) to the group label
                        ' index. Reordered groups therefore toggle the right label, not the one at
                        ' the same raw position.
                        .Legend.GroupLabels(.Legend.GroupOrder(eventArgs.Index + 1)).Show = 0
                        CType(Panel4, Control).Enabled = False
                    Else
                        .Legend.GroupLabels(.Legend.GroupOrder(eventArgs.Index + 1)).Show = 1
                        CType(Panel4, Control).Enabled = True
                    End If
                End With
                Call RunPlotWorker()
            Case CType(GroupsListBox, Control).Name
                With _violinPlot.LegendBP
                    ' The map turns list position plus one into a LegendBP label index. A mapped
                    ' value of 0 or above NumLab fails the bounds check. The change is then
                    ' ignored, with no model update, panel change or redraw.
                    Dim Index As Integer = _bpLabIndexMap(eventArgs.Index + 1)
                    If Index <= _violinPlot.LegendBP.NumLab And Index > 0 Then
                        If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                            .Lab(Index).Show = 0
                            CType(ResultsPanel, Control).Enabled = False
                            CType(OptionsPanel, Control).Enabled = False
                        Else
                            .Lab(Index).Show = 1
                            CType(ResultsPanel, Control).Enabled = True
                            CType(OptionsPanel, Control).Enabled = True
                        End If
                        Call RunPlotWorker()
                    End If
                End With
            Case CType(GroupCheckedListBox, Control).Name
                With _violinPlot.Legend
                    ' Same pattern for text labels via _tLabIndexMap and NumTLab. For example,
                    ' item 2 looks up key 3 and acts only if the result is between 1 and NumTLab.
                    Dim Index As Integer = _tLabIndexMap(eventArgs.Index + 1)
                    If Index <= _violinPlot.Legend.NumTLab And Index > 0 Then
                        If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                            .TextLabels(Index).Show = 0
                            CType(PanelSlot25, Control).Enabled = False
                            CType(PanelSlot15, Control).Enabled = False
                        Else
                            .TextLabels(Index).Show = 1
                            CType(PanelSlot25, Control).Enabled = True
                            CType(PanelSlot15, Control).Enabled = True
                        End If
                        Call RunPlotWorker()
                    End If
                End With
            Case CType(GetCheckedList01, Control).Name
                With _violinPlot.Legend
                    ' Value labels use _vLabIndexMap and NumVLab, and write to ValueLabels2.
                    Dim Index As Integer = _vLabIndexMap(eventArgs.Index + 1)
                    If Index <= _violinPlot.Legend.NumVLab And Index > 0 Then
                        If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                            .ValueLabels2(Index).Show = 0
                            CType(Panel73, Control).Enabled = False
                        Else
                            .ValueLabels2(Index).Show = 1
                            CType(Panel73, Control).Enabled = True
                        End If
                        Call RunPlotWorker()
                    End If
                End With
            Case CType(GetCheckedListBox01, Control).Name
                With _violinPlot.Legend
                    ' Symbol labels use _sLabIndexMap and NumSLab, with the same bounds check
                    ' before any change.
                    Dim Index As Integer = _sLabIndexMap(eventArgs.Index + 1)
                    If Index <= _violinPlot.Legend.NumSLab And Index > 0 Then
                        If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                            .SymbolLabels(Index).Show = 0
                            CType(Panel022, Control).Enabled = False
                        Else
                            .SymbolLabels(Index).Show = 1
                            CType(Panel022, Control).Enabled = True
                        End If
                        Call RunPlotWorker()
                    End If
                End With
            Case CType(LabelListBox, Control).Name
                With _violinPlot
                    If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                        ' Lines are indexed by position plus one, with no map and no bounds check.
                        .Line(eventArgs.Index + 1).Active = 0
                        CType(ToolbarPanel, Control).Enabled = False
                    Else
                        .Line(eventArgs.Index + 1).Active = 1
                        CType(ToolbarPanel, Control).Enabled = True
                    End If
                    ' After a line's Active flag changes, BuildRefVLabCombo is rebuilt with
                    ' NumLines minus one before the redraw. The combo therefore reflects the new
                    ' set of active lines.
                    Call BuildRefVLabCombo(_violinPlot.NumLines - 1)
                End With
                Call RunPlotWorker()
            Case CType(GetCheckedList03, Control).Name
                With _violinPlot
                    If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                        .ExtraSymbols.Ref(eventArgs.Index + 1).Active = 0
                        CType(Panel40, Control).Enabled = False
                    Else
                        .ExtraSymbols.Ref(eventArgs.Index + 1).Active = 1
                        CType(Panel40, Control).Enabled = True
                    End If
                    ' RefreshLegendSymbols runs before the redraw, so the legend already reflects
                    ' the toggled extra symbol when plotting starts.
                    Call RefreshLegendSymbols()
                    Call RunPlotWorker()
                End With
            Case CType(GetCheckedList04, Control).Name
                With _violinPlot
                    If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                        ' Comment entries are indexed by position plus one. Panel18 follows the
                        ' checked state.
                        .Labs.Comments(eventArgs.Index + 1).Active = 0
                        CType(Panel18, Control).Enabled = False
                    Else
                        .Labs.Comments(eventArgs.Index + 1).Active = 1
                        CType(Panel18, Control).Enabled = True
                    End If
                End With
                Call RunPlotWorker()
        End Select
    End Sub

End Class
End Namespace
