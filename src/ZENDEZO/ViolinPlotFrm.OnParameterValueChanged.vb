' Pushes edits from the form's numeric spin boxes into the violin plot settings. When the form is
' ready, it finds which spin box raised the event by comparing names, copies that box's value into
' the matching plot property, then reruns the plot worker.
Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub OnParameterValueChanged(sender As Object, e As EventArgs)
        ' While _isReady is false, changes are ignored entirely: no setting is written and no
        ' replot starts.
        If _isReady Then
            ' The sender must be a NumericUpDown, or this cast throws; matching is by Name, so
            ' only the first branch with an equal name applies.
            Dim TheName As String = CType(sender, NumericUpDown).Name
            If TheName = CType(SpinBoxNC4, Control).Name Then
                ' Side(0) and Side(1) keep separate crossbar tick and percentage values.
                _violinPlot.Box.Side(0).CrossbarTick = CType(SpinBoxNC4, NumericUpDown).Value
            ElseIf TheName = CType(SpinBoxNC3, Control).Name Then
                _violinPlot.Box.Side(1).CrossbarTick = CType(SpinBoxNC3, NumericUpDown).Value
            ElseIf TheName = CType(SpinBoxNC5, Control).Name Then
                _violinPlot.Box.Side(0).CrossbarPct = CType(SpinBoxNC5, NumericUpDown).Value
            ElseIf TheName = CType(SpinBox17, Control).Name Then
                _violinPlot.Box.Side(1).CrossbarPct = CType(SpinBox17, NumericUpDown).Value
            ElseIf TheName = CType(SpinBox22, Control).Name Then
                _violinPlot.GapGroup = CType(SpinBox22, NumericUpDown).Value
            ElseIf TheName = CType(SpinBox37, Control).Name Then
                _violinPlot.GapSubgroup = CType(SpinBox37, NumericUpDown).Value
            ElseIf TheName = CType(SpinBox62, Control).Name Then
                _violinPlot.GapAddedPlots = CType(SpinBox62, NumericUpDown).Value
            ElseIf TheName = CType(HeightSpinBox, Control).Name Then
                ' HeightSpinBox and WidthSpinBox drive the fence multipliers, not any size.
                _violinPlot.Box.MultInnerFence = CType(HeightSpinBox, NumericUpDown).Value
            ElseIf TheName = CType(WidthSpinBox, Control).Name Then
                _violinPlot.Box.MultOuterFence = CType(WidthSpinBox, NumericUpDown).Value
            ElseIf TheName = CType(SpinBoxNC2, Control).Name Then
                _violinPlot.Box.PcntInnerFence = CType(SpinBoxNC2, NumericUpDown).Value
            ElseIf TheName = CType(SpinBoxNC1, Control).Name Then
                _violinPlot.Box.PcntOuterFence = CType(SpinBoxNC1, NumericUpDown).Value
            ElseIf TheName = CType(SpinBox33, Control).Name Then
                ' Value is a Decimal, converted implicitly under Option Strict Off to the
                ' property's type.
                _violinPlot.Density.NumCalcPoints = CType(SpinBox33, NumericUpDown).Value
            ElseIf TheName = CType(GetSpinBox24(), Control).Name Then
                _violinPlot.Density.IntWidthPctRange = CType(GetSpinBox24(), NumericUpDown).Value
            End If
            ' The replot runs even when no branch matched the sender.
            RunPlotWorker()
        End If
    End Sub
End Class
End Namespace
