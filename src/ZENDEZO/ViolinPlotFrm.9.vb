Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub ComboBoxTextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Until _isReady is set, text changes do not reach the plot. This keeps combo boxes from
        ' overwriting settings while they are being filled.
        If _isReady = False Then Exit Sub
        Select Case CType(eventSender, ComboBox).Name
            Case CType(LabelComboBox, Control).Name
                ' This edits the text of the label selected in GroupCheckedListBox, found through
                ' the same map its check events use.
                _violinPlot.Legend.TextLabels(_tLabIndexMap(GroupCheckedListBox.SelectedIndex + 1)).TxT.Text = CType(LabelComboBox, Control).Text
            Case CType(GetComboBoxNc8, Control).Name
                _violinPlot.Axis(0).Label.Text = CType(GetComboBoxNc8, Control).Text
            Case CType(GetComboBoxNCSlot25, Control).Name
                _violinPlot.Axis(1).Label.Text = CType(GetComboBoxNCSlot25, Control).Text
            Case CType(GetComboBoxNc9, Control).Name
                _violinPlot.Axis(2).Label.Text = CType(GetComboBoxNc9, Control).Text
            Case CType(GetComboBoxNCSlot21, Control).Name
                _violinPlot.Axis(3).Label.Text = CType(GetComboBoxNCSlot21, Control).Text
            Case CType(GetComboBoxNc7, Control).Name
                _violinPlot.Labs.Title1(2).Text = CType(GetComboBoxNc7, Control).Text
            Case CType(GetComboBoxNc6, Control).Name
                _violinPlot.Labs.Title2(2).Text = CType(GetComboBoxNc6, Control).Text
            Case CType(GetComboBoxNc5, Control).Name
                _violinPlot.Labs.Title1(3).Text = CType(GetComboBoxNc5, Control).Text
            Case CType(GetComboBoxNc4, Control).Name
                _violinPlot.Labs.Title2(3).Text = CType(GetComboBoxNc4, Control).Text
            Case CType(GetComboBoxNCSlot42, Control).Name
                _violinPlot.Labs.Title1(0).Text = CType(GetComboBoxNCSlot42, Control).Text
            Case CType(GetComboBoxNCSlot39, Control).Name
                _violinPlot.Labs.Title2(0).Text = CType(GetComboBoxNCSlot39, Control).Text
            Case CType(GetComboBoxNCSlot34, Control).Name
                _violinPlot.Labs.Title1(1).Text = CType(GetComboBoxNCSlot34, Control).Text
            Case CType(GetComboBoxNCSlot31, Control).Name
                _violinPlot.Labs.Title2(1).Text = CType(GetComboBoxNCSlot31, Control).Text
            Case CType(GetComboBoxNc3, Control).Name
                _violinPlot.Legend.Label.Text = CType(GetComboBoxNc3, Control).Text
            Case CType(GetComboBox04, Control).Name
                _violinPlot.Legend.Label2.Text = CType(GetComboBox04, Control).Text
            Case CType(GetComboBoxControl4, Control).Name
                ' Axes 0 and 1 share reference values. Axis 1 is always set from axis 0, so the
                ' pair stays equal.
                _violinPlot.Axis(0).Ref.MaxHold = CType(GetComboBoxControl4, Control).Text
                _violinPlot.Axis(1).Ref.MaxHold = _violinPlot.Axis(0).Ref.MaxHold
            Case CType(GetComboBoxControl5, Control).Name
                _violinPlot.Axis(0).Ref.MinHold = CType(GetComboBoxControl5, Control).Text
                _violinPlot.Axis(1).Ref.MinHold = _violinPlot.Axis(0).Ref.MinHold
            Case CType(GetComboBoxControl8, Control).Name
                _violinPlot.Axis(0).Ref.MaxLineStr = CType(GetComboBoxControl8, Control).Text
                _violinPlot.Axis(1).Ref.MaxLineStr = _violinPlot.Axis(0).Ref.MaxLineStr
            Case CType(GetComboBoxControl9, Control).Name
                _violinPlot.Axis(0).Ref.MinLineStr = CType(GetComboBoxControl9, Control).Text
                _violinPlot.Axis(1).Ref.MinLineStr = _violinPlot.Axis(0).Ref.MinLineStr
            Case CType(GetComboBoxControl6, Control).Name
                ' The same pairing holds for axes 3 and 2, with axis 3 as the source.
                _violinPlot.Axis(3).Ref.MaxLineStr = CType(GetComboBoxControl6, Control).Text
                _violinPlot.Axis(2).Ref.MaxLineStr = _violinPlot.Axis(3).Ref.MaxLineStr
            Case CType(GetComboBoxControl7, Control).Name
                _violinPlot.Axis(3).Ref.MinLineStr = CType(GetComboBoxControl7, Control).Text
                _violinPlot.Axis(2).Ref.MinLineStr = _violinPlot.Axis(3).Ref.MinLineStr
            Case CType(GetComboBoxControl13, Control).Name
                _violinPlot.Axis(3).CrossesAxis = CType(GetComboBoxControl13, Control).Text
            Case CType(GetComboBoxControl12, Control).Name
                _violinPlot.Axis(2).CrossesAxis = CType(GetComboBoxControl12, Control).Text
            Case CType(GetComboBoxControl10, Control).Name
                _violinPlot.Axis(0).CrossesAxis = CType(GetComboBoxControl10, Control).Text
            Case CType(GetComboBoxControl11, Control).Name
                _violinPlot.Axis(1).CrossesAxis = CType(GetComboBoxControl11, Control).Text
            Case CType(GetComboBox01, Control).Name
                ' _customErrorSet records that the Ex limits were edited by hand here.
                _customErrorSet = 1
                _violinPlot.Ex.YMin = SpecialFunctions.ToDouble2(GetComboBox01.Text)
            Case CType(GetComboBox022, Control).Name
                _customErrorSet = 1
                _violinPlot.Ex.YMax = SpecialFunctions.ToDouble2(GetComboBox022.Text)
            Case CType(GetComboBoxControl17, Control).Name
                _violinPlot.GridLine1(0).Txt = CType(GetComboBoxControl17, Control).Text
                ' Changing a grid line's text rebuilds the extra lines from both grid-line pairs.
                ' The legend is rebuilt afterward because it lists those lines.
                PlotFormFactory.BuildExtraLines(_violinPlot.NumExtraLines, _violinPlot.ExtraLines, _violinPlot.ExtraLineAddEnds, _violinPlot.GridLine1(0), _violinPlot.GridLine2(0), _violinPlot.GridLine1(1), _violinPlot.GridLine2(1))
                Call RebuildLegend()
            Case CType(GetComboBoxControl14, Control).Name
                _violinPlot.GridLine2(0).Txt = CType(GetComboBoxControl14, Control).Text
                PlotFormFactory.BuildExtraLines(_violinPlot.NumExtraLines, _violinPlot.ExtraLines, _violinPlot.ExtraLineAddEnds, _violinPlot.GridLine1(0), _violinPlot.GridLine2(0), _violinPlot.GridLine1(1), _violinPlot.GridLine2(1))
                Call RebuildLegend()
            Case CType(GetComboBoxControl16, Control).Name
                _violinPlot.GridLine1(1).Txt = CType(GetComboBoxControl16, Control).Text
                PlotFormFactory.BuildExtraLines(_violinPlot.NumExtraLines, _violinPlot.ExtraLines, _violinPlot.ExtraLineAddEnds, _violinPlot.GridLine1(0), _violinPlot.GridLine2(0), _violinPlot.GridLine1(1), _violinPlot.GridLine2(1))
                Call RebuildLegend()
            Case CType(GetComboBoxControl15, Control).Name
                _violinPlot.GridLine2(1).Txt = CType(GetComboBoxControl15, Control).Text
                PlotFormFactory.BuildExtraLines(_violinPlot.NumExtraLines, _violinPlot.ExtraLines, _violinPlot.ExtraLineAddEnds, _violinPlot.GridLine1(0), _violinPlot.GridLine2(0), _violinPlot.GridLine1(1), _violinPlot.GridLine2(1))
                Call RebuildLegend()
            Case CType(GetComboBoxControl30, Control).Name
                _violinPlot.ErrBar.Multiplier = CType(GetComboBoxControl30, Control).Text
            Case CType(GetComboBox22, Control).Name
                _violinPlot.ErrBar.CILevel = CType(GetComboBox22, Control).Text
            Case CType(GetComboBox53, Control).Name
                _violinPlot.ErrBar.PercentileLow = CType(GetComboBox53, Control).Text
            Case CType(GetComboBox4, Control).Name
                _violinPlot.ErrBar.PercentileHigh = CType(GetComboBox4, Control).Text
        End Select
        ' The redraw runs for every combo box that reaches this point, including names no case
        ' matches.
        Call RunPlotWorker()
    End Sub


    Private Sub BinUnitChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If _isReady = False Then Exit Sub
        Select Case CType(eventSender, ComboBox).Name
            Case CType(GetComboBox40, Control).Name
                ' The bin width is read with ParseAbsoluteDouble, not the conversion used by the
                ' other numeric fields.
                _violinPlot.HP.BinUnitIn = PlotRenderer3.ParseAbsoluteDouble(CType(GetComboBox40, Control).Text)
        End Select
        Call RunPlotWorker()
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the item's check state changes, so each case reads
    ''' eventArgs.NewValue rather than the list's current state. Each panel is enabled only while
    ''' the clicked item is checked, so a hidden item's settings cannot be edited.
    ''' </summary>
    Private Sub CheckedListItemChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.ItemCheckEventArgs)
        ' While _suppressItemCheck is 1, check changes are ignored. This lets the lists be filled
        ' or re-checked from code without writing Show or Active back into the plot or redrawing.
        If _suppressItemCheck = 1 Then Exit Sub

        Select Case CType(eventSender, CheckedListBox).Name
            Case CType(GetCheckList1, Control).Name
                With _violinPlot
                    If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                        ' GroupOrder maps the list position to the group label. Groups may be
                        ' listed in a different order from GLab.
                        .Legend.GroupLabels(.Legend.GroupOrder(eventArgs.Index + 1)).Show = 0
                        CType(GetPanel4, Control).Enabled = False
                    Else
                        .Legend.GroupLabels(.Legend.GroupOrder(eventArgs.Index + 1)).Show = 1
                        CType(GetPanel4, Control).Enabled = True
                    End If
                End With
                Call RunPlotWorker()
            Case CType(GroupsListBox, Control).Name
                With _violinPlot.LegendBP
                    ' List positions are 0-based and the maps are 1-based, hence Index + 1. A
                    ' mapped value outside 1..NumLab is skipped, and the plot is not redrawn.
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
                    Dim Index As Integer = _tLabIndexMap(eventArgs.Index + 1)
                    If Index <= _violinPlot.Legend.NumTLab And Index > 0 Then
                        If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                            .TextLabels(Index).Show = 0
                            CType(GetPanelSlot25, Control).Enabled = False
                            CType(GetPanelSlot15, Control).Enabled = False
                        Else
                            .TextLabels(Index).Show = 1
                            CType(GetPanelSlot25, Control).Enabled = True
                            CType(GetPanelSlot15, Control).Enabled = True
                        End If
                        Call RunPlotWorker()
                    End If
                End With
            Case CType(GetCheckedList01, Control).Name
                With _violinPlot.Legend
                    Dim Index As Integer = _vLabIndexMap(eventArgs.Index + 1)
                    If Index <= _violinPlot.Legend.NumVLab And Index > 0 Then
                        If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                            .ValueLabels2(Index).Show = 0
                            CType(GetPanel73, Control).Enabled = False
                        Else
                            .ValueLabels2(Index).Show = 1
                            CType(GetPanel73, Control).Enabled = True
                        End If
                        Call RunPlotWorker()
                    End If
                End With
            Case CType(GetCheckedListBox01, Control).Name
                With _violinPlot.Legend
                    Dim Index As Integer = _sLabIndexMap(eventArgs.Index + 1)
                    If Index <= _violinPlot.Legend.NumSLab And Index > 0 Then
                        If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                            .SymbolLabels(Index).Show = 0
                            CType(GetPanel022, Control).Enabled = False
                        Else
                            .SymbolLabels(Index).Show = 1
                            CType(GetPanel022, Control).Enabled = True
                        End If
                        Call RunPlotWorker()
                    End If
                End With
            Case CType(LabelListBox, Control).Name
                With _violinPlot
                    If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                        ' Lines are indexed by list position + 1 with no map, so this list must
                        ' hold the lines in the same order as Line.
                        .Line(eventArgs.Index + 1).Active = 0
                        CType(GetToolbarPanel, Control).Enabled = False
                    Else
                        .Line(eventArgs.Index + 1).Active = 1
                        CType(GetToolbarPanel, Control).Enabled = True
                    End If
                    ' The line lists are refilled after toggling, so the other boxes match the new
                    ' Active state.
                    Call FillLineListBoxes(_violinPlot.NumLines - 1)
                End With
                Call RunPlotWorker()
            Case CType(GetCheckedList03, Control).Name
                With _violinPlot
                    If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                        .ExtraSymbols.Ref(eventArgs.Index + 1).Active = 0
                        CType(GetPanel40, Control).Enabled = False
                    Else
                        .ExtraSymbols.Ref(eventArgs.Index + 1).Active = 1
                        CType(GetPanel40, Control).Enabled = True
                    End If
                    ' Legend symbols are refreshed before the redraw, so the legend shows only the
                    ' active extra symbols.
                    Call RefreshLegendSymbols()
                    Call RunPlotWorker()
                End With
            Case CType(GetCheckedList04, Control).Name
                With _violinPlot
                    If eventArgs.NewValue = Windows.Forms.CheckState.Unchecked Then
                        .Labs.Comments(eventArgs.Index + 1).Active = 0
                        CType(GetPanel18, Control).Enabled = False
                    Else
                        .Labs.Comments(eventArgs.Index + 1).Active = 1
                        CType(GetPanel18, Control).Enabled = True
                    End If
                End With
                Call RunPlotWorker()
        End Select
    End Sub

End Class
End Namespace
