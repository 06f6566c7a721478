Namespace Reporting
Partial Friend NotInheritable Class ParameterOptimizer

    ''' <summary>
    ''' The report's rulers, 0 to 10 as _rulers is sized, in AutoReportModule.PlainRulers' plain
    ''' form.
    ''' </summary>
    Private Sub LoadKnownRulers()
        _rulers = AutoReportModule.PlainRulers(10)
    End Sub

End Class
End Namespace
