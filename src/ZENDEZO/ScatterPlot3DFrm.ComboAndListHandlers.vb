' Event handlers for a 3D scatter plot form that copy what the user types or checks into the
' shared Plot object and then redraw the chart. ComboBoxTextChanged finds the sending combo box by
' its Name and writes the matching axis label, title, legend text, reference hold value, crossing
' setting or numeric limit. LegendItemCheck does the same for checked list boxes. It turns the row
' position into a one-based Plot index, sometimes through ItemIndexMap, _vertLabIndex or
' _intArray2, then sets Show or Active and enables or disables the matching edit panel. Each
' branch that reaches its Plot item ends with RedrawChart(False), so changes show at once.
Imports Reporting
Imports Reporting.ScatterPlot3DModule

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Maps a zero-based row in the symbol-label list (_intArray2) and the value-label list
    ''' (_vertLabIndex) to an index into Plot.Legend.SymbolLabels and ValueLabels2. It is read at
    ''' position row + 1, so it must have an entry there for every row that can be checked.
    ''' </summary>
    Dim _intArray2%(), _vertLabIndex%()

    ''' <summary>
    ''' Shared TextChanged handler. The Select Case compares the sender's Name with each control's
    ''' Name, so the first case whose name matches wins.
    ''' </summary>
    Private Sub ComboBoxTextChanged(ByVal d As Object, ByVal e As System.EventArgs)

        ' Skips text changes made while the form is still being set up, so filling the combo boxes
        ' does not write back into Plot or redraw.
        If Not _isInitialized Then Exit Sub
        Dim Nm$
        Nm = CType(d, System.Windows.Forms.ComboBox).Name
        Select Case Nm
            Case GetComboC().Name
                ' Edits the legend text label for the row selected in the text-label list, mapped
                ' through ItemIndexMap. With nothing selected, SelectedIndex is -1 and the lookup
                ' reads ItemIndexMap(0).
                Plot.Legend.TextLabels(ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)).TxT.Text = GetComboC().Text
            Case ComboBox9.Name
                Plot.Axis(0).Label.Text = ComboBox9.Text
            Case ComboBoxNc22.Name
                Plot.Axis(1).Label.Text = ComboBoxNc22.Text
            Case comboBox10.Name
                Plot.Axis(3).Label.Text = comboBox10.Text
            Case ComboBoxNc1.Name
                Plot.Axis(2).Label.Text = ComboBoxNc1.Text
            Case ComboBoxSlot45.Name
                Plot.Axis(4).Label.Text = ComboBoxSlot45.Text
            Case GetComboBox8().Name
                Plot.Labs.Title1(3).Text = GetComboBox8().Text
            Case ComboBox72.Name
                Plot.Labs.Title2(3).Text = ComboBox72.Text
            Case ComboBox6.Name
                Plot.Labs.Title1(2).Text = ComboBox6.Text
            Case ComboBox53.Name
                Plot.Labs.Title2(2).Text = ComboBox53.Text
            Case ComboBox43.Name
                Plot.Legend.Label.Text = ComboBox43.Text
            Case ComboBoxNC5.Name
                Plot.Legend.Label2.Text = ComboBoxNC5.Text
            Case ComboBoxFourth.Name
                ' Axes 2 and 3 share one maximum hold value. Copying it right away keeps the pair
                ' equal, and the same is done below for the minimum and for axes 0 and 1. Axis 4
                ' keeps its own values.
                Plot.Axis(2).Ref.MaxHold = ComboBoxFourth.Text
                Plot.Axis(3).Ref.MaxHold = Plot.Axis(2).Ref.MaxHold
            Case ComboBoxFifth.Name
                Plot.Axis(2).Ref.MinHold = ComboBoxFifth.Text
                Plot.Axis(3).Ref.MinHold = Plot.Axis(2).Ref.MinHold
            Case ComboBoxSixth.Name
                Plot.Axis(0).Ref.MaxHold = ComboBoxSixth.Text
                Plot.Axis(1).Ref.MaxHold = Plot.Axis(0).Ref.MaxHold
            Case ComboBoxSeventh.Name
                Plot.Axis(0).Ref.MinHold = ComboBoxSeventh.Text
                Plot.Axis(1).Ref.MinHold = Plot.Axis(0).Ref.MinHold
            Case ComboBoxNC6.Name
                Plot.Axis(4).Ref.MaxHold = ComboBoxNC6.Text
            Case ComboBoxNc8.Name
                Plot.Axis(4).Ref.MinHold = ComboBoxNc8.Text
            ' A change to either combo in the pair rebuilds the whole crossing setting from both
            ' texts, joined by string-table entry 78222, so the two parts are always written
            ' together.
            Case GetComboBoxEleventh().Name, GetComboBox3().Name
                Plot.Axis(2).CrossesAxis = GetComboBoxEleventh().Text & StringTable.ReadString(78222) & GetComboBox3().Text
            Case ComboBoxTenth.Name, ComboBox22.Name
                Plot.Axis(3).CrossesAxis = ComboBoxTenth.Text & StringTable.ReadString(78222) & ComboBox22.Text
            Case GetComboBoxEighth().Name, GetComboBox4().Name
                Plot.Axis(0).CrossesAxis = GetComboBoxEighth().Text & StringTable.ReadString(78222) & GetComboBox4().Text
            Case ComboBoxNinth.Name, ComboBox52.Name
                Plot.Axis(1).CrossesAxis = ComboBoxNinth.Text & StringTable.ReadString(78222) & ComboBox52.Text
            Case GetComboBoxSlot40().Name, GetComboBoxNC108().Name
                Plot.Axis(4).CrossesAxis = GetComboBoxSlot40().Text & StringTable.ReadString(78222) & GetComboBoxNC108().Text
            Case ComboBoxThirteenth.Name
                ' Text that is not numeric, such as empty text, is skipped: the flag and the limit
                ' keep their values.
                If IsNumeric(ComboBoxThirteenth.Text) Then
                    ' Marks the limits as user-set before the new bound is stored. Each limit case
                    ' below follows the same numeric check.
                    _extentDirty = 1
                    Plot.Limits.XMin = CDbl(ComboBoxThirteenth.Text)
                End If
            Case ComboBoxTwelfth.Name
                If IsNumeric(ComboBoxTwelfth.Text) Then
                    _extentDirty = 1
                    Plot.Limits.XMax = CDbl(ComboBoxTwelfth.Text)
                End If
            Case LegendComboBox.Name
                If IsNumeric(LegendComboBox.Text) Then
                    _extentDirty = 1
                    Plot.Limits.YMin = CDbl(LegendComboBox.Text)
                End If
            Case AxisComboBox.Name
                If IsNumeric(AxisComboBox.Text) Then
                    _extentDirty = 1
                    Plot.Limits.YMax = CDbl(AxisComboBox.Text)
                End If
            Case ComboBox022.Name
                If IsNumeric(ComboBox022.Text) Then
                    _extentDirty = 1
                    Plot.Limits.ZMin = CDbl(ComboBox022.Text)
                End If
            Case ComboBox032.Name
                If IsNumeric(ComboBox032.Text) Then
                    _extentDirty = 1
                    Plot.Limits.ZMax = CDbl(ComboBox032.Text)
                End If
        End Select
        ' Runs for every sender, including names that match no case, so any text change redraws
        ' the chart.
        RedrawChart(False)
    End Sub

    ''' <summary>
    ''' ItemCheck fires before the box's checked state changes, so every branch reads e.NewValue
    ''' rather than the list's current state.
    ''' </summary>
    Private Sub LegendItemCheck(ByVal d As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        Dim s$
        Dim i%, k%, j%

        s = CType(d, System.Windows.Forms.CheckedListBox).Name
        Select Case s
            Case GetCheckedListBoxNc4().Name
                With Plot.Legend
                    ' Maps the row to a group label through GroupOrder. No range check is made
                    ' here, unlike the label branches below.
                    With .GroupLabels(.GroupOrder(e.Index + 1))
                        If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                            .Show = 0
                            PanelL.Enabled = False
                        Else
                            .Show = 1
                            PanelL.Enabled = True
                        End If
                    End With
                End With
                RedrawChart(False)
            Case GetCheckedListBoxNc1().Name
                ' Maps the row to a text label. For example, row 0 reads ItemIndexMap(1), and that
                ' value must be between 1 and NumTLab for anything to change.
                i = ItemIndexMap(e.Index + 1)
                With Plot.Legend
                    ' An index of 0 or above the label count is ignored, and then no redraw takes
                    ' place.
                    If i <= .NumTLab And i > 0 Then
                        With .TextLabels(i)
                            If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                                .Show = 0
                                ' The editing panels follow the check state, so the controls for a
                                ' hidden label cannot be used until it is shown again.
                                GetPanelK().Enabled = False
                                GetPanelNc7().Enabled = False
                            Else
                                .Show = 1
                                GetPanelK().Enabled = True
                                GetPanelNc7().Enabled = True
                            End If
                        End With
                        RedrawChart(False)
                    End If
                End With
            Case GetCheckedListBoxNc3().Name
                ' Same mapping and range check as for text labels, but through _vertLabIndex and
                ' NumVLab.
                k = _vertLabIndex(e.Index + 1)
                With Plot.Legend
                    If k <= .NumVLab And k > 0 Then
                        With .ValueLabels2(k)
                            If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                                .Show = 0
                                GetPanelP().Enabled = False
                            Else
                                .Show = 1
                                GetPanelP().Enabled = True
                            End If
                        End With
                        RedrawChart(False)
                    End If
                End With

            Case GetCheckedListBoxNc2().Name
                ' Same pattern for symbol labels, through _intArray2 and NumSLab.
                j = _intArray2(e.Index + 1)
                With Plot.Legend
                    If j <= .NumSLab And j > 0 Then
                        With .SymbolLabels(j)
                            If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                                .Show = 0
                                GetPanel062().Enabled = False
                            Else
                                .Show = 1
                                GetPanel062().Enabled = True
                            End If
                        End With
                        RedrawChart(False)
                    End If
                End With
            Case GetCheckedListBoxNc5().Name
                ' Plot lines are indexed directly by row + 1, with no mapping array and no range
                ' check.
                With Plot.Line(e.Index + 1)
                    If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                        .Active = 0
                        Panel2.Enabled = False
                    Else
                        .Active = 1
                        Panel2.Enabled = True
                    End If
                End With
                ' Rebuilds the legend list after a line is switched on or off, passing NumLines -
                ' 1, and does this before the redraw.
                FillLegendList(Plot.NumLines - 1)
                RedrawChart(False)
            Case GetCheckedListBoxNc6().Name
                With Plot.ExtraSymbols.Ref(e.Index + 1)
                    If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                        .Active = 0
                        Panel5.Enabled = False
                    Else
                        .Active = 1
                        Panel5.Enabled = True
                    End If
                End With
                ' Refreshes the legend's symbol labels after an extra symbol set is toggled, so
                ' the legend matches the active sets.
                UpdateLegendSlabs()
                RedrawChart(False)
            Case GetCheckedListBoxNc7().Name
                ' Comments are also indexed directly by row + 1. Only the redraw follows, with no
                ' legend refresh.
                With Plot.Labs.Comments(e.Index + 1)
                    If e.NewValue = System.Windows.Forms.CheckState.Unchecked Then
                        .Active = 0
                        Panel4.Enabled = False
                    Else
                        .Active = 1
                        Panel4.Enabled = True
                    End If
                End With
                RedrawChart(False)
        End Select

    End Sub

End Class
End Namespace
