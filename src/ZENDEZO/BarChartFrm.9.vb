Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits System.Windows.Forms.Form
    Private Sub SpinBoxValueChanged(sender As Object, e As EventArgs)
        ' Controls raise ValueChanged while the form fills them in, so changes are applied only
        ' once loading has finished. Otherwise each initial value would be written back into Chart
        ' and trigger a redraw.
        If _isLoaded Then
            ' The cast throws InvalidCastException if this handler is attached to anything other
            ' than a SpinBoxNC.
            Dim Object_Name As String = CType(sender, RenlevoControls.SpinBoxNC).Name
            ' The sender is matched by Name, and the first matching Case wins, so control names
            ' must be unique.
            Select Case Object_Name
                Case GetFirstSpinBox().Name
                    ' Convert.ToInt32 on a Decimal rounds half to even, so 2.5 becomes 2 and 3.5
                    ' becomes 4.
                    Chart.GapGroup = Convert.ToInt32(GetFirstSpinBox().Value)
                Case GetSecondSpinBox().Name
                    Chart.GapSubgroup = Convert.ToInt32(GetSecondSpinBox().Value)
                Case GetSpinBox12().Name
                    ' Comments is addressed from the list position plus one. The first entry (0)
                    ' maps to Comments(1), and no selection (-1) maps to Comments(0). Rotation,
                    ' ShiftV and ShiftH are stored per LayType, so the current LayType picks which
                    ' slot is written.
                    Dim T1 As Integer = Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).LayType
                    Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).Rotation(T1) = Convert.ToInt32(GetSpinBox12().Value)
                Case GetSpinBox22().Name
                    Dim T1 As Integer = Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).LayType
                    Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).ShiftV(T1) = Convert.ToInt32(GetSpinBox22().Value)
                Case GetSpinBox3().Name
                    Dim T1 As Integer = Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).LayType
                    Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).ShiftH(T1) = Convert.ToInt32(GetSpinBox3().Value)
                Case GetSpinBox5().Name
                    Chart.PlotData.DataWidth = Convert.ToInt32(GetSpinBox5().Value)
                Case GetSpinBox6().Name
                    Chart.PlotData.DataHeight = Convert.ToInt32(GetSpinBox6().Value)
                Case GetSpinBox018().Name
                    ' Margin arrays are written by index 0 to 3. The control numbers do not follow
                    ' that order.
                    Chart.Legend.MarginInside(0) = Convert.ToInt32(GetSpinBox018().Value)
                Case GetSpinBox016().Name
                    Chart.Legend.MarginInside(1) = Convert.ToInt32(GetSpinBox016().Value)
                Case GetSpinBox014().Name
                    Chart.Legend.MarginInside(2) = Convert.ToInt32(GetSpinBox014().Value)
                Case GetSpinBox012().Name
                    Chart.Legend.MarginInside(3) = Convert.ToInt32(GetSpinBox012().Value)
                Case GetSpinBox010().Name
                    Chart.Legend.MarginInsideBetweenColumns = Convert.ToInt32(GetSpinBox010().Value)
                Case GetSpinBox088().Name
                    Chart.Legend.MarginBetweenRowSections = Convert.ToInt32(GetSpinBox088().Value)
                Case GetSpinBox056().Name
                    Chart.Legend.MarginInsideBetweenSymText = Convert.ToInt32(GetSpinBox056().Value)
                Case GetSpinBox1().Name
                    Chart.Legend.Margin(0) = Convert.ToInt32(GetSpinBox1().Value)
                Case GetSpinBox52().Name
                    Chart.Legend.Margin(1) = Convert.ToInt32(GetSpinBox52().Value)
                Case GetSpinBox55().Name
                    Chart.Legend.Margin(2) = Convert.ToInt32(GetSpinBox55().Value)
                Case GetSpinBox006().Name
                    Chart.Legend.Margin(3) = Convert.ToInt32(GetSpinBox006().Value)
                Case GetSpinBox43().Name
                    Chart.Legend.SpacingAfter = Convert.ToInt32(GetSpinBox43().Value)
                Case GetSpinBox45().Name
                    Chart.Legend.SpacingBefore = Convert.ToInt32(GetSpinBox45().Value)
                Case GetSpinBox4().Name
                    Chart.Legend.ShiftV = Convert.ToInt32(GetSpinBox4().Value)
                Case GetSpinBox32().Name
                    Chart.Legend.ShiftH = Convert.ToInt32(GetSpinBox32().Value)
                Case GetSpinBox052().Name
                    Chart.Legend.SymbolLabels(0).SymbolSize = Convert.ToInt32(GetSpinBox052().Value)
                Case GetSpinBoxControl14().Name
                    ' A list position plus one goes through _indexMapC to an SLab index. SLab(0)
                    ' is set only by its own control.
                    Chart.Legend.SymbolLabels(_indexMapC(GetCheckedListControl28().SelectedIndex + 1)).SymbolSize = Convert.ToInt32(GetSpinBoxControl14().Value)
                Case GetSpinBox04().Name
                    Chart.Legend.GroupLabels(0).SymbolSize = Convert.ToInt32(GetSpinBox04().Value)
                Case GetSpinBox33().Name
                    ' GroupOrder turns the displayed position into a GLab index. For example, a
                    ' selected index of 2 reads GroupOrder(3).
                    Dim T1 As Integer = Chart.Legend.GroupOrder(GetCheckedListBox094().SelectedIndex + 1)
                    Chart.Legend.GroupLabels(T1).SymbolSize = Convert.ToInt32(GetSpinBox33().Value)
                Case GetSpinBox084().Name
                    Dim T1 As Integer = Chart.Legend.GroupOrder(GetCheckedListBox094().SelectedIndex + 1)
                    Chart.Legend.GroupLabels(T1).VerticalSpace = Convert.ToInt32(GetSpinBox084().Value)
                Case GetSpinBoxNC1().Name
                    ' VLab entries are reached through _vLabIndexes in the same way. VLab(0) has
                    ' separate controls.
                    Chart.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox092().SelectedIndex + 1)).VerticalSpace = Convert.ToInt32(GetSpinBoxNC1().Value)
                Case GetSpinBoxNC4().Name
                    Chart.Legend.SymbolLabels(_indexMapC(GetCheckedListControl28().SelectedIndex + 1)).VerticalSpace = Convert.ToInt32(GetSpinBoxNC4().Value)
                Case GetSpinBox29().Name
                    Chart.Legend.ValueLabels2(0).Width = Convert.ToInt32(GetSpinBox29().Value)
                Case GetSpinBoxNC3().Name
                    Chart.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox092().SelectedIndex + 1)).Width = Convert.ToInt32(GetSpinBoxNC3().Value)
                Case GetSpinBox31().Name
                    Chart.Legend.ValueLabels2(0).Length = Convert.ToInt32(GetSpinBox31().Value)
                Case GetSpinBoxNC2().Name
                    Chart.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox092().SelectedIndex + 1)).Length = Convert.ToInt32(GetSpinBoxNC2().Value)
                Case GetSpinSlot1().Name
                    Chart.PlotData.Margin(2) = Convert.ToInt32(GetSpinSlot1().Value)
                Case GetSpinSlot2().Name
                    Chart.PlotData.Margin(3) = Convert.ToInt32(GetSpinSlot2().Value)
                Case GetSpinSlot4().Name
                    Chart.PlotData.Margin(0) = Convert.ToInt32(GetSpinSlot4().Value)
                Case GetSpinSlot3().Name
                    Chart.PlotData.Margin(1) = Convert.ToInt32(GetSpinSlot3().Value)
                Case GetSpinBox062().Name
                    Chart.PlotData.BackgroundTransparency = Convert.ToInt32(GetSpinBox062().Value)
                Case GetSpinBox13().Name
                    Chart.PlotData.InteriorTransparency = Convert.ToInt32(GetSpinBox13().Value)
                Case GetSpinBox23().Name
                    Chart.Legend.Transparency = Convert.ToInt32(GetSpinBox23().Value)
                Case GetSpinBox2().Name
                    ' Changing either the group count or the subgroup count sets _columnIndexA to
                    ' 1.
                    _columnIndexA = 1
                    Chart.AxisLimits.NumGroups = Convert.ToInt32(GetSpinBox2().Value)
                Case GetThirdSpinBox().Name
                    _columnIndexA = 1
                    Chart.AxisLimits.NumSubGroups = Convert.ToInt32(GetThirdSpinBox().Value)
            End Select
            ' One redraw follows every accepted change, even when no Case matched.
            StartRedraw()
        End If
    End Sub
End Class
End Namespace
