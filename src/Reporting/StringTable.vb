Imports System.IO
Imports System.Reflection
Imports System.Text

Namespace Reporting
Friend NotInheritable Class StringTable

    Friend Shared ReadOnly StringData As Byte()

    Shared Sub New()
        If StringData Is Nothing Then
            Dim resourceName As String = "TkNTUyAyMDIzTkNTUyAyMDIz"
            Dim nameBytes As Byte() = Convert.FromBase64String(resourceName)
            resourceName = Encoding.UTF8.GetString(nameBytes, 0, nameBytes.Length)
            Dim resourceStream As Stream = Assembly.GetExecutingAssembly().GetManifestResourceStream(resourceName)
            ' Without its resource the store is blank: every ReadString returns an empty string.
            If resourceStream Is Nothing Then StringData = New Byte(1746654) {} : Return
            StringData = PayloadCodec.ReadCompressedPayload(resourceStream)
        End If
    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each entry starts with a big-endian length prefix. If the top bit is clear, one byte holds 0
    ''' to 127. If only the top bit is set, two bytes hold 14 bits. Otherwise four bytes hold 30
    ''' bits.
    ''' </summary>
    Friend Shared Function ReadString(ByVal offset As Integer) As String
        Dim length As Integer = 0
        If (StringData(offset) And 128) = 0 Then
            length = StringData(offset)
            offset += 1
        ElseIf (StringData(offset) And 64) = 0 Then
            ' Example: bytes 0x81 0x02 give (0x81 And Not 128) << 8 = 256, Or 2 = 258 bytes, which
            ' is 129 UTF-16 characters.
            length = (CInt(StringData(offset)) And -129) << 8
            length = length Or CInt(StringData(offset + 1))
            offset += 2
        Else
            length = (CInt(StringData(offset)) And -193) << 24
            length = length Or (CInt(StringData(offset + 1)) << 16)
            length = length Or (CInt(StringData(offset + 2)) << 8)
            length = length Or CInt(StringData(offset + 3))
            offset += 4
        End If
        If length < 1 Then
            Return String.Empty
        End If
        ' The length counts bytes, not characters, because the text is decoded as UTF-16.
        Dim text As String = Encoding.Unicode.GetString(StringData, offset, length)
        ' Interning means repeated reads of the same offset return one shared instance.
        Return String.Intern(text)
    End Function

End Class
End Namespace
