' Lays out and wires the output form's toolbar. ApplyDpiLayout rescales button images when
' CurrentUserInfo.IsScaled is set, then shows, hides and shifts buttons according to _currentMode
' (gallery, output, or any other kind). Toolbar clicks are routed by the sender's Name to a menu
' item's PerformClick, so a button and its menu entry run the same handler. SetPanelExpanded keeps
' _isSelectionActive, MainPanel's visibility, UndoMenuItem's check mark, the first button's icon
' and its tooltip in step, and TogglePanel calls it with the opposite state. SyncCheckBoxes flips
' the shared IsRecentListChanged flag and copies it to both the active and the last output form,
' with IsUpdateAvailable guarding against re-entry.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form

    Private Sub ApplyDpiLayout()
        If GlobalSettings.CurrentUserInfo.IsScaled Then
            RecentButton.Image = ImageFactory.ResizeImageForDPI(RecentButton.Image, 1, True)
            FavoritesButton.Image = ImageFactory.ResizeImageForDPI(FavoritesButton.Image, 1, True)
            CurrentButton.Image = ImageFactory.ResizeImageForDPI(CurrentButton.Image, 1, True)

            GetFirstButton().Image = ImageFactory.ResizeImageForDPI(GetFirstButton().Image, 1, True)
            GetBtnNew().Image = ImageFactory.ResizeImageForDPI(GetBtnNew().Image, 1, True)
            BtnOpen.Image = ImageFactory.ResizeImageForDPI(BtnOpen.Image, 1, True)
            SaveButton.Image = ImageFactory.ResizeImageForDPI(SaveButton.Image, 1, True)
            ClearButton.Image = ImageFactory.ResizeImageForDPI(ClearButton.Image, 1, True)
            RefreshButton.Image = ImageFactory.ResizeImageForDPI(RefreshButton.Image, 1, True)
            CopyButton.Image = ImageFactory.ResizeImageForDPI(CopyButton.Image, 1, True)
            ExportButton.Image = ImageFactory.ResizeImageForDPI(ExportButton.Image, 1, True)
            PrintButton.Image = ImageFactory.ResizeImageForDPI(PrintButton.Image, 1, True)
            CloseButton.Image = ImageFactory.ResizeImageForDPI(CloseButton.Image, 1, True)
            SecondButton.Image = ImageFactory.ResizeImageForDPI(SecondButton.Image, 1, True)
            HelpButton.Image = ImageFactory.ResizeImageForDPI(HelpButton.Image, 1, True)
            OkButton.Image = ImageFactory.ResizeImageForDPI(OkButton.Image, 1, True)
            ZoomButton.Image = ImageFactory.ResizeImageForDPI(ZoomButton.Image, 1, True)
            BrowseButton.Image = ImageFactory.ResizeImageForDPI(BrowseButton.Image, 1, True)
            InfoButton.Image = ImageFactory.ResizeImageForDPI(InfoButton.Image, 1, True)
            NewButton.Image = ImageFactory.ResizeImageForDPI(NewButton.Image, 1, True)
            NewButtonOrange.Image = ImageFactory.ResizeImageForDPI(NewButtonOrange.Image, 1, True)
            BackButton.Image = ImageFactory.ResizeImageForDPI(BackButton.Image, 1, True)
            GetButton01().Image = ImageFactory.ResizeImageForDPI(GetButton01().Image, 1, True)
            GetButtonOne().Image = ImageFactory.ResizeImageForDPI(GetButtonOne().Image, 1, True)
            GetButtonTwo().Image = ImageFactory.ResizeImageForDPI(GetButtonTwo().Image, 1, True)
            SettingsButton.BackgroundImage = ImageFactory.ResizeImageForDPI(SettingsButton.BackgroundImage, 1, True)
            NavButton.BackgroundImage = ImageFactory.ResizeImageForDPI(NavButton.BackgroundImage, 1, True)
            LogoPictureBox.BackgroundImage = ImageFactory.ResizeImageForDPI(LogoPictureBox.BackgroundImage, 1, True)

            ' The panel height follows the button height after the image resize, plus 3 pixels, so
            ' the toolbar strip grows with the scaled buttons.
            MainPanel.Height = SaveButton.Height + 3

            FourthButton.Image = ImageFactory.ResizeImageForDPI(FourthButton.Image, 1, True)
            ThirdButton.Image = ImageFactory.ResizeImageForDPI(ThirdButton.Image, 1, True)
        End If

        ' FourthButton opens Menu_Help_PurchaseInfo and is shown only while the current project is
        ' not active.
        FourthButton.Visible = Not GlobalSettings.CurrentProjectInfo.IsActive

        ' actions depending on whether there is gallery open
        If _currentMode = ImageFactory.OutputKind.Gallery Then
            AutoFitCheckBox.Visible = False

            ' Swaps one resource string for another inside the button's existing caption, leaving
            ' the rest of the text unchanged.
            NewButtonOrange.Text = Replace(NewButtonOrange.Text, StringTable.ReadString(278520), StringTable.ReadString(279751))
            NewButtonOrange.Height = PrintButton.Height
            NewButtonOrange.Width += ImageFactory.TwipsToPixelsX(30)
            BackButton.Visible = True

            GetButton01().Visible = True
        Else ' Output tab
            Dim HideDeficitY1 As Integer
            ' This is the horizontal gap from BackButton's right edge to GetButton01's right edge.
            ' For example, if GetButton01 has Left 400 and Width 30 and BackButton.Right is 380,
            ' the gap is 50, and the controls below all move right by 50 pixels.
            HideDeficitY1 = GetButton01().Width + GetButton01().Left - BackButton.Right

            HelpButton.Left += HideDeficitY1
            CloseButton.Left += HideDeficitY1
            FavoritesButton.Left += HideDeficitY1
            RecentButton.Left += HideDeficitY1
            CurrentButton.Left += HideDeficitY1
            BackButton.Left += HideDeficitY1

            SecondPanel.Left += HideDeficitY1
            PanelNC6.Left += HideDeficitY1

            If _currentMode = ImageFactory.OutputKind.Output Then
                Dim BtnsStandardWidth As Integer
                ' The twips value is converted to pixels once and used for both widening
                ' SaveButton and pushing every control to its right, so their spacing stays the
                ' same.
                BtnsStandardWidth = ImageFactory.TwipsToPixelsX(14)
                SaveButton.Text = StringTable.ReadString(279774)
                SaveButton.Width += BtnsStandardWidth
                ClearButton.Left += BtnsStandardWidth
                PanelNC3.Left += BtnsStandardWidth
                RefreshButton.Left += BtnsStandardWidth
                PrintButton.Left += BtnsStandardWidth
                LeftPanel.Left += BtnsStandardWidth
                NewButtonOrange.Left += BtnsStandardWidth
                AutoFitCheckBox.Left += BtnsStandardWidth

                BackButton.Visible = False
                ' This must come after BackButton was shifted above, so GetButton01 takes
                ' BackButton's adjusted spot before BackButton is hidden.
                GetButton01().Location = BackButton.Location

                ' Widening SaveButton does not change its Left, so this is the distance from New
                ' to Save. For example, Save at 120 and New at 40 give 80. Save and the controls
                ' after it then move 80 pixels left into the space freed by hiding New and Open.
                Dim HideDefX As Integer = SaveButton.Left - GetBtnNew().Left

                GetBtnNew().Visible = False
                BtnOpen.Visible = False

                SaveButton.Left -= HideDefX
                ClearButton.Left -= HideDefX
                PanelNC3.Left -= HideDefX
                RefreshButton.Left -= HideDefX
                PrintButton.Left -= HideDefX
                LeftPanel.Left -= HideDefX
                NewButtonOrange.Left -= HideDefX
                AutoFitCheckBox.Left -= HideDefX
            Else
                ' In any mode other than gallery or output, the gallery button is hidden and the
                ' other controls keep only the shift applied above.
                GetButton01().Visible = False
            End If

            ' If this assignment changes the check state, it raises CheckedChanged, which runs
            ' OnAuxiliaryToggleClick and clicks GetMenuItem01.
            AutoFitCheckBox.Checked = GlobalSettings.IsRecentListChanged
        End If

        ' The panel is passed through a local of type Panel and cast back to PanelNC before it is
        ' stored, so MainPanel keeps its declared type.
        Dim panel As Panel = MainPanel
        ImageFactory.AddMouseEnterLeaveToCtls(panel)
        MainPanel = CType(panel, RenlevoControls.PanelNC)
    End Sub

    Private Sub DispatchToolbarClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles BtnNew.Click, BtnOpen.Click, SaveButton.Click, ClearButton.Click,
            RefreshButton.Click, CopyButton.Click, ExportButton.Click, PrintButton.Click,
            CloseButton.Click, SecondButton.Click, FourthButton.Click, ThirdButton.Click,
            HelpButton.Click, OkButton.Click, ZoomButton.Click, ApplyButton.Click,
            CancelButton.Click, BrowseButton.Click, InfoButton.Click, NewButton.Click,
            NewButtonOrange.Click, BackButton.Click, Button01.Click, ButtonOne.Click,
            ButtonTwo.Click
        ' Every button in the Handles list is dispatched by Name. The CType cast assumes the
        ' sender is a Button. A Name that matches no Case does nothing, and the first matching
        ' Case wins.
        Dim sname As String 'name of the sending button
        sname = CType(eventSender, System.Windows.Forms.Button).Name

        Select Case sname
            Case GetBtnNew().Name
                MenuItem02.PerformClick()

            Case BtnOpen.Name
                CloseMenuItem.PerformClick()

            Case SaveButton.Name
                ' The same button runs different commands by mode: FavoritesItem in output mode,
                ' OpenRecentItem otherwise.
                If _currentMode <> ImageFactory.OutputKind.Output Then
                    OpenRecentItem().PerformClick()
                Else
                    FavoritesItem().PerformClick()
                End If

            Case ClearButton.Name
                ExportItem().PerformClick()

            Case RefreshButton.Name
                ' Focus moves to textControl1 first, so the text control already has focus when
                ' the fit-page command runs.
                textControl1.Focus()
                FitPageItem().PerformClick()

            Case CopyButton.Name
                SaveMenuItem.PerformClick()

            Case ExportButton.Name
                PrintMenuItem.PerformClick()

            Case PrintButton.Name
                ExitItem().PerformClick()

            Case CloseButton.Name
                Menu_Window_PASSHome.PerformClick()

            Case SecondButton.Name
                Menu_Help_OutputHelp.PerformClick()

            Case FourthButton.Name
                Menu_Help_PurchaseInfo.PerformClick()

            Case ThirdButton.Name
                GetMenuItemThree2().PerformClick()

            Case HelpButton.Name
                Menu_Window_Spreadsheet.PerformClick()

            ' OkButton and ZoomButton share one menu command.
            Case OkButton.Name, ZoomButton.Name
                ExportMenuItem.PerformClick()

            Case ApplyButton.Name
                MenuItemSix2.PerformClick()

            Case CancelButton.Name
                MenuItemSeven.PerformClick()

            Case BrowseButton.Name
                SettingsMenuItem.PerformClick()

            Case InfoButton.Name
                PrintAllMenuItem.PerformClick()

            Case NewButton.Name
                GetMenuItemTwo2().PerformClick()

            Case NewButtonOrange.Name
                MenuItemEight.PerformClick()

            Case BackButton.Name
                Menu_Window_Output.PerformClick()

            Case GetButton01().Name
                Menu_Window_OutputGallery.PerformClick()

            Case GetButtonOne().Name
                PasteItem().PerformClick()

            Case GetButtonTwo().Name
                CopyItem().PerformClick()
        End Select

    End Sub

    Private Sub OnCollapseToggleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles FirstButton.Click
        ' FirstButton has its own handler and simply forwards to UndoMenuItem. That same item's
        ' Checked state is kept by SetPanelExpanded.
        UndoMenuItem.PerformClick()
    End Sub

    Private Sub OnAuxiliaryToggleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles AutoFitCheckBox.CheckedChanged
        GetMenuItem01().PerformClick()
    End Sub

    Private Sub SyncCheckBoxes()
        ' IsUpdateAvailable is True only while this block runs. Any call that re-enters here while
        ' the check states are being set therefore skips the block and does not flip the flag a
        ' second time.
        If Not GlobalSettings.IsUpdateAvailable Then
            GlobalSettings.IsUpdateAvailable = True
            ' Flips the shared flag once, then copies it to the checkbox and menu item on both
            ' forms. For example, False becomes True and all four controls end up checked.
            GlobalSettings.IsRecentListChanged = Not GlobalSettings.IsRecentListChanged
            GlobalSettings.ActiveOutputForm.AutoFitCheckBox.Checked = GlobalSettings.IsRecentListChanged
            GlobalSettings.ActiveOutputForm.GetMenuItem01().Checked = GlobalSettings.IsRecentListChanged
            GlobalSettings.LastOutputForm.AutoFitCheckBox.Checked = GlobalSettings.IsRecentListChanged
            GlobalSettings.LastOutputForm.GetMenuItem01().Checked = GlobalSettings.IsRecentListChanged
            GlobalSettings.IsUpdateAvailable = False
        End If
    End Sub

    Private Sub TogglePanel()
        ' Calls SetPanelExpanded with the opposite of the current _isSelectionActive, so each call
        ' flips the panel state.
        If _isSelectionActive Then
            SetPanelExpanded(False)
        Else
            SetPanelExpanded(True)
        End If
    End Sub

    Private Sub SetPanelExpanded(ByVal isOpen As Boolean)
        ' The field is set first, so TogglePanel sees the new state on its next call.
        _isSelectionActive = isOpen
        MainPanel.Visible = isOpen
        UndoMenuItem.Checked = isOpen
        Dim panel As Panel
        If isOpen Then
            panel = MainPanel
            ' Mouse enter and leave handlers are attached to the panel's controls again each time
            ' it opens.
            ImageFactory.AddMouseEnterLeaveToCtls(panel)
            MainPanel = CType(panel, RenlevoControls.PanelNC)
            GetFirstButton().Image = ImageFactory.ResizeImageForDPI(ImageResources.Panel_Collapse_Dark, 1, True)
        Else
            GetFirstButton().Image = ImageFactory.ResizeImageForDPI(ImageResources.Panel_Expand_Dark, 1, True)
        End If
        Dim toolTip As ToolTip = HelpToolTip
        Dim button As Control = GetFirstButton()
        ' Swaps the tooltip text to match the state: one resource string when the panel is open,
        ' another when it is collapsed.
        ToolTipHelper.SetToolTip(toolTip, button, If(isOpen, StringTable.ReadString(279826), StringTable.ReadString(279791)))
        ' The button and tooltip pass through locals and are written back afterwards, with the
        ' button cast back to ButtonOrange.
        FirstButton = CType(button, RenlevoControls.ButtonOrange)
        HelpToolTip = toolTip
    End Sub

    Private Sub ToggleSidebar()
        ' Passes the opposite of _isZoomChanging to SetTreeVisible. This method does not change
        ' _isZoomChanging itself.
        If _isZoomChanging Then
            SetTreeVisible(False)
        Else
            SetTreeVisible(True)
        End If
    End Sub

End Class
End Namespace
