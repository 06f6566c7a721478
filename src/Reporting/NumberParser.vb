Namespace Reporting
Module NumberParser

    Public Sub ParseNumberOrDate(ByVal text As String, _
      ByRef result As Double)


        '   Initialize the output variable as missing
        result = (0D - 1.7E+308)

        If IsNothing(text) Then
            Exit Sub
        End If

        If text.Length <= 0 Then
            Exit Sub
        End If

        '   Convert the string to a number based on type passed.
        If IsNumeric(text) Then
            result = text
        ElseIf ProcDataHelpers.IsDateValue(text) Then
            ' The OLE Automation date counts days since 30 Dec 1899, so noon adds 0.5.
            result = CDate(text).ToOADate()

        End If


    End Sub

    Public Sub ParseNumberOrZero(ByVal text As String, _
      ByRef result As Double)

        '   Initialize the output variable to zero
        result = 0.0


        If IsNothing(text) Then
            Exit Sub
        End If

        If text.Length <= 0 Then
            Exit Sub
        End If

        '   Convert the string to a number based on type passed.
        If IsNumeric(text) Then
            result = text
        End If

    End Sub

    Public Function ParseInteger(ByVal text As String) As Integer
        Dim result As Integer
        result = 0

        If Not (IsNothing(text)) Then
            If text.Length > 0 Then
                If IsNumeric(text) Then
                    ' Numeric text with a fraction is rounded to even, so "2.5" gives 2. Text
                    ' beyond the Integer range throws OverflowException.
                    result = text
                End If
            End If
        End If

        ParseInteger = result

    End Function
End Module
End Namespace
