' Applies spin box edits on the box plot settings form to the _boxPlot model. One shared
' ValueChanged handler identifies the sending spin box by its Name, writes its Value into the
' matching _boxPlot property, and then calls RunBackgroundUpdate. Several settings target an item
' picked in a checked list, so the handler reads that list's SelectedIndex and maps it through an
' index table such as _sLabIndexMap or GroupOrder before writing. Nothing happens unless _isReady
' is True. Option Strict Off permits implicit narrowing conversions in these assignments.
Option Strict Off
Option Explicit On

Imports RenlevoControls

Namespace ZENDEZO
Partial Public Class BoxPlotFrm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared handler for the form's spin boxes; sender must be castable to SpinBoxNC, otherwise
    ''' the CType on the Select line throws InvalidCastException.
    ''' </summary>
    Private Sub HandleSpinBoxValueChanged(sender As Object, e As EventArgs)

        ' While _isReady is False, both the model write and RunBackgroundUpdate are skipped, so
        ' value changes leave _boxPlot untouched.
        If _isReady Then
            Dim LayType As Integer
            ' Matching is by Name string, not by object reference. Case expressions are evaluated
            ' top to bottom and only the first Case whose Name equals the sender's runs, so the
            ' Get...() accessors in Case lines are called only when no earlier Case matched.
            Select Case CType(sender, SpinBoxNC).Name
                Case SpinBoxSlot14.Name
                    ' The LayType of the comment selected in GetCheckedList4 picks which Rotation
                    ' slot receives the value, so each layout type keeps its own rotation.
                    ' SelectedIndex is zero-based and the comment index one-based, so list row 2
                    ' writes Comments(3); with no selection, SelectedIndex is -1 and the index
                    ' becomes 0.
                    LayType = _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).LayType
                    _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).Rotation(LayType) = SpinBoxSlot14.Value
                Case SpinBoxSlot162.Name
                    LayType = _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).LayType
                    ' Same per-LayType slot scheme as Rotation, here for the vertical shift, and
                    ' for the horizontal shift in the next case.
                    _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).ShiftV(LayType) = SpinBoxSlot162.Value
                Case SpinBoxSlot17.Name
                    LayType = _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).LayType
                    _boxPlot.Labs.Comments(GetCheckedList4().SelectedIndex + 1).ShiftH(LayType) = SpinBoxSlot17.Value
                Case ScaleSpin.Name
                    ' ScaleSpin feeds DataWidth and WidthSpin feeds DataHeight; go by these
                    ' assignments, not by the control names.
                    _boxPlot.PlotData.DataWidth = ScaleSpin.Value
                Case WidthSpin.Name
                    _boxPlot.PlotData.DataHeight = WidthSpin.Value
                Case SpinBox14.Name
                    _boxPlot.Box.PercentWidth = SpinBox14.Value
                Case SpinBox22.Name
                    _boxPlot.ErrBar.PercentWidth = SpinBox22.Value
                Case SpinBoxControl142.Name
                    _boxPlot.ErrBar.CrossbarPercentWidth = SpinBoxControl142.Value
                Case SpinBoxControl4.Name
                    _boxPlot.Density.PercentWidth = SpinBoxControl4.Value
                Case SpinBox5.Name
                    _boxPlot.HP.PercentWidth = SpinBox5.Value
                Case SpinBox33.Name
                    _boxPlot.PTile.PercentWidth = SpinBox33.Value
                Case SpinBoxSlot1.Name
                    _boxPlot.Box.PercentJitterWidth = SpinBoxSlot1.Value
                Case GetSpinBoxControl1().Name
                    _boxPlot.ErrBar.RawDataPercentJitter = GetSpinBoxControl1().Value
                Case SpinBoxSlot86.Name
                    ' MarginInside holds four entries indexed 0 to 3, each fed by its own spin
                    ' box; Legend.Margin below uses the same four-slot layout.
                    _boxPlot.Legend.MarginInside(0) = SpinBoxSlot86.Value
                Case SpinBoxSlot84.Name
                    _boxPlot.Legend.MarginInside(1) = SpinBoxSlot84.Value
                Case SpinBoxSlot82.Name
                    _boxPlot.Legend.MarginInside(2) = SpinBoxSlot82.Value
                Case SpinBoxSlot80.Name
                    _boxPlot.Legend.MarginInside(3) = SpinBoxSlot80.Value
                Case SpinBoxSlot78.Name
                    _boxPlot.Legend.MarginInsideBetweenColumns = SpinBoxSlot78.Value
                Case SpinBox32.Name
                    _boxPlot.Legend.MarginBetweenRowSections = SpinBox32.Value
                Case SpinBox2.Name
                    _boxPlot.Legend.MarginInsideBetweenSymText = SpinBox2.Value
                Case SpinBoxOne.Name
                    _boxPlot.Legend.Margin(0) = SpinBoxOne.Value
                Case SpinBoxSlot62.Name
                    _boxPlot.Legend.Margin(1) = SpinBoxSlot62.Value
                Case SpinBoxSlot68.Name
                    _boxPlot.Legend.Margin(2) = SpinBoxSlot68.Value
                Case SpinBoxSlot74.Name
                    _boxPlot.Legend.Margin(3) = SpinBoxSlot74.Value
                Case SpinBoxSlot442.Name
                    _boxPlot.Legend.SpacingAfter = SpinBoxSlot442.Value
                Case SpinBoxSlot48.Name
                    _boxPlot.Legend.SpacingBefore = SpinBoxSlot48.Value
                Case DecimalsSpin.Name
                    ' DecimalsSpin and PrecisionSpin drive the legend's vertical and horizontal
                    ' shift.
                    _boxPlot.Legend.ShiftV = DecimalsSpin.Value
                Case PrecisionSpin.Name
                    _boxPlot.Legend.ShiftH = PrecisionSpin.Value
                Case SpinBox12.Name
                    ' Entry 0 of SymbolLabels has its own spin box. The entry for the item
                    ' selected in GetCheckedListBox49 is found through _sLabIndexMap, which turns
                    ' the one-based list position into a SymbolLabels index.
                    _boxPlot.Legend.SymbolLabels(0).SymbolSize = SpinBox12.Value
                Case GetSpinBox42().Name
                    _boxPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox49().SelectedIndex + 1)).SymbolSize = GetSpinBox42().Value
                Case SpinBoxSlot38.Name
                    _boxPlot.Legend.GroupLabels(0).SymbolSize = SpinBoxSlot38.Value
                Case SpinBox022.Name
                    ' GroupOrder maps the one-based list position to a GroupLabels index, so the
                    ' edited group follows the displayed order; for example, if GroupOrder(1) is
                    ' 3, selecting the first row edits GroupLabels(3).
                    Dim i As Integer = _boxPlot.Legend.GroupOrder(GetCheckedListBox09().SelectedIndex + 1)
                    _boxPlot.Legend.GroupLabels(i).SymbolSize = SpinBox022.Value
                Case GetSpinBoxSlot44().Name
                    Dim j As Integer = _boxPlot.Legend.GroupOrder(GetCheckedListBox09().SelectedIndex + 1)
                    _boxPlot.Legend.GroupLabels(j).VerticalSpace = GetSpinBoxSlot44().Value
                Case GetSpinBoxNC64().Name
                    ' _itemIndexMap, _vLabIndexMap and _sLabIndexMap serve TextLabels,
                    ' ValueLabels2 and SymbolLabels. Each is always paired with the same list
                    ' (GetCheckedListBox50, GetCheckedList1, GetCheckedListBox49) in every case
                    ' that uses it.
                    _boxPlot.Legend.TextLabels(_itemIndexMap(GetCheckedListBox50().SelectedIndex + 1)).VerticalSpace = GetSpinBoxNC64().Value
                Case GetSpinBox11().Name
                    _boxPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList1().SelectedIndex + 1)).VerticalSpace = GetSpinBox11().Value
                Case GetSpinBox31().Name
                    _boxPlot.Legend.SymbolLabels(_sLabIndexMap(GetCheckedListBox49().SelectedIndex + 1)).VerticalSpace = GetSpinBox31().Value
                Case SpinBox1.Name
                    _boxPlot.LegendBP.Lab(0).SymbolSize = SpinBox1.Value
                Case SpinBox3.Name
                    ' _boxLabIndexes translates the GetCheckedListBoxControl58 row into a
                    ' LegendBP.Lab index; Lab(0) is written through SpinBox1.
                    _boxPlot.LegendBP.Lab(_boxLabIndexes(GetCheckedListBoxControl58().SelectedIndex + 1)).Width = SpinBox3.Value
                Case SpinBoxNC96.Name
                    ' Index 0 of TextLabels and ValueLabels2 is set by dedicated spin boxes,
                    ' separately from the per-item entries reached through the index maps.
                    _boxPlot.Legend.TextLabels(0).Width = SpinBoxNC96.Value
                Case GetSpinBoxNC72().Name
                    _boxPlot.Legend.TextLabels(_itemIndexMap(GetCheckedListBox50().SelectedIndex + 1)).Width = GetSpinBoxNC72().Value
                Case SpinBoxNC100.Name
                    _boxPlot.Legend.TextLabels(0).Length = SpinBoxNC100.Value
                Case GetSpinBoxNC70().Name
                    _boxPlot.Legend.TextLabels(_itemIndexMap(GetCheckedListBox50().SelectedIndex + 1)).Length = GetSpinBoxNC70().Value
                Case SpinBoxSlot16.Name
                    _boxPlot.Legend.ValueLabels2(0).Width = SpinBoxSlot16.Value
                Case GetSpinBox13().Name
                    _boxPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList1().SelectedIndex + 1)).Width = GetSpinBox13().Value
                Case SpinBoxSlot20.Name
                    _boxPlot.Legend.ValueLabels2(0).Length = SpinBoxSlot20.Value
                Case GetSpinBox122().Name
                    _boxPlot.Legend.ValueLabels2(_vLabIndexMap(GetCheckedList1().SelectedIndex + 1)).Length = GetSpinBox122().Value
                Case SpinBox53.Name
                    ' PlotData.Margin is filled in the order 2, 3, 0, 1 by SpinBox53, SpinBox54,
                    ' SpinBox and SpinBox55.
                    _boxPlot.PlotData.Margin(2) = SpinBox53.Value
                Case SpinBox54.Name
                    _boxPlot.PlotData.Margin(3) = SpinBox54.Value
                Case SpinBox.Name
                    _boxPlot.PlotData.Margin(0) = SpinBox.Value
                Case SpinBox55.Name
                    _boxPlot.PlotData.Margin(1) = SpinBox55.Value
                Case MaxSpin.Name
                    ' MaxSpin and MinSpin drive the background and interior transparency, and
                    ' WhiskerSpin drives the legend transparency.
                    _boxPlot.PlotData.BackgroundTransparency = MaxSpin.Value
                Case MinSpin.Name
                    _boxPlot.PlotData.InteriorTransparency = MinSpin.Value
                Case WhiskerSpin.Name
                    _boxPlot.Legend.Transparency = WhiskerSpin.Value
                Case SpinBoxTwo.Name
                    ' _dataLimitsChanged is set to 1 before the group count changes. Only these
                    ' two cases set it here, marking group or subgroup count edits.
                    _dataLimitsChanged = 1
                    _boxPlot.Ex.NumGroups = SpinBoxTwo.Value
                Case GetSpinBoxNC5().Name
                    _dataLimitsChanged = 1
                    _boxPlot.Ex.NumSubGroups = GetSpinBoxNC5().Value
                Case SpinBoxControl30.Name
                    ' Percentile segments are indexed 1 to 15. After each UpperBoundary write,
                    ' UpdateSegmentLabels runs, so the labels reflect the new boundary before
                    ' RunBackgroundUpdate.
                    _boxPlot.PTile.Seg(1).UpperBoundary = SpinBoxControl30.Value
                    UpdateSegmentLabels()
                Case SpinBoxControl19.Name
                    _boxPlot.PTile.Seg(2).UpperBoundary = SpinBoxControl19.Value
                    UpdateSegmentLabels()
                Case SpinBoxControl12.Name
                    _boxPlot.PTile.Seg(3).UpperBoundary = SpinBoxControl12.Value
                    UpdateSegmentLabels()
                Case SpinBoxControl05.Name
                    _boxPlot.PTile.Seg(4).UpperBoundary = SpinBoxControl05.Value
                    UpdateSegmentLabels()
                Case SpinBox15.Name
                    _boxPlot.PTile.Seg(5).UpperBoundary = SpinBox15.Value
                    UpdateSegmentLabels()
                Case SpinBox13.Name
                    _boxPlot.PTile.Seg(6).UpperBoundary = SpinBox13.Value
                    UpdateSegmentLabels()
                Case SpinBox11.Name
                    _boxPlot.PTile.Seg(7).UpperBoundary = SpinBox11.Value
                    UpdateSegmentLabels()
                Case SpinBox9.Name
                    _boxPlot.PTile.Seg(8).UpperBoundary = SpinBox9.Value
                    UpdateSegmentLabels()
                Case SpinBox7.Name
                    _boxPlot.PTile.Seg(9).UpperBoundary = SpinBox7.Value
                    UpdateSegmentLabels()
                Case SpinBox5.Name
                    _boxPlot.PTile.Seg(10).UpperBoundary = SpinBox5.Value
                    UpdateSegmentLabels()
                Case SpinBox3.Name
                    _boxPlot.PTile.Seg(11).UpperBoundary = SpinBox3.Value
                    UpdateSegmentLabels()
                Case SpinBox1.Name
                    _boxPlot.PTile.Seg(12).UpperBoundary = SpinBox1.Value
                    UpdateSegmentLabels()
                Case SpinBoxSlot8.Name
                    _boxPlot.PTile.Seg(13).UpperBoundary = SpinBoxSlot8.Value
                    UpdateSegmentLabels()
                Case SpinBoxSlot6.Name
                    _boxPlot.PTile.Seg(14).UpperBoundary = SpinBoxSlot6.Value
                    UpdateSegmentLabels()
                Case SpinBoxSlot4.Name
                    _boxPlot.PTile.Seg(15).UpperBoundary = SpinBoxSlot4.Value
                    UpdateSegmentLabels()
                Case SpinBoxControl32.Name
                    ' Segment widths come from spin boxes separate from the boundary ones, and
                    ' these width cases do not call UpdateSegmentLabels.
                    _boxPlot.PTile.Seg(1).PercentWidth = SpinBoxControl32.Value
                Case SpinBoxControl21.Name
                    _boxPlot.PTile.Seg(2).PercentWidth = SpinBoxControl21.Value
                Case SpinBoxControl14.Name
                    _boxPlot.PTile.Seg(3).PercentWidth = SpinBoxControl14.Value
                Case SpinBoxControl07.Name
                    _boxPlot.PTile.Seg(4).PercentWidth = SpinBoxControl07.Value
                Case SpinBox16.Name
                    _boxPlot.PTile.Seg(5).PercentWidth = SpinBox16.Value
                Case SpinBox14.Name
                    _boxPlot.PTile.Seg(6).PercentWidth = SpinBox14.Value
                Case SpinBox12.Name
                    _boxPlot.PTile.Seg(7).PercentWidth = SpinBox12.Value
                Case SpinBox10.Name
                    _boxPlot.PTile.Seg(8).PercentWidth = SpinBox10.Value
                Case SpinBox8.Name
                    _boxPlot.PTile.Seg(9).PercentWidth = SpinBox8.Value
                Case SpinBox6.Name
                    _boxPlot.PTile.Seg(10).PercentWidth = SpinBox6.Value
                Case SpinBox4.Name
                    _boxPlot.PTile.Seg(11).PercentWidth = SpinBox4.Value
                Case SpinBox2.Name
                    _boxPlot.PTile.Seg(12).PercentWidth = SpinBox2.Value
                Case SpinBoxSlot9.Name
                    _boxPlot.PTile.Seg(13).PercentWidth = SpinBoxSlot9.Value
                Case SpinBoxSlot7.Name
                    _boxPlot.PTile.Seg(14).PercentWidth = SpinBoxSlot7.Value
                Case SpinBoxSlot5.Name
                    _boxPlot.PTile.Seg(15).PercentWidth = SpinBoxSlot5.Value

                Case GetSpinBox9().Name
                    ' MaxUniques and BinCountIn are written directly, with no flag set and no
                    ' label refresh.
                    _boxPlot.HP.MaxUniques = GetSpinBox9().Value
                Case GetSpinBox7().Name
                    _boxPlot.HP.BinCountIn = GetSpinBox7().Value
            End Select

            ' Runs after every change while _isReady is True, including when the sender's Name
            ' matched no Case and nothing was written.
            RunBackgroundUpdate()
        End If
    End Sub
End Class
End Namespace
