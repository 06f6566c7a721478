' Routes the panel form's menu and toolbar clicks to grid filter and group-by commands, help
' actions, panel toggles and other menu items. It also refreshes menu check marks from shared
' settings just before drop-downs open. Click handlers pick their action by comparing the sender's
' Name with known items, so these names must stay distinct. Toolbar buttons mostly forward to menu
' items through PerformClick, so a button and its menu item share one code path. Two toggles flip
' a 0/1 value in GlobalSettings, update the UI and save the new value through
' ImageFactory.ScSaveSetup.
Imports Reporting
Imports RenlevoControls

Namespace ZENDEZO
Partial Public NotInheritable Class PanelFrm
    Inherits Form

#Region "Menu Declarations"


#End Region

#Region "Form Events"

    ''' <summary>
    ''' Dispatches on the sender's Name and passes an integer sub-command plus this form to GrdFrm.
    ''' A name that matches no case does nothing. CType throws if the sender is not a
    ''' ToolStripMenuItem.
    ''' </summary>
    Private Sub OnFilterMenuClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim MenuCaption As String = CType(sender, ToolStripMenuItem).Name
        Select Case MenuCaption
            Case MenuItem56.Name
                GrdFrm.FilterSubs(3, Me)
            Case MenuItem60.Name
                GrdFrm.FilterSubs(2, Me)
            Case GetMenuItem62().Name
                GrdFrm.FilterSubs(4, Me)
            Case MenuItem66.Name
                GrdFrm.RunGroupBySubCommand(3, Me)
            Case MenuItem70.Name
                GrdFrm.RunGroupBySubCommand(2, Me)

        End Select

    End Sub

    ''' <summary>
    ''' Runs every time the Run menu opens, so the check marks always reflect current settings. Any
    ''' nonzero value counts as checked.
    ''' </summary>
    Private Sub OnViewMenuOpening(ByVal sender As Object, ByVal e As EventArgs) Handles Menu_Run.DropDownOpening
        MenuItem20.Checked = GlobalSettings.SampleSizeCombined <> 0
        MenuItem21.Checked = GlobalSettings.LegendFontSize <> 0
    End Sub

    ''' <summary>
    ''' Copies GrdFrm's filter and group-by state onto the Data menu before it shows. Item 62 is
    ''' enabled only while the filter is on, so the user cannot change its freeze state without an
    ''' active filter.
    ''' </summary>
    Private Sub UpdateFilterMenuState(ByVal sender As Object, ByVal e As EventArgs) Handles Menu_Data.DropDownOpening
        MenuItem60.Checked = GrdFrm._groupByDefinition.FilterON
        GetMenuItem62().Checked = GrdFrm._groupByDefinition.FreezeSubsetON
        GetMenuItem62().Enabled = GrdFrm._groupByDefinition.FilterON
        MenuItem70.Checked = GrdFrm._groupBy.GroupByON
    End Sub

    ''' <summary>
    ''' Guide actions pass a StringTable entry to RunGuideCommand. Load-example reuses
    ''' MenuItemSecondary's click handler rather than its own logic.
    ''' </summary>
    Private Sub OnHelpMenuClick(ByVal sender As Object, ByVal e As EventArgs)
        Select Case CType(sender, ToolStripMenuItem).Name
            Case Menu_Help_GuideMe_Start.Name
                RunGuideCommand(StringTable.ReadString(280440))
            Case Menu_Help_GuideMe_Forward.Name
                RunGuideCommand(StringTable.ReadString(244672))
            Case Menu_Help_GuideMe_Backward.Name
                RunGuideCommand(StringTable.ReadString(292880))
            Case Menu_Help_LoadExample.Name
                MenuItemSecondary.PerformClick()
            Case Menu_Help_ThisProc.Name
                HelpLauncher.OpenHelpForEntry(ProcIdNum, HelpLauncher.HelpPageKind.Plain)

            Case Menu_Help_Videos_ThisProcVideo.Name
                ' ProcIdNum indexes ProcedureEntries, so it must be a valid entry for this lookup
                ' and the one in InitializeButtons.
                HelpMenuHandlers.OpenHelpTarget(GlobalSettings.ProcedureEntries(ProcIdNum).VideoTarget)
            Case Menu_Help_ProcWindow.Name
                HelpLauncher.OpenHelpTopic(StringTable.ReadString(292897), 0)
        End Select

    End Sub

    Private Sub OnNotesMenuClick(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemFourth.Click
        ToggleLowerPanel()
    End Sub

    Private Sub OnToggleDisplayClick(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemFifth.Click
        ToggleDisplayMode()
    End Sub

    Private Sub OnRunActionClick(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem04.Click
        ToggleSplitPanel()
    End Sub

    Private Sub OnSpacerClick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As EventArgs)
        ResourceParser.LoadTextEntriesWithSuffix()
    End Sub

    ''' <summary>
    ''' ToolTipHelper.InApplicationMenu is True from MenuActivate until MenuDeactivate, which spans
    ''' the whole time the menu strip is in use.
    ''' </summary>
    Private Sub OnBusyOn(ByVal sender As Object, ByVal e As EventArgs) Handles MenuStrip1.MenuActivate
        ToolTipHelper.InApplicationMenu = True
    End Sub
    Private Sub OnBusyOff(ByVal sender As Object, ByVal e As EventArgs) Handles MenuStrip1.MenuDeactivate
        ToolTipHelper.InApplicationMenu = False
    End Sub

#End Region

    ''' <summary>
    ''' Flips GlobalSettings.TrialUsageCount between 0 and 1 and sets the caption of the button or
    ''' buttons tied to the current procedure group. A value of 1 becomes 0 and shows string 132623.
    ''' Any other value becomes 1 and shows 28476. Example: with count 1 and ProcIdNum 386, the
    ''' count becomes 0 and both Button1(66) and Button1(163) get the 132623 caption. For a
    ''' ProcIdNum in no case, nothing changes.
    ''' </summary>
    Private Sub UpdateButtonCaptions()
        Select Case ProcIdNum
            Case 152, 157, 158, 159, 373, 427
                If GlobalSettings.TrialUsageCount = 1 Then
                    GlobalSettings.TrialUsageCount = 0
                    Button1(33).Text = StringTable.ReadString(132623)
                Else
                    GlobalSettings.TrialUsageCount = 1
                    Button1(33).Text = StringTable.ReadString(28476)
                End If


            Case 160, 383, 384, 161, 162, 421, 422, 423, 381, 390
                If GlobalSettings.TrialUsageCount = 1 Then
                    GlobalSettings.TrialUsageCount = 0
                    Button1(66).Text = StringTable.ReadString(132623)
                Else
                    GlobalSettings.TrialUsageCount = 1
                    Button1(66).Text = StringTable.ReadString(28476)
                End If

            Case 386, 389
                If GlobalSettings.TrialUsageCount = 1 Then
                    GlobalSettings.TrialUsageCount = 0
                    Button1(66).Text = StringTable.ReadString(132623)
                    Button1(163).Text = StringTable.ReadString(132623)

                Else
                    GlobalSettings.TrialUsageCount = 1
                    Button1(66).Text = StringTable.ReadString(28476)
                    Button1(163).Text = StringTable.ReadString(28476)

                End If

            Case 201, 202, 203
                If GlobalSettings.TrialUsageCount = 1 Then
                    GlobalSettings.TrialUsageCount = 0
                    Button1(170).Text = StringTable.ReadString(132623)
                Else
                    GlobalSettings.TrialUsageCount = 1
                    Button1(170).Text = StringTable.ReadString(28476)
                End If


        End Select

        ' Saves the current count as text after the Select, including when no case matched.
        ImageFactory.ScSaveSetup(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261710), GlobalSettings.TrialUsageCount.ToString, True)
    End Sub

    ''' <summary>
    ''' Flips GlobalSettings.TrialDaysLeft: 1 becomes 0, and any other value, such as 0 or 5,
    ''' becomes 1. It then applies the UI change and saves the new value.
    ''' </summary>
    Private Sub ToggleDisplayMode()

        If GlobalSettings.TrialDaysLeft = 1 Then GlobalSettings.TrialDaysLeft = 0 Else GlobalSettings.TrialDaysLeft = 1
        ApplyDisplayMode()

        ImageFactory.ScSaveSetup(ImageFactory.GridArea.Default2, StringTable.ReadString(164584), StringTable.ReadString(261685), GlobalSettings.TrialDaysLeft.ToString, True)

    End Sub

    ''' <summary>
    ''' Only the value 1 shows PanelBottom and checks MenuItemFifth. Any other value hides the panel
    ''' and unchecks the item, so the check mark always matches the panel's visibility.
    ''' </summary>
    Private Sub ApplyDisplayMode()

        If GlobalSettings.TrialDaysLeft = 1 Then
            PanelBottom.Visible = True
            MenuItemFifth.Checked = True
        Else
            PanelBottom.Visible = False
            MenuItemFifth.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Hands the same PanelObjects and NumFields to LoadPanel and then to PopulatePanel, so the
    ''' order of these two calls matters. Afterwards it logs the procedure name to the notes box,
    ''' clears TempID and restores the default cursor.
    ''' </summary>
    Private Sub LoadProcedure(ByVal ProcName As String)

        PanelLoader.LoadPanel(ProcName, NumFields, ProcIdNum, PanelObjects)
        PanelLoader.PopulatePanel(PanelObjects, NumFields, Me)

        StyleMapper.AppendLine(RichTextBox_Notes, StringTable.ReadString(292914) & ListSamples.Quote(ProcName, False) & StringTable.ReadString(292943))
        TempID = ""
        Cursor.Current = Cursors.Default

        ' When lookup is on, records the procedure name and reports status with ProcIdNum offset
        ' by 8000. For example, ProcIdNum 152 reports 8152.
        If GlobalSettings.CurrentSheetSettings.LookupEnabled <> 0 Then
            GlobalSettings.CurrentSheetSettings.BlankSetupName = ProcName
            ImportSpecParser.ReportStatus(ProcIdNum + 8000)

        End If

        ' The default file filter and the recent list are updated only when the current sheet's
        ' Index is 0.
        If GlobalSettings.CurrentSheetSettings.Index = 0 Then

            GlobalSettings.DefaultFileFilter = PathHelper.GetFilterFor(ProcName)
            PanelLoader.AddRecent(ProcName, ProcIdNum)
        End If
    End Sub

    ''' <summary>
    ''' Attaches OnButtonClick to each Button that is a direct child of the content panel and
    ''' rescales its image at factor 1. For Each over Controls does not descend into nested
    ''' containers, so buttons inside child panels are not hooked here.
    ''' </summary>
    Private Sub InitializeButtons()

        Dim this_button As Button
        Dim this_control As Control

        For Each this_control In GetContentPanel().Controls
            If TypeOf this_control Is Button Then
                AddHandler this_control.Click, AddressOf OnButtonClick
                this_button = CType(this_control, Button)

                If this_button.Image IsNot Nothing Then
                    this_button.Image = ImageFactory.ResizeImage(this_button.Image, 1, True)

                End If

            End If

        Next this_control


        RecentButton.Image = ImageFactory.ResizeImage(RecentButton.Image, 1, True)
        FavoritesButton.Image = ImageFactory.ResizeImage(FavoritesButton.Image, 1, True)
        CurrentButton.Image = ImageFactory.ResizeImage(CurrentButton.Image, 1, True)

        GetOrangeButton15().Image = ImageFactory.ResizeImage(GetOrangeButton15().Image, 1, True)
        GetOrangeButton14().Image = ImageFactory.ResizeImage(GetOrangeButton14().Image, 1, True)
        GetOrangeButton13().Image = ImageFactory.ResizeImage(GetOrangeButton13().Image, 1, True)
        CustomPopup40.Image = ImageFactory.ResizeImage(CustomPopup40.Image, 1, True)

        ' These two buttons get fixed images at 0.7 scale rather than their designer images.
        GetButton50().Image = ImageFactory.ResizeImage(ImageResources.Data_Filter_Large_Active, 0.7, True)
        GetButton48().Image = ImageFactory.ResizeImage(ImageResources.Data_GroupBy_Active, 0.7, True)
        ' Orange button 12 is hidden for restricted projects but still gets its image and click
        ' handler below.
        GetOrangeButton12().Visible = Not GlobalSettings.CurrentProjectInfo.IsRestricted
        GetOrangeButton12().Image = ImageFactory.ResizeImage(GetOrangeButton12().Image, 1, True)
        FilterEvaluator.RefreshFilterIcons()

        ' Passes the panel to UseHighRes and then stores it back through SetContentPanel. The cast
        ' throws if the panel is not a PanelNC.
        Dim ContentPanel As Panel = GetContentPanel()
        ImageFactory.UseHighRes(ContentPanel)
        SetContentPanel(CType(ContentPanel, PanelNC))

        AddHandler GetGreenButton().Click, AddressOf OnButtonClick
        AddHandler GetRedButton().Click, AddressOf OnButtonClick
        AddHandler GetButton50().Click, AddressOf OnButtonClick
        AddHandler GetButton48().Click, AddressOf OnButtonClick
        AddHandler GetOrangeButton12().Click, AddressOf OnButtonClick
        AddHandler GetOrangeButton13().Click, AddressOf OnButtonClick

        ' When the procedure's video target is not Home, OrangeButton13 takes ButtonOrange01's
        ' tooltip text.
        If GlobalSettings.ProcedureEntries(ProcIdNum).VideoTarget <> HelpMenuHandlers.HelpTarget.Home Then
            GetToolTip2().SetToolTip(GetOrangeButton13(), GetToolTip2().GetToolTip(GetButtonOrange01()))
        End If

        AddHandler GetOrangeButton14().Click, AddressOf OnButtonClick
        AddHandler GetOrangeButton15().Click, AddressOf OnButtonClick

    End Sub
    ''' <summary>
    ''' Does nothing unless UseDpiScaling is True. Otherwise it maps the button's Name to a menu
    ''' item's PerformClick. The filter and group-by buttons instead call GrdFrm directly with
    ''' sub-command 3, the same calls MenuItem56 and MenuItem66 make in OnFilterMenuClick.
    ''' </summary>
    Private Sub OnButtonClick(ByVal sender As Object, ByVal e As EventArgs)

        If UseDpiScaling = True Then
            Select Case CType(sender, Button).Name
                Case GetGreenButton().Name
                    GetHelpMenuItem().PerformClick()
                Case GetRedButton().Name
                    GetMenuItemPrimary().PerformClick()
                Case PrintButton.Name
                    HomeMenuItem.PerformClick()
                Case SaveButton.Name
                    RecentMenuItem.PerformClick()
                Case UndoButton.Name
                    Menu_Window_PASSHome.PerformClick()
                Case RedoButton.Name
                    Menu_Window_Output.PerformClick()
                Case GetOrangeButton14().Name
                    Menu_Help_ThisProc.PerformClick()
                Case GetOrangeButton13().Name
                    MenuItem3.PerformClick()
                Case GetOrangeButton15().Name
                    MenuItemFourth.PerformClick()
                Case ExitButton.Name
                    Menu_Window_Spreadsheet.PerformClick()
                Case CloseButton.Name
                    Menu_Window_OutputGallery.PerformClick()
                Case OkButton.Name
                    EditMenuItem.PerformClick()
                Case GetButton50().Name
                    GrdFrm.FilterSubs(3, Me)
                Case GetButton48().Name
                    GrdFrm.RunGroupBySubCommand(3, Me)
                Case GetOrangeButton12().Name
                    Me.Menu_Help_PurchaseInfo.PerformClick()
            End Select
        End If
    End Sub

End Class
End Namespace
