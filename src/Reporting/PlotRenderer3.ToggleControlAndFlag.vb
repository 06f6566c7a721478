Namespace Reporting
Partial Module PlotRenderer3
    ''' <summary>
    ''' The two-control form of ToggleControlAndFlag: checked enables both controls and sets the
    ''' flag to 1, unchecked disables both and sets it to 0.
    ''' </summary>
    Public Sub ToggleControlAndFlag(ByRef checkBox As System.Windows.Forms.CheckBox, ByRef control1 As System.Windows.Forms.Control, ByRef control2 As System.Windows.Forms.Control, ByRef flag As Integer)
        ToggleControlAndFlag(checkBox, control1, flag)
        control2.Enabled = control1.Enabled
    End Sub
End Module
End Namespace
