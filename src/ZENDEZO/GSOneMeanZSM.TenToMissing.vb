Namespace ZENDEZO

    Partial Public NotInheritable Class GSOneMeanZSM

        '----------------------------------------------------------------------------------------------
        ' TenToMissing will convert the marker value, positive or negative, to -1.7E+308.
        ' This special value will be considered missing wherever the data is used.
        '----------------------------------------------------------------------------------------------
        Function TenToMissing(ByRef ZValue As Double) As Double
            ' The marker is whatever ConfidenceLevel holds, matched at either sign; if it is zero,
            ' every zero input becomes missing.
            If (ZValue = ConfidenceLevel Or ZValue = -ConfidenceLevel) Then
                TenToMissing = -1.7E+308
            Else
                ' ZValue is passed ByRef but never changed here.
                TenToMissing = ZValue
            End If
        End Function

    End Class

End Namespace
