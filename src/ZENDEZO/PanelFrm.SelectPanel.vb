' Selects or deselects panel d by setting PanelObjects(d).V(0) to 1 or 0, and ticks or clears its
' Checkbox1 entry when one exists.
Imports System.Math
Imports System.ComponentModel
Imports System.Windows.Forms
Imports RenlevoControls
Imports System.Drawing.Printing

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region


    Private Sub DeselectPanel(ByVal d As Integer)
        PanelObjects(d).V(0) = 0
        ' The V(0) flag is still set when d has no checkbox.
        If Not Checkbox1(d) Is Nothing Then Checkbox1(d).Checked = False
    End Sub
    Private Sub SelectPanel(ByVal d As Integer)
        PanelObjects(d).V(0) = 1
        If Not Checkbox1(d) Is Nothing Then Checkbox1(d).Checked = True
    End Sub

End Class
End Namespace
