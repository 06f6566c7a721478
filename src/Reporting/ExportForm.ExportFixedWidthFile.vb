Imports System.IO

Namespace Reporting
Partial Friend NotInheritable Class ExportForm
   Inherits Form
#Region "Variables"
#End Region
#Region "Fixed Output"
   Private Sub ExportFixedWidthFile()
      Dim formatType As Integer 'The type of format found for an item
      Dim cellValue As Object 'The value fetched from the worksheet
      Dim exportNames As Boolean
      Dim isFileOpen As Boolean 'We have an open file
      Dim writer As TextWriter
      Dim savedFormat As String
      Dim fields() As AppEnums.PageMetrics
      Dim items() As String 'The items on one format line
      Dim formatLines() As String 'The lines of the format statement
      Dim fieldIndex As Integer 'Scans the fields.
      Dim textIndex As Integer 'Scans the text variables.
      Dim formatStatement As String
      Dim fieldCount As Integer 'The number of fields defined.
      Dim itemIndex As Integer 'Scans the items on a line.
      Dim index As Integer 'The index of the variable on a line; also scans the rows.
      Dim lineNumber As Integer 'The line number
      Dim linesPerObs As Integer
      Dim maxFields As Integer 'The highest field allocated
      Dim missingValue As String 'The missing data signal.
      Dim totalVariables As Integer 'The total number of user variables.
      Dim itemCount As Integer 'The number of items on this line.
      Dim position As Integer 'The destination character number
      Dim outputLines() As String 'The lines being built for output
      Dim blankLines() As String 'The blank lines used to clear the output lines
      Dim cellInfo As Values.ValueType
      Dim lineLengths() As Object 'The length of each line
      Try
         'Get user settings
         missingValue = FileSettings.MissingIndicator
         exportNames = FileSettings.ExportVarNames
         linesPerObs = FileSettings.LinesPerObs
         formatStatement = FileSettings.FixedTextFileFormat

         'Remove the header entries from the format statement
         Dim symbol As String = StringTable.ReadString(37525)
         ListSamples.RemoveAllOccurrences(formatStatement, symbol)
         symbol = StringTable.ReadString(37224)
         ListSamples.RemoveAllOccurrences(formatStatement, symbol)

         'Save this particular format statement
         savedFormat = formatStatement

         symbol = StringTable.ReadString(50523)
         ListSamples.RemoveAllOccurrences(formatStatement, symbol)

         Dim lineCount As Integer 'The number of format lines
         lineCount = SeriesModule.SplitByAnyChar(formatStatement, StringTable.ReadString(244237), formatLines)
         'OK, now for each format line...
         maxFields = 20
         ReDim blankLines(lineCount)    'Blank line templates
         ReDim outputLines(lineCount)    'Lines being built for output
         totalVariables = 0
         ReDim lineLengths(lineCount)
         ReDim fields(maxFields)
         fieldCount = 0
         For lineNumber = 1 To lineCount
            'OK, now get each line of the format
            itemCount = SeriesModule.NormalizeAndSplit(formatLines(lineNumber), items) 'The number of items on this format line
            index = 0 'The index of the variable on this line.
            position = 1 'The destination character number
            For itemIndex = 1 To itemCount 'Scan each variable on this line.
               Dim textCount As Integer 'The number of columns needed for a single text variable on this line.
               Dim symbolCount As Integer 'The number of symbols associated with this variable on this line.
               Dim decimals As Integer 'The number of digits in the decimal portion of the field
               textCount = 0 : symbolCount = 0
               ' Each of the first three characters of this string selects a format type by its
               ' position. If none of them occurs in the item, the loop ends with formatType at 4
               ' and both counts still at zero, so the next line turns it into 0.
               For formatType = 1 To 3
                  If InStr(items(itemIndex), Mid$(StringTable.ReadString(387999), formatType, 1)) > 0 Then
                     SpecParser.ParseDelimitedRange(items(itemIndex), Mid$(StringTable.ReadString(387999), formatType, 1), 1, 999, textCount, symbolCount, decimals)
                     Exit For
                  End If
               Next
               If textCount + symbolCount = 0 Then formatType = 0
               Select Case formatType
                  Case 1, 2
                     'It's a text variable. Text variables require two format entries.
                     totalVariables = totalVariables + textCount 'The total number of user variables.
                     ' Grows by at least textCount + 10 until every new field fits. Preserve keeps
                     ' the fields already parsed.
                     Do While totalVariables > maxFields
                        maxFields = maxFields + textCount + 10
                        ReDim Preserve fields(maxFields)
                     Loop
                     Dim numberFormat As String
                     ' Builds a pattern of symbolCount characters. When decimals are set, the
                     ' lines below rewrite it from the right. For symbolCount 6 and decimals 2,
                     ' position 3 gets the 5922 character, position 4 gets the 201514 character,
                     ' and positions 5 and 6 get "00".
                     If symbolCount > 1 Then numberFormat = New String("#"c, symbolCount - 1) + StringTable.ReadString(5922) Else numberFormat = StringTable.ReadString(5922)
                     If decimals > 0 Then
                        'Format this to have the desired decimals
                        If symbolCount - decimals - 1 > 0 Then
                           Mid$(numberFormat, symbolCount - decimals - 1, 1) = StringTable.ReadString(5922)
                        End If
                        Mid$(numberFormat, symbolCount - decimals, 1) = StringTable.ReadString(201514)
                        Mid$(numberFormat, symbolCount - decimals + 1, decimals) = New String("0"c, decimals)
                     End If

                     For textIndex = 1 To textCount
                        fieldCount = fieldCount + 1
                        index = index + 1
                        ' One entry per variable, in format order. The export loops pair fields(i)
                        ' with _variables(i) by that order alone.
                        fields(fieldCount).MarginLeft = lineNumber 'Save the line number
                        fields(fieldCount).MarginTop = index 'Save the variable number
                        fields(fieldCount).MarginRight = position  'Save the destination character number
                        fields(fieldCount).PageWidth = formatType 'Save the type of format (1=text, 2=numeric, 3=computed)
                        fields(fieldCount).MarginBottom = symbolCount 'Save the number of chars to put to the file
                        fields(fieldCount).PageHeight = decimals
                        fields(fieldCount).HeaderText = numberFormat
                        'For text strings, we build a format string used to put it to the file in future lines
                        If formatType = 1 Then fields(fieldCount).FooterText = StringTable.ReadString(388006) + CStr(-symbolCount) + StringTable.ReadString(388013) Else fields(fieldCount).FooterText = StringTable.ReadString(388006) + CStr(symbolCount) + StringTable.ReadString(388013)
                        position += symbolCount
                     Next
                     numberFormat = ""
                  Case 3
                     ' Type 3 only reserves columns and creates no fields. For example, 2 items of
                     ' 5 characters skip 10 columns.
                     position = position + textCount * symbolCount

                  ' Leaves before any file is created, and reports the offending item.
                  Case Else : MsgBox(GlobalSettings.UpdateMessages(488) + StringTable.ReadString(50523) + items(itemIndex), MsgBoxStyle.OkOnly, Nothing) : HasFailed = True : Exit Sub

               End Select
            Next itemIndex
            ' Without a fixed length, position is one past the last used column, so the template
            ' has one trailing blank. A fixed linesPerObs shorter than the fields truncates them.
            If linesPerObs = 0 Then
               lineLengths(lineNumber) = position 'Line length, obs length
               blankLines(lineNumber) = Space(position)
            Else
               lineLengths(lineNumber) = linesPerObs
               blankLines(lineNumber) = Space(linesPerObs)
            End If
            outputLines(lineNumber) = blankLines(lineNumber)
         Next
         ' Only variables that have a field are written. Fields beyond the variable count stay
         ' blank.
         _variableCount = SpecialFunctions.MinOf(totalVariables, _variableCount)
         'Open a file, overwrite any existing file.
         writer = New StreamWriter(FileName)
         isFileOpen = True 'We have an open file
         '------------------------
         If exportNames Then 'IF variable names are requested.
            For fieldIndex = 1 To _variableCount 'insert variable names
               ' Mid assignments never change the line's length. A value wider than MarginBottom,
               ' or one reaching past the template's end, is cut off, and the line keeps its
               ' template width.
               Mid(outputLines(fields(fieldIndex).MarginLeft), fields(fieldIndex).MarginRight, fields(fieldIndex).MarginBottom) = String.Format(fields(fieldIndex).FooterText, _variables(fieldIndex).Name2)
            Next
            For lineNumber = 1 To lineCount 'Write the lines...
               writer.WriteLine(outputLines(lineNumber))
               ' Resets the line in place to its blank template so the next row starts clean.
               Mid(outputLines(lineNumber), 1) = blankLines(lineNumber)
            Next
         End If
         '------------------------
         index = 0
         For index = 1 To RowCount
            If index Mod 1000 = 0 Or index = RowCount Then
               ProcDataHelpers.SetStatusMessage(GlobalSettings.UpdateMessages(573) + CStr(index), True, True)
            End If
            ' Rows outside the range filter produce no output lines at all.
            If FilterEvaluator.IsRowAllowedByRangeFilter(index) Then
               cellInfo.Row = index
               For fieldIndex = 1 To _variableCount
                  cellInfo.VarNo = _variables(fieldIndex).Sequence
                  cellInfo.DataType = ProcDataHelpers.GetDataType(cellInfo.VarNo)
                  ' Tertiary variables are read as text, using their value-label text as the
                  ' format.
                  If cellInfo.DataType = Values.DataKind.Tertiary Then
                     cellInfo.InternalType = ZENDEZO.Enums._InternalType.Text
                     cellInfo.Format = ProcDataHelpers.GetValueLabelText(cellInfo.VarNo)
                     cellInfo.formatflag = 1
                  Else
                     cellInfo.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                  End If
                  cellValue = ProcDataHelpers.GetSheetValue(cellInfo)
                  If cellInfo.IsMissing Then
                     Mid(outputLines(fields(fieldIndex).MarginLeft), fields(fieldIndex).MarginRight, fields(fieldIndex).MarginBottom) = String.Format(fields(fieldIndex).FooterText, missingValue)
                  Else
                     ' Only Primary variables with a numeric value get the number pattern.
                     ' Everything else is written as returned.
                     If IsNumeric(cellValue) And cellInfo.DataType = Values.DataKind.Primary Then 'This variable is a number.
                        Mid(outputLines(fields(fieldIndex).MarginLeft), fields(fieldIndex).MarginRight, fields(fieldIndex).MarginBottom) = String.Format(fields(fieldIndex).FooterText, Format(SpecialFunctions.ToDouble2(cellValue), fields(fieldIndex).HeaderText))
                     Else
                        'Fill the output line at the user's character offset with the formatted value
                        Mid(outputLines(fields(fieldIndex).MarginLeft), fields(fieldIndex).MarginRight, fields(fieldIndex).MarginBottom) = String.Format(fields(fieldIndex).FooterText, cellValue)
                     End If
                  End If
               Next
               For lineNumber = 1 To lineCount 'Write the lines...
                  writer.WriteLine(outputLines(lineNumber))
                  'Clear the line
                  Mid(outputLines(lineNumber), 1) = blankLines(lineNumber)
               Next
            End If
         Next
         writer.Close()
      Catch ex As Exception
         'Close the file
         If isFileOpen Then writer.Close()
         HasFailed = True
      End Try
   End Sub
#End Region
#Region "Get Max Col"
   ''' <summary>
   ''' Returns the cached count when prompting is on and the count mode is not Off. Otherwise it
   ''' reads the sheet and refreshes the cache.
   ''' </summary>
   Private Function GetNonEmptyColumnCount() 'Fetch the data
      Dim count As Integer 'Answer
      If GlobalSettings.CurrentDataSetInfo.ShowPrompt And GlobalSettings.CurrentDataSetInfo.ExportColumnSelection <> AppEnums.DefaultChoice.Off Then
         Return GlobalSettings.CurrentDataSetInfo.Columns
      Else
         count = AppHost.ActiveDataFactory.GetActiveForm().Sheet.NonEmptyColumnCount
         GlobalSettings.CurrentDataSetInfo.Columns = count
         Return count 'This increases the speed for bigger files
      End If

   End Function
#End Region
#Region "Text Missing"
   ''' <summary>
   ''' For each exported variable with a label reference, collects value/label pairs (inline, from a
   ''' named list, or from a file) and passes them to the native handle.
   ''' </summary>
   Private Sub LoadValueLabels(Optional ByVal handle As Integer = 0)

      Dim lines(0) As String
      Dim parts(0) As String
      Dim lineCount As Integer 'The number of lines read
      Dim source As AppEnums.ValueLabelSource 'The type of format
      Dim partCount As Integer 'The number of parts on a line
      Dim formatText As String 'The value label reference
      Dim listIndex As Integer 'Scans the named value label lists
      Dim explicitPath As String

      Dim valueLabels As AppEnums.ValueLabelListType
      Dim labelRef As String
      Dim labelFileName As String
      Dim reader As System.IO.StreamReader
      Dim loadError As Exception
      Dim fullPath As String 'file name
      Dim status As Integer
      Dim labelText As String 'the label text
      Dim valueText As String 'the value
      Dim labelIndex As Integer 'scans through the value list
      Dim varIndex As Integer 'Scans variables
      Dim lineIndex As Integer 'Scans the lines
      For varIndex = 1 To _variableCount
         'look for a value label name
         valueLabels.NumValueLabels = 0
         valueLabels.Name = ""
         valueLabels.Labels = New String(0) {}
         valueLabels.Values = New String(0) {}
         formatText = _variables(varIndex).Tooltip
         If formatText <> "" Then
            source = LabelFormatter.ParseLabelReference(formatText, labelRef)
            Select Case source
               Case AppEnums.ValueLabelSource.Ascending
                  valueLabels.NumValueLabels = LabelFormatter.ParseLabelPairs(labelRef, valueLabels.Values, valueLabels.Labels, False)
               Case AppEnums.ValueLabelSource.Descending
                  With AppHost.ActiveDataFactory.GetActiveForm()
                     For listIndex = 1 To ._exportOptions.ValueLabelCount
                        ' Names match case-insensitively, and the first match wins.
                        If UCase(labelRef) = UCase(._exportOptions.ValueLabelLists(listIndex).Name) Then
                           valueLabels = ._exportOptions.ValueLabelLists(listIndex).Clone
                           Exit For
                        End If
                     Next
                  End With
               Case AppEnums.ValueLabelSource.Unsorted
                  If labelRef = "" Then
                     'This is the same as the no label option
                  Else
                     Call PathHelper.SplitFileName(labelRef, explicitPath, labelFileName)
                     ' A path given in the reference is used as written. Otherwise the file is
                     ' looked for in the current file's directory, or in ImportFileFilter when
                     ' that directory is empty.
                     If explicitPath <> "" Then
                        fullPath = Trim(labelRef)
                     Else
                        If GlobalSettings.CurrentFileInfoType.Directory <> "" Then
                           fullPath = GlobalSettings.CurrentFileInfoType.Directory + StringTable.ReadString(163827) + labelFileName
                        Else
                           fullPath = GlobalSettings.ImportFileFilter + StringTable.ReadString(163827) + labelFileName
                        End If
                     End If
                     If PathHelper.IsEmptyName(fullPath) Then
                        Try
                           reader = New IO.StreamReader(fullPath)

                           formatText = reader.ReadToEnd()

                           ' Replaces one separator with the one the split below uses, so every
                           ' line break is handled alike.
                           formatText = Replace(formatText, StringTable.ReadString(199251), StringTable.ReadString(388016))
                           lineCount = SeriesModule.SplitByAnyChar(formatText, StringTable.ReadString(388016), lines)
                           For lineIndex = 1 To lineCount
                              partCount = SeriesModule.SplitByAnyChar(lines(lineIndex), StringTable.ReadString(279731), parts)
                              ' Lines that do not split into exactly two parts are ignored. Arrays
                              ' are 1-based, and element 0 is unused.
                              If partCount = 2 Then ' A name and label are on the line
                                 valueLabels.NumValueLabels = valueLabels.NumValueLabels + 1
                                 ReDim Preserve valueLabels.Values(valueLabels.NumValueLabels)
                                 ReDim Preserve valueLabels.Labels(valueLabels.NumValueLabels)
                                 valueLabels.Values(valueLabels.NumValueLabels) = parts(1)
                                 valueLabels.Labels(valueLabels.NumValueLabels) = parts(2)
                              End If
                           Next
                        Catch loadError
                           ' On a read error, the pairs read so far are still sent.
                           MsgBox(StringTable.ReadString(388019) + ListSamples.Quote(fullPath, False) + StringTable.ReadString(388058), MsgBoxStyle.OkOnly, Nothing)
                        End Try
                        '
                        If reader IsNot Nothing Then reader.Close()
                     End If
                  End If
            End Select
            labelText = Space(255) 'The current label
            valueText = Space(255) 'The current value
            ' The native calls take 0-based variable and label indexes.
            status = StatTransferNative.ST_SetNValueLabels(handle, varIndex - 1, valueLabels.NumValueLabels)
            For labelIndex = 1 To valueLabels.NumValueLabels
               labelText = valueLabels.Labels(labelIndex)
               valueText = valueLabels.Values(labelIndex)
               If IsNumeric(valueLabels.Values(labelIndex)) Then
                  Dim result As Integer = StatTransferNative.ST_SetValueLabelExt(handle, labelIndex - 1, CDbl(valueLabels.Values(labelIndex)), valueText, labelText)
               Else
                  ' A non-numeric value is passed with 0 as its number, alongside its text.
                  Dim result As Integer = StatTransferNative.ST_SetValueLabelExt(handle, labelIndex - 1, 0, valueText, labelText)
               End If
            Next
         End If
      Next
   End Sub
#End Region
#Region "NDB Header"
   ''' <summary>
   ''' Compares case-insensitively against the first count names. On a match it appends the suffix
   ''' and restarts the scan, so a suffixed name that also exists gets a second suffix.
   ''' </summary>
   Private Function MakeUniqueName(ByVal name As String, ByVal count As Integer) As String
      Dim index As Integer
      'IF the calling source appends a string to handle duplicate variables names
      'we ensure the new variable name is not a duplicate.
      'If it finds the name it will add the string again
      'and start the search over.
      Do While True
         For index = 1 To count
            If UCase(_variables(index).Name2) = UCase(name) Then name = name + StringTable.ReadString(295249) : GoTo NextTry
         Next
         Exit Do
NextTry: Loop
      Return name
   End Function
   ''' <summary>
   ''' Writes header.Revision records. The first _variableCount come from the sheet and the next
   ''' SecondaryCount take their names from _variables with type 4. Any remaining slots get a
   ''' placeholder name plus their index, so _variables must hold at least _variableCount +
   ''' SecondaryCount entries.
   ''' </summary>
   Private Sub WriteDictionaryFile(ByRef header As DerivativeConstants.GroupCounts, ByRef filePath As String, ByRef varNumbers As Integer())
      Dim isOpen As Integer 'Set to 1 while the file is open
      Dim fileNumber As Integer 'A file number
      Dim varIndex As Integer 'Scans variables.
      Dim info As StatTransferNative.NDBVarInfoType 'Holds the variable information
      Dim varNumber As Integer 'The variable number
      Dim varInfo As AppEnums.VarInfoType
      Dim blank As StatTransferNative.NDBVarInfoType 'An empty variable record
      'Catch the error if the structure is too large
      Try
         'Open the database file
         fileNumber = FreeFile()
         FileOpen(fileNumber, filePath, OpenMode.Binary)
         isOpen = 1
         FilePut(fileNumber, header, 1)
         'Put the variable information to the file
         For varIndex = 1 To header.Revision
            'Exported variable #, else constant values
            If varIndex <= _variableCount Then
               'Get a variable's information
               varNumber = varNumbers(varIndex)
               'Fetch the variable information
               ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, varNumber, varInfo)
               info.Name = varInfo.Name : info.Label = varInfo.Label : info.Format = varInfo.Format : info.ValueLabel = varInfo.ValueLabel
               info.DataType = varInfo.DataType : info.Transform = varInfo.Transform
               ' Overrides the type and value-label fields copied just above.
               info.DataType = 0 : info.ValueLabel = _variables(varIndex).Tooltip
               'clear the transformation
            ElseIf varIndex <= _variableCount + SecondaryCount Then
               ' Starts from a blank record so fields of the previous variable do not leak in.
               info = blank.Clone
               info.Name = _variables(varIndex).Name2
               info.DataType = 4
            Else
               'Fill with a blank variable.
               info = blank.Clone
               ' Trim turns the index into text without a leading space.
               info.Name = StringTable.ReadString(2922) + Trim(varIndex)
            End If
            ' Records sit in slots of header.Kind bytes, with the header in slot 0. With Kind 128,
            ' variable 1 starts at byte 129 and variable 2 at byte 257.
            FilePut(fileNumber, info, ((varIndex * header.Kind) + 1))
         Next
         FileClose(fileNumber)
         isOpen = 0
         info = blank.Clone
         Exit Sub
      Catch ex As Exception
         If isOpen = 1 Then
            FileClose(fileNumber)
         End If
         ' Restores the cursor before the message, since the caller's cursor setting is left
         ' behind by the failure.
         Cursor.Current = Cursors.Default
         HasFailed = True
         MsgBox(GlobalSettings.UpdateMessages(487) + StringTable.ReadString(280206) + Format(Err().Number) + ErrorToString(Err().Number)) : Exit Sub
      End Try
   End Sub
#End Region
End Class
End Namespace
