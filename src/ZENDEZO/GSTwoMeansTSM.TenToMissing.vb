' Replaces SentinelValue of either sign with -1.7E+308 and returns any other value unchanged.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Namespace ZENDEZO

    Partial Public NotInheritable Class GSTwoMeansTSM


        Function TenToMissing(ByRef ZValue As Double) As Double
            ' A negated sentinel also counts as missing; ZValue is only read, despite being passed
            ' ByRef.
            If ZValue = SentinelValue Or ZValue = -SentinelValue Then
                TenToMissing = -1.7E+308
            Else
                TenToMissing = ZValue
            End If
        End Function

    End Class

End Namespace
