Namespace Reporting
''' <summary>
''' Turns the serialized settings of a plot or style into one line of file text and back. Line
''' breaks, tabs and backslashes are written as \n, \r, \t and \\, so the text survives a
''' line-based file; the decoding names undo exactly that.
''' </summary>
Public NotInheritable Class FormatTextConverter

    Private Sub New()
    End Sub

    ''' <summary>Settings text as one line of file text.</summary>
    Public Shared Function Encode(ByVal text As String) As String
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
    Public Shared Function Decode(ByVal text As String) As String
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

    Public Shared Function ToFileText(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function FormatText(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function Encipher(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function Fix3Char(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function BlankINF(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function WrapInXmlRoot(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function FromFileText(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function Decipher(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function UnblankINF(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function StringToVar(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function ConvertText(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function XMLStringtoXmlNode(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function StrToCharData(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function EncodeText(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function AddPref(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function PackTextBox(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function Encrypt(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function ToFileFormat(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function Quote(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function ArrayToString(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function StreamToString(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function ToStorageText(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function ConvertToText(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function DT_to_String(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function ToCSV(ByVal text As String) As String
        Return Encode(text)
    End Function

    Public Shared Function FromStringArrayToString(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function CharDataToStr(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function DecodeText(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function GetPref(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function xSPLDeobFromBytes64(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function DeserializeObject(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function Unpacking(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function Convert(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function F10F10F10(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function FromFileFormat(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function String_(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function MakeCleanArray(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function StringToStream(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function FromStorageText(ByVal text As String) As String
        Return Decode(text)
    End Function

    Public Shared Function String_to_DT(ByVal text As String) As String
        Return Decode(text)
    End Function

End Class
End Namespace
