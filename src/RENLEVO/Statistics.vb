Namespace RENLEVO
Public Module Statistics

    ''' <summary>
    ''' How the information proportions of the looks still to come are set once a look has been
    ''' taken. PrratioK (0) rescales the planned proportions so that they run from the proportion
    ''' observed at the last look up to 1.
    ''' </summary>
    Public Enum ProbDir As Integer
        PrratioK = 0
    End Enum

    ''' <summary>
    ''' Statistical information for one mean: n / sigma^2, the inverse of the variance of the mean.
    ''' With sigma 2 and n 40 it gives 10.
    ''' </summary>
    Public Function ComputeInformation(ByVal sigma As Double, ByVal n As Double) As Double
        Return n / (sigma * sigma)
    End Function

End Module
End Namespace
