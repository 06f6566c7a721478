Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
    Inherits Form

    Private Sub ApplyTextBoxEdit(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Edits arriving before the form is set up are ignored, so filling the boxes from code
        ' does not write back into the plot settings.
        If _initialized = False Then Exit Sub

        With CType(sender, TextBox)
			' Clearing Modified means a repeated event for the same edit does nothing until the
			' user types again. Text set from code leaves Modified false.
			If .Modified Then
				.Modified = False

                Dim nSymbol As Integer
                Dim nGroup As Integer

                ' Boxes are matched by Name, so each box's Name must be unique.
                Select Case .Name
                    Case get_RangeTextBox().Name
                        ' List positions start at 0 and plot entries at 1, so list position 2
                        ' edits entry 3.
                        _scatterPlot.Line(get_CheckedList5().SelectedIndex + 1).X1 = get_RangeTextBox().Text
                    Case get_XAxisTextBox().Name
                        _scatterPlot.Line(get_CheckedList5().SelectedIndex + 1).X2 = get_XAxisTextBox().Text
                    Case get_YAxisTextBox().Name
                        _scatterPlot.Line(get_CheckedList5().SelectedIndex + 1).Y1 = get_YAxisTextBox().Text
                    Case get_TitleTextBox().Name
                        _scatterPlot.Line(get_CheckedList5().SelectedIndex + 1).Y2 = get_TitleTextBox().Text
                    Case GetTextBox01().Name

                        _scatterPlot.Labs.Comments(get_CheckedList7().SelectedIndex + 1).Text = GetTextBox01().Text
                        ' Keeps the list entry showing the same text as the label.
                        get_CheckedList7().Items(get_CheckedList7().SelectedIndex) = GetTextBox01().Text

                    Case GetTextBox03().Name

                        ' Only the location slot for the label's current LayType is changed.
                        _scatterPlot.Labs.Comments(get_CheckedList7().SelectedIndex + 1).LocationV(_scatterPlot.Labs.Comments(get_CheckedList7().SelectedIndex + 1).LayType) = GetTextBox03().Text

                    Case GetTextBox02().Name

                        _scatterPlot.Labs.Comments(get_CheckedList7().SelectedIndex + 1).LocationH(_scatterPlot.Labs.Comments(get_CheckedList7().SelectedIndex + 1).LayType) = GetTextBox02().Text

                    Case GetTextBox05().Name
                        nSymbol = get_CheckedList6().SelectedIndex + 1

                        _scatterPlot.ExtraSymbols.Ref(nSymbol).LocationX = GetTextBox05().Text

                    Case GetTextBox04().Name

                        nSymbol = get_CheckedList6().SelectedIndex + 1

                        _scatterPlot.ExtraSymbols.Ref(nSymbol).LocationY = GetTextBox04().Text

                    Case GetTextBox06().Name

                        ' GroupOrder maps the list position to the group number, because the list
                        ' order can differ from the group numbering.
                        nGroup = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                        _scatterPlot.Legend.GroupLabels(nGroup).TxT.Text = GetTextBox06().Text

                    Case TextBoxOne().Name

                        _scatterPlot.Legend.TextLabels(_groupIds(get_CheckedList1().SelectedIndex + 1)).CombiningText = TextBoxOne().Text

                    Case GetTextBox1().Name

                        _scatterPlot.Legend.ValueLabels2(_groupValues(get_CheckedList3().SelectedIndex + 1)).TxT.Text = GetTextBox1().Text

                    Case GetTextBox2().Name

                        _scatterPlot.Legend.SymbolLabels(_sLabIndex(get_CheckedList2().SelectedIndex + 1)).TxT.Text = GetTextBox2().Text

                    Case get_TextBox1().Name

                        nGroup = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                        _scatterPlot.Legend.GroupLabels(nGroup).Title.Text = get_TextBox1().Text

                    Case get_TextBox2().Name

                        _scatterPlot.Legend.TextLabels(_groupIds(get_CheckedList1().SelectedIndex + 1)).Title.Text = get_TextBox2().Text

                    Case get_TextBox3().Name

                        _scatterPlot.Legend.ValueLabels2(_groupValues(get_CheckedList3().SelectedIndex + 1)).Title.Text = get_TextBox3().Text

                    Case get_TextBox4().Name

                        _scatterPlot.Legend.SymbolLabels(_sLabIndex(get_CheckedList2().SelectedIndex + 1)).Title.Text = get_TextBox4().Text

                    Case Else
                        ' Any other box stores nothing and only refreshes the group label list.
                        nGroup = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                        FillGroupLabelList(nGroup)
                End Select

				StartBackgroundRedraw()

			End If
		End With
	End Sub
End Class
End Namespace
