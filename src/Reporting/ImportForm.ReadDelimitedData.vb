' Scans a delimited text file to size and name its import columns, then reads its rows either into
' the active spreadsheet or into an in-memory array. ReadDelimitedData must run before LoadData,
' because it sets _columnCount to the largest number of fields in any observation and fills
' _columnInfos with names. LoadData sizes its row buffers from that count and grows the count when
' a row has more fields. Both methods treat an observation as SourceFile.LinesPerObs consecutive
' lines and split each line with SeriesModule.SplitNestedGroups on SourceFile.Delimiter. Failures
' are shown in a message box and flagged through HasError rather than rethrown.
Namespace Reporting
Partial Friend NotInheritable Class ImportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds 65 string-table entries in a fixed order, so an item's index is its position in this
    ''' array. The WinForms SelectedIndex setter throws if GlobalSettings.DefaultRowCount is outside
    ''' 0 to 64.
    ''' </summary>
    Private Sub FillDelimiterList()

        'Purpose: Load Combo Box with delimiters
        Dim Delimiters() As String = {StringTable.ReadString(439466), StringTable.ReadString(439527), StringTable.ReadString(439568), StringTable.ReadString(439611), StringTable.ReadString(439646),
                             StringTable.ReadString(439683), StringTable.ReadString(439728), StringTable.ReadString(439769), StringTable.ReadString(439806), StringTable.ReadString(439839),
                             StringTable.ReadString(439880), StringTable.ReadString(439929), StringTable.ReadString(439970), StringTable.ReadString(440031), StringTable.ReadString(440074),
                             StringTable.ReadString(440127), StringTable.ReadString(440186), StringTable.ReadString(440235), StringTable.ReadString(440298), StringTable.ReadString(440343),
                             StringTable.ReadString(440380), StringTable.ReadString(440423), StringTable.ReadString(440458), StringTable.ReadString(440503), StringTable.ReadString(440550),
                             StringTable.ReadString(440601), StringTable.ReadString(440654), StringTable.ReadString(440699), StringTable.ReadString(440754), StringTable.ReadString(440803),
                             StringTable.ReadString(440860), StringTable.ReadString(440907), StringTable.ReadString(440972), StringTable.ReadString(441025), StringTable.ReadString(441090),
                             StringTable.ReadString(441147), StringTable.ReadString(441182), StringTable.ReadString(441227), StringTable.ReadString(441268), StringTable.ReadString(441299),
                             StringTable.ReadString(441324), StringTable.ReadString(441353), StringTable.ReadString(441394), StringTable.ReadString(441435), StringTable.ReadString(441490),
                             StringTable.ReadString(441519), StringTable.ReadString(441556), StringTable.ReadString(441591), StringTable.ReadString(441632), StringTable.ReadString(441673),
                             StringTable.ReadString(441718), StringTable.ReadString(441753), StringTable.ReadString(441792), StringTable.ReadString(441843), StringTable.ReadString(441886),
                             StringTable.ReadString(441919), StringTable.ReadString(441956), StringTable.ReadString(441995), StringTable.ReadString(442038), StringTable.ReadString(442071),
                             StringTable.ReadString(442108), StringTable.ReadString(442139), StringTable.ReadString(442200), StringTable.ReadString(442255), StringTable.ReadString(442316)}
        EncodingComboBox.Items.AddRange(Delimiters)
        EncodingComboBox.SelectedIndex = GlobalSettings.DefaultRowCount

    End Sub

    ''' <summary>
    ''' Makes one pass over the file to find the widest observation and capture the first
    ''' observation's lines as column names, then names each column in _columnInfos; _columnCount is
    ''' only raised here, never lowered.
    ''' </summary>
    Private Sub ReadDelimitedData()

        'Purpose: Read File for Info
        Dim LineText As String
        ' Declarations and DelimCount are indexed by line position within an observation, 1 to
        ' LinesPerObs, so slot 0 stays unused.
        Dim Declarations(SourceFile.LinesPerObs) As String
        Dim LineCtr, LineCtr1 As Integer
        Dim DataFound As Boolean
        Dim DeclarationsRead As Boolean
        Dim DelimCount(SourceFile.LinesPerObs) As Integer
        Dim CurrentLineCtr As Integer
        Dim Fields() As String
        Dim FieldTotal As Double

        DataFound = False 'first "data line" of observation not yet found
        DeclarationsRead = False
        Try
            Call _reader.OpenFile(PathHelper.OpenMode.Read_Only, _filePath, False)

            'read file skipping over rows before the variable declaration row
            FieldTotal = 0
            ReDim _columnInfos(1)
            ' Skips VarNamesRow - 1 whole observations, so the first observation read below is the
            ' name row itself; a VarNamesRow of 0 or 1 skips nothing.
            If SourceFile.VarNamesRow > 1 Then
                For LineCtr = 1 To SourceFile.VarNamesRow - 1
                    For LineCtr1 = 1 To SourceFile.LinesPerObs
                        'section skips lines, ignoring variable declarations
                        _reader.ReadLineInto(LineText)
                    Next LineCtr1
                Next LineCtr
            End If

            ReDim Fields(1)
            Do
                FieldTotal = 0
                'parses observation line into variables
                For LineCtr = 1 To SourceFile.LinesPerObs
                    ' If the file ends partway through an observation, the remaining line
                    ' positions are skipped and add nothing to FieldTotal.
                    If Not _reader.AtEndOfText() Then
                        'get line from file
                        If Not DataFound Then
                            ' Blank lines are skipped only before the first data line; after that
                            ' a blank line is split like any other line.
                            Do
                                _reader.ReadLineInto(LineText)
                            Loop Until LineText <> "" Or _reader.AtEndOfText()
                            If LineText <> "" Then
                                DataFound = True 'first data line found
                            End If
                        Else
                            _reader.ReadLineInto(LineText) 'get data row into memory
                        End If
                        ' Only the first observation read is kept, and it is split again later to
                        ' get the column names.
                        If Not DeclarationsRead Then
                            Declarations(LineCtr) = LineText
                        End If

                        ' The return value is the number of fields, which are then read from
                        ' Fields starting at index 1.
                        CurrentLineCtr = SeriesModule.SplitNestedGroups(LineText, SourceFile.Delimiter, Fields, False)

                        'update delimiter count
                        If CurrentLineCtr > DelimCount(LineCtr) Then
                            ' DelimCount keeps, for each line position, the most fields seen at
                            ' that position in any observation.
                            DelimCount(LineCtr) = CurrentLineCtr
                        End If

                        FieldTotal = FieldTotal + CurrentLineCtr
                    End If
                Next LineCtr

                'reset max variables (if necessary)
                If FieldTotal > _columnCount Then
                    ' For example, with LinesPerObs = 2, an observation whose lines split into 3
                    ' and 4 fields gives FieldTotal = 7, which becomes _columnCount if no
                    ' observation is wider.
                    _columnCount = CInt(FieldTotal)
                End If
                DeclarationsRead = True
            Loop Until _reader.AtEndOfText()

            'Allocate variables
            If _columnCount > 0 Then
                Dim VarIndex As Integer = 0
                ' Columns are 1-based, so the array must reach index _columnCount; Preserve keeps
                ' the entries from the earlier ReDim.
                ReDim Preserve _columnInfos(_columnCount)
                If SourceFile.VarNamesRow > 0 Then
                    For LineCtr = 1 To SourceFile.LinesPerObs
                        CurrentLineCtr = SeriesModule.SplitNestedGroups(Declarations(LineCtr), SourceFile.Delimiter, Fields, False)
                        For LineCtr1 = 1 To DelimCount(LineCtr)
                            VarIndex = VarIndex + 1
                            If LineCtr1 <= CurrentLineCtr Then
                                ' Strips every occurrence of a string-table value from the field
                                ' before it is trimmed into a name.
                                ListSamples.RemoveAllOccurrences(Fields(LineCtr1), StringTable.ReadString(388185))
                                _columnInfos(VarIndex).Name2 = Trim(Fields(LineCtr1))
                            Else
                                ' A generated name is a string-table prefix followed by the column
                                ' number.
                                _columnInfos(VarIndex).Name2 = StringTable.ReadString(2922) & VarIndex
                            End If
                        Next LineCtr1
                    Next LineCtr
                Else
                    ' With no name row, every column gets a generated name.
                    For LineCtr1 = 1 To _columnCount
                        _columnInfos(LineCtr1).Name2 = StringTable.ReadString(2922) & LineCtr1
                    Next LineCtr1
                End If
            Else
                'no variables created so exit subroutine
                Cursor.Current = Cursors.Default
                ' This path closes the reader itself because Exit Sub skips the Close at the end
                ' of the method.
                HasError = True
                Call _reader.Close()
                MsgBox(GlobalSettings.UpdateMessages(481))
                Exit Sub
            End If
        Catch errOpen As Exception
            Cursor.Current = Cursors.Default
            ' Err.Number is set by the caught exception, so the message reports that error's
            ' number and text.
            MsgBox(GlobalSettings.UpdateMessages(484) & StringTable.ReadString(280206) & Format(Err.Number) & StringTable.ReadString(50523) & ErrorToString(Err.Number))
            HasError = True
        End Try
        Call _reader.Close()

    End Sub

    ''' <summary>
    ''' When bArrayOnly is False, rows are written to the active sheet, and only the columns listed
    ''' in SourceFile.ImportVar are kept. When it is True, every column is stored in _cellValues, up
    ''' to MaxRowsPerPass rows. Either way _columnCount can grow when a row is wider than the scan
    ''' found.
    ''' </summary>
    Private Sub LoadData(ByVal bArrayOnly As Boolean)

        'Purpose: Read File for Data into Spreadsheet
        Dim LineText As String
        Dim LineCtr, LineCtr1, VariableCtr As Integer, DataFound As Boolean
        Dim SkipCtr As Integer
        Dim iSSImportVar As Integer
        Dim FieldCount As Integer
        Dim CurrentLineCtr As Integer
        Dim RowValues() As String
        Dim Fields() As String
        Dim ImportIndex As Integer

        Try
            If Not bArrayOnly Then
                ' Lets the sheet lay out and checks for a cancel request, then suspends layout
                ' while cells are written.
                AppHost.ActiveDataFactory.GetActiveForm().GetSpread().ResumeLayout()
                ChartHelpers.PollForCancel()
                AppHost.ActiveDataFactory.GetActiveForm().GetSpread().SuspendLayout()
                Call _reader.OpenFile(PathHelper.OpenMode.Read_Only, _filePath, False)
                AppHost.ActiveDataFactory.GetActiveForm().PrepareSheet(_columnCount, 256)

                ' Unlike ReadDelimitedData, this skips VarNamesRow whole observations, which
                ' includes the name row, so only data rows follow.
                For SkipCtr = 1 To SourceFile.VarNamesRow
                    For LineCtr1 = 1 To SourceFile.LinesPerObs
                        _reader.ReadLineInto(LineText)
                    Next LineCtr1
                Next SkipCtr
                LineCtr = 0
                ReDim Fields(1)
                Do
                    LineCtr = LineCtr + 1

                    'set value in progress bar
                    AppHost.ActiveDataFactory.GetActiveForm().SetProgress(LineCtr, 1000)

                    'display progress periodically
                    'the statement looks funny, but I want to update message every 20 observations
                    If LineCtr Mod 20 = 0 Then
                        Me.SetStatusText(_statusPrefix & StringTable.ReadString(442371) & LineCtr)
                    End If
                    VariableCtr = 0
                    'make declaration variable the same as number of variables in file
                    ReDim RowValues(_columnCount)

                    For CurrentLineCtr = 1 To SourceFile.LinesPerObs
                        If Not DataFound Then
                            Do
                                _reader.ReadLineInto(LineText)
                            Loop Until LineText <> "" Or _reader.AtEndOfText()
                            If LineText <> "" Then
                                DataFound = True
                            End If
                        Else
                            _reader.ReadLineInto(LineText)
                        End If
                        'check if over variable limit
                        FieldCount = SeriesModule.SplitNestedGroups(LineText, SourceFile.Delimiter, Fields, False)
                        For LineCtr1 = 1 To FieldCount
                            VariableCtr = VariableCtr + 1
                            ' A row wider than any seen before adds a column and grows the buffer
                            ' to hold it.
                            If VariableCtr > _columnCount Then
                                _columnCount = _columnCount + 1
                                ReDim Preserve RowValues(VariableCtr)
                            End If
                            ListSamples.RemoveAllOccurrences(Fields(LineCtr1), StringTable.ReadString(388185))
                            RowValues(VariableCtr) = Trim(Fields(LineCtr1))
                        Next LineCtr1
                        ' At end of file the loop stops early, and the partial observation read so
                        ' far is still written below.
                        If _reader.AtEndOfText() Then
                            Exit For
                        End If
                    Next CurrentLineCtr

                    'set values in cells
                    For iSSImportVar = 1 To _columnCount
                        'test if variable is user checked, if so import, else skip
                        If SourceFile.ImportVar.Contains(iSSImportVar) Then
                            ' The sheet column is the zero-based position of the file column in
                            ' ImportVar. For example, with ImportVar = {2, 5}, file column 2 goes
                            ' to column 0, file column 5 goes to column 1, and all other columns
                            ' are dropped.
                            ImportIndex = Array.IndexOf(SourceFile.ImportVar, iSSImportVar)
                            ProcDataHelpers.WriteCellText(RowValues(iSSImportVar), LineCtr, ImportIndex)
                        End If
                    Next iSSImportVar
                    ' Checked after the cells are written, so the last observation in the file is
                    ' not lost.
                    If _reader.AtEndOfText() Then
                        Exit Do
                    End If
                Loop

                'set row of last allocated value
                RowCount = LineCtr
            Else
                'if data imported from array
                Call _reader.OpenFile(PathHelper.OpenMode.Read_Only, _filePath, False)

                ' Row 0 and column 0 are unused, because rows run from 1 to MaxRowsPerPass and
                ' columns from 1 to _columnCount.
                ReDim _cellValues(MaxRowsPerPass, _columnCount)

                'start import
                'read file till end
                For LineCtr = 1 To SourceFile.VarNamesRow
                    For LineCtr1 = 1 To SourceFile.LinesPerObs
                        'just read from file without assigning values
                        _reader.ReadLineInto(LineText)
                    Next LineCtr1
                Next LineCtr

                'read through data file
                LineCtr = 0 '1st line read
                ReDim Fields(1)
                Do
                    'point to next row in array here
                    LineCtr = LineCtr + 1
                    VariableCtr = 0 '1st variable
                    'make declaration variable same as num of variables in file
                    ReDim RowValues(_columnCount)

                    'read concurrent lines in file and parse
                    For CurrentLineCtr = 1 To SourceFile.LinesPerObs
                        If Not DataFound Then
                            Do
                                _reader.ReadLineInto(LineText)
                            Loop Until LineText <> "" Or _reader.AtEndOfText()
                            If LineText <> "" Then
                                DataFound = True
                            End If
                        Else
                            _reader.ReadLineInto(LineText)
                        End If

                        FieldCount = SeriesModule.SplitNestedGroups(LineText, SourceFile.Delimiter, Fields, False)
                        For LineCtr1 = 1 To FieldCount
                            VariableCtr = VariableCtr + 1
                            If VariableCtr > _columnCount Then
                                'add variable because declaration row greater than # vars already
                                _columnCount = _columnCount + 1
                                'resize variable alloc
                                ReDim Preserve RowValues(VariableCtr)
                                ' Visual Basic allows ReDim Preserve to change only the last
                                ' dimension, which is why only the column count grows here.
                                ReDim Preserve _cellValues(MaxRowsPerPass, _columnCount)
                            End If
                            ListSamples.RemoveAllOccurrences(Fields(LineCtr1), StringTable.ReadString(388185))
                            RowValues(VariableCtr) = Trim(Fields(LineCtr1))
                        Next LineCtr1
                        If _reader.AtEndOfText() Then
                            Exit For
                        End If
                    Next CurrentLineCtr

                    'input row of data into array
                    For VariableCtr = 1 To _columnCount
                        ' Every column is copied, with no ImportVar filtering as in the sheet
                        ' path.
                        _cellValues(LineCtr, VariableCtr) = RowValues(VariableCtr)
                    Next VariableCtr

                    'eof or row limit reached exit loop
                    If _reader.AtEndOfText() Or LineCtr = MaxRowsPerPass Then Exit Do
                Loop

                ' Reading stops at MaxRowsPerPass even if the file continues. For example, with a
                ' limit of 500 and 1200 data observations, only 500 rows are stored and
                ' RecordCount is 500.
                RecordCount = LineCtr

            End If 'from array,or file
            'end import

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            MsgBox(GlobalSettings.UpdateMessages(484) & StringTable.ReadString(280206) & Format(Err.Number) & ErrorToString(Err.Number))
            HasError = True
        End Try
        ' Runs after both success and a caught error, so the file is released either way.
        Call _reader.Close()

    End Sub
End Class
End Namespace
