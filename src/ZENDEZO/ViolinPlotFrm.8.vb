Option Strict Off
Option Explicit On
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ViolinPlotFrm
    Inherits System.Windows.Forms.Form

    Private Sub OnParameterValueChanged(sender As Object, e As EventArgs)
        ' While _isReady is False, value changes are ignored entirely, so no setting is written
        ' and no plot refresh runs.
        If _isReady Then
            ' The sender must be a NumericUpDown; any other control wired to this handler throws
            ' InvalidCastException here.
            Dim TheName As String = CType(sender, NumericUpDown).Name
            ' Boxes are matched by Name, so if two boxes share a name, only the first matching
            ' branch applies.
            If TheName = CType(GetSpinBoxNC4(), Control).Name Then
                _violinPlot.Box.Side(0).CrossbarTick = CType(GetSpinBoxNC4(), NumericUpDown).Value
            ElseIf TheName = CType(GetSpinBoxNC3(), Control).Name Then
                _violinPlot.Box.Side(1).CrossbarTick = CType(GetSpinBoxNC3(), NumericUpDown).Value
            ElseIf TheName = CType(GetSpinBoxNC5(), Control).Name Then
                _violinPlot.Box.Side(0).CrossbarPct = CType(GetSpinBoxNC5(), NumericUpDown).Value
            ElseIf TheName = CType(GetSpinBox17(), Control).Name Then
                _violinPlot.Box.Side(1).CrossbarPct = CType(GetSpinBox17(), NumericUpDown).Value
            ElseIf TheName = CType(GetSpinBox22(), Control).Name Then
                _violinPlot.GapGroup = CType(GetSpinBox22(), NumericUpDown).Value
            ElseIf TheName = CType(GetSpinBox37(), Control).Name Then
                _violinPlot.GapSubgroup = CType(GetSpinBox37(), NumericUpDown).Value
            ElseIf TheName = CType(GetSpinBox62(), Control).Name Then
                _violinPlot.GapAddedPlots = CType(GetSpinBox62(), NumericUpDown).Value
            ElseIf TheName = CType(GetHeightSpinBox(), Control).Name Then
                _violinPlot.Box.MultInnerFence = CType(GetHeightSpinBox(), NumericUpDown).Value
            ElseIf TheName = CType(GetWidthSpinBox(), Control).Name Then
                _violinPlot.Box.MultOuterFence = CType(GetWidthSpinBox(), NumericUpDown).Value
            ElseIf TheName = CType(GetSpinBoxNC2(), Control).Name Then
                _violinPlot.Box.PcntInnerFence = CType(GetSpinBoxNC2(), NumericUpDown).Value
            ElseIf TheName = CType(GetSpinBoxNC1(), Control).Name Then
                _violinPlot.Box.PcntOuterFence = CType(GetSpinBoxNC1(), NumericUpDown).Value
            ElseIf TheName = CType(GetSpinBox33(), Control).Name Then
                ' With Option Strict Off, the Decimal Value is converted implicitly to the
                ' property's type at run time.
                _violinPlot.Density.NumCalcPoints = CType(GetSpinBox33(), NumericUpDown).Value
            ElseIf TheName = CType(GetSpinBox24(), Control).Name Then
                _violinPlot.Density.IntWidthPctRange = CType(GetSpinBox24(), NumericUpDown).Value
            End If
            ' This refresh runs even when the sender's name matched no branch.
            RunPlotWorker()
        End If
    End Sub
End Class
End Namespace
