' A modal dialog for picking row and column counts that returns OK or Cancel to its caller; each
' time it loads, it resets both selections and aligns itself to GrdFrm.
Imports System.Windows.Forms
Imports RenlevoControls

Namespace ZENDEZO
Public NotInheritable Class AddRowsColsFrm

    ''' <summary>
    ''' Stays True after the first load, so a reused instance calls ColorChart_Sub only once.
    ''' </summary>
    Dim IsLoaded As Boolean = False

    '###########################################################
    'Private Subs

    Private Sub Btn_OK_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        ' Setting DialogResult before Close lets a ShowDialog caller read the result.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Btn_Cancel_Click(sender As Object, e As EventArgs) Handles CancelButton.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    '###########################################################
    Private Sub Sub_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim i As Integer

        If IsLoaded = False Then
            Call Reporting.ImageFactory.ColorChart_Sub(Me, New Boolean)
        End If

        ' Every load resets both counts to their first entries, discarding earlier choices.
        NumColsComboBox.SelectedIndex = 0
        NumRowsComboBox.SelectedIndex = 0
        i = 1
        Call Reporting.ChartHelpers.AlignFormTo(i, My.Forms.GrdFrm, Me)

        IsLoaded = True
    End Sub
    '###########################################################

End Class
End Namespace
