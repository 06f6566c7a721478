' Enables panels on the pie chart form from checkbox states: one follows three checkboxes
' together, the other follows the connecting-lines checkbox alone.
Namespace ZENDEZO
Partial Public Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Private Sub UpdateEnabledWhenAnyChecked()
        ' Disables the panel only when all three boxes are unchecked; any single check enables it.
        If CType(CheckBoxSlot53, CheckBox).Checked = False And CType(CheckBox60, CheckBox).Checked = False And CType(CheckBox62, CheckBox).Checked = False Then
            CType(PanelSlot54, Control).Enabled = False
        Else
            CType(PanelSlot54, Control).Enabled = True
        End If
    End Sub

    Private Sub UpdateEnabledWhenChecked()
        ' The panel's enabled state mirrors this checkbox.
        If CType(CheckShowConnectingLines, CheckBox).Checked = False Then
            CType(Panel76, Control).Enabled = False
        Else
            CType(Panel76, Control).Enabled = True
        End If
    End Sub

End Class

End Namespace
