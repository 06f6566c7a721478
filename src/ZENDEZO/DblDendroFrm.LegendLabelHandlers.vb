' Handlers that keep the legend editing controls in step with the dendrogram's legend data, plus
' one routine that loads localized captions. For a value label or symbol label, the selected list
' item is mapped through an index array into the matching legend entry. The entry's Show flag is
' set from the item's check state, and its other settings are then copied into the editing
' controls. For symbol labels, the handler then refreshes the extra symbol legend when rows are
' not flipped and always starts background work. The extra-symbol handler fills in location fields
' and redraws a preview image for the chosen reference symbol.
Namespace ZENDEZO
Partial Public NotInheritable Class DblDendroFrm
    Inherits Form

        ''' <summary>
        ''' SelectedIndex is zero-based, but the map is read at SelDex + 1, so the map and the
        ''' legend arrays are indexed from 1. For example, selecting the first list item reads
        ''' _vLabIndexMap(1).
        ''' </summary>
        Private Sub OnVLegendItemChecked(d As System.Object, e As EventArgs)
            ' set VLab combos
            Dim SelDex As Integer = GetCheckedListBox20.SelectedIndex
            Dim IsOn As Boolean = GetCheckedListBox20.GetItemChecked(SelDex)
            Dim c As Integer = _vLabIndexMap(SelDex + 1)
            ' A mapped value of zero or below, or one above NumVLab, has no legend entry, and the
            ' controls are left as they were.
            If (c <= _dendroStructure.Legend.NumVLab And c > 0) Then
                With _dendroStructure.Legend.ValueLabels2(c)
                    ' Show is the only field this handler writes. Everything after this block
                    ' copies data into the controls, and the panel's enabled state follows the
                    ' check state.
                    If IsOn = False Then
                        .Show = 0
                        GetPanel3.Enabled = False
                    Else
                        .Show = 1
                        GetPanel3.Enabled = True
                    End If
                    ' Each integer flag counts as on when it is nonzero and is shown as a checked
                    ' box.
                    If .CustomFont = 0 Then
                        CheckBox42.Checked = False
                    Else
                        CheckBox42.Checked = True
                    End If
                    If .CustomLayout = 0 Then
                        CheckBox35.Checked = False
                    Else
                        CheckBox35.Checked = True
                    End If
                    If .CustomTitle = 0 Then
                        CheckBox362.Checked = False
                    Else
                        CheckBox362.Checked = True
                    End If
                    If .CustomWidth = 0 Then
                        CheckBox2.Checked = False
                    Else
                        CheckBox2.Checked = True
                    End If
                    If .CustomLength = 0 Then
                        CheckBox1.Checked = False
                    Else
                        CheckBox1.Checked = True
                    End If
                    If .NewColumn = 0 Then
                        CheckBoxSlot31.Checked = False
                    Else
                        CheckBoxSlot31.Checked = True
                    End If
                    If .ShowVertSpace = 0 Then
                        CheckBox13.Checked = False
                    Else
                        CheckBox13.Checked = True
                    End If
                    GetTextBox1.Text = .TxT.Text
                    GetTextBox35.Text = .Title.Text
                    ' The single-precision settings are converted with CDec because the spin boxes
                    ' take a Decimal value.
                    GetSpinBox2.Value = CDec(.Width)
                    GetSpinBox1.Value = CDec(.Length)
                    GetSpinBox12.Value = CDec(.VerticalSpace)
                End With
            End If
        End Sub

        ''' <summary>
        ''' Works like the value-label handler, except the selection is mapped through
        ''' _rowClusterIds and checked against NumSLab.
        ''' </summary>
        Private Sub OnSLegendItemChecked(d As System.Object, e As EventArgs)
            ' set SLab combos
            Dim SelDex As Integer = GetCheckedListBox19.SelectedIndex
            Dim IsOn As Boolean = GetCheckedListBox19.GetItemChecked(SelDex)
            Dim c As Integer = _rowClusterIds(SelDex + 1)
            If (c <= _dendroStructure.Legend.NumSLab And c > 0) Then
                With _dendroStructure.Legend.SymbolLabels(c)
                    If IsOn = False Then
                        .Show = 0
                        GetPanel112.Enabled = False
                    Else
                        .Show = 1
                        GetPanel112.Enabled = True
                    End If
                    If .CustomFont = 0 Then
                        CheckBox6.Checked = False
                    Else
                        CheckBox6.Checked = True
                    End If
                    If .CustomLayout = 0 Then
                        CheckBox5.Checked = False
                    Else
                        CheckBox5.Checked = True
                    End If
                    If .CustomTitle = 0 Then
                        CheckBox41.Checked = False
                    Else
                        CheckBox41.Checked = True
                    End If
                    If .CustomSize = 0 Then
                        CheckBoxSlot38.Checked = False
                    Else
                        CheckBoxSlot38.Checked = True
                    End If
                    GetTextBox2.Text = .TxT.Text
                    GetTextBox40.Text = .Title.Text
                    ' A size of zero or below is replaced with 100 and written back into the
                    ' legend data before it is shown. For example, a stored 0 becomes 100 in both
                    ' the data and the spin box.
                    If .SymbolSize > 0 Then
                        GetSpinBoxSlot36.Value = CDec(.SymbolSize)
                    Else
                        .SymbolSize = 100
                        GetSpinBoxSlot36.Value = CDec(.SymbolSize)
                    End If
                    If .NewColumn = 0 Then
                        CheckBoxSlot32.Checked = False
                    Else
                        CheckBoxSlot32.Checked = True
                    End If
                    If .ShowVertSpace = 0 Then
                        CheckBox16.Checked = False
                    Else
                        CheckBox16.Checked = True
                    End If
                    GetSpinBox15.Value = CDec(.VerticalSpace)
                    ' The extra symbol legend is refreshed only when rows are not flipped.
                    ' Background work starts in either case, after all controls have been updated.
                    If (_isRowsFlipped = False) Then
                        ApplyExtraSymbolLegend()
                    End If
                    StartBackgroundWork()
                End With
            End If
        End Sub

        ''' <summary>
        ''' There is no range check here. The one-based position is used directly to index both Ref
        ''' and Group, so they must have an entry for every list item.
        ''' </summary>
        Private Sub OnExtraSymbolSelected(d As System.Object, e As EventArgs)
            ' style reference symbols in extra combo
            Dim c As Integer = GetCheckedListBox24.SelectedIndex + 1
            With _dendroStructure.ExtraSymbols.Ref(c)
                If .Active = 0 Then
                    GetPanel36.Enabled = False
                Else
                    GetPanel36.Enabled = True
                End If
                GetTextBox46.Text = .LocationX
                GetTextBox42.Text = .LocationY
            End With
            ' The preview image on the split button is redrawn from the group of the selected
            ' reference symbol.
            Reporting.PlotFormFactory.DrawSymbolImage(3, _dendroStructure.ExtraSymbols.Group(c), Me.GetSplitButton54.Image)
        End Sub

        ''' <summary>
        ''' Captions are looked up in the string table by numeric id and assigned to a checkbox, two
        ''' headings and the settings tab.
        ''' </summary>
        Private Sub LoadLocalizedText()

            With Me
                .CheckBoxSlot33.Text = Reporting.StringTable.ReadString(147762)

                .HeadingUnderline88.LabelText = Reporting.StringTable.ReadString(153880)
                .HeadingUnderline70.LabelText = Reporting.StringTable.ReadString(147809)
                .SettingsTab.Text = Reporting.StringTable.ReadString(153911)

            End With

        End Sub

End Class
End Namespace
