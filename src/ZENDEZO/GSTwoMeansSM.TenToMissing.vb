' Converts MissingValue of either sign to -1.7E+308 and returns every other value unchanged.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeansSM

  Public Function TenToMissing(ByRef ZValue As Double) As Double
    If ZValue = MissingValue Or ZValue = -MissingValue Then
      'it's a missing value
      TenToMissing = -1.7E+308
    Else
      ' ZValue is only read here, so the caller's variable stays as it was.
      TenToMissing = ZValue
    End If
  End Function

End Class
End Namespace
