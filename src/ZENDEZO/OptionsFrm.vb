' Builds a form from its designer layout, positions it manually, auto-scales it as a dialog, and
' frees designer components when disposed.
Namespace ZENDEZO
Partial Public NotInheritable Class OptionsFrm
    Inherits System.Windows.Forms.Form

    Friend _isSettingsLoaded As Boolean = True

    Public Sub New()
        InitializeOptionsDesigner()

        ' Manual placement makes the form open at its Location value, not a system-chosen spot.
        Me.StartPosition = Windows.Forms.FormStartPosition.Manual
        Call Reporting.ImageFactory.AutoScaleDialogs(Me, True)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If (Not (_components Is Nothing)) Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' Sits in Finally so base cleanup still runs if disposing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
