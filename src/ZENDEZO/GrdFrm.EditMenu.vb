' Routes the grid form's Edit and View menu clicks to numbered edit commands, panel toggles or
' zoom changes, and refreshes the Edit and Zoom drop-downs just before they open. EditMenuClick
' and DispatchMenuClick identify the clicked item by its Name, so a menu-bar item and its
' context-menu twins trigger the same action. UpdateEditMenuState reads _analysisSession to enable
' or hide Edit items, then passes the Insert and Delete items to UpdateInsertDeleteItems. That
' method picks a sheet from _activeViewKind and relabels both items from the shape of the current
' selection. UpdateZoomMenuChecks ticks the zoom item matching PreviewSpread.ZoomFactor.
#Region "Imports"

Imports FarPoint.Win.Spread
Imports Reporting

#End Region

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

#Region "Declarations"


#End Region

#Region "EventHandlers"

    ''' <summary>
    ''' Shared Click handler for Edit items; sender must be a ToolStripMenuItem or the CType casts
    ''' throw. Items whose Name matches no case do nothing. DoEvents lets pending messages, such as
    ''' the closing menu's repaint, run before the command starts.
    ''' </summary>
    Private Sub EditMenuClick(ByVal sender As Object, ByVal e As System.EventArgs) ' Cut, Copy, Paste, Clear, Find, Replace, Undo
        Application.DoEvents()
        Select Case CType(sender, System.Windows.Forms.ToolStripMenuItem).Name
            Case Menu_Edit_Undo.Name, Context_Edit_Undo.Name, Context_EditVI_Undo.Name, Context_Formula_Undo.Name
                ExecuteEditCommand(9)
            ' These four items all run command 33, the same way the Undo group shares command 9.
            Case GetMenuItemSlot12().Name, GetMenuItemSlot13().Name, GetMenuItemSlot15().Name, GetMenuItemTertiary().Name
                ExecuteEditCommand(33)
            Case Menu_Edit_Cut.Name, Context_Edit_Cut.Name, Context_EditVI_Cut.Name, Context_Formula_Cut.Name
                ExecuteEditCommand(0)
            Case Menu_Edit_Copy.Name, Context_Edit_Copy.Name, Context_EditVI_Copy.Name, Context_Formula_Copy.Name
                ExecuteEditCommand(1)
            Case Menu_Edit_CopyAll.Name
                ExecuteEditCommand(35)
            Case Menu_Edit_CopyWithFilter.Name, Context_Edit_CopyWithFilter.Name
                ExecuteEditCommand(10)
            Case Menu_Edit_CopyAllWithFilter.Name
                ExecuteEditCommand(36)
            Case Menu_Edit_Paste.Name, Context_Edit_Paste.Name, Context_EditVI_Paste.Name, Context_Formula_Paste.Name
                ExecuteEditCommand(2)
            Case Menu_Edit_PasteRotated.Name, Context_Edit_PasteRotated.Name, Context_EditVI_PasteRotated.Name
                ExecuteEditCommand(7)
            Case Menu_Edit_Clear.Name, Context_Edit_Clear.Name, Context_EditVI_Clear.Name
                ExecuteEditCommand(5)
            Case Menu_Edit_AddRowsCols.Name
                ExecuteEditCommand(34)
            Case Menu_Edit_Insert.Name ' Rows or Columns (dependent on selection.)
                ExecuteEditCommand(3)
            Case Menu_Edit_Delete.Name ' Rows or Columns (dependent on selection.)
                ExecuteEditCommand(4)
            ' Resizing does not go through ExecuteEditCommand. It is wrapped in an UndoCommand and
            ' run by PreviewSpread.UndoManager so the resize can be undone.
            Case Menu_Edit_ResizeRC_Data.Name, Menu_Edit_ResizeRC_DataTitles.Name, Menu_Edit_ResizeRC_Defaults.Name, Context_Edit_ResizeRC_Data.Name, Context_Edit_ResizeRC_DataTitles.Name, Context_Edit_ResizeRC_Defaults.Name ' RowHeight or ColumnWidth: Defaults, Data Titles, or Data Titles and Cell Contents.
                Dim wSetTo As Integer
                ' The outer case guarantees the name is one of these six, so wSetTo is always set;
                ' for example, Context_Edit_ResizeRC_DataTitles gives 1 and either Data item gives
                ' 2.
                Select Case CType(sender, System.Windows.Forms.ToolStripMenuItem).Name
                    Case Menu_Edit_ResizeRC_Defaults.Name, Context_Edit_ResizeRC_Defaults.Name
                        wSetTo = 0
                    Case Menu_Edit_ResizeRC_DataTitles.Name, Context_Edit_ResizeRC_DataTitles.Name
                        wSetTo = 1
                    Case Menu_Edit_ResizeRC_Data.Name, Context_Edit_ResizeRC_Data.Name
                        wSetTo = 2
                End Select
                Dim wAction As New UndoCommand(wSetTo)
                Dim ResizeOK = PreviewSpread.UndoManager.PerformUndoAction(wAction) 'Added for undo/redo as part of column/row resize actions.
            Case Menu_Edit_Find.Name, Context_Edit_Find.Name ' Find Pop-up menu.
                ExecuteEditCommand(6)
            Case Menu_Edit_Replace.Name, Context_Edit_Replace.Name ' Replace Pop-up menu.
                ExecuteEditCommand(8)
            Case Menu_Edit_ConditionalSearch.Name
                ' The data-entry form's mode is set before OpenPanel so that the panel opens in
                ' Partial search mode.
                AppHost.Forms.GetDataEntryForm()._currentMode = DataEntryToolFrm.SearchMode.[Partial]
                Dim IsOK = RangeSolver.OpenPanel(140)
        End Select
    End Sub

    ''' <summary>
    ''' Runs on each DropDownOpening, so item states always reflect the session at the moment the
    ''' menu opens.
    ''' </summary>
    Private Sub UpdateEditMenuState(sender As Object, e As EventArgs) Handles Menu_Edit.DropDownOpening
        ' With no analysis session every item is shown and enabled, except that the two
        ' filtered-copy items are enabled only while _groupByDefinition.IsEnabled is true.
        If _analysisSession = AppEnums.AnalysisSession.None Then ' If clicking in a VI table.
            Menu_Edit_CopyWithFilter.Enabled = _groupByDefinition.IsEnabled
            Menu_Edit_CopyAllWithFilter.Enabled = _groupByDefinition.IsEnabled
            Menu_Edit_CopyWithFilter.Visible = True
            Menu_Edit_CopyAllWithFilter.Visible = True
            Menu_Edit_Find.Enabled = True
            Menu_Edit_Replace.Enabled = True
            Menu_Edit_Clear.Enabled = True
            Menu_Edit_CopyAll.Visible = True
            Menu_Edit_PasteRotated.Visible = True
            Menu_Edit_Paste.Enabled = True
            Menu_Edit_Cut.Enabled = True
        Else ' If clicking in a "grid."
            ' Worked cases: Warning shows and enables everything except the hidden filtered
            ' copies. Unknown shows Copy All and enables Find, but hides Paste Rotated and
            ' disables Paste, Cut, Clear and Replace. Any other session hides both extras and
            ' disables Clear, Find and Replace, while leaving Paste and Cut enabled.
            Menu_Edit_CopyWithFilter.Visible = False
            Menu_Edit_CopyAllWithFilter.Visible = False
            Menu_Edit_PasteRotated.Visible = _analysisSession = AppEnums.AnalysisSession.Warning
            Menu_Edit_CopyAll.Visible = _analysisSession = AppEnums.AnalysisSession.Warning Or _analysisSession = AppEnums.AnalysisSession.Unknown
            Menu_Edit_CopyAllWithFilter.Visible = False
            Menu_Edit_Paste.Enabled = _analysisSession <> AppEnums.AnalysisSession.Unknown
            Menu_Edit_Cut.Enabled = _analysisSession <> AppEnums.AnalysisSession.Unknown
            Menu_Edit_Clear.Enabled = _analysisSession = AppEnums.AnalysisSession.Warning
            Menu_Edit_Find.Enabled = _analysisSession = AppEnums.AnalysisSession.Warning Or _analysisSession = AppEnums.AnalysisSession.Unknown
            Menu_Edit_Replace.Enabled = _analysisSession = AppEnums.AnalysisSession.Warning
        End If
        'evaluates whether current cell is a column or row.
        UpdateInsertDeleteItems(Menu_Edit_Delete, Menu_Edit_Insert)
    End Sub

    ''' <summary>
    ''' Sets the text and Enabled state of the delete item (InsDel) and the insert item (Ins) as a
    ''' pair, choosing string table ids by session, view kind and selection shape.
    ''' </summary>
    Private Sub UpdateInsertDeleteItems(ByRef InsDel As ToolStripMenuItem, ByRef Ins As ToolStripMenuItem)
        Select Case _analysisSession
            Case AppEnums.AnalysisSession.None, AppEnums.AnalysisSession.Warning, AppEnums.AnalysisSession.Unknown ' Spreadsheet grid.
                Dim MySpread As FarPoint.Win.Spread.SheetView
                ' The sheet examined depends on the active view: the form's Sheet, the Spread's
                ' active sheet, or GetSheetView().
                If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                    MySpread = Sheet
                ElseIf _activeViewKind = AppEnums.ActiveTarget.Pressed Then
                    MySpread = Spread.ActiveSheet
                ElseIf _activeViewKind = AppEnums.ActiveTarget.Disabled Then
                    MySpread = GetSheetView()
                End If
                Dim cellRange = FormatParser.GetSelectionOrActiveCell(MySpread, 0) 'Get current active cell.
                ' In a FarPoint cell range, -1 in Column with a real Row means whole rows are
                ' selected.
                If cellRange.Column = -1 And cellRange.Row <> -1 Then ' For a row.
                    If _activeViewKind = AppEnums.ActiveTarget.Normal Then
                        InsDel.Text = StringTable.ReadString(419223)
                        InsDel.Enabled = True
                        Ins.Text = StringTable.ReadString(419252)
                        Ins.Enabled = True
                    ElseIf _activeViewKind = AppEnums.ActiveTarget.Pressed And SplitMode = AppEnums.DataStore.Enabled Then
                        InsDel.Text = StringTable.ReadString(413802)
                        InsDel.Enabled = True
                        Ins.Text = StringTable.ReadString(413724)
                        Ins.Enabled = True
                    Else
                        InsDel.Text = StringTable.ReadString(264957)
                        InsDel.Enabled = False
                        Ins.Text = StringTable.ReadString(402172)
                        Ins.Enabled = False
                    End If
                ElseIf cellRange.Row = -1 And cellRange.Column <> -1 Then ' For a Column.
                    ' For whole columns the rule is inverted: the Pressed view with SplitMode
                    ' Enabled is the only case that disables the items.
                    If _activeViewKind = AppEnums.ActiveTarget.Pressed And SplitMode = AppEnums.DataStore.Enabled Then
                        InsDel.Text = StringTable.ReadString(264957)
                        InsDel.Enabled = False
                        Ins.Text = StringTable.ReadString(402172)
                        Ins.Enabled = False
                    Else
                        InsDel.Text = StringTable.ReadString(413802)
                        InsDel.Enabled = True
                        Ins.Text = StringTable.ReadString(413724)
                        Ins.Enabled = True
                    End If
                ElseIf cellRange.Row = -1 And cellRange.Column = -1 Then
                    InsDel.Text = StringTable.ReadString(264957)
                    InsDel.Enabled = False
                    Ins.Text = StringTable.ReadString(402172)
                    Ins.Enabled = False
                Else
                    ' An ordinary cell block gets the 419281/419336 labels in the Normal view and
                    ' the 413802/413724 labels in every other view.
                    If _activeViewKind = AppEnums.ActiveTarget.Normal Then ' VI grid.
                        InsDel.Text = StringTable.ReadString(419281)
                        InsDel.Enabled = True
                        Ins.Text = StringTable.ReadString(419336)
                        Ins.Enabled = True
                    Else ' Grid range active.
                        InsDel.Text = StringTable.ReadString(413802)
                        InsDel.Enabled = True
                        Ins.Text = StringTable.ReadString(413724)
                        Ins.Enabled = True
                    End If
                End If
            ' Any session other than None, Warning or Unknown gets the disabled labels, whatever
            ' the selection.
            Case Else ' For disabled, no-selection, multiple-selections.
                InsDel.Text = StringTable.ReadString(264957)
                InsDel.Enabled = False
                Ins.Text = StringTable.ReadString(402172)
                Ins.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Shared Click handler for View items. Named toggles are matched first, and any item not
    ''' listed falls to Case Else as a zoom choice. A newly wired item that is missing from this
    ''' list will therefore have its Text fed to the zoom box.
    ''' </summary>
    Private Sub DispatchMenuClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Application.DoEvents()
        Select Case CType(sender, System.Windows.Forms.ToolStripMenuItem).Name
            Case GetMenuItemThree().Name
                ToggleVarInfo()
            Case GetMenuItemFour().Name
                ToggleActiveView()
            Case GetMenuItem23().Name
                ToggleDescStat()
            Case Menu_View_ShowValueLabels.Name
                ToggleFlagAndRefresh()
            Case Menu_View_Toolbar.Name
                TogglePanel()
            Case Menu_View_BottomBar.Name
                ToggleSidePanel()
            Case GetMenuItem15().Name
                ToggleFormulaPanel()
            Case Else
                ' The item's caption is copied into the zoom combo box, and ApplyZoomText then
                ' applies that text; the caption format must therefore be one that ApplyZoomText
                ' accepts.
                GetComboBoxMain().Text = CType(sender, System.Windows.Forms.ToolStripMenuItem).Text
                ApplyZoomText()
        End Select
    End Sub

    ''' <summary>
    ''' Each of the nine items is set every time, so a previous check is cleared. The comparisons
    ''' use exact Single equality: a factor such as 0.6F, or one that differs by rounding, leaves
    ''' every item unchecked.
    ''' </summary>
    Private Sub UpdateZoomMenuChecks(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_View_Zoom.DropDownOpening
        Menu_View_Zoom_40.Checked = PreviewSpread.ZoomFactor = 0.4F
        Menu_View_Zoom_50.Checked = PreviewSpread.ZoomFactor = 0.5F
        Menu_View_Zoom_75.Checked = PreviewSpread.ZoomFactor = 0.75F
        Menu_View_Zoom_100.Checked = PreviewSpread.ZoomFactor = 1.0F
        Menu_View_Zoom_125.Checked = PreviewSpread.ZoomFactor = 1.25F
        Menu_View_Zoom_150.Checked = PreviewSpread.ZoomFactor = 1.5F
        Menu_View_Zoom_200.Checked = PreviewSpread.ZoomFactor = 2.0F
        Menu_View_Zoom_300.Checked = PreviewSpread.ZoomFactor = 3.0F
        Menu_View_Zoom_400.Checked = PreviewSpread.ZoomFactor = 4.0F
    End Sub

#End Region

End Class
End Namespace
