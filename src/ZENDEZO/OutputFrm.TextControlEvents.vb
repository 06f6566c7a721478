' Writes report text, section markers and pictures into the rich-text control, and keeps the
' PageTree outline, the page label and the status-bar buttons in step with that document. The
' write routines add a DocumentTarget for each line that contains "Section". CheckTargetChanged
' compares those targets with the last snapshot, and when they differ the tree is rebuilt through
' TreeView_Init, either at once or after a timer delay. Caret moves and vertical scrolls each
' restart a short timer, and its Tick runs InputPositionEvents (highlight the matching tree node)
' or VerticalScrollEvents (update the page label). Double-clicking an image opens it in a
' BigPicFrm window and reserves a slot in GlobalSettings.SelectedFlags.
Imports TXTextControl
Imports System.Drawing.Point
Imports System.Drawing.Printing
Imports System.IO
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form



#Region " Editing (Copy, Cut, Paste, Clear) "


    ''' <summary>
    ''' Opens the form's ContextMenuStrip1 at the mouse, converted from screen to form coordinates
    ''' so the menu appears under the cursor.
    ''' </summary>
    Private Sub OnImageRightClick(ByVal sender As Object, ByVal e As TXTextControl.ImageEventArgs) Handles textControl1.ImageRightClicked

        ContextMenuStrip1.Show(Me, PointToClient(Cursor.Position))
    End Sub

    Private Sub OnExportImageRequested(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textControl1.ImageDoubleClicked

        ExportPageImage()


    End Sub

#End Region

#Region " ExportPageImage "
    ''' <summary>
    ''' Takes the image from textControl1.Images.GetItem, gets a PNG or BMP file on disk for it,
    ''' loads that file into a new BigPicFrm, and tags the window with a free slot number from
    ''' FindFreeImageIndex. That slot is then marked used in SelectedFlags, so the next call gets a
    ''' different number.
    ''' </summary>
    Private Sub ExportPageImage()
        Dim NumShow As Integer
        NumShow = FindFreeImageIndex()
        Dim imagef As TXTextControl.Image
        imagef = textControl1.Images.GetItem()
        ' Under this license and font-count condition, the code reads the "Idr.png" companion file
        ' that WriteNewEMFImage renders next to each EMF instead of exporting the image.
        If Licensing.myLicense.Test = GlobalSettings.CurrentProjectInfo.License And GlobalSettings.MaxFontCount = 1 Then
            Dim FileNameConverted As String
            FileNameConverted = imagef.FileName
            ' Drops the last four characters (the extension), e.g. "C:\r\chart.emf" becomes
            ' "C:\r\chartIdr.png".
            FileNameConverted = Microsoft.VisualBasic.Left(FileNameConverted, FileNameConverted.Length - 4)
            FileNameConverted = FileNameConverted & "Idr.png"
            ' Whenever PathHelper.IsEmptyName returns False for the derived name, the image's own
            ' file name is read instead.
            If Not PathHelper.IsEmptyName(FileNameConverted) Then
                FileNameConverted = imagef.FileName
            End If
            Dim BigPicFrm As New BigPicFrm
            BigPicFrm.FileName = FileNameConverted
            BigPicFrm.Show()
            Dim FileStreamRead As New System.IO.FileStream(FileNameConverted, System.IO.FileMode.Open)
            BigPicFrm.PicBox1.BackgroundImage = System.Drawing.Image.FromStream(FileStreamRead)
            FileStreamRead.Close()
            BigPicFrm.PicBox1.Tag = NumShow
            BigPicFrm.HeightandWidth()
            ' Marks this slot as taken; until it is cleared elsewhere, FindFreeImageIndex skips
            ' it.
            GlobalSettings.SelectedFlags(NumShow) = True
        Else
            Dim FileNameConverted As String
            ' WMF sources are exported under a .png name with filter index 3, all others under a
            ' .bmp name with filter index 5; FileNameConverted points at the same file inside the
            ' GlobalSettings.ZAxisLabel folder.
            If AutoReportModule.IsWmfFile(imagef.FileName) Then
                imagef.ExportFileName = "Tmp" & NumShow & ".png"
                imagef.ExportFilterIndex = 3
                FileNameConverted = GlobalSettings.ZAxisLabel & "\Tmp" & NumShow & ".png"
            Else
                imagef.ExportFileName = "Tmp" & NumShow & ".bmp"
                imagef.ExportFilterIndex = 5
                FileNameConverted = GlobalSettings.ZAxisLabel & "\Tmp" & NumShow & ".bmp"
            End If


            ' ImageSavePath sends exported image files to the ZAxisLabel folder, matching the path
            ' built above.
            Dim ESett = New TXTextControl.SaveSettings
            ESett.ImageSavePath = GlobalSettings.ZAxisLabel & "\"

            ' With SaveAsFileReference, the Save call below writes this image out as a separate
            ' file under its ExportFileName instead of embedding it in the RTF.
            imagef.SaveMode = ImageSaveMode.SaveAsFileReference

            Dim BigPicFrm As New BigPicFrm
            BigPicFrm.FileName = FileNameConverted
            BigPicFrm.Show()

            ' The RTF save is what creates the Tmp file, so it must run before the FileStream
            ' below opens FileNameConverted.
            textControl1.Save(GlobalSettings.YAxisLabel & "\" & "test.rtf", StreamType.RichTextFormat, ESett)
            Dim FileStreamRead As New System.IO.FileStream(FileNameConverted, IO.FileMode.Open)
            BigPicFrm.PicBox1.BackgroundImage = System.Drawing.Image.FromStream(FileStreamRead)
            FileStreamRead.Close()
            BigPicFrm.PicBox1.Tag = NumShow
            BigPicFrm.HeightandWidth()
            GlobalSettings.SelectedFlags(NumShow) = True
            ' Restores embedded saving so later document saves keep the image data inside the
            ' file.
            imagef.SaveMode = ImageSaveMode.SaveAsData
        End If
    End Sub
#End Region


#Region " --------------------- ToolStripMenuItem Click Events -------------------------------- "

#End Region

#Region " --------------------- SplitContainer Events -------------------------- "

    ''' <summary>
    ''' Only while _hasPendingChange is set, each of the three buttons is hidden when its left edge
    ''' is less than 5 pixels right of StatusLabel's right edge. For example, with StatusLabel.Right
    ''' = 200, a button at Left 204 is hidden and one at 205 is shown.
    ''' </summary>
    Private Sub OnSplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles MainSplitter.SplitterMoved
        If _hasPendingChange Then
            If ApplyButton.Left < StatusLabel.Right + 5 Then
                ApplyButton.Visible = False
            Else
                ApplyButton.Visible = True
            End If
            If CancelButton.Left < StatusLabel.Right + 5 Then
                CancelButton.Visible = False
            Else
                CancelButton.Visible = True
            End If
            If OkButton.Left < StatusLabel.Right + 5 Then
                OkButton.Visible = False
            Else
                OkButton.Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends six menu items to one handler that dispatches on the sender's Name; calling this more
    ''' than once attaches the handler again and runs each action once per attachment.
    ''' </summary>
    Private Sub WireMenuEvents()
        AddHandler ZoomMenuItem.Click, AddressOf OnEditMenuClick
        AddHandler CopyMenuItem.Click, AddressOf OnEditMenuClick
        AddHandler ViewMenuItem.Click, AddressOf OnEditMenuClick
        AddHandler HelpMenuItem.Click, AddressOf OnEditMenuClick
        AddHandler MenuItem15.Click, AddressOf OnEditMenuClick
        AddHandler MenuItem16.Click, AddressOf OnEditMenuClick
    End Sub


    ' Generic Click Event Handler.
    Private Sub OnEditMenuClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The sender must be a ToolStripMenuItem, or the CType cast throws.
        Select Case CType(sender, ToolStripMenuItem).Name
            Case ZoomMenuItem.Name

                ' Moves the caret to the text offset stored in the selected node's Tag. DoEvents
                ' lets the control lay out before the caret location is read.
                Dim Orig As Boolean = textControl1.Focus()
                textControl1.InputPosition = New TXTextControl.InputPosition(CInt(PageTree.SelectedNode.Tag))
                Application.DoEvents()
                If textControl1.Pages > 1 Then
                    ' In multi-page documents it scrolls so the caret's line sits 400 units below
                    ' the top edge, with the horizontal offset set to -700.
                    textControl1.ScrollLocation = New System.Drawing.Point(-700, textControl1.InputPosition.Location.Y - 400)
                    Application.DoEvents()
                End If
                Dim Orig1 As Boolean = textControl1.Focus()
                Application.DoEvents()

            ' Each of the next three cases selects the text block of the selected node; the
            ' CopyMenuItem case then cuts it, ViewMenuItem copies it and HelpMenuItem clears it.
            Case CopyMenuItem.Name
                SelectCurrentNodeText()
                textControl1.Cut()
            Case ViewMenuItem.Name
                SelectCurrentNodeText()
                textControl1.Copy()
            Case HelpMenuItem.Name
                SelectCurrentNodeText()
                textControl1.Clear()
            Case MenuItem15.Name
                PageTree.ExpandAll()

            Case MenuItem16.Name
                PageTree.CollapseAll()
        End Select

    End Sub
    ''' <summary>
    ''' Selects the document span covered by the selected tree node. It starts at the beginning of
    ''' the line holding offset Tag - 1 and ends at the start of the line where the next node at the
    ''' same or higher level begins, or at the document end if there is none. PageTree.SelectedNode
    ''' must not be Nothing.
    ''' </summary>
    Private Sub SelectCurrentNodeText()
        Dim StartInput As Integer = 0

        Dim Orig As Boolean = textControl1.Focus()
        Dim Srt As Integer = CInt(PageTree.SelectedNode.Tag)
        textControl1.InputPosition = New TXTextControl.InputPosition((Srt - 1))
        Dim Itmp As Integer = textControl1.InputPosition.Line
        ' If Tag - 1 falls inside the first line, the span starts at 0. Otherwise the code jumps
        ' into the walk-back loop below.
        If textControl1.InputPosition.TextPosition >= (textControl1.Lines(1).Start + textControl1.Lines(1).Length) Then GoTo MM1
        StartInput = 0
        GoTo MM2
' Steps back one character at a time until the caret leaves the starting line; one past that
' position is the first character of the line. E.g. a line starting at 120 with Tag - 1 = 130
' stops at 119, giving StartInput 120.
MM0:
        Itmp = textControl1.InputPosition.Line
        textControl1.InputPosition = New TXTextControl.InputPosition((textControl1.InputPosition.TextPosition - 1))
MM1:
        If textControl1.InputPosition.Line = Itmp Then GoTo MM0
        StartInput = textControl1.InputPosition.TextPosition + 1
MM2:

        'Find End Position
        Dim I As Integer = Val(PageTree.SelectedNode.Name(1))

        Dim EndSel As Integer
        ' The second character of the node Name gives its level, and 1 means a top-level section.
        ' Its end is where the next top-level node's line begins.
        If I = 1 Then ' Section
            ' For the last top-level node the span runs to the end of the last line; Lines is
            ' indexed from 1, so Lines(Lines.Count) is the final line.
            If PageTree.Nodes.Count - 1 = PageTree.SelectedNode.Index Then
                'last one
                EndSel = textControl1.Lines(textControl1.Lines.Count).Start + textControl1.Lines(textControl1.Lines.Count).Length
            Else
                ' Same walk-back as for the start: from the next node's Tag - 1 back to the first
                ' character of its line, so EndSel stops just before that line.
                textControl1.InputPosition = New TXTextControl.InputPosition(CInt(PageTree.Nodes(PageTree.SelectedNode.Index + 1).Tag) - 1)
                Itmp = textControl1.InputPosition.Line
                Do While textControl1.InputPosition.Line = Itmp
                    Itmp = textControl1.InputPosition.Line
                    textControl1.InputPosition = New TXTextControl.InputPosition((textControl1.InputPosition.TextPosition - 1))
                Loop
                EndSel = textControl1.InputPosition.TextPosition + 1
            End If
        Else
            ' A child that is last among its siblings ends where the parent's next top-level
            ' sibling begins, or at the document end when the parent is the last top-level node.
            If PageTree.SelectedNode.Parent.Nodes.Count - 1 = PageTree.SelectedNode.Index Then
                If PageTree.Nodes.Count - 1 = PageTree.SelectedNode.Parent.Index Then
                    'last one
                    EndSel = textControl1.Lines(textControl1.Lines.Count).Start + textControl1.Lines(textControl1.Lines.Count).Length
                Else

                    textControl1.InputPosition = New TXTextControl.InputPosition(CInt(PageTree.Nodes(PageTree.SelectedNode.Parent.Index + 1).Tag) - 1)
                    Itmp = textControl1.InputPosition.Line
                    Do While textControl1.InputPosition.Line = Itmp
                        Itmp = textControl1.InputPosition.Line
                        textControl1.InputPosition = New TXTextControl.InputPosition((textControl1.InputPosition.TextPosition - 1))
                    Loop
                    EndSel = textControl1.InputPosition.TextPosition + 1
                End If
            Else
                ' Any other child ends where its next sibling's line begins.
                textControl1.InputPosition = New TXTextControl.InputPosition(CInt(PageTree.SelectedNode.Parent.Nodes(PageTree.SelectedNode.Index + 1).Tag) - 1)
                Itmp = textControl1.InputPosition.Line
                Do While textControl1.InputPosition.Line = Itmp
                    Itmp = textControl1.InputPosition.Line
                    textControl1.InputPosition = New TXTextControl.InputPosition((textControl1.InputPosition.TextPosition - 1))
                Loop
                EndSel = textControl1.InputPosition.TextPosition + 1
            End If
        End If

        ' Length is EndSel - StartInput, so the selection covers every line from the node's line
        ' up to, but not including, the next node's line.
        textControl1.Select(StartInput, EndSel - StartInput)
    End Sub

#End Region

#Region " --------------------- textControl Events -------------------------- "

    ''' <summary>
    ''' Any edit marks the document dirty and refreshes the save buttons. The remaining work runs
    ''' only while ProcNotRunning is True.
    ''' </summary>
    Private Sub OnTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textControl1.Changed
        _outputFileHandler.DocumentDirty = True
        UpdateSaveButtons()

        If ProcNotRunning = True Then
            VerticalScrollEvents()
            If MainSplitter.Panel1Collapsed = False Then
                ' CheckTargetChanged also stores the new target list as PreviousTargets, so this
                ' call alone decides whether the tree rebuild happens for this edit.
                TargetChangedFlag = CheckTargetChanged()
                If TargetChangedFlag Then
                    ' For documents over 30 pages the rebuild goes through RefreshTimer with a
                    ' 2000 ms interval, and OnRebuildTimerTick does it later. Shorter documents
                    ' rebuild at once.
                    If textControl1.Pages > 30 Then
                        RefreshTimer.Dispose()
                        RefreshTimer.Enabled = True
                        RefreshTimer.Interval = 2000
                    Else

                        TreeView_Init()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on every caret move and arms AutoSaveTimer for 100 ms; the tree highlight is done later
    ''' in OnPositionTimerTick, not on each move.
    ''' </summary>
    Private Sub OnRefreshTimerTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles textControl1.InputPositionChanged
        AutoSaveTimer.Dispose()
        AutoSaveTimer.Enabled = True
        AutoSaveTimer.Interval = 100
        Exit Sub
    End Sub


    ''' <summary>
    ''' Only records that the page format changed, and only while _hasPendingChange is set.
    ''' </summary>
    Private Sub OnPageLayoutChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles textControl1.PageFormatChanged
        If _hasPendingChange Then PageFormatChanged = True

    End Sub

    ''' <summary>
    ''' Re-zooms on control resize only when a fit mode is active and the form is not minimized, so
    ''' the page keeps filling the window.
    ''' </summary>
    Private Sub OnFormResize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles textControl1.Resize
        If _hasPendingChange Then
            If Me.WindowState <> FormWindowState.Minimized Then
                If PageFit = _PageFit.FitToWidth Or PageFit = _PageFit.FitToWindow Then
                    ApplyPageFitZoom()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Scrolls to the link's target; the Boolean result of ScrollTo is not used.
    ''' </summary>
    Private Sub OnDocumentLinkClick(ByVal sender As Object, ByVal e As TXTextControl.DocumentLinkEventArgs)
        Dim Scrolled As Boolean = e.DocumentLink.ScrollTo()
    End Sub

    Private Sub OnHypertextLinkClick(ByVal sender As Object, ByVal e As TXTextControl.HypertextLinkEventArgs)
        ' Starts a process only for targets whose text begins with StringTable entry 280022; other
        ' hypertext targets are ignored.
        If e.HypertextLink.Target.StartsWith(StringTable.ReadString(280022)) Then
            Dim LinkProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(e.HypertextLink.Target)
        End If
    End Sub

    ''' <summary>
    ''' Each vertical scroll arms RefreshTimer2 for 100 ms; OnScrollTimerTick then updates the page
    ''' label.
    ''' </summary>
    Private Sub OnTargetTimerTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles textControl1.VScroll
        RefreshTimer2.Dispose()
        RefreshTimer2.Enabled = True
        RefreshTimer2.Interval = 100
    End Sub

    ''' <summary>
    ''' Rebuilds the tree once, then disables the timer so it does not fire again until the next
    ''' edit arms it.
    ''' </summary>
    Private Sub OnRebuildTimerTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshTimer.Tick
        TreeView_Init()
        RefreshTimer.Enabled = False
    End Sub

    Private Sub OnScrollTimerTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshTimer2.Tick
        VerticalScrollEvents()
        RefreshTimer2.Enabled = False
    End Sub

    Private Sub OnPositionTimerTick(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoSaveTimer.Tick
        InputPositionEvents()
        AutoSaveTimer.Enabled = False
    End Sub

#End Region

    ''' <summary>
    ''' Highlights the PageTree node for the nearest DocumentTarget at or before the caret's line
    ''' and scrolls it into view. It does nothing while ProcNotRunning is False or the tree is
    ''' empty.
    ''' </summary>
    Public Sub InputPositionEvents()
        If ProcNotRunning = False Then Exit Sub
        If PageTree.Nodes.Count <= 0 Then Exit Sub
        Dim FndTarg As TXTextControl.DocumentTarget
        Dim InputPos As Integer


        ' If the caret is on the document's last character, that offset is used as is. Otherwise
        ' InputPos becomes the end of the caret's line.
        If textControl1.InputPosition.TextPosition = textControl1.Lines(textControl1.Lines.Count).Start + textControl1.Lines(textControl1.Lines.Count).Length - 1 Then
            InputPos = textControl1.Lines(textControl1.Lines.Count).Start + textControl1.Lines(textControl1.Lines.Count).Length - 1
        Else
            Dim lineEnumerator As TXTextControl.LineCollection.LineEnumerator
            lineEnumerator = textControl1.Lines.GetEnumerator()
            While (lineEnumerator.MoveNext)
                Dim FndLine As TXTextControl.Line
                FndLine = CType(lineEnumerator.Current, Line)
                ' Picks the first line whose last character lies beyond the caret and uses its end
                ' offset. E.g. Start 100, Length 20 gives a last character at 119: a caret at 110
                ' yields InputPos 120, while a caret at 119 moves on to the next line.
                If (FndLine.Start + FndLine.Length - 1 > (textControl1.InputPosition.TextPosition)) Then
                    InputPos = FndLine.Start + FndLine.Length
                    Exit While
                End If

            End While
        End If

        Dim I As Integer = 0
        Dim BackClr As System.Drawing.Color = NodeBackColor
        Dim White As System.Drawing.Color = Color.White
        'Find Nearest target above the current text position
        Dim Doctarget As TXTextControl.DocumentTarget


        Dim fldEnumerator As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator
        fldEnumerator = textControl1.DocumentTargets.GetEnumerator()

        ' Walks the targets in collection order and keeps the last one whose Start is at or before
        ' InputPos. If even the first target starts after InputPos, that first target is used.
        While (fldEnumerator.MoveNext())
            Doctarget = CType(fldEnumerator.Current, TXTextControl.DocumentTarget)

            ' Once a later target is past InputPos and at least one earlier target was seen, the
            ' GoTo leaves with FndTarg still holding that earlier target.
            If InputPos < Doctarget.Start Then
                If I = 0 Then
                    FndTarg = Doctarget
                    Exit While
                Else

                    GoTo MM12
                End If
            End If
            FndTarg = Doctarget
            I = I + 1
        End While
        ' Reached when the loop runs out, so FndTarg is the last target, or Nothing if there are
        ' no targets.
        If FndTarg Is Nothing Then Exit Sub
MM12:
        Dim nodes1() As System.Windows.Forms.TreeNode
        nodes1 = PageTree.Nodes.Find(FndTarg.TargetName, True)
        ' For names whose second character is not "2", a name with no matching node is retried
        ' with its first letter swapped: "A" becomes "C", and any other letter becomes "A".
        If Val(FndTarg.TargetName(1)) <> 2 Then
            If nodes1.Length = 0 Then
                Dim TmpTarget As String, StrOne As String, StrRem As String
                TmpTarget = FndTarg.TargetName
                StrOne = Microsoft.VisualBasic.Left(TmpTarget, 1)
                StrRem = Microsoft.VisualBasic.Right(TmpTarget, TmpTarget.Length - 1)
                'Replace "A" with "C" and Vis. Versa
                If StrOne = "A" Then
                    StrOne = "C"
                Else
                    StrOne = "A"
                End If
                TmpTarget = StrOne & StrRem
                nodes1 = PageTree.Nodes.Find(TmpTarget, True)
            End If
        End If
        If nodes1.Length = 0 Then Exit Sub
        ' Clears the previous highlight before a new one is set.
        If PreviousNode Is Nothing Then
        Else
            PreviousNode.BackColor = White
        End If
        For Each node As System.Windows.Forms.TreeNode In nodes1
            ' Among nodes with this key, only the one whose Tag equals the target's Start offset
            ' is highlighted.
            If node.Tag = FndTarg.Start Then
                ' Top-level nodes (level 1) are highlighted directly. Child nodes are highlighted
                ' only if their parent is expanded; otherwise the parent takes the highlight.
                If Val(node.Name(1)) = 1 Then
                    node.BackColor = BackClr
                    PreviousNode = node
                    Exit For

                End If
                If node.Parent.IsExpanded Then
                    node.BackColor = BackClr
                    PreviousNode = node
                    Exit For

                Else
                    node.Parent.BackColor = BackClr
                    PreviousNode = node.Parent
                    Exit For
                End If
            End If
        Next
        ' Scrolls the tree only when the highlighted node is off screen.
        If PreviousNode Is Nothing Then Exit Sub
        If PreviousNode.IsVisible Then Exit Sub
        PreviousNode.EnsureVisible()
    End Sub

    ''' <summary>
    ''' Shows the current page in TitleLabel, computed from the vertical scroll offset. Outside
    ''' PageView, only "Page:" is shown.
    ''' </summary>
    Public Sub VerticalScrollEvents()

        Const Border As Integer = 567

        If textControl1.ViewMode = TXTextControl.ViewMode.PageView Then
            ' Each page counts as PageSize.Height × 14.4 plus 567 units. E.g. Height 100 gives
            ' 2007 per page; Y = 3000 gives 1.49, then 2.49, and CInt rounds that to page 2. The
            ' result is clamped to 1..Pages.
            Dim TotalDistance As Double = (textControl1.ScrollLocation.Y) / (textControl1.PageSize.Height * 14.4 + Border)
            Dim CurrPage As Integer = CInt(TotalDistance + 1)
            If CurrPage < 1 Then CurrPage = 1
            If CurrPage > textControl1.Pages Then CurrPage = textControl1.Pages

            TitleLabel.Text = "Page: " & CurrPage & " of " & textControl1.Pages
        Else
            TitleLabel.Text = "Page:"
        End If

    End Sub


#Region " ------------------ Print Procedures --------------------------------- "

    ''' <summary>
    ''' Returns the lowest index from 1 to 1000 whose SelectedFlags entry is False. When all are
    ''' True the loop ends without a Return, so the result is 0.
    ''' </summary>
    Private Function FindFreeImageIndex() As Integer


        For I = 1 To 1000
            If GlobalSettings.SelectedFlags(I) = False Then
                Return I
            End If
        Next
    End Function


#End Region


#Region " ----------------- Write to Output Screen Routines -------------------- "


    ''' <summary>
    ''' Reports whether the ordered list of target names differs from the snapshot taken at the last
    ''' change. The first call, with no snapshot yet, always reports a change.
    ''' </summary>
    Public Function CheckTargetChanged() As Boolean
        Dim Changed As Boolean
        Dim I As Integer = 0
        ReDim CurrentTargets(textControl1.DocumentTargets.Count - 1)
        Dim Doctarget As TXTextControl.DocumentTarget
        Dim fldEnumerator As TXTextControl.TextFieldCollectionBase.TextFieldEnumerator
        fldEnumerator = textControl1.DocumentTargets.GetEnumerator()
        While (fldEnumerator.MoveNext())
            Doctarget = CType(fldEnumerator.Current, TXTextControl.DocumentTarget)
            CurrentTargets(I) = Doctarget.TargetName
            I = I + 1
        End While
        If PreviousTargets Is Nothing Then
            Changed = True
        Else
            Changed = False
            ' A different count or any name differing at the same position counts as a change, so
            ' reordering alone also triggers it.
            If CurrentTargets.Length <> PreviousTargets.Length Then
                Changed = True
            Else
                For I = 0 To textControl1.DocumentTargets.Count - 1
                    If CurrentTargets(I) <> PreviousTargets(I) Then
                        Changed = True
                        Exit For
                    End If
                Next
            End If
        End If
        ' Only a detected change replaces the snapshot, and it stores a copy rather than the live
        ' CurrentTargets array.
        If Changed Then
            ReDim PreviousTargets(textControl1.DocumentTargets.Count - 1)
            PreviousTargets = CType(CurrentTargets.Clone(), String())
        End If
        Return Changed
    End Function

    ''' <summary>
    ''' Writes the line as plain black, non-bold text at the current selection. A trimmed line
    ''' containing "Section" also gets a DocumentTarget, which becomes a node once the tree is
    ''' rebuilt.
    ''' </summary>
    Public Sub WriteNewLine(ByVal NumTexts As Long, ByVal LineText As String)

        Dim AddEntryText As New TXTextControl.Image
        Dim NowD As Date = Date.Now
        textControl1.Selection.Bold = False
        textControl1.Selection.ForeColor = Color.Black
        textControl1.Selection.Text = LineText

        Dim Pos As Integer
        Dim TitleString As String = LineText.Trim()
        ' Case-sensitive search, so "section" in lower case adds no target.
        Pos = InStr(TitleString, "Section", CompareMethod.Binary)
        If Pos > 0 Then
            Dim doctarget As TXTextControl.DocumentTarget
            ' The target name is the title followed by the current date and time, so the same
            ' title written at different moments gets a different name.
            doctarget = New TXTextControl.DocumentTarget((TitleString & NowD))
            doctarget.Name = TitleString
            doctarget.ID = 2
            ' The target is placed one character before the caret, on the text just written, and
            ' the caret is then put back so later writes continue after it.
            Dim TmpPos As Integer = textControl1.InputPosition.TextPosition
            textControl1.InputPosition = New TXTextControl.InputPosition(TmpPos - 1)
            Dim InputReturn1 As Boolean = textControl1.DocumentTargets.Add(doctarget)
            textControl1.InputPosition = New TXTextControl.InputPosition(TmpPos)
        End If
    End Sub

    ''' <summary>
    ''' Inserts the text of StringTable entry 278579 at the current selection.
    ''' </summary>
    Public Sub WritePageBreak()
        textControl1.Selection.Text = StringTable.ReadString(278579)
    End Sub

    ''' <summary>
    ''' Same as WriteNewLine, including the "Section" target, but the caller sets the text colour
    ''' and bold state.
    ''' </summary>
    Public Sub WriteNewLineColor(ByVal NumTexts As Long, ByVal LineText As String, ByVal Color1 As Color, ByVal Bold1 As Boolean)
        Dim NowD As Date = Date.Now
        textControl1.Selection.Bold = Bold1
        textControl1.Selection.ForeColor = Color1
        textControl1.Selection.Text = LineText

        Dim Pos As Integer
        Dim TitleString As String = LineText.Trim()
        Pos = InStr(TitleString, "Section", CompareMethod.Binary)
        If Pos > 0 Then
            Dim doctarget As TXTextControl.DocumentTarget
            doctarget = New TXTextControl.DocumentTarget((TitleString & NowD))
            doctarget.Name = TitleString
            doctarget.ID = 2
            Dim TmpPos As Integer = textControl1.InputPosition.TextPosition
            textControl1.InputPosition = New TXTextControl.InputPosition(TmpPos - 1)
            Dim InputReturn1 As Boolean = textControl1.DocumentTargets.Add(doctarget)
            textControl1.InputPosition = New TXTextControl.InputPosition(TmpPos)
        End If
    End Sub

    ''' <summary>
    ''' Inserts the picture file at character position location, with both scalings multiplied by
    ''' DisplayRatio. WMF files go in directly; other files are opened as a Metafile to correct the
    ''' scaling.
    ''' </summary>
    Public Sub WriteNewEMFImage(ByVal NewImage As String, ByVal location As Integer, ByVal DisplayRatio As Double)

        Dim AddNewImage As New TXTextControl.Image
        AddNewImage.SaveMode = TXTextControl.ImageSaveMode.SaveAsData
        AddNewImage.FileName = NewImage
        AddNewImage.VerticalScaling *= DisplayRatio
        AddNewImage.HorizontalScaling *= DisplayRatio
        If AutoReportModule.IsWmfFile(NewImage) Then
            AddNewImage.FilterIndex = 4
            Dim FltA As Boolean = textControl1.Images.Add(AddNewImage, location)
        Else
            Dim MF As New System.Drawing.Imaging.Metafile(NewImage)
            AddNewImage.FilterIndex = 7 '   7 is EMF.
            Dim FltA As Boolean = textControl1.Images.Add(AddNewImage, location)
            ' Under the same condition checked in ExportPageImage, the metafile is also drawn onto
            ' a bitmap of its own pixel size and saved as the "Idr.png" file that ExportPageImage
            ' later reads.
            If Licensing.myLicense.Test = GlobalSettings.CurrentProjectInfo.License And GlobalSettings.MaxFontCount = 1 Then
                Dim FileNameConverted As String
                FileNameConverted = Microsoft.VisualBasic.Left(NewImage, NewImage.Length - 4)
                FileNameConverted = FileNameConverted & "Idr.png"
                Dim MF1 As New System.Drawing.Imaging.Metafile(NewImage)
                Dim Wd As Integer = MF1.Width
                Dim Ht As Integer = MF1.Height
                Dim BM As New Bitmap(Wd, Ht)
                Dim GrphB As Graphics = Graphics.FromImage(BM)
                GrphB.DrawImage(MF1, 0, 0, Wd, Ht)
                GrphB.Dispose()
                MF1.Dispose()
                BM.Save(FileNameConverted, System.Drawing.Imaging.ImageFormat.Png)
                BM.Dispose()
                AddNewImage.FileName = FileNameConverted
                AddNewImage.FilterIndex = 4
                GC.Collect()

            End If

            ' Scales by the metafile's pixel size over the converted image size, e.g. Width 800
            ' against a converted 400 doubles the horizontal scaling.
            AddNewImage.HorizontalScaling *= MF.Width / ChartHelpers.MinutesToScreenUnits(AddNewImage.Size.Width)
            AddNewImage.VerticalScaling *= MF.Height / ChartHelpers.MinutesToScreenUnits(AddNewImage.Size.Height)
            MF.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Adds a page header section, then sets its text to HeaderText1 followed by a tab; the Boolean
    ''' result of Add is not checked.
    ''' </summary>
    Public Sub WriteHeader(ByVal HeaderText1 As String, ByVal bold As Boolean, ByVal location As Integer)

        Dim A As Boolean
        A = textControl1.HeadersAndFooters.Add(TXTextControl.HeaderFooterType.Header)
        textControl1.HeadersAndFooters.GetItem(TXTextControl.HeaderFooterType.Header).Selection.Text = HeaderText1 & vbTab
    End Sub
#End Region

End Class
End Namespace
