' Joins an integer array into one string, placing a separator read from StringTable between
' neighbouring values.
Imports System.Drawing.Printing
Namespace Reporting
Partial Module RibbonBuilder
    Public Function JoinIntegers(d() As Integer) As String
        Dim i As Integer
        Dim s As String = ""
        Dim n As Integer = d.Length
        For i = 0 To n - 1
            ' The first value gets no leading separator, and an empty array skips the loop and
            ' returns an empty string.
            If i = 0 Then
                s = d(i).ToString
            Else
                s = s & StringTable.ReadString(37484) & d(i).ToString
            End If
        Next
        Return s
    End Function
End Module
End Namespace
