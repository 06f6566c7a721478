' Handles the file menu of the output window (saving, opening, clearing, printing, exporting and
' snapshotting its text-control document) and adjusts the menus to the window's current mode. The
' menu click handlers dispatch on the clicked item's Name to these routines. Each routine
' delegates file work to _outputFileHandler, then refreshes the save buttons, the window title and
' the outline frames. PromptForSave guards Clear and FileOpen. UpdateWindowTitle also sets
' _statusText, which the save prompt embeds, so the prompt names the window as last titled.
Option Explicit On
Option Strict Off
Imports VB = Microsoft.VisualBasic
Imports TXTextControl.Windows
Imports TXTextControl
Imports System.Drawing

Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the last output form's document into a target form by round-tripping it through an
    ''' RTF file. For OutputKind.Output the target is this form; for any other kind it is the
    ''' globally active output form.
    ''' </summary>
    Friend Sub SnapshotDocument(ByVal kind As Reporting.ImageFactory.OutputKind)

        Dim thisOutputFile As OutputFrm
        If kind = Reporting.ImageFactory.OutputKind.Output Then
            thisOutputFile = Me
        Else
            thisOutputFile = Reporting.GlobalSettings.ActiveOutputForm
        End If

        Try

            ' The same path (YAxisLabel plus a string-table entry) is written here, appended below
            ' and passed to RunScriptSub, so all three steps must build it identically.
            Reporting.GlobalSettings.LastOutputForm.textControl1.Save(Reporting.GlobalSettings.YAxisLabel + Reporting.StringTable.ReadString(278556), TXTextControl.StreamType.RichTextFormat)
            thisOutputFile.textControl1.Selection.Start = -1
            ' The separator text is inserted only when the input position is not 0, so nothing is
            ' added before the appended content.
            If thisOutputFile.textControl1.InputPosition.TextPosition <> 0 Then
                thisOutputFile.textControl1.Selection.Text = Reporting.StringTable.ReadString(278579)
            End If
            thisOutputFile.textControl1.Append(Reporting.GlobalSettings.YAxisLabel + Reporting.StringTable.ReadString(278556), TXTextControl.StreamType.RichTextFormat, TXTextControl.AppendSettings.None)

            Reporting.PathHelper.RunScriptSub(Reporting.GlobalSettings.YAxisLabel + Reporting.StringTable.ReadString(278556))

            ' Recomputes the divide ratios from the target form's view mode after the document has
            ' grown.
            Reporting.AutoReportModule.ComputeDivideRatios(thisOutputFile.ViewMode, thisOutputFile.WidthDivide, thisOutputFile.HeightDivide)

        Catch ex As Exception
            Dim tsmessage As String
            tsmessage = Reporting.StringTable.ReadString(278582)
            tsmessage = tsmessage & Reporting.StringTable.ReadString(278720)
            tsmessage = tsmessage & Reporting.StringTable.ReadString(278860)
            ' When IsRecentListChanged is True, three extra string-table lines are appended to the
            ' message.
            If Reporting.GlobalSettings.IsRecentListChanged = True Then
                tsmessage = tsmessage & Reporting.StringTable.ReadString(278971)
                tsmessage = tsmessage & Reporting.StringTable.ReadString(279066)
                tsmessage = tsmessage & Reporting.StringTable.ReadString(279189)
            End If
            Dim typesHand As DialogResult = MessageBox.Show(tsmessage, Reporting.StringTable.ReadString(279240), System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the form to point (5000, 5000), then shows and immediately hides it, so the window and
    ''' its controls are created without being left visible.
    ''' </summary>
    Public Sub StartOutputFrm()

        Me.Location = New System.Drawing.Point(5000, 5000)

        Me.Show()
        Me.Visible = False

    End Sub

    ''' <summary>
    ''' Shows the form on demand. It runs StartOutputFrm first only while _hasPendingChange is
    ''' False.
    ''' </summary>
    Public Sub ShowOutputFrm()

        If _hasPendingChange = False Then
            StartOutputFrm()
        End If
        Me.Visible = True
        ' _mouseLocation is applied only while _isClosing is False. Because _isClosing is set True
        ' at the end, later calls keep the window where it is until something resets the flag.
        If _isClosing = False Then
            Me.Location = _mouseLocation
        End If
        If WindowState = FormWindowState.Minimized Then
            Reporting.ChartHelpers.RestoreMinimizedForm(Me)
        End If
        Me.BringToFront()
        Dim Bool As Boolean
        Bool = Me.Focus()
        _isClosing = True

    End Sub

    ''' <summary>
    ''' Sets menu text, visibility and checks according to _currentMode. Output relabels
    ''' MenuItemEight and hides MenuItem01, Editor hides the open, close, output items and a
    ''' separator, and every non-Editor mode drops the FavoritesItem image.
    ''' </summary>
    Private Sub ConfigureMenus()
        Me.MainMenu().ImageScalingSize = New System.Drawing.Size(16, 16)


        GetMenuItem01().Checked = Reporting.GlobalSettings.IsRecentListChanged
        If _currentMode = Reporting.ImageFactory.OutputKind.Output Then
            MenuItemEight.Text = Reporting.StringTable.ReadString(279289)
            GetMenuItem01().Visible = False
            FavoritesItem().Image = Nothing
        Else
            MenuItem03.Text = Reporting.StringTable.ReadString(279342)
            GetMenuItem01().Checked = Reporting.GlobalSettings.IsRecentListChanged
            If _currentMode = Reporting.ImageFactory.OutputKind.Editor Then
                OpenRecentItem().Visible = False
                Separator04.Visible = False
                CloseMenuItem.Visible = False
                OutputMenuItem.Visible = False
            Else
                FavoritesItem().Image = Nothing
            End If

        End If

        ' ReDim gives MnuWindow 17 slots, indexes 0 through 16, and discards any previous
        ' contents.
        ReDim MnuWindow(16)

        Reporting.HelpMenuHandlers.AttachMenuHandlers(Me)


        ' The three help items appear only when the current project info is not active.
        Menu_Help_PurchaseInfo.Visible = Not Reporting.GlobalSettings.CurrentProjectInfo.IsActive
        Menu_Help_DemoVideo.Visible = Not Reporting.GlobalSettings.CurrentProjectInfo.IsActive
        Menu_Help_FeaturesVideo.Visible = Not Reporting.GlobalSettings.CurrentProjectInfo.IsActive

        If _currentMode = Reporting.ImageFactory.OutputKind.Gallery Then
            Me.Menu_Window_OutputGallery.Visible = False
        End If
        If _currentMode = Reporting.ImageFactory.OutputKind.Editor Then
            Me.Menu_Window_Output.Visible = False
        End If
        AddHandler Menu_Help_OutputHelp.Click, AddressOf HandleHelpMenuClick
        AddHandler MenuItemThree2.Click, AddressOf HelpMenuHandlers.OnHelpMenuItemClick

    End Sub
    ''' <summary>
    ''' Runs as the File menu opens. The handler must be given OutputMenuItem before InitRecentFiles
    ''' fills the recent-files list.
    ''' </summary>
    Private Sub OnRecentFilesOpening(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles Menu_File.DropDownOpening

        _outputFileHandler.RecentFilesMenuItem = OutputMenuItem
        _outputFileHandler.InitRecentFiles()
        ' Under Option Strict Off the numeric LegendFontSize converts to Boolean, so any nonzero
        ' value shows as checked.
        MenuItem18.Checked = Reporting.GlobalSettings.LegendFontSize

    End Sub

    ''' <summary>
    ''' Shared click handler for the file menu items. Each Case compares against an item's Name, and
    ''' the first matching Case runs.
    ''' </summary>
    Private Sub OnMenuItemClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CloseMenuItem.Click, OpenRecentItem.Click, FavoritesItem.Click, CurrentsItem.Click,
            SaveItem.Click, PrintItem.Click, ExportItem.Click, MenuItem17.Click,
            MenuItem18.Click, MenuItem04.Click, MenuItem05.Click, MenuItemEight.Click,
            MenuItem01.Click, MenuItem02.Click, MenuItem03.Click

        ' Lets pending window messages be processed before the selected action starts.
        System.Windows.Forms.Application.DoEvents()

        ' The cast assumes every sender is a ToolStripMenuItem, as all items in the Handles list
        ' are used here.
        Dim tagName As String = CType(eventSender, System.Windows.Forms.ToolStripMenuItem).Name

        Select Case tagName

            Case MenuItem02.Name
                Me.Clear(False)

            Case CloseMenuItem.Name
                ' Opens with an empty document name in the foreground, so PromptForSave can still
                ' cancel it.
                Dim myBool As Boolean = Me.FileOpen("", False)
                UpdateSaveButtons()
                Reporting.GlobalSettings.CurrentSheetSettings.LastOpenedDocumentName = _outputFileHandler.DocumentFileName
                Reporting.ImportSpecParser.ReportStatus(5014)

            Case MenuItem05.Name
                Dim action As Integer = Reporting.AutoReportModule.OpenOutputFrame(False)
                Reporting.OutlineUpdater.RefreshFrames()

            Case MenuItem04.Name
                Dim action As Integer = Reporting.AutoReportModule.OpenOutputFrame(True)

            Case MenuItemEight.Name
                SnapshotDocument(_currentMode)
                Menu_Window_OutputGallery.PerformClick()
                Reporting.ImportSpecParser.ReportStatus(5013)

            Case GetMenuItem01().Name
                ' SyncCheckBoxes runs only while a change is pending.
                If _hasPendingChange = True Then
                    SyncCheckBoxes()
                End If

            Case OpenRecentItem().Name
                Me.FileSave()
                UpdateSaveButtons()

            Case FavoritesItem().Name
                Me.FileSaveAs()
                UpdateSaveButtons()

            Case CurrentsItem().Name
                Me.FileExport()

            Case ExportItem().Name
                Me.Print()

            Case PrintItem().Name
                Me.PrintPreview()

            Case MenuItem17.Name
                Dim ts As DialogResult = Me.textControl1.SectionFormatDialog(0)

            Case MenuItem18.Name
                ' Abs(x - 1) toggles between 0 and 1: 0 gives 1 and 1 gives 0. The new value is
                ' then persisted through SaveDataSetting.
                Reporting.GlobalSettings.LegendFontSize = ((Math.Abs(Reporting.GlobalSettings.LegendFontSize - 1)))
                Reporting.ImageFactory.SaveDataSetting(Reporting.ImageFactory.GridArea.Default2, Reporting.StringTable.ReadString(47435), Reporting.StringTable.ReadString(260794), Reporting.GlobalSettings.LegendFontSize.ToString, True)

            Case SaveItem().Name
                Dim OptionsForm_SelectIndex As Integer = 1
                ' Positions the options form relative to this window, opens it on tab index 2, and
                ' raises IsUpdateChecked only for the duration of the modal dialog.
                Reporting.ChartHelpers.AlignFormTo(OptionsForm_SelectIndex, Me, My.Forms.OptionsFrm)
                CType(My.Forms.OptionsFrm.GetTabControl(), System.Windows.Forms.TabControl).SelectedIndex = 2
                Reporting.GlobalSettings.IsUpdateChecked = True
                Dim ts2 As System.Windows.Forms.DialogResult = My.Forms.OptionsFrm.ShowDialog()
                ' Disposing the My.Forms default instance makes the next access to
                ' My.Forms.OptionsFrm create a fresh form.
                My.Forms.OptionsFrm.Dispose()
                Reporting.GlobalSettings.IsUpdateChecked = False

            Case MenuItem03.Name
                Me.Close()

            Case menuItem19.Name
                Reporting.Startup.ShutdownApplication()
        End Select

    End Sub


    ''' <summary>
    ''' Non-editor windows save in place. The editor always goes through Save As and records the
    ''' result under EditorDocumentName rather than OutputDocumentName.
    ''' </summary>
    Public Sub FileSave()

        Try

            If _currentMode <> Reporting.ImageFactory.OutputKind.Editor Then
                Dim ts As DialogResult = _outputFileHandler.FileSave(False)
                UpdateSaveButtons()
                Reporting.GlobalSettings.CurrentSheetSettings.OutputDocumentName = _outputFileHandler.DocumentFileName
                Reporting.ImportSpecParser.ReportStatus(5015)
            Else
                Dim ts2 As DialogResult = _outputFileHandler.FileSaveAs()
                Reporting.GlobalSettings.CurrentSheetSettings.EditorDocumentName = _outputFileHandler.DocumentFileName
                Reporting.ImportSpecParser.ReportStatus(5010)
            End If
            UpdateWindowTitle()
            Reporting.OutlineUpdater.RefreshFrames()

        Catch excep As System.Exception

            ' Any exception from the save path is shown as its message only, and the title and
            ' frames are not refreshed.
            Dim sth As System.Windows.Forms.DialogResult = MessageBox.Show(excep.Message, Reporting.StringTable.ReadString(279377))

        End Try

    End Sub
    ''' <summary>
    ''' Title and frames are refreshed before the new file name is recorded in the sheet settings
    ''' for the current mode.
    ''' </summary>
    Public Sub FileSaveAs()

        Try
            Dim ts As DialogResult = _outputFileHandler.FileSaveAs()
            UpdateWindowTitle()
            Reporting.OutlineUpdater.RefreshFrames()

            If _currentMode = Reporting.ImageFactory.OutputKind.Editor Then
                Reporting.GlobalSettings.CurrentSheetSettings.EditorDocumentName = _outputFileHandler.DocumentFileName
                Reporting.ImportSpecParser.ReportStatus(5010)
            Else
                Reporting.GlobalSettings.CurrentSheetSettings.OutputDocumentName = _outputFileHandler.DocumentFileName
                Reporting.ImportSpecParser.ReportStatus(5015)
            End If

        Catch excep As System.Exception

            Dim sth As System.Windows.Forms.DialogResult = MessageBox.Show(excep.Message, Reporting.StringTable.ReadString(279377))

        End Try

    End Sub
    ''' <summary>
    ''' Export errors are shown as a message box and not rethrown.
    ''' </summary>
    Public Sub FileExport()

        Try
            _outputFileHandler.Export()
        Catch excep As System.Exception

            Dim sth As System.Windows.Forms.DialogResult = MessageBox.Show(excep.Message, Reporting.StringTable.ReadString(279377))

        End Try

    End Sub

    ''' <summary>
    ''' Empties the document. In the foreground, non-editor windows ask PromptForSave first. In the
    ''' editor, dr stays None, which is not Cancel, so the editor is cleared without a prompt.
    ''' </summary>
    Public Sub Clear(ByVal inBackground As Boolean)

        Dim dr As System.Windows.Forms.DialogResult
        If inBackground = False Then
            If _currentMode <> Reporting.ImageFactory.OutputKind.Editor Then
                dr = PromptForSave()
            End If
        Else
            dr = System.Windows.Forms.DialogResult.OK
        End If

        If dr <> System.Windows.Forms.DialogResult.Cancel Then

            ' Undo is disabled around ResetContents so the reset is not recorded as an undoable
            ' step.
            Me.textControl1.AllowUndo = False
            _outputFileHandler.DocumentFileName = ""
            Me.textControl1.ResetContents()
            Me.textControl1.AllowUndo = True

            ' The page tree is rebuilt only if it has nodes.
            If PageTree.Nodes.Count > 0 Then
                Call TreeView_Init()
            End If
            ' Marked clean after the reset so a following Clear or FileOpen does not prompt again.
            _outputFileHandler.DocumentDirty = False
            UpdateSaveButtons()
            UpdateWindowTitle()
            Reporting.OutlineUpdater.RefreshFrames()
            If _currentMode = Reporting.ImageFactory.OutputKind.Editor Then
                Reporting.ImportSpecParser.ReportStatus(5011)
            Else
                Reporting.ImportSpecParser.ReportStatus(5016)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns True only when the handler reports a successful open. A cancelled save prompt leaves
    ''' the result False and the current document untouched.
    ''' </summary>
    Public Function FileOpen(ByVal Document As String, ByVal inBackground As Boolean) As Boolean

        Dim dr As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.None
        FileOpen = False

        If inBackground = False Then
            If _currentMode <> Reporting.ImageFactory.OutputKind.Editor Then
                dr = PromptForSave()
            End If
        Else
            dr = System.Windows.Forms.DialogResult.OK
        End If

        If dr <> System.Windows.Forms.DialogResult.Cancel Then

            ' The handler's FileOpen takes only the background flag, so the requested name is
            ' stored on the handler first.
            _outputFileHandler.DocumentFileName = Document

            FileOpen = _outputFileHandler.FileOpen(inBackground)

            If FileOpen = True Then

                ' The editor skips the title and frame refresh, but every mode updates the save
                ' buttons and rebuilds the page tree.
                If _currentMode <> Reporting.ImageFactory.OutputKind.Editor Then
                    UpdateWindowTitle()
                    Reporting.OutlineUpdater.RefreshFrames()
                End If
                UpdateSaveButtons()
                Call TreeView_Init()

            End If

        End If

    End Function

    ''' <summary>
    ''' Prints the text control under a string-table document name, then reports a status code
    ''' chosen by mode.
    ''' </summary>
    Public Sub Print()

        Me.textControl1.Print(Reporting.StringTable.ReadString(279400))
        If _currentMode = Reporting.ImageFactory.OutputKind.Editor Then
            Reporting.ImportSpecParser.ReportStatus(5012)
        Else
            Reporting.ImportSpecParser.ReportStatus(5050)
        End If

    End Sub
    Public Sub PrintPreview()

        Me.textControl1.PrintPreview(Reporting.StringTable.ReadString(279400))

    End Sub
    ''' <summary>
    ''' Returns None when the document is clean, without asking. Choosing Yes replaces the answer
    ''' with the save's own result, so cancelling the save dialog makes callers stop. Choosing No
    ''' marks the document clean.
    ''' </summary>
    Public Function PromptForSave() As System.Windows.Forms.DialogResult

        Dim msg As String
        Dim response As System.Windows.Forms.DialogResult

        If (_outputFileHandler.DocumentDirty = True) Then

            ' _statusText comes from the last UpdateWindowTitle call.
            msg = Reporting.StringTable.ReadString(279441) & _statusText & Reporting.StringTable.ReadString(244240)
            response = MessageBox.Show(msg, Reporting.StringTable.ReadString(279474), MessageBoxButtons.YesNoCancel)

            If (response = System.Windows.Forms.DialogResult.Yes) Then
                response = _outputFileHandler.FileSave(False)
            ElseIf (response = System.Windows.Forms.DialogResult.No) Then
                _outputFileHandler.DocumentDirty = False
            End If

        End If

        PromptForSave = response

    End Function
    ''' <summary>
    ''' Rebuilds _statusText and the caption for the current mode. In Gallery and Output mode the
    ''' caption adds a formatted file name (using _outputIndex) when one is set, or a fixed suffix
    ''' when it is empty. Other modes leave both unchanged.
    ''' </summary>
    Public Sub UpdateWindowTitle()

        Select Case _currentMode

            Case Reporting.ImageFactory.OutputKind.Editor
                _statusText = VB.Trim(Reporting.StringTable.ReadString(279499) & Reporting.GlobalSettings.CurrentProjectInfo.DocumentName)
                Me.Text = _statusText

            Case Reporting.ImageFactory.OutputKind.Gallery
                _statusText = Reporting.StringTable.ReadString(279524)
                If _outputFileHandler.DocumentFileName <> "" Then
                    Me.Text = _statusText & Reporting.StringTable.ReadString(279553) & Reporting.PathHelper.NiceFilesName(_outputFileHandler.DocumentFileName, _outputIndex) & Reporting.StringTable.ReadString(279562)
                Else
                    Me.Text = _statusText & Reporting.StringTable.ReadString(279565)
                End If

            Case Reporting.ImageFactory.OutputKind.Output
                ' Output mode includes _currentPageNumber in the status text.
                _statusText = Reporting.StringTable.ReadString(279592) & _currentPageNumber
                If _outputFileHandler.DocumentFileName <> "" Then
                    Me.Text = _statusText & Reporting.StringTable.ReadString(279553) & Reporting.PathHelper.NiceFilesName(_outputFileHandler.DocumentFileName, _outputIndex) & Reporting.StringTable.ReadString(279562)
                Else
                    Me.Text = _statusText & Reporting.StringTable.ReadString(279565)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Syncs the View menu checks as it opens. Two items reflect the text control's integer
    ''' ViewMode values 512 and 256, and three are checked whenever their matching toolbar button is
    ''' disabled.
    ''' </summary>
    Private Sub OnViewMenuOpening(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Menu_View.DropDownOpening

        CopyItem().Checked = CInt(textControl1.ViewMode) = 512
        PasteItem().Checked = CInt(textControl1.ViewMode) = 256

        PrintAllMenuItem.Checked = Not CType(InfoButton, System.Windows.Forms.Control).Enabled
        SettingsMenuItem.Checked = Not CType(BrowseButton, System.Windows.Forms.Control).Enabled
        GetMenuItemTwo2().Checked = Not CType(NewButton, System.Windows.Forms.Control).Enabled

    End Sub

End Class
End Namespace
