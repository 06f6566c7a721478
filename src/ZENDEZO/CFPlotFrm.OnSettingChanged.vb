' Pushes each spin-box edit on the plot settings form into the matching field of the _scatterPlot
' model and then asks for a redraw. One shared handler serves many spin controls. It casts the
' sender and reads its Name, and a Select Case on control names picks the single model property to
' write, converting the value with CInt (or CDbl for the alpha level). Several cases first take
' the row selected in a companion checked list and map it through a lookup (_sLabIndex, _groupIds,
' _groupValues, GroupOrder) to reach the label or comment being edited. Nothing happens until
' _initialized is set.
Option Strict Off
Option Explicit On

Imports System.Math

Imports TXTextControl
Imports Nevron.Presentation
Imports Nevron.Chart
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class CFPlotFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared event handler for the spin controls. The sender must be a RenlevoControls.SpinBoxNC,
    ''' because CType throws InvalidCastException for any other type.
    ''' </summary>
    Private Sub OnSettingChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Skips everything, including the redraw, while _initialized is False, so values loaded
        ' into the controls during setup are not written back to the model.
        If _initialized Then
            'Find name of this spin control
            Dim ctlName As String = CType(sender, RenlevoControls.SpinBoxNC).Name
            'Save the value
            Select Case ctlName
                ' Cases are tested top to bottom, and only the first whose control Name equals
                ' ctlName runs. A name that matches no case changes nothing but still reaches the
                ' redraw.
                Case SpinSplineDerivatives.Name
                    ' Stores one less than the shown value, e.g. a spin value of 3 is saved as
                    ' Option1 = 2. Loess.Option2 below is offset the same way.
                    _scatterPlot.Spline.Option1 = CInt(SpinSplineDerivatives.Value - 1)
                Case SpinLoessPolyOrder.Name
                    _scatterPlot.Loess.Option2 = CInt(SpinLoessPolyOrder.Value - 1)
                Case StepSpinBox2.Name
                    ' CInt rounds to the nearest integer with ties to even, so a value of 2.5 is
                    ' stored as 2. The same conversion applies to every integer setting here.
                    _scatterPlot.Loess.Option1 = CInt(StepSpinBox2.Value)
                Case MaximumSpinBox.Name
                    _scatterPlot.Loess.Option3 = CInt(MaximumSpinBox.Value)
                Case DecimalSpinBox.Name
                    _scatterPlot.Loess.NumCalcs = CInt(DecimalSpinBox.Value)
                Case MinimumSpinBox.Name
                    ' One control sets the same NumCalcs on three smoothers (CLInd, Spline,
                    ' MedSmooth), so all three hold this count after the edit.
                    _scatterPlot.CLInd.NumCalcs = CInt(MinimumSpinBox.Value)
                    _scatterPlot.Spline.NumCalcs = CInt(MinimumSpinBox.Value)
                    _scatterPlot.MedSmooth.NumCalcs = CInt(MinimumSpinBox.Value)
                Case SpinAlphaPL.Name
                    ' CDbl keeps the fractional part, unlike the CInt conversions elsewhere, e.g.
                    ' 0.05 is stored as 0.05.
                    _scatterPlot.CLInd.Alpha = CDbl(SpinAlphaPL.Value)
                Case SpinBox01.Name
                    ' The comment edited is the one selected in CheckedList7, with its zero-based
                    ' index shifted up by one. The value goes into the per-layout slot given by
                    ' that comment's own LayType.
                    With _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1)
                        .Rotation(.LayType) = CInt(SpinBox01.Value)
                    End With
                Case SpinBox02.Name
                    With _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1)
                        .ShiftV(.LayType) = CInt(SpinBox02.Value)
                    End With
                Case SpinBox03.Name
                    With _scatterPlot.Labs.Comments(CheckedList7.SelectedIndex + 1)
                        .ShiftH(.LayType) = CInt(SpinBox03.Value)
                    End With
                Case WidthSpinBox.Name
                    _scatterPlot.PD.DataWidth = CInt(WidthSpinBox.Value)
                Case HeightSpinBox.Name
                    _scatterPlot.PD.DataHeight = CInt(HeightSpinBox.Value)
                Case SpinBoxSix().Name
                    ' MarginInside slots 0 to 3 are each fed by a different control: SpinBoxSix,
                    ' SpinBoxFive, SpinBoxFour and SpinBoxThree, in that order.
                    _scatterPlot.Legend.MarginInside(0) = CInt(SpinBoxSix().Value)
                Case SpinBoxFive().Name
                    _scatterPlot.Legend.MarginInside(1) = CInt(SpinBoxFive().Value)
                Case SpinBoxFour().Name
                    _scatterPlot.Legend.MarginInside(2) = CInt(SpinBoxFour().Value)
                Case SpinBoxThree().Name
                    _scatterPlot.Legend.MarginInside(3) = CInt(SpinBoxThree().Value)
                Case SpinBoxTwo().Name
                    _scatterPlot.Legend.MarginInsideBetweenColumns = CInt(SpinBoxTwo().Value)
                Case SpinBox4.Name
                    _scatterPlot.Legend.MarginBetweenRowSections = CInt(SpinBox4.Value)
                Case SpinBoxNine().Name
                    _scatterPlot.Legend.MarginInsideBetweenSymText = CInt(SpinBoxNine().Value)
                Case ValueSpinBox.Name
                    ' Outer legend margin slots 0 to 3 come from ValueSpinBox, SpinBox6, SpinBox7
                    ' and SpinBoxOne.
                    _scatterPlot.Legend.Margin(0) = CInt(ValueSpinBox.Value)
                Case SpinBox6.Name
                    _scatterPlot.Legend.Margin(1) = CInt(SpinBox6.Value)
                Case SpinBox7.Name
                    _scatterPlot.Legend.Margin(2) = CInt(SpinBox7.Value)
                Case SpinBoxOne().Name
                    _scatterPlot.Legend.Margin(3) = CInt(SpinBoxOne().Value)
                Case SpinBox4.Name
                    _scatterPlot.Legend.SpacingAfter = CInt(SpinBox4.Value)
                Case SpinBox5.Name
                    _scatterPlot.Legend.SpacingBefore = CInt(SpinBox5.Value)
                Case StepSpinBox.Name
                    _scatterPlot.Legend.ShiftV = CInt(StepSpinBox.Value)
                Case MaxSpinBox.Name
                    _scatterPlot.Legend.ShiftH = CInt(MaxSpinBox.Value)


                Case SpinBoxEight().Name
                    ' Entry 0 of SymbolLabels is edited directly here. SpinBoxSeven below edits
                    ' the entry for the selected CheckedList2 row, mapped through _sLabIndex.
                    With _scatterPlot.Legend.SymbolLabels(0)
                        .SymbolSize = CInt(SpinBoxEight().Value)
                    End With
                Case SpinBoxSeven().Name
                    With _scatterPlot.Legend.SymbolLabels(_sLabIndex(CheckedList2.SelectedIndex + 1))
                        .SymbolSize = CInt(SpinBoxSeven().Value)
                    End With
                Case SpinBox04.Name
                    With _scatterPlot.Legend.GroupLabels(0)
                        .SymbolSize = CInt(SpinBox04.Value)
                    End With
                Case MaximumSpinBox2.Name
                    Dim K As Integer
                    ' GroupOrder turns the CheckedList4 position (plus one) into the GroupLabels
                    ' index K; e.g. if GroupOrder(2) is 5, the second row edits GroupLabels(5).
                    K = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                    With _scatterPlot.Legend.GroupLabels(K)
                        .SymbolSize = CInt(MaximumSpinBox2.Value)
                    End With
                Case SpinBoxTen().Name
                    Dim K As Integer
                    K = _scatterPlot.Legend.GroupOrder(CheckedList4.SelectedIndex + 1)
                    With _scatterPlot.Legend.GroupLabels(K)
                        .VerticalSpace = CInt(SpinBoxTen().Value)
                    End With
                Case SpinBox1.Name
                    ' The CheckedList1 row is mapped through _groupIds to pick the text label,
                    ' just as CheckedList3 rows go through _groupValues for ValueLabels2.
                    With _scatterPlot.Legend.TextLabels(_groupIds(CheckedList1.SelectedIndex + 1))
                        .VerticalSpace = CInt(SpinBox1.Value)
                    End With
                Case SpinBox2.Name
                    With _scatterPlot.Legend.ValueLabels2(_groupValues(CheckedList3.SelectedIndex + 1))
                        .VerticalSpace = CInt(SpinBox2.Value)
                    End With
                Case SpinBox3.Name
                    With _scatterPlot.Legend.SymbolLabels(_sLabIndex(CheckedList2.SelectedIndex + 1))
                        .VerticalSpace = CInt(SpinBox3.Value)
                    End With
                Case SpinBox20.Name
                    ' Index 0 entries of TextLabels and ValueLabels2 are set by their own
                    ' controls, separate from the controls that edit the selected row's entry.
                    With _scatterPlot.Legend.TextLabels(0)
                        .Width = CInt(SpinBox20.Value)
                    End With
                Case SpinBox12.Name
                    With _scatterPlot.Legend.TextLabels(_groupIds(CheckedList1.SelectedIndex + 1))
                        .Width = CInt(SpinBox12.Value)
                    End With
                Case SpinBox18.Name
                    With _scatterPlot.Legend.TextLabels(0)
                        .Length = CInt(SpinBox18.Value)
                    End With
                Case SpinBox15.Name
                    With _scatterPlot.Legend.TextLabels(_groupIds(CheckedList1.SelectedIndex + 1))
                        .Length = CInt(SpinBox15.Value)
                    End With
                Case SpinBox2.Name
                    With _scatterPlot.Legend.ValueLabels2(0)
                        .Width = CInt(SpinBox2.Value)
                    End With
                Case SpinBox54.Name
                    With _scatterPlot.Legend.ValueLabels2(_groupValues(CheckedList3.SelectedIndex + 1))
                        .Width = CInt(SpinBox54.Value)
                    End With
                Case SpinBox3.Name
                    With _scatterPlot.Legend.ValueLabels2(0)
                        .Length = CInt(SpinBox3.Value)
                    End With
                Case SpinBox52.Name
                    With _scatterPlot.Legend.ValueLabels2(_groupValues(CheckedList3.SelectedIndex + 1))
                        .Length = CInt(SpinBox52.Value)
                    End With
                Case SpinSlot28.Name
                    ' PD.Margin slots are not filled in control-number order: SpinSlot31 sets slot
                    ' 0, SpinSlot30 slot 1, SpinSlot28 slot 2 and SpinSlot29 slot 3.
                    _scatterPlot.PD.Margin(2) = CInt(SpinSlot28.Value)
                Case SpinSlot29.Name
                    _scatterPlot.PD.Margin(3) = CInt(SpinSlot29.Value)
                Case SpinSlot31.Name
                    _scatterPlot.PD.Margin(0) = CInt(SpinSlot31.Value)
                Case SpinSlot30.Name
                    _scatterPlot.PD.Margin(1) = CInt(SpinSlot30.Value)
                Case SpinBoxSlot52.Name
                    _scatterPlot.PD.BackgroundTransparency = CInt(SpinBoxSlot52.Value)
                Case SpinBoxSlot51.Name
                    _scatterPlot.PD.InteriorTransparency = CInt(SpinBoxSlot51.Value)
                Case MinSpinBox.Name
                    _scatterPlot.Legend.Transparency = CInt(MinSpinBox.Value)
                Case MinimumSpinBox2.Name
                    ' _exUpdateFlag is set to 1 only in the two Ex cases, before the new group
                    ' count or points per group is stored.
                    _exUpdateFlag = 1
                    _scatterPlot.Ex.NumGroups = CInt(MinimumSpinBox2.Value)
                Case NumberSpinner1.Name
                    _exUpdateFlag = 1
                    _scatterPlot.Ex.NumPointsPerGroup = CInt(NumberSpinner1.Value)
            End Select

            ' Runs after any case, or none, as long as the form is initialized, so each accepted
            ' edit is followed by a redraw request.
            StartBackgroundRedraw()
        End If

    End Sub

End Class
End Namespace
