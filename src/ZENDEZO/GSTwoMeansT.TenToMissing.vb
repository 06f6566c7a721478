' Returns a fixed sentinel when the value exactly equals positive or negative _epsilon, otherwise
' returns the value unchanged.
Namespace ZENDEZO
    Partial Public NotInheritable Class GSTwoMeansT

#Region "Verified Routines"
        Public Function TenToMissing(ByRef ZValue As Double) As Double
            ' Uses exact equality for both signs, so values merely close to _epsilon pass through.
            If ZValue = _epsilon Or ZValue = -_epsilon Then
                'Missing values as .
                Return -1.7E+308
            Else
                Return ZValue
            End If
        End Function


#End Region

    End Class
End Namespace
