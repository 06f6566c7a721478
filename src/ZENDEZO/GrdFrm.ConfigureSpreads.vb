' Sets up three spread controls and their column-header renderers, then handles mouse, focus,
' cell-change, scroll and edit-mode events from PreviewSpread. PreviewSpread is configured first
' and acts as the template: Spread and SpreadSheet copy many of its properties. ECHR_Filter is
' likewise the template for six other header renderers. Scroll and viewport-width changes in
' PreviewSpread are pushed to both other spreads. MouseDown and MouseUp share _suppressEventsFlag
' and _sortDirection to lock a column while it is auto-fitted, and EditModeOn and EditModeOff
' attach and detach the same editor MouseDown handler.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread.Model
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PreviewSpread must be set before Spread and SpreadSheet, because those blocks read
    ''' PreviewSpread's property values. Moving them above it would copy the control's defaults
    ''' instead.
    ''' </summary>
    Private Sub ConfigureSpreads()
        '4/13/2010 '2/18/2014 '2/6/2014 '2/10/2014 '2/14/2014

        GlobalSettings.FirstRowIndex = GlobalSettings.ChartHeight
        GlobalSettings.LastRowIndex = GlobalSettings.ChartLeft

        ' The editable grid: drag-drop, drag-fill, paste-to-fill and edit overflow are on, user
        ' formulas are off, and both scroll bars are always visible.
        With PreviewSpread
            .Skin = GlobalSettings.PrimarySpreadSkin
            .AllowCellOverflow = False
            .AutoClipboard = False
            .HorizontalScrollBarPolicy = ScrollBarPolicy.Always
            .VerticalScrollBarPolicy = ScrollBarPolicy.Always
            .AllowDragDrop = True
            .AllowDragFill = True
            .AllowEditOverflow = True
            .AllowUserFormulas = False
            .ClipboardPasteToFill = True
            .EditModeReplace = True
            .ScrollBarShowMax = False
            .ScrollBarMaxAlign = True
            .ScrollTipPolicy = ScrollTipPolicy.Off
            .ScrollBarTrackPolicy = ScrollBarTrackPolicy.Both
            .SuspendAnimations = True
            ' The font family name comes from string table entry 2176 at 10 points. Spread and
            ' SpreadSheet read this Font back from PreviewSpread later.
            .Font = New Font(StringTable.ReadString(2176), 10.0F, FontStyle.Regular)
            .BorderCollapse = CType(-1, BorderCollapse)
            .DefaultSkin = GlobalSettings.PrimarySpreadSkin
            ' Drag-fill copies data only, and its popup menu is turned off two lines below.
            .DragFillDataOnly = True
            .RangeDragFillMode = CType(3, DragFillMode)
            .EnableDragFillMenu = False
        End With

        ' ECRHR2 uses the same color set that ECHR_Filter sets next, but it is written out
        ' literally, so changing one does not change the other.
        With ECRHR2
            .WordWrap = False
            .ActiveBackgroundColor = Color.LightGray
            .NormalBackgroundColor = Color.FromArgb(235, 235, 235)
            .NormalGridLineColor = Color.DarkGray
            .SelectedActiveBackgroundColor = Color.FromArgb(241, 192, 92)
            .SelectedBackgroundColor = Color.FromArgb(255, 213, 141)
            .SelectedGridLineColor = Color.FromArgb(242, 149, 54)
        End With

        ' Template renderer: the six renderers below read WordWrap, every color and TextAlign from
        ' ECHR_Filter. Editing a value here restyles all seven, as long as this block runs first.
        With ECHR_Filter
            .WordWrap = False
            .ActiveBackgroundColor = Color.LightGray
            .NormalBackgroundColor = Color.FromArgb(235, 235, 235)
            .NormalGridLineColor = Color.DarkGray
            .SelectedActiveBackgroundColor = Color.FromArgb(241, 192, 92)
            .SelectedBackgroundColor = Color.FromArgb(255, 213, 141)
            .SelectedGridLineColor = Color.FromArgb(242, 149, 54)
            ' The icon is scaled to 0.7 of its size. Each copy below scales its own icon by the
            ' same factor.
            .Picture = ImageFactory.ScaleImage(ImageResources.Data_Filter, 0.7, True)
            .TextAlign = CType(3, ButtonTextAlign)
        End With

        ' This block and each one after it copy ECHR_Filter and differ only in their Picture.
        With ECHR_Trans
            .WordWrap = ECHR_Filter.WordWrap
            .ActiveBackgroundColor = ECHR_Filter.ActiveBackgroundColor
            .NormalBackgroundColor = ECHR_Filter.NormalBackgroundColor
            .NormalGridLineColor = ECHR_Filter.NormalGridLineColor
            .SelectedActiveBackgroundColor = ECHR_Filter.SelectedActiveBackgroundColor
            .SelectedBackgroundColor = ECHR_Filter.SelectedBackgroundColor
            .SelectedGridLineColor = ECHR_Filter.SelectedGridLineColor
            .Picture = ImageFactory.ScaleImage(ImageResources.Data_TransLock, 0.7, True)
            .TextAlign = ECHR_Filter.TextAlign
        End With

        With ECHR_GroupBy
            .WordWrap = ECHR_Filter.WordWrap
            .ActiveBackgroundColor = ECHR_Filter.ActiveBackgroundColor
            .NormalBackgroundColor = ECHR_Filter.NormalBackgroundColor
            .NormalGridLineColor = ECHR_Filter.NormalGridLineColor
            .SelectedActiveBackgroundColor = ECHR_Filter.SelectedActiveBackgroundColor
            .SelectedBackgroundColor = ECHR_Filter.SelectedBackgroundColor
            .SelectedGridLineColor = ECHR_Filter.SelectedGridLineColor
            .Picture = ImageFactory.ScaleImage(ImageResources.Data_GroupBy, 0.7, True)
            .TextAlign = ECHR_Filter.TextAlign
        End With

        With ECHR_TransFilter
            .WordWrap = ECHR_Filter.WordWrap
            .ActiveBackgroundColor = ECHR_Filter.ActiveBackgroundColor
            .NormalBackgroundColor = ECHR_Filter.NormalBackgroundColor
            .NormalGridLineColor = ECHR_Filter.NormalGridLineColor
            .SelectedActiveBackgroundColor = ECHR_Filter.SelectedActiveBackgroundColor
            .SelectedBackgroundColor = ECHR_Filter.SelectedBackgroundColor
            .SelectedGridLineColor = ECHR_Filter.SelectedGridLineColor
            .Picture = ImageFactory.ScaleImage(ImageResources.Data_FilterTransLock, 0.7, True)
            .TextAlign = ECHR_Filter.TextAlign
        End With

        With ECHR_FilterGroupBy
            .WordWrap = ECHR_Filter.WordWrap
            .ActiveBackgroundColor = ECHR_Filter.ActiveBackgroundColor
            .NormalBackgroundColor = ECHR_Filter.NormalBackgroundColor
            .NormalGridLineColor = ECHR_Filter.NormalGridLineColor
            .SelectedActiveBackgroundColor = ECHR_Filter.SelectedActiveBackgroundColor
            .SelectedBackgroundColor = ECHR_Filter.SelectedBackgroundColor
            .SelectedGridLineColor = ECHR_Filter.SelectedGridLineColor
            .Picture = ImageFactory.ScaleImage(ImageResources.Data_FilterGroupBy, 0.7, True)
            .TextAlign = ECHR_Filter.TextAlign
        End With

        With ECHR_TransGroupBy
            .WordWrap = ECHR_Filter.WordWrap
            .ActiveBackgroundColor = ECHR_Filter.ActiveBackgroundColor
            .NormalBackgroundColor = ECHR_Filter.NormalBackgroundColor
            .NormalGridLineColor = ECHR_Filter.NormalGridLineColor
            .SelectedActiveBackgroundColor = ECHR_Filter.SelectedActiveBackgroundColor
            .SelectedBackgroundColor = ECHR_Filter.SelectedBackgroundColor
            .SelectedGridLineColor = ECHR_Filter.SelectedGridLineColor
            .Picture = ImageFactory.ScaleImage(ImageResources.Data_TransLockGroupBy, 0.7, True)
            .TextAlign = ECHR_Filter.TextAlign
        End With

        ' This is the last of the six copies. A new combination renderer would follow the same
        ' pattern with its own icon.
        With ECHR_TransFilterGroupBy
            .WordWrap = ECHR_Filter.WordWrap
            .ActiveBackgroundColor = ECHR_Filter.ActiveBackgroundColor
            .NormalBackgroundColor = ECHR_Filter.NormalBackgroundColor
            .NormalGridLineColor = ECHR_Filter.NormalGridLineColor
            .SelectedActiveBackgroundColor = ECHR_Filter.SelectedActiveBackgroundColor
            .SelectedBackgroundColor = ECHR_Filter.SelectedBackgroundColor
            .SelectedGridLineColor = ECHR_Filter.SelectedGridLineColor
            .Picture = ImageFactory.ScaleImage(ImageResources.Data_FilterTransLockGroupBy, 0.7, True)
            .TextAlign = ECHR_Filter.TextAlign
        End With

        ' Spread uses the secondary skin, shows the horizontal bar only as needed and shows the
        ' scroll bar maximum, unlike PreviewSpread. The other behavior is copied from
        ' PreviewSpread.
        With Spread
            .Skin = GlobalSettings.SecondarySpreadSkin
            .AllowCellOverflow = PreviewSpread.AllowCellOverflow
            .AutoClipboard = PreviewSpread.AutoClipboard
            .HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded
            .VerticalScrollBarPolicy = ScrollBarPolicy.Always
            .AllowDragDrop = PreviewSpread.AllowDragDrop
            .AllowDragFill = PreviewSpread.AllowDragFill
            .AllowEditOverflow = PreviewSpread.AllowEditOverflow
            .AllowUserFormulas = PreviewSpread.AllowUserFormulas
            .ClipboardPasteToFill = PreviewSpread.ClipboardPasteToFill
            .EditModeReplace = PreviewSpread.EditModeReplace
            .ScrollBarTrackPolicy = PreviewSpread.ScrollBarTrackPolicy
            .ScrollTipPolicy = ScrollTipPolicy.Off
            ' Spread takes PreviewSpread's UndoManager instead of keeping its own.
            .UndoManager = PreviewSpread.UndoManager
            .SuspendAnimations = PreviewSpread.SuspendAnimations
            .Font = PreviewSpread.Font
            .BorderCollapse = PreviewSpread.BorderCollapse
            .ScrollBarShowMax = True
            .ScrollBarMaxAlign = True
            ' Spread's active sheet is set to PreviewSheet.
            .ActiveSheet = PreviewSheet
            .DefaultSkin = GlobalSettings.SecondarySpreadSkin
            .DragFillDataOnly = PreviewSpread.DragFillDataOnly
            .RangeDragFillMode = PreviewSpread.RangeDragFillMode
            .EnableDragFillMenu = PreviewSpread.EnableDragFillMenu
        End With

        ' The report grid has drag-drop, drag-fill, edit overflow, formulas and paste-to-fill off.
        ' Its copies include all headers, and its selection block is not kept.
        With SpreadSheet
            .Skin = GlobalSettings.ReportSpreadSkin
            .AllowCellOverflow = PreviewSpread.AllowCellOverflow
            .AutoClipboard = PreviewSpread.AutoClipboard
            .HorizontalScrollBarPolicy = ScrollBarPolicy.Always
            .VerticalScrollBarPolicy = ScrollBarPolicy.Always
            .AllowDragDrop = False
            .AllowDragFill = False
            .AllowEditOverflow = False
            .AllowUserFormulas = False
            .ClipboardPasteToFill = False
            .ClipboardOptions = ClipboardOptions.AllHeaders
            .EditModeReplace = False
            .ScrollBarTrackPolicy = PreviewSpread.ScrollBarTrackPolicy
            .ScrollTipPolicy = ScrollTipPolicy.Off
            .SuspendAnimations = PreviewSpread.SuspendAnimations
            .RetainSelectionBlock = False
            .Font = PreviewSpread.Font
            .BorderCollapse = PreviewSpread.BorderCollapse
            .ScrollBarShowMax = False
            .ScrollBarMaxAlign = True
            .DefaultSkin = GlobalSettings.ReportSpreadSkin
        End With

        ' A new action, an undo and a redo all go to OnUndoPerformed. Each call of
        ' ConfigureSpreads adds another subscription, so it should run once per form.
        AddHandler PreviewSpread.UndoManager.ActionComplete, AddressOf OnUndoPerformed
        AddHandler PreviewSpread.UndoManager.UndoComplete, AddressOf OnUndoPerformed
        AddHandler PreviewSpread.UndoManager.RedoComplete, AddressOf OnUndoPerformed

        ' The distance is applied before Panel1 is collapsed, so it is the position restored when
        ' the panel is shown again.
        GetSplitContainer.SplitterDistance = SplitterPosition   '12/29/2008
        GetSplitContainer.Panel1MinSize = LeftPanelMinSize
        GetSplitContainer.Panel1Collapsed = True    '2/20/2008

        Try     '7/18/2007
            ' Math.Max keeps the distance at least Panel1MinSize. For example, MinLeftPanelSize
            ' 150 with a minimum of 200 gives 200. If this line throws, Panel2MinSize on the next
            ' line is never set.
            GetMainSplitter.SplitterDistance = Math.Max(MinLeftPanelSize, GetMainSplitter.Panel1MinSize)     '10/7/2004
            GetMainSplitter.Panel2MinSize = RightPanelMinSize
        Catch ex As Exception
            'Protection for when the size goes below the min when maximizing from a forced minimize.
        End Try

        ' Placeholder shown in the empty text editor.
        TextEditor.PromptText = "Enter Graph Names Here"
        ' Three digit placeholders.
        FormatInfo.FormatString = "###"

    End Sub
    ''' <summary>
    ''' Despite its name, this handles MouseDown and acts only when Clicks is 2 with the left
    ''' button. On a header resize edge it auto-fits that column through the undo manager. Elsewhere
    ''' in the matched hit area it clears the selection and opens the variable info command.
    ''' </summary>
    Private Sub OnSpreadDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PreviewSpread.MouseDown
        ' And evaluates both operands. That is harmless here, since both are plain comparisons.
        If e.Clicks = 2 And e.Button = MouseButtons.Left Then
            Dim HitTestInformation As HitTestInformation = PreviewSpread.HitTest(e.X, e.Y)
            If HitTestInformation.Type = CType(4, HitTestType) Then
                If HitTestInformation.HeaderInfo.InColumnResize = True Then
                    ' These two fields tell OnSpreadMouseUpEndResize which column to unlock.
                    ' _sortDirection holds a column index here.
                    _suppressEventsFlag = True
                    _sortDirection = HitTestInformation.HeaderInfo.ResizingColumn
                    ' The column stays non-resizable until MouseUp, so the second click does not
                    ' begin a drag-resize while the auto-fit runs.
                    Sheet.Columns(HitTestInformation.HeaderInfo.ResizingColumn).Resizable = False
                    Dim Undo_ColumnAutoFit As New ColumnWidthChangeUndoAction(HitTestInformation.HeaderInfo.ResizingColumn)
                    ' Running the resize as an undo action makes it undoable and raises
                    ' ActionComplete, which reaches OnUndoPerformed.
                    PreviewSpread.UndoManager.PerformUndoAction(Undo_ColumnAutoFit)
                Else
                    ' The selection is cleared before the menu click, so the command runs without
                    ' a selected range.
                    Sheet.Models.Selection.ClearSelection()
                    Me.Menu_Data_VariableInfo_Name.PerformClick()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' This pairs with the double-click branch. It does nothing unless that branch set
    ''' _suppressEventsFlag.
    ''' </summary>
    Private Sub OnSpreadMouseUpEndResize(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PreviewSpread.MouseUp
        If _suppressEventsFlag Then
            ' Pending messages are processed while the column is still locked. Resizing is then
            ' restored and the flag cleared.
            Application.DoEvents()
            Sheet.Columns(_sortDirection).Resizable = True
            _suppressEventsFlag = False
        End If
    End Sub
    ''' <summary>
    ''' Every cell entry refreshes the status for the current selection.
    ''' </summary>
    Private Sub OnEnterCell3(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles PreviewSpread.EnterCell
        Call UpdateStatusForSelection()
    End Sub
    ''' <summary>
    ''' Each time PreviewSpread gains focus, the session goes back to None and the view to Normal.
    ''' The status and renderers are then refreshed for that view.
    ''' </summary>
    Private Sub OnFormStateLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewSpread.GotFocus
        _analysisSession = AppEnums.AnalysisSession.None
        _activeViewKind = AppEnums.ActiveTarget.Normal
        Call UpdateStatusForSelection()
        Call ApplyFocusRenderers(_activeViewKind)
    End Sub
    ''' <summary>
    ''' CellChanged runs this only when P-values are hidden, the form is loaded and the editor box
    ''' lacks focus. AddSelectedRows at the end runs in every case.
    ''' </summary>
    Friend Sub OnSheetViewChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SheetViewEventArgs) Handles Sheet.CellChanged
        'Save the row and column and information whenever a new cell has been selected or the user leaves the spreadsheet.
        If Not GlobalSettings.IsPValueShown Then
            If GrdFrmLoadedFlag Then
                If Not GetEditorTextBox.Focused Then
                    If Not _sheetDirtyFlag Then
                        ' The anchor keeps the 0-based cell, while ProcDataHelpers takes 1-based
                        ' indices.
                        _anchorRow = e.Row
                        _anchorColumn = e.Column
                        ' GrdFrmLoadedFlag is cleared during the write, so a CellChanged raised by
                        ' WriteCellValue fails the check above and does not recurse. For example,
                        ' Row 0 and Column 2 rewrite cell (1, 3) with its own value.
                        GrdFrmLoadedFlag = False
                        ProcDataHelpers.WriteCellValue(Sheet, e.Row + 1, e.Column + 1, ProcDataHelpers.GetCellValue(Sheet, e.Row + 1, e.Column + 1))
                        GrdFrmLoadedFlag = True
                    Else
                        ' When the sheet is dirty, no write is made. A Prepare processor state
                        ' moves to Read.
                        If _dataProcessor = AppEnums.DataProcessor.Prepare Then _dataProcessor = AppEnums.DataProcessor.Read '10/5/2009
                    End If

                    If Not _autoRecalcFlag Then
                        ' The range passed is 1-based and inclusive. For example, Row 4 with
                        ' RowCount 3 covers rows 5 to 7, and the columns are computed the same
                        ' way. It is skipped while _autoRecalcFlag is set.
                        FilterEvaluator.TryApplyRowChanges(e.Row + 1, e.Row + e.RowCount, e.Column + 1, e.Column + e.ColumnCount, False, False)
                    End If
                End If
            End If
        Else
            ' With P-values shown, nothing is written. The selected row index is set to 1 and grid
            ' lines are turned on.
            GlobalSettings.SelectedRowIndex = 1
            GlobalSettings.ShowGridLines = True
        End If
        ' The starting column is 1-based, followed by the number of columns changed.
        AddSelectedRows(e.Column + 1, e.ColumnCount)
    End Sub
    ''' <summary>
    ''' Horizontal scrolling in PreviewSpread moves the same column viewport in Spread and in
    ''' SpreadSheet, keeping their columns aligned.
    ''' </summary>
    Private Sub OnLeftChange(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeftChangeEventArgs) Handles PreviewSpread.LeftChange
        Call ShowColumnInView(e.ColumnViewportIndex, PreviewSpread, Spread)
        Call ShowColumnInView(e.ColumnViewportIndex, PreviewSpread, SpreadSheet)
    End Sub
    ''' <summary>
    ''' A viewport width change is copied to both other spreads, so their column splits match
    ''' PreviewSpread's.
    ''' </summary>
    Private Sub OnColumnViewportWidthChanged2(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.ColumnViewportWidthChangedEventArgs) Handles PreviewSpread.ColumnViewportWidthChanged
        Call SyncViewportColumns(e.ViewportIndex, PreviewSpread, Spread)
        Call SyncViewportColumns(e.ViewportIndex, PreviewSpread, SpreadSheet)
    End Sub
    Private Sub OnScrollTipFetch2(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.ScrollTipFetchEventArgs) Handles PreviewSpread.ScrollTipFetch
        ' Only when e.Row is -1 does the tip show the column's label. Otherwise the tip text is
        ' left unchanged.
        If e.Row = -1 Then
            e.TipText = Sheet.Columns(e.Column).Label
        End If
    End Sub


    ''' <summary>
    ''' The editor MouseDown handler added here is removed in OnEditModeExited, so each edit session
    ''' has one subscription.
    ''' </summary>
    Private Sub OnEditModeEntered(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewSpread.EditModeOn
        AddHandler PreviewSpread.EditingControl.MouseDown, AddressOf OnEditorContextMouseDown ' The MouseDown event is undefined for the regular spreadsheet event hander.

        ' Undo and redo buttons are off during editing. OnEditModeExited re-enables them from the
        ' undo lists.
        GetToolButtonFour.Enabled = False
        GetToolButtonFive.Enabled = False

        Menu_Edit_Undo.Text = Context_Formula_Undo.Text
        ' The value the cell held when editing began is saved before the arrow-key handling below
        ' receives it.
        _cellValue = Sheet.ActiveCell.Value


        PreviewSpread.EditingControl.ContextMenuStrip = Context_FormulaBox

        Context_Formula_Undo.Enabled = False      '3/23/2014  To ensure its always disabled here.


        ' The session is marked Critical for the length of the edit. OnFormStateLoad resets it to
        ' None on the next focus.
        _analysisSession = AppEnums.AnalysisSession.Critical
        Call FormatParser.SetArrowKeyHandling(PreviewSpread, _cellValue)
    End Sub
    Private Sub OnEditModeExited(ByVal sender As Object, ByVal e As EventArgs) Handles PreviewSpread.EditModeOff
        'This multiple use routine is important, since the user can edit without clicking on the sheet.

        RemoveHandler PreviewSpread.EditingControl.MouseDown, AddressOf OnEditorContextMouseDown 'This is so the Mouse Down event wont give the wrong menu when not in the editor mode.

        ' A Nothing list is treated as empty, which leaves the button disabled.
        If PreviewSpread.UndoManager.UndoList IsNot Nothing Then
            GetToolButtonFour.Enabled = (PreviewSpread.UndoManager.UndoList.Count > 0)
        Else
            GetToolButtonFour.Enabled = False
        End If
        Menu_Edit_Undo.Enabled = GetToolButtonFour.Enabled    '4/23/2007

        If PreviewSpread.UndoManager.RedoList IsNot Nothing Then
            GetToolButtonFive.Enabled = (PreviewSpread.UndoManager.RedoList.Count > 0)
        Else
            GetToolButtonFive.Enabled = False
        End If
        GetMenuItemSlot12.Enabled = GetToolButtonFive.Enabled    '4/23/2007

        ' The Undo menu text set in OnEditModeEntered is replaced with _lastSearchText.
        Menu_Edit_Undo.Text = _lastSearchText

        ' Arrow-key handling is reset with 0 instead of a cell value.
        Call FormatParser.SetArrowKeyHandling(PreviewSpread, 0)
    End Sub
    ''' <summary>
    ''' Only the right button opens the formula context menu. It appears at the click point relative
    ''' to the control that raised the event.
    ''' </summary>
    Private Sub OnEditorContextMouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        If e.Button = MouseButtons.Right Then PreviewSpread.EditingControl.ContextMenuStrip.Show(CType(sender, Control), New Point(e.X, e.Y))
    End Sub

End Class
End Namespace
