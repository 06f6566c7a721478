Namespace Reporting
Partial Friend NotInheritable Class ImportForm
    Inherits System.Windows.Forms.Form
    ' Class to represent the Data_ImportOpt dialog

    ' Props

#Region "Class Variables"

#End Region

#Region "Form Events"

    Private Sub OnEditorNotify(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles PreviewSpread.EditChange
        ' <Summary>
        ' Description:  If the value in the check box changes, change the data menu 
        '               item button.
        '       Calls:  ConfigureColumn
        ' </Summary>

        ' Value changed?
        If _isPreviewReady AndAlso e.Row <= 1 Then
            If TypeOf e.EditingControl Is FarPoint.Win.FpCheckBox Then

                ' Get the current value in the check box
                Dim isChecked As Boolean = CType(e.EditingControl, FarPoint.Win.FpCheckBox).Checked
                ' Set the data menu item button appropriately
                Me.ConfigureColumn(e.Column + 1, isChecked, ProcDataHelpers.ParseReference(CStr(PreviewSheet.Columns(e.Column).Tag)), True)

            End If
        End If

    End Sub

    Private Sub OnHideColumnsChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HideNonImportColumnsCheckBox.CheckedChanged
        ' Hide or show columns that are not data
        Dim SS1 As FarPoint.Win.Spread.SheetView = PreviewSheet

        For i As Integer = 1 To SS1.ColumnCount
            If Not ProcDataHelpers.ParseFlag(CStr(SS1.Columns(i - 1).Tag)) Then
                ' The first "=" assigns and the second compares, so Visible is the inverse of the
                ' check box. Only columns whose tag flag parses False are touched; flagged columns
                ' keep their visibility.
                SS1.Columns(i - 1).Visible = HideNonImportColumnsCheckBox.Checked = False
            End If
        Next
        SS1 = Nothing

    End Sub

    Private Sub OnSelectionChecked(ByVal sender As Object, ByVal e As EventArgs) Handles ImportSelectionButton.Click, DoNotImportSelectionButton.Click
        ' <Summary>
        ' Description:  Use the Select All/Deselect All button to (de)select 
        '               all columns of data
        '       Calls:  ConfigureColumn
        ' </Summary>

        ' Select all if the select all button was clicked
        Dim selectAll As Boolean = (CType(sender, Button).Name = ImportSelectionButton.Name)
        Dim startCol, endCol As Integer

        ' Loop through the selection list
        For i As Integer = 1 To PreviewSheet.Models.Selection.Count
            ' Get the current selection start column
            startCol = PreviewSheet.Models.Selection.Item(i - 1).Column
            ' Calculate the end column
            endCol = startCol + PreviewSheet.Models.Selection.Item(i - 1).ColumnCount - 1
            ' Loop through each selected column
            For J As Integer = startCol To endCol
                ' Sheet columns are 0-based, but ConfigureColumn takes a 1-based column number.
                Me.ConfigureColumn(J + 1, selectAll, ProcDataHelpers.ParseReference(CStr(PreviewSheet.Columns(J).Tag)), True)
                ' End of loop through selected columns
            Next
            ' End of loop through the selection list  
        Next

    End Sub

    Private Sub OnClearSelection(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllColumnsButton.Click
        ' Select all cells
        With PreviewSheet
            ' The old selection is cleared first so the full range replaces it rather than adding
            ' to it.
            .Models.Selection.ClearSelection()
            ProcDataHelpers.SelectSheetRange(PreviewSheet, 0, 0, .RowCount, .ColumnCount)
        End With
    End Sub

    Private Sub OnRadioClicked(ByVal sender As Object, ByVal e As EventArgs) Handles ValueTextBox.TextChanged
        ' <Summary>
        ' Description:  Force the radio buttons to be exclusively selected
        ' </Summary>

        ' Is the preview ready?
        If _isPreviewReady Then

            ' If the other command buttons were not selected do it the "normal" way
            If OptionOne.Checked Then
                Me.OnDelimiterChanged(OptionOne, New EventArgs())
            Else
                ' If OptionOne is not checked, it is checked here. If it is already checked,
                ' setting Checked again changes nothing, so the delimiter handler is called
                ' directly. That way edited text in ValueTextBox is read again.
                OptionOne.Checked = True
            End If

        End If

    End Sub

    Private Sub OnDelimiterChanged(ByVal sender As Object, ByVal e As EventArgs) Handles OptionOne.CheckedChanged, OptionTwo.CheckedChanged, OptionThree.CheckedChanged, OptionFour.CheckedChanged, OptionFive.CheckedChanged, OptionSix.CheckedChanged
        ' <Summary>
        ' Description:  Get the selected separator
        '       Calls:  LoadImportedData, LoadSheetLayout
        ' </Summary>

        ' Is the preview ready?
        If _isPreviewReady Then

            ' See if the button that was clicked is checked
            If CType(sender, RadioButton).Checked = True Then

                ' Get the button's name
                Dim buttonName As String = CType(sender, RadioButton).Name

                ' Get the separator
                Select Case buttonName
                    Case OptionFive.Name
                        SourceFile.Delimiter = StringTable.ReadString(37484)
                    Case OptionFour.Name
                        SourceFile.Delimiter = StringTable.ReadString(78222)
                    Case OptionOne.Name
                        ' The user-typed text is used as the separator, so it may be empty or
                        ' longer than one character.
                        SourceFile.Delimiter = ValueTextBox.Text
                    Case OptionThree.Name
                        SourceFile.Delimiter = StringTable.ReadString(279731)
                    Case OptionTwo.Name
                        SourceFile.Delimiter = StringTable.ReadString(50523)
                    Case OptionSix.Name
                        SourceFile.Delimiter = StringTable.ReadString(437956)
                End Select

                ' The data is reloaded with the new separator before the layout is rebuilt from
                ' it.
                LoadImportedData()

                LoadSheetLayout(False)

            End If

        End If

    End Sub

    ''' <summary>
    ''' The dialog's accept button: imports the file into the data window as LoadFileInfo does for a
    ''' quiet open, and returns OK to OpenDataFile unless the import reported an error.
    ''' </summary>
    Private Sub OnImportClick(ByVal sender As Object, ByVal e As EventArgs) Handles ResetButton.Click
        LoadFileInfo()
        If Not HasError Then DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub OnInvalidatePreview(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotesEditor.VScroll
        ' <Summary>
        ' Description:  Refreshes the form when a separator is clicked in the 
        '               separator display window
        ' </Summary>
        LogoPicture.Invalidate()
    End Sub

    Private Sub OnFileTypeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChoiceRadioButton.CheckedChanged, FixedWidthRadio.CheckedChanged
        ' <Summary>
        ' Description:  Changes image from ascii fixed to ascii
        '               delimited.
        '       Calls:  NA
        ' </Summary>

        ' Set the file type to ASCII
        If ChoiceRadioButton.Checked = True Then
            SourceFile.Type = Values._FileList.ASCII_Delimited
        Else
            SourceFile.Type = Values._FileList.ASCII_Fixed
        End If

        ' This marks the options changed even when the type ends up the same. Any state other than
        ' ChoiceRadioButton checked means fixed width.
        _isDirty = True

    End Sub

    Private Sub OnFixedFormatChanged(ByVal sender As Object, ByVal e As EventArgs) Handles NameTextBox.TextChanged
        ' <Summary>
        ' Description:  If a user entered fortran format is diffrent from the 
        '               one they clicked show "Go To Format Statement", store
        '               the new format in the file info field.
        '       Calls:  Nothing
        ' </Summary>

        If UCase(NameTextBox.Text) <> _formatCode Then
            _isDirty = True
            FixedUpdateButton.Enabled = True
        Else
            _isDirty = False
            FixedUpdateButton.Enabled = False
        End If

        SourceFile.FixedTextFileFormat = NameTextBox.Text

    End Sub

    Private Sub OnTableSelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ChoiceList.SelectedIndexChanged
        ' <Summary>
        ' Description:  Enable/diable import options button and set up the table import number
        '               Calls:  BuildTableIndex
        ' </Summary>

        If _isPreviewReady Then
            _isDirty = True
            TablesUpdateButton.Enabled = True
        End If

        ' Set the number to the selected indices count (RENLEVO has a 0 based index)
        SourceFile.NumTablesImported = ChoiceList.SelectedIndices.Count
        ' With no items selected the upper bound is -1, which gives an empty array, and the loop
        ' below does not run.
        SourceFile.TablesImportedName = New String(SourceFile.NumTablesImported - 1) {}

        Dim index As Integer
        ' Set up the selected table index array (RENLEVO has a 0 based index)
        For i As Integer = 1 To SourceFile.NumTablesImported

            index = ChoiceList.SelectedIndices(i - 1)
            ' TableIndexes is read from index 1, so list item 0 maps to TableIndexes(1). The value
            ' stored there is 1-based, but _columnNames is read 0-based. For example, a stored 4
            ' reads _columnNames(3).
            SourceFile.TablesImportedName(i - 1) = _columnNames(TableIndexes(index + 1) - 1)

        Next

        ' Select the tables...
        BuildTableIndex()

    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' <Summary>
        ' Description:  To select columns via the keyboard arrows, via the 
        '               Process Command Key Method
        '       Calls:  ProcDataHelpers.SelectSheetRange
        ' </Summary>

        ' Only handle the keys while the preview spread has focus
        If PreviewSpread.Focused Then

            ' Arrow and Tab handling of the preview applies only when _columnCount2 is 3.
            ' Otherwise only Tab and Shift+Tab are redirected.
            If _columnCount2 = 3 Then
                Select Case keyData
                    Case Keys.Left

                        ' Is this not the first column?
                        If PreviewSheet.ActiveColumnIndex > 0 Then

                            ' No...decrement the index
                            PreviewSheet.ActiveColumnIndex -= 1
                            ' Set the new selection
                            ProcDataHelpers.SelectSheetRange(PreviewSheet, -1, PreviewSheet.ActiveColumnIndex, -1, 1)

                            ' Show the active column
                            PreviewSpread.ShowColumn(0, PreviewSheet.ActiveColumnIndex, FarPoint.Win.Spread.HorizontalPosition.Nearest)

                            ' Sync up the data menu
                            Me.NotifyColumnMoved(PreviewSheet.ActiveColumnIndex)

                            ' Update the right click popup menu
                            Me.NotifyColumnSelected(PreviewSheet.ActiveColumnIndex)

                            ' Don't let the arrow key move the cursor in the sheet view too
                            Return True

                        End If

                    Case Keys.Right

                        ' Is this not the last column?
                        If PreviewSheet.ActiveColumnIndex < (PreviewSheet.ColumnCount - 1) Then

                            ' No...increment the index
                            PreviewSheet.ActiveColumnIndex += 1
                            ' Set the new selection
                            ProcDataHelpers.SelectSheetRange(PreviewSheet, -1, PreviewSheet.ActiveColumnIndex, -1, 1)

                            ' Show the active column
                            PreviewSpread.ShowColumn(0, PreviewSheet.ActiveColumnIndex, FarPoint.Win.Spread.HorizontalPosition.Nearest)

                            ' Sync up the data menu
                            Me.NotifyColumnMoved(PreviewSheet.ActiveColumnIndex)

                            ' Update the right click popup menu
                            Me.NotifyColumnSelected(PreviewSheet.ActiveColumnIndex)

                            ' Don't let the arrow key move the cursor in the sheet view too
                            Return True

                        End If

                    Case (Keys.Shift Or Keys.Tab)
                        ' The result of Focus is ignored. The key is consumed even if the button
                        ' could not take focus.
                        Dim selectAllFocused As Boolean = SelectAllColumnsButton.Focus()

                        Return True ' Don't let the shift+tab keys move the cursor in the sheet view too

                    Case Keys.Tab
                        Dim importFocused As Boolean = ImportSelectionButton.Focus()
                        Return True ' Don't let the tab key move the cursor in the sheet view too

                    ' Any other key keeps its normal sheet behaviour.
                    Case Else
                        ' Pass arguments to base Class
                        Return MyBase.ProcessCmdKey(msg, keyData)
                End Select
            Else
                If keyData = (Keys.Shift Or Keys.Tab) Then
                    Dim cancelFocused As Boolean = CancelButton.Focus()

                    Return True ' Don't let the shift+tab keys move the cursor in the sheet view too
                ElseIf keyData = Keys.Tab Then
                    Dim closeFocused As Boolean = CloseButton.Focus()
                    Return True ' Don't let the tab key move the cursor in the sheet view too
                Else
                    ' Pass arguments to base Class
                    Return MyBase.ProcessCmdKey(msg, keyData)
                End If
            End If
        Else
            ' Pass arguments to base Class
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If

    End Function

    Private Sub NotifyColumnMoved(ByVal columnIndex As Integer)
    End Sub

    Private Sub NotifyColumnSelected(ByVal columnIndex As Integer)
    End Sub

#End Region

#Region "Utilities"

    Friend Sub LoadFileInfo(Optional ByVal showPrt As Boolean = False)
        ' <Summary>
        ' Description:  Imports the file and stores the information obtained
        '               from the file in a FileInfo structure.
        '       Calls:  RunImport, RunImport2
        ' </Summary>

        ' Globals 
        AppHost.Forms.GetActiveForm().IsImporting = True ' Set the SS have all values
        ' The argument chooses both the header flag and which part of SourceFile.Name goes into
        ' the status prefix used for all messages.
        _hasHeaderRow = showPrt
        If _hasHeaderRow Then
            _statusPrefix = StringTable.ReadString(437961) & ListSamples.Quote(SourceFile.Name(3), False) & StringTable.ReadString(1753)
        Else
            _statusPrefix = StringTable.ReadString(437961) & ListSamples.Quote(SourceFile.Name(6), False) & StringTable.ReadString(437982)
        End If

        ' Reset the error flag
        HasError = False

        ' Import the file
        AppHost.Forms.GetActiveForm().DataSpread.SuspendLayout()

        Try
            Me.SetStatusText(_statusPrefix & StringTable.ReadString(437987))

            ' RunImport runs only once per successful import. After a failure or a cancelled table
            ' choice, IsImportComplete stays False, so the next call reads the file again.
            ' RunImport2 runs every time, even after RunImport failed, because RunImport catches
            ' its own exceptions.
            If Not IsImportComplete Then
                RunImport()
            End If

            RunImport2()

            If Not HasError Then
                ProcDataHelpers.SetStatusMessage(_statusPrefix & StringTable.ReadString(438012), False, True)
            Else
                ProcDataHelpers.SetStatusMessage(_statusPrefix & StringTable.ReadString(294830), False, True)
            End If

        Catch ex As Exception
            ProcDataHelpers.SetStatusMessage(_statusPrefix & StringTable.ReadString(294830), False, True)
            HasError = True
        End Try

        ' This is reached whether or not the import failed, because the Catch above handles every
        ' exception.
        AppHost.Forms.GetActiveForm().DataSpread.ResumeLayout()
        AppHost.Forms.GetActiveForm().DataPanel.ResumeLayout()

        ' Restore the default cursor
        Cursor.Current = Cursors.Default

        ' The flag is cleared on every path through the Try above.
        AppHost.Forms.GetActiveForm().IsImporting = False

    End Sub

    ''' <summary>
    ''' Errors are shown in a message box and recorded in HasError; they are never rethrown to the
    ''' caller.
    ''' </summary>
    Private Sub RunImport()
        ' <Summary>
        ' Description:  Set up the file to be imported.
        ' Calls:        ParseLayout
        '               ReadDelimitedData
        '               LoadFileItems
        '               LoadSheet
        ' </Summary>
        Try
            ' No imports yet.
            HasError = False
            ' The column count is reset before a reader runs, so a second import does not start
            ' from the old count.
            _columnCount = 0
            Me.SetStatusText(_statusPrefix & StringTable.ReadString(438055))

            Select Case SourceFile.Type
                Case Values._FileList.ASCII_Fixed
                    ParseLayout()

                Case Values._FileList.ASCII_Delimited, Values._FileList.ASCII_CSV
                    ReadDelimitedData()

                ' These types load nothing here and also skip the variable selection below.
                Case Values._FileList.RENLEVO_S0, Values._FileList.RENLEVO_S0z

                Case Else
                    If SourceFile.HasTables Or SourceFile.HasSheets Then
                        ' Importing tables, then get the Table name
                        LoadFileItems()

                        ' Was user cancel open table.
                        If HasError Then
                            ' Leaving here keeps IsImportComplete False and skips the variable
                            ' selection below.
                            Exit Sub
                        End If

                        ' Only one table
                        If TableCount = 1 Then
                            With SourceFile
                                .NumTablesImported = 1
                                ReDim .TablesImported(0)
                                .TablesImported(0) = TableIndexes(1)
                            End With

                            Me.LoadSheet(SourceFile.TablesImported(0))

                        Else
                            ' More than one table
                            BuildTableIndex()

                            ' Loop through all the tables selected... (includes vars and row_count)
                            For table As Integer = 1 To SourceFile.NumTablesImported
                                ' TablesImported and TablesImportedName are 0-based, while the
                                ' loop counter is 1-based.
                                Me.SetStatusText(_statusPrefix & StringTable.ReadString(438088) & SourceFile.TablesImportedName(table - 1))
                                Me.LoadSheet(SourceFile.TablesImported(table - 1))

                            Next
                        End If
                    Else
                        ' Files without tables or sheets are read as sheet 1.
                        LoadSheet(1)
                    End If

            End Select

            Select Case SourceFile.Type
                Case Values._FileList.RENLEVO_S0, Values._FileList.RENLEVO_S0z


                Case Else ' All other data types.

                    ' A count of 0 means import every column. ImportVar is used from index 1, so
                    ' slot 0 is never set. With 5 columns, ImportVar runs from 0 to 5 and holds 1
                    ' to 5 in slots 1 to 5.
                    If SourceFile.NumVarsToImport = 0 Then
                        ' Select All
                        SourceFile.NumVarsToImport = _columnCount

                        ReDim SourceFile.ImportVar(_columnCount)

                        For J As Integer = 1 To SourceFile.NumVarsToImport
                            SourceFile.ImportVar(J) = J
                        Next

                    Else
                        ' Select one or more
                        Dim varCount As Integer = SourceFile.NumVarsToImport
                        ' Any entry above _columnCount is dropped and taken off the count. Kept
                        ' entries are moved to the front, and the ReDim below keeps only the first
                        ' NumVarsToImport + 1 slots.
                        Dim keptVar As Integer
                        For J As Integer = 1 To varCount
                            If (SourceFile.ImportVar(J) > _columnCount) Then
                                SourceFile.NumVarsToImport -= 1
                            Else
                                keptVar += 1
                                SourceFile.ImportVar(keptVar) = SourceFile.ImportVar(J)
                            End If
                        Next

                        ReDim Preserve SourceFile.ImportVar(SourceFile.NumVarsToImport)
                    End If

                    ' Runs only when columns were dropped. It moves the kept column infos to the
                    ' front in column order, not in ImportVar order, and the array stays 1-based.
                    ' For example, with 5 columns and ImportVar holding 2 and 4, slots 1 and 2 get
                    ' the infos of columns 2 and 4, and the array is cut to slots 0 to 2.
                    If _columnCount <> SourceFile.NumVarsToImport Then
                        Dim keptIndex As Integer
                        For J As Integer = 1 To _columnCount
                            If SourceFile.ImportVar.Contains(J) Then
                                keptIndex += 1
                                _columnInfos(keptIndex) = _columnInfos(J)
                            End If
                        Next
                        ReDim Preserve _columnInfos(SourceFile.NumVarsToImport)
                    End If

            End Select

            ' Set the flag to show that the import was successful
            IsImportComplete = True

        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ' The error number and its text are taken from Err, not from ex.
            Dim result As MsgBoxResult = MsgBox(GlobalSettings.UpdateMessages(484) & StringTable.ReadString(280206) & Format$(Err.Number, "") & StringTable.ReadString(50523) & ErrorToString(Err.Number))

            HasError = True
            ' Forces LoadFileInfo to rerun RunImport on the next call instead of reusing a partial
            ' result.
            IsImportComplete = False

        End Try

    End Sub

#End Region


End Class
End Namespace
