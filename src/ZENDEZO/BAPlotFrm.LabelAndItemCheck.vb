' Two event handlers copy user edits from combo boxes and checked list boxes into the shared _plot
' object and then start a background render. HandleLabelTextChanged dispatches on the sender's
' Name and writes the text into a label, title, reference value, axis crossing, frame limit or
' grid line. HandleItemCheck switches Show or Active flags on legend entries, lines, extra symbols
' and comments, and enables the matching editing panel. List positions are zero-based, so each is
' raised by one and, for legend labels, translated through _intArrayA, _intArrayB or _intArrayC to
' get the plot index.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The sender must be a ComboBox, or CType throws InvalidCastException. Cases are compared by
    ''' Name string and the first matching case wins.
    ''' </summary>
    Private Sub HandleLabelTextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Text changes before _initialized is set are ignored, so no plot field is written and no
        ' render starts.
        If Not _initialized Then Return
        Dim senderName As String = CType(sender, ComboBox).Name
        Select Case senderName
            Case ComboBox4.Name 'Legend labels
                ' The legend entry comes from the item selected in the first checked list box,
                ' raised by one and mapped through _intArrayA. For example, selected index 0 reads
                ' _intArrayA(1). With nothing selected, SelectedIndex is -1 and _intArrayA(0) is
                ' used.
                _plot.Legend.TextLabels(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).TxT.Text = ComboBox4.Text
            Case ComboBox17.Name 'Xaxis label
                _plot.Axis(0).Label.Text = ComboBox17.Text
            Case ComboBoxNc1.Name 'Y axis label
                _plot.Axis(1).Label.Text = ComboBoxNc1.Text
            Case ComboBox19.Name 'Z Axis label
                _plot.Axis(2).Label.Text = ComboBox19.Text
            Case ComboBox12.Name 'I Axis label
                _plot.Axis(3).Label.Text = ComboBox12.Text
            Case ComboBoxNC9.Name 'Title
                ' The Title1 and Title2 slots follow their own order: 2 for the main title, 3 for
                ' X, 0 for Y and 1 for Z. This differs from the Axis order, where 0 is X and 2 is
                ' Z.
                _plot.Labs.Title1(2).Text = ComboBoxNC9.Text
            Case ComboBoxNC8.Name 'Sub title
                _plot.Labs.Title2(2).Text = ComboBoxNC8.Text
            Case comboBoxNc7.Name 'X Title
                _plot.Labs.Title1(3).Text = comboBoxNc7.Text
            Case comboBoxNc6.Name 'X Sub title
                _plot.Labs.Title2(3).Text = comboBoxNc6.Text
            Case ComboBoxNC5Alt.Name 'Y Title
                _plot.Labs.Title1(0).Text = ComboBoxNC5Alt.Text
            Case comboBoxNc4.Name 'Y Sub title
                _plot.Labs.Title2(0).Text = comboBoxNc4.Text
            Case ComboBoxNc3.Name 'Z Title
                _plot.Labs.Title1(1).Text = ComboBoxNc3.Text
            Case ComboBoxNc2.Name 'Z Sub Title
                _plot.Labs.Title2(1).Text = ComboBoxNc2.Text
            Case comboBoxNc5.Name 'Legend Title
                _plot.Legend.Label.Text = comboBoxNc5.Text
            Case ComboBox24.Name 'Legend Sub Title
                _plot.Legend.Label2.Text = ComboBox24.Text
            Case ComboBoxSlot44.Name 'Max hold x
                ' Reference values are kept in pairs. Axes 0 and 1 share the x values and axes 3
                ' and 2 share the y values. The partner copies the value already stored on the
                ' first axis, not the raw text, so both hold the same converted value.
                _plot.Axis(0).Ref.MaxHold = ComboBoxSlot44.Text
                _plot.Axis(1).Ref.MaxHold = _plot.Axis(0).Ref.MaxHold
            Case ComboBoxSlot45.Name 'min hold x
                _plot.Axis(0).Ref.MinHold = ComboBoxSlot45.Text
                _plot.Axis(1).Ref.MinHold = _plot.Axis(0).Ref.MinHold
            Case ComboBoxSlot42.Name 'Max hold y
                _plot.Axis(3).Ref.MaxHold = ComboBoxSlot42.Text
                _plot.Axis(2).Ref.MaxHold = _plot.Axis(3).Ref.MaxHold
            Case ComboBoxSlot43.Name 'min hold y
                _plot.Axis(3).Ref.MinHold = ComboBoxSlot43.Text
                _plot.Axis(2).Ref.MinHold = _plot.Axis(3).Ref.MinHold
            Case ComboBoxSlot48.Name 'Max Line Str x
                _plot.Axis(0).Ref.MaxLineStr = ComboBoxSlot48.Text
                _plot.Axis(1).Ref.MaxLineStr = _plot.Axis(0).Ref.MaxLineStr
            Case ComboBoxSlot49.Name 'min line str x
                _plot.Axis(0).Ref.MinLineStr = ComboBoxSlot49.Text
                _plot.Axis(1).Ref.MinLineStr = _plot.Axis(0).Ref.MinLineStr
            Case ComboBoxSlot46.Name 'Max Line Str y
                _plot.Axis(3).Ref.MaxLineStr = ComboBoxSlot46.Text
                _plot.Axis(2).Ref.MaxLineStr = _plot.Axis(3).Ref.MaxLineStr
            Case ComboBoxSlot47.Name 'min line str y
                _plot.Axis(3).Ref.MinLineStr = ComboBoxSlot47.Text
                _plot.Axis(2).Ref.MinLineStr = _plot.Axis(3).Ref.MinLineStr
            Case ComboBoxSlot53.Name 'I-Axis crosses Y
                ' Crossing settings are written to one axis only and, unlike the reference values,
                ' are not copied to a partner.
                _plot.Axis(3).CrossesAxis = (ComboBoxSlot53.Text)
            Case ComboBoxSlot52.Name 'Z-Axis crosses Y
                _plot.Axis(2).CrossesAxis = (ComboBoxSlot52.Text)
            Case ComboBoxSlot50.Name 'X-Axis crosses Z
                _plot.Axis(0).CrossesAxis = (ComboBoxSlot50.Text)
            Case ComboBoxSlot51.Name 'Y-Axis crosses X
                _plot.Axis(1).CrossesAxis = (ComboBoxSlot51.Text)
            Case ComboBox32.Name 'Min frame X
                ' Typing a frame limit sets the style index to 1 and the value. Text that is not a
                ' number, such as empty text or a lone minus sign, is skipped.
                If IsNumeric(ComboBox32.Text) Then
                    _plotStyleIndex = 1
                    _plot.Ex.XMin = CDbl(ComboBox32.Text)
                End If
            Case ComboBox28.Name 'Max Frame X
                If IsNumeric(ComboBox28.Text) Then
                    _plotStyleIndex = 1
                    _plot.Ex.XMax = CDbl(ComboBox28.Text)
                End If
            Case ComboBox40.Name 'Min Frame Y
                If IsNumeric(ComboBox40.Text) Then
                    _plotStyleIndex = 1
                    _plot.Ex.YMin = CDbl(ComboBox40.Text)
                End If
            Case ComboBox36.Name 'Max Frame Y
                If IsNumeric(ComboBox36.Text) Then
                    _plotStyleIndex = 1
                    _plot.Ex.YMax = CDbl(ComboBox36.Text)
                End If
            Case ComboBox04.Name 'Line Type II - X
                _plot.GridLine1(0).Txt = ComboBox04.Text
                ' After any of the four grid line texts changes, the extra lines are rebuilt from
                ' all four grid lines of both axes. The legend is synced afterwards so it matches
                ' the rebuilt lines.
                PlotFormFactory.BuildExtraLines(_plot.NumExtraLines, _plot.ExtraLines, _plot.ExtraLineAddEnds, _plot.GridLine1(0), _plot.GridLine2(0), _plot.GridLine1(1), _plot.GridLine2(1))
                SyncLegendLabels()
            Case ComboBoxSlot54.Name 'Line Type I - X
                _plot.GridLine2(0).Txt = ComboBoxSlot54.Text
                PlotFormFactory.BuildExtraLines(_plot.NumExtraLines, _plot.ExtraLines, _plot.ExtraLineAddEnds, _plot.GridLine1(0), _plot.GridLine2(0), _plot.GridLine1(1), _plot.GridLine2(1))
                SyncLegendLabels()
            Case ComboBox02.Name 'Line Type II - Y
                _plot.GridLine1(1).Txt = ComboBox02.Text
                PlotFormFactory.BuildExtraLines(_plot.NumExtraLines, _plot.ExtraLines, _plot.ExtraLineAddEnds, _plot.GridLine1(0), _plot.GridLine2(0), _plot.GridLine1(1), _plot.GridLine2(1))
                SyncLegendLabels()
            Case ComboBoxSlot55.Name 'Line Type I - Y
                _plot.GridLine2(1).Txt = ComboBoxSlot55.Text
                PlotFormFactory.BuildExtraLines(_plot.NumExtraLines, _plot.ExtraLines, _plot.ExtraLineAddEnds, _plot.GridLine1(0), _plot.GridLine2(0), _plot.GridLine1(1), _plot.GridLine2(1))
                SyncLegendLabels()
        End Select
        ' This runs for every call once the form is initialized, including senders that match no
        ' case and frame text skipped as non-numeric.
        StartBackgroundRender()
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the item's state changes, so each case reads e.NewValue rather than
    ''' the list's current checks. Unlike the text handler, a render starts only inside a matched
    ''' case.
    ''' </summary>
    Private Sub HandleItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        Dim tIndex, vIndex, sIndex As Integer
        Dim listName As String = CType(sender, CheckedListBox).Name
        Select Case listName
            Case GetCheckedListBox4().Name 'Legend groups
                If e.NewValue = CheckState.Unchecked Then
                    ' GroupOrder maps the one-based list position to the group label. Hiding a
                    ' group also disables Panel17.
                    _plot.Legend.GroupLabels(_plot.Legend.GroupOrder(e.Index + 1)).Show = 0
                    Panel17.Enabled = False
                Else
                    _plot.Legend.GroupLabels(_plot.Legend.GroupOrder(e.Index + 1)).Show = 1
                    Panel17.Enabled = True
                End If
                StartBackgroundRender()
            Case GetCheckedListBox1().Name 'Legend labels
                tIndex = _intArrayA(e.Index + 1)
                ' Only indexes from 1 to NumTLab are accepted. Any other mapped value, including
                ' 0, changes nothing and skips the render.
                If tIndex <= _plot.Legend.NumTLab And tIndex > 0 Then
                    If e.NewValue = CheckState.Unchecked Then
                        _plot.Legend.TextLabels(tIndex).Show = 0
                        Panel16.Enabled = False
                        GetPanel72().Enabled = False
                    Else
                        _plot.Legend.TextLabels(tIndex).Show = 1
                        ' Label 2 always re-enables its panels. Other labels enable them only when
                        ' CombineGroups is 0.
                        If tIndex <> 2 Then
                            Panel16.Enabled = (_plot.CombineGroups = 0)
                            GetPanel72().Enabled = (_plot.CombineGroups = 0)
                        Else
                            Panel16.Enabled = True
                            GetPanel72().Enabled = True
                        End If
                    End If
                    StartBackgroundRender()
                End If
            Case GetCheckedListBox3().Name 'Legend value labels
                vIndex = _intArrayC(e.Index + 1)
                ' The same range rule applies here against NumVLab, with _intArrayC doing the
                ' mapping.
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
                ' Symbol labels map through _intArrayB and are bounded by NumSLab.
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
                    ' Lines are indexed directly by position plus one, with no range check against
                    ' NumLines.
                    _plot.Line(e.Index + 1).Active = 0
                    GetPanel33().Enabled = False
                Else
                    _plot.Line(e.Index + 1).Active = 1
                    GetPanel33().Enabled = True
                End If
                ' The value label list is refilled after each line toggle, using NumLines - 1 as
                ' the argument.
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
                ' After an extra symbol is toggled, the legend symbols are re-synced so the legend
                ' follows the active set.
                SyncLegendSymbols()
                StartBackgroundRender()
            Case GetCheckedListBox7().Name 'Comments
                If e.NewValue = CheckState.Unchecked Then
                    ' Comments also use position plus one with no range check, and the toggle is
                    ' followed by a render.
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
