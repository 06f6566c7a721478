Namespace Reporting
Partial Friend NotInheritable Class ProfileCalculator

    ''' <summary>
    ''' The report's rulers, 0 to 14, in AutoReportModule.PlainRulers' plain form: the report's own
    ''' tab layouts are not in the first commit.
    ''' </summary>
    Private Sub PopulateRulers()
        _rulerTable = AutoReportModule.PlainRulers(14)
    End Sub

End Class
End Namespace
