Imports VB = Microsoft.VisualBasic

Imports System.Drawing.Drawing2D

Namespace ZENDEZO
Partial Public NotInheritable Class GSOneProp

    '------------------------------------------------------------------------------------
    'This function translates occurrances of the marker value (positive or negative)
    'to missing so that obvious missing values are not included.
    Function TenToMissing(ByRef ZValue As Double) As Double
        ' Matches the marker of either sign; NaN never compares equal, so it passes through.
        If ZValue = _missingValue Or ZValue = -_missingValue Then
            ' ZValue itself is never changed here, despite ByRef.
            TenToMissing = -1.7E+308
        Else
            TenToMissing = ZValue
        End If
    End Function
End Class
End Namespace
