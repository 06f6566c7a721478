Namespace Reporting
Partial Friend NotInheritable Class ProjectData2

    ''' <summary>
    ''' The chart report's state before the title block and the first chart: its rulers, 0 to 15
    ''' as _rulers is sized, which the section writers hand on and nothing else fills, in
    ''' AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub InitializeChartState()
        _rulers = AutoReportModule.PlainRulers(15)
    End Sub

    ''' <summary>
    ''' The control limits section of the current column in the pooled pass, written when its
    ''' panel flag (_drawRulers, item 46) is set.
    ''' </summary>
    Private Sub WriteChartHeader()
        ' Stand-in: the first commit holds no part of this section and nothing beside its caller says which values it lists.
        Throw New NotSupportedException("ProjectData2.WriteChartHeader")
    End Sub

    ''' <summary>
    ''' The exception notes of the current column in the subset pass, written when its panel flag
    ''' (_drawFooters, item 48) is set.
    ''' </summary>
    Private Sub WriteSubgroupExceptions()
        ' Stand-in: the first commit holds no part of this section and nothing beside its caller says what it writes.
        Throw New NotSupportedException("ProjectData2.WriteSubgroupExceptions")
    End Sub

End Class
End Namespace
