' Pushes edits from the form's combo boxes and checked list boxes into the _probPlot model and
' then starts a background redraw. Both handlers pick their target by comparing the sender's Name
' with each control's Name, so the first matching Case wins. ComboSelectionChanged copies text
' into labels, reference limits, axis crossings, Y limits and grid-line text. OnItemCheck turns
' each pending check state into a 0/1 Show or Active flag and enables or disables a matching
' panel. Several list rows reach the legend through 1-based index maps (_groupIndexMap,
' _vLabIndexes, _sLabIndexes), which must stay in step with the list contents.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ProbPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' While _flagThree is False the whole method does nothing, including the redraw, so changing
    ''' combo text in code at that time leaves _probPlot untouched.
    ''' </summary>
    Private Sub ComboSelectionChanged(ByVal d As Object, ByVal e As EventArgs)
        If _flagThree Then
            Select Case DirectCast(d, ComboBox).Name
                Case GetComboBox4().Name
                    ' SelectedIndex is 0-based and the map is keyed from 1, so row 2 looks up key
                    ' 3. With no selection SelectedIndex is -1 and the key becomes 0.
                    _probPlot.Legend.TextLabels(_groupIndexMap(GetCheckedListBox1().SelectedIndex + 1)).TxT.Text = GetComboBox4().Text
                Case ComboBoxControl49.Name 'Axis 1
                    _probPlot.Axis(0).Label.Text = ComboBoxControl49.Text
                Case ComboBox022.Name 'Axis 2
                    _probPlot.Axis(1).Label.Text = ComboBox022.Text
                Case ComboBoxControl51.Name 'Axis 3
                    _probPlot.Axis(2).Label.Text = ComboBoxControl51.Text
                Case ComboBox01.Name 'Axis 4
                    _probPlot.Axis(3).Label.Text = ComboBox01.Text
                Case ComboBoxControl28.Name
                    ' Title1 and Title2 form a pair for each slot: slot 0 is fed by ComboBox06 and
                    ' ComboBox052, slot 1 by ComboBox042 and ComboBox032, slot 2 by
                    ' ComboBoxControl28 and ComboBoxControl25, and slot 3 by ComboBoxControl24 and
                    ' ComboBoxControl22.
                    _probPlot.Labs.Title1(2).Text = ComboBoxControl28.Text
                Case ComboBoxControl25.Name
                    _probPlot.Labs.Title2(2).Text = ComboBoxControl25.Text
                Case ComboBoxControl24.Name
                    _probPlot.Labs.Title1(3).Text = ComboBoxControl24.Text
                Case ComboBoxControl22.Name
                    _probPlot.Labs.Title2(3).Text = ComboBoxControl22.Text
                Case ComboBox06.Name
                    _probPlot.Labs.Title1(0).Text = ComboBox06.Text
                Case ComboBox052.Name
                    _probPlot.Labs.Title2(0).Text = ComboBox052.Text
                Case ComboBox042.Name
                    _probPlot.Labs.Title1(1).Text = ComboBox042.Text
                Case ComboBox032.Name
                    _probPlot.Labs.Title2(1).Text = ComboBox032.Text
                Case ComboBoxControl15.Name
                    _probPlot.Legend.Label.Text = ComboBoxControl15.Text
                Case ComboBox52.Name
                    _probPlot.Legend.Label2.Text = ComboBox52.Text
                Case ScaleComboBox.Name
                    _probPlot.ProbParams.ShapeParm = ScaleComboBox.Text
                Case SortComboBox.Name
                    _probPlot.ProbParams.Prcntc = SortComboBox.Text
                Case ComboBox02.Name
                    ' Reference values are kept paired. Axis 0 is written and its stored value is
                    ' copied to axis 1, while axis 3 is the source for axis 2. Axis 1 therefore
                    ' gets whatever Axis(0) holds after its own assignment, not the raw combo
                    ' text.
                    _probPlot.Axis(0).Ref.MaxHold = ComboBox02.Text
                    _probPlot.Axis(1).Ref.MaxHold = _probPlot.Axis(0).Ref.MaxHold
                Case ComboBox03.Name
                    _probPlot.Axis(0).Ref.MinHold = ComboBox03.Text
                    _probPlot.Axis(1).Ref.MinHold = _probPlot.Axis(0).Ref.MinHold
                Case ComboBoxSlot54.Name
                    _probPlot.Axis(3).Ref.MaxHold = ComboBoxSlot54.Text
                    _probPlot.Axis(2).Ref.MaxHold = _probPlot.Axis(3).Ref.MaxHold
                Case ComboBoxSlot55.Name
                    _probPlot.Axis(3).Ref.MinHold = ComboBoxSlot55.Text
                    _probPlot.Axis(2).Ref.MinHold = _probPlot.Axis(3).Ref.MinHold
                Case ComboBox062.Name
                    _probPlot.Axis(0).Ref.MaxLineStr = ComboBox062.Text
                    _probPlot.Axis(1).Ref.MaxLineStr = _probPlot.Axis(0).Ref.MaxLineStr
                Case ComboBox07.Name
                    _probPlot.Axis(0).Ref.MinLineStr = ComboBox07.Text
                    _probPlot.Axis(1).Ref.MinLineStr = _probPlot.Axis(0).Ref.MinLineStr
                Case ComboBox04.Name
                    _probPlot.Axis(3).Ref.MaxLineStr = ComboBox04.Text
                    _probPlot.Axis(2).Ref.MaxLineStr = _probPlot.Axis(3).Ref.MaxLineStr
                Case ComboBox05.Name
                    _probPlot.Axis(3).Ref.MinLineStr = ComboBox05.Text
                    _probPlot.Axis(2).Ref.MinLineStr = _probPlot.Axis(3).Ref.MinLineStr
                Case ComboBox11.Name
                    ' Unlike the reference values, each axis's CrossesAxis is set on its own and
                    ' is not copied to a partner axis.
                    _probPlot.Axis(3).CrossesAxis = ComboBox11.Text
                Case ComboBox10.Name
                    _probPlot.Axis(2).CrossesAxis = ComboBox10.Text
                Case ComboBox08.Name
                    _probPlot.Axis(0).CrossesAxis = ComboBox08.Text
                Case ComboBox09.Name
                    _probPlot.Axis(1).CrossesAxis = ComboBox09.Text


                Case ComboBox19.Name
                    ' Non-numeric or empty text is skipped: neither _counter15 nor the limit changes.
                    If IsNumeric(ComboBox19.Text) Then
                        ' IsNumeric and CDbl both parse with the current culture, so text that
                        ' passes the check converts. For example, "12.5" sets YMin to 12.5 and
                        ' sets _counter15 to 1.
                        _counter15 = 1
                        _probPlot.ExLimits.YMin = CDbl(ComboBox19.Text)
                    End If
                Case ComboBox18.Name
                    If IsNumeric(ComboBox18.Text) Then
                        _counter15 = 1
                        _probPlot.ExLimits.YMax = CDbl(ComboBox18.Text)
                    End If
                Case ComboBox15.Name
                    _probPlot.GridLine1(0).Txt = ComboBox15.Text
                    ' All four grid lines are passed to BuildExtraLines, so the extra lines are
                    ' rebuilt from the full set after any one text changes. RebuildLegendLabels
                    ' then runs so the legend matches the rebuilt lines.
                    PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
                    RebuildLegendLabels()
                Case ComboBox12.Name
                    _probPlot.GridLine2(0).Txt = ComboBox12.Text
                    PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
                    RebuildLegendLabels()

                Case ComboBox14.Name
                    _probPlot.GridLine1(1).Txt = ComboBox14.Text
                    PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
                    RebuildLegendLabels()
                Case ComboBox13.Name
                    _probPlot.GridLine2(1).Txt = ComboBox13.Text
                    PlotFormFactory.BuildExtraLines(_probPlot.NumExtraLines, _probPlot.ExtraLines, _probPlot.ExtraLineAddEnds, _probPlot.GridLine1(0), _probPlot.GridLine2(0), _probPlot.GridLine1(1), _probPlot.GridLine2(1))
                    RebuildLegendLabels()
            End Select
            ' The redraw follows every change made while _flagThree is True, even when the sender
            ' matches none of the Cases.
            StartBackgroundRedraw()
        End If
    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the list updates its check state, so e.NewValue carries the state
    ''' being applied. Any value other than Unchecked, Indeterminate included, counts as shown or
    ''' active.
    ''' </summary>
    Private Sub OnItemCheck(ByVal d As Object, ByVal e As ItemCheckEventArgs)
        Dim ByteLegGroupNo, ByteLegTotLab As Integer
        Dim ByteAxis As Integer
        Dim LNum As Integer
        Select Case DirectCast(d, CheckedListBox).Name
            Case GetCheckedListBox4().Name
                With _probPlot.Legend
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            ' GroupOrder turns the 1-based row into a group-label index. Panel05's
                            ' enabled state follows the new check state.
                            .GroupLabels(.GroupOrder(e.Index + 1)).Show = 0
                            Panel05.Enabled = False
                        Case Else
                            .GroupLabels(.GroupOrder(e.Index + 1)).Show = 1
                            Panel05.Enabled = True
                    End Select
                End With
                ' This branch and the line, symbol and comment branches always redraw. The three
                ' map-based branches redraw only when their index is in range.
                StartBackgroundRedraw()
            Case GetCheckedListBox1().Name
                ' The mapped index must lie in 1..NumTLab. A row that maps to 0 or to a value
                ' beyond NumTLab changes nothing and triggers no redraw.
                ByteLegGroupNo = _groupIndexMap(e.Index + 1)
                If ByteLegGroupNo <= _probPlot.Legend.NumTLab And ByteLegGroupNo > 0 Then
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            _probPlot.Legend.TextLabels(ByteLegGroupNo).Show = 0
                            ' Panel04 and the panel from GetPanel8 are toggled together with the
                            ' text label's Show flag.
                            Panel04.Enabled = False
                            GetPanel8().Enabled = False
                        Case Else
                            _probPlot.Legend.TextLabels(ByteLegGroupNo).Show = 1
                            Panel04.Enabled = True
                            GetPanel8().Enabled = True
                    End Select
                    StartBackgroundRedraw()
                End If
            Case GetCheckedListBox3().Name
                ' This follows the same pattern as the text labels, through _vLabIndexes and
                ' bounded by NumVLab, and writes ValueLabels2.
                ByteLegTotLab = _vLabIndexes(e.Index + 1)
                If ByteLegTotLab <= _probPlot.Legend.NumVLab And ByteLegTotLab > 0 Then
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            _probPlot.Legend.ValueLabels2(ByteLegTotLab).Show = 0
                            Panel09.Enabled = False
                        Case Else
                            _probPlot.Legend.ValueLabels2(ByteLegTotLab).Show = 1
                            Panel09.Enabled = True
                    End Select
                    StartBackgroundRedraw()
                End If
            Case GetCheckedListBox2().Name
                ' ByteAxis holds a symbol-label index taken from _sLabIndexes and checked against
                ' NumSLab. It is not an axis number.
                ByteAxis = _sLabIndexes(e.Index + 1)
                If ByteAxis <= _probPlot.Legend.NumSLab And ByteAxis > 0 Then
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            _probPlot.Legend.SymbolLabels(ByteAxis).Show = 0
                            Panel17.Enabled = False
                        Case Else
                            _probPlot.Legend.SymbolLabels(ByteAxis).Show = 1
                            Panel17.Enabled = True
                    End Select
                    StartBackgroundRedraw()
                End If

            Case GetCheckedListBox5().Name
                ' No index map is used here: row 0 is Line(1), row 1 is Line(2), and so on, so the
                ' list rows must be in line order.
                LNum = e.Index + 1
                With _probPlot.Line(LNum)
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            .Active = 0
                            GetPanel042().Enabled = False
                        Case Else
                            .Active = 1
                            GetPanel042().Enabled = True
                    End Select
                End With
                ' The legend labels are repopulated after a line is switched on or off, so the
                ' legend reflects the new Active flag before the redraw.
                PopulateLegendLabels(_probPlot.NumLines - 1)
                StartBackgroundRedraw()

            Case GetCheckedListBox6().Name
                ' Extra-symbol rows index Ref directly from 1. ApplyLegendSymbolCount runs
                ' afterwards so the legend's symbol count follows the new Active flag.
                With _probPlot.ExtraSymbols.Ref(e.Index + 1)
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            .Active = 0
                            GetPanel07().Enabled = False
                        Case Else
                            .Active = 1
                            GetPanel07().Enabled = True
                    End Select
                End With
                ApplyLegendSymbolCount()
                StartBackgroundRedraw()
            Case GetCheckedListBox7().Name
                ' Comment rows also index directly from 1. Only the Active flag and GetPanel06's
                ' enabled state change before the redraw.
                With _probPlot.Labs.Comments(e.Index + 1)
                    Select Case e.NewValue
                        Case CheckState.Unchecked
                            .Active = 0
                            GetPanel06().Enabled = False
                        Case Else
                            .Active = 1
                            GetPanel06().Enabled = True
                    End Select
                End With
                StartBackgroundRedraw()

        End Select
    End Sub

End Class
End Namespace
