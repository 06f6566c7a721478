' Manages the form's lifecycle and its toolbar buttons. Loading performs one-time setup guarded by
' _isLoaded and marks procedure entry 144 as having an open help page. Closing saves the layout,
' clears _isInitialized and unsets that mark, and both load and close reset the outline selection.
' The help button appends 144 once to a shared index buffer whose slot 0 is kept as a counter,
' then reloads the outline.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class OddsRatioFrm
    Inherits System.Windows.Forms.Form

    Private Sub OnFormLoad(d As Object, e As EventArgs) Handles MyBase.Load
        If Not _isLoaded Then
            ResetInputs()
            ToolTipHelper.SetToolTips(InfoToolTip, Me)
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                ImageFactory.ScaleFormForDpi(Me, True)
            End If
            HelpButton.Image = ImageFactory.GetScaledImage(ImageResources.Procs_Favorites_Add, 0.9, True)
            ImageFactory.RestoreFormLayout(Me, 620, 736, 620, 736, TabControlNC07.SelectedIndex, 0)
            GlobalSettings.ProcedureEntries(144).LoadFormHelpPage = 1
            OutlineUpdater.ResetSelection()
            ' Runs after the layout restore, so the restored size becomes the upper bound and the
            ' form cannot be enlarged.
            Me.MaximumSize = New Size(Me.Width, Me.Height)
            ResultsPanel.Dock = DockStyle.None
            ResultsPanel.Size = ChartPanel.Size
            ' Splits the leftover width evenly, e.g. widths 400 and 100 give 150; CInt rounds
            ' halves to even.
            PanelBlueBorder26.Width = CInt((PanelBlueBorder24.Width - PanelNC33.Width) / 2)
            PanelBlueBorder44.Width = PanelBlueBorder26.Width
            _isLoaded = True
        End If
        ' Set on every load, including repeated ones, and cleared again while closing.
        _isInitialized = True
    End Sub
    Private Sub OnFormClosing(d As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ImageFactory.SaveFormLayout(Me, TabControlNC07.SelectedIndex)
        _isInitialized = False
    End Sub
    Private Sub OnFormClosed(d As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        GlobalSettings.ProcedureEntries(144).LoadFormHelpPage = 0
        OutlineUpdater.ResetSelection()
    End Sub


    Private Sub CloseForm(d As Object, e As EventArgs) Handles ButtonNC03.Click
        Me.Close()
    End Sub

    Private Sub TrackHelpUsage(d As Object, e As EventArgs) Handles HelpButton.Click
        Dim HasBeenFound As Integer = 0
        ' Index 0 holds the counter rather than an entry, so the search starts at 1.
        For k As Integer = 1 To GlobalSettings.SingleIndexBuffer.Length - 1 Step 1
            If 144 = GlobalSettings.SingleIndexBuffer(k) Then
                HasBeenFound = 1
                Exit For
            End If
        Next k
        If HasBeenFound = 0 Then
            ' An upper bound equal to the old Length grows the array by one, e.g. {2,5,9} becomes
            ' length 4 with 144 at index 3 and slot 0 raised to 3.
            ReDim Preserve GlobalSettings.SingleIndexBuffer(GlobalSettings.SingleIndexBuffer.Length)
            GlobalSettings.SingleIndexBuffer(GlobalSettings.SingleIndexBuffer.Length - 1) = 144
            GlobalSettings.SingleIndexBuffer(0) = GlobalSettings.SingleIndexBuffer(0) + 1
            OutlineUpdater.LoadOutline()
        End If
    End Sub

End Class
End Namespace
