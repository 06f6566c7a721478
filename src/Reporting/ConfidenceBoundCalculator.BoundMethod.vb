Namespace Reporting
Partial Friend NotInheritable Class ConfidenceBoundCalculator

    ''' <summary>The kind of bound the calculator works out (CurrentBoundMethod).</summary>
    Friend Enum BoundMethod
        Bioequivalence = 0
    End Enum

End Class
End Namespace
