' Handles a value change on any of the form's numeric spin boxes, identifying the sender by its
' Name and copying its value into the matching setting on _plot. Nothing happens until
' _initialized is true, so values set while the form is loading neither write to _plot nor start a
' render. After the chain of name tests, a background render is started whether or not a name
' matched. The sender must be a RenlevoControls.SpinBoxNC, or the cast throws
' InvalidCastException.
Namespace ZENDEZO
Partial Public NotInheritable Class BAPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub NumericUpDownValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If _initialized Then
            ' Names are compared as strings, so the first ElseIf whose control has the same Name
            ' runs and the rest are skipped. Convert.ToInt32 rounds a fractional Value to the
            ' nearest integer, with ties going to the even neighbour.
            Dim Items As String = CType(sender, RenlevoControls.SpinBoxNC).Name
            If Items = SpinBox18.Name Then
                ' The spin box counts from one and the stored option counts from zero, so a
                ' displayed 3 is stored as 2.
                _plot.Spline.Option1 = Convert.ToInt32(SpinBox18.Value - 1)
            ElseIf Items = SpinBox14.Name Then
                ' The same one-based to zero-based shift applies here: a displayed 1 is stored as
                ' 0.
                _plot.Loess.Option2 = Convert.ToInt32(SpinBox14.Value - 1)
            ElseIf Items = SpinBox09().Name Then
                _plot.Loess.Option1 = Convert.ToInt32(SpinBox09().Value)
            ElseIf Items = SpinBox08().Name Then
                _plot.Loess.Option3 = Convert.ToInt32(SpinBox08().Value)
            ElseIf Items = SpinBox10().Name Then
                _plot.Loess.NumCalcs = Convert.ToInt32(SpinBox10().Value)
            ElseIf Items = SpinBox422.Name Then
                _plot.Line45FillTransparency = Convert.ToInt32(SpinBox422.Value)
            ElseIf Items = SpinBox06().Name Then
                _plot.Poly.Option1 = Convert.ToInt32(SpinBox06().Value)
            ElseIf Items = SpinBox07().Name Then
                _plot.MedSmooth.Option1 = Convert.ToInt32(SpinBox07().Value)
            ElseIf Items = SpinBox02().Name Then
                ' One spin box sets NumCalcs on seven plot parts at once (CLInd, CLMean, ConBand,
                ' ProbEllipse, Poly, Spline and MedSmooth), so they always share the same value
                ' after this branch runs.
                _plot.CLInd.NumCalcs = Convert.ToInt32(SpinBox02().Value)
                _plot.CLMean.NumCalcs = Convert.ToInt32(SpinBox02().Value)
                _plot.ConBand.NumCalcs = Convert.ToInt32(SpinBox02().Value)
                _plot.ProbEllipse.NumCalcs = Convert.ToInt32(SpinBox02().Value)
                _plot.Poly.NumCalcs = Convert.ToInt32(SpinBox02().Value)
                _plot.Spline.NumCalcs = Convert.ToInt32(SpinBox02().Value)
                _plot.MedSmooth.NumCalcs = Convert.ToInt32(SpinBox02().Value)
            ElseIf Items = SpinBox01().Name Then
                _plot.CLInd.Alpha = Convert.ToDouble(SpinBox01().Value)
            ElseIf Items = SpinBox04().Name Then
                _plot.ConBand.Alpha = Convert.ToDouble(SpinBox04().Value)
            ElseIf Items = SpinBox03().Name Then
                _plot.CLMean.Alpha = Convert.ToDouble(SpinBox03().Value)
            ElseIf Items = SpinBox05().Name Then
                _plot.ProbEllipse.Alpha = Convert.ToDouble(SpinBox05().Value)
            ElseIf Items = SpinBox22.Name Then
                ' The list's SelectedIndex starts at zero and Comments is read at SelectedIndex +
                ' 1, so the first row maps to Comments(1). Rotation is indexed by that comment's
                ' own LayType, so only the setting for its current layout type changes. With
                ' nothing selected, SelectedIndex is -1 and Comments(0) is used.
                _plot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).Rotation(_plot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).LayType) = Convert.ToInt32(SpinBox22.Value)
            ElseIf Items = SpinBox33.Name Then
                _plot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).ShiftV(_plot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).LayType) = Convert.ToInt32(SpinBox33.Value)
            ElseIf Items = SpinBox4.Name Then
                _plot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).ShiftH(_plot.Labs.Comments(GetCheckedListBox7().SelectedIndex + 1).LayType) = Convert.ToInt32(SpinBox4.Value)
            ElseIf Items = SpinBoxSixth.Name Then
                _plot.PD.DataWidth = Convert.ToInt32(SpinBoxSixth.Value)
            ElseIf Items = SpinBoxSeventh.Name Then
                _plot.PD.DataHeight = Convert.ToInt32(SpinBoxSeventh.Value)
            ElseIf Items = SpinBox10.Name Then
                ' The four inner legend margins are held in slots 0 to 3 of MarginInside, each fed
                ' by its own spin box.
                _plot.Legend.MarginInside(0) = Convert.ToInt32(SpinBox10.Value)
            ElseIf Items = SpinBox9.Name Then
                _plot.Legend.MarginInside(1) = Convert.ToInt32(SpinBox9.Value)
            ElseIf Items = SpinBox8.Name Then
                _plot.Legend.MarginInside(2) = Convert.ToInt32(SpinBox8.Value)
            ElseIf Items = SpinBox7.Name Then
                _plot.Legend.MarginInside(3) = Convert.ToInt32(SpinBox7.Value)
            ElseIf Items = SpinBox6.Name Then
                _plot.Legend.MarginInsideBetweenColumns = Convert.ToInt32(SpinBox6.Value)
            ElseIf Items = SpinBox5.Name Then
                _plot.Legend.MarginBetweenRowSections = Convert.ToInt32(SpinBox5.Value)
            ElseIf Items = SpinBox13.Name Then
                _plot.Legend.MarginInsideBetweenSymText = Convert.ToInt32(SpinBox13.Value)
            ElseIf Items = ScaleSpinBox.Name Then
                ' The outer legend margins use the same four-slot layout as MarginInside, in
                ' Margin(0) to Margin(3).
                _plot.Legend.Margin(0) = Convert.ToInt32(ScaleSpinBox.Value)
            ElseIf Items = SpinBox3.Name Then
                _plot.Legend.Margin(1) = Convert.ToInt32(SpinBox3.Value)
            ElseIf Items = SpinBox44.Name Then
                _plot.Legend.Margin(2) = Convert.ToInt32(SpinBox44.Value)
            ElseIf Items = SpinBox53.Name Then
                _plot.Legend.Margin(3) = Convert.ToInt32(SpinBox53.Value)
            ElseIf Items = SpinBox52.Name Then
                _plot.Legend.SpacingAfter = Convert.ToInt32(SpinBox52.Value)
            ElseIf Items = SpinBox24.Name Then
                _plot.Legend.SpacingBefore = Convert.ToInt32(SpinBox24.Value)
            ElseIf Items = SpinBoxFifth.Name Then
                _plot.Legend.ShiftV = Convert.ToInt32(SpinBoxFifth.Value)
            ElseIf Items = SpinBoxFourth.Name Then
                _plot.Legend.ShiftH = Convert.ToInt32(SpinBoxFourth.Value)
            ElseIf Items = SpinBox12.Name Then
                ' Slot 0 of SymbolLabels is set directly, separate from the per-item slots below,
                ' which are reached through the list selection.
                _plot.Legend.SymbolLabels(0).SymbolSize = Convert.ToInt32(SpinBox12.Value)
            ElseIf Items = GetSpinBox11().Name Then
                ' _intArrayB maps a list position (plus one) to a SymbolLabels index. For example,
                ' a selected row 2 reads _intArrayB(3) and sets the symbol size of the label at
                ' that index.
                _plot.Legend.SymbolLabels(_intArrayB(GetCheckedListBox2().SelectedIndex + 1)).SymbolSize = Convert.ToInt32(GetSpinBox11().Value)
            ElseIf Items = SpinBox1.Name Then
                _plot.Legend.GroupLabels(0).SymbolSize = Convert.ToInt32(SpinBox1.Value)
            ElseIf Items = MarginSpinBox.Name Then
                Dim g As Integer
                ' GroupOrder maps the selected row (plus one) to a group number, so the size goes
                ' to the group shown in that row and not simply to the row's position.
                g = _plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                _plot.Legend.GroupLabels(g).SymbolSize = Convert.ToInt32(MarginSpinBox.Value)
            ElseIf Items = SpinBox1.Name Then
                Dim i As Integer
                i = _plot.Legend.GroupOrder(GetCheckedListBox4().SelectedIndex + 1)
                _plot.Legend.GroupLabels(i).VerticalSpace = Convert.ToInt32(SpinBox1.Value)
            ElseIf Items = SpinBox23.Name Then
                ' TextLabels and ValueLabels2 are reached through _intArrayA and _intArrayC in the
                ' same way that SymbolLabels uses _intArrayB, each paired with its own checked
                ' list box.
                _plot.Legend.TextLabels(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).VerticalSpace = Convert.ToInt32(SpinBox23.Value)
            ElseIf Items = SpinBox34.Name Then
                _plot.Legend.ValueLabels2(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).VerticalSpace = Convert.ToInt32(SpinBox34.Value)
            ElseIf Items = SpinBox43.Name Then
                _plot.Legend.SymbolLabels(_intArrayB(GetCheckedListBox2().SelectedIndex + 1)).VerticalSpace = Convert.ToInt32(SpinBox43.Value)
            ElseIf Items = SpinBox5.Name Then
                _plot.Legend.TextLabels(0).Width = Convert.ToInt32(SpinBox5.Value)
            ElseIf Items = SpinBox2.Name Then
                _plot.Legend.TextLabels(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).Width = Convert.ToInt32(SpinBox2.Value)
            ElseIf Items = SpinBox4.Name Then
                _plot.Legend.TextLabels(0).Length = Convert.ToInt32(SpinBox4.Value)
            ElseIf Items = SpinBox3.Name Then
                _plot.Legend.TextLabels(_intArrayA(GetCheckedListBox1().SelectedIndex + 1)).Length = Convert.ToInt32(SpinBox3.Value)
            ElseIf Items = SpinBox32.Name Then
                _plot.Legend.ValueLabels2(0).Width = Convert.ToInt32(SpinBox32.Value)
            ElseIf Items = SpinBox2.Name Then
                _plot.Legend.ValueLabels2(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).Width = Convert.ToInt32(SpinBox2.Value)
            ElseIf Items = SpinBox42.Name Then
                _plot.Legend.ValueLabels2(0).Length = Convert.ToInt32(SpinBox42.Value)
            ElseIf Items = SpinBox15.Name Then
                _plot.Legend.ValueLabels2(_intArrayC(GetCheckedListBox3().SelectedIndex + 1)).Length = Convert.ToInt32(SpinBox15.Value)
            ElseIf Items = SpinBoxNC1.Name Then
                ' The PD margin slots are not filled in control order: SpinBoxNC4 feeds slot 0,
                ' SpinBoxNC3 slot 1, SpinBoxNC1 slot 2 and SpinBoxNC2 slot 3.
                _plot.PD.Margin(2) = Convert.ToInt32(SpinBoxNC1.Value)
            ElseIf Items = SpinBoxNC2.Name Then
                _plot.PD.Margin(3) = Convert.ToInt32(SpinBoxNC2.Value)
            ElseIf Items = SpinBoxNC4.Name Then
                _plot.PD.Margin(0) = Convert.ToInt32(SpinBoxNC4.Value)
            ElseIf Items = SpinBoxNC3.Name Then
                _plot.PD.Margin(1) = Convert.ToInt32(SpinBoxNC3.Value)
            ElseIf Items = SpinBoxSecond.Name Then
                ' The transparency values for the background, the interior and the legend are each
                ' stored as whole numbers taken from their spin boxes.
                _plot.PD.BackgroundTransparency = Convert.ToInt32(SpinBoxSecond.Value)
            ElseIf Items = SpinBoxFirst.Name Then
                _plot.PD.InteriorTransparency = Convert.ToInt32(SpinBoxFirst.Value)
            ElseIf Items = SpinBoxThird.Name Then
                _plot.Legend.Transparency = Convert.ToInt32(SpinBoxThird.Value)
            ElseIf Items = SpinBoxNC1.Name Then
                _plot.Sun.NumXBins = Convert.ToInt32(SpinBoxNC1.Value)
            ElseIf Items = SpinBoxNC2.Name Then
                _plot.Sun.NumYBins = Convert.ToInt32(SpinBoxNC2.Value)
            ElseIf Items = SpinBoxNC4.Name Then
                _plot.Sun.NumZBins = Convert.ToInt32(SpinBoxNC4.Value)
            ElseIf Items = SpinBoxNC3.Name Then
                _plot.Sun.MaxPetals = Convert.ToInt32(SpinBoxNC3.Value)
            ElseIf Items = AxisSpinBox.Name Then
                ' _plotStyleIndex is set to 1 before the group count changes, so the render
                ' started below runs with that index already in place.
                _plotStyleIndex = 1
                _plot.Ex.NumGroups = Convert.ToInt32(AxisSpinBox.Value)
            ElseIf Items = SpinBox242.Name Then
                ' This branch sets the same _plotStyleIndex value before changing the number of
                ' points per group.
                _plotStyleIndex = 1
                _plot.Ex.NumPointsPerGroup = Convert.ToInt32(SpinBox242.Value)
            End If
            ' The render starts after any branch, including when no name matched, so every change
            ' made after initialization redraws the plot.
            StartBackgroundRender()
        End If
    End Sub
End Class
End Namespace
