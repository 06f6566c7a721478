' Builds and drives the menus of a procedure panel form. InitializeMenus runs once to create the
' numbered procedure entries, wire every click to a handler and set visibility from the current
' procedure and license. OnMenuItemClick then tells the shared items apart by Name and opens,
' saves, loads examples, toggles settings or closes. SetMenuItemsEnabled locks or unlocks this
' panel and the other open procedure windows around a run. RegisterProcId records this procedure's
' id in a shared buffer the first time it is seen. Several toggles are written back to the INI
' store so they persist.
Imports System.Math
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds ProcIdNum to GlobalSettings.SingleIndexBuffer, a list kept in slots 1 onward with its
    ''' entry count in slot 0. If the id is already listed, nothing changes and the outline is not
    ''' reloaded.
    ''' </summary>
    Friend Sub RegisterProcId()

        Dim alreadythere As Integer
        Dim i As Integer

        alreadythere = 0

        ' The search starts at 1 so the count in slot 0 is never mistaken for an id.
        For i = 1 To GlobalSettings.SingleIndexBuffer.Length - 1
            If ProcIdNum = GlobalSettings.SingleIndexBuffer(i) Then
                alreadythere = 1
                Exit For
            End If
        Next i
        If alreadythere = 0 Then
            ' ReDim Preserve to the current Length grows the array by exactly one slot. For
            ' example, a length of 4 (count plus three ids) becomes 5, and the new id lands at
            ' index 4.
            ReDim Preserve GlobalSettings.SingleIndexBuffer(GlobalSettings.SingleIndexBuffer.Length)
            GlobalSettings.SingleIndexBuffer(GlobalSettings.SingleIndexBuffer.Length - 1) = ProcIdNum
            ' The slot-0 count is kept in step with the appended id so that it always equals
            ' Length - 1.
            GlobalSettings.SingleIndexBuffer(0) = GlobalSettings.SingleIndexBuffer(0) + 1
            OutlineUpdater.LoadOutline()
        End If

    End Sub

    ''' <summary>
    ''' TF = False locks the panel for a run and TF = True unlocks it. With CheckOptions set, it
    ''' also swaps the run and stop controls and cascades to the other open procedure windows. The
    ''' cascade calls back with CheckOptions False, so recursion stops after one level.
    ''' </summary>
    Private Sub SetMenuItemsEnabled(ByRef PanelForm As PanelFrm, ByVal TF As Boolean, ByVal CheckOptions As Boolean)
        ' If TF is False, then the other analysis windows are disabled, else they are enabled.

        Dim i As Integer
        Dim mnu As ToolStripMenuItem

        'Enable all other menu bars
        With PanelForm
            For Each mnu In .MenuStrip1.Items
                ' The Tools menu is skipped here. Its state is set only in the non-cascading
                ' branch below.
                If (mnu.Name <> GetToolsMenuItem().Name) Then
                    mnu.Enabled = TF
                End If
            Next

            ' The top-level call swaps visibility: the run button and HelpMenuItem show when idle,
            ' the stop button and MenuItemPrimary show while running. Both of the latter start
            ' procedures via OnRunProcedureClick.
            If (CheckOptions = True) Then

                'Toggle the run icon and a stop icon
                .GetGreenButton().Visible = TF

                '' ''!!!!!!! THIS IS THE STOP ICON !!!!!

                .GetRedButton().Visible = Not TF

                .GetGreenButton().Enabled = TF
                .GetRedButton().Enabled = Not TF
                .GetHelpMenuItem().Visible = TF
                .GetMenuItemPrimary().Visible = Not TF
                .MenuItem20.Enabled = TF

            Else
                'Toggle the run icon and a stop icon
                .GetGreenButton().Enabled = TF

                '' ''!!!!!!! THIS IS THE STOP ICON !!!!!

                .GetRedButton().Enabled = TF

                ' For a cascaded panel, the run and stop buttons and the Tools menu are all simply
                ' enabled or disabled together.
                .GetToolsMenuItem().Enabled = TF

            End If

            .GetOrangeButton15().Enabled = TF
            .GetOrangeButton14().Enabled = TF

            .GetOrangeButton13().Enabled = TF
            .GetContentPanel().Enabled = TF
            .GetOrangeButton1().Enabled = TF

            .GetOrangeButton2().Enabled = TF

            .GetOrangeButton3().Enabled = TF

            .GetPanel44().Enabled = TF

            'Enable or disable the other windows
            If CheckOptions = True Then
                For i = 1 To GlobalSettings.MaxProcedureCount
                    ' Index <> 0 marks an open procedure. The calling panel's own id is excluded
                    ' because its state was set above.
                    If GlobalSettings.ProcedureEntries(i).Index <> 0 AndAlso i <> ProcIdNum Then
                        ' These ids map to dedicated forms reached through AppHost.Forms. Any
                        ' other id is treated as a PanelFrm stored in GlobalSettings.OpenPanels.
                        Select Case i
                            Case 72
                                AppHost.Forms.GetProbCalcForm().Enabled = TF
                            Case 137
                                AppHost.Forms.GetSigmaForm().Enabled = TF
                            Case 138
                                AppHost.Forms.GetChiSquareForm().Enabled = TF
                            Case 144
                                AppHost.Forms.GetOddsRatioForm().Enabled = TF
                            Case 139
                                AppHost.Forms.GetSurviveForm().Enabled = TF
                            Case 200
                                AppHost.Forms.GetMacroForm().Enabled = TF
                            Case 140
                                AppHost.Forms.GetDataEntryToolForm().Enabled = TF
                            Case Else
                                SetMenuItemsEnabled(GlobalSettings.OpenPanels(i), TF, False)
                        End Select
                    End If
                Next i
            End If

        End With
        ' Only the outer call pumps messages, so the enable or disable changes are repainted once
        ' after the whole cascade.
        If CheckOptions Then
            Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Called once during form setup. All AddHandler calls are made here, so calling it again would
    ''' attach duplicate handlers.
    ''' </summary>
    Private Sub InitializeMenus()
        Dim title As String
        Dim temps As Integer
        Dim NumNames As Integer
        Dim i As Integer

        MenuStrip1.ImageScalingSize = New Drawing.Size(16, 16)

        AddHandler HomeMenuItem.Click, AddressOf OnMenuItemClick
        AddHandler EditMenuItem.Click, AddressOf OnMenuItemClick
        AddHandler MenuItemSecondary.Click, AddressOf OnMenuItemClick
        AddHandler ViewMenuItem.Click, AddressOf OnMenuItemClick
        AddHandler RecentMenuItem.Click, AddressOf OnMenuItemClick
        AddHandler MenuItem182.Click, AddressOf OnMenuItemClick
        AddHandler MenuItemNinth.Click, AddressOf OnMenuItemClick
        AddHandler OpenMenuItem.Click, AddressOf OnMenuItemClick

        ' ReDim (20) gives indexes 0 to 20. Slot 0 stays Nothing and items 1 to 20 are filled, so
        ' Array.IndexOf in OnMenuItemClick returns 1 to 20 for a click.
        ReDim ProcMenuItems(20)
        For i = 1 To 20
            ProcMenuItems(i) = New ToolStripMenuItem(StringTable.ReadString(265808) & i)
            ' The numeric suffix in the Name is what lets OnMenuItemClick's Else branch recognise
            ' these items.
            ProcMenuItems(i).Name = StringTable.ReadString(268117) & i
            Dim inttemp As Integer = GetMenuItem19().DropDownItems.Add(ProcMenuItems(i))
            AddHandler ProcMenuItems(i).Click, AddressOf OnMenuItemClick
        Next

        Dim Helpstring(0) As String
        ' Helpstring starts with one element. LoadPanelNames receives it with NumNames before
        ' ShowPanelButtons uses the same pair, so this order must hold.
        PanelLoader.LoadPanelNames(NumNames, Helpstring, ProcIdNum)
        PanelLoader.ShowPanelButtons(NumNames, Helpstring, ProcIdNum)

        AddHandler GetHelpMenuItem().Click, AddressOf OnRunProcedureClick
        AddHandler GetMenuItemPrimary().Click, AddressOf OnRunProcedureClick
        AddHandler MenuItem20.Click, AddressOf OnStepClick
        AddHandler MenuItem21.Click, AddressOf OnToggleFlagClick
        ' Hidden until a run starts. SetMenuItemsEnabled makes it visible when TF is False.
        GetMenuItemPrimary().Visible = False

        AddHandler MenuItem56.Click, AddressOf OnFilterMenuClick
        AddHandler MenuItem60.Click, AddressOf OnFilterMenuClick
        AddHandler GetMenuItem62().Click, AddressOf OnFilterMenuClick
        AddHandler MenuItem66.Click, AddressOf OnFilterMenuClick
        AddHandler MenuItem70.Click, AddressOf OnFilterMenuClick

        ReDim MnuWindow(16)
        HelpMenuHandlers.AttachMenuHandlers(Me)

        'Help Menu, Procedure Information

        Dim Workstr As String
        ' The procedure's AboutName prefixes both per-procedure help captions.
        Workstr = GlobalSettings.ProcedureEntries(ProcIdNum).AboutName
        title = Workstr & StringTable.ReadString(83085)
        Menu_Help_ThisProc.Text = title
        title = Workstr & StringTable.ReadString(292340)
        Menu_Help_Videos_ThisProcVideo.Text = title

        temps = GlobalSettings.ProcedureEntries(ProcIdNum).StartMenuIndex

        AddHandler Menu_Help_GuideMe_Start.Click, AddressOf OnHelpMenuClick
        AddHandler Menu_Help_GuideMe_Forward.Click, AddressOf OnHelpMenuClick
        AddHandler Menu_Help_GuideMe_Backward.Click, AddressOf OnHelpMenuClick
        AddHandler Menu_Help_LoadExample.Click, AddressOf OnHelpMenuClick
        AddHandler Menu_Help_ThisProc.Click, AddressOf OnHelpMenuClick
        AddHandler Menu_Help_Videos_ThisProcVideo.Click, AddressOf OnHelpMenuClick
        AddHandler Menu_Help_ProcWindow.Click, AddressOf OnHelpMenuClick
        ' The shared help items go to HelpMenuHandlers, which tells them apart by Name.
        For Each item As ToolStripMenuItem In New ToolStripMenuItem() {Menu_Help_MoreHelp_QuickStart, Menu_Help_MoreHelp_References, Menu_Help_LicenseKey, Menu_Help_PurchaseInfo, Menu_Help_Citation, Menu_Help_Support, Menu_Help_Updates, Menu_Help_About, GetMenuItem9(), GetMenuItem7(), GetMenuItem8(), Menu_Help_DemoVideo, Menu_Help_FeaturesVideo, GetExamplesMenuItem(), GetChartsMenuItem(), GetTablesMenuItem(), GetFormulasMenuItem(), GetDataImportMenuItem(), GetScriptingMenuItem(), GetMacrosMenuItem()}
            AddHandler item.Click, AddressOf HelpMenuHandlers.OnHelpMenuItemClick
        Next

        ' Purchase and demo entries appear only while the current project info is not active.
        Menu_Help_PurchaseInfo.Visible = Not GlobalSettings.CurrentProjectInfo.IsActive
        Menu_Help_DemoVideo.Visible = Not GlobalSettings.CurrentProjectInfo.IsActive
        Menu_Help_FeaturesVideo.Visible = Not GlobalSettings.CurrentProjectInfo.IsActive

        ' The video item is hidden when the procedure's help target is the Home target.
        Menu_Help_Videos_ThisProcVideo.Visible = Not (GlobalSettings.ProcedureEntries(ProcIdNum).Instructions = HelpMenuHandlers.HelpTarget.Home)

        ' The Tag carries the procedure's help target so a later handler can read it without
        ' looking up ProcIdNum.
        MenuItem3.Tag = GlobalSettings.ProcedureEntries(ProcIdNum).Instructions

        'Set up Options/Demo/Test menu option
        ClickMenuItem.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)
        DocumentationCheckBox.Visible = (GlobalSettings.CurrentProjectInfo.License = Licensing.myLicense.Test)


    End Sub

    ''' <summary>
    ''' Runs each time the File menu opens, so the check mark always reflects ConfidenceLevelIndex,
    ''' including changes made elsewhere.
    ''' </summary>
    Private Sub UpdateToggleChecked(ByVal sender As Object, ByVal e As System.EventArgs) Handles Menu_File.DropDownOpening

        MenuItem182.Checked = (GlobalSettings.ConfidenceLevelIndex <> 0)

    End Sub


    ''' <summary>
    ''' Dispatches on the sender's Name. Every item wired to this handler in InitializeMenus,
    ''' including the 20 numbered procedure items, arrives here.
    ''' </summary>
    Private Sub OnMenuItemClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case CType(sender, ToolStripMenuItem).Name

            Case HomeMenuItem.Name
                ' Reset and reload happen only when UpdateVersionMajor is 0. The values are copied
                ' before PopulatePanel redraws the form from them.
                If GlobalSettings.UpdateVersionMajor = 0 Then
                    PanelLoader.CopyPanelValues(PanelObjects, NumFields)
                    PanelLoader.PopulatePanel(PanelObjects, NumFields, Me)
                End If

            Case EditMenuItem.Name
                Dim tDialog As New OpenFileDialog
                With tDialog
                    ' The filter embeds ProcIdNum twice, so each procedure only lists its own
                    ' settings files.
                    .Filter = StringTable.ReadString(292355) & ProcIdNum & StringTable.ReadString(292410) & ProcIdNum
                    .Title = StringTable.ReadString(292421)
                    .InitialDirectory = GlobalSettings.DefaultFileFilter
                    If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        tfilename = .FileName
                        LoadProcedure(tfilename)
                    End If
                End With

            Case ViewMenuItem.Name
                Me.Close()

            Case MenuItemNinth.Name
                Application.DoEvents()
                ' DoEvents runs first so pending painting finishes before the modal dialog. The
                ' options form is centered over this panel, shown modally, then disposed.
                Dim OwnerForm As Form = Me
                Dim OptionsForm As Form = AppHost.Forms.GetOptionsForm()
                ChartHelpers.AlignFormTo(ChartHelpers.WindowTarget.CenterOverParent, OwnerForm, OptionsForm)
                AppHost.Forms.SetOptionsForm(CType(OptionsForm, OptionsFrm))
                Dim tResult As System.Windows.Forms.DialogResult = AppHost.Forms.GetOptionsForm().ShowDialog()
                AppHost.Forms.GetOptionsForm().Dispose()

            Case RecentMenuItem.Name
                Dim tDialog As New SaveFileDialog
                With tDialog
                    .Filter = StringTable.ReadString(292355) & ProcIdNum & StringTable.ReadString(292410) & ProcIdNum
                    .Title = StringTable.ReadString(292478)
                    ' The suggested name ends with MinimumGroupCount. Because the count rises
                    ' after each confirmed save, 3 becomes 4 and the next suggestion differs.
                    .FileName = StringTable.ReadString(292535) & GlobalSettings.MinimumGroupCount
                    .InitialDirectory = GlobalSettings.DefaultFileFilter
                    If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        tfilename = .FileName
                        ' The chosen folder becomes the starting directory for later open and save
                        ' dialogs.
                        GlobalSettings.DefaultFileFilter = PathHelper.GetDirectory(tfilename)
                        GlobalSettings.MinimumGroupCount = GlobalSettings.MinimumGroupCount + 1
                        GlobalSettings.UpdateVersionBuild = 1
                        Dim k As Integer = 0
                        ' SavePanel reports its outcome in k. A value of 1 means success; any
                        ' other value takes the failure message.
                        PanelLoader.SavePanel(k, 0, tfilename, NumFields, PanelObjects, ProcIdNum)
                        If (k = 1) Then
                            StyleMapper.AppendLine(RichTextBox_Notes, StringTable.ReadString(292560))
                            If GlobalSettings.CurrentSheetSettings.SaveFlag <> 0 Then
                                GlobalSettings.CurrentSheetSettings.FileName = tfilename
                                GlobalSettings.CurrentSheetSettings.TempID = TempID
                                ' Status is reported with the id offset by 7000, so procedure 12
                                ' reports 7012.
                                ImportSpecParser.ReportStatus(ProcIdNum + 7000)
                            End If
                        Else
                            StyleMapper.AppendLine(RichTextBox_Notes, StringTable.ReadString(292643))
                        End If
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                    End If
                End With

            Case MenuItem182.Name
                ' Abs(x - 1) flips 0 to 1 and 1 to 0. Other values do not toggle; for example, 3
                ' becomes 2. The new value is then written to the INI store.
                GlobalSettings.ConfidenceLevelIndex = Abs(GlobalSettings.ConfidenceLevelIndex - 1)
                ImageFactory.WriteINI(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(261419), GlobalSettings.ConfidenceLevelIndex.ToString, True)

            Case MenuItemSecondary.Name
                Dim tDialog As New ExampleLoadFrm(ProcIdNum)
                If tDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    PanelLoader.LoadPanel(tDialog.SelectedSettingsName, NumFields, ProcIdNum, PanelObjects)
                    PanelLoader.PopulatePanel(PanelObjects, NumFields, Me)
                    StyleMapper.AppendLine(RichTextBox_Notes, StringTable.ReadString(292791) & tDialog.SelectedSettingsPath)
                    ' A loaded example is added to the recent list only when
                    ' CurrentSheetSettings.Index is 0.
                    If GlobalSettings.CurrentSheetSettings.Index = 0 Then
                        PanelLoader.AddRecent(tDialog.SelectedSettingsName, ProcIdNum)
                    End If
                End If

                ' The dialog is disposed whether or not OK was chosen.
                tDialog.Dispose()

            Case OpenMenuItem.Name
                Startup.ShutdownApplication()

            Case Else
                'Does not include any menus processed above.

                Dim temp(0) As String
                Dim tint As Integer
                Dim tarraypos As Integer

                ' Splits the name on a character set and tests the last piece's first six
                ' characters. Only numbered procedure items pass this test.
                tint = SeriesModule.SplitByAnyChar(CType(sender, ToolStripMenuItem).Name, StringTable.ReadString(78470), temp)

                If (Strings.Left(temp(tint), 6) = StringTable.ReadString(265808)) Then

                    tarraypos = Array.IndexOf(ProcMenuItems, sender)

                    ' The file to load is taken from the clicked item's ToolTipText.
                    LoadProcedure(ProcMenuItems(tarraypos).ToolTipText)
                End If

        End Select
    End Sub

    Private Sub OnRunProcedureClick(ByVal sender As Object, ByVal e As System.EventArgs)
        RunProcedure()
    End Sub

    Private Sub OnStepClick(ByVal sender As Object, ByVal e As System.EventArgs)
        AutoSetHideOutputChangeQuestion()
    End Sub

    Private Sub OnToggleFlagClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same Abs toggle as ConfidenceLevelIndex: 0 and 1 swap. The new value is persisted to the
        ' INI store immediately.
        GlobalSettings.LegendFontSize = Abs(GlobalSettings.LegendFontSize - 1)
        ImageFactory.WriteINI(ImageFactory.GridArea.Default2, StringTable.ReadString(47435), StringTable.ReadString(260794), GlobalSettings.LegendFontSize.ToString, True)
    End Sub
End Class
End Namespace
