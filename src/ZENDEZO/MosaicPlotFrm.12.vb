Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

#Region " Inplicit Variables To Window "

#End Region

    Private Sub OnSpinValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' While _eventsEnabled is False, changes are dropped before anything is stored or redrawn,
        ' so spin values set from code don't write back into MosaicPlot.
        If Not (_eventsEnabled) Then Exit Sub

        Dim iRow As Integer

        ' Matches on control Name, so the first Case whose Name matches wins. A sender that is not
        ' a SpinBoxNC makes DirectCast throw.
        Select Case DirectCast(sender, SpinBoxNC).Name
            Case GetRowSpinBox().Name
                MosaicPlot.Gap1 = GetRowSpinBox().Value
            Case GetColumnSpinBox().Name
                MosaicPlot.Gap2 = GetColumnSpinBox().Value
            Case GetHeightSpin().Name
                MosaicPlot.Gap3 = GetHeightSpin().Value
            Case GetWidthSpin().Name
                MosaicPlot.Gap4 = GetWidthSpin().Value

            Case GetSpinBox28().Name
                ' LayType chooses which slot of the per-label arrays takes the value. The 0-based
                ' list index is shifted into Comments' 1-based positions, and with no selection
                ' (-1) it reaches entry 0.
                iRow = MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).LayType
                MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).Rotation(iRow) = GetSpinBox28().Value
            Case GetSpinBox30().Name
                iRow = MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).LayType
                MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).ShiftV(iRow) = GetSpinBox30().Value
            Case GetSpinBox31().Name
                iRow = MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).LayType
                MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).ShiftH(iRow) = GetSpinBox31().Value

            Case GetSpinBox5().Name
                MosaicPlot.PD.DataWidth = GetSpinBox5().Value
            Case GetSpinBox62().Name
                MosaicPlot.PD.DataHeight = GetSpinBox62().Value

            Case GetSpinBox7().Name
                MosaicPlot.Legend.MarginInside(0) = GetSpinBox7().Value
            Case GetSpinBox63().Name
                MosaicPlot.Legend.MarginInside(1) = GetSpinBox63().Value
            Case GetSpinBox53().Name
                MosaicPlot.Legend.MarginInside(2) = GetSpinBox53().Value
            Case GetSpinBox44().Name
                MosaicPlot.Legend.MarginInside(3) = GetSpinBox44().Value
            Case GetSpinBox34().Name
                MosaicPlot.Legend.MarginInsideBetweenColumns = GetSpinBox34().Value
            Case GetSpinBox11().Name
                MosaicPlot.Legend.MarginBetweenRowSections = GetSpinBox11().Value
            Case GetSpinBox9().Name
                MosaicPlot.Legend.MarginInsideBetweenSymText = GetSpinBox9().Value
            Case GetSpinBox1().Name
                MosaicPlot.Legend.Margin(0) = GetSpinBox1().Value
            Case GetSpinBox6().Name
                MosaicPlot.Legend.Margin(1) = GetSpinBox6().Value
            Case GetSpinBox16().Name
                MosaicPlot.Legend.Margin(2) = GetSpinBox16().Value
            Case GetSpinBox25().Name
                MosaicPlot.Legend.Margin(3) = GetSpinBox25().Value
            Case GetSpinBox42().Name
                MosaicPlot.Legend.SpacingAfter = GetSpinBox42().Value
            Case GetSpinBox52().Name
                MosaicPlot.Legend.SpacingBefore = GetSpinBox52().Value
            Case GetSpinBox4().Name
                MosaicPlot.Legend.ShiftV = GetSpinBox4().Value
            Case GetSpinBox32().Name
                MosaicPlot.Legend.ShiftH = GetSpinBox32().Value
            Case GetSpinBox8().Name
                ' Entry 0 of SLab, GLab and VLab is set by its own spin box. The selected-item
                ' boxes below reach entries from 1 up through a lookup.
                MosaicPlot.Legend.SymbolLabels(0).SymbolSize = GetSpinBox8().Value
            Case GetSpinBox14().Name
                ' _sLabIndexMap turns the list position into an SLab index, so list order and SLab
                ' order may differ.
                MosaicPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox28().SelectedIndex + 1)).SymbolSize = GetSpinBox14().Value
            Case GetSpinBox13().Name
                MosaicPlot.Legend.GroupLabels(0).SymbolSize = GetSpinBox13().Value
            Case GetSpinBox35().Name
                ' GroupOrder maps the displayed list position to the GLab entry to change.
                iRow = MosaicPlot.Legend.GroupOrder(GetCheckedListBox2().SelectedIndex + 1)
                MosaicPlot.Legend.GroupLabels(iRow).SymbolSize = GetSpinBox35().Value
            Case GetSpinBox10().Name
                iRow = MosaicPlot.Legend.GroupOrder(GetCheckedListBox2().SelectedIndex + 1)
                MosaicPlot.Legend.GroupLabels(iRow).VerticalSpace = GetSpinBox10().Value
            Case GetWidthSpinBox().Name
                ' _rowOrder maps CheckedListBox1's position to the VLab entry, as in the Width and
                ' Length cases.
                MosaicPlot.Legend.ValueLabels2(_rowOrder(GetCheckedListBox1().SelectedIndex + 1)).VerticalSpace = GetWidthSpinBox().Value
            Case GetOpacitySpinBox().Name
                MosaicPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox28().SelectedIndex + 1)).VerticalSpace = GetOpacitySpinBox().Value
            Case GetSpinBox22().Name
                MosaicPlot.Legend.ValueLabels2(0).Width = GetSpinBox22().Value
            Case GetGapSpinBox().Name
                MosaicPlot.Legend.ValueLabels2(_rowOrder(GetCheckedListBox1().SelectedIndex + 1)).Width = GetGapSpinBox().Value
            Case GetSpinBox3().Name
                MosaicPlot.Legend.ValueLabels2(0).Length = GetSpinBox3().Value
            Case GetHeightSpinBox().Name
                MosaicPlot.Legend.ValueLabels2(_rowOrder(GetCheckedListBox1().SelectedIndex + 1)).Length = GetHeightSpinBox().Value

            Case GetSpinBox15().Name
                MosaicPlot.PD.Margin(2) = GetSpinBox15().Value
            Case GetSpinBox24().Name
                MosaicPlot.PD.Margin(3) = GetSpinBox24().Value
            Case GetSpinBox43().Name
                MosaicPlot.PD.Margin(0) = GetSpinBox43().Value
            Case GetSpinBox33().Name
                MosaicPlot.PD.Margin(1) = GetSpinBox33().Value
            Case GetSpinBoxNC1().Name
                MosaicPlot.PD.BackgroundTransparency = GetSpinBoxNC1().Value
            Case GetSpinBox12().Name
                MosaicPlot.PD.InteriorTransparency = GetSpinBox12().Value
            Case GetSpinBox23().Name
                MosaicPlot.Legend.Transparency = GetSpinBox23().Value
            Case GetSpinBox2().Name
                ' Marks that an Ex factor changed; nothing here resets it to 0.
                _exFactorChanged = 1
                MosaicPlot.Ex.NumFactor1 = GetSpinBox2().Value
            Case GetScaleSpinBox().Name
                _exFactorChanged = 1
                MosaicPlot.Ex.NumFactor2 = GetScaleSpinBox().Value
            Case GetSpacingSpin().Name
                _exFactorChanged = 1
                MosaicPlot.Ex.NumFactor3 = GetSpacingSpin().Value
            Case GetMarginSpin().Name
                _exFactorChanged = 1
                MosaicPlot.Ex.NumFactor4 = GetMarginSpin().Value
        End Select
        ' Runs after every change that passes the guard, including a sender no Case matched.
        RequestPlot()
    End Sub

End Class
End Namespace
