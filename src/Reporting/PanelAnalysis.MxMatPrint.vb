Namespace Reporting
Partial Module PanelAnalysis

    Public Sub MxMatPrint(ByVal title As String, ByRef level2Count As Integer, ByRef hasGroupBy As Integer, ByRef table As Constants.Block, ByRef state As Constants.PanelState, ByRef extra As MatrixPrintHelpers.MatPrintExtraType, ByRef rowSpan As Integer, ByRef header As Reporting2.HeType)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says how it lays the table out.
        Throw New NotSupportedException("PanelAnalysis.MxMatPrint")
    End Sub

End Module
End Namespace
