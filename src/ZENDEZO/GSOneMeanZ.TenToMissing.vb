' Maps a value equal to plus or minus SentinelValue to -1.7E+308 and returns any other value
' unchanged.
Namespace ZENDEZO
Partial Public NotInheritable Class GSOneMeanZ

#Region "Error Functions"

    Public Function TenToMissing(ByRef ZValue As Double) As Double
        ' ZValue is passed ByRef but only read, so the caller's variable keeps its value.
        If ZValue = SentinelValue Or ZValue = -SentinelValue Then
            Return -1.7E+308
        Else
            Return ZValue
        End If
    End Function

#End Region


End Class
End Namespace
