' Replaces a z-value equal to _missingValue, of either sign, with -1.7E+308; any other value
' passes through unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZNI
  Inherits Object

#Region "Shared Functions for calculating Standard Normal "

  ''' <summary>
  ''' ZValue is passed ByRef but never assigned here, so the caller's variable keeps its value.
  ''' </summary>
  Public Function TenToMissing(ByRef ZValue As Double) As Double

    If ZValue = _missingValue Or ZValue = -_missingValue Then
      Return -1.7E+308
    Else
      Return ZValue
    End If

  End Function

#End Region

End Class
End Namespace
