' Maps a value equal to MissingValue or its negation to the sentinel -1.7E+308, and returns any
' other value unchanged.
Imports System.Runtime.InteropServices
Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoPropsSM

#Region " Support Routines "

#Region "  Miscellaneous Routines "

    ' transforms out of range values into missing values
    Public Function TenToMissing(ByRef ZValue As Double) As Double
        ' Only an exact match counts, so values near MissingValue pass through; ZValue is passed
        ' ByRef but never modified.
        If ZValue = MissingValue Or ZValue = -MissingValue Then
            Return -1.7E+308
        Else
            Return ZValue
        End If
    End Function

#End Region

#End Region
End Class

End Namespace
