Namespace ZENDEZO
    Partial Public NotInheritable Class ScatterPlot3DFrm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Shared ValueChanged handler for every spin box on the form. The sender's Name picks
        ''' which plot option to store. The sender must be a SpinBoxNC, or CType throws. Select Case
        ''' runs only the first branch whose Name matches, so spin box names must be unique here. A
        ''' name that matches no branch still causes a redraw.
        ''' </summary>
        Private Sub OnNumericValueChanged(sender As System.Object, e As System.EventArgs)

            ' While _isInitialized is False, value changes are neither stored nor redrawn. This
            ' covers values set on the spin boxes while the form is being filled.
            If Not _isInitialized Then
                Exit Sub
            End If

            Dim myControlName As String

            myControlName = CType(sender, RenlevoControls.SpinBoxNC).Name
            Select Case myControlName
                Case GetSpinBox2().Name
                    ' The stored value is one less than the shown value, so showing 3 stores 2.
                    Plot.Spline.Option1 = CInt(GetSpinBox2().Value - 1)
                Case GetSpinBox1().Name
                    Plot.Loess.Option2 = CInt(GetSpinBox1().Value - 1)
                Case GetSpinBox05().Name
                    ' CInt rounds a Decimal half to even, so 2.5 stores 2 and 3.5 stores 4. A
                    ' value outside the Integer range throws OverflowException.
                    Plot.Loess.Option1 = CInt(GetSpinBox05().Value)
                Case GetSpinBox04().Name
                    Plot.Loess.Option3 = CInt(GetSpinBox04().Value)
                Case GetSpinBox06().Name
                    Plot.Loess.NumCalcs = CInt(GetSpinBox06().Value)
                Case GetSpinBox32().Name
                    Plot.Line45FillTransparency = CInt(GetSpinBox32().Value)
                Case GetSpinBox022().Name
                    Plot.Poly.Option1 = CInt(GetSpinBox022().Value)
                Case GetSpinBox032().Name
                    Plot.MedSmooth.Option1 = CInt(GetSpinBox032().Value)
                Case GetSpinBox01().Name
                    ' One spin box keeps NumCalcs equal across all eight fitted elements. A new
                    ' fitted element needs its own line here to stay in step.
                    Plot.RegLine.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.CLInd.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.CLMean.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.ConBand.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.ProbEllipse.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.Poly.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.Spline.NumCalcs = CInt(GetSpinBox01().Value)
                    Plot.MedSmooth.NumCalcs = CInt(GetSpinBox01().Value)
                Case GetSpinBoxRegressionAlpha().Name
                    ' Alpha uses CDbl rather than CInt, so fractions survive. With CInt, 0.05
                    ' would become 0.
                    Plot.CLInd.Alpha = CDbl(GetSpinBoxRegressionAlpha().Value)
                Case GetSpinBoxConfidenceBandAlpha().Name
                    Plot.ConBand.Alpha = CDbl(GetSpinBoxConfidenceBandAlpha().Value)
                Case GetSpinBoxMeanAlpha().Name
                    Plot.CLMean.Alpha = CDbl(GetSpinBoxMeanAlpha().Value)
                Case GetSpinBoxEllipseAlpha().Name
                    Plot.ProbEllipse.Alpha = CDbl(GetSpinBoxEllipseAlpha().Value)
                Case get_SpinBox1().Name
                    ' Comments is indexed from SelectedIndex + 1. With nothing selected,
                    ' SelectedIndex is -1, so entry 0 is written. Rotation, ShiftV and ShiftH are
                    ' stored per the comment's own LayType, so each layout type keeps its own
                    ' value.
                    With Plot.Labs.Comments(GetCheckedListBoxNc7().SelectedIndex + 1)
                        .Rotation(.LayType) = CInt(get_SpinBox1().Value)
                    End With
                Case get_SpinBox2().Name
                    With Plot.Labs.Comments(GetCheckedListBoxNc7().SelectedIndex + 1)
                        .ShiftV(.LayType) = CInt(get_SpinBox2().Value)
                    End With
                Case get_SpinBox3().Name
                    With Plot.Labs.Comments(GetCheckedListBoxNc7().SelectedIndex + 1)
                        .ShiftH(.LayType) = CInt(get_SpinBox3().Value)
                    End With
                Case GetSpinBox10().Name
                    Plot.PlotData.DataWidth = CInt(GetSpinBox10().Value)
                    ' _flag8 is set only when data width or height changes.
                    _flag8 = True
                Case GetSpinBox09().Name
                    Plot.PlotData.DataHeight = CInt(GetSpinBox09().Value)
                    _flag8 = True
                Case GetSpinBox042().Name
                    ' Each margin spin box writes one fixed index. The indices are not in case
                    ' order (3 comes before 2), so moving a control to another case changes which
                    ' margin it sets.
                    Plot.Legend.MarginInside(0) = CInt(GetSpinBox042().Value)
                Case GetSpinBox023().Name
                    Plot.Legend.MarginInside(1) = CInt(GetSpinBox023().Value)
                Case GetSpinBox033().Name
                    Plot.Legend.MarginInside(3) = CInt(GetSpinBox033().Value)
                Case GetSpinBox013().Name
                    Plot.Legend.MarginInside(2) = CInt(GetSpinBox013().Value)
                Case GetSpinBox052().Name
                    Plot.Legend.MarginInsideBetweenColumns = CInt(GetSpinBox052().Value)
                Case GetSpinBox062().Name
                    Plot.Legend.MarginInsideBetweenSymText = CInt(GetSpinBox062().Value)
                Case GetSpinBox62().Name
                    Plot.Legend.Margin(0) = CInt(GetSpinBox62().Value)
                Case GetSpinBox5().Name
                    Plot.Legend.Margin(1) = CInt(GetSpinBox5().Value)
                Case GetSpinBox42().Name
                    Plot.Legend.Margin(3) = CInt(GetSpinBox42().Value)
                Case GetSpinBox72().Name
                    Plot.Legend.Margin(2) = CInt(GetSpinBox72().Value)
                Case GetSpinBoxNc1().Name
                    ' In this handler, entry 0 of SLab, GLab, TLab and VLab is written only by its
                    ' own spin box. Entries for a selected list item go through a map.
                    Plot.Legend.SymbolLabels(0).SymbolSize = CInt(GetSpinBoxNc1().Value)
                Case GetSpinBox03().Name
                    ' The list position plus one is mapped through _intArray2, so the display
                    ' order of GetCheckedListBoxNc2 need not match SLab storage order.
                    Plot.Legend.SymbolLabels(_intArray2(GetCheckedListBoxNc2().SelectedIndex + 1)).SymbolSize = CInt(GetSpinBox03().Value)
                Case get_SpinBox4().Name
                    Plot.Legend.GroupLabels(0).SymbolSize = CInt(get_SpinBox4().Value)
                Case GetSpinBoxNc2().Name
                    ' ItemIndexMap plays the same role for TLab, and _vertLabIndex for VLab.
                    Plot.Legend.TextLabels(ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)).VerticalSpace = CInt(GetSpinBoxNc2().Value)
                Case GetSpinBoxNc3().Name
                    Plot.Legend.ValueLabels2(_vertLabIndex(GetCheckedListBoxNc3().SelectedIndex + 1)).VerticalSpace = CInt(GetSpinBoxNc3().Value)
                Case GetSpinBoxNc4().Name
                    Plot.Legend.SymbolLabels(_intArray2(GetCheckedListBoxNc2().SelectedIndex + 1)).VerticalSpace = CInt(GetSpinBoxNc4().Value)
                Case GetSpinD().Name
                    Plot.Legend.TextLabels(0).Width = CInt(GetSpinD().Value)
                Case GetSpinA().Name
                    Plot.Legend.TextLabels(ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)).Width = CInt(GetSpinA().Value)
                Case GetSpinC().Name
                    Plot.Legend.TextLabels(0).Length = CInt(GetSpinC().Value)
                Case GetSpinB().Name
                    Plot.Legend.TextLabels(ItemIndexMap(GetCheckedListBoxNc1().SelectedIndex + 1)).Length = CInt(GetSpinB().Value)
                Case GetSpinBox012().Name
                    Plot.Legend.ValueLabels2(0).Width = CInt(GetSpinBox012().Value)
                Case GetSpinF().Name
                    Plot.Legend.ValueLabels2(_vertLabIndex(GetCheckedListBoxNc3().SelectedIndex + 1)).Width = CInt(GetSpinF().Value)
                Case GetSpinBox02().Name
                    Plot.Legend.ValueLabels2(0).Length = CInt(GetSpinBox02().Value)
                Case GetSpinE().Name
                    Plot.Legend.ValueLabels2(_vertLabIndex(GetCheckedListBoxNc3().SelectedIndex + 1)).Length = CInt(GetSpinE().Value)
                Case GetSpinBox14().Name
                    Plot.PlotData.Margin(3) = CInt(GetSpinBox14().Value)
                Case GetSpinBox13().Name
                    Plot.PlotData.Margin(2) = CInt(GetSpinBox13().Value)
                Case GetSpinBox122().Name
                    Plot.PlotData.Margin(0) = CInt(GetSpinBox122().Value)
                Case GetSpinBox11().Name
                    Plot.PlotData.Margin(1) = CInt(GetSpinBox11().Value)
                Case GetSpinBox08().Name
                    Plot.PlotData.BackgroundTransparency = CInt(GetSpinBox08().Value)
                Case GetSpinBox07().Name
                    Plot.PlotData.InteriorTransparency = CInt(GetSpinBox07().Value)
                Case GetSpinBoxNc().Name
                    Plot.Legend.Transparency = CInt(GetSpinBoxNc().Value)
                Case get_SpinBox().Name
                    ' _extentDirty is set for both the group count and the points-per-group count.
                    _extentDirty = 1
                    Plot.Limits.NumGroups = CInt(get_SpinBox().Value)
                Case GetSpinBoxFirst().Name
                    _extentDirty = 1
                    Plot.Limits.NumPointsPerGroup = CInt(GetSpinBoxFirst().Value)
                Case GetSpinBoxNC60().Name
                    Plot.Wall(0).Transparency = CInt(GetSpinBoxNC60().Value)
                Case GetSpinBoxNC58().Name
                    Plot.Wall(1).Transparency = CInt(GetSpinBoxNC58().Value)
                Case GetSpinBoxNC56().Name
                    Plot.Wall(2).Transparency = CInt(GetSpinBoxNC56().Value)
                Case GetSpinBoxNC54().Name
                    Plot.Wall(3).Transparency = CInt(GetSpinBoxNC54().Value)
                Case GetSpinBoxNC62().Name
                    Plot.Wall(4).Transparency = CInt(GetSpinBoxNC62().Value)
                Case GetSpinBoxNC52().Name
                    Plot.Wall(5).Transparency = CInt(GetSpinBoxNC52().Value)
                Case GetSpinBoxNc102().Name
                    Plot.Wall(0).FillFormat.Transparency = CInt(GetSpinBoxNc102().Value)
                Case GetSpinBoxNc86().Name
                    Plot.Wall(1).FillFormat.Transparency = CInt(GetSpinBoxNc86().Value)
                Case GetSpinBoxNc62Fill().Name
                    Plot.Wall(2).FillFormat.Transparency = CInt(GetSpinBoxNc62Fill().Value)
                Case GetSpinBoxNc46().Name
                    Plot.Wall(3).FillFormat.Transparency = CInt(GetSpinBoxNc46().Value)
                Case GetSpinBoxNC18().Name
                    Plot.Wall(4).FillFormat.Transparency = CInt(GetSpinBoxNC18().Value)
                Case GetSpinBoxNC34().Name
                    Plot.Wall(5).FillFormat.Transparency = CInt(GetSpinBoxNC34().Value)
                Case GetSpinBoxNC88().Name
                    Plot.FillStrip(0).FillFormat.Transparency = CInt(GetSpinBoxNC88().Value)
                Case GetSpinBoxNC104().Name
                    Plot.FillStrip(1).FillFormat.Transparency = CInt(GetSpinBoxNC104().Value)
                Case GetSpinBoxNC96().Name
                    Plot.FillStrip(2).FillFormat.Transparency = CInt(GetSpinBoxNC96().Value)
                Case GetSpinBox4().Name
                    ' Layout3D values use CDbl and keep fractional parts.
                    Plot.Layout3D.Width = CDbl(GetSpinBox4().Value)
                Case GetSpinBox12().Name
                    Plot.Layout3D.Height = CDbl(GetSpinBox12().Value)
                Case GetSpinBox22().Name
                    Plot.Layout3D.Tilt = CDbl(GetSpinBox22().Value)
                Case GetSpinBox3().Name
                    Plot.Layout3D.Pitch = CDbl(GetSpinBox3().Value)
                Case GetSpinBox52().Name
                    Plot.Layout3D.Yaw = CDbl(GetSpinBox52().Value)
                Case GetSpinBox8().Name
                    Plot.Layout3D.DataPlotSize = CDbl(GetSpinBox8().Value)
                Case GetSpinBox6().Name
                    Plot.Layout3D.EyePosition = CDbl(GetSpinBox6().Value)
                Case GetSpinBox7().Name
                    Plot.Layout3D.LeftAngle = CDbl(GetSpinBox7().Value)
            End Select

            ' The chart is redrawn after every stored change, one change at a time.
            RedrawChart(False)

        End Sub


    End Class

End Namespace
