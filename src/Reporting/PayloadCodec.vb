Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Security.Cryptography

Namespace Reporting
    Friend NotInheritable Class PayloadCodec
        Private Shared Function GetAssemblyName([Assembly] As System.Reflection.Assembly) As String
            Dim assemblyFullName As String
            assemblyFullName = [Assembly].FullName
            Dim pos As Integer = assemblyFullName.IndexOf(","c)
            If pos >= 0 Then
                assemblyFullName = assemblyFullName.Substring(0, pos)
            End If
            Return (assemblyFullName)
        End Function
        Private Shared Function GetPublicKeyToken([Assembly] As System.Reflection.Assembly) As Byte()
            Try
                Dim assemblyFullName As String = [Assembly].FullName
                Dim pos As Integer = assemblyFullName.IndexOf("PublicKeyToken=")
                If pos < 0 Then
                    pos = assemblyFullName.IndexOf("publickeytoken=")
                End If
                If pos < 0 Then
                    Return (Nothing)
                End If
                pos += 15
                If assemblyFullName.Chars(pos) = "n"c OrElse assemblyFullName.Chars(pos) = "N"c Then
                    Return (Nothing)
                End If
                Dim publicKeyToken As String = assemblyFullName.Substring(pos, 16)
                Dim l As Int64 = Int64.Parse(publicKeyToken, NumberStyles.HexNumber)
                Dim bytes As Byte() = BitConverter.GetBytes(l)
                Array.Reverse(bytes)
                Return (bytes)
            Catch
            End Try
            Return (Nothing)
        End Function

        Private Shared ReadOnly DecryptBuffer As MemoryStream = Nothing
        Private Shared ReadOnly InflateBuffer As MemoryStream = Nothing
        Private Shared ReadOnly DecryptCapacity As Integer = Integer.MaxValue
        Private Shared ReadOnly InflateCapacity As Integer = Integer.MinValue
        Private Shared ReadOnly SyncRoot As Object

        Shared Sub New()
            DecryptBuffer = New MemoryStream(0)
            InflateBuffer = New MemoryStream(0)
            SyncRoot = New Object()
        End Sub

        Friend Shared Function ReadCompressedPayload(ByVal inputStream As Stream) As Byte()
            SyncLock SyncRoot
                Dim mainStream As Stream = inputStream
                Dim attrStream As MemoryStream = Nothing
                Dim attr As UShort = CUShort(inputStream.ReadByte() And &HFFFF)
                attr = Not attr
                Dim j As Integer = 1
                Do While j < 2
                    inputStream.ReadByte()
                    j += 1
                Loop
                If (attr And 2US) <> 0 Then
                    Dim aes As DESCryptoServiceProvider = New DESCryptoServiceProvider()
                    Dim IV As Byte() = New Byte(7) {}
                    inputStream.Read(IV, 0, 8)
                    aes.IV = IV
                    Dim iKey As Byte() = New Byte(7) {}
                    inputStream.Read(iKey, 0, 8)
                    Dim isClr As Boolean = True
                    For Each [byte] As [Byte] In iKey
                        If [byte] <> CType(0, [Byte]) Then
                            isClr = False
                            Exit For
                        End If
                    Next
                    If isClr Then
                        iKey = GetPublicKeyToken(System.Reflection.Assembly.GetExecutingAssembly())
                    End If
                    aes.Key = iKey
                    If DecryptBuffer Is Nothing Then
                        If DecryptCapacity = Integer.MaxValue Then
                            DecryptBuffer.Capacity = CType(inputStream.Length, Integer)
                        Else
                            DecryptBuffer.Capacity = DecryptCapacity
                        End If
                    End If
                    DecryptBuffer.SetLength(0)
                    DecryptBuffer.Position = 0
                    Dim aesData As ICryptoTransform = aes.CreateDecryptor()


                    Dim inputBlockSize As Integer = aesData.InputBlockSize
                    Dim outputBlockSize As Integer = aesData.OutputBlockSize
                    Dim header As Byte() = New Byte(aesData.OutputBlockSize - 1) {}
                    Dim data As Byte() = New Byte(aesData.InputBlockSize - 1) {}
                    Dim cbData As Integer
                    Dim index As Integer = CType(inputStream.Position, Integer)
                    Do While index + inputBlockSize < inputStream.Length
                        inputStream.Read(data, 0, inputBlockSize)
                        cbData = aesData.TransformBlock(data, 0, inputBlockSize, header, 0)
                        DecryptBuffer.Write(header, 0, cbData)
                        index += inputBlockSize
                    Loop

                    inputStream.Read(data, 0, CType(inputStream.Length - index, Integer))
                    Dim footer As Byte() = aesData.TransformFinalBlock(data, 0, CType(inputStream.Length - index, Integer))
                    DecryptBuffer.Write(footer, 0, footer.Length)
                    mainStream = DecryptBuffer
                    mainStream.Position = 0
                    attrStream = DecryptBuffer
                End If
                If (attr And 8US) <> 0 Then
                    Try
                        If InflateBuffer Is Nothing Then
                            If InflateCapacity = Integer.MinValue Then
                                InflateBuffer.Capacity = CType(mainStream.Length, Integer) * 2
                            Else
                                InflateBuffer.Capacity = InflateCapacity
                            End If
                        End If
                        InflateBuffer.SetLength(0)
                        InflateBuffer.Position = 0
                        Dim stream As DeflateStream = New DeflateStream(mainStream, CompressionMode.Decompress)
                        Dim cbNow As Integer
                        Dim bufSize As Integer = 1000
                        Dim data As Byte() = New Byte(bufSize - 1) {}
                        Do
                            cbNow = stream.Read(data, 0, bufSize)
                            If cbNow > 0 Then
                                InflateBuffer.Write(data, 0, cbNow)
                            End If
                        Loop While cbNow >= bufSize

                        attrStream = InflateBuffer
                    Catch
                    End Try
                End If
                If attrStream IsNot Nothing Then
                    Return attrStream.ToArray()
                End If
                Dim buf As Byte() = New Byte(CType(inputStream.Length - inputStream.Position, System.Int32) - 1) {}
                inputStream.Read(buf, 0, buf.Length)
                Return buf
            End SyncLock
        End Function
    End Class
End Namespace
