Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurvNI

    ''' <summary>
    ''' Statistical information of one hazard rate from the observed events, events / rate^2.
    ''' </summary>
    Private Function ComputeEventInformation(ByVal rate As Double, ByVal events As Double) As Double
        Return events / (rate * rate)
    End Function

    ''' <summary>
    ''' Expected statistical information of one hazard rate with n subjects: n divided by the
    ''' factor PlotFrameLayout.ComputeDiscountedRatio gives (rate^2 over the probability of an
    ''' event), the form that the stage table inverts for the final sample size.
    ''' </summary>
    Private Function ComputeExpectedInformation(ByVal rate As Double, ByVal n As Double, ByVal dropoutRate As Double, ByVal accrualTime As Double, _
                          ByVal followUpTime As Double, ByVal rateMode As Integer, ByVal percent As Double, ByVal decay As Double) As Double
        Return n / PlotFrameLayout.ComputeDiscountedRatio(rate, dropoutRate, accrualTime, followUpTime, rateMode, percent, decay)
    End Function

End Class
End Namespace
