' Applies a changed numeric spin box to the pie chart. The handler finds the control by its Name
' and copies its value into the matching property of _pieChart, then starts a background render.
' The affected settings are comment labels, plot-area data and margins, legend margins and
' spacing, group labels, custom legend labels, connecting lines and the group count. While
' _isLoaded is False nothing is written and nothing is rendered. Settings that belong to one item
' of a collection use the selected row of a companion list, with the zero-based SelectedIndex
' raised by one. For custom legend labels, ResolveLegendLabel turns that row into a label kind and
' a local index, and the kind decides which of three label collections is written.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic
Imports TXTextControl
Imports Nevron.Chart
Imports Nevron.GraphicsCore
Imports RenlevoControls
Imports DataGridView = FarPoint.Win.Spread.FpSpread

Namespace ZENDEZO
Partial Public NotInheritable Class PieChartFrm
    Inherits System.Windows.Forms.Form

    '---------- Private Declarations

#Region " General Control Change Routine "

    Private Sub ApplySpinBoxValue(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'Change Number Spin Boxes

        'This occurs anytime the user resets the options.
        If _isLoaded = False Then
            ' Leaving here skips the StartBackgroundRender call at the end as well, so spin values
            ' set while options are reset cause no redraw.
            Exit Sub
        Else

            ' The cast throws InvalidCastException if a control of another type is wired to this
            ' handler. Matching by Name means that if two Cases have equal names, only the first
            ' one is reached.
            Dim SenderName As String = CType(sender, SpinBoxNC).Name

            ' Several of these locals hold list positions, whatever their names say. ShiftStartX,
            ' ShiftEndX and ShiftEndY are reused below as label or line indices, not as shift
            ' amounts.
            Dim G As Integer
            Dim CustomLab As Enums._CustomLabelType
            Dim LocalIndex As Integer
            Dim I As Integer
            Dim J As Integer
            Dim P As Integer
            Dim K As Integer
            Dim ShiftStartX As Integer
            Dim ShiftEndX As Integer
            Dim ShiftEndY As Integer
            Dim K1 As Integer
            Dim K2 As Integer
            Dim K3 As Integer

            ' There is no Case Else. A spin box not listed here changes nothing on the chart but
            ' still falls through to StartBackgroundRender.
            Select Case SenderName

                'Groups

                '---------- Use Labs.Comments indirectly instead of the Right Labels so that it doesn't get messed up by groups
                Case SpinBoxOne.Name
                    ' Example: selecting the first row (SelectedIndex 0) gives K = 1. With no row
                    ' selected, SelectedIndex is -1 and K becomes 0.
                    K = GetCheckedListBox20().SelectedIndex + 1
                    K1 = SpinBoxOne.Value
                    ' Rotation, ShiftV and ShiftH are indexed by the comment's own LayType. The
                    ' value is stored only for the current layout type, and the other layout types
                    ' keep their values.
                    _pieChart.Labs.Comments(K).Rotation(_pieChart.Labs.Comments(K).LayType) = K1

                Case SpinBoxTwo.Name
                    K = GetCheckedListBox20().SelectedIndex + 1
                    K2 = SpinBoxTwo.Value
                    _pieChart.Labs.Comments(K).ShiftV(_pieChart.Labs.Comments(K).LayType) = K2

                Case SpinBoxThree.Name
                    K = GetCheckedListBox20().SelectedIndex + 1
                    K3 = SpinBoxThree.Value
                    _pieChart.Labs.Comments(K).ShiftH(_pieChart.Labs.Comments(K).LayType) = K3

                Case ExplodeOffsetSpin.Name
                    _pieChart.PlotData.DataWidth = ExplodeOffsetSpin.Value

                Case LabelOffsetSpin.Name
                    _pieChart.PlotData.DataHeight = LabelOffsetSpin.Value

                Case SliceSpin().Name
                    _pieChart.PlotData.StartAngle = SliceSpin().Value

                Case SpinBox10.Name
                    ' The four inside legend margins come from SpinBox10, SpinBox9, SpinBox8 and
                    ' SpinBox7, in index order 0 to 3.
                    _pieChart.Legend.MarginInside(0) = SpinBox10.Value

                Case SpinBox9.Name
                    _pieChart.Legend.MarginInside(1) = SpinBox9.Value

                Case SpinBox8.Name
                    _pieChart.Legend.MarginInside(2) = SpinBox8.Value

                Case SpinBox7.Name
                    _pieChart.Legend.MarginInside(3) = SpinBox7.Value

                Case SpinBox6.Name
                    _pieChart.Legend.MarginInsideBetweenColumns = SpinBox6.Value

                Case spinBoxNC8.Name
                    _pieChart.Legend.MarginBetweenRowSections = spinBoxNC8.Value

                Case SpinBox11.Name
                    _pieChart.Legend.MarginInsideBetweenSymText = SpinBox11.Value

                Case SpinBoxFirst.Name
                    ' The outer legend margins come from SpinBoxFirst, SpinBox3, SpinBox42 and
                    ' SpinBox5, in index order 0 to 3.
                    _pieChart.Legend.Margin(0) = SpinBoxFirst.Value

                Case SpinBox3.Name
                    _pieChart.Legend.Margin(1) = SpinBox3.Value

                Case SpinBox42.Name
                    _pieChart.Legend.Margin(2) = SpinBox42.Value

                Case SpinBox5.Name
                    _pieChart.Legend.Margin(3) = SpinBox5.Value

                Case SpinBox12.Name
                    _pieChart.Legend.SpacingAfter = SpinBox12.Value

                Case SpinBox2.Name
                    _pieChart.Legend.SpacingBefore = SpinBox2.Value

                Case StartAngleSpin.Name
                    _pieChart.Legend.ShiftV = StartAngleSpin.Value

                Case GapWidthSpin.Name
                    _pieChart.Legend.ShiftH = GapWidthSpin.Value

                    '---------- Use GLab indirectly instead of displacement by groups

                Case SpinBox36.Name
                    ' These three Cases always write entry 0 of their label collection. The
                    ' per-label Cases further down write the entry chosen by ResolveLegendLabel
                    ' instead.
                    _pieChart.LegendLabelsOut.GLab(0).TxT.ExtraRadius(0) = SpinBox36.Value

                Case SpinBox40.Name
                    _pieChart.LegendLabelsValues.GLab(0).TxT.ExtraRadius(0) = SpinBox40.Value

                Case SpinBox68.Name
                    _pieChart.LegendLabelsPercents.GLab(0).TxT.ExtraRadius(0) = SpinBox68.Value

                Case SpinBoxFour.Name
                    ' Entry 0 of GroupLabels is set directly here. The next Case goes through
                    ' GroupOrder to reach a selected group.
                    _pieChart.Legend.GroupLabels(0).SymbolSize = SpinBoxFour.Value

                Case SpinBoxThird.Name
                    ' GroupOrder turns the one-based list position into the index used by
                    ' GroupLabels. The size therefore reaches the group shown in the selected row,
                    ' which need not be the group with that number.
                    G = _pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
                    _pieChart.Legend.GroupLabels(G).SymbolSize = SpinBoxThird.Value

                Case SpinBoxNC4.Name
                    I = _pieChart.Legend.GroupOrder(GetCheckedListBox12().SelectedIndex + 1)
                    _pieChart.Legend.GroupLabels(I).VerticalSpace = SpinBoxNC4.Value

                Case GetSpinBox322().Name
                    J = GetCheckedList18().SelectedIndex + 1
                    ' After this call, CustomLab chooses among the out, value and percent label
                    ' collections, and LocalIndex chooses the entry. A kind other than these three
                    ' matches no Case, so no label changes.
                    ResolveLegendLabel(J, CustomLab, LocalIndex)
                    Select Case CustomLab
                        Case Enums._CustomLabelType.Label
                            _pieChart.LegendLabelsOut.GLab(LocalIndex).TxT.ExtraRadius(0) = GetSpinBox322().Value
                        Case Enums._CustomLabelType.Value
                            _pieChart.LegendLabelsValues.GLab(LocalIndex).TxT.ExtraRadius(0) = GetSpinBox322().Value
                        Case Enums._CustomLabelType.Percent
                            _pieChart.LegendLabelsPercents.GLab(LocalIndex).TxT.ExtraRadius(0) = GetSpinBox322().Value
                    End Select

                Case SpinBox86.Name
                    P = GetCheckedList96().SelectedIndex + 1
                    ' This Case and the next three all use the same selected row of
                    ' GetCheckedList96. Each one sets a different start or end shift of that
                    ' connecting line, even though the index variable differs from Case to Case.
                    _pieChart.ConnectingLines.GLine(P).ShiftStartX = SpinBox86.Value

                Case SpinBox82.Name
                    K = GetCheckedList96().SelectedIndex + 1
                    _pieChart.ConnectingLines.GLine(K).ShiftStartY = SpinBox82.Value

                Case SpinCustomLineShiftEndX.Name
                    ShiftEndX = GetCheckedList96().SelectedIndex + 1
                    _pieChart.ConnectingLines.GLine(ShiftEndX).ShiftEndX = SpinCustomLineShiftEndX.Value

                Case SpinCustomLineShiftEndY.Name
                    ShiftEndY = GetCheckedList96().SelectedIndex + 1
                    _pieChart.ConnectingLines.GLine(ShiftEndY).ShiftEndY = SpinCustomLineShiftEndY.Value

                Case GetSpinBox222().Name
                    ' ShiftStartX is only the list position here. The spin value goes to
                    ' Rotation(0) of the resolved label, not to a line shift.
                    ShiftStartX = GetCheckedList18().SelectedIndex + 1
                    ResolveLegendLabel(ShiftStartX, CustomLab, LocalIndex)
                    Select Case CustomLab
                        Case Enums._CustomLabelType.Label
                            _pieChart.LegendLabelsOut.GLab(LocalIndex).TxT.Rotation(0) = GetSpinBox222().Value
                        Case Enums._CustomLabelType.Value
                            _pieChart.LegendLabelsValues.GLab(LocalIndex).TxT.Rotation(0) = GetSpinBox222().Value
                        Case Enums._CustomLabelType.Percent
                            _pieChart.LegendLabelsPercents.GLab(LocalIndex).TxT.Rotation(0) = GetSpinBox222().Value
                    End Select

                Case GetSpinBox26().Name
                    ' ShiftEndY holds the list position here, and the value goes to ShiftH(0). The
                    ' next Case does the same with ShiftEndX and ShiftV(0).
                    ShiftEndY = GetCheckedList18().SelectedIndex + 1
                    ResolveLegendLabel(ShiftEndY, CustomLab, LocalIndex)
                    Select Case CustomLab
                        Case Enums._CustomLabelType.Label
                            _pieChart.LegendLabelsOut.GLab(LocalIndex).TxT.ShiftH(0) = GetSpinBox26().Value
                        Case Enums._CustomLabelType.Value
                            _pieChart.LegendLabelsValues.GLab(LocalIndex).TxT.ShiftH(0) = GetSpinBox26().Value
                        Case Enums._CustomLabelType.Percent
                            _pieChart.LegendLabelsPercents.GLab(LocalIndex).TxT.ShiftH(0) = GetSpinBox26().Value
                    End Select

                Case GetSpinBox30().Name
                    ShiftEndX = GetCheckedList18().SelectedIndex + 1
                    ResolveLegendLabel(ShiftEndX, CustomLab, LocalIndex)
                    Select Case CustomLab
                        Case Enums._CustomLabelType.Label
                            _pieChart.LegendLabelsOut.GLab(LocalIndex).TxT.ShiftV(0) = GetSpinBox30().Value
                        Case Enums._CustomLabelType.Value
                            _pieChart.LegendLabelsValues.GLab(LocalIndex).TxT.ShiftV(0) = GetSpinBox30().Value
                        Case Enums._CustomLabelType.Percent
                            _pieChart.LegendLabelsPercents.GLab(LocalIndex).TxT.ShiftV(0) = GetSpinBox30().Value
                    End Select


                'Plots
                Case SpinBox1.Name
                    ' The plot margins come from SpinBox4, SpinBox32, SpinBox1 and SpinBox22, in
                    ' index order 0 to 3.
                    _pieChart.PlotData.Margin(2) = SpinBox1.Value

                Case SpinBox22.Name
                    _pieChart.PlotData.Margin(3) = SpinBox22.Value

                Case SpinBox4.Name
                    _pieChart.PlotData.Margin(0) = SpinBox4.Value

                Case SpinBox32.Name
                    _pieChart.PlotData.Margin(1) = SpinBox32.Value

                Case PieSizeSpin.Name
                    _pieChart.PlotData.BackgroundTransparency = PieSizeSpin.Value

                Case SpinBoxNc01.Name
                    _pieChart.PlotData.InteriorTransparency = SpinBoxNc01.Value

                Case LineWidthSpin.Name
                    _pieChart.Legend.Transparency = LineWidthSpin.Value

                    'Rows and Columns

                Case SpinBoxSecond.Name
                    ' The flag is set before NumGroups changes, so any later code on this form
                    ' that reads _exYRangeChanged sees that the group count was edited.
                    _exYRangeChanged = 1
                    _pieChart.DataLimits.NumGroups = SpinBoxSecond.Value

            End Select

            ' This runs after every Case, including a name that matched nothing, so each accepted
            ' change leads to a new render.
            StartBackgroundRender()
        End If

    End Sub

#End Region

End Class
End Namespace
