' Copies a changed spin-box value into the matching setting of the shared _scatterPlot object,
' then asks for a fresh render. The sender's Name is compared with each control's Name in order,
' and the first matching Case makes the assignment. Most branches set one property. One branch
' copies a single value into seven elements. Branches for legend entries and comments use the
' selected row of a checked list, mapped through an index table, to choose which entry to edit.
' Nothing runs until _isLoaded is true, and each handled event after that ends in
' StartRenderWorker.
Namespace ZENDEZO
Partial Public NotInheritable Class ScatterPlotErrorFrm
    Inherits Form

    ''' <summary>
    ''' Shared value-changed handler for many spin boxes; d must be a RenlevoControls.SpinBoxNC,
    ''' because the cast below throws for any other sender type.
    ''' </summary>
    Private Sub SpinBoxValueChanged(ByVal d As Object, _
    ByVal e As System.EventArgs)

        Dim Temp1 As Integer
        Dim Temp2 As Integer

        ' While _isLoaded is false, a value change neither writes to _scatterPlot nor starts a
        ' render, so spin boxes can be filled in without side effects.
        If _isLoaded Then

            ' The sender's Name is read once and tested against each Case in order; only the first
            ' match runs, and a name that matches no Case still falls through to the render call.
            Select Case CType(d, RenlevoControls.SpinBoxNC).Name

                Case Spin2.Name
                    ' The spin value is lowered by one before storing, so a shown value of 3 is
                    ' stored as 2; Spin1 below uses the same shift.
                    _scatterPlot.Spline.Option1 = CInt(Spin2.Value - 1)
                Case Spin1.Name
                    _scatterPlot.Loess.Option2 = CInt(Spin1.Value - 1)
                Case SpinBox26.Name
                    _scatterPlot.Loess.Option1 = CInt(SpinBox26.Value)
                Case SpinBox25.Name
                    _scatterPlot.Loess.Option3 = CInt(SpinBox25.Value)
                Case SpinBox27.Name
                    _scatterPlot.Loess.NumCalcs = CInt(SpinBox27.Value)
                Case Spin3.Name
                    _scatterPlot.Line45FillTransparency = CInt(Spin3.Value)
                Case SpinBox19.Name
                    _scatterPlot.Poly.Option1 = CInt(SpinBox19.Value)
                Case SpinBox23.Name
                    _scatterPlot.MedSmooth.Option1 = CInt(SpinBox23.Value)
                Case GetSpinBox09().Name
                    ' A single spin box sets NumCalcs on all seven elements at once, so they
                    ' always receive the same value from this control.
                    _scatterPlot.CLInd.NumCalcs = CInt(GetSpinBox09().Value)
                    _scatterPlot.CLMean.NumCalcs = CInt(GetSpinBox09().Value)
                    _scatterPlot.ConBand.NumCalcs = CInt(GetSpinBox09().Value)
                    _scatterPlot.ProbEllipse.NumCalcs = CInt(GetSpinBox09().Value)
                    _scatterPlot.Poly.NumCalcs = CInt(GetSpinBox09().Value)
                    _scatterPlot.Spline.NumCalcs = CInt(GetSpinBox09().Value)
                    _scatterPlot.MedSmooth.NumCalcs = CInt(GetSpinBox09().Value)
                Case Spin4.Name
                    _scatterPlot.YErrBar.CrossbarPercentWidth = CInt(Spin4.Value)
                Case Spin5.Name
                    _scatterPlot.XErrBar.CrossbarPercentWidth = CInt(Spin5.Value)

                Case SpinBox08.Name
                    ' The four Alpha settings use CDbl and keep fractions, while the other
                    ' branches use CInt, which rounds to the nearest integer and sends exact
                    ' halves to the even neighbour, so 2.5 becomes 2 and 3.5 becomes 4.
                    _scatterPlot.CLInd.Alpha = CDbl(SpinBox08.Value)
                Case SpinBox12.Name
                    _scatterPlot.ConBand.Alpha = CDbl(SpinBox12.Value)
                Case SpinBox11.Name
                    _scatterPlot.CLMean.Alpha = CDbl(SpinBox11.Value)
                Case SpinBox13.Name
                    _scatterPlot.ProbEllipse.Alpha = CDbl(SpinBox13.Value)

                Case SpinBox2().Name
                    ' The comment is picked by the list's selected index plus one, so the first
                    ' row (index 0) edits Comments(1).
                    With _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1)
                        ' Rotation, and ShiftV and ShiftH below, are indexed by the comment's own
                        ' LayType, so only the value for its current layout type changes.
                        .Rotation(.LayType) = CInt(SpinBox2().Value)
                    End With
                Case SpinBox3().Name
                    With _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1)
                        .ShiftV(.LayType) = CInt(SpinBox3().Value)
                    End With
                Case SpinBox4().Name
                    With _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1)
                        .ShiftH(.LayType) = CInt(SpinBox4().Value)
                    End With

                Case DecimalsSpin.Name
                    _scatterPlot.PD.DataWidth = CInt(DecimalsSpin.Value)
                Case OpacitySpin.Name
                    _scatterPlot.PD.DataHeight = CInt(OpacitySpin.Value)
                Case SpinBoxControl42.Name
                    ' MarginInside slots 0 to 3 are each fed by their own control, one slot per
                    ' branch.
                    _scatterPlot.Legend.MarginInside(0) = CInt(SpinBoxControl42.Value)
                Case SpinBoxControl40.Name
                    _scatterPlot.Legend.MarginInside(1) = CInt(SpinBoxControl40.Value)
                Case SpinBoxControl38.Name
                    _scatterPlot.Legend.MarginInside(2) = CInt(SpinBoxControl38.Value)
                Case SpinBoxControl36.Name
                    _scatterPlot.Legend.MarginInside(3) = CInt(SpinBoxControl36.Value)
                Case SpinBoxControl34.Name
                    _scatterPlot.Legend.MarginInsideBetweenColumns = CInt(SpinBoxControl34.Value)
                Case SpinBox5.Name
                    _scatterPlot.Legend.MarginBetweenRowSections = CInt(SpinBox5.Value)
                Case SpinBoxControl92.Name
                    _scatterPlot.Legend.MarginInsideBetweenSymText = CInt(SpinBoxControl92.Value)

                Case SpinBoxOne.Name
                    _scatterPlot.Legend.Margin(0) = CInt(SpinBoxOne.Value)
                Case SpinBoxControl18.Name
                    _scatterPlot.Legend.Margin(1) = CInt(SpinBoxControl18.Value)
                Case SpinBoxControl24.Name
                    _scatterPlot.Legend.Margin(2) = CInt(SpinBoxControl24.Value)
                Case SpinBoxControl30.Name
                    _scatterPlot.Legend.Margin(3) = CInt(SpinBoxControl30.Value)
                Case SpinBoxNcSlot5.Name
                    _scatterPlot.Legend.SpacingAfter = CInt(SpinBoxNcSlot5.Value)
                Case SpinBoxControl4.Name
                    _scatterPlot.Legend.SpacingBefore = CInt(SpinBoxControl4.Value)
                Case PointSizeSpin.Name
                    _scatterPlot.Legend.ShiftV = CInt(PointSizeSpin.Value)
                Case LineWidthSpin.Name
                    _scatterPlot.Legend.ShiftH = CInt(LineWidthSpin.Value)

                Case SpinBoxControl88.Name
                    ' Entry 0 of SymbolLabels is set directly, while the next branch reaches other
                    ' entries through _sLabIndexes; GroupLabels, TextLabels and ValueLabels2
                    ' follow the same pattern below.
                    _scatterPlot.Legend.SymbolLabels(0).SymbolSize = CInt(SpinBoxControl88.Value)
                Case GetSpinBoxControl70().Name
                    ' The selected row plus one is looked up in _sLabIndexes, and the result is
                    ' the SymbolLabels index that gets the new size.
                    _scatterPlot.Legend.SymbolLabels(_sLabIndexes(CheckedList2.SelectedIndex + 1)).SymbolSize = CInt(GetSpinBoxControl70().Value)
                Case SpinBox1.Name
                    _scatterPlot.Legend.GroupLabels(0).SymbolSize = CInt(SpinBox1.Value)
                Case SpinBoxThree.Name
                    ' Legend.GroupOrder turns the selected row plus one into a GroupLabels index,
                    ' so the size follows the displayed group order rather than storage order.
                    Temp1 = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                    _scatterPlot.Legend.GroupLabels(Temp1).SymbolSize = CInt(SpinBoxThree.Value)
                Case SpinBox1.Name
                    Temp2 = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                    _scatterPlot.Legend.GroupLabels(Temp2).VerticalSpace = CInt(SpinBox1.Value)
                Case SpinBox2.Name
                    _scatterPlot.Legend.TextLabels(_groupIndexes(CheckedList1.SelectedIndex + 1)).VerticalSpace = CInt(SpinBox2.Value)
                Case SpinBox3.Name
                    _scatterPlot.Legend.ValueLabels2(_vLabIndexes(CheckedList3.SelectedIndex + 1)).VerticalSpace = CInt(SpinBox3.Value)
                Case SpinBox4.Name
                    _scatterPlot.Legend.SymbolLabels(_sLabIndexes(CheckedList2.SelectedIndex + 1)).VerticalSpace = CInt(SpinBox4.Value)
                Case SpinBox5.Name
                    _scatterPlot.Legend.TextLabels(0).Width = CInt(SpinBox5.Value)
                Case SpinBox2.Name
                    _scatterPlot.Legend.TextLabels(_groupIndexes(CheckedList1.SelectedIndex + 1)).Width = CInt(SpinBox2.Value)
                Case SpinBox4.Name
                    _scatterPlot.Legend.TextLabels(0).Length = CInt(SpinBox4.Value)
                Case SpinBox3.Name
                    _scatterPlot.Legend.TextLabels(_groupIndexes(CheckedList1.SelectedIndex + 1)).Length = CInt(SpinBox3.Value)
                Case SpinBoxNcSlot3.Name
                    _scatterPlot.Legend.ValueLabels2(0).Width = CInt(SpinBoxNcSlot3.Value)
                Case SpinBoxNcSlot2.Name
                    _scatterPlot.Legend.ValueLabels2(_vLabIndexes(CheckedList3.SelectedIndex + 1)).Width = CInt(SpinBoxNcSlot2.Value)
                Case SpinBoxNcSlot4.Name
                    _scatterPlot.Legend.ValueLabels2(0).Length = CInt(SpinBoxNcSlot4.Value)
                Case SpinBoxNcSlot1.Name
                    _scatterPlot.Legend.ValueLabels2(_vLabIndexes(CheckedList3.SelectedIndex + 1)).Length = CInt(SpinBoxNcSlot1.Value)
                Case SpinBoxNc1.Name
                    ' PD.Margin slots are not fed in control-number order: SpinBoxNc7 sets 0,
                    ' SpinBoxNc5 sets 1, SpinBoxNc1 sets 2 and SpinBoxNc3 sets 3.
                    _scatterPlot.PD.Margin(2) = CInt(SpinBoxNc1.Value)
                Case SpinBoxNc3.Name
                    _scatterPlot.PD.Margin(3) = CInt(SpinBoxNc3.Value)
                Case SpinBoxNc7.Name
                    _scatterPlot.PD.Margin(0) = CInt(SpinBoxNc7.Value)
                Case SpinBoxNc5.Name
                    _scatterPlot.PD.Margin(1) = CInt(SpinBoxNc5.Value)
                Case XMaxSpin.Name
                    _scatterPlot.PD.BackgroundTransparency = CInt(XMaxSpin.Value)
                Case XMinSpin.Name
                    _scatterPlot.PD.InteriorTransparency = CInt(XMinSpin.Value)

                Case MarkerSizeSpin.Name
                    _scatterPlot.Legend.Transparency = CInt(MarkerSizeSpin.Value)

                Case SpinBox01.Name
                    ' The three bin counts and MaxPetals are stored exactly as given, after CInt
                    ' rounding, with no range check in this handler.
                    _scatterPlot.Sun.NumXBins = CInt(SpinBox01.Value)
                Case SpinBox02.Name
                    _scatterPlot.Sun.NumYBins = CInt(SpinBox02.Value)
                Case SpinBox04.Name
                    _scatterPlot.Sun.NumZBins = CInt(SpinBox04.Value)
                Case SpinBox03.Name
                    _scatterPlot.Sun.MaxPetals = CInt(SpinBox03.Value)
                Case SpinBoxTwo.Name
                    ' _exRangeChanged is set to 1 before the new group count is stored on Ex.
                    _exRangeChanged = 1
                    _scatterPlot.Ex.NumGroups = CInt(SpinBoxTwo.Value)
                Case SpinBox01.Name
                    _exRangeChanged = 1
                    _scatterPlot.Ex.NumPointsPerGroup = CInt(SpinBox01.Value)

            End Select

            ' This runs after any Case, and after none, so every value change seen once loading is
            ' done triggers a render.
            StartRenderWorker()

        End If
    End Sub
End Class
End Namespace
