' Dialog that builds contrast columns for one categorical spreadsheet column. It restores its
' fields from INI settings on the first load and writes them back when it closes. Apply runs
' CreateContrast, which finds the column's levels and builds a contrast coefficient matrix for the
' chosen type. It then checks the target output columns and writes the matrix into the grid
' through an undoable spread action. Every validation failure jumps to one error label that shows
' a message box.
Imports ZENDEZO
Imports FarPoint.Win.Spread.UndoRedo
Imports FarPoint.Win.Spread
Imports System.Drawing.Text
Imports RenlevoControls
Imports Reporting


Namespace ZENDEZO
Public NotInheritable Class SpreadCreateContrastFrm
    Dim FormLoadCalled As Boolean 'This prevent form_load from running twice. It's called once automatically when the menu launches the form and again when ShowDialog is called


    Private Sub SpreadCreateUnstackingFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only the scaling and the INI restore are skipped on a repeat load; the alignment next to
        ' GrdFrm below runs on every load.
        If Not FormLoadCalled Then
            If GlobalSettings.CurrentUserInfo.IsScaled Then
                ImageFactory.PosFactors(Me, True) 'Set Form's position
                ' "Variable selection" button
                Btn_DataColumns.Top = TextBox_DataColumn.Top - 1
                ' The picker buttons are made square and two pixels taller than the text box
                ' beside them, so they line up after scaling.
                Btn_DataColumns.Height = TextBox_DataColumn.Height + 2
                Btn_DataColumns.Width = Btn_DataColumns.Height

                Btn_FirstResultVar.Top = TextBox_FirstResultVar.Top - 1
                Btn_FirstResultVar.Size = Btn_DataColumns.Size
            End If
            Define_Tag_Values()
        End If

        ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.RightOf, My.Forms.GrdFrm, Me)
        FormLoadCalled = True
    End Sub

    Private Sub SpreadCreateUnstackingFrm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Both column fields are revalidated each time the form regains focus, since the grid may
        ' have changed while another window was active.
        Call PanelLoader.ValidateInput(TextBox_DataColumn, False, False, "")
        Call PanelLoader.ValidateInput(TextBox_FirstResultVar, False, False, "")
    End Sub


    Private Sub SpreadCreateUnstackingFrm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Each key written here is read back with the same string id in Define_Tag_Values, grouped
        ' under the form's Name, so the dialog reopens with the last inputs.
        ImageFactory.WriteINI(ImageFactory.GridArea.Ini, Me.Name, StringTable.ReadString(455684), DropDownBox_ContrastType.SelectedIndex, True)
        ImageFactory.WriteINI(ImageFactory.GridArea.Ini, Me.Name, StringTable.ReadString(455759), TextBox_RefValue.Text, True)
        ImageFactory.WriteINI(ImageFactory.GridArea.Ini, Me.Name, StringTable.ReadString(455776), TextBox_DataColumn.Text, True)
        ImageFactory.WriteINI(ImageFactory.GridArea.Ini, Me.Name, StringTable.ReadString(455793), TextBox_FirstResultVar.Text, True)
        ImageFactory.WriteINI(ImageFactory.GridArea.Ini, Me.Name, StringTable.ReadString(455806), CheckBox_RenameColumns.Checked, True)
        ImageFactory.WriteINI(ImageFactory.GridArea.Ini, Me.Name, StringTable.ReadString(38132), CheckBox_WriteNotes.Checked, True)

    End Sub


    Private Sub Define_Tag_Values()
        ' The fallback values passed here (index 0, empty text, boxes checked) are the same ones
        ' Btn_Reset restores.
        DropDownBox_ContrastType.SelectedIndex = ImageFactory.ReadINI(ImageFactory.GridArea.Ini, Me.Name, StringTable.ReadString(455684), 0, 500)
        TextBox_RefValue.Text = ImageFactory.ReadINI(ImageFactory.GridArea.Ini, Me.Name, StringTable.ReadString(455759), "", 500)
        TextBox_DataColumn.Text = ImageFactory.ReadINI(ImageFactory.GridArea.Ini, Me.Name, StringTable.ReadString(455776), "", 500)
        TextBox_FirstResultVar.Text = ImageFactory.ReadINI(ImageFactory.GridArea.Ini, Me.Name, StringTable.ReadString(455793), "", 500)
        CheckBox_RenameColumns.Checked = ImageFactory.ReadINI(ImageFactory.GridArea.Ini, Me.Name, StringTable.ReadString(455806), True, 500)
        CheckBox_WriteNotes.Checked = ImageFactory.ReadINI(ImageFactory.GridArea.Ini, Me.Name, StringTable.ReadString(38132), True, 500)
    End Sub
    Private Sub DropDownBox_ContrastType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DropDownBox_ContrastType.SelectedIndexChanged
        'Handle textbox for reference column
        Select Case DropDownBox_ContrastType.SelectedIndex
            Case Enums._ContrastCode.CompRefValue
                Label_RefValue.Visible = True
                TextBox_RefValue.Visible = True

            Case Else
                Label_RefValue.Visible = False
                TextBox_RefValue.Visible = False

        End Select

    End Sub


    Private Sub Btn_DataColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_DataColumns.Click
        Call VarSelFrm.PromptForVariable(TextBox_DataColumn.Text, False, False, StringTable.ReadString(455819), "", Me)

    End Sub


    Private Sub Btn_RefColumns_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_FirstResultVar.Click
        ' Same prompt as for the data column except that the third argument is True.
        Call VarSelFrm.PromptForVariable(TextBox_FirstResultVar.Text, False, True, StringTable.ReadString(455876), "", Me)
    End Sub


    Private Sub Btn_Apply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Apply.Click
        ' Apply and Close act only while GlobalSettings.UpdateVersionMajor is 0; CreateContrast
        ' sets it back to 0 after a successful insert.
        If GlobalSettings.UpdateVersionMajor = 0 Then
            CreateContrast()
            Call PanelLoader.ValidateInput(TextBox_DataColumn, False, False, "")
            Call PanelLoader.ValidateInput(TextBox_FirstResultVar, False, False, "")
        End If
    End Sub


    Private Sub Btn_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Close.Click
        If GlobalSettings.UpdateVersionMajor = 0 Then
            Me.Close()
        End If
    End Sub

    Private Sub TextBox_DataColumn_DoubleClick(sender As Object, e As EventArgs) Handles TextBox_DataColumn.DoubleClick
        ' Double-clicking a column field opens the same variable picker as its button.
        Btn_DataColumns.PerformClick()
    End Sub

    Private Sub TextBox_FirstResultVar_DoubleClick(sender As Object, e As EventArgs) Handles TextBox_FirstResultVar.DoubleClick
        Btn_FirstResultVar.PerformClick()
    End Sub

    Private Sub Btn_Reset_Click(sender As Object, e As EventArgs) Handles Btn_Reset.Click
        'Reset to default values
        DropDownBox_ContrastType.SelectedIndex = 0
        TextBox_RefValue.Clear()
        TextBox_DataColumn.Text = ""
        TextBox_FirstResultVar.Text = ""
        CheckBox_RenameColumns.Checked = True
        CheckBox_WriteNotes.Checked = True

    End Sub

    Private Sub Btn_Help_Click(sender As Object, e As EventArgs) Handles Btn_Help.Click
        HelpLauncher.OpenHelpTopic("si7401.htm", 0)
    End Sub

    ''' <summary>
    ''' Validates the inputs, derives the levels of the data column, and fills settings.Measures
    ''' with one row of coefficients per contrast. It then checks the output columns and hands
    ''' settings to an InsertBlockUndoAction. Answering No to either warning exits with no message.
    ''' Validation errors go to ShowError, and exceptions go to SeriesModule.ShowErrorMessage.
    ''' </summary>
    Private Sub CreateContrast()
        Dim settings As AppEnums.GroupSettings
        Dim breakParms As Reporting2.BreakParmType
        Dim lockedCount As Integer
        Dim model As LogLinearModels.MdlModelType
        Dim ErrMsg As String = ""
        Dim WarnMsg As String = ""
        Dim undoAction As InsertBlockUndoAction
        Dim factorList() As Factors.FactorType
        Dim filledRows As Integer
        Dim lockedCols() As Integer
        Dim numLevels, iSel, iIdx, iFac, iVar, iLevel, contrastRow As Integer
        Dim tempContrast(,) As Double
        Dim level1, level2, levelCol, iRowC, iColC, iCol, iLocked, iOut, iIn, iCheck As Integer

        Try
            settings.Contrast = CType(DropDownBox_ContrastType.SelectedIndex, Enums._ContrastCode)
            settings.Title = CStr(DropDownBox_ContrastType.SelectedItem)
            If Trim(TextBox_DataColumn.Text) = "" Then
                ErrMsg = StringTable.ReadString(456004)
                GoTo ShowError
            End If
            ' ParseIndexList fills settings.SelectedRows and settings.LastRow from the text, using
            ' GlobalSettings.FirstRowIndex as the limit.
            SpecParser.ParseIndexList(0, Trim(TextBox_DataColumn.Text), GlobalSettings.FirstRowIndex, settings.LastRow, settings.SelectedRows, False, "")
            ' LastRow is fixed at 1 here, so every loop below handles only the first parsed
            ' column.
            settings.LastRow = 1
            For iSel = 1 To settings.LastRow
                ' A parsed index of 0 is treated as a column name that could not be resolved.
                If settings.SelectedRows(iSel) = 0 Then
                    ErrMsg = Trim(TextBox_DataColumn.Text) & StringTable.ReadString(456152)
                    TextBox_DataColumn.SelectAll()
                    TextBox_DataColumn.Focus()
                    GoTo ShowError
                End If
            Next
            ReDim settings.Indexes(settings.LastRow)
            settings.Priority = 0
            For iIdx = 1 To settings.LastRow
                ' Priority is combined through MeasureWidth over the last filled row of each
                ' selected column; a result of 0 is reported as an error.
                settings.Indexes(iIdx) = ProcDataHelpers.FindLastFilledRow(settings.SelectedRows(iIdx), My.Forms.GrdFrm.Sheet.NonEmptyRowCount)
                settings.Priority = SpecialFunctions.MeasureWidth(settings.Priority, settings.Indexes(iIdx))
            Next
            If settings.Priority = 0 Then
                ErrMsg = StringTable.ReadString(456298)
                TextBox_DataColumn.SelectAll()
                TextBox_DataColumn.Focus()
                GoTo ShowError
            End If
            ReDim factorList(settings.LastRow)
            breakParms.MaxBreaks = settings.LastRow
            For iFac = 1 To settings.LastRow
                factorList(iFac).Varin = settings.SelectedRows(iFac)
            Next
            ' MLBreaks fills settings.Cells with the level labels per column and sets
            ' breakParms.NumBreaks; Offset keeps that count for the sizing below.
            CellClassifier.MLBreaks(breakParms, factorList, settings.Cells, True, True, settings.Priority, True)
            ReDim Preserve settings.Cells(settings.LastRow, breakParms.NumBreaks)
            settings.Offset = breakParms.NumBreaks

            Select Case settings.Contrast
                Case Enums._ContrastCode.Binary, Enums._ContrastCode.CompAve
                    ' For these two types the matrix has one more level than the found breaks and
                    ' one row per break, e.g. 4 breaks give 5 levels and 4 rows.
                    numLevels = settings.Offset + 1
                    settings.RowCount = settings.Offset
                Case Enums._ContrastCode.CompRefValue
                    numLevels = settings.Offset
                    settings.RowCount = numLevels - 1
                    settings.Subtitle = Trim(TextBox_RefValue.Text)
                    ' If the reference text starts and ends with the string of id 388185, one
                    ' character is trimmed from each end before matching.
                    If Strings.Left(settings.Subtitle, 1) = StringTable.ReadString(388185) And Strings.Right(settings.Subtitle, 1) = StringTable.ReadString(388185) Then
                        settings.Subtitle = Strings.Left(settings.Subtitle, settings.Subtitle.Length - 1)
                        settings.Subtitle = Strings.Right(settings.Subtitle, settings.Subtitle.Length - 1)
                    End If
                    If settings.Subtitle = "" Then
                        ErrMsg = StringTable.ReadString(456552)
                        TextBox_RefValue.SelectAll()
                        TextBox_RefValue.Focus()
                        GoTo ShowError
                    End If
                    For iVar = 1 To settings.LastRow
                        For iLevel = 1 To settings.Offset
                            ' Matching is case-insensitive. Exit For leaves only the inner loop,
                            ' so a match in a later column overwrites FirstRow.
                            If DuplicateChecker.ValuesEqual(Values.DataKind.Secondary, UCase(settings.Subtitle), UCase(settings.Cells(iVar, iLevel))) Then
                                settings.FirstRow = iLevel
                                Exit For
                            End If
                        Next
                    Next
                    ' A FirstRow of 0 means no level matched. The message names the column only
                    ' when one column is selected.
                    If settings.FirstRow = 0 Then
                        If settings.LastRow = 1 Then
                            ErrMsg = StringTable.ReadString(456693) & ListSamples.Quote(settings.Subtitle, False) & StringTable.ReadString(456734) & ListSamples.Quote(GlobalSettings.ColumnNames(settings.SelectedRows(1)), False) & StringTable.ReadString(456817)
                        Else
                            ErrMsg = StringTable.ReadString(456693) & ListSamples.Quote(settings.Subtitle, False) & StringTable.ReadString(456961)
                        End If
                        TextBox_RefValue.SelectAll()
                        TextBox_RefValue.Focus()
                        GoTo ShowError
                    End If
                Case Enums._ContrastCode.AllPairs
                    numLevels = settings.Offset
                    ' One row per unordered pair of levels. With 4 levels, 4*3/2 gives 6 rows;
                    ' n*(n-1) is always even, so CInt loses nothing.
                    settings.RowCount = CInt(numLevels * (numLevels - 1) / 2)
                Case Else
                    numLevels = settings.Offset
                    settings.RowCount = numLevels - 1
            End Select

            If settings.Contrast = Enums._ContrastCode.AllPairs Then
                ' Arrays are 1-based here, so row 0 and column 0 go unused. The width takes the
                ' larger of rows and levels.
                settings.Measures = New Double(settings.RowCount, Math.Max(settings.RowCount, numLevels)) {}
                tempContrast = New Double(numLevels, numLevels) {}
                contrastRow = 0
                ' For each level1, FillContrastMatrix is called once and rows level1 to
                ' numLevels-1 of tempContrast are copied with their sign flipped. With 3 levels
                ' this gives rows 1 and 2, then row 3, which matches RowCount.
                For level1 = 1 To numLevels - 1
                    ModelBuilder2.FillContrastMatrix(numLevels, level1, 0, tempContrast)
                    For level2 = level1 To numLevels - 1
                        contrastRow = contrastRow + 1
                        For levelCol = level1 To numLevels
                            settings.Measures(contrastRow, levelCol) = -tempContrast(level2, levelCol)
                        Next
                    Next
                Next
            Else
                ReDim model.Vars(1)
                ' The factor is cloned so the level count, reference index and contrast code set
                ' next do not change factorList(1).
                model.Vars(1) = CType(factorList(1).Clone(), Factors.FactorType)
                model.Vars(1).NumLevels = numLevels
                ' RefIndex is the matched level for the reference-value type and stays 0 for the
                ' other types.
                model.Vars(1).RefIndex = settings.FirstRow
                model.Vars(1).C_Type = CInt(settings.Contrast)
                ModelBuilder2.BuildContrastMatrices(0, 1, model)
                settings.Measures = CType(model.Vars(1).Contrast.Clone(), Double(,))
                If settings.Contrast = Enums._ContrastCode.CompAve Then
                    For iRowC = 1 To settings.RowCount
                        For iColC = 1 To settings.RowCount
                            ' For CompAve, each entry equal to -Offset in the square RowCount
                            ' block is raised by 1, e.g. -4 becomes -3 when Offset is 4.
                            If settings.Measures(iRowC, iColC) = -settings.Offset Then
                                settings.Measures(iRowC, iColC) += 1
                            End If
                        Next
                    Next
                End If
            End If

            ' Margin is the number of output columns, one per contrast row for each input column;
            ' e.g. 6 AllPairs rows for 1 column need 6 columns.
            settings.Margin = settings.RowCount * settings.LastRow
            settings.Depth = settings.Priority
            ' More than 20 levels or more than 50 output columns asks for confirmation first. Any
            ' answer except Yes exits without changes.
            If settings.Offset > 20 Or settings.Margin > 50 Then
                WarnMsg = StringTable.ReadString(457215) & settings.Offset & StringTable.ReadString(457304) & settings.RowCount & StringTable.ReadString(457375)
                WarnMsg &= StringTable.ReadString(199413)
                WarnMsg = WarnMsg & StringTable.ReadString(457420) & settings.RowCount & StringTable.ReadString(457503)
                If MessageBox.Show(WarnMsg, StringTable.ReadString(457530), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            settings.IsVisible = CheckBox_RenameColumns.Checked
            settings.IsEnabled = CheckBox_WriteNotes.Checked
            If Trim(TextBox_FirstResultVar.Text) = "" Then
                ErrMsg = StringTable.ReadString(457569)
                GoTo ShowError
            End If
            settings.GroupLevel = SpecParser.ParseSingleIndex(0, Trim(TextBox_FirstResultVar.Text))
            ' Padding is the last output column, e.g. starting at column 10 with Margin 6 it is
            ' 15; the output range is GroupLevel to Padding inclusive.
            settings.Padding = settings.GroupLevel + settings.Margin - 1
            settings.ColumnCount = settings.GroupLevel
            If settings.GroupLevel <= 0 Then
                ErrMsg = ListSamples.Quote(Trim(TextBox_FirstResultVar.Text), False) & StringTable.ReadString(457672)
                TextBox_FirstResultVar.SelectAll()
                TextBox_FirstResultVar.Focus()
                GoTo ShowError
            End If

            ReDim lockedCols(settings.Margin)
            For iCol = settings.GroupLevel To settings.Padding
                ' Only columns up to GlobalSettings.FirstRowIndex are checked. Sheet.Columns is
                ' zero-based while these indexes start at 1, hence iCol - 1.
                If iCol <= GlobalSettings.FirstRowIndex Then
                    If My.Forms.GrdFrm.Sheet.Columns(iCol - 1).Locked Then
                        lockedCount = lockedCount + 1
                        ' lockedCols has Margin slots, enough for every column in the output
                        ' range.
                        lockedCols(lockedCount) = iCol
                    End If
                End If
            Next
            If lockedCount > 0 Then
                If lockedCount = 1 Then
                    ErrMsg = GlobalSettings.ColumnNames(lockedCols(1)) & StringTable.ReadString(457816)
                ElseIf lockedCount = 2 Then
                    ErrMsg = GlobalSettings.ColumnNames(lockedCols(1)) & StringTable.ReadString(457931) & GlobalSettings.ColumnNames(lockedCols(2)) & StringTable.ReadString(457942)
                Else
                    ' Three or more locked names are joined with the separator string, and the
                    ' last one follows the string also used between two names.
                    For iLocked = 1 To lockedCount - 1
                        ErrMsg = ErrMsg & GlobalSettings.ColumnNames(lockedCols(iLocked)) & StringTable.ReadString(193492)
                    Next
                    ErrMsg = ErrMsg & StringTable.ReadString(457931) & GlobalSettings.ColumnNames(lockedCols(lockedCount))
                    ErrMsg &= StringTable.ReadString(457942)
                End If
                ErrMsg = ErrMsg & StringTable.ReadString(458057) & settings.Margin & StringTable.ReadString(458191)
                TextBox_FirstResultVar.SelectAll()
                TextBox_FirstResultVar.Focus()
                GoTo ShowError
            End If

            For iOut = settings.GroupLevel To settings.Padding
                For iIn = 1 To settings.LastRow
                    ' The output range may not include the input column, or the new values would
                    ' overwrite the data being contrasted.
                    If iOut = settings.SelectedRows(iIn) Then
                        ErrMsg = StringTable.ReadString(458266)
                        TextBox_FirstResultVar.SelectAll()
                        TextBox_FirstResultVar.Focus()
                        GoTo ShowError
                    End If
                Next
            Next

            For iCheck = settings.GroupLevel To settings.Padding
                If iCheck <= GlobalSettings.FirstRowIndex Then
                    filledRows = ProcDataHelpers.FindLastFilledRow(iCheck, My.Forms.GrdFrm.Sheet.NonEmptyRowCount)
                    ' Limit collects the last filled row of each existing output column; a nonzero
                    ' value means data would be overwritten, so the user is asked first.
                    settings.Limit = SpecialFunctions.MeasureWidth(settings.Limit, filledRows)
                End If
            Next
            If settings.Limit > 0 Then
                WarnMsg = StringTable.ReadString(458566)
                WarnMsg &= StringTable.ReadString(458908)
                If MessageBox.Show(WarnMsg, StringTable.ReadString(459029), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            undoAction = New InsertBlockUndoAction(settings)
            ' Running the insert through the UndoManager of PreviewSpread lets the user undo the
            ' whole block in one step.
            My.Forms.GrdFrm.PreviewSpread.UndoManager.PerformUndoAction(undoAction)
            GlobalSettings.UpdateVersionMajor = 0
        Catch ex As Exception
            SeriesModule.ShowErrorMessage()
        End Try
        ' This Exit Sub keeps a successful run or a caught exception from reaching the ShowError
        ' label.
        Exit Sub

ShowError:
        ' Every GoTo ShowError arrives here with ErrMsg set; the form stays open so the focused
        ' field can be corrected.
        MessageBox.Show(ErrMsg, StringTable.ReadString(459058), MessageBoxButtons.OK, MessageBoxIcon.Hand)
    End Sub

    Private Sub TextBox_DataColumn_TextChanged(sender As Object, e As EventArgs) Handles TextBox_DataColumn.TextChanged
        ' Revalidates on every edit, so the field's state follows the text as it is typed.
        PanelLoader.ValidateInput(TextBox_DataColumn, False, False, "")
    End Sub

    Private Sub TextBox_FirstResultVar_TextChanged(sender As Object, e As EventArgs) Handles TextBox_FirstResultVar.TextChanged
        PanelLoader.ValidateInput(TextBox_FirstResultVar, False, False, "")
    End Sub
End Class
End Namespace
