Namespace ZENDEZO
Partial Public NotInheritable Class GSOneSurv

    ''' <summary>The setting read from panel 139.</summary>
    Private _scaleMode As Integer
    ''' <summary>Set to 1 before each factor column's group statistics.</summary>
    Private _censoredLevel As Integer

    ''' <summary>
    ''' The designs of GSDesign that the interval report names: 2, 3, 5 and 6 get the second
    ''' interval row, 7, 8 and 9 the fixed footer, as in the sibling procedures.
    ''' </summary>
    Private Enum GSDesignType As Integer
        Atkinson = 2
        WangTsiatis = 3
        Pocock = 5
        OBrienFleming = 6
        Haybittle = 7
        OBFHp = 8
        Pocock2 = 9
    End Enum

    ''' <summary>
    ''' Statistical information of one hazard rate from the observed events, events / rate^2.
    ''' </summary>
    Private Function InfoIncEC(ByVal rate As Double, ByVal events As Double) As Double
        Return events / (rate * rate)
    End Function

    ''' <summary>
    ''' Expected statistical information of one hazard rate with n subjects: n divided by the
    ''' factor PlotFrameLayout.ComputeDiscountedRatio gives (rate^2 over the probability of an
    ''' event), the form that the stage table inverts for the final sample size.
    ''' </summary>
    Private Function InfoIncRemp(ByVal rate As Double, ByVal n As Double, ByVal dropoutRate As Double, ByVal accrualTime As Double, _
                          ByVal followUpTime As Double, ByVal rateMode As Integer, ByVal percent As Double, ByVal decay As Double) As Double
        Return n / PlotFrameLayout.ComputeDiscountedRatio(rate, dropoutRate, accrualTime, followUpTime, rateMode, percent, decay)
    End Function

End Class
End Namespace
