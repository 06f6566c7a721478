' Toolbar buttons and tool strip items are turned into clicks on the matching menu items, so each
' toolbar action runs through the same menu handler as the menu itself. WireButtons must run
' before any routing happens: it attaches OnToolbarButtonClick to the orange buttons and
' RouteToolStripClick to the tool strip items, and rescales their images for the current DPI. The
' Filter, GroupBy and Transformation drop-down buttons share _undoEnabledFlag, so only one of
' their popups opens at a time. The panel toggles keep panel visibility, a flag and a View menu
' check mark in step.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class GrdFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Menu items that OnToolbarButtonClick targets with PerformClick, so the toolbar and the menu
    ''' share one code path.
    ''' </summary>
    Public WithEvents Menu_File_New As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Open As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Save As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents Menu_File_Last1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These drop-down buttons get their images rescaled in WireButtons only when high-DPI mode is
    ''' on.
    ''' </summary>
    Public WithEvents FavoritesButton As RenlevoControls.DropDownButtonOrange
    Public WithEvents RecentButton As RenlevoControls.DropDownButtonOrange
    Public WithEvents CurrentButton As RenlevoControls.DropDownButtonOrange

    ''' <summary>
    ''' Acts only when the spread is in edit mode with a GeneralEditor; in any other case it does
    ''' nothing. AutoClipboard is on only for the duration of the editor call.
    ''' </summary>
    Private Sub PasteIntoEditor(ByRef spread As FpSpread)

        If TypeOf spread.EditingControl Is GeneralEditor Then
            spread.AutoClipboard = True
            Dim editor As GeneralEditor = CType(spread.EditingControl, GeneralEditor)
            editor.Paste()
            spread.AutoClipboard = False
        End If

    End Sub

    ''' <summary>
    ''' Same guard and AutoClipboard bracketing as PasteIntoEditor, but cuts the editor's selection.
    ''' </summary>
    Private Sub CutFromEditor(ByRef spread As FpSpread)

        If TypeOf spread.EditingControl Is GeneralEditor Then
            spread.AutoClipboard = True
            Dim editor As GeneralEditor = CType(spread.EditingControl, GeneralEditor)
            editor.Cut()
            spread.AutoClipboard = False
        End If

    End Sub

    ''' <summary>
    ''' Same guard and AutoClipboard bracketing as PasteIntoEditor, but copies the editor's
    ''' selection.
    ''' </summary>
    Private Sub CopyFromEditor(ByRef spread As FpSpread)

        If TypeOf spread.EditingControl Is GeneralEditor Then
            spread.AutoClipboard = True
            Dim editor As GeneralEditor = CType(spread.EditingControl, GeneralEditor)
            editor.Copy()
            spread.AutoClipboard = False
        End If

    End Sub

    ''' <summary>
    ''' Has no type check, so callers must make sure the spread is currently editing with a
    ''' GeneralEditor. After one undo, both undo entries are disabled, which allows a single undo
    ''' step per edit.
    ''' </summary>
    Private Sub UndoInEditor(ByRef spread As FpSpread)

        Dim editor As GeneralEditor = CType(spread.EditingControl, GeneralEditor)
        editor.Undo()
        Context_Formula_Undo.Enabled = False
        Menu_Edit_Undo.Enabled = False

    End Sub

    ''' <summary>
    ''' Attaches click routing and rescales images. Call it once during form setup so each handler
    ''' is attached only once.
    ''' </summary>
    Private Sub WireButtons()

        Dim button As RenlevoControls.ButtonOrange
        Dim ctrl As System.Windows.Forms.Control
        Dim item As System.Windows.Forms.ToolStripItem

        ' Covers only the direct children of MainPanel that are orange buttons; controls nested
        ' deeper are not reached by this loop.
        For Each ctrl In MainPanel.Controls
            If TypeOf ctrl Is RenlevoControls.ButtonOrange Then
                button = CType(ctrl, RenlevoControls.ButtonOrange)
                AddHandler button.Click, AddressOf OnToolbarButtonClick
                If Not button.Image Is Nothing Then
                    button.Image = ImageFactory.ScaleImage(button.Image, 1, True)
                End If
            End If
        Next

        AddHandler Button1.Click, AddressOf OnToolbarButtonClick
        AddHandler GetButton02().Click, AddressOf OnToolbarButtonClick
        AddHandler GetButton01().Click, AddressOf OnToolbarButtonClick
        AddHandler GetButtonOrangeSecond().Click, AddressOf OnToolbarButtonClick

        OrangeButtonOne.Image = ImageFactory.ScaleImage(OrangeButtonOne.Image, 1, True)
        AddHandler OrangeButtonOne.Click, AddressOf OnToolbarButtonClick

        ' The purchase-info button shows only while the current project info is not active.
        GetOrangeButton2().Visible = Not GlobalSettings.CurrentProjectInfo.IsActive
        GetOrangeButton2().Image = ImageFactory.ScaleImage(GetOrangeButton2().Image, 1, True)
        OrangeButton1.Image = ImageFactory.ScaleImage(OrangeButton1.Image, 1, True)
        AddHandler GetOrangeButton2().Click, AddressOf OnToolbarButtonClick
        AddHandler OrangeButton1.Click, AddressOf OnToolbarButtonClick

        ' Every tool strip item is routed to RouteToolStripClick, and each one that has an image
        ' gets it rescaled.
        For Each item In toolStrip.Items
            AddHandler item.Click, AddressOf RouteToolStripClick
            If Not item.Image Is Nothing Then
                item.Image = ImageFactory.ScaleImage(item.Image, 1, True)
            End If
        Next

        ' Matches this button's background to the preview sheet's default back color.
        GetOrangeButtonSeven().BackColor = PreviewSheet.DefaultStyle.BackColor
        MainPanel.BackgroundImage = CType(ControlPainter.CreateBackground(MainPanel, 2), System.Drawing.Image)

        ' These images are scaled only in high-DPI mode.
        If GlobalSettings.DpiOptions.HighDpi Then
            RecentButton.Image = ImageFactory.ScaleImage(RecentButton.Image, 1, True)
            FavoritesButton.Image = ImageFactory.ScaleImage(FavoritesButton.Image, 1, True)
            CurrentButton.Image = ImageFactory.ScaleImage(CurrentButton.Image, 1, True)
            Btn_Transformation.Image = ImageFactory.ScaleImage(Btn_Transformation.Image, 1, True)
            GetClickButtonOrange().Image = ImageFactory.ScaleImage(GetClickButtonOrange().Image, 1, True)
            GetHoverButtonPrimary().Image = ImageFactory.ScaleImage(GetHoverButtonPrimary().Image, 1, True)
            GetActionButtonSecondary().BackgroundImage = ImageFactory.ScaleImage(GetActionButtonSecondary().BackgroundImage, 1, True)
            GetActionButtonPrimary().BackgroundImage = ImageFactory.ScaleImage(GetActionButtonPrimary().BackgroundImage, 1, True)
            ' Below a scale factor of 1, the five edit tool buttons shrink to 90% with the last
            ' argument False, unlike the other calls.
            If GlobalSettings.DpiOptions.ScaleFactor < 1 Then
                cutToolButton.Image = ImageFactory.ScaleImage(cutToolButton.Image, 0.9, False)
                GetToolButtonTwo().Image = ImageFactory.ScaleImage(GetToolButtonTwo().Image, 0.9, False)
                pasteToolButton.Image = ImageFactory.ScaleImage(pasteToolButton.Image, 0.9, False)
                GetToolButtonFour().Image = ImageFactory.ScaleImage(GetToolButtonFour().Image, 0.9, False)
                GetToolButtonFive().Image = ImageFactory.ScaleImage(GetToolButtonFive().Image, 0.9, False)
            End If
        End If

        SecondaryButton.Image = ImageFactory.ScaleImage(SecondaryButton.Image, 1, True)
        ActionButton.Image = ImageFactory.ScaleImage(ActionButton.Image, 1, True)
        ' Scaled to 65% rather than full size.
        GetOrangeButton().Image = ImageFactory.ScaleImage(GetOrangeButton().Image, 0.65, True)

    End Sub

    ''' <summary>
    ''' Dispatches by comparing the sender's Name with known buttons, so button names must be
    ''' unique. The sender must derive from Button. An unmatched name only flashes the wait cursor.
    ''' </summary>
    Private Sub OnToolbarButtonClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Cursor.Current = Cursors.WaitCursor
        Dim index As Integer
        Dim buttonName As String = CType(sender, System.Windows.Forms.Button).Name

        If buttonName = Btn_New.Name Then
            Menu_File_New.PerformClick()
        ElseIf buttonName = Btn_Open.Name Then
            Menu_File_Open.PerformClick()
        ElseIf buttonName = Btn_Last.Name Then
            Menu_File_Last1.PerformClick()
        ElseIf buttonName = Btn_Save.Name Then
            Menu_File_Save.PerformClick()
        ElseIf buttonName = Button1.Name Then
            Menu_Data_Transformations_RecalcAll.PerformClick()
        ElseIf buttonName = GetButton02().Name Then
            ' Walks the selected columns from 1 to Total and opens the transform editor for the
            ' first one whose Kind is Right or Justify, then stops. For example, with items Left,
            ' Justify, Right, only item 2 is edited; with no such column, nothing opens.
            For index = 1 To _columnSelection.Total
                Select Case _columnSelection.Items(index).Kind
                    Case AppEnums.ColumnType.Right, AppEnums.ColumnType.Justify
                        EditTransform(_columnSelection.Items(index).Transformation, 0)
                        Exit For
                End Select
            Next
            ' The button is disabled and then re-enabled right after the action, which leaves it
            ' enabled.
            GetButton02().Enabled = False
            GetButton02().Enabled = True
        ElseIf buttonName = GetButton01().Name Then
            Menu_Data_Filter_Edit.PerformClick()
            GetButton01().Enabled = False
            GetButton01().Enabled = True
        ElseIf buttonName = GetButtonOrangeSecond().Name Then
            Menu_Data_GroupBy_Edit.PerformClick()
            GetButtonOrangeSecond().Enabled = False
            GetButtonOrangeSecond().Enabled = True
        ElseIf buttonName = Btn_NavWindow.Name Then
            Menu_Window_PASSHome.PerformClick()
        ElseIf buttonName = Btn_Output.Name Then
            Menu_Window_Output.PerformClick()
        ElseIf buttonName = Btn_OutputGallery.Name Then
            Menu_Window_OutputGallery.PerformClick()
        ElseIf buttonName = OrangeButtonOne.Name Then
            Menu_Help_SpreadsheetHelp.PerformClick()
        ElseIf buttonName = GetOrangeButton2().Name Then
            Menu_Help_PurchaseInfo.PerformClick()
        ElseIf buttonName = OrangeButton1.Name Then
            GetMenuItem6().PerformClick()
        ElseIf buttonName = Btn_Fill.Name Then
            Menu_Data_Fill.PerformClick()
        ElseIf buttonName = Btn_Sort.Name Then
            Menu_Data_Sort.PerformClick()
        ElseIf buttonName = Btn_DataEntrySearch.Name Then
            Menu_Data_DataEntrySearch.PerformClick()
        End If

        ' Restores the cursor that was set to the wait cursor at the start.
        Cursor.Current = Cursors.Default

    End Sub

    ''' <summary>
    ''' Expects sender to be a ToolStripButton, and maps the five edit tool buttons to the Edit menu
    ''' entries. The wait cursor set here is not reset in this method.
    ''' </summary>
    Private Sub RouteToolStripClick(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Cursor.Current = Cursors.WaitCursor
        Dim itemName As String = CType(sender, System.Windows.Forms.ToolStripButton).Name

        If itemName = cutToolButton.Name Then
            Menu_Edit_Cut.PerformClick()
        ElseIf itemName = GetToolButtonTwo().Name Then
            Menu_Edit_Copy.PerformClick()
        ElseIf itemName = pasteToolButton.Name Then
            Menu_Edit_Paste.PerformClick()
        ElseIf itemName = GetToolButtonFour().Name Then
            Menu_Edit_Undo.PerformClick()
        ElseIf itemName = GetToolButtonFive().Name Then
            GetMenuItemSlot12().PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' Hides the upgrade panel and stores UpgradeAdCount as the update-check frequency index. The
    ''' value is written to persistent settings so the choice lasts across sessions.
    ''' </summary>
    Private Sub HideOverlayAndSaveChoice(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_CloseUpgradeAd.Click

        Panel_UpgradeAd.Visible = False
        GlobalSettings.UpdateCheckFreqIndex = GlobalSettings.UpgradeAdCount
        ImageFactory.SaveSetting(ImageFactory.GridArea.Default2, StringTable.ReadString(184315), StringTable.ReadString(421835), CStr(GlobalSettings.UpdateCheckFreqIndex), True)

    End Sub

    ''' <summary>
    ''' Opens the glossary help target.
    ''' </summary>
    Private Sub RunCommand(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_UpgradeAd.Click

        HelpMenuHandlers.OpenHelpTarget(HelpMenuHandlers.HelpTarget.Glossary)

    End Sub

    ''' <summary>
    ''' The panel button mirrors the View &gt; Toolbar menu item, so toggling logic lives in that
    ''' menu handler.
    ''' </summary>
    Private Sub ForwardClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button03.Click

        Menu_View_Toolbar.PerformClick()

    End Sub

    ''' <summary>
    ''' _undoEnabledFlag acts as a shared gate: opening any of the three popups clears it, and the
    ''' matching PopupClosed handler sets it again. While one popup is open, a request from another
    ''' drop-down button is ignored.
    ''' </summary>
    Private Sub ShowPopupMode0(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Filter.GetWindowReady

        If _undoEnabledFlag Then
            _undoEnabledFlag = False
            Dim popup As ToolbarPopupFrm
            ' Popup state 0 belongs to the Filter button; GroupBy uses 1 and Transformation uses
            ' 3.
            popup = New ToolbarPopupFrm(CType(0, ToolbarPopupFrm.PopupState), Me)
            Btn_Filter.ShowPopup(Me, popup)
        End If

    End Sub

    ''' <summary>
    ''' Reopens the gate so any of the three drop-down buttons can show its popup again.
    ''' </summary>
    Private Sub ReenablePopupAfterMode0(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Filter.PopupClosed

        _undoEnabledFlag = True

    End Sub

    Private Sub ShowPopupMode1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_GroupBy.GetWindowReady

        If _undoEnabledFlag Then
            _undoEnabledFlag = False
            Dim popup As ToolbarPopupFrm
            popup = New ToolbarPopupFrm(CType(1, ToolbarPopupFrm.PopupState), Me)
            Btn_GroupBy.ShowPopup(Me, popup)
        End If

    End Sub

    ''' <summary>
    ''' Reopens the shared popup gate after the GroupBy popup closes.
    ''' </summary>
    Private Sub ReenablePopupAfterMode1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_GroupBy.PopupClosed

        _undoEnabledFlag = True

    End Sub

    Private Sub ShowPopupMode3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Transformation.GetWindowReady

        If _undoEnabledFlag Then
            _undoEnabledFlag = False
            Dim popup As ToolbarPopupFrm
            popup = New ToolbarPopupFrm(CType(3, ToolbarPopupFrm.PopupState), Me)
            Btn_Transformation.ShowPopup(Me, popup)
        End If

    End Sub

    ''' <summary>
    ''' Reopens the shared popup gate after the Transformation popup closes.
    ''' </summary>
    Private Sub ReenablePopupAfterMode3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn_Transformation.PopupClosed

        _undoEnabledFlag = True

    End Sub

    ''' <summary>
    ''' Flips the main panel based on _menuRefreshFlag, which SetPanelExpanded keeps equal to
    ''' MainPanel's visibility.
    ''' </summary>
    Private Sub TogglePanel()

        If _menuRefreshFlag Then
            SetPanelExpanded(False)
        Else
            SetPanelExpanded(True)
        End If

    End Sub

    ''' <summary>
    ''' Keeps the panel's visibility, the flag and the View &gt; Toolbar check mark equal. Always
    ''' change the panel through this method so they do not drift apart.
    ''' </summary>
    Private Sub SetPanelExpanded(ByVal expanded As Boolean)

        MainPanel.Visible = expanded
        _menuRefreshFlag = expanded
        Menu_View_Toolbar.Checked = expanded

        ' When expanded, the panel is restyled and the button shows the collapse icon; when
        ' collapsed, it shows the expand icon.
        If expanded Then
            ImageFactory.StylePanel(MainPanel)
            Button03.Image = ImageFactory.ScaleImage(ImageResources.Panel_Collapse_Dark, 1, True)
        Else
            Button03.Image = ImageFactory.ScaleImage(ImageResources.Panel_Expand_Dark, 1, True)
        End If

        ' The tooltip text follows the new state. The button passes through a Control variable and
        ' is cast back to ButtonNC afterwards.
        Dim panelButton As System.Windows.Forms.Control = Button03
        ToolTipHelper.SetToolTip(HelpToolTip, panelButton, If(expanded, StringTable.ReadString(279826), StringTable.ReadString(279791)))
        Button03 = CType(panelButton, RenlevoControls.ButtonNC)

    End Sub

    ''' <summary>
    ''' Flips PanelTop based on _toolbarVisibleFlag, which SetSidePanelVisible keeps equal to
    ''' PanelTop's visibility.
    ''' </summary>
    Private Sub ToggleSidePanel()

        If _toolbarVisibleFlag Then
            SetSidePanelVisible(False)
        Else
            SetSidePanelVisible(True)
        End If

    End Sub

    ''' <summary>
    ''' Keeps PanelTop's visibility, its flag and the View &gt; BottomBar check mark in step.
    ''' </summary>
    Private Sub SetSidePanelVisible(ByVal visible As Boolean)

        PanelTop.Visible = visible
        _toolbarVisibleFlag = visible
        Menu_View_BottomBar.Checked = visible

    End Sub

End Class
End Namespace
