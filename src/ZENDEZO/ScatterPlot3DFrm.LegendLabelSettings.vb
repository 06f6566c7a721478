' Copies the settings of one legend entry onto the form's option controls when the user picks an
' entry in a checked list box. Every handler except the extra-symbol one maps the list's
' zero-based selection through an index array to a one-based entry number, then reads that entry's
' integer flags into check boxes and its text and sizes into text and spin boxes. The group and
' symbol handlers first write the item's checked state back into the entry's Show field, while the
' vertical label handler only reads Show. Panels are enabled or disabled to match Show or Active,
' so options for hidden entries cannot be edited.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlot3DFrm
    Inherits System.Windows.Forms.Form
    
#Region "Variables"

    ''' <summary>
    ''' Loads the options of the selected group text label; if ItemIndexMap gives zero for the
    ''' selected item, no label is loaded and no controls change.
    ''' </summary>
    Private Sub LoadLegendGroupSettings(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Count As Integer = 0
        Dim ShowIt As Boolean
        ' The array is sized from ItemCount, but positions 0 through 16 are filled unconditionally
        ' below, each with a delimited list of choices for the text combo.
        Dim T() As String = New String(ItemCount - 1) {}
        T(0) = StringTable.ReadString(56122)
        T(1) = StringTable.ReadString(56356)
        T(2) = StringTable.ReadString(56441)
        T(3) = StringTable.ReadString(56571)
        T(4) = StringTable.ReadString(56648)
        T(5) = StringTable.ReadString(56679)
        T(6) = StringTable.ReadString(56758)
        T(7) = StringTable.ReadString(56809)
        T(8) = StringTable.ReadString(56894)
        T(9) = StringTable.ReadString(56939)
        T(10) = StringTable.ReadString(56986)
        T(11) = StringTable.ReadString(57033)
        T(12) = StringTable.ReadString(57080)
        T(13) = StringTable.ReadString(57169)
        T(14) = StringTable.ReadString(57232)
        T(15) = StringTable.ReadString(57301)
        T(16) = StringTable.ReadString(57372)

        ' SelectedIndex is zero-based and the map is read one position higher; for example,
        ' selection 2 reads ItemIndexMap(3), and if that is 5, T(4) fills the combo and
        ' TextLabels(5) is loaded, because T is zero-based while labels start at one.
        Count = ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)

        ShowIt = GetCheckedListBoxNc1().GetItemChecked(GetCheckedListBoxNc1().SelectedIndex)
        If Count > 0 Then
            Dim Combo As ComboBox = GetComboC()
            ChartHelpers.FillComboFromDelimited(Combo, T(Count - 1))
            ' ComboC is set again from the refilled combo after the fill; DirectCast throws if the
            ' control is not a ComboBoxNC.
            ComboC = DirectCast(Combo, RenlevoControls.ComboBoxNC)
            With Plot.Legend.TextLabels(Count)
                ' The list's check mark takes priority over the stored value: Show is overwritten
                ' from it, and both option panels follow it.
                If ShowIt = False Then
                    .Show = 0 '1-19-06
                    GetPanelK().Enabled = False '3-18-14
                    GetPanelNc7().Enabled = False '3-18-14
                Else
                    .Show = 1
                    GetPanelK().Enabled = True '3-18-14
                    GetPanelNc7().Enabled = True '3-18-14
                End If
                ' Every flag in these entries is an integer where 0 means off and any other value
                ' means on.
                If .ShowByGroups = 0 Then
                    CheckBox07.Checked = False
                Else
                    CheckBox07.Checked = True
                End If
                If .CustomFont = 0 Then
                    CheckBoxB.Checked = False '10-14-03
                Else
                    CheckBoxB.Checked = True '10-14-03
                End If
                If .CustomLayout = 0 Then
                    CheckBoxA.Checked = False '10-14-03
                Else
                    CheckBoxA.Checked = True '10-14-03
                End If
                If .CustomTitle = 0 Then
                    CheckBoxNc7.Checked = False '10-14-03
                Else
                    CheckBoxNc7.Checked = True '10-14-03
                End If
                If .CustomWidth = 0 Then
                    CheckBoxD.Checked = False '10-14-03
                Else
                    CheckBoxD.Checked = True '10-14-03
                End If
                If .CustomLength = 0 Then
                    CheckBoxC.Checked = False '10-14-03
                Else
                    CheckBoxC.Checked = True '10-14-03
                End If
                ' Stored integers are used directly as combo positions, so ShowSymbols and
                ' LabelOrder must be valid indexes for those combos.
                GetComboBoxNc12().SelectedIndex = .ShowSymbols
                GetComboBoxNc2().SelectedIndex = .LabelOrder

                GetTextBoxNc1().Text = .CombiningText
                If .NewColumn = 0 Then
                    CheckBoxNc3.Checked = False '9-15-04
                Else
                    CheckBoxNc3.Checked = True '9-15-04
                End If
                If .ShowVertSpace = 0 Then
                    CheckBoxNc4.Checked = False '7-30-08
                Else
                    CheckBoxNc4.Checked = True '7-30-08
                End If
                GetTextBoxNc2().Text = .Title.Text
                ' The combo text is set from the label text after the combo is refilled from T.
                GetComboC().Text = .TxT.Text '3-11-23
                GetSpinA().Value = .Width
                GetSpinB().Value = .Length
                GetSpinBoxNc2().Value = .VerticalSpace '3-11-23

                ' The chart is redrawn only after all controls are loaded, so a change to Show
                ' written above becomes visible at once.
                RedrawChart(False) '8-24-22 

            End With
        End If

    End Sub
    Private Sub LoadVerticalLabelSettings(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Count As Integer = 0
        Dim ShowIt As Boolean

        ' The raw zero-based position is used to read the check state before it is replaced by the
        ' entry number from _vertLabIndex(position + 1).
        Count = GetCheckedListBoxNc3().SelectedIndex
        ShowIt = GetCheckedListBoxNc3().GetItemChecked(Count)
        Count = _vertLabIndex(Count + 1)

        ' Entries outside 1 to NumVLab are ignored, so the controls keep the values they had
        ' before.
        If Count <= Plot.Legend.NumVLab And Count > 0 Then
            With Plot.Legend.ValueLabels2(Count)
                ' Unlike the group and symbol handlers, the panel follows the stored Show value,
                ' and the list's check state does not change it.
                If .Show = 0 Then '1-19-06
                    GetPanelP().Enabled = False '3-18-14
                Else
                    GetPanelP().Enabled = True '3-18-14
                End If
                If .CustomFont = 0 Then
                    CheckBox043.Checked = False  '10-14-03
                Else
                    CheckBox043.Checked = True  '10-14-03
                End If
                If .CustomLayout = 0 Then
                    CheckBox033.Checked = False  '10-14-03
                Else
                    CheckBox033.Checked = True  '10-14-03
                End If
                If .CustomTitle = 0 Then
                    CheckBoxNc8.Checked = False  '10-14-03
                Else
                    CheckBoxNc8.Checked = True  '10-14-03
                End If
                If .CustomWidth = 0 Then
                    CheckBox022.Checked = False  '10-14-03
                Else
                    CheckBox022.Checked = True  '10-14-03
                End If
                If .CustomLength = 0 Then
                    CheckBox01.Checked = False  '10-14-03
                Else
                    CheckBox01.Checked = True  '10-14-03
                End If
                If .NewColumn = 0 Then
                    CheckBox09.Checked = False '9-15-04
                Else
                    CheckBox09.Checked = True '9-15-04
                End If
                If .ShowVertSpace = 0 Then
                    CheckBoxNc5.Checked = False '7-30-08
                Else
                    CheckBoxNc5.Checked = True '7-30-08
                End If
                ' Label text, title, width, length and vertical spacing go straight from the entry
                ' to their controls, with no defaults applied.
                GetTextBox01().Text = .TxT.Text
                GetTextBoxNc3().Text = .Title.Text
                GetSpinF().Value = .Width
                GetSpinE().Value = .Length
                GetSpinBoxNc3().Value = .VerticalSpace
            End With
        End If
    End Sub
    Private Sub LoadSymbolLabelSettings(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Count As Integer = 0
        Dim ShowIt As Boolean

        Count = GetCheckedListBoxNc2().SelectedIndex
        ShowIt = GetCheckedListBoxNc2().GetItemChecked(Count)
        ' The mapping works as it does for vertical labels, but uses _intArray2, and the entry
        ' number is checked against NumSLab.
        Count = _intArray2(Count + 1)

        If Count <= Plot.Legend.NumSLab And Count > 0 Then
            With Plot.Legend.SymbolLabels(Count)
                ' As in the group handler, the check mark is written into Show, so choosing an
                ' entry can change the plot data as well as the form.
                If ShowIt = False Then
                    .Show = 0 '1-19-06
                    GetPanel062().Enabled = False '3-18-14
                Else
                    .Show = 1
                    GetPanel062().Enabled = True '3-18-14
                End If
                If .CustomFont = 0 Then
                    CheckBox06.Checked = False  '10-14-03
                Else
                    CheckBox06.Checked = True  '10-14-03
                End If
                If .CustomLayout = 0 Then
                    CheckBox052.Checked = False  '10-14-03
                Else
                    CheckBox052.Checked = True  '10-14-03
                End If
                If .CustomTitle = 0 Then
                    ScatterCheckBox1.Checked = False  '10-14-03
                Else
                    ScatterCheckBox1.Checked = True  '10-14-03
                End If
                If .CustomSize = 0 Then
                    CheckBox11.Checked = False  '10-14-03
                Else
                    CheckBox11.Checked = True  '10-14-03
                End If
                GetTextBox02().Text = .TxT.Text
                GetTextBoxNc4().Text = .Title.Text
                ' A size of zero or less is replaced by 100 in the entry itself before it is
                ' shown, so an unset size becomes a stored default the first time it is loaded.
                If .SymbolSize > 0 Then
                    GetSpinBox03().Value = CDec(.SymbolSize)
                Else
                    .SymbolSize = 100
                    GetSpinBox03().Value = CDec(.SymbolSize)
                End If
                If .NewColumn = 0 Then
                    CheckBox102.Checked = False '9-15-04
                Else
                    CheckBox102.Checked = True '9-15-04
                End If
                If .ShowVertSpace = 0 Then
                    CheckBoxNc6.Checked = False '7-30-08
                Else
                    CheckBoxNc6.Checked = True '7-30-08
                End If
                GetSpinBoxNc4().Value = .VerticalSpace

                ' When _flag4 is True, UpdateLegendSlabs is skipped after loading.
                If _flag4 = False Then
                    UpdateLegendSlabs()
                End If
            End With
        End If
    End Sub


    Private Sub LoadExtraSymbolSettings(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Item As Integer
        ' No mapping array is used here: list position plus one is the extra symbol number, so
        ' list order must match the Ref order.
        Item = GetCheckedListBoxNc6().SelectedIndex + 1
        With Plot.ExtraSymbols.Ref(Item)
            ' Active only controls whether the panel can be edited; the location and image are
            ' loaded either way.
            If .Active = 0 Then '11-11-05
                Panel5.Enabled = False '3-18-14
            Else
                Panel5.Enabled = True '3-18-14
            End If
            ' The stored X and Y locations are assigned to the text boxes as they are, relying on
            ' Visual Basic's implicit conversion to text.
            TextBox9.Text = .LocationX
            TextBox8.Text = .LocationY
            ' The symbol preview for the entry's group is drawn into the split button's image, so
            ' the button shows the symbol currently assigned to that entry.
            PlotFormFactory.DrawSymbolImage(3, Plot.ExtraSymbols.Group(Item), SplitButton2.Image)
        End With
    End Sub
    
#End Region

End Class 'ScatterPlot3DFrm
End Namespace
