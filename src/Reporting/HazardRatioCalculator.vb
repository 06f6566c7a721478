' Adds one term to a running sum, choosing among three formulas by the mode flag fHarmonic.
Namespace Reporting
Partial Module HazardRatioCalculator

    ''' <summary>
    ''' Only Sum is changed, and Term at zero or below adds nothing, so no division by zero can
    ''' happen.
    ''' </summary>
    Public Sub UpdateAccumulator(ByRef fHarmonic As Integer, ByRef Sum As Double, ByRef X As Double, ByRef Term As Double)
        If Term > 0.0 Then
            Select Case fHarmonic
                Case 0
                    Sum = Sum + X / Term / Term
                Case 1
                    If Term > 1 Then
                        Sum = Sum + (X / Term) * ((Term - X) / Term) / Term
                    Else
                        Sum = Sum + X / Term / Term
                    End If
                Case Else
                    ' Checking Term > 1 keeps Term - 1 above zero; with X=2 and Term=4 this adds
                    ' 0.5*(2/3)/4 ≈ 0.083, against 0.0625 in case 1.
                    If Term > 1 Then
                        Sum = Sum + (X / Term) * ((Term - X) / (Term - 1)) / Term
                    Else
                        Sum = Sum + X / Term / Term
                    End If
            End Select
        End If
    End Sub

End Module

End Namespace
