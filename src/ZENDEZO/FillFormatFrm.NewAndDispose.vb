' Builds the form after designer setup, fixes its height and applies the UI theme, then disposes
' designer components before base disposal.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class FillFormatFrm
    Inherits Form

    'Required by the Windows Form Designer

    Friend IsAccepted As Boolean = True

    Private _currentFormType As Enums._FormType = Enums._FormType.FillFormatFrm
    Private _isInitialized As Boolean = False

    Private _selectedGroupIndex As Integer = 0

    Public Sub New()
        InitializeComponent()
        ' Set after InitializeComponent, so this height overrides any designer value.
        Me.Height = 620
        ImageFactory.ApplyUITheme(Me, True)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            ' Managed components are released only on an explicit Dispose call, not the finalizer
            ' path.
            If disposing AndAlso _components IsNot Nothing Then
                _components.Dispose()
            End If
        Finally
            ' The Finally block makes base disposal run even if component disposal throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
