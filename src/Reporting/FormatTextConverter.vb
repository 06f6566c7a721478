Namespace Reporting
''' <summary>
''' Turns the serialized settings of a plot or style into one line of file text and back. Line
''' breaks, tabs and backslashes are written as \n, \r, \t and \\, so the text survives a
''' line-based file; the decoding names undo exactly that.
''' </summary>
Module FormatTextConverter

    ''' <summary>Settings text as one line of file text.</summary>
    Public Function Encode(ByVal text As String) As String
        If text Is Nothing Then Return ""
        Dim result As New System.Text.StringBuilder(text.Length)
        For Each ch As Char In text
            Select Case ch
                Case "\"c : result.Append("\\")
                Case ControlChars.Cr : result.Append("\r")
                Case ControlChars.Lf : result.Append("\n")
                Case ControlChars.Tab : result.Append("\t")
                Case Else : result.Append(ch)
            End Select
        Next
        Return result.ToString()
    End Function

    ''' <summary>File text written by Encode back as the settings text.</summary>
    Public Function Decode(ByVal text As String) As String
        If text Is Nothing Then Return ""
        text = text.TrimEnd(ControlChars.Cr, ControlChars.Lf)
        Dim result As New System.Text.StringBuilder(text.Length)
        Dim i As Integer = 0
        While i < text.Length
            If text(i) = "\"c AndAlso i + 1 < text.Length Then
                Select Case text(i + 1)
                    Case "r"c : result.Append(ControlChars.Cr)
                    Case "n"c : result.Append(ControlChars.Lf)
                    Case "t"c : result.Append(ControlChars.Tab)
                    Case Else : result.Append(text(i + 1))
                End Select
                i += 2
            Else
                result.Append(text(i))
                i += 1
            End If
        End While
        Return result.ToString()
    End Function

    Public Function ToFileText(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Function FormatText(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Function Encipher(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Function Fix3Char(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Function BlankINF(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Function WrapInXmlRoot(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Function FromFileText(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Function Decipher(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Function UnblankINF(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Function StringToVar(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Function ConvertText(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Function XMLStringtoXmlNode(ByVal text As String) As String
        Return Decode(text)
    End Function

End Module
End Namespace
