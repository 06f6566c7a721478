' Keeps the chart's Plot model in step with the chart property page. OnLegendItemCheck handles a
' checkbox toggle in one of several checked lists. It maps the item's zero-based index to a
' one-based model entry, sets that entry's Show or Active flag to 0 or 1, and enables or disables
' the matching editor panel. OnEditorTextChanged2 writes an edited text box into the model entry
' selected in the related list. Both handlers use the same lookups (GroupOrder, _groupIndexMap,
' _vLabOrder, _intArrayB), so those maps must match each list's item order, and both finish by
' calling StartBackgroundRedraw.
Namespace ZENDEZO
Partial Public NotInheritable Class KMPlotFrm
    Inherits System.Windows.Forms.Form

    '
    '     *************************************** Chart Property Page Changes
    '

    Private Sub OnLegendItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)

        '********* Legend Changes
        Dim i, IDX As Integer
        ' The sender must be a CheckedListBox or CType throws InvalidCastException; the Case
        ' values are tested in order and only the first matching name runs.
        Dim nam As String = (CType(sender, CheckedListBox)).Name
        Select Case nam
            Case GetCheckedList4.Name
                ' e.Index is zero-based while GroupOrder is one-based and returns a group number;
                ' for example, if GroupOrder(1) is 3, toggling the first item changes
                ' GroupLabels(3).
                With Plot.Legend.GroupLabels(Plot.Legend.GroupOrder(e.Index + 1))
                    ' ItemCheck fires before the new state is committed, so e.NewValue holds the
                    ' state being applied; only Unchecked hides the entry, so Indeterminate counts
                    ' as shown.
                    If e.NewValue = CheckState.Unchecked Then
                        .Show = 0
                        PanelSlot10.Enabled = False
                    Else
                        .Show = 1
                        PanelSlot10.Enabled = True
                    End If
                End With
                StartBackgroundRedraw()
            Case GetCheckedListBoxSlot07.Name
                With Plot.AtRiskTable.Table.GroupLabels(Plot.AtRiskTable.Table.GroupOrder(e.Index + 1))
                    If e.NewValue = CheckState.Unchecked Then
                        .Show = 0
                        Panel82.Enabled = False
                    Else
                        .Show = 1
                        Panel82.Enabled = True
                    End If
                End With
                StartBackgroundRedraw()
            Case GetCheckedList1.Name
                ' Text labels go through _groupIndexMap, and the result is range-checked against
                ' NumTLab; a map entry of 0 or above the count leaves the model and panels
                ' untouched and skips the redraw.
                IDX = _groupIndexMap(e.Index + 1)
                If IDX <= Plot.Legend.NumTLab And IDX > 0 Then
                    With Plot.Legend.TextLabels(IDX)
                        If e.NewValue = CheckState.Unchecked Then
                            .Show = 0
                            PanelSlot09.Enabled = False
                            Panel32.Enabled = False
                        Else
                            .Show = 1
                            PanelSlot09.Enabled = True
                            Panel32.Enabled = True
                        End If
                    End With
                    StartBackgroundRedraw()
                End If
            Case GetCheckedList3.Name
                ' Same pattern as the text labels, with _vLabOrder mapping to ValueLabels2 and the
                ' range checked against NumVLab.
                IDX = _vLabOrder(e.Index + 1)
                If IDX <= Plot.Legend.NumVLab And IDX > 0 Then
                    With Plot.Legend.ValueLabels2(IDX)
                        If e.NewValue = CheckState.Unchecked Then
                            .Show = 0
                            PanelSlot24.Enabled = False
                        Else
                            .Show = 1
                            PanelSlot24.Enabled = True
                        End If
                    End With
                    StartBackgroundRedraw()
                End If
            Case GetCheckedList2.Name
                ' Symbol labels use _intArrayB and are range-checked against NumSLab before
                ' anything changes.
                IDX = _intArrayB(e.Index + 1)
                If IDX <= Plot.Legend.NumSLab And IDX > 0 Then
                    With Plot.Legend.SymbolLabels(IDX)
                        If e.NewValue = CheckState.Unchecked Then
                            .Show = 0
                            PanelSlot45.Enabled = False
                        Else
                            .Show = 1
                            PanelSlot45.Enabled = True
                        End If
                    End With
                    StartBackgroundRedraw()
                End If

            Case GetCheckedList5.Name '******* Editing for other controls

                ' Lines are indexed directly by e.Index + 1 with no map or range check, so list
                ' items must match Plot.Line in order.
                With Plot.Line(e.Index + 1)
                    If e.NewValue = CheckState.Unchecked Then
                        .Active = 0
                        PanelSlot56.Enabled = False
                    Else
                        .Active = 1
                        PanelSlot56.Enabled = True
                    End If
                End With
                ' Toggling a line refreshes the vertical legend list with Plot.NumLines - 1 before
                ' the redraw is requested.
                PopulateVerticalLegendList(Plot.NumLines - 1)
                StartBackgroundRedraw()
            Case CheckedList6.Name
                With Plot.ExtraSymbols.Ref(e.Index + 1)
                    If e.NewValue = CheckState.Unchecked Then
                        .Active = 0
                        Panel12.Enabled = False
                    Else
                        .Active = 1
                        Panel12.Enabled = True
                    End If
                End With
                ' ApplyLegendSymbols is called after the Active flag changes and before the
                ' redraw, so the redraw sees the updated symbols.
                ApplyLegendSymbols()
                StartBackgroundRedraw()
            Case GetCheckedList7.Name
                With Plot.Labs.Comments(e.Index + 1)
                    If e.NewValue = CheckState.Unchecked Then
                        .Active = 0
                        PanelSlot94.Enabled = False
                    Else
                        .Active = 1
                        PanelSlot94.Enabled = True
                    End If
                End With
                StartBackgroundRedraw()
            Case CheckedListBox31.Name
                ' For reference values, the flag that changes is on the nested RefValTxt, not on
                ' the RefVal entry itself.
                With Plot.YRefValsLabs.RefVals(e.Index + 1)
                    If e.NewValue = CheckState.Unchecked Then
                        .RefValTxt.Active = 0
                        Panel25.Enabled = False
                    Else
                        .RefValTxt.Active = 1
                        Panel25.Enabled = True
                    End If
                End With
                StartBackgroundRedraw()
            Case CheckedListBox40.Name
                With Plot.XRefValsLabs.RefVals(e.Index + 1)
                    If e.NewValue = CheckState.Unchecked Then
                        .RefValTxt.Active = 0
                        Panel332.Enabled = False
                    Else
                        .RefValTxt.Active = 1
                        Panel332.Enabled = True
                    End If
                End With
                StartBackgroundRedraw()
        End Select
    End Sub
    Private Sub OnEditorTextChanged2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Events are ignored while the form is loading; Modified is set only by user edits, and
        ' assigning Text from code clears it, so programmatic fills do not write back to the
        ' model.
        If _isLoaded = False Then Exit Sub
        If CType(sender, TextBox).Modified = False Then Exit Sub
        Dim ST As TextBox = CType(sender, TextBox) '********4/25/09
        ' Clearing Modified means the next change event writes back only if the user has edited
        ' the box again.
        ST.Modified = False
        Dim nam As String = (CType(sender, TextBox)).Name
        '**************************** Line text
        Dim group, IDX, iDX2 As Integer
        Select Case nam
            Case TextBoxSlot70.Name
                ' Each line field is written to the line selected in GetCheckedList5; the text is
                ' assigned as-is to X1, X2, Y1 or Y2.
                Plot.Line(GetCheckedList5.SelectedIndex + 1).X1 = TextBoxSlot70.Text
            Case TextBoxSlot62.Name
                Plot.Line(GetCheckedList5.SelectedIndex + 1).X2 = TextBoxSlot62.Text
            Case TextBoxSlot66.Name
                Plot.Line(GetCheckedList5.SelectedIndex + 1).Y1 = TextBoxSlot66.Text
            Case TextBoxSlot58.Name
                Plot.Line(GetCheckedList5.SelectedIndex + 1).Y2 = TextBoxSlot58.Text
            Case TextBoxSlot98.Name
                Plot.Labs.Comments(GetCheckedList7.SelectedIndex + 1).Text = TextBoxSlot98.Text
                ' This also renames the list item so the list shows the new text; with no
                ' selection, SelectedIndex is -1 and Items(-1) throws ArgumentOutOfRangeException.
                GetCheckedList7.Items(GetCheckedList7.SelectedIndex) = TextBoxSlot98.Text
            Case TextBoxSlot102.Name
                With Plot.Labs.Comments(GetCheckedList7.SelectedIndex + 1)
                    ' LocationV is indexed by the comment's own LayType, so the edit changes the
                    ' position only for the current layout type.
                    .LocationV(.LayType) = TextBoxSlot102.Text  '********* Locations combined
                End With
            Case TextBoxSlot100.Name
                With Plot.Labs.Comments(GetCheckedList7.SelectedIndex + 1)
                    .LocationH(.LayType) = TextBoxSlot100.Text  '********* Locations combined
                End With
            Case TextBox2.Name
                IDX = CheckedList6.SelectedIndex + 1
                Plot.ExtraSymbols.Ref(IDX).LocationX = TextBox2.Text

            Case TextBox1.Name
                iDX2 = CheckedList6.SelectedIndex + 1
                Plot.ExtraSymbols.Ref(iDX2).LocationY = TextBox1.Text
            Case TextBox32.Name
                ' This uses the same GroupOrder mapping as the check handler, so the text lands on
                ' the group whose checkbox is selected.
                group = Plot.Legend.GroupOrder(GetCheckedList4.SelectedIndex + 1)
                Plot.Legend.GroupLabels(group).TxT.Text = TextBox32.Text
            Case TextBox12.Name
                ' The lookup through _groupIndexMap is not range-checked here, unlike in
                ' OnLegendItemCheck.
                Plot.Legend.TextLabels(_groupIndexMap(GetCheckedList1.SelectedIndex + 1)).CombiningText = TextBox12.Text
            Case TextBoxSlot54.Name
                Plot.Legend.ValueLabels2(_vLabOrder(GetCheckedList3.SelectedIndex + 1)).TxT.Text = TextBoxSlot54.Text
            Case TextBoxSlot55.Name
                Plot.Legend.SymbolLabels(_intArrayB(GetCheckedList2.SelectedIndex + 1)).TxT.Text = TextBoxSlot55.Text
                '******* Title/headers
            Case TextBox22.Name
                group = Plot.Legend.GroupOrder(GetCheckedList4.SelectedIndex + 1)
                Plot.Legend.GroupLabels(group).Title.Text = TextBox22.Text
            Case TextBox3.Name '******* Title
                Plot.Legend.TextLabels(_groupIndexMap(GetCheckedList1.SelectedIndex + 1)).Title.Text = TextBox3.Text
            Case TextBox4.Name
                Plot.Legend.ValueLabels2(_vLabOrder(GetCheckedList3.SelectedIndex + 1)).Title.Text = TextBox4.Text
            Case TextBox1.Name
                Plot.Legend.SymbolLabels(_intArrayB(GetCheckedList2.SelectedIndex + 1)).Title.Text = TextBox1.Text
            Case TextBox27.Name
                Plot.YRefValsLabs.RefVals(CheckedListBox31.SelectedIndex + 1).RefValTxt.Text = TextBox27.Text
            Case TextBox36.Name
                Plot.XRefValsLabs.RefVals(CheckedListBox40.SelectedIndex + 1).RefValTxt.Text = TextBox36.Text
            Case TextBoxSlot02.Name
                ' The at-risk table has its own GroupOrder, separate from the legend's.
                Dim group2 As Integer = Plot.AtRiskTable.Table.GroupOrder(GetCheckedListBoxSlot07.SelectedIndex + 1)
                Plot.AtRiskTable.Table.GroupLabels(group2).TxT.Text = TextBoxSlot02.Text

            ' Any other text box writes nothing to the model; it only rebuilds the legend group
            ' list for the group selected in GetCheckedList4.
            Case Else
                group = Plot.Legend.GroupOrder(GetCheckedList4.SelectedIndex + 1)
                PopulateLegendGroupList(group)
        End Select

        ' Every event that passes both guards ends with a redraw, including the Case Else path.
        StartBackgroundRedraw()
    End Sub


End Class
End Namespace
