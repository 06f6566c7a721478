' Exports the selected worksheet variables either as a binary data file written through
' StatTransferNative or as a delimited or fixed-width text file written through a DataSession.
' WriteDataFile works out the record layout from the selected, add-on and secondary columns. It
' then writes a dictionary, opens the record file, writes padding and one record per row that
' passes the range filter. Last, it moves the temporary file onto the output path and deletes the
' temporary file. WriteTextFile writes an optional line of names, then each filtered row, either
' on one line or wrapped across lines of fixed width. Both methods report failure by setting
' HasFailed.
Namespace Reporting
Partial Friend NotInheritable Class ExportForm
   Inherits Form

#Region "Code to export a worksheet"

   ''' <summary>
   ''' Arrays here are used from index 1, so index 0 of varNumbers, valueTypes and rowValues is
   ''' never filled.
   ''' </summary>
   Private Sub WriteDataFile(ByVal outputPath As String)
      Dim i As Integer

      Dim j As Integer
      Dim rowsWritten As Integer

      Dim maxLength As Integer
      Dim labelListIndex As Integer
      Dim result As Integer

      Dim options As DerivativeConstants.ImportOptions

      Dim fileOpened As Integer

      Dim varNumbers() As Integer
      Dim valueTypes() As Values.ValueType
      Dim rowValues() As Object
      Dim varNo As Integer

      Try
      With options

         .Cost = 0
         .Span = 20
         .Edge = 40
         .Kind = 512

         .Limit = 0
         .Bound = 1

         'Initialize range variables.
         .Revision = _variableCount + FileSettings.NumEmptyAddOnVars + SecondaryCount

         .Status = 0
         'Initialize page variables.

         .Page = (.Revision + 1) * .Kind

         .Category = FileSettings.ExtraTextFields
         .Priority = FileSettings.TextFieldLength
         .Group = FileSettings.ExtraTextFieldLength

         ' varNumbers has one slot per output column: the selected variables, the empty add-on
         ' columns and the secondary columns. The loops below fill only the selected and secondary
         ' slots, so the add-on slots stay 0. For example, 5 selected, 2 add-on and 4 secondary
         ' give Revision 11 and, with Kind 512, Page (11+1)*512 = 6144.
         ReDim varNumbers(.Revision)

         'Initialize variables used in ValuesTransfer.
         ReDim valueTypes(_variableCount)

         ' Each selected variable gets a ValueType that is filled once and then reused for every
         ' row; only Row changes later. maxLength tracks the largest Level across the selected and
         ' secondary columns.
         For i = 1 To _variableCount

            varNo = GlobalSettings.CurrentDataSetInfo.SelectedVariables(i)

            valueTypes(i).VarNo = varNo
            valueTypes(i).InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric

            varNumbers(i) = varNo

            'Determine the longest value length.
            If _variables(i).Level > maxLength Then maxLength = _variables(i).Level
         Next i


         'Dataset variable labels to text and Value labels
         For i = 1 To SecondaryCount

            varNumbers(_variableCount + i) = _variableCount + i

            If _variables(_variableCount + i).Level > maxLength Then _
                  maxLength = _variables(_variableCount + i).Level
         Next i

         ' The text field width is raised to at least the longest Level plus 4, so a setting of 8
         ' with maxLength 10 becomes 14.
         If .Priority < maxLength + 4 Then .Priority = maxLength + 4

         ' For example, Revision 11, Priority 14, Group 20 and Category 2 give Slot 154 + 48 = 202
         ' and Channel 154.
         .Slot = .Revision * .Priority +
                 (.Group + 4) * .Category

         .Channel = .Revision * .Priority

         Dim trimmedName As String
         trimmedName = Trim$(outputPath)
         Dim extension As String
         extension = StringTable.ReadString(387992)

         ' Records go to a temporary file built from the trimmed output path, and that file
         ' replaces outputPath only after every row is written.
         .Description = StatTransferNative.BuildTempFileName(trimmedName, extension)

         ' The header repeats the layout sizes held in options so the dictionary matches the
         ' records written next. Its Status field holds RowCount.
         Dim header As DerivativeConstants.GroupCounts

         header.Version = 2
         header.Revision = .Revision
         header.Status = RowCount
         header.Kind = .Kind
         header.Priority = .Priority
         header.Category = .Category
         header.Group = .Group
         header.Slot = .Slot

         WriteDictionaryFile(header, .Description, varNumbers)

         ' WriteDictionaryFile reports failure through HasFailed. Returning here happens before
         ' the record file is opened, so nothing needs closing.
         If HasFailed = True Then Exit Sub

         StatTransferNative.OpenRecordFile(options)

         ' This flag tells the Catch block whether a file handle must be closed.
         fileOpened = 1

         ' Padding is written Edge times before the first record.
         For i = 1 To .Edge

            StatTransferNative.WritePadding(options, i)
         Next i

         For i = 1 To RowCount

            ' Progress is shown every 1000 rows and on the last row.
            If i Mod 1000 = 0 Or i = RowCount Then
               ProcDataHelpers.SetStatusMessage(GlobalSettings.UpdateMessages(573) & i, False, True)
            End If

            ' rowsWritten numbers the records without gaps, even when the filter skips rows.
            If FilterEvaluator.IsRowAllowedByRangeFilter(i) Then

               rowsWritten = rowsWritten + 1

               ' Re-dimensioning for each row leaves the add-on slots, and any label slots not
               ' filled below, as Nothing.
               ReDim rowValues(.Revision)

               For j = 1 To _variableCount

                  'Transfer values.
                  valueTypes(j).Row = i

                  rowValues(j) = ProcDataHelpers.GetSheetValue(valueTypes(j))
               Next j

               'X and Y variables

               labelListIndex = 0
               ' Secondary columns come in value/label pairs, one label list per pair. With
               ' SecondaryCount 4, j=1 fills columns v+1 and v+2 from list 1, and j=3 fills v+3
               ' and v+4 from list 2. The lists are indexed by the sheet row i, and rows past a
               ' list's NumValueLabels leave the pair empty.
               For j = 1 To SecondaryCount Step 2

                  labelListIndex = labelListIndex + 1

                  If i <= _valueLabelLists(labelListIndex).NumValueLabels Then

                     rowValues(_variableCount + j) = _
                                   _valueLabelLists(labelListIndex).Values(i)

                     rowValues(_variableCount + j + 1) = _
                                   _valueLabelLists(labelListIndex).Labels(i)
                  End If
               Next j

               StatTransferNative.WriteValues(options, rowsWritten, 1, .Revision, rowValues)
            End If
         Next i

         ' The record file is closed before ReplaceDataFile so the temporary file is complete when
         ' it is moved.
         FileClose(.Cost)

         StatTransferNative.ReplaceDataFile(0, .Description, outputPath, result)

         PathHelper.DeleteFile(.Description)
      End With

   Catch ex As Exception

      ' Closes the record file only if OpenRecordFile had already run.
      If fileOpened = 1 Then FileClose(options.Cost)

      HasFailed = True
      MsgBox(GlobalSettings.UpdateMessages(487) & StringTable.ReadString(280206) & Format(Err.Number, "") & ErrorToString(Err.Number))
   End Try

   End Sub

   ''' <summary>
   ''' Writes to FileName, not to a parameter. Failures only set HasFailed and show no message.
   ''' </summary>
   Private Sub WriteTextFile()

      Dim valueInfo As Values.ValueType

      Dim cellValue As Object

      Dim field As String
      Dim line As String
      Dim blankLine As String

      Dim isOpen As Boolean
      Dim exportNames As Boolean

      Dim session As DataSession

      Dim varIndex As Integer
      Dim row As Integer

      Dim lineLength As Integer

      Dim varNo As Integer
      Dim delimiterLength As Integer

      Dim isClosed As Boolean

      Dim missingIndicator As String = ""
      Dim textBetween As String = ""
      Dim delimiter As String = ""


      session = New DataSession

      Try

         isOpen = session.OpenFile(PathHelper.OpenMode.Output, FileName, False)
         ' Delimited files use the configured delimiter; other types use Values.PrimaryText as the
         ' separator.
         If FileSettings.Type = Values._FileList.ASCII_Delimited Then

            ' Use the field delimiter
            delimiter = FileSettings.Delimiter
         Else

            ' Use the space delimiter
            delimiter = Values.PrimaryText
         End If

         textBetween = FileSettings.TextBetween
         missingIndicator = FileSettings.MissingIndicator

         'Write variable names if necessary.
         exportNames = FileSettings.ExportVarNames

         lineLength = FileSettings.LinesPerObs

         ' A LinesPerObs of 0 writes each row as one line of any length. Any other value wraps the
         ' fields into lines padded or cut to exactly that width.
         If lineLength = 0 Then

            'Place all of the values on one line
            cellValue = GlobalSettings.EmptyValue

            If exportNames = True Then
               field = ""
               For varIndex = 1 To _variableCount

                  ' Names are wrapped with the text qualifier and joined by the delimiter, with no
                  ' delimiter after the last name.
                  field = field & ListSamples.WrapWithDelimiter(_variables(varIndex).Name2, textBetween, delimiter)

                  If varIndex < _variableCount Then
                     field = field & delimiter
                  End If
               Next varIndex

               session.WriteLine(field)

            End If

            For row = 1 To RowCount

               If row Mod 1000 = 0 Or row = RowCount Then _
                  ProcDataHelpers.SetStatusMessage(GlobalSettings.UpdateMessages(573) & row, True, True)


               If FilterEvaluator.IsRowAllowedByRangeFilter(row) Then

                  field = ""

                  valueInfo.Row = row

                  For varIndex = 1 To _variableCount

                     varNo = GlobalSettings.CurrentDataSetInfo.SelectedVariables(varIndex)

                     valueInfo.VarNo = _variables(varIndex).Sequence

                     ' ProcedureRecords is indexed by the selected variable number, while the
                     ' value is read through the variable's Sequence. Tertiary variables are read
                     ' as text with their value-label format so padding can be applied.
                     If GlobalSettings.ProcedureRecords(varNo) = Values.DataKind.Tertiary Then

                        'We need to create the format flag to do padding if necessary
                        valueInfo.InternalType = ZENDEZO.Enums._InternalType.Text
                        valueInfo.Format = ProcDataHelpers.GetValueLabelText(valueInfo.VarNo)
                        valueInfo.formatflag = 1
                     Else

                        valueInfo.InternalType = ZENDEZO.Enums._InternalType.TextOrNumeric
                     End If

                     cellValue = ProcDataHelpers.GetSheetValue(valueInfo)

                     ' A missing cell is written as the missing indicator whatever its kind.
                     If valueInfo.IsMissing = True Then
                        field = field & missingIndicator
                     Else
                        ' Primary values are written bare when numeric and Tertiary values bare
                        ' when they are dates; all other values go through WrapWithDelimiter.
                        Select Case GlobalSettings.ProcedureRecords(varNo)

                           Case Values.DataKind.Primary

                              If IsNumeric(cellValue) = True Then
                                 field = field & CStr(cellValue)
                              Else
                                 field = field & ListSamples.WrapWithDelimiter(CStr(cellValue), textBetween, delimiter)
                              End If

                           Case Values.DataKind.Secondary

                              field = field & ListSamples.WrapWithDelimiter(CStr(cellValue), textBetween, delimiter)


                           Case Values.DataKind.Tertiary
                              If ProcDataHelpers.IsDateValue(cellValue) = True Then
                                 field = field & CStr(cellValue)
                              Else
                                 field = field & ListSamples.WrapWithDelimiter(CStr(cellValue), textBetween, delimiter)
                              End If

                        End Select
                     End If

                     ' The delimiter is added only between fields, so no line ends with one.
                     If varIndex < _variableCount Then
                        field = field & delimiter
                     End If
                  Next varIndex

                  session.WriteLine(field)
               End If
            Next row
         Else

            'Spread all of the values across the lines.
            blankLine = Space(lineLength)
            line = blankLine

            ' The fit check adds the delimiter length once. With width 20, a line "abc", a field
            ' "defgh" and "," as the delimiter, 8+1 = 9 fits, so the field is appended.
            delimiterLength = Len(delimiter)
            If exportNames = True Then

               line = ""

               For varIndex = 1 To _variableCount

                  field = ListSamples.WrapWithDelimiter(_variables(varIndex).Name2, textBetween, delimiter)

                  If Len(line) = 0 Then
                     line = field
                  Else
                     If Len(line & field) + delimiterLength <= lineLength Then
                        line = line & delimiter & field
                     Else
                        ' A full line is padded with blankLine and cut to lineLength, so every
                        ' line written has the same width. The field that did not fit starts the
                        ' next line.
                        line = Strings.Left(line & blankLine, lineLength)

                        session.WriteLine(line)

                        line = field
                     End If
                  End If
               Next varIndex

               ' The last partial line of names is padded to the full width as well.
               session.WriteLine(Strings.Left(line & blankLine, lineLength))

            End If

            cellValue = GlobalSettings.EmptyValue

            For row = 1 To RowCount

               If row Mod 1000 = 0 Or row = RowCount Then _
                  ProcDataHelpers.SetStatusMessage(GlobalSettings.UpdateMessages(573) & row, True, True)

               If FilterEvaluator.IsRowAllowedByRangeFilter(row) Then

                  line = ""

                  valueInfo.Row = row

                  For varIndex = 1 To _variableCount

                     valueInfo.VarNo = _variables(varIndex).Sequence

                     cellValue = ProcDataHelpers.GetSheetValue(valueInfo)

                     If valueInfo.IsMissing = True Then
                        field = missingIndicator
                     ElseIf IsNumeric(cellValue) = True Then
                        field = CStr(cellValue)
                     Else

                        field = ListSamples.WrapWithDelimiter(CStr(cellValue), textBetween, delimiter)
                     End If

                     If Len(line) = 0 Then
                        line = field
                     Else

                        If Len(line & field) + delimiterLength <= lineLength Then
                           line = line & delimiter & field
                        Else
                           line = Strings.Left(line & blankLine, lineLength)
                           session.WriteLine(line)

                           line = field
                        End If
                     End If

                  Next varIndex

                  ' Each row's last partial line is written padded, so the next row always starts
                  ' on a new line.
                  session.WriteLine(Strings.Left(line & blankLine, lineLength))

               End If

            Next row

         End If

         field = ""
         line = ""


      Catch ex As Exception
         HasFailed = True

      End Try

      ' Close runs after the Try block, so the session is closed whether or not writing failed.
      isClosed = session.Close()

      End Sub

#End Region

End Class

End Namespace
