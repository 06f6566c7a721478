Namespace Reporting
''' <summary>
''' Section headings of the curve-fit reports.
''' </summary>
Friend Module MonteCarloComparisons

    ''' <summary>
    ''' Writes a section title. With more than one group, the title names the grouping variable
    ''' and the group's label, as the other curve-fit titles do.
    ''' </summary>
    Friend Sub WriteHeading2(ByVal Title As String, ByRef Fit As RegressionModule.CFitType, ByRef Group As RegressionModule.CFGroupType, ByRef HE As Reporting2.HeType)
        If Fit.NGrps > 1 Then
            Title = Title & StringTable.ReadString(49839) & Fit.GVarName & StringTable.ReadString(566560) & Group.GroupLabel & StringTable.ReadString(37224)
        End If
        AutoReportModule.SetReportTitleOnly(Title, 0, HE)
    End Sub

End Module
End Namespace
