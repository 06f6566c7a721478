Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form


    Private Sub ApplySpinBoxValue(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Spin box values set before the form finishes initializing are ignored, so loading stored
        ' settings into the controls neither writes them back nor starts a redraw.
        If _isInitialized = False Then Exit Sub

        ' Dispatch is by control name, and Select Case takes the first matching Case. Two boxes
        ' sharing a name would both update only the first field. A sender that is not a SpinBoxNC
        ' makes DirectCast throw InvalidCastException.
        Select Case DirectCast(sender, RenlevoControls.SpinBoxNC).Name

            Case GetLineWidthSpinBox().Name
                ' The box value is stored minus one. For example, a displayed 3 is stored as 2.
                ' CInt rounds halves to even, so 2.5 becomes 2.
                _scatterPlot.Spline.Option1 = CInt(GetLineWidthSpinBox().Value - 1)
            Case GetMarkerSizeSpinBox().Name
                _scatterPlot.Loess.Option2 = CInt(GetMarkerSizeSpinBox().Value - 1)
            Case GetSpinBox09().Name
                _scatterPlot.Loess.Option1 = CInt(GetSpinBox09().Value)
            Case GetSpinBox08().Name
                _scatterPlot.Loess.Option3 = CInt(GetSpinBox08().Value)
            Case GetSpinBox10().Name
                _scatterPlot.Loess.NumCalcs = CInt(GetSpinBox10().Value)
            Case GetMaxSpinBox().Name
                _scatterPlot.Line45FillTransparency = CInt(GetMaxSpinBox().Value)
            Case GetSpinBox06().Name
                _scatterPlot.Poly.Option1 = CInt(GetSpinBox06().Value)
            Case GetSpinBox07().Name
                _scatterPlot.MedSmooth.Option1 = CInt(GetSpinBox07().Value)

            Case GetSpinBox02().Name
                ' One box sets the calculation count for all seven overlays, so they always share
                ' the same number of calculation points.
                _scatterPlot.CLInd.NumCalcs = CInt(GetSpinBox02().Value)
                _scatterPlot.CLMean.NumCalcs = CInt(GetSpinBox02().Value)
                _scatterPlot.ConBand.NumCalcs = CInt(GetSpinBox02().Value)
                _scatterPlot.ProbEllipse.NumCalcs = CInt(GetSpinBox02().Value)
                _scatterPlot.Poly.NumCalcs = CInt(GetSpinBox02().Value)
                _scatterPlot.Spline.NumCalcs = CInt(GetSpinBox02().Value)
                _scatterPlot.MedSmooth.NumCalcs = CInt(GetSpinBox02().Value)

            Case GetSpinBox01().Name
                ' Alpha values go through CDbl, so unlike the integer fields they keep their
                ' fractional part.
                _scatterPlot.CLInd.Alpha = CDbl(GetSpinBox01().Value)
            Case GetSpinBox04().Name
                _scatterPlot.ConBand.Alpha = CDbl(GetSpinBox04().Value)
            Case GetSpinBox03().Name
                _scatterPlot.CLMean.Alpha = CDbl(GetSpinBox03().Value)
            Case GetSpinBox05().Name
                _scatterPlot.ProbEllipse.Alpha = CDbl(GetSpinBox05().Value)

            Case GetSpinB().Name
                ' Comments is indexed from one past the list position, so no selection (index -1)
                ' addresses entry 0. Rotation, ShiftV and ShiftH are arrays indexed by the
                ' comment's current LayType, so each layout keeps its own value.
                _scatterPlot.Labs.Comments(get_ColorListBox().SelectedIndex + 1).Rotation(_scatterPlot.Labs.Comments(get_ColorListBox().SelectedIndex + 1).LayType) = CInt(GetSpinB().Value)
            Case GetSpinC().Name
                _scatterPlot.Labs.Comments(get_ColorListBox().SelectedIndex + 1).ShiftV(_scatterPlot.Labs.Comments(get_ColorListBox().SelectedIndex + 1).LayType) = CInt(GetSpinC().Value)
            Case GetSpinD().Name
                _scatterPlot.Labs.Comments(get_ColorListBox().SelectedIndex + 1).ShiftH(_scatterPlot.Labs.Comments(get_ColorListBox().SelectedIndex + 1).LayType) = CInt(GetSpinD().Value)

            Case get_MarkerSpinBox().Name
                _scatterPlot.PD.DataWidth = CInt(get_MarkerSpinBox().Value)
            Case get_LineWidthSpinBox().Name
                _scatterPlot.PD.DataHeight = CInt(get_LineWidthSpinBox().Value)

            Case GetSpinBox102().Name
                _scatterPlot.Legend.MarginInside(0) = CInt(GetSpinBox102().Value)
            Case GetSpinBox9().Name
                _scatterPlot.Legend.MarginInside(1) = CInt(GetSpinBox9().Value)
            Case GetSpinBox8().Name
                _scatterPlot.Legend.MarginInside(2) = CInt(GetSpinBox8().Value)
            Case GetSpinBox72().Name
                _scatterPlot.Legend.MarginInside(3) = CInt(GetSpinBox72().Value)
            Case GetSpinBox6().Name
                _scatterPlot.Legend.MarginInsideBetweenColumns = CInt(GetSpinBox6().Value)
            Case get_XMaxSpinBox2().Name
                _scatterPlot.Legend.MarginBetweenRowSections = CInt(get_XMaxSpinBox2().Value)
            Case GetSpinBox13().Name
                _scatterPlot.Legend.MarginInsideBetweenSymText = CInt(GetSpinBox13().Value)
            Case GetLegendMarginLeftSpinBox().Name
                _scatterPlot.Legend.Margin(0) = CInt(GetLegendMarginLeftSpinBox().Value)
            Case GetSpinBox3().Name
                _scatterPlot.Legend.Margin(1) = CInt(GetSpinBox3().Value)
            Case GetSpinBox4().Name
                _scatterPlot.Legend.Margin(2) = CInt(GetSpinBox4().Value)
            Case GetSpinBox5().Name
                _scatterPlot.Legend.Margin(3) = CInt(GetSpinBox5().Value)
            Case GetSpinBoxNC108().Name
                _scatterPlot.Legend.SpacingAfter = CInt(GetSpinBoxNC108().Value)
            Case GetSpinBox2().Name
                _scatterPlot.Legend.SpacingBefore = CInt(GetSpinBox2().Value)
            Case get_PointSizeSpinBox().Name
                _scatterPlot.Legend.ShiftV = CInt(get_PointSizeSpinBox().Value)
            Case get_YMaxSpinBox().Name
                _scatterPlot.Legend.ShiftH = CInt(get_YMaxSpinBox().Value)

            Case GetSpinBox12().Name
                _scatterPlot.Legend.SymbolLabels(0).SymbolSize = CInt(GetSpinBox12().Value)
            Case GetSpinBox11().Name
                ' The list position plus one is mapped through _sLabIndexes to the SLab slot.
                ' SLab(0) is written only by its own box above. A stale index array here writes to
                ' the wrong entry or throws IndexOutOfRangeException.
                _scatterPlot.Legend.SymbolLabels(_sLabIndexes(get_XVariableListBox().SelectedIndex + 1)).SymbolSize = CInt(GetSpinBox11().Value)
            Case GetSpinBox7().Name
                _scatterPlot.Legend.GroupLabels(0).SymbolSize = CInt(GetSpinBox7().Value)
            Case GetGroupSymbolSizeSpinBox().Name
                ' GroupOrder converts the list position to the GLab index, so the edit lands on
                ' the group shown at that place in the list rather than on the group with that raw
                ' number.
                Dim qj As Integer = _scatterPlot.Legend.GroupOrder(get_GroupVariableListBox().SelectedIndex + 1)
                _scatterPlot.Legend.GroupLabels(qj).SymbolSize = CInt(GetGroupSymbolSizeSpinBox().Value)
            Case get_MarkerSizeSpinBox().Name
                Dim qj As Integer = _scatterPlot.Legend.GroupOrder(get_GroupVariableListBox().SelectedIndex + 1)
                _scatterPlot.Legend.GroupLabels(qj).VerticalSpace = CInt(get_MarkerSizeSpinBox().Value)
            Case get_DecimalPlacesSpinBox().Name
                _scatterPlot.Legend.TextLabels(_groupIndexes(get_VariableListBox().SelectedIndex + 1)).VerticalSpace = CInt(get_DecimalPlacesSpinBox().Value)
            Case get_ConfidenceLevelSpinBox().Name
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(get_YVariableListBox().SelectedIndex + 1)).VerticalSpace = CInt(get_ConfidenceLevelSpinBox().Value)
            Case get_XMinSpinBox2().Name
                _scatterPlot.Legend.SymbolLabels(_sLabIndexes(get_XVariableListBox().SelectedIndex + 1)).VerticalSpace = CInt(get_XMinSpinBox2().Value)

            Case GetSpinBox35().Name
                _scatterPlot.Legend.TextLabels(0).Width = CInt(GetSpinBox35().Value)
            Case GetSpinBox27().Name
                _scatterPlot.Legend.TextLabels(_groupIndexes(get_VariableListBox().SelectedIndex + 1)).Width = CInt(GetSpinBox27().Value)
            Case GetSpinBox33().Name
                _scatterPlot.Legend.TextLabels(0).Length = CInt(GetSpinBox33().Value)
            Case GetSpinBox30().Name
                _scatterPlot.Legend.TextLabels(_groupIndexes(get_VariableListBox().SelectedIndex + 1)).Length = CInt(GetSpinBox30().Value)
            Case GetSpinBoxNC54().Name
                _scatterPlot.Legend.ValueLabels2(0).Width = CInt(GetSpinBoxNC54().Value)
            Case GetSpinBoxNC28().Name
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(get_YVariableListBox().SelectedIndex + 1)).Width = CInt(GetSpinBoxNC28().Value)
            Case GetSpinBoxNC58().Name
                _scatterPlot.Legend.ValueLabels2(0).Length = CInt(GetSpinBoxNC58().Value)
            Case GetSpinBoxNC24().Name
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(get_YVariableListBox().SelectedIndex + 1)).Length = CInt(GetSpinBoxNC24().Value)

            Case GetSpinBoxSlot42().Name
                _scatterPlot.PD.Margin(2) = CInt(GetSpinBoxSlot42().Value)
            Case GetSpinBoxSlot43().Name
                _scatterPlot.PD.Margin(3) = CInt(GetSpinBoxSlot43().Value)
            Case GetSpinBoxSlot45().Name
                _scatterPlot.PD.Margin(0) = CInt(GetSpinBoxSlot45().Value)
            Case GetSpinBoxSlot44().Name
                _scatterPlot.PD.Margin(1) = CInt(GetSpinBoxSlot44().Value)

            Case get_XMaxSpinBox().Name
                _scatterPlot.PD.BackgroundTransparency = CInt(get_XMaxSpinBox().Value)
            Case get_XMinSpinBox().Name
                _scatterPlot.PD.InteriorTransparency = CInt(get_XMinSpinBox().Value)
            Case get_YMinSpinBox().Name
                _scatterPlot.Legend.Transparency = CInt(get_YMinSpinBox().Value)
            Case GetSpinBoxA().Name
                _scatterPlot.Sun.NumXBins = CInt(GetSpinBoxA().Value)
            Case GetSpinBoxB().Name
                _scatterPlot.Sun.NumYBins = CInt(GetSpinBoxB().Value)
            Case GetSpinBoxD().Name
                _scatterPlot.Sun.NumZBins = CInt(GetSpinBoxD().Value)
            Case GetSpinBoxC().Name
                _scatterPlot.Sun.MaxPetals = CInt(GetSpinBoxC().Value)
            Case GetExNumGroupsSpinBox().Name
                ' The flag is set to 1 whenever the group count or points per group change, and it
                ' is never cleared here.
                _exGroupChanged = 1
                _scatterPlot.Ex.NumGroups = CInt(GetExNumGroupsSpinBox().Value)
            Case GetSpinBoxNC1().Name
                _exGroupChanged = 1
                _scatterPlot.Ex.NumPointsPerGroup = CInt(GetSpinBoxNC1().Value)
        End Select
        ' A redraw starts after every change that passes the initialization guard, including a
        ' sender that matched no Case.
        StartBackgroundRedraw()

    End Sub

End Class
End Namespace
