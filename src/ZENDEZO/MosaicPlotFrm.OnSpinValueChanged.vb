' Routes each spin box change on the mosaic plot form into a matching setting of MosaicPlot, then
' asks for a redraw. One handler serves every spin box and picks the target property by comparing
' the sender's Name with each control's Name. Some targets depend on list selections: the selected
' item of a checked list box, shifted by one, indexes a comment, legend label or group, sometimes
' through the order maps _sLabIndexMap, _rowOrder or Legend.GroupOrder. The shared flag
' _eventsEnabled gates all writes, and _exFactorChanged records edits to the Ex numeric factors.
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class MosaicPlotFrm
    Inherits System.Windows.Forms.Form

#Region " Inplicit Variables To Window "

#End Region

    ''' <summary>
    ''' Handles value changes for every spin box wired to it. It writes at most one MosaicPlot
    ''' property per call, then requests a plot.
    ''' </summary>
    Private Sub OnSpinValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When _eventsEnabled is false, the handler returns before writing anything and before
        ' RequestPlot, so value changes made while the flag is cleared leave the plot untouched.
        If Not (_eventsEnabled) Then Exit Sub

        Dim iRow As Integer

        ' DirectCast throws if the sender is not a SpinBoxNC. Only the first case whose Name
        ' matches runs. A name that matches no case writes nothing, but RequestPlot below still
        ' runs.
        Select Case DirectCast(sender, SpinBoxNC).Name
            Case RowSpinBox.Name
                MosaicPlot.Gap1 = RowSpinBox.Value
            Case GetColumnSpinBox().Name
                MosaicPlot.Gap2 = GetColumnSpinBox().Value
            Case HeightSpin.Name
                MosaicPlot.Gap3 = HeightSpin.Value
            Case WidthSpin.Name
                MosaicPlot.Gap4 = WidthSpin.Value

            Case GetSpinBox28().Name
                ' The list index is 0-based and Comments is indexed from 1, so selecting the third
                ' item (index 2) edits Comments(3). That comment's LayType then picks the slot
                ' written in Rotation, ShiftV or ShiftH.
                iRow = MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).LayType
                MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).Rotation(iRow) = GetSpinBox28().Value
            Case GetSpinBox30().Name
                iRow = MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).LayType
                MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).ShiftV(iRow) = GetSpinBox30().Value
            Case GetSpinBox31().Name
                iRow = MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).LayType
                MosaicPlot.Labs.Comments(GetCheckedListBox5().SelectedIndex + 1).ShiftH(iRow) = GetSpinBox31().Value

            Case SpinBox5.Name
                MosaicPlot.PD.DataWidth = SpinBox5.Value
            Case SpinBox62.Name
                MosaicPlot.PD.DataHeight = SpinBox62.Value

            Case SpinBox7.Name
                MosaicPlot.Legend.MarginInside(0) = SpinBox7.Value
            Case SpinBox63.Name
                MosaicPlot.Legend.MarginInside(1) = SpinBox63.Value
            Case SpinBox53.Name
                MosaicPlot.Legend.MarginInside(2) = SpinBox53.Value
            Case SpinBox44.Name
                MosaicPlot.Legend.MarginInside(3) = SpinBox44.Value
            Case SpinBox34.Name
                MosaicPlot.Legend.MarginInsideBetweenColumns = SpinBox34.Value
            Case SpinBox11.Name
                MosaicPlot.Legend.MarginBetweenRowSections = SpinBox11.Value
            Case SpinBox9.Name
                MosaicPlot.Legend.MarginInsideBetweenSymText = SpinBox9.Value
            Case SpinBox1.Name
                MosaicPlot.Legend.Margin(0) = SpinBox1.Value
            Case SpinBox6.Name
                MosaicPlot.Legend.Margin(1) = SpinBox6.Value
            Case SpinBox16.Name
                MosaicPlot.Legend.Margin(2) = SpinBox16.Value
            Case SpinBox25.Name
                MosaicPlot.Legend.Margin(3) = SpinBox25.Value
            Case SpinBox42.Name
                MosaicPlot.Legend.SpacingAfter = SpinBox42.Value
            Case SpinBox52.Name
                MosaicPlot.Legend.SpacingBefore = SpinBox52.Value
            Case SpinBox4.Name
                MosaicPlot.Legend.ShiftV = SpinBox4.Value
            Case SpinBox32.Name
                MosaicPlot.Legend.ShiftH = SpinBox32.Value
            Case SpinBox8.Name
                MosaicPlot.Legend.SymbolLabels(0).SymbolSize = SpinBox8.Value
            Case GetSpinBox14().Name
                ' List position plus one is looked up in _sLabIndexMap, so the edited SymbolLabels
                ' entry follows the map, not the raw list order. SymbolLabels(0) is set separately
                ' by SpinBox8.
                MosaicPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox28().SelectedIndex + 1)).SymbolSize = GetSpinBox14().Value
            Case SpinBox13.Name
                MosaicPlot.Legend.GroupLabels(0).SymbolSize = SpinBox13.Value
            Case GetSpinBox35().Name
                ' GroupOrder turns the displayed position into the GroupLabels index that receives
                ' SymbolSize here and VerticalSpace in the next case.
                iRow = MosaicPlot.Legend.GroupOrder(GetCheckedListBox2().SelectedIndex + 1)
                MosaicPlot.Legend.GroupLabels(iRow).SymbolSize = GetSpinBox35().Value
            Case GetSpinBox10().Name
                iRow = MosaicPlot.Legend.GroupOrder(GetCheckedListBox2().SelectedIndex + 1)
                MosaicPlot.Legend.GroupLabels(iRow).VerticalSpace = GetSpinBox10().Value
            Case GetWidthSpinBox().Name
                ' _rowOrder maps the list position to the ValueLabels2 entry. Entry 0 takes its
                ' Width and Length from SpinBox22 and SpinBox3 instead.
                MosaicPlot.Legend.ValueLabels2(_rowOrder(GetCheckedListBox1().SelectedIndex + 1)).VerticalSpace = GetWidthSpinBox().Value
            Case GetOpacitySpinBox().Name
                MosaicPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox28().SelectedIndex + 1)).VerticalSpace = GetOpacitySpinBox().Value
            Case SpinBox22.Name
                MosaicPlot.Legend.ValueLabels2(0).Width = SpinBox22.Value
            Case GetGapSpinBox().Name
                MosaicPlot.Legend.ValueLabels2(_rowOrder(GetCheckedListBox1().SelectedIndex + 1)).Width = GetGapSpinBox().Value
            Case SpinBox3.Name
                MosaicPlot.Legend.ValueLabels2(0).Length = SpinBox3.Value
            Case GetHeightSpinBox().Name
                MosaicPlot.Legend.ValueLabels2(_rowOrder(GetCheckedListBox1().SelectedIndex + 1)).Length = GetHeightSpinBox().Value

            Case SpinBox15.Name
                ' PD.Margin slots do not follow spin box order: SpinBox43 sets 0, SpinBox33 sets
                ' 1, SpinBox15 sets 2 and SpinBox24 sets 3.
                MosaicPlot.PD.Margin(2) = SpinBox15.Value
            Case SpinBox24.Name
                MosaicPlot.PD.Margin(3) = SpinBox24.Value
            Case SpinBox43.Name
                MosaicPlot.PD.Margin(0) = SpinBox43.Value
            Case SpinBox33.Name
                MosaicPlot.PD.Margin(1) = SpinBox33.Value
            Case SpinBoxNC1.Name
                MosaicPlot.PD.BackgroundTransparency = SpinBoxNC1.Value
            Case SpinBox12.Name
                MosaicPlot.PD.InteriorTransparency = SpinBox12.Value
            Case SpinBox23.Name
                MosaicPlot.Legend.Transparency = SpinBox23.Value
            Case SpinBox2.Name
                ' Each of the four Ex factor cases sets _exFactorChanged to 1 before storing its
                ' value. No other branch changes the flag.
                _exFactorChanged = 1
                MosaicPlot.Ex.NumFactor1 = SpinBox2.Value
            Case GetScaleSpinBox().Name
                _exFactorChanged = 1
                MosaicPlot.Ex.NumFactor2 = GetScaleSpinBox().Value
            Case SpacingSpin.Name
                _exFactorChanged = 1
                MosaicPlot.Ex.NumFactor3 = SpacingSpin.Value
            Case MarginSpin.Name
                _exFactorChanged = 1
                MosaicPlot.Ex.NumFactor4 = MarginSpin.Value
        End Select
        ' Runs after every call that passes the _eventsEnabled check, whether or not a case
        ' matched.
        RequestPlot()
    End Sub

End Class
End Namespace
