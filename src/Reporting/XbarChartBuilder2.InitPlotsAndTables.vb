Namespace Reporting
Partial Class XbarChartBuilder2

    ''' <summary>
    ''' The report's rulers, 0 to the highest the class declares, in AutoReportModule.PlainRulers'
    ''' plain form: set up after the document is reset, before the titles, as the other chart
    ''' builders do.
    ''' </summary>
    Private Sub InitPlots()
        _rulers = AutoReportModule.PlainRulers(UBound(_rulers))
    End Sub

    ''' <summary>
    ''' The tables of one pass, one block per segment under the segment's title: after the first
    ''' pass (_anovaTableCount 1) the segment's lower and upper proportion limits, after the
    ''' second the subgroups whose run rules fired (ControlChartRules.WriteExceptionsSection).
    ''' </summary>
    Private Sub CreateTables()
        Dim precision As Integer = ZENDEZO.Enums._Precision.Double
        For segment As Integer = 1 To _chartParams.CalcRows.NumSegments
            Dim title As String = _reportName
            If _chartParams.InputType = 1 AndAlso segment <= UBound(_chartParams.CalcRows.rFirst) AndAlso segment <= UBound(_chartParams.CalcRows.RLast) Then
                title = StringTable.ReadString(1018398) & CStr(_chartParams.CalcRows.rFirst(segment)) & StringTable.ReadString(946523) & CStr(_chartParams.CalcRows.RLast(segment)) & _reportName
            ElseIf _chartParams.StageType = 1 Then
                title = _reportName & StringTable.ReadString(946955) & CStr(segment)
            End If
            If _anovaTableCount = 1 Then
                If _chartParams.pBarLow Is Nothing OrElse segment > UBound(_chartParams.pBarLow) OrElse segment > UBound(_chartParams.pBarUp) Then Continue For
                ChartHelpers.PollForCancel()
                AutoReportModule.SetReportTitleOnly(StringTable.ReadString(1150436) & title, 0, _heInput)
                AutoReportModule.AppendValues(segment, 0, _chartParams.pBarLow(segment), precision, _chartParams.pBarUp(segment), precision, _heInput, "", 0)
                AutoReportModule.ApplyKeepTogetherLayout(_heInput, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
            Else
                ControlChartRules.WriteExceptionsSection(title, segment, _chartParams, _subgroupData, _heInput)
            End If
        Next segment
    End Sub
End Class
End Namespace
