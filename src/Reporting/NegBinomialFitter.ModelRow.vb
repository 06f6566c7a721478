Namespace Reporting
    Partial Friend NotInheritable Class NegBinomialFitter

        ''' <summary>
        ''' One used data row of the negative binomial regression, as PrepareDataSet fills it: the row
        ''' number, the raw X values and category codes, the frequency, exposure and response
        ''' with their flags (1 when the value was not positive, or negative for Y), and the
        ''' design row Xe of the active terms; the fit adds the mean and the residuals.
        ''' </summary>
        Friend Structure ModelRow
            Public id As Integer
            Public x() As Double
            Public c() As Integer
            Public F, T, LogT, Y, LnGammaYp1 As Double
            Public FreqFlag, TFlag, YFlag As Integer
            Public Xe() As Double
            Public Mu, Residual, PearsonResid, DevianceResid, CorrectedResidual As Double
        End Structure

        ''' <summary>
        ''' The tabs of the report's seven-column tables, as the geometric regression sets them.
        ''' </summary>
        Private Sub ReportSubTitle()
            AutoReportModule.SetTabs(_rulers(1), 7, 0.5, 1.5, 2.75, 4, 5.25, 6.5, 7, 0, 0, 0, 0, 0, 0, 0)
        End Sub

    End Class
End Namespace
