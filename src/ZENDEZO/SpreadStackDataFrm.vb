' Runs a dialog that stacks several spreadsheet columns into one result column, with optional
' label columns and a column holding each value's source column name. The Load handler restores
' the saved choices once and aligns the dialog to the grid form, and FormClosing saves them under
' the same keys. RunIt reads the controls into a StackSettings value, checks each column list in
' turn and stops at the first failure, then hands the settings to an undo action on the grid.
' WriteStackedCells and WriteStackedValue fill the result rows from those same settings, so their
' field meanings must match what RunIt puts in them.
Imports RenlevoControls
Imports Reporting
Namespace ZENDEZO
Public NotInheritable Class SpreadStackDataFrm

#Region "Declares"
    ''' <summary>
    ''' Set at the end of the first Load, so later Load events skip layout scaling and settings
    ''' restore and only realign the form.
    ''' </summary>
    Private OneTime_StartUp As Boolean
    Private StandardView As Boolean
    ''' <summary>
    ''' True from the end of Load until FormClosing; Friend so other code can read it.
    ''' </summary>
    Friend IsInitialized As Boolean
#End Region

    Private Sub SpreadStackDataFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Scaling and restoring run only on the first load, so a reload never overwrites what the
        ' user typed since.
        If Not OneTime_StartUp Then
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                ImageFactory.ScaleFormLayout(Me, True)
                ' After scaling, each select button is lined up one pixel above its text box and
                ' given the text box height plus two as a square size, so all three buttons match.
                SelectStackVarsButton.Top = StackColumnsTextBox.Top - 1
                SelectResultVarButton.Top = FirstResultVarTextBox.Top - 1
                SelectResultVarButton.Height = FirstResultVarTextBox.Height + 2
                SelectResultVarButton.Width = SelectResultVarButton.Height
                SelectStackVarsButton.Size = SelectResultVarButton.Size
                SelectInLabelVarsButton.Size = SelectResultVarButton.Size
                SelectInLabelVarsButton.Top = LabelColumnsTextBox.Top - 1
            End If
            SetInitialState()
        End If

        ' The value 3 is cast to a ChartHelpers.WindowTarget and tells AlignFormTo where to place
        ' this dialog against the grid form.
        Dim GrdWid As Integer
        GrdWid = 3
        Dim GridForm As Form = AppHost.Forms.GetGrdForm()
        ChartHelpers.AlignFormTo(CType(GrdWid, ChartHelpers.WindowTarget), GridForm, Me)
        ' The grid form goes back through SetGrdForm after alignment, cast to GrdFrm.
        AppHost.Forms.SetGrdForm(CType(GridForm, GrdFrm))

        OneTime_StartUp = True
        IsInitialized = True
    End Sub
    Private Sub SpreadMixDataDlg_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        'Is called at Start-up and after use
        PanelLoader.ValidateInput(StackColumnsTextBox, True, False, "")
        PanelLoader.ValidateInput(LabelColumnsTextBox, True, False, "")
        PanelLoader.ValidateInput(FirstResultVarTextBox, False, False, "")
    End Sub
    Private Sub SpreadMixDataDlg_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' If neither radio is checked, StackType keeps its default of zero, and that zero is what
        ' gets saved.
        Dim StackType As AppEnums.StackMode
        If StackColumnsRadio.Checked Then StackType = AppEnums.StackMode.Form
        If StackRowsRadio.Checked Then StackType = AppEnums.StackMode.Grid
        ' Each key saved here is read back by SetInitialState, and booleans and numbers go through
        ' CStr so its CBool and CInt calls can parse them.
        ImageFactory.SaveFormSetting(ImageFactory.GridArea.Data, Me.Name, "Data Type", CStr(CInt(StackType)), True)
        ImageFactory.SaveFormSetting(ImageFactory.GridArea.Data, Me.Name, "Stack Columns", StackColumnsTextBox.Text, True)
        ImageFactory.SaveFormSetting(ImageFactory.GridArea.Data, Me.Name, "Label Columns", LabelColumnsTextBox.Text, True)
        ImageFactory.SaveFormSetting(ImageFactory.GridArea.Data, Me.Name, "Use Column Names As Labels", CStr(StoreColNamesAsLabelsCheckBox.Checked), True)
        ImageFactory.SaveFormSetting(ImageFactory.GridArea.Data, Me.Name, "First Result Column", FirstResultVarTextBox.Text, True)
        ImageFactory.SaveFormSetting(ImageFactory.GridArea.Data, Me.Name, "Label Order", CStr(LabelOrderTypeComboBox.SelectedIndex), True)
        ImageFactory.SaveFormSetting(ImageFactory.GridArea.Data, Me.Name, "Replicates", CStr(NumReplicatesSpinBox.Value), True)
        ImageFactory.SaveFormSetting(ImageFactory.GridArea.Data, Me.Name, "Rename Columns", CStr(RenameColumnsCheckBox.Checked), True)
        ImageFactory.SaveFormSetting(ImageFactory.GridArea.Data, Me.Name, "Write Notes", CStr(WriteNotesCheckBox.Checked), True)
        ImageFactory.SaveFormSetting(ImageFactory.GridArea.Data, Me.Name, "Remove Missing Values", CStr(RemoveMissingValsCheckBox.Checked), True)

        ' Clearing the flag on close lets other code see that the dialog is no longer live.
        IsInitialized = False
    End Sub

    Private Sub Btn_SelectStackVars_Click(sender As Object, e As EventArgs) Handles SelectStackVarsButton.Click
        VarSelFrm.PromptForVariable(StackColumnsTextBox.Text, True, False, "Select Columns to Stack", "", Me)
    End Sub
    Private Sub Btn_SelectInLabelVars_Click(sender As Object, e As EventArgs) Handles SelectInLabelVarsButton.Click
        VarSelFrm.PromptForVariable(LabelColumnsTextBox.Text, True, False, "Select Label Columns", "", Me)
    End Sub
    Private Sub Btn_SelectResultVar_Click(sender As Object, e As EventArgs) Handles SelectResultVarButton.Click
        ' Unlike the other two prompts, the result column prompt passes False then True for the
        ' two flags, so it is set up differently from the multi-column stack and label prompts.
        VarSelFrm.PromptForVariable(FirstResultVarTextBox.Text, False, True, "Select First Result Column", "", Me)
    End Sub
    Private Sub Btn_Apply_Click(sender As Object, e As EventArgs) Handles ApplyButton.Click
        ' Apply and Close do nothing unless GlobalSettings.UpdateVersionMajor is zero; RunIt sets
        ' it back to zero after a successful run.
        If GlobalSettings.UpdateVersionMajor = 0 Then
            RunIt()
            ' Validation runs again after RunIt so the text boxes show the state of the sheet
            ' after stacking.
            PanelLoader.ValidateInput(StackColumnsTextBox, True, False, "")
            PanelLoader.ValidateInput(LabelColumnsTextBox, True, False, "")
            PanelLoader.ValidateInput(FirstResultVarTextBox, False, False, "")
        End If
    End Sub
    Private Sub Btn_Close_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        If GlobalSettings.UpdateVersionMajor = 0 Then
            Close()
        End If
    End Sub
    Private Sub Btn_Reset_Click(sender As Object, e As EventArgs) Handles ResetButton.Click
        ' Restores the same defaults that SetInitialState uses when no setting is stored.
        StackColumnsRadio.Checked = True
        StackColumnsTextBox.Text = ""
        LabelColumnsTextBox.Clear()
        StoreColNamesAsLabelsCheckBox.Checked = True
        FirstResultVarTextBox.Text = ""
        LabelOrderTypeComboBox.SelectedIndex = 0
        NumReplicatesSpinBox.Value = 1
        RenameColumnsCheckBox.Checked = True
        WriteNotesCheckBox.Checked = True
        RemoveMissingValsCheckBox.Checked = False
    End Sub
    ''' <summary>
    ''' CheckedChanged fires for the radio losing its check as well, so only the one now checked is
    ''' acted on; both panels are hidden first so exactly one ends up visible.
    ''' </summary>
    Private Sub Radio_CheckedChanged(sender As Object, e As EventArgs) Handles StackRowsRadio.CheckedChanged, StackColumnsRadio.CheckedChanged
        Dim RB_Clicked As RadioButton = CType(sender, RadioButton)
        If RB_Clicked.Checked Then
            ExColByColPanel.Visible = False
            ExRowByRowPanel.Visible = False
            Select Case RB_Clicked.Name
                Case StackRowsRadio.Name
                    ExRowByRowPanel.Visible = True
                Case StackColumnsRadio.Name
                    ExColByColPanel.Visible = True
            End Select
        End If
    End Sub
    Public Sub SetInitialState()
        Dim StackType As AppEnums.StackMode
        ' Any stored value other than Form or Grid matches no Case, so the radios keep their
        ' designer state.
        StackType = CType(CInt(ImageFactory.GetFormSetting(ImageFactory.GridArea.Data, Me.Name, "Data Type", CStr(1), 500)), AppEnums.StackMode)
        Select Case StackType
            Case AppEnums.StackMode.Form
                StackColumnsRadio.Checked = True
            Case AppEnums.StackMode.Grid
                StackRowsRadio.Checked = True
        End Select
        StackColumnsTextBox.Text = ImageFactory.GetFormSetting(ImageFactory.GridArea.Data, Me.Name, "Stack Columns", "", 500)
        LabelColumnsTextBox.Text = ImageFactory.GetFormSetting(ImageFactory.GridArea.Data, Me.Name, "Label Columns", "", 500)
        StoreColNamesAsLabelsCheckBox.Checked = CBool(ImageFactory.GetFormSetting(ImageFactory.GridArea.Data, Me.Name, "Use Column Names As Labels", CStr(True), 500))
        FirstResultVarTextBox.Text = ImageFactory.GetFormSetting(ImageFactory.GridArea.Data, Me.Name, "First Result Column", "", 500)
        ' The stored index is applied directly, so it must fit the combo's item count.
        LabelOrderTypeComboBox.SelectedIndex = CInt(ImageFactory.GetFormSetting(ImageFactory.GridArea.Data, Me.Name, "Label Order", "0", 500))
        NumReplicatesSpinBox.Value = CInt(ImageFactory.GetFormSetting(ImageFactory.GridArea.Data, Me.Name, "Replicates", CStr(1), 500))
        RenameColumnsCheckBox.Checked = CBool(ImageFactory.GetFormSetting(ImageFactory.GridArea.Data, Me.Name, "Rename Columns", CStr(True), 500))
        WriteNotesCheckBox.Checked = CBool(ImageFactory.GetFormSetting(ImageFactory.GridArea.Data, Me.Name, "Write Notes", CStr(True), 500))
        RemoveMissingValsCheckBox.Checked = CBool(ImageFactory.GetFormSetting(ImageFactory.GridArea.Data, Me.Name, "Remove Missing Values", CStr(False), 500))
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order: stacked columns, their filled length, label columns, result
    ''' column, protected cells, overlaps, short columns. The first failure shows a message and
    ''' exits without touching the sheet.
    ''' </summary>
    Private Sub RunIt()
        Dim StackingDetails As AppEnums.StackSettings
        Dim m As Integer
        Dim ResultColCountForError As Integer
        Dim MaxNonEmptyRowOrCol1 As Integer
        Try
            If StackRowsRadio.Checked Then
                StackingDetails.Direction = AppEnums.StackMode.Grid
            ElseIf StackColumnsRadio.Checked Then
                StackingDetails.Direction = AppEnums.StackMode.Form
            End If
            If (Trim(StackColumnsTextBox.Text) = "") Then
                MessageBox.Show("Enter Source Columns Names or Indices", "RENLEVO Spreadsheet Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim ColCount As Integer = 0
            ' ParseIndexList sets StartRow to the number of columns parsed and SelectedRows to
            ' their indices, starting at 1; a zero entry means that name or index did not resolve
            ' to a column.
            SpecParser.ParseIndexList(ColCount, Trim(StackColumnsTextBox.Text), GlobalSettings.FirstRowIndex, StackingDetails.StartRow, StackingDetails.SelectedRows, False, "")
            For C As Integer = 1 To StackingDetails.StartRow
                If StackingDetails.SelectedRows(C) = 0 Then
                    Dim NotColumnMsg As String = Trim(StackColumnsTextBox.Text) & " is not a Numeric or Text Column."
                    StackColumnsTextBox.SelectAll()
                    StackColumnsTextBox.Focus()
                    MessageBox.Show(NotColumnMsg, "RENLEVO Spreadsheet Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' Left ends up as the largest last filled row over all stacked columns; for
                ' example columns filled to rows 8, 12 and 10 give Left = 12.
                ColCount = AppHost.Forms.GetGrdForm().Sheet.NonEmptyRowCount
                ResultColCountForError = ProcDataHelpers.FindLastFilledRow(StackingDetails.SelectedRows(C), ColCount)
                If ResultColCountForError > StackingDetails.Left Then StackingDetails.Left = ResultColCountForError
            Next

            ' A Left of zero or less means none of the stacked columns has data.
            If StackingDetails.Left <= 0 Then
                MessageBox.Show("At least one result column is emtpy.", "RENLEVO Spreadsheet Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            StackingDetails.IsLocked = RemoveMissingValsCheckBox.Checked
            ColCount = 0
            ' The label list is parsed into Gap (count) and Widths (indices) the same way as the
            ' stacked columns, and a zero entry is rejected.
            SpecParser.ParseIndexList(ColCount, Trim(LabelColumnsTextBox.Text), GlobalSettings.FirstRowIndex, StackingDetails.Gap, StackingDetails.Widths, False, "")
            For C As Integer = 1 To StackingDetails.Gap
                If StackingDetails.Widths(C) = 0 Then
                    Dim NotColumnMsg As String = Trim(LabelColumnsTextBox.Text) & " is not a Numeric or Text Column."
                    LabelColumnsTextBox.SelectAll()
                    LabelColumnsTextBox.Focus()
                    MessageBox.Show(NotColumnMsg, "RENLEVO Spreadsheet Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Next
            StackingDetails.IsSummary = StoreColNamesAsLabelsCheckBox.Checked
            StackingDetails.ToggleMode = CType(LabelOrderTypeComboBox.SelectedIndex, AppEnums.LabelOrder)
            StackingDetails.Top = CInt(NumReplicatesSpinBox.Value)
            StackingDetails.IsVisible = RenameColumnsCheckBox.Checked
            StackingDetails.IsEnabled = WriteNotesCheckBox.Checked

            If (Trim(FirstResultVarTextBox.Text) = "") Then
                MessageBox.Show("Enter First Result Column Name or Index", "RENLEVO Spreadsheet Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' Margin is the width of the output block: one value column, one per label column,
            ' plus one when column names are stored. For example 2 label columns with names on
            ' give 1 + 2 + 1 = 4.
            StackingDetails.Margin = 1 + StackingDetails.Gap + If(StackingDetails.IsSummary, 1, 0)
            ColCount = 0
            StackingDetails.Offset = SpecParser.ParseSingleIndex(ColCount, Trim(FirstResultVarTextBox.Text))

            ' Spacing is the last output column; with Offset 5 and Margin 4 the block covers
            ' columns 5 to 8.
            StackingDetails.Spacing = StackingDetails.Offset + StackingDetails.Margin - 1

            ' Depth is the row count if every cell is written, e.g. 3 stacked columns × 12 rows ×
            ' 2 replicates = 72; WriteStackedCells later replaces it with the count actually
            ' written.
            StackingDetails.Depth = StackingDetails.StartRow *
            StackingDetails.Left * StackingDetails.Top

            ' An Offset of zero or less means the result column text did not resolve, and the
            ' message quotes that text.
            If StackingDetails.Offset <= 0 Then
                Dim EmptyColMsg As String = ""
                If Trim(FirstResultVarTextBox.Text) <> "" Then
                    EmptyColMsg = ListSamples.Quote(Trim(FirstResultVarTextBox.Text), False) & " "
                End If
                EmptyColMsg += " is an Empty Column."
                FirstResultVarTextBox.SelectAll()
                FirstResultVarTextBox.Focus()
                MessageBox.Show(EmptyColMsg, "RENLEVO Spreadsheet Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The array holds indices 0 to Margin, which is room for every column in the
            ' Offset..Spacing range, filled from index 1.
            Dim MyIndexArray(StackingDetails.Margin) As Integer
            For C As Integer = StackingDetails.Offset To StackingDetails.Spacing
                If C <= GlobalSettings.FirstRowIndex Then
                    ' Columns is indexed from zero here, so sheet column C is Columns(C - 1).
                    If AppHost.Forms.GetGrdForm().Sheet.Columns(C - 1).Locked Then
                        m += 1
                        MyIndexArray(m) = C
                    End If
                End If
            Next

            ' The message lists the locked columns by count: one name, "A and B", or a comma list
            ' ending in "and" plus the last name.
            If m > 0 Then
                Dim ListOfColRef As String = ""
                If m = 1 Then
                    ListOfColRef = GlobalSettings.ColumnNames(MyIndexArray(1)) & " is a Protected Column."
                ElseIf m = 2 Then
                    ListOfColRef = GlobalSettings.ColumnNames(MyIndexArray(1)) & " and " & GlobalSettings.ColumnNames(MyIndexArray(2)) & " are Protected Columns."
                Else
                    For c1 As Integer = 1 To m - 1
                        ListOfColRef = ListOfColRef & GlobalSettings.ColumnNames(MyIndexArray(c1)) & " , "
                    Next
                    ListOfColRef = ListOfColRef & " and " & GlobalSettings.ColumnNames(MyIndexArray(m))
                    ListOfColRef += " are Protected Columns."
                End If
                ListOfColRef = ListOfColRef & vbNewLine & vbNewLine & "Please Select " & CStr(StackingDetails.Margin) & " Unprotected Columns."

                FirstResultVarTextBox.SelectAll()
                FirstResultVarTextBox.Focus()
                MessageBox.Show(ListOfColRef, "RENLEVO Spreadsheet Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            For C As Integer = StackingDetails.Offset To StackingDetails.Spacing
                ' This check is skipped only with one stacked column, no label columns and no
                ' names column, where Margin is 1, so the result column may then be the stacked
                ' column itself.
                If (StackingDetails.Gap > 0) Or (StackingDetails.IsSummary) Or (StackingDetails.StartRow > 1) Then
                    For C1 As Integer = 1 To StackingDetails.StartRow
                        If C = StackingDetails.SelectedRows(C1) Then
                            FirstResultVarTextBox.SelectAll()
                            FirstResultVarTextBox.Focus()
                            MessageBox.Show("One Column From Stacked Columns Cannot be a Result Column.", "RENLEVO Spreadsheet Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    Next
                End If

                ' Label columns are checked against the result block every time, whatever the
                ' other settings.
                For C1 As Integer = 1 To StackingDetails.Gap
                    If C = StackingDetails.Widths(C1) Then
                        LabelColumnsTextBox.SelectAll()
                        LabelColumnsTextBox.Focus()
                        MessageBox.Show("One Column From Stacked Columns Cannot be a Label Column.", "RENLEVO Spreadsheet Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                Next
            Next

            For C As Integer = StackingDetails.Offset To StackingDetails.Spacing
                If C <= GlobalSettings.FirstRowIndex Then
                    ColCount = AppHost.Forms.GetGrdForm().Sheet.NonEmptyRowCount
                    MaxNonEmptyRowOrCol1 = ProcDataHelpers.FindLastFilledRow(C, ColCount)
                    ' MeasureWidth folds each result column's last filled row into Limit; a
                    ' positive Limit leads to the Yes/No prompt below, and any answer but Yes
                    ' stops the run.
                    StackingDetails.Limit = SpecialFunctions.MeasureWidth(StackingDetails.Limit, MaxNonEmptyRowOrCol1)
                End If
            Next

            If StackingDetails.Limit > 0 Then
                Dim WarningMessage As String = "There are too few rows in one or more of the "
                WarningMessage += "data columns. Do you want to Fill missing values with a ."

                If MessageBox.Show(WarningMessage, "Possible Missing Values", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            ' Stacking is done as an undo action built from the settings, so it goes through the
            ' grid's UndoManager and not by writing cells here.
            Dim UndoRedo_Variables_StackRawData As New InsertCellsUndoAction(StackingDetails)
            AppHost.Forms.GetGrdForm().PreviewSpread.UndoManager.PerformUndoAction(UndoRedo_Variables_StackRawData)

            GlobalSettings.UpdateVersionMajor = 0
        Catch ex As Exception
            ' Any exception in the checks or the undo action shows the generic error message
            ' instead of escaping the click handler.
            SeriesModule.ShowErrorMessage()
        End Try
    End Sub
    ''' <summary>
    ''' ByRef so the changes to Depth and Order reach the caller's settings.
    ''' </summary>
    Friend Sub WriteStackedCells(ByRef StackingDetails As AppEnums.StackSettings)
        Dim CurrentRow As Integer
        ' Nothing is written unless at least one column was stacked and the result column
        ' resolved.
        If (StackingDetails.StartRow > 0) And (StackingDetails.Offset > 0) Then
            ' Row capacity is first ensured for Depth, the largest possible number of output rows.
            AppHost.Forms.GetGrdForm().EnsureRowCapacity(StackingDetails.Depth, 1000)

            ' CurrentRow is not reset between replicates, so each replicate adds another full copy
            ' below the previous one.
            For NumRepCount As Integer = 1 To StackingDetails.Top
                Select Case StackingDetails.Direction
                    ' Grid order goes row by row across the stacked columns; e.g. columns A and B
                    ' give A1, B1, A2, B2.
                    Case AppEnums.StackMode.Grid
                        ' With IsLocked, cells that return Nothing are skipped and no output row
                        ' is used for them; Order counts the skipped cells, but only during the
                        ' first replicate so each cell counts once.
                        If StackingDetails.IsLocked Then
                            For rCount As Integer = 1 To StackingDetails.Left
                                For cCount As Integer = 1 To StackingDetails.StartRow
                                    Dim MySourceData As Object = ProcDataHelpers.GetCellValue(AppHost.Forms.GetGrdForm().Sheet, rCount,
                                                            StackingDetails.SelectedRows(cCount))
                                    If MySourceData IsNot Nothing Then
                                        CurrentRow += 1
                                        WriteStackedValue(MySourceData, CurrentRow, cCount, rCount, StackingDetails)
                                    Else
                                        If NumRepCount = 1 Then
                                            StackingDetails.Order += 1
                                        End If
                                    End If
                                Next
                            Next
                        Else
                            For rCount As Integer = 1 To StackingDetails.Left
                                For cCount As Integer = 1 To StackingDetails.StartRow
                                    CurrentRow += 1
                                    Dim MySourceData As Object = ProcDataHelpers.GetCellValue(AppHost.Forms.GetGrdForm().Sheet, rCount,
                                                            StackingDetails.SelectedRows(cCount))
                                    WriteStackedValue(MySourceData, CurrentRow, cCount, rCount, StackingDetails)
                                Next
                            Next
                        End If

                    ' Form order goes column by column, e.g. A1, A2, then B1, B2.
                    Case AppEnums.StackMode.Form
                        If StackingDetails.IsLocked Then
                            For cCount As Integer = 1 To StackingDetails.StartRow
                                For rCount As Integer = 1 To StackingDetails.Left
                                    Dim MySourceData As Object = ProcDataHelpers.GetCellValue(AppHost.Forms.GetGrdForm().Sheet, rCount, StackingDetails.SelectedRows(cCount))
                                    If MySourceData IsNot Nothing Then
                                        CurrentRow += 1
                                        WriteStackedValue(MySourceData, CurrentRow, cCount, rCount, StackingDetails)
                                    Else
                                        If NumRepCount = 1 Then
                                            StackingDetails.Order += 1
                                        End If
                                    End If
                                Next
                            Next
                        Else
                            ' Without IsLocked every source cell gets a row, Nothing included, so
                            ' CurrentRow ends at StartRow × Left × Top.
                            For cCount As Integer = 1 To StackingDetails.StartRow
                                For rCount As Integer = 1 To StackingDetails.Left
                                    CurrentRow += 1
                                    Dim MySourceData As Object = ProcDataHelpers.GetCellValue(AppHost.Forms.GetGrdForm().Sheet, rCount, StackingDetails.SelectedRows(cCount))
                                    WriteStackedValue(MySourceData, CurrentRow, cCount, rCount, StackingDetails)
                                Next
                            Next
                        End If

                End Select
            Next
            ' Depth now holds the rows actually written, which is less than the earlier estimate
            ' when cells were skipped.
            StackingDetails.Depth = CurrentRow
            ' The output block starts at Offset - 1, the zero-based form of the first result
            ' column, and is Margin columns wide; rows from CurrentRow on are passed for clearing
            ' with Limit.
            ProcDataHelpers.ClearSheetRange(AppHost.Forms.GetGrdForm().Sheet, CurrentRow, StackingDetails.Offset - 1, StackingDetails.Limit, StackingDetails.Margin, True)
        End If
    End Sub
    Friend Sub WriteStackedValue(ByVal MySourceData As Object, ByVal CurrentRow As Integer, ByVal StartingCol_Cur As Integer, ByVal StartingRow_Cur As Integer, ByVal StackingDetails As AppEnums.StackSettings)
        ' The label order setting picks the layout inside the Margin-wide block starting at
        ' Offset.
        Select Case StackingDetails.ToggleMode
            ' Unset puts labels first and the value last. With Offset 5, Gap 2 and names on:
            ' labels in 5 and 6, name in 7, value in 8.
            Case AppEnums.LabelOrder.Unset
                ProcDataHelpers.WriteCellValue(AppHost.Forms.GetGrdForm().Sheet, CurrentRow, StackingDetails.Offset + StackingDetails.Margin - 1, MySourceData)
                For LabelColM1 As Integer = 1 To StackingDetails.Gap
                    ' Labels come from the source row being stacked, so each output row copies its
                    ' source row's label values.
                    Dim LabArrayPart As Object = ProcDataHelpers.GetCellValue(AppHost.Forms.GetGrdForm().Sheet, StartingRow_Cur,
                     StackingDetails.Widths(LabelColM1))
                    ProcDataHelpers.WriteCellValue(AppHost.Forms.GetGrdForm().Sheet, CurrentRow,
                    StackingDetails.Offset + LabelColM1 - 1, LabArrayPart)
                Next

                If StackingDetails.IsSummary Then
                    ProcDataHelpers.WriteCellValue(AppHost.Forms.GetGrdForm().Sheet, CurrentRow,
                    StackingDetails.Offset + StackingDetails.Margin - 2,
                    GlobalSettings.ColumnNames(StackingDetails.SelectedRows(StartingCol_Cur)))
                End If

            ' Set puts the value first. With the same numbers: value in 5, labels in 6 and 7, name
            ' in 8.
            Case AppEnums.LabelOrder.[Set]
                ProcDataHelpers.WriteCellValue(AppHost.Forms.GetGrdForm().Sheet, CurrentRow, StackingDetails.Offset, MySourceData)
                For LabelColM1 As Integer = 1 To StackingDetails.Gap
                    Dim LabArrayPart As Object = ProcDataHelpers.GetCellValue(AppHost.Forms.GetGrdForm().Sheet, StartingRow_Cur, StackingDetails.Widths(LabelColM1))
                    ProcDataHelpers.WriteCellValue(AppHost.Forms.GetGrdForm().Sheet, CurrentRow, StackingDetails.Offset + 1 + LabelColM1 - 1, LabArrayPart)
                Next

                If StackingDetails.IsSummary Then
                    ProcDataHelpers.WriteCellValue(AppHost.Forms.GetGrdForm().Sheet, CurrentRow, StackingDetails.Offset + StackingDetails.Margin - 1, GlobalSettings.ColumnNames(StackingDetails.SelectedRows(StartingCol_Cur)))
                End If
        End Select
    End Sub

#Region "Reset Errors"
    ''' <summary>
    ''' Re-validates on every edit, so the box shows the state of the current text.
    ''' </summary>
    Private Sub TextBox_FirstResultVar_TextChanged(sender As Object, e As EventArgs) Handles FirstResultVarTextBox.TextChanged
        PanelLoader.ValidateInput(FirstResultVarTextBox, False, False, "")
    End Sub
    Private Sub TextBox_LabelColumns_TextChanged(sender As Object, e As EventArgs) Handles LabelColumnsTextBox.TextChanged
        PanelLoader.ValidateInput(LabelColumnsTextBox, True, False, "")
    End Sub
    Private Sub TextBox_StackColumns_TextChanged(sender As Object, e As EventArgs) Handles StackColumnsTextBox.TextChanged
        PanelLoader.ValidateInput(StackColumnsTextBox, True, False, "")
    End Sub
#End Region

#Region "Double Click Opens Variable Selection"
    Private Sub TextBox_FirstResultVar_DoubleClick(sender As Object, e As EventArgs) Handles FirstResultVarTextBox.DoubleClick
        ' Double-clicking a text box opens the same selector as the button next to it.
        SelectResultVarButton.PerformClick()
    End Sub
    Private Sub TextBox_LabelColumns_DoubleClick(sender As Object, e As EventArgs) Handles LabelColumnsTextBox.DoubleClick
        SelectInLabelVarsButton.PerformClick()
    End Sub
    Private Sub TextBox_StackColumns_DoubleClick(sender As Object, e As EventArgs) Handles StackColumnsTextBox.DoubleClick
        SelectStackVarsButton.PerformClick()
    End Sub
#End Region
    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles HelpButton.Click
        ' The anchor string names the help topic for this dialog.
        Dim AnchorAddress As String = "Spread_Data_Stack_Raw"
        HelpLauncher.OpenHelpTopic(AnchorAddress, 0)
    End Sub
End Class

End Namespace
