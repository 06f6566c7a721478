Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class OutputFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Arranges the toolbar for the current mode. In Gallery mode the AutoFit checkbox is hidden
    ''' and Back is shown. Otherwise controls are shifted to fill the gaps left by hidden buttons.
    ''' </summary>
    Private Sub ApplyDpiLayout()
        If GlobalSettings.CurrentUserInfo.ScaleImagesForDpi Then
            RecentButton.Image = ImageFactory.ResizeImageForDPI(RecentButton.Image, 1, True)
            FavoritesButton.Image = ImageFactory.ResizeImageForDPI(FavoritesButton.Image, 1, True)
            CurrentButton.Image = ImageFactory.ResizeImageForDPI(CurrentButton.Image, 1, True)

            GetFirstButton().Image = ImageFactory.ResizeImageForDPI(GetFirstButton().Image, 1, True)
            GetBtnNew().Image = ImageFactory.ResizeImageForDPI(GetBtnNew().Image, 1, True)
            GetBtnOpen().Image = ImageFactory.ResizeImageForDPI(GetBtnOpen().Image, 1, True)
            get_SaveButton().Image = ImageFactory.ResizeImageForDPI(get_SaveButton().Image, 1, True)
            get_ClearButton().Image = ImageFactory.ResizeImageForDPI(get_ClearButton().Image, 1, True)
            get_RefreshButton().Image = ImageFactory.ResizeImageForDPI(get_RefreshButton().Image, 1, True)
            get_CopyButton().Image = ImageFactory.ResizeImageForDPI(get_CopyButton().Image, 1, True)
            get_ExportButton().Image = ImageFactory.ResizeImageForDPI(get_ExportButton().Image, 1, True)
            get_PrintButton().Image = ImageFactory.ResizeImageForDPI(get_PrintButton().Image, 1, True)
            get_CloseButton().Image = ImageFactory.ResizeImageForDPI(get_CloseButton().Image, 1, True)
            GetSecondButton().Image = ImageFactory.ResizeImageForDPI(GetSecondButton().Image, 1, True)
            get_HelpButton().Image = ImageFactory.ResizeImageForDPI(get_HelpButton().Image, 1, True)
            get_OkButton().Image = ImageFactory.ResizeImageForDPI(get_OkButton().Image, 1, True)
            get_ZoomButton().Image = ImageFactory.ResizeImageForDPI(get_ZoomButton().Image, 1, True)
            get_BrowseButton().Image = ImageFactory.ResizeImageForDPI(get_BrowseButton().Image, 1, True)
            get_InfoButton().Image = ImageFactory.ResizeImageForDPI(get_InfoButton().Image, 1, True)
            get_NewButton().Image = ImageFactory.ResizeImageForDPI(get_NewButton().Image, 1, True)
            get_NewButtonOrange().Image = ImageFactory.ResizeImageForDPI(get_NewButtonOrange().Image, 1, True)
            get_BackButton().Image = ImageFactory.ResizeImageForDPI(get_BackButton().Image, 1, True)
            GetButton01().Image = ImageFactory.ResizeImageForDPI(GetButton01().Image, 1, True)
            GetButtonOne().Image = ImageFactory.ResizeImageForDPI(GetButtonOne().Image, 1, True)
            GetButtonTwo().Image = ImageFactory.ResizeImageForDPI(GetButtonTwo().Image, 1, True)
            get_SettingsButton().BackgroundImage = ImageFactory.ResizeImageForDPI(get_SettingsButton().BackgroundImage, 1, True)
            get_NavButton().BackgroundImage = ImageFactory.ResizeImageForDPI(get_NavButton().BackgroundImage, 1, True)
            get_LogoPictureBox().BackgroundImage = ImageFactory.ResizeImageForDPI(get_LogoPictureBox().BackgroundImage, 1, True)

            ' Runs after the buttons are rescaled, so the panel height follows the scaled Save
            ' button plus 3 pixels.
            get_MainPanel().Height = get_SaveButton().Height + 3

            GetFourthButton().Image = ImageFactory.ResizeImageForDPI(GetFourthButton().Image, 1, True)
            GetThirdButton().Image = ImageFactory.ResizeImageForDPI(GetThirdButton().Image, 1, True)
        End If

        ' The purchase button shows only while the project is unlicensed.
        GetFourthButton().Visible = Not GlobalSettings.CurrentProjectInfo.IsLicensed

        ' actions depending on whether there is gallery open
        If _currentMode = ImageFactory.OutputKind.Gallery Then
            get_AutoFitCheckBox().Visible = False

            get_NewButtonOrange().Text = Replace(get_NewButtonOrange().Text, StringTable.ReadString(278520), StringTable.ReadString(279751))
            get_NewButtonOrange().Height = get_PrintButton().Height
            ' The widening is given in twips and converted to pixels.
            get_NewButtonOrange().Width += ImageFactory.TwipsToPixelsX(30)
            get_BackButton().Visible = True

            GetButton01().Visible = True
        Else ' Output tab
            Dim HideDeficitY1 As Integer
            ' The distance from the Back button's right edge to Button01's right edge. For
            ' example, Button01 at Left 500 with Width 80 ends at 580; if Back ends at 560, every
            ' control below moves 20 pixels right.
            HideDeficitY1 = GetButton01().Width + GetButton01().Left - get_BackButton().Right

            get_HelpButton().Left += HideDeficitY1
            get_CloseButton().Left += HideDeficitY1
            FavoritesButton.Left += HideDeficitY1
            RecentButton.Left += HideDeficitY1
            CurrentButton.Left += HideDeficitY1
            get_BackButton().Left += HideDeficitY1

            GetSecondPanel().Left += HideDeficitY1
            GetPanelNc6().Left += HideDeficitY1

            If _currentMode = ImageFactory.OutputKind.Output Then
                Dim BtnsStandardWidth As Integer
                ' Save is widened by 14 twips in pixels, and every control to its right shifts by
                ' the same amount so they keep their spacing.
                BtnsStandardWidth = ImageFactory.TwipsToPixelsX(14)
                get_SaveButton().Text = StringTable.ReadString(279774)
                get_SaveButton().Width += BtnsStandardWidth
                get_ClearButton().Left += BtnsStandardWidth
                GetPanelNc3().Left += BtnsStandardWidth
                get_RefreshButton().Left += BtnsStandardWidth
                get_PrintButton().Left += BtnsStandardWidth
                get_LeftPanel().Left += BtnsStandardWidth
                get_NewButtonOrange().Left += BtnsStandardWidth
                get_AutoFitCheckBox().Left += BtnsStandardWidth

                get_BackButton().Visible = False
                ' Button01 takes the place of the hidden Back button, so the toolbar keeps no gap
                ' there.
                GetButton01().Location = get_BackButton().Location

                ' Taken before New and Open are hidden. Widening Save changed only its Width, so
                ' this gap still runs from New's left edge to Save's left edge, and subtracting it
                ' moves Save onto New's old spot.
                Dim HideDefX As Integer = get_SaveButton().Left - GetBtnNew().Left

                GetBtnNew().Visible = False
                GetBtnOpen().Visible = False

                get_SaveButton().Left -= HideDefX
                get_ClearButton().Left -= HideDefX
                GetPanelNc3().Left -= HideDefX
                get_RefreshButton().Left -= HideDefX
                get_PrintButton().Left -= HideDefX
                get_LeftPanel().Left -= HideDefX
                get_NewButtonOrange().Left -= HideDefX
                get_AutoFitCheckBox().Left -= HideDefX
            Else
                GetButton01().Visible = False
            End If

            ' The checkbox mirrors the shared value that SyncCheckBoxes toggles.
            get_AutoFitCheckBox().Checked = GlobalSettings.IsRecentListChanged
        End If

        Dim panel As Panel = get_MainPanel()
        ImageFactory.AddMouseEnterLeaveToCtls(panel)
        ' The panel is written back after the handlers are added. The cast throws
        ' InvalidCastException if the panel is not a PanelNC.
        set_MainPanel(CType(panel, RenlevoControls.PanelNC))
    End Sub

    Private Sub DispatchToolbarClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        Dim sname As String 'name of the sending button
        ' The sender must be a Button, or the cast throws. Buttons are matched by Name, the first
        ' matching Case wins, and an unmatched name does nothing.
        sname = CType(eventSender, System.Windows.Forms.Button).Name

        Select Case sname
            Case GetBtnNew().Name
                GetMenuItem02().PerformClick()

            Case GetBtnOpen().Name
                get_CloseMenuItem().PerformClick()

            Case get_SaveButton().Name
                ' Save runs a different menu command in the Output view than in the other views.
                If _currentMode <> ImageFactory.OutputKind.Output Then
                    OpenRecentItem().PerformClick()
                Else
                    FavoritesItem().PerformClick()
                End If

            Case get_ClearButton().Name
                ExportItem().PerformClick()

            Case get_RefreshButton().Name
                ' The text control gets focus before the fit-page command runs.
                textControl1.Focus()
                FitPageItem().PerformClick()

            Case get_CopyButton().Name
                get_SaveMenuItem().PerformClick()

            Case get_ExportButton().Name
                get_PrintMenuItem().PerformClick()

            Case get_PrintButton().Name
                ExitItem().PerformClick()

            Case get_CloseButton().Name
                Menu_Window_PASSHome.PerformClick()

            Case GetSecondButton().Name
                Menu_Help_OutputHelp.PerformClick()

            Case GetFourthButton().Name
                Menu_Help_PurchaseInfo.PerformClick()

            Case GetThirdButton().Name
                GetMenuItemThree2().PerformClick()

            Case get_HelpButton().Name
                Menu_Window_Spreadsheet.PerformClick()

            Case get_OkButton().Name, get_ZoomButton().Name
                get_ExportMenuItem().PerformClick()

            Case get_ApplyButton().Name
                GetMenuItemSix2().PerformClick()

            Case get_CancelButton().Name
                GetMenuItemSeven().PerformClick()

            Case get_BrowseButton().Name
                get_SettingsMenuItem().PerformClick()

            Case get_InfoButton().Name
                get_PrintAllMenuItem().PerformClick()

            Case get_NewButton().Name
                GetMenuItemTwo2().PerformClick()

            Case get_NewButtonOrange().Name
                GetMenuItemEight().PerformClick()

            Case get_BackButton().Name
                Menu_Window_Output.PerformClick()

            Case GetButton01().Name
                Menu_Window_OutputGallery.PerformClick()

            Case GetButtonOne().Name
                PasteItem().PerformClick()

            Case GetButtonTwo().Name
                CopyItem().PerformClick()
        End Select

    End Sub

    Private Sub OnCollapseToggleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        ' Routes through the same menu item whose Checked state SetPanelExpanded keeps, so the
        ' toolbar and the menu share one path.
        get_UndoMenuItem().PerformClick()
    End Sub

    Private Sub OnAuxiliaryToggleClick(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        ' Routes through the menu item whose Checked state SyncCheckBoxes keeps in step with the
        ' checkbox.
        GetMenuItem01().PerformClick()
    End Sub

    Private Sub SyncCheckBoxes()
        ' IsUpdateAvailable works as a re-entry guard here. Setting Checked below raises
        ' CheckedChanged, and any nested call made while the flag is True does nothing, so the
        ' shared value is flipped only once per user action.
        If Not GlobalSettings.IsUpdateAvailable Then
            GlobalSettings.IsUpdateAvailable = True
            GlobalSettings.IsRecentListChanged = Not GlobalSettings.IsRecentListChanged
            ' Both the active and the last output form are updated, so their checkboxes and menu
            ' items show the same value.
            GlobalSettings.ActiveOutputForm.get_AutoFitCheckBox().Checked = GlobalSettings.IsRecentListChanged
            GlobalSettings.ActiveOutputForm.GetMenuItem01().Checked = GlobalSettings.IsRecentListChanged
            GlobalSettings.LastOutputForm.get_AutoFitCheckBox().Checked = GlobalSettings.IsRecentListChanged
            GlobalSettings.LastOutputForm.GetMenuItem01().Checked = GlobalSettings.IsRecentListChanged
            GlobalSettings.IsUpdateAvailable = False
        End If
    End Sub

    Private Sub TogglePanel()
        If _isSelectionActive Then
            SetPanelExpanded(False)
        Else
            SetPanelExpanded(True)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the state field, panel visibility, menu check, button icon and tooltip in step. The
    ''' icon and tooltip show the action the next click will take.
    ''' </summary>
    Private Sub SetPanelExpanded(ByVal isOpen As Boolean)
        _isSelectionActive = isOpen
        get_MainPanel().Visible = isOpen
        get_UndoMenuItem().Checked = isOpen
        Dim panel As Panel
        If isOpen Then
            panel = get_MainPanel()
            ImageFactory.AddMouseEnterLeaveToCtls(panel)
            set_MainPanel(CType(panel, RenlevoControls.PanelNC))
            GetFirstButton().Image = ImageFactory.ResizeImageForDPI(ImageResources.Panel_Collapse_Dark, 1, True)
        Else
            GetFirstButton().Image = ImageFactory.ResizeImageForDPI(ImageResources.Panel_Expand_Dark, 1, True)
        End If
        Dim toolTip As ToolTip = get_HelpToolTip()
        Dim button As Control = GetFirstButton()
        ToolTipHelper.SetToolTip(toolTip, button, If(isOpen, StringTable.ReadString(279826), StringTable.ReadString(279791)))
        SetFirstButton(CType(button, RenlevoControls.ButtonOrange))
        set_HelpToolTip(toolTip)
    End Sub

    Private Sub ToggleSidebar()
        ' The tree is visible exactly when _isZoomChanging is False.
        If _isZoomChanging Then
            SetTreeVisible(False)
        Else
            SetTreeVisible(True)
        End If
    End Sub

End Class
End Namespace
