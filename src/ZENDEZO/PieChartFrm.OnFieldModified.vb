' Copies an edited text box's text into the matching part of the pie chart model, picked by
' comparing the sender's name with each known box's name, then starts a background render. Model
' entries are addressed by a list control's selected index plus one. Legend groups go through
' GroupOrder, which maps the selected position to the stored group. Nothing happens until
' _isLoaded is set or when Modified is false.
Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Private Sub OnFieldModified(ByVal d As Object, ByVal e As System.EventArgs)
        Dim o As Integer
        Dim aLab As Enums._CustomLabelType
        If _isLoaded Then
            If CType(d, TextBox).Modified Then
                ' Clearing the flag first means a later event with no new typing is ignored.
                CType(d, TextBox).Modified = False
                Dim j As Integer
                Select Case CType(d, TextBox).Name
                    Case CType(TextBoxFourth, Control).Name
                        ' Line endpoints: selecting the first list entry (index 0) edits Line(1).
                        Me._pieChart.Line(GetCheckedListBox16().SelectedIndex + 1).X1 = CType(TextBoxFourth, TextBox).Text
                    Case CType(TextBoxSecond, Control).Name
                        Me._pieChart.Line(GetCheckedListBox16().SelectedIndex + 1).X2 = CType(TextBoxSecond, TextBox).Text
                    Case CType(TextBoxThird, Control).Name
                        Me._pieChart.Line(GetCheckedListBox16().SelectedIndex + 1).Y1 = CType(TextBoxThird, TextBox).Text
                    Case CType(TextBoxFirst, Control).Name
                        Me._pieChart.Line(GetCheckedListBox16().SelectedIndex + 1).Y2 = CType(TextBoxFirst, TextBox).Text
                    Case CType(TextBoxOne, Control).Name
                        Me._pieChart.Labs.Comments(GetCheckedListBox20().SelectedIndex + 1).Text = CType(TextBoxOne, TextBox).Text
                        ' Also rewrites the list item so the list shows the new comment text.
                        GetCheckedListBox20().Items(GetCheckedListBox20().SelectedIndex) = CType(TextBoxOne, TextBox).Text
                    Case CType(TextBoxThree, Control).Name
                        ' Locations are stored per layout type, so only the comment's current
                        ' LayType gets the new vertical value.
                        Me._pieChart.Labs.Comments(GetCheckedListBox20().SelectedIndex + 1).LocationV(Me._pieChart.Labs.Comments(GetCheckedListBox20().SelectedIndex + 1).LayType) = CType(TextBoxThree, TextBox).Text
                    Case CType(TextBoxTwo, Control).Name
                        Me._pieChart.Labs.Comments(GetCheckedListBox20().SelectedIndex + 1).LocationH(Me._pieChart.Labs.Comments(GetCheckedListBox20().SelectedIndex + 1).LayType) = CType(TextBoxTwo, TextBox).Text
                    Case CType(TextBoxFive, Control).Name
                        j = GetCheckedListBox18().SelectedIndex + 1
                        Me._pieChart.ExtraSymbols.Ref(j).LocationX = CType(TextBoxFive, TextBox).Text
                    Case CType(TextBoxFour, Control).Name
                        j = GetCheckedListBox18().SelectedIndex + 1
                        Me._pieChart.ExtraSymbols.Ref(j).LocationY = CType(TextBoxFour, TextBox).Text
                    Case CType(TextBoxSix, Control).Name
                        ' The selected position is mapped before use: selecting the second entry
                        ' writes to group GroupOrder(2).
                        j = _pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
                        _pieChart.Legend.GroupLabels(j).TxT.Text = CType(TextBoxSix, TextBox).Text
                    Case CType(GetTextBox10(), Control).Name
                        j = GetCheckedList18().SelectedIndex + 1
                        ' aLab and o are read after this call. They choose one of three label
                        ' collections and the entry within it. Any other aLab value writes
                        ' nothing.
                        ResolveLegendLabel(j, aLab, o)
                        Select Case aLab
                            Case Enums._CustomLabelType.Label
                                Me._pieChart.LegendLabelsOut.GLab(o).TxT.Text = CType(GetTextBox10(), TextBox).Text
                            Case Enums._CustomLabelType.Value
                                Me._pieChart.LegendLabelsValues.GLab(o).TxT.Text = CType(GetTextBox10(), TextBox).Text
                            Case Enums._CustomLabelType.Percent
                                Me._pieChart.LegendLabelsPercents.GLab(o).TxT.Text = CType(GetTextBox10(), TextBox).Text
                        End Select
                    Case CType(TextBoxNC26, Control).Name
                        j = _pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
                        _pieChart.Legend.GroupLabels(j).Title.Text = CType(TextBoxNC26, TextBox).Text
                    ' Any other sender writes no text. Instead it refills the group, legend label
                    ' and connecting line lists from their current selections.
                    Case Else
                        j = Me._pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
                        FillGroupLabelItems(j)
                        j = Me._pieChart.LegendLabelsOut.GroupOrder(GetCheckedList18().SelectedIndex + 1)
                        FillLegendLabelItems(j)
                        j = GetCheckedList96().SelectedIndex + 1
                        FillConnectingLineItems(j)
                End Select
                ' Runs after every handled edit, including the refill case.
                StartBackgroundRender()
            End If
        End If
    End Sub

End Class
End Namespace
