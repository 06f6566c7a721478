' Runs a two-column dialog where each row pairs a filter criterion with a transformation, and
' turns the rows into one transform stored on a sheet variable. ShowTransformDialog (plain if-then
' mode) or ShowEditDialog (recode mode, which sets Editable) reads the variable's current
' transform, strips the leading prefix read from the string table into Opened, and parses the rest
' into the one-based CriteriaArray and MainVarArray. Form_Load then builds the grid and fills it
' from those arrays. When the dialog closes with OK, GetCritFromGrid reads the grid back, rebuilds
' the text and pushes any change as an undo action on the main spread.
Imports System.ComponentModel
Imports FarPoint.Win.Spread
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Public NotInheritable Class TransformIfThenFrm

  ''' <summary>
  ''' Cell type used for the grid in plain if-then mode; SheetSourceInfo is used instead when
  ''' Editable is set.
  ''' </summary>
  Friend TransformOptionsInfo As New AppEnums.TransformOptions()
  Friend SheetSourceInfo As New AppEnums.FilterState(0)
  ''' <summary>
  ''' Set at the end of Form_Load; until then, size and text-change events skip work that needs the
  ''' finished layout.
  ''' </summary>
  Dim IsLoaded As Boolean
  ''' <summary>
  ''' True only for ShowEditDialog. It must be set before ShowDialog, because Load reads it to pick
  ''' titles, cell type, visible panels and column widths.
  ''' </summary>
  Dim Editable As Boolean
  ''' <summary>
  ''' True when the stored transform began with the string-table prefix; it seeds the active check
  ''' box and is compared with it on OK.
  ''' </summary>
  Dim Opened As Boolean
  Dim TransOld As String
  Dim NewCriteria As String
  Dim DepVarElement As Integer
  Dim MainVarName As String
  Dim VarSelNum As Integer
  Dim DepCriteria As String
  Dim OldDepCriteria As String
  ''' <summary>
  ''' Count of parsed rows. CriteriaArray and MainVarArray use indexes 1 to MaxComps, and index 0 is
  ''' left unused.
  ''' </summary>
  Dim MaxComps As Integer
  Dim CriteriaArray(0) As String
  Dim MainVarArray(0) As String
  Private mvi As AppEnums.VarInfoType
  ''' <summary>
  ''' Column last entered, so help text changes only when the column changes; it starts at 0 to
  ''' match the tag set in SetupControlHelp.
  ''' </summary>
  Dim CurCol As Integer

  Sub New()
    MyBase.New()
    InitializeComponent()

    MyBase.StartPosition = FormStartPosition.Manual

  End Sub

  Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    ' On scaled displays the rename and recode buttons are lined up with the text box: one pixel
    ' higher, two pixels taller, and the recode button made square.
    If GlobalSettings.CurrentUserInfo.IsScaled Then
      ImageFactory.PrepareForm(Me, True)
      RenameResultVarButton.Top = ResultVarTextBox.Top - 1
      RenameResultVarButton.Height = ResultVarTextBox.Height + 2
      RecodeVarButton.Height = RenameResultVarButton.Height
      RecodeVarButton.Width = RecodeVarButton.Height
    End If

    SetupControls()
    SetupControlHelp()
    MainSplitContainer.SplitterDistance = ImageFactory.CWX(645)
    MainSplitContainer.IsSplitterFixed = False

    IsLoaded = True

  End Sub

  ''' <summary>
  ''' Column widths are set again here, because the viewport may not have a width until the form is
  ''' shown.
  ''' </summary>
  Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    SpreadControl.Focus()
    ViewportResize()
  End Sub

  ''' <summary>
  ''' All fields that Load reads (DepVarElement, mvi, TransOld, Opened, MaxComps and the arrays) are
  ''' set before ShowDialog, since Load builds the grid from them.
  ''' </summary>
  Friend Sub ShowTransformDialog(ByVal OwnerForm As Form, ByVal Trans As String, ByVal DepVar As Integer)

    Dim DResult As DialogResult

    ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, OwnerForm, Me)

    DepVarElement = DepVar

    ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, DepVarElement, mvi)

    MainVarName = mvi.Name

    ' An empty Trans means the transform already stored on the variable is edited.
    If Trans = "" Then
      TransOld = mvi.Transform
    Else
      TransOld = Trans
    End If

    ' A leading prefix marks the transform as active; it is removed before parsing and restored in
    ' GetCritFromGrid when the box is checked.
    If Microsoft.VisualBasic.Left(TransOld, 1) = StringTable.ReadString(201028) Then
      Opened = True
      TransOld = TransOld.Remove(0, 1)
    Else
      Opened = False
    End If

    MaxComps = EquationParser.ParseArguments(TransOld, CriteriaArray, MainVarArray)
    DResult = ShowDialog()
    ChartHelpers.PollForCancel()

    If DResult = System.Windows.Forms.DialogResult.OK Then
      Call GetCritFromGrid()
    End If

    ' The form disposes itself after the modal run, so each call needs a new instance.
    Me.Dispose()

  End Sub

  Friend Sub ShowEditDialog(ByVal OwnerForm As Form, ByVal Trans As String, ByVal DepVar As Integer)

    Dim DResult As DialogResult
    Dim DResult2 As DialogResult
    Dim Result As MsgBoxResult

    Editable = True

    ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, OwnerForm, Me)

    DepVarElement = DepVar

    ProcDataHelpers.ReadVarInfoFromActiveSheet(AppEnums.SettingKey.Minus1, DepVarElement, mvi)

    MainVarName = mvi.Name

    If Trans = "" Then
      TransOld = mvi.Transform
    Else
      TransOld = Trans
    End If

    If Microsoft.VisualBasic.Left(TransOld, 1) = StringTable.ReadString(201028) Then
      Opened = True
      TransOld = TransOld.Remove(0, 1)
    Else
      Opened = False
    End If

    ' ParseObjective also returns the variable the transform depends on in DepCriteria, alongside
    ' the criteria and value rows.
    MaxComps = EquationParser.ParseObjective(TransOld, DepCriteria, CriteriaArray, MainVarArray)

    ' A parsed dependency that differs from the result variable skips the picker. One equal to the
    ' result variable disables OK and falls through to the picker, as does an empty one.
    If DepCriteria <> "" Then
      VarSelNum = ProcDataHelpers.FindVariableIndex(DepCriteria)
      If UCase(DepCriteria) <> UCase(MainVarName) Then GoTo VarFound
      OkButton.Enabled = False
    End If

' The picker repeats until a variable other than the result variable is chosen; cancelling it
' leaves without showing the dialog.
SearchF:
    VarSelNum = 0
    DResult2 = VarSelFrm.SelectVariableNumber(VarSelNum, AppEnums.SettingKey.Twenty, False, "Select Main Analysis Categorical Variable", OwnerForm)
    If DResult2 <> System.Windows.Forms.DialogResult.OK Then
      Exit Sub
    End If
    DepCriteria = GlobalSettings.ColumnNames(VarSelNum)
    If UCase(DepCriteria) = UCase(MainVarName) Then
      OkButton.Enabled = False
      Result = MsgBox("Recode variable computes new values for the depending variable, not itself." & vbCrLf & "Please select another variable.", MsgBoxStyle.OkOnly, "RENLEVO Warning")
      GoTo SearchF
    End If

VarFound:
    ' Kept so Reset can put this variable back in the recode text box.
    OldDepCriteria = DepCriteria
    DResult = ShowDialog()
    ChartHelpers.PollForCancel()

    If DResult = System.Windows.Forms.DialogResult.OK Then
      Call GetCritFromGrid()
    End If

    Me.Dispose()

  End Sub

  Private Sub ContextMenu_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles UndoMenuItem.Click, RedoMenuItem.Click, PasteMenuItem.Click, CutMenuItem.Click, CopyMenuItem.Click, DeleteMenuItem.Click
    ' While a cell is being edited, the commands act on the in-cell editor. Delete and Redo are
    ' hidden in that state by ContextMenu_Opening, so they have no case here.
    If SpreadControl.EditMode Then
      Dim spreadEditor As FarPoint.Win.Spread.CellType.GeneralEditor = CType(SpreadControl.EditingControl, FarPoint.Win.Spread.CellType.GeneralEditor)
      With spreadEditor
        Select Case CType(sender, ToolStripMenuItem).Name
          Case CutMenuItem.Name
            .Cut()
          Case CopyMenuItem.Name
            .Copy()
          Case PasteMenuItem.Name
            .Paste()
          Case UndoMenuItem.Name
            .Undo()
            ' The editor offers a single undo step; EditChange enables the item again after the
            ' next keystroke.
            UndoMenuItem.Enabled = False
        End Select
      End With
    Else
      ' Outside edit mode, cut, paste and delete go through the grid's UndoManager so they can be
      ' undone. Copy changes nothing and calls the sheet directly.
      Select Case CType(sender, ToolStripMenuItem).Name
        Case CutMenuItem.Name
          Dim ua As New FarPoint.Win.Spread.UndoRedo.ClipboardCutUndoAction()
          SpreadControl.UndoManager.PerformUndoAction(ua)
        Case CopyMenuItem.Name
          SpreadSheet.ClipboardCopy()
        Case PasteMenuItem.Name
          Dim ua As New FarPoint.Win.Spread.UndoRedo.ClipboardPasteUndoAction()
          SpreadControl.UndoManager.PerformUndoAction(ua)
        Case DeleteMenuItem.Name
          Dim ua As New PasteRangeUndoAction
          SpreadControl.UndoManager.PerformUndoAction(ua)
        Case UndoMenuItem.Name
          SpreadControl.UndoManager.Undo()
        Case RedoMenuItem.Name
          SpreadControl.UndoManager.Redo()
      End Select
    End If
  End Sub

  Private Sub ContextMenu_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles EditContextMenu.Opening
    If SpreadControl.EditMode Then
      RedoMenuItem.Visible = False
      UndoMenuItem.Text = "Undo"
      DeleteMenuItem.Visible = False
      SecondMenuSeparator.Visible = False
    Else
      DeleteMenuItem.Visible = True
      RedoMenuItem.Visible = True
      SecondMenuSeparator.Visible = True
      UndoMenuItem.Text = "Undo"
      ' Undo and Redo are enabled only when the grid's undo stack has something to act on.
      If SpreadControl.UndoManager.CanUndo Then
        UndoMenuItem.Enabled = True
      Else
        UndoMenuItem.Enabled = False
      End If
      If SpreadControl.UndoManager.CanRedo Then
        RedoMenuItem.Enabled = True
      Else
        RedoMenuItem.Enabled = False
      End If
    End If
  End Sub

  Private Sub Btn_RenameVar_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles RenameResultVarButton.Click

    ' The rename dialog may change the name in GlobalSettings.ColumnNames; labels are rebuilt only
    ' when the name really changed.
    Dim NewName As New NameLabelFrm(DepVarElement, True)
    If NewName.ShowDialog = System.Windows.Forms.DialogResult.OK Then
      If GlobalSettings.ColumnNames(DepVarElement) <> MainVarName Then
        MainVarName = GlobalSettings.ColumnNames(DepVarElement)
        LoadInitialData()
      End If
    End If
    NewName.Dispose()

  End Sub

  Private Sub Btn_RecodeVar_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles RecodeVarButton.Click
    ' Starts the picker on the current recode variable. Setting RecodeVarTextBox.Text raises
    ' TextChanged, and Reeval copies the new name into DepCriteria before the check below.
    VarSelNum = ProcDataHelpers.FindVariableIndex(DepCriteria)
    Do
      If VarSelFrm.SelectVariableNumber(VarSelNum, AppEnums.SettingKey.Twenty, False, "Select Main Analysis Categorical Variable", Me) = System.Windows.Forms.DialogResult.OK Then
        RecodeVarTextBox.Text = GlobalSettings.ColumnNames(VarSelNum)
        ' Choosing the result variable itself shows the warning and reopens the picker; a
        ' different variable or a cancel ends the loop.
        If UCase(DepCriteria) = UCase(MainVarName) Then
          Dim Result2 As MsgBoxResult = MsgBox("Recode variable computes new values for the depending variable, not itself." & vbCrLf & "Please select another variable.", MsgBoxStyle.OkOnly, "RENLEVO Warning")
        Else
          Exit Do
        End If
      Else
        Exit Do
      End If
    Loop
  End Sub

  Private Sub Btn_Reset_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles ResetButton.Click
    With SpreadSheet
      ' Reset clears the whole grid and reloads the rows parsed when the dialog opened, so unsaved
      ' edits are lost.
      ProcDataHelpers.ClearSheetRange(SpreadSheet, 0, 0, .RowCount, .ColumnCount, True)
      LoadDefVal()
      .SetActiveCell(0, 0)
    End With
    RecodeVarTextBox.Text = OldDepCriteria
    SpreadControl.ShowActiveCell(VerticalPosition.Top, HorizontalPosition.Left)
    SpreadControl.Focus()
  End Sub

  Private Sub Btn_Clear_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles ClearButton.Click
    With SpreadSheet
      ProcDataHelpers.ClearSheetRange(SpreadSheet, 0, 0, .RowCount, .ColumnCount, True)
      .SetActiveCell(0, 0)
    End With
    SpreadControl.ShowActiveCell(VerticalPosition.Top, HorizontalPosition.Left)
    SpreadControl.Focus()
  End Sub

  Private Sub Btn_EditTransInfo_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles EditTransInfoButton.Click

    SpreadControl.Focus()

    ' The cell helpers are called with one-based row and column numbers, hence the +1 on the
    ' zero-based active indexes.
    Dim Row As Integer = SpreadSheet.ActiveRowIndex + 1
    Dim Col As Integer = SpreadSheet.ActiveColumnIndex + 1
    Dim UserVal As String = CStr(ProcDataHelpers.GetCellValue(SpreadSheet, Row, Col))
    Dim NewVal As String
    ' Column 1 holds the criterion and is edited as a filter statement; any other column is edited
    ' as transform text.
    If Col = 1 Then

      Dim frm As New FilterEditFrmNew
      NewVal = frm.PromptForStatement(Me, UserVal)

    Else

      Dim frm As New TransformEditFrm
      NewVal = frm.PromptForText(Me, UserVal, "", "", "")

    End If

    ' The cell is written only when the editor returned different text.
    If NewVal <> UserVal Then
      ProcDataHelpers.WriteCellValue(SpreadSheet, Row, Col, NewVal)
    End If

  End Sub

  Private Sub BtnInsertValues_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles InsertValuesButton.Click
    Dim OK As Boolean = True

    ' Existing criteria in the first column trigger a confirmation first; answering No leaves the
    ' grid untouched.
    If ProcDataHelpers.GetLastFilledRowInColumns(SpreadSheet, 0, 1) > 0 Then
      If MessageBox.Show("Adding further criteria will delete all but the last criteria." & vbCrLf & vbCrLf & "Continue adding criterialines?", "Please Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) <> System.Windows.Forms.DialogResult.Yes Then
        OK = False
      End If
    End If

    If OK Then
      ' The values come from the recode variable when one is named, else from the result variable
      ' itself.
      If Trim(RecodeVarTextBox.Text) <> "" Then
        VarSelNum = ProcDataHelpers.FindVariableIndex(RecodeVarTextBox.Text)
      Else
        VarSelNum = DepVarElement
      End If
      ' An index that is not above zero is treated as not found.
      If VarSelNum > 0 Then
        SetupGrid(VarSelNum)
      Else
        Dim Result As DialogResult = MessageBox.Show("The result variable is not valid. Please pick a new variable.", "Verify Variable Name", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        RecodeVarTextBox.Focus()
        RecodeVarTextBox.SelectAll()
      End If
    End If

  End Sub

  Private Sub Btn_OK_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles OkButton.Click
    DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Btn_Cancel_Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles CancelButton.Click
    DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub Btn_Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles HelpButton.Click
    If Editable Then
      HelpLauncher.OpenHelpTopic("Data-Transformation-Introduction.htm", 0)
    Else
      HelpLauncher.OpenHelpTopic("Data-Transformation-Introduction.htm", 0)
    End If
  End Sub

  Private Sub SpreadControl_EditChange(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles SpreadControl.EditChange
    UndoMenuItem.Enabled = True
  End Sub

  Private Sub SpreadControl_EditModeOn(ByVal sender As Object,
                     ByVal e As EventArgs) Handles SpreadControl.EditModeOn
    ' The edit control is created on entering edit mode, so the context menu is attached to it
    ' here each time.
    SpreadControl.EditingControl.ContextMenuStrip = EditContextMenu
    UndoMenuItem.Enabled = False
    EditTransInfoButton.Visible = False
    Dim mySheetView As FpSpread = CType(sender, FpSpread)
    ' Arrow-key handling is set from the cell's current value while editing and reset with 0 when
    ' editing ends.
    FormatParser.SetArrowKeyHandling(mySheetView, CType(sender, FpSpread).ActiveSheet.ActiveCell.Value)
  End Sub

  Private Sub SpreadControl_EditModeOff(ByVal sender As Object,
                       ByVal e As EventArgs) Handles SpreadControl.EditModeOff
    Dim mySheetView As FpSpread = CType(sender, FpSpread)
    FormatParser.SetArrowKeyHandling(mySheetView, 0)
  End Sub

  Private Sub SpreadControl_GotFocus(ByVal sender As Object, _
                                 ByVal e As EventArgs) Handles SpreadControl.GotFocus
    ' The grid takes the main form's enhanced focus renderer while it has focus.
    SpreadControl.FocusRenderer = AppHost.Forms.GetActiveForm.EnhancedFocusRenderer

  End Sub

  Private Sub SpreadControl_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles SpreadControl.LostFocus
    ' Keeps the enhanced renderer while the edit button has focus, since that button acts on the
    ' grid's active cell.
    If Not EditTransInfoButton.Focused Then
      SpreadControl.FocusRenderer = AppHost.Forms.GetActiveForm.SolidFocusRenderer
    End If
  End Sub

  Private Sub SpreadControl_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles SpreadControl.SizeChanged
    If IsLoaded Then
      ViewportResize()
    End If
  End Sub

  Private Sub SpreadControl_EnterCell(sender As Object,
    e As FarPoint.Win.Spread.EnterCellEventArgs) Handles SpreadControl.EnterCell
    If SpreadSheet.ActiveColumnIndex <> CurCol Then
      CurCol = SpreadSheet.ActiveColumnIndex
      If Editable Then
        If CurCol = 0 Then
          ' Hover help follows the column: criteria help for column 0, transform help for the
          ' others.
          SpreadControl.Tag = "The first column defines the criteria used to filter the data and should equal a logical expressions (such as age >10) similar to a SQL WHERE statement. At least one row must always be left for the Otherwise statement."
        Else
          SpreadControl.Tag = "The column defines the transformation applied to all the data values that meet the specified criteria to its left."
        End If
      Else
        If CurCol = 0 Then
          SpreadControl.Tag = "The first column defines the criteria used to filter the data and should equal a logical expressions (such as age >10) similar to a SQL WHERE statement. At least one row must always be left for the Otherwise statement."
        Else
          SpreadControl.Tag = "The column defines the transformation applied to all the data values that meet the specified criteria to its left."
        End If
      End If
      ' Raising the hover-enter handler refreshes the help shown for the new tag straight away.
      StyleMapper.OnPrimaryHoverEnter(SpreadControl, New EventArgs)
    End If
  End Sub

  ''' <summary>
  ''' Tab and Shift+Tab are handled before the grid gets them, so they move focus out of the grid.
  ''' The target depends on which mode's controls are visible.
  ''' </summary>
  Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
    Select Case keyData
      Case Keys.Tab
        If SpreadControl.Focused Then
          If InsertValuesButton.Visible Then InsertValuesButton.Focus() Else ResetButton.Focus()
          Return True
        End If
      Case Keys.Shift Or Keys.Tab
        If SpreadControl.Focused Then
          If RecodeVarPanel.Visible Then RecodeVarButton.Focus() Else TransActiveCheckBox.Focus()
          Return True
        End If
    End Select
    Return MyBase.ProcessCmdKey(msg, keyData)
  End Function

  ''' <summary>
  ''' During Load the text box is filled from DepCriteria, so the copy back into DepCriteria waits
  ''' for IsLoaded. The OK check runs on every change.
  ''' </summary>
  Private Sub Reeval(sender As Object, e As EventArgs) Handles RecodeVarTextBox.TextChanged
    If IsLoaded Then
      If DepCriteria <> Trim(RecodeVarTextBox.Text) Then
        DepCriteria = Trim(RecodeVarTextBox.Text)
        LoadTitle()
      End If
    End If
    ' OK is disabled while the recode variable matches the result variable, compared without
    ' regard to case.
    If UCase(DepCriteria) = UCase(MainVarName) Then
      OkButton.Enabled = False
    Else
      OkButton.Enabled = True
    End If
  End Sub

  Private Sub RecodeVarTextBox_LostFocus(ByVal sender As Object,
    ByVal e As EventArgs) Handles RecodeVarTextBox.Leave

    If UCase(Trim(RecodeVarTextBox.Text)) = UCase(MainVarName) Then
      ' No warning is shown when Cancel or the recode button has focus, so the user can still
      ' cancel or pick from the list.
      If Not CancelButton.Focused And Not RecodeVarButton.Focused Then
        Dim Result As MsgBoxResult = MsgBox("Recode variable computes new values for the depending variable, not itself." & vbCrLf & "Please select another variable.", MsgBoxStyle.OkOnly, "RENLEVO Warning")
        RecodeVarTextBox.SelectAll()
        RecodeVarTextBox.Focus()
      End If
    End If

  End Sub

  ' ===================================================================================================================== 
  ' Resizing/Location Routines
  ' =====================================================================================================================

  Private Sub SetupControls()
    ' SetupSpread runs before the mode-specific text below, and LoadInitialData and LoadDefVal run
    ' after it, because they write labels and cells into the configured sheet.
    ChartHelpers.SetTextBoxMode(ResultVarTextBox, ChartHelpers.TextBoxMode.[ReadOnly])
    SetupSpread()

    EditTransInfoButton.BackColor = Color.White

    If Editable Then
      Me.Text = "RENLEVO Statistical Software - If_Then-Like Transformation Definition"
      TitleLabel.Text = "The first column defines the criteria used to filter the data. At least one row must always be left for the ""otherwise"" statement."
      SpreadsheetLabel.Text = "Transformation for This Variable"
      RecodeVarTextBox.Text = DepCriteria
      RecodeVarPanel.Visible = True
      InsertValuesButton.Visible = True
      ResultVarTextBox.Left = RecodeVarTextBox.Left
      RenameResultVarButton.Left = RecodeVarButton.Left
      ' In recode mode the result row is lined up under the recode row, and the check box sits 10
      ' scaled pixels to the right of the rename button.
      TransActiveCheckBox.Left = RenameResultVarButton.Right + ImageFactory.CWX(10)
    Else
      Me.Text = "RENLEVO Statistical Software - If_Then Transformation Definition"
      TitleLabel.Text = "Specify rows in ascending order and table format double. End with ""Otherwise"" followed by any value."
      SpreadsheetLabel.Text = "Transform Values in This Variable"
      RecodeVarPanel.Visible = False
      InsertValuesButton.Visible = False
    End If

    LoadInitialData()
    LoadDefVal()
    ' The check box shows whether the stored transform carried the active prefix.
    If Opened Then
      TransActiveCheckBox.Checked = True
    Else
      TransActiveCheckBox.Checked = False
    End If

  End Sub

  Private Sub SetupSpread()
    With SpreadControl
      .AllowCellOverflow = False
      .HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
      .VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
      .AllowDragDrop = True
      .AllowDragFill = True
      .AllowEditOverflow = True
      .AllowUserFormulas = False
      .AllowUserZoom = False
      .ClipboardPasteToFill = True
      .ClipboardOptions = FarPoint.Win.Spread.ClipboardOptions.NoHeaders
      .EditModeReplace = True
      .ScrollBarShowMax = False
      .ScrollBarMaxAlign = True
      .ScrollTipPolicy = FarPoint.Win.Spread.ScrollTipPolicy.Off
      .ScrollBarTrackPolicy = FarPoint.Win.Spread.ScrollBarTrackPolicy.Both
      .BorderStyle = System.Windows.Forms.BorderStyle.None
      .ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
      .RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
      .SuspendAnimations = True
      .Skin = AppHost.Forms.GetActiveForm.MainSpread.Skin
      .DragFillDataOnly = True
      .RangeDragFillMode = FarPoint.Win.Spread.DragFillMode.Series
      .EnableDragFillMenu = False
    End With
    With SpreadSheet
      ' Starts with 1000 rows and two columns: column 0 holds criteria, column 1 holds transforms.
      ' LoadDefVal and SetupGrid add rows when more are needed.
      .RowCount = 1000
      .ColumnCount = 2
      .Rows.Default.Height = ImageFactory.[Get](22)
      .ColumnHeader.Rows(0).Height = ImageFactory.[Get](25)
      .ColumnHeader.Rows(0).Font = New Font(SpreadControl.Font, FontStyle.Bold)
      .DefaultStyle.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
      .ColumnHeader.DefaultStyle.Renderer = AppHost.Forms.GetActiveForm.ECRHR2
      .RowHeader.DefaultStyle.Renderer = AppHost.Forms.GetActiveForm.ECRHR2
      .ColumnHeader.DefaultStyle.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
      .SelectionPolicy = FarPoint.Win.Spread.Model.SelectionPolicy.MultiRange
      .DefaultStyle.ForeColor = Color.Black
      .AutoCalculation = False
      .AutoUpdateNotes = False
      ' Each mode uses a different default cell type.
      If Editable Then
        .DefaultStyle.CellType = SheetSourceInfo
        EditTransInfoButton.Visible = False
      Else
        .DefaultStyle.CellType = TransformOptionsInfo
      End If
      .SheetCorner.Columns(0).Resizable = False
      .SheetCorner.Rows(0).Resizable = False
    End With
    ViewportResize()
    LoadTitle()
    ProcDataHelpers.BindSpreadKeyMappings(SpreadControl, False, True, True)
  End Sub

  Private Sub SetupControlHelp()
    StyleMapper.AttachHoverHandlers(Me, StyleMapper.ControlPosition.Primary)
    If Editable Then
      SpreadControl.Tag = "The first column defines the criteria used to filter the data and should equal a logical expressions (such as age >10) similar to a SQL WHERE statement. At least one row must always be left for the Otherwise statement."
    Else
      SpreadControl.Tag = "The first column defines the criteria used to filter the data and should equal a logical expressions (such as age >10) similar to a SQL WHERE statement. At least one row must always be left for the Otherwise statement."
    End If
    ' These handlers come in addition to those attached by AttachHoverHandlers, so grid help also
    ' shows on mouse entry and on keyboard focus.
    AddHandler SpreadControl.MouseEnter, AddressOf StyleMapper.OnPrimaryHoverEnter
    AddHandler SpreadControl.Enter, AddressOf StyleMapper.OnPrimaryHoverEnter
  End Sub

  Private Sub LoadDefVal()
    ' Adds 100 rows past the parsed count when the rows do not fit; for example, 1200 parsed rows
    ' give a row count of 1300.
    If MaxComps > SpreadSheet.RowCount Then
      SpreadSheet.RowCount = MaxComps + 100
    End If
    Dim Row As Integer
    ' Row n of the grid receives CriteriaArray(n) in the first column and MainVarArray(n) in the
    ' second.
    For Row = 1 To MaxComps
      ProcDataHelpers.WriteCellValue(SpreadSheet, Row, 1, CriteriaArray(Row))
      ProcDataHelpers.WriteCellValue(SpreadSheet, Row, 2, MainVarArray(Row))
    Next Row
  End Sub

  ''' <summary>
  ''' Fills the criteria column with each value of the chosen main-sheet variable once. Rows 1 to
  ''' the last filled row are read, sorted, and a value is written only when it differs from the one
  ''' before it.
  ''' </summary>
  Private Sub SetupGrid(ByVal DepVar As Integer)
    Dim NewComps As Integer
    Dim NextCategory As Integer
    Dim NewArray(0) As Object
    Dim Seg As Integer

    Try
      Dim MainRows As Integer = AppHost.Forms.GetActiveForm.MainSheet.NonEmptyRowCount
      NewComps = ProcDataHelpers.FindLastFilledRow(DepVar, MainRows)
      ' NewArray(0) stays Nothing. CStr of it is an empty string, so the first non-empty value
      ' always differs from its predecessor.
      ReDim NewArray(NewComps)

      For Seg = 1 To NewComps
        NewArray(Seg) = ProcDataHelpers.GetCellValue(AppHost.Forms.GetActiveForm.MainSheet, Seg, DepVar)
      Next Seg

      ' The check against the previous element only drops repeats that sit next to each other, so
      ' it relies on this sort. For example, 3, 1, 3, 2 should become rows holding 1, 2 and 3.
      ArraySorter.SortObjectsInPlace(Values.DataKind.Primary, NewComps, NewArray)

      ProcDataHelpers.ClearSheetRange(SpreadSheet, 0, 0, SpreadSheet.NonEmptyRowCount, 1, True)

      For Seg = 1 To NewComps
        ' Nothing entries and repeats of the previous value are skipped, so NextCategory counts
        ' only distinct values.
        If CStr(NewArray(Seg)) <> CStr(NewArray(Seg - 1)) AndAlso NewArray(Seg) IsNot Nothing Then
          NextCategory += 1
          ' The grid grows 100 rows at a time whenever the next distinct value has no row.
          If NextCategory > SpreadSheet.RowCount Then
            SpreadSheet.RowCount += 100
          End If
          ' String values are quoted before they become criteria; other values are written as they
          ' are.
          If VarType(NewArray(Seg)) = VariantType.String Then
            ProcDataHelpers.WriteCellValue(SpreadSheet, NextCategory, 1, ListSamples.Quote(CStr(NewArray(Seg)), False))
          Else
            ProcDataHelpers.WriteCellValue(SpreadSheet, NextCategory, 1, NewArray(Seg))
          End If
        End If
      Next Seg
    Catch ex As Exception
      Dim Result As DialogResult = MessageBox.Show("Variable selected has too many different values to convert as a Recode Variable." & vbCrLf & vbCrLf & "Please select a different variable.", "Select New Variable", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      ProcDataHelpers.ClearSheetRange(SpreadSheet, 0, 0, SpreadSheet.NonEmptyRowCount, 1, True)
      RecodeVarTextBox.Focus()
    End Try

  End Sub

  Private Sub LoadInitialData()
    ' The name shown in the box is cut to the default length of 20.
    ResultVarTextBox.Text = ChartHelpers.TruncateToDefaultLength(MainVarName, 20)
    LoadTitle()
  End Sub

  Private Sub LoadTitle()
    Dim SQT As SheetView = SpreadSheet
    If Editable Then
      ' In recode mode the header names the recode variable, and values can be inserted only when
      ' one is named.
      If Trim(DepCriteria) = "" Then
        SQT.SetColumnLabel(0, 0, "Criteria")
        InsertValuesButton.Enabled = False
      Else
        SQT.SetColumnLabel(0, 0, "Criteria for Variable " & ChartHelpers.TruncateToDefaultLength(DepCriteria, 20) & AB)
        InsertValuesButton.Enabled = True
      End If
    Else
      SQT.SetColumnLabel(0, 0, "If_Then Criteria")
    End If
    SQT.SetColumnLabel(0, 1, "Transform For Variable " & ChartHelpers.TruncateToDefaultLength(MainVarName, 20) & AB)
    SQT = Nothing
  End Sub


  Sub ViewportResize()

    Dim iFpSpread1 As SheetView = SpreadSheet

    ' Widths are set only when the viewport has a width. Recode mode splits it evenly, less one
    ' pixel on the first column; for example, 600 gives 299 and 300. If-then mode splits it 60/40,
    ' giving 360 and 240.
    If SpreadControl.GetViewportRectangle(0, 0).Width > 0 Then
      If Editable Then
        iFpSpread1.SetColumnWidth(0, CInt(0.5 * SpreadControl.GetViewportRectangle(0, 0).Width - 1))
        iFpSpread1.SetColumnWidth(1, CInt(0.5 * SpreadControl.GetViewportRectangle(0, 0).Width))
      Else
        iFpSpread1.SetColumnWidth(0, CInt(0.6 * SpreadControl.GetViewportRectangle(0, 0).Width))
        iFpSpread1.SetColumnWidth(1, CInt(0.4 * SpreadControl.GetViewportRectangle(0, 0).Width))
      End If
    End If
    iFpSpread1 = Nothing

  End Sub

  ' ===================================================================================================================== 
  ' Data Copy Routines
  ' =====================================================================================================================

  Private Sub GetCritFromGrid()

    ' Reads rows 1 through the sheet's non-empty row count. The arrays keep index 0 unused, as
    ' after parsing.
    MaxComps = SpreadSheet.NonEmptyRowCount
    ReDim CriteriaArray(MaxComps)
    ReDim MainVarArray(MaxComps)
    Dim NewVarInfo As AppEnums.VarInfoType
    Dim OKED As Boolean
    Dim Row As Integer
    Dim act As RangeUndoAction
    For Row = 1 To MaxComps
      CriteriaArray(Row) = Trim(CStr(ProcDataHelpers.GetCellValue(SpreadSheet, Row, 1)))
      MainVarArray(Row) = Trim(CStr(ProcDataHelpers.GetCellValue(SpreadSheet, Row, 2)))
    Next Row
    ' Recode mode builds a signature naming the variable it depends on, and falls back to the
    ' result variable when none was given. If-then mode builds formula text, and an empty grid
    ' gives an empty transform.
    If MaxComps > 0 Then
      If Editable Then
        If Trim(DepCriteria) = "" Then DepCriteria = MainVarName
        NewCriteria = Trim(EquationParser.BuildSignature(DepCriteria, MaxComps, CriteriaArray, MainVarArray))
      Else
        NewCriteria = Trim(EquationParser.BuildFormulaText(MaxComps, CriteriaArray, MainVarArray))
      End If
    Else
      NewCriteria = ""
    End If

    NewVarInfo.Transform = NewCriteria

    ' The new text is compared with the stored transform minus any active prefix, so only a real
    ' edit counts as a change.
    If Trim(NewVarInfo.Transform) <> If(Microsoft.VisualBasic.Left(mvi.Transform, 1) = StringTable.ReadString(201028), Microsoft.VisualBasic.Mid(mvi.Transform, 2), mvi.Transform) Then
      OKED = True
    End If

    ' Toggling the active box also counts as a change, even when the text is the same.
    If TransActiveCheckBox.Checked <> Opened Then
      OKED = True
    End If

    ' The prefix is added only to a non-empty transform whose box is checked.
    If NewVarInfo.Transform <> "" Then
      If TransActiveCheckBox.Checked Then
        NewVarInfo.Transform = StringTable.ReadString(201028) & NewVarInfo.Transform
      End If
    End If

    If OKED Then

      ' The change is applied as an undo action on the main spread's UndoManager, so it can be
      ' undone from the main sheet; nothing is pushed when OKED is false.
      act = New RangeUndoAction(AppEnums.SettingKey.Six, DepVarElement, NewVarInfo)
      AppHost.Forms.GetActiveForm.MainSpread.UndoManager.PerformUndoAction(act)

    End If

  End Sub
End Class
End Namespace
