' Copies the text of an edited text box into the matching part of the scatter plot model, then
' starts a background redraw. The sender's control name picks which model property is written. The
' index comes from the selected item of a related checked list, plus one because the model's
' collections are 1-based. With Option Strict Off, the text is converted implicitly to whatever
' type each target property has.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
    Inherits Form

    Private Sub ApplyTextBoxEdit(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Events raised while the form is still being set up are ignored until _initialized
        ' becomes true.
        If _initialized = False Then Exit Sub

        With CType(sender, TextBox)
			If .Modified Then
				' Clearing the flag first means a repeat event with no new typing does no work and
				' triggers no redraw.
				.Modified = False

                Dim nSymbol As Integer
                Dim nGroup As Integer

                ' Cases are matched by control name, and only the first matching case runs.
                Select Case .Name
                    Case RangeTextBox.Name
                        ' A list SelectedIndex of 0 maps to Line(1); with no selection,
                        ' SelectedIndex is -1 and index 0 is passed.
                        _scatterPlot.Line(CheckedList5.SelectedIndex + 1).X1 = RangeTextBox.Text
                    Case XAxisTextBox.Name
                        _scatterPlot.Line(CheckedList5.SelectedIndex + 1).X2 = XAxisTextBox.Text
                    Case YAxisTextBox.Name
                        _scatterPlot.Line(CheckedList5.SelectedIndex + 1).Y1 = YAxisTextBox.Text
                    Case TitleTextBox.Name
                        _scatterPlot.Line(CheckedList5.SelectedIndex + 1).Y2 = TitleTextBox.Text
                    Case GetTextBox01().Name

                        _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1).Text = GetTextBox01().Text
                        ' The list item is renamed too, so the checked list shows the new comment
                        ' text.
                        CheckedList7.Items(CheckedList7.SelectedIndex) = GetTextBox01().Text

                    Case TextBox03.Name

                        ' The index is the comment's own LayType, so only the vertical position
                        ' for its current layout type changes.
                        _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1).LocationV(_scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1).LayType) = TextBox03.Text

                    Case TextBox02.Name

                        _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1).LocationH(_scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1).LayType) = TextBox02.Text

                    Case TextBox05.Name
                        nSymbol = CheckedList6.SelectedIndex + 1

                        _scatterPlot.ExtraSymbols.Ref(nSymbol).LocationX = TextBox05.Text

                    Case TextBox04.Name

                        nSymbol = CheckedList6.SelectedIndex + 1

                        _scatterPlot.ExtraSymbols.Ref(nSymbol).LocationY = TextBox04.Text

                    Case TextBox06.Name

                        ' GroupOrder turns the displayed row into a group number; for example, row
                        ' 0 reads GroupOrder(1) to find which GroupLabels entry to edit.
                        nGroup = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                        _scatterPlot.Legend.GroupLabels(nGroup).TxT.Text = TextBox06.Text

                    Case TextBoxOne().Name

                        ' _groupIds turns the list position into the TextLabels key, so the list
                        ' order can differ from the key order.
                        _scatterPlot.Legend.TextLabels(_groupIds(CheckedList1.SelectedIndex + 1)).CombiningText = TextBoxOne().Text

                    Case TextBox1.Name

                        _scatterPlot.Legend.ValueLabels2(_groupValues(CheckedList3.SelectedIndex + 1)).TxT.Text = TextBox1.Text

                    Case TextBox2.Name

                        _scatterPlot.Legend.SymbolLabels(_sLabIndex(CheckedList2.SelectedIndex + 1)).TxT.Text = TextBox2.Text

                    Case TextBox1.Name

                        nGroup = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                        _scatterPlot.Legend.GroupLabels(nGroup).Title.Text = TextBox1.Text

                    Case TextBox2.Name

                        _scatterPlot.Legend.TextLabels(_groupIds(CheckedList1.SelectedIndex + 1)).Title.Text = TextBox2.Text

                    Case TextBox3.Name

                        _scatterPlot.Legend.ValueLabels2(_groupValues(CheckedList3.SelectedIndex + 1)).Title.Text = TextBox3.Text

                    Case TextBox4.Name

                        _scatterPlot.Legend.SymbolLabels(_sLabIndex(CheckedList2.SelectedIndex + 1)).Title.Text = TextBox4.Text

                    Case Else
                        ' Any other sender refills the group label list for the currently selected
                        ' group instead of writing text.
                        nGroup = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                        FillGroupLabelList(nGroup)
                End Select

				' Runs after every handled edit, including the Case Else refill.
				StartBackgroundRedraw()

			End If
		End With
	End Sub
End Class
End Namespace
