' Handles value changes from the form's spin boxes in one shared handler, finds the sender by its
' control name, and copies the new value into the matching setting on _scatterPlot: smoother
' options, calculation counts, confidence alphas, comment placement, legend margins and label
' sizes, plot margins, transparencies and sunflower bin counts. Per-item legend and comment
' settings are located through the current selection of a list box, shifted by one and often
' passed through an index map. After the Select, a background redraw is started so the plot
' reflects the change.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotFrm1
    Inherits System.Windows.Forms.Form


    Private Sub ApplySpinBoxValue(ByVal sender As Object, ByVal e As System.EventArgs)

        ' While _isInitialized is False, value changes are ignored entirely: no setting is written
        ' and no redraw is started.
        If _isInitialized = False Then Exit Sub

        ' DirectCast throws if the sender is not a SpinBoxNC. The Case expressions are evaluated
        ' top to bottom and the first name that matches wins, so each branch runs for one control
        ' only.
        Select Case DirectCast(sender, RenlevoControls.SpinBoxNC).Name

            Case LineWidthSpinBox.Name
                ' The spin box value is shifted down by one before storing, so a displayed 3
                ' becomes Option1 = 2.
                _scatterPlot.Spline.Option1 = CInt(LineWidthSpinBox.Value - 1)
            Case MarkerSizeSpinBox.Name
                _scatterPlot.Loess.Option2 = CInt(MarkerSizeSpinBox.Value - 1)
            Case SpinBox09.Name
                _scatterPlot.Loess.Option1 = CInt(SpinBox09.Value)
            Case SpinBox08.Name
                _scatterPlot.Loess.Option3 = CInt(SpinBox08.Value)
            Case SpinBox10.Name
                _scatterPlot.Loess.NumCalcs = CInt(SpinBox10.Value)
            Case MaxSpinBox.Name
                _scatterPlot.Line45FillTransparency = CInt(MaxSpinBox.Value)
            Case SpinBox06.Name
                _scatterPlot.Poly.Option1 = CInt(SpinBox06.Value)
            Case SpinBox07.Name
                _scatterPlot.MedSmooth.Option1 = CInt(SpinBox07.Value)

            ' One spin box sets NumCalcs on seven components at once, which keeps their
            ' calculation counts equal.
            Case GetSpinBox02().Name
                _scatterPlot.CLInd.NumCalcs = CInt(GetSpinBox02().Value)
                _scatterPlot.CLMean.NumCalcs = CInt(GetSpinBox02().Value)
                _scatterPlot.ConBand.NumCalcs = CInt(GetSpinBox02().Value)
                _scatterPlot.ProbEllipse.NumCalcs = CInt(GetSpinBox02().Value)
                _scatterPlot.Poly.NumCalcs = CInt(GetSpinBox02().Value)
                _scatterPlot.Spline.NumCalcs = CInt(GetSpinBox02().Value)
                _scatterPlot.MedSmooth.NumCalcs = CInt(GetSpinBox02().Value)

            Case GetSpinBox01().Name
                ' Alphas are converted with CDbl rather than CInt, so fractional spin box values
                ' are kept.
                _scatterPlot.CLInd.Alpha = CDbl(GetSpinBox01().Value)
            Case GetSpinBox04().Name
                _scatterPlot.ConBand.Alpha = CDbl(GetSpinBox04().Value)
            Case GetSpinBox03().Name
                _scatterPlot.CLMean.Alpha = CDbl(GetSpinBox03().Value)
            Case GetSpinBox05().Name
                _scatterPlot.ProbEllipse.Alpha = CDbl(GetSpinBox05().Value)

            Case SpinB.Name
                ' SelectedIndex is zero-based while Comments is addressed from 1, so the first
                ' list entry maps to Comments(1). The Rotation array is indexed by that comment's
                ' own LayType, so only the value for its current layout type changes.
                _scatterPlot.Labs.Comments(ColorListBox.SelectedIndex + 1).Rotation(_scatterPlot.Labs.Comments(ColorListBox.SelectedIndex + 1).LayType) = CInt(SpinB.Value)
            Case SpinC.Name
                _scatterPlot.Labs.Comments(ColorListBox.SelectedIndex + 1).ShiftV(_scatterPlot.Labs.Comments(ColorListBox.SelectedIndex + 1).LayType) = CInt(SpinC.Value)
            Case SpinD.Name
                _scatterPlot.Labs.Comments(ColorListBox.SelectedIndex + 1).ShiftH(_scatterPlot.Labs.Comments(ColorListBox.SelectedIndex + 1).LayType) = CInt(SpinD.Value)

            Case MarkerSpinBox.Name
                _scatterPlot.PD.DataWidth = CInt(MarkerSpinBox.Value)
            Case LineWidthSpinBox.Name
                _scatterPlot.PD.DataHeight = CInt(LineWidthSpinBox.Value)

            Case SpinBox102.Name
                ' The four MarginInside entries, 0 through 3, each come from a separate spin box.
                _scatterPlot.Legend.MarginInside(0) = CInt(SpinBox102.Value)
            Case SpinBox9.Name
                _scatterPlot.Legend.MarginInside(1) = CInt(SpinBox9.Value)
            Case SpinBox8.Name
                _scatterPlot.Legend.MarginInside(2) = CInt(SpinBox8.Value)
            Case SpinBox72.Name
                _scatterPlot.Legend.MarginInside(3) = CInt(SpinBox72.Value)
            Case SpinBox6.Name
                _scatterPlot.Legend.MarginInsideBetweenColumns = CInt(SpinBox6.Value)
            Case XMaxSpinBox2.Name
                _scatterPlot.Legend.MarginBetweenRowSections = CInt(XMaxSpinBox2.Value)
            Case SpinBox13.Name
                _scatterPlot.Legend.MarginInsideBetweenSymText = CInt(SpinBox13.Value)
            Case LegendMarginLeftSpinBox.Name
                _scatterPlot.Legend.Margin(0) = CInt(LegendMarginLeftSpinBox.Value)
            Case SpinBox3.Name
                _scatterPlot.Legend.Margin(1) = CInt(SpinBox3.Value)
            Case SpinBox4.Name
                _scatterPlot.Legend.Margin(2) = CInt(SpinBox4.Value)
            Case SpinBox5.Name
                _scatterPlot.Legend.Margin(3) = CInt(SpinBox5.Value)
            Case SpinBoxNC108.Name
                _scatterPlot.Legend.SpacingAfter = CInt(SpinBoxNC108.Value)
            Case SpinBox2.Name
                _scatterPlot.Legend.SpacingBefore = CInt(SpinBox2.Value)
            Case PointSizeSpinBox.Name
                _scatterPlot.Legend.ShiftV = CInt(PointSizeSpinBox.Value)
            Case YMaxSpinBox.Name
                _scatterPlot.Legend.ShiftH = CInt(YMaxSpinBox.Value)

            Case SpinBox12.Name
                ' Entry 0 of SymbolLabels has its own spin box. The next case edits the selected
                ' label, whose index is looked up in _sLabIndexes using the list position plus
                ' one.
                _scatterPlot.Legend.SymbolLabels(0).SymbolSize = CInt(SpinBox12.Value)
            Case SpinBox11.Name
                _scatterPlot.Legend.SymbolLabels(_sLabIndexes(XVariableListBox.SelectedIndex + 1)).SymbolSize = CInt(SpinBox11.Value)
            Case SpinBox7.Name
                _scatterPlot.Legend.GroupLabels(0).SymbolSize = CInt(SpinBox7.Value)
            Case GroupSymbolSizeSpinBox.Name
                ' GroupOrder maps the displayed list position to a group label index. For example,
                ' SelectedIndex 2 reads GroupOrder(3), and that result picks which GroupLabels
                ' entry changes.
                Dim qj As Integer = _scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)
                _scatterPlot.Legend.GroupLabels(qj).SymbolSize = CInt(GroupSymbolSizeSpinBox.Value)
            Case MarkerSizeSpinBox.Name
                Dim qj As Integer = _scatterPlot.Legend.GroupOrder(GroupVariableListBox.SelectedIndex + 1)
                _scatterPlot.Legend.GroupLabels(qj).VerticalSpace = CInt(MarkerSizeSpinBox.Value)
            Case DecimalPlacesSpinBox.Name
                ' TextLabels entries are located through _groupIndexes, and ValueLabels2 entries
                ' through _vLabIndexes, each keyed by its list box position plus one.
                _scatterPlot.Legend.TextLabels(_groupIndexes(VariableListBox.SelectedIndex + 1)).VerticalSpace = CInt(DecimalPlacesSpinBox.Value)
            Case ConfidenceLevelSpinBox.Name
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).VerticalSpace = CInt(ConfidenceLevelSpinBox.Value)
            Case XMinSpinBox2.Name
                _scatterPlot.Legend.SymbolLabels(_sLabIndexes(XVariableListBox.SelectedIndex + 1)).VerticalSpace = CInt(XMinSpinBox2.Value)

            Case SpinBox35.Name
                ' For TextLabels and ValueLabels2, index 0 and the selected entry have separate
                ' Width and Length spin boxes.
                _scatterPlot.Legend.TextLabels(0).Width = CInt(SpinBox35.Value)
            Case SpinBox27.Name
                _scatterPlot.Legend.TextLabels(_groupIndexes(VariableListBox.SelectedIndex + 1)).Width = CInt(SpinBox27.Value)
            Case SpinBox33.Name
                _scatterPlot.Legend.TextLabels(0).Length = CInt(SpinBox33.Value)
            Case SpinBox30.Name
                _scatterPlot.Legend.TextLabels(_groupIndexes(VariableListBox.SelectedIndex + 1)).Length = CInt(SpinBox30.Value)
            Case SpinBoxNC54.Name
                _scatterPlot.Legend.ValueLabels2(0).Width = CInt(SpinBoxNC54.Value)
            Case SpinBoxNC28.Name
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).Width = CInt(SpinBoxNC28.Value)
            Case SpinBoxNC58.Name
                _scatterPlot.Legend.ValueLabels2(0).Length = CInt(SpinBoxNC58.Value)
            Case SpinBoxNC24.Name
                _scatterPlot.Legend.ValueLabels2(_vLabIndexes(YVariableListBox.SelectedIndex + 1)).Length = CInt(SpinBoxNC24.Value)

            Case SpinBoxSlot42.Name
                ' The four plot margin entries are written from four spin boxes, listed here in
                ' the order 2, 3, 0, 1.
                _scatterPlot.PD.Margin(2) = CInt(SpinBoxSlot42.Value)
            Case SpinBoxSlot43.Name
                _scatterPlot.PD.Margin(3) = CInt(SpinBoxSlot43.Value)
            Case SpinBoxSlot45.Name
                _scatterPlot.PD.Margin(0) = CInt(SpinBoxSlot45.Value)
            Case SpinBoxSlot44.Name
                _scatterPlot.PD.Margin(1) = CInt(SpinBoxSlot44.Value)

            Case XMaxSpinBox.Name
                ' Background, interior and legend transparencies are stored as integers taken
                ' straight from their spin boxes.
                _scatterPlot.PD.BackgroundTransparency = CInt(XMaxSpinBox.Value)
            Case XMinSpinBox.Name
                _scatterPlot.PD.InteriorTransparency = CInt(XMinSpinBox.Value)
            Case YMinSpinBox.Name
                _scatterPlot.Legend.Transparency = CInt(YMinSpinBox.Value)
            Case SpinBoxA.Name
                ' The sunflower settings take bin counts for X, Y and Z plus a maximum petal
                ' count.
                _scatterPlot.Sun.NumXBins = CInt(SpinBoxA.Value)
            Case SpinBoxB.Name
                _scatterPlot.Sun.NumYBins = CInt(SpinBoxB.Value)
            Case SpinBoxD.Name
                _scatterPlot.Sun.NumZBins = CInt(SpinBoxD.Value)
            Case SpinBoxC.Name
                _scatterPlot.Sun.MaxPetals = CInt(SpinBoxC.Value)
            Case ExNumGroupsSpinBox.Name
                ' _exGroupChanged is set to 1 for both the group count and the points per group,
                ' so a change to either one records that the Ex grouping was altered.
                _exGroupChanged = 1
                _scatterPlot.Ex.NumGroups = CInt(ExNumGroupsSpinBox.Value)
            Case SpinBoxNC1.Name
                _exGroupChanged = 1
                _scatterPlot.Ex.NumPointsPerGroup = CInt(SpinBoxNC1.Value)
        End Select
        ' The redraw runs after any change that passes the initialization check, including a
        ' sender whose name matches none of the cases.
        StartBackgroundRedraw()

    End Sub

End Class
End Namespace
