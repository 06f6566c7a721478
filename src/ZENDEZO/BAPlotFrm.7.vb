Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub HandleLabelTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Events raised while the controls are being populated are ignored, so they neither
        ' overwrite the plot nor start a render.
        If Not _initialized Then Return
        ' Only ComboBox senders may be wired here; any other control type makes CType throw
        ' InvalidCastException.
        Dim senderName As String = CType(sender, ComboBox).Name
        Select Case senderName
            Case get_ComboBox4().Name 'Legend labels
                ' List positions are zero-based and _intArrayA is read at position plus one. With
                ' nothing selected, SelectedIndex is -1 and element 0 is read.
                _plot.Legend.TextLabels(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).TxT.Text = get_ComboBox4().Text
            Case GetComboBox17().Name 'Xaxis label
                _plot.Axis(0).Label.Text = GetComboBox17().Text
            Case GetComboBoxNC1().Name 'Y axis label
                _plot.Axis(1).Label.Text = GetComboBoxNC1().Text
            Case GetComboBox19().Name 'Z Axis label
                _plot.Axis(2).Label.Text = GetComboBox19().Text
            Case get_ComboBox12().Name 'I Axis label
                _plot.Axis(3).Label.Text = get_ComboBox12().Text
            Case get_ComboBoxNC9().Name 'Title
                _plot.Labs.Title1(2).Text = get_ComboBoxNC9().Text
            Case get_ComboBoxNC8().Name 'Sub title
                _plot.Labs.Title2(2).Text = get_ComboBoxNC8().Text
            Case get_ComboBoxNC7().Name 'X Title
                _plot.Labs.Title1(3).Text = get_ComboBoxNC7().Text
            Case get_ComboBoxNC6().Name 'X Sub title
                _plot.Labs.Title2(3).Text = get_ComboBoxNC6().Text
            Case GetComboBoxNC5().Name 'Y Title
                _plot.Labs.Title1(0).Text = GetComboBoxNC5().Text
            Case GetComboBoxNC4().Name 'Y Sub title
                _plot.Labs.Title2(0).Text = GetComboBoxNC4().Text
            Case GetComboBoxNC3().Name 'Z Title
                _plot.Labs.Title1(1).Text = GetComboBoxNC3().Text
            Case GetComboBoxNC2().Name 'Z Sub Title
                _plot.Labs.Title2(1).Text = GetComboBoxNC2().Text
            Case get_ComboBoxNC5().Name 'Legend Title
                _plot.Legend.Label.Text = get_ComboBoxNC5().Text
            Case GetComboBox24().Name 'Legend Sub Title
                _plot.Legend.Label2.Text = GetComboBox24().Text
            Case GetComboBoxSlot44().Name 'Max hold x
                ' X reference settings go to both axis 0 and axis 1, and Y settings go to axes 3
                ' and 2, so each pair always holds the same value after an edit here.
                _plot.Axis(0).Ref.MaxHold = GetComboBoxSlot44().Text
                _plot.Axis(1).Ref.MaxHold = _plot.Axis(0).Ref.MaxHold
            Case GetComboBoxSlot45().Name 'min hold x
                _plot.Axis(0).Ref.MinHold = GetComboBoxSlot45().Text
                _plot.Axis(1).Ref.MinHold = _plot.Axis(0).Ref.MinHold
            Case GetComboBoxSlot42().Name 'Max hold y
                _plot.Axis(3).Ref.MaxHold = GetComboBoxSlot42().Text
                _plot.Axis(2).Ref.MaxHold = _plot.Axis(3).Ref.MaxHold
            Case GetComboBoxSlot43().Name 'min hold y
                _plot.Axis(3).Ref.MinHold = GetComboBoxSlot43().Text
                _plot.Axis(2).Ref.MinHold = _plot.Axis(3).Ref.MinHold
            Case GetComboBoxSlot48().Name 'Max Line Str x
                _plot.Axis(0).Ref.MaxLineStr = GetComboBoxSlot48().Text
                _plot.Axis(1).Ref.MaxLineStr = _plot.Axis(0).Ref.MaxLineStr
            Case GetComboBoxSlot49().Name 'min line str x
                _plot.Axis(0).Ref.MinLineStr = GetComboBoxSlot49().Text
                _plot.Axis(1).Ref.MinLineStr = _plot.Axis(0).Ref.MinLineStr
            Case GetComboBoxSlot46().Name 'Max Line Str y
                _plot.Axis(3).Ref.MaxLineStr = GetComboBoxSlot46().Text
                _plot.Axis(2).Ref.MaxLineStr = _plot.Axis(3).Ref.MaxLineStr
            Case GetComboBoxSlot47().Name 'min line str y
                _plot.Axis(3).Ref.MinLineStr = GetComboBoxSlot47().Text
                _plot.Axis(2).Ref.MinLineStr = _plot.Axis(3).Ref.MinLineStr
            Case GetComboBoxSlot53().Name 'I-Axis crosses Y
                _plot.Axis(3).CrossesAxis = (GetComboBoxSlot53().Text)
            Case GetComboBoxSlot52().Name 'Z-Axis crosses Y
                _plot.Axis(2).CrossesAxis = (GetComboBoxSlot52().Text)
            Case GetComboBoxSlot50().Name 'X-Axis crosses Z
                _plot.Axis(0).CrossesAxis = (GetComboBoxSlot50().Text)
            Case GetComboBoxSlot51().Name 'Y-Axis crosses X
                _plot.Axis(1).CrossesAxis = (GetComboBoxSlot51().Text)
            Case GetComboBox32().Name 'Min frame X
                ' Typing a frame limit sets the style index to 1 before the value is parsed. CDbl
                ' throws on text that is not a number, such as empty text or a lone minus sign
                ' while typing, so the index is already set if parsing fails.
                _plotStyleIndex = 1
                _plot.Ex.XMin = CDbl(GetComboBox32().Text)
            Case GetComboBox28().Name 'Max Frame X
                _plotStyleIndex = 1
                _plot.Ex.XMax = CDbl(GetComboBox28().Text)
            Case GetComboBox40().Name 'Min Frame Y
                _plotStyleIndex = 1
                _plot.Ex.YMin = CDbl(GetComboBox40().Text)
            Case GetComboBox36().Name 'Max Frame Y
                _plotStyleIndex = 1
                _plot.Ex.YMax = CDbl(GetComboBox36().Text)
            Case GetComboBox04().Name 'Line Type II - X
                _plot.GridLine1(0).Txt = GetComboBox04().Text
                ' Extra lines are rebuilt from all four grid line settings after any one of them
                ' changes. The legend labels are synced afterwards, so they are built from the new
                ' line set.
                PlotFormFactory.BuildExtraLines(_plot.NumExtraLines, _plot.ExtraLines, _plot.ExtraLineAddEnds, _plot.GridLine1(0), _plot.GridLine2(0), _plot.GridLine1(1), _plot.GridLine2(1))
                SyncLegendLabels()
            Case GetComboBoxSlot54().Name 'Line Type I - X
                _plot.GridLine2(0).Txt = GetComboBoxSlot54().Text
                PlotFormFactory.BuildExtraLines(_plot.NumExtraLines, _plot.ExtraLines, _plot.ExtraLineAddEnds, _plot.GridLine1(0), _plot.GridLine2(0), _plot.GridLine1(1), _plot.GridLine2(1))
                SyncLegendLabels()
            Case GetComboBox02().Name 'Line Type II - Y
                _plot.GridLine1(1).Txt = GetComboBox02().Text
                PlotFormFactory.BuildExtraLines(_plot.NumExtraLines, _plot.ExtraLines, _plot.ExtraLineAddEnds, _plot.GridLine1(0), _plot.GridLine2(0), _plot.GridLine1(1), _plot.GridLine2(1))
                SyncLegendLabels()
            Case GetComboBoxSlot55().Name 'Line Type I - Y
                _plot.GridLine2(1).Txt = GetComboBoxSlot55().Text
                PlotFormFactory.BuildExtraLines(_plot.NumExtraLines, _plot.ExtraLines, _plot.ExtraLineAddEnds, _plot.GridLine1(0), _plot.GridLine2(0), _plot.GridLine1(1), _plot.GridLine2(1))
                SyncLegendLabels()
        End Select
        ' A render starts for every sender, including names that match no case.
        StartBackgroundRender()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item's checked state changes, so e.NewValue is the only reliable
    ''' source for the new state. This handler has no _initialized guard, so checks made while the
    ''' lists are being filled also reach the plot.
    ''' </summary>
    Private Sub HandleItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim tIndex, vIndex, sIndex As Integer
        Dim listName As String = CType(sender, CheckedListBox).Name
        Select Case listName
            Case GetCheckedListBox4().Name 'Legend groups
                If e.NewValue = CheckState.Unchecked Then
                    ' GroupOrder maps the one-based list position to the group label index.
                    _plot.Legend.GroupLabels(_plot.Legend.GroupOrder(e.Index + 1)).Show = 0
                    get_Panel17().Enabled = False
                Else
                    _plot.Legend.GroupLabels(_plot.Legend.GroupOrder(e.Index + 1)).Show = 1
                    get_Panel17().Enabled = True
                End If
                StartBackgroundRender()
            Case GetCheckedListBox1().Name 'Legend labels
                tIndex = _intArrayA(e.Index + 1)
                ' Only indexes from 1 to NumTLab are applied. An unmapped or out-of-range entry
                ' changes nothing and starts no render.
                If tIndex <= _plot.Legend.NumTLab And tIndex > 0 Then
                    If e.NewValue = CheckState.Unchecked Then
                        _plot.Legend.TextLabels(tIndex).Show = 0
                        get_Panel16().Enabled = False
                        GetPanel72().Enabled = False
                    Else
                        _plot.Legend.TextLabels(tIndex).Show = 1
                        ' Legend label 2 keeps its panels enabled whenever it is shown. Other
                        ' labels enable them only when groups are not combined.
                        If tIndex <> 2 Then
                            get_Panel16().Enabled = (_plot.CombineGroups = 0)
                            GetPanel72().Enabled = (_plot.CombineGroups = 0)
                        Else
                            get_Panel16().Enabled = True
                            GetPanel72().Enabled = True
                        End If
                    End If
                    StartBackgroundRender()
                End If
            Case GetCheckedListBox3().Name 'Legend value labels
                vIndex = _intArrayC(e.Index + 1)
                If vIndex <= _plot.Legend.NumVLab And vIndex > 0 Then
                    If e.NewValue = CheckState.Unchecked Then
                        _plot.Legend.ValueLabels2(vIndex).Show = 0
                        GetPanel32().Enabled = False
                    Else
                        _plot.Legend.ValueLabels2(vIndex).Show = 1
                        GetPanel32().Enabled = True
                    End If
                    StartBackgroundRender()
                End If
            Case GetCheckedListBox2().Name 'Legend symbol labels
                sIndex = _intArrayB(e.Index + 1)
                If sIndex <= _plot.Legend.NumSLab And sIndex > 0 Then
                    If e.NewValue = CheckState.Unchecked Then
                        _plot.Legend.SymbolLabels(sIndex).Show = 0
                        GetPanel114().Enabled = False
                    Else
                        _plot.Legend.SymbolLabels(sIndex).Show = 1
                        GetPanel114().Enabled = True
                    End If
                    StartBackgroundRender()
                End If
            Case GetCheckedListBox5().Name 'Lines
                If e.NewValue = CheckState.Unchecked Then
                    _plot.Line(e.Index + 1).Active = 0
                    GetPanel33().Enabled = False
                Else
                    _plot.Line(e.Index + 1).Active = 1
                    GetPanel33().Enabled = True
                End If
                ' The value label list is refilled after a line is toggled, so it reflects the
                ' current active lines before rendering.
                FillVLabelList(_plot.NumLines - 1)
                StartBackgroundRender()
            Case GetCheckedListBox6().Name 'Extra symbols
                If e.NewValue = CheckState.Unchecked Then
                    _plot.ExtraSymbols.Ref(e.Index + 1).Active = 0
                    GetPanel62().Enabled = False
                Else
                    _plot.ExtraSymbols.Ref(e.Index + 1).Active = 1
                    GetPanel62().Enabled = True
                End If
                ' Legend symbol entries are synced before the render, so the legend matches the
                ' active extra symbols.
                SyncLegendSymbols()
                StartBackgroundRender()
            Case GetCheckedListBox7().Name 'Comments
                If e.NewValue = CheckState.Unchecked Then
                    _plot.Labs.Comments(e.Index + 1).Active = 0
                    GetPanel52().Enabled = False
                Else
                    _plot.Labs.Comments(e.Index + 1).Active = 1
                    GetPanel52().Enabled = True
                End If
                StartBackgroundRender()
        End Select
    End Sub

End Class
End Namespace
