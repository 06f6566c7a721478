Namespace Reporting
    Partial Friend NotInheritable Class AreaCalculator

        ''' <summary>
        ''' Sets up the report's rulers, 0 to 17, before the fitting steps write anything (as the
        ''' regression report writers do right after ResetDocumentState): each ruler gets seven
        ''' evenly spaced left tab stops from 0.5 to 6.5 inches. The report's own tab layouts are
        ''' not in the first commit; this is their plainest form.
        ''' </summary>
        Private Sub PrepareAnalysis()
            For index As Integer = 0 To Rulers.GetUpperBound(0)
                AutoReportModule.SetTabs(Rulers(index), 7, 0.5, 1.5, 2.5, 3.5, 4.5, 5.5, 6.5, 0, 0, 0, 0, 0, 0, 0)
            Next index
        End Sub

    End Class
End Namespace
