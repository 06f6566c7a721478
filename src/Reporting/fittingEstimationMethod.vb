Namespace Reporting
''' <summary>The estimation methods the mixed model search handles itself; their numbers are not defined in the code, so they are plain values in order.</summary>
Public Enum fittingEstimationMethod
    FisherScoring = 0
    NewtonRaphson = 1
End Enum
End Namespace
