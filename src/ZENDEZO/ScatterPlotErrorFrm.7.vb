Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits Form

    Private Sub ComboBoxValueChanged(sender As System.Object, e As System.EventArgs)
        ' Changes raised while the form is still filling its drop-downs are ignored entirely, so
        ' loading neither overwrites the plot settings nor starts a redraw.
        If Not _isLoaded Then Exit Sub

        ' Dispatch is by control Name, and Select Case takes the first matching case, so each
        ' drop-down needs a unique Name to reach its own branch.
        Select Case CType(sender, ComboBox).Name
            Case GetCombo07().Name
                    ' A nonzero _loadingFlag blocks only the eight error-bar writes; every other
                    ' case still stores its value, and the redraw below still runs.
                    If _loadingFlag = 0 Then _scatterPlot.YErrBar.Multiplier = GetCombo07().Text
            Case GetCombo05().Name
                    If _loadingFlag = 0 Then _scatterPlot.YErrBar.CILevel = GetCombo05().Text
            Case GetCombo14().Name
                    If _loadingFlag = 0 Then _scatterPlot.YErrBar.PercentileLow = GetCombo14().Text

            Case GetCombo13().Name
                    If _loadingFlag = 0 Then _scatterPlot.YErrBar.PercentileHigh = GetCombo13().Text
            Case GetCombo04().Name
                    If _loadingFlag = 0 Then _scatterPlot.XErrBar.Multiplier = GetCombo04().Text
            Case GetCombo02().Name
                    If _loadingFlag = 0 Then _scatterPlot.XErrBar.CILevel = GetCombo02().Text
            Case GetCombo12().Name
                    If _loadingFlag = 0 Then _scatterPlot.XErrBar.PercentileLow = GetCombo12().Text
            Case GetCombo11().Name
                    If _loadingFlag = 0 Then _
                        _scatterPlot.XErrBar.PercentileHigh = GetCombo11().Text

            Case GetComboBox4().Name
                    ' The list row is shifted by one before the lookup: row 2 reads
                    ' _groupIndexes(3). With no row selected, SelectedIndex is -1, which reads
                    ' _groupIndexes(0).
                    _scatterPlot.Legend.TextLabels(_groupIndexes(get_CheckedList1().SelectedIndex + 1)).TxT.Text = GetComboBox4().Text
            Case (get_ComboBox012().Name)
                    _scatterPlot.Axis(0).Label.Text = get_ComboBox012().Text
            Case GetComboBoxNc2().Name
                    _scatterPlot.Axis(1).Label.Text = GetComboBoxNc2().Text
            Case get_ComboBox023().Name
                    _scatterPlot.Axis(2).Label.Text = get_ComboBox023().Text
            Case GetComboBox19().Name
                    _scatterPlot.Axis(3).Label.Text = GetComboBox19().Text

            Case get_ComboBox09().Name
                    _scatterPlot.Labs.Title1(2).Text = get_ComboBox09().Text
            Case get_ComboBox08().Name
                    _scatterPlot.Labs.Title2(2).Text = get_ComboBox08().Text
            Case get_ComboBox072().Name
                    _scatterPlot.Labs.Title1(3).Text = get_ComboBox072().Text
            Case get_ComboBox062().Name
                    _scatterPlot.Labs.Title2(3).Text = get_ComboBox062().Text
            Case GetComboBoxNc10().Name
                    _scatterPlot.Labs.Title1(0).Text = GetComboBoxNc10().Text
            Case GetComboBoxNc8().Name
                    _scatterPlot.Labs.Title2(0).Text = GetComboBoxNc8().Text
            Case GetComboBoxNc6().Name
                    _scatterPlot.Labs.Title1(1).Text = GetComboBoxNc6().Text
            Case GetComboBoxNc4().Name
                    _scatterPlot.Labs.Title2(1).Text = GetComboBoxNc4().Text

            Case get_ComboBox052().Name
                    _scatterPlot.Legend.Label.Text = get_ComboBox052().Text
            Case get_ComboBox2().Name
                    _scatterPlot.Legend.Label2.Text = get_ComboBox2().Text

            Case GetComboBox7().Name
                    ' Axes 0 and 1 share reference settings. Axis 0 takes the edit and axis 1
                    ' copies it, so both stay equal.
                    _scatterPlot.Axis(0).Ref.MaxHold = GetComboBox7().Text
                    _scatterPlot.Axis(1).Ref.MaxHold = _scatterPlot.Axis(0).Ref.MaxHold
            Case GetComboBox8().Name
                    _scatterPlot.Axis(0).Ref.MinHold = GetComboBox8().Text
                    _scatterPlot.Axis(1).Ref.MinHold = _scatterPlot.Axis(0).Ref.MinHold
            Case GetComboBox5().Name
                    ' Axes 3 and 2 are paired the same way, with axis 3 as the source.
                    _scatterPlot.Axis(3).Ref.MaxHold = GetComboBox5().Text
                    _scatterPlot.Axis(2).Ref.MaxHold = _scatterPlot.Axis(3).Ref.MaxHold
            Case GetComboBox6().Name
                    _scatterPlot.Axis(3).Ref.MinHold = GetComboBox6().Text
                    _scatterPlot.Axis(2).Ref.MinHold = _scatterPlot.Axis(3).Ref.MinHold

            Case GetComboBox11().Name
                    _scatterPlot.Axis(0).Ref.MaxLineStr = GetComboBox11().Text
                    _scatterPlot.Axis(1).Ref.MaxLineStr = _scatterPlot.Axis(0).Ref.MaxLineStr
            Case GetComboBox12().Name
                    _scatterPlot.Axis(0).Ref.MinLineStr = GetComboBox12().Text
                    _scatterPlot.Axis(1).Ref.MinLineStr = _scatterPlot.Axis(0).Ref.MinLineStr
            Case (GetComboBox9().Name)
                    _scatterPlot.Axis(3).Ref.MaxLineStr = GetComboBox9().Text
                    _scatterPlot.Axis(2).Ref.MaxLineStr =
                    _scatterPlot.Axis(3).Ref.MaxLineStr
            Case GetComboBox10().Name
                    _scatterPlot.Axis(3).Ref.MinLineStr = GetComboBox10().Text
                    _scatterPlot.Axis(2).Ref.MinLineStr =
                    _scatterPlot.Axis(3).Ref.MinLineStr

            Case (GetComboBox16().Name)
                    _scatterPlot.Axis(3).CrossesAxis = GetComboBox16().Text
            Case GetComboBox15().Name
                    _scatterPlot.Axis(2).CrossesAxis = GetComboBox15().Text
            Case (GetComboBox13().Name)
                    _scatterPlot.Axis(0).CrossesAxis = GetComboBox13().Text
            Case GetComboBox14().Name
                    _scatterPlot.Axis(1).CrossesAxis = GetComboBox14().Text

            Case get_ComboBox05().Name
                    ' The flag is set before CDbl runs. CDbl throws on text that isn't a number,
                    ' such as an empty string, so the flag can be 1 while the range keeps its old
                    ' value and the redraw below is skipped.
                    _exRangeChanged = 1
                    _scatterPlot.Ex.XMin = CDbl(get_ComboBox05().Text)
            Case get_ComboBox04().Name
                    _exRangeChanged = 1
                    _scatterPlot.Ex.XMax = CDbl(get_ComboBox04().Text)
            Case get_ComboBox07().Name
                    _exRangeChanged = 1
                    _scatterPlot.Ex.YMin = CDbl(get_ComboBox07().Text)
            Case (get_ComboBox06().Name)
                    _exRangeChanged = 1
                    _scatterPlot.Ex.YMax = CDbl(get_ComboBox06().Text)

            Case (get_ComboBox032().Name)
                    ' The new text is stored before the rebuild so that the extra lines come from
                    ' all four current grid-line values. Legend labels are rebuilt only after
                    ' that.
                    _scatterPlot.GridLine1(0).Txt = get_ComboBox032().Text
                    Reporting.PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                    RebuildLegendLabels()
            Case GetComboBox17().Name
                    _scatterPlot.GridLine2(0).Txt = GetComboBox17().Text
                    Reporting.PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                    RebuildLegendLabels()
            Case get_ComboBox02().Name
                    _scatterPlot.GridLine1(1).Txt = get_ComboBox02().Text
                    Reporting.PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                    RebuildLegendLabels()
            Case (GetComboBox18().Name)
                    _scatterPlot.GridLine2(1).Txt = GetComboBox18().Text
                    Reporting.PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                    RebuildLegendLabels()
        End Select
        ' Every change made after loading ends here, including ones from a drop-down that matched
        ' no case.
        StartRenderWorker()
    End Sub
End Class
End Namespace
