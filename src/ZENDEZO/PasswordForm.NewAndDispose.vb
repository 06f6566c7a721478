' Builds the password form by loading its last search text from the string table before creating
' designer controls, and releases its component container on disposal.
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System
Imports ZENDEZO
Imports TXTextControl
Namespace ZENDEZO
Partial Public NotInheritable Class PasswordForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer


    Friend _isLayoutSuspended As Boolean = True
    Friend _isToolbarHidden As Boolean = False

    Public Sub New()
        LastSearchText = Global.Reporting.StringTable.ReadString(301233)

        InitializeComponent()

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' The container is released only on an explicit Dispose call, not during finalization.
            If disposing Then
                If _components IsNot Nothing Then
                    _components.Dispose()
                End If
            End If
        Finally
            ' This runs even if releasing the container throws, so the base form still cleans up.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
