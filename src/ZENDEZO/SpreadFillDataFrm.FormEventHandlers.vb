' Handles the fill-data form's load, shown and button-click events. One-time layout setup is
' guarded by _isInitialized; every load then resets state, places the form to the right of the
' grid form and sets its height, while button clicks dispatch by sender name.
Namespace ZENDEZO
Partial Public NotInheritable Class SpreadFillDataFrm
    Inherits System.Windows.Forms.Form

    Friend WithEvents FirstRadio As RenlevoControls.RadioButtonNC

    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Combo filling and DPI scaling run only on the first load, because _isInitialized is set
        ' true at the end of this handler.
        If Not _isInitialized Then
            PopulateComboBoxes()
            FourthRadioButton.Top = NinthRadioButton.Top
            If Reporting.GlobalSettings.DpiOptions.IsLargeDpi Then
                Reporting.ImageFactory.ScaleForm(Me, True)
                SaveButton.Top = SearchWatermarkBox.Top - 1
            End If
        End If
        SetInitialState()
        Reporting.ChartHelpers.AlignFormTo(Reporting.ChartHelpers.WindowTarget.RightOf, Reporting.AppHost.Forms.GrdForm, Me)
        Me.Height = Reporting.ImageFactory.Get(780)
        _isInitialized = True
    End Sub

    Private Sub OnControlsRefresh(sender As Object, e As EventArgs) Handles Me.Shown
        Reporting.ImageFactory.RefreshControls(Me)
    End Sub

    Private Sub OnNavButtonClick(sender As Object, e As EventArgs) Handles SecondaryButton.Click, PrimaryButton.Click
        ' Neither button does anything unless UpdateVersionMajor is zero.
        If Reporting.GlobalSettings.UpdateVersionMajor = 0 Then
            ' Both buttons share this handler, so the sender's Name chooses the action.
            Dim buttonName As String = CType(sender, Button).Name
            If buttonName = SecondaryButton.Name Then
                FillSpreadSeries()
            ElseIf buttonName = PrimaryButton.Name Then
                Close()
            End If
        End If
    End Sub
End Class
End Namespace
