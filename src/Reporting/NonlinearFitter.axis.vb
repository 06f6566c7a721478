Namespace Reporting
Partial Class NonlinearFitter

    ''' <summary>
    ''' The report's rulers, 0 to 10 (the highest this report uses, or the header writer's when it
    ''' only hands them on), each with seven evenly spaced left tab stops from 0.5 to 6.5 inches.
    ''' The report's own tab layouts are not in the first commit; this is their plainest form.
    ''' </summary>
    Private Sub InitializeRulers()
        ReDim _rulerObjects(10)
        For index As Integer = 0 To 10
            AutoReportModule.SetTabs(_rulerObjects(index), 7, 0.5, 1.5, 2.5, 3.5, 4.5, 5.5, 6.5, 0, 0, 0, 0, 0, 0, 0)
        Next index
    End Sub

End Class
End Namespace
