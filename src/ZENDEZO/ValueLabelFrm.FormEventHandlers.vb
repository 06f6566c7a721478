' Event handlers for a value-label editing dialog built around the DataSpread grid. On load the
' form is scaled for high DPI and the sheet is configured. One context menu handles cut, copy,
' paste, undo and redo: it sends each command to the in-cell editor while a cell is being edited,
' and to the grid's undo manager otherwise. Radio buttons set _labelSource and fill the grid from
' _namedList, from a stored list picked in ItemList, or switch to file input. The OK handler turns
' that choice into label text on _varInfo and records the change on the active grid form's undo
' stack.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.UndoRedo
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class ValueLabelFrm
  Inherits System.Windows.Forms.Form


  ''' <summary>
  ''' On high-DPI displays the form is scaled and each listed button is raised by one pixel. The
  ''' skin is copied from the active form's preview spread before ConfigureSpreadSheet runs.
  ''' </summary>
  Private Sub OnFormLoad(ByVal d As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    If GlobalSettings.CurrentUserInfo.IsHighDpi Then
      ImageFactory.ScaleForm(Me, False)
      OrangeButton.Image = ImageFactory.ScaleImage(OrangeButton.Image, 1.0, True)
      CloseButton.Top -= 1
      SecondListButton.Top -= 1
      SaveButton.Top -= 1
      CancelButton().Top -= 1
      ResetButton.Top -= 1
      HelpButton.Top -= 1
    End If
    DataSpread.Skin = AppHost.Forms.GetActiveForm().PreviewSpread.Skin
    ConfigureSpreadSheet()
  End Sub

  ''' <summary>
  ''' Menu item names do not match their actions: FileMenuItem cuts, EditMenuItem copies,
  ''' ViewMenuItem pastes, ToolsMenuItem pastes a range, HelpMenuItem undoes and ExportMenuItem
  ''' redoes. In edit mode the command goes to the GeneralEditor hosted in the cell.
  ''' </summary>
  Private Sub OnEditMenuClick(ByVal d As Object, ByVal e As System.EventArgs) Handles HelpMenuItem.Click, ExportMenuItem.Click, FileMenuItem.Click, EditMenuItem.Click, ViewMenuItem.Click, ToolsMenuItem.Click
    If DataSpread.EditMode Then
      With CType(DataSpread.EditingControl, GeneralEditor)
        Select Case CType(d, ToolStripMenuItem).Name
          Case FileMenuItem.Name
            .Cut()
          Case EditMenuItem.Name
            .Copy()
          Case ViewMenuItem.Name
            .Paste()
          Case HelpMenuItem.Name
            ' After an undo inside the editor, the undo item stays disabled until OnEditorNotify
            ' re-enables it on the next edit change.
            .Undo()
            HelpMenuItem.Enabled = False
        End Select
      End With
    Else
      ' Outside edit mode, cut and paste run as undo actions through the undo manager, so they can
      ' be undone later. Copy changes no cells, so it calls the sheet directly.
      Select Case CType(d, ToolStripMenuItem).Name
        Case FileMenuItem.Name
          Dim ActionCut As ClipboardCutUndoAction = New ClipboardCutUndoAction
          Dim b As Boolean = DataSpread.UndoManager.PerformUndoAction(ActionCut)
        Case EditMenuItem.Name
          DataSheet().ClipboardCopy()
        Case ViewMenuItem.Name
          Dim ActionPaste As FarPoint.Win.Spread.UndoRedo.ClipboardPasteUndoAction = New FarPoint.Win.Spread.UndoRedo.ClipboardPasteUndoAction
          Dim b As Boolean = DataSpread.UndoManager.PerformUndoAction(ActionPaste)
        Case ToolsMenuItem.Name
          Dim ActionPasteRange As PasteRangeUndoAction = New PasteRangeUndoAction
          Dim b As Boolean = DataSpread.UndoManager.PerformUndoAction(ActionPasteRange)
        Case HelpMenuItem.Name
          Dim b As Boolean = DataSpread.UndoManager.Undo()
        Case ExportMenuItem.Name
          Dim b As Boolean = DataSpread.UndoManager.Redo()
      End Select
    End If
  End Sub

  ''' <summary>
  ''' In edit mode the redo and paste-range items and the second separator are hidden and the undo
  ''' item gets the editor wording. Otherwise they are shown, and undo and redo are enabled from
  ''' CanUndo and CanRedo.
  ''' </summary>
  Private Sub OnContextMenuOpening(ByVal d As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OptionsMenu.Opening
    If DataSpread.EditMode Then
      ExportMenuItem.Visible = False
      HelpMenuItem.Text = StringTable.ReadString(414799)
      ToolsMenuItem.Visible = False
      SecondSeparator.Visible = False
    Else
      ToolsMenuItem.Visible = True
      ExportMenuItem.Visible = True
      SecondSeparator.Visible = True
      HelpMenuItem.Text = StringTable.ReadString(122925)
      If DataSpread.UndoManager.CanUndo Then
        HelpMenuItem.Enabled = True
      Else
        HelpMenuItem.Enabled = False
      End If
      If DataSpread.UndoManager.CanRedo Then
        ExportMenuItem.Enabled = True
      Else
        ExportMenuItem.Enabled = False
      End If
    End If
  End Sub

  ''' <summary>
  ''' The result is OK whichever branch runs. List mode 1 only saves the grid into _namedList, and
  ''' any other mode just closes.
  ''' </summary>
  Private Sub OnOkClick(ByVal d As Object, ByVal e As System.EventArgs) Handles SecondButton.Click
    DialogResult = DialogResult.OK
    Dim InfoString As String
    Dim FOut, LabList As String
    If _listMode = 0 Then
      Select Case _labelSource
        Case AppEnums.ValueLabelSource.Ascending
          GetValueLabelTable(_namedList)
          InfoString = LabelFormatter.BuildLabelText(_namedList)
        Case AppEnums.ValueLabelSource.Descending
          ' Index 0 counts as no stored list, so the label text names a list only when at least
          ' one exists and the selected index is 1 or more.
          If AppHost.Forms.GetActiveForm()._exportOptions.cNumberValueLabels >= 1 And ItemList.SelectedIndex >= 1 Then
            InfoString = StringTable.ReadString(387714) & AppHost.Forms.GetActiveForm()._exportOptions.cValueLabelLists(ItemList.SelectedIndex).Name & StringTable.ReadString(37224)
          Else
            InfoString = ""
          End If
        Case AppEnums.ValueLabelSource.Unsorted
          If Not Trim(_filePath) = "" Then
            ' When SecondOptionButton is checked, only the part that SplitPath writes into LabList
            ' is used instead of the whole path.
            If SecondOptionButton.Checked Then
              PathHelper.SplitPath(_filePath, FOut, LabList)
              InfoString = StringTable.ReadString(438580) & LabList & StringTable.ReadString(37224)
            Else
              InfoString = StringTable.ReadString(438580) & _filePath & StringTable.ReadString(37224)
            End If
          Else
            InfoString = ""
          End If
      End Select
      ' _varInfo changes and a RangeUndoAction is recorded only when the text differs. For
      ' example, an empty path gives "", and if the label is already "" nothing is added to the
      ' preview spread's undo history.
      If Not InfoString = _varInfo.ValueLabel Then
        _varInfo.ValueLabel = InfoString
        Dim AUV As New RangeUndoAction(AppEnums.SettingKey.Four, _valueLabelCount, _varInfo)
        Dim b As Boolean = AppHost.Forms.GetActiveForm().PreviewSpread.UndoManager.PerformUndoAction(AUV)
      End If
    ElseIf _listMode = 1 Then
      GetValueLabelTable(_namedList)
    End If
    Close()
  End Sub

  Private Sub OnCancelClick(ByVal d As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
    DialogResult = DialogResult.Cancel
    Close()
  End Sub

  ''' <summary>
  ''' CheckedChanged fires both for the button gaining its check and for the one losing it. When
  ''' SecondRadioButton is unchecked, the grid is saved into _namedList, and checking it again
  ''' reloads those rows through SetValueLabelTable.
  ''' </summary>
  Private Sub OnInputSourceChanged(ByVal d As Object, ByVal e As System.EventArgs) Handles SecondRadioButton.CheckedChanged, FirstRadioButton.CheckedChanged, ThirdRadioButton.CheckedChanged
    If CType(d, RadioButton).Checked Then
      Select Case CType(d, RadioButton).Name
        Case SecondRadioButton.Name
          SetScreenInputState(0)
          _labelSource = AppEnums.ValueLabelSource.Ascending
          SetValueLabelTable(_namedList)
        Case FirstRadioButton.Name
          SetScreenInputState(1)
          _labelSource = AppEnums.ValueLabelSource.Descending
          If AppHost.Forms.GetActiveForm()._exportOptions.cNumberValueLabels >= 1 And ItemList.SelectedIndex >= 1 Then
            SetValueLabelTable(AppHost.Forms.GetActiveForm()._exportOptions.cValueLabelLists(ItemList.SelectedIndex))
            TitleLabel.Text = StringTable.ReadString(434299) & ListSamples.Quote(CStr(ItemList.SelectedItem), False) & StringTable.ReadString(244243)
          Else
            TitleLabel.Text = StringTable.ReadString(483266)
            Dim view As SheetView = DataSheet()
            ProcDataHelpers.ClearSheetRange(view, 0, 0, DataSheet().RowCount, DataSheet().ColumnCount, True)
            FormatCodingSheet(view)
          End If
          MasterEnableDisable()
        Case ThirdRadioButton.Name
          SetScreenInputState(2)
          _labelSource = AppEnums.ValueLabelSource.Unsorted
      End Select
    Else
      If CType(d, RadioButton).Name = SecondRadioButton.Name Then
        GetValueLabelTable(_namedList)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Any change in the cell editor re-enables the undo item that OnEditStarted disabled.
  ''' </summary>
  Private Sub OnEditorNotify(ByVal sender As Object, ByVal e As EditorNotifyEventArgs) Handles DataSpread.EditChange
    HelpMenuItem.Enabled = True
  End Sub

  ''' <summary>
  ''' The cell editor gets the same context menu, so OnEditMenuClick serves it too. Arrow-key
  ''' handling follows the active cell's value and is reset with 0 in OnSpreadLeave.
  ''' </summary>
  Private Sub OnEditStarted(ByVal d As Object, ByVal e As System.EventArgs) Handles DataSpread.EditModeOn
    DataSpread.EditingControl.ContextMenuStrip = OptionsMenu
    HelpMenuItem.Enabled = False
    FormatParser.SetArrowKeyHandling(CType(d, FarPoint.Win.Spread.FpSpread), CType(d, FarPoint.Win.Spread.FpSpread).ActiveSheet.ActiveCell.Value)
  End Sub

  Private Sub OnSpreadLeave(ByVal d As Object, ByVal e As System.EventArgs) Handles DataSpread.EditModeOff
    FormatParser.SetArrowKeyHandling(CType(d, FarPoint.Win.Spread.FpSpread), 0)
  End Sub

  ''' <summary>
  ''' Tab and Shift+Tab are intercepted only while the grid has focus. Tab moves to ApplyButton,
  ''' Shift+Tab moves to whichever source radio button is checked, and returning True stops the grid
  ''' from using the key. Everything else falls through to the base handling.
  ''' </summary>
  Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
    Select Case keyData
      Case System.Windows.Forms.Keys.Tab
        If DataSpread.Focused Then
          Dim j As Boolean = ApplyButton.Focus()
          Return True
        End If
      Case Keys.Shift Or Keys.Tab
        If DataSpread.Focused Then
          If FirstRadioButton.Checked Then
            Dim j As Boolean = FirstRadioButton.Focus()
          ElseIf SecondRadioButton.Checked Then
            Dim j As Boolean = SecondRadioButton.Focus()
          ElseIf ThirdRadioButton.Checked Then
            Dim j As Boolean = ThirdRadioButton.Focus()
          End If
          Return True
        End If
    End Select
    Return MyBase.ProcessCmdKey(msg, keyData)
  End Function

  ''' <summary>
  ''' The focus renderer tracks focus: enhanced while the grid is focused and solid after it loses
  ''' focus, both taken from the active grid form.
  ''' </summary>
  Private Sub OnEnableFocusRenderer(ByVal d As Object, ByVal e As System.EventArgs) Handles DataSpread.GotFocus
    DataSpread.FocusRenderer = AppHost.Forms.GetActiveForm().EnhancedFocusRenderer
  End Sub

  Private Sub OnDisableFocusRenderer(ByVal d As Object, ByVal e As System.EventArgs) Handles DataSpread.LostFocus
    DataSpread.FocusRenderer = AppHost.Forms.GetActiveForm().SolidFocusRenderer
  End Sub

  ''' <summary>
  ''' If column 0 or 1 has any filled row, the user must confirm before the grid is overwritten.
  ''' </summary>
  Private Sub OnSelectValueLabelClick(ByVal d As Object, ByVal e As System.EventArgs) Handles ApplyButton.Click
    Dim Cont As Boolean = True
    Dim VV As Integer = _valueLabelCount
    If ProcDataHelpers.GetLastFilledRowInColumns(DataSheet(), 0, 1) > 0 Then
      If MessageBox.Show(StringTable.ReadString(452896), StringTable.ReadString(453166), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Yes Then Cont = False
    End If
    If Cont Then
      ' In list mode 1 the prompt starts from the column name at _valueLabelCount, and cancelling
      ' it exits without changes. "3" uses index 3 directly. "age" becomes "AGE" and picks the
      ' first J from 1 to FirstRowIndex whose RowNames(J) is "AGE". An empty or unmatched name
      ' keeps the previous index.
      If _listMode = 1 Then
        Dim CNS As String = GlobalSettings.ColumnNames(VV)
        If Not VarSelFrm.PromptForVariable(CNS, False, True, StringTable.ReadString(484219), "", Me) Then
          Exit Sub
        End If
        If IsNumeric(CNS) Then
          VV = CInt(CNS)
        Else
          CNS = UCase(CNS)
          If Not CNS = "" Then
            For J As Integer = 1 To GlobalSettings.FirstRowIndex
              If CNS = GlobalSettings.RowNames(J) Then
                VV = J
                Exit For
              End If
            Next
          End If
        End If
        _valueLabelCount = VV
      End If
      DisplayColumnValues(VV)
    End If
  End Sub

  ''' <summary>
  ''' Each line is split on the string-table characters. Only lines giving two or more parts are
  ''' used, with SA(1) and SA(2) written to columns 1 and 2 of row R. Any exception shows a message
  ''' naming the file, and the session is closed afterwards in both cases.
  ''' </summary>
  Private Sub OnImportLabelsClick(ByVal d As Object, ByVal e As System.EventArgs) Handles SixthButton.Click
    Dim Cont As Boolean = True
    If ProcDataHelpers.GetLastFilledRowInColumns(DataSheet(), 0, 1) > 0 Then
      If MessageBox.Show(StringTable.ReadString(484298), StringTable.ReadString(453166), MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Yes Then Cont = False
    End If
    If Cont Then
      Dim WBName As String = ""
      Dim XLF As New DataSession
      Try
        If ProcDataHelpers.ShowOpenDialog(WBName, 0, Values._FileList.Value_Label) = System.Windows.Forms.DialogResult.OK Then
          Dim B As Boolean = XLF.OpenFile(PathHelper.OpenMode.Input, WBName, False)
          Dim L As Integer
          Dim SA(0) As String
          Dim R As Integer
          While Not XLF.AtEndOfText()
            Dim S As String = XLF.ReadLine()
            L = SeriesModule.SplitByAnyChar(S, StringTable.ReadString(279731), SA)
            If L >= 2 Then
              ' The grid is cleared only at the first usable line, so a file with no usable lines
              ' leaves the grid unchanged.
              If R = 0 Then
                Dim view As SheetView = DataSheet()
                ProcDataHelpers.ClearSheetRange(view, 0, 0, DataSheet().NonEmptyRowCount, 2, True)
                FormatCodingSheet(view)
              End If
              R += 1
              ' The row count grows in steps of 500 whenever R passes it.
              If R > DataSheet().RowCount Then DataSheet().RowCount += 500
              ProcDataHelpers.WriteCellValue(DataSheet(), R, 1, SA(1))
              ProcDataHelpers.WriteCellValue(DataSheet(), R, 2, SA(2))
            End If
          End While
        End If
      Catch ex As Exception
        Dim I As MsgBoxResult = MsgBox(StringTable.ReadString(388019) & ListSamples.Quote(WBName, False) & StringTable.ReadString(201514), MsgBoxStyle.OkOnly, Nothing)
      End Try
      Dim B2 As Boolean = XLF.Close()
    End If
  End Sub

  ''' <summary>
  ''' A generated name is offered. If it is confirmed and not a duplicate, the grid is saved into
  ''' the list at index cNumberValueLabels, and that list's name is added to ItemList. A duplicate
  ''' shows an error and PerformClick reopens the dialog, repeating until a unique name is given or
  ''' the dialog is cancelled.
  ''' </summary>
  Private Sub OnAddLabelClick(ByVal d As Object, ByVal e As System.EventArgs) Handles FifthButton.Click
    Dim LabelName As String
    Dim ActiveGrid As GrdFrm = AppHost.Forms.GetActiveForm()
    LabelName = LabelFormatter.GenerateUniqueLabelName()
    If EditNameDescFrm.ShowNameDialog(LabelName, StringTable.ReadString(484538), StringTable.ReadString(484559), Me) = System.Windows.Forms.DialogResult.OK Then
      If Not LabelFormatter.HasDuplicateLabelName(0, LabelName) Then
        LabelFormatter.SetLastLabelName(LabelName)
        GetValueLabelTable(ActiveGrid._exportOptions.cValueLabelLists(ActiveGrid._exportOptions.cNumberValueLabels))
        Dim b As Integer = ItemList.Items.Add(ActiveGrid._exportOptions.cValueLabelLists(ActiveGrid._exportOptions.cNumberValueLabels).Name)
      Else
        Dim Msg As DialogResult = MessageBox.Show(StringTable.ReadString(484586), StringTable.ReadString(484744), MessageBoxButtons.OK, MessageBoxIcon.Error)
        FifthButton.PerformClick()
      End If
    End If
  End Sub

  ''' <summary>
  ''' The ItemList position is shifted by _indexOffset to get the list index passed to
  ''' EditValueLabelList.
  ''' </summary>
  Private Sub OnEditLabelClick(ByVal d As Object, ByVal e As System.EventArgs) Handles CloseButton.Click
    EditValueLabelList(ItemList.SelectedIndex + _indexOffset)
  End Sub

End Class
End Namespace
