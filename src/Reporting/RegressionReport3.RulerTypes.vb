Namespace Reporting
Partial Module RegressionReport3

    ''' <summary>
    ''' The rulers of the reports that take 31 ruler types, 0 to 31, in AutoReportModule.PlainRulers'
    ''' plain form (their own tab layouts are not in the files).
    ''' </summary>
    Public Sub LoadRulerTypes31(ByRef rulers() As Reporting2.RulerType)
        rulers = AutoReportModule.PlainRulers(31)
    End Sub

    ''' <summary>The rulers of the reports that take 22 ruler types, 0 to 22, in the same plain form.</summary>
    Public Sub LoadRulerTypes22(ByRef rulers() As Reporting2.RulerType)
        rulers = AutoReportModule.PlainRulers(22)
    End Sub

End Module
End Namespace
