Namespace ZENDEZO
Partial Public Class PieChartFrm
    Inherits System.Windows.Forms.Form

    Private Sub UpdateEnabledWhenAnyChecked()
        ' Non-short-circuit And calls all three getters; the panel is disabled only when every box
        ' is unticked.
        If CType(GetCheckBoxSlot53(), CheckBox).Checked = False And CType(GetCheckBox60(), CheckBox).Checked = False And CType(GetCheckBox62(), CheckBox).Checked = False Then
            CType(GetPanelSlot54(), Control).Enabled = False
        Else
            CType(GetPanelSlot54(), Control).Enabled = True
        End If
    End Sub

    Private Sub UpdateEnabledWhenChecked()
        ' The panel's enabled state follows this one checkbox exactly.
        If CType(GetCheckShowConnectingLines(), CheckBox).Checked = False Then
            CType(GetPanel76(), Control).Enabled = False
        Else
            CType(GetPanel76(), Control).Enabled = True
        End If
    End Sub

End Class

End Namespace
