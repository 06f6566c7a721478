' Event handlers that keep the form's editing controls in step with the legend entry selected in
' one of three lists: value labels, symbol labels and extra symbols. Each handler turns the list's
' zero-based selection into a 1-based entry and copies that entry's flags and values into check
' boxes, text boxes and spin boxes. The two label handlers first write the item's checked state
' into the entry's Show flag and enable or disable the matching detail panel. A separate routine
' sets a few captions from the string table.
Namespace ZENDEZO
Partial Public NotInheritable Class DendroFrm
    Inherits Form

    Private Sub VLabItemChecked(sender As Object, e As EventArgs)
        Dim IsChecked As Boolean
        Dim Index As Integer = CheckedListSecond().SelectedIndex
        IsChecked = CheckedListSecond().GetItemChecked(Index)

        ' The list is zero-based, but _vLabIndexes is read at Index + 1, so list item 2 reads
        ' _vLabIndexes(3), and that value is the ValueLabels2 slot.
        Dim J As Integer = _vLabIndexes(Index + 1)
        ' A mapped value outside 1..NumVLab, including 0, skips the whole block, so Show and all
        ' the controls stay as they were.
        If (J <= _dendro.Legend.NumVLab) And (J > 0) Then
            With _dendro.Legend.ValueLabels2(J)
                ' Show is kept as an integer, 0 or 1, rather than a Boolean, and the detail panel
                ' is enabled only while the label is shown.
                If Not IsChecked Then
                    .Show = 0
                    GetPanelThree().Enabled = False
                Else
                    .Show = 1
                    GetPanelThree().Enabled = True
                End If

                ' Each Custom* flag and NewColumn follow the same rule: zero clears the check box
                ' and any other value checks it.
                If .CustomFont = 0 Then
                    CheckBoxFour.Checked = False
                Else : CheckBoxFour.Checked = True
                End If

                If .CustomLayout = 0 Then
                    CheckBoxThree.Checked = False
                Else : CheckBoxThree.Checked = True
                End If

                If .CustomTitle = 0 Then
                    CheckBoxSixth().Checked = False
                Else : CheckBoxSixth().Checked = True
                End If

                If .CustomWidth = 0 Then
                    CheckBoxTwo.Checked = False
                Else : CheckBoxTwo.Checked = True
                End If

                If .CustomLength = 0 Then
                    CheckBoxOne.Checked = False
                Else : CheckBoxOne.Checked = True
                End If

                If .NewColumn = 0 Then
                    CheckBoxControl2.Checked = False
                Else : CheckBoxControl2.Checked = True
                End If

                If .ShowVertSpace = 0 Then
                    CheckBoxThird().Checked = False
                Else : CheckBoxThird().Checked = True
                End If

                GetTextBoxOne().Text = .TxT.Text
                TextBoxSecond().Text = .Title.Text
                GetSpinBoxTwo().Value = .Width
                GetSpinBoxOne().Value = .Length
                SpinBoxSecond().Value = .VerticalSpace

            End With
        End If
    End Sub

    Private Sub SLabItemChecked(sender As Object, e As EventArgs)
        Dim IsChecked As Boolean
        Dim Index As Integer = CheckedListFirst().SelectedIndex
        IsChecked = CheckedListFirst().GetItemChecked(Index)

        ' Symbol labels go through their own order array, _dendroOrderC, with the same Index + 1
        ' offset, and are bounded by NumSLab.
        Dim J As Integer = _dendroOrderC(Index + 1)
        If (J <= _dendro.Legend.NumSLab) And (J > 0) Then
            With _dendro.Legend.SymbolLabels(J)
                If Not IsChecked Then
                    .Show = 0
                    GetPanelEleven().Enabled = False
                Else
                    .Show = 1
                    GetPanelEleven().Enabled = True
                End If

                If .CustomFont = 0 Then
                    CheckBoxSix.Checked = False
                Else : CheckBoxSix.Checked = True
                End If

                If .CustomLayout = 0 Then
                    CheckBoxFive.Checked = False
                Else : CheckBoxFive.Checked = True
                End If

                If .CustomTitle = 0 Then
                    CheckBoxSeventh().Checked = False
                Else : CheckBoxSeventh().Checked = True
                End If

                If .CustomSize = 0 Then
                    CheckBoxControl5.Checked = False
                Else : CheckBoxControl5.Checked = True
                End If

                GetTextBoxTwo().Text = .TxT.Text
                TextBoxThird().Text = .Title.Text
                ' A SymbolSize of zero or less is overwritten in the entry itself with 100 before
                ' it is displayed, so selecting such a label changes the stored legend data as
                ' well as the spin box.
                If .SymbolSize > 0 Then
                    GetSpinBoxControl9().Value = .SymbolSize
                Else
                    .SymbolSize = 100
                    GetSpinBoxControl9().Value = .SymbolSize
                End If

                If .NewColumn = 0 Then
                    CheckBoxControl3.Checked = False
                Else : CheckBoxControl3.Checked = True
                End If

                If .ShowVertSpace = 0 Then
                    CheckBoxFourth().Checked = False
                Else : CheckBoxFourth().Checked = True
                End If

                SpinBoxThird().Value = .VerticalSpace
                ' pExtraSymbols runs only while _isDendroLoaded is false, but RunAnalysis runs on
                ' every selection that maps to a valid entry. The value-label handler above does
                ' not run it.
                If Not _isDendroLoaded Then Call pExtraSymbols()
                Call RunAnalysis()
            End With
        End If
    End Sub

    Private Sub ExtraSymbolSelected(sender As Object, e As EventArgs)
        ' Extra symbols have no mapping array; Ref is indexed directly by the selected position
        ' plus one.
        Dim I As Integer = CheckedListFifth().SelectedIndex + 1

        With _dendro.ExtraSymbols.Ref(I)
            If .Active = 0 Then
                GetPanel2().Enabled = False
            Else : GetPanel2().Enabled = True
            End If
            GetTextBox5().Text = .LocationX
            GetTextBox4().Text = .LocationY
            ' Redraws the preview on SplitButton1 from the symbol's group, so the button image
            ' follows the selection.
            Reporting.PlotFormFactory.DrawSymbolImage(3, _dendro.ExtraSymbols.Group(I), SplitButton1.Image)
        End With
    End Sub

    ''' <summary>
    ''' Captions are read from the string table by numeric id and are not stored in the form.
    ''' </summary>
    Private Sub ApplyLabels()
        CheckBoxControl4.Text = Reporting.StringTable.ReadString(147762)
        HeadingUnderline3.LabelText = Reporting.StringTable.ReadString(153880)
        headingUnderline2.LabelText = Reporting.StringTable.ReadString(147809)
        TabPageB.Text = Reporting.StringTable.ReadString(153911)
    End Sub

End Class
End Namespace
