Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder3

        ''' <summary>
        ''' CalculateComparisons reads the class's own settings through Config: the threshold
        ''' (_threshold), the critical value it shares with InitializeCoefficients, the reference
        ''' group choice and the count adjustments of each interval method.
        ''' </summary>
        Private ReadOnly Property Config As ReportBuilder3
            Get
                Return Me
            End Get
        End Property

        Private CriticalValue As Double
        ''' <summary>Which group is the reference: 0 the first, 1 the last, 2 the one named ReferenceName.</summary>
        Private ReferenceOption As Integer
        Private ReferenceName As String = ""
        Private ReferenceGroup As Integer
        Private Adjustment1, Adjustment2, Adjustment3, Adjustment4 As Double
        Private BoundaryValue As Double

        ''' <summary>The ratio method's count adjustment, kept in Material as the other comparison part reads it.</summary>
        Private ReadOnly Property RatioAdjustment As Double
            Get
                Return Material.RatioAdjustment
            End Get
        End Property

    End Class
End Namespace
