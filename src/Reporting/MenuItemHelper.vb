Namespace Reporting
''' <summary>
''' Menu and status-strip helpers of the main window: how a screen reader announces a menu item,
''' the scaled images of the status strip, and bringing the output windows forward.
''' </summary>
Module MenuItemHelper

    ''' <summary>What a menu item does when clicked.</summary>
    Public Enum MenuClickKind
        Procedure
        Command
        Help
    End Enum

    ''' <summary>
    ''' Makes a screen reader announce item as an option of its menu of the given kind: a help item
    ''' as a link, a procedure or command as a menu item. The kind is kept in the item's Tag.
    ''' </summary>
    Public Sub ChangeNarratorToOption(ByVal item As ToolStripItem, ByVal kind As MenuClickKind)
        If item Is Nothing Then Exit Sub
        item.AccessibleRole = If(kind = MenuClickKind.Help, AccessibleRole.Link, AccessibleRole.MenuItem)
        item.AccessibleDescription = kind.ToString()
        If item.Tag Is Nothing Then item.Tag = kind
    End Sub

    ''' <summary>Gives a status-strip item its image, resized by factor and for the screen's DPI.</summary>
    Public Sub SetStatusStripImage(ByVal item As ToolStripItem, ByVal image As Image, ByVal factor As Double)
        If item Is Nothing Then Exit Sub
        item.Image = ImageFactory.ScaleImage(image, factor, True)
    End Sub

    ''' <summary>Brings the current output window forward.</summary>
    Public Sub ActivateOutputFrm()
        Dim form As ZENDEZO.OutputFrm = GlobalSettings.LastOutputForm
        If form IsNot Nothing AndAlso Not form.IsDisposed Then form.ShowOutputFrm()
    End Sub

    ''' <summary>Brings forward the most recently opened output window other than the current one.</summary>
    Public Sub ActivateGalleryFrm()
        If GlobalSettings.OpenOutputForms Is Nothing Then Exit Sub
        For i As Integer = GlobalSettings.OpenOutputForms.Length - 1 To 0 Step -1
            Dim form As ZENDEZO.OutputFrm = GlobalSettings.OpenOutputForms(i)
            If form IsNot Nothing AndAlso Not form.IsDisposed AndAlso form IsNot GlobalSettings.LastOutputForm Then
                form.ShowOutputFrm()
                Exit Sub
            End If
        Next
    End Sub

End Module
End Namespace
