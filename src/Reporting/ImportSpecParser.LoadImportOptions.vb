' Reads the arguments of one import spec token into a file description passed by reference.
' Arguments 1 and 2 give a type name and a path, which must resolve to a known file type.
' Arguments 3 and 4 optionally select variables and assign data types to some of them. Later
' arguments are read by position according to the resolved type, so arguments 5 to 7 mean
' different things for delimited, CSV, fixed and table or sheet sources. Every failure sets
' Err.Description and raises error 33000.
Namespace Reporting
Partial Module ImportSpecParser

	''' <summary>
	''' Arguments are read from index 1. Arguments 1 and 2 are read without checking, and numArgs
	''' gates each later position. Both parameters are ByRef, so the caller sees every change to
	''' fileInfo, including ImportFromMacro, which is set before anything can raise.
	''' </summary>
	Public Sub LoadImportOptions(ByRef spec As SpecToken, ByRef fileInfo As AppEnums.FileInfoType)

		Dim numArgs As Integer = spec.ArgumentCount
		' A one-slot placeholder that SplitByAnyChar refills; the code reads its results from
		' index 1 up to the returned count.
		Dim parts(0) As String
		fileInfo.ImportFromMacro = True
		Dim argText As String

		'convert.Name(CC)
		Dim typeName As String = Trim(GetCellText(spec.Arguments(1)))

		'convert.Name(Path)
		argText = Trim(GetCellText(spec.Arguments(2)))


		'convert.Open.Delim(RENLEVO files must be...)
		If PathHelper.IsEmptyName(argText) <> 0 Then
			' Sizes Name to eleven entries and gives each the same default string before
			' ParseFileInfo runs, so entries the parser does not set keep that default.
			ReDim fileInfo.Name(10)
			For i As Integer = 0 To 10
				fileInfo.Name(i) = StringTable.ReadString(428645)
			Next
			' ParseFileInfo works from both the path text and typeName. If the type stays
			' Untitled, the message quotes the path and whatever Extension was left after parsing.
			ProcDataHelpers.ParseFileInfo(argText, fileInfo, typeName)
			If fileInfo.Type = Values._FileList.Untitled Then
				Err.Description = StringTable.ReadString(517820) & spec.FileName & StringTable.ReadString(199413)
				Err.Description &= StringTable.ReadString(520472) & ListSamples.Quote(argText, False) & StringTable.ReadString(520513) & ListSamples.Quote(fileInfo.Extension, False) & StringTable.ReadString(520552)
				Err.Raise(33000)
			End If
		Else
			' When IsEmptyName returns 0, no parsing is tried and the same error number is raised
			' with a different message tail.
			Err.Description = StringTable.ReadString(517820) & spec.FileName & StringTable.ReadString(199413)
			Err.Description &= StringTable.ReadString(520472) & ListSamples.Quote(argText, False) & StringTable.ReadString(520708)
			Err.Raise(33000)
		End If


		'convert.Num.Variables(to be imported...)
		If numArgs >= 3 Then
			argText = Trim(GetCellText(spec.Arguments(3)))
			If argText <> "" Then
				' ParseRanges fills both the count and the ImportVar list. An empty argument
				' leaves the count at 0, which the special-type check below treats as accepting
				' any variable number.
				ListSamples.ParseRanges(argText, fileInfo.NumVarsToImport, fileInfo.ImportVar)
			Else
				fileInfo.NumVarsToImport = 0
				ReDim fileInfo.ImportVar(0)
			End If
		End If

		'convert.Special.Input(include a line...)
		If numArgs >= 4 Then
			argText = Trim(GetCellText(spec.Arguments(4)))
			' Each part is read as a variable number and a type. The three arrays get count+1
			' slots so that indexes 1 to count can be filled; slot 0 is not written here.
			Dim count As Integer = SeriesModule.SplitByAnyChar(argText, StringTable.ReadString(37484), parts)
			ReDim fileInfo.SDTOrigVarNo(count)
			ReDim fileInfo.SDTNewVarNo(count)
			ReDim fileInfo.SDTDataType(count)

			Dim k As Integer
			For k = 1 To count
				Dim fields(0) As String
				Dim n As Integer = SeriesModule.SplitByAnyChar(parts(k), StringTable.ReadString(241810), fields)
				' Only parts that split into exactly two fields with a numeric first field count;
				' anything else is skipped without an error.
				If n = 2 Then
					If IsNumeric(fields(1)) Then
						If fileInfo.ImportVar.Contains(CInt(fields(1))) Or fileInfo.NumVarsToImport = 0 Then
							' The counter is not reset in this sub, so new entries follow whatever
							' count fileInfo already held.
							fileInfo.NumSpecialDataTypes = fileInfo.NumSpecialDataTypes + 1
							Try
								fileInfo.SDTOrigVarNo(fileInfo.NumSpecialDataTypes) = fields(1)
                                If fileInfo.NumVarsToImport = 0 Then
                                    fileInfo.SDTNewVarNo(fileInfo.NumSpecialDataTypes) = CInt(fields(1))
                                Else
                                    fileInfo.SDTNewVarNo(fileInfo.NumSpecialDataTypes) = Array.IndexOf(fileInfo.ImportVar, CInt(fields(1)))
                                End If
								fileInfo.SDTDataType(fileInfo.NumSpecialDataTypes) = ProcDataHelpers.ParseDataType(fields(2))
							Catch ex As Exception
                                ' If assigning or parsing throws, the entry is still kept because
                                ' the counter was already incremented, and its type falls back to
                                ' Primary.
                                fileInfo.SDTDataType(fileInfo.NumSpecialDataTypes) = Values.DataKind.Primary
							End Try
						End If
					End If
				End If
			Next

			' Shrinks all three arrays to the accepted count, dropping the slots reserved for
			' skipped parts.
			ReDim Preserve fileInfo.SDTOrigVarNo(fileInfo.NumSpecialDataTypes)
			ReDim Preserve fileInfo.SDTNewVarNo(fileInfo.NumSpecialDataTypes)
			ReDim Preserve fileInfo.SDTDataType(fileInfo.NumSpecialDataTypes)

		End If

		'convert.Formatting
		Select Case fileInfo.Type
			Case Values._FileList.ASCII_Delimited
				' Defaults for delimited text are no names row and one line per observation. The
				' default delimiter is the same table string used as the list separator above.
				fileInfo.VarNamesRow = 0
				fileInfo.LinesPerObs = 1

                ' convert.Src.Delim(are typically enclosed by...)
                fileInfo.Delimiter = StringTable.ReadString(37484)
                If numArgs >= 5 Then
                    'convert.Special.Src.Delim
                    argText = Trim(GetCellText(spec.Arguments(5)))
                    ' The upper-cased argument is matched against named delimiter choices. Any
                    ' unmatched text, including a single character, becomes the delimiter as it
                    ' stands.
                    Select Case UCase(argText)
                        'convert.Special.Src.Tab
                        Case StringTable.ReadString(520743)
                            fileInfo.Delimiter = StringTable.ReadString(37484)
                            'convert.Special.Src.Comma
                        Case StringTable.ReadString(520754),
                         StringTable.ReadString(520761)
                            fileInfo.Delimiter = StringTable.ReadString(279731)
                            'convert.Special.Src.Semicolon
                        Case StringTable.ReadString(520766),
                         StringTable.ReadString(520785),
                         StringTable.ReadString(520802),
                         StringTable.ReadString(520821),
                         StringTable.ReadString(520838),
                         StringTable.ReadString(520855),
                         StringTable.ReadString(520870),
                         StringTable.ReadString(520887)
                            fileInfo.Delimiter = StringTable.ReadString(437956)
                            'convert.Special.Src.Blank
                        Case StringTable.ReadString(520902),
                         StringTable.ReadString(520913)
                            fileInfo.Delimiter = StringTable.ReadString(50523)
                            'convert.Special.Src.QuotationMark
                        Case StringTable.ReadString(520924)
                            fileInfo.Delimiter = StringTable.ReadString(78222)
                            'convert.Special.Src.Apostrophe
                        Case StringTable.ReadString(520943)
                            fileInfo.Delimiter = StringTable.ReadString(244243)
                            'convert.Special.Src.Single Character
                        Case Else
                            fileInfo.Delimiter = argText
                    End Select
				End If

				' Both numeric arguments go through CInt, so non-numeric text raises a conversion
				' error instead of the 33000 error.
				If numArgs >= 6 Then
					'convert.Special.Variable Names Row
					fileInfo.VarNamesRow = CInt(Trim(GetCellText(spec.Arguments(6))))
				End If
				If numArgs >= 7 Then
					'convert.Special.Lines Per Observation
					fileInfo.LinesPerObs = CInt(Trim(GetCellText(spec.Arguments(7))))
				End If
			Case Values._FileList.ASCII_CSV
				fileInfo.VarNamesRow = 0
				fileInfo.LinesPerObs = 1
				' CSV has a fixed delimiter and takes no delimiter argument, so the names row and
				' lines per observation move down one position, to arguments 5 and 6.
				fileInfo.Delimiter = Values.PrimaryText
				If numArgs >= 5 Then
					'convert.Special.Variable Names Row
					fileInfo.VarNamesRow = CInt(Trim(GetCellText(spec.Arguments(5))))
				End If
				If numArgs >= 6 Then
					'convert.Special.Lines Per Observation
					fileInfo.LinesPerObs = CInt(Trim(GetCellText(spec.Arguments(6))))
				End If
			Case Values._FileList.ASCII_Fixed
				fileInfo.VarNamesRow = 0
				fileInfo.LinesPerObs = 1

				If numArgs >= 5 Then
					'convert.Special.Fixed String Format
					fileInfo.FixedTextFileFormat = Trim(GetCellText(spec.Arguments(5)))
				End If
				' The format is checked after the optional read. When argument 5 is absent, a
				' value already in fileInfo can still satisfy this check.
				If fileInfo.FixedTextFileFormat = "" Then
					Err.Description = StringTable.ReadString(520954)
					Err.Raise(33000)
				End If
				If numArgs >= 6 Then
					'convert.Special.Variable Names Row
					fileInfo.VarNamesRow = CInt(Trim(GetCellText(spec.Arguments(6))))
				End If
				If numArgs >= 7 Then
					'convert.Special.Lines Per Observation
					fileInfo.LinesPerObs = CInt(Trim(GetCellText(spec.Arguments(7))))
				End If

			Case Else

				If numArgs >= 5 Then
					' A table source takes argument 5 as one table name. A sheet source splits it
					' into several names, copying the 1-based parts into 0-based slots. An empty
					' list falls back to one default name.
					If fileInfo.HasTables = True Then
						fileInfo.NumTablesImported = 1
						ReDim fileInfo.TablesImportedName(0)
						fileInfo.TablesImportedName(0) = Trim(GetCellText(spec.Arguments(5)))
                    ElseIf fileInfo.HasSheets = True Then
                        fileInfo.NumTablesImported = SeriesModule.SplitByAnyChar(Trim(GetCellText(spec.Arguments(5))), StringTable.ReadString(37484), parts)
                        ReDim fileInfo.TablesImportedName(fileInfo.NumTablesImported)
                        If fileInfo.NumTablesImported > 0 Then
                            For t As Integer = 1 To fileInfo.NumTablesImported
                                fileInfo.TablesImportedName(t - 1) = parts(t)
                            Next
                        Else
                            fileInfo.NumTablesImported = 1
                            fileInfo.TablesImportedName(0) = StringTable.ReadString(28406)
                        End If
                    End If

					If fileInfo.NeedsEncoding = True Then
						'convert.Special.Use Custom Encoding
						fileInfo.UseCustomEncoding = False
						' The encoding follows the table or sheet list when one exists, at
						' argument 6. Otherwise it sits at argument 5, which is only read here
						' after numArgs >= 5 was checked above.
						If (fileInfo.HasTables = True Or fileInfo.HasSheets = True) Then
							If (numArgs >= 6) Then
								fileInfo.CustomEncoding = Trim(GetCellText(spec.Arguments(6)))
							End If
						Else
							fileInfo.CustomEncoding = Trim(GetCellText(spec.Arguments(5)))
						End If
						If fileInfo.CustomEncoding <> "" Then
							' A custom encoding is used only when the upper-cased text does not
							' contain the given table string. Only then is the text cut down by
							' TrimAfterDelimiter.
							fileInfo.UseCustomEncoding = InStr(UCase(fileInfo.CustomEncoding), StringTable.ReadString(519865)) = 0
							If fileInfo.UseCustomEncoding = True Then
								fileInfo.CustomEncoding = StatTransferNative.TrimAfterDelimiter(fileInfo.CustomEncoding)
							End If
						End If
					End If
				Else
					' With no argument 5, any non-text source imports a single table under the
					' default name.
					fileInfo.NumTablesImported = 1
					ReDim fileInfo.TablesImportedName(0)
					fileInfo.TablesImportedName(0) = StringTable.ReadString(28406)
				End If
		End Select

	End Sub

	''' <summary>
	''' Numeric codes with gaps between ranges; SpecToken.FileType holds one of them.
	''' </summary>
	Public Enum TokenKind
		Format1 = 1
		Format2 = 2
		Format5 = 5
		Format6 = 6
		Format7 = 7
		Format8 = 8
		Format9 = 9
		Format10 = 10
		Format15 = 15
		Format16 = 16
		Format20 = 20
		Format21 = 21
		Format22 = 22
		Format23 = 23
		Format24 = 24
		Format25 = 25
		Format26 = 26
		Format27 = 27
		Format28 = 28
		Format29 = 29
		Format30 = 30
		Format31 = 31
		Format32 = 32
		Format33 = 33
		Format34 = 34
		Format35 = 35
		Format36 = 36
		Format37 = 37
		Format38 = 38
		Format39 = 39
		Format40 = 40
		Format41 = 41
		Format42 = 42
		Format43 = 43
		Format44 = 44
		Format45 = 45
		Format46 = 46
		Format47 = 47
		Format48 = 48
		Format49 = 49
		Format50 = 50
		Format51 = 51
		Format52 = 52
		Format53 = 53
		Format54 = 54
		Format55 = 55
		Format56 = 56
		Format70 = 70
		Format71 = 71
		Format72 = 72
		Format73 = 73
		Format74 = 74
		Format75 = 75
		Format76 = 76
		Format77 = 77
		Format90 = 90
		Format91 = 91
	End Enum

	''' <summary>
	''' LoadImportOptions compares positions in Arguments against ArgumentCount, reading from index
	''' 1. It uses FileName only inside error messages.
	''' </summary>
	Public Structure SpecToken
		Public ArgumentIndex As Integer
		Public Tokens() As String
		Public FileName As String
		Public ArgumentCount As Integer
		Public Arguments() As CellValue
		Public FileType As TokenKind
	End Structure

	''' <summary>
	''' One argument cell; LoadImportOptions reads it only through GetCellText and then trims the
	''' result.
	''' </summary>
	Public Structure CellValue
		Public Position As Integer
		Public Text As String
		Public Weight As Double
		Public Unit As String
	End Structure

	Public Structure FileInfoRecord
		Public RecordId As Integer
		Public DataPath As String
		Public Extension As String
		Public Delimiter As String
		Public FixedFormat As String
		Public NumVariables As Integer
		Public Commands() As SpecToken
		Public VarNamesRow As Integer
		Public LinesPerObs As Integer
		Public NumSpecialDataTypes As Integer
		Public NumTablesImported As Integer
		Public NumVarsToImport As Integer
		Public ImportVarCount As Integer
		Public CustomEncoding As String
		Public Width As Integer
		Public Label As String
		Public Caption As String
		Public NumTables As Integer
		Public Rows As Integer
		Public Statements() As SpecToken
		Public Columns As Integer
		Public Precision As Integer
		Public Scale As Integer
		Public Offset As Integer
		Public Length As Integer
		Public Flags As Integer
		Public Version As Integer
		Public ValueLabels() As String
		Public Index As Integer
		Public Format As String
		Public Order As Integer
		Public Macros() As SpecToken
		Public Description As String
		Public Level As Integer
		Public VariableNames() As String
		Public StartColumn As Integer
		Public EndColumn As Integer
		Public ImportVar() As Integer
		Public KeepFlags() As Boolean
		Public Prefix As String
		Public Suffix As String
		Public Encoding As String
	End Structure
End Module
End Namespace
