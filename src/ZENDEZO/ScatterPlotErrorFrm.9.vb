Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits Form

    ''' <summary>
    ''' Shared ValueChanged handler for the form's spin boxes. It dispatches on the sender's Name,
    ''' so the sender must be a SpinBoxNC or the cast throws.
    ''' </summary>
    Private Sub SpinBoxValueChanged(ByVal d As Object, _
    ByVal e As System.EventArgs)

        Dim Temp1 As Integer
        Dim Temp2 As Integer

        ' Changes raised before the form has finished loading are ignored and do not redraw the
        ' chart.
        If _isLoaded Then

            ' Cases are tested in order and the first matching name wins. A sender matching no
            ' case still triggers a redraw.
            Select Case CType(d, RenlevoControls.SpinBoxNC).Name

                Case GetSpin2().Name
                    ' Stored one below the displayed value, so a spin value of 3 becomes Option1 =
                    ' 2.
                    _scatterPlot.Spline.Option1 = CInt(GetSpin2().Value - 1)
                Case GetSpin1().Name
                    ' Also stored one below the displayed value. Option1 and Option3 below are
                    ' stored as shown.
                    _scatterPlot.Loess.Option2 = CInt(GetSpin1().Value - 1)
                Case GetSpinBox26().Name
                    _scatterPlot.Loess.Option1 = CInt(GetSpinBox26().Value)
                Case GetSpinBox25().Name
                    _scatterPlot.Loess.Option3 = CInt(GetSpinBox25().Value)
                Case GetSpinBox27().Name
                    ' Loess keeps its own NumCalcs, so SpinBox09 below leaves it alone.
                    _scatterPlot.Loess.NumCalcs = CInt(GetSpinBox27().Value)
                Case GetSpin3().Name
                    _scatterPlot.Line45FillTransparency = CInt(GetSpin3().Value)
                Case GetSpinBox19().Name
                    _scatterPlot.Poly.Option1 = CInt(GetSpinBox19().Value)
                Case GetSpinBox23().Name
                    _scatterPlot.MedSmooth.Option1 = CInt(GetSpinBox23().Value)
                Case GetSpinBox09().Name
                    ' One spin box sets NumCalcs for all seven components. Adding a component that
                    ' should follow it means adding a line here.
                    _scatterPlot.CLInd.NumCalcs = CInt(GetSpinBox09().Value)
                    _scatterPlot.CLMean.NumCalcs = CInt(GetSpinBox09().Value)
                    _scatterPlot.ConBand.NumCalcs = CInt(GetSpinBox09().Value)
                    _scatterPlot.ProbEllipse.NumCalcs = CInt(GetSpinBox09().Value)
                    _scatterPlot.Poly.NumCalcs = CInt(GetSpinBox09().Value)
                    _scatterPlot.Spline.NumCalcs = CInt(GetSpinBox09().Value)
                    _scatterPlot.MedSmooth.NumCalcs = CInt(GetSpinBox09().Value)
                Case GetSpin4().Name
                    _scatterPlot.YErrBar.CrossbarPercentWidth = CInt(GetSpin4().Value)
                Case GetSpin5().Name
                    _scatterPlot.XErrBar.CrossbarPercentWidth = CInt(GetSpin5().Value)

                Case GetSpinBox08().Name
                    ' The alpha settings keep the fraction via CDbl. The other cases use CInt,
                    ' which rounds halves to even (2.5 becomes 2, 3.5 becomes 4).
                    _scatterPlot.CLInd.Alpha = CDbl(GetSpinBox08().Value)
                Case GetSpinBox12().Name
                    _scatterPlot.ConBand.Alpha = CDbl(GetSpinBox12().Value)
                Case GetSpinBox11().Name
                    _scatterPlot.CLMean.Alpha = CDbl(GetSpinBox11().Value)
                Case GetSpinBox13().Name
                    _scatterPlot.ProbEllipse.Alpha = CDbl(GetSpinBox13().Value)

                Case SpinBox2().Name
                    ' The target comment is the list's selected position plus one, so position 0
                    ' edits Comments(1).
                    With _scatterPlot.Labs.Comments(get_CheckedList7().SelectedIndex + 1)
                        ' Only the entry for the comment's current LayType changes. Other layouts
                        ' keep their rotation.
                        .Rotation(.LayType) = CInt(SpinBox2().Value)
                    End With
                Case SpinBox3().Name
                    With _scatterPlot.Labs.Comments(get_CheckedList7().SelectedIndex + 1)
                        .ShiftV(.LayType) = CInt(SpinBox3().Value)
                    End With
                Case SpinBox4().Name
                    With _scatterPlot.Labs.Comments(get_CheckedList7().SelectedIndex + 1)
                        .ShiftH(.LayType) = CInt(SpinBox4().Value)
                    End With

                Case get_DecimalsSpin().Name
                    _scatterPlot.PD.DataWidth = CInt(get_DecimalsSpin().Value)
                Case get_OpacitySpin().Name
                    _scatterPlot.PD.DataHeight = CInt(get_OpacitySpin().Value)
                Case GetSpinBoxControl42().Name
                    _scatterPlot.Legend.MarginInside(0) = CInt(GetSpinBoxControl42().Value)
                Case GetSpinBoxControl40().Name
                    _scatterPlot.Legend.MarginInside(1) = CInt(GetSpinBoxControl40().Value)
                Case GetSpinBoxControl38().Name
                    _scatterPlot.Legend.MarginInside(2) = CInt(GetSpinBoxControl38().Value)
                Case GetSpinBoxControl36().Name
                    _scatterPlot.Legend.MarginInside(3) = CInt(GetSpinBoxControl36().Value)
                Case GetSpinBoxControl34().Name
                    _scatterPlot.Legend.MarginInsideBetweenColumns = CInt(GetSpinBoxControl34().Value)
                Case get_SpinBox5().Name
                    _scatterPlot.Legend.MarginBetweenRowSections = CInt(get_SpinBox5().Value)
                Case GetSpinBoxControl92().Name
                    _scatterPlot.Legend.MarginInsideBetweenSymText = CInt(GetSpinBoxControl92().Value)

                Case GetSpinBoxOne().Name
                    _scatterPlot.Legend.Margin(0) = CInt(GetSpinBoxOne().Value)
                Case GetSpinBoxControl18().Name
                    _scatterPlot.Legend.Margin(1) = CInt(GetSpinBoxControl18().Value)
                Case GetSpinBoxControl24().Name
                    _scatterPlot.Legend.Margin(2) = CInt(GetSpinBoxControl24().Value)
                Case GetSpinBoxControl30().Name
                    _scatterPlot.Legend.Margin(3) = CInt(GetSpinBoxControl30().Value)
                Case GetSpinBoxNcSlot5().Name
                    _scatterPlot.Legend.SpacingAfter = CInt(GetSpinBoxNcSlot5().Value)
                Case GetSpinBoxControl4().Name
                    _scatterPlot.Legend.SpacingBefore = CInt(GetSpinBoxControl4().Value)
                Case get_PointSizeSpin().Name
                    _scatterPlot.Legend.ShiftV = CInt(get_PointSizeSpin().Value)
                Case get_LineWidthSpin().Name
                    _scatterPlot.Legend.ShiftH = CInt(get_LineWidthSpin().Value)

                Case GetSpinBoxControl88().Name
                    ' Entry 0 has its own spin box. Selected entries are reached through
                    ' _sLabIndexes by list position plus one.
                    _scatterPlot.Legend.SymbolLabels(0).SymbolSize = CInt(GetSpinBoxControl88().Value)
                Case GetSpinBoxControl70().Name
                    _scatterPlot.Legend.SymbolLabels(_sLabIndexes(get_CheckedList2().SelectedIndex + 1)).SymbolSize = CInt(GetSpinBoxControl70().Value)
                Case GetSpinBox1().Name
                    _scatterPlot.Legend.GroupLabels(0).SymbolSize = CInt(GetSpinBox1().Value)
                Case GetSpinBoxThree().Name
                    ' The list position maps to a group through GroupOrder, so the edited GLab
                    ' follows the legend order, not the list order.
                    Temp1 = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                    _scatterPlot.Legend.GroupLabels(Temp1).SymbolSize = CInt(GetSpinBoxThree().Value)
                Case get_SpinBox1().Name
                    Temp2 = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                    _scatterPlot.Legend.GroupLabels(Temp2).VerticalSpace = CInt(get_SpinBox1().Value)
                Case get_SpinBox2().Name
                    ' TLab entries are looked up through _groupIndexes, and VLab and SLab through
                    ' their own index maps. Each map is read at position plus one.
                    _scatterPlot.Legend.TextLabels(_groupIndexes(get_CheckedList1().SelectedIndex + 1)).VerticalSpace = CInt(get_SpinBox2().Value)
                Case get_SpinBox3().Name
                    _scatterPlot.Legend.ValueLabels2(_vLabIndexes(get_CheckedList3().SelectedIndex + 1)).VerticalSpace = CInt(get_SpinBox3().Value)
                Case get_SpinBox4().Name
                    _scatterPlot.Legend.SymbolLabels(_sLabIndexes(get_CheckedList2().SelectedIndex + 1)).VerticalSpace = CInt(get_SpinBox4().Value)
                Case GetSpinBox5().Name
                    _scatterPlot.Legend.TextLabels(0).Width = CInt(GetSpinBox5().Value)
                Case GetSpinBox2().Name
                    _scatterPlot.Legend.TextLabels(_groupIndexes(get_CheckedList1().SelectedIndex + 1)).Width = CInt(GetSpinBox2().Value)
                Case GetSpinBox4().Name
                    _scatterPlot.Legend.TextLabels(0).Length = CInt(GetSpinBox4().Value)
                Case GetSpinBox3().Name
                    _scatterPlot.Legend.TextLabels(_groupIndexes(get_CheckedList1().SelectedIndex + 1)).Length = CInt(GetSpinBox3().Value)
                Case GetSpinBoxNcSlot3().Name
                    _scatterPlot.Legend.ValueLabels2(0).Width = CInt(GetSpinBoxNcSlot3().Value)
                Case GetSpinBoxNcSlot2().Name
                    _scatterPlot.Legend.ValueLabels2(_vLabIndexes(get_CheckedList3().SelectedIndex + 1)).Width = CInt(GetSpinBoxNcSlot2().Value)
                Case GetSpinBoxNcSlot4().Name
                    _scatterPlot.Legend.ValueLabels2(0).Length = CInt(GetSpinBoxNcSlot4().Value)
                Case GetSpinBoxNcSlot1().Name
                    _scatterPlot.Legend.ValueLabels2(_vLabIndexes(get_CheckedList3().SelectedIndex + 1)).Length = CInt(GetSpinBoxNcSlot1().Value)
                Case GetSpinBoxNc1().Name
                    ' Margin slots do not follow control numbering: Nc7 sets 0, Nc5 sets 1, Nc1
                    ' sets 2 and Nc3 sets 3. Keep this mapping when moving controls.
                    _scatterPlot.PD.Margin(2) = CInt(GetSpinBoxNc1().Value)
                Case GetSpinBoxNc3().Name
                    _scatterPlot.PD.Margin(3) = CInt(GetSpinBoxNc3().Value)
                Case GetSpinBoxNc7().Name
                    _scatterPlot.PD.Margin(0) = CInt(GetSpinBoxNc7().Value)
                Case GetSpinBoxNc5().Name
                    _scatterPlot.PD.Margin(1) = CInt(GetSpinBoxNc5().Value)
                Case get_XMaxSpin().Name
                    _scatterPlot.PD.BackgroundTransparency = CInt(get_XMaxSpin().Value)
                Case get_XMinSpin().Name
                    _scatterPlot.PD.InteriorTransparency = CInt(get_XMinSpin().Value)

                Case get_MarkerSizeSpin().Name
                    _scatterPlot.Legend.Transparency = CInt(get_MarkerSizeSpin().Value)

                Case GetSpinBox01().Name
                    _scatterPlot.Sun.NumXBins = CInt(GetSpinBox01().Value)
                Case GetSpinBox02().Name
                    _scatterPlot.Sun.NumYBins = CInt(GetSpinBox02().Value)
                Case GetSpinBox04().Name
                    _scatterPlot.Sun.NumZBins = CInt(GetSpinBox04().Value)
                Case GetSpinBox03().Name
                    _scatterPlot.Sun.MaxPetals = CInt(GetSpinBox03().Value)
                Case GetSpinBoxTwo().Name
                    ' Only the two Ex settings raise this flag, and this method never clears it.
                    _exRangeChanged = 1
                    _scatterPlot.Ex.NumGroups = CInt(GetSpinBoxTwo().Value)
                Case get_SpinBox01().Name
                    _exRangeChanged = 1
                    _scatterPlot.Ex.NumPointsPerGroup = CInt(get_SpinBox01().Value)

            End Select

            ' Runs once per handled ValueChanged, so each step of a spin box starts a redraw.
            StartRenderWorker()

        End If
    End Sub
End Class
End Namespace
