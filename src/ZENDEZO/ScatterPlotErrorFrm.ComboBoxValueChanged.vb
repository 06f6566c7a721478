' Copies each combo box edit on the scatter plot error form into the matching part of
' _scatterPlot, then starts a re-render. Nothing is written until _isLoaded is set, and the error
' bar settings are also held back while _loadingFlag is non-zero. Reference line settings typed
' for axis 0 or 3 are copied to their paired axis, 1 or 2. Gridline text edits rebuild the extra
' lines and legend labels, and numeric range edits set _exRangeChanged.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits Form

    Private Sub ComboBoxValueChanged(sender As System.Object, e As System.EventArgs)
        ' Combo text set before the form has finished loading raises this event too; leaving here
        ' keeps those values out of _scatterPlot and skips the render.
        If Not _isLoaded Then Exit Sub

        ' Cases are matched by control Name, so each combo needs a unique Name and the first match
        ' wins. A sender that matches no case still falls through to the render, and CType throws
        ' if the sender isn't a ComboBox.
        Select Case CType(sender, ComboBox).Name
            Case GetCombo07().Name
                    ' The eight error bar cases alone check _loadingFlag. The Y error bar is fed
                    ' by combos 07, 05, 14 and 13, and the X error bar by 04, 02, 12 and 11, in
                    ' the order multiplier, CI level, low percentile, high percentile.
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
                    ' The legend entry is found through _groupIndexes at SelectedIndex + 1. With
                    ' the third item selected (index 2), TextLabels(_groupIndexes(3)) gets the
                    ' text, and with nothing selected (index -1), _groupIndexes(0) is used.
                    _scatterPlot.Legend.TextLabels(_groupIndexes(CheckedList1.SelectedIndex + 1)).TxT.Text = GetComboBox4().Text
            Case (ComboBox012.Name)
                    ' Each of the four axis labels, 0 to 3, has its own combo and no pairing.
                    _scatterPlot.Axis(0).Label.Text = ComboBox012.Text
            Case ComboBoxNc2.Name
                    _scatterPlot.Axis(1).Label.Text = ComboBoxNc2.Text
            Case ComboBox023.Name
                    _scatterPlot.Axis(2).Label.Text = ComboBox023.Text
            Case ComboBox19.Name
                    _scatterPlot.Axis(3).Label.Text = ComboBox19.Text

            Case ComboBox09.Name
                    ' Title1 and Title2 are each indexed 0 to 3, and every slot is set by a
                    ' separate combo.
                    _scatterPlot.Labs.Title1(2).Text = ComboBox09.Text
            Case ComboBox08.Name
                    _scatterPlot.Labs.Title2(2).Text = ComboBox08.Text
            Case ComboBox072.Name
                    _scatterPlot.Labs.Title1(3).Text = ComboBox072.Text
            Case ComboBox062.Name
                    _scatterPlot.Labs.Title2(3).Text = ComboBox062.Text
            Case ComboBoxNc10.Name
                    _scatterPlot.Labs.Title1(0).Text = ComboBoxNc10.Text
            Case ComboBoxNc8.Name
                    _scatterPlot.Labs.Title2(0).Text = ComboBoxNc8.Text
            Case ComboBoxNC6.Name
                    _scatterPlot.Labs.Title1(1).Text = ComboBoxNC6.Text
            Case ComboBoxNC4.Name
                    _scatterPlot.Labs.Title2(1).Text = ComboBoxNC4.Text

            Case ComboBox052.Name
                    _scatterPlot.Legend.Label.Text = ComboBox052.Text
            Case ComboBox2.Name
                    _scatterPlot.Legend.Label2.Text = ComboBox2.Text

            Case ComboBox7.Name
                    ' Axis 1 copies the value stored on axis 0 rather than the raw text, so both
                    ' axes end up holding whatever axis 0 kept.
                    _scatterPlot.Axis(0).Ref.MaxHold = ComboBox7.Text
                    _scatterPlot.Axis(1).Ref.MaxHold = _scatterPlot.Axis(0).Ref.MaxHold
            Case ComboBox8.Name
                    _scatterPlot.Axis(0).Ref.MinHold = ComboBox8.Text
                    _scatterPlot.Axis(1).Ref.MinHold = _scatterPlot.Axis(0).Ref.MinHold
            Case ComboBox5.Name
                    ' Axes 3 and 2 are paired the same way, with axis 3 written first and axis 2
                    ' copied from it.
                    _scatterPlot.Axis(3).Ref.MaxHold = ComboBox5.Text
                    _scatterPlot.Axis(2).Ref.MaxHold = _scatterPlot.Axis(3).Ref.MaxHold
            Case ComboBox6.Name
                    _scatterPlot.Axis(3).Ref.MinHold = ComboBox6.Text
                    _scatterPlot.Axis(2).Ref.MinHold = _scatterPlot.Axis(3).Ref.MinHold

            Case ComboBox11.Name
                    ' The line style strings follow the same pairing: axis 0 to 1 and axis 3 to 2.
                    _scatterPlot.Axis(0).Ref.MaxLineStr = ComboBox11.Text
                    _scatterPlot.Axis(1).Ref.MaxLineStr = _scatterPlot.Axis(0).Ref.MaxLineStr
            Case ComboBox12.Name
                    _scatterPlot.Axis(0).Ref.MinLineStr = ComboBox12.Text
                    _scatterPlot.Axis(1).Ref.MinLineStr = _scatterPlot.Axis(0).Ref.MinLineStr
            Case (ComboBox9.Name)
                    _scatterPlot.Axis(3).Ref.MaxLineStr = ComboBox9.Text
                    _scatterPlot.Axis(2).Ref.MaxLineStr =
                    _scatterPlot.Axis(3).Ref.MaxLineStr
            Case ComboBox10.Name
                    _scatterPlot.Axis(3).Ref.MinLineStr = ComboBox10.Text
                    _scatterPlot.Axis(2).Ref.MinLineStr =
                    _scatterPlot.Axis(3).Ref.MinLineStr

            Case (ComboBox16.Name)
                    ' CrossesAxis is set per axis and is not copied to the paired axis.
                    _scatterPlot.Axis(3).CrossesAxis = ComboBox16.Text
            Case ComboBox15.Name
                    _scatterPlot.Axis(2).CrossesAxis = ComboBox15.Text
            Case (ComboBox13.Name)
                    _scatterPlot.Axis(0).CrossesAxis = ComboBox13.Text
            Case ComboBox14.Name
                    _scatterPlot.Axis(1).CrossesAxis = ComboBox14.Text

            Case ComboBox05.Name
                    ' Text that isn't a number, such as an empty string, is skipped, and the flag
                    ' is set only with the value.
                    If IsNumeric(ComboBox05.Text) Then
                        ' The flag is only ever raised here, never cleared, so one accepted number
                        ' leaves it at 1 even if later entries are skipped.
                        _exRangeChanged = 1
                        _scatterPlot.Ex.XMin = CDbl(ComboBox05.Text)
                    End If
            Case ComboBox04.Name
                    If IsNumeric(ComboBox04.Text) Then
                        _exRangeChanged = 1
                        _scatterPlot.Ex.XMax = CDbl(ComboBox04.Text)
                    End If
            Case ComboBox07.Name
                    If IsNumeric(ComboBox07.Text) Then
                        _exRangeChanged = 1
                        _scatterPlot.Ex.YMin = CDbl(ComboBox07.Text)
                    End If
            Case (ComboBox06.Name)
                    If IsNumeric(ComboBox06.Text) Then
                        _exRangeChanged = 1
                        _scatterPlot.Ex.YMax = CDbl(ComboBox06.Text)
                    End If

            Case (ComboBox032.Name)
                    _scatterPlot.GridLine1(0).Txt = ComboBox032.Text
                    ' The text is stored before BuildExtraLines runs, so the build reads the new
                    ' value. All four gridline objects are passed on every edit, and the legend
                    ' labels are rebuilt afterwards to match the new lines.
                    Reporting.PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                    RebuildLegendLabels()
            Case ComboBox17.Name
                    _scatterPlot.GridLine2(0).Txt = ComboBox17.Text
                    Reporting.PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                    RebuildLegendLabels()
            Case ComboBox02.Name
                    _scatterPlot.GridLine1(1).Txt = ComboBox02.Text
                    Reporting.PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                    RebuildLegendLabels()
            Case (ComboBox18.Name)
                    _scatterPlot.GridLine2(1).Txt = ComboBox18.Text
                    Reporting.PlotFormFactory.BuildExtraLines(_scatterPlot.NumExtraLines, _scatterPlot.ExtraLines, _scatterPlot.ExtraLineAddEnds, _scatterPlot.GridLine1(0), _scatterPlot.GridLine2(0), _scatterPlot.GridLine1(1), _scatterPlot.GridLine2(1))
                    RebuildLegendLabels()
        End Select
        ' This runs for every event past the load guard, including unmatched senders and skipped
        ' non-numeric range text.
        StartRenderWorker()
    End Sub
End Class
End Namespace
