Option Strict Off
Option Explicit On

Imports RenlevoControls

Namespace ZENDEZO
Partial Public Class BoxPlotFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler is shared by every spinner on the form. It picks the setting by the sender's
    ''' Name, stores the spinner's value in _boxPlot and then refreshes the plot. The sender must be
    ''' a SpinBoxNC, or CType throws InvalidCastException.
    ''' </summary>
    Private Sub HandleSpinBoxValueChanged(sender As Object, e As EventArgs)

        ' While _isReady is False, value changes are ignored. Nothing is written back and no
        ' refresh runs, so spinners can be filled from stored settings without feedback.
        If _isReady Then
            Dim LayType As Integer
            ' Cases are matched by comparing Name strings in order, calling each getter until one
            ' matches. If two spinners shared a Name, only the first case would ever run.
            Select Case CType(sender, SpinBoxNC).Name
                Case GetSpinBoxSlot14().Name
                    ' Read the comment's LayType first. Rotation, ShiftV and ShiftH keep a
                    ' separate value per layout type, and only the entry for the current type is
                    ' changed. The list's SelectedIndex is zero-based, so it is shifted by one
                    ' before indexing Comments. With no selection, SelectedIndex is -1 and the
                    ' index becomes 0.
                    LayType = _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).LayType
                    _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).Rotation(LayType) = GetSpinBoxSlot14().Value
                Case GetSpinBoxSlot162().Name
                    LayType = _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).LayType
                    _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).ShiftV(LayType) = GetSpinBoxSlot162().Value
                Case GetSpinBoxSlot17().Name
                    LayType = _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).LayType
                    _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).ShiftH(LayType) = GetSpinBoxSlot17().Value
                Case GetScaleSpin().Name
                    ' The spinner named Scale sets DataWidth and the one named Width sets
                    ' DataHeight. The getter names do not follow the property they drive.
                    _boxPlot.PlotData.DataWidth = GetScaleSpin().Value
                Case GetWidthSpin().Name
                    _boxPlot.PlotData.DataHeight = GetWidthSpin().Value
                Case GetSpinBox14().Name
                    _boxPlot.Box.PercentWidth = GetSpinBox14().Value
                Case GetSpinBox22().Name
                    _boxPlot.ErrBar.PercentWidth = GetSpinBox22().Value
                Case GetSpinBoxControl142().Name
                    _boxPlot.ErrBar.CrossbarPercentWidth = GetSpinBoxControl142().Value
                Case GetSpinBoxControl4().Name
                    _boxPlot.Density.PercentWidth = GetSpinBoxControl4().Value
                Case GetSpinBox5().Name
                    _boxPlot.HP.PercentWidth = GetSpinBox5().Value
                Case GetSpinBox33().Name
                    _boxPlot.PTile.PercentWidth = GetSpinBox33().Value
                Case GetSpinBoxSlot1().Name
                    _boxPlot.Box.PercentJitterWidth = GetSpinBoxSlot1().Value
                Case GetSpinBoxControl1().Name
                    _boxPlot.ErrBar.RawDataPercentJitter = GetSpinBoxControl1().Value
                Case GetSpinBoxSlot86().Name
                    ' The four inner margins are stored by index 0 to 3, each from a separate
                    ' spinner.
                    _boxPlot.Legend.MarginInside(0) = GetSpinBoxSlot86().Value
                Case GetSpinBoxSlot84().Name
                    _boxPlot.Legend.MarginInside(1) = GetSpinBoxSlot84().Value
                Case GetSpinBoxSlot82().Name
                    _boxPlot.Legend.MarginInside(2) = GetSpinBoxSlot82().Value
                Case GetSpinBoxSlot80().Name
                    _boxPlot.Legend.MarginInside(3) = GetSpinBoxSlot80().Value
                Case GetSpinBoxSlot78().Name
                    _boxPlot.Legend.MarginInsideBetweenColumns = GetSpinBoxSlot78().Value
                Case GetSpinBox32().Name
                    _boxPlot.Legend.MarginBetweenRowSections = GetSpinBox32().Value
                Case GetSpinBox2().Name
                    _boxPlot.Legend.MarginInsideBetweenSymText = GetSpinBox2().Value
                Case get_SpinBoxOne().Name
                    ' The outer legend margins use the same 0 to 3 indexing as MarginInside.
                    _boxPlot.Legend.Margin(0) = get_SpinBoxOne().Value
                Case GetSpinBoxSlot62().Name
                    _boxPlot.Legend.Margin(1) = GetSpinBoxSlot62().Value
                Case GetSpinBoxSlot68().Name
                    _boxPlot.Legend.Margin(2) = GetSpinBoxSlot68().Value
                Case GetSpinBoxSlot74().Name
                    _boxPlot.Legend.Margin(3) = GetSpinBoxSlot74().Value
                Case GetSpinBoxSlot442().Name
                    _boxPlot.Legend.SpacingAfter = GetSpinBoxSlot442().Value
                Case GetSpinBoxSlot48().Name
                    _boxPlot.Legend.SpacingBefore = GetSpinBoxSlot48().Value
                Case GetDecimalsSpin().Name
                    ' The spinners named Decimals and Precision move the legend vertically and
                    ' horizontally.
                    _boxPlot.Legend.ShiftV = GetDecimalsSpin().Value
                Case GetPrecisionSpin().Name
                    _boxPlot.Legend.ShiftH = GetPrecisionSpin().Value
                Case GetSpinBox12().Name
                    _boxPlot.Legend.SymbolLabels(0).SymbolSize = GetSpinBox12().Value
                Case GetSpinBox42().Name
                    ' Entry 0 is set by its own spinner. The selected row reaches its entry
                    ' through _sLabIndexMap after the same one-based shift. For example,
                    ' SelectedIndex 2 reads _sLabIndexMap(3).
                    _boxPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox49().SelectedIndex + 1)).SymbolSize = GetSpinBox42().Value
                Case GetSpinBoxSlot38().Name
                    _boxPlot.Legend.GroupLabels(0).SymbolSize = GetSpinBoxSlot38().Value
                Case GetSpinBox022().Name
                    ' Groups are listed in GroupOrder, so the list position is turned into a GLab
                    ' index before the symbol size is set.
                    Dim i As Integer = _boxPlot.Legend.GroupOrder(GetCheckedListBox09().SelectedIndex + 1)
                    _boxPlot.Legend.GroupLabels(i).SymbolSize = GetSpinBox022().Value
                Case GetSpinBoxSlot44().Name
                    Dim j As Integer = _boxPlot.Legend.GroupOrder(GetCheckedListBox09().SelectedIndex + 1)
                    _boxPlot.Legend.GroupLabels(j).VerticalSpace = GetSpinBoxSlot44().Value
                Case GetSpinBoxNC64().Name
                    _boxPlot.Legend.TextLabels(_itemIndexMap(GetCheckedListBox50().SelectedIndex + 1)).VerticalSpace = GetSpinBoxNC64().Value
                Case GetSpinBox11().Name
                    _boxPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList1().SelectedIndex + 1)).VerticalSpace = GetSpinBox11().Value
                Case GetSpinBox31().Name
                    _boxPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox49().SelectedIndex + 1)).VerticalSpace = GetSpinBox31().Value
                Case GetSpinBox1().Name
                    _boxPlot.LegendBP.Lab(0).SymbolSize = GetSpinBox1().Value
                Case GetSpinBox3().Name
                    ' A row in this list maps to a LegendBP label through _boxLabIndexes, with the
                    ' same one-based shift as the other lists.
                    _boxPlot.LegendBP.Lab(_boxLabIndexes(GetCheckedListBoxControl58().SelectedIndex + 1)).Width = GetSpinBox3().Value
                Case GetSpinBoxNC96().Name
                    _boxPlot.Legend.TextLabels(0).Width = GetSpinBoxNC96().Value
                Case GetSpinBoxNC72().Name
                    _boxPlot.Legend.TextLabels(_itemIndexMap(GetCheckedListBox50().SelectedIndex + 1)).Width = GetSpinBoxNC72().Value
                Case GetSpinBoxNC100().Name
                    _boxPlot.Legend.TextLabels(0).Length = GetSpinBoxNC100().Value
                Case GetSpinBoxNC70().Name
                    _boxPlot.Legend.TextLabels(_itemIndexMap(GetCheckedListBox50().SelectedIndex + 1)).Length = GetSpinBoxNC70().Value
                Case GetSpinBoxSlot16().Name
                    _boxPlot.Legend.ValueLabels2(0).Width = GetSpinBoxSlot16().Value
                Case GetSpinBox13().Name
                    _boxPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList1().SelectedIndex + 1)).Width = GetSpinBox13().Value
                Case GetSpinBoxSlot20().Name
                    _boxPlot.Legend.ValueLabels2(0).Length = GetSpinBoxSlot20().Value
                Case GetSpinBox122().Name
                    _boxPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList1().SelectedIndex + 1)).Length = GetSpinBox122().Value
                Case GetSpinBox53().Name
                    ' The plot margins are filled by index, not in spinner-name order: 53 sets 2,
                    ' 54 sets 3, the unnumbered spinner sets 0 and 55 sets 1.
                    _boxPlot.PlotData.Margin(2) = GetSpinBox53().Value
                Case GetSpinBox54().Name
                    _boxPlot.PlotData.Margin(3) = GetSpinBox54().Value
                Case GetSpinBox().Name
                    _boxPlot.PlotData.Margin(0) = GetSpinBox().Value
                Case GetSpinBox55().Name
                    _boxPlot.PlotData.Margin(1) = GetSpinBox55().Value
                Case GetMaxSpin().Name
                    ' The Max and Min spinners set the background and interior transparency, and
                    ' the Whisker spinner sets the legend transparency.
                    _boxPlot.PlotData.BackgroundTransparency = GetMaxSpin().Value
                Case GetMinSpin().Name
                    _boxPlot.PlotData.InteriorTransparency = GetMinSpin().Value
                Case GetWhiskerSpin().Name
                    _boxPlot.Legend.Transparency = GetWhiskerSpin().Value
                Case get_SpinBoxTwo().Name
                    ' Changing the group or subgroup count sets _dataLimitsChanged. In this
                    ' handler, no other case sets it.
                    _dataLimitsChanged = 1
                    _boxPlot.Ex.NumGroups = get_SpinBoxTwo().Value
                Case GetSpinBoxNC5().Name
                    _dataLimitsChanged = 1
                    _boxPlot.Ex.NumSubGroups = GetSpinBoxNC5().Value
                Case GetSpinBoxControl30().Name
                    ' Each boundary change refreshes the segment labels. Segments run from 1 to
                    ' 15, each driven by its own spinner.
                    _boxPlot.PTile.Seg(1).UpperBoundary = GetSpinBoxControl30().Value
                    UpdateSegmentLabels()
                Case GetSpinBoxControl19().Name
                    _boxPlot.PTile.Seg(2).UpperBoundary = GetSpinBoxControl19().Value
                    UpdateSegmentLabels()
                Case GetSpinBoxControl12().Name
                    _boxPlot.PTile.Seg(3).UpperBoundary = GetSpinBoxControl12().Value
                    UpdateSegmentLabels()
                Case GetSpinBoxControl05().Name
                    _boxPlot.PTile.Seg(4).UpperBoundary = GetSpinBoxControl05().Value
                    UpdateSegmentLabels()
                Case get_SpinBox15().Name
                    _boxPlot.PTile.Seg(5).UpperBoundary = get_SpinBox15().Value
                    UpdateSegmentLabels()
                Case get_SpinBox13().Name
                    _boxPlot.PTile.Seg(6).UpperBoundary = get_SpinBox13().Value
                    UpdateSegmentLabels()
                Case get_SpinBox11().Name
                    _boxPlot.PTile.Seg(7).UpperBoundary = get_SpinBox11().Value
                    UpdateSegmentLabels()
                Case get_SpinBox9().Name
                    _boxPlot.PTile.Seg(8).UpperBoundary = get_SpinBox9().Value
                    UpdateSegmentLabels()
                Case get_SpinBox7().Name
                    _boxPlot.PTile.Seg(9).UpperBoundary = get_SpinBox7().Value
                    UpdateSegmentLabels()
                Case get_SpinBox5().Name
                    _boxPlot.PTile.Seg(10).UpperBoundary = get_SpinBox5().Value
                    UpdateSegmentLabels()
                Case get_SpinBox3().Name
                    _boxPlot.PTile.Seg(11).UpperBoundary = get_SpinBox3().Value
                    UpdateSegmentLabels()
                Case get_SpinBox1().Name
                    _boxPlot.PTile.Seg(12).UpperBoundary = get_SpinBox1().Value
                    UpdateSegmentLabels()
                Case GetSpinBoxSlot8().Name
                    _boxPlot.PTile.Seg(13).UpperBoundary = GetSpinBoxSlot8().Value
                    UpdateSegmentLabels()
                Case GetSpinBoxSlot6().Name
                    _boxPlot.PTile.Seg(14).UpperBoundary = GetSpinBoxSlot6().Value
                    UpdateSegmentLabels()
                Case GetSpinBoxSlot4().Name
                    _boxPlot.PTile.Seg(15).UpperBoundary = GetSpinBoxSlot4().Value
                    UpdateSegmentLabels()
                Case GetSpinBoxControl32().Name
                    ' Changing a segment's width leaves the segment labels alone. Only boundary
                    ' changes call UpdateSegmentLabels.
                    _boxPlot.PTile.Seg(1).PercentWidth = GetSpinBoxControl32().Value
                Case GetSpinBoxControl21().Name
                    _boxPlot.PTile.Seg(2).PercentWidth = GetSpinBoxControl21().Value
                Case GetSpinBoxControl14().Name
                    _boxPlot.PTile.Seg(3).PercentWidth = GetSpinBoxControl14().Value
                Case GetSpinBoxControl07().Name
                    _boxPlot.PTile.Seg(4).PercentWidth = GetSpinBoxControl07().Value
                Case get_SpinBox16().Name
                    _boxPlot.PTile.Seg(5).PercentWidth = get_SpinBox16().Value
                Case get_SpinBox14().Name
                    _boxPlot.PTile.Seg(6).PercentWidth = get_SpinBox14().Value
                Case get_SpinBox12().Name
                    _boxPlot.PTile.Seg(7).PercentWidth = get_SpinBox12().Value
                Case get_SpinBox10().Name
                    _boxPlot.PTile.Seg(8).PercentWidth = get_SpinBox10().Value
                Case get_SpinBox8().Name
                    _boxPlot.PTile.Seg(9).PercentWidth = get_SpinBox8().Value
                Case get_SpinBox6().Name
                    _boxPlot.PTile.Seg(10).PercentWidth = get_SpinBox6().Value
                Case get_SpinBox4().Name
                    _boxPlot.PTile.Seg(11).PercentWidth = get_SpinBox4().Value
                Case get_SpinBox2().Name
                    _boxPlot.PTile.Seg(12).PercentWidth = get_SpinBox2().Value
                Case GetSpinBoxSlot9().Name
                    _boxPlot.PTile.Seg(13).PercentWidth = GetSpinBoxSlot9().Value
                Case GetSpinBoxSlot7().Name
                    _boxPlot.PTile.Seg(14).PercentWidth = GetSpinBoxSlot7().Value
                Case GetSpinBoxSlot5().Name
                    _boxPlot.PTile.Seg(15).PercentWidth = GetSpinBoxSlot5().Value

                Case GetSpinBox9().Name
                    _boxPlot.HP.MaxUniques = GetSpinBox9().Value
                Case GetSpinBox7().Name
                    _boxPlot.HP.BinCountIn = GetSpinBox7().Value
            End Select

            ' This runs after every change once the form is ready, even when the sender's Name
            ' matches no case.
            RunBackgroundUpdate()
        End If
    End Sub
End Class
End Namespace
