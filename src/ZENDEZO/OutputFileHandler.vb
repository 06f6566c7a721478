Namespace ZENDEZO
''' <summary>
''' The file handling of one output window: the name of its document and whether it has unsaved
''' changes, opening, saving and exporting the document through the window's text control, and
''' the window's recent-files menu, filled from GlobalSettings.RecentFileList.
''' </summary>
Friend NotInheritable Class OutputFileHandler

    Private ReadOnly _owner As OutputFrm

    ''' <summary>The text control whose document is opened and saved; the window sets it on Load.</summary>
    Public TextControl As TXTextControl.TextControl

    ''' <summary>The menu item whose drop-down lists the recent files.</summary>
    Public RecentFilesMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>The document's full path, empty while it has none.</summary>
    Public DocumentFileName As String = ""

    ''' <summary>True while the document has changes that are not saved.</summary>
    Public DocumentDirty As Boolean

    Public Sub New(ByVal owner As OutputFrm)
        _owner = owner
    End Sub

    ''' <summary>The text control of the document: TextControl, or the window's own before its Load sets it.</summary>
    Private Function Document() As TXTextControl.TextControl
        If TextControl Is Nothing Then TextControl = _owner.textControl1
        Return TextControl
    End Function

    ''' <summary>
    ''' Lists the recent files under RecentFilesMenuItem, newest first; a click opens that file in
    ''' the window.
    ''' </summary>
    Public Sub InitRecentFiles()
        If RecentFilesMenuItem Is Nothing Then
            Exit Sub
        End If
        RecentFilesMenuItem.DropDownItems.Clear()
        If Reporting.GlobalSettings.RecentFileList Is Nothing Then
            Exit Sub
        End If
        For Each recentName As String In Reporting.GlobalSettings.RecentFileList
            Dim item As New System.Windows.Forms.ToolStripMenuItem(recentName)
            item.Tag = recentName
            AddHandler item.Click, AddressOf OnRecentFileClick
            RecentFilesMenuItem.DropDownItems.Add(item)
        Next
    End Sub

    Private Sub OnRecentFileClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myBool As Boolean = _owner.FileOpen(CStr(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag), False)
    End Sub

    ''' <summary>
    ''' Puts fileName at the top of the recent files, once, keeping at most RecentFileLimit names.
    ''' </summary>
    Private Sub AddRecentFile(ByVal fileName As String)
        Dim recent As System.Collections.Specialized.StringCollection = Reporting.GlobalSettings.RecentFileList
        If recent Is Nothing OrElse fileName = "" Then
            Exit Sub
        End If
        Dim index As Integer
        For index = recent.Count - 1 To 0 Step -1
            If String.Compare(recent(index), fileName, True) = 0 Then
                recent.RemoveAt(index)
            End If
        Next index
        recent.Insert(0, fileName)
        Do While Reporting.GlobalSettings.RecentFileLimit > 0 AndAlso recent.Count > Reporting.GlobalSettings.RecentFileLimit
            recent.RemoveAt(recent.Count - 1)
        Loop
    End Sub

    ''' <summary>
    ''' Opens DocumentFileName into the text control. With no name, the user picks the file, unless
    ''' inBackground is set. Returns False when no file is opened.
    ''' </summary>
    Public Function FileOpen(ByVal inBackground As Boolean) As Boolean
        If DocumentFileName Is Nothing OrElse DocumentFileName = "" Then
            If inBackground Then
                Return False
            End If
            Using dialog As New System.Windows.Forms.OpenFileDialog()
                If dialog.ShowDialog(_owner) <> System.Windows.Forms.DialogResult.OK Then
                    Return False
                End If
                DocumentFileName = dialog.FileName
            End Using
        End If
        Document().Load(DocumentFileName, TXTextControl.StreamType.RichTextFormat)
        DocumentDirty = False
        AddRecentFile(DocumentFileName)
        Return True
    End Function

    ''' <summary>
    ''' Saves the document under its name; with no name, or when saveAs is set, through FileSaveAs.
    ''' Returns Cancel when the user cancels.
    ''' </summary>
    Public Function FileSave(ByVal saveAs As Boolean) As System.Windows.Forms.DialogResult
        If saveAs OrElse DocumentFileName Is Nothing OrElse DocumentFileName = "" Then
            Return FileSaveAs()
        End If
        Document().Save(DocumentFileName, TXTextControl.StreamType.RichTextFormat)
        DocumentDirty = False
        Return System.Windows.Forms.DialogResult.OK
    End Function

    ''' <summary>
    ''' Asks for a name and saves the document under it. Returns Cancel when the user cancels.
    ''' </summary>
    Public Function FileSaveAs() As System.Windows.Forms.DialogResult
        Using dialog As New System.Windows.Forms.SaveFileDialog()
            dialog.FileName = DocumentFileName
            If dialog.ShowDialog(_owner) <> System.Windows.Forms.DialogResult.OK Then
                Return System.Windows.Forms.DialogResult.Cancel
            End If
            DocumentFileName = dialog.FileName
        End Using
        Document().Save(DocumentFileName, TXTextControl.StreamType.RichTextFormat)
        DocumentDirty = False
        AddRecentFile(DocumentFileName)
        Return System.Windows.Forms.DialogResult.OK
    End Function

    ''' <summary>
    ''' Writes the document's text as plain text under a name the user picks; the document's own
    ''' name and saved state do not change.
    ''' </summary>
    Public Sub Export()
        Using dialog As New System.Windows.Forms.SaveFileDialog()
            If dialog.ShowDialog(_owner) <> System.Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            Document().Save(dialog.FileName, TXTextControl.StreamType.PlainText)
        End Using
    End Sub

End Class
End Namespace
