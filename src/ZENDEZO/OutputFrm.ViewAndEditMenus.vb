' Routes the output form's View, Zoom, Edit, context-menu and Help commands to the text control
' textControl1, and keeps those menus' check marks, enabled states and captions in step with it.
' Cut, Copy and Paste share a handshake through GlobalSettings. When a selected non-WMF image is
' cut or copied, ExportImageToClipboard stores its scalings in _scrollOffset and _zoomPercent,
' stores the clipboard image's PNG byte length in LastUpdateCheckTicks, and sets UpdateCheckCount
' to 1; Paste rebuilds the image from a file only while that flag and length still match.
' Selections containing images are copied through an off-screen temporary TextControl loaded from
' an RTF copy of the document. CopySelectionAsRichText adds a table pass over that copy:
' MarkSelectedTables, then AppendSuffixToCells, then a rewrite of the plain-text clipboard format.
Imports System.ComponentModel
Imports System.IO

Imports TXTextControl
Imports Reporting
Imports DGC = System.Drawing.Imaging

Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits Form

    ''' <summary>
    ''' One handler serves all these View items by comparing the clicked item's Name against each
    ''' item's Name. Each item name must therefore be unique, or an earlier Case would capture a
    ''' later one's click.
    ''' </summary>
    Private Sub HandleViewMenuClick(sender As Object, e As EventArgs) Handles CopyItem.Click, PasteItem.Click, SelectAllItem.Click, FindItem.Click,
            UndoMenuItem.Click, ExportMenuItem.Click, MenuItemSix2.Click, MenuItemSeven.Click,
            PrintAllMenuItem.Click, SettingsMenuItem.Click, MenuItemTwo2.Click, SaveMenuItem.Click,
            PrintMenuItem.Click

        'Get the menu item that was clicked
        Dim nextItem As String = CType(sender, ToolStripMenuItem).Name
        ' Declared once and shared by the two page-navigation branches; each branch sets its
        ' variable from the current input page before using it.
        Dim currentPage, nextPage As Integer

        ' The panel toggles, the two view modes, the three page-fit states, the page moves and the
        ' PageTree expand/collapse actions are each reached by exactly one item.
        Select Case nextItem
            Case UndoMenuItem.Name
                TogglePanel()
            Case SelectAllItem().Name
                ToggleFindPanel()
            Case ExportMenuItem.Name
                ToggleSidebar()
            Case FindItem().Name
                ToggleInfoPanel()
                ' Focus is returned to the text control after the info panel toggles, so keyboard
                ' input keeps going to the document.
                textControl1.Focus()
            Case CopyItem().Name
                SetViewMode(1)
            Case PasteItem().Name
                SetViewMode(0)
            Case PrintAllMenuItem.Name
                SetPageFitState(_PageFit.Normal, True)
            Case SettingsMenuItem.Name
                SetPageFitState(_PageFit.FitToWidth, True)
            Case GetMenuItemTwo2().Name
                SetPageFitState(_PageFit.FitToWindow, True)
            Case SaveMenuItem.Name
                'Move to the previous page
                textControl1.Focus()
                currentPage = textControl1.InputPosition.Page
                ' Clamped at page 1: on page 3 the caret moves to page 2, but on page 1 it stays
                ' on page 1 and the view only re-scrolls.
                If currentPage > 1 Then
                    currentPage = currentPage - 1
                End If
                textControl1.InputPosition = New InputPosition(currentPage, 1, 0)
                ' Lets the control process the position change first, so InputPosition.Location
                ' reflects the new caret before the scroll offset is computed.
                Application.DoEvents()
                ' Scrolls so that the caret's Y location ends up 1200 control units below the
                ' visible top, with a fixed horizontal offset of -700.
                textControl1.ScrollLocation = New Point(-700, textControl1.InputPosition.Location.Y - 1200)
                Application.DoEvents()
            Case PrintMenuItem.Name
                'Move to the next page
                textControl1.Focus()
                nextPage = textControl1.InputPosition.Page
                ' Clamped at textControl1.Pages, so on the last page the caret returns to that
                ' page's first line instead of moving past the end.
                If nextPage < textControl1.Pages Then
                    nextPage = nextPage + 1
                End If
                textControl1.InputPosition = New InputPosition(nextPage, 1, 0)
                Application.DoEvents()
                textControl1.ScrollLocation = New Point(-700, textControl1.InputPosition.Location.Y - 1200)
                Application.DoEvents()
            Case MenuItemSix2.Name
                PageTree.ExpandAll()
            Case MenuItemSeven.Name
                PageTree.CollapseAll()
        End Select
    End Sub
    ''' <summary>
    ''' Runs each time the Zoom submenu opens, so the checks always mirror the current ZoomFactor,
    ''' including one set by FormatComboBox.
    ''' </summary>
    Private Sub UpdateZoomMenuChecks(sender As Object, e As EventArgs) Handles Menu_View_Zoom.DropDownOpening

        'Update the zoom checkmarks

        Menu_View_Zoom_25().Checked = (textControl1.ZoomFactor = 25)
        ' Only exact matches are checked; a zoom such as 110 leaves every item unchecked.
        Menu_View_Zoom_50().Checked = (textControl1.ZoomFactor = 50)
        Menu_View_Zoom_75().Checked = (textControl1.ZoomFactor = 75)
        Menu_View_Zoom_100().Checked = (textControl1.ZoomFactor = 100)
        Menu_View_Zoom_125().Checked = (textControl1.ZoomFactor = 125)
        Menu_View_Zoom_150().Checked = (textControl1.ZoomFactor = 150)
        Menu_View_Zoom_200().Checked = (textControl1.ZoomFactor = 200)
    End Sub
    ''' <summary>
    ''' The zoom value is parsed from the clicked item's caption text, not from its name, so the
    ''' captions must reduce to integers.
    ''' </summary>
    Private Sub ApplyZoomSelection(sender As Object, e As EventArgs) Handles Menu_View_Zoom_25.Click, Menu_View_Zoom_50.Click, Menu_View_Zoom_75.Click, Menu_View_Zoom_100.Click,
            Menu_View_Zoom_125.Click, Menu_View_Zoom_150.Click, Menu_View_Zoom_200.Click
        'Updates zoom factor based on the menu that was clicked.
        Dim zoomString As String = CType(sender, ToolStripMenuItem).Text
        Dim stripText As String = StringTable.ReadString(29421)
        ' Strips every occurrence of a string-table text from the caption so the remainder
        ' converts with CInt; a caption that reduces to "150" sets ZoomFactor to 150.
        ListSamples.RemoveAllOccurrences(zoomString, stripText)
        textControl1.ZoomFactor = CInt(zoomString)
        ' Echoes the applied zoom back into FormatComboBox, keeping the combo box and the menu
        ' checks in agreement.
        FormatComboBox.Text = CStr(textControl1.ZoomFactor)
    End Sub
    ''' <summary>
    ''' Recomputed on each Edit menu opening, because undo, redo, copy and paste availability change
    ''' with every edit and selection.
    ''' </summary>
    Private Sub UpdateEditMenuState(sender As Object, e As EventArgs) Handles Menu_Edit.DropDownOpening
        'Sets the enabled status of the various Edit menu commands.
        ZoomInItem().Enabled = textControl1.CanUndo
        ZoomOutItem().Enabled = textControl1.CanRedo
        ' Cut and Copy are both gated on CanCopy, so both need a non-empty selection.
        FitWidthItem().Enabled = textControl1.CanCopy
        FitPageItem().Enabled = textControl1.CanCopy
        ActualSizeItem().Enabled = textControl1.CanPaste

        'Set the names for the undo and redo actions
        ZoomInItem().Text = StringTable.ReadString(279607) & textControl1.UndoActionName
        ZoomOutItem().Text = StringTable.ReadString(279620) & textControl1.RedoActionName
        ' The image-only item and its separator are shown only while an image is selected in the
        ' control.
        If textControl1.Images.GetItem() IsNot Nothing Then
            MenuItem06.Visible = True
            Separator07.Visible = True
        Else
            MenuItem06.Visible = False
            Separator07.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same enabling rules as UpdateEditMenuState, applied to the context menu's own items when it
    ''' opens.
    ''' </summary>
    Private Sub UpdateEditMenuOnPopup(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        'Sets the enabled status of the various Edit menu commands when the edit menu is opened.
        MenuItem07.Enabled = textControl1.CanUndo
        MenuItem08.Enabled = textControl1.CanRedo
        ContextMenu_Edit_Cut().Enabled = textControl1.CanCopy
        ContextMenu_Edit_Copy().Enabled = textControl1.CanCopy
        ContextMenu_Edit_Paste().Enabled = textControl1.CanPaste

        'Set the names for the undo and redo actions
        MenuItem07.Text = StringTable.ReadString(279607) & textControl1.UndoActionName
        MenuItem08.Text = StringTable.ReadString(279620) & textControl1.RedoActionName
        If textControl1.Images.GetItem() IsNot Nothing Then
            MenuItemThree.Visible = True
            Separator08.Visible = True
        Else
            MenuItemThree.Visible = False
            Separator08.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Each Case pairs a main-menu item with its context-menu counterpart, so both surfaces run the
    ''' same routine.
    ''' </summary>
    Private Sub HandleEditMenuClick(sender As Object, e As EventArgs) Handles ZoomInItem.Click, MenuItem07.Click, ZoomOutItem.Click, MenuItem08.Click,
            MenuItem06.Click, MenuItemThree.Click, FitWidthItem.Click, ContextMenu_Edit_Cut.Click,
            FitPageItem.Click, ContextMenu_Edit_Copy.Click, ActualSizeItem.Click, ContextMenu_Edit_Paste.Click,
            MenuItem09.Click, HelpItem.Click, AboutItem.Click, MenuItem11.Click,
            PrintPreviewMenuItem.Click, MenuItem12.Click, ExitItem.Click, UndoItem.Click,
            MenuItem14.Click
        'Edit menu commands - Actually performs the action.
        Dim nextItem As String = CType(sender, ToolStripMenuItem).Name

        Select Case nextItem
            Case ZoomInItem().Name, MenuItem07.Name
                Undo()
            Case ZoomOutItem().Name, MenuItem08.Name
                Redo()
            ' The image-only items made visible by the two opening handlers route here.
            Case MenuItem06.Name, MenuItemThree.Name
                ExportPageImage()
            Case FitWidthItem().Name, ContextMenu_Edit_Cut().Name
                Cut()
            Case FitPageItem().Name, ContextMenu_Edit_Copy().Name
                Copy()
            Case ActualSizeItem().Name, ContextMenu_Edit_Paste().Name
                Paste()
            Case MenuItem04.Name, MenuItem09.Name
                Font()
            Case HelpItem().Name, menuItem10.Name
                ' This branch clears the current selection through textControl1.Clear; the next
                ' branch selects the whole document.
                textControl1.Clear()
            Case AboutItem().Name, MenuItem11.Name
                textControl1.SelectAll()
            Case PrintPreviewMenuItem.Name, MenuItem12.Name
                WritePageBreak()
            Case ExitItem().Name, menuItem13.Name
                Find()
            Case UndoItem().Name, MenuItem14.Name
                textControl1.Replace()
        End Select
    End Sub
    ''' <summary>
    ''' Puts the selected image on the clipboard and arms the paste handshake read by Paste. The
    ''' image is passed ByRef and its SaveMode is changed during the call.
    ''' </summary>
    Private Sub ExportImageToClipboard(ByRef img As TXTextControl.Image)
        img.ExportFileName = StringTable.ReadString(279633)
        img.ExportFilterIndex = 5
        ' While SaveAsFileReference is set, saving the document writes the image out as a file
        ' under ImageSavePath, not inline.
        img.SaveMode = ImageSaveMode.SaveAsFileReference
        Dim myXML As New TXTextControl.SaveSettings()
        myXML.ImageSavePath = GlobalSettings.ZAxisLabel & StringTable.ReadString(163827)
        ' The document is saved as RTF so the referenced image file is written before the
        ' clipboard copy.
        textControl1.Save(GlobalSettings.YAxisLabel & StringTable.ReadString(279654), StreamType.RichTextFormat, myXML)

        textControl1.Copy()

        ' The scalings are kept so Paste can restore the image at the same size; Paste writes
        ' _scrollOffset back to HorizontalScaling and _zoomPercent to VerticalScaling.
        _scrollOffset = img.HorizontalScaling
        _zoomPercent = img.VerticalScaling

        ' Restores inline saving for the image in the live document after the file-reference save.
        img.SaveMode = ImageSaveMode.SaveAsData

        'need to load an image from the Clipboard to get the image's physical size.
        GlobalSettings.LastUpdateCheckTicks = GetClipboardImageSize()

        ' A flag value of 1 arms the handshake; Cut, Copy and Paste reset it to 0 when a normal
        ' text or WMF path is taken.
        GlobalSettings.UpdateCheckCount = 1
    End Sub
    '
    ' Gets the image size from the clipboard.
    '
    Private Function GetClipboardImageSize() As Integer

        '
        'Need to load an image from the Clipboard so we can get the image's physical size.
        '
        Dim oImage As System.Drawing.Image = Clipboard.GetImage()
        Dim MemStream As New MemoryStream()
        oImage.Save(MemStream, DGC.ImageFormat.Png)
        ' A PNG of 48,213 bytes returns 48213; two different images can still give the same
        ' length.
        GetClipboardImageSize = CInt(MemStream.Length)
        MemStream.Close()
        oImage.Dispose()

    End Function
    'Subroutines called from menu commands.
    Public Sub Cut()
        ' There are three paths: text or no selection, a WMF image, or any other selected image.
        ' Each path first clears or arms the UpdateCheckCount flag so Paste knows which kind of
        ' data was placed on the clipboard.
        Dim their_image As TXTextControl.Image

        their_image = textControl1.Images.GetItem()

        If their_image Is Nothing Then 'Text is selected or not selected
            Dim select_content As TXTextControl.Selection

            select_content = textControl1.Selection
            GlobalSettings.UpdateCheckCount = 0

            ' If the text selection spans an image, the range is copied through a temporary
            ' control and then removed with Clear. Otherwise the control's own Cut is used.
            If SelectionContainsImage(select_content) Then
                CopySelectionAsImage(select_content)
                textControl1.Clear()
            Else
                GlobalSettings.UpdateCheckCount = 0
                textControl1.Cut()
            End If

            Exit Sub
        End If

        ' WMF images go through the control's own Cut; other images are exported by
        ' ExportImageToClipboard and then removed from the Images collection.
        If AutoReportModule.IsWmfFile(their_image.FileName) Then
            GlobalSettings.UpdateCheckCount = 0
            textControl1.Cut()
        Else
            ExportImageToClipboard(their_image)
            Dim success = textControl1.Images.Remove(their_image)
        End If

    End Sub
    ''' <summary>
    ''' Same three paths as Cut, but nothing is removed from the document.
    ''' </summary>
    Public Sub Copy()
        Dim their_image As TXTextControl.Image

        their_image = textControl1.Images.GetItem()

        If their_image Is Nothing Then 'Text is selected or not selected
            Dim select_content As TXTextControl.Selection

            select_content = textControl1.Selection
            GlobalSettings.UpdateCheckCount = 0

            If SelectionContainsImage(select_content) Then
                CopySelectionAsImage(select_content)
                Exit Sub
            Else
                textControl1.Copy()
                Exit Sub
            End If
        End If

        If AutoReportModule.IsWmfFile(their_image.FileName) Then
            GlobalSettings.UpdateCheckCount = 0
            textControl1.Copy()
            Exit Sub
        Else
            ExportImageToClipboard(their_image)
        End If

    End Sub
    Public Sub Paste()
        ' Takes the image path only when the handshake is armed, the clipboard holds an image, and
        ' its PNG length equals the one recorded at copy time. For example, 48213 at copy and
        ' 48213 now rebuilds the image, while 51002 falls back to a normal paste.
        If GlobalSettings.UpdateCheckCount = 1 Then
            If Clipboard.ContainsImage Then
                Dim test_size As Integer = GetClipboardImageSize()
                If test_size = GlobalSettings.LastUpdateCheckTicks Then
                    Dim p1 As New TXTextControl.Image
                    p1.FilterIndex = 0
                    ' The image is reloaded from a file under GlobalSettings.ZAxisLabel, with the
                    ' scalings saved at copy time.
                    p1.FileName = GlobalSettings.ZAxisLabel & StringTable.ReadString(279683)
                    p1.VerticalScaling = _zoomPercent
                    p1.HorizontalScaling = _scrollOffset
                    p1.SaveMode = ImageSaveMode.SaveAsData
                    ' Position -1 is passed to Images.Add for the insertion point.
                    Dim success = textControl1.Images.Add(p1, -1)
                Else
                    ' A mismatch means the clipboard was replaced since the export, so the flag is
                    ' disarmed before the normal paste.
                    GlobalSettings.UpdateCheckCount = 0
                    textControl1.Paste()
                End If
            Else
                GlobalSettings.UpdateCheckCount = 0
                textControl1.Paste()
            End If
        Else
            textControl1.Paste()
        End If
    End Sub
    Public Sub Undo()
        textControl1.Undo()
    End Sub
    Public Sub Redo()
        textControl1.Redo()
    End Sub
    Public Sub Find()
        textControl1.Find()
    End Sub
    Public Sub Font()
        Dim myresult As DialogResult

        ' The dialog result is stored but not read.
        myresult = textControl1.FontDialog()
    End Sub

    ''' <summary>
    ''' Copies the selected range from a full RTF copy of the document, saved with images as data,
    ''' so images inside the range travel with the copied text.
    ''' </summary>
    Private Sub CopySelectionAsImage(select_content As Selection)

        Dim temp_control As New TXTextControl.TextControl()
        temp_control.SendToBack()
        ' The temporary control is placed at -500,-500 behind other controls, keeping it out of
        ' sight while it is hosted on the panel.
        temp_control.Left = -500
        temp_control.Top = -500
        ' Adding it to the panel gives it a parent before Load and Copy are called on it.
        GetPanelOne().Controls.Add(temp_control)

        Dim myXML As New TXTextControl.SaveSettings
        Dim save_file_name As String = GlobalSettings.YAxisLabel & StringTable.ReadString(279706)

        myXML.ImageSaveMode = ImageSaveMode.SaveAsData
        textControl1.Save(save_file_name, StreamType.RichTextFormat, myXML)

        temp_control.Load(save_file_name, StreamType.RichTextFormat)
        temp_control.Focus()
        Application.DoEvents()
        ' The selection offsets from textControl1 are reused unchanged, because the temporary
        ' control holds the same document content.
        temp_control.Selection.Start = select_content.Start
        temp_control.Selection.Length = select_content.Length
        temp_control.Copy()
        Application.DoEvents()

        ' The temporary RTF file, the hosted control and its resources are released in that order,
        ' and focus then returns to the main control.
        PathHelper.DeleteFile(save_file_name)
        GetPanelOne().Controls.Remove(temp_control)
        temp_control.Dispose()
        Application.DoEvents()

        textControl1.Focus()
    End Sub

    ''' <summary>
    ''' Returns True when any image's TextPosition lies in the inclusive range from Start to Start
    ''' plus Length. With start 10 and length 5, an image at 15 counts but one at 16 does not; an
    ''' empty selection matches an image exactly at the caret.
    ''' </summary>
    Private Function SelectionContainsImage(ByRef select_content As Selection) As Boolean

        Dim sel_start = select_content.Start
        Dim sel_end = select_content.Start + select_content.Length

        Dim image_found = False

        For Each loc_image As TXTextControl.Image In textControl1.Images
            If (loc_image.TextPosition >= sel_start And loc_image.TextPosition <= sel_end) Then
                image_found = True
                Exit For
            End If
        Next

        SelectionContainsImage = image_found

    End Function
    ''' <summary>
    ''' Performs the same temporary-control copy as CopySelectionAsImage. When tables fall in the
    ''' range, it then replaces the clipboard with the original RTF plus a modified plain-text
    ''' version.
    ''' </summary>
    Private Sub CopySelectionAsRichText(select_content As Selection)

        Dim temp_control As New TXTextControl.TextControl()
        temp_control.SendToBack()
        temp_control.Left = -500
        temp_control.Top = -500
        GetPanelOne().Controls.Add(temp_control)

        Dim myXML As New TXTextControl.SaveSettings
        Dim save_file_name As String = GlobalSettings.YAxisLabel & StringTable.ReadString(279706)

        myXML.ImageSaveMode = ImageSaveMode.SaveAsData
        textControl1.Save(save_file_name, StreamType.RichTextFormat, myXML)

        temp_control.Load(save_file_name, StreamType.RichTextFormat)
        temp_control.Focus()
        Application.DoEvents()
        temp_control.Selection.Start = select_content.Start
        temp_control.Selection.Length = select_content.Length
        temp_control.Copy()
        Application.DoEvents()

        ' MarkSelectedTables returns CInt(True), which is -1, when a table is in range, so any
        ' nonzero value means tables were found and marked.
        If MarkSelectedTables(select_content, temp_control, True) <> 0 Then
            ' The RTF is captured before AppendSuffixToCells changes the cells, so the clipboard's
            ' RTF format keeps the unmodified cell text.
            Dim rtf_string = Clipboard.GetText(TextDataFormat.Rtf)
            AppendSuffixToCells(select_content, temp_control)
            temp_control.Copy()
            Application.DoEvents()

            Dim cblied As New DataObject
            Dim unicode_text = Clipboard.GetText(TextDataFormat.UnicodeText)
            Dim crline As String = _cellSuffix & Environment.NewLine

            ' Each _cellSuffix that is directly followed by a newline is replaced with a
            ' string-table text in the plain-text format only.
            unicode_text = Replace(unicode_text, crline, StringTable.ReadString(279731))

            cblied.SetData(DataFormats.Rtf, rtf_string)
            cblied.SetData(DataFormats.UnicodeText, unicode_text)
            ' The combined DataObject replaces the intermediate clipboard contents with the saved
            ' RTF and the rewritten Unicode text.
            Clipboard.SetDataObject(cblied)
        End If

        PathHelper.DeleteFile(save_file_name)
        GetPanelOne().Controls.Remove(temp_control)
        temp_control.Dispose()
        Application.DoEvents()

        textControl1.Focus()
    End Sub

    '
    ' This only marks complete tables in a range.
    '
    Private Function MarkSelectedTables(ByRef other_select As Selection, ByRef other_tx_ctrl As TextControl, mark_status As Boolean) As Integer

        ' A cell is in range when its Start minus 1 falls within the inclusive range from
        ' sel_start to sel_end.
        Dim sel_start = other_select.Start
        Dim sel_end = other_select.Start + other_select.Length

        Dim table_in_range = False, cell_in_range = False

        'Go through each table, tagging any tables that have cells in range.
        For Each temp_table As Table In other_tx_ctrl.Tables
            With temp_table
                cell_in_range = False
                For Each test_cell As TableCell In .Cells
                    If test_cell.Start - 1 >= sel_start And test_cell.Start - 1 <= sel_end Then
                        cell_in_range = True
                        Exit For
                    End If
                Next
                If cell_in_range Then
                    table_in_range = True

                    ' With mark_status False, the function acts as a test only: it stops at the
                    ' first table in range and changes no IDs.
                    If Not mark_status Then
                        Exit For
                    End If

                    ' With mark_status True, in-range tables get ID 20 and the rest get ID 10;
                    ' AppendSuffixToCells later looks for ID 20.
                    .ID = 20
                Else
                    If mark_status Then
                        .ID = 10
                    End If
                End If
            End With
        Next
        ' CInt converts True to -1 and False to 0.
        MarkSelectedTables = CInt(table_in_range)

    End Function

    ''' <summary>
    ''' Appends _cellSuffix to selected cells in other_tx_ctrl, then widens that control's selection
    ''' by the number of characters inserted.
    ''' </summary>
    Private Sub AppendSuffixToCells(ByRef other_select As Selection, ByRef other_tx_ctrl As TextControl)
        Dim sel_start = other_select.Start
        Dim sel_end = other_select.Start + other_select.Length
        'Now add the suffix to the cells of each marked table in the temp control.

        Dim CRAdded As Integer = 0

        Dim test_table As Table
        ' Tables.GetItem returns the table at the input position, so it decides between processing
        ' every marked table and the cells of the one current table.
        test_table = other_tx_ctrl.Tables.GetItem

        If test_table Is Nothing Then 'no table at the input position
            'so add the suffix to the table cells of the marked tables
            other_tx_ctrl.Selection.Start = 0
            ' The selection is collapsed to the document start, so no table lies at the input
            ' position while the marked tables are processed.
            other_tx_ctrl.Selection.Length = 0

            For Each my_table As Table In other_tx_ctrl.Tables

                With my_table
                    If .ID = 20 Then
                        ' Sized with an upper bound of Rows.Count, so any row index up to the row
                        ' count is valid.
                        Dim Cols(.Rows.Count) As Integer
                        For Each my_cell As TableCell In .Cells
                            ' Cols(row) ends up as the column of the last cell visited in that
                            ' row, and that column gets no suffix. Cells reporting Length -1 are
                            ' skipped.
                            If my_cell.Length > -1 Then Cols(my_cell.Row) = my_cell.Column
                        Next


                        For Each my_cell As TableCell In .Cells
                            If my_cell.Length > -1 Then
                                ' Newlines inside a cell are replaced before the suffix is added,
                                ' so the suffix-plus-newline pattern later matched in
                                ' CopySelectionAsRichText comes only from cell ends.
                                my_cell.Text = Replace(my_cell.Text, Environment.NewLine, StringTable.ReadString(50523))
                                If my_cell.Column < Cols(my_cell.Row) Then
                                    ' The end bound grows by CRAdded because each appended suffix
                                    ' pushes later cells forward. After two one-character
                                    ' suffixes, a range ending at 140 is checked against 141.
                                    If my_cell.Start - 1 >= sel_start And (my_cell.Start - 1) <= sel_end + CRAdded - 1 Then
                                        With my_cell
                                            .Text &= _cellSuffix
                                            CRAdded += _cellSuffix.Length
                                        End With
                                    End If
                                End If
                            End If
                        Next
                    End If
                End With
            Next
        Else  'there is a table at the input position
            ' Collapsing the selection keeps its start, so the cell read next is the first
            ' selected cell and gives rwmin and colmin.
            other_tx_ctrl.Selection.Length = 0
            'find the first and last row and column of the selected cells
            Dim rwmin As Integer = (test_table.Cells.GetItem().Row)
            Dim colmin As Integer = (test_table.Cells.GetItem().Column)
            ' Moves the caret to the last selected character to read rwmax and colmax from the
            ' cell there.
            other_tx_ctrl.Selection.Start = (other_select.Start + other_select.Length - 1)
            Dim rwmax As Integer = (test_table.Cells.GetItem().Row)
            Dim colmax As Integer = (test_table.Cells.GetItem().Column)

            With test_table
                Dim Cols(.Rows.Count) As Integer
                For Each my_cell As TableCell In .Cells
                    If my_cell.Length > -1 Then
                        ' For each row, Cols keeps the column of the last visited cell whose
                        ' column is at most colmax.
                        Cols(my_cell.Row) = If(my_cell.Column <= colmax, my_cell.Column, Cols(my_cell.Row))
                    End If
                Next


                For Each my_cell As TableCell In .Cells
                    If my_cell.Length > -1 Then
                        my_cell.Text = Replace(my_cell.Text, Environment.NewLine, StringTable.ReadString(50523))
                        ' Only cells inside the selected row and column block are considered, and
                        ' the column must be strictly below colmax, so the last selected column
                        ' gets no suffix.
                        If my_cell.Row >= rwmin And my_cell.Row <= rwmax And my_cell.Column >= colmin And my_cell.Column < colmax Then
                            If my_cell.Column < Cols(my_cell.Row) Then
                                If my_cell.Start - 1 >= sel_start And (my_cell.Start - 1) <= sel_end + CRAdded - 1 Then
                                    With my_cell
                                        .Text &= _cellSuffix
                                        CRAdded += _cellSuffix.Length
                                    End With

                                End If
                            End If
                        End If
                    End If
                Next
            End With
        End If
        'make the selection the text selection plus the characters added
        other_tx_ctrl.Selection.Start = other_select.Start
        ' Extends the selection by the characters inserted, so the copy that follows includes
        ' every suffix; start 100 with length 40 and two one-character suffixes becomes length 42.
        other_tx_ctrl.Selection.Length = other_select.Length + CRAdded
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Opens the help topic named by a string-table entry when the clicked item is
    ''' Menu_Help_OutputHelp; any other item does nothing.
    ''' </summary>
    Private Sub HandleHelpMenuClick(sender As Object, e As EventArgs)
        Application.DoEvents()
        Dim nextItem As String = CType(sender, ToolStripMenuItem).Name
        Select Case nextItem
            Case (Menu_Help_OutputHelp.Name)
                Dim help_str As String = StringTable.ReadString(279734)
                HelpLauncher.OpenHelpTopic(help_str, 0)
        End Select


    End Sub
    ''' <summary>
    ''' ToolTipHelper.OutputActive is True exactly while this form is the active window; Deactivate
    ''' clears it.
    ''' </summary>
    Private Sub OnActivatedFlag(sender As Object, e As EventArgs) Handles Me.Activated
        ToolTipHelper.OutputActive = True
    End Sub
    Private Sub OnDeactivatedFlag(sender As Object, e As EventArgs) Handles Me.Deactivate
        ToolTipHelper.OutputActive = False
    End Sub
End Class
End Namespace
