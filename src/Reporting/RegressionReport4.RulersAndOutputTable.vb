Namespace Reporting
Partial Module RegressionReport4

    ''' <summary>
    ''' The regression reports' rulers, 0 to 26 (the highest the regression section writers
    ''' read), in AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Public Sub InitializeRulers(ByRef rulers() As Reporting2.RulerType)
        rulers = AutoReportModule.PlainRulers(26)
    End Sub

    ''' <summary>
    ''' The storable output items of one response (fitted values, residuals, coefficient
    ''' columns) and their labels, handed to the data-storage form: the step RegressionReport8
    ''' takes at the same place under the name BuildModelLabels.
    ''' </summary>
    Public Sub BuildOutputTable(ByRef MR As PlotStructures.MRType, ByRef panel() As Reporting2.PanelObjType)
        RegressionReport8.BuildModelLabels(MR, panel)
    End Sub

    ''' <summary>The same, from a caller that also hands in its string table (not needed here).</summary>
    Public Sub BuildOutputTable(ByRef MR As PlotStructures.MRType, ByRef texts() As String, ByRef panel() As Reporting2.PanelObjType)
        RegressionReport8.BuildModelLabels(MR, panel)
    End Sub

End Module
End Namespace
