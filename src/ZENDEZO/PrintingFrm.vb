Namespace ZENDEZO
''' <summary>
''' The print layout form whose page AutoReportModule.ApplyPrintingLayout sets up. It is not in the
''' first commit, and no job reaches it: ApplyPrintingLayout has no caller. It holds only the
''' members that routine names, so that it compiles.
''' </summary>
Partial Public NotInheritable Class PrintingFrm
    Inherits System.Windows.Forms.Form

    Friend TextControl1 As New TXTextControl.TextControl()
    Friend Viewmode As Integer
    Friend WidthDivide As Double
    Friend HeightDivide As Double

    Public Sub New()
        Me.Name = "PrintingFrm"
    End Sub
End Class
End Namespace
