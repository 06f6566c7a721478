' Pushes edits from the form's spin boxes into the matching properties of the Chart object, then
' asks for a redraw. A single handler serves every spin box. It finds the sender by its Name and
' runs one Select Case branch that converts the value with Convert.ToInt32. Some branches write to
' the entry that is picked in a companion list box, translated through an index map. Nothing
' happens until _isLoaded is True, so setting control values before then changes neither the chart
' nor the display.
Namespace ZENDEZO
Partial Public NotInheritable Class BarChartFrm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Because it is shared, this handler must stay attached only to SpinBoxNC controls, since the
    ''' sender is cast without a type check.
    ''' </summary>
    Private Sub SpinBoxValueChanged(sender As Object, e As EventArgs)
        ' While _isLoaded is False, the whole body is skipped, including StartRedraw.
        If _isLoaded Then
            ' If the sender is not a RenlevoControls.SpinBoxNC, CType throws InvalidCastException.
            Dim Object_Name As String = CType(sender, RenlevoControls.SpinBoxNC).Name
            ' Branches match on control Name, and the first matching Case wins. Two spin boxes
            ' with the same Name would both update only the first branch's property. A Name with
            ' no Case changes nothing but still reaches StartRedraw.
            Select Case Object_Name
                Case FirstSpinBox.Name
                    Chart.GapGroup = Convert.ToInt32(FirstSpinBox.Value)
                Case GetSecondSpinBox().Name
                    Chart.GapSubgroup = Convert.ToInt32(GetSecondSpinBox().Value)
                Case GetSpinBox12().Name
                    ' List positions are zero-based while Comments is addressed one higher.
                    ' Picking the third item (SelectedIndex 2) writes Comments(3). With nothing
                    ' selected (SelectedIndex -1), the write goes to Comments(0). LayType picks
                    ' which slot of the Rotation, ShiftV or ShiftH array receives the value, so
                    ' each layout type keeps its own setting.
                    Dim T1 As Integer = Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).LayType
                    Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).Rotation(T1) = Convert.ToInt32(GetSpinBox12().Value)
                Case GetSpinBox22().Name
                    Dim T1 As Integer = Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).LayType
                    Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).ShiftV(T1) = Convert.ToInt32(GetSpinBox22().Value)
                Case GetSpinBox3().Name
                    Dim T1 As Integer = Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).LayType
                    Chart.Labs.Comments(GetCheckedListBox102().SelectedIndex + 1).ShiftH(T1) = Convert.ToInt32(GetSpinBox3().Value)
                Case SpinBox5.Name
                    Chart.PlotData.DataWidth = Convert.ToInt32(SpinBox5.Value)
                Case SpinBox6.Name
                    Chart.PlotData.DataHeight = Convert.ToInt32(SpinBox6.Value)
                Case SpinBox018.Name
                    Chart.Legend.MarginInside(0) = Convert.ToInt32(SpinBox018.Value)
                Case SpinBox016.Name
                    Chart.Legend.MarginInside(1) = Convert.ToInt32(SpinBox016.Value)
                Case SpinBox014.Name
                    Chart.Legend.MarginInside(2) = Convert.ToInt32(SpinBox014.Value)
                Case SpinBox012.Name
                    Chart.Legend.MarginInside(3) = Convert.ToInt32(SpinBox012.Value)
                Case SpinBox010.Name
                    Chart.Legend.MarginInsideBetweenColumns = Convert.ToInt32(SpinBox010.Value)
                Case SpinBox088.Name
                    Chart.Legend.MarginBetweenRowSections = Convert.ToInt32(SpinBox088.Value)
                Case SpinBox056.Name
                    Chart.Legend.MarginInsideBetweenSymText = Convert.ToInt32(SpinBox056.Value)
                Case SpinBox1.Name
                    Chart.Legend.Margin(0) = Convert.ToInt32(SpinBox1.Value)
                Case SpinBox52.Name
                    Chart.Legend.Margin(1) = Convert.ToInt32(SpinBox52.Value)
                Case SpinBox55.Name
                    Chart.Legend.Margin(2) = Convert.ToInt32(SpinBox55.Value)
                Case SpinBox006.Name
                    Chart.Legend.Margin(3) = Convert.ToInt32(SpinBox006.Value)
                Case SpinBox43.Name
                    Chart.Legend.SpacingAfter = Convert.ToInt32(SpinBox43.Value)
                Case SpinBox45.Name
                    Chart.Legend.SpacingBefore = Convert.ToInt32(SpinBox45.Value)
                Case SpinBox4.Name
                    Chart.Legend.ShiftV = Convert.ToInt32(SpinBox4.Value)
                Case SpinBox32.Name
                    Chart.Legend.ShiftH = Convert.ToInt32(SpinBox32.Value)
                Case SpinBox052.Name
                    ' SpinBox052 writes the fixed entry 0, while GetSpinBoxControl14 below writes
                    ' the entry chosen through _indexMapC.
                    Chart.Legend.SymbolLabels(0).SymbolSize = Convert.ToInt32(SpinBox052.Value)
                Case GetSpinBoxControl14().Name
                    Chart.Legend.SymbolLabels(_indexMapC(GetCheckedListControl28().SelectedIndex + 1)).SymbolSize = Convert.ToInt32(GetSpinBoxControl14().Value)
                Case SpinBox04.Name
                    Chart.Legend.GroupLabels(0).SymbolSize = Convert.ToInt32(SpinBox04.Value)
                Case GetSpinBox33().Name
                    ' GroupOrder turns the one-based list position into the GroupLabels index, so
                    ' the edit follows the displayed order of groups rather than their storage
                    ' order.
                    Dim T1 As Integer = Chart.Legend.GroupOrder(GetCheckedListBox094().SelectedIndex + 1)
                    Chart.Legend.GroupLabels(T1).SymbolSize = Convert.ToInt32(GetSpinBox33().Value)
                Case GetSpinBox084().Name
                    Dim T1 As Integer = Chart.Legend.GroupOrder(GetCheckedListBox094().SelectedIndex + 1)
                    Chart.Legend.GroupLabels(T1).VerticalSpace = Convert.ToInt32(GetSpinBox084().Value)
                Case GetSpinBoxNC1().Name
                    ' _vLabIndexes does the same translation for ValueLabels2 that _indexMapC does
                    ' for SymbolLabels. Entry 0 is set separately by SpinBox29 and SpinBox31.
                    Chart.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox092().SelectedIndex + 1)).VerticalSpace = Convert.ToInt32(GetSpinBoxNC1().Value)
                Case GetSpinBoxNC4().Name
                    Chart.Legend.SymbolLabels(_indexMapC(GetCheckedListControl28().SelectedIndex + 1)).VerticalSpace = Convert.ToInt32(GetSpinBoxNC4().Value)
                Case SpinBox29.Name
                    Chart.Legend.ValueLabels2(0).Width = Convert.ToInt32(SpinBox29.Value)
                Case GetSpinBoxNC3().Name
                    Chart.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox092().SelectedIndex + 1)).Width = Convert.ToInt32(GetSpinBoxNC3().Value)
                Case SpinBox31.Name
                    Chart.Legend.ValueLabels2(0).Length = Convert.ToInt32(SpinBox31.Value)
                Case GetSpinBoxNC2().Name
                    Chart.Legend.ValueLabels2(_vLabIndexes(GetCheckedListBox092().SelectedIndex + 1)).Length = Convert.ToInt32(GetSpinBoxNC2().Value)
                Case SpinSlot1.Name
                    ' PlotData.Margin slots do not follow control numbering: SpinSlot4 sets slot
                    ' 0, SpinSlot3 sets slot 1, SpinSlot1 sets slot 2 and SpinSlot2 sets slot 3.
                    Chart.PlotData.Margin(2) = Convert.ToInt32(SpinSlot1.Value)
                Case SpinSlot2.Name
                    Chart.PlotData.Margin(3) = Convert.ToInt32(SpinSlot2.Value)
                Case SpinSlot4.Name
                    Chart.PlotData.Margin(0) = Convert.ToInt32(SpinSlot4.Value)
                Case SpinSlot3.Name
                    Chart.PlotData.Margin(1) = Convert.ToInt32(SpinSlot3.Value)
                Case SpinBox062.Name
                    Chart.PlotData.BackgroundTransparency = Convert.ToInt32(SpinBox062.Value)
                Case SpinBox13.Name
                    Chart.PlotData.InteriorTransparency = Convert.ToInt32(SpinBox13.Value)
                Case SpinBox23.Name
                    Chart.Legend.Transparency = Convert.ToInt32(SpinBox23.Value)
                Case SpinBox2.Name
                    ' _columnIndexA is set back to 1 whenever the group or subgroup count changes,
                    ' before the new count is stored.
                    _columnIndexA = 1
                    Chart.AxisLimits.NumGroups = Convert.ToInt32(SpinBox2.Value)
                Case GetThirdSpinBox().Name
                    _columnIndexA = 1
                    Chart.AxisLimits.NumSubGroups = Convert.ToInt32(GetThirdSpinBox().Value)
            End Select
            ' This runs after every branch, and after no branch at all, so any spin box change
            ' made once the form is loaded triggers a redraw.
            StartRedraw()
        End If
    End Sub
End Class
End Namespace
