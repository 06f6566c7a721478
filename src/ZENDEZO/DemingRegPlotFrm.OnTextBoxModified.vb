' Copies an edited text box's value into the matching part of the plot object: line endpoints,
' comment text and placement, extra symbol positions, and legend labels and titles. The handler
' acts only while _eventsEnabled is set and the sender reports Modified. It clears that flag, then
' picks the target by comparing the sender's Name with each known box. Each target item is found
' from the selected index of a related checked list box plus one, so the plot collections are read
' from index one. Option Strict Off lets the Text strings be assigned implicitly to the plot
' properties.
Option Strict Off
Option Explicit On

Namespace ZENDEZO
Partial Public NotInheritable Class DemingRegPlotFrm
	Inherits System.Windows.Forms.Form
	
	



    Private Sub OnTextBoxModified(ByVal d As Object, ByVal e As System.EventArgs)

        ' Both guards leave before any cast or write, so programmatic changes made while events
        ' are disabled are never copied back.
        If _eventsEnabled Then
            If Not CType(d, TextBox).Modified Then
                Exit Sub
            End If
        Else
            Exit Sub
        End If
        Dim tb As TextBox = CType(d, TextBox)

        ' Clearing Modified means a later call for the same box passes the guard only after the
        ' user edits it again.
        tb.Modified = False

        Select Case (CType(d, TextBox).Name)
            Case CType(TextBox4, Control).Name  ''''''line
                ' The list index is zero-based and the line collection is read from one, so
                ' selecting the first entry (index 0) edits Line(1).
                With Plot.Line(GetCheckedListBox05().SelectedIndex + 1)
                    .X12 = CType(TextBox4, TextBox).Text
                End With

            Case CType(TextBox2, Control).Name
                With Plot.Line(GetCheckedListBox05().SelectedIndex + 1)
                    .X22 = CType(TextBox2, TextBox).Text
                End With

            Case CType(TextBox3, Control).Name
                With Plot.Line(GetCheckedListBox05().SelectedIndex + 1)
                    .Y12 = CType(TextBox3, TextBox).Text
                End With

            Case CType(TextBox1, Control).Name
                With Plot.Line(GetCheckedListBox05().SelectedIndex + 1)
                    .Y22 = CType(TextBox1, TextBox).Text
                End With

            Case CType(GetTextBox5(), Control).Name  '''''text
                With Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1)
                    .Text = CType(GetTextBox5(), TextBox).Text
                    ' The list entry is rewritten too, so the comment list shows the same text as
                    ' the stored comment.
                    GetCheckedListBox07().Items(GetCheckedListBox07().SelectedIndex) = CType(GetTextBox5(), TextBox).Text
                End With

            Case CType(TextBox7, Control).Name
                ' LocationV is indexed by the comment's own LayType, so only the position for its
                ' current layout type is replaced.
                Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1). _
                        LocationV(Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).LayType) = _
                CType(TextBox7, TextBox).Text

            Case CType(TextBox6, Control).Name
                Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1). _
                        LocationH(Plot.Labs.Comments(GetCheckedListBox07().SelectedIndex + 1).LayType) = _
                CType(TextBox6, TextBox).Text

            Case CType(TextBox9, Control).Name   ''''symbol 
                Dim sr As Integer = GetCheckedListBox06().SelectedIndex + 1
                With Plot.ExtraSymbols.Ref(sr)
                    .LocationX = CType(TextBox9, TextBox).Text
                End With

            Case CType(TextBox8, Control).Name
                Dim sr As Integer = GetCheckedListBox06().SelectedIndex + 1
                With Plot.ExtraSymbols.Ref(sr)
                    .LocationY = CType(TextBox8, TextBox).Text
                End With

            Case CType(TextBox10, Control).Name    ''''group legend 
                ' GroupOrder turns the list position into a group number; selecting the third
                ' entry uses GroupOrder(3) as the label index.
                Dim g As Integer = Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)
                Plot.Legend.GroupLabels(g).TxT.Text = CType(TextBox10, TextBox).Text

            Case CType(TextBoxNc1, Control).Name
                ' GroupIndexes, _indexArrayC and _indexArrayB likewise map list positions to label
                ' indexes for their legends.
                With Plot.Legend.TextLabels(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1))
                    .CombiningText = CType(TextBoxNc1, TextBox).Text
                End With

            Case CType(TextBox41, Control).Name
                Plot.Legend.ValueLabels2(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).TxT.Text = CType(TextBox41, TextBox).Text

            Case CType(TextBox42, Control).Name
                Plot.Legend.SymbolLabels(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).TxT.Text = CType(TextBox42, TextBox).Text

            Case CType(TextBox01, Control).Name  ''''group legend title 
                Dim g As Integer = Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)
                Plot.Legend.GroupLabels(g).Title.Text = CType(TextBox01, TextBox).Text

            Case CType(TextBox02, Control).Name
                Plot.Legend.TextLabels(GroupIndexes(GetCheckedListBox01().SelectedIndex + 1)).Title.Text = CType(TextBox02, TextBox).Text

            Case CType(TextBox03, Control).Name
                Plot.Legend.ValueLabels2(_indexArrayC(GetCheckedListBox03().SelectedIndex + 1)).Title.Text = CType(TextBox03, TextBox).Text

            Case CType(TextBox04, Control).Name
                Plot.Legend.SymbolLabels(_indexArrayB(GetCheckedListBox02().SelectedIndex + 1)).Title.Text = CType(TextBox04, TextBox).Text

            ' A box matching none of the names stores no text and rebuilds the group label list
            ' for the selected group.
            Case Else
                Dim g As Integer = Plot.Legend.GroupOrder(GetCheckedListBox04().SelectedIndex + 1)
                PopulateGroupLabelList(g)

        End Select
        ' Runs after every edit that passes the guards, including the fallback branch.
        CheckFormCode()
    End Sub

End Class
End Namespace
