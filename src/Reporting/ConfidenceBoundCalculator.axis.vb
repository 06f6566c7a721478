Namespace Reporting
Partial Class ConfidenceBoundCalculator

    ''' <summary>
    ''' The bound methods the calculator compares CurrentBoundMethod with; their numbers are not
    ''' defined in the code, so they are plain values in order.
    ''' </summary>
    Friend Enum BoundMethod
        Bioequivalence = 0
    End Enum

End Class
End Namespace
