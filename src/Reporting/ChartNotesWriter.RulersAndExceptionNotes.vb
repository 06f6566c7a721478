Namespace Reporting
Partial Friend NotInheritable Class ChartNotesWriter

    ''' <summary>
    ''' The report's rulers, 0 to 15, in AutoReportModule.PlainRulers' plain form, set once after the
    ''' document is reset and before the header and the first pass.
    ''' </summary>
    Private Sub PrepareReportLayout()
        _rulers = AutoReportModule.PlainRulers(15)
    End Sub

    ''' <summary>The run-rule exceptions of the current segment, under its title (ControlChartRules.WriteExceptionsSection).</summary>
    Private Sub WriteStageNotes()
        ControlChartRules.WriteExceptionsSection(_captionText, _currentIndex, _parameters, XbarPoints, _cursor)
    End Sub

End Class
End Namespace
