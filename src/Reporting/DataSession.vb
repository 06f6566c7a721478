Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO

Namespace Reporting
Friend NotInheritable Class DataSession

	Friend IsOpen As Boolean
	
	Private dm As PathHelper.OpenMode
	
	Private bfs As FileStream
	Private brdr As BinaryReader
	Private bwrt As BinaryWriter
	Private tr As StreamReader
	Private tw As StreamWriter
	Private objStream As Runtime.Serialization.Formatters.Binary.BinaryFormatter
	
	Friend Function OpenFile(ByVal data_mode As PathHelper.OpenMode, ByVal data_file_name As String) As Boolean
		' Gets the file path and opens for use.
		'initialize
		Dim n As Integer = 0
		data_file_name = StoragePaths.RewritePathPrefix(n, data_file_name)
		OpenFile = OpenFile(data_mode, data_file_name, False)
	End Function
	
	''<summary>
	''name: OpenFile
	''objective: Opens the file for access
	''parameters
	'@param data_mode Access mode
	'@param data_file_name string
	'@param called_from_main Whether called from main and should not display error messages
	' (i.e. if true, error messages not displayed)
	''results: the file is opened
	''Return Value:   True if succesful, False if failure
	''</summary>
	''<remarks></remarks>
	Friend Function OpenFile(ByVal data_mode As PathHelper.OpenMode, ByVal data_file_name As String, Optional ByVal called_from_main As Boolean = False) As Boolean
		dm = data_mode
		IsOpen = False
		Dim pathOnly As String
		Dim writing As Boolean = (data_mode = PathHelper.OpenMode.Write2) Or (data_mode = PathHelper.OpenMode.output_wo_id) Or (data_mode = PathHelper.OpenMode.binary_write)
		Try
			'  Extract the directory path from the file path
			'  Does path exist?
			pathOnly = Path.GetDirectoryName(data_file_name)
			If Not PathHelper.DirectoryExists(pathOnly) Then
				If writing Then
					'if folder does not exist, prompt user to create it
					If MessageBox.Show(StringTable.ReadString(517068) & ListSamples.Quote(pathOnly, False) & StringTable.ReadString(517091), StringTable.ReadString(517182), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
						PathHelper.CreateDirectory(pathOnly)
					Else
						Return IsOpen
					End If
				Else
					Return IsOpen
				End If
			End If
			If writing Then
				Select Case dm
					Case PathHelper.OpenMode.Write2
						bfs = New FileStream(data_file_name, FileMode.Create, FileAccess.Write)
						bwrt = New BinaryWriter(bfs)
					Case PathHelper.OpenMode.output_wo_id
						tw = New StreamWriter(data_file_name)
					Case PathHelper.OpenMode.binary_write
						bfs = New FileStream(data_file_name, FileMode.Create, FileAccess.Write)
						objStream = New Runtime.Serialization.Formatters.Binary.BinaryFormatter
				End Select
				IsOpen = True
			Else
				'input or binary read
				'file should exist
				If PathHelper.IsEmptyName(data_file_name) Then
					Select Case dm
						Case PathHelper.OpenMode.Read2
							bfs = New FileStream(data_file_name, FileMode.Open, FileAccess.Read)
							brdr = New BinaryReader(bfs)
						Case PathHelper.OpenMode.input
							tr = New StreamReader(data_file_name)
						Case PathHelper.OpenMode.binary_read
							bfs = New FileStream(data_file_name, FileMode.Open, FileAccess.Read)
							objStream = New Runtime.Serialization.Formatters.Binary.BinaryFormatter
							objStream.Binder = New SubjectRecordBinder
					End Select
					IsOpen = True
				End If
			End If
		Catch ex As Exception
			If Not called_from_main Then
				Dim retvalue As System.Windows.Forms.DialogResult = System.Windows.Forms.MessageBox.Show(ex.Message, StringTable.ReadString(419202), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
			End If
		End Try
		Return IsOpen
	End Function
	
	''<summary>
	''name: Close
	''objective: Closes the file
	''results: the file is closed
	''Return Value:   True if succesful, False if failure
	''</summary>
	Friend Function Close() As Boolean
		If IsOpen Then
			Try
                Select Case dm
                    Case PathHelper.OpenMode.Read2
                        brdr.Close()
                        bfs.Close()
                    Case PathHelper.OpenMode.Write2
                        bwrt.Close()
                        bfs.Close()
                    Case PathHelper.OpenMode.input
                        tr.Close()
                    Case PathHelper.OpenMode.output_wo_id
                        tw.Close()
                    Case PathHelper.OpenMode.binary_read
                        bfs.Close()
                        objStream = Nothing
                    Case PathHelper.OpenMode.binary_write
                        bfs.Close()
                        objStream = Nothing
                End Select
                IsOpen = False
			Catch ex As Exception
				IsOpen = False
				Return False
			End Try
		End If
		Return Not IsOpen
	End Function
	
	''<summary>
	''name: AtEndOfText
	''objective: Looks at the text file to see if we are at the end
	''Return Value:   True if at end of file or file not open, False if not
	''</summary>
	Friend Function AtEndOfText() As Boolean
		If IsOpen Then
            AtEndOfText = tr.EndOfStream
        Else
            AtEndOfText = True
        End If
	End Function
	
	Friend Sub ReadLineInto(ByRef line As String)
		If IsOpen Then
			line = tr.ReadLine()
		End If
	End Sub
	
	Friend Function ReadLine() As String
		If IsOpen Then
			ReadLine = tr.ReadLine()
		Else
			ReadLine = ""
		End If
	End Function
	
	Friend Sub WriteLine(ByVal line As String)
		If IsOpen Then
			tw.WriteLine(line)
		End If
	End Sub
	
	''<summary>
	''name: IsAtEnd
	''objective: Looks at the binary file to see if we are at the end
	''Return Value:   True if at end of file or file not open, False if not
	''</summary>
	Function IsAtEnd() As Boolean
		If IsOpen Then
			If bfs.Position < bfs.Length Then
				Return False
			Else
				Return True
			End If
		Else
			Return True
		End If
	End Function
	
	''<summary>
	''name: GetPosition
	''objective: Gets the current position in the binary file
	''Return Value:   Current position in stream
	''</summary>
	Function GetPosition() As Long
		If IsOpen Then
			GetPosition = bfs.Position
		Else
			GetPosition = 0
		End If
	End Function
	Function GetCurrentPosition() As Long
		If IsOpen Then
			GetCurrentPosition = bfs.Position
		Else
			GetCurrentPosition = 0
		End If
	End Function
	
	''<summary>
	''name: SetPosition
	''objective: Sets the current position in binary file
	'@param pos Character position in file
	''Return Value:  None
	''</summary>
	Sub SetPosition(ByVal pos As Long)
		If IsOpen Then
			bfs.Position = pos
		End If
	End Sub
	
	Friend Sub Seek(ByVal pos As Long, ByVal origin As SeekOrigin)
		If IsOpen Then
			Dim Dummy As Long = bfs.Seek(pos, origin)
		End If
	End Sub
	
	''<summary>
	''name: SkipHeader
	''objective: Skips 6 characters ahead in the file
	''Return Value:   None
	''</summary>
	Sub SkipHeader()
		If IsOpen Then
			bfs.Position = bfs.Position + 6
		End If
	End Sub
    ''<summary>
    ''name: ReadDoubleInto
    ''objective: Reads back a value from the binary file
    '@param var value
    ''</summary>

	Friend Sub ReadDoubleInto(ByRef var As Double)
		If IsOpen Then
			var = brdr.ReadDouble()
		End If
	End Sub
	Friend Sub ReadDoubleInto(ByRef var As Double, ByVal pos As Long)
		If IsOpen Then
			bfs.Position = pos
			var = brdr.ReadDouble()
		End If
	End Sub
    ''<summary>
    ''name: ReadDouble
    ''objective: Reads back a value from the binary file
    ''Return Value:   The value read
    ''</summary>

	Friend Function ReadDouble() As Double
		If IsOpen Then
			ReadDouble = brdr.ReadDouble()
		Else
			ReadDouble = -1.7E+308
		End If
	End Function
	
	Friend Function ReadDouble(ByVal pos As Long) As Double
		If IsOpen Then
			bfs.Position = pos
			ReadDouble = brdr.ReadDouble()
		Else
			ReadDouble = -1.7E+308
		End If
	End Function
	
    ''<summary>
    ''name: ReadSingleInto
    ''objective: Reads back a value from the binary file
    '@param var value
    ''</summary>

	Friend Sub ReadSingleInto(ByRef var As Single)
		If IsOpen Then
			var = brdr.ReadSingle()
		End If
	End Sub
	Friend Sub ReadSingleInto(ByRef var As Single, ByVal pos As Long)
		If IsOpen Then
			bfs.Position = pos
			var = brdr.ReadSingle()
		End If
	End Sub
    ''<summary>
    ''name: ReadSingle
    ''objective: Reads back a value from the binary file
    ''Return Value:   The value read
    ''</summary>

	Friend Function ReadSingle() As Single
		If IsOpen Then
			ReadSingle = brdr.ReadSingle()
		Else
			ReadSingle = 0
		End If
	End Function
	
	Friend Function ReadSingle(ByVal pos As Long) As Single
		If IsOpen Then
			bfs.Position = pos
			ReadSingle = brdr.ReadSingle()
		Else
			ReadSingle = 0
		End If
	End Function
	
    ''<summary>
    ''name: ReadInt32Into
    ''objective: Reads back a value from the binary file
    '@param var value
    ''</summary>

	Friend Sub ReadInt32Into(ByRef var As Integer)
		If IsOpen Then
			var = brdr.ReadInt32()
		End If
	End Sub
	Friend Sub ReadInt32Into(ByRef var As Integer, ByVal pos As Long)
		If IsOpen Then
			bfs.Position = pos
			var = brdr.ReadInt32()
		End If
	End Sub
    ''<summary>
    ''name: ReadInt32
    ''objective: Reads back a value from the binary file
    ''Return Value:   The value read
    ''</summary>

	Friend Function ReadInt32() As Integer
		If IsOpen Then
			ReadInt32 = brdr.ReadInt32()
		Else
			ReadInt32 = 0
		End If
	End Function
	Friend Function ReadInt32(ByVal pos As Long) As Integer
		If IsOpen Then
			bfs.Position = pos
			ReadInt32 = brdr.ReadInt32()
		Else
			ReadInt32 = 0
		End If
	End Function
    ''<summary>
    ''name: ReadInt16Into
    ''objective: Reads back a value from the binary file
    '@param var value
    ''</summary>

	Friend Sub ReadInt16Into(ByRef var As Short)
		If IsOpen Then
			var = brdr.ReadInt16()
		End If
	End Sub
	Friend Sub ReadInt16Into(ByRef var As Short, ByVal pos As Long)
		If IsOpen Then
			bfs.Position = pos
			var = brdr.ReadInt16()
		End If
	End Sub
    ''<summary>
    ''name: ReadInt16
    ''objective: Reads back a value from the binary file
    ''Return Value:   The value read
    ''</summary>

	Friend Function ReadInt16() As Short
		If IsOpen Then
			ReadInt16 = brdr.ReadInt16()
		Else
			ReadInt16 = 0
		End If
	End Function
	Friend Function ReadInt16(ByVal pos As Long) As Short
		If IsOpen Then
			bfs.Position = pos
			ReadInt16 = brdr.ReadInt16()
		Else
			ReadInt16 = 0
		End If
	End Function
	
    ''<summary>
    ''name: ReadInt64Into
    ''objective: Reads back a value from the binary file
    '@param var value
    ''</summary>

	Friend Sub ReadInt64Into(ByRef var As Long)
		If IsOpen Then
			var = brdr.ReadInt64()
		End If
	End Sub
	Friend Sub ReadInt64Into(ByRef var As Long, ByVal pos As Long)
		If IsOpen Then
			bfs.Position = pos
			var = brdr.ReadInt64()
		End If
	End Sub
    ''<summary>
    ''name: ReadInt64
    ''objective: Reads back a value from the binary file
    ''Return Value:   The value read
    ''</summary>

	Friend Function ReadInt64() As Long
		If IsOpen Then
			ReadInt64 = brdr.ReadInt64()
		Else
			ReadInt64 = 0
		End If
	End Function
	Friend Function ReadInt64(ByVal pos As Long) As Long
		If IsOpen Then
			bfs.Position = pos
			ReadInt64 = brdr.ReadInt64()
		Else
			ReadInt64 = 0
		End If
	End Function
	
    ''<summary>
    ''name: ReadBooleanInto
    ''objective: Reads back a value from the binary file
    '@param var value
    ''</summary>

	Friend Sub ReadBooleanInto(ByRef var As Boolean)
		If IsOpen Then
			var = brdr.ReadBoolean()
		End If
	End Sub
	Friend Sub ReadBooleanInto(ByRef var As Boolean, ByVal pos As Long)
		If IsOpen Then
			bfs.Position = pos
			var = brdr.ReadBoolean()
		End If
	End Sub
    ''<summary>
    ''name: ReadBoolean
    ''objective: Reads back a value from the binary file
    ''Return Value:   The value read
    ''</summary>

	Friend Function ReadBoolean() As Boolean
		If IsOpen Then
			ReadBoolean = brdr.ReadBoolean()
		Else
			ReadBoolean = False
		End If
	End Function
	Friend Function ReadBoolean(ByVal pos As Long) As Boolean
		If IsOpen Then
			bfs.Position = pos
			ReadBoolean = brdr.ReadBoolean()
		Else
			ReadBoolean = False
		End If
	End Function
	
    ''<summary>
    ''name: ReadStringInto
    ''objective: Reads back as many characters as the string holds
    '@param var value
    ''</summary>

	Friend Sub ReadStringInto(ByRef var As String)
		If IsOpen Then
			Dim number_of_characters As Integer = Len(var)
			var = New String(brdr.ReadChars(number_of_characters))
		End If
	End Sub
    ''<summary>
    ''name: ReadCharsInto
    ''objective: Reads back a number of characters from the binary file
    '@param var value
    ''</summary>

	Friend Sub ReadCharsInto(ByRef var As String, ByVal number_of_characters As Integer)
		If IsOpen Then
			var = New String(brdr.ReadChars(number_of_characters))
		End If
	End Sub
	Friend Sub ReadCharsIntoAt(ByRef var As String, ByVal number_of_characters As Integer, ByVal pos As Long)
		If IsOpen Then
			bfs.Position = pos
			var = New String(brdr.ReadChars(number_of_characters))
		End If
	End Sub
    ''<summary>
	''name: ReadString
	''objective: Reads back a value from the binary file
	''Return Value:   The value read
    ''</summary>

    Friend Function ReadString() As String
        If IsOpen Then
            ReadString = brdr.ReadString()
        Else
            ReadString = ""
        End If
    End Function
    ''<summary>
    ''name: ReadChars
    ''objective: Reads back a number of characters from the binary file
    ''Return Value:   The characters read
    ''</summary>

    Friend Function ReadChars(ByVal number_of_characters As Integer) As String
        If IsOpen Then
            ReadChars = New String(brdr.ReadChars(number_of_characters))
        Else
            ReadChars = ""
        End If
    End Function

    Friend Function ReadCharsAt(ByVal number_of_characters As Integer,
                              ByVal pos As Long) As String
        If IsOpen Then
            bfs.Position = pos
            ReadCharsAt = New String(brdr.ReadChars(number_of_characters))
        Else
            ReadCharsAt = ""
        End If
    End Function
    ''<summary>
    ''name: ReadByteInto
    ''objective: Reads back a value from the binary file
    '@param var value
    ''</summary>

    Friend Sub ReadByteInto(ByRef var As Byte)
        If IsOpen Then
            var = brdr.ReadByte()
        End If
    End Sub
    Friend Sub ReadByteInto(ByRef var As Byte, ByVal pos As Long)
        If IsOpen Then
            bfs.Position = pos
            var = brdr.ReadByte()
        End If
    End Sub
    ''<summary>
    ''name: ReadByte
    ''objective: Reads back a value from the binary file
    ''Return Value:   The value read
    ''</summary>

    Friend Function ReadByte() As Byte
        If IsOpen Then
            ReadByte = brdr.ReadByte()
        Else
            ReadByte = 0
        End If
    End Function
    Friend Function ReadByte(ByVal pos As Long) As Byte
        If IsOpen Then
            bfs.Position = pos
            ReadByte = brdr.ReadByte()
        Else
            ReadByte = 0
        End If
    End Function
    ''<summary>
    ''name: Write
    ''objective: Writes a value to the binary file
    '@param var value
    ''Return Value:  None
    ''</summary>

    Friend Sub Write(ByVal var As Double)
        If IsOpen Then
            bwrt.Write(var)
        End If
    End Sub

    Friend Sub Write(ByVal var As Single)
        If IsOpen Then
            bwrt.Write(var)
        End If
    End Sub

    Friend Sub Write(ByVal var As Integer)
        If IsOpen Then
            bwrt.Write(var)
        End If
    End Sub

    Friend Sub Write(ByVal var As Short)
        If IsOpen Then
            bwrt.Write(var)
        End If
    End Sub

    Friend Sub Write(ByVal var As Boolean)
        If IsOpen Then
            bwrt.Write(var)
        End If
    End Sub

    Friend Sub Write(ByVal var As String)
        If IsOpen Then
            If var IsNot Nothing Then
                bwrt.Write(var)
            Else
                bwrt.Write("")
            End If
        End If
    End Sub

    Friend Sub Write(ByVal var As Byte)
        If IsOpen Then
            bwrt.Write(var)
        End If
    End Sub

    Friend Sub Write(ByVal var As Long)
        If IsOpen Then
            bwrt.Write(var)
        End If
    End Sub

    ''<summary>
    ''name: ReadObject
    ''objective: Reads a serialized object from disk
    '@param var value
    ''Return Value:  None
    ''routine logic: 'on error the file is closed and the error raised again
    ''</summary>
    Friend Sub ReadObject(ByRef var As Object)
        If IsOpen Then
            Try
                var = objStream.Deserialize(bfs)
            Catch ex As System.Exception
                Dim retvalue As Boolean = Me.Close
                Throw
            End Try
        End If
    End Sub
    ''<summary>
    ''name: WriteObject
    ''objective: Writes a serialized object to disk
    '@param var value
    ''Return Value: None
    ''routine logic: 'on error a message is shown, the file is closed and the error raised again
    ''</summary>
    Friend Sub WriteObject(ByRef var As Object)
        If IsOpen Then
            Try
                objStream.Serialize(bfs, var)
            Catch ex As System.Exception
                Dim retvalue As MsgBoxResult = MsgBox(StringTable.ReadString(517211))
                Dim retvalue2 As Boolean = Me.Close
                Throw
            End Try
        End If
    End Sub

	''<summary>
	''objective: Lets a binary read create only what WriteObject writes: the mixed model's subject
	''records, their row records and arrays of these and of numbers; anything else stops the read
	''</summary>
	Private NotInheritable Class SubjectRecordBinder
		Inherits Runtime.Serialization.SerializationBinder
		Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
			Dim assemblyShortName As String = New Reflection.AssemblyName(assemblyName).Name
			For Each written As Type In New Type() {GetType(MixedModelData.MxM_SDataType), GetType(MixedModelData.MxM_ZiRowType), GetType(MixedModelData.MxM_ZrType), GetType(Integer), GetType(Double)}
				If assemblyShortName = written.Assembly.GetName().Name AndAlso typeName.TrimEnd("["c, ","c, "]"c) = written.FullName Then
					Return written.Assembly.GetType(typeName)
				End If
			Next
			Throw New Runtime.Serialization.SerializationException(typeName)
		End Function
	End Class
End Class
End Namespace
