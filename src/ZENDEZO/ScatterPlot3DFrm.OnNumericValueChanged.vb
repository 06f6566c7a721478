' Copies a spin box's new value into the matching setting of the Plot object and then redraws the
' chart. The sender's Name chooses one branch of a Select Case. That branch converts the value
' with CInt or CDbl and writes it to a smoothing, confidence, legend, margin, wall, fill strip or
' 3D layout property. Some branches take the selected row of a checked list box and map it through
' an index array to choose which legend entry to change. A few also set _flag8 or _extentDirty
' next to the value, and nothing runs until _isInitialized is set.
Namespace ZENDEZO
    Partial Public NotInheritable Class ScatterPlot3DFrm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Value-changed handler for the form's SpinBoxNC controls; one method serves all of them,
        ''' and the sender tells which control moved.
        ''' </summary>
        Private Sub OnNumericValueChanged(sender As System.Object, e As System.EventArgs)

            ' Returns before reading any control while _isInitialized is False, so value changes
            ' raised before then alter neither Plot nor the chart.
            If Not _isInitialized Then
                Exit Sub
            End If

            Dim myControlName As String

            ' CType throws InvalidCastException if the sender is not a SpinBoxNC, so only those
            ' controls can be routed through this handler.
            myControlName = CType(sender, RenlevoControls.SpinBoxNC).Name
            ' Select Case runs only the first Case whose control name equals the sender's name; a
            ' name matching no Case goes straight to the redraw at the end.
            Select Case myControlName
                Case SpinBox2.Name
                    ' Stores one less than the displayed value, so a spin value of 3 sets Option1
                    ' to 2; CInt rounds any fraction to the nearest whole number, halves to even
                    ' (2.5 gives 2).
                    Plot.Spline.Option1 = CInt(SpinBox2.Value - 1)
                Case SpinBox1.Name
                    ' Same minus-one shift as the Spline option above: a spin value of 1 stores 0.
                    Plot.Loess.Option2 = CInt(SpinBox1.Value - 1)
                Case SpinBox05.Name
                    ' The other Loess settings take the spin value unchanged, with no shift.
                    Plot.Loess.Option1 = CInt(SpinBox05.Value)
                Case SpinBox04.Name
                    Plot.Loess.Option3 = CInt(SpinBox04.Value)
                Case SpinBox06.Name
                    Plot.Loess.NumCalcs = CInt(SpinBox06.Value)
                Case SpinBox32.Name
                    Plot.Line45FillTransparency = CInt(SpinBox32.Value)
                Case SpinBox022.Name
                    Plot.Poly.Option1 = CInt(SpinBox022.Value)
                Case SpinBox032.Name
                    Plot.MedSmooth.Option1 = CInt(SpinBox032.Value)
                ' One spin box drives NumCalcs for eight plot components, so they always share one
                ' count; GetSpinBox01() is called again for each assignment.
                Case GetSpinBox01().Name
                    Plot.RegLine.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.CLInd.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.CLMean.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.ConBand.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.ProbEllipse.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.Poly.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.Spline.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.MedSmooth.NumCalcs = CInt(GetSpinBox01().Value)
                Case SpinBoxRegressionAlpha.Name
                    ' Alpha branches convert with CDbl, so fractional values are kept, unlike the
                    ' CInt branches, which round to whole numbers.
                    Plot.CLInd.Alpha = CDbl(SpinBoxRegressionAlpha.Value)
                Case SpinBoxConfidenceBandAlpha.Name
                    Plot.ConBand.Alpha = CDbl(SpinBoxConfidenceBandAlpha.Value)
                Case SpinBoxMeanAlpha.Name
                    Plot.CLMean.Alpha = CDbl(SpinBoxMeanAlpha.Value)
                Case SpinBoxEllipseAlpha.Name
                    Plot.ProbEllipse.Alpha = CDbl(SpinBoxEllipseAlpha.Value)
                Case SpinBox1.Name
                    With Plot.Labs.Comments(GetCheckedListBoxNc7().SelectedIndex + 1)
                        .Rotation(.LayType) = CInt(SpinBox1.Value)
                    End With
                Case SpinBox2.Name
                    With Plot.Labs.Comments(GetCheckedListBoxNc7().SelectedIndex + 1)
                        .ShiftV(.LayType) = CInt(SpinBox2.Value)
                    End With
                Case SpinBox3.Name
                    With Plot.Labs.Comments(GetCheckedListBoxNc7().SelectedIndex + 1)
                        .ShiftH(.LayType) = CInt(SpinBox3.Value)
                    End With
                Case SpinBox10.Name
                    ' _flag8 is raised after a width or height change, so later code that reads it
                    ' can see the data area size was changed here.
                    Plot.PlotData.DataWidth = CInt(SpinBox10.Value)
                    _flag8 = True
                Case SpinBox09.Name
                    Plot.PlotData.DataHeight = CInt(SpinBox09.Value)
                    _flag8 = True
                Case SpinBox042.Name
                    ' Each control writes one fixed Margin index, and the indices follow the
                    ' controls rather than the order of the branches (0, 1, 3, 2 here).
                    Plot.Legend.MarginInside(0) = CInt(SpinBox042.Value)
                Case SpinBox023.Name
                    Plot.Legend.MarginInside(1) = CInt(SpinBox023.Value)
                Case SpinBox033.Name
                    Plot.Legend.MarginInside(3) = CInt(SpinBox033.Value)
                Case SpinBox013.Name
                    Plot.Legend.MarginInside(2) = CInt(SpinBox013.Value)
                Case SpinBox052.Name
                    Plot.Legend.MarginInsideBetweenColumns = CInt(SpinBox052.Value)
                Case SpinBox062.Name
                    Plot.Legend.MarginInsideBetweenSymText = CInt(SpinBox062.Value)
                Case SpinBox62.Name
                    Plot.Legend.Margin(0) = CInt(SpinBox62.Value)
                Case SpinBox5.Name
                    Plot.Legend.Margin(1) = CInt(SpinBox5.Value)
                Case SpinBox42.Name
                    Plot.Legend.Margin(3) = CInt(SpinBox42.Value)
                Case SpinBox72.Name
                    Plot.Legend.Margin(2) = CInt(SpinBox72.Value)
                Case SpinBoxNc1.Name
                    ' Entry 0 of each legend label array is set directly by its own spin box,
                    ' while the mapped branches below reach the other entries.
                    Plot.Legend.SymbolLabels(0).SymbolSize = CInt(SpinBoxNc1.Value)
                Case GetSpinBox03().Name
                    ' The selected row plus one is looked up in _intArray2 to get the SymbolLabels
                    ' index, so row 0 reads _intArray2(1); the GetSpinBoxNc4 branch uses the same
                    ' lookup for VerticalSpace.
                    Plot.Legend.SymbolLabels(_intArray2(GetCheckedListBoxNc2().SelectedIndex + 1)).SymbolSize = CInt(GetSpinBox03().Value)
                Case SpinBox4.Name
                    Plot.Legend.GroupLabels(0).SymbolSize = CInt(SpinBox4.Value)
                Case GetSpinBoxNc2().Name
                    ' TextLabels entries are found through ItemIndexMap keyed by the selected row
                    ' of GetCheckedListBoxNc1() plus one, the same lookup the Width and Length
                    ' branches use.
                    Plot.Legend.TextLabels(ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)).VerticalSpace = CInt(GetSpinBoxNc2().Value)
                Case GetSpinBoxNc3().Name
                    ' ValueLabels2 entries are found through _vertLabIndex keyed by the selected
                    ' row of GetCheckedListBoxNc3() plus one.
                    Plot.Legend.ValueLabels2(_vertLabIndex(GetCheckedListBoxNc3().SelectedIndex + 1)).VerticalSpace = CInt(GetSpinBoxNc3().Value)
                Case GetSpinBoxNc4().Name
                    Plot.Legend.SymbolLabels(_intArray2(GetCheckedListBoxNc2().SelectedIndex + 1)).VerticalSpace = CInt(GetSpinBoxNc4().Value)
                Case SpinD.Name
                    Plot.Legend.TextLabels(0).Width = CInt(SpinD.Value)
                Case GetSpinA().Name
                    Plot.Legend.TextLabels(ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)).Width = CInt(GetSpinA().Value)
                Case SpinC.Name
                    Plot.Legend.TextLabels(0).Length = CInt(SpinC.Value)
                Case GetSpinB().Name
                    Plot.Legend.TextLabels(ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)).Length = CInt(GetSpinB().Value)
                Case SpinBox012.Name
                    Plot.Legend.ValueLabels2(0).Width = CInt(SpinBox012.Value)
                Case GetSpinF().Name
                    Plot.Legend.ValueLabels2(_vertLabIndex(GetCheckedListBoxNc3().SelectedIndex + 1)).Width = CInt(GetSpinF().Value)
                Case SpinBox02.Name
                    Plot.Legend.ValueLabels2(0).Length = CInt(SpinBox02.Value)
                Case GetSpinE().Name
                    Plot.Legend.ValueLabels2(_vertLabIndex(GetCheckedListBoxNc3().SelectedIndex + 1)).Length = CInt(GetSpinE().Value)
                Case SpinBox14.Name
                    Plot.PlotData.Margin(3) = CInt(SpinBox14.Value)
                Case SpinBox13.Name
                    Plot.PlotData.Margin(2) = CInt(SpinBox13.Value)
                Case SpinBox122.Name
                    Plot.PlotData.Margin(0) = CInt(SpinBox122.Value)
                Case SpinBox11.Name
                    Plot.PlotData.Margin(1) = CInt(SpinBox11.Value)
                Case SpinBox08.Name
                    Plot.PlotData.BackgroundTransparency = CInt(SpinBox08.Value)
                Case SpinBox07.Name
                    Plot.PlotData.InteriorTransparency = CInt(SpinBox07.Value)
                Case SpinBoxNc.Name
                    Plot.Legend.Transparency = CInt(SpinBoxNc.Value)
                Case SpinBox.Name
                    ' _extentDirty is set to 1 before the group count or points-per-group limit
                    ' changes, so later code can see that these limits moved.
                    _extentDirty = 1
                    Plot.Limits.NumGroups = CInt(SpinBox.Value)
                Case SpinBoxFirst.Name
                    _extentDirty = 1
                    Plot.Limits.NumPointsPerGroup = CInt(SpinBoxFirst.Value)
                Case SpinBoxNC60.Name
                    ' Each of the six Wall entries, 0 to 5, has its own Transparency control, kept
                    ' apart from the FillFormat transparency set further down.
                    Plot.Wall(0).Transparency = CInt(SpinBoxNC60.Value)
                Case SpinBoxNC58.Name
                    Plot.Wall(1).Transparency = CInt(SpinBoxNC58.Value)
                Case SpinBoxNC56.Name
                    Plot.Wall(2).Transparency = CInt(SpinBoxNC56.Value)
                Case SpinBoxNC54.Name
                    Plot.Wall(3).Transparency = CInt(SpinBoxNC54.Value)
                Case SpinBoxNC62.Name
                    Plot.Wall(4).Transparency = CInt(SpinBoxNC62.Value)
                Case SpinBoxNC52.Name
                    Plot.Wall(5).Transparency = CInt(SpinBoxNC52.Value)
                Case SpinBoxNc102.Name
                    ' Wall FillFormat transparency is a separate value from the wall's own
                    ' Transparency, and each wall has its own control for it.
                    Plot.Wall(0).FillFormat.Transparency = CInt(SpinBoxNc102.Value)
                Case SpinBoxNc86.Name
                    Plot.Wall(1).FillFormat.Transparency = CInt(SpinBoxNc86.Value)
                Case SpinBoxNc62Fill.Name
                    Plot.Wall(2).FillFormat.Transparency = CInt(SpinBoxNc62Fill.Value)
                Case SpinBoxNc46.Name
                    Plot.Wall(3).FillFormat.Transparency = CInt(SpinBoxNc46.Value)
                Case SpinBoxNC18.Name
                    Plot.Wall(4).FillFormat.Transparency = CInt(SpinBoxNC18.Value)
                Case SpinBoxNC34.Name
                    Plot.Wall(5).FillFormat.Transparency = CInt(SpinBoxNC34.Value)
                Case SpinBoxNC88.Name
                    ' The three FillStrip entries, 0 to 2, each have their own fill transparency
                    ' control.
                    Plot.FillStrip(0).FillFormat.Transparency = CInt(SpinBoxNC88.Value)
                Case SpinBoxNC104.Name
                    Plot.FillStrip(1).FillFormat.Transparency = CInt(SpinBoxNC104.Value)
                Case SpinBoxNC96.Name
                    Plot.FillStrip(2).FillFormat.Transparency = CInt(SpinBoxNC96.Value)
                Case GetSpinBox4().Name
                    ' Layout3D settings are converted with CDbl, so fractional spin values are
                    ' kept.
                    Plot.Layout3D.Minimum = CDbl(GetSpinBox4().Value)
                Case GetSpinBox12().Name
                    Plot.Layout3D.Maximum = CDbl(GetSpinBox12().Value)
                Case GetSpinBox22().Name
                    Plot.Layout3D.Mean = CDbl(GetSpinBox22().Value)
                Case GetSpinBox3().Name
                    Plot.Layout3D.Height = CDbl(GetSpinBox3().Value)
                Case GetSpinBox52().Name
                    Plot.Layout3D.Median = CDbl(GetSpinBox52().Value)
                Case GetSpinBox8().Name
                    Plot.Layout3D.Scale = CDbl(GetSpinBox8().Value)
                Case GetSpinBox6().Name
                    Plot.Layout3D.Gap = CDbl(GetSpinBox6().Value)
                Case GetSpinBox7().Name
                    Plot.Layout3D.Depth = CDbl(GetSpinBox7().Value)
            End Select

            ' Redraws with False after every branch, including a sender whose name matched no
            ' Case.
            RedrawChart(False)

        End Sub


    End Class

End Namespace
