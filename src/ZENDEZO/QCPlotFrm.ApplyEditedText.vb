' Writes an edited text box value back into the Plot object and then calls RunPlotWorker. The
' handler receives the box as its sender and matches its Name against the form's text box getters.
' It picks the target from the item selected in the matching checked list: a plot line, a comment
' label, an extra symbol reference or a legend label. Edits apply only after _initialized is set
' and only when the box reports Modified.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports VB = Microsoft.VisualBasic
Namespace ZENDEZO
Partial Public NotInheritable Class QCPlotFrm
    Inherits System.Windows.Forms.Form




    Private Sub ApplyEditedText(ByVal d As Object, ByVal e As System.EventArgs)
        Dim Indx As Integer
        ' Events raised before the form sets _initialized are ignored, so filling the boxes during
        ' setup does not write back into Plot.
        If Not _initialized Then Exit Sub
        If CType(d, TextBox).Modified Then
            With CType(d, TextBox)
                ' Modified is cleared before the value is applied, so a later call for the same
                ' box with no new typing skips the If and neither writes nor calls RunPlotWorker
                ' again.
                .Modified = False
                Select Case CType(d, TextBox).Name
                    Case GetTextBox42().Name
                        ' The checked lists use a zero-based SelectedIndex while the Plot
                        ' collections are addressed from 1, so choosing the first line
                        ' (SelectedIndex 0) edits Plot.Line(1).
                        With Plot.Line(GetCheckedListThree().SelectedIndex + 1)
                            .X12 = GetTextBox42().Text
                        End With
                    Case GetTextBox22().Name
                        With Plot.Line(GetCheckedListThree().SelectedIndex + 1)
                            .X22 = GetTextBox22().Text
                        End With
                    Case GetTextBox3().Name
                        With Plot.Line(GetCheckedListThree().SelectedIndex + 1)
                            .Y12 = GetTextBox3().Text
                        End With
                    Case GetTextBox1().Name
                        With Plot.Line(GetCheckedListThree().SelectedIndex + 1)
                            .Y22 = GetTextBox1().Text
                        End With
                    Case GetTextBox5().Name
                        With Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1)
                            .Text = GetTextBox5().Text
                            ' The list item is overwritten as well, so the comment list shows the
                            ' edited text.
                            GetCheckedListFive().Items(GetCheckedListFive().SelectedIndex) = GetTextBox5().Text
                        End With
                    Case GetTextBox7().Name
                        With Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1)
                            ' The position is stored in the slot for the comment's own LayType.
                            .LocationV(.LayType) = GetTextBox7().Text
                        End With
                    Case GetTextBox6().Name
                        With Plot.Labs.Comments(GetCheckedListFive().SelectedIndex + 1)
                            .LocationH(.LayType) = GetTextBox6().Text
                        End With
                    Case GetTextBox9().Name
                        Indx = GetCheckedListFour().SelectedIndex + 1
                        With Plot.ExtraSymbols.Ref(Indx)
                            .LocationX = GetTextBox9().Text
                        End With
                    Case GetTextBox8().Name
                        Indx = GetCheckedListFour().SelectedIndex + 1
                        With Plot.ExtraSymbols.Ref(Indx)
                            .LocationY = GetTextBox8().Text
                        End With
                    Case GetTextBox10().Name
                        ' GroupOrder translates the list position into the GroupLabels index; list
                        ' position 2 reads GroupOrder(3).
                        Indx = Plot.Legend.GroupOrder(GetCheckedListTwo().SelectedIndex + 1)
                        Plot.Legend.GroupLabels(Indx).TxT.Text = GetTextBox10().Text
                    Case GetTextBoxNC1().Name
                        ' _vLabIndexes, like _sLabIndexes and _labelIndexMap below, maps a
                        ' one-based list position to the legend label index.
                        Plot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListOne().SelectedIndex + 1)).TxT.Text = GetTextBoxNC1().Text
                    Case GetTextBoxNC3().Name
                        Plot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)).TxT.Text = GetTextBoxNC3().Text
                    Case GetTextBox12().Name
                        Indx = Plot.Legend.GroupOrder(GetCheckedListTwo().SelectedIndex + 1)
                        Plot.Legend.GroupLabels(Indx).Title.Text = GetTextBox12().Text
                    Case GetTextBox2().Name
                        Plot.Legend.TextLabels(_labelIndexMap(GetCheckedListBox1().SelectedIndex + 1)).Title.Text = GetTextBox2().Text
                    Case GetTextBox32().Name
                        Plot.Legend.ValueLabels2(_vLabIndexes(GetCheckedListOne().SelectedIndex + 1)).Title.Text = GetTextBox32().Text
                    Case GetTextBox4().Name
                        Plot.Legend.SymbolLabels(_sLabIndexes(GetCheckedListBox2().SelectedIndex + 1)).Title.Text = GetTextBox4().Text
                    Case Else
                        ' Any other box name lands here and refills the groups list for the
                        ' selected group instead of writing a property.
                        Indx = Plot.Legend.GroupOrder(GetCheckedListTwo().SelectedIndex + 1)
                        FillGroupsList(Indx)
                End Select
                ' Every edited box reaches this call, including the Case Else path.
                RunPlotWorker()
            End With
        End If
    End Sub
End Class
End Namespace
