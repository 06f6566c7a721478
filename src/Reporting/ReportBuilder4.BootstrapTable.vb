Namespace Reporting
Partial Class ReportBuilder4

    ''' <summary>
    ''' The page heading of the current pair: the two variables ComputeSampleMeans named. The row
    ''' count the sections pass in is not read, as in the page-title setters of the two-sample
    ''' reports. The heading captions are not in this class's strings and stay as they are.
    ''' </summary>
    Private Sub FillPageTitle(ByVal rows As Integer)
        ChartHelpers.PollForCancel()
        _heResult.Ptt.Line1b = _titleOne
        _heResult.Ptt.Line2b = _titleTwo
    End Sub

    ''' <summary>
    ''' The bootstrap table of the paired differences that LoadReport's bootstrap run
    ''' (MultiGroupAnalysis.RunBootstrapAlternate) left in _alphaResults(0): observed value,
    ''' bootstrap mean, bias, bias-corrected estimate, standard deviation and the limits at each
    ''' confidence level, written by the one-sample bootstrap table writer.
    ''' </summary>
    Private Sub WriteAlphaTable()
        ChartHelpers.PollForCancel()
        With _alphaResults(0).Boot
            MultiGroupAnalysis.WriteBootstrapTable(StringTable.ReadString(834020), _numberFormat, StringTable.ReadString(119942), .T2B.Diff, .NAlphas, .Alpha, 0, _heResult)
        End With
        AutoReportModule.ApplyKeepTogetherLayout(_heResult, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double],
                                                 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
