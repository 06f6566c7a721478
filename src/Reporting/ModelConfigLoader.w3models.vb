Namespace Reporting
Partial Module ModelConfigLoader

    ''' <summary>
    ''' Writes report section sectionStep (0 to 60 in turn, and the closing codes -3, -5 and -6)
    ''' of a fitted mixed model, for ModelLoader and ModelRunner.
    ''' </summary>
    Public Sub WriteReportSection(ByVal sectionStep As Integer, ByRef state As MixedModelData.ModelState, ByRef header As Reporting2.HeType, ByRef rulers() As Reporting2.RulerType, ByRef procStrings() As String, ByRef panelForm As ZENDEZO.PanelFrm)
        ' Stand-in: the first commit holds no part of this report writer and nothing beside its callers says what each section holds.
        Throw New NotSupportedException("ModelConfigLoader.WriteReportSection")
    End Sub

End Module
End Namespace
