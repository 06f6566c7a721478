' Sets up a help-system update form. On load it sizes and positions the form, then builds a set of
' file and folder paths from the export file name and from strings in the string table, and stores
' them in fields. The button handlers use those fields to copy files and folders between the built
' locations, or they pass an index task value to the index-building routines. The handlers read
' paths that are only set in the Load handler, so OnFormLoad must run before any button is used.
Imports RenlevoControls
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class HelpSystemUpdaterFrm
    Inherits Form

    ''' <summary>
    ''' These are declared WithEvents so that the Handles clauses below can bind the Click handlers
    ''' to these buttons.
    ''' </summary>
    Friend WithEvents CheckButton As ButtonNC
    Friend WithEvents NotNowButton As ButtonNC
    Friend WithEvents ProceedButton As ButtonNC
    Friend WithEvents TopPanel As PanelLabelTop
    Friend WithEvents TitleLabel As LabelNC
    Friend WithEvents HeaderUnderline As HeadingUnderline
    Friend WithEvents VersionLabel As LabelNC
    Friend WithEvents FooterUnderline As HeadingUnderline
    Friend WithEvents TitleUnderline As HeadingUnderline
    Friend WithEvents StatusLabel As LabelNC
    Friend WithEvents InstallButton As ButtonNC
    Friend WithEvents SubtitleUnderline As HeadingUnderline
    Friend WithEvents PathLabel As LabelNC
    Friend WithEvents MessageLabel As LabelNC
    Friend WithEvents ReviewButton As ButtonNC
    Friend WithEvents SectionUnderline As HeadingUnderline
    Friend WithEvents SkipButton As ButtonNC
    Friend WithEvents LaterButton As ButtonNC

    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim SplitString() As String
        Dim l As Integer
        Dim w As Integer
        Dim thisForm As Form = Me
        ' The form is resized first, and then the grid form is aligned against it. The aligned
        ' grid form is stored back into the factory.
        ImageFactory.ResizeMe(thisForm, False)
        Dim target As Integer = 1
        Dim factory As AppHost.FormFactory = AppHost.Forms
        Dim grdForm As Form = factory.GetGrdForm()
        Dim ownerForm As Form = Me
        ChartHelpers.AlignFormTo(CType(target, ChartHelpers.WindowTarget), grdForm, ownerForm)
        factory.SetGrdForm(CType(grdForm, GrdFrm))

        _stringValue08 = StringTable.ReadString(198346)
        _stringValue09 = StringTable.ReadString(198383)
        _stringValue10 = StringTable.ReadString(198434)
        _stringValue11 = StringTable.ReadString(198481)
        _stringValue12 = StringTable.ReadString(198530)

        ReDim SplitString(0)
        ' The export file name is split on the separator character, and l receives the split
        ' function's return value, which the code uses as the last index of SplitString.
        l = SeriesModule.SplitByAnyChar(GlobalSettings.ExportFileName, StringTable.ReadString(163827), SplitString)

        ' This loop joins pieces 1 through l-2, adding the separator after each one, so pieces 0,
        ' l-1 and l are left out. For example, when l = 4 it keeps pieces 1 and 2. When l is below
        ' 3 the loop does not run. The loop appends to _stringValue13 and never resets it.
        For w = 1 To l - 2
            _stringValue13 = _stringValue13 & SplitString(w) & StringTable.ReadString(163827)
        Next

        ' Each of these paths is built from either the trimmed prefix in _stringValue13 or the
        ' full export file name. Several later values are in turn built from earlier ones, such as
        ' _stringValue05 and _stringValue06, so the order of these assignments matters.
        _stringValue05 = _stringValue13 & StringTable.ReadString(198575)
        _stringValue06 = _stringValue13 & StringTable.ReadString(198592)
        _stringValue17 = _stringValue13 & StringTable.ReadString(198621)
        _stringValue15 = _stringValue13 & StringTable.ReadString(198662)
        _stringValue16 = GlobalSettings.ExportFileName & StringTable.ReadString(198699)
        _lastIndexFile = _stringValue13 & StringTable.ReadString(198722)
        _helpFolder = _stringValue05 & StringTable.ReadString(198759)
        _stringValue07 = _stringValue06 & StringTable.ReadString(198768)
        _stringValue18 = GlobalSettings.ExportFileName & StringTable.ReadString(198791)
        ' _indexFileName and _chapterSetupName get the same value.
        _indexFileName = _stringValue17 & _stringValue08
        _chapterSetupName = _stringValue17 & _stringValue08
        _chapterName = _stringValue15 & _stringValue08
        _setupName = _stringValue16 & _stringValue08
        FirstIndexFilter = _stringValue15 & _stringValue09
        SecondIndexFilter = _stringValue16 & _stringValue09
        FirstTopicFilter = _stringValue15 & _stringValue10
        SecondTopicFilter = _stringValue16 & _stringValue10
        _stringValue26 = _stringValue05 & StringTable.ReadString(198802)
        _stringValue31 = GlobalSettings.ExportFileName & StringTable.ReadString(198853)
        _stringValue27 = _stringValue05 & StringTable.ReadString(198906) & _stringValue11
        _stringValue28 = _stringValue05 & StringTable.ReadString(198906) & _stringValue12
        _stringValue29 = GlobalSettings.ExportFileName & StringTable.ReadString(163827) & _stringValue11
        _stringValue30 = GlobalSettings.ExportFileName & StringTable.ReadString(163827) & _stringValue12

        ' now get only the folder name, not the whole path
        If UCase(SplitString(l)) <> StringTable.ReadString(198939) Then
            ' The last split piece is checked only after all the fields have been assigned. When
            ' it does not match, an error is shown and the form closes.
            _messageText = StringTable.ReadString(198950)
            _messageCaption = StringTable.ReadString(199108)
            DisplayIndexError()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' NotNow, Skip and Later all call BuildCombinedIndex. They differ only in the IndexTask value
    ''' they pass: Unchanged, Updated or Failed.
    ''' </summary>
    Private Sub NotNowClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles NotNowButton.Click
        BuildCombinedIndex(IndexTask.Unchanged)
    End Sub

    Private Sub CheckClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckButton.Click
        BuildChapterIndex()
    End Sub

    Private Sub ReviewClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReviewButton.Click
        Dim BackUpFilesGo As Boolean
        Dim PopulateIndexGo As Boolean
        Dim sConfirmationMessage As String

        ' Nothing is copied unless the user answers Yes. The prompt names the source and both
        ' target locations.
        If MessageBox.Show(StringTable.ReadString(199149) & _lastIndexFile & StringTable.ReadString(199238) & _helpFolder & StringTable.ReadString(199251) & _stringValue07 & StringTable.ReadString(199256), StringTable.ReadString(199313), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            ' The same source is copied to two targets. The two calls differ in their last flag.
            BackUpFilesGo = PathHelper.CopyOldDirectory(_lastIndexFile, _helpFolder, True, False)

            PopulateIndexGo = PathHelper.CopyOldDirectory(_lastIndexFile, _stringValue07, True, True)

            sConfirmationMessage = StringTable.ReadString(199336) & _lastIndexFile & StringTable.ReadString(199238) & _helpFolder & StringTable.ReadString(199251) & _stringValue07 & StringTable.ReadString(199413)

            ' The confirmation is shown only when both copy calls return True. If either one
            ' fails, the handler ends without any message.
            If BackUpFilesGo AndAlso PopulateIndexGo Then
                Dim Sresult As DialogResult = MessageBox.Show(sConfirmationMessage, StringTable.ReadString(199422), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub ProceedClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProceedButton.Click
        ' The prompt is built from seven string-table pieces. RunIndexUpdate runs only if the user
        ' answers Yes.
        Dim sCancelMessage As String = StringTable.ReadString(199453)
        sCancelMessage = sCancelMessage & StringTable.ReadString(199585)
        sCancelMessage = sCancelMessage & StringTable.ReadString(199801)
        sCancelMessage = sCancelMessage & StringTable.ReadString(199848)
        sCancelMessage = sCancelMessage & StringTable.ReadString(199945)
        sCancelMessage = sCancelMessage & StringTable.ReadString(200000)
        sCancelMessage = sCancelMessage & StringTable.ReadString(200258)
        If MessageBox.Show(sCancelMessage, StringTable.ReadString(199422), MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            RunIndexUpdate()
        End If
    End Sub

    Private Sub InstallClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles InstallButton.Click
        ' Each of these copies overwrites its target. File.Copy throws if a source file is
        ' missing, and in that case the copies after it do not run.
        IO.File.Copy(_stringValue26, _stringValue31, True)
        IO.File.Copy(_stringValue27, _stringValue29, True)
        IO.File.Copy(_stringValue28, _stringValue30, True)
        IO.File.Copy(_chapterName, _setupName, True)
        IO.File.Copy(FirstIndexFilter, SecondIndexFilter, True)
        IO.File.Copy(FirstTopicFilter, SecondTopicFilter, True)
        ' The target folder is created if needed before _helpFolder is copied into it. The success
        ' message appears only when that copy returns True.
        If Not PathHelper.DirectoryChecks(_stringValue18) Then
            PathHelper.CreateDirectory(_stringValue18)
        End If
        Dim bDeleteFoldersGo As Boolean = PathHelper.CopyOldDirectory(_helpFolder, _stringValue18, True, False)
        If bDeleteFoldersGo Then
            _messageText = StringTable.ReadString(200428)
            _messageCaption = StringTable.ReadString(200594)
            DisplayIndexSuccess()
        End If
    End Sub

    Private Sub SkipClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles SkipButton.Click
        BuildCombinedIndex(IndexTask.Updated)
    End Sub

    Private Sub LaterClicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles LaterButton.Click
        BuildCombinedIndex(IndexTask.Failed)
    End Sub

End Class
End Namespace
