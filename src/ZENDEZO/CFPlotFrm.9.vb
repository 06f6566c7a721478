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
    ''' Shared handler for the spin controls. It works out which setting to store from the sender's
    ''' Name, so every control wired here must be a SpinBoxNC with a distinct Name, or the cast
    ''' throws.
    ''' </summary>
    Private Sub OnSettingChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Nothing is stored or redrawn until the form is initialized, so filling the controls
        ' while loading does not write back into the plot or start redraws.
        If _initialized Then
            'Find name of this spin control
            Dim ctlName As String = CType(sender, RenlevoControls.SpinBoxNC).Name
            'Save the value
            Select Case ctlName
                ' Cases are tested in order and only the first match runs, so a duplicate Name
                ' would reach only the earlier case. A name that matches no case still goes on to
                ' the redraw.
                Case GetSpinSplineDerivatives().Name
                    ' The spin value is stored minus one, e.g. a spin at 3 is saved as 2. The same
                    ' applies to the Loess polynomial order below.
                    _scatterPlot.Spline.Option1 = CInt(GetSpinSplineDerivatives().Value - 1)
                Case GetSpinLoessPolyOrder().Name
                    _scatterPlot.Loess.Option2 = CInt(GetSpinLoessPolyOrder().Value - 1)
                Case get_StepSpinBox2().Name
                    _scatterPlot.Loess.Option1 = CInt(get_StepSpinBox2().Value)
                Case get_MaximumSpinBox().Name
                    _scatterPlot.Loess.Option3 = CInt(get_MaximumSpinBox().Value)
                Case get_DecimalSpinBox().Name
                    _scatterPlot.Loess.NumCalcs = CInt(get_DecimalSpinBox().Value)
                ' One spin sets the count for three smoothers at once, so CLInd, Spline and
                ' MedSmooth always share this value.
                Case get_MinimumSpinBox().Name
                    _scatterPlot.CLInd.NumCalcs = CInt(get_MinimumSpinBox().Value)
                    _scatterPlot.Spline.NumCalcs = CInt(get_MinimumSpinBox().Value)
                    _scatterPlot.MedSmooth.NumCalcs = CInt(get_MinimumSpinBox().Value)
                Case GetSpinAlphaPL().Name
                    ' Alpha is kept as a Double. The other settings go through CInt, which rounds
                    ' half to even, e.g. 2.5 becomes 2.
                    _scatterPlot.CLInd.Alpha = CDbl(GetSpinAlphaPL().Value)
                Case GetSpinBox01().Name
                    ' SelectedIndex is zero based and Comments is reached one higher. With no
                    ' selection (-1) this lands on entry 0. The value is kept per LayType, so each
                    ' layout holds its own rotation.
                    With _scatterPlot.Labs.Comments(get_CheckedList7().SelectedIndex + 1)
                        .Rotation(.LayType) = CInt(GetSpinBox01().Value)
                    End With
                Case GetSpinBox02().Name
                    With _scatterPlot.Labs.Comments(get_CheckedList7().SelectedIndex + 1)
                        .ShiftV(.LayType) = CInt(GetSpinBox02().Value)
                    End With
                Case GetSpinBox03().Name
                    With _scatterPlot.Labs.Comments(get_CheckedList7().SelectedIndex + 1)
                        .ShiftH(.LayType) = CInt(GetSpinBox03().Value)
                    End With
                Case get_WidthSpinBox().Name
                    _scatterPlot.PD.DataWidth = CInt(get_WidthSpinBox().Value)
                Case get_HeightSpinBox().Name
                    _scatterPlot.PD.DataHeight = CInt(get_HeightSpinBox().Value)
                Case SpinBoxSix().Name
                    ' Legend margins are tied to controls by name, not by position: SpinBoxSix
                    ' goes to slot 0 and SpinBoxThree to slot 3.
                    _scatterPlot.Legend.MarginInside(0) = CInt(SpinBoxSix().Value)
                Case SpinBoxFive().Name
                    _scatterPlot.Legend.MarginInside(1) = CInt(SpinBoxFive().Value)
                Case SpinBoxFour().Name
                    _scatterPlot.Legend.MarginInside(2) = CInt(SpinBoxFour().Value)
                Case SpinBoxThree().Name
                    _scatterPlot.Legend.MarginInside(3) = CInt(SpinBoxThree().Value)
                Case SpinBoxTwo().Name
                    _scatterPlot.Legend.MarginInsideBetweenColumns = CInt(SpinBoxTwo().Value)
                Case get_SpinBox4().Name
                    _scatterPlot.Legend.MarginBetweenRowSections = CInt(get_SpinBox4().Value)
                Case SpinBoxNine().Name
                    _scatterPlot.Legend.MarginInsideBetweenSymText = CInt(SpinBoxNine().Value)
                Case get_ValueSpinBox().Name
                    _scatterPlot.Legend.Margin(0) = CInt(get_ValueSpinBox().Value)
                Case GetSpinBox6().Name
                    _scatterPlot.Legend.Margin(1) = CInt(GetSpinBox6().Value)
                Case GetSpinBox7().Name
                    _scatterPlot.Legend.Margin(2) = CInt(GetSpinBox7().Value)
                Case SpinBoxOne().Name
                    _scatterPlot.Legend.Margin(3) = CInt(SpinBoxOne().Value)
                Case GetSpinBox4().Name
                    _scatterPlot.Legend.SpacingAfter = CInt(GetSpinBox4().Value)
                Case GetSpinBox5().Name
                    _scatterPlot.Legend.SpacingBefore = CInt(GetSpinBox5().Value)
                Case get_StepSpinBox().Name
                    _scatterPlot.Legend.ShiftV = CInt(get_StepSpinBox().Value)
                Case get_MaxSpinBox().Name
                    _scatterPlot.Legend.ShiftH = CInt(get_MaxSpinBox().Value)


                Case SpinBoxEight().Name
                    ' Entry 0 is edited by its own spin, separately from the entries picked
                    ' through a list selection.
                    With _scatterPlot.Legend.SymbolLabels(0)
                        .SymbolSize = CInt(SpinBoxEight().Value)
                    End With
                Case SpinBoxSeven().Name
                    ' _sLabIndex turns the list position (plus one) into the SLab index, so list
                    ' order and SLab order may differ.
                    With _scatterPlot.Legend.SymbolLabels(_sLabIndex(get_CheckedList2().SelectedIndex + 1))
                        .SymbolSize = CInt(SpinBoxSeven().Value)
                    End With
                Case GetSpinBox04().Name
                    With _scatterPlot.Legend.GroupLabels(0)
                        .SymbolSize = CInt(GetSpinBox04().Value)
                    End With
                Case get_MaximumSpinBox2().Name
                    Dim K As Integer
                    ' GroupOrder maps the displayed position to the GLab index, so the list can be
                    ' reordered without moving the stored labels.
                    K = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                    With _scatterPlot.Legend.GroupLabels(K)
                        .SymbolSize = CInt(get_MaximumSpinBox2().Value)
                    End With
                Case SpinBoxTen().Name
                    Dim K As Integer
                    K = _scatterPlot.Legend.GroupOrder(get_CheckedList4().SelectedIndex + 1)
                    With _scatterPlot.Legend.GroupLabels(K)
                        .VerticalSpace = CInt(SpinBoxTen().Value)
                    End With
                Case get_SpinBox1().Name
                    ' _groupIds maps the list position to the TLab index, just as _groupValues
                    ' does for VLab.
                    With _scatterPlot.Legend.TextLabels(_groupIds(get_CheckedList1().SelectedIndex + 1))
                        .VerticalSpace = CInt(get_SpinBox1().Value)
                    End With
                Case get_SpinBox2().Name
                    With _scatterPlot.Legend.ValueLabels2(_groupValues(get_CheckedList3().SelectedIndex + 1))
                        .VerticalSpace = CInt(get_SpinBox2().Value)
                    End With
                Case get_SpinBox3().Name
                    With _scatterPlot.Legend.SymbolLabels(_sLabIndex(get_CheckedList2().SelectedIndex + 1))
                        .VerticalSpace = CInt(get_SpinBox3().Value)
                    End With
                Case GetSpinBox20().Name
                    With _scatterPlot.Legend.TextLabels(0)
                        .Width = CInt(GetSpinBox20().Value)
                    End With
                Case GetSpinBox12().Name
                    With _scatterPlot.Legend.TextLabels(_groupIds(get_CheckedList1().SelectedIndex + 1))
                        .Width = CInt(GetSpinBox12().Value)
                    End With
                Case GetSpinBox18().Name
                    With _scatterPlot.Legend.TextLabels(0)
                        .Length = CInt(GetSpinBox18().Value)
                    End With
                Case GetSpinBox15().Name
                    With _scatterPlot.Legend.TextLabels(_groupIds(get_CheckedList1().SelectedIndex + 1))
                        .Length = CInt(GetSpinBox15().Value)
                    End With
                Case GetSpinBox2().Name
                    With _scatterPlot.Legend.ValueLabels2(0)
                        .Width = CInt(GetSpinBox2().Value)
                    End With
                Case GetSpinBox54().Name
                    With _scatterPlot.Legend.ValueLabels2(_groupValues(get_CheckedList3().SelectedIndex + 1))
                        .Width = CInt(GetSpinBox54().Value)
                    End With
                Case GetSpinBox3().Name
                    With _scatterPlot.Legend.ValueLabels2(0)
                        .Length = CInt(GetSpinBox3().Value)
                    End With
                Case GetSpinBox52().Name
                    With _scatterPlot.Legend.ValueLabels2(_groupValues(get_CheckedList3().SelectedIndex + 1))
                        .Length = CInt(GetSpinBox52().Value)
                    End With
                Case GetSpinSlot28().Name
                    _scatterPlot.PD.Margin(2) = CInt(GetSpinSlot28().Value)
                Case GetSpinSlot29().Name
                    _scatterPlot.PD.Margin(3) = CInt(GetSpinSlot29().Value)
                Case GetSpinSlot31().Name
                    _scatterPlot.PD.Margin(0) = CInt(GetSpinSlot31().Value)
                Case GetSpinSlot30().Name
                    _scatterPlot.PD.Margin(1) = CInt(GetSpinSlot30().Value)
                Case GetSpinBoxSlot52().Name
                    _scatterPlot.PD.BackgroundTransparency = CInt(GetSpinBoxSlot52().Value)
                Case GetSpinBoxSlot51().Name
                    _scatterPlot.PD.InteriorTransparency = CInt(GetSpinBoxSlot51().Value)
                Case get_MinSpinBox().Name
                    _scatterPlot.Legend.Transparency = CInt(get_MinSpinBox().Value)
                Case get_MinimumSpinBox2().Name
                    ' Marks that the Ex group or point count changed. Every other setting leaves
                    ' the flag unchanged.
                    _exUpdateFlag = 1
                    _scatterPlot.Ex.NumGroups = CInt(get_MinimumSpinBox2().Value)
                Case GetNumberSpinner1().Name
                    _exUpdateFlag = 1
                    _scatterPlot.Ex.NumPointsPerGroup = CInt(GetNumberSpinner1().Value)
            End Select

            StartBackgroundRedraw()
        End If

    End Sub

End Class
End Namespace
