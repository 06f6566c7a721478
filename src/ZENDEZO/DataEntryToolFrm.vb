' A form for editing a grid of per-field conditions in a spread sheet, placed beside the main grid
' form, with navigation, search and undo buttons. The Load handler configures the sheet on the
' first load. On later loads it rebuilds the sheet only if the field list differs from the
' snapshot taken at FormClosing. The Shown handler then applies the navigation mode, detail
' visibility and button states. _isInitialized is the guard shared by the change handlers: it is
' cleared while the code itself fills the combo box or writes cells, so those handlers do nothing
' then.
#Region "Imports"

Imports FarPoint.Win.Spread

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class DataEntryToolFrm
    Inherits System.Windows.Forms.Form

#Region "Form GUI Objects"

    Friend WithEvents ComboBox_ALL_or_ANY As RenlevoControls.ComboBoxNC
    ''' <summary>
    ''' Its items are rebuilt on every load, and the selected index is cast straight to SearchMode.
    ''' </summary>
    Friend WithEvents ComboBox_NavigationType As RenlevoControls.ComboBoxNC
    Friend WithEvents CheckBox_DisplayDataType As RenlevoControls.CheckBoxNC       'Whether to display or not the type of data
#End Region

    ''' <summary>
    ''' False until the first load finishes; afterwards it is only lowered briefly around
    ''' programmatic updates.
    ''' </summary>
    Private _isInitialized As Boolean
    ''' <summary>
    ''' Starts at 1; it is passed to OnCountChanged on Shown and placed in the close confirmation
    ''' message.
    ''' </summary>
    Private _currentRow As Integer
    Private _fieldCount As Integer
    ''' <summary>
    ''' The field arrays are 1-based: entries 1 to _fieldCount are used and entry 0 stays unused.
    ''' </summary>
    Private _fieldIndexes As Integer()
    ''' <summary>
    ''' _rowLimit, _columnIndexes, _fieldNames and _displayNames are the snapshot written at
    ''' FormClosing and compared on the next load.
    ''' </summary>
    Private _rowLimit As Integer
    Private _columnIndexes As Integer()
    Private _fieldNames As String()
    Private _displayNames As String()
    Private _searchMode As SearchMode
    ''' <summary>
    ''' True means the sheet was rebuilt, so Shown must refit the form height.
    ''' </summary>
    Private _isLoading As Boolean

    Private Sub InitializeDataEntry(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim MySelectedIndex As Integer
        Dim I As Integer

        ' The first-load branch configures the spread; the later-load branch only checks whether
        ' the field layout changed while the form was closed.
        If Not _isInitialized Then
            If Reporting.GlobalSettings.CurrentUserInfo.IsScaled Then
                Call Reporting.ImageFactory.ShowForm(Me, True)
            End If

            Call Reporting.ProcDataHelpers.ConfigureSpread(SpreadGrid, False, False, False)

            Dim TempSpread As FarPoint.Win.Spread.FpSpread
            TempSpread = SpreadGrid
            TempSpread.ScrollBarShowMax = True
            TempSpread = Nothing

            Call ConfigureSheet(GridSheet)
            _currentRow = 1

            Call RebuildSheet(True)

            Call Reporting.ToolTipHelper.InitForm(HelpToolTip, Me)
            FilterComboBox.SelectedIndex = 0
            ComboBox_NavigationType.SelectedIndex = 0
            CheckBox_DisplayDataType.Checked = False

            ' Set on the first load so that Shown always fits the height of the new sheet.
            _isLoading = True

            Call Reporting.ChartHelpers.AlignFormTo(Reporting.ChartHelpers.WindowTarget.RightOf, My.Forms.GrdFrm, Me)
        Else
            _isLoading = False
            ' A different count forces a rebuild. With equal counts, any row whose field index or
            ' upper-cased column name differs forces one. Example: snapshot indexes (4,7,9) and
            ' current (4,8,9) stop at I = 2.
            If _fieldCount = _rowLimit Then
                For I = 1 To _fieldCount
                    If Not (_fieldIndexes(I) = _columnIndexes(I)) Or Not (UCase(Reporting.GlobalSettings.ColumnNames(_fieldIndexes(I))) = _fieldNames(I)) Then
                        _isLoading = True
                        Exit For
                    End If
                Next I
            Else
                _isLoading = True
            End If
            Call RebuildSheet(_isLoading)
            Call Reporting.ImageFactory.SetFormSize(Me, 666, 416, 666, 416, "")
        End If

        ' The selection is saved first because Items.Clear resets it.
        MySelectedIndex = ComboBox_NavigationType.SelectedIndex
        ComboBox_NavigationType.Items.Clear()
        I = ComboBox_NavigationType.Items.Add(Reporting.StringTable.ReadString(376581))
        I = ComboBox_NavigationType.Items.Add(Reporting.StringTable.ReadString(376602))
        If My.Forms.GrdFrm._groupByDefinition.PickAndChoose Then
            I = ComboBox_NavigationType.Items.Add(Reporting.StringTable.ReadString(377100))
            Call Reporting.ToolTipHelper.SetComboTip(HelpToolTip, ComboBox_NavigationType, Reporting.StringTable.ReadString(20696))
        Else
            ' The third item exists only when PickAndChoose is on. Index 2 is mapped to 0, because
            ' setting SelectedIndex past the list end throws ArgumentOutOfRangeException.
            If MySelectedIndex = 2 Then
                MySelectedIndex = 0
            End If
            Call Reporting.ToolTipHelper.SetComboTip(HelpToolTip, ComboBox_NavigationType, Reporting.StringTable.ReadString(20129))
        End If
        ' Lowering the guard keeps OnNavigationSelectionChanged from reacting to this assignment;
        ' Shown applies the mode instead.
        _isInitialized = False
        ComboBox_NavigationType.SelectedIndex = MySelectedIndex
        ' Entry 140 stays at status 1 while the form is open; FormClosed sets it back to 0.
        Reporting.GlobalSettings.ProcedureEntries(140).Status = 1
        Reporting.ToolTipHelper.SuppressTips = False
        _isInitialized = True
    End Sub

    ''' <summary>
    ''' Runs after Load, so every control holds its final selection when the mode and detail
    ''' settings are applied.
    ''' </summary>
    Private Sub OnDisplayOptionChanged(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        If _currentMode > -1 Then
            ComboBox_NavigationType.SelectedIndex = _currentMode
        End If

        Call SetColumnMode(CType(ComboBox_NavigationType.SelectedIndex, SearchMode))
        Call SetDetailsVisible(CheckBox_DisplayDataType.Checked)
        Call UpdateButtonStates()
        If _isLoading Then Call FitFormHeight()
        Call OnCountChanged(_currentRow)

        ' Cleared after the setup calls, so opening the form leaves the report marked as
        ' unmodified.
        Reporting.GlobalSettings.IsReportModified = False
        Dim junkB = SpreadGrid.Focus()
    End Sub

    Private Sub OnFormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The snapshot the next Load compares against. Clone copies the index values, so later
        ' edits to _fieldIndexes leave it unchanged.
        _rowLimit = _fieldCount
        _columnIndexes = CType(_fieldIndexes.Clone, Integer())
        ' ReDim gives bounds 0 to _fieldCount, matching the 1-based loop below.
        ReDim _fieldNames(_fieldCount)
        ReDim _displayNames(_fieldCount)
        Dim I As Integer
        For I = 1 To _fieldCount
            _fieldNames(I) = UCase(Reporting.GlobalSettings.ColumnNames(_fieldIndexes(I)))
            ' Column 3 holds each row's displayed name.
            _displayNames(I) = CStr(Reporting.ProcDataHelpers.GetCellValue(GridSheet, I, 3))
        Next I

        Call Reporting.ImageFactory.RemoveFormsEventHandlers(Me)
    End Sub

    Private Sub OnFormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Reporting.GlobalSettings.ProcedureEntries(140).Status = 0
        ' Resetting the mode to -1 stops the next Shown from forcing a stored selection onto the
        ' combo box.
        _currentMode = CType(-1, SearchMode)
    End Sub

    Private Sub OnSpreadChanged(sender As System.Object, e As System.EventArgs) Handles Me.Resize
        ' The guard keeps resizing from running before the sheet is built.
        If _isInitialized Then
            Call ResizeColumns()
            Call ResizeColumns()
        End If
    End Sub

#Region "Data entry handlers"

    Private Sub OnSheetCellChanged(sender As Object, e As SheetViewEventArgs) Handles GridSheet.CellChanged
        If _isInitialized Then
            ' e.Column is zero-based, so 1 is added to match the 1-based column numbers used by
            ' the helpers.
            Select Case (e.Column + 1)
                Case 4
                    ' Column 4 values are normalised by the data kind that the cell's combo type
                    ' reports. A Tertiary value is stored back as text, a Primary value as the
                    ' converted object, and other kinds are left as typed.
                    Select Case CType(GridSheet.Cells(e.Row, e.Column).CellType, Reporting.AppEnums.ValueTypeComboCellType).GetValueType()
                        Case Reporting.Values.DataKind.Tertiary
                            ' The guard is lowered so that the write below does not re-enter this
                            ' handler through its own CellChanged event.
                            _isInitialized = False
                            Dim DateText As Object = CStr(Reporting.FormatParser.ConvertCellValue(Reporting.ProcDataHelpers.GetCellValue(GridSheet, e.Row + 1, e.Column + 1), Reporting.Values.DataKind.Tertiary))
                            Call Reporting.ProcDataHelpers.WriteCellValue(GridSheet, e.Row + 1, e.Column + 1, DateText)
                            _isInitialized = True
                        Case Reporting.Values.DataKind.Primary
                            _isInitialized = False
                            Dim NumericValue As Object = Reporting.FormatParser.ConvertCellValue(Reporting.ProcDataHelpers.GetCellValue(GridSheet, e.Row + 1, e.Column + 1), Reporting.Values.DataKind.Primary)
                            Call Reporting.ProcDataHelpers.WriteCellValue(GridSheet, e.Row + 1, e.Column + 1, NumericValue)
                            _isInitialized = True
                    End Select
                    ' Editing stays enabled while the undo list has entries, and is also enabled
                    ' when no undo list exists.
                    If SpreadGrid.UndoManager.UndoList IsNot Nothing Then
                        Call SetEditingEnabled(SpreadGrid.UndoManager.UndoList.Count > 0)
                    Else
                        Call SetEditingEnabled(True)
                    End If
                Case 3
                    Call ResizeColumns()
            End Select
        End If
    End Sub

    Private Sub OnSpreadGotFocus(sender As System.Object, e As System.EventArgs) Handles SpreadGrid.GotFocus
        SpreadGrid.FocusRenderer = My.Forms.GrdFrm.EnhancedFocusRenderer
    End Sub

    Private Sub OnSpreadLostFocus(ByVal sender As Object, e As System.EventArgs) Handles SpreadGrid.LostFocus
        ' The enhanced renderer is kept while ConfirmButton has focus, because its click hands
        ' focus back to the grid.
        If Not ConfirmButton.Focused Then
            SpreadGrid.FocusRenderer = My.Forms.GrdFrm.SolidFocusRenderer
        End If
    End Sub

    Private Sub OnEditStarting(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpreadGrid.EditModeOn
        ' Copy is disabled on entering edit mode; OnEditorNotify enables it once the editor text
        ' changes.
        SpreadGrid.EditingControl.ContextMenuStrip = RowContextMenu
        CopyMenuItem.Enabled = False
        ' Arrow-key handling is set from the active cell value and reset with 0 when editing
        ' stops.
        Call Reporting.FormatParser.SetArrowKeyHandling(CType(sender, FpSpread), CType(sender, FpSpread).ActiveSheet.ActiveCell.Value)
    End Sub

    Private Sub OnEditStopped(ByVal sender As Object, ByVal e As System.EventArgs) Handles SpreadGrid.EditModeOff
        Call Reporting.FormatParser.SetArrowKeyHandling(CType(sender, FpSpread), 0)
    End Sub

    Private Sub OnEditorNotify(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles SpreadGrid.EditChange
        CopyMenuItem.Enabled = True
    End Sub

    Private Sub OnRefreshRequested(sender As System.Object, e As System.EventArgs) Handles ButtonThree.Click
        Dim WasAddedEntry As Boolean

        ' Prompts for items with a False argument.
        WasAddedEntry = PromptForItems(False)
    End Sub

#End Region

    ''' <summary>
    ''' The clicked button is identified by comparing names.
    ''' </summary>
    Private Sub OnActionButtonClick(sender As System.Object, e As System.EventArgs) Handles ButtonFive.Click, ButtonTwo.Click, ButtonOne.Click
        Dim ans As DialogResult
        Select Case CType(sender, Button).Name
            Case ButtonFive.Name
                Call UndoLastChange()
            Case ButtonTwo.Name
                Call UndoLastChange()
                Call HandleNavigation(_searchMode, NavigationType.Passed)
            Case ButtonOne.Name
                ' ButtonOne does nothing unless UpdateVersionMajor is 0.
                If Reporting.GlobalSettings.UpdateVersionMajor = 0 Then
                    ' When ButtonFive is enabled the user is asked first. Cancel keeps the form
                    ' open, Yes runs UndoLastChange before closing, and No closes without undoing.
                    If ButtonFive.Enabled Then
                        ans = DialogResult.Yes
                        ans = MessageBox.Show(Reporting.StringTable.ReadString(377135) & CStr(_currentRow) &
                                                 Reporting.StringTable.ReadString(377240),
                                                 Reporting.StringTable.ReadString(377305),
                                                 MessageBoxButtons.YesNoCancel,
                                                 MessageBoxIcon.Question)
                        If ans = DialogResult.Cancel Then
                            Exit Sub
                        End If
                        If ans = DialogResult.Yes Then
                            Call UndoLastChange()
                        End If
                    End If
                    Call Me.Close()
                End If
        End Select
    End Sub

    Private Sub OnNavigationButtonClick(sender As System.Object, e As System.EventArgs) Handles ButtonFour.Click, PreviousButton.Click, ResetButton.Click, SearchButton.Click, NextButton.Click
        Dim Direction As NavigationType

        ' ButtonFour sends the search text to OnCountChanged and then clears the box. The other
        ' buttons each map to one NavigationType and search in the current _searchMode.
        If CType(sender, Button).Name = ButtonFour.Name Then
            Call OnCountChanged(SearchTextBox.Text)
            SearchTextBox.Text = ""
        Else
            Select Case CType(sender, Button).Name
                Case PreviousButton.Name
                    Direction = NavigationType.Pending
                Case ResetButton.Name
                    Direction = NavigationType.Checking
                Case SearchButton.Name
                    Direction = NavigationType.Passed
                Case NextButton.Name
                    Direction = NavigationType.Failed
            End Select
            Call HandleNavigation(_searchMode, Direction)
        End If
    End Sub

#Region "Filter Menu Items, both context and main menu"

    ''' <summary>
    ''' The grid gets focus back first. The active cell's zero-based indexes are turned into 1-based
    ''' ones, so active row index 0 becomes MyRow 1 and looks up _fieldIndexes(1).
    ''' </summary>
    Private Sub OnFilterClick(sender As Object, e As System.EventArgs) Handles ConfirmButton.Click
        Dim junkB = SpreadGrid.Focus()
        Dim MyColumn As Integer
        Dim MyRow As Integer
        Dim CellContents As String
        Dim ReturnedValue As String

        With GridSheet
            MyRow = .ActiveRowIndex + 1
            MyColumn = .ActiveColumnIndex + 1

            CellContents = CStr(Reporting.ProcDataHelpers.GetCellValue(GridSheet, MyRow, MyColumn))
            Dim frmFilterEdit As New FilterEditFrmNew
            ReturnedValue = frmFilterEdit.PromptForCondition(Me, _fieldIndexes(MyRow), CellContents)
            ' The cell is written only when the editor returns a different value, so an unchanged
            ' result raises no CellChanged.
            If Not CellContents = ReturnedValue Then
                Call Reporting.ProcDataHelpers.WriteCellValue(GridSheet, MyRow, MyColumn, ReturnedValue)
            End If
        End With
    End Sub

#End Region

    Private Sub OnHelpClick(sender As System.Object, e As System.EventArgs) Handles OrangeButton.Click
        Dim HelpTopic As String = Reporting.StringTable.ReadString(377326)
        Call Reporting.HelpLauncher.OpenHelpTopic(HelpTopic, 0)
    End Sub

    ''' <summary>
    ''' The mode, button states and column widths are refreshed only after initialisation; during
    ''' Load the Shown handler does this instead.
    ''' </summary>
    Private Sub OnNavigationSelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox_NavigationType.SelectedIndexChanged
        If _isInitialized Then
            Call SetColumnMode(CType(ComboBox_NavigationType.SelectedIndex, SearchMode))
            Call UpdateButtonStates()
            Call ResizeColumns()
        End If
    End Sub

    ''' <summary>
    ''' Toggling details changes which columns are shown, so the widths are recalculated.
    ''' </summary>
    Private Sub OnDisplayCheckChanged(ByVal sender As Object, e As System.EventArgs) Handles CheckBox_DisplayDataType.CheckedChanged
        If _isInitialized Then
            Call SetDetailsVisible(CheckBox_DisplayDataType.Checked)
            Call ResizeColumns()
        End If
    End Sub

End Class       'Form
End Namespace       'Namespace
