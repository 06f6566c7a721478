Namespace ZENDEZO
''' <summary>
''' Asked when the data window closes: ExitMode tells the caller what was chosen. 0 goes on to the
''' report window (the data window is minimized), 1 ends the program, 2 only hides the window. The
''' form starts at 0, so closing it without a choice keeps the program running.
''' </summary>
Public NotInheritable Class ExitWindowFrm

    Public ExitMode As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub OnOutputButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Output.Click
        ExitMode = 0
        Close()
    End Sub

    Private Sub OnExitButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Exit.Click
        ExitMode = 1
        Close()
    End Sub

    Private Sub OnHideButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles Btn_Hide.Click
        ExitMode = 2
        Close()
    End Sub

End Class
End Namespace
