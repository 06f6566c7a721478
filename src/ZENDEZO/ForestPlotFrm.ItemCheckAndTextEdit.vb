' Two form event handlers copy user edits from checked list boxes and text boxes into the shared
' PlotStructure and then call StartRedraw. HandleItemCheck turns a check toggle into the Show or
' Active flag of the item at that list row and enables or disables that item's panel.
' ApplyEditedText writes a committed text box value into a field of the item selected in the
' matching list. Both add one to the zero-based list index to reach one-based PlotStructure
' entries, and for symbol labels, vertical labels, groups and legend text they go through an order
' map (_sLabOrder, _vLabOrder, GroupOrder, _legendIndexMap) to turn a list position into an entry
' number.
Imports Reporting.ForestPlotRenderer
Imports Reporting.LegendStructures

Namespace ZENDEZO
Partial Public NotInheritable Class ForestPlotFrm
    Inherits System.Windows.Forms.Form

#Region "Members"

#End Region

#Region "Form Events"

    ''' <summary>
    ''' Finds the list that raised the event by comparing the sender's Name with each list's name.
    ''' ItemCheck is raised before the box changes state, so e.NewValue, not the list's current
    ''' state, decides the new flag.
    ''' </summary>
    Private Sub HandleItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs)
        ' When _variantCount is 1, every toggle is ignored: no flag changes and no redraw.
        If _variantCount = 1 Then Return
        Dim I, J As Integer
        Select Case CType(sender, Windows.Forms.CheckedListBox).Name  ' Get the name of the check box
            Case GetCheckedListBox17().Name ' Case of a vertical label
                ' The row goes through _vLabOrder, so list row and label number can differ; for
                ' example, checking the third row (e.Index 2) reads _vLabOrder(3).
                I = _vLabOrder(e.Index + 1)
                ' A mapped number outside 1 to NumVLab is ignored, and no redraw happens.
                If I <= PlotStructure.Legend.NumVLab And I > 0 Then
                    With PlotStructure.Legend.ValueLabels2(I) ' with the structure
                        If e.NewValue = CheckState.Unchecked Then ' if the new value is unchecked
                            .Show = 0 ' set show to no
                            ' The location panel's Enabled state follows the flag, so a hidden
                            ' label's position cannot be edited.
                            GetPanel03().Enabled = False ' disable the location
                        Else
                            .Show = 1 ' set show to yes
                            GetPanel03().Enabled = True ' enable the location
                        End If
                    End With
                    Call StartRedraw()
                End If
            Case GetCheckedListBox16().Name ' Case of an S label
                ' Symbol labels use the same pattern through _sLabOrder, bounded by NumSLab.
                J = _sLabOrder(e.Index + 1)
                If J <= PlotStructure.Legend.NumSLab And J > 0 Then
                    With PlotStructure.Legend.SymbolLabels(J) ' with the structure
                        If e.NewValue = CheckState.Unchecked Then ' if the new value is unchecked
                            .Show = 0 ' set show to no
                            GetPanel114().Enabled = False ' disable the location
                        Else
                            .Show = 1 ' set show to yes
                            GetPanel114().Enabled = True ' enable the location
                        End If
                    End With
                    Call StartRedraw()
                End If
            Case GetCheckedListBox20().Name
                ' Lines use the row directly as the one-based line number, with no order map and
                ' no bounds check.
                With PlotStructure.Line(e.Index + 1)
                    If e.NewValue = CheckState.Unchecked Then ' if the new value is unchecked
                        .Active = 0 ' set active to no
                        GetForestPanelSeven().Enabled = False ' disable the location
                    Else
                        .Active = 1 ' set active to yes
                        GetForestPanelSeven().Enabled = True ' enable the location
                    End If
                End With
                ' The legend label list is refilled with NumLines - 1 before the redraw, so it
                ' reflects the line's new Active flag.
                Call FillLegendLabelList(PlotStructure.NumLines - 1)
                Call StartRedraw()
            Case GetCheckedListBox21().Name
                With PlotStructure.ExtraSymbols.Ref(e.Index + 1)
                    If e.NewValue = CheckState.Unchecked Then ' if the new value is unchecked
                        .Active = 0 ' set active to no
                        GetPanel032().Enabled = False ' disable the location
                    Else
                        .Active = 1 ' set active to yes
                        GetPanel032().Enabled = True ' enable the location
                    End If
                End With
                ' ApplyLegendSymbols runs before the redraw when an extra reference symbol is
                ' toggled.
                Call ApplyLegendSymbols()
                Call StartRedraw()
            Case GetCheckedListBox22().Name
                With PlotStructure.Labs.Comments(e.Index + 1)
                    If e.NewValue = CheckState.Unchecked Then ' if the new value is unchecked
                        .Active = 0 ' set active to no
                        GetPanel022().Enabled = False ' disable the location
                    Else
                        .Active = 1 ' set active to yes
                        GetPanel022().Enabled = True ' enable the location
                    End If

                End With
                ' Comments need only the redraw; no list is refilled.
                Call StartRedraw()
        End Select
    End Sub
    ''' <summary>
    ''' Writes the text of the text box that raised the event into the PlotStructure field tied to
    ''' that box. The target item is the current selection in the related checked list.
    ''' </summary>
    Private Sub ApplyEditedText(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Edits are not applied until _isInitialized2 is True, so events raised while the form is
        ' being filled do not write into the plot.
        If _isInitialized2 = False Then Return
        ' TextBox.Modified is True only after the user has changed the text, so values the code
        ' sets itself are not written back.
        If CType(sender, Windows.Forms.TextBox).Modified = True Then ' if the value has been modified do the following
            With CType(sender, Windows.Forms.TextBox)
                ' Clearing the flag first means a second event with no new typing does not apply
                ' the value or redraw again.
                .Modified = False ' set modified to false
                Dim i, j, GroupNumber, Group As Integer
                Select Case CType(sender, Windows.Forms.TextBox).Name ' Get the name of the text box
                    Case GetForestTextBox4().Name
                        ' The four coordinate boxes all target the line selected in
                        ' CheckedListBox20, so the selection must be set before editing.
                        With PlotStructure.Line(GetCheckedListBox20().SelectedIndex + 1)
                            .X12 = GetForestTextBox4().Text
                        End With
                    Case GetForestTextBox2().Name
                        With PlotStructure.Line(GetCheckedListBox20().SelectedIndex + 1)
                            .X22 = GetForestTextBox2().Text
                        End With
                    Case GetForestTextBox3().Name
                        With PlotStructure.Line(GetCheckedListBox20().SelectedIndex + 1)
                            .Y12 = GetForestTextBox3().Text
                        End With
                    Case GetForestTextBox1().Name
                        With PlotStructure.Line(GetCheckedListBox20().SelectedIndex + 1)
                            .Y22 = GetForestTextBox1().Text
                        End With
                    Case GetTextBox01().Name
                        With PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1)
                            .Text = GetTextBox01().Text
                        End With
                        ' The list row is also updated, so the comment list shows the new text.
                        GetCheckedListBox22().Items(GetCheckedListBox22().SelectedIndex) = GetTextBox01().Text
                    Case GetTextBox03().Name
                        ' Comment locations are stored per layout type; LayType picks which
                        ' element of LocationV is written.
                        i = PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).LayType
                        PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).LocationV(i) = GetTextBox03().Text
                    Case GetTextBox022().Name
                        j = PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).LayType
                        PlotStructure.Labs.Comments(GetCheckedListBox22().SelectedIndex + 1).LocationH(j) = GetTextBox022().Text
                    Case GetTextBox05().Name
                        I = GetCheckedListBox21().SelectedIndex + 1
                        With PlotStructure.ExtraSymbols.Ref(I)
                            .LocationX = GetTextBox05().Text
                        End With
                    Case GetTextBox04().Name
                        J = GetCheckedListBox21().SelectedIndex + 1
                        With PlotStructure.ExtraSymbols.Ref(J)
                            .LocationY = GetTextBox04().Text
                        End With
                    Case GetTextBox06().Name
                        ' GroupOrder turns the selected group row into the group number whose
                        ' label is edited.
                        Group = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
                        PlotStructure.Legend.GroupLabels(Group).TxT.Text = GetTextBox06().Text
                    Case GetTextBox1().Name
                        ' _legendIndexMap turns the selected legend row into the TextLabels entry
                        ' that is edited.
                        With PlotStructure.Legend.TextLabels(_legendIndexMap(GetCheckedListBox1().SelectedIndex + 1))
                            .CombiningText = GetTextBox1().Text
                        End With
                    Case GetTextBox012().Name
                        PlotStructure.Legend.ValueLabels2(_vLabOrder(GetCheckedListBox17().SelectedIndex + 1)).TxT.Text = GetTextBox012().Text
                    Case GetTextBox02().Name
                        PlotStructure.Legend.SymbolLabels(_sLabOrder(GetCheckedListBox16().SelectedIndex + 1)).TxT.Text = GetTextBox02().Text
                    Case GetTextBox25().Name
                        Group = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
                        PlotStructure.Legend.GroupLabels(Group).Title.Text = GetTextBox25().Text
                    Case GetTextBox2().Name
                        PlotStructure.Legend.TextLabels(_legendIndexMap(GetCheckedListBox1().SelectedIndex + 1)).Title.Text = GetTextBox2().Text
                    Case GetTextBox32().Name
                        PlotStructure.Legend.ValueLabels2(_vLabOrder(GetCheckedListBox17().SelectedIndex + 1)).Title.Text = GetTextBox32().Text
                    Case GetTextBox37().Name
                        PlotStructure.Legend.SymbolLabels(_sLabOrder(GetCheckedListBox16().SelectedIndex + 1)).Title.Text = GetTextBox37().Text
                    ' Any other text box writes no value; instead the group list for the selected
                    ' group is refilled.
                    Case Else
                        GroupNumber = PlotStructure.Legend.GroupOrder(GetCheckedListBox18().SelectedIndex + 1)
                        Call FillGroupList(GroupNumber)

                End Select
                ' The redraw runs after every branch, including the refill branch.
                Call StartRedraw() ' Plot the forest plot
            End With
        End If
    End Sub

#End Region

End Class
End Namespace
