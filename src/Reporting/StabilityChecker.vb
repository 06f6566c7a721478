' Tests the coefficients Beta(1..Order) for stability and reports the first failed check in
' OrderOut: 2 when the plain or alternating sum reaches 1, 1 when the last coefficient's magnitude
' reaches 1, 3 when a reduction step fails, and 0 when all pass.
Imports System.Math

Namespace Reporting
Module StabilityChecker

    Public Sub CheckStability(ByRef Order As Integer, ByRef Beta() As Double, ByRef OrderOut As Integer)

        Dim Ba(Order) As Double
        Dim B1(Order) As Double
        OrderOut = 0

        Dim i, j, k As Integer
        Dim Sum, Sumb As Double
        Dim Separate As Integer
        j = 1
        Sum = 0
        Sumb = 0
        For i = 0 To Order
            Ba(i) = Beta(i)
            If i > 0 Then
                j = j * -1
                Sum += Ba(i)
                Sumb += Ba(i) * j
            Else
                ' Beta(0) is ignored, and -1 becomes the leading coefficient for the reductions.
                Ba(0) = -1
            End If
        Next i

        If Sum >= 1 Or Sumb >= 1 Then
            OrderOut = 2
            Exit Sub
        End If

        If Abs(Beta(Order)) >= 1 Then
            OrderOut = 1
            Exit Sub
        End If

        ' Example: with Order 1 and Beta(1) = 0.5, both sums stay below 1, this loop never runs,
        ' and OrderOut stays 0.
        For Separate = Order - 1 To 2 Step -1
            For i = 0 To Separate
                B1(i) = Ba(0) * Ba(i) - Ba(Separate + 1) * Ba(Separate - i + 1)
            Next i
            If Abs(B1(0)) <= Abs(B1(Separate)) Then
                OrderOut = 3
                Exit Sub
            Else
                For i = 0 To Separate
                    Ba(i) = B1(i)
                Next i
            End If
        Next Separate

    End Sub

End Module
End Namespace
