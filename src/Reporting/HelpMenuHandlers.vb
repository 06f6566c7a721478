' Wires up and handles the menus of the application's forms. AttachMenuHandlers receives a form
' object, reaches its members late-bound, hooks drop-down and click handlers, fills an indexed
' window-menu property through CallByName, and sets status-strip images and frame modes. The click
' handlers read the clicked item's Tag, Name or Text and route it to RangeSolver.OpenPanel, a
' dialog, or OpenHelpTarget, which maps a HelpTarget to an address and launches it. Submenus are
' built on demand: OnMenuDropDownOpening calls BuildHelpSubmenu, which reads a "|"-separated path
' from the parent's Tag to walk GlobalSettings.CurrentPanelState and creates child items that
' carry their own path Tag, so each level expands in turn. AssignAccessKeys then marks one letter
' per item. Shared state lives in GlobalSettings and the My.Forms instances.
Imports ZENDEZO
Imports ZENDEZO.Enums

Namespace Reporting
    Module HelpMenuHandlers

        Friend Const UnsetIndex As Integer = 0
        Friend Const SearchKeyword As String = "Search"

        ''' <summary>
        ''' BuildHelpSubmenu converts the count returned by SeriesModule.SplitByAnyChar for a
        ''' parent's Tag straight to this enum. None means an empty Tag (the top level), and Single
        ''' through Triple read sTemp(1) up to sTemp(3), so they match Tags with one to three parts.
        ''' </summary>
        Public Enum SubmenuKind
            None = 0
            [Single] = 1
            [Double] = 2
            Triple = 3
        End Enum
        ''' <summary>
        ''' The numbers are not contiguous, and OpenHelpTarget selects on them. The Examples item in
        ''' OnHelpMenuItemClick passes a raw integer from its Tag, so any number stored in such a
        ''' Tag must equal one of these values.
        ''' </summary>
        Public Enum HelpTarget
            Home = 0
            Support = 1
            Manual = 2
            PurchaseInfo = 3
            Registration = 4
            Tutorial = 5
            Forum = 6
            Glossary = 7
            Tips = 10
            DemoVideo = 11
            FeaturesVideo = 12
            Examples = 20
            ChangeLog = 30
            Roadmap = 31
            Licensing = 32
            Welcome = 33
            Samples = 40
            Templates = 41
            Faq = 42
            KnownIssues = 43
            Troubleshooting = 44
            Shortcuts = 45
            Keyboard = 46
            Accessibility = 47
            'training videos
            Charts = 50
            Tables = 51
            Formulas = 52
            DataImport = 53
            Scripting = 54
            Macros = 55
            'help and support
            Settings = 104
            Diagnostics = 100
            Performance = 101
            Security = 102
            Privacy = 103
            Localization = 105
            'display
            Printing = 106
            Exporting = 107
            Sharing = 108
            Themes = 109
            Layout = 110
            Zoom = 111
            Navigation = 112
            Search = 113
            Bookmarks = 114
            History = 115
            Undo = 116
            Redo = 117
            Comments = 118
            Review = 119
            Tracking = 120
            Backup = 121
            Restore = 122
            Updates = 123
            Contact = 124
        End Enum


        ''' <summary>
        ''' Receives the form as Object, so each member such as Menu_File_Open_SavedSessions is
        ''' resolved at run time and must exist on the object passed in.
        ''' </summary>
        Public Sub AttachMenuHandlers(ByVal d As Object)
            ' These two menus are filled lazily: OnMenuDropDownOpening hands the opening item to
            ' BuildHelpSubmenu.
            AddHandler CType(d.Menu_File_Open_SavedSessions, ToolStripMenuItem).DropDownOpening, AddressOf OnMenuDropDownOpening
            AddHandler CType(d.Menu_File_SaveAs_ExistingSession, ToolStripMenuItem).DropDownOpening, AddressOf OnMenuDropDownOpening

            Dim tsi As ToolStripItem
            For Each tsi In CType(d.Menu_Files_MoveTo, ToolStripMenuItem).DropDownItems
                MenuItemHelper.ChangeNarratorToOption(tsi, MenuItemHelper.MenuClickKind.Procedure)
            Next
            For Each tsi In CType(d.Menu_Edit_Paste_PasteSpecial, ToolStripMenuItem).DropDownItems
                MenuItemHelper.ChangeNarratorToOption(tsi, MenuItemHelper.MenuClickKind.Procedure)
            Next

            For Each tsi In CType(d.Menu_Data_SortMySheet, ToolStripMenuItem).DropDownItems
                ' Children whose Name starts with "-V" are registered as Procedure options and all
                ' others as Command options. BuildHelpSubmenu gives that same "-V" prefix to the
                ' procedure items it generates.
                If Left(tsi.Name, 2) = "-V" Then
                    MenuItemHelper.ChangeNarratorToOption(tsi, MenuItemHelper.MenuClickKind.Procedure)
                Else
                    MenuItemHelper.ChangeNarratorToOption(tsi, MenuItemHelper.MenuClickKind.Command)
                End If
            Next
            Dim d2 As ToolStripMenuItem
            d2 = CType(d.Menu_Window_Window_Window_Forget, ToolStripMenuItem)
            ' Passes the Forget item of the Window menu to ImportSpecParser.UpdateFileMenuItem.
            ImportSpecParser.UpdateFileMenuItem(d2)

            For Each tsi In CType(d.Menu_Help_SeeExamples, ToolStripMenuItem).DropDownItems
                MenuItemHelper.ChangeNarratorToOption(tsi, MenuItemHelper.MenuClickKind.Help)
            Next

            ' Fills slots 0 to 16 of an indexed property, whose name is read from StringTable,
            ' using CallByName with CallType.Let. Some slots take known members directly; others
            ' take properties that are also fetched by name. The loop below walks the same 0 to 16
            ' range, so both must change together.
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 0, d.Procs_First)
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 1, d.Window_Output)
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 2, d.Window_Gallery)
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 3, d.DataSheet)
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 4, CallByName(d, StringTable.ReadString(275581), CallType.Get))
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 5, CallByName(d, StringTable.ReadString(275639), CallType.Get))
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 6, CallByName(d, StringTable.ReadString(275697), CallType.Get))
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 7, CallByName(d, StringTable.ReadString(275755), CallType.Get))
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 8, CallByName(d, StringTable.ReadString(275813), CallType.Get))
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 9, d.Procs_Favorites)
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 10, d.Procs_Recent)
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 11, CallByName(d, StringTable.ReadString(276195), CallType.Get))
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 12, CallByName(d, StringTable.ReadString(276241), CallType.Get))
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 13, CallByName(d, StringTable.ReadString(276287), CallType.Get))
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 14, CallByName(d, StringTable.ReadString(276333), CallType.Get))
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 15, CallByName(d, StringTable.ReadString(276379), CallType.Get))
            CallByName(d, StringTable.ReadString(515877), CallType.Let, 16, CallByName(d, StringTable.ReadString(276425), CallType.Get))
            ' Sets a property, named by a StringTable string, on the Procs_Recent and
            ' Procs_Favorites items to values read by name from the form.
            CallByName(d.Procs_Recent, StringTable.ReadString(1429317), CallType.Let, CallByName(d, StringTable.ReadString(515693), CallType.Get))
            CallByName(d.Procs_Favorites, StringTable.ReadString(1429317), CallType.Let, CallByName(d, StringTable.ReadString(515666), CallType.Get))

            Dim c As Integer
            For c = 0 To 16
                ' Slots still holding Nothing are skipped, so only filled slots get the
                ' OnWindowMenuClicked click handler.
                If CallByName(d, StringTable.ReadString(515877), CallType.Get, c) IsNot Nothing Then
                    AddHandler CType(CallByName(d, StringTable.ReadString(515877), CallType.Get, c), ToolStripMenuItem).Click, AddressOf OnWindowMenuClicked
                End If
            Next

            ' Each call passes the item, its image resource and a third numeric argument that
            ' differs per item (0.6 to 0.8).
            MenuItemHelper.SetStatusStripImage(d.Procs_First, ImageResources.Procs_Loaded, 0.8)
            MenuItemHelper.SetStatusStripImage(d.Window_Output, ImageResources.Window_Output, 0.6)
            MenuItemHelper.SetStatusStripImage(d.Window_Gallery, ImageResources.Window_Gallery, 0.6)
            MenuItemHelper.SetStatusStripImage(d.DataSheet, ImageResources.DataSheet, 0.7)
            MenuItemHelper.SetStatusStripImage(d.Procs_Favorites, ImageResources.Procs_Favorites, 0.6)
            MenuItemHelper.SetStatusStripImage(d.Procs_Recent, ImageResources.Procs_Recent, 0.6)

            ' Sets all three frame modes first and then calls ApplyFrameState once, so the state
            ' is applied after every mode is in place.
            OutlineUpdater.SetFrameMode(OutlineUpdater.RefMode.Default, d, True)
            OutlineUpdater.SetFrameMode(OutlineUpdater.RefMode.Primary, d, True)
            OutlineUpdater.SetFrameMode(OutlineUpdater.RefMode.Secondary, d, True)
            OutlineUpdater.ApplyFrameState(d)
        End Sub

        ''' <summary>
        ''' A SelectedIndex of -1 means nothing was chosen, so the handler returns. Otherwise it
        ''' forwards the item at the same index of GrdFrm.CurrentsList to OnFavoriteItemClicked.
        ''' That method casts its sender to ToolStripMenuItem, so the list items must be of that
        ''' type.
        ''' </summary>
        Public Sub OnCurrentsItemSelected(ByVal d As Object, ByVal e As EventArgs)
            Dim selectedindex As Integer
            selectedindex = CType(d, RenlevoControls.DropDownButtonOrange).SelectedIndex
            If selectedindex = -1 Then Exit Sub
            OnFavoriteItemClicked(My.Forms.GrdFrm.CurrentsList.Items(selectedindex), e)
        End Sub
        ''' <summary>
        ''' Application.DoEvents lets pending UI messages run before the wait cursor is shown. The
        ''' Tag is converted with CInt, so it must hold a number, which is passed to
        ''' RangeSolver.OpenPanel.
        ''' </summary>
        Public Sub OnFavoriteItemClicked(ByVal d As Object, ByVal e As EventArgs)
            Application.DoEvents()
            RangeSolver.ShowWaitCursor()
            Dim vFileNumber As Integer
            Dim temp As Object = CType(d, ToolStripMenuItem).Tag
            vFileNumber = CInt(temp)
            Dim bResults As Boolean
            bResults = RangeSolver.OpenPanel(vFileNumber)
        End Sub

        ''' <summary>
        ''' Unlike the other selectors, a SelectedIndex of -1 opens the favorites dialog instead of
        ''' doing nothing.
        ''' </summary>
        Public Sub OnFavoritesItemSelected(ByVal d As Object, ByVal e As EventArgs)
            Dim selectedindex As Integer = CType(d, RenlevoControls.DropDownButtonOrange).SelectedIndex
            If selectedindex = -1 Then

                My.Forms.FavoritesFrm.ShowFavoritesDialog()
                Exit Sub
            End If

            ' A Tag of 0 always clicks the matching FavoritesList item. For a nonzero Tag, indices
            ' past GetUpperBound(0) - 1 of SingleIndexBuffer reload the panel
            ' OpenPanels(Abs(Tag)). For example, with an upper bound of 5, indices 0 to 4 click
            ' list items and 5 or more call LoadProcs. A Tag of -2 addresses the same panel as 2.
            Dim DropDownButtonOrangeTag As Integer = CInt(CType(d, RenlevoControls.DropDownButtonOrange).Tag)
            If DropDownButtonOrangeTag = 0 Then
                My.Forms.GrdFrm.FavoritesList.Items(selectedindex).PerformClick()
            Else
                If selectedindex > GlobalSettings.SingleIndexBuffer.GetUpperBound(0) - 1 Then
                    GlobalSettings.OpenPanels(Math.Abs(DropDownButtonOrangeTag)).LoadProcs()
                Else
                    My.Forms.GrdFrm.FavoritesList.Items(selectedindex).PerformClick()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Forwards the chosen index to the item at the same position in GrdFrm.RecentList by
        ''' simulating its click; -1 (nothing chosen) returns early.
        ''' </summary>
        Public Sub OnRecentItemSelected(ByVal d As Object, ByVal e As EventArgs)
            Dim selectedindex As Integer = CType(d, RenlevoControls.DropDownButtonOrange).SelectedIndex
            If selectedindex = -1 Then Exit Sub
            My.Forms.GrdFrm.RecentList.Items(selectedindex).PerformClick()
        End Sub

        ''' <summary>
        ''' The Tag's sign chooses the action. A positive number records the Favorites load type and
        ''' opens that panel. Exactly -1 opens the favorites dialog. Any other value (0 or below -1)
        ''' reloads OpenPanels(Abs(Tag)). For example, Tag -3 calls OpenPanels(3).LoadProcs().
        ''' Because -1 is tested first, it never reaches OpenPanels(1).
        ''' </summary>
        Public Sub OnFavoriteMenuClicked(ByVal d As Object, ByVal e As EventArgs)
            Application.DoEvents()
            RangeSolver.ShowWaitCursor()
            Dim DataSheetNumber As Integer = CInt(CType(d, ToolStripMenuItem).Tag)
            If DataSheetNumber > 0 Then
                GlobalSettings.CurrentLicenseInfo.ErrorLog.SetLoadType(ErrorCodes.PHProcLoadType.Favorites)
                Dim bResults As Boolean
                bResults = RangeSolver.OpenPanel(DataSheetNumber)
            ElseIf DataSheetNumber = -1 Then
                My.Forms.FavoritesFrm.ShowFavoritesDialog()
            Else
                GlobalSettings.OpenPanels(Math.Abs(DataSheetNumber)).LoadProcs()
            End If
        End Sub

        ''' <summary>
        ''' Records the Recent load type before opening the panel whose number is in the clicked
        ''' item's Tag, the same order the other handlers use.
        ''' </summary>
        Public Sub OnRecentMenuClicked(ByVal d As Object, ByVal e As EventArgs)
            Application.DoEvents()
            RangeSolver.ShowWaitCursor()
            GlobalSettings.CurrentLicenseInfo.ErrorLog.SetLoadType(ErrorCodes.PHProcLoadType.Recent)
            Dim DatasheetNumber As Integer = CInt(CType(d, ToolStripMenuItem).Tag)
            Dim bResults As Boolean
            bResults = RangeSolver.OpenPanel(DatasheetNumber)
        End Sub

        ''' <summary>
        ''' Shared by the two File menus and by every parent item BuildHelpSubmenu creates.
        ''' BuildHelpSubmenu returns early once the items exist, so later openings do not rebuild
        ''' them.
        ''' </summary>
        Public Sub OnMenuDropDownOpening(ByVal d As Object, ByVal e As EventArgs)
            Dim t As ToolStripMenuItem = CType(d, ToolStripMenuItem)
            BuildHelpSubmenu(t)
        End Sub
        ''' <summary>
        ''' A Tag of "Update" marks the extra item BuildHelpSubmenu appends at the Single level. It
        ''' shows PasswordForm, focuses its control, and restores the cursor because no panel load
        ''' follows. Every other item has its panel number parsed from its Name.
        ''' </summary>
        Public Sub OnMenuItemClicked(ByVal d As Object, ByVal e As EventArgs)
            Application.DoEvents()
            RangeSolver.ShowWaitCursor()
            If CType(d, ToolStripMenuItem).Tag = "Update" Then
                ShowPassForm()
                My.Forms.PasswordForm.GetFocusControl().Focus()
                RangeSolver.ShowDefaultCursor()
            Else
                GlobalSettings.CurrentLicenseInfo.ErrorLog.SetLoadType(ErrorCodes.PHProcLoadType.Menu)
                Dim procnumber As Integer = CInt(ParseMenuPosition(CType(d, ToolStripMenuItem).Name))

                Dim bResults As Boolean
                bResults = RangeSolver.OpenPanel(procnumber)
            End If
        End Sub

        ''' <summary>
        ''' Splits the item Name at any character of the StringTable separator set. BuildHelpSubmenu
        ''' places that same string inside generated "-V" names. Element 2 is returned when it is
        ''' numeric; otherwise the result is 0, for example when element 2 is "abc" or fewer than
        ''' two parts come back. The caller converts the PanelKind back to Integer.
        ''' </summary>
        Public Function ParseMenuPosition(ByVal d As String) As PanelKind
            Dim vCount, vPosition As Integer
            Dim sParts() As String
            vCount = SeriesModule.SplitByAnyChar(d, StringTable.ReadString(78470), sParts)
            If vCount >= 2 Then
                If IsNumeric(sParts(2)) Then
                    vPosition = CInt(sParts(2))
                Else
                    vPosition = 0
                End If
            Else
                vPosition = 0
            End If
            Return CType(vPosition, PanelKind)
        End Function

        ''' <summary>
        ''' Dispatches on the clicked item's Name for the fixed window items. Other items are
        ''' matched by their visible Text.
        ''' </summary>
        Public Sub OnWindowMenuClicked(ByVal d As Object, ByVal e As EventArgs)
            Dim key As String

            Application.DoEvents()
            RangeSolver.ShowWaitCursor()

            key = CType(d, ToolStripMenuItem).Name


            Select Case key

                Case My.Forms.PanelForm.Menu_Window_PASSHome.Name
                    ShowPassForm()
                    RangeSolver.ShowDefaultCursor()

                Case My.Forms.PanelForm.Menu_Window_Output.Name
                    MenuItemHelper.ActivateOutputFrm()
                    RangeSolver.ShowDefaultCursor()

                Case My.Forms.PanelForm.Menu_Window_OutputGallery.Name
                    MenuItemHelper.ActivateGalleryFrm()
                    RangeSolver.ShowDefaultCursor()

                Case My.Forms.PanelForm.Menu_Window_Spreadsheet.Name
                    ChartHelpers.ShowAndRestoreForm(My.Forms.GrdFrm)
                    RangeSolver.ShowDefaultCursor()

                Case My.Forms.PanelForm.Menu_Window_OutputSaved1.Name, My.Forms.PanelForm.Menu_Window_OutputSaved2.Name, My.Forms.PanelForm.Menu_Window_OutputSaved3.Name, My.Forms.PanelForm.Menu_Window_OutputSaved4.Name, My.Forms.PanelForm.Menu_Window_OutputSaved5.Name
                    ' The cursor is restored first because both outcomes show an existing form.
                    ' The search starts at index 1, so OpenOutputForms(0) is never compared. The
                    ' first form whose caption equals the item Text is restored; if none matches,
                    ' nothing else happens.
                    RangeSolver.ShowDefaultCursor()
                    Dim i As Integer
                    For i = 1 To GlobalSettings.OpenOutputForms.Length - 1

                        If GlobalSettings.OpenOutputForms(i).Text = CType(d, ToolStripMenuItem).Text Then
                            ChartHelpers.ShowAndRestoreForm(GlobalSettings.OpenOutputForms(i))
                            Exit Sub
                        End If

                    Next i


                Case Else
                    ' Compares the item Text with ProcedureEntries(1) to
                    ' ProcedureEntries(MaxProcedureCount) in order. The first equal Title wins, so
                    ' with duplicate titles the lowest procedure number opens.
                    Dim vText As String = CType(d, ToolStripMenuItem).Text
                    Dim nI As Integer
                    For nI = 1 To GlobalSettings.MaxProcedureCount
                        If vText = GlobalSettings.ProcedureEntries(nI).Title Then
                            GlobalSettings.CurrentLicenseInfo.ErrorLog.SetLoadType(ErrorCodes.PHProcLoadType.Menu)
                            Dim bResults As Boolean
                            bResults = RangeSolver.OpenPanel(nI)
                            Exit Sub
                        End If
                    Next

            End Select
        End Sub
        ''' <summary>
        ''' Only the macro Play item is handled here. Every other Tools item goes through
        ''' OnMenuItemClicked, so it follows that method's Tag and Name rules. An exception restores
        ''' the cursor and shows its message.
        ''' </summary>
        Public Sub OnToolsMenuClicked(ByVal d As Object, ByVal e As EventArgs)
            Try
                Application.DoEvents()
                RangeSolver.ShowWaitCursor()
                Select Case CType(d, ToolStripMenuItem).Name

                    Case My.Forms.GrdFrm.Menu_Tools_Macros_Play.Name
                        ImportSpecParser.OpenMacroOnStartup()
                        Exit Sub
                    Case Else
                        OnMenuItemClicked(d, e)
                        Exit Sub
                End Select
            Catch ex As Exception
                RangeSolver.ShowDefaultCursor()
                MsgBox(ex.Message)
            End Try
        End Sub
        ''' <summary>
        ''' Items are matched by Name against both GrdFrm and PanelForm. An item on either form with
        ''' the same Name lands in the same case, and the first matching case wins. Any exception is
        ''' caught and dropped with no message.
        ''' </summary>
        Public Sub OnHelpMenuItemClick(ByVal d As Object, ByVal e As EventArgs)
            Try
                Application.DoEvents()
                Select Case CType(d, ToolStripMenuItem).Name
                    Case My.Forms.GrdFrm.Menu_Help_MoreHelp_QuickStart.Name, My.Forms.PanelForm.Menu_Help_MoreHelp_QuickStart.Name
                        HelpLauncher.OpenHelpTopic("Quick_Start", 0)
                        Exit Sub
                    Case My.Forms.GrdFrm.Menu_Help_MoreHelp_References.Name, My.Forms.PanelForm.Menu_Help_MoreHelp_References.Name
                        HelpLauncher.OpenHelpTopic("References", 0)
                        Exit Sub
                    Case My.Forms.GrdFrm.Menu_Help_LicenseKey.Name, My.Forms.PanelForm.Menu_Help_LicenseKey.Name
                        My.Forms.RegistrationFrm.ShowRegistration()
                        Exit Sub
                    Case My.Forms.GrdFrm.Menu_Help_PurchaseInfo.Name, My.Forms.PanelForm.Menu_Help_PurchaseInfo.Name
                        OpenHelpTarget(HelpTarget.PurchaseInfo)
                        Exit Sub

                    Case My.Forms.GrdFrm.Menu_Help_Citation.Name
                        My.Forms.HowToCiteFrm.ShowMe()
                        Exit Sub
                    Case My.Forms.GrdFrm.GetMenuItem10().Name
                        My.Forms.ContactUsFrm.ShowMe()
                        Exit Sub
                    Case My.Forms.GrdFrm.Menu_Help_Support.Name, My.Forms.PanelForm.Menu_Help_Support.Name
                        OpenHelpTarget(HelpTarget.Support)
                        Exit Sub
                    Case My.Forms.GrdFrm.Menu_Help_Updates.Name, My.Forms.PanelForm.Menu_Help_Updates.Name
                        LicenseNotice.CheckExpiryAsync(False)
                        Exit Sub
                    Case My.Forms.GrdFrm.Menu_Help_About.Name, My.Forms.PanelForm.Menu_Help_About.Name
                        My.Forms.AboutFrm.ShowAboutDialog()
                        Exit Sub
                    Case My.Forms.GrdFrm.GetMenuItem11().Name
                        My.Forms.HelpSystemUpdaterFrm.ShowDialogIfEnabled()
                        Exit Sub
                    Case My.Forms.GrdFrm.GetMenuItem9().Name, My.Forms.PanelForm.GetMenuItem9().Name
                        Dim bTmp As GettingStartedFrm = My.Forms.GettingStartedFrm
                        ' Before GettingStartedFrm is shown, its _parentForm is set to the form
                        ' that owns the clicked item. FindOwnerForm finds that form even when the
                        ' item sits in a nested drop-down.
                        bTmp._parentForm = FindOwnerForm(CType(d, ToolStripMenuItem))
                        ChartHelpers.ShowAndRestoreForm(My.Forms.GettingStartedFrm)
                        Exit Sub
                    Case My.Forms.GrdFrm.GetMenuItem7().Name, My.Forms.PanelForm.GetMenuItem7().Name
                        OpenHelpTarget(HelpTarget.Examples)
                        Exit Sub

                    Case My.Forms.GrdFrm.GetMenuItem8().Name, My.Forms.PanelForm.GetMenuItem8().Name
                        OpenHelpTarget(HelpTarget.Tips)
                        Exit Sub

                    Case My.Forms.PanelForm.Menu_Help_DemoVideo.Name
                        OpenHelpTarget(HelpTarget.DemoVideo)
                        Exit Sub
                    Case My.Forms.PanelForm.Menu_Help_FeaturesVideo.Name
                        OpenHelpTarget(HelpTarget.FeaturesVideo)
                        Exit Sub
                    Case My.Forms.GrdFrm.GetMenuItem6().Name
                        OpenHelpTarget(HelpTarget.ChangeLog)
                        Exit Sub
                    Case My.Forms.GrdFrm.GetMenuItem103().Name
                        OpenHelpTarget(HelpTarget.KnownIssues)
                        Exit Sub

                    Case My.Forms.GrdFrm.GetMenuItem112().Name
                        OpenHelpTarget(HelpTarget.Samples)
                        Exit Sub
                    Case My.Forms.GrdFrm.GetMenuItem123().Name
                        OpenHelpTarget(HelpTarget.Templates)
                        Exit Sub
                    Case My.Forms.GrdFrm.GetMenuItem132().Name
                        OpenHelpTarget(HelpTarget.Shortcuts)
                        Exit Sub
                    Case My.Forms.GrdFrm.GetMenuItem143().Name
                        OpenHelpTarget(HelpTarget.Keyboard)
                        Exit Sub
                    Case My.Forms.GrdFrm.GetMenuItem152().Name
                        OpenHelpTarget(HelpTarget.Troubleshooting)
                        Exit Sub
                    Case My.Forms.GrdFrm.GetMenuItem16().Name
                        OpenHelpTarget(HelpTarget.Faq)
                        Exit Sub
                    Case My.Forms.GrdFrm.GetMenuItem17().Name
                        OpenHelpTarget(HelpTarget.Accessibility)
                        Exit Sub
                    Case My.Forms.PanelForm.GetExamplesMenuItem().Name
                        ' A nonzero Tag is passed as the HelpTarget number; a Tag of 0 falls back
                        ' to Welcome.
                        If CType(d, ToolStripMenuItem).Tag <> 0 Then
                            OpenHelpTarget(CInt(CType(d, ToolStripMenuItem).Tag))
                        Else
                            OpenHelpTarget(HelpTarget.Welcome)
                        End If
                        Exit Sub
                    Case My.Forms.PanelForm.GetChartsMenuItem().Name
                        OpenHelpTarget(HelpTarget.Charts)
                        Exit Sub
                    Case My.Forms.PanelForm.GetTablesMenuItem().Name
                        OpenHelpTarget(HelpTarget.Tables)
                        Exit Sub
                    Case My.Forms.PanelForm.GetFormulasMenuItem().Name
                        OpenHelpTarget(HelpTarget.Formulas)
                        Exit Sub
                    Case My.Forms.PanelForm.GetDataImportMenuItem().Name
                        OpenHelpTarget(HelpTarget.DataImport)
                        Exit Sub
                    Case My.Forms.PanelForm.GetScriptingMenuItem().Name
                        OpenHelpTarget(HelpTarget.Scripting)
                        Exit Sub
                    Case My.Forms.PanelForm.GetMacrosMenuItem().Name
                        OpenHelpTarget(HelpTarget.Macros)
                        Exit Sub
                    Case GlobalSettings.LastOutputForm.GetMenuItemThree2().Name
                        OpenHelpTarget(HelpTarget.Roadmap)
                        Exit Sub
                    Case My.Forms.PasswordForm.GetAboutMenuItem().Name
                        OpenHelpTarget(HelpTarget.Licensing)

                End Select
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Shows HowToCiteFrm without blocking, unlike a modal dialog call.
        ''' </summary>
        Public Sub ShowPrimaryForm()
            My.Forms.HowToCiteFrm.Show()
        End Sub
        ''' <summary>
        ''' Picks an address for each target. Manual, Settings, Undo, Redo and Comments take theirs
        ''' from GlobalSettings or StringTable rather than a literal, and Redo and Comments share
        ''' one entry. Several other targets point to the same literal address.
        ''' </summary>
        Public Sub OpenHelpTarget(ByVal d As HelpTarget)
            Dim sURL As String
            Select Case d

                Case HelpTarget.Home
                    sURL = "https://www.vendor.example/docs/Introduction_to_OPAM.pdf"

                Case HelpTarget.Support
                    sURL = "https://www.vendor.example/technical-support"

                Case HelpTarget.Manual
                    sURL = GlobalSettings.LocalizedTextEightyThree

                Case HelpTarget.PurchaseInfo
                    sURL = "https://www.vendor.example/technical-support/"

                Case HelpTarget.Registration
                    sURL = "https://www.vendor.example/"

                Case HelpTarget.Forum
                    sURL = "https://www.vendor.example/software/procedure-narrator"

                Case HelpTarget.Glossary
                    sURL = "https://www.vendor.example/software/stats/"

                Case HelpTarget.Tips
                    sURL = "https://www.vendor.example/software/pass"
                Case HelpTarget.DemoVideo
                    sURL = "https://www.vendor.example/youtube/submenu/demo-videos/"
                Case HelpTarget.FeaturesVideo
                    sURL = "https://www.vendor.example/youtube/submenu/features/"

                Case HelpTarget.Examples
                    sURL = "https://www.vendor.example/docs/Manuscripts/ST_201.pdf"
                Case HelpTarget.ChangeLog
                    sURL = "https://www.vendor.example/tech-notes-data-analysis/"

                Case HelpTarget.Roadmap
                    sURL = "https://www.vendor.example/docs/Procedures/PASS/One-Sample_T-Tests.pdf"

                Case HelpTarget.Welcome
                    sURL = "https://www.vendor.example/docs/General/PASS_Fundamentals_and_Importing_Data_into_NPSS.pdf"
                Case HelpTarget.Licensing
                    sURL = "https://www.vendor.example/docs/citation.pdf"

                'TeachingVideos
                Case HelpTarget.Samples

                    sURL = "https://www.vendor.example/download/pass/PASS_Teaching_Video_01.zip"

                Case HelpTarget.Templates
                    sURL = "https://www.vendor.example/download/pass/PASS_Teaching_Video_02.zip"

                Case HelpTarget.Faq
                    sURL = "https://www.vendor.example/download/pass/PASS_Teaching_Video_03.zip"

                Case HelpTarget.KnownIssues
                    sURL = "https://www.vendor.example/download/pass/PASS_Teaching_Video_04.zip"

                Case HelpTarget.Troubleshooting
                    sURL = "https://www.vendor.example/download/pass/PASS_Teaching_Video_05.zip"

                Case HelpTarget.Shortcuts
                    sURL = "https://www.vendor.example/download/pass/PASS_Teaching_Video_06.zip"

                Case HelpTarget.Keyboard
                    sURL = "https://www.vendor.example/download/pass/PASS_Video_Presentation_Rev_11507.mp4"

                Case HelpTarget.Accessibility
                    sURL = "https://www.vendor.example/download/pass/PASS_Interface_with_VBnet.zip"

                Case HelpTarget.Charts
                    sURL = "https://www.vendor.example/resources/search/"

                Case HelpTarget.Tables
                    sURL = "https://www.vendor.example/software/stats/worklands/workland-tutorials/"

                Case HelpTarget.Formulas
                    sURL = "https://www.vendor.example/software/stats/worklands/"

                Case HelpTarget.DataImport
                    sURL = "https://www.vendor.example/download/stats/ST_AboutST_Manuscript.pdf"

                Case HelpTarget.Scripting
                    sURL = "https://www.vendor.example/docs/Procedures/ST/ST.pdf"

                Case HelpTarget.Macros
                    sURL = "https://www.vendor.example/docs/Procedures/ST4402/ST4402.pdf"

                Case HelpTarget.Settings
                    sURL = StringTable.ReadString(1432371)

                Case HelpTarget.Diagnostics
                    sURL = "https://www.vendor.example/software/stats/introductory-videos/"

                Case HelpTarget.Performance
                    sURL = "https://www.vendor.example/software/pass/introductory-videos/"

                Case HelpTarget.Security
                    sURL = "https://www.vendor.example/software/pass/q-and-a/"

                Case HelpTarget.Privacy
                    sURL = "https://www.vendor.example/blog/"

                Case HelpTarget.Localization
                    sURL = "https://www.vendor.example/contact/"
                Case HelpTarget.Printing
                    sURL = "https://www.vendor.example/docs/Procedures/PASS/PASS_One_Sample_t-Test.pdf"

                Case HelpTarget.Exporting
                    sURL = "https://www.vendor.example/docs/Procedures/PASS/Tolerance_Level_Tests_for_Proportions.pdf"

                Case HelpTarget.Sharing
                    sURL = "https://www.vendor.example/uploads/2013/06/PASS_New_Power_Option_Reports.pdf"

                Case HelpTarget.Themes
                    sURL = "https://www.vendor.example/uploads/2013/06/PASS_New_Power_Option_Reports.pdf"

                Case HelpTarget.Layout
                    sURL = "https://www.vendor.example/docs/Procedures/PASS/Equivalence_Tests_for_One_Proportion.pdf"

                Case HelpTarget.Zoom
                    sURL = "https://www.vendor.example/download/pass/PASS_Paired_Proportions.pdf"

                Case HelpTarget.Navigation
                    sURL = "https://www.vendor.example/download/pass/PASS_Import_into_NPSS.pdf"

                Case HelpTarget.Search
                    sURL = "https://www.vendor.example/software/pass/manuscripts-papers-references/"

                Case HelpTarget.Bookmarks
                    sURL = "https://www.vendor.example/software/pass/many_tutorial_examples/"

                Case HelpTarget.History
                    sURL = "https://www.vendor.example/uploads/2013/06/PASS_New_Power_Option_Reports.pdf"

                Case HelpTarget.Undo
                    sURL = StringTable.ReadString(1434511)

                Case HelpTarget.Redo, HelpTarget.Comments
                    sURL = StringTable.ReadString(1434703)

                Case HelpTarget.Review
                    sURL = "https://www.vendor.example/documentation/narrators-gallery/charts-subsection/"

                Case HelpTarget.Tracking
                    sURL = "https://www.vendor.example/docs/Procedures/Stats/Graphs.pdf"

                Case HelpTarget.Backup
                    sURL = "https://www.vendor.example/software/stats/"

                Case HelpTarget.Restore
                    sURL = "https://www.vendor.example/software/stats/modifying-output-files-blog/"

                Case HelpTarget.Updates
                    sURL = "https://www.vendor.example/documentation/narrators-gallery/spreadsheet-subsection/"


                Case HelpTarget.Contact
                    sURL = "https://www.vendor.example/docs/Procedures/PASS/Getting_Started.pdf"

            End Select
            ' The GlobalSettings.UpgradeBannerAdText suffix is appended to every address,
            ' including the ones from GlobalSettings or StringTable.
            sURL = sURL & GlobalSettings.UpgradeBannerAdText
            Try
                ' Process.Start with an address asks the shell to open it in the default handler,
                ' such as a browser or downloader. Any failure is reported with the address quoted
                ' in a message box instead of being thrown.
                Process.Start(sURL)

            Catch ex As Exception
                MsgBox("Sorry, but we weren't able to display the web site from " & ListSamples.Quote(sURL, False))
            End Try
        End Sub

        ''' <summary>
        ''' Builds the children of a menu item the first time it opens. The parent's Tag holds a
        ''' "|"-separated path into GlobalSettings.CurrentPanelState: empty for the top level, "n"
        ''' for node n, "n|s" for section s, and "n|s|i" for item i.
        ''' </summary>
        Friend Sub BuildHelpSubmenu(ByRef t As ToolStripMenuItem)
            Dim sTemp() As String 'copy of menu string
            Dim enumMenu As SubmenuKind
            Dim bAlreadyBuilt As Boolean = False
            ' An item with more than one child, or whose only child is a ToolStripMenuItem, is
            ' already built. A lone ToolStripSeparator is the placeholder added below, so it means
            ' the item has not been built yet.
            If t.DropDownItems.Count > 1 Then
                bAlreadyBuilt = True
            ElseIf TypeOf t.DropDownItems(0) Is ToolStripMenuItem Then
                bAlreadyBuilt = True
            End If
            If bAlreadyBuilt Then
                Exit Sub
            End If

            Dim vTop As Integer = 0
            ' The number of Tag parts becomes the SubmenuKind; sTemp keeps the parts for indexing
            ' from 1.
            If t.Tag <> "" Then 'added category to tag
                vTop = SeriesModule.SplitByAnyChar(CStr(t.Tag), "|", sTemp)
            End If
            enumMenu = vTop

            Dim vMaxChild As Integer = 0
            Dim sChildList() As String
            Dim sChildString As String
            Select Case enumMenu
                ' At the top level every node from 1 to Count becomes a parent item. At deeper
                ' levels, a positive Depth or Level means the children are sub-sections. Zero
                ' means the children are procedures listed in the Destination or Target string,
                ' and Triple always uses such a list.
                Case SubmenuKind.None
                    vMaxChild = GlobalSettings.CurrentPanelState.Count 'for indexing
                    sChildString = ""
                Case SubmenuKind.[Single]
                    vMaxChild = GlobalSettings.CurrentPanelState.Nodes(CInt(sTemp(1))).Depth
                    sChildString = GlobalSettings.CurrentPanelState.Nodes(CInt(sTemp(1))).Destination
                Case SubmenuKind.[Double]
                    vMaxChild = GlobalSettings.CurrentPanelState.Nodes(CInt(sTemp(1))).Sections(CInt(sTemp(2))).Level
                    sChildString = GlobalSettings.CurrentPanelState.Nodes(CInt(sTemp(1))).Sections(CInt(sTemp(2))).Target
                Case SubmenuKind.Triple
                    vMaxChild = 0
                    sChildString = GlobalSettings.CurrentPanelState.Nodes(CInt(sTemp(1))).Sections(CInt(sTemp(2))).Items(CInt(sTemp(3))).Target
            End Select

            ' When the count is 0, the child count comes from the "|"-separated list instead. For
            ' example, a Destination of "12|0|7" gives three entries: procedure 12, a zero, and
            ' procedure 7. The zero adds no item; it sets bParentShow(1), so a separator follows
            ' the first item.
            If vMaxChild = 0 Then
                vMaxChild = SeriesModule.SplitByAnyChar(sChildString, "|", sChildList)
            End If

            ' The arrays are sized 0 to vMaxChild but filled from index 1. Index 0 is written only
            ' when the first list entry is zero.
            Dim sMenuItemNames(vMaxChild) As String
            Dim sMenuItemText(vMaxChild) As String
            Dim bParentShow(vMaxChild) As Boolean
            Dim bParentMenuItem(vMaxChild) As Boolean

            Dim vIndex As Integer
            For vIndex = 1 To vMaxChild 'index of string name of menu item
                Select Case enumMenu
                    Case SubmenuKind.None
                        sMenuItemText(vIndex) = GlobalSettings.CurrentPanelState.Nodes(vIndex).Title
                        ' A top-level child's name is just its node number. That becomes its Tag,
                        ' so opening it yields one part, the Single kind.
                        sMenuItemNames(vIndex) = vIndex
                        bParentShow(vIndex) = GlobalSettings.CurrentPanelState.Nodes(vIndex).IsExpanded
                        bParentMenuItem(vIndex) = True
                    Case SubmenuKind.[Single]
                        If GlobalSettings.CurrentPanelState.Nodes(CInt(sTemp(1))).Depth > 0 Then
                            sMenuItemText(vIndex) = GlobalSettings.CurrentPanelState.Nodes(CInt(sTemp(1))).Sections(vIndex).Title
                            bParentShow(vIndex) = GlobalSettings.CurrentPanelState.Nodes(CInt(sTemp(1))).Sections(vIndex).IsExpanded
                            ' Appending the section index makes a two-part Tag, so this child
                            ' opens as Double.
                            sMenuItemNames(vIndex) = sTemp(1) & "|" & vIndex
                            bParentMenuItem(vIndex) = True
                        Else
                            If CInt(sChildList(vIndex)) <> 0 Then
                                sMenuItemText(vIndex) = GlobalSettings.ProcedureEntries(CInt(sChildList(vIndex))).Title
                                sMenuItemNames(vIndex) = ""
                            Else
                                ' A zero entry produces no item. It marks the previous item so a
                                ' separator is drawn after it.
                                bParentShow(vIndex - 1) = True
                            End If
                        End If
                    Case SubmenuKind.[Double]
                        If GlobalSettings.CurrentPanelState.Nodes(CInt(sTemp(1))).Sections(CInt(sTemp(2))).Level > 0 Then
                            sMenuItemText(vIndex) = GlobalSettings.CurrentPanelState.Nodes(CInt(sTemp(1))).Sections(CInt(sTemp(2))).Items(vIndex).Title
                            bParentShow(vIndex) = GlobalSettings.CurrentPanelState.Nodes(CInt(sTemp(1))).Sections(CInt(sTemp(2))).Items(vIndex).IsExpanded
                            ' A three-part Tag, so this child opens as Triple and lists
                            ' procedures.
                            sMenuItemNames(vIndex) = sTemp(1) & "|" & sTemp(2) & "|" & vIndex
                            bParentMenuItem(vIndex) = True
                        Else
                            If CInt(sChildList(vIndex)) <> 0 Then
                                sMenuItemText(vIndex) = GlobalSettings.ProcedureEntries(CInt(sChildList(vIndex))).Title
                                sMenuItemNames(vIndex) = ""
                            Else
                                bParentShow(vIndex - 1) = True
                            End If
                        End If
                    Case SubmenuKind.Triple
                        If CInt(sChildList(vIndex)) <> 0 Then
                            sMenuItemText(vIndex) = GlobalSettings.ProcedureEntries(CInt(sChildList(vIndex))).Title
                            sMenuItemNames(vIndex) = ""
                        Else
                            bParentShow(vIndex - 1) = True
                        End If
                End Select


            Next


            ' Clearing removes the placeholder separator before the real items are added.
            t.DropDownItems.Clear() 'remove old menu items; prepare menu for new menu items
            Dim tsi(vMaxChild) As ToolStripMenuItem
            For vIndex = 1 To vMaxChild

                ' Entries with no text, such as the zero markers, create no item. Their tsi slot
                ' stays Nothing, and AssignAccessKeys skips it.
                If sMenuItemText(vIndex) <> "" Then

                    tsi(vIndex) = New ToolStripMenuItem 'Create new ToolStripMenuItem
                    tsi(vIndex).Text = sMenuItemText(vIndex) 'Set new ToolStripMenuItem Text 
                    If bParentMenuItem(vIndex) Then
                        ' A parent gets the path Tag, the shared opening handler and one
                        ' placeholder separator. The placeholder makes the item show a submenu,
                        ' and the built check above treats it as not built yet.
                        tsi(vIndex).Tag = sMenuItemNames(vIndex) 'add next level of tree if you need to return here
                        AddHandler tsi(vIndex).DropDownOpening, AddressOf OnMenuDropDownOpening
                        tsi(vIndex).DropDownItems.Add(New ToolStripSeparator())
                    Else
                        ' Leaf names are "-V", then the procedure number, the StringTable
                        ' separator, the entry Key and the position. AttachMenuHandlers tests for
                        ' this "-V" prefix, and ParseMenuPosition reads this name back.
                        tsi(vIndex).Name = "-V" & CInt(sChildList(vIndex)) & StringTable.ReadString(78470) & GlobalSettings.ProcedureEntries(CInt(sChildList(vIndex))).Key & vIndex
                        MenuItemHelper.ChangeNarratorToOption(tsi(vIndex), MenuItemHelper.MenuClickKind.Procedure)
                    End If

                    t.DropDownItems.Add(tsi(vIndex))
                    If bParentShow(vIndex) Then
                        t.DropDownItems.Add(New ToolStripSeparator())
                    End If
                End If

            Next

            ' Only Single-level menus get a trailing separator and an extra item tagged "Update",
            ' which OnMenuItemClicked handles separately.
            If enumMenu = SubmenuKind.[Single] Then

                t.DropDownItems.Add(New ToolStripSeparator())
                vMaxChild = vMaxChild + 1
                ' The array grows by one, keeping existing items, so AssignAccessKeys also gives
                ' the extra item a marked letter.
                ReDim Preserve tsi(vMaxChild)
                tsi(vMaxChild) = New ToolStripMenuItem
                tsi(vMaxChild).Text = StringTable.ReadString(1435863)
                tsi(vMaxChild).Tag = "Update"
                MenuItemHelper.ChangeNarratorToOption(tsi(vMaxChild), MenuItemHelper.MenuClickKind.Procedure)
                t.DropDownItems.Add(tsi(vMaxChild))

            End If

            AssignAccessKeys(tsi)

        End Sub
        ''' <summary>
        ''' Places the marker character before one distinct letter of each item, comparing letters
        ''' in upper case. The first pass claims each item's first letter if no earlier item took
        ''' it. The second pass scans the remaining items from the second character for a letter
        ''' that is neither in the skip list nor claimed. If none is found, the marker is prefixed
        ''' anyway. Index 0 is never used.
        ''' </summary>
        Friend Sub AssignAccessKeys(ByRef t() As ToolStripMenuItem)
            Const HotKeyDigit As String = "'"

            Dim bAlreadyFound() As String
            Dim sMenuText As String
            Dim sSkipLetters() As String = {StringTable.ReadString(295317), StringTable.ReadString(244237), StringTable.ReadString(50523), StringTable.ReadString(37525), StringTable.ReadString(37224)}
            Dim vLast As Integer
            Dim vFirstLetter As String
            Dim vIndex, vI2 As Integer
            vLast = t.GetUpperBound(0)
            ReDim bAlreadyFound(vLast)
            For vIndex = 1 To vLast
                If (Not t(vIndex) Is Nothing) Then
                    sMenuText = t(vIndex).Text
                    vFirstLetter = UCase(Left(sMenuText, 1))
                    ' For example, with "Alpha", "Apple" and "Beta", this pass marks "Alpha" with
                    ' A and "Beta" with B, leaving "Apple" unclaimed for the second pass.
                    If Not bAlreadyFound.Contains(vFirstLetter) Then
                        bAlreadyFound(vIndex) = vFirstLetter
                        t(vIndex).Text = HotKeyDigit & sMenuText
                    End If
                End If
            Next vIndex
            For vIndex = 1 To vLast
                If (bAlreadyFound(vIndex) = "") AndAlso (t(vIndex) IsNot Nothing) Then
                    If t(vIndex).Text <> "" Then
                        For vI2 = 2 To t(vIndex).Text.Length
                            vFirstLetter = UCase(Mid(t(vIndex).Text, vI2, 1))
                            If Not sSkipLetters.Contains(vFirstLetter) Then
                                If Not bAlreadyFound.Contains(vFirstLetter) Then
                                    bAlreadyFound(vIndex) = vFirstLetter
                                    ' Insert uses a zero-based index, so vI2 - 1 puts the marker
                                    ' just before character vI2. If P is not skipped, "Apple"
                                    ' becomes "A'pple".
                                    t(vIndex).Text = t(vIndex).Text.Insert(vI2 - 1, HotKeyDigit)

                                    Exit For
                                End If
                            End If
                        Next vI2
                        ' Any marker already in the text counts, so a text that contained one
                        ' beforehand is not prefixed again.
                        If InStr(t(vIndex).Text, HotKeyDigit) = 0 Then 'if no digits, add digit to beginning
                            t(vIndex).Text = HotKeyDigit & t(vIndex).Text
                        End If
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Restores PasswordForm through ChartHelpers; OnMenuItemClicked and OnWindowMenuClicked
        ''' both use it.
        ''' </summary>
        Public Sub ShowPassForm()
            ChartHelpers.ShowAndRestoreForm(My.Forms.PasswordForm)
        End Sub

        ''' <summary>
        ''' Walks up from a menu item to the form that hosts it. If the owning strip sits on a form,
        ''' that form is returned. Otherwise the owner is treated as a ToolStripDropDown and the
        ''' search repeats from the item that opened it. An item with no owner gives Nothing. For
        ''' example, an item two levels deep in a form's MenuStrip climbs two drop-downs before
        ''' reaching the strip on the form.
        ''' </summary>
        Friend Function FindOwnerForm(ByRef d As ToolStripMenuItem) As Form
            If d.Owner IsNot Nothing Then
                If d.Owner.FindForm() IsNot Nothing Then
                    Return d.Owner.FindForm()
                End If
                Return FindOwnerForm(CType(d.Owner, ToolStripDropDown).OwnerItem)
            End If
            Return Nothing
        End Function
    End Module
End Namespace
