Namespace Reporting
''' <summary>
''' The plainest form of a report's tab layouts, for the reports whose own layouts are not in the
''' first commit.
''' </summary>
Module PlainRulers

    ''' <summary>
    ''' Gives every ruler of the array seven evenly spaced left tab stops from 0.5 to 6.5 inches.
    ''' </summary>
    Friend Sub SetPlainTabs(ByRef rulers() As Reporting2.RulerType)
        For index As Integer = 0 To UBound(rulers)
            AutoReportModule.SetTabs(rulers(index), 7, 0.5, 1.5, 2.5, 3.5, 4.5, 5.5, 6.5, 0, 0, 0, 0, 0, 0, 0)
        Next index
    End Sub

End Module
End Namespace
