Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanTNI

    ''' <summary>The time factor index read from panel 121 for each stage.</summary>
    Private FactorVarNo As Integer

    ''' <summary>
    ''' The plot settings the group sequential charts pass, with the values the sibling procedures
    ''' pass directly.
    ''' </summary>
    Private Enum eCurve As Integer
        GrpSeqFrm = 3
    End Enum

    Private Enum eOverlay As Integer
        NoRepeats = 0
    End Enum

    Private Enum eGSPlotType As Integer
        RejectionRegion = 1
        PercentSS = 2
    End Enum

    Private Enum eCrossedBnd As Integer
        Futility = 2
        Efficacy = 3
    End Enum

    ''' <summary>The design numbers whose chart labels are replaced (1 and 4, 7 and 4).</summary>
    Private Enum eGSDesign As Integer
        BetaSpending = 1
        Wang_Tsiatis = 4
        ExactAlphaSpent = 7
    End Enum

End Class
End Namespace
