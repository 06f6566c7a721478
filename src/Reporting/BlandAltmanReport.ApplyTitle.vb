Namespace Reporting
Partial Class BlandAltmanReport

    ''' <summary>
    ''' Sets the tab layout of ruler rulerIndex on the report before a section's title and
    ''' table, as the other report writers do through ApplyRulerJustifications.
    ''' </summary>
    Private Sub ApplyTitle(ByVal rulerIndex As Integer)
        AutoReportModule.ApplyRulerJustifications(_rulers(rulerIndex), _stainType)
    End Sub

End Class
End Namespace
