Namespace ZENDEZO
Partial Public NotInheritable Class GeoRegCode

    ' The default number masks for a panel value of 0: report style 2 takes cYesUser and the
    ' other style cNoUser, the masks the sibling count regressions (ZIPcode, ZinbAnalysis) take
    ' in the same places, the confidence-level text included.
    Private Shared ReadOnly Property cYesUser As String
        Get
            Return StringTable.ReadString(181898)
        End Get
    End Property

    Private Shared ReadOnly Property cNoUser As String
        Get
            Return StringTable.ReadString(978404)
        End Get
    End Property

    ' Titles of the plot sections, in the plot slots 6, 3, 4, 5 and 1 that ShowPlot fills; the
    ' same slots carry these titles in the sibling count regressions.
    Private Shared ReadOnly Property cFrmSectionConfigPredProbRowRanges As String
        Get
            Return StringTable.ReadString(1112875)
        End Get
    End Property

    Private Shared ReadOnly Property cFrmSectionConfigPredProbValRanges As String
        Get
            Return StringTable.ReadString(1112932)
        End Get
    End Property

    Private Shared ReadOnly Property cFrmSectionConfigPredObsRanges As String
        Get
            Return StringTable.ReadString(1112971)
        End Get
    End Property

    Private Shared ReadOnly Property cFrmSectionConfigPlotResidObs As String
        Get
            Return StringTable.ReadString(1113044)
        End Get
    End Property

    Private Shared ReadOnly Property cFrmSectionConfigLogOddsRanges As String
        Get
            Return StringTable.ReadString(1113089)
        End Get
    End Property

    ''' <summary>
    ''' The sum of Log(X + J) for J = 0 to Y - 1, that is LogGamma(Y + X) - LogGamma(X): the count
    ''' term of the negative binomial log-likelihood with X = 1/alpha. For example, Y = 3 and X = 2
    ''' give Log(2 * 3 * 4). Terms that are not positive add nothing.
    ''' </summary>
    Private Function SumLogFactorial(ByVal Y As Double, ByVal X As Double) As Double
        Dim J As Integer
        Dim S As Double = 0.0#
        For J = 0 To CInt(Int(Y)) - 1
            If X + J > 0.0# Then S = S + System.Math.Log(X + J)
        Next J
        Return S
    End Function

    ''' <summary>
    ''' Sets up what the plot (WMF) sections read at the end of the run: the tab stops of ruler 1,
    ''' which AutoReportModule.SyncState takes for the section titles when the report has none of
    ''' its own. It stands where the sibling count regressions set up their rulers (ZIPcode's
    ''' InitRulers); RulerItems is sized by the caller.
    ''' </summary>
    Private Sub InitWmfName()
        AutoReportModule.SetTabs(RulerItems(1), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7, 0, 0, 0, 0, 0, 0, 0)
    End Sub

End Class
End Namespace
