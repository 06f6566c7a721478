Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm

    ''' <summary>
    ''' Loads the saved procedure settings (the macro named in the current sheet settings) into
    ''' this open procedure window, LoadMacro. The favourites menus call it under this name.
    ''' </summary>
    Public Sub LoadProcs()
        LoadMacro()
    End Sub

    ''' <summary>The Help, Getting Started menu item.</summary>
    Friend Function GetMenuItem9() As System.Windows.Forms.ToolStripMenuItem
        Return Menu_Help_GettingStartedWindow
    End Function

End Class
End Namespace
