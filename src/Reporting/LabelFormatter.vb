' Keeps named value-label lists on the active grid form's export options and turns label
' references into the label text for values and chart axes. ParseLabelReference sorts a reference
' into one of three sources: inline pair text read by ParseLabelPairs, a named list in the form's
' ValueLabelLists array, or a text file read line by line. LookupValueLabel and
' ResolveLabelReference branch on that source. Named lists are used 1-based, with
' NumValueLabelLists as the count, and every name comparison ignores case. FormatValueWithLabel
' and FormatAxisLabels parse inline pairs with empty entries kept, and values are matched by data
' kind through DuplicateChecker.ValuesEqual.
Imports System.Text

Namespace Reporting
Module LabelFormatter
	
	''' <summary>
	''' Win32 import whose lpResult buffer receives the executable the shell associates with lpFile,
	''' so a caller must give the StringBuilder enough capacity before the call.
	''' </summary>
	Public Declare Function FindExecutableA Lib "shell32.dll" Alias "FindExecutableA" (ByVal lpFile As String, ByVal lpDirectory As String, ByVal lpResult As StringBuilder) As Integer
	
	''' <summary>
	''' Appends a named list: the count is raised first and the array is resized to it, so the new
	''' entry sits at index = count and slot 0 stays unused. For example, a count of 2 becomes 3,
	''' the upper bound becomes 3, and lists(3) gets the name.
	''' </summary>
	Public Sub SetLastLabelName(Optional labelName As String = "")
		Dim gridForm As ZENDEZO.GrdFrm = AppHost.Forms.GetActiveForm()
		gridForm._exportOptions.NumValueLabelLists = gridForm._exportOptions.NumValueLabelLists + 1
		ReDim Preserve gridForm._exportOptions.ValueLabelLists(gridForm._exportOptions.NumValueLabelLists)
		' The array is fetched again after the resize because ReDim Preserve replaces the array
		' object, so an earlier reference would point at the old array.
		Dim lists As AppEnums.ValueLabelListType() = AppHost.Forms.GetActiveForm()._exportOptions.ValueLabelLists
		Dim index As Integer = AppHost.Forms.GetActiveForm()._exportOptions.NumValueLabelLists
		If labelName <> "" Then
			lists(index).Name = labelName
		Else
			' An empty or omitted name gets the next free generated name. The new slot's own blank
			' name cannot match it, because a generated name is never empty.
			lists(index).Name = GenerateUniqueLabelName()
		End If
	End Sub
	
	''' <summary>
	''' Scans lists 1 to the count. skipIndex excludes the entry being renamed, and the default 0
	''' excludes nothing because indices start at 1.
	''' </summary>
	Public Function IsLabelNameUnique(labelName As String, Optional skipIndex As Integer = 0) As Boolean
		Dim index As Integer
		Dim gridForm As ZENDEZO.GrdFrm = AppHost.Forms.GetActiveForm()
		For index = 1 To gridForm._exportOptions.NumValueLabelLists
			If index <> skipIndex Then
				If UCase(gridForm._exportOptions.ValueLabelLists(index).Name) = UCase(labelName) Then Return False
			End If
		Next
		Return True
	End Function
	
	''' <summary>
	''' Same scan as IsLabelNameUnique with the result inverted and the arguments in the opposite
	''' order, returning True on the first match outside skipIndex.
	''' </summary>
	Friend Function HasDuplicateLabelName(skipIndex As Integer, labelName As String) As Boolean
		Dim index As Integer
		Dim gridForm As ZENDEZO.GrdFrm = AppHost.Forms.GetActiveForm()
		For index = 1 To gridForm._exportOptions.NumValueLabelLists
			If index <> skipIndex Then
				If UCase(gridForm._exportOptions.ValueLabelLists(index).Name) = UCase(labelName) Then Return True
			End If
		Next
		Return False
	End Function
	
	''' <summary>
	''' Tries the string-table prefix followed by 1, 2, 3 and so on until no list matches. If
	''' prefix1 and prefix2 already exist, prefix3 is returned. The loop ends because the number of
	''' lists is finite.
	''' </summary>
	Public Function GenerateUniqueLabelName() As String
		Dim counter As Integer
		Dim labelName As String = ""
		counter = 1
		Do
			labelName = StringTable.ReadString(428645) & counter
			If IsLabelNameUnique(labelName, 0) Then Exit Do
			counter = counter + 1
		Loop
		Return labelName
	End Function
	
	''' <summary>
	''' Repeats with a fresh TextBuilder.NextValue number until PathHelper.IsEmptyName reports false
	''' for the candidate path.
	''' </summary>
	Public Function GenerateTempFilePath() As String
		Dim filePath As String = ""
		Dim found As Integer
		Do
			filePath = GlobalSettings.YAxisLabel & StringTable.ReadString(1422856) & CInt(TextBuilder.NextValue()) & StringTable.ReadString(515929)
			found = PathHelper.IsEmptyName(filePath)
		Loop Until Not found
		Return filePath
	End Function
	
	''' <summary>
	''' Reads the whole file only when PathHelper.IsEmptyName accepts the path. If reading throws,
	''' failed is set, the text becomes empty and a message box shows the quoted path.
	''' </summary>
	Public Function ReadFileText(filePath As String, Optional ByRef failed As Boolean = False) As String
		Dim reader As System.IO.StreamReader = Nothing
		Dim text As String
		If PathHelper.IsEmptyName(filePath) Then
			Try
				reader = New System.IO.StreamReader(filePath)
				text = reader.ReadToEnd
				failed = False
			Catch ex As Exception
				failed = True
				text = ""
				Dim result As MsgBoxResult = MsgBox(StringTable.ReadString(388019) & ListSamples.Quote(filePath, False) & StringTable.ReadString(201514))
			End Try
			' Runs after the Try, so the reader is closed whether or not ReadToEnd threw, provided
			' the constructor succeeded.
			If reader IsNot Nothing Then reader.Close()
		End If
		Return text
	End Function
	
	''' <summary>
	''' Normalises the quoted text, applies four string-table substitutions, then splits it into
	''' pair texts and each pair into two parts. The output arrays are 1-based, and the return value
	''' is the number of pairs kept.
	''' </summary>
	Friend Function ParseLabelPairs(labelText As String, ByRef valueList() As String, ByRef labelList() As String, Optional keepEmpty As Boolean = False) As Integer
		Dim pairs() As String = New String(0) {}
		Dim pair() As String = New String(0) {}
		Dim pairCount As Integer, index As Integer
		labelText = ProcDataHelpers.TransformQuotedText(labelText, "")
		labelText = Replace(labelText, StringTable.ReadString(534395), StringTable.ReadString(244249))
		labelText = Replace(labelText, StringTable.ReadString(293506), StringTable.ReadString(244246))
		labelText = Replace(labelText, StringTable.ReadString(261249), StringTable.ReadString(37525))
		labelText = Replace(labelText, StringTable.ReadString(388016), StringTable.ReadString(37224))
		Dim total As Integer = SeriesModule.SplitByAnyChar(labelText, StringTable.ReadString(293509), pairs)
		' Sized to the raw pair count so pairCount can never exceed the bounds. They are shrunk to
		' the kept count at the end.
		ReDim valueList(total)
		ReDim labelList(total)
		pairCount = 0
		For index = 1 To total
			Dim part As Integer
			' A pair that does not split into exactly two parts is dropped. For example, three
			' pair texts where one has a single part return 2, with both arrays ending at bound 2.
			Dim partCount As Integer = SeriesModule.SplitByAnyChar(pairs(index), StringTable.ReadString(534392), pair)
			If partCount = 2 Then
				For part = 1 To 2
					' Removes one leading delimiter character, and the trailing one only when a
					' leading one was there, so an unbalanced trailing mark is kept.
					If Left(pair(part), 1) = StringTable.ReadString(388185) Then
						pair(part) = Right(pair(part), Len(pair(part)) - 1)
						If Right(pair(part), 1) = StringTable.ReadString(388185) Then pair(part) = Left(pair(part), Len(pair(part)) - 1)
					End If
				Next
				' Both parts must be non-empty unless keepEmpty is set. The display callers pass
				' True so that a pair with an empty label still counts.
				If (pair(1) <> "" And pair(2) <> "") Or keepEmpty = True Then
					pairCount = pairCount + 1
					valueList(pairCount) = pair(1)
					labelList(pairCount) = pair(2)
				End If
			End If
		Next
		ReDim Preserve valueList(pairCount)
		ReDim Preserve labelList(pairCount)
		Return pairCount
	End Function
	
	''' <summary>
	''' Reads the factor variable's stored info from the active sheet and delegates to
	''' LookupValueLabel, using that variable's value-label reference.
	''' </summary>
	Public Function GetFactorLabel(ByRef value As Object, ByRef factor As Factors.FactorType) As Object
		Dim info As AppEnums.VarInfoType
		ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Four, factor.Var.VarNo, info)
		Return LookupValueLabel(value, factor.Var.DataType, info.ValueLabel)
	End Function
	
	''' <summary>
	''' String values are trimmed and other values are formatted into text before matching. Each
	''' branch returns on its first match, and when nothing matches the function returns "".
	''' </summary>
	Public Function LookupValueLabel(value As Object, dataType As Values.DataKind, valueLabel As String) As String
		Dim parts() As String = Nothing
		Dim separator As String
		Dim labels() As String
		Dim line As String
		Dim partCount As Integer, pairCount As Integer
		Dim key As Object
		Dim valueList() As String = New String(0) {} ' Labels
		labels = New String(0) {} ' Values
		Dim labelName As String = Nothing
		Dim source As AppEnums.ValueLabelSource = ParseLabelReference(valueLabel, labelName)
		If VarType(value) = VariantType.String Then
			key = Trim(CStr(value))
		Else
			key = Format(value, "")
		End If
		
		Select Case source
			Case AppEnums.ValueLabelSource.Ascending
				' The first output array receives the values and the second the labels, so
				' valueList is compared and labels is returned.
				pairCount = ParseLabelPairs(labelName, valueList, labels, False)
				Dim index As Integer
				For index = 1 To pairCount
					If DuplicateChecker.ValuesEqual(dataType, key, valueList(index)) Then
						Return labels(index)
					End If
				Next
				
			Case AppEnums.ValueLabelSource.Descending
				Dim gridForm As ZENDEZO.GrdFrm = AppHost.Forms.GetActiveForm()
				Dim listIndex As Integer
				Dim labelIndex As Integer
				' Every list with the same name, ignoring case, is searched in order, and the
				' first value match in any of them wins.
				For listIndex = 1 To gridForm._exportOptions.NumValueLabelLists
					If UCase(labelName) = UCase(gridForm._exportOptions.ValueLabelLists(listIndex).Name) Then
						For labelIndex = 1 To gridForm._exportOptions.ValueLabelLists(listIndex).NumValueLabels
							If DuplicateChecker.ValuesEqual(dataType, key, gridForm._exportOptions.ValueLabelLists(listIndex).Values(labelIndex)) Then
								Return gridForm._exportOptions.ValueLabelLists(listIndex).Labels(labelIndex)
							End If
						Next
					End If
				Next
				
			Case AppEnums.ValueLabelSource.Unsorted
				
				' A name without a folder is resolved against the current file's directory, or
				' against ImportFileFilter when no directory is set.
				If labelName <> "" Then
					Dim folder As String = Nothing
					Dim fileName As String = Nothing
					Dim filePath As String
					PathHelper.SplitPath(labelName, folder, fileName)
					If folder = "" Then
						If GlobalSettings.CurrentFileInfoType.Directory <> "" Then
							filePath = GlobalSettings.CurrentFileInfoType.Directory & StringTable.ReadString(163827) & fileName
						Else
							filePath = GlobalSettings.ImportFileFilter & StringTable.ReadString(163827) & fileName
						End If
					Else
						filePath = labelName
					End If
					separator = StringTable.ReadString(279731)
					Dim session As New DataSession
					' Only lines that split into exactly two parts are considered. A matching line
					' with an empty label does not end the search, so a later line can still
					' supply the label. A file that fails to open gives "".
					If session.OpenFile(PathHelper.OpenMode.Input, filePath, True) Then
						While Not session.AtEndOfText()
							line = session.ReadLine()
							partCount = SeriesModule.SplitByAnyChar(line, separator, parts)
							If partCount = 2 Then
								parts(1) = SeriesModule.TrimSurroundingChars(parts(1))
								If DuplicateChecker.ValuesEqual(dataType, key, parts(1)) Then
									parts(2) = SeriesModule.TrimSurroundingChars(parts(2))
									If Len(parts(2)) > 0 Then
										session.Close()
										Return parts(2)
									End If
								End If
							End If
						End While
						session.Close()
					End If
				End If
				
		End Select
		Return ""
	End Function
	
	''' <summary>
	''' For a named-list reference, returns the serialized text of the matching list, or "" if none
	''' matches. Inline and file references return the name that ParseLabelReference extracted,
	''' unchanged.
	''' </summary>
	Public Function ResolveLabelReference(reference As String) As String
		Dim labelName As String = Nothing
		Dim source As AppEnums.ValueLabelSource = ParseLabelReference(reference, labelName)
		Select Case source
			Case AppEnums.ValueLabelSource.Ascending, AppEnums.ValueLabelSource.Unsorted
				
			Case AppEnums.ValueLabelSource.Descending
				Dim gridForm As ZENDEZO.GrdFrm
				Dim index As Integer
				gridForm = AppHost.Forms.GetActiveForm()
				Dim labelText As String = ""
				For index = 1 To gridForm._exportOptions.NumValueLabelLists
					If UCase(labelName) = UCase(gridForm._exportOptions.ValueLabelLists(index).Name) Then
						' The loop does not exit on a match, so when names repeat, the last
						' matching list provides the text.
						labelText = BuildLabelText(gridForm._exportOptions.ValueLabelLists(index))
					End If
				Next
				labelName = labelText
		End Select
		Return labelName
	End Function
	
	Public Function FormatValueWithLabel(value As Object, ByRef numberFormat As LegendStructures.NumberFormatStructure) As String
		Dim result As String
		Dim labels() As String
		Dim pairCount As Integer
		Dim valueList() As String = New String(0) {}
		labels = New String(0) {}
		
		If numberFormat.VarDataType = Values.DataKind.Tertiary Then
			' When the source is On, the variable's own value label is used; otherwise the
			' format's own pair string is used. Empty labels are kept.
			pairCount = ParseLabelPairs(If(numberFormat.DateValueLabelsType = LegendStructures.LabelsSource.[On], numberFormat.VarValueLabel, numberFormat.DateValueLabelsString), valueList, labels, True)
			If ProcDataHelpers.IsDateValue(value) Then
				value = CDate(value)
			ElseIf IsNumeric(value) Then
				' For the date kind, a numeric value is treated as an OLE Automation date, so it
				' compares and prints as a date.
				value = Date.FromOADate(CDbl(value))
			End If
		Else
			pairCount = ParseLabelPairs(If(numberFormat.NumValueLabelsType = LegendStructures.LabelsSource.[On], numberFormat.VarValueLabel, numberFormat.NumValueLabelsString), valueList, labels, True)
		End If
		Dim index As Integer
		' Defaults to the value's own text. The first matching pair replaces it unless its label
		' is empty, in which case the search stops and the value text stands.
		result = CStr(value)
		For index = 1 To pairCount
			If DuplicateChecker.ValuesEqual(numberFormat.VarDataType, value, valueList(index)) Then
				If labels(index) = "" Then Exit For
				result = labels(index)
				Exit For
			End If
		Next
		Return result
	End Function
	
	''' <summary>
	''' Acts only when the x axis has a scale other than 2 and major type 0; both gates read the x
	''' axis alone. An axis takes part when its label is active and its custom-labels category fits
	''' its data kind.
	''' </summary>
	Public Sub FormatAxisLabels(ByRef xAxis As LegendStructures.AxisParmsType, ByRef yAxis As LegendStructures.AxisParmsType, applyNow As Boolean)
		Dim yHasLabels As Boolean
		Dim xHasLabels As Boolean
		Dim labels() As String
		Dim majorList As String
		Dim pairCount As Integer
		Dim parsedValue As Double
		If xAxis.Scale <> 2 Then
			If xAxis.Ref.MajorType = 0 Then
				If xAxis.Ref.Label.Active Then xHasLabels = (xAxis.Ref.Format.DateFormatCategory = ZENDEZO.Enums._DateFormatCategory.CustomLabels And xAxis.Ref.Format.VarDataType = Values.DataKind.Tertiary) Or (xAxis.Ref.Format.NumFormatCategory = ZENDEZO.Enums._NumFormatCategory.CustomLabels And (xAxis.Ref.Format.VarDataType <> Values.DataKind.Tertiary))
				If yAxis.Ref.Label.Active Then yHasLabels = (yAxis.Ref.Format.DateFormatCategory = ZENDEZO.Enums._DateFormatCategory.CustomLabels And yAxis.Ref.Format.VarDataType = Values.DataKind.Tertiary) Or (yAxis.Ref.Format.NumFormatCategory = ZENDEZO.Enums._NumFormatCategory.CustomLabels And (yAxis.Ref.Format.VarDataType <> Values.DataKind.Tertiary))
				' When neither axis wants custom labels, both axes are left untouched.
				If xHasLabels Or yHasLabels Then
					Dim valueList() As String = New String(0) {}
					Dim index As Integer
					labels = New String(0) {}
					majorList = ""
					If xHasLabels Then
						If xAxis.Ref.Format.VarDataType = Values.DataKind.Tertiary Then
							pairCount = ParseLabelPairs(If(xAxis.Ref.Format.DateValueLabelsType = LegendStructures.LabelsSource.[On], xAxis.Ref.Format.VarValueLabel, xAxis.Ref.Format.DateValueLabelsString), valueList, labels, True)
						Else
							pairCount = ParseLabelPairs(If(xAxis.Ref.Format.NumValueLabelsType = LegendStructures.LabelsSource.[On], xAxis.Ref.Format.VarValueLabel, xAxis.Ref.Format.NumValueLabelsString), valueList, labels, True)
						End If
						For index = 1 To pairCount
							' Values from x come first, then values from y, each followed by the
							' separator. Two x values 1 and 2 give "1", separator, "2", separator,
							' and the result is trimmed later.
							majorList = majorList & valueList(index) & StringTable.ReadString(50523)
							If xAxis.Ref.Format.VarDataType = Values.DataKind.Tertiary Then
								SpecialFunctions.ParseDateValue(valueList(index), parsedValue, 0)
							Else
								SpecialFunctions.ParseNumericValue(valueList(index), parsedValue, 0)
							End If
						Next
					End If
					If yHasLabels Then
						If yAxis.Ref.Format.VarDataType = Values.DataKind.Tertiary Then
							pairCount = ParseLabelPairs(If(yAxis.Ref.Format.DateValueLabelsType = LegendStructures.LabelsSource.[On], yAxis.Ref.Format.VarValueLabel, yAxis.Ref.Format.DateValueLabelsString), valueList, labels, True)
						Else
							pairCount = ParseLabelPairs(If(yAxis.Ref.Format.NumValueLabelsType = LegendStructures.LabelsSource.[On], yAxis.Ref.Format.VarValueLabel, yAxis.Ref.Format.NumValueLabelsString), valueList, labels, True)
						End If
						For index = 1 To pairCount
							majorList = majorList & valueList(index) & StringTable.ReadString(50523)
							
							If yAxis.Ref.Format.VarDataType = Values.DataKind.Tertiary Then
								SpecialFunctions.ParseDateValue(valueList(index), parsedValue, 0)
							Else
								SpecialFunctions.ParseNumericValue(valueList(index), parsedValue, 0)
							End If
						Next
					End If
					If majorList <> "" Then
						' Both axes receive the same combined list with major type 3, even when
						' only one axis asked for labels.
						xAxis.Ref.MajorType = 3
						yAxis.Ref.MajorType = 3
						xAxis.Ref.MajorList = Trim(majorList)
						yAxis.Ref.MajorList = Trim(majorList)
					Else
						' Reached when labels were wanted but no pairs parsed, so both axes drop
						' their custom-label categories.
						xAxis.Ref.Format.NumFormatCategory = ZENDEZO.Enums._NumFormatCategory.None
						xAxis.Ref.Format.DateFormatCategory = ZENDEZO.Enums._DateFormatCategory.None
						yAxis.Ref.Format.NumFormatCategory = ZENDEZO.Enums._NumFormatCategory.None
						yAxis.Ref.Format.DateFormatCategory = ZENDEZO.Enums._DateFormatCategory.None
					End If
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' Trims the reference and compares its first four upper-case characters with two string-table
	''' prefixes. It also requires a closing mark at the end.
	''' </summary>
	Public Function ParseLabelReference(reference As String, ByRef labelName As String) As AppEnums.ValueLabelSource
		reference = Trim(reference)
		Dim upperText As String = UCase(reference)
		If Left(upperText, 4) = StringTable.ReadString(1422867) And Right(upperText, 1) = StringTable.ReadString(37224) Then
			' Cut from the original reference rather than the upper-case copy, so the extracted
			' name keeps its case. Mid then drops the opening mark and the final character.
			upperText = Trim(Right(reference, Len(reference) - 4))
			If Left(upperText, 1) = StringTable.ReadString(37525) Then
				labelName = Trim(Mid(upperText, 2, Len(upperText) - 2))
				ListSamples.RemoveAllOccurrences(labelName, StringTable.ReadString(388185))
				Return AppEnums.ValueLabelSource.Descending
			End If
		ElseIf Left(upperText, 4) = StringTable.ReadString(1422876) And Right(upperText, 1) = StringTable.ReadString(37224) Then
			upperText = Trim(Right(reference, Len(reference) - 4))
			If Left(upperText, 1) = StringTable.ReadString(37525) Then
				labelName = Trim(Mid(upperText, 2, Len(upperText) - 2))
				ListSamples.RemoveAllOccurrences(labelName, StringTable.ReadString(388185))
				Return AppEnums.ValueLabelSource.Unsorted
			End If
		End If
		' Anything that is not a complete prefixed form, including an empty string, is returned
		' whole as inline pair text.
		labelName = reference
		Return AppEnums.ValueLabelSource.Ascending
	End Function
	
	''' <summary>
	''' Joins each value and its label with a separator and each entry with Values.PrimaryText. Two
	''' entries give v1, separator, l1, PrimaryText, v2, separator, l2.
	''' </summary>
	Friend Function BuildLabelText(ByRef list As AppEnums.ValueLabelListType) As String
		Dim label As String
		Dim result As String = ""
		Dim index As Integer
		For index = 1 To list.NumValueLabels
			Dim valueText As String
			valueText = list.Values(index)
			label = list.Labels(index)
			If Not IsNumeric(valueText) Then
				' InStr returns a position, so any non-zero result counts as True. Non-numeric
				' text holding a separator is quoted so that it stays whole when split later.
				If InStr(valueText, StringTable.ReadString(50523)) Or InStr(valueText, StringTable.ReadString(241810)) Or InStr(valueText, Values.PrimaryText) Then
					valueText = ListSamples.Quote(valueText, False)
				End If
			End If
			If Not IsNumeric(label) Then
				If InStr(label, StringTable.ReadString(50523)) Or InStr(label, StringTable.ReadString(241810)) Or InStr(label, Values.PrimaryText) Then
					label = ListSamples.Quote(label, False)
				End If
			End If
			result = result & valueText & StringTable.ReadString(241810) & label & Values.PrimaryText
		Next
		' Removes only the final entry separator. An empty list yields "".
		If Right(result, 1) = Values.PrimaryText Then result = Left(result, Len(result) - 1)
		Return result
	End Function
	
End Module
End Namespace
