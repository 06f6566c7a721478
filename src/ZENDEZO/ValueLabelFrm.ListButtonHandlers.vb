' Event handlers for a form that manages the value labels held in the active grid form's export
' options, through the ValueLabel array and its LabelCount. The list box mirrors that array, and
' each handler adds _indexOffset to the selected list index to reach the array entry it copies,
' removes, renames or displays. Every change to the array also sets WorksheetModified on the same
' export options. The file handlers keep _filePath and EntryBox in step and call LookupSelectedVar
' only when the path really changes. DisplayColumnValues fills the coding sheet with the sorted,
' distinct values of one grid column.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ValueLabelFrm
    Inherits Form


#Region " Click "

    ''' <summary>
    ''' Appends a copy of the selected label under a new, unique name. The array is first grown by
    ''' one with ReDim Preserve, and the copy goes into the new last slot, ValueLabel(LabelCount).
    ''' </summary>
    Private Sub AddItemBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        Dim NewValueLabel As String
        Dim ItemNum As Integer
        Dim NameNum As Integer
        Dim FrmGrd As GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
        NameNum = 1
        ' List rows and array slots differ by _indexOffset; for example, with an offset of 1, list
        ' row 0 maps to ValueLabel(1).
        ItemNum = ItemList.SelectedIndex + _indexOffset
        FrmGrd._exportOptions.LabelCount = FrmGrd._exportOptions.LabelCount + 1
        ReDim Preserve FrmGrd._exportOptions.ValueLabel(FrmGrd._exportOptions.LabelCount)
        ' The new slot holds the object returned by Clone, cast back to the list type, not the
        ' same reference as the source.
        FrmGrd._exportOptions.ValueLabel(FrmGrd._exportOptions.LabelCount) = CType(FrmGrd._exportOptions.ValueLabel(ItemNum).Clone, AppEnums.ValueLabelListType)
        ' Tries NameNum = 1, 2, 3 and so on until IsLabelNameUnique accepts the candidate. If the
        ' candidates for 1 and 2 are taken, the copy is named with 3. The loop has no upper limit
        ' and ends only when a name is accepted.
        Do While True
            NewValueLabel = StringTable.ReadString(485976) & NameNum & StringTable.ReadString(485987) & FrmGrd._exportOptions.ValueLabel(ItemNum).Name & StringTable.ReadString(37224)
            If LabelFormatter.IsLabelNameUnique(NewValueLabel, 0) Then
                Exit Do
            End If
            NameNum = NameNum + 1
        Loop
        FrmGrd._exportOptions.ValueLabel(FrmGrd._exportOptions.LabelCount).Name = NewValueLabel
        Dim Index As Integer = ItemList.Items.Add(FrmGrd._exportOptions.ValueLabel(FrmGrd._exportOptions.LabelCount).Name)
        FrmGrd._exportOptions.WorksheetModified = True

    End Sub

    ''' <summary>
    ''' Deletes the selected label after a Yes/No warning. The warning text depends on how many
    ''' variables CollectMatchingNames reports for the label's name.
    ''' </summary>
    Private Sub RemoveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Dim Caption As String
        Dim Msg As String
        Dim Response As DialogResult
        Dim NVars As Integer = 0
        Dim ItemNum As Integer
        Dim VarNames() As String
        Dim NItemsToList As Integer
        Dim v As Integer
        Dim NewItemNum As Integer
        Dim n As Integer
        Dim FrmGrd As GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()

        ItemNum = ItemList.SelectedIndex + _indexOffset
        ' A fresh one-slot array is passed in for each call. Names are then read from index 1
        ' upward, up to NVars.
        ReDim VarNames(0)
        CollectMatchingNames(FrmGrd._exportOptions.ValueLabel(ItemNum).Name, NVars, VarNames)
        Caption = StringTable.ReadString(484779) & ListSamples.Quote(FrmGrd._exportOptions.ValueLabel(ItemNum).Name, False) & StringTable.ReadString(244240)
        Msg = StringTable.ReadString(484828)
        Msg = Msg & StringTable.ReadString(484915)
        Msg = Msg & StringTable.ReadString(485059)
        ' The message has three forms: one for no variables, one naming the single variable, and
        ' one giving the count and listing names.
        If NVars = 0 Then
            Msg = Msg & StringTable.ReadString(485146)
        ElseIf NVars = 1 Then
            Msg = Msg & StringTable.ReadString(485257)
            Msg = Msg & StringTable.ReadString(485360) & VarNames(1) & StringTable.ReadString(199413)
            Msg = Msg & StringTable.ReadString(485369)
            Msg = Msg & StringTable.ReadString(485484)
        Else
            Msg = Msg & StringTable.ReadString(485529) & NVars & StringTable.ReadString(485572)
            ' At most five names are listed. With NVars = 8, five names are shown and an extra
            ' line is added because 8 > 5.
            NItemsToList = SpecialFunctions.MinimumOf(5, NVars)
            For v = 1 To NItemsToList
                Msg = Msg & StringTable.ReadString(485360) & VarNames(v) & StringTable.ReadString(199251)
            Next
            If NVars > NItemsToList Then
                Msg = Msg & StringTable.ReadString(485633)
            End If
            Msg = Msg & StringTable.ReadString(199251)
            Msg = Msg & StringTable.ReadString(485652)
            Msg = Msg & StringTable.ReadString(485771)
        End If
        Msg = Msg & StringTable.ReadString(485846)
        Response = MessageBox.Show(Msg, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If Response = System.Windows.Forms.DialogResult.Yes Then
            ' Closes the gap by moving each later entry down one slot, then shrinks the array.
            ' With LabelCount = 4 and ItemNum = 2, entries 3 and 4 move to 2 and 3, and the count
            ' becomes 3.
            For n = ItemNum To FrmGrd._exportOptions.LabelCount - 1
                FrmGrd._exportOptions.ValueLabel(n) = CType(FrmGrd._exportOptions.ValueLabel(n + 1).Clone, AppEnums.ValueLabelListType)
            Next
            FrmGrd._exportOptions.LabelCount = FrmGrd._exportOptions.LabelCount - 1
            ReDim Preserve FrmGrd._exportOptions.ValueLabel(FrmGrd._exportOptions.LabelCount)

            ' If the removed entry was the last one, the selection moves to the new last entry.
            ' Otherwise the same index stays selected, and it now holds the entry that followed.
            If ItemNum = FrmGrd._exportOptions.LabelCount + 1 Then
                NewItemNum = FrmGrd._exportOptions.LabelCount
            Else
                NewItemNum = ItemNum
            End If
            ' The array is already shrunk at this point. Setting SelectedIndex raises
            ' SelectedIndexChanged, which reads ValueLabel at the new index.
            ItemList.Items.RemoveAt(ItemNum - _indexOffset)
            ItemList.SelectedIndex = NewItemNum - _indexOffset
            MasterEnableDisable()
            FrmGrd._exportOptions.WorksheetModified = True
        End If


    End Sub

    ''' <summary>
    ''' Renames the selected label. If any variables use the current name, a warning lists them
    ''' first; with none, the code goes straight to the name dialog as if Yes had been chosen.
    ''' </summary>
    Private Sub RenameBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecondListButton.Click
        Dim ItemNum As Integer = ItemList.SelectedIndex + _indexOffset
        Dim Response As DialogResult
        Dim NVars As Integer = 0
        Dim NewValueLabel As String
        Dim OK As Boolean
        Dim VarNames() As String
        Dim Msg As String
        Dim Caption As String
        Dim NItemsToList As Integer
        Dim v As Integer
        With AppHost.ActiveDataFactory.GetActiveForm()._exportOptions.ValueLabel(ItemNum)
            NewValueLabel = .Name
            OK = True
            ReDim VarNames(0)
            CollectMatchingNames(.Name, NVars, VarNames)
            ' OK is still True here, so whether the warning appears depends only on NVars.
            If NVars > 0 And OK Then
                Caption = StringTable.ReadString(485998) & ListSamples.Quote(NewValueLabel, False) & StringTable.ReadString(244240)
                Msg = StringTable.ReadString(486047)
                Msg = Msg & StringTable.ReadString(486177)
                If NVars = 1 Then
                    Msg = Msg & StringTable.ReadString(485257)
                    Msg = Msg & StringTable.ReadString(485360) & VarNames(1) & StringTable.ReadString(199413)
                    Msg = Msg & StringTable.ReadString(485369)
                    Msg = Msg & StringTable.ReadString(485484)
                Else
                    Msg = Msg & StringTable.ReadString(485529) & NVars & StringTable.ReadString(485572)
                    NItemsToList = SpecialFunctions.MinimumOf(5, NVars)
                    For v = 1 To NItemsToList
                        Msg = Msg & StringTable.ReadString(485360) & VarNames(v) & StringTable.ReadString(199251)
                    Next v
                    If NVars > NItemsToList Then
                        Msg = Msg & StringTable.ReadString(485633)
                    End If
                    Msg = Msg & StringTable.ReadString(199251)
                    Msg = Msg & StringTable.ReadString(486260)
                    Msg = Msg & StringTable.ReadString(486428)
                    Msg = Msg & StringTable.ReadString(486558)
                End If
                Msg = Msg & StringTable.ReadString(486603)
                Response = MessageBox.Show(Msg, Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            Else
                Response = System.Windows.Forms.DialogResult.Yes
            End If
            If Response = System.Windows.Forms.DialogResult.Yes Then
                ' Shows the name dialog again after each rejected name. The loop ends on any
                ' result other than OK, or once HasDuplicateLabelName, given this entry's index,
                ' accepts the name.
                Do While True
                    If EditNameDescFrm.ShowNameDialog(NewValueLabel, StringTable.ReadString(484538), StringTable.ReadString(486733), Me) <> System.Windows.Forms.DialogResult.OK Then
                        Exit Do
                    End If
                    If Not LabelFormatter.HasDuplicateLabelName(ItemNum, NewValueLabel) Then
                        .Name = NewValueLabel
                        ' Updates the list row that corresponds to this array slot, so the list
                        ' keeps matching the array.
                        ItemList.Items(ItemNum - _indexOffset) = .Name
                        AppHost.ActiveDataFactory.GetActiveForm()._exportOptions.WorksheetModified = True
                        Exit Do
                    End If
                    Dim Response2 As DialogResult
                    Response2 = MessageBox.Show(StringTable.ReadString(484586), StringTable.ReadString(484744), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    OK = False
                Loop
            End If
        End With
    End Sub

    ''' <summary>
    ''' Creates a label from a generated name. The list entry is read from ValueLabel(LabelCount),
    ''' which is where the entry written by SetLastLabelName is expected to be.
    ''' </summary>
    Private Sub DuplicateItemBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ResetButton.Click

        Dim NewValueLabel As String
        Dim FrmGrd As GrdFrm = AppHost.ActiveDataFactory.GetActiveForm()
        NewValueLabel = LabelFormatter.GenerateUniqueLabelName()
        If EditNameDescFrm.ShowNameDialog(NewValueLabel, StringTable.ReadString(484538), StringTable.ReadString(484559), Me) = System.Windows.Forms.DialogResult.OK Then
            If Not LabelFormatter.HasDuplicateLabelName(0, NewValueLabel) Then
                LabelFormatter.SetLastLabelName(NewValueLabel)
                Dim Index As Integer = ItemList.Items.Add(FrmGrd._exportOptions.ValueLabel(FrmGrd._exportOptions.LabelCount).Name)
                ItemList.SelectedItem = FrmGrd._exportOptions.ValueLabel(FrmGrd._exportOptions.LabelCount).Name
                MasterEnableDisable()
                FrmGrd._exportOptions.WorksheetModified = True
                ' After a successful add, the form is closed by clicking CloseButton.
                CloseButton.PerformClick()
            Else
                Dim Response2 As DialogResult
                Response2 = MessageBox.Show(StringTable.ReadString(484586), StringTable.ReadString(484744), MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' This handler is wired to ResetButton.Click, so PerformClick runs it again and
                ' re-prompts with a fresh generated name.
                ResetButton.PerformClick()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reloads the list through LoadValueLabels, assigns the control back to the field, and
    ''' refreshes button states.
    ''' </summary>
    Private Sub EditBtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpButton.Click
        Dim ItemList As ListBox = Me.ItemList
        LoadValueLabels(ItemList)
        Me.ItemList = CType(ItemList, RenlevoControls.ListBoxNC)
        MasterEnableDisable()
    End Sub

    Private Sub CloseBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemList.DoubleClick
        ' A double-click on the list acts the same as clicking SecondButton.
        SecondButton.PerformClick()
    End Sub

    Private Sub ValueLabelLst_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemList.SelectedIndexChanged
        ' The test passes only when the array index is 1 or more. With an offset of 0, list rows
        ' from 1 upward qualify; with an offset of 1, row 0 also qualifies. No selection (-1) or a
        ' lower row clears and reformats the coding sheet instead.
        If ItemList.SelectedIndex >= 1 - _indexOffset Then
            SetValueLabelTable(AppHost.ActiveDataFactory.GetActiveForm()._exportOptions.ValueLabel(ItemList.SelectedIndex + _indexOffset))
            TitleLabel.Text = StringTable.ReadString(434299) & ListSamples.Quote(CStr(ItemList.SelectedItem), False) & StringTable.ReadString(244243)
        Else
            Dim CodingSheet As FarPoint.Win.Spread.SheetView = DataSheet()
            ProcDataHelpers.ClearSheetRange(CodingSheet, 0, 0, DataSheet().RowCount, DataSheet().ColumnCount, True)
            FormatCodingSheet(CodingSheet)
            TitleLabel.Text = StringTable.ReadString(483266)
        End If
        MasterEnableDisable()

    End Sub

    ''' <summary>
    ''' Opens the file dialog starting at the current path. Only a path that differs ignoring case
    ''' updates _filePath and EntryBox and triggers a new lookup. Any exception shows a message that
    ''' quotes the path tried.
    ''' </summary>
    Private Sub OK_btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ThirdButton.Click

        Dim WorkString As String = ""
        Try
            WorkString = _filePath
            Dim res As DialogResult = ProcDataHelpers.ShowOpenDialog(WorkString, 0, Values._FileList.Value_Label)

            If UCase(WorkString) <> UCase(_filePath) Then
                _filePath = WorkString
                EntryBox.Text = WorkString
                LookupSelectedVar(WorkString)

            End If

        Catch ex As Exception
            MsgBox(StringTable.ReadString(388019) & ListSamples.Quote(WorkString, False) & StringTable.ReadString(201514))
        End Try
    End Sub

    ''' <summary>
    ''' If _filePath exists and its last four characters, in upper case, match the string-table
    ''' entry, the file is opened directly.
    ''' </summary>
    Private Sub ViewFileBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FourthButton.Click
        Dim ExePath As System.Text.StringBuilder
        Dim TempFile As System.IO.FileStream
        Dim TempFileName As String
        Try
            If System.IO.File.Exists(_filePath) And Strings.Right(UCase(_filePath), 4) = StringTable.ReadString(486766) Then
                Process.Start(_filePath)
                Exit Sub
            End If
            ' An empty temporary file is created so FindExecutableA can resolve the program
            ' associated with that kind of file. The file is deleted once the lookup returns.
            TempFileName = LabelFormatter.GenerateTempFilePath()
            TempFile = System.IO.File.Create(TempFileName)
            TempFile.Close()
            ' Buffer capacity of 260 characters, which receives the executable path found by
            ' FindExecutableA.
            ExePath = New System.Text.StringBuilder(260)
            LabelFormatter.FindExecutableA(TempFileName, Nothing, ExePath)
            System.IO.File.Delete(TempFileName)
            If ExePath.Length > 0 Then
                Process.Start(ExePath.ToString())
            Else
                Process.Start(StringTable.ReadString(486775))
            End If
        Catch ex As Exception
            MsgBox(StringTable.ReadString(486798))
        End Try
    End Sub

    ''' <summary>
    ''' Runs when EntryBox loses focus. The trimmed text is compared ignoring case, so leaving the
    ''' box without a real change does not repeat the lookup.
    ''' </summary>
    Private Sub NewFilebtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EntryBox.Leave
        Dim WorkString As String
        WorkString = Trim(EntryBox.Text)
        If UCase(WorkString) <> UCase(_filePath) Then
            _filePath = WorkString
            LookupSelectedVar(WorkString)

        End If


    End Sub

#End Region

#Region " Activate "

    ''' <summary>
    ''' Each time the form is activated while ThirdRadioButton is checked, the lookup for the
    ''' current path runs again.
    ''' </summary>
    Private Sub ValueLabelFrm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        If ThirdRadioButton.Checked = True Then
            LookupSelectedVar(_filePath)
        End If
    End Sub

#End Region

#Region " Process "

    ''' <summary>
    ''' Lists each distinct value of the given grid column in the first column of the coding sheet,
    ''' in sorted order. Rows 1 to NRows are read, where NRows comes from FindLastFilledRow bounded
    ''' by the grid's non-empty row count.
    ''' </summary>
    Private Sub DisplayColumnValues(ByVal Column As Integer)

        Dim c As Integer
        Dim NRows As Integer
        Dim NValues As Integer
        Dim CellValues(0) As Object
        Dim NInGrid As Integer
        NInGrid = AppHost.ActiveDataFactory.GetActiveForm().Sheet.NonEmptyRowCount
        NRows = ProcDataHelpers.FindLastFilledRow(Column, NInGrid)

        ReDim CellValues(NRows)
        NValues = NRows
        For c = 1 To NRows
            CellValues(c) = ProcDataHelpers.GetCellValue(AppHost.ActiveDataFactory.GetActiveForm().Sheet, c, Column)
            ' String values are trimmed so that values differing only in outer spaces count as
            ' equal.
            If VarType(CellValues(c)) = VariantType.String Then CellValues(c) = Trim(CStr(CellValues(c)))
        Next
        ArraySorter.SortObjectsInPlace(Values.DataKind.Primary, NValues, CellValues)
        Dim CodingSheet As FarPoint.Win.Spread.SheetView = DataSheet()
        ProcDataHelpers.ClearSheetRange(CodingSheet, 0, 0, DataSheet().NonEmptyRowCount, 1, True)
        FormatCodingSheet(CodingSheet)
        Dim i As Integer
        Dim j As Integer = 0
        ' After sorting, equal values sit next to each other, so a value is written only when its
        ' string form differs from the one before it. Slot 0 is never filled and converts to "".
        ' For example, sorted A, A, B writes A to row 1 and B to row 2.
        For i = 1 To NValues
            If CStr(CellValues(i)) <> CStr(CellValues(i - 1)) Then
                If CellValues(i) Is Nothing = False Then
                    j = j + 1
                    ' The sheet grows by 500 rows whenever the next row to write lies past its
                    ' current row count.
                    If j > DataSheet().RowCount Then DataSheet().RowCount += 500
                    ProcDataHelpers.WriteCellValue(DataSheet(), j, 1, CellValues(i))
                End If
            End If
        Next

    End Sub

#End Region
End Class
End Namespace
